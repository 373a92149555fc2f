Imports DynamicsShared
Imports HostSimulator
Imports Infragistics.Win.UltraWinGrid

''' <summary>The power-law dialog, opened on the stand-in host as the host opens it.</summary>
Public Class PowerLawTests

    ''' <summary>
    ''' Each body gets the dialog and its UltraGrid1, the grid with the Coefficient column.
    ''' </summary>
    Private Shared Sub WithDialog(context As HostContext, body As Func(Of Kinetics_PowerLaw, UltraGrid, Task))
        Ui.WithDialog(Function() New Kinetics_PowerLaw With {.ControlContext = context},
                      Function(dialog) body(dialog, Ui.Find(Of UltraGrid)(dialog, "UltraGrid1")))
    End Sub

    <Fact>
    Public Sub ListsReactionsFillsTheFieldsAndWritesEditsBack()
        Dim context As New HostContext("KineticsEst", {"A", "B", "C"})
        Dim reactions = context.pow(1)
        ' There are two reactions: the first with -2 A and +1 B, the second with only kinetic
        ' fields set, so its equation reads <Undefined>.
        reactions.NR.value = 2
        reactions.coef("A", 1).value = -2
        reactions.coef("B", 1).value = 1
        reactions.exponent("A", 1).value = 1
        reactions.pre_exp(2).value = 5
        reactions.rphase(2).value = "V"
        reactions.Act_energy(2).value = 80
        WithDialog(context,
            Async Function(dialog, grid)
                ' Coefficient -2 prints as " 2.A" on the reactant side, with no sign, while 1
                ' prints bare.
                Assert.Equal({" 1:     2.A --> B", " 2:    <Undefined>"}, dialog.cbopreaction.Items.Cast(Of String)())
                dialog.cbopreaction.SelectedIndex = 0
                Assert.Equal({"-2.0", "1.0", "0.0"}, Ui.Column(grid, "Coefficient"))

                dialog.cbopreaction.SelectedIndex = 1
                ' Reaction 2 has no coefficients, so every component row shows 0.0.
                Assert.Equal({"0.0", "0.0", "0.0"}, Ui.Column(grid, "Coefficient"))
                Assert.Equal("5.0", dialog.txtpprexp.Text)
                Assert.Equal("80.0", dialog.txtpacteng.Text)
                ' The stored phase "V" is shown as "Vapor", and the reference temperature shows
                ' 298.15 although none was set.
                Assert.Equal("Vapor", dialog.cbopreacph.Text)
                Assert.Equal("298.15", dialog.txtTref.Text)

                ' Tab commits the edit; with only a product, the left side of the equation is
                ' empty.
                Await Ui.EditCell(grid, 2, "Coefficient", "2", Keys.Tab)
                Assert.Equal(2.0, reactions.coef("C", 2).value)
                Assert.Equal(" 2:     -->  2.C", dialog.cbopreaction.Items(1))

                ' Phase names map back to codes, "Liquid1" to "L1", while the basis is stored as
                ' shown.
                dialog.cbopreacph.SelectedItem = "Liquid1"
                Assert.Equal("L1", reactions.rphase(2).value)
                dialog.cbopcbasis.SelectedItem = "Molality"
                Assert.Equal("Molality", reactions.cbasis(2).value)
                ' Each check box writes "Yes" when clicked from unchecked.
                Ui.Click(dialog.chkHOR)
                Assert.Equal("Yes", reactions.UserHOR(2).value)
                Ui.Click(dialog.chkToterm)
                Assert.Equal("Yes", reactions.ToTerm(2).value)
                Ui.Enter(dialog.txtpprexp, "7.5", dialog.txtptexp)
                Assert.Equal(7.5, reactions.pre_exp(2).value)

                ' Raising the count to 3 stores it and adds a third item to the reaction list.
                Ui.Find(Of NumericUpDown)(dialog, "txtpreacno").Value = 3
                Await Ui.Wait()
                Assert.Equal(3.0, reactions.NR.value)
                Assert.Equal(3, dialog.cbopreaction.Items.Count)
            End Function)
    End Sub

    <Fact>
    Public Sub WarnsOfAReactantWithAZeroExponent()
        Dim context As New HostContext("KineticsEst", {"A", "B"})
        WithDialog(context,
            Async Function(dialog, grid)
                ' Making A a reactant while its exponent is 0 raises one warning, yet the
                ' coefficient is still stored.
                Dim shown = Await Ui.Answering(Function() Ui.EditCell(grid, 0, "Coefficient", "-1"), "OK")
                Assert.Equal({"Warning: Exponent should be non-zero for reactants"}, shown)
                Assert.Equal(-1.0, context.pow(1).coef("A", 1).value)
            End Function)
    End Sub

    <Fact>
    Public Sub SwitchesBetweenReactionIdSets()
        ' There are two reaction id sets; set 2 has two reactions, the second A --> B.
        Dim context As New HostContext("Reactor", {"A", "B"}, 2)
        context.pow(2).NR.value = 2
        context.pow(2).coef("A", 2).value = -1
        context.pow(2).coef("B", 2).value = 1
        WithDialog(context,
            Async Function(dialog, grid)
                ' With two sets, the id combo is visible and lists both.
                Assert.True(dialog.cboprid.Visible)
                Assert.Equal({"1", "2"}, dialog.cboprid.Items.Cast(Of String)())
                dialog.cboprid.SelectedIndex = 1
                Assert.Equal({" 1:    <Undefined>", " 2:    A --> B"}, dialog.cbopreaction.Items.Cast(Of String)())
                Assert.Equal(1, dialog.cbopreaction.SelectedIndex)
                ' The phase edit must go to set 2's reaction 2, not to set 1.
                dialog.cbopreacph.SelectedItem = "Vapor"
                Assert.Equal("V", context.pow(2).rphase(2).value)
                ' Back in set 1, its single undefined reaction is listed and selected.
                dialog.cboprid.SelectedIndex = 0
                Assert.Equal({" 1:    <Undefined>"}, dialog.cbopreaction.Items.Cast(Of String)())
                Assert.Equal(0, dialog.cbopreaction.SelectedIndex)
            End Function)
    End Sub

End Class
