' Shows and edits two exponent grids of one component per row, taken from Utils.compset for
' reaction Reacno. UltraGrid2 holds driving-force exponents, taken from dr_exp1 or dr_exp2 as
' DrTerm selects. UltraGrid3 holds adsorption exponents from ads_exp for term AdTerm. In each
' grid, a double-click on the editable column opens edit mode. When edit mode ends, the grid's
' ValidateEdit method finds the component by reading the row's Component cell and hands the cell
' and the matching reaction entry to Utils.GridEdit_CheckandSet. Each grid keeps its own save
' flag, which is passed to the shared key handler and set back to True after every validation.
Option Strict Off
Option Explicit On
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Partial Public Class Kinetics_LHHW
	Inherits System.Windows.Forms.Form
	
	
	''' <summary>
	''' Rebuilds UltraGrid2 from nothing each time it is called. With a Reacno of 0 it does nothing,
	''' so the rows already shown stay. With an empty component set it hides the grid.
	''' </summary>
	Private Sub build_DriveExp()
		Dim MaxEntryIndex As Integer
		Dim comp As String
		Dim EntryIndex As Integer
		Dim grid As UltraGrid = UltraGrid2
		
		If Reacno = 0 Then Exit Sub
		
		' compset is read from index 1 up to count, so compset item i goes into grid row i-1. For
		' example, three components fill rows 0, 1 and 2.
		MaxEntryIndex = Utils.compset.count
		If MaxEntryIndex <= 0 Then
			UltraGrid2.Visible = False
			Exit Sub
		Else
			UltraGrid2.Visible = True
		End If
		
		' Reset removes the old columns and rows, so rebuilding does not pile up extra columns.
		' SetCount then creates exactly one empty row per component before the grid is bound.
		With ultraDataSource_2
			.Reset()
			.Band.Columns.Add("Component", GetType(System.String))
			.Band.Columns.Add("Exponent", GetType(System.String))
			.Rows.SetCount(MaxEntryIndex)
		End With
		
		' Clearing DataSource before assigning the same object again makes the grid rebind, so
		' band 0 picks up the columns just added.
		grid.DataSource = Nothing
		grid.DataSource = ultraDataSource_2
		
		' These guards stop the captioning and fill steps below from indexing columns, rows or
		' cells that binding did not create.
		If UltraGrid2.DisplayLayout.Bands(0).Columns.Count = 0 Then Exit Sub
		If grid.Rows.Count = 0 Then Exit Sub
		If grid.Rows(0).Cells.Count = 0 Then Exit Sub
		'Caption the grid
		With grid
			.DisplayLayout.Bands(0).Columns(0).Header.Caption = "Component"
			.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Exponent"
			.DisplayLayout.Bands(0).Columns(0).Header.Appearance.TextHAlign = HAlign.Center
			.DisplayLayout.Bands(0).Columns(0).Header.Appearance.BackColor = System.Drawing.SystemColors.Control
			.DisplayLayout.Bands(0).Columns(1).Header.Appearance.BackColor = System.Drawing.SystemColors.Control
			' The Component cell is read-only because GridDriveExp_ValidateEdit reads its text
			' back to find the exponent to update.
			.DisplayLayout.Bands(0).Columns(0).CellActivation = Activation.NoEdit
			
			.DisplayLayout.Bands(0).Columns(0).CellAppearance.TextHAlign = HAlign.Center
			.DisplayLayout.Bands(0).Columns(0).CellAppearance.BackColorDisabled = System.Drawing.SystemColors.Control
			.DisplayLayout.Bands(0).Columns(0).CellAppearance.ForeColorDisabled = System.Drawing.Color.Black
			.DisplayLayout.Bands(0).Columns(0).CellAppearance.BackColor = System.Drawing.SystemColors.Control
			.DisplayLayout.Bands(0).Columns(1).CellAppearance.BackColor = System.Drawing.SystemColors.Window
			.DisplayLayout.Bands(0).Columns(1).CellActivation = Activation.AllowEdit
			
			'Fill in individual entries
			For EntryIndex = 1 To MaxEntryIndex
				comp = CStr(Utils.compset.Item(EntryIndex))
				.Rows(EntryIndex - 1).Cells("Component").Value = comp
				' A DrTerm of 1 selects dr_exp1 and any other value selects dr_exp2.
				' GridDriveExp_ValidateEdit uses the same rule, so the value shown and the value
				' edited come from the same entry.
				If DrTerm = 1 Then
					.Rows(EntryIndex - 1).Cells("Exponent").Value = VBUtils_class.FormatAsString(ReactObj.dr_exp1(comp, Reacno).value, Utils.numform)
				Else
					.Rows(EntryIndex - 1).Cells("Exponent").Value = VBUtils_class.FormatAsString(ReactObj.dr_exp2(comp, Reacno).value, Utils.numform)
				End If
			Next EntryIndex
		End With
		VBUtils_class.ResizeGrid(UltraGrid2)
	End Sub
	
	''' <summary>
	''' Called after an UltraGrid2 edit ends. It takes the component name from the row's Component
	''' cell, ignores edits in any other column, and passes saveChanges through unchanged to
	''' Utils.GridEdit_CheckandSet with the entry's own Units and the shared number format.
	''' </summary>
	Public Sub GridDriveExp_ValidateEdit(ByRef gridEdit As UltraGridCell, ByVal rowIndex As Integer, ByVal saveChanges As Boolean)
		Dim comp As String
		Dim drexp As Object
		
		comp = UltraGrid2.Rows.Item(rowIndex).Cells("Component").Value.ToString
		If gridEdit.Column.Key = "Exponent" Then
			If DrTerm = 1 Then
				drexp = ReactObj.dr_exp1(comp, Reacno)
				Utils.GridEdit_CheckandSet(gridEdit, drexp, drexp.Units, Utils.numform, saveChanges)
			Else
				drexp = ReactObj.dr_exp2(comp, Reacno)
				Utils.GridEdit_CheckandSet(gridEdit, drexp, drexp.Units, Utils.numform, saveChanges)
			End If
		End If
	End Sub
	
	
	''' <summary>
	''' Fills UltraGrid3 with one row per component and its adsorption exponent for the current
	''' reaction and term AdTerm, using numform for the numbers.
	''' </summary>
	Private Sub build_AdExp()
		Dim MaxEntryIndex As Integer
		Dim comp As String
		Dim EntryIndex As Integer

		If Reacno = 0 Then Exit Sub

		MaxEntryIndex = Utils.compset.count
		If MaxEntryIndex <= 0 Then
			UltraGrid3.Visible = False
			Exit Sub
		End If
		UltraGrid3.Visible = True

		' Same rebuild sequence as the driving grid: reset, add two string columns, and create one
		' row per component before binding.
		With ultraDataSource_3
			.Reset()
			.Band.Columns.Add("Component", GetType(System.String))
			.Band.Columns.Add("Exponent", GetType(System.String))
			.Rows.SetCount(MaxEntryIndex)
		End With
		UltraGrid3.DataSource = Nothing
		UltraGrid3.DataSource = ultraDataSource_3

		With UltraGrid3.DisplayLayout.Bands(0)
			.Columns(0).Header.Caption = "Component"
			.Columns(1).Header.Caption = "Exponent"
			.Columns(0).Header.Appearance.TextHAlign = HAlign.Center
			.Columns(0).Header.Appearance.BackColor = System.Drawing.SystemColors.Control
			.Columns(1).Header.Appearance.BackColor = System.Drawing.SystemColors.Control
			.Columns(0).CellActivation = Activation.NoEdit
			.Columns(0).CellAppearance.TextHAlign = HAlign.Center
			.Columns(0).CellAppearance.BackColor = System.Drawing.SystemColors.Control
			.Columns(1).CellAppearance.BackColor = System.Drawing.SystemColors.Window
			.Columns(1).CellActivation = Activation.AllowEdit
		End With

		For EntryIndex = 1 To MaxEntryIndex
			comp = CStr(Utils.compset.Item(EntryIndex))
			UltraGrid3.Rows(EntryIndex - 1).Cells("Component").Value = comp
			' The adsorption exponent is keyed by component, reaction and AdTerm, so this grid
			' must be rebuilt whenever AdTerm or Reacno changes.
			UltraGrid3.Rows(EntryIndex - 1).Cells("Exponent").Value = VBUtils_class.FormatAsString(ReactObj.ads_exp(comp, Reacno, AdTerm).value, Utils.numform)
		Next EntryIndex
		VBUtils_class.ResizeGrid(UltraGrid3)
	End Sub

	''' <summary>
	''' Checks an edited Exponent cell of the adsorption grid and stores it into ads_exp for this
	''' component, reaction and term.
	''' </summary>
	Public Sub GridAdExp_ValidateEdit(ByRef gridEdit As UltraGridCell, ByVal rowIndex As Integer, ByVal saveChanges As Boolean)
		Dim comp As String
		Dim adexp As Object

		comp = UltraGrid3.Rows.Item(rowIndex).Cells("Component").Value.ToString
		If gridEdit.Column.Key = "Exponent" Then
			' Looks up the entry with the same component, Reacno and AdTerm key that build_AdExp
			' used to fill the cell.
			adexp = ReactObj.ads_exp(comp, Reacno, AdTerm)
			Utils.GridEdit_CheckandSet(gridEdit, adexp, adexp.Units, Utils.numform, saveChanges)
		End If
	End Sub

	''' <summary>
	''' Always returns Nothing.
	''' </summary>
	Public ReadOnly Property ATVBPrintStyle() As Object
		Get
			ATVBPrintStyle = Nothing
		End Get
	End Property
	''' <summary>
	''' Clears the references held on Utils and ReactionKinetics when the form closes. A later
	''' build_DriveExp or build_AdExp that reaches Utils.compset.count would throw once compset is
	''' Nothing.
	''' </summary>
	Private Sub Kinetics_LHHW_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Utils.MyTab = Nothing
		Utils.compset = Nothing
		Utils.ControlContext = Nothing
		ReactionKinetics.ControlContext = Nothing
		ReactionKinetics.Utils = Nothing
	End Sub
	
	''' <summary>
	''' In UltraGrid1, only a double-click on the Coefficient column opens edit mode.
	''' </summary>
	Private Sub UltraGrid1_DoubleClickCell(ByVal sender As Object, ByVal e As DoubleClickCellEventArgs) Handles UltraGrid1.DoubleClickCell
		If e.Cell.Column.Key = "Coefficient" Then
			VBUtils_class.EnterGridEditMode(UltraGrid1)
		End If
	End Sub
	
	''' <summary>
	''' Skips validation when there is no active cell or its value is Nothing. Otherwise it
	''' validates with the current _saveChange, then sets the flag back to True so the next edit
	''' saves by default.
	''' </summary>
	Private Sub UltraGrid1_AfterExitEditMode(ByVal sender As Object, ByVal e As EventArgs) Handles UltraGrid1.AfterExitEditMode
		With Me.UltraGrid1
			If Not .ActiveCell Is Nothing Then
				If Not .ActiveCell.Value Is Nothing Then
					FlexGrid_ValidateEdit(.ActiveCell, Me.UltraGrid1.ActiveCell.Row.Index, _saveChange)
					_saveChange = True
				End If
			End If
		End With
	End Sub
	Private Sub UltraGrid1_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles UltraGrid1.KeyDown
		' Only key presses in column indexes 1 and 2 reach the shared key handler. The handler
		' receives _saveChange, the same flag that AfterExitEditMode later passes to validation.
		Dim editColumns() As Integer = {1, 2}
		Dim gridCell As Infragistics.Win.UltraWinGrid.UltraGridCell = Me.UltraGrid1.ActiveCell
		If gridCell Is Nothing Then Exit Sub
		If Array.IndexOf(editColumns, gridCell.Column.Index) < 0 Then Exit Sub
		VBUtils_class.UltraGrid_KeyDown(gridCell, UltraGrid1, e, _saveChange)
	End Sub
	
	''' <summary>
	''' Applies the shared layout settings whenever the grid's layout is initialized, which includes
	''' each rebind.
	''' </summary>
	Private Sub UltraGrid1_InitializeLayout(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs) Handles UltraGrid1.InitializeLayout
		VBUtils_class.Set_Grid_Layout(e.Layout)
	End Sub
	Private Sub UltraGrid2_DoubleClickCell(ByVal sender As Object, ByVal e As DoubleClickCellEventArgs) Handles UltraGrid2.DoubleClickCell
		If e.Cell.Column.Key = "Exponent" Then
			VBUtils_class.EnterGridEditMode(UltraGrid2)
		End If
	End Sub
	
	''' <summary>
	''' Same validate-then-reset pattern as UltraGrid1, using the _saveChange_2 flag and
	''' GridDriveExp_ValidateEdit.
	''' </summary>
	Private Sub UltraGrid2_AfterExitEditMode(ByVal sender As Object, ByVal e As EventArgs) Handles UltraGrid2.AfterExitEditMode
		With Me.UltraGrid2
			If Not .ActiveCell Is Nothing Then
				If Not .ActiveCell.Value Is Nothing Then
					GridDriveExp_ValidateEdit(.ActiveCell, Me.UltraGrid2.ActiveCell.Row.Index, _saveChange_2)
					_saveChange_2 = True
				End If
			End If
		End With
	End Sub
	
	''' <summary>
	''' UltraGrid2 has only two columns, indexes 0 and 1, so of the allowed indexes only 1, the
	''' Exponent column, can match here.
	''' </summary>
	Private Sub UltraGrid2_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles UltraGrid2.KeyDown
		Dim editColumns() As Integer = {1, 2}
		Dim gridCell As Infragistics.Win.UltraWinGrid.UltraGridCell = Me.UltraGrid2.ActiveCell
		If gridCell Is Nothing Then Exit Sub
		If Array.IndexOf(editColumns, gridCell.Column.Index) < 0 Then Exit Sub
		VBUtils_class.UltraGrid_KeyDown(gridCell, UltraGrid2, e, _saveChange_2)
	End Sub
	
	Private Sub UltraGrid2_InitializeLayout(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs) Handles UltraGrid2.InitializeLayout
		VBUtils_class.Set_Grid_Layout(e.Layout)
	End Sub
	Private Sub UltraGrid3_DoubleClickCell(ByVal sender As Object, ByVal e As DoubleClickCellEventArgs) Handles UltraGrid3.DoubleClickCell
		If e.Cell.Column.Key = "Exponent" Then
			VBUtils_class.EnterGridEditMode(UltraGrid3)
		End If
	End Sub
	
	''' <summary>
	''' Same pattern again for the adsorption grid, using the _saveChange_3 flag and
	''' GridAdExp_ValidateEdit.
	''' </summary>
	Private Sub UltraGrid3_AfterExitEditMode(ByVal sender As Object, ByVal e As EventArgs) Handles UltraGrid3.AfterExitEditMode
		With Me.UltraGrid3
			If Not .ActiveCell Is Nothing Then
				If Not .ActiveCell.Value Is Nothing Then
					GridAdExp_ValidateEdit(.ActiveCell, Me.UltraGrid3.ActiveCell.Row.Index, _saveChange_3)
					_saveChange_3 = True
				End If
			End If
		End With
	End Sub
	''' <summary>
	''' As with UltraGrid2, only the Exponent column at index 1 passes this filter in a two-column
	''' grid.
	''' </summary>
	Private Sub UltraGrid3_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles UltraGrid3.KeyDown
		Dim editColumns() As Integer = {1, 2}
		Dim gridCell As Infragistics.Win.UltraWinGrid.UltraGridCell = Me.UltraGrid3.ActiveCell
		If gridCell Is Nothing Then Exit Sub
		If Array.IndexOf(editColumns, gridCell.Column.Index) < 0 Then Exit Sub
		VBUtils_class.UltraGrid_KeyDown(gridCell, UltraGrid3, e, _saveChange_3)
	End Sub
	Private Sub UltraGrid3_InitializeLayout(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs) Handles UltraGrid3.InitializeLayout
		VBUtils_class.Set_Grid_Layout(e.Layout)
	End Sub
End Class
