' Reacts to edits in TextBox1 and TextBox2 by turning "." into ",", keeping one marked row of
' DataGridView1 in step with the ComboBox8 selection, recalculating through PLOSHAD and, when
' MOZHNOIZM is 1, copying ComboBox3's index and the three text box values into Baza at the row
' chosen by ComboBox2. The marked row is the one whose column 1 cell carries the tooltip
' "Остаток"; its columns 6 and 9 come from the first row of
' Кабель_основная.Database1DataSet1.Каталог_для_КЛ whose columns 1 and 9, joined by a space, equal
' the ComboBox8 text. Nothing past the separator fix runs until ComboBox2 has text. The KeyPress
' handlers for TextBox2 and TextBox3 drop every typed character other than digits, comma, period
' and backspace. Many steps sit in empty Try blocks, so a failing step is skipped silently and the
' handler carries on with the next one.
Imports System.Data.OleDb
Imports System.Management
Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every change to TextBox1, including the change it makes itself below, so each
    ''' keystroke rewrites the marked row's derived cells and re-runs PLOSHAD.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        Try
            ' The caret is saved because assigning Text moves it; replacing one character with one
            ' character keeps the length, so the saved position still fits, e.g. typing "2."
            ' leaves "2," with the caret still after the comma.
            Dim selnum1 As Integer = TextBox1.SelectionStart
            ' Assigning Text raises TextChanged again inside this call; the nested run finds no
            ' "." and does the full update, and then this outer run goes on through the same steps
            ' with the same text.
            If TextBox1.Text.Contains(".") = True Then TextBox1.Text = TextBox1.Text.Replace(".", ",") : TextBox1.SelectionStart = selnum1
        Catch ex As Exception
        End Try

        ' Without a ComboBox2 selection there is no Baza row to write, so the grid is left alone,
        ' although the separator fix above has already been applied.
        If ComboBox2.Text = "" Then Exit Sub
        ' Grid work happens only while ComboBox8 has a selected item; otherwise control drops
        ' straight to PLOSHAD and the Baza write at the end.
        If ComboBox8.SelectedItem <> Nothing Then
            ' With an empty grid there is nothing to search, so the marked row is created directly
            ' as row 1.
            If DataGridView1.RowCount = 0 Then
                DataGridView1.Rows.Add()
                ' Column 0 holds the 1-based row number taken from the count after the add, so the
                ' first row gets "1".
                DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = CStr(DataGridView1.RowCount)
                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = ComboBox8.Text
                ' This tooltip is the marker the search loop below looks for, so later edits
                ' update this row instead of adding another one.
                DataGridView1.Item(1, DataGridView1.RowCount - 1).ToolTipText = "Остаток"
                ' Any exception during the catalog lookup is swallowed, and columns 6 and 9 then
                ' stay unset for this row.
                Try
                    ' Linear search over the catalog table; the first matching row wins because of
                    ' Exit For.
                    For i = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                        ' The match key is catalog column 1, a space, then column 9; for example
                        ' values "A" and "B" match a ComboBox8 text of "A B" and nothing else.
                        If ComboBox8.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9) Then
                            ' String.Split always returns at least one piece, so MUF is never
                            ' empty: "X^Y" gives column 6 "X" and column 9 the whole "X^Y", while
                            ' a value with no "^" goes unchanged into both.
                            Dim MUF() As String = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(12).ToString().Split("^")
                            If MUF.Length > 0 Then DataGridView1.Item(6, DataGridView1.RowCount - 1).Value = MUF(0)
                            DataGridView1.Item(9, DataGridView1.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(12).ToString()
                            Exit For
                        End If
                    Next
                Catch
                End Try
                ' Column 3 is locked on the marked row; its unit in column 4 and the value in
                ' column 5 are fixed and locked just below.
                DataGridView1.Item(3, DataGridView1.RowCount - 1).ReadOnly = True
                DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = "кв.м"
                ' The cast fails if column 4's cell is not a combo box cell; the catch then skips
                ' trimming and the code goes on to lock the cell.
                Try
                    Dim cb As Windows.Forms.DataGridViewComboBoxCell = DataGridView1.Item(4, DataGridView1.RowCount - 1)
                    ' Only this cell's own item list is trimmed, leaving the per-piece units
                    ' available in other rows of the column.
                    cb.Items.Remove("шт./п.м.")
                    cb.Items.Remove("шт./через")
                Catch
                End Try
                DataGridView1.Item(4, DataGridView1.RowCount - 1).ReadOnly = True
                DataGridView1.Item(5, DataGridView1.RowCount - 1).Value = ""
                DataGridView1.Item(5, DataGridView1.RowCount - 1).ReadOnly = True
                ' Column 8 repeats the marker text as a visible value, while the tooltip set
                ' earlier is what the search loop actually checks.
                DataGridView1.Item(8, DataGridView1.RowCount - 1).Value = "Остаток"
                Try
                    ' Columns 0 to 6 get a light green background so the marked row stands out;
                    ' only newly created marked rows are coloured.
                    DataGridView1.Item(0, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    DataGridView1.Item(1, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    DataGridView1.Item(2, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    DataGridView1.Item(3, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    DataGridView1.Item(4, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    DataGridView1.Item(5, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    DataGridView1.Item(6, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                Catch ex As Exception
                End Try
                Try
                    ' PLOSHAD is also called unconditionally after this block, so on this path it
                    ' runs twice per change.
                    PLOSHAD()
                Catch
                End Try
            Else
                ' Looks for an existing marked row; the first one found is updated in place and
                ' the loop ends there.
                For C = 0 To DataGridView1.RowCount - 1
                    If DataGridView1.Item(1, C).ToolTipText = "Остаток" Then
                        ' If the new ComboBox8 text has no catalog match, columns 6 and 9 keep the
                        ' values from the previous selection.
                        DataGridView1.Item(1, C).Value = ComboBox8.Text
                        DataGridView1.Item(1, C).ToolTipText = "Остаток"
                        Try
                            For i = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                If ComboBox8.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9) Then
                                    Dim MUF() As String = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(12).ToString().Split("^")
                                    If MUF.Length > 0 Then DataGridView1.Item(6, C).Value = MUF(0)
                                    DataGridView1.Item(9, C).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(12).ToString()
                                    Exit For
                                End If
                            Next
                        Catch
                        End Try
                        ' The locks and fixed values are re-applied, but the unit list trimming
                        ' and row colouring done at creation are not repeated here.
                        DataGridView1.Item(3, C).ReadOnly = True
                        DataGridView1.Item(4, C).Value = "кв.м"
                        DataGridView1.Item(4, C).ReadOnly = True
                        DataGridView1.Item(5, C).Value = ""
                        DataGridView1.Item(5, C).ReadOnly = True
                        DataGridView1.Item(8, C).Value = "Остаток"
                        Exit For
                    Else
                        ' Reaching the last row without a marker means none exists, so a new
                        ' marked row is appended; with three unmarked rows the new one is numbered
                        ' "4".
                        If C = DataGridView1.RowCount - 1 Then
                            ' A VB For evaluates its upper bound once, so the row added here is
                            ' not visited and the loop ends after this pass.
                            DataGridView1.Rows.Add()
                            DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = CStr(DataGridView1.RowCount)
                            DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = ComboBox8.Text
                            DataGridView1.Item(1, DataGridView1.RowCount - 1).ToolTipText = "Остаток"
                            Try
                                For i = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                    If ComboBox8.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9) Then
                                        Dim MUF() As String = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(12).ToString().Split("^")
                                        If MUF.Length > 0 Then DataGridView1.Item(6, DataGridView1.RowCount - 1).Value = MUF(0)
                                        DataGridView1.Item(9, DataGridView1.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(12).ToString()
                                        Exit For
                                    End If
                                Next
                            Catch
                            End Try
                            ' The same setup as for the first row: lock column 3, fix and lock the
                            ' unit and column 5, set the column 8 text, colour the row and
                            ' recalculate.
                            DataGridView1.Item(3, DataGridView1.RowCount - 1).ReadOnly = True
                            DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = "кв.м"
                            Try
                                Dim cb As Windows.Forms.DataGridViewComboBoxCell = DataGridView1.Item(4, DataGridView1.RowCount - 1)
                                cb.Items.Remove("шт./п.м.")
                                cb.Items.Remove("шт./через")
                            Catch
                            End Try
                            DataGridView1.Item(4, DataGridView1.RowCount - 1).ReadOnly = True
                            DataGridView1.Item(5, DataGridView1.RowCount - 1).Value = ""
                            DataGridView1.Item(5, DataGridView1.RowCount - 1).ReadOnly = True
                            DataGridView1.Item(8, DataGridView1.RowCount - 1).Value = "Остаток"
                            Try
                                DataGridView1.Item(0, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Item(1, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Item(2, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Item(3, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Item(4, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Item(5, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Item(6, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                            Catch ex As Exception
                            End Try
                            Try
                                PLOSHAD()
                            Catch
                            End Try
                        End If
                    End If
                Next
            End If
        End If
        Try
            ' Runs on every change that passes the ComboBox2 check, even when ComboBox8 has no
            ' selection and the grid was not touched.
            PLOSHAD()
        Catch
        End Try
        Try
            ' Baza is written only while MOZHNOIZM equals 1; the Baza row index is ComboBox2's
            ' selected index, and an out-of-range index or any other failure is swallowed.
            If MOZHNOIZM = 1 Then
                ' The ComboBox3 index is stored as text, so selecting its third item stores "2".
                Baza(ComboBox2.SelectedIndex, 1) = CStr(ComboBox3.SelectedIndex)
                Baza(ComboBox2.SelectedIndex, 2) = TextBox1.Text
                Baza(ComboBox2.SelectedIndex, 3) = TextBox2.Text
                Baza(ComboBox2.SelectedIndex, 4) = TextBox3.Text
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Digits, comma and period pass, and TextBox2_TextChanged turns each period into a comma;
    ''' characters are checked one at a time, so text such as "1,2,3" can still be typed.
    ''' </summary>
    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            ' Chr(8) is backspace, let through so that deleting still works.
            If e.KeyChar <> Chr(8) Then
                ' Setting Handled drops the character before the text box inserts it.
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Identical to TextBox1_TextChanged apart from the text box whose separator it fixes, so
    ''' either box updates the same grid row and the same Baza entry, copying all three box values
    ''' each time.
    ''' </summary>
    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        Try
            Dim selnum1 As Integer = TextBox2.SelectionStart
            ' Assigning Text re-enters this handler, as with TextBox1, and the restored caret
            ' position stays valid because the length does not change.
            If TextBox2.Text.Contains(".") = True Then TextBox2.Text = TextBox2.Text.Replace(".", ",") : TextBox2.SelectionStart = selnum1
        Catch ex As Exception
        End Try

        ' Same gate as in TextBox1: no grid or Baza work until ComboBox2 has text.
        If ComboBox2.Text = "" Then Exit Sub
        If ComboBox8.SelectedItem <> Nothing Then
            ' The empty-grid branch builds the marked row exactly as TextBox1's handler does.
            If DataGridView1.RowCount = 0 Then
                DataGridView1.Rows.Add()
                DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = CStr(DataGridView1.RowCount)
                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = ComboBox8.Text
                DataGridView1.Item(1, DataGridView1.RowCount - 1).ToolTipText = "Остаток"
                Try
                    For i = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                        If ComboBox8.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9) Then
                            Dim MUF() As String = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(12).ToString().Split("^")
                            If MUF.Length > 0 Then DataGridView1.Item(6, DataGridView1.RowCount - 1).Value = MUF(0)
                            DataGridView1.Item(9, DataGridView1.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(12).ToString()
                            Exit For
                        End If
                    Next
                Catch
                End Try
                DataGridView1.Item(3, DataGridView1.RowCount - 1).ReadOnly = True
                DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = "кв.м"
                Try
                    Dim cb As Windows.Forms.DataGridViewComboBoxCell = DataGridView1.Item(4, DataGridView1.RowCount - 1)
                    cb.Items.Remove("шт./п.м.")
                    cb.Items.Remove("шт./через")
                Catch
                End Try
                DataGridView1.Item(4, DataGridView1.RowCount - 1).ReadOnly = True
                DataGridView1.Item(5, DataGridView1.RowCount - 1).Value = ""
                DataGridView1.Item(5, DataGridView1.RowCount - 1).ReadOnly = True
                DataGridView1.Item(8, DataGridView1.RowCount - 1).Value = "Остаток"
                Try
                    DataGridView1.Item(0, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    DataGridView1.Item(1, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    DataGridView1.Item(2, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    DataGridView1.Item(3, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    DataGridView1.Item(4, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    DataGridView1.Item(5, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    DataGridView1.Item(6, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                Catch ex As Exception
                End Try
                Try
                    PLOSHAD()
                Catch
                End Try
            Else
                ' The marker search, in-place update and append fallback follow the same rules as
                ' in TextBox1's handler.
                For C = 0 To DataGridView1.RowCount - 1
                    If DataGridView1.Item(1, C).ToolTipText = "Остаток" Then
                        DataGridView1.Item(1, C).Value = ComboBox8.Text
                        DataGridView1.Item(1, C).ToolTipText = "Остаток"
                        Try
                            For i = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                If ComboBox8.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9) Then
                                    Dim MUF() As String = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(12).ToString().Split("^")
                                    If MUF.Length > 0 Then DataGridView1.Item(6, C).Value = MUF(0)
                                    DataGridView1.Item(9, C).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(12).ToString()
                                    Exit For
                                End If
                            Next
                        Catch
                        End Try
                        DataGridView1.Item(3, C).ReadOnly = True
                        DataGridView1.Item(4, C).Value = "кв.м"
                        DataGridView1.Item(4, C).ReadOnly = True
                        DataGridView1.Item(5, C).Value = ""
                        DataGridView1.Item(5, C).ReadOnly = True
                        DataGridView1.Item(8, C).Value = "Остаток"
                        Exit For
                    Else
                        ' Appends a marked row only after every existing row has been checked
                        ' without finding the marker.
                        If C = DataGridView1.RowCount - 1 Then
                            DataGridView1.Rows.Add()
                            DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = CStr(DataGridView1.RowCount)
                            DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = ComboBox8.Text
                            DataGridView1.Item(1, DataGridView1.RowCount - 1).ToolTipText = "Остаток"
                            Try
                                For i = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                    If ComboBox8.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9) Then
                                        Dim MUF() As String = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(12).ToString().Split("^")
                                        If MUF.Length > 0 Then DataGridView1.Item(6, DataGridView1.RowCount - 1).Value = MUF(0)
                                        DataGridView1.Item(9, DataGridView1.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(12).ToString()
                                        Exit For
                                    End If
                                Next
                            Catch
                            End Try
                            DataGridView1.Item(3, DataGridView1.RowCount - 1).ReadOnly = True
                            DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = "кв.м"
                            Try
                                Dim cb As Windows.Forms.DataGridViewComboBoxCell = DataGridView1.Item(4, DataGridView1.RowCount - 1)
                                cb.Items.Remove("шт./п.м.")
                                cb.Items.Remove("шт./через")
                            Catch
                            End Try
                            DataGridView1.Item(4, DataGridView1.RowCount - 1).ReadOnly = True
                            DataGridView1.Item(5, DataGridView1.RowCount - 1).Value = ""
                            DataGridView1.Item(5, DataGridView1.RowCount - 1).ReadOnly = True
                            DataGridView1.Item(8, DataGridView1.RowCount - 1).Value = "Остаток"
                            Try
                                DataGridView1.Item(0, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Item(1, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Item(2, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Item(3, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Item(4, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Item(5, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Item(6, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                            Catch ex As Exception
                            End Try
                            Try
                                PLOSHAD()
                            Catch
                            End Try
                        End If
                    End If
                Next
            End If
        End If
        Try
            ' PLOSHAD recalculates from the grid after any row changes made above.
            PLOSHAD()
        Catch
        End Try
        Try
            ' Writes ComboBox3's index and all three text values into the Baza row for ComboBox2,
            ' as in TextBox1's handler.
            If MOZHNOIZM = 1 Then
                Baza(ComboBox2.SelectedIndex, 1) = CStr(ComboBox3.SelectedIndex)
                Baza(ComboBox2.SelectedIndex, 2) = TextBox1.Text
                Baza(ComboBox2.SelectedIndex, 3) = TextBox2.Text
                Baza(ComboBox2.SelectedIndex, 4) = TextBox3.Text
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Same filter as for TextBox2: digits, comma, period and backspace pass and every other
    ''' character is dropped, and the text reaches Baza column 4 through the handlers above.
    ''' </summary>
    Private Sub TextBox3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
            End If
        End If
    End Sub

End Class
