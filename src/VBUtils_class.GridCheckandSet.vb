' Checks a number typed into a grid cell against Var's lower and upper limits in the unit UOM,
' then stores it, clamps it to a limit, moves a limit to fit it, or asks the caller to cancel the
' edit. Values out of range bring up a Yes/No/Cancel choice, and text that is not a number is
' refused. Grid.EditText and Var are updated directly, and Cancel reports back to the caller.
Option Compare Text

Partial Public Class VBUtils_class

    Public Sub Grid_CheckandSet(ByRef Grid As Object, ByRef Row As Integer, ByRef Col As Integer, ByRef Var As Object, ByRef UOM As String, ByRef Cancel As Boolean)
        ' Cancel is reset first, so it ends True only when the entry is not numeric or the user
        ' presses Cancel.
        Cancel = False
        If IsNumeric(Grid.EditText) Then
            Dim inputdbl As Double = Grid.EditText
            If inputdbl < Var.Lower(UOM) Then
                ' Focus and selection go back to the cell before the dialog, so the user can see
                ' which value is being questioned.
                Grid.SetFocus()
                Grid.Select(Row, Col)
                Select Case ADMsgBox("Value is below lower limit of " & Str(Var.Lower(UOM)) & vbCr & vbCr & _
                             "Yes      - will set value to limit" & vbCr & _
                             "No       - will allow you to change the limit" & vbCr & _
                             "Cancel - will reset to the original value", vbYesNoCancel, _
                             "Value outside range")

                    Case vbYes
                        ' Yes clamps the value: the cell shows the lower limit in UOM, formatted
                        ' with numform.
                        Grid.EditText = FormatAsString(Var.Lower(UOM), numform)
                        Var.value = Var.Lower
                    Case vbNo
                        Dim limitdbl As Double
                        ' A cancelled input box gives "", which, like other text that is not a
                        ' number, leaves the value as it was.
                        If Not Double.TryParse(InputBox("Enter new limit:", "Enter new limit"), limitdbl) Then
                            ADMsgBox("Input is invalid, giving up", vbExclamation)
                            ' After giving up, the cell goes back to Var's current value, which
                            ' this branch has not changed.
                            Grid.EditText = FormatAsString(Var.value(UOM), numform)
                            Exit Sub
                        End If
                        ' The new lower limit must not exceed the upper limit or the entry, so the
                        ' entry then lies inside the range. With limits 0..10 and an entry of -5,
                        ' a limit of -8 is accepted but -3 is rejected.
                        If limitdbl > Var.Upper(UOM) Or limitdbl > inputdbl Then
                            ADMsgBox("Limit is too high, giving up", vbExclamation)
                            Grid.EditText = FormatAsString(Var.value(UOM), numform)
                            Exit Sub
                        End If
                        Var.Lower(UOM) = limitdbl
                        Var.value(UOM) = inputdbl
                    Case vbCancel
                        ' Var and the cell text stay as they are, and the caller is told to reject
                        ' the edit.
                        Cancel = True
                End Select
            ElseIf inputdbl > Var.Upper(UOM) Then
                Grid.SetFocus()
                Grid.Select(Row, Col)
                Select Case ADMsgBox("Value is above upper limit of " & Str(Var.Upper(UOM)) & vbCr & vbCr & _
                             "Yes      - will set value to limit" & vbCr & _
                             "No       - will allow you to change the limit" & vbCr & _
                             "Cancel - will reset to the original value", vbYesNoCancel, _
                             "Value outside range")

                    Case vbYes
                        Grid.EditText = FormatAsString(Var.Upper(UOM), numform)
                        Var.value = Var.Upper
                    Case vbNo
                        Dim limitdbl As Double
                        If Not Double.TryParse(InputBox("Enter new limit:", "Enter new limit"), limitdbl) Then
                            ADMsgBox("Input is invalid, giving up", vbExclamation)
                            Grid.EditText = FormatAsString(Var.value(UOM), numform)
                            Exit Sub
                        End If
                        ' The new upper limit must be at least the lower limit and the entry. With
                        ' limits 0..10 and an entry of 15, a limit of 20 is accepted but 12 is
                        ' rejected.
                        If limitdbl < Var.Lower(UOM) Or limitdbl < inputdbl Then
                            ADMsgBox("Limit is too low, giving up", vbExclamation)
                            Grid.EditText = FormatAsString(Var.value(UOM), numform)
                            Exit Sub
                        End If
                        Var.Upper(UOM) = limitdbl
                        Var.value(UOM) = inputdbl
                    Case vbCancel
                        Cancel = True
                End Select
            Else
                ' In range, the value is stored only if it changed. The cell is then rewritten
                ' from the stored value, so the display follows numform.
                If Var.value(UOM) <> inputdbl Then
                    Var.value(UOM) = inputdbl
                End If
                Grid.EditText = FormatAsString(Var.value(UOM), numform)
            End If
        Else
            Grid.SetFocus()
            Grid.Select(Row, Col)
            ' Empty text is also not numeric, so it lands here, and Var is left unchanged.
            ADMsgBox("The value you have entered  for " + Var.name + " is not numeric", vbExclamation)
            Cancel = True
        End If

    End Sub


End Class
