' Handles two combo-box changes on the LHHW kinetics form's main tab. Choosing a driving term sets
' DrTerm. Choosing a reaction rebuilds or refreshes the grid and copies that reaction's stored
' values into the controls. Both paths then call Update_values, unless a reaction change happens
' while updating is set. lastReacno is the shared state that picks Build_Grid or Update_Grid.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinDataSource

Partial Public Class Kinetics_LHHW
    Inherits System.Windows.Forms.Form

#Region "LHHW variables"
    Public WithEvents Picture1 As System.Windows.Forms.PictureBox
    Public WithEvents _frmdterm_0 As System.Windows.Forms.GroupBox
    Public WithEvents _txtDriveConst_0 As System.Windows.Forms.TextBox
    Public WithEvents _txtDriveConst_1 As System.Windows.Forms.TextBox
    Public WithEvents _txtDriveConst_2 As System.Windows.Forms.TextBox
    Public WithEvents _txtDriveConst_3 As System.Windows.Forms.TextBox
    Public WithEvents _lblDriveConst_0 As System.Windows.Forms.Label
    Public WithEvents _lblDriveConst_1 As System.Windows.Forms.Label
    Public WithEvents _lblDriveConst_2 As System.Windows.Forms.Label
    Public WithEvents _lblDriveConst_3 As System.Windows.Forms.Label
    Public WithEvents frmLHWExp As System.Windows.Forms.GroupBox
#End Region

#Region "Main Tab"

    Private Sub cboDriveTerm_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDriveTerm.SelectedIndexChanged
        ' Any text other than "Term 1", including no selection, gives term 2.
        If cboDriveTerm.Text = "Term 1" Then
            DrTerm = 1
        Else
            DrTerm = 2
        End If
        Update_values()
    End Sub

    Private Sub cbopreaction_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbopreaction.SelectedIndexChanged
        'Copy that equation
        On Error GoTo L0

        Dim phase As String

        If cbopreaction.SelectedIndex < 0 Then Exit Sub
        ' Reacno is 1-based, so SelectedIndex 0 means reaction 1.
        Reacno = cbopreaction.SelectedIndex + 1

        ' Reselecting the same reaction only refreshes the grid values, while a different reaction
        ' rebuilds the grid and its data source.
        If Reacno = lastReacno Then
            ReactionKinetics.Update_Grid(UltraGrid1, ReactObj, Reacno)
        Else
            ReactionKinetics.Build_Grid(UltraGrid1, ultraDataSource_1, ReactObj, Reacno, Frmpwrph)
        End If

        ' Known phase codes map to display names, and any other code is shown unchanged.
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
        Utils.SetCboText(cbopcbasis, ReactObj.cbasis(Reacno).value)

        txtpprexp.Text = VBUtils_class.FormatAsString(ReactObj.pre_exp(Reacno).value, Utils.numform)
        txtptexp.Text = VBUtils_class.FormatAsString(ReactObj.Temp_exp(Reacno).value, Utils.numform)
        ' Activation energy and heat of reaction are read in the units currently chosen in their
        ' unit combos.
        txtpacteng.Text = VBUtils_class.FormatAsString(ReactObj.Act_energy(Reacno).value(cbopactenguom.Text), Utils.numform)
        txtHOR.Text = VBUtils_class.FormatAsString(ReactObj.Qhr(Reacno).value(cboHORuom.Text), Utils.numform)

        ' Set only after the load succeeds, because an error jumps past this line and leaves the
        ' previous reaction for the next comparison.
        lastReacno = Reacno

        If updating Then Exit Sub

        Update_values()
        Exit Sub
' Any runtime error above lands here and is shown with its description and number.
L0:
        VBUtils_class.ADMsgBox("Error occured during cbopreaction_click" & vbCrLf & Err.Description & vbCrLf & "Number: " & CStr(Err.Number), MsgBoxStyle.Critical, Nothing)
    End Sub
#End Region

End Class
