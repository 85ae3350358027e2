' Code-behind for a card form with three grids and a photo. Mouse-down handlers on each grid
' record the clicked row and column and attach a context menu only when the Каталог form's DGV is
' its DataGridView3 or the form's title is "Создать позицию в каталоге". EditStart2 and EditStart3
' subscribe CellEditing2 and CellEditing3 to the grid's editing text box, and those filter typed
' characters as they are entered. A picture click toggles between a full-size photo and the normal
' layout; the toggle only acts after an image is loaded with Button2, which sets FOTO to 1.
Imports System.Text.RegularExpressions, System.ComponentModel

Partial Public Class Инфо
	Inherits System.Windows.Forms.Form

#Region "Переменные модуля"
	''' <summary>
	''' Column of the last mouse-down in DataGridView1; stroka2/stroka21 and stroka3/stroka31 hold
	''' row and column for DataGridView2 and DataGridView3.
	''' </summary>
	Public stroka1 As Integer
	Public stroka2 As Integer
	Public stroka21 As Integer
	Public stroka3 As Integer
	Public stroka31 As Integer


	Dim Tt As New ToolTip
	''' <summary>
	''' pam1, pam2 and pam3 hold 1 if SplitContainer10, GroupBox1 and ToolStrip10 were visible
	''' before the photo was enlarged, so restoring brings back only those.
	''' </summary>
	Dim pam1 As Integer
	Dim pam2 As Integer
	Dim pam3 As Integer

	''' <summary>
	''' Becomes 1 after Добавить.ComboBox1 is first preset, so later openings keep the user's last
	''' choice.
	''' </summary>
	Dim MOZHNO As Integer

#End Region

#Region "Меню для общих ячеек таблицы"
	''' <summary>
	''' These items belong to ContextMenuStrip3, which is attached only to row 8, column 1 of
	''' DataGridView2, and each one writes a unit of measure into that cell.
	''' </summary>
	Private Sub ToolStripMenuItem4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
		Try
			DataGridView2.Rows(8).Cells(1).Value = "шт."
		Catch ex As Exception
		End Try
	End Sub
	Private Sub ToolStripMenuItem5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click
		Try
			DataGridView2.Rows(8).Cells(1).Value = "м"
		Catch ex As Exception
		End Try
	End Sub
	Private Sub ToolStripMenuItem6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
		Try
			DataGridView2.Rows(8).Cells(1).Value = "кг"
		Catch ex As Exception
		End Try
	End Sub
	Private Sub ToolStripMenuItem7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem7.Click
		Try
			' ChrW(178) and ChrW(179) are the superscript two and three, giving "м²" and "м³".
			DataGridView2.Rows(8).Cells(1).Value = "м" + ChrW(178)
		Catch ex As Exception
		End Try
	End Sub
	Private Sub ToolStripMenuItem8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem8.Click
		Try
			DataGridView2.Rows(8).Cells(1).Value = "м" + ChrW(179)
		Catch ex As Exception
		End Try
	End Sub
	Private Sub ToolStripMenuItem11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem11.Click
		Try
			DataGridView2.Rows(8).Cells(1).Value = "компл."
		Catch ex As Exception
		End Try
	End Sub

#End Region
	Private Sub DataGridView2_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView2.CellMouseDown
		Try
			DataGridView2.ClearSelection()
			DataGridView2(e.ColumnIndex, e.RowIndex).Selected = True
			stroka2 = e.RowIndex
			stroka21 = e.ColumnIndex

			' Either condition enables editing menus; otherwise the grid has no context menu.
			If Каталог.DGV.Name = Каталог.DataGridView3.Name Or Me.Text = "Создать позицию в каталоге" Then
				' Row 8, column 1 is the unit cell, so only a right-click there offers the unit
				' list.
				If stroka2 = 8 And stroka21 = 1 Then
					DataGridView2.ContextMenuStrip = ContextMenuStrip3
				Else : DataGridView2.ContextMenuStrip = Nothing
				End If
			Else : DataGridView2.ContextMenuStrip = Nothing
			End If

		Catch ex As Exception
		End Try
	End Sub
	Private Sub DataGridView1_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDown
		Try
			DataGridView1.ClearSelection()
			' An empty grid skips selection, and stroka and stroka1 keep their previous values.
			If DataGridView1.RowCount > 0 Then
				DataGridView1(e.ColumnIndex, e.RowIndex).Selected = True
				stroka = e.RowIndex
				stroka1 = e.ColumnIndex
			End If

			If Каталог.DGV.Name = Каталог.DataGridView3.Name Or Me.Text = "Создать позицию в каталоге" Then : DataGridView1.ContextMenuStrip = ContextMenuStrip2
			Else : DataGridView1.ContextMenuStrip = Nothing
			End If

		Catch ex As Exception
		End Try
	End Sub
	Private Sub DataGridView3_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView3.CellMouseDown
		Try
			DataGridView3.ClearSelection()
			DataGridView3.ContextMenuStrip = Nothing
			' If the grid is empty, stroka3 keeps its old value, and the checks below then use
			' that stale row.
			If DataGridView3.RowCount > 0 Then
				DataGridView3(e.ColumnIndex, e.RowIndex).Selected = True
				stroka3 = e.RowIndex
				stroka31 = e.ColumnIndex
			End If
			' A row index of -1 means the column header was clicked; the row menu appears only for
			' a real row in column 0, and ToolStripMenuItem10 then removes row stroka3.
			If (Каталог.DGV.Name = Каталог.DataGridView3.Name Or Me.Text = "Создать позицию в каталоге") And stroka3 <> -1 And stroka31 = 0 Then
				DataGridView3.ContextMenuStrip = ContextMenuStrip5
			Else : DataGridView3.ContextMenuStrip = Nothing
			End If
		Catch ex As Exception
		End Try
	End Sub

#Region "Редактирование ячеек таблицы"
	''' <summary>
	''' The grid reuses one editing control across cells, so the handler is always removed first and
	''' re-added only for filtered cells; otherwise validation from a previous cell would carry
	''' over. The remove-then-add pair also prevents a second subscription when the same cell is
	''' edited again.
	''' </summary>
	Public Sub EditStart2(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView2.EditingControlShowing
		Try
			RemoveHandler DataGridView2.EditingControl.TextChanged, AddressOf CellEditing2
			If (DataGridView2.CurrentCell.RowIndex = 4 Or DataGridView2.CurrentCell.RowIndex = 0 Or DataGridView2.CurrentCell.RowIndex = 2) And Каталог.TabControl1.SelectedIndex = 2 Then
				If DataGridView2.CurrentCell.ColumnIndex = 1 Then
					RemoveHandler DataGridView2.EditingControl.TextChanged, AddressOf CellEditing2
					AddHandler DataGridView2.EditingControl.TextChanged, AddressOf CellEditing2
				End If
			End If

			If (DataGridView2.CurrentCell.RowIndex = 0 Or DataGridView2.CurrentCell.RowIndex = 9) And Каталог.TabControl1.SelectedIndex = 3 Then
				If DataGridView2.CurrentCell.ColumnIndex = 1 Then
					RemoveHandler DataGridView2.EditingControl.TextChanged, AddressOf CellEditing2
					AddHandler DataGridView2.EditingControl.TextChanged, AddressOf CellEditing2
				End If
			End If

			If (DataGridView2.CurrentCell.RowIndex >= 2 And DataGridView2.CurrentCell.RowIndex <= 5) And Каталог.TabControl1.SelectedIndex = 3 Then
				If DataGridView2.CurrentCell.ColumnIndex = 1 Then
					RemoveHandler DataGridView2.EditingControl.TextChanged, AddressOf CellEditing2
					AddHandler DataGridView2.EditingControl.TextChanged, AddressOf CellEditing2
				End If
			End If
		Catch ex As Exception
		End Try
	End Sub
	''' <summary>
	''' Rules depend on Каталог's selected tab. On tab 2, row 4 accepts only digits and commas, and
	''' rows 0 and 2 lose the special characters ^ * @ # $ &amp; [ ] { }. On tab 3, rows 0 and 9
	''' lose those characters and rows 2 to 5 are numeric. Assigning TB.Text raises TextChanged
	''' again, but the cleaned text no longer matches, so the second pass does nothing.
	''' </summary>
	Public Sub CellEditing2(ByVal sender As Object, ByVal e As System.EventArgs)
		Dim EndLine As Integer
		Dim EndWidth As Integer
		Try
			If DataGridView2.CurrentCell.RowIndex = 4 And Каталог.TabControl1.SelectedIndex = 2 Then
				If DataGridView2.CurrentCell.ColumnIndex = 1 Then
					Dim TB As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)
					Dim RBYE As String = "[^0-9,]"
					'Проверяем на присутствие запрещенных символов
					If Regex.IsMatch(TB.Text, RBYE) Then
						Dim n As Integer = TB.SelectionStart
						' Only the removed characters left of the caret shift it. For example,
						' "12a3" with the caret at 4 has one match in the first four characters,
						' so the text becomes "123" and the caret goes to 3.
						Dim removed As Integer = Regex.Matches(TB.Text.Substring(0, n), RBYE).Count
						TB.Text = Regex.Replace(TB.Text, RBYE, "")
						' Setting Text moves the caret to the start. This puts it back, less the
						' characters removed before it.
						TB.SelectionStart = n - removed
						' The "/" operator yields a Double, which is rounded to Integer. The
						' tooltip appears at the form's centre for 3000 ms.
						EndLine = Me.Height / 2
						EndWidth = Me.Width / 2
						Tt.ForeColor = Color.White
						Tt.ToolTipIcon = ToolTipIcon.Info
						Tt.ToolTipTitle = "Ошибка!"
						Tt.BackColor = Color.DarkRed
						Tt.Show("Введите число через запятую!!!", Me, EndWidth, EndLine, 3000)
					End If
				End If
			End If

			If (DataGridView2.CurrentCell.RowIndex = 0 Or DataGridView2.CurrentCell.RowIndex = 2) And Каталог.TabControl1.SelectedIndex = 2 Then
				If DataGridView2.CurrentCell.ColumnIndex = 1 Then
					Dim TB As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)
					'Проверяем на присутствие запрещенных символов
					If TB.Text.Contains("^") Or TB.Text.Contains("*") Or TB.Text.Contains("@") Or TB.Text.Contains("#") Or TB.Text.Contains("$") Or TB.Text.Contains("&") Or TB.Text.Contains("[") Or TB.Text.Contains("]") Or TB.Text.Contains("{") Or TB.Text.Contains("}") Then
						Dim n As Integer = TB.SelectionStart
						' This character class lists the same ten characters as the Contains and
						' Replace chain, so the caret count matches what is actually removed.
						Dim removed As Integer = Regex.Matches(TB.Text.Substring(0, n), "[\^*@#$&\[\]{}]").Count
						TB.Text = TB.Text.Replace("^", "").Replace("*", "").Replace("@", "").Replace("#", "").Replace("$", "").Replace("&", "").Replace("[", "").Replace("]", "").Replace("{", "").Replace("}", "")
						TB.SelectionStart = n - removed
					End If
				End If
			End If


			If (DataGridView2.CurrentCell.RowIndex = 0 Or DataGridView2.CurrentCell.RowIndex = 9) And Каталог.TabControl1.SelectedIndex = 3 Then
				If DataGridView2.CurrentCell.ColumnIndex = 1 Then
					Dim TB As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)
					'Проверяем на присутствие запрещенных символов
					If TB.Text.Contains("^") Or TB.Text.Contains("*") Or TB.Text.Contains("@") Or TB.Text.Contains("#") Or TB.Text.Contains("$") Or TB.Text.Contains("&") Or TB.Text.Contains("[") Or TB.Text.Contains("]") Or TB.Text.Contains("{") Or TB.Text.Contains("}") Then
						Dim n As Integer = TB.SelectionStart
						Dim removed As Integer = Regex.Matches(TB.Text.Substring(0, n), "[\^*@#$&\[\]{}]").Count
						TB.Text = TB.Text.Replace("^", "").Replace("*", "").Replace("@", "").Replace("#", "").Replace("$", "").Replace("&", "").Replace("[", "").Replace("]", "").Replace("{", "").Replace("}", "")
						TB.SelectionStart = n - removed
					End If
				End If
			End If

			' These rows take numbers with a comma as the decimal separator, so letters, spaces
			' and dots are all stripped.
			If (DataGridView2.CurrentCell.RowIndex >= 2 And DataGridView2.CurrentCell.RowIndex <= 5) And Каталог.TabControl1.SelectedIndex = 3 Then
				If DataGridView2.CurrentCell.ColumnIndex = 1 Then
					Dim TB As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)
					Dim RBYE As String = "[^0-9,]"
					'Проверяем на присутствие запрещенных символов
					If Regex.IsMatch(TB.Text, RBYE) Then
						Dim n As Integer = TB.SelectionStart
						Dim removed As Integer = Regex.Matches(TB.Text.Substring(0, n), RBYE).Count
						TB.Text = Regex.Replace(TB.Text, RBYE, "")
						TB.SelectionStart = n - removed
						EndLine = Me.Height / 2
						EndWidth = Me.Width / 2
						Tt.ForeColor = Color.White
						Tt.ToolTipIcon = ToolTipIcon.Info
						Tt.ToolTipTitle = "Ошибка!"
						Tt.BackColor = Color.DarkRed
						Tt.Show("Введите число через запятую!!!", Me, EndWidth, EndLine, 3000)
					End If
				End If
			End If
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Every column-1 cell of DataGridView3 is numeric, so the same remove-then-add guard applies
	''' without row or tab checks.
	''' </summary>
	Public Sub EditStart3(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView3.EditingControlShowing
		Try
			RemoveHandler DataGridView3.EditingControl.TextChanged, AddressOf CellEditing3
			If DataGridView3.CurrentCell.ColumnIndex = 1 Then
				RemoveHandler DataGridView3.EditingControl.TextChanged, AddressOf CellEditing3
				AddHandler DataGridView3.EditingControl.TextChanged, AddressOf CellEditing3
			End If
		Catch ex As Exception
		End Try
	End Sub
	''' <summary>
	''' This is the same digits-and-comma filter and caret repositioning as in CellEditing2, with a
	''' shorter warning.
	''' </summary>
	Public Sub CellEditing3(ByVal sender As Object, ByVal e As System.EventArgs)
		Dim EndLine As Integer
		Dim EndWidth As Integer
		Try
			If DataGridView3.CurrentCell.ColumnIndex = 1 Then
				Dim TB As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)
				Dim RBYE As String = "[^0-9,]"
				'Проверяем на присутствие запрещенных символов
				If Regex.IsMatch(TB.Text, RBYE) Then
					Dim n As Integer = TB.SelectionStart
					Dim removed As Integer = Regex.Matches(TB.Text.Substring(0, n), RBYE).Count
					TB.Text = Regex.Replace(TB.Text, RBYE, "")
					TB.SelectionStart = n - removed
					EndLine = Me.Height / 2
					EndWidth = Me.Width / 2
					Tt.ForeColor = Color.White
					Tt.ToolTipIcon = ToolTipIcon.Info
					Tt.ToolTipTitle = "Ошибка!"
					Tt.BackColor = Color.DarkRed
					Tt.Show("Введите число!!!", Me, EndWidth, EndLine, 3000)
				End If
			End If
		Catch ex As Exception
		End Try
	End Sub
#End Region
	Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
		Try
			' With no loaded photo (FOTO 0), clicks are ignored.
			If FOTO = 1 Then
				' ComboBox1's visibility serves as the mode flag: visible means the normal layout,
				' so this branch enlarges the picture.
				If ComboBox1.Visible = True Then
					If ToolStrip10.Visible = False Then
						pam3 = 0
					Else : pam3 = 1
					End If
					' Each saved visibility must be read before the control is hidden, or the
					' restore branch would see it as hidden.
					ToolStrip10.Visible = False

					ComboBox1.Visible = False
					TableLayoutPanel1.Visible = False
					TableLayoutPanel2.Visible = False
					If SplitContainer10.Visible = False Then
						pam1 = 0
					Else : pam1 = 1
					End If
					SplitContainer10.Visible = False

					If GroupBox1.Visible = False Then
						pam2 = 0
					Else : pam2 = 1
					End If
					GroupBox1.Visible = False

					ToolStripButton1.Visible = False
					PictureBox1.Dock = DockStyle.Fill

					Label1.Visible = False

					' The image buttons exist only in the DataGridView3 mode, so they are hidden
					' and restored only then.
					If Каталог.DGV.Name = Каталог.DataGridView3.Name Then
						Button1.Visible = False
						Button2.Visible = False
					End If
				Else
					' Controls tracked in pam1 to pam3 return only if they were visible; the
					' others are always shown again.
					PictureBox1.Dock = DockStyle.Top
					If pam3 = 1 Then
						ToolStrip10.Visible = True
					End If
					TableLayoutPanel1.Visible = True
					TableLayoutPanel2.Visible = True

					ComboBox1.Visible = True
					If pam1 = 1 Then
						SplitContainer10.Visible = True
					End If

					If pam2 = 1 Then GroupBox1.Visible = True
					ToolStripButton1.Visible = True

					Label1.Visible = True
					If Каталог.DGV.Name = Каталог.DataGridView3.Name Then
						Button1.Visible = True
						Button2.Visible = True
					End If
				End If
			End If
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Prepares the shared Добавить form with dobavit 100 and both checkboxes hidden, then opens it
	''' modally; Button4_Click does the same.
	''' </summary>
	Private Sub ToolStripMenuItem9_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		Try
			Добавить.CheckBox1.Visible = False
			Добавить.CheckBox2.Visible = False
			Добавить.dobavit = 100
			If MOZHNO = 0 Then
				Добавить.ComboBox1.Text = "Линейная арматура"
				MOZHNO = 1
			End If
			Добавить.ShowDialog()
		Catch ex As Exception
		End Try
	End Sub
	Private Sub ToolStripMenuItem10_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		Try
			' stroka3 comes from the last mouse-down in DataGridView3. An out-of-range value
			' throws, and the exception is ignored.
			DataGridView3.Rows.RemoveAt(stroka3)
		Catch ex As Exception
		End Try
	End Sub
	Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
		Try
			' Only one file can be picked, so FileNames(0) is the chosen image.
			Dim openFD As New OpenFileDialog With {.Multiselect = False, .Filter = "Файлы изображения|*.jpg;*.gif;*.png;*.bmp;"}
			If openFD.ShowDialog = Windows.Forms.DialogResult.OK Then
				' The old image is disposed only after the new one is assigned, so the PictureBox
				' never displays a disposed image.
				Dim oldImage As Image = PictureBox1.Image
				PictureBox1.Image = Image.FromFile(openFD.FileNames(0))
				If oldImage IsNot Nothing Then oldImage.Dispose()
				' kartinka keeps the file path, and FOTO 1 enables the enlarge toggle in
				' PictureBox1_Click.
				kartinka = openFD.FileNames(0)
				FOTO = 1
			End If
		Catch ex As Exception
		End Try
	End Sub
	Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
		Try
			' Shows the placeholder resource, clears the stored path and disables the enlarge
			' toggle.
			PictureBox1.Image = My.Resources.photo
			kartinka = ""
			FOTO = 0
		Catch ex As Exception

		End Try
	End Sub
	Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
		Try
			DataGridView1.Rows.Add()
			' Moving the current cell to the new last row puts it in column 0 ready for typing,
			' and that cell is explicitly made editable.
			DataGridView1.CurrentCell = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(0)
			DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(0).ReadOnly = False

		Catch ex As Exception
		End Try
	End Sub
	Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
		Try
			' A content click in column 2 deletes its row; a header click gives row -1, the
			' removal throws, and the error is ignored.
			If e.ColumnIndex = 2 Then
				DataGridView1.Rows.RemoveAt(e.RowIndex)
			End If
		Catch ex As Exception
		End Try
	End Sub

	Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
		Try
			Добавить.CheckBox1.Visible = False
			Добавить.CheckBox2.Visible = False
			Добавить.dobavit = 100
			If MOZHNO = 0 Then
				Добавить.ComboBox1.Text = "Линейная арматура"
				MOZHNO = 1
			End If

			Добавить.ShowDialog()


		Catch ex As Exception

		End Try
	End Sub
End Class
