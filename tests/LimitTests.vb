Imports DynamicsShared
Imports HostSimulator
Imports Infragistics.Win.UltraWinGrid

''' <summary>Number boxes and grid cells checked against a variable's limits (power-law dialog).</summary>
Public Class LimitTests

    ''' <summary>
    ''' Every test here works on reaction set pow(1) of a two-component context, handed to the body
    ''' with the dialog.
    ''' </summary>
    Private Shared Sub WithDialog(body As Func(Of Kinetics_PowerLaw, ReactionSet, Task))
        Dim context As New HostContext("KineticsEst", {"A", "B"})
        Ui.WithDialog(Function() New Kinetics_PowerLaw With {.ControlContext = context}, Function(dialog) body(dialog, context.pow(1)))
    End Sub

    <Fact>
    Public Sub ATextEntryIsCheckedAgainstTheLimits()
        WithDialog(
            Async Function(dialog, reactions)
                Dim k = reactions.pre_exp(1)
                k.value = 2
                k.Lower = 1
                k.Upper = 10
                ' This field takes the focus, so leaving the number box runs its check.
                Dim other = dialog.txtptexp
                Assert.Equal({"The value you have entered  for pow(1).pre_exp(1) is not numeric"},
                             Ui.Answering(Sub() Ui.Enter(dialog.txtpprexp, "abc", other), "OK"))
                Assert.Equal("2.0", dialog.txtpprexp.Text)

                ' 0.5 is below the lower limit of 1; answering Yes is expected to store the limit
                ' itself.
                Dim shown = Ui.Answering(Sub() Ui.Enter(dialog.txtpprexp, "0.5", other), "Yes")
                Assert.StartsWith("Value is below lower limit of  1", shown.Single())
                Assert.Equal(1.0, k.value)
                Assert.Equal("1.0", dialog.txtpprexp.Text)

                ' No, then "0.2" in the input box, lowers the limit to 0.2, which then lets 0.5
                ' through.
                Ui.Answering(Sub() Ui.Enter(dialog.txtpprexp, "0.5", other), "No", "0.2")
                Assert.Equal(0.2, k.Lower)
                Assert.Equal(0.5, k.value)

                ' Cancel on 20, above 10, keeps 0.5 in both the variable and the box.
                shown = Ui.Answering(Sub() Ui.Enter(dialog.txtpprexp, "20", other), "Cancel")
                Assert.StartsWith("Value is above upper limit of  10", shown.Single())
                Assert.Equal(0.5, k.value)
                Assert.Equal("0.5", dialog.txtpprexp.Text)
            End Function)
    End Sub

    <Fact>
    Public Sub AGridEntryIsCheckedAgainstTheLimits()
        WithDialog(
            Async Function(dialog, reactions)
                Dim grid = Ui.Find(Of UltraGrid)(dialog, "UltraGrid1")
                Dim coefficient = reactions.coef("B", 1)
                coefficient.value = 1
                coefficient.Lower = -10
                coefficient.Upper = 10
                ' Row 1 is component B; the grid follows the same rules, with the cell text
                ' restored on refusal.
                Assert.Equal({"The value you have entered  for pow(1).coef(""B"",1) is not numeric"},
                             Await Ui.Answering(Function() Ui.EditCell(grid, 1, "Coefficient", "x"), "OK"))
                Assert.Equal("1.0", grid.Rows(1).Cells("Coefficient").Value)

                ' 20 is above 10, and Yes clamps the value to 10.0.
                Dim shown = Await Ui.Answering(Function() Ui.EditCell(grid, 1, "Coefficient", "20"), "Yes")
                Assert.StartsWith("Value is above upper limit of  10", shown.Single())
                Assert.Equal(10.0, coefficient.value)
                Assert.Equal("10.0", grid.Rows(1).Cells("Coefficient").Value)

                ' No, then -30, lowers the limit so that -20 is accepted.
                Await Ui.Answering(Function() Ui.EditCell(grid, 1, "Coefficient", "-20"), "No", "-30")
                Assert.Equal(-30.0, coefficient.Lower)
                Assert.Equal(-20.0, coefficient.value)

                ' -50 is below the new limit of -30; Cancel keeps -20 in the variable and the
                ' cell.
                Await Ui.Answering(Function() Ui.EditCell(grid, 1, "Coefficient", "-50"), "Cancel")
                Assert.Equal(-20.0, coefficient.value)
                Assert.Equal("-20.0", grid.Rows(1).Cells("Coefficient").Value)
            End Function)
    End Sub

End Class
