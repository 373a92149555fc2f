Option Compare Text
Option Explicit On
Imports System.Windows.Forms
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices

Partial Public Class VBUtils_class

	'Description of GridEdit_CheckandSet
	'Sub GridEdit_CheckandSet - Checks if value in grid cell GridEdit is numeric. If
	' it is not, warns and restores the original value, otherwise checks limits and sets var
	' to the value in the grid cell
	Public Sub GridEdit_CheckandSet(ByRef GridEdit As Infragistics.Win.UltraWinGrid.UltraGridCell, ByRef Var As Object, ByVal UOM As String, ByVal format As String, ByVal saveChanges As Boolean)
		Dim newlimit As Double, Value As Double
		Dim response As Short, strnewlimit As String

		' Without saveChanges the edit is discarded: the cell shows the current value again and no
		' limit check runs.
		If Not saveChanges Then
			'restore the original text
			GridEdit.Value = FormatDouble(Var.value(UOM), format)
			Exit Sub
		End If

		If IsNumeric(GridEdit.Value) Then
			Value = CDbl(GridEdit.Value)
			' Limits are read in the same UOM as the typed value, and a value equal to a limit is
			' accepted as it is.
			If Value < Var.Lower(UOM) Then
				'It is out of bounds low
				'UPGRADE_WARNING: Couldn't resolve default property of object response. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				response = ADMsgBox("Value is below lower limit of " & Str(Var.Lower(UOM)) & vbCr & vbCr & "Yes      - will set value to limit" & vbCr & "No       - will allow you to change the limit" & vbCr & "Cancel - will reset to the original value", vbYesNoCancel, "Value outside range")
				Select Case response
					Case vbYes
						GridEdit.Value = FormatDouble(Var.Lower(UOM), format)
						Var.value = Var.Lower
						Exit Sub
					Case vbNo
						strnewlimit = InputBox("Enter new limit:", "Enter new limit")
						' InputBox returns an empty string when cancelled, so cancelling also
						' restores the old value.
						If String.IsNullOrWhiteSpace(strnewlimit) Then
							ADMsgBox("Nothing input, giving up", vbExclamation, Nothing)
							GridEdit.Value = FormatDouble(Var.value(UOM), format)
							Exit Sub
						End If
						' The new lower limit may not exceed the upper limit or the typed value.
						' With Lower 10, Upper 100 and 5 typed, a limit of 3 is accepted and 5 is
						' stored, while 7 is rejected.
						If Double.TryParse(strnewlimit, newlimit) Then
							If newlimit > Var.Upper(UOM) OrElse newlimit > Value Then
								ADMsgBox("Limit is too high, giving up", vbExclamation, Nothing)
								GridEdit.Value = FormatDouble(Var.value(UOM), format)
								Exit Sub
							Else
								' The limit is widened before the value is written, so the value
								' lies inside the new range when it is set.
								Var.Lower(UOM) = newlimit
								Var.value(UOM) = Value
								Exit Sub
							End If
						Else
							ADMsgBox("Input is invalid, giving up", vbExclamation, Nothing)
							GridEdit.Value = FormatDouble(Var.value(UOM), format)
							Exit Sub
						End If

					Case vbCancel
						GridEdit.Value = FormatDouble(Var.value(UOM), format)
						Exit Sub
				End Select
			ElseIf Value > Var.Upper(UOM) Then
				'It is out of bounds high
				'UPGRADE_WARNING: Couldn't resolve default property of object response. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				response = ADMsgBox("Value is above upper limit of " & Str(Var.Upper(UOM)) & vbCr & vbCr & "Yes      - will set value to limit" & vbCr & "No       - will allow you to change the limit" & vbCr & "Cancel - will reset to the original value", vbYesNoCancel, "Value outside range")
				Select Case response
					Case vbYes
						GridEdit.Value = FormatDouble(Var.Upper(UOM), format)
						Var.value = Var.Upper
						Exit Sub
					Case vbNo
						strnewlimit = InputBox("Enter new limit:", "Enter new limit")
						If String.IsNullOrWhiteSpace(strnewlimit) Then
							ADMsgBox("Nothing input, giving up", vbExclamation, Nothing)
							GridEdit.Value = FormatDouble(Var.value(UOM), format)
							Exit Sub
						End If
						' The new upper limit must be at least the lower limit and the typed
						' value. With Upper 100 and 150 typed, a limit of 200 is accepted and 120
						' is rejected.
						If Double.TryParse(strnewlimit, newlimit) Then
							If newlimit < Var.Lower(UOM) Or newlimit < Value Then
								ADMsgBox("Limit is too low, giving up", vbExclamation, Nothing)
								GridEdit.Value = FormatDouble(Var.value(UOM), format)
								Exit Sub
							Else
								Var.Upper(UOM) = newlimit
								Var.value(UOM) = Value
								Exit Sub
							End If
						Else
							ADMsgBox("Input is invalid, giving up", vbExclamation, Nothing)
							GridEdit.Value = FormatDouble(Var.value(UOM), format)
							Exit Sub
						End If
					Case vbCancel
						GridEdit.Value = FormatDouble(Var.value(UOM), format)
						Exit Sub
				End Select
			Else
				'Else nothing to do we have a valid value

				'Check if value is different, and if so update the var value
				'UPGRADE_WARNING: Couldn't resolve default property of object Var.value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				If Var.value(UOM) <> Value Then
					' The variable is written only when the value differs, so retyping the same
					' number changes nothing.
					Var.value(UOM) = Value
				End If
				' The cell is reformatted even when unchanged, so "5" is shown in the given
				' format.
				GridEdit.Value = FormatDouble(Var.value(UOM), format)
			End If
		Else
			' An empty cell is not numeric either, so it is also restored.
			ADMsgBox("The value you have entered  for " + Var.name + " is not numeric", vbExclamation, MessageTitle)
			GridEdit.Value = FormatDouble(Var.value(UOM), format)
		End If
	End Sub

	'Description of Numbox_CheckandSet_lim
	'Sub Numbox_CheckandSet_lim - Checks if the value in GridCell is numeric and
	' within low and high. If it is, sets var to the value, otherwise warns and
	' restores the original value or sets the value to the limit.
	Public Sub Numbox_CheckandSet_lim(ByRef GridCell As Infragistics.Win.UltraWinGrid.UltraGridCell, ByRef Var As Object, ByRef UOM As String, ByRef low As Double, ByRef high As Double, ByVal saveChanges As Boolean)
		Dim Value As Double
		Dim response As Short

		'If the text is actually changed we set Editing= True, so we can check if the cancel key was
		' pressed just before it lost focus. Cancel key sets Editing= False, PsvUnit_EnableDisable
		' sets Editing = false when it is changed by reading the active configuration.

		If Not saveChanges Then
			'restore the original text
			GridCell.Value = FormatAsString(Var.value(UOM), numform)
			Exit Sub
		End If

		Editing = False
		If IsNumeric(GridCell.Value) Then
			Value = CDbl(GridCell.Value)
			' low and high come from the caller and are not the variable's own limits, which this
			' routine never changes.
			If Value < low Then
				'It is out of bounds low
				'UPGRADE_WARNING: Couldn't resolve default property of object response. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				response = ADMsgBox("Value is below lower limit of " & Str(low) & vbCr & vbCr & "OK       - will set value to limit" & vbCr & "Cancel - will reset to the original value", MsgBoxStyle.OkCancel, "Configure PSV Unit")
				Select Case response
					Case vbOK
						GridCell.Value = Str(low)
						Var.value(UOM) = low
						Exit Sub
					Case vbCancel
						GridCell.Value = FormatAsString(Var.value(UOM), numform)
						Exit Sub 'stays same as old value
				End Select
			ElseIf Value > high Then
				'It is out of bounds high
				'UPGRADE_WARNING: Couldn't resolve default property of object response. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				response = ADMsgBox("Value is above upper limit of " & Str(high) & vbCr & vbCr & "OK       - will set value to limit" & vbCr & "Cancel - will reset to the original value", MsgBoxStyle.OkCancel, "Configure PSV Unit")
				Select Case response
					Case vbOK
						GridCell.Value = FormatAsString(Str(high), numform)
						Var.value(UOM) = high
						Exit Sub
					Case vbCancel
						'undo the change by changing it back to formatted old value
						GridCell.Value = FormatAsString(Var.value(UOM), numform)
						Exit Sub
				End Select
			Else
				'Else nothing to do we have a valid value

				'Check if value is different, and if so update the var value
				'UPGRADE_WARNING: Couldn't resolve default property of object Var.value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				If Var.value(UOM) <> Value Then
					Var.value(UOM) = Value
				End If
				' Clearing first means the next assignment always changes the cell, even when the
				' formatted text is the same.
				GridCell.Value = ""
				GridCell.Value = FormatAsString(Var.value(UOM), numform)
			End If
		Else
			ADMsgBox("The value you have entered is not numeric", vbExclamation, Nothing)
			GridCell.Value = FormatAsString(Var.value(UOM), numform)
			GridCell.Refresh()
		End If

	End Sub
	'Function FormatDouble - formats the value as a double with the
	' given format, or returns "0.000" if it is empty or not numeric
	Public Function FormatDouble(ByVal value As Object, ByVal format As String) As String

		Dim res As Double

		' Nothing gives "0.000" whatever format is passed.
		If IsNothing(value) Then
			FormatDouble = "0.000"
			Exit Function
		End If

		' Text that does not parse also gives "0.000". With 12.3456 and format "0.00" the result
		' is "12.35".
		If Double.TryParse(value, res) Then
			FormatDouble = res.ToString(format)
		Else
			FormatDouble = "0.000"
		End If
	End Function
	'Description of Intbox_key
	'Sub Intbox_key - handles keystrokes in a TextBox or NumericUpDown control.
	' Non-ASCII characters are ignored, Enter checks and sets the value,
	' Escape restores the original value.
	Sub Intbox_key(ByRef Textbox As TextBox, ByRef Var As Object, ByRef e As KeyPressEventArgs)
		' Any character outside code points 0 to 127 is swallowed before it reaches the control.
		If Regex.IsMatch(e.KeyChar, "[^\u0000-\u007F]") Then
			' A non-ASCII character was input
			e.Handled = True
			Exit Sub
		End If
		Select Case AscW(e.KeyChar)
			Case VK_RETURN
				' Enter validates at once instead of waiting for the box to lose focus.
				Intbox_CheckandSet(Textbox, Var)
			Case VK_ESCAPE
				'Undo
				Textbox.Text = CStr(Var.value)
		End Select
	End Sub
	''' <summary>
	''' Unlike the TextBox overload, this one also drops keys that are not numeric.
	''' </summary>
	Sub Intbox_key(ByRef Textbox As NumericUpDown, ByRef Var As Object, ByRef e As KeyPressEventArgs)
		If Regex.IsMatch(e.KeyChar, "[^\u0000-\u007F]") Then
			' A non-ASCII character was input
			e.Handled = True
			Exit Sub
		End If
		Select Case AscW(e.KeyChar)
			Case VK_RETURN
				NumericUpDown_CheckandSet(Textbox, Var)
			Case VK_ESCAPE
				'Undo
				Textbox.Text = CStr(Var.value)
			' Backspace is let through so the numeric filter below does not block deleting.
			Case VK_BACK
			Case Else
				' Each key is tested on its own, so only characters that IsNumeric accepts by
				' themselves get through.
				If IsNumeric(e.KeyChar) = False Then
					e.Handled = True
				End If
		End Select
	End Sub
	'Description of Intbox_CheckandSet
	'Sub Intbox_CheckandSet(TextBox,Var) - Checks if value in the text box is a non-negative
	' integer. If it is, sets var to the value in the text box, otherwise warns and
	' restores the old value.
	Sub Intbox_CheckandSet(ByRef textbox As TextBox, ByRef Var As Object)
		Dim Value As Double
		' Setting textbox.Text below can re-enter this routine through control events, and the
		' flag makes such nested calls return at once.
		If _isSettingValue = True Then Exit Sub
		_isSettingValue = True
		Try
			'set editing false to make sure show variable doesn't
			'rechange the value
			Editing = False
			If IsNumeric(textbox.Text) Then
				' The value is accepted when it has no fractional part and is not negative: "3.0"
				' passes, while "2.5" and "-1" fail.
				Value = CDbl(textbox.Text)
				'If value is an integer- value - Int(value) = 0
				'UPGRADE_WARNING: Couldn't resolve default property of object Int(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				'UPGRADE_WARNING: Couldn't resolve default property of object Int(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				If ((Value - Int(Value)) = 0) And (Value >= 0) Then
					'UPGRADE_WARNING: Couldn't resolve default property of object Var.value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					If Var.value <> textbox.Text Then Var.value = textbox.Text
					'UPGRADE_WARNING: Couldn't resolve default property of object Var.value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					'reset textbox so it is less than or equals max length and doesn't start with a zero
					textbox.Text = ""
					'UPGRADE_WARNING: Couldn't resolve default property of object Var.value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					textbox.Text = CStr(Var.value)
					' Leaving here still runs Finally, so the guard flag is always cleared.
					Exit Sub
				End If
			End If

			'It is not an integer
			'UPGRADE_WARNING: Couldn't resolve default property of object Var.value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			ADMsgBox("The value you have entered is not an integer", vbExclamation, Nothing)
			' Both non-numeric text and non-integer numbers end here, and the box goes back to the
			' stored value.
			textbox.Text = CStr(Var.value)
		Finally
			_isSettingValue = False
		End Try
	End Sub

	'Description of NumericUpDown_CheckandSet
	'Sub NumericUpDown_CheckandSet(NumericUpDown,Var) - the NumericUpDown twin of
	' Intbox_CheckandSet: a non-negative integer value is stored in Var, anything else warns
	' and restores the stored value. The box's Value is read, since its text is only brought
	' up to date after ValueChanged.
	Sub NumericUpDown_CheckandSet(ByRef textbox As NumericUpDown, ByRef Var As Object)
		Dim Value As Double
		If _isSettingValue = True Then Exit Sub
		_isSettingValue = True
		Try
			Editing = False
			Value = textbox.Value
			If ((Value - Int(Value)) = 0) And (Value >= 0) Then
				If Var.value <> Value Then Var.value = Value
				Exit Sub
			End If
			ADMsgBox("The value you have entered is not an integer", vbExclamation, Nothing)
			textbox.Value = Var.value
		Finally
			_isSettingValue = False
		End Try
	End Sub

End Class
