Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinDataSource
Imports Infragistics.Win

Friend Module ReactionKinetics
    Public ControlContext As Object
    Public Utils As Object
    Public Const RefHelpFile As String = "ADRef"
    Public Const UserHelpFile As String = "ADUser"
    Public Const extraWidth As Short = 50
    Public Const extraHeight As Short = 50
    Public Const colwidth As Short = 1200

#Region "Reaction coefficient grid module"


    ' Builds a reaction coefficients grid for a reaction object.
    Public Sub Build_Grid(ByRef grid As UltraGrid, ByRef dataSource As UltraDataSource,
     ByRef ReactObj As Object, ByRef Reacno As Short, ByRef Frame As Object)
        Dim comp As Object
        Dim col As Short
        Dim numColumns As Integer
        Try
            ' With no components the grid is hidden and left unbuilt. Update_Grid checks Visible,
            ' so it also skips this grid until a build succeeds.
            If CInt(Utils.compset.count) <= 0 Then
                grid.Visible = False
                Exit Sub
            End If

            ' Reset clears the previous columns and rows. Without it, rebuilding for another
            ' reaction type would add a second set of columns to the band.
            dataSource.Reset()
            '
            ' set tab header to reaction type and add columns to grid based on reaction type
            'NOTE:if reaction type is Lhhw or UserReaction there is only 1 column of coefficients--no exponents
            grid.DataSource = Nothing 'temporarily disassociate grid from its data binding to prevent automatic updating of grid when dataSource.Rows.SetCount
            ' There is one row per component. Row i-1 holds compset(i), because compset is indexed
            ' from 1 here.
            dataSource.Rows.SetCount(Utils.compset.count) ' set # of rows in grid to be the number of components
            ' The number of columns records the reaction type. Update_Grid later reads the column
            ' count to decide whether exponents exist, so these two layouts must stay at 2 and 3
            ' columns.
            If (ReactObj.TypeName = "LHHW") Or (ReactObj.TypeName = "UserReaction") Then ' UserReaction reactions should be laid out the same as LHHW reactions
                dataSource.Band.Columns.Add("Component", GetType(String)) ' the first column is axis label storing the Component name
                dataSource.Band.Columns.Add("Coefficient", GetType(String)) ' the second column is a single coefficient for a LHHW or UserReaction type
                numColumns = 2
            Else
                dataSource.Band.Columns.Add("Component", GetType(String)) ' the first column is axis label storing the Component name
                dataSource.Band.Columns.Add("Coefficient", GetType(String)) ' the second column is the coefficients for all other reaction types
                dataSource.Band.Columns.Add("Exponent", GetType(String)) ' the third column is the exponents for all other reaction types
                numColumns = 3
            End If

            ' The grid is rebound only after all columns are added, so Bands(0) below already has
            ' every column to style.
            grid.DataSource = dataSource
            '
            '  set column labels in band(one band in this grid)
            With grid.DisplayLayout.Bands(0)
                .Columns(0).Header.Caption = "Component"
                .Columns(0).Header.Appearance.BackColor = SystemColors.Control
                '
                ' Component column not editable (background is grey)
                ' and data field is centered in cells
                With .Columns(0)
                    .CellActivation = Activation.NoEdit
                    .CellAppearance.TextHAlign = HAlign.Center
                    .CellAppearance.BackColorDisabled = SystemColors.Control
                    .CellAppearance.ForeColorDisabled = Color.Black
                    .CellAppearance.BackColor = SystemColors.Control
                End With
                '
                '   One reaction coefficient per cell. All coefficients editable (cell backcolor = window color),
                '   header centered
                .Columns(1).Header.Caption = "Coefficient"
                .Columns(1).Header.Appearance.BackColor = SystemColors.Control
                .Columns(1).CellAppearance.BackColor = SystemColors.Window
                .Columns(1).CellActivation = Activation.AllowEdit
                .Columns(1).Header.Appearance.TextHAlign = HAlign.Center

                '
                ' numColumns=3: reaction exponents used only for non-LHHW reactions.
                ' Activate exponent column-- editable by user
                If numColumns = 3 Then
                    .Columns(2).Header.Caption = "Exponent"
                    .Columns(2).Header.Appearance.BackColor = SystemColors.Control
                    .Columns(2).CellAppearance.BackColor = SystemColors.Window
                    .Columns(2).CellActivation = Activation.AllowEdit
                    .Columns(2).Header.Appearance.TextHAlign = HAlign.Center
                End If

                ' compset is read from index 1 while grid rows start at 0. The loop runs in the
                ' same order that Update_Grid later relies on.
                For col = 1 To Utils.compset.count
                    With grid.Rows(col - 1)
                        comp = Utils.compset(col)
                        '
                        ' set component (axis data) for each row.
                        .Cells.Item("Component").Value = comp

                        If numColumns = 2 Then 'reaction has coefficients only
                            ' The columns are typed String, so each value is stored as text
                            ' formatted with Utils.numform, not as a number.
                            Dim dCoef As Double = ReactObj.coef(comp, Reacno).value
                            .Cells.Item("Coefficient").Value = VBUtils_class.FormatAsString(dCoef, Utils.numform)
                        ElseIf numColumns = 3 Then 'reaction has both coefficients and exponents
                            'set the coefficients
                            Dim dCoef As Double = ReactObj.coef(comp, Reacno).value
                            .Cells.Item("Coefficient").Value = VBUtils_class.FormatAsString(dCoef, Utils.numform)
                            'set the exponents
                            Dim dEx As Double = ReactObj.exponent(comp, Reacno).value
                            .Cells.Item("Exponent").Value = VBUtils_class.FormatAsString(dEx, Utils.numform)
                        End If
                    End With
                Next col
            End With
            ' The grid is made visible only after every row is filled. If an exception occurs,
            ' Visible keeps its earlier value.
            grid.Visible = True
        Catch objException As Exception
            ' Errors are shown to the user and not rethrown, so some rows may be left filled while
            ' others are not.
            VBUtils_class.ADMsgBox("Error occured during grid build" + objException.Message.ToString, MsgBoxStyle.Critical, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' This only rewrites the coefficient and exponent values. It assumes the grid came from
    ''' Build_Grid with the same components in the same order, and it never touches the Component
    ''' column.
    ''' </summary>
    Public Sub Update_Grid(ByRef grid As UltraGrid, ByRef ReactObj As Object, ByRef Reacno As Short)
        Dim comp As Object
        Dim iy As Integer
        Try
            If grid.Visible Then
                With grid
                    '
                    ' set values of coefficients and exponents
                    iy = 1
                    ' Rows are matched to components by position only. A change in compset order
                    ' or count since the build would put values on the wrong rows.
                    For Each comp In Utils.compset
                        Dim dCoef As Double = ReactObj.coef(comp, Reacno).value
                        .Rows(iy - 1).Cells.Item("Coefficient").Value = VBUtils_class.FormatAsString(dCoef, Utils.numform)
                        '
                        ' numColumns=3: reaction exponents only used for non-LHHW reactions.
                        If .DisplayLayout.Bands(0).Columns.Count = 3 Then
                            Dim dEx As Double = ReactObj.exponent(comp, Reacno).value
                            .Rows(iy - 1).Cells.Item("Exponent").Value = VBUtils_class.FormatAsString(dEx, Utils.numform)
                        End If
                        iy = iy + 1
                    Next comp
                    .Show()
                End With
            End If

        Catch objException As Exception
            VBUtils_class.ADMsgBox("Error occured during grid update" + objException.Message.ToString, MsgBoxStyle.Critical, Nothing)
        End Try
    End Sub

#End Region


End Module
