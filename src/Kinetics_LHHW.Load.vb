' Drives a Windows Forms editor for the reaction data held in ReactObj. On load it shares
' ControlContext, the component list and the tab control through Utils and ReactionKinetics. A
' TypeName of "KineticsEst" means a single prid; any other value offers one prid per entry of
' nlrid. init_form then fills the combo boxes and calls Update_values. Changing cboprid swaps
' ReactObj and refreshes the reaction fields, unit combos redisplay stored values in the chosen
' unit, and the checkbox stores "Yes" or "No" for the current reaction.
Partial Public Class Kinetics_LHHW
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Private Sub cboprid_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboprid.SelectedIndexChanged
        If multiPRID Then
            ' SelectedIndex is zero-based while the items read "1", "2", …, so index 0 maps to
            ' prid 1.
            prid = CShort(cboprid.SelectedIndex + 1)
            ReactObj = ControlContext.LHW(prid, 1)
            txtpreacno.Value = ReactObj.NR.value
            ' Calling the handler directly makes the reaction-dependent fields re-read from the
            ' newly selected ReactObj.
            cbopreaction_SelectedIndexChanged(cbopreaction, New System.EventArgs())
            reac_update()
        End If
    End Sub

    Private Sub cboTrefuom_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboTrefuom.SelectedIndexChanged
        ' value takes the unit text and returns the reference value in that unit, formatted with
        ' Utils.numform.
        txtTref.Text = VBUtils_class.FormatAsString(ReactObj.[To](Reacno).value(cboTrefuom.Text), Utils.numform)
    End Sub
    Private Sub cboHORuom_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboHORuom.SelectedIndexChanged
        txtHOR.Text = VBUtils_class.FormatAsString(ReactObj.Qhr(Reacno).value(cboHORuom.Text), Utils.numform)
    End Sub
    Private Sub chkToterm_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkToterm.CheckStateChanged
        If (chkToterm.CheckState = System.Windows.Forms.CheckState.Checked) Then
            ReactObj.ToTerm(Reacno).value = "Yes"
            txtTref.Enabled = True
            cboTrefuom.Enabled = True
            lblTref.Enabled = True
        Else
            ReactObj.ToTerm(Reacno).value = "No"
            txtTref.Enabled = False
            cboTrefuom.Enabled = False
            lblTref.Enabled = False
        End If
    End Sub

    Private Sub Kinetics_LHHW_Loaded(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Utils.ControlContext = ControlContext
        Utils.compset = ControlContext.componentlist.components
        Utils.MyTab = SSTab
        SSTab.SelectedIndex = 0
        Utils.IsTabbed = True
        Utils.Editing = False
        ' Keeps at least one integer digit and one decimal, with up to six more decimals only when
        ' needed: 2 shows as "2.0", 3.25 as "3.25".
        Utils.numform = "#0.0######"
        ReactionKinetics.ControlContext = ControlContext
        ReactionKinetics.Utils = Utils
        ' -1 matches no real reaction number.
        lastReacno = -1
        If ControlContext.TypeName = "KineticsEst" Then
            multiPRID = False           'this is not freeze, this is not PRMater
            prid = 1
            ReactObj = ControlContext.LHW(1)
        Else
            multiPRID = True
            ' Int truncates nlrid; this count sizes cboprid in init_form.
            prid = Int(ControlContext.nlrid.value)
            ReactObj = ControlContext.LHW(prid, 1)
        End If
        init_form()
    End Sub
    Sub init_form()
        updating = False
        Reacno = 1            'could be more but let's start with first one
        DrTerm = 1
        AdTerm = 1
        If multiPRID Then
            cboprid.Visible = True
            lblprid.Visible = True
            cboprid.Items.Clear()
            ' Here prid still holds the count set at load, giving items "1" to prid.
            For i As Short = 1 To prid
                cboprid.Items.Add(CStr(i))
            Next i
            Utils.SetCboText(cboprid, cboprid.Items(0).ToString)
        Else
            cboprid.Visible = False           'could be PRMater - used to only do PRMATER
            lblprid.Visible = False
            Utils.SetCboText(cboprid, "N/A")
        End If
        cboDriveTerm.Items.Clear()
        cboDriveTerm.Items.Add("Term 1")
        cboDriveTerm.Items.Add("Term 2")
        Utils.SetCboText(cboDriveTerm, cboDriveTerm.Items(0).ToString)
        Update_values()
    End Sub

End Class
