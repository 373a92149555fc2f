Imports DynamicsShared
Imports HostSimulator
Imports Infragistics.Win.UltraWinGrid

''' <summary>The jobs that call the Windows DLLs, through their stand-in in stubs/win32.</summary>
Public Class Win32Tests

    <Fact>
    Public Sub TheHelpButtonsAskForTheirHelpTopics()
        Ui.Run(Sub()
                   Dim context As New HostContext("KineticsEst", {"A"})
                   ' The three dialogs share one context. Each is shown, pressed and closed in
                   ' turn, so topics follows the array's order.
                   Dim dialogs As Form() = {New Kinetics_PowerLaw With {.ControlContext = context},
                                            New Kinetics_LHHW With {.ControlContext = context},
                                            New Kinetics_User With {.ControlContext = context}}
                   Dim topics As New List(Of String)
                   For Each dialog In dialogs
                       dialog.Show()
                       ' Find with True searches all nested controls; Single requires exactly one
                       ' cmdHelp per dialog.
                       Dim help = CType(dialog.Controls.Find("cmdHelp", True).Single(), Button)
                       ' Ui.StandardOutput captures what the click writes, and the help request
                       ' appears there as one line of text.
                       topics.Add(Ui.StandardOutput(Sub() help.PerformClick()).Trim())
                       dialog.Close()
                   Next
                   Dim folder = My.Application.Info.DirectoryPath & "\..\Help\"
                   ' The folder is the Help folder beside the application directory. The power-law
                   ' and LHHW dialogs ask for the same topic, and the user dialog asks for
                   ' another.
                   Assert.Equal({"HtmlHelp " & folder & "ADUser>User 15 1055",
                                 "HtmlHelp " & folder & "ADUser>User 15 1055",
                                 "HtmlHelp " & folder & "ADUser>User 15 101055"}, topics)
               End Sub)
    End Sub

    <Fact>
    Public Sub ADigitTypedOnACoefficientCellEndsInTheHostVariable()
        Dim context As New HostContext("KineticsEst", {"A", "B"})
        Ui.WithDialog(Function() New Kinetics_PowerLaw With {.ControlContext = context},
                      Async Function(dialog)
                          Dim grid = Ui.Find(Of UltraGrid)(dialog, "UltraGrid1")
                          grid.Focus()
                          ' Focus and ActiveCell are set first so the key lands on row 0's
                          ' Coefficient cell.
                          grid.ActiveCell = grid.Rows(0).Cells("Coefficient")
                          ' The person's own key presses, sent to the X server as the keyboard sends them.
                          VBUtils_class.PressKey(CByte(Keys.D5))
                          ' The pauses let the message loop handle each key before the cell's edit
                          ' state is checked, and let Return commit the edit.
                          Await Ui.Wait(300)
                          Assert.True(grid.ActiveCell.IsInEditMode)
                          VBUtils_class.PressKey(CByte(Keys.Return))
                          Await Ui.Wait(300)
                      End Function)
        ' This is checked after WithDialog returns, so the value must remain in the host after the
        ' dialog is closed.
        Assert.Equal(5.0, context.pow(1).coef("A", 1).value)
    End Sub

    <Fact>
    Public Sub FitOCXWinFitsTheFormThreeParentsUpAndReposWindowMovesIt()
        Ui.Run(Sub()
                   Using window As New Form
                       ' The control sits in a page, which sits in a TabControl, which sits in the
                       ' form, so the form is three parents up from the control.
                       Dim tabs As New TabControl, page As New TabPage, control As New UserControlBase
                       page.Controls.Add(control)
                       tabs.TabPages.Add(page)
                       window.Controls.Add(tabs)
                       window.Show()
                       Ui.Pump()
                       Dim utils As New VBUtils_class
                       Assert.True(utils.FitOCXWin(control.Handle.ToInt32(), 300, 200))
                       Ui.Pump(300)
                       ' The form ends 10 wider and 33 taller than the 300 by 200 passed in.
                       Assert.Equal(New Drawing.Size(310, 233), window.Size)
                       Assert.True(utils.ReposWindow(window.Handle.ToInt32(), 50, 60, 400, 300))
                       Ui.Pump(300)
                       ' ReposWindow sets the bounds exactly to the given x, y, width and height.
                       Assert.Equal(New Drawing.Rectangle(50, 60, 400, 300), window.Bounds)
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub CallNewHelpBuildsTheHelpPathFromTheRegistry()
        Dim registry = IO.Path.GetTempFileName()
        ' The registry is read from the file named by WIN32STUB_REGISTRY. CurVer gives 22.0, and
        ' Help folders are listed under 22.0 and 20.0.
        IO.File.WriteAllText(registry, "[HKLM\SOFTWARE\BelneLia\AMSystem\CurVer]" & vbLf & "@=sz:22.0" & vbLf &
                             "[HKLM\SOFTWARE\BelneLia\AMSystem\22.0\Dir]" & vbLf & "Help=sz:D:\Docs\Help" & vbLf &
                             "[HKLM\SOFTWARE\BelneLia\AMSystem\20.0\Dir]" & vbLf & "Help=sz:D:\Old\Help" & vbLf)
        Environment.SetEnvironmentVariable("WIN32STUB_REGISTRY", registry)
        Try
            ' callnewhelp(42) writes the Help folder of the current version joined with
            ' ACMLibRef.hlp, followed by 15 and the topic 42.
            Assert.Equal("HtmlHelp D:\Docs\Help\ACMLibRef.hlp 15 42", Ui.StandardOutput(Sub() Call New VBUtils_class().callnewhelp(42)).Trim())
            ' A version older than the supported one reads the supported version's folder.
            IO.File.WriteAllText(registry, IO.File.ReadAllText(registry).Replace("@=sz:22.0", "@=sz:19.5"))
            Assert.Equal("HtmlHelp D:\Old\Help\ACMLibRef.hlp 15 42", Ui.StandardOutput(Sub() Call New VBUtils_class().callnewhelp(42)).Trim())
            ' With no version at all, HtmlHelp is asked for no file and opens nothing.
            Environment.SetEnvironmentVariable("WIN32STUB_REGISTRY", "/nonexistent")
            Assert.Equal("HtmlHelp  15 42", Ui.StandardOutput(Sub() Call New VBUtils_class().callnewhelp(42)).Trim())
        Finally
            ' Clearing the variable in Finally keeps later tests from reading this file, even when
            ' an assertion fails.
            Environment.SetEnvironmentVariable("WIN32STUB_REGISTRY", Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub CreateImageTakesAPictureOfTheWindow()
        Ui.Run(Sub()
                   ' White background with a red panel; Pump(300) gives the window time to paint
                   ' before it is captured.
                   Using window As New Form With {.ClientSize = New Drawing.Size(200, 120), .BackColor = Drawing.Color.White}
                       window.Controls.Add(New Panel With {.Bounds = New Drawing.Rectangle(20, 20, 60, 40), .BackColor = Drawing.Color.Red})
                       window.Show()
                       Ui.Pump(300)
                       ' CreateImage takes the window handle as an Int32, and its result is used
                       ' here as a Bitmap.
                       Dim picture = CType(PrintHelper.CreateImage(window.Handle.ToInt32()), Drawing.Bitmap)
                       Dim colours As New HashSet(Of Integer)
                       ' Every pixel's ARGB value goes into a set. White and red must both appear
                       ' and black must not, so an unpainted or all-black capture fails.
                       For x = 0 To picture.Width - 1
                           For y = 0 To picture.Height - 1
                               colours.Add(picture.GetPixel(x, y).ToArgb())
                           Next
                       Next
                       Assert.Contains(Drawing.Color.White.ToArgb(), colours)
                       Assert.Contains(Drawing.Color.Red.ToArgb(), colours)
                       Assert.DoesNotContain(Drawing.Color.Black.ToArgb(), colours)
                   End Using
               End Sub)
    End Sub

End Class
