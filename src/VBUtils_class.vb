Option Compare Text
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports VBConstants

'''<Summary>Miscellaneous utility subs and functions used in lots of general VB forms</Summary>
<ProgId("VBUtils_class_NET.VBUtils_class")> Partial Public Class VBUtils_class

    ''' <summary>
    ''' While this is True, other code must not overwrite the textbox the user is typing in.
    ''' </summary>
    Public Editing As Boolean 'This is true only whilst editing a numeric textbox is in progress
    Public Lasttab As Short 'Index of last tab on last form (TAB) accessed
    Public MyTab As TabControl
    Public IsTabbed As Boolean
    Public compset As Object 'DMCOMLib.ElementSet or DMCOMLib.compsets
    Public NReac As Short 'Number of iterations - specific function
    Public NSReac As Short 'Number of iterations - specific function
    Public numform As String 'Numerical input/output format
    Public ControlContext As Object

    Private Const strHelpPath As String = "\..\Help\" 'HTML Help
    Private Const strHelpDir As String = ">"
    Private Const strHelpSupportVersion As String = "20.0"

    Const GW_CHILD As Integer = 5
    Const GW_HWNDFIRST As Integer = 0
    Const GW_HWNDLAST As Integer = 1
    Const GW_HWNDNEXT As Integer = 2
    Const GW_HWNDPREV As Integer = 3
    Const GW_MAX As Integer = 5
    Const GW_OWNER As Integer = 4
    Const HWND_TOP As Integer = 0 'values for GetWindow()
    Const SWP_NOZORDER As Integer = 4
    Const SWP_SHOWWINDOW As Integer = &H40 'values for SetWindowPos()
    Const SWP_NOMOVE As Integer = &H2
    Const HELP_CONTEXT As Integer = &H1
    Const SW_SHOWNORMAL As Short = 1
    Const SW_SHOWMAXIMIZED As Short = 3
    Const SW_SHOWMINIMIZED As Short = 2

    Const SM_CXBORDER As Short = 5
    Const SM_CYBORDER As Short = 6
    Const SM_CXFRAME As Short = 32 'user-sizable windows
    Const SM_CYFRAME As Short = 33
    Const SM_CYCAPTION As Short = 4 'getdimensions
    Const SM_CXHSCROLL As Short = 21
    Const SM_CXVSCROLL As Short = 2
    Const SM_CYHSCROLL As Short = 3
    Const SM_CYVSCROLL As Short = 20

    Const VK_ESCAPE As Integer = &H1B ' Virtual keycodes for use with keyup & keydown
    Const VK_RETURN As Integer = &HD
    Const VK_BACK As Integer = &H8
    Const VK_LEFT As Integer = &H25
    Const VK_DOWN As Integer = &H28
    Const VK_RIGHT As Integer = &H27
    Const VK_UP As Integer = &H26
    Const VK_CONTROL As Integer = &H11
    Const VK_RSHIFT As Integer = &HA1
    Const VK_LSHIFT As Integer = &HA0
    Const VK_LCONTROL As Integer = &HA2
    Const VK_RCONTROL As Integer = &HA3

    Const HH_DISPLAY_TOPIC As Integer = &H0

    Private Const MessageTitle As String = "Aspen Plus Dynamics"

    Private _isSettingValue As Boolean = False

    'Help files
    Public helpdirfile As String

    Private Declare Function GetWindowPlacement Lib "user32" (ByVal hWnd As Integer, ByRef lpwndpl As WINDOWPLACEMENT) As Integer

    Private Declare Function GetParent Lib "user32" (ByVal hWnd As Integer) As Integer

    Private Declare Function HtmlHelp Lib "hhctrl.ocx" Alias "HtmlHelpA" _
        (ByVal hWnd As Integer, ByVal lpHelpFile As String, ByVal wCommand As Integer, _
        ByVal dwData As Integer) As Integer

    Private Declare Unicode Sub keybd_event Lib "user32.dll" (ByVal bVk As Byte, ByVal bScan As Byte, ByVal dwFlags As Integer, ByVal dwExtraInfo As Integer)


    ''' <summary>
    ''' Converts seconds to milliseconds, so 1.5 gives a 1500 ms sleep.
    ''' </summary>
    Public Sub Wait(ByRef PauseTime As Object)
        'PauseTime is number of seconds to pause
        VBConstants.Sleep(PauseTime * 1000)
    End Sub
    ''' <summary>
    ''' With ErrNum 0, any COMException gives False. Otherwise only that error code gives False, and
    ''' any other code is rethrown. A call that completes gives True.
    ''' </summary>
    Public Shared Function TryComOper(ByVal fOper As ComOper, Optional ByVal ErrNum As Integer = 0) As Object
        Try
            fOper.Invoke() 'call sub with 0 parameters
        Catch e As COMException
            If ErrNum = 0 Then 'error tolerated, exit function, return false to calling sub
                Return False
            Else
                If e.ErrorCode = ErrNum Then 'calling sub handeld error, return false to calling sub
                    Return False
                Else 'something was wrong, so throw the exception
                    Throw e
                End If
            End If
        End Try
        Return True 'calling sub has ended without exception
    End Function

    ''' <summary>
    ''' The lower bound is tested first. For example, Clip(12, 0, 10) gives 10 and Clip(-3, 0, 10)
    ''' gives 0.
    ''' </summary>
    Public Function Clip(ByRef X As Object, ByRef Xmin As Object, ByRef Xmax As Object) As Object
        If X < Xmin Then
            Clip = Xmin
        ElseIf X > Xmax Then
            Clip = Xmax
        Else
            Clip = X
        End If
    End Function

    Public Sub GrayOut(ByRef Ctrl As Control, ByRef Grayed As Boolean)
        If Grayed Then
            Ctrl.Enabled = False
            ' Textboxes tagged "GrayBackground" keep their back colour. Combo boxes and list boxes
            ' are always recoloured.
            If TypeOf Ctrl Is ComboBox Or TypeOf Ctrl Is ListBox Or (TypeOf Ctrl Is TextBox And Ctrl.Tag <> "GrayBackground") Then
                Ctrl.BackColor = System.Drawing.SystemColors.Control
            End If
        Else
            Ctrl.Enabled = True
            If TypeOf Ctrl Is ComboBox Or TypeOf Ctrl Is ListBox Or (TypeOf Ctrl Is TextBox And Ctrl.Tag <> "GrayBackground") Then
                Ctrl.BackColor = System.Drawing.SystemColors.Window 'changed from vbwhite to windows
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pushes the textbox text into the variable in the variable's own units, using the full range
    ''' check.
    ''' </summary>
    Public Sub UpdateValue(ByRef Variable As Object, ByRef TxtBox As TextBox)
        Dim UnitName As String
        UnitName = Variable.Units
        Numbox_CheckandSet(TxtBox, Variable, UnitName)

    End Sub

    Public Sub ChkClicked(ByRef Variable As Object, ByRef ChkBox As CheckBox)
        If ChkBox.Checked Then
            ' The variable holds the strings "Yes" and "No" rather than a Boolean.
            Variable.value = "Yes"
        Else
            Variable.value = "No"
        End If
    End Sub

    Public Sub UpdateChk(ByRef Variable As Object, ByRef ChkBox As CheckBox)
        ' Option Compare Text makes this match "Yes" in any letter case. Any other value clears
        ' the box.
        If Variable.value = "Yes" Then
            ChkBox.Checked = True
        Else
            ChkBox.Checked = False
        End If
    End Sub

    Public Sub UpdateUOM(ByRef Variable As Object, ByRef TxtBox As TextBox)

        TxtBox.Text = Variable.Units

    End Sub

    Public Sub Numbox_key(ByRef Textbox As TextBox, ByRef Var As Object, ByRef eventArgs As System.Windows.Forms.KeyPressEventArgs, ByRef UOM As String)

        'Set the form flag "Editing" to True, to prevent updating code interfering with the user's typing
        Editing = True

        ' Only non-ASCII characters and Enter are blocked here. Every other key still reaches the
        ' textbox, and Editing stays set.
        If System.Text.RegularExpressions.Regex.IsMatch(eventArgs.KeyChar, "[^\u0000-\u007F]") Then
            'reject any non-ASCII characters
            eventArgs.Handled = True 'reject character
            Exit Sub
        End If

        Dim KeyAscii As Integer = AscW(eventArgs.KeyChar)
        Select Case KeyAscii
            ' Enter runs the same range check and dialogs as leaving the box.
            Case System.Windows.Forms.Keys.Return 'enter key pressed. Accept number and end editing
                Numbox_CheckandSet(Textbox, Var, UOM)
                eventArgs.Handled = True

            Case System.Windows.Forms.Keys.Escape 'return to original value:
                ' Escape only redisplays the variable's current value. It never writes to the
                ' variable.
                Textbox.Text = FormatAsString(Var.value(UOM), numform)
                Editing = False


        End Select

    End Sub

    Public Sub Numbox_CheckandSet(ByRef Textbox As TextBox, ByRef Var As Object, ByRef UOM As String)

        'This procedure takes the value stored in the textbox and tries to convert it to a number which is then
        'checked against the bounds of the quantity:
        'If valid, the quantity is set to the entered value. If not, then the action depends on what the user
        'wants to do when prompted:

        If _isSettingValue = True Then Exit Sub 'ignore re-entrant calls to this method - e.g. if the focus shifts to lostfocus

        _isSettingValue = True
        Try

            'Tell other code that editing is finished and it is ok to update the textbox
            Editing = False

            Dim InputValue As Double
            Dim NewLimit As Double
            Dim LimitInput As String
            If IsNumeric(Textbox.Text) Then
                InputValue = Textbox.Text
                If InputValue < Var.Lower(UOM) Then

                    ' The limit is shown in the caller's units, and Str always writes a period as
                    ' the decimal separator.
                    Select Case ADMsgBox("Value is below lower limit of " & Str(Var.Lower(UOM)) _
                            & vbCr & vbCr & "Yes      - will set value to limit" _
                            & vbCr & "No       - will allow you to change the limit" _
                            & vbCr & "Cancel - will reset to the original value", MsgBoxStyle.YesNoCancel, "Value outside range")
                        Case MsgBoxResult.Yes
                            'set to lower bound:
                            Textbox.Text = FormatAsString(Var.Lower(UOM), numform)
                            Var.value() = Var.Lower
                            Exit Sub
                        Case MsgBoxResult.No
                            LimitInput = InputBox("Enter new limit:", "Enter new limit")
                            ' An empty reply means nothing was entered or the box was cancelled,
                            ' so the original value is shown again.
                            If LimitInput <> "" Then
                                If IsNumeric(LimitInput) Then
                                    NewLimit = LimitInput
                                    ' The new lower limit must not exceed the upper limit or the
                                    ' typed value. For example, with input 5, lower 10 and upper
                                    ' 100, a new limit of 3 is accepted but 7 is rejected.
                                    If NewLimit > Var.Upper(UOM) Or NewLimit > InputValue Then
                                        ADMsgBox("Limit is too high, giving up", MsgBoxStyle.Exclamation)
                                        Textbox.Text = FormatAsString(Var.value(UOM), numform)
                                        Exit Sub
                                    Else
                                        ' The limit is lowered before the value is set, so the
                                        ' typed value is already inside the bounds when it is
                                        ' assigned.
                                        Var.Lower(UOM) = NewLimit
                                        Var.value(UOM) = InputValue
                                    End If
                                Else
                                    ADMsgBox("Non-numeric value entered, giving up", MsgBoxStyle.Exclamation)
                                    Textbox.Text = FormatAsString(Var.value(UOM), numform)
                                End If
                            Else
                                Textbox.Text = FormatAsString(Var.value(UOM), numform)
                            End If
                        Case MsgBoxResult.Cancel
                            Textbox.Text = FormatAsString(Var.value(UOM), numform)
                    End Select
                ElseIf InputValue > Var.Upper(UOM) Then

                    Select Case ADMsgBox("Value is above upper limit of " & Str(Var.Upper(UOM)) _
                        & vbCr & vbCr & "Yes      - will set value to limit" _
                        & vbCr & "No       - will allow you to change the limit" _
                        & vbCr & "Cancel - will reset to the original value", MsgBoxStyle.YesNoCancel, "Value outside range")
                        Case MsgBoxResult.Yes
                            'set to upper bound
                            Textbox.Text = FormatAsString(Var.Upper(UOM), numform)
                            Var.value() = Var.Upper
                            Exit Sub
                        Case MsgBoxResult.No
                            LimitInput = InputBox("Enter new limit:", "Enter new limit")
                            If LimitInput <> "" Then
                                If IsNumeric(LimitInput) Then
                                    NewLimit = LimitInput
                                    ' The new upper limit must not be below the lower limit or the
                                    ' typed value. For example, with input 150, lower 0 and upper
                                    ' 100, a new limit of 200 is accepted but 120 is rejected.
                                    If NewLimit < Var.Lower(UOM) Or NewLimit < InputValue Then
                                        ADMsgBox("Limit is too low, giving up", MsgBoxStyle.Exclamation)
                                        Textbox.Text = FormatAsString(Var.value(UOM), numform)
                                        Exit Sub
                                    Else
                                        ' The limit is raised before the value is set, so the
                                        ' typed value is already inside the bounds when it is
                                        ' assigned.
                                        Var.Upper(UOM) = NewLimit
                                        Var.value(UOM) = InputValue
                                    End If
                                Else
                                    ADMsgBox("Non-numeric value entered, giving up", MsgBoxStyle.Exclamation)
                                    Textbox.Text = FormatAsString(Var.value(UOM), numform)
                                End If
                            Else
                                Textbox.Text = FormatAsString(Var.value(UOM), numform)
                            End If
                        Case MsgBoxResult.Cancel
                            Textbox.Text = FormatAsString(Var.value(UOM), numform)
                    End Select
                Else

                    'Value lies within original bounds so set to value and reformat:
                    If Var.value(UOM) <> InputValue Then
                        ' Any error from setting the value is swallowed. The box is then
                        ' reformatted from whatever value the variable still holds.
                        Try
                            Var.value(UOM) = InputValue 'set
                        Catch
                        End Try
                    End If
                    ' Clearing first means the reformatted text is always assigned as a change,
                    ' even when it matches what is already shown.
                    Textbox.Text = ""
                    Textbox.Text = FormatAsString(Var.value(UOM), numform) 'reformat
                End If
            Else
                ' Text that is not numeric is never written to the variable. The box is reset to
                ' the current value.
                ADMsgBox("The value you have entered  for " + Var.name + " is not numeric", MsgBoxStyle.Exclamation)
                Textbox.Text = FormatAsString(Var.value(UOM), numform)
            End If

        Finally
            ' This runs on every Exit Sub inside the Try as well, so the guard is always cleared
            ' after a check.
            _isSettingValue = False
        End Try

    End Sub
End Class
