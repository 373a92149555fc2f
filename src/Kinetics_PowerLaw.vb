''' <summary>
''' A form for viewing and editing power-law kinetics for a set of reactions held in a late-bound
''' ReactObj, which comes from ControlContext.pow. On load it hands ControlContext and Utils to
''' ReactionKinetics. It then chooses one parameter set, or several selectable through cboprid, and
''' calls init_reactions to fill the combos and text boxes. Reacno is the 1-based reaction index
''' that every handler reads and writes. reac_update rebuilds the reaction list, and reselecting an
''' item runs cbopreaction_SelectedIndexChanged, which reloads the grid and every field for that
''' reaction. Text-box KeyPress and LostFocus handlers write values back through Utils, and
''' FormClosed clears the shared references.
''' </summary>
Public Class Kinetics_PowerLaw
    ''' <summary>
    ''' Both fields are late-bound and must be set before Load runs. ControlContext must supply
    ''' TypeName, pow, nprid, componentlist and reacspec, and Parent_Renamed must expose chkRcstrswt
    ''' and chkRcstrswt_Click.
    ''' </summary>
    Public Parent_Renamed, ControlContext
    Dim comp, ReactObj As Object
    ''' <summary>
    ''' A 1-based index into ReactObj's per-reaction arrays. Every handler reads it, so it must be
    ''' valid before any field is read or written.
    ''' </summary>
    Dim Reacno As Short 'IMPORTANT
    Dim gRow, gCol As Integer
    Dim gVar As String
    Dim gTim As Double
    ''' <summary>
    ''' Holds nprid (the number of parameter sets) after Load in multi-set mode, and later the
    ''' 1-based set picked in cboprid.
    ''' </summary>
    Dim prid As Short
    Dim multiPRID As Boolean
    ''' <summary>
    ''' Starts at -1 in Load, so the first selection always builds the grid. After that, it lets a
    ''' reselection of the same reaction only update it.
    ''' </summary>
    Dim lastReacno As Short
    Dim Utils As New VBUtils_class
    ''' <summary>
    ''' Kept for the form's lifetime and handed to ReactionKinetics.Build_Grid each time a different
    ''' reaction is selected.
    ''' </summary>
    Dim ultraDataSource As New Infragistics.Win.UltraWinDataSource.UltraDataSource

    Private Sub cbopreaction_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbopreaction.SelectedIndexChanged

        Dim phase_string As String
        Dim phase As Object
        ' SelectedIndex -1 would give Reacno 0, so this handler expects reac_update to have
        ' selected a real item.
        Reacno = cbopreaction.SelectedIndex + 1
        'Fill in phase
        If Reacno = lastReacno Then
            ReactionKinetics.Update_Grid(UltraGrid1, ReactObj, Reacno)
        Else
            ReactionKinetics.Build_Grid(UltraGrid1, ultraDataSource, ReactObj, Reacno, Frmpwrph)
        End If
        ' The codes L, L1, L2 and V are shown as display names, and any other code is shown
        ' unchanged. cbopreacph_SelectedIndexChanged does the reverse, and init_reactions repeats
        ' this mapping, so all three must stay in step.
        phase = ReactObj.rphase(Reacno).value
        If phase = "L" Then
            phase_string = "Liquid"
        ElseIf phase = "L1" Then
            phase_string = "Liquid1"
        ElseIf phase = "L2" Then
            phase_string = "Liquid2"
        ElseIf phase = "V" Then
            phase_string = "Vapor"
        Else
            phase_string = ReactObj.rphase(Reacno).value
        End If
        Utils.SetCboText(cbopreacph, phase_string)

        '**********************************************************
        Utils.SetCboText(cbopcbasis, ReactObj.cbasis(Reacno).value)
        'Kinetic constant
        'UPDATE 3/10/04 - add FormatAsString method instead of formatting value directly
        txtpprexp.Text = Utils.FormatAsString(ReactObj.pre_exp(Reacno).value, Utils.numform)
        txtptexp.Text = Utils.FormatAsString(ReactObj.Temp_exp(Reacno).value, Utils.numform)
        txtpacteng.Text = Utils.FormatAsString(ReactObj.Act_energy(Reacno).value, Utils.numform)
        cbopactenguom.Text = ReactObj.Act_energy(Reacno).Units
        txtTref.Text = Utils.FormatAsString(ReactObj.To(Reacno).value, Utils.numform)
        cboTrefuom.Text = ReactObj.To(Reacno).Units
        'Update manual heat of reaction and units (3/9/04)
        If ReactObj.UserHOR(Reacno).value = "Yes" Then
            chkHOR.CheckState = CheckState.Checked
        Else
            chkHOR.CheckState = CheckState.Unchecked
        End If
        ' Setting CheckState to the value it already has raises no event, so the handler is called
        ' directly to set the enabled state of the heat-of-reaction controls. It also writes
        ' UserHOR back with the same value.
        chkHOR_CheckStateChanged(chkHOR, New System.EventArgs())
        txtHOR.Text = Utils.FormatAsString(ReactObj.Qhr(Reacno).value, Utils.numform)
        cboHORuom.Text = ReactObj.Qhr(Reacno).Units
        lastReacno = Reacno

        'Prevents excess updating
        GuiUpdateOnly = True


        ' While GuiUpdateOnly is True, chkToterm_CheckStateChanged only enables or disables the
        ' Tref controls and does not write ToTerm back to ReactObj.
        If ReactObj.ToTerm(Reacno).value = "Yes" Then
            chkToterm.Checked = True
        Else
            chkToterm.Checked = False
        End If

        GuiUpdateOnly = False

    End Sub

    Private Sub reac_update()



        cbopreaction.Items.Clear()

        Dim numreac As Object
        ' The count is truncated with Int, so for example an NR of 3.0 gives reactions 1 to 3. The
        ' list is built only when Err.Number is zero; otherwise the method falls through to the
        ' no-reaction path below.
        numreac = Int(ReactObj.NR.value)
        If Err.Number = 0 Then
            Dim rstring, rxnstring As Object
            Dim pstring As String
            Dim com, nc As Object
            Dim nreac As Short
            For nreac = 1 To numreac
                rstring = "" 'reactant
                pstring = "" 'product
                If Not IsNothing(Utils.compset) Then
                    For Each com In Utils.compset
                        ' Int rounds down, so a coefficient of 0.5 gives 0 and is left out, while
                        ' -0.5 gives -1 and counts as a reactant.
                        nc = Int(ReactObj.coef(com, nreac).value)
                        If nc < 0 Then
                            If rstring <> "" Then
                                rstring = rstring + " + "
                            End If
                            If (nc < -1) Then
                                ' Str puts a leading space before non-negative numbers. For
                                ' example, A at -2, B at -1 and C at 1 give the item " 1:     2.A
                                ' + B --> C".
                                rstring = rstring + Str(-(nc)) + "." + com
                            Else
                                rstring = rstring + com
                            End If
                        ElseIf nc > 0 Then
                            If pstring <> "" Then
                                pstring = pstring & " + "
                            End If
                            If (nc > 1) Then
                                pstring = pstring & Str(nc) & "." + com
                            Else
                                pstring = pstring + com
                            End If
                        End If
                    Next com
                End If
                If rstring <> "" Or pstring <> "" Then
                    rxnstring = rstring + " --> " + pstring
                Else
                    rxnstring = "<Undefined>"
                End If
                cbopreaction.Items.Add(Str(nreac) & ":    " + rxnstring)

            Next nreac
            ' Changing SelectedIndex after Clear raises cbopreaction_SelectedIndexChanged, which
            ' reloads all fields. Reacno must lie between 1 and the item count, which is why the
            ' txtpreacno handlers clamp it to NR first.
            cbopreaction.SelectedIndex = Reacno - 1
            Exit Sub
        End If
        'Add none iff no other reaction is defined
        If multiPRID = True Then
            ControlContext.reacspec.value = "No"
            Parent_Renamed.chkRcstrswt.Checked = True
            Parent_Renamed.chkRcstrswt_Click()
        End If
        cbopreaction.Items.Add("<None>")

    End Sub

    Private Sub chkHOR_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkHOR.CheckStateChanged

        ' Writes UserHOR for the current Reacno as well as toggling the controls, so Reacno must
        ' already point at the shown reaction.
        If chkHOR.CheckState = CheckState.Checked Then
            ReactObj.UserHOR(Reacno).value = "Yes"
            txtHOR.Enabled = True
            lblHOR.Enabled = True
            cboHORuom.Enabled = True
        Else
            ReactObj.UserHOR(Reacno).value = "No"
            txtHOR.Enabled = False
            lblHOR.Enabled = False
            cboHORuom.Enabled = False
        End If
    End Sub

    Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click

        ' The help topic depends on the context type, and it is the same TypeName test that Load
        ' uses to pick single-set mode.
        If (ControlContext.TypeName = "KineticsEst") Then
            Utils.CallHelp(UserHelpFile, "User", 1055, "")
        Else
            Utils.CallHelp(RefHelpFile, "Ref", 2078, "")
        End If

    End Sub


    Public Sub FlexGrid_ValidateEdit(ByRef gridEdit As Infragistics.Win.UltraWinGrid.UltraGridCell, ByVal rowIndex As Integer, ByVal saveChanges As Boolean)

        Dim comp As String
        Dim isReactant As Boolean
        Dim val As Object
        'coefficients grid --> Get row and col indexes
        comp = UltraGrid1.Rows(rowIndex).Cells.Item("Component").Value.ToString()
        Select Case gridEdit.Column.Key
            Case "Coefficient"
                val = ReactObj.coef(comp, Reacno)
                Utils.GridEdit_CheckandSet(gridEdit, val, CStr(val.Units), Utils.numform, saveChanges)
                ' Rebuilding the list keeps the reaction label in step with the new coefficient.
                ' Because Reacno is unchanged, the reselection only updates the grid instead of
                ' rebuilding it.
                reac_update()
            Case "Exponent"
                val = ReactObj.exponent(comp, Reacno)
                Utils.GridEdit_CheckandSet(gridEdit, val, CStr(val.Units), Utils.numform, saveChanges)
        End Select

        isReactant = (ReactObj.coef(comp, Reacno).value < 0)
        ' Any value under 1E-10 triggers the warning, negative ones included. For example,
        ' coefficient -1 with exponent 0 warns, while coefficient 1 with exponent 0 does not.
        If ((isReactant And ReactObj.exponent(comp, Reacno).value < 0.0000000001)) Then
            VBUtils_class.ADMsgBox("Warning: Exponent should be non-zero for reactants", MsgBoxStyle.Information)
        End If
    End Sub


    Private Sub txtpprexp_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtpprexp.KeyPress

        ' The key code is taken before Numbox_key runs and put back into KeyChar afterwards.
        ' Handled is then set only when that original code is 0.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' The pre-exponential factor and the temperature exponent have no unit combo, so "Current
        ' Units" is passed. Activation energy, Tref and heat of reaction pass their combo's text
        ' instead.
        Utils.Numbox_key(txtpprexp, ReactObj.pre_exp(Reacno), eventArgs, "Current Units")
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub


    Private Sub txtpprexp_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtpprexp.LostFocus

        Utils.Numbox_CheckandSet(txtpprexp, ReactObj.pre_exp(Reacno), "Current Units")

    End Sub


    Private Sub txtpreacno_KeyPress(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtpreacno.KeyPress

        ' Intbox_key edits NR directly. Once editing ends, Reacno is kept within the new count,
        ' and only an unhandled Enter rebuilds the list.
        Utils.Intbox_key(txtpreacno, ReactObj.Resolve("NR"), e)
        If Not Utils.Editing Then
            If Reacno > ReactObj.Resolve("NR").value Then
                Reacno = ReactObj.Resolve("NR").value
            End If
            If Not e.Handled AndAlso AscW(e.KeyChar) = Keys.Enter Then
                reac_update()
            End If
        End If

    End Sub

    Private Sub txtptexp_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtptexp.KeyPress
        Utils.Numbox_key(txtptexp, ReactObj.Temp_exp(Reacno), eventArgs, "Current Units")
    End Sub

    Private Sub txtptexp_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtptexp.LostFocus
        'Used to test numeric value
        Utils.Numbox_CheckandSet(txtptexp, ReactObj.Temp_exp(Reacno), "Current Units")
    End Sub

    Private Sub txtpacteng_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtpacteng.KeyPress
        Utils.Numbox_key(txtpacteng, ReactObj.Act_energy(Reacno), eventArgs, cbopactenguom.Text)
    End Sub

    Private Sub txtpacteng_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtpacteng.LostFocus
        Utils.Numbox_CheckandSet(txtpacteng, ReactObj.Act_energy(Reacno), cbopactenguom.Text)
    End Sub

    Private Sub txtTref_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTref.KeyPress
        Utils.Numbox_key(txtTref, ReactObj.To(Reacno), eventArgs, cboTrefuom.Text)
    End Sub

    Private Sub txtTref_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTref.LostFocus
        Utils.Numbox_CheckandSet(txtTref, ReactObj.To(Reacno), cboTrefuom.Text)
    End Sub

    Private Sub txtHOR_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtHOR.KeyPress
        Utils.Numbox_key(txtHOR, ReactObj.Qhr(Reacno), eventArgs, cboHORuom.Text)
    End Sub

    Private Sub txtHOR_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHOR.LostFocus
        Utils.Numbox_CheckandSet(txtHOR, ReactObj.Qhr(Reacno), cboHORuom.Text)
    End Sub

    Private Sub cbopactenguom_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbopactenguom.SelectedIndexChanged
        ' Only the displayed text is refreshed, in the newly selected unit. The stored units of
        ' Act_energy are not changed.
        txtpacteng.Text = Utils.FormatAsString(ReactObj.Act_energy(Reacno).value(cbopactenguom.Text), Utils.numform)
    End Sub

    Private Sub cbopcbasis_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbopcbasis.SelectedIndexChanged
        ' The combo's text is stored as it stands, with no mapping, unlike the phase combo.
        ReactObj.cbasis(Reacno).value = cbopcbasis.Text
    End Sub

    Private Sub cbopreacph_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbopreacph.SelectedIndexChanged
        'Set reaction phase
        Select Case cbopreacph.Text
            Case "Liquid"
                ReactObj.rphase(Reacno).value = "L"
            Case "Liquid1"
                ReactObj.rphase(Reacno).value = "L1"
            Case "Liquid2"
                ReactObj.rphase(Reacno).value = "L2"
            Case "Vapor"
                ReactObj.rphase(Reacno).value = "V"
            Case Else
                ReactObj.rphase(Reacno).value = cbopreacph.Text
        End Select
    End Sub

    Private Sub cboprid_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboprid.SelectedIndexChanged
        If multiPRID Then
            ' Swaps ReactObj for the chosen parameter set. Setting txtpreacno may raise its
            ' ValueChanged handler. The fields are then reloaded for the current Reacno before the
            ' list is rebuilt from the new set.
            prid = cboprid.SelectedIndex + 1
            ReactObj = ControlContext.pow(prid, 1)
            txtpreacno.Value = ReactObj.NR.value
            cbopreaction_SelectedIndexChanged(cbopreaction, New System.EventArgs())
            reac_update()
        End If
    End Sub

    Private Sub cboTrefuom_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboTrefuom.SelectedIndexChanged
        ' As with activation energy, value(unit) only reads Tref in the chosen unit for display.
        txtTref.Text = Utils.FormatAsString(ReactObj.To(Reacno).value(cboTrefuom.Text), Utils.numform)
    End Sub

    Private Sub cboHORuom_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboHORuom.SelectedIndexChanged
        txtHOR.Text = Utils.FormatAsString(ReactObj.Qhr(Reacno).value(cboHORuom.Text), Utils.numform)
    End Sub

    Private Sub chkToterm_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkToterm.CheckStateChanged
        chkToterm_function()
    End Sub

    Private Sub chkToterm_function()
        ' GuiUpdateOnly lets the loaders set chkToterm from ReactObj without writing the same
        ' value straight back.
        If chkToterm.CheckState = CheckState.Checked Then
            If Not GuiUpdateOnly Then
                ReactObj.ToTerm(Reacno).value = "Yes"
            End If
            txtTref.Enabled = True
            cboTrefuom.Enabled = True
            lblTref.Enabled = True
        Else
            If Not GuiUpdateOnly Then
                ReactObj.ToTerm(Reacno).value = "No"
            End If
            txtTref.Enabled = False
            cboTrefuom.Enabled = False
            lblTref.Enabled = False
        End If
    End Sub

    Private Sub init_reactions()

        Dim phase, phase_string As String
        'Set default reaction id if there is no other choice.
        Reacno = 1
        reac_update()
        '**********************************************************

        txtpprexp.Enabled = True
        txtptexp.Enabled = True
        txtpacteng.Enabled = True
        cbopactenguom.Enabled = True
        txtTref.Enabled = True
        cboTrefuom.Enabled = True
        txtHOR.Enabled = True
        cboHORuom.Enabled = True

        Dim reaphase As Object
        cbopreacph.Items.Clear()
        ' The phase choices come from reaction 1's ValidValues and are not refilled when another
        ' reaction is selected.
        For Each reaphase In ReactObj.rphase(Reacno).ValidValues
            Select Case reaphase
                Case "L"
                    cbopreacph.Items.Add("Liquid")
                Case "L1"
                    cbopreacph.Items.Add("Liquid1")
                Case "L2"
                    cbopreacph.Items.Add("Liquid2")
                Case "V"
                    cbopreacph.Items.Add("Vapor")
                Case Else
                    cbopreacph.Items.Add(reaphase)
            End Select
        Next
        phase = ReactObj.rphase(Reacno).value
        If phase = "L" Then
            phase_string = "Liquid"
        ElseIf phase = "L1" Then
            phase_string = "Liquid1"
        ElseIf phase = "L2" Then
            phase_string = "Liquid2"
        ElseIf phase = "V" Then
            phase_string = "Vapor"
        Else
            phase_string = ReactObj.rphase(Reacno).value
        End If
        Utils.SetCboText(cbopreacph, phase_string)
        '**********************************************************
        Dim combasis As Object
        cbopcbasis.Items.Clear()
        For Each combasis In ReactObj.cbasis(Reacno).ValidValues
            cbopcbasis.Items.Add(combasis)
        Next
        Utils.SetCboText(cbopcbasis, ReactObj.cbasis(Reacno).value)

        If multiPRID Then
            Dim count As Short
            cboprid.Visible = True
            lblprid.Visible = True
            cboprid.Items.Clear()
            ' In multi-set mode prid still equals nprid at this point, so there is one numbered
            ' entry per parameter set, and the first is then selected.
            For count = 1 To prid
                cboprid.Items.Add(CStr(count))
            Next
            Utils.SetCboText(cboprid, cboprid.Items.Item(0).ToString)
        Else
            cboprid.Visible = False
            lblprid.Visible = False
            Utils.SetCboText(cboprid, "N/A")
        End If
        Utils.InitCboUOM(cbopactenguom, ReactObj.Act_energy(Reacno))
        Utils.InitCboUOM(cboTrefuom, ReactObj.To(Reacno))
        Utils.InitCboUOM(cboHORuom, ReactObj.Qhr(Reacno))
        ' Setting the up-down to NR may raise txtpreacno_ValueChanged, which clamps Reacno and
        ' rebuilds the reaction list.
        txtpreacno.Value = ReactObj.NR.value                                   'IMPORTANT
        'UPDATE 3/10/04 - add FormatAsString method instead of formatting value directly
        txtpprexp.Text = Utils.FormatAsString(ReactObj.pre_exp(Reacno).value, Utils.numform)
        txtptexp.Text = Utils.FormatAsString(ReactObj.Temp_exp(Reacno).value, Utils.numform)
        txtpacteng.Text = Utils.FormatAsString(ReactObj.Act_energy(Reacno).value, Utils.numform)
        cbopactenguom.Text = ReactObj.Act_energy(Reacno).Units
        txtTref.Text = Utils.FormatAsString(ReactObj.To(Reacno).value, Utils.numform)
        cboTrefuom.Text = ReactObj.To(Reacno).Units
        txtHOR.Text = Utils.FormatAsString(ReactObj.Qhr(Reacno).value, Utils.numform)
        cboHORuom.Text = ReactObj.Qhr(Reacno).Units

        'Prevents excess updating
        GuiUpdateOnly = True

        If ReactObj.ToTerm(Reacno).value = "Yes" Then
            chkToterm.Checked = True
        Else
            chkToterm.Checked = False
        End If

        ' Called directly because setting Checked to its current value raises no event, and the
        ' Tref controls were all enabled above.
        chkToterm_function()

        GuiUpdateOnly = False
        'Update user heat of reaction and units (3/9/04)

        If ReactObj.UserHOR(Reacno).value = "Yes" Then
            chkHOR.CheckState = CheckState.Checked
        Else
            chkHOR.CheckState = CheckState.Unchecked
        End If
        chkHOR_CheckStateChanged(chkHOR, New System.EventArgs())

    End Sub

    ''' <summary>
    ''' When True, chkToterm_function updates only the controls and leaves ReactObj.ToTerm alone.
    ''' </summary>
    Dim GuiUpdateOnly As Boolean

    Private Sub Kinetics_PowerLaw_Loaded(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Utils.ControlContext = ControlContext
        Utils.IsTabbed = False
        Utils.Editing = False
        ' At least one and at most seven decimals. For example, 5 shows as "5.0" and
        ' 0.000012345678 as "0.0000123".
        Utils.numform = "#0.0######"
        ReactionKinetics.ControlContext = ControlContext
        ReactionKinetics.Utils = Utils
        lastReacno = -1

        'Get prid
        If (ControlContext.TypeName = "KineticsEst") Then
            multiPRID = False
            prid = 1
            ' KineticsEst has a single parameter set, indexed with one argument. Other contexts
            ' start on the last set, pow(nprid, 1), and allow switching.
            ReactObj = ControlContext.pow(1)
        Else
            multiPRID = True
            prid = CShort(Int(ControlContext.nprid.value))
            ReactObj = ControlContext.pow(prid, 1)
        End If

        'Get and set pointer to pointer to component list
        Utils.compset = ControlContext.componentlist.components

        Update_values()

    End Sub

    Private Sub Update_values()
        init_reactions()
    End Sub

    Public ReadOnly Property ATVBPrintStyle
        Get
            ' Always returns Nothing.
            ATVBPrintStyle = Nothing
        End Get
    End Property


    Private Sub Kinetics_PowerLaw_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        ' Clears the references Load placed on Utils and ReactionKinetics, so that later users of
        ' them see Nothing rather than this form's context.
        Utils.MyTab = Nothing
        Utils.compset = Nothing
        Utils.ControlContext = Nothing
        ReactionKinetics.ControlContext = Nothing
        ReactionKinetics.Utils = Nothing

    End Sub

    Private Sub updnReacno_Change()

        ' Takes the new count from the text box, stores it as NR and selects the last reaction.
        ' DoEvents before and after the rebuild lets pending UI messages run.
        Reacno = CShort(CDbl(txtpreacno.Text))
        ReactObj.NR.value = Reacno
        System.Windows.Forms.Application.DoEvents()
        reac_update()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub UltraGrid1_DoubleClickCell(sender As Object, e As Infragistics.Win.UltraWinGrid.DoubleClickCellEventArgs) Handles UltraGrid1.DoubleClickCell
        ' Only the Coefficient and Exponent columns enter edit mode on a double-click.
        If e.Cell.Column.Key = "Coefficient" OrElse e.Cell.Column.Key = "Exponent" Then
            VBUtils_class.EnterGridEditMode(UltraGrid1)
        End If
    End Sub
    ''' <summary>
    ''' Passed to VBUtils_class.UltraGrid_KeyDown and then on to FlexGrid_ValidateEdit as
    ''' saveChanges. It is reset to True after each validation, so a value from one edit does not
    ''' carry over to the next.
    ''' </summary>
    Dim _saveChange As Boolean = True
    Private Sub UltraGrid1_AfterExitEditMode(sender As Object, e As EventArgs) Handles UltraGrid1.AfterExitEditMode
        ' Validation runs only when a cell is active and holds a value. An edit that leaves
        ' neither is ignored, and _saveChange is not reset.
        If Not UltraGrid1.ActiveCell Is Nothing AndAlso
           Not UltraGrid1.ActiveCell.Value Is Nothing Then
            FlexGrid_ValidateEdit(UltraGrid1.ActiveCell, UltraGrid1.ActiveCell.Row.Index, _saveChange)
            _saveChange = True
        End If
    End Sub

    Private Sub UltraGrid1_KeyDown(sender As Object, e As KeyEventArgs) Handles UltraGrid1.KeyDown
        Dim activeCell As Infragistics.Win.UltraWinGrid.UltraGridCell
        activeCell = UltraGrid1.ActiveCell
        If activeCell Is Nothing Then Exit Sub
        ' Only the columns at index 1 and 2 get the shared key handling.
        If activeCell.Column.Index = 1 OrElse
           activeCell.Column.Index = 2 Then
            VBUtils_class.UltraGrid_KeyDown(activeCell, UltraGrid1, e, _saveChange)
        End If
    End Sub

    Private Sub UltraGrid1_InitializeLayout(sender As Object, e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles UltraGrid1.InitializeLayout
        VBUtils_class.Set_Grid_Layout(e.Layout)
    End Sub

    Private Sub txtpreacno_ValueChanged(sender As Object, e As EventArgs) Handles txtpreacno.ValueChanged
        ' Writes the up-down value to NR through Utils. Reacno then takes the entered count, so
        ' raising it selects the last reaction. It is clamped to NR in case the value was not
        ' stored; for example, 4 entered while NR stays 3 gives Reacno 3.
        Utils.NumericUpDown_CheckandSet(txtpreacno, ReactObj.Resolve("NR"))
        Reacno = Convert.ToInt16(txtpreacno.Value)
        If Reacno > ReactObj.NR.value Then
            Reacno = ReactObj.NR.value
        End If
        System.Windows.Forms.Application.DoEvents()
        reac_update()
        System.Windows.Forms.Application.DoEvents()
    End Sub
End Class
