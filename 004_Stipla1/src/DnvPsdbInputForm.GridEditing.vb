Imports Globals
Imports Globals.GlobalStipla

Partial Public Class DnvPsdbInputForm
    Inherits Form

#Region "DnVPSDB filling routines "

	''' <summary>
	''' Checks each edited cell against its column's limits and stores the parsed number in the
	''' matching field of the row's entry in dnvPSDBList. Setting e.Cancel keeps the user in the
	''' cell until the value passes. Rows are located through CurrentCell, and the typed text is
	''' read from e.FormattedValue, as the cell's Value still holds the old text when Mono
	''' validates.
	''' </summary>
	Private Sub dgvInput_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvInput.CellValidating
		If Initializing Then Exit Sub


#Region "Code for DataGridView with entry validator"
		Dim a As Single
		Dim col As Integer = dgvInput.CurrentCell.ColumnIndex
		Dim row As Integer = dgvInput.CurrentCell.RowIndex
		Dim value As String = Nothing

		Dim psdbEntry As sStipla

		value = e.FormattedValue?.ToString()

		' Records the edited row in the shared dnvPSDB state, so other code sees which row was
		' last touched.
		dnvPSDB.item = row
		psdbEntry = dnvPSDBList(row)
		Select Case e.ColumnIndex
			Case 0
				Dim result As String = e.FormattedValue.ToString()
				psdbEntry.id = result
				' Insert followed by RemoveAt(row + 1) replaces the entry at row. For example,
				' with [A, B, C] and row 1, the insert gives [A, B', B, C], and removing index 2
				' leaves [A, B', C]. The same pair ends every case below.
				dnvPSDBList.Insert(row, psdbEntry)
				dnvPSDBList.RemoveAt(row + 1)
			Case 1

			Case 2  'l
				' Column 2 holds l, the length that later bounds s1 and s2, so l should be entered
				' before the spacings.
				psdbEntry = dnvPSDBList(row)
				Try
					a = convertDecimal(value)
					' Values below 50 are rejected with a message and the cell stays in edit mode.
					' Text that does not parse falls into the Catch.
					If a < 50 Then
						MessageBox.Show(" Input >= 50 ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
						e.Cancel = True
						Exit Select
					Else
						psdbEntry.l = a
						dnvPSDBList(row) = psdbEntry
					End If
				Catch ex As Exception
					MessageBox.Show("Please enter a valid number.", "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					e.Cancel = True
					Exit Select
				End Try
				dnvPSDBList.Insert(row, psdbEntry)
				dnvPSDBList.RemoveAt(row + 1)
			Case 3   's1
				psdbEntry = dnvPSDBList(row)
				Try
					a = convertDecimal(value)
					If a < 10 Then
						MessageBox.Show(" Input >= 10 ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
						e.Cancel = True
						Exit Select
					ElseIf a > psdbEntry.l Then
						MessageBox.Show(" s1 <= L ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
						e.Cancel = True
						Exit Select
					Else
						psdbEntry.s1 = a
						dnvPSDBList(row) = psdbEntry
					End If
				Catch ex As Exception
					MessageBox.Show("Please enter a valid number.", "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					e.Cancel = True
					Exit Select
				End Try
				dnvPSDBList.Insert(row, psdbEntry)
				dnvPSDBList.RemoveAt(row + 1)
			Case 4   's2
				psdbEntry = dnvPSDBList(row)
				Try
					a = convertDecimal(value)
					If a < 10 Then
						MessageBox.Show(" Input >= 10 ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
						e.Cancel = True
						Exit Select
					ElseIf a > psdbEntry.l Then
						MessageBox.Show(" s2 <= L ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
						e.Cancel = True
						Exit Select
					Else
						psdbEntry.s2 = a
						dnvPSDBList(row) = psdbEntry
					End If
				Catch ex As Exception
					MessageBox.Show("Please enter a valid number.", "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					e.Cancel = True
					Exit Select
				End Try
				dnvPSDBList.Insert(row, psdbEntry)
				dnvPSDBList.RemoveAt(row + 1)

			Case 5  't
				psdbEntry = dnvPSDBList(row)
				Try
					a = convertDecimal(value)
					' Thickness only has a lower bound of 1. Any value of 1 or more is stored.
					If a < 1 Then
						MessageBox.Show(" Input >= 1  ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
						e.Cancel = True
						Exit Select
					Else
						psdbEntry.t = a
						dnvPSDBList(row) = psdbEntry
					End If
				Catch ex As Exception
					MessageBox.Show("Please enter a valid number.", "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					e.Cancel = True
					Exit Select
				End Try
				dnvPSDBList.Insert(row, psdbEntry)
				dnvPSDBList.RemoveAt(row + 1)
			Case 6  'lg
				psdbEntry = dnvPSDBList(row)
				Try
					a = convertDecimal(value)
					' The code rejects values below 1, whatever the message text says. The ElseIf
					' then requires lg to be at least s1 + s2.
					If a < 1 Then
						MessageBox.Show(" Input >=50  ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
						e.Cancel = True
						Exit Select
					ElseIf a < psdbEntry.s1 + psdbEntry.s2 Then
						MessageBox.Show(" Input >= s1+s2 ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
						e.Cancel = True
						Exit Select
					Else
						psdbEntry.lg = a
						dnvPSDBList(row) = psdbEntry
					End If
				Catch ex As Exception
					MessageBox.Show("Please enter a valid number.", "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					e.Cancel = True
					Exit Select
				End Try
				dnvPSDBList.Insert(row, psdbEntry)
				dnvPSDBList.RemoveAt(row + 1)
			Case 7    'lt
				psdbEntry = dnvPSDBList(row)
				Try
					a = convertDecimal(value)
					' Same two checks as lg: at least 1 in the code, then at least s1 + s2 of this
					' row.
					If a < 1 Then
						MessageBox.Show(" Input >= 50  ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
						e.Cancel = True
						Exit Select
					ElseIf a < psdbEntry.s1 + psdbEntry.s2 Then
						MessageBox.Show(" Input >= s1+s2 ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
						e.Cancel = True
						Exit Select
					Else
						psdbEntry.lt = a
						dnvPSDBList(row) = psdbEntry
					End If
				Catch ex As Exception
					MessageBox.Show("Please enter a valid number.", "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					e.Cancel = True
					Exit Select
				End Try
				dnvPSDBList.Insert(row, psdbEntry)
				dnvPSDBList.RemoveAt(row + 1)
			Case 8    'lk
				psdbEntry = dnvPSDBList(row)
				Try
					a = convertDecimal(value)
					' lk only has to be at least 1. It is not compared with l, s1 or s2.
					If a < 1 Then
						MessageBox.Show(" Input >= 50  ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
						e.Cancel = True
						Exit Select
					Else
						psdbEntry.lk = a
						dnvPSDBList(row) = psdbEntry
					End If
				Catch ex As Exception
					MessageBox.Show("Please enter a valid number.", "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					e.Cancel = True
					Exit Select
				End Try
				dnvPSDBList.Insert(row, psdbEntry)
				dnvPSDBList.RemoveAt(row + 1)
			Case 9
				psdbEntry = dnvPSDBList(row)
				Try
					a = convertDecimal(value)
					' mc1 must lie in the closed range 3 to 40, so both 3 and 40 are accepted.
					If a < 3 Then
						MessageBox.Show(" Input >= 3  ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
						e.Cancel = True
						Exit Select
					ElseIf a > 40 Then
						MessageBox.Show(" Input <=40   ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
						e.Cancel = True
						Exit Select
					Else
						psdbEntry.mc1 = a
						dnvPSDBList(row) = psdbEntry
					End If
				Catch ex As Exception
					MessageBox.Show("Please enter a valid number.", "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					e.Cancel = True
					Exit Select
				End Try
				dnvPSDBList.Insert(row, psdbEntry)
				dnvPSDBList.RemoveAt(row + 1)
			Case 10
				psdbEntry = dnvPSDBList(row)
				Try
					a = convertDecimal(value)
					' mc2 uses the same 3 to 40 range as mc1.
					If a < 3 Then
						MessageBox.Show(" Input >= 3  ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
						e.Cancel = True
						Exit Select
					ElseIf a > 40 Then
						MessageBox.Show(" Input <=40   ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
						e.Cancel = True
						Exit Select
					Else
						psdbEntry.mc2 = a
						dnvPSDBList(row) = psdbEntry
					End If
				Catch ex As Exception
					MessageBox.Show("Please enter a valid number.", "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					e.Cancel = True
					Exit Select
				End Try
				dnvPSDBList.Insert(row, psdbEntry)
				dnvPSDBList.RemoveAt(row + 1)

			' Columns 11 to 14 (sigx2, sigy2, tau2, p2) have no range check. Any number that
			' convertDecimal parses is stored, including zero and negative values.
			Case 11
				psdbEntry = dnvPSDBList(row)
				Try
					a = convertDecimal(value)
					psdbEntry.sigx2 = a
					dnvPSDBList(row) = psdbEntry
				Catch ex As Exception
					MessageBox.Show("Please enter a valid number.", "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					e.Cancel = True
					Exit Select
				End Try
				dnvPSDBList.Insert(row, psdbEntry)
				dnvPSDBList.RemoveAt(row + 1)
			Case 12
				psdbEntry = dnvPSDBList(row)
				Try
					a = convertDecimal(value)
					psdbEntry.sigy2 = a
					dnvPSDBList(row) = psdbEntry
				Catch ex As Exception
					MessageBox.Show("Please enter a valid number.", "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					e.Cancel = True
					Exit Select
				End Try
				dnvPSDBList.Insert(row, psdbEntry)
				dnvPSDBList.RemoveAt(row + 1)
			Case 13
				psdbEntry = dnvPSDBList(row)
				Try
					a = convertDecimal(value)
					psdbEntry.tau2 = a
					dnvPSDBList(row) = psdbEntry
				Catch ex As Exception
					MessageBox.Show("Please enter a valid number.", "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					e.Cancel = True
					Exit Select
				End Try
				dnvPSDBList.Insert(row, psdbEntry)
				dnvPSDBList.RemoveAt(row + 1)
			Case 14
				psdbEntry = dnvPSDBList(row)
				Try
					a = convertDecimal(value)
					psdbEntry.p2 = a
					dnvPSDBList(row) = psdbEntry
				Catch ex As Exception
					MessageBox.Show("Please enter a valid number.", "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					e.Cancel = True
					Exit Select
				End Try
				dnvPSDBList.Insert(row, psdbEntry)
				dnvPSDBList.RemoveAt(row + 1)

		End Select

#End Region


	End Sub

	Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

	End Sub

	''' <summary>
	''' Runs after editing of a cell ends. It skips header cells, where an index is -1. It writes
	''' the id text and the chosen stiffener section straight into the row's entry, without the
	''' limit checks done in CellValidating.
	''' </summary>
	Private Sub dgvInput_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvInput.CellEndEdit
		Dim ua As Single
		Dim column As Integer
		Dim row As Integer

		If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
			column = e.ColumnIndex
			row = e.RowIndex

		Else : Exit Sub
		End If

		dnvPSDB.item = row
		Dim psdbEntry As sStipla
		Dim value As String = dgvInput.Rows(e.RowIndex).Cells(e.ColumnIndex).Value?.ToString()

		psdbEntry = dnvPSDBList(row)
		Select Case column
			Case 0
				psdbEntry.id = value
				dnvPSDBList.Insert(row, psdbEntry)
				dnvPSDBList.RemoveAt(row + 1)
			Case 1
				' The section is found by position: the index of the selected value in the combo's
				' list of names picks the same index in ProfListSteel. This works only while the
				' combo items are listed in the same order as ProfListSteel.
				Dim comboBoxCell = DirectCast(dgvInput.Rows(row).Cells(column), DataGridViewComboBoxCell)
				Dim comboValue = comboBoxCell.Value
				Dim comboIndex = CType(comboBoxCell.DataSource, BindingSource).IndexOf(comboValue)
				Dim profprof = ProfListSteel(comboIndex)
				psdbEntry.profPSDB = profprof
				dnvPSDBList.Insert(row, psdbEntry)
				dnvPSDBList.RemoveAt(row + 1)


			Case 2


		End Select


	End Sub



	Private Sub MenuStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles MenuStrip1.ItemClicked

	End Sub

	Private Sub dgvInput_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvInput.CellEnter
	End Sub

	Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
	End Sub

	''' <summary>
	''' Opens the stiffener profile dialog with a backup in place. Prof and a copy of ProfListSteel
	''' are saved first, so that Cancel can restore both exactly. The dialog may change the shared
	''' profile lists directly.
	''' </summary>
	Private Sub btnSection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSection.Click
		ProfBu = Prof
		ProfListSteelbu.Clear()
		ProfListSteelbu.AddRange(ProfListSteel)

		Dim result As DialogResult
		Dim newfrmProfile As New Profile.frmProfile

		result = newfrmProfile.ShowDialog(Me)
		newfrmProfile.Dispose()
		' On OK, ResultsOK is set to False, and then WriteDataGridView and FillDataGridView run in
		' that order. Other dialog results leave the lists as the dialog left them.
		If result = DialogResult.OK Then
			ResultsOK = False
			WriteDataGridView()
			FillDataGridView()
		ElseIf result = DialogResult.Cancel Then
			' Restores the saved list by clearing it and refilling it from the backup, rather than
			' assigning a new list, so any code holding a reference to ProfListSteel sees the
			' restored items.
			Prof = ProfBu
			ProfListSteel.Clear()
			ProfListSteel.AddRange(ProfListSteelbu)
		End If
	End Sub

	Private Sub txtEk_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
	End Sub

	Private Sub Label37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

	End Sub

	Private Sub YieldStrengthBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles YieldStrengthBox.TextChanged


	End Sub

	Private Sub dgvInput_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvInput.CellLeave

	End Sub

	Private Sub MaterialCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaterialCombo.SelectedIndexChanged
	End Sub

	''' <summary>
	''' Runs after the yield strength box loses focus. The text is parsed, and only a value of 50 or
	''' more is stored in Userfyk.
	''' </summary>
	Private Sub YieldStrengthBox_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles YieldStrengthBox.Validated
		Dim aBox As TextBox = DirectCast(sender, TextBox)
		Dim a As Single
		Try
			a = convertDecimal(aBox.Text)
			' A value below 50 is replaced by 50 in the box and focus returns to it. Userfyk is
			' left unchanged in this case, because the sub exits before the assignment at the end.
			If a < 50 Then
				MessageBox.Show(" fyk >= 50 MPa ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
				aBox.Text = CStr(50)
				aBox.Focus()
				Exit Sub
			Else
				' The box shows the value rounded to a whole number, while Userfyk gets the
				' unrounded Single. For example, 235.6 is shown as "236" but stored as 235.6.
				aBox.Text = Format(a, "#0")
			End If
		Catch ex As Exception
			MsgBox(" You Must Enter a positive number ")
			aBox.Focus()
			Exit Sub
		End Try
		dnvPSDB.Mat.Userfyk = a
	End Sub

	''' <summary>
	''' Copies the checkbox state into dnvPSDB.respStiffRec. UpdateCalc then runs on every toggle,
	''' in both directions.
	''' </summary>
	Private Sub chkStiffRec_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStiffRec.CheckedChanged
		If chkStiffRec.Checked = True Then
			dnvPSDB.respStiffRec = True
		Else
			dnvPSDB.respStiffRec = False
		End If
		UpdateCalc()

	End Sub

	''' <summary>
	''' Loads the steel data for the selected grade, using the combo's SelectedValue as the key into
	''' MatSteelData. Only a standard name containing "User" enables free entry of the yield
	''' strength.
	''' </summary>
	Private Sub MaterialCombo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles MaterialCombo.SelectionChangeCommitted

		dnvPSDB.Mat.MatData = MatSteelData(CType(MaterialCombo.SelectedValue, String))
		If dnvPSDB.Mat.MatData.NameStandard.Contains("User") Then
			YieldStrengthBox.Enabled = True
			' In user mode the box shows the stored Userfyk unformatted. For a standard grade it
			' shows Mat.fyk rounded to a whole number, and the box is disabled.
			YieldStrengthBox.Text = CStr(dnvPSDB.Mat.Userfyk)
		Else
			YieldStrengthBox.Enabled = False
			YieldStrengthBox.Text = Format(dnvPSDB.Mat.fyk, "#0")
		End If
	End Sub

	Private Sub dgvInput_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvInput.CellPainting

	End Sub

	Private Sub dgvInput_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvInput.CellValidated

	End Sub

	''' <summary>
	''' Also writes the stiffener section for column 1. With dirty edits committed at once, this
	''' fires as soon as a combo entry is picked, before the cell is left. Row and column are taken
	''' from CurrentCell, while the value is read using e's indices.
	''' </summary>
	Private Sub dgvInput_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvInput.CellValueChanged
		If Initializing Then Exit Sub

		Dim ua As Single
		Dim column As Integer
		Dim row As Integer
		Dim value As String = Nothing

		column = dgvInput.CurrentCell.ColumnIndex
		row = dgvInput.CurrentCell.RowIndex

		Dim psdbEntry As sStipla
		value = dgvInput.Rows(e.RowIndex).Cells(e.ColumnIndex).Value?.ToString()
		psdbEntry = dnvPSDBList(row)
		Select Case column
			Case 0

			Case 1
				Dim comboBoxCell = DirectCast(dgvInput.Rows(row).Cells(column), DataGridViewComboBoxCell)
				Dim comboValue = comboBoxCell.Value
				Dim comboIndex = CType(comboBoxCell.DataSource, BindingSource).IndexOf(comboValue)
				' Same position-based lookup as in CellEndEdit, so it depends on the same ordering
				' of the combo items and ProfListSteel.
				Dim profprof = ProfListSteel(comboIndex)
				psdbEntry.profPSDB = profprof
				dnvPSDBList.Insert(row, psdbEntry)
				dnvPSDBList.RemoveAt(row + 1)
			Case 2

		End Select


	End Sub

	''' <summary>
	''' Commits the pending edit as soon as the cell becomes dirty. This makes combo box choices
	''' raise CellValueChanged immediately instead of only when the cell is left.
	''' </summary>
	Private Sub dgvInput_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvInput.CurrentCellDirtyStateChanged
		If dgvInput.IsCurrentCellDirty Then
			dgvInput.CommitEdit(DataGridViewDataErrorContexts.Commit)
		End If
	End Sub

	''' <summary>
	''' Shows the cell's own profile in the combo as its edit starts. Under Mono the combo, bound to
	''' the column's BindingSource, shows the profile picked last in any row, and leaving the cell
	''' would store that one in this row. Mono never marks the cell dirty, so a pick in the combo is
	''' committed by ProfilePicked, as CurrentCellDirtyStateChanged does elsewhere.
	''' </summary>
	Private Sub dgvInput_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvInput.EditingControlShowing
		If TypeOf e.Control Is ComboBox Then
			Dim combo = CType(e.Control, ComboBox)
			combo.SelectedItem = dgvInput.CurrentCell.Value
			RemoveHandler combo.SelectionChangeCommitted, AddressOf ProfilePicked
			AddHandler combo.SelectionChangeCommitted, AddressOf ProfilePicked
		End If
	End Sub

	Private Sub ProfilePicked(ByVal sender As Object, ByVal e As System.EventArgs)
		dgvInput.CommitEdit(DataGridViewDataErrorContexts.Commit)
	End Sub

	''' <summary>
	''' Appends the current row's entry to the end of the list, not after the current row. The grid
	''' is then rebuilt, and the new row has the same values as the row it was taken from.
	''' </summary>
	Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
		Dim psdbEntry As sStipla
		psdbEntry = dnvPSDBList(dgvInput.CurrentRow.Index)
		Dim id As Integer = dgvInput.CurrentRow.Index

		' Any exception from Add is caught and ignored, and the grid is refilled either way.
		Try
			dnvPSDBList.Add(psdbEntry)
		Catch ex As Exception
		End Try
		FillDataGridView()
	End Sub

	''' <summary>
	''' Removes the current row, but never the last remaining one. The variable named column holds
	''' the row index.
	''' </summary>
	Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
		Dim column As Integer = dgvInput.CurrentRow.Index
		If dnvPSDBList.Count = 1 Then
			MessageBox.Show(" List must have one Item ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
		ElseIf column = -1 Then
			MessageBox.Show(" No Item selected ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
		Else
			' Moves the shared item index to the row above the deleted one, with a floor of 0. For
			' example, deleting row 3 leaves item = 2, and deleting row 0 leaves item = 0.
			dnvPSDB.item = column - 1
			If dnvPSDB.item = -1 Then
				dnvPSDB.item = 0
			End If
			dnvPSDBList.RemoveAt(column)
			Initializing = True
			FillDataGridView()
			Initializing = False
		End If
	End Sub

	''' <summary>
	''' Swaps the current row with the row above it and keeps that entry selected. Nothing happens
	''' on row 0.
	''' </summary>
	Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
		Dim column As Integer = dgvInput.CurrentRow.Index
		Dim psdbEntry As sStipla
		psdbEntry = dnvPSDBList(dgvInput.CurrentRow.Index)
		If column = -1 Then
			MessageBox.Show(" No Item selected ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
		ElseIf dnvPSDBList.Count = 1 Then
			MsgBox(" Only one item in list ")
		Else
			If column = 0 Then
			Else
				' Inserts a copy of the entry one position higher and then removes the original,
				' which has shifted to column + 1. For example, with [A, B, C] and row 2, the
				' insert gives [A, C, B, C], and RemoveAt(3) leaves [A, C, B].
				dnvPSDBList.Insert(column - 1, dnvPSDBList(column))
				dnvPSDBList.RemoveAt(column + 1)

				Initializing = True
				FillDataGridView()
				Initializing = False

				' After the refill, the current cell is set to the moved entry's new position, so
				' pressing the button again keeps moving the same entry upward.
				dgvInput.CurrentCell = dgvInput.Rows(column - 1).Cells(0)
			End If
		End If
	End Sub

#End Region

End Class
