' Edits the user-kinetics settings of a reaction object: its reactions, their phases and
' stoichiometric coefficients, and its integer and real parameter lists for reactions and for the
' block. Load picks the reaction object from ControlContext, with one object for the "KineticsEst"
' type and one per ID otherwise. It then runs init_reactions, which fills the combos and count
' boxes and builds the parameter grids. reac_update rebuilds the reaction list and reselects
' Reacno, and that selection event rebuilds the stoichiometry grid through the shared
' ReactionKinetics helper. Each grid edit is written straight back to ReactObj through
' Utils.GridEdit_CheckandSet, and count edits rebuild the grids that depend on them.
Imports System.ComponentModel
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Public Class Kinetics_User
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Form that owns the reactor-switch check box; it is only used when a multi-ID context ends up
	''' with no reactions.
	''' </summary>
	Public Parent_Renamed As Object
	''' <summary>
	''' Supplied by the caller before Load; it provides usr, nurid, componentlist, reacspec and
	''' TypeName.
	''' </summary>
	Public ControlContext As Object
	Dim comp As Object
	Dim ReactObj As Object
	''' <summary>
	''' 1-based number of the reaction shown in the stoichiometry grid and phase combo; it equals
	''' cbopreaction.SelectedIndex + 1.
	''' </summary>
	Dim Reacno As Short
	Dim gRow As Integer
	Dim gCol As Integer
    Dim gVar As String
    Dim gTim As Double
	''' <summary>
	''' Holds the number of IDs from Load until init_reactions has filled cboprid, and the selected
	''' 1-based ID after that.
	''' </summary>
	Dim prid As Short
	''' <summary>
	''' True when the context holds several user reaction objects indexed by ID (usr(prid, 1)), and
	''' false for the single-object "KineticsEst" case.
	''' </summary>
	Dim multiPRID As Boolean
	''' <summary>
	''' Reaction whose grid was last built; Load sets it to -1 so the first selection always builds
	''' the grid instead of updating it.
	''' </summary>
	Dim lastReacno As Short
	''' <summary>
	''' Shared helper configured in Load with the context, component set and number format;
	''' ReactionKinetics receives the same instance.
	''' </summary>
	Dim Utils As New VBUtils_class
    ''' <summary>
    ''' Wrappers whose Form is set to this form on Load and cleared, with Edit, on close.
    ''' </summary>
    Public StoicGrid As New ADUserGrid, RxnParamGrid As New ADUserGrid, BlockParamGrid As New ADUserGrid
    Dim _saveChange As Boolean = True
    ''' <summary>
    ''' Save flags, one per grid, handed to the grid key-down helper and the validators; each is
    ''' reset to True after every validated edit.
    ''' </summary>
    Dim _saveChangeforUltraGrid_1 As Boolean = True
    ''' <summary>
    ''' Data sources kept for the form's lifetime and reset on every rebuild, so the parameter grids
    ''' always rebind to the same objects.
    ''' </summary>
    Dim ultraDataSource_2 As New Infragistics.Win.UltraWinDataSource.UltraDataSource
    Dim _saveChangeforUltraGrid2 As Boolean = True
    Dim ultraDataSource_3 As New Infragistics.Win.UltraWinDataSource.UltraDataSource
    Dim _saveChangeforUltraGrid3 As Boolean = True

    ''' <summary>
    ''' Runs whenever reac_update sets SelectedIndex, when cboprid changes, and when the user picks
    ''' a reaction. It keeps the phase combo in step with the chosen reaction.
    ''' </summary>
    Private Sub cbopreaction_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbopreaction.SelectedIndexChanged
        Dim phase As String
        Dim myuds As New Infragistics.Win.UltraWinDataSource.UltraDataSource
        Reacno = cbopreaction.SelectedIndex + 1
        ' Choosing the same reaction again only refreshes the grid values. A different reaction
        ' rebuilds the grid from a new data source.
        If Reacno = lastReacno Then
            Call ReactionKinetics.Update_Grid(UltraGrid_1, ReactObj, Reacno)
        Else
            Call ReactionKinetics.Build_Grid(UltraGrid_1, myuds, ReactObj, Reacno, Frmpwrph)
        End If
        ' Maps the stored phase codes L, L1, L2 and V to the names listed in cbopreacph; any other
        ' code is shown as it is stored.
        Select Case ReactObj.rphase(Reacno).value
            Case "L"
                phase = "Liquid"
            Case "L1"
                phase = "Liquid1"
            Case "L2"
                phase = "Liquid2"
            Case "V"
                phase = "Vapor"
            Case Else
                phase = ReactObj.rphase(Reacno).value
        End Select
        Call Utils.SetCboText(cbopreacph, phase)
        ' Recorded after the grid work, so the next event can tell a repeat selection from a new
        ' one.
        lastReacno = Reacno
    End Sub


    ''' <summary>
    ''' Rebuilds the reaction combo as text equations taken from the coefficients, then reselects
    ''' Reacno. Callers must keep Reacno within 1..NR first, because the SelectedIndex set at the
    ''' end fails for an index past the list.
    ''' </summary>
    Private Sub reac_update()
        Dim numreac As Object
        Dim equation, reactants As Object
        Dim coef As Object, products As String
        Dim nreac As Short
        Dim comp As Object
		'   Reactor or Reactor configuration has changed
		'    Update the reac Kinetics ui to include additional or fewer reactions
		'    Initialize all reactant and product combos
        cbopreaction.Items.Clear()
        ' Int truncates toward negative infinity, so a count of 2.7 gives 2 reactions.
        numreac = Int(ReactObj.NR.value)
        ' When Err.Number is nonzero here, the reaction list is replaced by "<None>" and no
        ' reaction is selected.
        If Err.Number = 0 Then
            ' Update all the combo boxes for the number of reactions
            For nreac = 1 To numreac
                reactants = ""
                products = ""
                ' For each reaction, reset the list of components in the combo boxes
                If Not IsNothing(Utils.compset) Then
                    For Each comp In Utils.compset
                        ' Coefficients are floored before display. For example, -1.5 gives -2 and
                        ' is shown as a reactant " 2.A", while 1.5 gives 1 and is shown as a plain
                        ' product.
                        coef = Int(ReactObj.coef(comp, nreac).value)
                        ' Negative coefficients are reactants and positive ones are products;
                        ' components with a zero coefficient are left out.
                        If coef < 0 Then
                            If reactants <> "" Then
                                reactants = reactants + " + "
                            End If
                            ' Only coefficients whose magnitude exceeds 1 get a numeric prefix.
                            ' Str puts a leading space before positive numbers, so coefficient -2
                            ' on A and 1 on B gives " 2.A --> B".
                            If coef < -1 Then
                                reactants = reactants + Str(-coef) + "." + comp
                            Else
                                reactants = reactants + comp
                            End If
                        ElseIf coef > 0 Then
                            If products <> "" Then
                                products = products & " + "
                            End If
                            If coef > 1 Then
                                products = products & Str(coef) & "." + comp
                            Else
                                products = products + comp
                            End If
                        End If
                    Next
                End If
                ' A reaction with no nonzero coefficients is listed as "<Undefined>", so the combo
                ' still has one entry per reaction number.
                If reactants <> "" Or products <> "" Then
                    equation = reactants + " --> " + products
                Else
                    equation = "<Undefined>"
                End If
                ' The entry text starts with the reaction number from Str, for example " 1:
                ' 2.A --> B". Entry position n-1 holds reaction n.
                cbopreaction.Items.Add(Str(nreac) & ":    " + equation)
            Next nreac
        Else
            ' In a multi-ID context, the reaction specification is set to "No" and the parent's
            ' reactor switch is checked and its click handler run.
            If multiPRID Then
                ControlContext.reacspec.value = "No"
                Parent_Renamed.chkRcstrswt.value = 1
                Parent_Renamed.chkRcstrswt_Click()
            End If
            cbopreaction.Items.Add("<None>")
            Exit Sub
        End If
        ' Setting the index raises cbopreaction_SelectedIndexChanged, which builds or refreshes
        ' the stoichiometry grid for Reacno.
        cbopreaction.SelectedIndex = Reacno - 1
    End Sub
    ' Reaction Stoichiometry Grid
    Private Sub UltraGrid_1_InitializeLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles UltraGrid_1.InitializeLayout
        ' The shared layout helper applies the common settings; the per-column setup happens in
        ' ReactionKinetics.Build_Grid.
        VBUtils_class.Set_Grid_Layout(e.Layout)
    End Sub
    ''' <summary>
    ''' Validates the cell that was just edited against the model, then resets the save flag for the
    ''' next edit.
    ''' </summary>
    Private Sub UltraGrid_1_AfterExitEditMode(ByVal sender As Object, ByVal e As EventArgs) Handles UltraGrid_1.AfterExitEditMode
        If UltraGrid_1.ActiveCell IsNot Nothing Then
            If UltraGrid_1.ActiveCell.Value IsNot Nothing Then
                Table1_ValidateEdit(UltraGrid_1.ActiveCell, UltraGrid_1.ActiveCell.Column.Index, UltraGrid_1.ActiveCell.Row.Index, _saveChangeforUltraGrid_1)
                _saveChangeforUltraGrid_1 = True
            End If
        End If
    End Sub
    Private Sub UltraGrid_1_DoubleClickCell(ByVal sender As Object, ByVal e As DoubleClickCellEventArgs) Handles UltraGrid_1.DoubleClickCell
        ' Column 0 holds component names and is never put into edit mode.
        If e.Cell.Column.Index > 0 Then
            Call VBUtils_class.EnterGridEditMode(UltraGrid_1)
        End If
    End Sub
    Private Sub UltraGrid_1_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles UltraGrid_1.KeyDown
        Dim ugc As UltraGridCell = UltraGrid_1.ActiveCell
        ' Key handling is passed to the shared helper only for value columns.
        If ugc IsNot Nothing AndAlso ugc.Column.Index > 0 Then
            VBUtils_class.UltraGrid_KeyDown(ugc, UltraGrid_1, e, _saveChangeforUltraGrid_1)
        End If
    End Sub

    ''' <summary>
    ''' Writes an edited stoichiometric coefficient into ReactObj.coef for the component named in
    ''' column 0 of the row. Only column 1 maps to model data.
    ''' </summary>
    Public Sub Table1_ValidateEdit(ByRef gridEdit As Infragistics.Win.UltraWinGrid.UltraGridCell, ByVal column As Integer, Row As Integer, ByVal saveChanges As Boolean)
        Dim gvar As Object
        Dim comp As String
        ' A row with no component name in column 0 is ignored.
        If UltraGrid_1.Rows(Row).Cells(0).Value IsNot Nothing Then
            comp = UltraGrid_1.Rows(Row).Cells(0).Value.ToString
            Select Case column
                Case 1
                    gvar = ReactObj.coef(comp, Reacno)
                    Call Utils.GridEdit_CheckandSet(gridEdit, gvar, gvar.Units, Utils.numform, saveChanges)
                    ' The equation text depends on the coefficients, so the reaction list is
                    ' rebuilt and Reacno reselected after each write.
                    Call reac_update()
                Case Else
                    saveChanges = True
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Filters keystrokes in the reaction-count box against NR, and applies the count when Enter is
    ''' pressed.
    ''' </summary>
    Private Sub txtpreacno_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtpreacno.KeyPress
        Call Utils.Intbox_key(txtpreacno, ReactObj.Resolve("NR"), e)
        If Not Utils.Editing Then
            ' Keeps Reacno within the current count, so reac_update can select an existing entry.
            If Reacno > ReactObj.Resolve("NR").value Then
                Reacno = ReactObj.Resolve("NR").value
            End If
            If Not e.Handled Then
                If AscW(e.KeyChar) = Keys.Enter Then
                    Call reac_update()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs on every ValueChanged, not only when focus leaves the box. It stores the new count into
    ''' NR and moves the selection to the reaction that number names.
    ''' </summary>
    Private Sub txtpreacno_Leave(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles txtpreacno.ValueChanged
        Call Utils.NumericUpDown_CheckandSet(txtpreacno, ReactObj.Resolve("NR"))
        ' Selecting the reaction equal to the count shows the newest reaction. For example,
        ' raising NR from 3 to 5 leaves reaction 5 selected.
        Reacno = Convert.ToInt16(txtpreacno.Value)
        If Reacno > ReactObj.NR.value Then
            Reacno = ReactObj.NR.value
        End If
        ' Pending UI messages are processed before and after the rebuild, so the updated control
        ' value and the rebuilt combo are handled in sequence.
        System.Windows.Forms.Application.DoEvents()
        Call reac_update()
        System.Windows.Forms.Application.DoEvents()
    End Sub
    ''' <summary>
    ''' The reaction ID is copied on every keystroke, so the model always holds the current text.
    ''' </summary>
    Private Sub txtAPRID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAPRID.TextChanged
        ReactObj.RXID.value = txtAPRID.Text
    End Sub
    ''' <summary>
    ''' Stores the phase picked for the current reaction, mapping the display names back to the
    ''' codes used by cbopreaction_SelectedIndexChanged.
    ''' </summary>
    Private Sub cbopreacph_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbopreacph.SelectedIndexChanged

        Select Case cbopreacph.Text
            Case "Liquid"
                ReactObj.rphase(Reacno).value = "L"
            Case "Liquid1"
                ReactObj.rphase(Reacno).value = "L1"
            Case "Liquid2"
                ReactObj.rphase(Reacno).value = "L2"
            Case "Vapor"
                ReactObj.rphase(Reacno).value = "V"
            ' Phases without a display name are stored exactly as listed in the combo.
            Case Else
                ReactObj.rphase(Reacno).value = cbopreacph.Text
        End Select
    End Sub
    ''' <summary>
    ''' Switches the form to the reaction object of the chosen ID; in the single-object case this
    ''' does nothing.
    ''' </summary>
    Private Sub cboprid_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboprid.SelectedIndexChanged
        If multiPRID Then
            prid = cboprid.SelectedIndex + 1
            ' The combo position plus one is the ID, so position 0 selects usr(1, 1).
            ReactObj = ControlContext.usr(prid, 1)
            txtpreacno.Value = ReactObj.NR.value
            ' The grid is rebuilt for the new object before reac_update relists its reactions.
            ' Because Reacno is not reset, Reacno must still be within the new object's reaction
            ' count.
            Call cbopreaction_SelectedIndexChanged(cbopreaction, New System.EventArgs())
            Call reac_update()
        End If
    End Sub
    ''' <summary>
    ''' Sets up every control from ReactObj, starting from reaction 1. It runs once from Load,
    ''' through Update_values.
    ''' </summary>
    Private Sub init_reactions()
        Dim n As Short
        Dim phase As String, ph As Object
        'This does initialization
        ' Initialize reaction number to 1
        Reacno = 1
        Call reac_update()
        cbopreacph.Items.Clear()
        ' The phase choices come from the valid values of reaction 1 and are reused for every
        ' reaction.
        For Each ph In ReactObj.rphase(Reacno).ValidValues
            Select Case ph
                Case "L"
                    cbopreacph.Items.Add("Liquid")
                Case "L1"
                    cbopreacph.Items.Add("Liquid1")
                Case "L2"
                    cbopreacph.Items.Add("Liquid2")
                Case "V"
                    cbopreacph.Items.Add("Vapor")
                Case Else
                    cbopreacph.Items.Add(ph)
            End Select
        Next ph
        ' Same code-to-name mapping as in cbopreaction_SelectedIndexChanged, used here to show
        ' reaction 1's phase.
        ph = ReactObj.rphase(Reacno).value
        Select Case ph
            Case "L"
                phase = "Liquid"
            Case "L1"
                phase = "Liquid1"
            Case "L2"
                phase = "Liquid2"
            Case "V"
                phase = "Vapor"
            Case Else
                phase = ReactObj.rphase(Reacno).value
        End Select
        Call Utils.SetCboText(cbopreacph, phase)
        ' In a multi-ID context the ID combo lists 1..prid, and prid still holds the ID count from
        ' Load.
        If multiPRID Then
            cboprid.Visible = True
            lblprid.Visible = True
            cboprid.Items.Clear()
            For n = 1 To prid
                cboprid.Items.Add(CStr(n))
            Next
            ' This selection raises cboprid_SelectedIndexChanged, which sets prid to 1 and rebinds
            ' ReactObj to usr(1, 1) in place of the last ID chosen in Load.
            cboprid.SelectedIndex = 0
        Else
            cboprid.Visible = False
            lblprid.Visible = False
            Call Utils.SetCboText(cboprid, "N/A")
        End If
        ' Setting the value can raise ValueChanged, which writes NR back and runs reac_update
        ' again.
        txtpreacno.Value = ReactObj.NR.value
        txtAPRID.Text = CStr(ReactObj.RXID.value)
        ' Display the parameter counts and work array sizes
        txtRPNInt.Text = CStr(ReactObj.NInt.value)
        txtRPNP.Text = CStr(ReactObj.NRel.value)
        txtRPNIW.Text = CStr(ReactObj.INTWRK.value)
        txtRPNRW.Text = CStr(ReactObj.RELWRK.value)
        txtBNInt.Text = CStr(ReactObj.NBInt.value)
        txtBNP.Text = CStr(ReactObj.NBRel.value)
        txtBNIW.Text = CStr(ReactObj.INTWORK.value)
        txtBNRW.Text = CStr(ReactObj.RELWORK.value)
        txtBNUV.Text = CStr(ReactObj.USERV.value)

        ' The row counts of both parameter grids come from the counts shown above, so the grids
        ' are built last.
        BuildParamGrids()

    End Sub
    ''' <summary>
    ''' Wires the shared helpers to this context, chooses single or multi-ID mode, and fills the
    ''' form. ControlContext must be set before the form loads.
    ''' </summary>
    Private Sub Kinetics_User_Loaded(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        StoicGrid.Form = Me
        RxnParamGrid.Form = Me
        BlockParamGrid.Form = Me


        ' Utils and ReactionKinetics are shared with other code, so their context is set here and
        ' cleared in FormClosed.
        Utils.ControlContext = ControlContext
        Utils.IsTabbed = False
        Utils.Editing = False
        Utils.numform = "#0.0######"
        ReactionKinetics.ControlContext = ControlContext
        ReactionKinetics.Utils = Utils
        ' -1 matches no reaction number, so the first selection builds the grid.
        lastReacno = -1
        ' "KineticsEst" contexts hold a single reaction object; any other type holds one per ID,
        ' indexed (id, 1).
        If ControlContext.TypeName = "KineticsEst" Then
            multiPRID = False
            prid = 1
            ReactObj = ControlContext.usr(1)
        Else
            multiPRID = True
            ' Starts on the last ID; init_reactions then selects ID 1 through cboprid.
            prid = Int(ControlContext.nurid.value)
            ReactObj = ControlContext.usr(prid, 1)
        End If
        ' The component set drives both the equation text in reac_update and the names in the
        ' stoichiometry grid.
        Utils.compset = ControlContext.componentlist.components
        Call Update_values()
    End Sub
    Private Sub Update_values()
        Call init_reactions()
    End Sub
	Public ReadOnly Property ATVBPrintStyle() As Object
		Get
            Return Nothing
        End Get
		End Property
	''' <summary>
	''' Clears the references set in Load, so the shared ReactionKinetics and Utils no longer point
	''' at this form's context after it closes.
	''' </summary>
	Private Sub Kinetics_User_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Utils.MyTab = Nothing
        Utils.compset = Nothing
        Utils.ControlContext = Nothing
        ReactionKinetics.ControlContext = Nothing
        ReactionKinetics.Utils = Nothing
        StoicGrid.Edit = Nothing
        StoicGrid.Form = Nothing
        RxnParamGrid.Edit = Nothing
        RxnParamGrid.Form = Nothing
        BlockParamGrid.Edit = Nothing
        BlockParamGrid.Form = Nothing
    End Sub
	Private Sub updnReacno_Change()
				Reacno = CShort(CDbl(txtpreacno.Text))
				ReactObj.NR.value = Reacno
				System.Windows.Forms.Application.DoEvents()
				Call reac_update()
				System.Windows.Forms.Application.DoEvents()
            End Sub
	''' <summary>
	''' Opens a different help file and topic for "KineticsEst" contexts than for all other types.
	''' </summary>
	Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
		If ControlContext.TypeName = "KineticsEst" Then
			Call Utils.CallHelp(UserHelpFile, "User", 101055, "")
		Else
			Call Utils.CallHelp(RefHelpFile, "Ref", 102078, "")
		End If
	End Sub
	
	''' <summary>
	''' The integer and real counts, for both reactions and the block, set the grid row counts, so
	''' their handlers rebuild both grids; the work-array size boxes below only store their value.
	''' </summary>
	Private Sub txtRPNInt_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRPNInt.KeyPress
		Call Utils.Intbox_key(txtRPNInt, ReactObj.Resolve("NInt"), e)
		Call BuildParamGrids()
	End Sub
	Private Sub txtRPNInt_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRPNInt.Leave
		Call Utils.Intbox_CheckandSet(txtRPNInt, ReactObj.Resolve("NInt"))
		Call BuildParamGrids()
	End Sub
	Private Sub txtRPNP_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRPNP.KeyPress
		Call Utils.Intbox_key(txtRPNP, ReactObj.Resolve("NRel"), e)
		Call BuildParamGrids()
	End Sub
    Private Sub txtRPNP_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRPNP.Leave
        Call Utils.Intbox_CheckandSet(txtRPNP, ReactObj.Resolve("NRel"))
		Call BuildParamGrids()
	End Sub
	''' <summary>
	''' Work-array sizes and the user-value count are written to the model without rebuilding any
	''' grid.
	''' </summary>
	Private Sub txtRPNIW_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRPNIW.KeyPress
		Call Utils.Intbox_key(txtRPNIW, ReactObj.Resolve("INTWRK"), e)
		
	End Sub
	Private Sub txtRPNIW_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRPNIW.Leave
        Call Utils.Intbox_CheckandSet(txtRPNIW, ReactObj.Resolve("INTWRK"))
		
	End Sub
	Private Sub txtRPNRW_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRPNRW.KeyPress
		Call Utils.Intbox_key(txtRPNRW, ReactObj.Resolve("RELWRK"), e)
		
	End Sub
	Private Sub txtRPNRW_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRPNRW.Leave
        Call Utils.Intbox_CheckandSet(txtRPNRW, ReactObj.Resolve("RELWRK"))
		
	End Sub
	Private Sub txtBNInt_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBNInt.KeyPress
		Call Utils.Intbox_key(txtBNInt, ReactObj.Resolve("NBInt"), e)
		Call BuildParamGrids()
	End Sub
	Private Sub txtBNInt_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBNInt.Leave
		Call Utils.Intbox_CheckandSet(txtBNInt, ReactObj.Resolve("NBInt"))
		Call BuildParamGrids()
	End Sub
	Private Sub txtBNP_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBNP.KeyPress
		Call Utils.Intbox_key(txtBNP, ReactObj.Resolve("NBRel"), e)
		Call BuildParamGrids()
	End Sub
    Private Sub txtBNP_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBNP.Leave
        Call Utils.Intbox_CheckandSet(txtBNP, ReactObj.Resolve("NBRel"))
		Call BuildParamGrids()
	End Sub
	Private Sub txtBNIW_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBNIW.KeyPress
        Call Utils.Intbox_key(txtBNIW, ReactObj.Resolve("INTWORK"), e)
		
	End Sub
	Private Sub txtBNIW_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBNIW.Leave
        Call Utils.Intbox_CheckandSet(txtBNIW, ReactObj.Resolve("INTWORK"))
		
	End Sub
	Private Sub txtBNRW_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBNRW.KeyPress
        Call Utils.Intbox_key(txtBNRW, ReactObj.Resolve("RELWORK"), e)
		
	End Sub
	Private Sub txtBNRW_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBNRW.Leave
        Call Utils.Intbox_CheckandSet(txtBNRW, ReactObj.Resolve("RELWORK"))
		
	End Sub
	Private Sub txtBNUV_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBNUV.KeyPress
        Call Utils.Intbox_key(txtBNUV, ReactObj.Resolve("USERV"), e)
		
	End Sub
	Private Sub txtBNUV_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBNUV.Leave
        Call Utils.Intbox_CheckandSet(txtBNUV, ReactObj.Resolve("USERV"))
		
	End Sub

    ''' <summary>
    ''' Rebuilds the reaction parameter grid and then the block parameter grid from the current
    ''' counts.
    ''' </summary>
    Public Sub BuildParamGrids()
        inintGrid_2()
        inintGrid_3()
    End Sub

    Private Sub UltraGrid_2_InitializeLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles UltraGrid_2.InitializeLayout
        VBUtils_class.Set_Grid_Layout(e.Layout)
    End Sub
    Private Sub UltraGrid_2_DoubleClickCell(ByVal sender As Object, ByVal e As DoubleClickCellEventArgs) Handles UltraGrid_2.DoubleClickCell
        If e.Cell.Column.Index > 0 Then Call VBUtils_class.EnterGridEditMode(UltraGrid_2)
    End Sub
    Private Sub UltraGrid_3_DoubleClickCell(ByVal sender As Object, ByVal e As DoubleClickCellEventArgs) Handles UltraGrid_3.DoubleClickCell
        If e.Cell.Column.Index > 0 Then Call VBUtils_class.EnterGridEditMode(UltraGrid_3)
    End Sub

    ' real and integer parameteres grid
    Public Sub inintGrid_2()
		' Grid 2 has one row per parameter number up to the larger of NInt and NRel. For example,
		' NInt = 3 and NRel = 5 give 5 rows, with the integer cells of rows 4 and 5 left empty.
		Dim NRel, NInt, nrow As Short
		
		NRel = ReactObj.NRel.value
		NInt = ReactObj.NInt.value
		If NRel > NInt Then
			nrow = NRel
		Else
			nrow = NInt
		End If 
		
		' The data source is reset and its columns are re-added on each call, so changing a count
		' never leaves stale rows or columns.
		With ultraDataSource_2
			.Reset()
			.Band.Columns.Add("Parameter",GetType(String))
			.Band.Columns.Add("Integer", GetType(String))
            .Band.Columns.Add("Real", GetType(String))
            .Rows.SetCount(nrow)
		End With
		With UltraGrid_2
			' Clearing DataSource before assigning the same source again makes the grid rebind to
			' the new row count.
			.DataSource = Nothing
			.DataSource = ultraDataSource_2
            ' When both counts are zero there are no rows, and column setup and filling are
            ' skipped.
            If UltraGrid_2.DisplayLayout.Bands(0).Columns.Count <> 0 AndAlso _
                   .Rows.Count <> 0 AndAlso .Rows(0).Cells.Count <> 0 Then
                With .DisplayLayout.Bands(0)
                    .Columns(0).Header.Caption = "Parameter"
                    .Columns(0).Header.Appearance.BackColor = System.Drawing.SystemColors.Control
                    .Columns(0).Header.Appearance.TextHAlign = HAlign.Center
                    .Columns(0).Width = 65
                    .Columns(1).Header.Caption = "Integer"
                    .Columns(1).Width = 50
                    .Columns(1).Header.Appearance.BackColor = System.Drawing.SystemColors.Control
                    .Columns(1).Header.Appearance.TextHAlign = HAlign.Center
                    .Columns(2).Header.Caption = "Real"
                    .Columns(2).Header.Appearance.BackColor = System.Drawing.SystemColors.Control
                    .Columns(2).Header.Appearance.TextHAlign = HAlign.Center
                    .Columns(2).Width = 40
                    .Columns(0).CellActivation = Activation.NoEdit
                    .Columns(0).CellAppearance.BackColor = System.Drawing.SystemColors.Control
                    .Columns(0).CellAppearance.ForeColorDisabled = System.Drawing.Color.Black
                    .Columns(0).CellAppearance.TextHAlign = HAlign.Center
                End With
                ' Column 0 holds the 1-based parameter number; the validator uses it as the index
                ' into drint and drreal.
                For i As Integer = 1 To nrow
                    .Rows(i - 1).Cells(0).Value = i
                Next
                For i As Integer = 1 To nrow
                    ' Integer values are formatted with no decimals, and real values with the
                    ' shared numform.
                    If i <= NInt Then
                        .Rows(i - 1).Cells(1).Style = ColumnStyle.Default
                        .Rows(i - 1).Cells(1).Value = VBUtils_class.FormatAsString(ReactObj.drint(i).value, "########") ' "########" : no decimal allowed
                    End If
                    If i <= NRel Then
                        .Rows(i - 1).Cells(2).Style = ColumnStyle.Default
                        .Rows(i - 1).Cells(2).Value = VBUtils_class.FormatAsString(ReactObj.drreal(i).value, Utils.numform)
                    End If
                Next
            End If
		End With
	End Sub
    ''' <summary>
    ''' Only the Integer and Real columns are passed to the shared key handler; the Parameter column
    ''' is read-only.
    ''' </summary>
    Private Sub UltraGrid_2_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles UltraGrid_2.KeyDown
        Dim ugc As UltraGridCell = UltraGrid_2.ActiveCell
        If ugc IsNot Nothing AndAlso ugc.Column.Index > 0 Then
            VBUtils_class.UltraGrid_KeyDown(ugc, UltraGrid_2, e, _saveChangeforUltraGrid2)
        End If
	End Sub
    ''' <summary>
    ''' Validates the edited parameter cell, then resets the save flag for the next edit.
    ''' </summary>
    Public Sub UltraGrid_2AfterExitEditMode(ByVal sender As Object, ByVal e As EventArgs) Handles UltraGrid_2.AfterExitEditMode
        If UltraGrid_2.ActiveCell IsNot Nothing Then
            If UltraGrid_2.ActiveCell.Value IsNot Nothing Then
                Table2_ValidateEdit(UltraGrid_2.ActiveCell, UltraGrid_2.ActiveCell.Column.Index, UltraGrid_2.ActiveCell.Row.Index, _saveChangeforUltraGrid2)
                _saveChangeforUltraGrid2 = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes an edited parameter to drint (column 1) or drreal (column 2), indexed by the
    ''' parameter number in column 0.
    ''' </summary>
    Public Sub Table2_ValidateEdit(ByRef gridEdit As Infragistics.Win.UltraWinGrid.UltraGridCell, ByVal column As Integer, Row As Integer, ByVal saveChanges As Boolean)
		Dim gvar As Object
		Select Case column
			Case 1
                ' Row is 0-based, so Row < NInt means parameter Row+1 exists. With NInt = 3, rows
                ' 0 to 2 are written.
                If Row < ReactObj.NInt.value Then
                    gvar = ReactObj.drint(UltraGrid_2.Rows(Row).Cells(0).Value)
                    Call Utils.GridEdit_CheckandSet(gridEdit, gvar, gvar.Units, Utils.numform, saveChanges)
                Else
                    saveChanges = True
                    ' An entry typed into an integer cell past NInt is blanked and not stored.
                    UltraGrid_2.Rows(Row).Cells(1).Value = ""
                End If
            Case 2
                If Row < ReactObj.NRel.value Then
                    gvar = ReactObj.drreal(UltraGrid_2.Rows(Row).Cells(0).Value)
                    Call Utils.GridEdit_CheckandSet(gridEdit, gvar, gvar.Units, Utils.numform, saveChanges)
                Else
                    saveChanges = True
                End If
            Case Else
                saveChanges = True
        End Select
    End Sub
    ''' <summary>
    ''' Unlike the Table validators, this treats Row as a 1-based parameter number. It cancels edits
    ''' past the integer or real count, and any edit outside columns 1 and 2.
    ''' </summary>
    Public Sub vsfRxn_ValidateEdit(ByVal Row As Integer, ByVal Col As Integer, ByRef Cancel As Boolean)
		Select Case Col
			Case 1
				If Not Row <= ReactObj.NInt.value Then
					Cancel = True
				End If
			Case 2
				If Not Row <= ReactObj.NRel.value Then
					Cancel = True
				End If
			Case Else
				Cancel = True
        End Select
    End Sub
    Private Sub UltraGrid_3_InitializeLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles UltraGrid_3.InitializeLayout
        VBUtils_class.Set_Grid_Layout(e.Layout)
    End Sub
    ' Block parameter grid
    Public Sub inintGrid_3()
		' Same layout as inintGrid_2, but the rows come from the block counts NBInt and NBRel, and
		' the values from dblkint and dblkreal.
		Dim NBrel, NBInt, nrow As Short
		
		NBrel = ReactObj.NBRel.value
		NBInt = ReactObj.NBInt.value
		If NBrel > NBInt Then
			nrow = NBrel
		Else
			nrow = NBInt
		End If 
		
		' Reset on each rebuild for the same reason as ultraDataSource_2.
		With ultraDataSource_3
			.Reset()
			.Band.Columns.Add("Parameter", GetType(String))
			.Band.Columns.Add("Integer", GetType(String))
            .Band.Columns.Add("Real", GetType(String))
            .Rows.SetCount(nrow)
		End With
		With UltraGrid_3
			.DataSource = Nothing
            .DataSource = ultraDataSource_3
            ' The rebind and the zero-row guard work as in inintGrid_2.
            If UltraGrid_3.DisplayLayout.Bands(0).Columns.Count <> 0 AndAlso _
                 .Rows.Count <> 0 AndAlso .Rows(0).Cells.Count <> 0 Then
                With .DisplayLayout.Bands(0)
                    .Columns(0).Header.Caption = "Parameter"
                    .Columns(0).Header.Appearance.BackColor = System.Drawing.SystemColors.Control
                    .Columns(0).Header.Appearance.TextHAlign = HAlign.Center
                    .Columns(0).Width = 65
                    .Columns(1).Header.Caption = "Integer"
                    .Columns(1).Width = 45
                    .Columns(1).Header.Appearance.BackColor = System.Drawing.SystemColors.Control
                    .Columns(1).Header.Appearance.TextHAlign = HAlign.Center
                    .Columns(2).Header.Caption = "Real"
                    .Columns(2).Header.Appearance.BackColor = System.Drawing.SystemColors.Control
                    .Columns(2).Header.Appearance.TextHAlign = HAlign.Center
                    .Columns(2).Width = 40
                    .Columns(0).CellActivation = Activation.NoEdit
                    .Columns(0).CellAppearance.BackColor = System.Drawing.SystemColors.Control
                    .Columns(0).CellAppearance.ForeColorDisabled = System.Drawing.Color.Black
                    .Columns(0).CellAppearance.TextHAlign = HAlign.Center
                End With
                For i As Integer = 1 To nrow
                    .Rows(i - 1).Cells(0).Value = i
                Next
                For i As Integer = 1 To nrow
                    ' Only rows within each block count are filled, so the shorter list leaves
                    ' blank cells.
                    If i <= NBInt Then
                        .Rows(i - 1).Cells(1).Style = ColumnStyle.Default
                        .Rows(i - 1).Cells(1).Value = VBUtils_class.FormatAsString(ReactObj.dblkint(i).value, "########") ' "########" : no decimal allowed
                    End If
                    If i <= NBrel Then
                        .Rows(i - 1).Cells(2).Style = ColumnStyle.Default
                        .Rows(i - 1).Cells(2).Value = VBUtils_class.FormatAsString(ReactObj.dblkreal(i).value, Utils.numform)
                    End If
                Next
            End If
		End With
    End Sub
    ''' <summary>
    ''' Validates the edited block parameter cell, then resets the save flag.
    ''' </summary>
    Public Sub UltraGrid_3AfterExitEditMode(ByVal sender As Object, ByVal e As EventArgs) Handles UltraGrid_3.AfterExitEditMode
        If UltraGrid_3.ActiveCell IsNot Nothing Then
            If UltraGrid_3.ActiveCell.Value IsNot Nothing Then
                Table3_ValidateEdit(UltraGrid_3.ActiveCell, UltraGrid_3.ActiveCell.Column.Index, UltraGrid_3.ActiveCell.Row.Index, _saveChangeforUltraGrid3)
                _saveChangeforUltraGrid3 = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes block parameters to dblkint or dblkreal, using the parameter number in column 0 as
    ''' the index.
    ''' </summary>
    Public Sub Table3_ValidateEdit(ByRef gridEdit As Infragistics.Win.UltraWinGrid.UltraGridCell, ByVal column As Integer, Row As Integer, ByVal saveChanges As Boolean)
        Dim gvar As Object
		Select Case column
			Case 1
                ' Row is 0-based, so Row < NBInt covers parameters 1..NBInt. Integer entries past
                ' that count are blanked.
                If Row < ReactObj.NBInt.value Then
                    gvar = ReactObj.dblkint(UltraGrid_3.Rows(Row).Cells(0).Value)
                    Call Utils.GridEdit_CheckandSet(gridEdit, gvar, gvar.Units, Utils.numform, saveChanges)
                Else
                    saveChanges = True
                    UltraGrid_3.Rows(Row).Cells(1).Value = ""
                End If
            Case 2
                If Row < ReactObj.NBRel.value Then
                    gvar = ReactObj.dblkreal(UltraGrid_3.Rows(Row).Cells(0).Value)
                    Call Utils.GridEdit_CheckandSet(gridEdit, gvar, gvar.Units, Utils.numform, saveChanges)
                Else
                    saveChanges = True
                End If
			Case Else
                saveChanges = True
		End Select
    End Sub
    ''' <summary>
    ''' Key handling for grid 3 follows the same rule as the other two grids: the Parameter column
    ''' is skipped.
    ''' </summary>
    Private Sub UltraGrid_3_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles UltraGrid_3.KeyDown
        Dim ugc As UltraGridCell = UltraGrid_3.ActiveCell
        If ugc IsNot Nothing AndAlso ugc.Column.Index > 0 Then
            VBUtils_class.UltraGrid_KeyDown(ugc, UltraGrid_3, e, _saveChangeforUltraGrid3)
        End If
	End Sub
End Class
