Imports DynamicsShared
Imports HostSimulator
Imports Infragistics.Win.UltraWinGrid

''' <summary>The user-kinetics dialog, opened on the stand-in host as the host opens it.</summary>
Public Class UserKineticsTests

    Private Shared Sub WithDialog(context As HostContext, body As Func(Of Kinetics_User, Task))
        ' The test builds the context first and keeps a reference to it, so it can check the host
        ' variables the async body's edits write to.
        Ui.WithDialog(Function() New Kinetics_User With {.ControlContext = context}, body)
    End Sub

    <Fact>
    Public Sub StoichiometryReactionIdCountsAndParameterGridsWriteBack()
        Dim context As New HostContext("KineticsEst", {"A", "B"})
        ' usr(1) is the first reaction set; each edit below is checked against it directly.
        Dim reactions = context.usr(1)
        WithDialog(context,
            Async Function(dialog)
                dialog.usrtab.SelectedIndex = 0
                ' Setting row 0, column 1 to -1 writes coef("A", 1). The reaction list entry is
                ' then rebuilt as " 1:    A --> ", with A on the left and nothing on the right.
                Await Ui.EditCell(Ui.Find(Of UltraGrid)(dialog, "UltraGrid_1"), 0, 1, "-1")
                Assert.Equal(-1.0, reactions.coef("A", 1).value)
                Assert.Equal(" 1:    A --> ", dialog.cbopreaction.Items(0))
                ' Setting the text alone writes RXID, with no change of focus.
                dialog.txtAPRID.Text = "RX1"
                Assert.Equal("RX1", reactions.RXID.value)

                dialog.usrtab.SelectedIndex = 1
                ' counts and names are parallel: the box at index i must write the host variable
                ' names(i).
                Dim counts = {dialog.txtRPNInt, dialog.txtRPNP, dialog.txtRPNIW, dialog.txtRPNRW, dialog.txtBNInt, dialog.txtBNP, dialog.txtBNIW, dialog.txtBNRW, dialog.txtBNUV}
                Dim names = {"NInt", "NRel", "INTWRK", "RELWRK", "NBInt", "NBRel", "INTWORK", "RELWORK", "USERV"}
                For i = 0 To counts.Length - 1
                    ' Box i gets i + 1 and focus moves to the next box, wrapping with Mod. For
                    ' example, i = 8 types 9 into txtBNUV, moves to txtRPNInt, and USERV must read
                    ' 9.
                    Ui.Enter(counts(i), CStr(i + 1), counts((i + 1) Mod counts.Length))
                    Assert.Equal(CDbl(i + 1), CDbl(reactions.Resolve(names(i)).value))
                Next
                Dim reactionParameters = Ui.Find(Of UltraGrid)(dialog, "UltraGrid_2")
                Dim blockParameters = Ui.Find(Of UltraGrid)(dialog, "UltraGrid_3")
                ' The grid rows follow the counts just entered: two reaction rows for NInt 1 and
                ' NRel 2, and six block rows for NBInt 5 and NBRel 6.
                Assert.Equal({"1", "2"}, Ui.Column(reactionParameters, "Parameter"))
                Assert.Equal({"1", "2", "3", "4", "5", "6"}, Ui.Column(blockParameters, "Parameter"))

                ' Grid rows are zero-based but the host arrays are one-based. Row 0 writes
                ' drint(1) and block row 4 writes dblkint(5).
                Await Ui.EditCell(reactionParameters, 0, "Integer", "7", Keys.Tab)
                Await Ui.EditCell(reactionParameters, 1, "Real", "2.5")
                Await Ui.EditCell(blockParameters, 4, "Integer", "8")
                Await Ui.EditCell(blockParameters, 5, "Real", "1.25")
                Assert.Equal(7.0, reactions.drint(1).value)
                Assert.Equal(2.5, reactions.drreal(2).value)
                Assert.Equal(8.0, reactions.dblkint(5).value)
                Assert.Equal(1.25, reactions.dblkreal(6).value)
            End Function)
    End Sub

    <Fact>
    Public Sub SwitchesBetweenReactionIdSets()
        Dim context As New HostContext("Reactor", {"A", "B"}, 2)
        ' Two reaction sets; set 2's reaction 2 gets A as a reactant before the dialog opens, so
        ' its list text differs from an undefined one.
        context.usr(2).coef("A", 2).value = -1
        WithDialog(context,
            Async Function(dialog)
                dialog.cboprid.SelectedIndex = 1
                ' The second set's reaction count is raised to 2, and Wait lets the change be
                ' handled before sets are switched.
                Ui.Find(Of NumericUpDown)(dialog, "txtpreacno").Value = 2
                Await Ui.Wait()
                dialog.cboprid.SelectedIndex = 0
                ' Set 1 lists its single undefined reaction with index 0 selected; going back to
                ' set 2 lists both reactions with index 1 selected.
                Assert.Equal({" 1:    <Undefined>"}, dialog.cbopreaction.Items.Cast(Of String)())
                Assert.Equal(0, dialog.cbopreaction.SelectedIndex)
                dialog.cboprid.SelectedIndex = 1
                Assert.Equal({" 1:    <Undefined>", " 2:    A --> "}, dialog.cbopreaction.Items.Cast(Of String)())
                Assert.Equal(1, dialog.cbopreaction.SelectedIndex)
            End Function)
    End Sub

    <Fact>
    Public Sub EscapeDiscardsAGridEdit()
        Dim context As New HostContext("KineticsEst", {"A", "B"})
        Dim reactions = context.usr(1)
        ' NRel 1 gives the parameter grid one row, and drreal(1) 3 is the value the cancelled edit
        ' must leave alone.
        reactions.NRel.value = 1
        reactions.drreal(1).value = 3
        WithDialog(context,
            Async Function(dialog)
                dialog.usrtab.SelectedIndex = 0
                Dim stoichiometry = Ui.Find(Of UltraGrid)(dialog, "UltraGrid_1")
                ' Escape drops the typed 5: the host coefficient stays 0 and the cell shows the
                ' text "0.0".
                Await Ui.EditCell(stoichiometry, 1, 1, "5", Keys.Escape)
                Assert.Equal(0.0, reactions.coef("B", 1).value)
                Assert.Equal("0.0", stoichiometry.Rows(1).Cells(1).Value)
                dialog.usrtab.SelectedIndex = 1
                Dim reactionParameters = Ui.Find(Of UltraGrid)(dialog, "UltraGrid_2")
                ' In the parameter grid too, Escape keeps 3 in the host and "3.0" in the cell.
                Await Ui.EditCell(reactionParameters, 0, "Real", "9", Keys.Escape)
                Assert.Equal(3.0, reactions.drreal(1).value)
                Assert.Equal("3.0", reactionParameters.Rows(0).Cells("Real").Value)
            End Function)
    End Sub

    <Fact>
    Public Sub ACountThatIsNotAWholeNumberIsRefused()
        Dim context As New HostContext("KineticsEst", {"A", "B"})
        WithDialog(context,
            Async Function(dialog)
                dialog.usrtab.SelectedIndex = 1
                ' Leaving the box with 2.5 shows one message, resets the box to "0" and leaves
                ' NRel at 0.
                Dim shown = Ui.Answering(Sub() Ui.Enter(dialog.txtRPNP, "2.5", dialog.txtRPNInt), "OK")
                Assert.Equal({"The value you have entered is not an integer"}, shown)
                Assert.Equal("0", dialog.txtRPNP.Text)
                Assert.Equal(0.0, context.usr(1).NRel.value)
            End Function)
    End Sub

    <Fact>
    Public Sub AWorkSpaceCountOfThousandsIsTaken()
        Dim context As New HostContext("KineticsEst", {"A"})
        WithDialog(context,
            Async Function(dialog)
                dialog.usrtab.SelectedIndex = 1
                ' A count of 2000 is written to RELWORK unchanged.
                Ui.Enter(dialog.txtBNRW, "2000", dialog.txtBNUV)
                Assert.Equal(2000.0, context.usr(1).RELWORK.value)
            End Function)
    End Sub

End Class
