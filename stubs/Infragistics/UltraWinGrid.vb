' Stand-in for the Infragistics grid: the grid control, shown by a DataGridView. See Win.vb.
Imports System.ComponentModel
Imports Infragistics.Win.UltraWinDataSource

Namespace Infragistics.Win.UltraWinGrid

    Public Enum Activation
        AllowEdit
        ActivateOnly
        NoEdit
        Disabled
    End Enum

    Public Enum AutoFitStyle
        None
        ResizeAllColumns
    End Enum

    Public Enum ScrollBounds
        [Default]
        ScrollToLastItem
    End Enum

    Public Enum ScrollStyle
        [Default]
        Immediate
    End Enum

    Public Enum CellClickAction
        [Default]
        EditAndSelectText
        CellSelect
    End Enum

    Public Enum AllowAddNew
        [Default]
        No
    End Enum

    Public Enum AllowColMoving
        [Default]
        NotAllowed
    End Enum

    Public Enum AllowColSwapping
        [Default]
        NotAllowed
    End Enum

    Public Enum HeaderClickAction
        [Default]
        [Select]
    End Enum

    <Flags>
    Public Enum AllowMultiCellOperation
        None = 0
        Copy = &H1
        CopyWithHeaders = &H4
    End Enum

    Public Enum UltraGridAction
        EnterEditMode
        ExitEditMode
        Copy
    End Enum

    Public Enum PerformAutoSizeType
        None
        VisibleRows
        AllRowsInBand
    End Enum

    Public Enum ColumnStyle
        [Default]
    End Enum

    Public Class InitializeLayoutEventArgs
        Inherits EventArgs
        Public ReadOnly Property Layout As UltraGridLayout
        Public Sub New(layout As UltraGridLayout)
            Me.Layout = layout
        End Sub
    End Class

    Public Class DoubleClickCellEventArgs
        Inherits EventArgs
        Public ReadOnly Property Cell As UltraGridCell
        Public Sub New(cell As UltraGridCell)
            Me.Cell = cell
        End Sub
    End Class

    Public Class UltraGridOverride
        Public Property CellClickAction As CellClickAction
        Public ReadOnly Property HeaderAppearance As New Appearance
        Public Property AllowAddNew As AllowAddNew
        Public Property AllowColMoving As AllowColMoving
        Public Property AllowColSwapping As AllowColSwapping
        Public Property HeaderClickAction As HeaderClickAction
        Public Property RowSelectors As DefaultableBoolean
        Public Property HeaderStyle As HeaderStyle
        Public Property RowSelectorStyle As HeaderStyle
        Public ReadOnly Property ActiveRowCellAppearance As New Appearance
        Public Property BorderStyleCell As UIElementBorderStyle
        Public Property AllowMultiCellOperations As AllowMultiCellOperation
    End Class

    Public Class RowSelectorImageInfo
        Public Property DataChangedImage As Image
        Public Property ActiveAndDataChangedImage As Image
    End Class

    ''' <summary>The grid's settings and its band of columns.</summary>
    Public Class UltraGridLayout
        Public Property CaptionVisible As DefaultableBoolean
        Public ReadOnly Property Override As New UltraGridOverride
        Public ReadOnly Property Appearance As New Appearance
        Public Property AutoFitStyle As AutoFitStyle
        Public Property ScrollBounds As ScrollBounds
        Public Property ScrollStyle As ScrollStyle
        Public Property BorderStyle As UIElementBorderStyle
        Public Property MaxColScrollRegions As Integer
        Public Property MaxRowScrollRegions As Integer
        Public ReadOnly Property RowSelectorImages As New RowSelectorImageInfo
        Public ReadOnly Property Bands As New List(Of UltraGridBand) From {New UltraGridBand}
    End Class

    Public Class UltraGridBand
        Public ReadOnly Property Columns As New ColumnsCollection
    End Class

    Public Class ColumnsCollection
        Inherits System.Collections.ObjectModel.Collection(Of UltraGridColumn)

        Default Public Overloads ReadOnly Property Item(key As String) As UltraGridColumn
            Get
                For Each column In Me
                    If String.Equals(column.Key, key, StringComparison.OrdinalIgnoreCase) Then Return column
                Next
                Throw New ArgumentException("No column with the key " & key)
            End Get
        End Property
    End Class

    Public Class ColumnHeader
        Public ReadOnly Property Column As UltraGridColumn
        Public ReadOnly Property Appearance As New Appearance

        Friend Sub New(column As UltraGridColumn)
            Me.Column = column
        End Sub

        Public Property Caption As String
            Get
                Return Column.GridColumn.HeaderText
            End Get
            Set(value As String)
                Column.GridColumn.HeaderText = value
            End Set
        End Property
    End Class

    ''' <summary>A column of the band, shown by one DataGridView column.</summary>
    Public Class UltraGridColumn
        Friend ReadOnly GridColumn As DataGridViewColumn
        Private activationValue As Activation = Activation.AllowEdit
        Public ReadOnly Property Header As ColumnHeader
        Public ReadOnly Property CellAppearance As New Appearance

        Friend Sub New(gridColumn As DataGridViewColumn)
            Me.GridColumn = gridColumn
            Header = New ColumnHeader(Me)
        End Sub

        Public ReadOnly Property Key As String
            Get
                Return GridColumn.Name
            End Get
        End Property

        Public ReadOnly Property Index As Integer
            Get
                Return GridColumn.Index
            End Get
        End Property

        ''' <summary>Only AllowEdit lets the cells of the column be edited.</summary>
        Public Property CellActivation As Activation
            Get
                Return activationValue
            End Get
            Set(value As Activation)
                activationValue = value
                ' Any value other than AllowEdit only makes the DataGridView column read-only
                ' here, so a Disabled cell can still become the current cell and is not drawn
                ' disabled, unlike Infragistics, where a Disabled cell cannot be activated.
                GridColumn.ReadOnly = value <> Activation.AllowEdit
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return GridColumn.Width
            End Get
            Set(value As Integer)
                ' Filling the grid's width, the widths are shared out in proportion (at layout).
                GridColumn.FillWeight = Math.Max(1, value)
                If GridColumn.InheritedAutoSizeMode = DataGridViewAutoSizeColumnMode.Fill Then GridColumn.DataGridView.PerformLayout() Else GridColumn.Width = value
            End Set
        End Property

        ''' <summary>The width that fits the texts of the column's cells (every row: the grids are
        ''' small) and, when asked, of its header.</summary>
        Public Function CalculateAutoResizeWidth(type As PerformAutoSizeType, includeHeader As Boolean) As Integer
            ' The type argument is ignored and every row is measured, whereas Infragistics
            ' measures only the rows on screen for VisibleRows.
            Dim view = GridColumn.DataGridView
            Dim texts = view.Rows.Cast(Of DataGridViewRow)().Select(Function(r) Convert.ToString(r.Cells(Index).Value))
            If includeHeader Then texts = texts.Concat({GridColumn.HeaderText})
            Return texts.Max(Function(t) TextRenderer.MeasureText(t, view.Font).Width) + 8
        End Function
    End Class

    Public Class RowsCollection
        Implements IEnumerable(Of UltraGridRow)
        Private ReadOnly grid As UltraGrid

        Friend Sub New(grid As UltraGrid)
            Me.grid = grid
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return grid.View.Rows.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As UltraGridRow
            Get
                If index < 0 OrElse index >= Count Then Throw New ArgumentOutOfRangeException(NameOf(index))
                ' Each access builds a new row object, and cells are built the same way, so two
                ' reads of one row or cell give different instances, unlike Infragistics, where
                ' they are kept objects; compare Index values, not references.
                Return New UltraGridRow(grid, index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of UltraGridRow) Implements IEnumerable(Of UltraGridRow).GetEnumerator
            Return Enumerable.Range(0, Count).Select(Function(i) Item(i)).GetEnumerator()
        End Function

        Private Function GetEnumerator1() As Collections.IEnumerator Implements Collections.IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class UltraGridRow
        Private ReadOnly grid As UltraGrid
        Public ReadOnly Property Index As Integer
        Public ReadOnly Property Cells As CellsCollection

        Friend Sub New(grid As UltraGrid, index As Integer)
            Me.grid = grid
            Me.Index = index
            Cells = New CellsCollection(grid, Me)
        End Sub
    End Class

    Public Class CellsCollection
        Private ReadOnly grid As UltraGrid
        Private ReadOnly row As UltraGridRow

        Friend Sub New(grid As UltraGrid, row As UltraGridRow)
            Me.grid = grid
            Me.row = row
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return grid.Columns.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As UltraGridCell
            Get
                Return New UltraGridCell(grid, row, grid.Columns(index))
            End Get
        End Property

        Default Public ReadOnly Property Item(key As String) As UltraGridCell
            Get
                Return New UltraGridCell(grid, row, grid.Columns(key))
            End Get
        End Property
    End Class

    ''' <summary>One cell: its value lives in the data source, and the DataGridView shows it.</summary>
    Public Class UltraGridCell
        Private ReadOnly grid As UltraGrid
        Public ReadOnly Property Row As UltraGridRow
        Public ReadOnly Property Column As UltraGridColumn
        ''' <summary>
        ''' Style is stored but never read, so it does not change the cell's editor as it does in
        ''' Infragistics.
        ''' </summary>
        Public Property Style As ColumnStyle

        Friend Sub New(grid As UltraGrid, row As UltraGridRow, column As UltraGridColumn)
            Me.grid = grid
            Me.Row = row
            Me.Column = column
        End Sub

        Private ReadOnly Property ViewCell As DataGridViewCell
            Get
                Return grid.View.Rows(Row.Index).Cells(Column.Index)
            End Get
        End Property

        Public Property Value As Object
            Get
                Return grid.DataSource.Rows.GetValue(Row.Index, Column.Index)
            End Get
            Set(value As Object)
                grid.DataSource.Rows.SetValue(Row.Index, Column.Index, value)
                ViewCell.Value = grid.DataSource.Rows.GetValue(Row.Index, Column.Index)
            End Set
        End Property

        ''' <summary>The editor's text while the cell is edited, else the value as text.</summary>
        Public ReadOnly Property Text As String
            Get
                If IsInEditMode Then Return grid.View.EditingControl.Text
                Return If(Value Is Nothing, "", Convert.ToString(Value))
            End Get
        End Property

        Public ReadOnly Property Activation As Activation
            Get
                Return Column.CellActivation
            End Get
        End Property

        Public Property Selected As Boolean
            Get
                Return ViewCell.Selected
            End Get
            Set(value As Boolean)
                ViewCell.Selected = value
            End Set
        End Property

        Public ReadOnly Property IsInEditMode As Boolean
            Get
                Dim current = grid.View.CurrentCell
                Return grid.View.IsCurrentCellInEditMode AndAlso current IsNot Nothing AndAlso
                    current.RowIndex = Row.Index AndAlso current.ColumnIndex = Column.Index
            End Get
        End Property

        Public Sub Refresh()
            grid.View.InvalidateCell(ViewCell)
        End Sub
    End Class

    Public Class SelectedInfo
        Private ReadOnly grid As UltraGrid

        Friend Sub New(grid As UltraGrid)
            Me.grid = grid
        End Sub

        ''' <summary>The headers of the columns selected by a header click.</summary>
        Public ReadOnly Property Columns As List(Of ColumnHeader)
            Get
                Dim headers As New List(Of ColumnHeader)
                If grid.View.SelectionMode = DataGridViewSelectionMode.ColumnHeaderSelect Then
                    For Each column As DataGridViewColumn In grid.View.SelectedColumns
                        headers.Add(grid.Columns(column.Index).Header)
                    Next
                End If
                Return headers
            End Get
        End Property
    End Class

    ''' <summary>The grid: shows the UltraDataSource it is bound to in a DataGridView.</summary>
    Public Class UltraGrid
        Inherits UserControl
        Implements ISupportInitialize

        Friend ReadOnly View As New GridView(Me)
        Private source As UltraDataSource
        Private exitingEditMode As Boolean
        Private exitedCell As UltraGridCell
        Public ReadOnly Property DisplayLayout As New UltraGridLayout
        Public ReadOnly Property Rows As RowsCollection
        Public ReadOnly Property Selected As SelectedInfo

        Public Event InitializeLayout(sender As Object, e As InitializeLayoutEventArgs)
        Public Event DoubleClickCell(sender As Object, e As DoubleClickCellEventArgs)
        Public Event AfterExitEditMode(sender As Object, e As EventArgs)

        Public Sub New()
            Rows = New RowsCollection(Me)
            Selected = New SelectedInfo(Me)
            View.Dock = DockStyle.Fill
            View.AllowUserToAddRows = False
            View.AllowUserToDeleteRows = False
            View.EditMode = DataGridViewEditMode.EditProgrammatically
            Controls.Add(View)
            AddHandler View.CellDoubleClick, AddressOf View_CellDoubleClick
            AddHandler View.CellMouseClick, AddressOf View_CellMouseClick
            AddHandler View.CellEndEdit, AddressOf View_CellEndEdit
            AddHandler View.CellFormatting, AddressOf View_CellFormatting
            AddHandler View.CellPainting, AddressOf View_CellPainting
        End Sub

        Friend ReadOnly Property Columns As ColumnsCollection
            Get
                Return DisplayLayout.Bands(0).Columns
            End Get
        End Property

        ''' <summary>Binding a source shows its columns and rows and raises InitializeLayout.</summary>
        Public Shadows Property DataSource As UltraDataSource
            Get
                Return source
            End Get
            Set(value As UltraDataSource)
                source = value
                View.Rows.Clear()
                View.Columns.Clear()
                Columns.Clear()
                If source Is Nothing Then Return
                For Each dataColumn In source.Band.Columns
                    Dim gridColumn As New DataGridViewTextBoxColumn With {
                        .Name = dataColumn.Key, .HeaderText = dataColumn.Key,
                        .ValueType = dataColumn.DataType, .SortMode = DataGridViewColumnSortMode.NotSortable}
                    View.Columns.Add(gridColumn)
                    Columns.Add(New UltraGridColumn(gridColumn))
                Next
                For r As Integer = 0 To source.Rows.Count - 1
                    View.Rows.Add()
                    For c As Integer = 0 To Columns.Count - 1
                        View.Rows(r).Cells(c).Value = source.Rows.GetValue(r, c)
                    Next
                Next
                RaiseEvent InitializeLayout(Me, New InitializeLayoutEventArgs(DisplayLayout))
                ApplyLayout()
            End Set
        End Property

        ''' <summary>Applies the layout settings that DataGridView has a counterpart for.</summary>
        Private Sub ApplyLayout()
            ' CaptionVisible, ScrollBounds, ScrollStyle, BorderStyle, the scroll-region maximums
            ' and RowSelectorImages are kept in the layout but have no effect here, where
            ' Infragistics applies them.
            With DisplayLayout
                If Not .Appearance.BackColor.IsEmpty Then View.BackgroundColor = .Appearance.BackColor
                If Not .Appearance.BorderColor.IsEmpty Then View.GridColor = .Appearance.BorderColor
                View.AutoSizeColumnsMode = If(.AutoFitStyle = AutoFitStyle.ResizeAllColumns, DataGridViewAutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.None)
                View.RowHeadersVisible = .Override.RowSelectors <> DefaultableBoolean.False
                View.AllowUserToOrderColumns = .Override.AllowColMoving <> AllowColMoving.NotAllowed
                If .Override.HeaderClickAction = HeaderClickAction.Select Then View.SelectionMode = DataGridViewSelectionMode.ColumnHeaderSelect
            End With
            View.PerformLayout()
        End Sub

        ''' <summary>The current cell; while AfterExitEditMode runs, the cell whose edit ended.</summary>
        Public Property ActiveCell As UltraGridCell
            Get
                If exitedCell IsNot Nothing Then Return exitedCell
                Dim current = View.CurrentCell
                If current Is Nothing Then Return Nothing
                Return Rows(current.RowIndex).Cells(current.ColumnIndex)
            End Get
            Set(value As UltraGridCell)
                View.CurrentCell = If(value Is Nothing, Nothing, View.Rows(value.Row.Index).Cells(value.Column.Index))
            End Set
        End Property

        ''' <summary>
        ''' PerformAction is a Sub here, while in Infragistics it returns whether the action was
        ''' carried out.
        ''' </summary>
        Public Sub PerformAction(action As UltraGridAction)
            Select Case action
                Case UltraGridAction.EnterEditMode
                    View.BeginEdit(True)
                Case UltraGridAction.ExitEditMode
                    If Not View.IsCurrentCellInEditMode Then Return
                    exitingEditMode = True
                    Try
                        View.EndEdit()
                    Finally
                        exitingEditMode = False
                    End Try
                    RaiseEvent AfterExitEditMode(Me, EventArgs.Empty)
                Case UltraGridAction.Copy
                    ' Copy always runs here, and only the CopyWithHeaders flag is read, whereas
                    ' Infragistics copies only when AllowMultiCellOperations includes Copy.
                    Dim withHeaders = (DisplayLayout.Override.AllowMultiCellOperations And AllowMultiCellOperation.CopyWithHeaders) <> 0
                    View.ClipboardCopyMode = If(withHeaders, DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText, DataGridViewClipboardCopyMode.EnableWithoutHeaderText)
                    Dim content = View.GetClipboardContent()
                    ' With the header texts the DataGridView also puts its row-header column first on
                    ' every line; the grid copies its cells alone.
                    If content IsNot Nothing AndAlso withHeaders Then
                        content = New DataObject(DataFormats.UnicodeText, System.Text.RegularExpressions.Regex.Replace(content.GetText(), "(?m)^\t", ""))
                    End If
                    If content IsNot Nothing Then Clipboard.SetDataObject(content, True)
            End Select
        End Sub

        Private Sub View_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                RaiseEvent DoubleClickCell(Me, New DoubleClickCellEventArgs(Rows(e.RowIndex).Cells(e.ColumnIndex)))
            End If
        End Sub

        Private Sub View_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs)
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 AndAlso DisplayLayout.Override.CellClickAction = CellClickAction.EditAndSelectText Then
                View.BeginEdit(True)
            End If
        End Sub

        ''' <summary>An ended edit goes into the data source; an edit ended by the user (Tab, a
        ''' click elsewhere), not by PerformAction, raises AfterExitEditMode once the DataGridView
        ''' is done with it, with ActiveCell still the edited cell.</summary>
        Private Sub View_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs)
            If source Is Nothing OrElse e.RowIndex >= source.Rows.Count Then Return
            source.Rows.SetValue(e.RowIndex, e.ColumnIndex, View.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
            If Not exitingEditMode AndAlso IsHandleCreated Then
                Dim edited = Rows(e.RowIndex).Cells(e.ColumnIndex)
                ' After a user's edit, AfterExitEditMode arrives later here through a queued call,
                ' and never before the control has a handle, whereas Infragistics raises it as the
                ' edit ends.
                BeginInvoke(New Action(Sub()
                                           exitedCell = edited
                                           Try
                                               RaiseEvent AfterExitEditMode(Me, EventArgs.Empty)
                                           Finally
                                               exitedCell = Nothing
                                           End Try
                                       End Sub))
            End If
        End Sub

        Private Sub View_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs)
            If e.ColumnIndex < 0 OrElse e.ColumnIndex >= Columns.Count Then Return
            Columns(e.ColumnIndex).CellAppearance.ApplyTo(e.CellStyle)
            If View.CurrentCell IsNot Nothing AndAlso View.CurrentCell.RowIndex = e.RowIndex AndAlso Not Columns(e.ColumnIndex).GridColumn.ReadOnly Then
                DisplayLayout.Override.ActiveRowCellAppearance.ApplyTo(e.CellStyle)
            End If
        End Sub

        Private Sub View_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs)
            If e.RowIndex = -1 AndAlso e.ColumnIndex >= 0 AndAlso e.ColumnIndex < Columns.Count Then
                DisplayLayout.Override.HeaderAppearance.ApplyTo(e.CellStyle)
                Columns(e.ColumnIndex).Header.Appearance.ApplyTo(e.CellStyle)
            End If
        End Sub

        ''' <summary>Raises the grid's KeyDown for a key pressed in the grid or in its cell editor.</summary>
        Friend Function RaiseKeyDown(e As KeyEventArgs) As Boolean
            OnKeyDown(e)
            Return e.Handled
        End Function

        ''' <summary>
        ''' BeginInit and EndInit are empty, so nothing is held back between them, unlike
        ''' Infragistics, which defers initialization until EndInit.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>The DataGridView inside the grid; its keys, and those of its cell editor, go to
    ''' the grid's KeyDown first. While a cell is edited, Return and Escape are raised here,
    ''' before the DataGridView takes them to commit and move; the editor raises the rest.</summary>
    Friend Class GridView
        Inherits DataGridView
        Private ReadOnly owner As UltraGrid

        Friend Sub New(owner As UltraGrid)
            Me.owner = owner
        End Sub

        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
            Dim editing = IsCurrentCellInEditMode
            If editing AndAlso keyData <> Keys.Return AndAlso keyData <> Keys.Escape Then Return MyBase.ProcessCmdKey(msg, keyData)
            ' A key that opened the editor is the handler's to replay; it is not typed again.
            If owner.RaiseKeyDown(New KeyEventArgs(keyData)) OrElse Not editing AndAlso IsCurrentCellInEditMode Then Return True
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function

        Protected Overrides Sub OnEditingControlShowing(e As DataGridViewEditingControlShowingEventArgs)
            RemoveHandler e.Control.KeyDown, AddressOf Editor_KeyDown
            AddHandler e.Control.KeyDown, AddressOf Editor_KeyDown
            MyBase.OnEditingControlShowing(e)
        End Sub

        Private Sub Editor_KeyDown(sender As Object, e As KeyEventArgs)
            owner.RaiseKeyDown(e)
        End Sub
    End Class

End Namespace
