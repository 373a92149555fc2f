' Drives the reaction part of the LHHW kinetics form by reading and writing per-reaction values in
' ReactObj through the Utils text box, numeric up-down and grid helpers. Reacno selects which
' reaction those values belong to, and AdTerm selects the adsorption term. Changes to the reaction
' count or to grid coefficients rebuild the reaction list with reac_update. Changes to the term
' count rebuild the term list with cboAdTerm_update, which calls Update_values unless updating is
' set.
Option Strict Off
Option Explicit On
Partial Public Class Kinetics_LHHW
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Builds one list entry per reaction from 1 to NR by walking Utils.compset and reading each
	''' coefficient through Int. For example, A=-2, B=-1, C=1 gives " 2.A + B --&gt; C", with the
	''' leading space coming from Str. Because Int floors, -0.5 becomes -1 and is listed as a
	''' reactant, while 0.5 becomes 0 and the component is left out.
	''' </summary>
	Private Sub reac_update()
		cbopreaction.Items.Clear()
		Dim numreac As Object = Int(ReactObj.NR.value)
		Dim reactants, coef, equation As Object
		Dim products As String
		Dim i As Short
		Dim comp As Object
		' This branch depends on Err.Number already being zero when the method is entered, since
		' nothing in this method sets it.
		If Err.Number = 0 Then
			For i = 1 To numreac
				reactants = ""
				products = ""
				If Not IsNothing(Utils.compset) Then
					For Each comp In Utils.compset
						coef = Int(ReactObj.coef(comp, i).value)
						If coef < 0 Then
							If reactants <> "" Then reactants = reactants + " + "
							If coef < -1 Then
								reactants = reactants + Str(-coef) + "." + comp
							Else
								reactants = reactants + comp
							End If
						ElseIf coef > 0 Then
							If products <> "" Then products = products + " + "
							If coef > 1 Then
								products = products + Str(coef) & "." + comp
							Else
								products = products + comp
							End If
						End If
					Next comp
				End If
				If reactants <> "" Or products <> "" Then
					equation = reactants + " --> " + products
				Else
					equation = "<Undefined>"
				End If
				cbopreaction.Items.Add(Str(i) & ":    " + equation)
			Next
			' Reacno must lie within 1 to NR for this index to be valid; a Reacno of 0 gives -1,
			' which leaves nothing selected.
			cbopreaction.SelectedIndex = Reacno - 1
		Else
			' In the error branch with multiPRID set, reacspec is set to "No" and the parent's
			' chkRcstrswt is checked, with its click handler run directly, before "<None>" is
			' added.
			If multiPRID Then
				ControlContext.reacspec.value = "No"
				Parent_Renamed.chkRcstrswt.value = 1
				Parent_Renamed.chkRcstrswt_Click()
			End If
			cbopreaction.Items.Add("<None>")
		End If
	End Sub

	''' <summary>
	''' The flag is stored as the string "Yes" or "No" for the current reaction, and the
	''' heat-of-reaction controls are enabled to match it.
	''' </summary>
	Private Sub chkHOR_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkHOR.CheckStateChanged
		If chkHOR.Checked Then
			ReactObj.UserHOR(Reacno).value = "Yes"
			txtHOR.Enabled = True
			lblHOR.Enabled = True
			cboHORuom.Enabled = True
		Else
			ReactObj.UserHOR(Reacno).value = "No"
			txtHOR.Enabled = False
			lblHOR.Enabled = False
			cboHORuom.Enabled = False
		End If
	End Sub

	Private Sub cmdHelp_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdHelp.Click
		' The help file and topic number are chosen by the context's TypeName.
		If ControlContext.TypeName = "KineticsEst" Then
			Call Utils.CallHelp(UserHelpFile, "User", 1055, "")
		Else
			Call Utils.CallHelp(RefHelpFile, "Ref", 2078, "")
		End If
	End Sub

	''' <summary>
	''' Uses the row's Component cell and the column key to choose between the coefficient and the
	''' exponent of the current reaction. Other columns write nothing, but reac_update still runs,
	''' so the equation text reflects every edit.
	''' </summary>
	Public Sub FlexGrid_ValidateEdit(ByRef gridEdit As Infragistics.Win.UltraWinGrid.UltraGridCell, ByVal rowIndex As Integer, ByVal saveChanges As Boolean)
		Dim comp As String
		comp = UltraGrid1.Rows(rowIndex).Cells("Component").Value.ToString
		Dim variable As Object
		If gridEdit.Column.Key = "Coefficient" Then
			variable = ReactObj.coef(comp, Reacno)
			Call Utils.GridEdit_CheckandSet(gridEdit, variable, variable.Units, Utils.numform, saveChanges)
		ElseIf gridEdit.Column.Key = "Exponent" Then
			variable = ReactObj.exponent(comp, Reacno)
			Call Utils.GridEdit_CheckandSet(gridEdit, variable, variable.Units, Utils.numform, saveChanges)
		End If

		Call reac_update()
	End Sub

	Private Sub txtAdPower_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAdPower.KeyPress
		Call Utils.Numbox_key(txtAdPower, ReactObj.ads_pow(Reacno), eventArgs, "Current Units")
	End Sub

	Private Sub txtAdPower_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAdPower.LostFocus
		Call Utils.Numbox_CheckandSet(txtAdPower, ReactObj.ads_pow(Reacno), "Current Units")
	End Sub

	Private Sub txtAdTermNo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAdTermNo.KeyPress
		' The term count is looked up by name through Resolve, and cboAdTerm is rebuilt when Enter
		' is pressed outside editing.
		Call Utils.Intbox_key(txtAdTermNo, ReactObj.Resolve("NTerm"), eventArgs)

		If Not Utils.Editing Then
			If AscW(eventArgs.KeyChar) = Keys.Enter Then
				Call cboAdTerm_update()
			End If
		End If
	End Sub

	Private Sub txtAdTermNo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAdTermNo.ValueChanged
		Call Utils.NumericUpDown_CheckandSet(txtAdTermNo, ReactObj.Resolve("NTerm"))

		Call cboAdTerm_update()
	End Sub

	''' <summary>
	''' Writes the rounded text into both Reacno and NR.value. DoEvents lets pending window messages
	''' run before and after the list is rebuilt.
	''' </summary>
	Private Sub updnReacno_Change()

		Reacno = System.Math.Round(CDbl(txtpreacno.Text))
		ReactObj.NR.value = Reacno
		System.Windows.Forms.Application.DoEvents()

		Call reac_update()
		System.Windows.Forms.Application.DoEvents()
	End Sub

	''' <summary>
	''' Clamps AdTerm to the term count; for example, NTerm=3 and AdTerm=5 give AdTerm=3 and index
	''' 2. Setting SelectedIndex can raise cboAdTerm_SelectedIndexChanged, which may also call
	''' Update_values.
	''' </summary>
	Private Sub cboAdTerm_update()
		Dim Index As Object
		Dim numterm As Short = ReactObj.NTerm.value
		cboAdTerm.Items.Clear()
		For Index = 1 To numterm
			cboAdTerm.Items.Add(Str(Index))
		Next Index
		If AdTerm > numterm Then
			AdTerm = numterm
		End If
		cboAdTerm.SelectedIndex = AdTerm - 1

		If Not updating Then
			Call Update_values()
		End If
	End Sub

	Private Sub cboAdTerm_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboAdTerm.SelectedIndexChanged
		' CDbl accepts the leading space that Str put in the item text, so " 2" gives 2.
		AdTerm = Int(CDbl(cboAdTerm.Text))
		If Not updating Then
			Call Update_values()
		End If
	End Sub

	Private Sub txtpprexp_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtpprexp.KeyPress
		Dim KeyAscii As Short
		' The character is captured before Numbox_key and written back afterwards, so KeyChar ends
		' as typed; Handled is set here only for character code 0.
		KeyAscii = Asc(eventArgs.KeyChar)

		Call Utils.Numbox_key(txtpprexp, ReactObj.pre_exp(Reacno), eventArgs, "Current Units")

		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub txtpprexp_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtpprexp.LostFocus
		Call Utils.Numbox_CheckandSet(txtpprexp, ReactObj.pre_exp(Reacno), "Current Units")
	End Sub

	Private Sub txtpreacno_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtpreacno.KeyPress
		Call Utils.Intbox_key(txtpreacno, ReactObj.Resolve("NR"), e)

		If Not Utils.Editing Then
			' Keeps the selected reaction within the current count after the count box handles the
			' key.
			If Reacno > ReactObj.Resolve("NR").value Then
				Reacno = ReactObj.Resolve("NR").value
			End If

			If Not e.Handled Then
				' Enter rebuilds the reaction list immediately instead of waiting for ValueChanged.
				If AscW(e.KeyChar) = Keys.Enter Then
					Call reac_update()
				End If
			End If
		End If
	End Sub

	''' <summary>
	''' Runs on ValueChanged: it commits the box to NR and then takes Reacno from the same box,
	''' capped at NR.
	''' </summary>
	Private Sub txtpreacno_Leave(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles txtpreacno.ValueChanged
		Call Utils.NumericUpDown_CheckandSet(txtpreacno, ReactObj.Resolve("NR"))

		Reacno = Convert.ToInt16(txtpreacno.Value)
		If Reacno > ReactObj.NR.value Then
			Reacno = ReactObj.NR.value
		End If

		System.Windows.Forms.Application.DoEvents()

		Call reac_update()

		System.Windows.Forms.Application.DoEvents()

	End Sub

	Private Sub txtptexp_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtptexp.KeyPress
		Dim KeyAscii As Short
		KeyAscii = Asc(eventArgs.KeyChar)

		Call Utils.Numbox_key(txtptexp, ReactObj.Temp_exp(Reacno), eventArgs, "Current Units")

		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub txtptexp_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtptexp.LostFocus
		Call Utils.Numbox_CheckandSet(txtptexp, ReactObj.Temp_exp(Reacno), "Current Units")
	End Sub

	Private Sub txtpacteng_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtpacteng.KeyPress
		Dim KeyAscii As Short
		KeyAscii = Asc(eventArgs.KeyChar)

		' Activation energy is checked in the unit shown in cbopactenguom rather than "Current
		' Units".
		Call Utils.Numbox_key(txtpacteng, ReactObj.Act_energy(Reacno), eventArgs, cbopactenguom.Text)

		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub txtpacteng_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtpacteng.LostFocus
		Call Utils.Numbox_CheckandSet(txtpacteng, ReactObj.Act_energy(Reacno), cbopactenguom.Text)
	End Sub

	Private Sub txtTref_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTref.KeyPress
		Dim KeyAscii As Short
		KeyAscii = Asc(eventArgs.KeyChar)

		' The reference temperature is checked in the unit shown in cboTrefuom, for the current
		' reaction.
		Call Utils.Numbox_key(txtTref, ReactObj.To(Reacno), eventArgs, cboTrefuom.Text)

		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub txtTref_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTref.LostFocus
		Call Utils.Numbox_CheckandSet(txtTref, ReactObj.To(Reacno), cboTrefuom.Text)
	End Sub
End Class
