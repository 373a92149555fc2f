Imports System.Reflection
Imports DynamicsShared
Imports HostSimulator
Imports Infragistics.Win.UltraWinDataSource
Imports Infragistics.Win.UltraWinGrid

''' <summary>The public helpers that a caller's own form calls and no dialog does.</summary>
Public Class HelperTests

    ''' <summary>A caller's grid object, with the late-bound members Grid_CheckandSet uses.</summary>
    Public Class CallerGrid
        ''' <summary>
        ''' Grid_CheckandSet reads the typed text from here and writes back either the number in
        ''' numform ("12" becomes "12.0") or, when a limit prompt ends in refusal, the previous
        ''' value.
        ''' </summary>
        Public Property EditText As String
        ''' <summary>
        ''' SetFocus and Select do nothing; they only have to exist so that the late-bound calls of
        ''' Grid_CheckandSet resolve.
        ''' </summary>
        Public Sub SetFocus()
        End Sub
        Public Sub [Select](row As Integer, col As Integer)
        End Sub
    End Class

    ''' <summary>
    ''' Each call makes a fresh instance, so no state carries between checks; "#0.0######" keeps one
    ''' to seven decimals, so 12 prints as "12.0" and 1.5 as "1.5".
    ''' </summary>
    Private Shared Function Utils() As VBUtils_class
        Return New VBUtils_class With {.numform = "#0.0######"}
    End Function

    <Fact>
    Public Sub GridCopyTakesTheColumnSelectedByItsHeaderWithTheHeaderAndNoRowSelectors()
        Ui.WithDialog(Function() New Form,
                      Async Function(window)
                          Dim grid As New UltraGrid With {.Dock = DockStyle.Fill}
                          ' The layout handler is attached before DataSource is assigned below, so
                          ' it is in place when the bound grid lays itself out.
                          AddHandler grid.InitializeLayout, Sub(sender, e) VBUtils_class.Set_GridCopy_Layout(e.Layout)
                          window.Controls.Add(grid)
                          Dim data As New UltraDataSource
                          data.Band.Columns.Add("Name", GetType(String))
                          data.Band.Columns.Add("Value", GetType(Double))
                          ' Rows are created first, and SetValue then fills them by row and column
                          ' index, giving Value 1.5, 3.0 and 4.5.
                          data.Rows.SetCount(3)
                          For r = 0 To 2
                              data.Rows.SetValue(r, 0, "x" & r)
                              data.Rows.SetValue(r, 1, 1.5 * (r + 1))
                          Next
                          grid.DataSource = data
                          Await Ui.Wait()
                          ' A press of the mouse on the Value column's header.
                          Dim view = CType(grid.Controls(0), DataGridView)
                          ' Row index -1 asks for the header cell, here of column 1, Value; the
                          ' point pressed is its centre in the inner view's own coordinates.
                          Dim header = view.GetCellDisplayRectangle(1, -1, False)
                          ' OnMouseDown is protected, so reflection raises the press directly on
                          ' the inner DataGridView, as a header click would.
                          GetType(Control).GetMethod("OnMouseDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(view,
                              {New MouseEventArgs(MouseButtons.Left, 1, header.X + header.Width \ 2, header.Y + header.Height \ 2, 0)})
                          Await Ui.Wait()
                          VBUtils_class.Grid_CopyHander(grid)
                          ' With CRs dropped, the trailing break trimmed and the text split on LF,
                          ' the expectation is one line per row, header first, no row-selector
                          ' field, and 3.0 as "3".
                          Assert.Equal({"Value", "1.5", "3", "4.5"}, Clipboard.GetText().Replace(vbCr, "").TrimEnd().Split(vbLf))
                      End Function)
    End Sub

    <Fact>
    Public Sub SetDropdownListOffersTheUnitsOfTheVariable()
        Dim context As New HostContext("KineticsEst", {"A"})
        Assert.Equal({"kJ/kmol", "J/kmol", "cal/mol", "kcal/mol"}, VBUtils_class.SetDropdownList(context.pow(1).Act_energy(1)).ValueListItems)
    End Sub

    <Fact>
    Public Sub TheFormFieldHelpersMoveValuesBetweenVariablesAndControls()
        Ui.Run(Sub()
                   Dim reactions = New HostContext("KineticsEst", {"A"}).pow(1)
                   Dim helpers = Utils()
                   Dim check As New CheckBox With {.Checked = True}
                   ' ChkClicked writes the box's state as "Yes" or "No" and UpdateChk goes the
                   ' other way, so clearing the box and calling UpdateChk must bring the check
                   ' back from "Yes".
                   helpers.ChkClicked(reactions.UserHOR(1), check)
                   Assert.Equal("Yes", reactions.UserHOR(1).value)
                   check.Checked = False
                   helpers.UpdateChk(reactions.UserHOR(1), check)
                   Assert.True(check.Checked)
                   check.Checked = False
                   helpers.ChkClicked(reactions.UserHOR(1), check)
                   Assert.Equal("No", reactions.UserHOR(1).value)
                   check.Checked = True
                   helpers.UpdateChk(reactions.UserHOR(1), check)
                   Assert.False(check.Checked)

                   Dim box As New TextBox
                   ' UpdateUOM shows the variable's unit; UpdateValue parses the text, stores 50
                   ' and rewrites the box through numform as "50.0".
                   helpers.UpdateUOM(reactions.Act_energy(1), box)
                   Assert.Equal("kJ/kmol", box.Text)
                   box.Text = "50"
                   helpers.UpdateValue(reactions.Act_energy(1), box)
                   Assert.Equal(50.0, reactions.Act_energy(1).value)
                   Assert.Equal("50.0", box.Text)

                   ' The Tag "GrayBackground" is expected to keep GrayOut off the colour: both
                   ' boxes are disabled, but only the untagged one turns Control grey, and Window
                   ' again once enabled.
                   Dim tagged As New TextBox With {.Tag = "GrayBackground", .BackColor = Drawing.Color.Yellow}
                   helpers.GrayOut(box, True)
                   helpers.GrayOut(tagged, True)
                   Assert.Equal({False, False}, {box.Enabled, tagged.Enabled})
                   Assert.Equal(Drawing.SystemColors.Control, box.BackColor)
                   Assert.Equal(Drawing.Color.Yellow, tagged.BackColor)
                   helpers.GrayOut(box, False)
                   Assert.True(box.Enabled)
                   Assert.Equal(Drawing.SystemColors.Window, box.BackColor)
               End Sub)
    End Sub

    <Fact>
    Public Sub GridCheckandSetStoresANumberAndRefusesText()
        Ui.Run(Sub()
                   Dim k = New HostContext("KineticsEst", {"A"}).pow(1).pre_exp(1)
                   Dim grid As New CallerGrid With {.EditText = "12"}
                   Dim cancel = True
                   Utils().Grid_CheckandSet(grid, 0, 1, k, k.Units, cancel)
                   Assert.False(cancel)
                   Assert.Equal(12.0, k.value)
                   Assert.Equal("12.0", grid.EditText)

                   grid.EditText = "abc"
                   ' A non-numeric entry shows one message naming the variable's path, sets cancel
                   ' and leaves the value at 12.
                   Assert.Equal({"The value you have entered  for pow(1).pre_exp(1) is not numeric"},
                                Ui.Answering(Sub() Utils().Grid_CheckandSet(grid, 0, 1, k, k.Units, cancel), "OK"))
                   Assert.True(cancel)
                   Assert.Equal(12.0, k.value)

                   ' No, to change the limit, then an input box left empty or given text.
                   k.Lower = 10
                   k.Upper = 20
                   ' 5 is below the lower limit of 10; after the empty input box and the final
                   ' message, the cell text returns to "12.0".
                   grid.EditText = "5"
                   Assert.Equal("Input is invalid, giving up",
                                Ui.Answering(Sub() Utils().Grid_CheckandSet(grid, 0, 1, k, k.Units, cancel), "No", "", "OK").Last())
                   Assert.Equal("12.0", grid.EditText)
                   ' 30 is above the upper limit of 20, and the input box gets "abc"; text and
                   ' value both stay at 12.
                   grid.EditText = "30"
                   Assert.Equal("Input is invalid, giving up",
                                Ui.Answering(Sub() Utils().Grid_CheckandSet(grid, 0, 1, k, k.Units, cancel), "No", "abc", "OK").Last())
                   Assert.Equal("12.0", grid.EditText)
                   Assert.Equal(12.0, k.value)
               End Sub)
    End Sub

    <Fact>
    Public Sub NumboxCheckandSetLimSetsTheCallersLimitInTheUnitGiven()
        Ui.WithDialog(Function() New Form,
                      Async Function(window)
                          ' The energy variable holds kJ/kmol, as UpdateUOM showed above, while
                          ' the entry and limits below are given in J/kmol.
                          Dim energy = New HostContext("KineticsEst", {"A"}).pow(1).Act_energy(1)
                          Dim grid As New UltraGrid
                          window.Controls.Add(grid)
                          Dim data As New UltraDataSource
                          data.Band.Columns.Add("Value", GetType(String))
                          data.Rows.SetCount(1)
                          grid.DataSource = data
                          Await Ui.Wait()
                          Dim cell = grid.Rows(0).Cells(0)
                          cell.Value = "500"
                          ' 500 J/kmol is below the 1000 J/kmol limit; after OK the limit is
                          ' expected stored in the variable's unit: 1000 J/kmol = 1.0 kJ/kmol.
                          Ui.Answering(Sub() Utils().Numbox_CheckandSet_lim(cell, energy, "J/kmol", 1000, 5000, True), "OK")
                          Assert.Equal(1.0, energy.value)
                          cell.Value = "9000"
                          ' 9000 is above 5000, so 5000 J/kmol, that is 5.0 kJ/kmol, is expected.
                          Ui.Answering(Sub() Utils().Numbox_CheckandSet_lim(cell, energy, "J/kmol", 1000, 5000, True), "OK")
                          Assert.Equal(5.0, energy.value)
                      End Function)
    End Sub

    <Fact>
    Public Sub WaitPausesForAtLeastTheGivenSeconds()
        Dim watch = Diagnostics.Stopwatch.StartNew()
        ' Wait takes seconds, so 0.2 must block for at least 200 ms; the elapsed time is the
        ' failure message.
        Utils().Wait(0.2)
        Assert.True(watch.ElapsedMilliseconds >= 200, watch.ElapsedMilliseconds & " ms")
    End Sub

End Class
