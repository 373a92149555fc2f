' Fills the LHHW kinetics form with the stored data of the reaction selected by Reacno, reading
' every value from ReactObj. The phase, concentration-basis and unit combo boxes are filled first,
' then the numeric fields are formatted with Utils.numform. Checkbox states are set from the "Yes"
' flags, and their change handlers are then called directly. build_DriveExp and build_AdExp run
' before the driving-force and adsorption constants are shown. The updating flag is True for the
' whole refresh and set back to False at the end.
Partial Class Kinetics_LHHW
    Inherits System.Windows.Forms.Form

    Private Sub Update_values()
        updating = True
        reac_update()
        ' Enables every temperature, energy and heat-of-reaction control first, so that the ToTerm
        ' branch below only has to disable the reference-temperature controls.
        txtpprexp.Enabled = True
        txtptexp.Enabled = True
        txtpacteng.Enabled = True
        cbopactenguom.Enabled = True
        txtTref.Enabled = True
        cboTrefuom.Enabled = True
        txtHOR.Enabled = True
        cboHORuom.Enabled = True
        Dim strval As Object
        Dim phase As String
        cbopreacph.Items.Clear()
        ' Internal phase codes are shown by readable names, so "L1" is listed as "Liquid1", and
        ' codes with no mapping are listed unchanged.
        For Each strval In ReactObj.rphase(Reacno).ValidValues
            Select Case strval
                Case "L"
                    cbopreacph.Items.Add("Liquid")
                Case "L1"
                    cbopreacph.Items.Add("Liquid1")
                Case "L2"
                    cbopreacph.Items.Add("Liquid2")
                Case "V"
                    cbopreacph.Items.Add("Vapor")
                Case Else
                    cbopreacph.Items.Add(strval)
            End Select
        Next
        ' Uses the same mapping as the list, so the stored value matches an entry; for example,
        ' "V" selects "Vapor".
        Select Case ReactObj.rphase(Reacno).value
            Case "L"
                phase = "Liquid"
            Case "L1"
                phase = "Liquid1"
            Case "L2"
                phase = "Liquid2"
            Case "V"
                phase = "Vapor"
            Case Else
                phase = ReactObj.rphase(Reacno).value
        End Select
        Utils.SetCboText(cbopreacph, phase)
        cbopcbasis.Items.Clear()
        For Each strval In ReactObj.cbasis(Reacno).ValidValues
            cbopcbasis.Items.Add(strval)
        Next
        Utils.SetCboText(cbopcbasis, ReactObj.cbasis(Reacno).value)
        ' The unit combos must be set up before the text boxes below, because those values are
        ' read in the unit shown by each combo's Text.
        Utils.InitCboUOM(cbopactenguom, ReactObj.Act_energy(Reacno))
        Utils.InitCboUOM(cboTrefuom, ReactObj.To(Reacno))
        Utils.InitCboUOM(cboHORuom, ReactObj.Qhr(Reacno))
        ' Int truncates the stored reaction count before it is given to the numeric control.
        txtpreacno.Value = Int(ReactObj.NR.value)
        txtpprexp.Text = VBUtils_class.FormatAsString(ReactObj.pre_exp(Reacno).value, Utils.numform)
        txtptexp.Text = VBUtils_class.FormatAsString(ReactObj.Temp_exp(Reacno).value, Utils.numform)
        txtpacteng.Text = VBUtils_class.FormatAsString(ReactObj.Act_energy(Reacno).value(cbopactenguom.Text), Utils.numform)
        txtTref.Text = VBUtils_class.FormatAsString(ReactObj.To(Reacno).value(cboTrefuom.Text), Utils.numform)
        txtHOR.Text = VBUtils_class.FormatAsString(ReactObj.Qhr(Reacno).value(cboHORuom.Text), Utils.numform)
        If ReactObj.ToTerm(Reacno).value = "Yes" Then
            chkToterm.CheckState = CheckState.Checked
            txtTref.Enabled = True
            cboTrefuom.Enabled = True
            lblTref.Enabled = True
        Else
            chkToterm.CheckState = CheckState.Unchecked
            txtTref.Enabled = False
            cboTrefuom.Enabled = False
            lblTref.Enabled = False
        End If
        ' Called explicitly because CheckStateChanged fires only when the state actually changes,
        ' so an unchanged checkbox would otherwise skip its handler.
        chkToterm_CheckStateChanged(chkToterm, New System.EventArgs())
        If ReactObj.UserHOR(Reacno).value = "Yes" Then
            chkHOR.CheckState = CheckState.Checked
        Else
            chkHOR.CheckState = CheckState.Unchecked
        End If
        chkHOR_CheckStateChanged(chkHOR, New System.EventArgs())
        build_DriveExp()
        ' DrTerm is read after build_DriveExp runs and chooses between the kdr1 and kdr2 sets;
        ' constant indices 1 to 4 map to boxes _0 to _3.
        If DrTerm = 1 Then
            _txtDriveConst_0.Text = VBUtils_class.FormatAsString(ReactObj.kdr1(Reacno, 1).value, Utils.numform)
            _txtDriveConst_1.Text = VBUtils_class.FormatAsString(ReactObj.kdr1(Reacno, 2).value, Utils.numform)
            _txtDriveConst_2.Text = VBUtils_class.FormatAsString(ReactObj.kdr1(Reacno, 3).value, Utils.numform)
            _txtDriveConst_3.Text = VBUtils_class.FormatAsString(ReactObj.kdr1(Reacno, 4).value, Utils.numform)
        Else
            _txtDriveConst_0.Text = VBUtils_class.FormatAsString(ReactObj.kdr2(Reacno, 1).value, Utils.numform)
            _txtDriveConst_1.Text = VBUtils_class.FormatAsString(ReactObj.kdr2(Reacno, 2).value, Utils.numform)
            _txtDriveConst_2.Text = VBUtils_class.FormatAsString(ReactObj.kdr2(Reacno, 3).value, Utils.numform)
            _txtDriveConst_3.Text = VBUtils_class.FormatAsString(ReactObj.kdr2(Reacno, 4).value, Utils.numform)
        End If

        build_AdExp()

        txtAdTermNo.Value = Int(ReactObj.NTerm.value)
        cboAdTerm_update()
        txtAdPower.Text = VBUtils_class.FormatAsString(ReactObj.ads_pow(Reacno).value, Utils.numform)
        ' The adsorption constants come from the term AdTerm for this reaction, read after
        ' cboAdTerm_update, with indices 1 to 4 mapped to boxes _0 to _3.
        _txtAdConst_0.Text = VBUtils_class.FormatAsString(ReactObj.kad(Reacno, AdTerm, 1).value, Utils.numform)
        _txtAdConst_1.Text = VBUtils_class.FormatAsString(ReactObj.kad(Reacno, AdTerm, 2).value, Utils.numform)
        _txtAdConst_2.Text = VBUtils_class.FormatAsString(ReactObj.kad(Reacno, AdTerm, 3).value, Utils.numform)
        _txtAdConst_3.Text = VBUtils_class.FormatAsString(ReactObj.kad(Reacno, AdTerm, 4).value, Utils.numform)

        updating = False

    End Sub

End Class
