' Input filtering and live synchronisation for the controls of a trench editor form whose names
' end in D or U. KeyPress handlers let only digits and Backspace through, and some also let
' through a comma or period. The paired TextChanged handlers turn each period into a comma while
' keeping the caret in place. TextBox3D_TextChanged also keeps one row marked "Остаток" in
' DataGridView1D filled from the Каталог_для_КЛ table of Кабель_основная.Database1DataSet1, then
' calls PLOSHADD and copies the editor fields into BazaD when MOZHNOIZMD is 1. The
' EditingControlShowing handlers attach CellEditing2 or CellEditing2U to the grid's editing
' control, and those handlers strip disallowed characters as the user types.
Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    Private Sub TextBox3D_TextChanged(sender As Object, e As EventArgs) Handles TextBox3D.TextChanged
        Try
            ' The caret is saved first because assigning Text moves it. Replacing "." with ","
            ' keeps the length unchanged, so the saved index is still valid afterwards. Assigning
            ' Text raises TextChanged again inside this call. That nested run finds no period, but
            ' it still runs the rest of this handler once before the outer run continues.
            Dim p = TextBox3D.SelectionStart
            If TextBox3D.Text.Contains(".") Then
                TextBox3D.Text = TextBox3D.Text.Replace(".", ",")
                TextBox3D.SelectionStart = p
            End If
        Catch ex As Exception

        End Try

        ' An empty ComboBox2D ends the handler early, so neither the grid nor BazaD is touched.
        ' ComboBox2D.SelectedIndex is used later as the BazaD row.
        If ComboBox2D.Text = "" Then
            Exit Sub
        End If

        ' The remainder row is created or refreshed only while ComboBox8D has a selected item.
        ' Otherwise only PLOSHADD and the BazaD copy below run.
        If ComboBox8D.SelectedItem <> Nothing Then

            ' On an empty grid the first row becomes the remainder row. Its ordinal in column 0 is
            ' the new RowCount, so it is "1". The "Остаток" tooltip on column 1 is the marker the
            ' Else branch searches for.
            If DataGridView1D.RowCount = 0 Then
                DataGridView1D.Rows.Add()
                DataGridView1D.Item(0, DataGridView1D.RowCount - 1).Value = CStr(DataGridView1D.RowCount)
                DataGridView1D.Item(1, DataGridView1D.RowCount - 1).Value = ComboBox8D.Text
                DataGridView1D.Item(1, DataGridView1D.RowCount - 1).ToolTipText = "Остаток"
                Try
                    ' This is a linear scan of the catalogue. A row matches when ComboBox8D.Text
                    ' equals column 1, a space, then column 9, and the first match wins through
                    ' Exit For. With no match, columns 6 and 9 stay unset. Any exception is
                    ' swallowed and the row keeps the values it already has.
                    For oi As Integer = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                        If ComboBox8D.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(oi).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(oi).Item(9) Then

                            ' Split always returns at least one element. Column 6 gets the text
                            ' before the first '^', and column 9 keeps the whole value. For
                            ' example, "A^B" puts "A" in column 6 and "A^B" in column 9.
                            Dim line As String() = (Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(oi).Item(12).ToString).Split(CType("^", String))

                            If (line.Length > 0) Then
                                DataGridView1D.Item(6, DataGridView1D.RowCount - 1).Value = line(0)
                            End If

                            DataGridView1D.Item(9, DataGridView1D.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(oi).Item(12).ToString
                            Exit For
                        End If
                    Next
                Catch ex As Exception

                End Try

                ' Column 3 is locked and columns 4 and 5 get fixed values, so the user cannot edit
                ' the quantity, unit or column-5 value of the remainder row.
                DataGridView1D.Item(3, DataGridView1D.RowCount - 1).ReadOnly = True
                DataGridView1D.Item(4, DataGridView1D.RowCount - 1).Value = "кв.м"
                ' Cell 4 is treated as a DataGridViewComboBoxCell, and the two per-piece units are
                ' removed from its item list. If the cast fails, the exception is ignored and only
                ' the locked "кв.м" value remains.
                Try
                    Dim cb = CType(DataGridView1D.Item(4, DataGridView1D.RowCount - 1), DataGridViewComboBoxCell)
                    cb.Items.Remove("шт./п.м.")
                    cb.Items.Remove("шт./через")
                Catch ex As Exception

                End Try
                DataGridView1D.Item(4, DataGridView1D.RowCount - 1).ReadOnly = True
                DataGridView1D.Item(5, DataGridView1D.RowCount - 1).Value = ""
                DataGridView1D.Item(5, DataGridView1D.RowCount - 1).ReadOnly = True
                DataGridView1D.Item(8, DataGridView1D.RowCount - 1).Value = "Остаток"

                Try
                    ' All seven leading columns of the remainder row get the same background
                    ' colour. The Else branch uses the same colour when it appends a row.
                    DataGridView1D.Item(0, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    DataGridView1D.Item(1, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    DataGridView1D.Item(2, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    DataGridView1D.Item(3, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    DataGridView1D.Item(4, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    DataGridView1D.Item(5, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    DataGridView1D.Item(6, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                Catch ex As Exception

                End Try


                ' On this path PLOSHADD runs here and again after the branch, so a newly created
                ' remainder row triggers it twice.
                Try : PLOSHADD() : Catch ex11 As Exception : End Try

            Else
                ' The first row whose column-1 tooltip is "Остаток" is refreshed in place. If the
                ' last index is reached without a match, a new remainder row is appended. Example:
                ' with three unmarked rows, i = 2 appends a fourth row with ordinal "4". The loop
                ' bound was fixed at three rows, so the loop ends there.
                For i As Integer = 0 To DataGridView1D.RowCount - 1

                    If DataGridView1D.Item(1, i).ToolTipText = "Остаток" Then

                        ' The in-place refresh rewrites the catalogue-derived cells and units. It
                        ' does not recolour the row, does not prune the unit list and does not
                        ' call PLOSHADD. The call after the branch still covers PLOSHADD.
                        DataGridView1D.Item(1, i).Value = ComboBox8D.Text
                        DataGridView1D.Item(1, i).ToolTipText = "Остаток"
                        Try
                            For oi As Integer = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                If ComboBox8D.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(oi).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(oi).Item(9) Then

                                    Dim line As String() = (Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(oi).Item(12).ToString).Split(CType("^", String))

                                    If (line.Length > 0) Then
                                        DataGridView1D.Item(6, i).Value = line(0)
                                    End If

                                    DataGridView1D.Item(9, i).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(oi).Item(12).ToString
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception

                        End Try

                        DataGridView1D.Item(3, i).ReadOnly = True
                        DataGridView1D.Item(4, i).Value = "кв.м"
                        DataGridView1D.Item(4, i).ReadOnly = True
                        DataGridView1D.Item(5, i).Value = ""
                        DataGridView1D.Item(5, i).ReadOnly = True
                        DataGridView1D.Item(8, i).Value = "Остаток"

                        ' Stopping at the first marked row means at most one row is updated on
                        ' each change.
                        Exit For
                    ElseIf i = DataGridView1D.RowCount - 1 Then
                        ' This append path repeats the empty-grid setup, using the new last row as
                        ' the target.
                        DataGridView1D.Rows.Add()
                        DataGridView1D.Item(0, DataGridView1D.RowCount - 1).Value = CStr(DataGridView1D.RowCount)
                        DataGridView1D.Item(1, DataGridView1D.RowCount - 1).Value = ComboBox8D.Text
                        DataGridView1D.Item(1, DataGridView1D.RowCount - 1).ToolTipText = "Остаток"
                        Try
                            For oi As Integer = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                If ComboBox8D.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(oi).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(oi).Item(9) Then

                                    Dim line As String() = (Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(oi).Item(12).ToString).Split(CType("^", String))

                                    If (line.Length > 0) Then
                                        DataGridView1D.Item(6, DataGridView1D.RowCount - 1).Value = line(0)
                                    End If

                                    DataGridView1D.Item(9, DataGridView1D.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(oi).Item(12).ToString
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception

                        End Try

                        DataGridView1D.Item(3, DataGridView1D.RowCount - 1).ReadOnly = True
                        DataGridView1D.Item(4, DataGridView1D.RowCount - 1).Value = "кв.м"
                        Try
                            Dim cb = CType(DataGridView1D.Item(4, DataGridView1D.RowCount - 1), DataGridViewComboBoxCell)
                            cb.Items.Remove("шт./п.м.")
                            cb.Items.Remove("шт./через")
                        Catch ex As Exception

                        End Try
                        DataGridView1D.Item(4, DataGridView1D.RowCount - 1).ReadOnly = True
                        DataGridView1D.Item(5, DataGridView1D.RowCount - 1).Value = ""
                        DataGridView1D.Item(5, DataGridView1D.RowCount - 1).ReadOnly = True
                        DataGridView1D.Item(8, DataGridView1D.RowCount - 1).Value = "Остаток"

                        Try
                            DataGridView1D.Item(0, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                            DataGridView1D.Item(1, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                            DataGridView1D.Item(2, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                            DataGridView1D.Item(3, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                            DataGridView1D.Item(4, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                            DataGridView1D.Item(5, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                            DataGridView1D.Item(6, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                        Catch ex As Exception

                        End Try

                        Try : PLOSHADD() : Catch ex11 As Exception : End Try

                    End If
                Next
            End If
        End If

        ' PLOSHADD runs on every change that passes the ComboBox2D check, whether or not
        ' ComboBox8D has a selection. Its failures are ignored.
        Try : PLOSHADD() : Catch ex11 As Exception : End Try

        Try
            ' The current inputs are copied into the BazaD row picked by ComboBox2D only while
            ' MOZHNOIZMD is 1. Column 1 gets ComboBox3D's index as a string, and columns 2–4 get
            ' the three texts. TextBox3D's text is stored after the period-to-comma replacement.
            ' Example: ComboBox2D index 2 and ComboBox3D index 0 give BazaD(2, 1) = "0". An
            ' out-of-range index throws, and the catch ignores it.
            If MOZHNOIZMD = 1 Then
                BazaD(ComboBox2D.SelectedIndex, 1) = CStr(ComboBox3D.SelectedIndex)
                BazaD(ComboBox2D.SelectedIndex, 2) = TextBox1D.Text
                BazaD(ComboBox2D.SelectedIndex, 3) = TextBox2D.Text
                BazaD(ComboBox2D.SelectedIndex, 4) = TextBox3D.Text

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The hint depends on Panel2Collapsed of SplitContainer3D. When the panel is shown the hint
    ''' reads "Развернуть", and when it is collapsed the hint reads "Свернуть".
    ''' </summary>
    Private Sub Button12D_MouseHover(sender As Object, e As EventArgs) Handles Button12D.MouseHover

        Try
            If SplitContainer3D.Panel2Collapsed = False Then
                ToolTip1.SetToolTip(Me.Button12D, "Развернуть изображение!")
            Else
                ToolTip1.SetToolTip(Me.Button12D, "Свернуть изображение!")
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Integer-only filter: any key that is not a digit or Backspace is swallowed by setting
    ''' e.Handled. Char.IsDigit also accepts Unicode decimal digits from other scripts.
    ''' </summary>
    Private Sub TextBox4D_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox4D.KeyPress

        If Not Char.IsDigit(e.KeyChar) Then
            If Not (e.KeyChar = ChrW(Keys.Back)) Then e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Same integer-only filter as TextBox4D.
    ''' </summary>
    Private Sub TextBox11D_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11D.KeyPress

        If Not Char.IsDigit(e.KeyChar) Then
            If Not (e.KeyChar = ChrW(Keys.Back)) Then e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Decimal filter: digits, comma, period and Backspace pass. A typed period is allowed because
    ''' TextBox5D_TextChanged turns it into a comma.
    ''' </summary>
    Private Sub TextBox5D_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5D.KeyPress

        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> CChar(",") AndAlso e.KeyChar <> CChar(".") Then
            If Not (e.KeyChar = ChrW(Keys.Back)) Then e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Example: "1.5" with the caret at 3 becomes "1,5" with the caret still at 3. The nested
    ''' TextChanged raised by the assignment finds no period and changes nothing.
    ''' </summary>
    Private Sub TextBox5D_TextChanged(sender As Object, e As EventArgs) Handles TextBox5D.TextChanged
        Try
            Dim p = TextBox5D.SelectionStart
            If TextBox5D.Text.Contains(".") Then
                TextBox5D.Text = TextBox5D.Text.Replace(".", ",")
                TextBox5D.SelectionStart = p
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Integer-only filter, like TextBox4D.
    ''' </summary>
    Private Sub TextBox6D_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox6D.KeyPress

        If Not Char.IsDigit(e.KeyChar) Then
            If Not (e.KeyChar = ChrW(Keys.Back)) Then e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Decimal filter paired with TextBox7D_TextChanged, which replaces periods with commas.
    ''' </summary>
    Private Sub TextBox7D_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox7D.KeyPress

        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> CChar(",") AndAlso e.KeyChar <> CChar(".") Then
            If Not (e.KeyChar = ChrW(Keys.Back)) Then e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Replaces periods with commas and restores the caret, as TextBox5D_TextChanged does.
    ''' </summary>
    Private Sub TextBox7D_TextChanged(sender As Object, e As EventArgs) Handles TextBox7D.TextChanged
        Try
            Dim p = TextBox7D.SelectionStart
            If TextBox7D.Text.Contains(".") Then
                TextBox7D.Text = TextBox7D.Text.Replace(".", ",")
                TextBox7D.SelectionStart = p
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Integer-only filter, like TextBox4D.
    ''' </summary>
    Private Sub TextBox22D_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox22D.KeyPress

        If Not Char.IsDigit(e.KeyChar) Then
            If Not (e.KeyChar = ChrW(Keys.Back)) Then e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Decimal filter paired with the period-to-comma handler below.
    ''' </summary>
    Private Sub TextBox24D_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox24D.KeyPress

        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> CChar(",") AndAlso e.KeyChar <> CChar(".") Then
            If Not (e.KeyChar = ChrW(Keys.Back)) Then e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Replaces periods with commas and keeps the caret position.
    ''' </summary>
    Private Sub TextBox24D_TextChanged(sender As Object, e As EventArgs) Handles TextBox24D.TextChanged
        Try
            Dim p = TextBox24D.SelectionStart
            If TextBox24D.Text.Contains(".") Then
                TextBox24D.Text = TextBox24D.Text.Replace(".", ",")
                TextBox24D.SelectionStart = p
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Decimal filter paired with TextBox25D_TextChanged.
    ''' </summary>
    Private Sub TextBox25D_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox25D.KeyPress

        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> CChar(",") AndAlso e.KeyChar <> CChar(".") Then
            If Not (e.KeyChar = ChrW(Keys.Back)) Then e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Replaces periods with commas and keeps the caret position.
    ''' </summary>
    Private Sub TextBox25D_TextChanged(sender As Object, e As EventArgs) Handles TextBox25D.TextChanged
        Try
            Dim p = TextBox25D.SelectionStart
            If TextBox25D.Text.Contains(".") Then
                TextBox25D.Text = TextBox25D.Text.Replace(".", ",")
                TextBox25D.SelectionStart = p
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Decimal filter paired with TextBox26D_TextChanged.
    ''' </summary>
    Private Sub TextBox26D_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox26D.KeyPress

        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> CChar(",") AndAlso e.KeyChar <> CChar(".") Then
            If Not (e.KeyChar = ChrW(Keys.Back)) Then e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Replaces periods with commas and keeps the caret position.
    ''' </summary>
    Private Sub TextBox26D_TextChanged(sender As Object, e As EventArgs) Handles TextBox26D.TextChanged
        Try
            Dim p = TextBox26D.SelectionStart
            If TextBox26D.Text.Contains(".") Then
                TextBox26D.Text = TextBox26D.Text.Replace(".", ",")
                TextBox26D.SelectionStart = p
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Only edits in columns 2, 3 and 5 get the character filter. The editing control can be reused
    ''' between edits, so RemoveHandler before AddHandler keeps CellEditing2 subscribed at most
    ''' once. The handler stays attached afterwards, which is why CellEditing2 checks the column
    ''' again.
    ''' </summary>
    Public Sub editStart2(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView1D.EditingControlShowing
        Try
            If DataGridView1D.RowCount > 0 Then
                If DataGridView1D.CurrentCell.ColumnIndex = 2 Or DataGridView1D.CurrentCell.ColumnIndex = 3 Or DataGridView1D.CurrentCell.ColumnIndex = 5 Then
                    RemoveHandler DataGridView1D.EditingControl.TextChanged, AddressOf CellEditing2
                    AddHandler DataGridView1D.EditingControl.TextChanged, AddressOf CellEditing2
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The sender is cast to a text-box editing control. If the cast fails, the catch ignores it.
    ''' </summary>
    Public Sub CellEditing2(sender As Object, e As EventArgs)
        Try
            If DataGridView1D.CurrentCell.ColumnIndex = 2 Or DataGridView1D.CurrentCell.ColumnIndex = 3 Or DataGridView1D.CurrentCell.ColumnIndex = 5 Then
                Dim txtBox As DataGridViewTextBoxEditingControl = sender
                ' Digits, commas and minus signs survive. A period is removed here rather than
                ' turned into a comma.
                Dim format As String = "[^0-9,-]"
                If System.Text.RegularExpressions.Regex.IsMatch(txtBox.Text, format) Then
                    Dim p = txtBox.SelectionStart
                    ' Only matches before the caret are counted, because those are the characters
                    ' that shift it. Assigning Text raises TextChanged again, and that nested run
                    ' finds nothing to strip.
                    Dim removed As Integer = System.Text.RegularExpressions.Regex.Matches(txtBox.Text.Substring(0, p), format).Count
                    txtBox.Text = System.Text.RegularExpressions.Regex.Replace(txtBox.Text, format, String.Empty)

                    ' The caret moves back by the characters removed before it. Typing "a" after
                    ' "12" leaves "12" and moves the caret from 3 to 2.
                    txtBox.SelectionStart = p - removed

                    ' The warning is placed at half the form's width and height, in form
                    ' coordinates. Dividing with / gives a Double, which is rounded to even on
                    ' conversion. A width of 801 gives 400.5, which rounds to 400. The warning
                    ' shows for 3000 ms.
                    Dim cent11 As Integer = Me.Height / 2
                    Dim cent12 As Integer = Me.Width / 2
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите целое число (с запятой)!!!", Me, cent12, cent11, 3000)

                End If
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Inserts "Ø" at the caret in TextBox21D, replacing any selected text.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        Try
            TextBox21D.SelectedText = "Ø"
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Integer-only filter: digits and Backspace pass.
    ''' </summary>
    Private Sub TextBox4U_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox4U.KeyPress

        If Not Char.IsDigit(e.KeyChar) Then
            If Not (e.KeyChar = ChrW(Keys.Back)) Then e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Integer-only filter: digits and Backspace pass.
    ''' </summary>
    Private Sub TextBox7U_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox7U.KeyPress

        If Not Char.IsDigit(e.KeyChar) Then
            If Not (e.KeyChar = ChrW(Keys.Back)) Then e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Decimal filter. The ","c and "."c literals mean the same as CChar(",") and CChar(".") in the
    ''' other handlers.
    ''' </summary>
    Private Sub TextBox5U_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5U.KeyPress

        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> ","c AndAlso e.KeyChar <> "."c Then
            If Not (e.KeyChar = ChrW(Keys.Back)) Then e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Replaces periods with commas and keeps the caret position.
    ''' </summary>
    Private Sub TextBox5U_TextChanged(sender As Object, e As EventArgs) Handles TextBox5U.TextChanged
        Try
            Dim p = TextBox5U.SelectionStart
            If TextBox5U.Text.Contains(".") Then
                TextBox5U.Text = TextBox5U.Text.Replace(".", ",")
                TextBox5U.SelectionStart = p
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Integer-only filter: digits and Backspace pass.
    ''' </summary>
    Private Sub TextBox6U_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox6U.KeyPress

        If Not Char.IsDigit(e.KeyChar) Then
            If Not (e.KeyChar = ChrW(Keys.Back)) Then e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Only column 4 of DataGridView2U gets the filter. The handler is removed and then re-added so
    ''' it is attached at most once.
    ''' </summary>
    Public Sub editStart2U(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView2U.EditingControlShowing
        Try
            If DataGridView2U.RowCount > 0 Then
                If DataGridView2U.CurrentCell.ColumnIndex = 4 Then

                    RemoveHandler DataGridView2U.EditingControl.TextChanged, AddressOf CellEditing2U
                    AddHandler DataGridView2U.EditingControl.TextChanged, AddressOf CellEditing2U
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Works like CellEditing2 but checks column 4 of DataGridView2U.
    ''' </summary>
    Public Sub CellEditing2U(sender As Object, e As EventArgs)
        Try
            If DataGridView2U.CurrentCell.ColumnIndex = 4 Then

                Dim txtBox As DataGridViewTextBoxEditingControl = sender

                ' Unlike CellEditing2, the minus sign is stripped here, so only digits and commas
                ' remain.
                Dim format As String = "[^0-9,]"
                If System.Text.RegularExpressions.Regex.IsMatch(txtBox.Text, format) Then
                    Dim p = txtBox.SelectionStart
                    Dim removed As Integer = System.Text.RegularExpressions.Regex.Matches(txtBox.Text.Substring(0, p), format).Count
                    txtBox.Text = System.Text.RegularExpressions.Regex.Replace(txtBox.Text, format, String.Empty)

                    ' The caret moves back as in CellEditing2.
                    txtBox.SelectionStart = p - removed

                    Dim cent11 As Integer = Me.Height / 2
                    Dim cent12 As Integer = Me.Width / 2
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите целое число (с запятой)!!!", Me, cent12, cent11, 3000)

                End If
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Unlike Button12D, this hint is based on Panel1Collapsed of SplitContainer3U.
    ''' </summary>
    Private Sub Button12U_MouseHover(sender As Object, e As EventArgs) Handles Button12U.MouseHover

        Try
            If SplitContainer3U.Panel1Collapsed = False Then
                ToolTip1.SetToolTip(Me.Button12U, "Развернуть изображение!")
            Else
                ToolTip1.SetToolTip(Me.Button12U, "Свернуть изображение!")
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Decimal filter paired with TextBox20U_TextChanged.
    ''' </summary>
    Private Sub TextBox20U_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox20U.KeyPress

        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> CChar(",") AndAlso e.KeyChar <> CChar(".") Then
            If Not (e.KeyChar = ChrW(Keys.Back)) Then e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Replaces periods with commas and keeps the caret position.
    ''' </summary>
    Private Sub TextBox20U_TextChanged(sender As Object, e As EventArgs) Handles TextBox20U.TextChanged
        Try
            Dim p = TextBox20U.SelectionStart
            If TextBox20U.Text.Contains(".") Then
                TextBox20U.Text = TextBox20U.Text.Replace(".", ",")
                TextBox20U.SelectionStart = p
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Decimal filter paired with TextBox21U_TextChanged.
    ''' </summary>
    Private Sub TextBox21U_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox21U.KeyPress

        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> CChar(",") AndAlso e.KeyChar <> CChar(".") Then
            If Not (e.KeyChar = ChrW(Keys.Back)) Then e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Replaces periods with commas and keeps the caret position.
    ''' </summary>
    Private Sub TextBox21U_TextChanged(sender As Object, e As EventArgs) Handles TextBox21U.TextChanged
        Try
            Dim p = TextBox21U.SelectionStart
            If TextBox21U.Text.Contains(".") Then
                TextBox21U.Text = TextBox21U.Text.Replace(".", ",")
                TextBox21U.SelectionStart = p
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Decimal filter: digits, comma, period and Backspace pass. No TextChanged handler for this
    ''' box is shown in this class, so a typed period is not converted here.
    ''' </summary>
    Private Sub TextBox22U_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox22U.KeyPress

        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> CChar(",") AndAlso e.KeyChar <> CChar(".") Then
            If Not (e.KeyChar = ChrW(Keys.Back)) Then e.Handled = True
        End If

    End Sub

End Class
