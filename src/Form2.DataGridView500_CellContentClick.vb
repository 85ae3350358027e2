' Handles clicks in the DataGridView500 estimate table, where rows are grouped under section rows
' (back colour 255,192,192) and yellow category header rows, and column 0 holds numbers such as
' "2.3". One click handler runs three separately guarded blocks in turn. Column 12 deletes an
' item, a whole category or a whole section. Column 8 opens reference data for a row. Column 11
' expands a composite node, whose parts are listed in column 10, into individual rows taken from
' Первоначальная_База.DataGridView2. Each block swallows its own exceptions, so a failure in one
' does not stop the next, and the later blocks read CurrentCell again after rows may already have
' been removed.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Data.SQLite
Imports Newtonsoft.Json
Imports System.Management
Imports System.Data.OleDb
Partial Public Class Form2
    Inherits Form


#Region "LUPA"

    ''' <summary>
    ''' Wired to CellClick, so it fires on a click anywhere in a cell, not only on its content. The
    ''' three blocks test different column indexes of CurrentCell (12, 8, 11), so a click reaches
    ''' one of them unless the current cell moves in between.
    ''' </summary>
    Private Sub DataGridView500_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView500.CellClick
        Try
            ' Row 0 is excluded, so the first table row cannot be deleted through column 12. The
            ' surrounding Try also absorbs the exception raised when there is no current cell.
            If ((DataGridView500.CurrentCell.ColumnIndex = 12) And (DataGridView500.CurrentCell.RowIndex > 0)) Then


                ' Colour in column 1 marks the row type. A row that is neither yellow nor pink is
                ' an ordinary item and is removed alone. The Else branch handles yellow category
                ' headers and pink section rows.
                If (DataGridView500.Item(1, DataGridView500.CurrentRow.Index).Style.BackColor <> Color.Yellow And DataGridView500.Item(1, DataGridView500.CurrentRow.Index).Style.BackColor <> Color.FromArgb(255, 192, 192)) Then
                    Dim current_row As Integer = DataGridView500.CurrentRow.Index
                    ' The deleted row's number is kept as its dotted parts. It becomes the number
                    ' of the first following row and is then incremented for each later row, which
                    ' closes the gap in the numbering.
                    Dim variable5 As String() = DataGridView500.Item(0, current_row).Value.ToString.Split(".")
                    ' After RemoveAt, the row that followed moves to current_row, so the
                    ' renumbering loop starts at the same index.
                    DataGridView500.Rows.RemoveAt(DataGridView500.CurrentRow.Index)

                    ' Renumbering stops at the next yellow or pink row, so items in other
                    ' categories keep their numbers. Example: deleting "2.3" from 2.3, 2.4, 2.5
                    ' renumbers the remaining two rows to 2.3 and 2.4.
                    For i As Integer = current_row To DataGridView500.Rows.Count - 1
                        If (DataGridView500.Item(1, i).Style.BackColor = Color.Yellow Or DataGridView500.Item(1, i).Style.BackColor = Color.FromArgb(255, 192, 192)) Then
                            Exit For
                        End If

                        ' Numbers with one, two or three dotted parts are handled, and only the
                        ' last part is incremented. A non-numeric part makes CInt throw, which
                        ' ends the whole block through the outer Catch.
                        If variable5.Length = 1 Then
                            DataGridView500.Item(0, i).Value = variable5(0)
                            ' The incremented Integer is stored back into the String array through
                            ' implicit conversion, so "7" becomes "8" for the next row.
                            variable5(0) = CInt(variable5(0)) + 1
                        End If
                        If variable5.Length = 2 Then
                            DataGridView500.Item(0, i).Value = variable5(0) + "." + variable5(1)
                            variable5(1) = CInt(variable5(1)) + 1
                        End If
                        If variable5.Length = 3 Then
                            DataGridView500.Item(0, i).Value = variable5(0) + "." + variable5(1) + "." + variable5(2)
                            variable5(2) = CInt(variable5(2)) + 1
                        End If
                    Next

                    Try
                        ' Random.Next with equal bounds returns that bound, so the toast always
                        ' receives 2000 and height 100. Any failure while creating or showing the
                        ' toast is ignored.
                        Dim toast As ToastForm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                        toast.Height = rng.Next(100, 100)
                        toast.Show()
                    Catch ex As Exception
                    End Try
                Else
                    ' A yellow header stands for a category. The category is removed together with
                    ' its item rows, up to the next header of either colour.
                    If DataGridView500.Item(1, DataGridView500.CurrentRow.Index).Style.BackColor = Color.Yellow Then


                        Dim myMsg As String = "Вы уверены, что хотите удалить всю категорию из ТАБЛИЦЫ???"
                        Dim myTitle As String
                        Dim myStyle As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                        myTitle = "Сообщение"
                        ' Only Yes continues. No, Cancel and the other listed results leave the
                        ' table unchanged. TopMostMsg is added to the style as an extra flag.
                        Select Case MsgBox(myMsg, myStyle + MsgBoxStyle.Question + TopMostMsg, myTitle)
                            Case MsgBoxResult.No, MsgBoxResult.Cancel, MsgBoxResult.Abort, MsgBoxResult.Ignore
                                Exit Sub
                        End Select
                        ' Stroka1 is the header row. Stroka2 starts at e.RowIndex and advances to
                        ' the last row before the next yellow or pink row. If no such rows follow,
                        ' it keeps e.RowIndex.
                        Dim Stroka1 As Integer = DataGridView500.CurrentRow.Index
                        Dim Stroka2 As Integer = e.RowIndex
                        For i As Integer = Stroka1 + 1 To DataGridView500.Rows.Count - 1
                            If (DataGridView500.Item(1, i).Style.BackColor = Color.Yellow Or DataGridView500.Item(1, i).Style.BackColor = Color.FromArgb(255, 192, 192)) Then
                                Exit For
                            End If
                            Stroka2 = i
                        Next
                        ' Rows are removed from the bottom up, so each index still points at the
                        ' intended row after the rows below it are gone. Example: a header at 4
                        ' with items at 5 and 6 removes row 6, then 5, then 4.
                        For i As Integer = Stroka2 To Stroka1 Step -1
                            DataGridView500.Rows.RemoveAt(i)
                        Next
                        ' The remaining rows are not renumbered here, so the message tells the
                        ' user to run the numbering separately.
                        MsgBox("Категория удалена, выполните нумерацию!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        ' A pink section row: the span ends only at the next pink row, so every
                        ' yellow category and item inside the section is deleted with it.
                        Dim myMsg As String = "Вы уверены, что хотите удалить весь раздел из ТАБЛИЦЫ???"
                        Dim myTitle As String
                        Dim myStyle As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                        myTitle = "Сообщение"
                        Select Case MsgBox(myMsg, myStyle + MsgBoxStyle.Question + TopMostMsg, myTitle)
                            Case MsgBoxResult.No, MsgBoxResult.Cancel, MsgBoxResult.Abort, MsgBoxResult.Ignore
                                Exit Sub
                        End Select
                        Dim Stroka1 As Integer = DataGridView500.CurrentRow.Index
                        Dim Stroka2 As Integer = e.RowIndex
                        For i As Integer = Stroka1 + 1 To DataGridView500.Rows.Count - 1
                            ' Unlike the category case, yellow rows do not stop this scan.
                            If (DataGridView500.Item(1, i).Style.BackColor = Color.FromArgb(255, 192, 192)) Then
                                Exit For
                            End If
                            Stroka2 = i
                        Next
                        For i As Integer = Stroka2 To Stroka1 Step -1
                            DataGridView500.Rows.RemoveAt(i)
                        Next
                        MsgBox("Раздел удален, выполните нумерацию!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    End If

                End If

                Try
                    ' Column 11 is hidden first and shown again only if some row still has a
                    ' non-empty column 10. Its visibility therefore follows whether any composite
                    ' node is left after the deletion.
                    DataGridView500.Columns(11).Visible = False
                    For i As Integer = 0 To DataGridView500.Rows.Count - 1
                        If DataGridView500.Item(10, i).Value <> "" And
                      DataGridView500.Item(10, i).Value <> Nothing Then
                            DataGridView500.Columns(11).Visible = True
                            Exit For
                        End If
                    Next
                Catch ex As Exception
                End Try


            End If
        Catch ex As Exception

        End Try

        Try
            ' Only rows whose column 0 number is longer than one character go further. Together
            ' with the "1." prefix test below, this picks item rows of the first category.
            If DataGridView500.Item(0, DataGridView500.CurrentCell.RowIndex).Value.ToString.Length > 1 Then
                ' Detailed wire data is shown only for a column 8 click on a row numbered under
                ' category 1, and only when row 1 column 1 holds the cable-and-wire category name.
                ' Other column 8 clicks on numbered rows go to the catalogue lookup in the Else
                ' branch.
                If DataGridView500.CurrentCell.ColumnIndex = 8 And
            (DataGridView500.Item(0, DataGridView500.CurrentCell.RowIndex).Value = "1" Or DataGridView500.Item(0, DataGridView500.CurrentCell.RowIndex).Value.ToString.Substring(0, 2) = "1.") And DataGridView500.Item(1, 1).Value = "Кабельно-проводниковая продукция" Then
                    ' The Информация1 combo box is reset to hold only the clicked row's column 2
                    ' name. Its text then serves as the lookup key below.
                    Try
                        Информация1.ComboBox2.Items.Clear()

                        Информация1.ComboBox2.Items.Add(DataGridView500.Rows(DataGridView500.CurrentRow.Index).Cells(2).Value)

                        Информация1.ComboBox2.Text = DataGridView500.Rows(DataGridView500.CurrentRow.Index).Cells(2).Value

                        Try
                            ' Linear search of Первоначальная_База.DataGridView5. The first row
                            ' whose columns 1 and 2, joined by a space, equal the combo text and
                            ' whose column 7 equals the clicked row's column 3 is used.
                            For i As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                ' Column 7 is the value shown below as the manufacturer, so the
                                ' same name from another manufacturer does not match. On a match,
                                ' the text box gets column 5 and the 16-row property grid is
                                ' filled with fixed labels paired with source columns. Row 15 is
                                ' written before rows 11 to 14, which does no harm because every
                                ' row is addressed by index.
                                If (Первоначальная_База.DataGridView5.Item(1, i).Value.ToString + " " + Первоначальная_База.DataGridView5.Item(2, i).Value.ToString = Информация1.ComboBox2.Text And DataGridView500.Item(3, DataGridView500.CurrentCell.RowIndex).Value = Первоначальная_База.DataGridView5.Item(7, i).Value.ToString) Then
                                    Информация1.RichTextBox1.Text = Первоначальная_База.DataGridView5.Item(5, i).Value.ToString
                                    Информация1.DataGridView1.Rows.Clear()
                                    Информация1.DataGridView1.RowCount = 16


                                    Информация1.DataGridView1.Item(0, 0).Value = ("Масса провода, кг/км")
                                    Информация1.DataGridView1.Item(1, 0).Value = (Первоначальная_База.DataGridView5.Item(4, i).Value.ToString)

                                    Информация1.DataGridView1.Item(0, 1).Value = ("Наружный диаметр провода, мм")
                                    Информация1.DataGridView1.Item(1, 1).Value = (Первоначальная_База.DataGridView5.Item(3, i).Value.ToString)

                                    Информация1.DataGridView1.Item(0, 2).Value = ("Завод-изготовитель")
                                    Информация1.DataGridView1.Item(1, 2).Value = (Первоначальная_База.DataGridView5.Item(7, i).Value.ToString)

                                    Информация1.DataGridView1.Item(0, 3).Value = ("Допустимый ток нагрузки, А")
                                    Информация1.DataGridView1.Item(1, 3).Value = (Первоначальная_База.DataGridView5.Item(14, i).Value.ToString)

                                    Информация1.DataGridView1.Item(0, 4).Value = ("Допустимый ток КЗ, кА")
                                    Информация1.DataGridView1.Item(1, 4).Value = (Первоначальная_База.DataGridView5.Item(17, i).Value.ToString)

                                    Информация1.DataGridView1.Item(0, 5).Value = ("Удельное активное сопротивление, Ом/км:")
                                    Информация1.DataGridView1.Item(1, 5).Value = (Первоначальная_База.DataGridView5.Item(12, i).Value.ToString)

                                    Информация1.DataGridView1.Item(0, 6).Value = ("Удельное реактивное сопротивление, Ом/км:")
                                    Информация1.DataGridView1.Item(1, 6).Value = (Первоначальная_База.DataGridView5.Item(13, i).Value.ToString)

                                    Информация1.DataGridView1.Item(0, 7).Value = ("Прочность при растяжении жилы, кН:")
                                    Информация1.DataGridView1.Item(1, 7).Value = (Первоначальная_База.DataGridView5.Item(8, i).Value.ToString)

                                    Информация1.DataGridView1.Item(0, 8).Value = ("Максимальная температура эксплуатации, гр.С:")
                                    Информация1.DataGridView1.Item(1, 8).Value = (Первоначальная_База.DataGridView5.Item(19, i).Value.ToString)

                                    Информация1.DataGridView1.Item(0, 9).Value = ("Минимальная температура эксплуатации, гр.С:")
                                    Информация1.DataGridView1.Item(1, 9).Value = (Первоначальная_База.DataGridView5.Item(18, i).Value.ToString)

                                    Информация1.DataGridView1.Item(0, 10).Value = ("Минимальная температура монтажа, гр.С:")
                                    Информация1.DataGridView1.Item(1, 10).Value = (Первоначальная_База.DataGridView5.Item(20, i).Value.ToString)

                                    Информация1.DataGridView1.Item(0, 15).Value = ("ГОСТ:")
                                    Информация1.DataGridView1.Item(1, 15).Value = (Первоначальная_База.DataGridView5.Item(16, i).Value.ToString)

                                    Информация1.DataGridView1.Item(0, 11).Value = ("Количество фазных жил, шт.:")
                                    Информация1.DataGridView1.Item(1, 11).Value = (Первоначальная_База.DataGridView5.Item(21, i).Value.ToString)

                                    Информация1.DataGridView1.Item(0, 12).Value = ("Количество несущих / нулевых жил, шт.:")
                                    Информация1.DataGridView1.Item(1, 12).Value = (Первоначальная_База.DataGridView5.Item(22, i).Value.ToString)

                                    Информация1.DataGridView1.Item(0, 13).Value = ("Модуль упругости, Н/мм²:")
                                    Информация1.DataGridView1.Item(1, 13).Value = (Первоначальная_База.DataGridView5.Item(23, i).Value.ToString)

                                    Информация1.DataGridView1.Item(0, 14).Value = ("Температурный коэффициент линейного расширения, гр.-1:")
                                    Информация1.DataGridView1.Item(1, 14).Value = (Первоначальная_База.DataGridView5.Item(24, i).Value.ToString)

                                    ' The second picture box is shown only when the manufacturer
                                    ' text in grid row 2 contains a fixed manufacturer string.
                                    ' Otherwise it is hidden, so it does not stay visible from an
                                    ' earlier lookup.
                                    If Информация1.DataGridView1.Item(1, 2).Value.ToString.Contains("Zalnonix") Then
                                        Информация1.PictureBox2.Visible = True
                                    Else
                                        Информация1.PictureBox2.Visible = False
                                    End If
                                    ' The main picture is picked by exact match of column 1
                                    ' against five fixed type names. For any other name,
                                    ' PictureBox1 keeps whatever image it already had.
                                    If Первоначальная_База.DataGridView5.Item(1, i).Value.ToString = "TELREVAN-1" Then
                                        Информация1.PictureBox1.Image = My.Resources.TELREVAN_1
                                    End If
                                    If Первоначальная_База.DataGridView5.Item(1, i).Value.ToString = "TELREVAN-2" Then
                                        Информация1.PictureBox1.Image = My.Resources.TELREVAN_2
                                    End If
                                    If Первоначальная_База.DataGridView5.Item(1, i).Value.ToString = "TELREVAN-3" Then
                                        Информация1.PictureBox1.Image = My.Resources.TELREVAN_3
                                    End If
                                    If Первоначальная_База.DataGridView5.Item(1, i).Value.ToString = "TELREVAN-4" Then
                                        Информация1.PictureBox1.Image = My.Resources.TELREVAN_4
                                    End If
                                    If Первоначальная_База.DataGridView5.Item(1, i).Value.ToString = "АС" Then
                                        Информация1.PictureBox1.Image = My.Resources.Провод_АС
                                    End If


                                    Информация1.Show(Me)
                                    Информация1.provod = 6


                                    ' The form is shown with this form as its owner, and provod is
                                    ' set to 6 after Show. Leaving the loop here also skips the
                                    ' not-found message below.
                                    Exit For
                                End If
                                ' The not-found message appears only when the last source row is
                                ' reached without a match. If DataGridView5 has no rows, nothing
                                ' is shown.
                                If i = Первоначальная_База.DataGridView5.Rows.Count - 1 Then
                                    MsgBox("Провода НЕТ в БАЗЕ!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                    Catch ex As Exception
                    End Try
                Else
                    ' Catalogue lookup. The key is the name, a space and column 3. The name comes
                    ' from column 2, or from column 1 when column 2 is empty, which is the same
                    ' two-column naming used when part rows are filled further below.
                    If DataGridView500.CurrentCell.ColumnIndex = 8 Then
                        If (DataGridView500.Item(2, DataGridView500.CurrentCell.RowIndex).Value <> "") Then
                            Form1.INFOKATALOG(DataGridView500.Item(2, DataGridView500.CurrentCell.RowIndex).Value + " " + DataGridView500.Item(3, DataGridView500.CurrentCell.RowIndex).Value)
                        Else
                            Form1.INFOKATALOG(DataGridView500.Item(1, DataGridView500.CurrentCell.RowIndex).Value + " " + DataGridView500.Item(3, DataGridView500.CurrentCell.RowIndex).Value)
                        End If
                    End If
                End If

            End If
        Catch ex As Exception

        End Try

        ' Column 11 expands a composite node row into its parts. The node itself is taken from
        ' e.RowIndex, not from the current row.
        Try
            If DataGridView500.CurrentCell.ColumnIndex = 11 Then
                ' A row with an empty column 10 has nothing to expand, so the click is ignored.
                If (DataGridView500.Item(10, e.RowIndex).Value = "" Or DataGridView500.Item(10, e.RowIndex).Value = Nothing) Then Exit Sub
                Dim myMsg As String = "Вы уверены, что хотитете разбить узел №" + DataGridView500.Item(0, e.RowIndex).Value + "???"
                Dim myTitle As String = "Сообщение"
                Dim myStyle As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                ' Only Yes runs the expansion. Any other answer falls out of Select Case and
                ' leaves the table unchanged.
                Select Case MsgBox(myMsg, myStyle + MsgBoxStyle.Question + TopMostMsg, myTitle)
                    Case MsgBoxResult.Yes

                        ' Column 10 lists the node's parts separated by "^". Each part is split
                        ' again on "*", and a part with three fields carries a multiplier in its
                        ' middle field.
                        Dim variable1 As String() = DataGridView500.Item(10, e.RowIndex).Value.ToString.Split("^")
                        ' The node's own quantity comes from column 5. A value that cannot convert
                        ' to Double throws here, and the expansion ends before any row is removed.
                        Dim variable2 As Double = DataGridView500.Item(5, e.RowIndex).Value
                        Dim variable3 As String = ""

                        ' The values of columns 13 onward are joined with "^" into one string
                        ' before the row is deleted. They are later scaled and copied onto each
                        ' part row.
                        For j = 13 To DataGridView500.ColumnCount - 1
                            If j = 13 Then
                                variable3 = DataGridView500.Item(j, e.RowIndex).Value
                            Else
                                variable3 = variable3 + "^" + DataGridView500.Item(j, e.RowIndex).Value
                            End If
                        Next

                        ' The node row is removed before its parts are placed, so the searches
                        ' below never match it.
                        DataGridView500.Rows.RemoveAt(e.RowIndex)
                        Dim temp As Integer = 0
                        For n = 0 To variable1.Length - 1
                            ' Example: a part "X 25*3*..." gives the key "X 25" and multiplier 3.
                            ' A part that does not have exactly three fields keeps multiplier 1.
                            Dim variable4 As String() = variable1(n).Split("*")

                            Dim variable5 As Double = 1


                            If variable4.Length = 3 Then
                                variable5 = variable4(1)
                            End If


                            ' flag_stroka becomes 1 when an existing row for the same part is
                            ' found. That switches the value columns from overwriting to adding.
                            Dim flag_stroka As Integer = 0


                            Try
                                ' Only the first DataGridView2 row whose column 1, a space and
                                ' column 10 equal the part key is used, because the Exit For at
                                ' the end of placement ends the search. A part with no match in
                                ' the database adds no row.
                                For i As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1

                                    If variable4(0) = Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(10, i).Value Then

                                        ' Lupa1 is the index of the table row that will receive
                                        ' the part. A value of -1 means no row has been chosen
                                        ' yet.
                                        Dim Lupa1 As Integer = -1
                                        Try
                                            Try
                                                ' Walks up from the current cell to the nearest row
                                                ' that is pink in column 0, or to row 0 if there is
                                                ' none, and makes it current. Placement then happens
                                                ' between that row and the next pink row.
                                                Dim variabl3 As Integer = DataGridView500.CurrentCell.RowIndex
                                                For I2 As Integer = variabl3 To 0 Step -1
                                                    If (DataGridView500(0, I2).Style.BackColor = Color.FromArgb(255, 192, 192)) Then
                                                        DataGridView500.CurrentCell = DataGridView500(0, I2)
                                                        Exit For
                                                    ElseIf I2 = 0 Then
                                                        DataGridView500.CurrentCell = DataGridView500(0, I2)
                                                    End If
                                                Next
                                            Catch ex As Exception
                                                ' If the walk throws, for instance when there is no
                                                ' current cell, the search starts from row 0.
                                                DataGridView500.CurrentCell = DataGridView500(0, 0)
                                            End Try

                                            ' Scans the rows after the section start. The loop
                                            ' bound is fixed when the loop begins, even though
                                            ' rows are inserted inside it.
                                            For i5 As Integer = DataGridView500.CurrentCell.RowIndex + 1 To DataGridView500.RowCount - 1
                                                Try
                                                    Dim variable_H As String = ""
                                                    Dim variable_H2 As String = ""
                                                    variable_H = Первоначальная_База.DataGridView2.Item(1, i).Value
                                                    variable_H2 = Первоначальная_База.DataGridView2.Item(10, i).Value
                                                    ' An existing row counts as the same part when its
                                                    ' name (column 2, or column 1 when column 2 is
                                                    ' empty) equals the database name and its column 3
                                                    ' equals database column 10. That row is reused and
                                                    ' its quantities are summed.
                                                    If (DataGridView500.Item(2, i5).Value = variable_H Or (DataGridView500.Item(2, i5).Value = "" And DataGridView500.Item(1, i5).Value = variable_H)) And DataGridView500.Item(3, i5).Value = variable_H2 Then
                                                        Lupa1 = i5
                                                        DataGridView500.CurrentCell = DataGridView500.Item(1, Lupa1)
                                                        flag_stroka = 1
                                                        GoTo LABEL_love
                                                    End If
                                                Catch ex As Exception
                                                End Try

                                                ' Reaching the next section without a matching row
                                                ' or category places the part at the end of the
                                                ' current section, just before that pink row.
                                                If DataGridView500(0, i5).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                                                    If Lupa1 = -1 Then
                                                        Dim varia As Integer = i5
                                                        ' With CheckBox2 checked, a yellow category header
                                                        ' named from database column 6 is inserted first,
                                                        ' and the part row goes directly after it.
                                                        If CheckBox2.Checked = True Then
                                                            DataGridView500.Rows.Insert(i5)
                                                            DataGridView500.Item(1, varia).Style.BackColor = Color.Yellow
                                                            DataGridView500.Item(1, varia).Value = Первоначальная_База.DataGridView2.Item(6, i).Value
                                                            DataGridView500.Item(1, varia).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                            DataGridView500.Item(8, varia).Value = DBNull.Value
                                                            DataGridView500.Item(11, varia).Value = DBNull.Value
                                                            If DataGridView500.RowCount = 1 Then
                                                                DataGridView500.Item(0, DataGridView500.RowCount - 1).Value = "1"
                                                            Else
                                                                ' The new header's number is one more than the first
                                                                ' field of the row above when that row is numbered
                                                                ' "N.M". For example, "3.4" gives "4". Other forms
                                                                ' leave the number blank, and the full renumbering
                                                                ' after placement overwrites it anyway.
                                                                Dim variable1_ As String() = DataGridView500(0, varia - 1).Value.ToString.Split(".")
                                                                Dim variable33 As String = ""
                                                                If variable1_.Length = 2 Then
                                                                    DataGridView500.Item(0, varia).Value = CStr(CInt(variable1_(0) + 1))
                                                                End If
                                                            End If
                                                            DataGridView500.Rows.Insert(varia + 1)
                                                            Lupa1 = varia + 1
                                                        Else
                                                            ' Without CheckBox2, a bare part row is inserted at
                                                            ' i5, which pushes the pink row down.
                                                            DataGridView500.Rows.Insert(varia)
                                                            Lupa1 = varia
                                                        End If
                                                        DataGridView500.CurrentCell = DataGridView500.Item(1, Lupa1)
                                                        GoTo LABEL_love
                                                    End If
                                                End If
                                                ' On the last row of the scan, the part row is
                                                ' appended at the end of the table, preceded by a
                                                ' header when CheckBox2 is checked, as above.
                                                If i5 = DataGridView500.RowCount - 1 Then
                                                    If CheckBox2.Checked = True Then
                                                        DataGridView500.Rows.Add()
                                                        DataGridView500.Item(1, DataGridView500.RowCount - 1).Style.BackColor = Color.Yellow
                                                        DataGridView500.Item(1, DataGridView500.RowCount - 1).Value = Первоначальная_База.DataGridView2.Item(6, i).Value
                                                        DataGridView500.Item(1, DataGridView500.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                        DataGridView500.Item(8, DataGridView500.RowCount - 1).Value = DBNull.Value
                                                        DataGridView500.Item(11, DataGridView500.RowCount - 1).Value = DBNull.Value
                                                        If DataGridView500.RowCount = 1 Then
                                                            DataGridView500.Item(0, DataGridView500.RowCount - 1).Value = "1"
                                                        Else
                                                            Dim variable1_ As String() = DataGridView500.Item(0, DataGridView500.RowCount - 2).Value.ToString.Split(".")
                                                            Dim variable33 As String = ""
                                                            If variable1_.Length = 2 Then
                                                                DataGridView500.Item(0, DataGridView500.RowCount - 1).Value = CStr(CInt(variable1_(0) + 1))
                                                            End If
                                                        End If
                                                    End If
                                                    DataGridView500.Rows.Add()
                                                    Lupa1 = DataGridView500.RowCount - 1
                                                    DataGridView500.CurrentCell = DataGridView500.Item(1, Lupa1)
                                                End If
                                                ' A yellow header whose text equals the part's
                                                ' category (database column 6) means the part
                                                ' belongs under it. The code looks for the same part
                                                ' among the following rows; failing that, it inserts
                                                ' before the next header of either colour; failing
                                                ' that, it appends.
                                                If (DataGridView500.Item(1, i5).Value = Первоначальная_База.DataGridView2.Item(6, i).Value And DataGridView500.Item(1, i5).Style.BackColor = Color.Yellow) Then

                                                    For j = i5 + 1 To DataGridView500.RowCount - 1
                                                        Try
                                                            Dim variable_H3 As String = ""
                                                            Dim variable_H4 As String = ""

                                                            variable_H3 = Первоначальная_База.DataGridView2.Item(1, i).Value
                                                            variable_H4 = Первоначальная_База.DataGridView2.Item(10, i).Value
                                                            If (DataGridView500.Item(2, j).Value = variable_H3 Or (DataGridView500.Item(2, j).Value = "" And DataGridView500.Item(1, j).Value = variable_H3)) And DataGridView500.Item(3, j).Value = variable_H4 Then
                                                                Lupa1 = j
                                                                DataGridView500.CurrentCell = DataGridView500.Item(1, Lupa1)
                                                                flag_stroka = 1
                                                                GoTo LABEL_love
                                                            End If

                                                        Catch ex As Exception
                                                        End Try
                                                        ' Inserting at the first yellow or pink row puts the
                                                        ' new part last in this category. flag_stroka is
                                                        ' still 0 here, because a match jumps straight to
                                                        ' LABEL_love.
                                                        If flag_stroka = 0 Then
                                                            If DataGridView500.Item(1, j).Style.BackColor = Color.Yellow Or DataGridView500.Item(0, j).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                                                                DataGridView500.Rows.Insert(j)
                                                                Lupa1 = j
                                                                DataGridView500.CurrentCell = DataGridView500.Item(1, Lupa1)
                                                                Exit For
                                                            End If

                                                        End If
                                                    Next
                                                    ' With no later header and no match, the part is
                                                    ' appended as the last row.
                                                    If Lupa1 = -1 Then
                                                        DataGridView500.Rows.Add()
                                                        Lupa1 = DataGridView500.RowCount - 1
                                                        DataGridView500.CurrentCell = DataGridView500.Item(1, Lupa1)
                                                    End If

                                                    ' Once the matching category has been handled, the
                                                    ' section scan stops.
                                                    Exit For
                                                End If

                                            Next
                                            ' Lupa1 is still -1 when the scan chose no row, for
                                            ' example when the section start is the last row. A
                                            ' row is then appended, preceded by a header when
                                            ' CheckBox2 is checked.
                                            If Lupa1 = -1 Then
                                                If CheckBox2.Checked = True Then
                                                    DataGridView500.Rows.Add()
                                                    DataGridView500.Item(1, DataGridView500.RowCount - 1).Style.BackColor = Color.Yellow
                                                    DataGridView500.Item(1, DataGridView500.RowCount - 1).Value = Первоначальная_База.DataGridView2.Item(6, i).Value
                                                    DataGridView500.Item(1, DataGridView500.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                    DataGridView500.Item(8, DataGridView500.RowCount - 1).Value = DBNull.Value
                                                    DataGridView500.Item(11, DataGridView500.RowCount - 1).Value = DBNull.Value
                                                End If
                                                DataGridView500.Rows.Add()
                                                Lupa1 = DataGridView500.RowCount - 1
                                                DataGridView500.CurrentCell = DataGridView500.Item(1, Lupa1)
                                            End If
                                        Catch ex As Exception

                                        End Try
' Every placement path arrives here with Lupa1 set, either through GoTo or by falling out of the
' search, and the row at Lupa1 is then filled from database row i.
LABEL_love:
                                        ' When database column 2 is filled, it becomes the display
                                        ' text in column 1 and the database name moves to column
                                        ' 2. Otherwise the name sits in column 1 and column 2 is
                                        ' cleared. The matching test above and the catalogue
                                        ' lookup read this naming back.
                                        If Первоначальная_База.DataGridView2.Item(2, i).Value <> "" Then
                                            DataGridView500.Item(1, Lupa1).Value = Первоначальная_База.DataGridView2.Item(2, i).Value
                                            DataGridView500.Item(2, Lupa1).Value = Первоначальная_База.DataGridView2.Item(1, i).Value
                                        Else
                                            DataGridView500.Item(1, Lupa1).Value = Первоначальная_База.DataGridView2.Item(1, i).Value
                                            DataGridView500.Item(2, Lupa1).Value = ""
                                        End If

                                        DataGridView500.Item(3, Lupa1).Value = Первоначальная_База.DataGridView2.Item(10, i).Value
                                        ' The unit text comes from database column 13, with "м2"
                                        ' and "м3" changed to their superscript forms.
                                        DataGridView500.Item(4, Lupa1).Value = Первоначальная_База.DataGridView2.Item(13, i).Value.ToString.Replace("м2", "м²").Replace("м3", "м³")
                                        ' A new row gets node quantity times multiplier, and a
                                        ' reused row adds that product to its quantity. Example:
                                        ' node quantity 2 and multiplier 3 give 6; if the row
                                        ' already held 4, it becomes 10.
                                        If flag_stroka = 0 Then
                                            DataGridView500.Item(5, Lupa1).Value = CStr(variable2 * variable5)
                                        Else
                                            DataGridView500.Item(5, Lupa1).Value = CDbl(DataGridView500.Item(5, Lupa1).Value) + CDbl(CStr(variable2 * variable5))
                                        End If

                                        Try
                                            ' Database column 4 is divided by 1000 and formatted
                                            ' with three decimals. A value that cannot convert
                                            ' leaves column 6 unchanged.
                                            DataGridView500.Item(6, Lupa1).Value = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000, "0.000") 'в ТОННЫ!!! * 0,001
                                        Catch ex As Exception
                                        End Try
                                        DataGridView500.Item(7, Lupa1).Value = Первоначальная_База.DataGridView2.Item(12, i).Value

                                        ' Column 9 takes only the first "^"-separated field of
                                        ' database column 21. It stays empty when that column is
                                        ' DBNull or empty.
                                        DataGridView500.Item(9, Lupa1).Value = ""
                                        If Первоначальная_База.DataGridView2.Item(21, i).Value Is DBNull.Value = False Then
                                            If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                                Dim variable As String() = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                                DataGridView500.Item(9, Lupa1).Value = variable(0)
                                            End If
                                        End If

                                        ' Column 10 copies the part's own composition from
                                        ' database column 20, so an expanded part can itself be a
                                        ' node. When the part has none, column 11 is cleared to
                                        ' DBNull.
                                        If Первоначальная_База.DataGridView2.Item(20, i).Value Is DBNull.Value = False Then
                                            If Первоначальная_База.DataGridView2.Item(20, i).Value = "" Then
                                                DataGridView500.Item(10, Lupa1).Value = ""
                                                DataGridView500.Item(11, Lupa1).Value = DBNull.Value
                                            Else
                                                DataGridView500.Item(10, Lupa1).Value = Первоначальная_База.DataGridView2.Item(20, i).Value
                                            End If
                                        Else
                                            DataGridView500.Item(10, Lupa1).Value = ""
                                            DataGridView500.Item(11, Lupa1).Value = DBNull.Value
                                        End If
                                        ' The node's values from column 13 onward are multiplied
                                        ' by the part's multiplier and then written, or added to
                                        ' existing values, with empty fields skipped. Running past
                                        ' the end of the stored string stops the loop through the
                                        ' Catch.
                                        If flag_stroka = 0 Then
                                            Try
                                                Dim variable6 As String() = variable3.Split("^")
                                                For j = 13 To DataGridView500.ColumnCount - 1
                                                    If variable6(j - 13) <> "" Then DataGridView500.Item(j, Lupa1).Value = CStr(variable6(j - 13) * variable5)
                                                Next
                                            Catch ex As Exception
                                            End Try
                                        Else
                                            Try
                                                Dim variable6 As String() = variable3.Split("^")
                                                For j = 13 To DataGridView500.ColumnCount - 1
                                                    If variable6(j - 13) <> "" Then DataGridView500.Item(j, Lupa1).Value = CStr(CDbl(DataGridView500.Item(j, Lupa1).Value) + variable6(j - 13) * variable5)
                                                Next
                                            Catch ex As Exception
                                            End Try
                                        End If

                                        Try


                                            ' Column 11 is shown as soon as any row has a column
                                            ' 10 value. It is never hidden here; that happens in
                                            ' the final pass.
                                            For j = 0 To DataGridView500.Rows.Count - 1
                                                If DataGridView500.Item(10, j).Value <> "" And DataGridView500.Item(10, j).Value <> Nothing Then
                                                    DataGridView500.Columns(11).Visible = True
                                                    Exit For
                                                End If
                                            Next

                                        Catch ex As Exception
                                        End Try

                                        ' Trailing zeros, and then a trailing separator, are
                                        ' stripped from the weight text. Example: "1.500" becomes
                                        ' "1.5" and "2.000" becomes "2".
                                        Try
                                            Dim bulka As String = DataGridView500.Item(6, Lupa1).Value
                                            If bulka <> Nothing Or bulka <> "" Then
                                                For w As Integer = bulka.Length - 1 To 0 Step -1
                                                    If bulka(w) = "0" Then
                                                        bulka = bulka.Substring(0, bulka.Length - 1)
                                                        ' Setting w to the new length makes the Next step
                                                        ' land on the new last character, so the scan
                                                        ' continues from the end of the shortened string.
                                                        w = bulka.Length
                                                    Else
                                                        If bulka(w) = "," Or bulka(w) = "." Then
                                                            bulka = bulka.Substring(0, bulka.Length - 1)
                                                        End If
                                                        Exit For
                                                    End If
                                                Next

                                                DataGridView500.Item(6, Lupa1).Value = bulka
                                            End If
                                        Catch ex As Exception

                                        End Try
                                        temp = 1
                                        ' Stops the database search, so a part is placed once even
                                        ' if several database rows share its key.
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception

                            End Try
                        Next
                        Try

                            ' Full renumbering after expansion. Rows whose column 0 is green get
                            ' an empty number. Yellow header rows get 1, 2, 3, and the rows under
                            ' header K get "K.1", "K.2", with the count restarting after every
                            ' header.
                            Dim Schetchik As Integer = 1
                            Dim Schetchik1 As Integer = 1
                            ' Example: header, item, item, header, item are numbered 1, 1.1, 1.2,
                            ' 2, 2.1.
                            For i As Integer = 0 To DataGridView500.RowCount - 1

                                If DataGridView500.Item(0, i).Style.BackColor <> Color.Green Then
                                    If DataGridView500.Item(1, i).Style.BackColor = Color.Yellow Then
                                        DataGridView500.Item(0, i).Value = CStr(Schetchik)
                                        Schetchik = Schetchik + 1
                                        Schetchik1 = 1
                                    Else
                                        ' Rows before the first header get "0.1", "0.2", because
                                        ' Schetchik is still 1 there.
                                        DataGridView500.Item(0, i).Value = Schetchik - 1 & "." & Schetchik1
                                        Schetchik1 = Schetchik1 + 1
                                    End If
                                Else
                                    DataGridView500.Item(0, i).Value = ""
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        Try
                            ' Column 11 visibility is recomputed over the whole table after the
                            ' expansion.
                            DataGridView500.Columns(11).Visible = False
                            For i As Integer = 0 To DataGridView500.Rows.Count - 1
                                If DataGridView500.Item(10, i).Value <> "" And DataGridView500.Item(10, i).Value <> Nothing Then
                                    DataGridView500.Columns(11).Visible = True
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        ' Same success toast as after deleting an item; its errors are ignored.
                        Try
                            Dim toast As ToastForm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                            toast.Height = rng.Next(100, 100)
                            toast.Show()
                        Catch ex As Exception
                        End Try

                End Select
            End If
        Catch ex As Exception
        End Try


    End Sub
#End Region


End Class
