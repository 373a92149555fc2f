Option Compare Text
Option Explicit On
Imports Infragistics.Win.UltraWinGrid
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports System.Drawing

Partial Public Class VBUtils_class

#Region " Module VBUtils "
    '                MODULE VBUtils
    ' Help version
    Private Const HH_HELP_CONTEXT As Integer = &HF       'SDK API constant.

#End Region
    ' Adds the valid units of the specified property Var to
    ' the combo box. Then it selects the current units.
    ' Description of argument when used in CAPE-OPEN :
    ' cbo: UOM combobox to be updated
    ' Var: CAPE-OPEN CapeValue object
    Public Sub InitCboUOM(ByRef cbo As ComboBox, ByVal Var As Object)
        Dim vs As Object
        Dim v As Object
        ' Update the ValueList and populate.
        cbo.Items.Clear()
        ' If Var has no "units" valid values, the combo is hidden. Errors after that point are
        ' also ignored.
        On Error Resume Next
        vs = Var.ValidValues("units")
        If Err.Number = 0 Then
            For Each v In vs
                cbo.Items.Add(v)
            Next v
            ' Current units are set after the list is filled, so the text can match one of the
            ' items.
            SetCboText(cbo, Var.Units("CurrentUnits"))
            ' An empty unit list leaves the combo visible but disabled.
            If vs.count >= 1 Then
                cbo.Enabled = True
            Else
                cbo.Enabled = False
            End If
            cbo.Visible = True
        Else
            cbo.Visible = False
        End If
        ' Lets the combo repaint before the caller continues.
        Application.DoEvents()
    End Sub
    Public Sub SetCboText(ByRef cbo As ComboBox, ByVal [Text] As String)
        cbo.Text = [Text]
    End Sub
    Public Function GetBorderX() As Integer
        Return GetSystemMetrics(SM_CXBORDER)
    End Function
    Public Function GetBorderY() As Integer
        Return GetSystemMetrics(SM_CYBORDER)
    End Function
    Public Function GetFrameX() As Integer
        Return GetSystemMetrics(SM_CXFRAME)
    End Function
    Public Function GetFrameY() As Integer
        Return GetSystemMetrics(SM_CYFRAME)
    End Function
    Public Function GetCaptionY() As Integer
        Return GetSystemMetrics(SM_CYCAPTION)
    End Function
    ' Calling help will find out which version of the help is currently
    ' avaiable and change the helpfile accordingly for all Dynamics help
    ' files.
    Public Sub CallHelp(ByRef Help_File As String, ByRef Help_Window As String, ByRef Help_ID As Integer, ByRef Form_Name As String)
        Dim strHelpFileAndWindow As String

        ' Both a file and a nonzero ID are required; otherwise only the message is shown.
        If Help_File <> "" And Help_ID <> 0 Then

            strHelpFileAndWindow = My.Application.Info.DirectoryPath & strHelpPath & Help_File

            If Help_Window <> "" Then
                ' HTML Help takes "file>window" to open the topic in a named window type.
                strHelpFileAndWindow = strHelpFileAndWindow & ">" & Help_Window
            End If
            ' use Html help engine
            HtmlHelp(0, strHelpFileAndWindow, HH_HELP_CONTEXT, Help_ID)
        Else
            ADMsgBox("No help is currently available", MsgBoxStyle.Exclamation, Form_Name)
        End If

    End Sub

    ' Call Help using CAPE-OPEN extensions
    Public Shared Sub CallHelp2(ByRef ControlContext As Object, ByRef Help_File As String, ByRef Help_Window As String, ByRef Help_ID As Integer, ByRef Form_Name As String)
        Dim strHelpFileAndWindow As String
        Dim objSimulation As Object
        ' The parameter shadows the ControlContext field. Simulation is resolved before
        ' Help_File is checked, so a context without it fails even when only the message would
        ' be shown.
        objSimulation = ControlContext.Application.Simulation
        If Help_File <> "" Then

            strHelpFileAndWindow = My.Application.Info.DirectoryPath & strHelpPath & Help_File

            If Help_Window <> "" Then
                strHelpFileAndWindow = strHelpFileAndWindow & ">" & Help_Window
            End If

            ' Unlike CallHelp, a zero ID is allowed here and opens the help index instead.
            If Help_ID <> 0 Then
                objSimulation.ShowContextHelp(strHelpFileAndWindow, Help_ID)
            Else
                objSimulation.ShowHelpIndex(strHelpFileAndWindow)
            End If

        Else
            ADMsgBox("No help is currently available", MsgBoxStyle.Exclamation, Form_Name)
        End If

    End Sub

    ' Resizing a form now, is not as straight forward as it should be.
    ' Because HH kept trying to attempt an aspect ratio lock on the window
    ' when undocked. this code did not appear to work. A new method to control
    ' resizing had to be created.

    ' Returns Success
    Function ReposWindow(ByRef hWnd As Integer, ByRef Left_Renamed As Integer, ByRef Top As Integer, ByRef Width As Integer, ByRef Height As Integer) As Boolean
        ' SetWindowPos returns nonzero on success, which CBool maps to True.
        ReposWindow = CBool(SetWindowPos(hWnd, 0, Left_Renamed, Top, Width, Height, SWP_NOZORDER))
    End Function

    Function ReposWindowNP(ByRef hWnd As Integer, ByRef Width As Integer, ByRef Height As Integer) As Boolean
        ' SWP_NOMOVE makes SetWindowPos ignore the 0,0 position, and SWP_NOZORDER ignores the
        ' insert-after handle, so only the size changes.
        ReposWindowNP = CBool(SetWindowPos(hWnd, 0, 0, 0, Width, Height, SWP_NOZORDER Or SWP_NOMOVE))
    End Function

    Public Shared Sub DisplayError(ByRef Title As String)

        ' Reads the current Err, so it is meaningful only while an error is set, such as
        ' inside a handler.
        ADMsgBox("Error occured." & vbCrLf & Err.Description & vbCrLf & "Number: " & Err.Number, MsgBoxStyle.Critical, Title)

    End Sub

    Public Function FitOCXWin(ByRef hWnd As Integer, ByRef lWidthPix As Integer, ByRef lHeightPix As Integer) As Boolean
        Dim hwnd_ocx As Integer
        Dim nWidth As Integer
        Dim nHeight As Integer

        On Error Resume Next

        ' Outer size is the client size plus both borders, both frames and, for height, the
        ' caption. With border 1, frame 4, caption 23 and a 300x200 client: width 2+8+300=310,
        ' height 2+8+23+200=233.
        nWidth = 2 * GetBorderX() + 2 * GetFrameX() + lWidthPix
        nHeight = 2 * GetBorderY() + 2 * GetFrameY() + GetCaptionY() + lHeightPix

        hwnd_ocx = GetOCXWhWnd(hWnd)

        ' Do a bit of resizing of the window.  The window will be resized
        '   such that it is just large enough to contain the visible client
        '   area of the OCX, with no scroll bars.  This code assumes that the
        '   form has NOT been resized, that is, it hasn't yet acquired scroll
        '   bars.  A more robust version of this code would compare the OCX
        '   window size with the form size to determine if scroll bars might
        '   be needed.
        ReposWindowNP(hwnd_ocx, nWidth, nHeight)
        ' Success depends only on Err; the Boolean from ReposWindowNP is not checked.
        If Err.Number Then
            ADMsgBox("Error number: " & Err.Number & vbCrLf & Err.Description, MsgBoxStyle.Exclamation, "FitOCXWin")
            FitOCXWin = False
        Else
            FitOCXWin = True

        End If
    End Function

    Public Function GetOCXWhWnd(ByRef UserControl_hWnd As Integer) As Integer
        Dim hwnd_ocx As Integer

        On Error Resume Next

        ' This should work.  But is dependent on the architecture
        '   of the OCX uc and during the development of the OCX
        '   this architecture was changed which resulted in the
        '   following being invalid (and therfore added the
        '   ZERO when Err.Number <> 0)
        '
        '   The ACM architecture is:
        '   OCX
        '      |_OCX PSHEET_CTRLs on Tabstrip
        '         |__OCX UserControl

        'May crash Windows - don't know
        hwnd_ocx = GetParent(GetParent(GetParent(UserControl_hWnd)))

        If Err.Number Then
            ' 0 tells the caller no window was found.
            hwnd_ocx = 0
        End If
        GetOCXWhWnd = hwnd_ocx
    End Function

    Public Function QueryValueEx(ByVal lhKey As Integer, ByVal szValueName As String, ByRef vValue As Object) As Integer
        Dim cch As Integer
        Dim lrc As Integer
        Dim lType As Integer
        Dim lValue As Integer
        Dim sValue As String

        ' A failed size query raises error 5. The handler resumes at the exit, so the nonzero
        ' code from that query is returned and vValue is left untouched.
        On Error GoTo QueryValueExError

        ' Determine the size and type of data to be read
        lrc = RegQueryValueExNULL(lhKey, szValueName, 0, lType, _
        0, cch)

        If lrc <> ERROR_NONE Then Error 5
        Select Case lType
            ' For strings
            Case REG_SZ
                ' The buffer is sized from the length the first call reports. The second call
                ' updates cch, and Left trims to that.
                sValue = New String(Chr(0), cch)
                lrc = RegQueryValueExString(lhKey, szValueName, 0, lType, _
                       sValue, cch)
                If lrc = ERROR_NONE Then
                    vValue = Left(sValue, cch)
                Else
                    vValue = ""
                End If

                ' For DWORDS
            Case REG_DWORD
                lrc = RegQueryValueExLong(lhKey, szValueName, 0, lType, _
                    lValue, cch)
                If lrc = ERROR_NONE Then vValue = lValue

            ' Returns -1 for any type other than REG_SZ and REG_DWORD, and vValue keeps its
            ' prior value.
            Case Else
                ' All other data types not supported
                lrc = -1

        End Select
QueryValueExExit:
        QueryValueEx = lrc
        Exit Function

QueryValueExError:
        Resume QueryValueExExit
    End Function
    Public Function QueryValue(ByRef lPredefinedKey As Integer, ByRef sKeyName As String, ByRef sValueName As String) As Object
        Dim lhKey As Integer
        Dim sValue As Object
        ' Starts as Nothing, so a missing or unsupported value makes QueryValue return
        ' Nothing.
        sValue = Nothing
        'open the specific registry key (KEY_READ)
        Call RegOpenKeyEx(lPredefinedKey, sKeyName, 0, &H20019, lhKey)
        'get the registry value
        Call QueryValueEx(lhKey, sValueName, sValue)
        'return the value
        QueryValue = sValue
        'close the registry key
        Call RegCloseKey(lhKey)
    End Function
    Public Sub callnewhelp(ByRef Help_ID As Integer)
        Dim cur_ProgID As String
        ' The resolved path is cached in helpdirfile. When CurVer is empty the path stays
        ' empty, so the lookup runs again on the next call.
        If helpdirfile = "" Then
            ' An empty value name reads the key's default value.
            helpdirfile = QueryValue(HKEY_LOCAL_MACHINE, "SOFTWARE\BelneLia\AMSystem\CurVer", "")
            ' A value that is missing or of an unsupported type comes back as Nothing, which
            ' compares equal to "" here, so the later lookups are skipped.
            If helpdirfile <> "" Then
                ' Val reads the leading number, so "19.5" becomes 19.5 and falls back to
                ' "20.0", while "21.0" keeps the stored version.
                If Val(helpdirfile) < Val(strHelpSupportVersion) Then
                    helpdirfile = strHelpSupportVersion
                Else
                    ' Drops the last character of the stored version, so a five-character
                    ' value keeps its first four before it is used in the key path.
                    helpdirfile = Mid(helpdirfile, 1, Len(helpdirfile) - 1)
                End If
                cur_ProgID = "SOFTWARE\BelneLia\AMSystem\" + helpdirfile + "\Dir"
                helpdirfile = QueryValue(HKEY_LOCAL_MACHINE, cur_ProgID, "Help")
                If helpdirfile <> "" Then
                    helpdirfile = Mid(helpdirfile, 1, Len(helpdirfile) - 1)
                End If
                ' Appended even when the Help value was empty, which leaves only
                ' "\ACMLibRef.hlp".
                helpdirfile = helpdirfile + "\ACMLibRef.hlp"
            End If
        End If
        ' & "" passes "" when no version was found (helpdirfile is Nothing): it opens nothing.
        Call HtmlHelp(0, helpdirfile & "", HH_HELP_CONTEXT, Help_ID)
    End Sub

    Public Shared Function FormatAsString(value As Object, strFormat As String) As String
        ' Nothing gives Nothing, and an empty format returns ToString even for text. Otherwise
        ' the value must parse as a Double in the current culture: "3.14159" with "F2" gives
        ' "3.14".
        If value Is Nothing Then Return Nothing

        If String.IsNullOrEmpty(strFormat) Then Return value.ToString()

        Dim doubleValue As Double
        If Double.TryParse(value.ToString(), doubleValue) Then
            Return doubleValue.ToString(strFormat)
        Else
            Throw New ArgumentException("value is not a number.")
        End If
    End Function

    Public Shared Sub EnterGridEditMode(ByVal grid As UltraGrid)
        ' Only cells whose Activation is AllowEdit enter edit mode.
        If grid.ActiveCell IsNot Nothing AndAlso grid.ActiveCell.Activation = Activation.AllowEdit Then
            grid.PerformAction(UltraGridAction.EnterEditMode)
        End If
    End Sub

    Public Shared Sub ResizeGrid(ByRef grid As UltraGrid)
        ' Only top-band columns are sized, based on the rows currently visible.
        For Each col As UltraGridColumn In grid.DisplayLayout.Bands(0).Columns
            col.Width = col.CalculateAutoResizeWidth(Infragistics.Win.UltraWinGrid.PerformAutoSizeType.VisibleRows, True)
        Next
    End Sub

    ''' <summary>
    ''' Escape discards the edit and Return keeps it; the caller reads saveChanges afterwards.
    ''' Outside edit mode, any key except Escape opens the editor. Keys other than F2 and Return
    ''' are then replayed, so the first typed character lands in the cell.
    ''' </summary>
    Public Shared Sub UltraGrid_KeyDown(ByRef activeCell As UltraGridCell, ByRef grid As UltraGrid, ByRef e As System.Windows.Forms.KeyEventArgs, ByRef saveChanges As Boolean)
        ' Exit the edit mode if ESC or ENTER is pressed
        If activeCell.IsInEditMode Then
            If e.KeyCode = Keys.Escape Then
                saveChanges = False
                grid.PerformAction(UltraGridAction.ExitEditMode)
                e.Handled = True
            ElseIf e.KeyCode = Keys.Return Then
                saveChanges = True
                grid.PerformAction(UltraGridAction.ExitEditMode)
                e.Handled = True
            End If
        Else
            'Enter GridEdit mode when any text key is pressed
            If e.KeyCode = Keys.Escape Then
                e.Handled = True
            Else
                EnterGridEditMode(grid)
                If e.KeyCode <> Keys.F2 AndAlso e.KeyCode <> Keys.Return Then
                    ' Replayed only after edit mode is requested, so the editor can receive
                    ' it.
                    PressKey(CByte(e.KeyCode))
                End If
            End If
        End If
    End Sub

    Public Shared Sub Set_Grid_Layout(ByRef layout As UltraGridLayout)
        layout.Override.CellClickAction = CellClickAction.EditAndSelectText
        layout.Override.HeaderAppearance.TextHAlign = Infragistics.Win.HAlign.Center
        layout.Appearance.BackColor = Color.LightGray
        layout.Override.AllowAddNew = AllowAddNew.No
        layout.Override.AllowColMoving = AllowColMoving.NotAllowed
        layout.Override.AllowColSwapping = AllowColSwapping.NotAllowed
        layout.Override.HeaderClickAction = HeaderClickAction.Select
        ' Columns are stretched or shrunk to fill the grid width.
        layout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        layout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False
        layout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.XPThemed
        layout.Override.ActiveRowCellAppearance.BackColor = Drawing.SystemColors.Window
        layout.Override.ActiveRowCellAppearance.BackColorDisabled = Drawing.SystemColors.Control
        layout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem
        layout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        layout.Appearance.BorderColor = Color.Silver
        layout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Solid
        layout.Override.ActiveRowCellAppearance.ForeColor = Color.Black
        layout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        ' A single scroll region in each direction prevents the grid from being split.
        layout.MaxColScrollRegions = 1
        layout.MaxRowScrollRegions = 1
    End Sub
    Public Shared Sub Set_GridCopy_Layout(ByRef layout As UltraGridLayout)
        ' Set the layout.Override.AllowMultiCellOperations = &H4 allows
        ' the user to select multiple cells in a Copy-able way, for Excel style
        ' copy paste.
        layout.Override.AllowMultiCellOperations = AllowMultiCellOperation.CopyWithHeaders
        ' Clicks select cells for copying rather than opening the editor.
        layout.Override.CellClickAction = CellClickAction.CellSelect
        layout.Override.HeaderClickAction = HeaderClickAction.Select
        layout.Appearance.BackColor = Color.LightGray
        layout.Override.AllowAddNew = AllowAddNew.No
        layout.Override.AllowColMoving = AllowColMoving.NotAllowed
        layout.Override.AllowColSwapping = AllowColSwapping.NotAllowed
        layout.Override.RowSelectorStyle = Infragistics.Win.HeaderStyle.Default
        layout.RowSelectorImages.DataChangedImage = Nothing
        layout.RowSelectorImages.ActiveAndDataChangedImage = Nothing
        ' Columns keep their own widths instead of being stretched to the grid.
        layout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
        layout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.XPThemed
        layout.Override.ActiveRowCellAppearance.BackColorDisabled = Drawing.SystemColors.Control
        layout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem
        layout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        layout.Appearance.BorderColor = Color.Silver
        layout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Solid
        layout.Override.ActiveRowCellAppearance.ForeColor = Color.Black
        layout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        layout.MaxColScrollRegions = 1
        layout.MaxRowScrollRegions = 1
    End Sub

    ''' <summary>
    ''' In keybd_event flags, &amp;H1 marks an extended key and &amp;H2 a release. Both calls
    ''' pass &amp;H1, and the second adds &amp;H2.
    ''' </summary>
    Public Shared Sub PressKey(ByVal keyCode As Byte)
        Const keyEventExtendedKey As Int32 = &H1
        Const keyEventKeyUp As Int32 = &H2


        ' Press the key
        keybd_event(keyCode, &H45, keyEventExtendedKey, 0)

        ' Release the key
        keybd_event(keyCode, &H45, keyEventExtendedKey Or keyEventKeyUp, 0)
    End Sub

    Public Delegate Sub ComOper()

    Public Structure POINTAPI
        Dim X As Integer
        Dim Y As Integer
    End Structure

    Public Structure RECT
        Dim Left_Renamed As Integer
        Dim Top As Integer
        Dim Right_Renamed As Integer
        Dim Bottom As Integer
    End Structure

    ''' <summary>
    ''' cbSize must be set to the structure size before it is passed to the Win32 scroll calls.
    ''' </summary>
    Public Structure SCROLLINFO
        Dim cbSize As Integer
        Dim fMask As Integer
        Dim nMin As Integer
        Dim nMax As Integer
        Dim nPage As Integer
        Dim nPos As Integer
        Dim nTrackPos As Integer
    End Structure

    ''' <summary>
    ''' Length must be set to the structure size before it is passed to the Win32 placement
    ''' calls.
    ''' </summary>
    Public Structure WINDOWPLACEMENT
        Dim Length As Integer
        Dim flags As Integer
        Dim showCmd As Integer
        Dim ptMinPosition As POINTAPI
        Dim ptMaxPosition As POINTAPI
        Dim rcNormalPosition As RECT
    End Structure

#Region "substituted calls to VB methods"

    Public Shared Function ADMsgBox(ByVal Prompt As Object, Optional ByVal Buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByVal Title As Object = Nothing) As MsgBoxResult
        ' A missing title falls back to the module's MessageTitle constant.
        If IsNothing(Title) Then Title = MessageTitle
        ADMsgBox = MsgBox(Prompt, Buttons, Title)
    End Function

#End Region
    Public Shared Sub Grid_CopyHander(grid As UltraGrid)

        Try
            With grid
                ' Each selected column header is expanded into that column's cell in every
                ' top-level row, so Copy takes whole columns.
                If .Selected.Columns.Count > 0 Then
                    For Each row As UltraGridRow In .Rows
                        For Each header As Infragistics.Win.UltraWinGrid.ColumnHeader In .Selected.Columns
                            row.Cells(header.Column.Index).Selected = True
                        Next
                    Next
                End If
                ' Runs even with no selected columns and copies whichever cells are already
                ' selected.
                .PerformAction(UltraGridAction.Copy)
            End With

        Catch ex As Exception
            Dim msg As String = ex.Message & vbNewLine & ex.Source & vbNewLine & ex.StackTrace
            ADMsgBox(msg, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Public Shared Function SetDropdownList([var] As Object) As Infragistics.Win.ValueList
        Dim uom As Object
        Dim valueList As New Infragistics.Win.ValueList
        ' Late bound: a var without ValidValues throws here. No item is preselected.
        For Each uom In [var].ValidValues("units")
            valueList.ValueListItems.Add(uom.ToString())
        Next
        ' Background color of row should be the same as
        ' that of other controls
        valueList.Appearance.BackColor = System.Drawing.SystemColors.Control
        valueList.Appearance.FontData.Name = "Microsoft Sans Serif"
        Return valueList
    End Function
End Class
