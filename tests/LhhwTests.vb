Imports DynamicsShared
Imports HostSimulator
Imports Infragistics.Win.UltraWinGrid

''' <summary>The LHHW dialog, opened on the stand-in host as the host opens it.</summary>
Public Class LhhwTests

    ''' <summary>
    ''' ControlContext is set in the initialiser, before the form is shown, so the dialog loads from
    ''' this context.
    ''' </summary>
    Private Shared Sub WithDialog(context As HostContext, body As Func(Of Kinetics_LHHW, Task))
        Ui.WithDialog(Function() New Kinetics_LHHW With {.ControlContext = context}, body)
    End Sub

    <Fact>
    Public Sub DrivingForceAndAdsorptionTabsReadAndWriteTheirTerms()
        Dim context As New HostContext("KineticsEst", {"A", "B"})
        Dim reactions = context.LHW(1)
        reactions.kdr1(1, 2).value = 3
        reactions.kdr2(1, 2).value = 4
        reactions.dr_exp1("B", 1).value = 1
        reactions.dr_exp2("B", 1).value = 2
        reactions.NTerm.value = 2
        reactions.kad(1, 2, 1).value = 6
        reactions.ads_exp("A", 1, 2).value = 0.5
        WithDialog(context,
            Async Function(dialog)
                Dim driveGrid = Ui.Find(Of UltraGrid)(dialog, "UltraGrid2")
                Dim adsorptionGrid = Ui.Find(Of UltraGrid)(dialog, "UltraGrid3")
                ' Page 2 is the driving-force tab; _txtDriveConst_1 shows kdr1(1, 2) = 3, so box n
                ' maps to index n+1, as _txtDriveConst_3 writing kdr2(1, 4) confirms below.
                dialog.SSTab.SelectedIndex = 2
                Assert.Equal("3.0", dialog._txtDriveConst_1.Text)
                Assert.Equal({"0.0", "1.0"}, Ui.Column(driveGrid, "Exponent"))
                ' Choosing Term 2 moves both the boxes and the grid from kdr1 and dr_exp1 to kdr2
                ' and dr_exp2.
                dialog.cboDriveTerm.SelectedItem = "Term 2"
                Assert.Equal("4.0", dialog._txtDriveConst_1.Text)
                Assert.Equal({"0.0", "2.0"}, Ui.Column(driveGrid, "Exponent"))
                ' Row 0 is component A, and the edit lands in dr_exp2 because Term 2 is selected.
                Await Ui.EditCell(driveGrid, 0, "Exponent", "1.5")
                Assert.Equal(1.5, reactions.dr_exp2("A", 1).value)
                Ui.Enter(dialog._txtDriveConst_3, "9", dialog._txtDriveConst_2)
                Assert.Equal(9.0, reactions.kdr2(1, 4).value)

                dialog.SSTab.SelectedIndex = 3
                ' The combo holds one item per adsorption term, from the term count of 2, each
                ' with a leading space.
                Assert.Equal({" 1", " 2"}, dialog.cboAdTerm.Items.Cast(Of String)())
                dialog.cboAdTerm.SelectedIndex = 1
                ' Index 1 is term 2; box 0 shows kad(1, 2, 1) = 6, and _txtAdConst_2 below writes
                ' the third index, 3.
                Assert.Equal("6.0", dialog._txtAdConst_0.Text)
                ' ads_exp is indexed by component, reaction and term, so for term 2 A shows 0.5
                ' and B 0.0.
                Assert.Equal({"0.5", "0.0"}, Ui.Column(adsorptionGrid, "Exponent"))
                ' The edit ends with a click on another cell.
                Await Ui.EditCell(adsorptionGrid, 1, "Exponent", "2", Keys.None)
                adsorptionGrid.ActiveCell = adsorptionGrid.Rows(0).Cells("Exponent")
                Await Ui.Wait()
                Assert.Equal(2.0, reactions.ads_exp("B", 1, 2).value)
                Assert.Equal(0.0, reactions.ads_exp("B", 1, 1).value)
                Ui.Enter(dialog._txtAdConst_2, "7", dialog._txtAdConst_1)
                Assert.Equal(7.0, reactions.kad(1, 2, 3).value)
                Ui.Enter(dialog.txtAdPower, "2", dialog._txtAdConst_1)
                Assert.Equal(2.0, reactions.ads_pow(1).value)

                ' Raising the term count to 3 is expected to store it and add a third term to the
                ' combo.
                Ui.Find(Of NumericUpDown)(dialog, "txtAdTermNo").Value = 3
                Await Ui.Wait()
                Assert.Equal(3.0, reactions.NTerm.value)
                Assert.Equal(3, dialog.cboAdTerm.Items.Count)
            End Function)
    End Sub

    <Fact>
    Public Sub GeneralAndKineticsTabsShowTheChosenUnit()
        Dim context As New HostContext("KineticsEst", {"A", "B"})
        Dim reactions = context.LHW(1)
        reactions.coef("A", 1).value = -1
        reactions.coef("B", 1).value = 1
        reactions.To(1).value = 373.15
        WithDialog(context,
            Async Function(dialog)
                ' Unit coefficients print bare: -1 for A and +1 for B give "A --> B".
                Assert.Equal(" 1:    A --> B", dialog.cbopreaction.Items(0))
                dialog.SSTab.SelectedIndex = 1
                Assert.Equal("373.15", dialog.txtTref.Text)
                ' 373.15 K shown in C is 373.15 - 273.15 = 100.0.
                dialog.cboTrefuom.SelectedItem = "C"
                Assert.Equal("100.0", dialog.txtTref.Text)
                Ui.Click(dialog.chkToterm)
                ' 50 entered in C is stored back in kelvin, 50 + 273.15 = 323.15, compared to six
                ' places because the conversion is floating point.
                Ui.Enter(dialog.txtTref, "50", dialog.txtptexp)
                Assert.Equal(323.15, CDbl(reactions.To(1).value), 6)
                dialog.SSTab.SelectedIndex = 0
                ' Coefficient 2 for B in row 1 prints as " 2.B": the number, a dot, then the name.
                Await Ui.EditCell(Ui.Find(Of UltraGrid)(dialog, "UltraGrid1"), 1, "Coefficient", "2")
                Assert.Equal(" 1:    A -->  2.B", dialog.cbopreaction.Items(0))
            End Function)
    End Sub

    <Fact>
    Public Sub TheDrivingForceGridIsReadableOnceItsTabIsShown()
        WithDialog(New HostContext("KineticsEst", {"A", "B"}),
            Async Function(dialog)
                dialog.SSTab.SelectedIndex = 2
                Await Ui.Wait()
                Dim grid = Ui.Find(Of UltraGrid)(dialog, "UltraGrid2")
                For Each gridColumn In grid.DisplayLayout.Bands(0).Columns
                    ' Each column's width must fit its caption text, measured in the grid's font,
                    ' and stay within the grid's width.
                    Assert.InRange(gridColumn.Width, TextRenderer.MeasureText(gridColumn.Header.Caption, grid.Font).Width, grid.Width)
                Next
            End Function)
    End Sub

    <Fact>
    Public Sub TheFirstUpArrowPressRaisesTheReactionCount()
        Dim context As New HostContext("KineticsEst", {"A", "B"})
        WithDialog(context,
            Async Function(dialog)
                ' One press of the up arrow from a count of 1 is expected to give 2 reactions and
                ' 2 combo items.
                Ui.Find(Of NumericUpDown)(dialog, "txtpreacno").UpButton()
                Await Ui.Wait()
                Assert.Equal(2.0, context.LHW(1).NR.value)
                Assert.Equal(2, dialog.cbopreaction.Items.Count)
            End Function)
    End Sub

    <Fact>
    Public Sub SwitchesBetweenReactionIdSets()
        ' The third argument gives two reaction id sets; only set 2's reaction 2 has coefficients.
        Dim context As New HostContext("Reactor", {"A", "B"}, 2)
        context.LHW(2).coef("A", 2).value = -1
        context.LHW(2).coef("B", 2).value = 1
        WithDialog(context,
            Async Function(dialog)
                dialog.cboprid.SelectedIndex = 1
                Ui.Find(Of NumericUpDown)(dialog, "txtpreacno").Value = 2
                Await Ui.Wait()
                ' Switching sets shows no message box, and set 1 keeps its single undefined
                ' reaction.
                Assert.Empty(Ui.Answering(Sub() dialog.cboprid.SelectedIndex = 0))
                Assert.Equal({" 1:    <Undefined>"}, dialog.cbopreaction.Items.Cast(Of String)())
                Assert.Equal(0, dialog.cbopreaction.SelectedIndex)
                dialog.cboprid.SelectedIndex = 1
                ' Returning to set 2 keeps its count of 2 and selects the defined second reaction.
                Assert.Equal({" 1:    <Undefined>", " 2:    A --> B"}, dialog.cbopreaction.Items.Cast(Of String)())
                Assert.Equal(1, dialog.cbopreaction.SelectedIndex)
            End Function)
    End Sub

End Class
