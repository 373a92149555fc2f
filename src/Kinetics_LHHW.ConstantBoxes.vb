' Event handlers that tie the form's text boxes and combo boxes to the arrays of the selected
' reaction in ReactObj, always indexed by Reacno. Each constant box has a KeyPress handler that
' passes keystrokes to Utils.Numbox_key and a LostFocus handler that commits through
' Utils.Numbox_CheckandSet. Both handlers of a box name the same array element, so DrTerm and
' AdTerm should not change between typing in a box and leaving it. The combo handlers store the
' concentration basis and a phase code, or reformat the displayed txtpacteng value.
Option Strict Off
Option Explicit On


Partial Public Class Kinetics_LHHW
    Inherits System.Windows.Forms.Form

    Private Sub txtHOR_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtHOR.KeyPress
        ' Asc takes the code of the typed character before Numbox_key runs, and that code is what
        ' gets written back below.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' The parentheses around cboHORuom.Text make VB pass a copy, so the callee cannot write
        ' back into the combo's text even through a ByRef parameter.
        Utils.Numbox_key(txtHOR, ReactObj.Qhr(Reacno), eventArgs, (cboHORuom.Text))

        ' KeyChar is reset to the originally typed character, and the key is marked handled only
        ' when that character's code was 0.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Wired to LostFocus despite the Leave name; it commits the box to the same Qhr element that
    ''' the KeyPress handler used.
    ''' </summary>
    Private Sub txtHOR_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHOR.LostFocus
        Utils.Numbox_CheckandSet(txtHOR, ReactObj.Qhr(Reacno), (cboHORuom.Text))
    End Sub
    Private Sub txtDriveConst_0_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles _txtDriveConst_0.KeyPress
        ' DrTerm = 1 selects kdr1 and any other value selects kdr2; box suffix 0 maps to column 1,
        ' so the boxes cover columns 1 to 4.
        If DrTerm = 1 Then
            Utils.Numbox_key(_txtDriveConst_0, ReactObj.kdr1(Reacno, 1), eventArgs, "Current Units")
        Else
            Utils.Numbox_key(_txtDriveConst_0, ReactObj.kdr2(Reacno, 1), eventArgs, "Current Units")
        End If
    End Sub
    Private Sub txtDriveConst_1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles _txtDriveConst_1.KeyPress
        If DrTerm = 1 Then
            Utils.Numbox_key(_txtDriveConst_1, ReactObj.kdr1(Reacno, 2), eventArgs, "Current Units")
        Else
            Utils.Numbox_key(_txtDriveConst_1, ReactObj.kdr2(Reacno, 2), eventArgs, "Current Units")
        End If
    End Sub
    Private Sub txtDriveConst_2_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles _txtDriveConst_2.KeyPress
        If DrTerm = 1 Then
            Utils.Numbox_key(_txtDriveConst_2, ReactObj.kdr1(Reacno, 3), eventArgs, "Current Units")
        Else
            Utils.Numbox_key(_txtDriveConst_2, ReactObj.kdr2(Reacno, 3), eventArgs, "Current Units")
        End If
    End Sub
    Private Sub txtDriveConst_3_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles _txtDriveConst_3.KeyPress
        If DrTerm = 1 Then
            Utils.Numbox_key(_txtDriveConst_3, ReactObj.kdr1(Reacno, 4), eventArgs, "Current Units")
        Else
            Utils.Numbox_key(_txtDriveConst_3, ReactObj.kdr2(Reacno, 4), eventArgs, "Current Units")
        End If
    End Sub
    ''' <summary>
    ''' Must pick the same array as the KeyPress handler; for example _txtDriveConst_2 with DrTerm =
    ''' 1 edits kdr1(Reacno, 3) on both paths.
    ''' </summary>
    Private Sub txtDriveConst_0_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _txtDriveConst_0.LostFocus
        If DrTerm = 1 Then
            Utils.Numbox_CheckandSet(_txtDriveConst_0, ReactObj.kdr1(Reacno, 1), "Current Units")
        Else
            Utils.Numbox_CheckandSet(_txtDriveConst_0, ReactObj.kdr2(Reacno, 1), "Current Units")
        End If
    End Sub
    Private Sub txtDriveConst_1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _txtDriveConst_1.LostFocus
        If DrTerm = 1 Then
            Utils.Numbox_CheckandSet(_txtDriveConst_1, ReactObj.kdr1(Reacno, 2), "Current Units")
        Else
            Utils.Numbox_CheckandSet(_txtDriveConst_1, ReactObj.kdr2(Reacno, 2), "Current Units")
        End If
    End Sub
    Private Sub txtDriveConst_2_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _txtDriveConst_2.LostFocus
        If DrTerm = 1 Then
            Utils.Numbox_CheckandSet(_txtDriveConst_2, ReactObj.kdr1(Reacno, 3), "Current Units")
        Else
            Utils.Numbox_CheckandSet(_txtDriveConst_2, ReactObj.kdr2(Reacno, 3), "Current Units")
        End If
    End Sub
    Private Sub txtDriveConst_3_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _txtDriveConst_3.LostFocus
        If DrTerm = 1 Then
            Utils.Numbox_CheckandSet(_txtDriveConst_3, ReactObj.kdr1(Reacno, 4), "Current Units")
        Else
            Utils.Numbox_CheckandSet(_txtDriveConst_3, ReactObj.kdr2(Reacno, 4), "Current Units")
        End If
    End Sub
    Private Sub txtAdConst_0_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles _txtAdConst_0.KeyPress

        ' AdTerm is the middle index of kad and the box suffix plus one is the last, so
        ' _txtAdConst_3 with AdTerm = 2 edits kad(Reacno, 2, 4).
        Utils.Numbox_key(_txtAdConst_0, ReactObj.kad(Reacno, AdTerm, 1), eventArgs, "Current Units")
    End Sub
    Private Sub txtAdConst_1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles _txtAdConst_1.KeyPress

        Utils.Numbox_key(_txtAdConst_1, ReactObj.kad(Reacno, AdTerm, 2), eventArgs, "Current Units")
    End Sub
    Private Sub txtAdConst_2_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles _txtAdConst_2.KeyPress

        Utils.Numbox_key(_txtAdConst_2, ReactObj.kad(Reacno, AdTerm, 3), eventArgs, "Current Units")
    End Sub
    Private Sub txtAdConst_3_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles _txtAdConst_3.KeyPress

        Utils.Numbox_key(_txtAdConst_3, ReactObj.kad(Reacno, AdTerm, 4), eventArgs, "Current Units")
    End Sub
    ''' <summary>
    ''' Commits the value to the same kad element the KeyPress handler used, with the literal
    ''' "Current Units" as the unit instead of a combo's text.
    ''' </summary>
    Private Sub txtAdConst_0_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _txtAdConst_0.LostFocus

        Utils.Numbox_CheckandSet(_txtAdConst_0, ReactObj.kad(Reacno, AdTerm, 1), "Current Units")
    End Sub
    Private Sub txtAdConst_1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _txtAdConst_1.LostFocus

        Utils.Numbox_CheckandSet(_txtAdConst_1, ReactObj.kad(Reacno, AdTerm, 2), "Current Units")
    End Sub
    Private Sub txtAdConst_2_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _txtAdConst_2.LostFocus

        Utils.Numbox_CheckandSet(_txtAdConst_2, ReactObj.kad(Reacno, AdTerm, 3), "Current Units")
    End Sub
    Private Sub txtAdConst_3_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _txtAdConst_3.LostFocus

        Utils.Numbox_CheckandSet(_txtAdConst_3, ReactObj.kad(Reacno, AdTerm, 4), "Current Units")
    End Sub
    Private Sub cbopactenguom_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbopactenguom.SelectedIndexChanged
        ' The stored Act_energy value is read in the newly chosen unit and formatted with
        ' Utils.numform; the handler writes only txtpacteng.Text.
        txtpacteng.Text = VBUtils_class.FormatAsString(ReactObj.Act_energy(Reacno).value(cbopactenguom.Text), Utils.numform)
    End Sub
    Private Sub cbopcbasis_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbopcbasis.SelectedIndexChanged

        ' The combo's text is stored as is, with no mapping or check.
        ReactObj.cbasis(Reacno).value = cbopcbasis.Text
    End Sub
    Private Sub cbopreacph_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbopreacph.SelectedIndexChanged

        ' UCase makes the match case-insensitive, so "liquid1" and "LIQUID1" both store "L1".
        Select Case UCase(cbopreacph.Text)
            Case "LIQUID"
                ReactObj.rphase(Reacno).value = "L"
            Case "LIQUID1"
                ReactObj.rphase(Reacno).value = "L1"
            Case "LIQUID2"
                ReactObj.rphase(Reacno).value = "L2"
            Case "VAPOR"
                ReactObj.rphase(Reacno).value = "V"
            Case Else
                ' Any text that matches none of the four names is stored unchanged, in its
                ' original case.
                ReactObj.rphase(Reacno).value = cbopreacph.Text
        End Select

    End Sub

End Class
