' Handles clicks on DataGridView13, a grid whose row roles are set by background colour. A yellow
' column 1 cell marks a category header, a (255,192,192) cell marks a section header, and Green,
' (64,64,64), Maroon or MistyRose column 0 cells mark other header rows. A click on column 12
' deletes a row or a whole block, in DataGridView130 when VidSPEC = 3 and in DataGridView13
' otherwise. A click on column 8 fills Информация1 from Первоначальная_База.DataGridView5, or
' calls Form1.INFOKATALOG when no row matches. A click on column 11 splits an assembly into the
' parts in its column 10, then removes empty categories, sorts each category through
' DataGridView23, renumbers and refreshes column 11.
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Drawing.Text
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles a click on three action columns: 12 deletes, 8 shows wire data or the catalogue, and
    ''' 11 splits an assembly. Each action sits in its own Try, and any exception ends that action
    ''' silently, except that a split tells the user of each part it could not place.
    ''' </summary>
    Private Sub DataGridView13_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView13.CellClick
        ' The three actions sit in separate Try blocks that run in turn on every click. The column
        ' 8 and column 11 checks read DataGridView13.CurrentCell.ColumnIndex, not e.ColumnIndex,
        ' so they follow whatever the current cell is once the earlier block has finished.
        Try
            ' A RowIndex of -1 is a click on the column header row; only data rows are deleted.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex = 12 Then

                ' In mode 3 the delete acts on DataGridView130 and its current row, not on the
                ' DataGridView13 row that received the click.
                If VidSPEC = 3 Then
                    Dim RR As Integer = DataGridView130.CurrentRow.Index
                    ' The number in column 0 tells an item from a group: "3.2" splits into two
                    ' parts and is an item, while "3" gives one part and is a group. An empty
                    ' number also gives one part, so it is treated as a group.
                    Dim mm() = DataGridView130(0, RR).Value.ToString.Split(CChar("."))
                    If mm.Length = 2 Then
                        DataGridView130.Rows.RemoveAt(RR)
                        ' Each later item of the same group moves up one sub-number, until the
                        ' first row without a dot, which starts the next group. Example: deleting
                        ' 3.2 from 3.1, 3.2, 3.3, 3.4 turns 3.3 into 3.2 and 3.4 into 3.3.
                        For iii = RR To DataGridView130.Rows.Count - 1
                            mm = DataGridView130(0, iii).Value.ToString.Split(CChar("."))
                            If mm.Length = 1 Then Exit For
                            ' mm(1) - 1 depends on late-bound conversion of the string to a
                            ' number. A sub-number that is not numeric throws, and the silent
                            ' outer Catch stops the renumbering partway.
                            DataGridView130(0, iii).Value = mm(0) & "." & CStr(CInt(mm(1) - 1))
                        Next
                    Else
                        Dim mmm = "Вы уверены, что хотите УДАЛИТЬ всю группу из таблицы???"
                        Dim mmm1 As MsgBoxStyle, mmm2 As String
                        mmm1 = MsgBoxStyle.YesNoCancel
                        mmm2 = "Сообщение"
                        ' The YesNoCancel buttons can return only Yes, No or Cancel, so the test
                        ' below lets the deletion go ahead on Yes alone.
                        Dim Bttn = MsgBox(mmm, mmm1 + MsgBoxStyle.Question + TopMostMsg, mmm2)
                        If Bttn = MsgBoxResult.No Or Bttn = MsgBoxResult.Cancel Or Bttn = MsgBoxResult.Abort Or Bttn = MsgBoxResult.Ignore Then Exit Sub
                        ' The group row goes first. The loop then removes every following row
                        ' until it reaches a row whose number has no dot.
                        DataGridView130.Rows.RemoveAt(RR)
                        For iii = RR To DataGridView130.Rows.Count - 1
                            ' The For bound was fixed before rows started being removed, so this
                            ' guard stops the loop once the shrinking table runs out.
                            If iii > DataGridView130.Rows.Count - 1 Then Exit For
                            mm = DataGridView130(0, iii).Value.ToString.Split(CChar("."))
                            If mm.Length = 1 Then
                                RR = iii

                                Exit For
                            End If
                            ' After RemoveAt the next row slides into index iii. Decrementing iii
                            ' makes the loop visit that same index again instead of skipping a
                            ' row.
                            DataGridView130.Rows.RemoveAt(iii)
                            iii -= 1
                        Next
                        Try
                            ' Renumbers the whole of DataGridView130 from the top. yy is the next
                            ' group number and xx the next item number within the current group.
                            Dim yy As Integer = 1
                            Dim xx As Integer = 1
                            For jj = 0 To DataGridView130.RowCount - 1
                                ' Rows with a Green, (64,64,64) or MistyRose column 0 are marker
                                ' rows. They receive an empty number and do not reset the
                                ' counters.
                                If DataGridView130(0, jj).Style.BackColor <> Color.Green And DataGridView130(0, jj).Style.BackColor <> Color.FromArgb(64, 64, 64) And DataGridView130(0, jj).Style.BackColor <> Color.MistyRose Then
                                    ' A yellow column 1 starts a new group. Example: yellow,
                                    ' plain, plain, yellow, plain become 1, 1.1, 1.2, 2, 2.1. A
                                    ' plain row above the first yellow row gets "0.n", because yy
                                    ' - 1 is 0.
                                    If DataGridView130(1, jj).Style.BackColor = Color.Yellow Then
                                        DataGridView130(0, jj).Value = CStr(yy)
                                        yy += 1
                                        xx = 1
                                    Else
                                        DataGridView130(0, jj).Value = CStr(yy - 1) & "." & CStr(xx)
                                        xx += 1

                                    End If
                                Else
                                    DataGridView130(0, jj).Value = ""

                                End If
                            Next
                        Catch ex As Exception

                        End Try
                    End If
                    ' Column 11 is hidden first and shown again only when some row has text in
                    ' column 10. If a comparison throws before a match, the column stays hidden.
                    Try
                        DataGridView130.Columns(11).Visible = False
                        For iii = 0 To DataGridView130.Rows.Count - 1
                            If DataGridView130(10, iii).Value <> "" And DataGridView130(10, iii).Value <> Nothing Then
                                DataGridView130.Columns(11).Visible = True
                                Exit For
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                Else
                    ' Rows with a plain column 1 are deleted straight away and the rows below are
                    ' renumbered. A yellow (category) or (255,192,192) (section) column 1 leads to
                    ' the confirmed block deletions further down.
                    If DataGridView13(1, DataGridView13.CurrentRow.Index).Style.BackColor <> Color.Yellow And DataGridView13(1, DataGridView13.CurrentRow.Index).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                        Dim ss As Integer = DataGridView13.CurrentRow.Index
                        ' mm keeps the deleted row's number. Each following row takes that number
                        ' and the last part is then incremented, so the rows below move up by one.
                        ' Numbers of one, two or three levels are handled.
                        Dim mm() = DataGridView13(0, ss).Value.ToString.Split(CChar("."))
                        DataGridView13.Rows.RemoveAt(DataGridView13.CurrentRow.Index)
                        For iii = ss To DataGridView13.Rows.Count - 1
                            ' Shifting stops at the first header or marker row, so numbering
                            ' beyond the current block is left as it is.
                            If DataGridView13(1, iii).Style.BackColor = Color.Yellow Or DataGridView13(1, iii).Style.BackColor = Color.FromArgb(255, 192, 192) Or DataGridView13(0, iii).Style.BackColor = Color.Green Or DataGridView13(0, iii).Style.BackColor = Color.FromArgb(64, 64, 64) Or DataGridView13(0, iii).Style.BackColor = Color.Maroon Then Exit For
                            If mm.Length = 1 Then
                                DataGridView13(0, iii).Value = mm(0)
                                ' CInt throws on a part that is not numeric, such as that of an
                                ' empty number. The outer Catch then ends the action, and the
                                ' toast and the column 11 refresh are skipped.
                                mm(0) = CStr(CInt(mm(0)) + 1)
                            End If

                            If mm.Length = 2 Then
                                DataGridView13(0, iii).Value = mm(0) & "." & mm(1)
                                mm(1) = CStr(CInt(mm(1)) + 1)
                            End If

                            If mm.Length = 3 Then
                                DataGridView13(0, iii).Value = mm(0) & "." & mm(1) & "." & mm(2)
                                mm(2) = CStr(CInt(mm(2)) + 1)
                            End If
                        Next
                        Try
                            ' rng.Next(2000, 2000) returns 2000 and rng.Next(100, 100) returns
                            ' 100, because Random.Next yields its lower bound when both bounds are
                            ' equal.
                            Dim ttoo As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With {.Height = rng.Next(100, 100)}
                            ttoo.Show()
                        Catch ex As Exception

                        End Try
                    Else
                        ' Deleting a category removes its yellow header and every row below it, up
                        ' to the next header or marker row.
                        If DataGridView13(1, DataGridView13.CurrentRow.Index).Style.BackColor = Color.Yellow Then
                            Dim mmm = "Вы уверены, что хотите УДАЛИТЬ всю категорию из таблицы???"
                            Dim mmm1 As MsgBoxStyle, mmm2 As String
                            mmm1 = MsgBoxStyle.YesNoCancel
                            mmm2 = "Сообщение"
                            Dim Bttn = MsgBox(mmm, mmm1 + MsgBoxStyle.Question + TopMostMsg, mmm2)
                            If Bttn = MsgBoxResult.No Or Bttn = MsgBoxResult.Cancel Or Bttn = MsgBoxResult.Abort Or Bttn = MsgBoxResult.Ignore Then Exit Sub
                            ' RT is the header row. NN starts at the clicked row and moves forward
                            ' to the last row before the next header or marker, so it marks the
                            ' end of the block.
                            Dim RT = DataGridView13.CurrentRow.Index
                            Dim NN = e.RowIndex
                            For iii = RT + 1 To DataGridView13.Rows.Count - 1
                                If DataGridView13(1, iii).Style.BackColor = Color.Yellow Or DataGridView13(1, iii).Style.BackColor = Color.FromArgb(255, 192, 192) Or DataGridView13(0, iii).Style.BackColor = Color.Green Or DataGridView13(0, iii).Style.BackColor = Color.FromArgb(64, 64, 64) Or DataGridView13(0, iii).Style.BackColor = Color.Maroon Then Exit For
                                NN = iii
                            Next
                            ' Rows are removed from the bottom of the block upwards so that the
                            ' indices still to be removed do not shift. Example: header at 5,
                            ' items at 6 to 8, next header at 9 gives NN = 8, and rows 8, 7, 6, 5
                            ' are removed.
                            For iii = NN To RT Step -1
                                DataGridView13.Rows.RemoveAt(iii)
                            Next
                            ' Numbering is not redone after a block deletion; the message asks the
                            ' user to renumber.
                            MsgBox("Категория удалена, выполните нумерацию!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                        Else
                            ' Deleting a section runs until the next (255,192,192) column 1 cell
                            ' and ignores yellow headers, so all categories inside the section go
                            ' with it.
                            Dim mmm = "Вы уверены, что хотите УДАЛИТЬ весь раздел из таблицы???"
                            Dim mmm1 As MsgBoxStyle, mmm2 As String
                            mmm1 = MsgBoxStyle.YesNoCancel
                            mmm2 = "Сообщение"
                            Dim Bttn = MsgBox(mmm, mmm1 + MsgBoxStyle.Question + TopMostMsg, mmm2)
                            If Bttn = MsgBoxResult.No Or Bttn = MsgBoxResult.Cancel Or Bttn = MsgBoxResult.Abort Or Bttn = MsgBoxResult.Ignore Then Exit Sub

                            Dim RT = DataGridView13.CurrentRow.Index
                            Dim NN = e.RowIndex
                            For iii = RT + 1 To DataGridView13.Rows.Count - 1
                                If DataGridView13(1, iii).Style.BackColor = Color.FromArgb(255, 192, 192) Then Exit For
                                NN = iii
                            Next
                            For iii = NN To RT Step -1
                                DataGridView13.Rows.RemoveAt(iii)
                            Next

                            MsgBox("Раздел удален, выполните нумерацию!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                        End If
                    End If
                    ' The same column 11 refresh as for DataGridView130: hide it, then show it if
                    ' any column 10 is non-empty.
                    Try
                        DataGridView13.Columns(11).Visible = False
                        For iii = 0 To DataGridView13.Rows.Count - 1
                            If DataGridView13(10, iii).Value <> "" And DataGridView13(10, iii).Value <> Nothing Then
                                DataGridView13.Columns(11).Visible = True
                                Exit For
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                End If
            End If
        Catch ex As Exception

        End Try
        Try
            ' Column 8 opens the information window for the current row.
            If DataGridView13.CurrentCell.ColumnIndex = 8 Then
                Dim INFOOPEN As Integer = 0
                ' ComboBox2 is reduced to the row's column 2 value, and its text becomes the key
                ' matched against DataGridView5.
                Try
                    Информация1.ComboBox2.Items.Clear()
                    Информация1.ComboBox2.Items.Add(DataGridView13.Rows(DataGridView13.CurrentRow.Index).Cells(2).Value)
                    Информация1.ComboBox2.Text = DataGridView13.Rows(DataGridView13.CurrentRow.Index).Cells(2).Value
                    Try
                        For vv = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                            ' A DataGridView5 row matches when its column 1 and column 2, joined
                            ' by a space, equal that text and its column 7 equals the clicked
                            ' row's column 3. And evaluates both sides, so a null cell in either
                            ' throws and ends the search silently.
                            If Первоначальная_База.DataGridView5(1, vv).Value.ToString + " " + Первоначальная_База.DataGridView5(2, vv).Value.ToString = Информация1.ComboBox2.Text And DataGridView13(3, DataGridView13.CurrentCell.RowIndex).Value = Первоначальная_База.DataGridView5(7, vv).Value.ToString Then
                                ' INFOOPEN = 1 suppresses the catalogue fallback below. The
                                ' parameter grid gets 16 label and value rows taken from fixed
                                ' DataGridView5 columns.
                                INFOOPEN = 1
                                Информация1.RichTextBox1.Text = Первоначальная_База.DataGridView5(5, vv).Value.ToString
                                Информация1.DataGridView1.Rows.Clear()
                                Информация1.DataGridView1.RowCount = 16
                                Информация1.DataGridView1(0, 0).Value = "Масса провода, кг/км"
                                Информация1.DataGridView1(1, 0).Value = Первоначальная_База.DataGridView5(4, vv).Value.ToString
                                Информация1.DataGridView1(0, 1).Value = "Наружный диаметр провода, мм"
                                Информация1.DataGridView1(1, 1).Value = Первоначальная_База.DataGridView5(3, vv).Value.ToString
                                Информация1.DataGridView1(0, 2).Value = "Завод-изготовитель"
                                Информация1.DataGridView1(1, 2).Value = Первоначальная_База.DataGridView5(7, vv).Value.ToString
                                Информация1.DataGridView1(0, 3).Value = "Допустимый ток нагрузки, А"
                                Информация1.DataGridView1(1, 3).Value = Первоначальная_База.DataGridView5(14, vv).Value.ToString
                                Информация1.DataGridView1(0, 4).Value = "Допустимый ток КЗ, кА"
                                Информация1.DataGridView1(1, 4).Value = Первоначальная_База.DataGridView5(17, vv).Value.ToString
                                Информация1.DataGridView1(0, 5).Value = "Удельное активное сопротивление, Ом/км:"
                                Информация1.DataGridView1(1, 5).Value = Первоначальная_База.DataGridView5(12, vv).Value.ToString
                                Информация1.DataGridView1(0, 6).Value = "Удельное реактивное сопротивление, Ом/км:"
                                Информация1.DataGridView1(1, 6).Value = Первоначальная_База.DataGridView5(13, vv).Value.ToString
                                Информация1.DataGridView1(0, 7).Value = "Прочность при растяжении жилы, кН:"
                                Информация1.DataGridView1(1, 7).Value = Первоначальная_База.DataGridView5(8, vv).Value.ToString
                                Информация1.DataGridView1(0, 8).Value = "Максимальная температура эксплуатации, гр.С:"
                                Информация1.DataGridView1(1, 8).Value = Первоначальная_База.DataGridView5(19, vv).Value.ToString
                                Информация1.DataGridView1(0, 9).Value = "Минимальная температура эксплуатации, гр.С:"
                                Информация1.DataGridView1(1, 9).Value = Первоначальная_База.DataGridView5(18, vv).Value.ToString
                                Информация1.DataGridView1(0, 10).Value = "Минимальная температура монтажа, гр.С:"
                                Информация1.DataGridView1(1, 10).Value = Первоначальная_База.DataGridView5(20, vv).Value.ToString
                                Информация1.DataGridView1(0, 15).Value = "ГОСТ:"
                                Информация1.DataGridView1(1, 15).Value = Первоначальная_База.DataGridView5(16, vv).Value.ToString
                                Информация1.DataGridView1(0, 11).Value = "Количество фазных жил, шт.:"
                                Информация1.DataGridView1(1, 11).Value = Первоначальная_База.DataGridView5(21, vv).Value.ToString
                                Информация1.DataGridView1(0, 12).Value = "Количество несущих / нулевых жил, шт.:"
                                Информация1.DataGridView1(1, 12).Value = Первоначальная_База.DataGridView5(22, vv).Value.ToString
                                Информация1.DataGridView1(0, 13).Value = "Модуль упругости, Н/мм²:"
                                Информация1.DataGridView1(1, 13).Value = Первоначальная_База.DataGridView5(23, vv).Value.ToString
                                Информация1.DataGridView1(0, 14).Value = "Температурный коэффициент линейного расширения, гр.-1:"
                                Информация1.DataGridView1(1, 14).Value = Первоначальная_База.DataGridView5(24, vv).Value.ToString

                                ' The visibility of PictureBox2 depends on whether the value
                                ' copied to grid row 2 (from DataGridView5 column 7) contains a
                                ' fixed text.
                                If Информация1.DataGridView1(1, 2).Value.ToString.Contains("Zalnonix") Then
                                    Информация1.PictureBox2.Visible = True
                                Else
                                    Информация1.PictureBox2.Visible = False
                                End If

                                ' Only these five column 1 values set PictureBox1. For any other
                                ' wire the image from the previous display is kept.
                                If Первоначальная_База.DataGridView5(1, vv).Value.ToString = "TELREVAN-1" Then
                                    Информация1.PictureBox1.Image = My.Resources.TELREVAN_1
                                End If
                                If Первоначальная_База.DataGridView5(1, vv).Value.ToString = "TELREVAN-2" Then
                                    Информация1.PictureBox1.Image = My.Resources.TELREVAN_2
                                End If
                                If Первоначальная_База.DataGridView5(1, vv).Value.ToString = "TELREVAN-3" Then
                                    Информация1.PictureBox1.Image = My.Resources.TELREVAN_3
                                End If
                                If Первоначальная_База.DataGridView5(1, vv).Value.ToString = "TELREVAN-4" Then
                                    Информация1.PictureBox1.Image = My.Resources.TELREVAN_4
                                End If
                                If Первоначальная_База.DataGridView5(1, vv).Value.ToString = "АС" Then
                                    Информация1.PictureBox1.Image = My.Resources.Провод_АС
                                End If

                                Информация1.Show(Me)
                                Информация1.provod = 6
                                ' Only the first matching DataGridView5 row is shown.
                                Exit For
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                Catch ex As Exception

                End Try
                ' INFOOPEN is still 0 when no row matched or when an exception came before a
                ' match. In that case the catalogue lookup gets the row's name and column 3 joined
                ' by a space.
                If INFOOPEN = 0 Then
                    ' Late-bound comparison treats Nothing as equal to "", so a column 2 that is
                    ' empty or Nothing makes the lookup use column 1 instead.
                    If DataGridView13(2, DataGridView13.CurrentCell.RowIndex).Value <> "" Then
                        Form1.INFOKATALOG(DataGridView13(2, DataGridView13.CurrentCell.RowIndex).Value + " " + DataGridView13(3, DataGridView13.CurrentCell.RowIndex).Value)
                    Else
                        Form1.INFOKATALOG(DataGridView13(1, DataGridView13.CurrentCell.RowIndex).Value + " " + DataGridView13(3, DataGridView13.CurrentCell.RowIndex).Value)
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

        Try
            ' Column 11 splits the row's assembly into the parts listed in its column 10.
            If DataGridView13.CurrentCell.ColumnIndex = 11 Then
                ' A row without a parts list does nothing. Exit Sub is safe here because this is
                ' the last block in the handler.
                If DataGridView13(10, e.RowIndex).Value = "" Or DataGridView13(10, e.RowIndex).Value = Nothing Then Exit Sub

                Dim mmm As String = "Вы уверены, что хотитете РАЗБИТЬ узел №" + DataGridView13(0, e.RowIndex).Value + "???"
                Dim mmm1 As MsgBoxStyle, mmm2 As String
                mmm1 = MsgBoxStyle.YesNoCancel
                mmm2 = "Сообщение"
                Dim Bttn = MsgBox(mmm, mmm1 + MsgBoxStyle.Question + TopMostMsg, mmm2)
                ' Only Yes goes ahead; No or Cancel leave the grid unchanged.
                If Bttn = MsgBoxResult.Yes Then
                    ' Entries in the parts list are separated by "^", and the fields of each entry
                    ' by "*". The first field is the lookup key. When an entry has exactly three
                    ' fields, the second is the quantity per assembly; otherwise the quantity is
                    ' 1.
                    Dim mlmlm() = DataGridView13(10, e.RowIndex).Value.ToString.Split(CChar("^"))
                    ' The assembly quantity from column 5 is multiplied by each part's quantity.
                    ' Example: an assembly quantity of 3 with a part entry of quantity 2 gives 6
                    ' for that part.
                    Dim Kol13 As Double = DataGridView13(5, e.RowIndex).Value
                    DataGridView13.ClearSelection()
                    ' Izd13, the assembly's column 13 text, is carried into each part's column 13.
                    Dim Izd13 As String = DataGridView13(13, e.RowIndex).Value
                    ' The assembly row is removed before its parts are placed. Every part's search
                    ' then starts from the row above the removed one, or from row 0 when there is none.
                    Dim ljjkljkkj As Integer = Math.Max(e.RowIndex - 1, 0)
                    DataGridView13.Rows.RemoveAt(e.RowIndex)
                    Dim VV As Integer = 0
                    ' neudacha is set when any part fails. It stops the success toast at the end.
                    Dim neudacha As Boolean = False
                    For mm_ = 0 To mlmlm.Length - 1
                        Dim mlmlm2() = mlmlm(mm_).Split(CChar("*"))
                        Dim KolUz As Double = 1
                        If mlmlm2.Length = 3 Then KolUz = mlmlm2(1)
                        ' The current cell works as a cursor that the placement code moves around.
                        ' It is reset to the fixed start row before each part. This line is
                        ' outside the per-part Try, so an exception here ends the whole split
                        ' without a message.
                        DataGridView13.CurrentCell = DataGridView13(0, ljjkljkkj)
                        Dim INFOOPEN As Integer = 0
                        Dim Izz As String = Izd13
                        ' Example: KolUz = 2 and Izd13 = "A" give " = 2 · (A)". A quantity of 1
                        ' keeps Izd13 unchanged.
                        If KolUz <> 1 Then Izz = " = " + CStr(KolUz) + " · (" + Izd13 + ")"
                        Try
                            ' DataGridView2 is searched in order. The first row whose column 1 and
                            ' column 10, joined by a space, equal the key is used. A key with no
                            ' match is skipped with no message and does not set neudacha.
                            For i As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                If mlmlm2(0) = (Первоначальная_База.DataGridView2(1, i).Value + " " + Первоначальная_База.DataGridView2(10, i).Value) Then
                                    ' VIDSPKR1 is the target row for this part; -1 means no row
                                    ' has been chosen yet.
                                    Dim VIDSPKR1 As Integer = -1
                                    ' Mode 1 places a part inside the section around the cursor:
                                    ' into its category, merged with an identical row when one
                                    ' exists, or under a newly created category.
                                    If VidSPEC = 1 Then
                                        Try
                                            Try
                                                ' Walks up from the cursor to the nearest row whose
                                                ' column 0 is (255,192,192) and starts on the row
                                                ' below it. With no such row above, it starts at row
                                                ' 0.
                                                Dim ssssfdd As Integer = DataGridView13.CurrentCell.RowIndex
                                                For i1 As Integer = ssssfdd To 0 Step -1
                                                    If DataGridView13(0, i1).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                                                        DataGridView13.CurrentCell = DataGridView13(0, i1 + 1)
                                                        Exit For
                                                    End If
                                                    If i1 = 0 Then DataGridView13.CurrentCell = DataGridView13(0, i1)
                                                Next
                                            Catch ex As Exception
                                                ' An index error during the walk, for example on an
                                                ' empty table, falls back to row 0.
                                                DataGridView13.CurrentCell = DataGridView13(0, 0)
                                            End Try
                                            ' The scan checks each row in a fixed order: an
                                            ' identical part, then the end of the section, then
                                            ' the end of the table, then a header for the part's
                                            ' category.
                                            For tt As Integer = DataGridView13.CurrentCell.RowIndex To DataGridView13.RowCount - 1
                                                Try
                                                    Dim SAdd As String = Первоначальная_База.DataGridView2(1, i).Value
                                                    Dim Izd As String = Первоначальная_База.DataGridView2(10, i).Value
                                                    ' A row with the same column 2 and column 3 as the
                                                    ' part is reused. INFOOPEN = 1 makes the quantity
                                                    ' add to that row instead of replacing it.
                                                    If DataGridView13(2, tt).Value = SAdd And DataGridView13(3, tt).Value = Izd Then
                                                        VIDSPKR1 = tt
                                                        DataGridView13.CurrentCell = DataGridView13(1, VIDSPKR1)
                                                        INFOOPEN = 1
                                                        Exit For
                                                    End If
                                                Catch ex As Exception

                                                End Try
                                                ' Reaching the next section header without a match
                                                ' means the category is not present in this section.
                                                ' New rows are inserted just above that header.
                                                If DataGridView13(0, tt).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                                                    If VIDSPKR1 = -1 Then
                                                        Dim gg As Integer = tt
                                                        ' When SORT3 = "1" a yellow category header named
                                                        ' from DataGridView2 column 6 is inserted first,
                                                        ' followed by a blank part row below it. Otherwise
                                                        ' only the part row is inserted.
                                                        If SORT3 = "1" Then
                                                            ' Inserting at tt pushes the section header down, so
                                                            ' index gg now holds the new blank row, which
                                                            ' becomes the category header.
                                                            DataGridView13.Rows.Insert(tt)
                                                            DataGridView13.Item(1, gg).Style.BackColor = Color.Yellow
                                                            DataGridView13.Item(1, gg).Value = Первоначальная_База.DataGridView2(6, i).Value
                                                            DataGridView13.Item(1, gg).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                            DataGridView13.Item(8, gg).Value = DBNull.Value
                                                            DataGridView13.Item(11, gg).Value = DBNull.Value
                                                            If DataGridView13.RowCount = 1 Then
                                                                DataGridView13(0, DataGridView13.RowCount - 1).Value = "1"
                                                            Else
                                                                Dim AA As String = ""
                                                                ' The header number is one more than the whole part
                                                                ' of the number on the row above. Example: "4.3"
                                                                ' gives "5". A row above with no dot leaves the
                                                                ' number blank. When gg is 0, the index -1 throws
                                                                ' and the part keeps VIDSPKR1 = -1.
                                                                Dim VBfg = DataGridView13(0, gg - 1).Value.ToString.Split(CChar("."))
                                                                If VBfg.Length = 2 Then DataGridView13(0, gg).Value = CStr(CInt(VBfg(0) + 1))
                                                            End If
                                                            DataGridView13.Rows.Insert(gg + 1)
                                                            VIDSPKR1 = gg + 1
                                                        Else
                                                            DataGridView13.Rows.Insert(gg)
                                                            VIDSPKR1 = gg
                                                        End If
                                                        DataGridView13.CurrentCell = DataGridView13(1, VIDSPKR1)
                                                        ' Exit Try leaves the row scan with VIDSPKR1 set,
                                                        ' skipping the checks that follow.
                                                        Exit Try
                                                    End If
                                                End If

                                                ' The table ended without finding the section end,
                                                ' so the header (when SORT3 = "1") and the part row
                                                ' are appended, unless the last row is the part's
                                                ' own category header, handled just below.
                                                If tt = DataGridView13.RowCount - 1 And Not (DataGridView13(1, tt).Value = Первоначальная_База.DataGridView2(6, i).Value And DataGridView13(1, tt).Style.BackColor = Color.Yellow) Then
                                                    If SORT3 = "1" Then
                                                        DataGridView13.Rows.Add()
                                                        DataGridView13.Item(1, DataGridView13.RowCount - 1).Style.BackColor = Color.Yellow
                                                        DataGridView13.Item(1, DataGridView13.RowCount - 1).Value = Первоначальная_База.DataGridView2(6, i).Value
                                                        DataGridView13.Item(1, DataGridView13.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                        DataGridView13.Item(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                                                        DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                                        If DataGridView13.RowCount = 1 Then
                                                            DataGridView13(0, DataGridView13.RowCount - 1).Value = "1"
                                                        Else
                                                            Dim AA As String = ""
                                                            ' The previous row's number is read only when it is
                                                            ' not Nothing. This keeps the split from failing
                                                            ' when the appended header follows an unnumbered
                                                            ' row.
                                                            If DataGridView13(0, DataGridView13.RowCount - 2).Value <> Nothing Then
                                                                Dim VBfg = DataGridView13(0, DataGridView13.RowCount - 2).Value.ToString.Split(CChar("."))
                                                                If VBfg.Length = 2 Then
                                                                    DataGridView13(0, DataGridView13.RowCount - 1).Value = CStr(CInt(VBfg(0) + 1))
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                    DataGridView13.Rows.Add()
                                                    VIDSPKR1 = DataGridView13.RowCount - 1
                                                    DataGridView13.CurrentCell = DataGridView13(1, VIDSPKR1)
                                                End If
                                                ' Finding a yellow header for the part's category
                                                ' hands the placement to the inner loop. Because of
                                                ' the Exit For below, the outer scan ends here
                                                ' whether the part was merged, inserted or appended.
                                                If DataGridView13(1, tt).Value = Первоначальная_База.DataGridView2(6, i).Value And DataGridView13(1, tt).Style.BackColor = Color.Yellow Then
                                                    For ff = tt + 1 To DataGridView13.RowCount - 1
                                                        Try
                                                            Dim SAdd As String = Первоначальная_База.DataGridView2(1, i).Value
                                                            Dim Izd As String = Первоначальная_База.DataGridView2(10, i).Value
                                                            ' Identical rows are looked for only inside this
                                                            ' category. Once a yellow or section row is reached,
                                                            ' the part is inserted in front of it.
                                                            If DataGridView13(2, ff).Value = SAdd And DataGridView13(3, ff).Value = Izd Then
                                                                VIDSPKR1 = ff
                                                                DataGridView13.CurrentCell = DataGridView13(1, VIDSPKR1)
                                                                INFOOPEN = 1
                                                                Exit For
                                                            End If
                                                        Catch ex As Exception

                                                        End Try
                                                        If INFOOPEN = 0 Then
                                                            If DataGridView13(1, ff).Style.BackColor = Color.Yellow Or DataGridView13(0, ff).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                                                                DataGridView13.Rows.Insert(ff)
                                                                VIDSPKR1 = ff
                                                                DataGridView13.CurrentCell = DataGridView13(1, VIDSPKR1)
                                                                Exit For
                                                            End If
                                                        End If
                                                    Next
                                                    ' The category ran to the end of the table, so the
                                                    ' part row is appended.
                                                    If VIDSPKR1 = -1 Then
                                                        DataGridView13.Rows.Add()
                                                        VIDSPKR1 = DataGridView13.RowCount - 1
                                                        DataGridView13.CurrentCell = DataGridView13(1, VIDSPKR1)
                                                    End If
                                                    Exit For
                                                End If
                                            Next
                                        Catch ex As Exception

                                        End Try
                                    End If

                                    ' Mode 2 looks up from the removed assembly's old index,
                                    ' clamped to the last row, for the nearest Green column 0 row.
                                    ' XC2 stays 0 when there is none, so the scan then starts at
                                    ' row 1.
                                    If VidSPEC = 2 Then
                                        Dim XC2 As Integer = 0
                                        For r = Math.Min(e.RowIndex, DataGridView13.RowCount - 1) To 0 Step -1
                                            If DataGridView13(0, r).Style.BackColor = Color.Green Then
                                                XC2 = r
                                                Exit For
                                            End If
                                        Next
                                        Try
                                            ' Mode 2 does not look for an identical part. Each
                                            ' part gets its own row, INFOOPEN stays 0, and its
                                            ' quantity is set rather than added.
                                            For vghv = XC2 + 1 To DataGridView13.RowCount - 1
                                                ' The block ends at the next Green, (64,64,64) or
                                                ' Maroon row. A category header and a part row are
                                                ' inserted above it, with no SORT3 check in this
                                                ' mode.
                                                If DataGridView13(0, vghv).Style.BackColor = Color.Green Or DataGridView13(0, vghv).Style.BackColor = Color.FromArgb(64, 64, 64) Or DataGridView13(0, vghv).Style.BackColor = Color.Maroon Then
                                                    If VIDSPKR1 = -1 Then
                                                        Dim hgjk As Integer = vghv
                                                        DataGridView13.Rows.Insert(vghv)
                                                        DataGridView13.Item(1, hgjk).Style.BackColor = Color.Yellow
                                                        DataGridView13.Item(1, hgjk).Value = Первоначальная_База.DataGridView2(6, i).Value
                                                        DataGridView13.Item(8, hgjk).Value = DBNull.Value
                                                        DataGridView13.Item(11, hgjk).Value = DBNull.Value
                                                        If DataGridView13.RowCount = 1 Then
                                                            DataGridView13(0, DataGridView13.RowCount - 1).Value = "1"
                                                        Else
                                                            Dim AA As String = ""
                                                            Dim VBfg = DataGridView13(0, hgjk - 1).Value.ToString.Split(CChar("."))
                                                            If VBfg.Length = 2 Then DataGridView13(0, hgjk).Value = CStr(CInt(VBfg(0) + 1))
                                                        End If
                                                        DataGridView13.Rows.Insert(hgjk + 1)
                                                        VIDSPKR1 = hgjk + 1
                                                        DataGridView13.CurrentCell = DataGridView13(1, VIDSPKR1)
                                                        Exit Try
                                                    End If
                                                End If

                                                ' At the last row, unless it is this part's category
                                                ' header, a header and a part row are appended after
                                                ' it.
                                                If vghv = DataGridView13.RowCount - 1 And Not (DataGridView13(1, vghv).Value = Первоначальная_База.DataGridView2(6, i).Value And DataGridView13(1, vghv).Style.BackColor = Color.Yellow) Then
                                                    DataGridView13.Rows.Add()
                                                    DataGridView13.Item(1, DataGridView13.RowCount - 1).Style.BackColor = Color.Yellow
                                                    DataGridView13.Item(1, DataGridView13.RowCount - 1).Value = Первоначальная_База.DataGridView2(6, i).Value
                                                    DataGridView13.Item(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                                                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                                    If DataGridView13.RowCount = 1 Then
                                                        DataGridView13(0, DataGridView13.RowCount - 1).Value = "1"
                                                    Else
                                                        Dim AA As String = ""
                                                        Dim VBfg = DataGridView13(0, DataGridView13.RowCount - 2).Value.ToString.Split(CChar("."))
                                                        If VBfg.Length = 2 Then
                                                            DataGridView13(0, DataGridView13.RowCount - 1).Value = CStr(CInt(VBfg(0) + 1))
                                                        End If
                                                    End If
                                                    DataGridView13.Rows.Add()
                                                    VIDSPKR1 = DataGridView13.RowCount - 1
                                                    DataGridView13.CurrentCell = DataGridView13(1, VIDSPKR1)
                                                End If
                                                ' An existing header for the part's category: the
                                                ' part is inserted before the next yellow or marker
                                                ' row, or appended when the category runs to the end
                                                ' of the table.
                                                If DataGridView13(1, vghv).Value = Первоначальная_База.DataGridView2(6, i).Value And DataGridView13(1, vghv).Style.BackColor = Color.Yellow Then
                                                    For ff = vghv + 1 To DataGridView13.RowCount - 1
                                                        If DataGridView13(1, ff).Style.BackColor = Color.Yellow Or DataGridView13(0, ff).Style.BackColor = Color.Green Or DataGridView13(0, ff).Style.BackColor = Color.FromArgb(64, 64, 64) Or DataGridView13(0, ff).Style.BackColor = Color.Maroon Then
                                                            DataGridView13.Rows.Insert(ff)
                                                            VIDSPKR1 = ff
                                                            DataGridView13.CurrentCell = DataGridView13(1, VIDSPKR1)
                                                            Exit For
                                                        End If
                                                    Next
                                                    If VIDSPKR1 = -1 Then
                                                        DataGridView13.Rows.Add()
                                                        VIDSPKR1 = DataGridView13.RowCount - 1
                                                        DataGridView13.CurrentCell = DataGridView13(1, VIDSPKR1)
                                                    End If
                                                    Exit For
                                                End If
                                            Next
                                        Catch ex As Exception

                                        End Try
                                    End If

                                    ' Every column below is written to VIDSPKR1. When no row was
                                    ' chosen, including when VidSPEC is neither 1 nor 2, Rows(-1)
                                    ' throws. The per-part Catch then reports the part and sets
                                    ' neudacha.
                                    DataGridView13.Rows(VIDSPKR1).Selected = True
                                    ' When DataGridView2 column 2 has text, it goes into column 1
                                    ' and the DataGridView2 column 1 value goes into column 2.
                                    ' Otherwise column 2 is left blank. Parts stored this way
                                    ' never match an identical row in mode 1, since that match
                                    ' compares column 2 with DataGridView2 column 1.
                                    If Первоначальная_База.DataGridView2(2, i).Value <> "" Then
                                        DataGridView13(1, VIDSPKR1).Value = Первоначальная_База.DataGridView2(2, i).Value
                                        DataGridView13(2, VIDSPKR1).Value = Первоначальная_База.DataGridView2(1, i).Value
                                    Else
                                        DataGridView13(1, VIDSPKR1).Value = Первоначальная_База.DataGridView2(1, i).Value
                                        DataGridView13(2, VIDSPKR1).Value = ""
                                    End If
                                    DataGridView13(3, VIDSPKR1).Value = Первоначальная_База.DataGridView2(10, i).Value
                                    ' Unit text has "м2" and "м3" turned into the superscript
                                    ' forms.
                                    DataGridView13(4, VIDSPKR1).Value = Первоначальная_База.DataGridView2(13, i).Value.ToString.Replace("м2", "м²").Replace("м3", "м³")
                                    If INFOOPEN = 0 Then
                                        DataGridView13(5, VIDSPKR1).Value = CStr(Kol13 * KolUz)
                                    Else
                                        ' The stored value is converted with CDbl, and the string
                                        ' product is added to it numerically. Example: 4 already
                                        ' in the row plus 2 × 3 gives 10.
                                        DataGridView13(5, VIDSPKR1).Value = CDbl(DataGridView13(5, VIDSPKR1).Value) + CStr(Kol13 * KolUz)
                                    End If

                                    Try
                                        ' DataGridView2 column 4 is divided by 1000 and shown with
                                        ' three decimals. Example: 2500 gives "2.500", with the
                                        ' culture's decimal separator. If the conversion fails,
                                        ' the cell keeps its previous value.
                                        DataGridView13(6, VIDSPKR1).Value = Format(CDbl(Первоначальная_База.DataGridView2(4, i).Value) / 1000, "0.000")
                                    Catch ex As Exception

                                    End Try
                                    ' The column 9 cell is cleared first and then filled with the
                                    ' first "^"-separated field of DataGridView2 column 21, when
                                    ' that column has text.
                                    DataGridView13(7, VIDSPKR1).Value = Первоначальная_База.DataGridView2(12, i).Value
                                    DataGridView13(9, VIDSPKR1).Value = ""
                                    If Первоначальная_База.DataGridView2(21, i).Value IsNot DBNull.Value Then
                                        If Первоначальная_База.DataGridView2(21, i).Value <> "" Then
                                            Dim KOD() = Первоначальная_База.DataGridView2(21, i).Value.ToString.Split(CChar("^"))
                                            DataGridView13(9, VIDSPKR1).Value = KOD(0)
                                        End If
                                    End If

                                    ' The part's own parts list goes into column 10, so a placed
                                    ' part can be split again later. A DBNull or empty list also
                                    ' sets column 11 to DBNull.
                                    If Первоначальная_База.DataGridView2(20, i).Value IsNot DBNull.Value Then
                                        If Первоначальная_База.DataGridView2(20, i).Value = "" Then
                                            DataGridView13(10, VIDSPKR1).Value = ""
                                            DataGridView13(11, VIDSPKR1).Value = DBNull.Value
                                        Else
                                            DataGridView13(10, VIDSPKR1).Value = Первоначальная_База.DataGridView2(20, i).Value
                                        End If
                                    Else
                                        DataGridView13(10, VIDSPKR1).Value = ""
                                        DataGridView13(11, VIDSPKR1).Value = DBNull.Value
                                    End If

                                    DataGridView13(13, VIDSPKR1).Value = Izz

                                    ' This only shows column 11. Hiding it when no row has a parts
                                    ' list is done once, after all parts are placed.
                                    Try
                                        For iii = 0 To DataGridView13.Rows.Count - 1
                                            If DataGridView13(10, iii).Value <> "" And DataGridView13(10, iii).Value <> Nothing Then
                                                DataGridView13.Columns(11).Visible = True
                                                Exit For
                                            End If
                                        Next
                                    Catch ex As Exception

                                    End Try

                                    ' Trailing zeros are trimmed from column 6, and a trailing
                                    ' separator after them is trimmed too. Example: "2.500"
                                    ' becomes "2.5" and "3.000" becomes "3". Setting iii to the
                                    ' new length lets Next step to the new last character.
                                    Try
                                        Dim lkk As String = DataGridView13(6, VIDSPKR1).Value
                                        If lkk <> Nothing Or lkk <> "" Then
                                            For iii = lkk.Length - 1 To 0 Step -1
                                                If lkk(iii) = "0" Then
                                                    lkk = lkk.Substring(0, lkk.Length - 1)
                                                    iii = lkk.Length
                                                Else
                                                    If lkk(iii) = "," Or lkk(iii) = "." Then lkk = lkk.Substring(0, lkk.Length - 1)
                                                    Exit For
                                                End If
                                            Next
                                            DataGridView13(6, VIDSPKR1).Value = lkk
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    ' Exit For stops the DataGridView2 search once this part has
                                    ' been placed.
                                    VV = 1
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception
                            ' The part is left out; the user is told and the split is not
                            ' reported as done.
                            MsgBox("Не удалось добавить в таблицу " + mlmlm2(0) + ": " + ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            neudacha = True
                        End Try
                    Next

                    Try
                        ' A yellow row directly above another yellow row heads an empty category,
                        ' and the upper one is removed. Scanning from the bottom keeps the indices
                        ' still to be checked valid. Example: yellow rows at 6 and 7 leave only
                        ' row 7.
                        For iii = DataGridView13.RowCount - 1 To 1 Step -1
                            If DataGridView13(1, iii).Style.BackColor = Color.Yellow And DataGridView13(1, iii - 1).Style.BackColor = Color.Yellow Then
                                DataGridView13.Rows.RemoveAt(iii - 1)
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                    Try
                        Dim jjj As Integer = 0
                        Dim kl As Integer = 0
                        ' For each yellow header, the rows of its block are copied into
                        ' DataGridView23, sorted there and written back in place.
                        For jgjkfggj = 0 To DataGridView13.RowCount - 1
                            If DataGridView13(1, jgjkfggj).Style.BackColor = Color.Yellow Then
                                jjj = jgjkfggj + 1
                                For ooo = jjj To DataGridView13.RowCount - 1
                                    Dim zag As Boolean = DataGridView13(1, ooo).Style.BackColor = Color.Yellow Or DataGridView13(1, ooo).Style.BackColor = Color.FromArgb(255, 192, 192) Or DataGridView13(0, ooo).Style.BackColor = Color.Green Or DataGridView13(0, ooo).Style.BackColor = Color.FromArgb(64, 64, 64) Or DataGridView13(0, ooo).Style.BackColor = Color.Maroon
                                    If zag Or ooo = DataGridView13.RowCount - 1 Then
                                        ' kl is the number of rows from the one below the header
                                        ' up to the next category, section or (mode 2) support
                                        ' header. Example: header at row 4 and next header at row
                                        ' 8 give jjj = 5 and kl = 3. When the block reaches the
                                        ' last row and that row is not a header, it is counted too.
                                        kl = ooo - jjj
                                        If Not zag Then kl += 1
                                        Exit For
                                    End If
                                Next
                                ' A block of one row needs no sorting. kl is 0 for a header at the
                                ' very end of the table.
                                If kl > 1 Then
                                    DataGridView23.Rows.Clear()
                                    For oo = 0 To kl - 1
                                        DataGridView23.Rows.Add()
                                        DataGridView23(1, oo).Value = DataGridView13(1, jjj + oo).Value
                                        DataGridView23(2, oo).Value = DataGridView13(2, jjj + oo).Value
                                        DataGridView23(3, oo).Value = DataGridView13(3, jjj + oo).Value
                                        DataGridView23(4, oo).Value = DataGridView13(4, jjj + oo).Value
                                        DataGridView23(5, oo).Value = DataGridView13(5, jjj + oo).Value
                                        DataGridView23(6, oo).Value = DataGridView13(6, jjj + oo).Value
                                        DataGridView23(7, oo).Value = DataGridView13(7, jjj + oo).Value
                                        DataGridView23(9, oo).Value = DataGridView13(9, jjj + oo).Value
                                        DataGridView23(10, oo).Value = DataGridView13(10, jjj + oo).Value
                                        DataGridView23(11, oo).Value = DataGridView13(11, jjj + oo).Value
                                        DataGridView23(13, oo).Value = DataGridView13(13, jjj + oo).Value
                                    Next
                                    ' The rows are sorted by column 1 ascending. Only the listed
                                    ' columns are copied back: column 0 numbers, columns 8 and 12
                                    ' and all cell styles stay with their row positions, not with
                                    ' the moved values.
                                    DataGridView23.Sort(DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                                    For oo = 0 To kl - 1
                                        DataGridView13(1, jjj + oo).Value = DataGridView23(1, oo).Value
                                        DataGridView13(2, jjj + oo).Value = DataGridView23(2, oo).Value
                                        DataGridView13(3, jjj + oo).Value = DataGridView23(3, oo).Value
                                        DataGridView13(4, jjj + oo).Value = DataGridView23(4, oo).Value
                                        DataGridView13(5, jjj + oo).Value = DataGridView23(5, oo).Value
                                        DataGridView13(6, jjj + oo).Value = DataGridView23(6, oo).Value
                                        DataGridView13(7, jjj + oo).Value = DataGridView23(7, oo).Value
                                        DataGridView13(9, jjj + oo).Value = DataGridView23(9, oo).Value
                                        DataGridView13(10, jjj + oo).Value = DataGridView23(10, oo).Value
                                        DataGridView13(11, jjj + oo).Value = DataGridView23(11, oo).Value
                                        DataGridView13(13, jjj + oo).Value = DataGridView23(13, oo).Value
                                    Next
                                    DataGridView23.Rows.Clear()
                                End If
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                    ' Renumbers DataGridView13 the same way as DataGridView130, with categories
                    ' numbered "n" and their rows "n.m".
                    Try
                        Dim yy As Integer = 1
                        Dim xx As Integer = 1
                        For jj = 0 To DataGridView13.RowCount - 1
                            ' Rows with a (255,192,192) column 0 keep their number and do not
                            ' change the counters.
                            If DataGridView13(0, jj).Style.BackColor = Color.FromArgb(255, 192, 192) Then Continue For
                            ' Green, (64,64,64) and Maroon rows are cleared and do not change the
                            ' counters. Numbering runs across section boundaries without
                            ' restarting.
                            If DataGridView13(0, jj).Style.BackColor <> Color.Green And DataGridView13(0, jj).Style.BackColor <> Color.FromArgb(64, 64, 64) And DataGridView13(0, jj).Style.BackColor <> Color.Maroon Then
                                If DataGridView13(1, jj).Style.BackColor = Color.Yellow Then
                                    DataGridView13(0, jj).Value = CStr(yy)
                                    yy += 1
                                    xx = 1
                                Else
                                    DataGridView13(0, jj).Value = CStr(yy - 1) & "." & CStr(xx)
                                    xx += 1

                                End If
                            Else
                                DataGridView13(0, jj).Value = ""

                            End If
                        Next
                    Catch ex As Exception

                    End Try
                    Try
                        DataGridView13.Columns(11).Visible = False
                        For iii = 0 To DataGridView13.Rows.Count - 1
                            If DataGridView13(10, iii).Value <> "" And DataGridView13(10, iii).Value <> Nothing Then
                                DataGridView13.Columns(11).Visible = True
                                Exit For
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                    ' The selection made when parts were placed is cleared.
                    DataGridView13.ClearSelection()
                    Try
                        ' The success toast is shown only when no part failed. Parts that were
                        ' skipped for lack of a DataGridView2 match do not stop it.
                        If neudacha Then Exit Sub
                        Dim ttoo As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {.Height = rng.Next(100, 100)}
                        ttoo.Show()
                    Catch ex As Exception

                    End Try

                End If
            End If
        Catch ex As Exception

        End Try

    End Sub


End Class
