' Builds per-section cable lengths from the route rows of DataGridView1 into row 0 of
' DataGridView3, derives row 1 from them, copies values between columns and writes the edited
' values back into DataGridView1. A section ends at each checked, visible "Муфта" row, and each
' section takes three grid columns, which is why both Button2 (starting at column 1) and Button3
' (starting at column 2) step the column index by 3. Columns whose header is "ПЛАН" are treated
' differently throughout, and rows 0 to 5 of DataGridView3 are the only rows any handler reads or
' writes. Button4 reads the row 0 totals that Button2 writes, and Button3 saves whatever
' DataGridView3 holds at that moment.
Partial Public Class Кабель_редактор
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Sums the lengths of checked, visible route rows between "Муфта" rows and writes each rounded
    ''' section total to row 0 of DataGridView3, starting at column 1 and moving three columns per
    ''' section.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            ' Each "ПЛАН" column is shown and its first six rows are emptied, so a recalculation
            ' never leaves totals from a previous run there.
            For k As Integer = 0 To DataGridView3.Columns.Count - 1 Step 1
                If DataGridView3.Columns(k).HeaderText = "ПЛАН" Then
                    DataGridView3.Columns(k).Visible = True
                    For j As Integer = 0 To 5 Step 1
                        DataGridView3(k, j).Value = ""
                    Next
                End If
            Next
            Dim vsego As Double = 0
            Dim sechenie As Integer = 1
            ' "!Все" counts every cable and closed-crossing row at its full length; any other
            ' ComboBox2 text counts only rows whose column 18 route list names that text.
            If ComboBox2.Text = "!Все" Then
                For i As Integer = 0 To DataGridView1.Rows.Count - 1 Step 1
                    ' Unchecked rows and rows hidden by a filter add nothing and do not close a
                    ' section.
                    If DataGridView1.Item(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then
                        If DataGridView1.Item(6, i).Value = "Кабельная линия" Or DataGridView1.Item(6, i).Value = "Закрытый переход" Then
                            ' Column 9 is used when it holds something, and column 8 otherwise; if
                            ' column 9 cannot be converted, the Catch adds column 8 instead.
                            If DataGridView1.Item(9, i).Value <> "" And DataGridView1.Item(9, i).Value <> Nothing Then
                                Try
                                    ' The dot is turned into a comma before the late-bound
                                    ' string-to-Double conversion, so either separator is accepted
                                    ' as typed wherever the current culture uses a comma.
                                    vsego = vsego + DataGridView1.Item(9, i).Value.ToString.Replace(".", ",")
                                Catch ex As Exception
                                    vsego = vsego + DataGridView1.Item(8, i).Value.ToString.Replace(".", ",")
                                End Try
                            Else
                                If DataGridView1.Item(8, i).Value <> "" And DataGridView1.Item(8, i).Value <> Nothing Then
                                    vsego = vsego + DataGridView1.Item(8, i).Value.ToString.Replace(".", ",")
                                End If
                            End If
                        End If
                        ' A "Муфта" row closes the running section and opens the next one with its
                        ' own length. For example, cable rows 100.4 and 50, then a Муфта of 3,
                        ' then a cable of 20, give "150" in column 1 and, after the loop, "23" in
                        ' column 4.
                        If DataGridView1.Item(6, i).Value = "Муфта" Then
                            DataGridView3(sechenie, 0).Value = CStr(Math.Round(vsego))
                            vsego = 0
                            If DataGridView1.Item(9, i).Value <> "" And DataGridView1.Item(9, i).Value <> Nothing Then
                                Try
                                    vsego = vsego + DataGridView1.Item(9, i).Value.ToString.Replace(".", ",")
                                Catch ex As Exception
                                    vsego = vsego + DataGridView1.Item(8, i).Value.ToString.Replace(".", ",")
                                End Try
                            Else
                                If DataGridView1.Item(8, i).Value <> "" And DataGridView1.Item(8, i).Value <> Nothing Then
                                    vsego = vsego + DataGridView1.Item(8, i).Value.ToString.Replace(".", ",")
                                End If
                            End If
                            ' Three columns per section, matching the column pairs that Button3
                            ' reads.
                            sechenie = sechenie + 3
                        End If
                    End If
                Next
                ' The section after the last "Муфта" row has no closing row, so its total is
                ' written here. When no "Муфта" row is present, the whole sum lands in column 1.
                DataGridView3(sechenie, 0).Value = CStr(Math.Round(vsego))
            Else
                For i As Integer = 0 To DataGridView1.Rows.Count - 1 Step 1
                    If DataGridView1.Item(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then
                        If DataGridView1.Item(6, i).Value = "Кабельная линия" Or DataGridView1.Item(6, i).Value = "Закрытый переход" Then
                            ' Column 18 holds entries separated by "^", each written as
                            ' name*length. For example, "A*12.5^B*" gives the entries "A*12.5" and
                            ' "B*".
                            Dim trass() As String = DataGridView1.Item(18, i).Value.ToString.Split(CType("^", Char))
                            For m As Integer = 0 To trass.Length - 1 Step 1
                                Dim kabelchik() As String = trass(m).Split(CType("*", Char))
                                ' Only the first entry whose name equals the ComboBox2 text
                                ' counts. An empty length part falls back to the row's own length,
                                ' and a filled one is added instead. With "A*12.5" and ComboBox2
                                ' set to "A", 12,5 is added.
                                If kabelchik(0) = ComboBox2.Text Then
                                    If kabelchik(1) = "" Then
                                        If DataGridView1.Item(9, i).Value <> "" And DataGridView1.Item(9, i).Value <> Nothing Then
                                            Try
                                                vsego = vsego + DataGridView1.Item(9, i).Value.ToString.Replace(".", ",")
                                            Catch ex As Exception
                                                vsego = vsego + DataGridView1.Item(8, i).Value.ToString.Replace(".", ",")
                                            End Try
                                        Else
                                            If DataGridView1.Item(8, i).Value <> "" And DataGridView1.Item(8, i).Value <> Nothing Then
                                                vsego = vsego + DataGridView1.Item(8, i).Value.ToString.Replace(".", ",")
                                            End If
                                        End If
                                    Else
                                        vsego = vsego + kabelchik(1).Replace(".", ",")
                                    End If
                                    ' Leaving at the first match keeps a repeated name from being
                                    ' counted twice for one row.
                                    Exit For
                                End If
                            Next
                        End If
                        If DataGridView1.Item(6, i).Value = "Муфта" Then
                            DataGridView3(sechenie, 0).Value = CStr(Math.Round(vsego))
                            vsego = 0
                            ' A "Муфта" row closes the section first, then starts the next one
                            ' with its own matching entry, in the same way as the cable rows
                            ' above.
                            Dim trass() As String = DataGridView1.Item(18, i).Value.ToString.Split(CType("^", Char))
                            For m As Integer = 0 To trass.Length - 1 Step 1
                                Dim kabelchik() As String = trass(m).Split(CType("*", Char))
                                If kabelchik(0) = ComboBox2.Text Then
                                    If kabelchik(1) = "" Then
                                        If DataGridView1.Item(9, i).Value <> "" And DataGridView1.Item(9, i).Value <> Nothing Then
                                            Try
                                                vsego = vsego + DataGridView1.Item(9, i).Value.ToString.Replace(".", ",")
                                            Catch ex As Exception
                                                vsego = vsego + DataGridView1.Item(8, i).Value.ToString.Replace(".", ",")
                                            End Try
                                        Else
                                            If DataGridView1.Item(8, i).Value <> "" And DataGridView1.Item(8, i).Value <> Nothing Then
                                                vsego = vsego + DataGridView1.Item(8, i).Value.ToString.Replace(".", ",")
                                            End If
                                        End If
                                    Else
                                        vsego = vsego + kabelchik(1).Replace(".", ",")
                                    End If
                                    Exit For
                                End If
                            Next
                            sechenie = sechenie + 3
                        End If
                    End If
                Next
                ' The final section total is written here, as in the "!Все" branch. Any exception
                ' in the handler stops the remaining work silently, leaving the cells already
                ' written.
                DataGridView3(sechenie, 0).Value = CStr(Math.Round(vsego))
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Digits, comma, dot and Backspace pass; every other key is marked handled and never reaches
    ''' the box.
    ''' </summary>
    Private Sub TextBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox3.KeyPress
        'Фильтр для того, чтобы принимались только цифры
        If Not Char.IsDigit(e.KeyChar) AndAlso CStr(e.KeyChar) <> "," AndAlso CStr(e.KeyChar) <> "." Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any dot is replaced with a comma and the caret is put back where it was. Setting Text raises
    ''' this event again, but the new text has no dot, so it ends there.
    ''' </summary>
    Private Sub TextBox3_TextChanged(sender As Object, e As EventArgs) Handles TextBox3.TextChanged
        Try
            Dim c As Integer = TextBox3.SelectionStart
            If TextBox3.Text.Contains(".") Then
                TextBox3.Text = TextBox3.Text.Replace(".", ",")
                TextBox3.SelectionStart = c
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBox4_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox4.KeyPress
        'Фильтр для ввода только цифр
        If Not Char.IsDigit(e.KeyChar) AndAlso CStr(e.KeyChar) <> "," AndAlso CStr(e.KeyChar) <> "." Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub TextBox4_TextChanged(sender As Object, e As EventArgs) Handles TextBox4.TextChanged
        Try
            Dim c As Integer = TextBox4.SelectionStart
            If TextBox4.Text.Contains(".") Then
                TextBox4.Text = TextBox4.Text.Replace(".", ",")
                TextBox4.SelectionStart = c
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only digits and Backspace pass, so the value stays a whole number.
    ''' </summary>
    Private Sub TextBox5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5.KeyPress
        'Фильтр Для ввода только "целых цифр"
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The same dot-to-comma swap as TextBox3, applied to any text that arrives without going
    ''' through the key filter.
    ''' </summary>
    Private Sub TextBox5_TextChanged(sender As Object, e As EventArgs) Handles TextBox5.TextChanged
        Try
            Dim c As Integer = TextBox5.SelectionStart
            If TextBox5.Text.Contains(".") Then
                TextBox5.Text = TextBox5.Text.Replace(".", ",")
                TextBox5.SelectionStart = c
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Fills row 1 of each "ПЛАН" column from its row 0 value as value × TextBox3 + TextBox4, then
    ''' appends "x" and TextBox5. Yes rounds to a whole number and No rounds to a multiple of 5.
    ''' Cancel matches neither branch, so nothing changes.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        'Автоматический расчет на основании изменений (или без оных) третьей таблицы.
        Try
            Dim msg As String = "Да - округлить до целого!" + vbCr + "Нет - округлить до 5!"
            Dim style As MsgBoxStyle
            Dim респонс As MsgBoxResult
            Dim titl As String
            style = MsgBoxStyle.YesNoCancel
            titl = "Сообщение"   ' Определяем заголовок.


            респонс = MsgBox(msg, style + MsgBoxStyle.Exclamation + TopMostMsg, titl)

            If респонс = MsgBoxResult.Abort Or респонс = MsgBoxResult.Ignore Then
                Exit Sub
            End If
            If респонс = MsgBoxResult.Yes Then
                For i As Integer = 0 To DataGridView3.Columns.Count - 1 Step 1
                    If DataGridView3.Columns(i).HeaderText = "ПЛАН" Then
                        If DataGridView3(i, 0).Value <> "" And DataGridView3(i, 0).Value <> Nothing Then
                            Try
                                ' For example, row 0 "100", TextBox3 "2", TextBox4 "3" and
                                ' TextBox5 "4" give "203x4". A cell that fails to convert is
                                ' skipped and the others are still filled.
                                DataGridView3(i, 1).Value = Format(CDbl(DataGridView3(i, 0).Value) * CDbl(TextBox3.Text) + CDbl(TextBox4.Text), "0.") + "x" + TextBox5.Text
                            Catch
                            End Try
                        End If
                    End If
                Next
            End If
            If респонс = MsgBoxResult.No Then
                For i As Integer = 0 To DataGridView3.Columns.Count - 1 Step 1
                    If DataGridView3.Columns(i).HeaderText = "ПЛАН" Then
                        If DataGridView3(i, 0).Value <> "" And DataGridView3(i, 0).Value <> Nothing Then
                            Try
                                Dim result As Double = CDbl(DataGridView3(i, 0).Value) * CDbl(TextBox3.Text) + CDbl(TextBox4.Text)
                                ' CLng rounds to the nearest whole number before the integer
                                ' division by 5, so the remainder is measured from a multiple of
                                ' 5. For example, 103 gives 100 and a remainder of 3.
                                Dim remainder As Double = result - (5 * (CLng(result) \ 5))
                                ' A remainder above 1.5 moves up to the next multiple of 5, and
                                ' otherwise the value drops to the one below. For example, 103
                                ' becomes 105, 101 becomes 100, and 101.5 (CLng 102, remainder
                                ' 1.5) becomes 100.
                                If remainder > 1.5 Then
                                    DataGridView3(i, 1).Value = Format(result - remainder + 5, "0.") + "x" + TextBox5.Text
                                Else
                                    DataGridView3(i, 1).Value = Format(result - remainder, "0.") + "x" + TextBox5.Text
                                End If
                            Catch
                            End Try
                        End If
                    End If
                Next
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Copies rows 0 to 5 of each "ПЛАН" column into the columns on both sides of it. Column 1
    ''' copies only to its right, and the last column copies only to its left.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Try
            For i As Integer = 0 To DataGridView3.Columns.Count - 1 Step 1
                If DataGridView3.Columns(i).HeaderText = "ПЛАН" Then
                    If i = 1 Then
                        For j As Integer = 0 To 5 Step 1
                            DataGridView3(i + 1, j).Value = DataGridView3(i, j).Value
                        Next
                    End If
                    ' For example, a "ПЛАН" column at index 4 fills columns 3 and 5 with its six
                    ' values.
                    If i > 1 And i < DataGridView3.Columns.Count - 1 Then
                        For j As Integer = 0 To 5 Step 1
                            DataGridView3(i - 1, j).Value = DataGridView3(i, j).Value
                            DataGridView3(i + 1, j).Value = DataGridView3(i, j).Value
                        Next
                    End If
                    If i = DataGridView3.Columns.Count - 1 Then
                        For j As Integer = 0 To 5 Step 1
                            DataGridView3(i - 1, j).Value = DataGridView3(i, j).Value
                        Next
                    End If
                End If
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Copies only the current cell into its left and right neighbours in the same row, with the
    ''' same edge rules for column 1 and the last column as Button5.
    ''' </summary>
    Private Sub ToolStripMenuItem13_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem13.Click
        Try
            If DataGridView3.CurrentCell.ColumnIndex = 1 Then
                DataGridView3(DataGridView3.CurrentCell.ColumnIndex + 1, DataGridView3.CurrentCell.RowIndex).Value = DataGridView3(DataGridView3.CurrentCell.ColumnIndex, DataGridView3.CurrentCell.RowIndex).Value
            End If
            If DataGridView3.CurrentCell.ColumnIndex > 1 And DataGridView3.CurrentCell.ColumnIndex < DataGridView3.Columns.Count - 1 Then
                For j As Integer = 0 To 5 Step 1
                    DataGridView3(DataGridView3.CurrentCell.ColumnIndex - 1, DataGridView3.CurrentCell.RowIndex).Value = DataGridView3(DataGridView3.CurrentCell.ColumnIndex, DataGridView3.CurrentCell.RowIndex).Value
                    DataGridView3(DataGridView3.CurrentCell.ColumnIndex + 1, DataGridView3.CurrentCell.RowIndex).Value = DataGridView3(DataGridView3.CurrentCell.ColumnIndex, DataGridView3.CurrentCell.RowIndex).Value
                Next
            End If
            If DataGridView3.CurrentCell.ColumnIndex = DataGridView3.Columns.Count - 1 Then
                DataGridView3(DataGridView3.CurrentCell.ColumnIndex - 1, DataGridView3.CurrentCell.RowIndex).Value = DataGridView3(DataGridView3.CurrentCell.ColumnIndex, DataGridView3.CurrentCell.RowIndex).Value
            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Makes the clicked cell current before any context menu opens, because ToolStripMenuItem13
    ''' works on CurrentCell. Header clicks have index -1, so the indexer throws, and the Catch
    ''' blocks skip that work.
    ''' </summary>
    Private Sub DataGridView3_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView3.CellMouseDown
        Try
            DataGridView3.ClearSelection()
            DataGridView3.CurrentCell = DataGridView3(e.ColumnIndex, e.RowIndex)
        Catch

        End Try
        Try
            ' "ПЛАН" cells get ContextMenuStrip12 and all other cells get ContextMenuStrip1.
            If DataGridView3.Columns(e.ColumnIndex).HeaderText = "ПЛАН" Then
                DataGridView3(e.ColumnIndex, e.RowIndex).ContextMenuStrip = ContextMenuStrip12
            Else
                DataGridView3(e.ColumnIndex, e.RowIndex).ContextMenuStrip = ContextMenuStrip1
            End If
        Catch

        End Try
    End Sub
    ''' <summary>
    ''' Stores the values of each section in column 23 of its "Муфта" row in DataGridView1.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Try
            ' Clearing CurrentCell ends an edit in progress, so a value still being typed is in
            ' the cell before it is read.
            DataGridView3.CurrentCell = Nothing
            ' Starts at column 2, one past the first total written by Button2, and reads two
            ' columns per section. The nth checked, visible "Муфта" row therefore gets columns
            ' 2+3(n−1) and 3+3(n−1).
            Dim sechenie As Integer = 2
            For i As Integer = 0 To DataGridView1.Rows.Count - 1 Step 1
                If DataGridView1.Item(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then
                    If DataGridView1.Item(6, i).Value = "Муфта" Then
                        Dim itog As String = ""
                        ' The twelve values go row by row, left column then right column, for rows
                        ' 0 to 5, joined by "^".
                        itog = DataGridView3(sechenie, 0).Value + "^" + DataGridView3(sechenie + 1, 0).Value + "^" + DataGridView3(sechenie, 1).Value + "^" + DataGridView3(sechenie + 1, 1).Value + "^" + DataGridView3(sechenie, 2).Value + "^" + DataGridView3(sechenie + 1, 2).Value + "^" +
                    DataGridView3(sechenie, 3).Value + "^" + DataGridView3(sechenie + 1, 3).Value + "^" + DataGridView3(sechenie, 4).Value + "^" + DataGridView3(sechenie + 1, 4).Value + "^" + DataGridView3(sechenie, 5).Value + "^" + DataGridView3(sechenie + 1, 5).Value
                        sechenie = sechenie + 3
                        DataGridView1.Item(23, i).Value = itog
                    End If
                End If
            Next
            Try
                ' Random.Next with equal bounds returns that bound, so the notice always gets 2000
                ' and a height of 100.
                Dim frm As New ToastForm(rng.Next(2000, 2000), "Изменения сохранены!!!") With {
                                .Height = rng.Next(100, 100)
                            }
                frm.Show()
            Catch
            End Try
            ' Raises the click handler of ToolStripButton19 once the values have been stored.
            ToolStripButton19.PerformClick()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Marks edited cells outside "ПЛАН" columns and column 0. The cell's tooltip, after the "На
    ''' трассе: " prefix is removed, is taken as the value to compare with.
    ''' </summary>
    Private Sub DataGridView3_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3.CellValueChanged
        Try
            If DataGridView3.Columns(e.ColumnIndex).HeaderText <> "ПЛАН" And e.ColumnIndex <> 0 Then
                ' For example, tooltip "На трассе: 120" with value "125" turns the text red, and
                ' setting it back to "120" turns it black again.
                If DataGridView3.Item(e.ColumnIndex, e.RowIndex).Value <> DataGridView3.Item(e.ColumnIndex, e.RowIndex).ToolTipText.Replace("На трассе: ", "") Then
                    DataGridView3.Item(e.ColumnIndex, e.RowIndex).Style.ForeColor = Color.Red
                Else
                    DataGridView3.Item(e.ColumnIndex, e.RowIndex).Style.ForeColor = Color.Black
                End If
            End If
        Catch
        End Try
    End Sub
End Class
