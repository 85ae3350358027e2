' Handles clicks in DataGridView5, a numbered table whose row kinds are told apart by cell colors:
' yellow in column 1 marks a category heading, pink (255,192,192) marks a section row, and other
' rows are items numbered under their category. A click on column 13 deletes an item, a whole
' category or a whole section. A click on column 8 of an item opens its catalog entry through
' Form1.INFOKATALOG. A click on column 11 splits an assembly row into the parts listed in its
' column 10, looks each part up in Первоначальная_База.DataGridView2 and places it into the
' matching category of the same section. The three actions sit in separate Try blocks that run in
' that order on each click, and the delete and split actions end by recomputing whether column 11
' is shown.
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports System.Data.SqlClient

Partial Public Class Form2
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Wired to CellClick, so it runs for a click anywhere in a cell, including header cells where
    ''' e.RowIndex is -1; only the first block checks the row index, and the later blocks depend on
    ''' their Try blocks when the index is out of range.
    ''' </summary>
    Private Sub DataGridView5_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView5.CellClick

        ' Any exception inside this block is swallowed and the column 8 and column 11 blocks below
        ' still run.
        Try

            ' Column 13 acts as the delete control. The kind of row to delete is read from column
            ' 1's back color of the current row, which is taken to be the clicked one.
            If e.ColumnIndex = 13 And e.RowIndex >= 0 Then

                If DataGridView5(1, DataGridView5.CurrentRow.Index).Style.BackColor <> Color.Yellow And DataGridView5(1, DataGridView5.CurrentRow.Index).Style.BackColor <> Color.FromArgb(255, 192, 192) Then

                    Dim ocg() As String
                    Dim ias As Integer

                    ias = DataGridView5.CurrentRow.Index

                    ' The deleted item's number, split on dots into one to three parts, becomes
                    ' the first number handed to the rows that follow it.
                    ocg = DataGridView5(0, ias).Value.ToString.Split(".")

                    ' The row is removed before renumbering, so index ias now points at the row
                    ' that used to follow it.
                    DataGridView5.Rows.RemoveAt(DataGridView5.CurrentRow.Index)

                    ' Renumbers the rest of the same category: each following item takes the
                    ' current counter and the counter's last part is incremented, stopping at the
                    ' first yellow or pink row. Example: deleting 2.3 from 2.1 to 2.5 turns 2.4
                    ' and 2.5 into 2.3 and 2.4. A number with more than three parts matches no
                    ' branch and leaves the rows unchanged.
                    For i = ias To DataGridView5.Rows.Count - 1

                        If DataGridView5(1, i).Style.BackColor = Color.Yellow Or DataGridView5(1, i).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                            Exit For
                        Else
                            If ocg.Length = 1 Then
                                DataGridView5(0, i).Value = ocg(0)
                                ' A part that is not numeric makes CInt throw, which ends the
                                ' block through the outer catch and leaves the remaining rows
                                ' unrenumbered.
                                ocg(0) = CInt(ocg(0)) + 1
                            End If
                            If ocg.Length = 2 Then
                                DataGridView5(0, i).Value = ocg(0) & "." & ocg(1)
                                ocg(1) = CInt(ocg(1)) + 1
                            End If
                            If ocg.Length = 3 Then
                                DataGridView5(0, i).Value = ocg(0) & "." & ocg(1) & "." & ocg(2)
                                ocg(2) = CInt(ocg(2)) + 1
                            End If
                        End If
                    Next i

                    Try
                        ' Random.Next with equal bounds returns that bound, so the toast always
                        ' gets 2000 and a height of 100.
                        Dim q = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With {.Height = rng.Next(100, 100)}
                        q.Show()
                    Catch ex As Exception

                    End Try


                Else
                    ' A yellow row is a category heading; deleting it takes the heading plus every
                    ' row up to the next yellow or pink row.
                    If DataGridView5(1, DataGridView5.CurrentRow.Index).Style.BackColor = Color.Yellow Then
                        Dim sa As String
                        Dim namem As String
                        Dim namesa As MsgBoxResult


                        sa = "Вы уверены, что хотите удалить всю категорию из ТАБЛИЦЫ???"

                        namem = "Сообщение"

                        namesa = MsgBox(sa, MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, namem)
                        ' Only Yes continues. Any other answer leaves the grid unchanged and exits
                        ' the whole handler, so the column 8 and column 11 blocks are skipped as
                        ' well.
                        If namesa = MsgBoxResult.No Or namesa = MsgBoxResult.Cancel Or namesa = MsgBoxResult.Abort Or namesa = MsgBoxResult.Ignore Then
                            Exit Sub
                        Else

                            Dim ocg As Integer

                            ocg = DataGridView5.CurrentRow.Index

                            Dim indexner As Integer
                            ' indexner starts at the heading itself, so a heading with no rows
                            ' below it removes only that row. Example: heading at 4, items at 5
                            ' and 6 and the next heading at 7 give indexner 6, and rows 6, 5 and 4
                            ' are removed.
                            indexner = e.RowIndex
                            For i = ocg + 1 To DataGridView5.Rows.Count - 1

                                If DataGridView5(1, i).Style.BackColor = Color.Yellow Or DataGridView5(1, i).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                                    Exit For
                                Else
                                    indexner = i
                                End If
                            Next i

                            ' Rows are removed from the bottom up so the indices still waiting to
                            ' be removed do not shift.
                            For i = indexner To ocg Step -1

                                DataGridView5.Rows.RemoveAt(i)

                            Next i

                            ' Numbering is not redone here; the message asks the user to run it.
                            MsgBox("Категория удалена, выполните нумерацию!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")

                        End If
                    Else

                        Dim sa As String
                        Dim namem As String
                        Dim namesa As MsgBoxResult


                        ' A section row stops only at the next pink row, so every category and
                        ' item inside the section is deleted with it.
                        sa = "Вы уверены, что хотите удалить весь раздел из ТАБЛИЦЫ???"

                        namem = "Сообщение"

                        namesa = MsgBox(sa, MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, namem)
                        If namesa = MsgBoxResult.No Or namesa = MsgBoxResult.Cancel Or namesa = MsgBoxResult.Abort Or namesa = MsgBoxResult.Ignore Then
                            Exit Sub
                        Else

                            Dim ocg As Integer

                            ocg = DataGridView5.CurrentRow.Index

                            Dim indexner As Integer
                            indexner = e.RowIndex
                            For i = ocg + 1 To DataGridView5.Rows.Count - 1

                                ' Yellow headings do not stop this scan, unlike the category case
                                ' above.
                                If DataGridView5(1, i).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                                    Exit For
                                Else
                                    indexner = i
                                End If
                            Next i

                            For i = indexner To ocg Step -1

                                DataGridView5.Rows.RemoveAt(i)

                            Next i

                            MsgBox("Раздел удален, выполните нумерацию!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")


                        End If


                    End If

                End If

                Try
                    ' Column 11 is shown only while at least one row has a non-empty column 10,
                    ' the parts list that the split action reads.
                    DataGridView5.Columns(11).Visible = False

                    For i = 0 To DataGridView5.Rows.Count - 1


                        If DataGridView5(10, i).Value <> "" And DataGridView5(10, i).Value <> Nothing Then
                            DataGridView5.Columns(11).Visible = True

                            Exit For

                        End If
                    Next
                Catch ex As Exception

                End Try

            End If

        Catch ex As Exception

        End Try

        Try
            ' Rows whose column 0 text has at most one character, such as blank rows or headings
            ' numbered 1 to 9, are ignored; item numbers like 2.1 pass.
            If DataGridView5(0, e.RowIndex).Value.ToString.Length > 1 Then



                ' On an item whose column 1 Tag is not "1", opens the catalog entry keyed as "name
                ' code": column 2 holds the base name when a different display name is shown in
                ' column 1, otherwise column 1 holds it, and column 3 holds the code. This matches
                ' the key the split lookup builds from the base's columns 1 and 10.
                If e.ColumnIndex = 8 Then
                    '---Изменение выборки материал, мех выполнение
                    If DataGridView5(1, e.RowIndex).Tag = "1" Then
                    Else
                        If DataGridView5.CurrentCell.ColumnIndex = 8 Then
                            If DataGridView5(2, DataGridView5.CurrentCell.RowIndex).Value <> "" Then
                                Form1.INFOKATALOG(DataGridView5(2, DataGridView5.CurrentCell.RowIndex).Value + " " + DataGridView5(3, DataGridView5.CurrentCell.RowIndex).Value)
                            Else
                                Form1.INFOKATALOG(DataGridView5(1, DataGridView5.CurrentCell.RowIndex).Value + " " + DataGridView5(3, DataGridView5.CurrentCell.RowIndex).Value)
                            End If
                        End If

                    End If

                End If


            End If
        Catch ex As Exception

        End Try

        Try
            ' Column 11 acts as the split control for assembly rows; a row with an empty column 10
            ' has nothing to split and ends the handler.
            If DataGridView5.CurrentCell.ColumnIndex = 11 Then
                If DataGridView5(10, e.RowIndex).Value = "" Or DataGridView5(10, e.RowIndex).Value = Nothing Then
                    Exit Sub
                End If
                Dim message, title As String
                Dim intResponse3 As MsgBoxResult

                ' Set prompt.
                message = "Вы уверены, что хотитете разбить узел №" + DataGridView5(0, e.RowIndex).Value + "???"
                title = "Сообщение"

                intResponse3 = MsgBox(message, MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, title)
                ' Any answer but Yes leaves the assembly row in place.
                If intResponse3 = MsgBoxResult.Yes Then

                    Dim fd() As String
                    ' Column 10 lists parts separated by "^". Each part is split on "*": its first
                    ' field is the lookup key, and a part with exactly three fields takes its
                    ' factor from the second field, otherwise the factor is 1. Example: assembly
                    ' quantity 2 and part "A B*4*x" give key "A B" and quantity 8.
                    fd = DataGridView5(10, e.RowIndex).Value.ToString.Split("^")
                    Dim keko As Double
                    ' The quantity is converted before the assembly row is removed, so a
                    ' non-numeric quantity ends the block with the grid unchanged.
                    keko = DataGridView5(5, e.RowIndex).Value
                    DataGridView5.ClearSelection()
                    Dim indind = 0
                    For i = e.RowIndex To 0 Step -1
                        If DataGridView5(0, i).Style.BackColor = Color.Green Then
                            indind = i
                            Exit For
                        End If
                    Next

                    ' Every part's search restarts from the row above the removed assembly, or from
                    ' row 0 when it was the first row. The
                    ' assembly row itself is deleted before any part is placed.
                    Dim indexdelete = System.Math.Max(e.RowIndex - 1, 0)

                    ' The assembly row is gone before any part is placed, so every index below
                    ' refers to the grid without it.
                    DataGridView5.Rows.RemoveAt(e.RowIndex)

                    Dim indexkontrol = 0

                    ' Each part has its own Try, so a part that fails is skipped and the next part
                    ' is still processed.
                    For u = 0 To fd.Length - 1
                        Try
                        Dim kof() As String
                        kof = fd(u).Split("*")
                        Dim kefi As Double = 1
                        If kof.Length = 3 Then
                            kefi = kof(1)
                        End If
                        DataGridView5.CurrentCell = DataGridView5(0, indexdelete)
                        Dim kontrol = 0

                        '---Начало подстановки строки в таблицу документации по разбиению
                            ' Only the first base row whose "column1 column10" equals the part key
                            ' is used (Exit For below). A part with no match is skipped silently.
                            For i = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1

                                If kof(0) = Первоначальная_База.DataGridView2(1, i).Value + " " + Первоначальная_База.DataGridView2(10, i).Value Then

                                    ' aaa becomes the grid row that receives the part; -1 means no
                                    ' row has been chosen yet.
                                    Dim aaa = -1

                                    Try
                                        Try
                                            ' Moves the current cell up to the nearest pink
                                            ' section row at or above the start row, or to row 0
                                            ' when there is none, so the scan below stays within
                                            ' the section that held the assembly.
                                            For a = DataGridView5.CurrentCell.RowIndex To 0 Step -1

                                                If DataGridView5(0, a).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                                                    DataGridView5.CurrentCell = DataGridView5(0, a)
                                                    Exit For
                                                End If
                                                If a = 0 Then
                                                    DataGridView5.CurrentCell = DataGridView5(0, a)
                                                End If
                                            Next a
                                        Catch ex As Exception
                                            DataGridView5.CurrentCell = DataGridView5(0, 0)
                                        End Try

                                        ' Scans down from the row after the section start. For
                                        ' each row it checks, in order, for an existing entry of
                                        ' the same part, for the next section row, for the grid's
                                        ' last row and for a yellow category titled with the
                                        ' base's column 6.
                                        For a = DataGridView5.CurrentCell.RowIndex + 1 To DataGridView5.RowCount - 1
                                            Try
                                                Dim kor As String = ""
                                                Dim kof1 As String = ""
                                                kor = Первоначальная_База.DataGridView2(1, i).Value
                                                kof1 = Первоначальная_База.DataGridView2(10, i).Value
                                                ' An existing entry matches when column 2 equals the
                                                ' base name, or column 2 is blank and column 1
                                                ' equals it, and column 3 equals the code. kontrol =
                                                ' 1 makes the quantity add to that row instead of
                                                ' replacing it.
                                                If (DataGridView5(2, a).Value = kor Or (DataGridView5(2, a).Value = "" And DataGridView5(1, a).Value = kor)) And DataGridView5(3, a).Value = kof1 Then
                                                    aaa = a
                                                    DataGridView5.CurrentCell = DataGridView5(1, aaa)
                                                    kontrol = 1
                                                    GoTo ljiljil
                                                End If
                                            Catch ex As Exception

                                            End Try

                                            ' The section ended without the part's category. With
                                            ' CheckBox2 checked, a yellow category titled from
                                            ' base column 6 is inserted there and the part goes
                                            ' into a new row just below it. Unchecked, a part row
                                            ' is inserted just above the section row.
                                            If DataGridView5(0, a).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                                                If aaa = -1 Then
                                                    Dim aaadd = a
                                                    If CheckBox2.Checked = True Then
                                                        DataGridView5.Rows.Insert(a)
                                                        DataGridView5(1, aaadd).Style.BackColor = Color.Yellow


                                                        DataGridView5(1, aaadd).Value = Первоначальная_База.DataGridView2(6, i).Value
                                                        DataGridView5(1, aaadd).Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                                                        DataGridView5(8, aaadd).Value = System.DBNull.Value
                                                        DataGridView5(11, aaadd).Value = System.DBNull.Value

                                                        ' The new heading gets a number only when the row
                                                        ' above has a two-part number, one more than its
                                                        ' first part: above row 3.4 gives 4. Otherwise it
                                                        ' stays blank until the full renumbering after the
                                                        ' loop.
                                                        If DataGridView5.RowCount = 1 Then
                                                            DataGridView5(0, DataGridView5.RowCount - 1).Value = "1"
                                                        Else
                                                            Dim ks() As String
                                                            Dim pro As String = ""
                                                            ks = DataGridView5(0, aaadd - 1).Value.ToString.Split(".")
                                                            If ks.Length = 2 Then
                                                                DataGridView5(0, aaadd).Value = CStr(CInt(CType(ks(0), Double) + 1))
                                                            End If
                                                        End If

                                                        DataGridView5.Rows.Insert(aaadd + 1)
                                                        aaa = aaadd + 1

                                                    Else
                                                        DataGridView5.Rows.Insert(aaadd)
                                                        aaa = aaadd
                                                    End If
                                                    DataGridView5.CurrentCell = DataGridView5(1, aaa)
                                                    GoTo ljiljil
                                                End If
                                            End If
                                            ' At the grid's last row, a category heading is
                                            ' appended first when CheckBox2 is checked, and then a
                                            ' row for the part is appended.
                                            If a = DataGridView5.RowCount - 1 Then
                                                If CheckBox2.Checked = True Then
                                                    DataGridView5.Rows.Add()
                                                    DataGridView5(1, DataGridView5.RowCount - 1).Style.BackColor = Color.Yellow


                                                    DataGridView5(1, DataGridView5.RowCount - 1).Value = Первоначальная_База.DataGridView2(6, i).Value
                                                    DataGridView5(1, DataGridView5.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                                                    DataGridView5(8, DataGridView5.RowCount - 1).Value = System.DBNull.Value
                                                    DataGridView5(11, DataGridView5.RowCount - 1).Value = System.DBNull.Value

                                                    If DataGridView5.RowCount = 1 Then
                                                        DataGridView5(0, DataGridView5.RowCount - 1).Value = "1"
                                                    Else
                                                        Dim ks() As String
                                                        Dim pro As String = ""
                                                        ks = DataGridView5(0, DataGridView5.RowCount - 2).Value.ToString.Split(".")
                                                        If ks.Length = 2 Then DataGridView5(0, DataGridView5.RowCount - 1).Value = CStr(CInt(CType(ks(0), Double) + 1))
                                                    End If

                                                End If

                                                DataGridView5.Rows.Add()
                                                aaa = DataGridView5.RowCount - 1
                                                DataGridView5.CurrentCell = DataGridView5(1, aaa)
                                            End If
                                            ' The part's category was found. Its rows are searched
                                            ' for an existing entry; otherwise a row is inserted
                                            ' at the category's end, which is the first yellow or
                                            ' pink row after the heading, or appended when no such
                                            ' row follows.
                                            If DataGridView5(1, a).Value = Первоначальная_База.DataGridView2(6, i).Value And DataGridView5(1, a).Style.BackColor = Color.Yellow Then
                                                For a1 = a + 1 To DataGridView5.RowCount - 1
                                                    Try
                                                        Dim kor As String = ""
                                                        Dim kof1 As String = ""
                                                        kor = Первоначальная_База.DataGridView2(1, i).Value
                                                        kof1 = Первоначальная_База.DataGridView2(10, i).Value
                                                        If (DataGridView5(2, a1).Value = kor Or (DataGridView5(2, a1).Value = "" And DataGridView5(1, a1).Value = kor)) And DataGridView5(3, a1).Value = kof1 Then
                                                            aaa = a1
                                                            DataGridView5.CurrentCell = DataGridView5(1, aaa)
                                                            kontrol = 1
                                                            GoTo ljiljil
                                                        End If
                                                    Catch ex As Exception

                                                    End Try
                                                    If kontrol = 0 Then
                                                        If DataGridView5(1, a1).Style.BackColor = Color.Yellow Or DataGridView5(0, a1).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                                                            DataGridView5.Rows.Insert(a1)
                                                            aaa = a1
                                                            DataGridView5.CurrentCell = DataGridView5(1, aaa)
                                                            Exit For
                                                        End If
                                                    End If
                                                Next a1
                                                If aaa = -1 Then
                                                    DataGridView5.Rows.Add()
                                                    aaa = DataGridView5.RowCount - 1
                                                    DataGridView5.CurrentCell = DataGridView5(1, aaa)
                                                End If
                                                ' Stops the scan once the category has been handled.
                                                Exit For
                                            End If

                                        Next a
                                    Catch ex As Exception

                                    End Try

' Every placement path arrives here with aaa naming the row that receives the part's data.
ljiljil:                            DataGridView5.Rows(aaa).Selected = True

                                    ' When the base has a display name in column 2, it is shown in
                                    ' column 1 and the base name is kept in column 2. The lookups
                                    ' above read column 1 when column 2 is blank, and the column 8
                                    ' info key depends on column 2 holding the base name.
                                    If Первоначальная_База.DataGridView2(2, i).Value <> "" Then
                                        DataGridView5(1, aaa).Value = Первоначальная_База.DataGridView2(2, i).Value
                                        DataGridView5(2, aaa).Value = Первоначальная_База.DataGridView2(1, i).Value

                                    Else
                                        DataGridView5(1, aaa).Value = Первоначальная_База.DataGridView2(1, i).Value
                                        DataGridView5(2, aaa).Value = ""
                                    End If
                                    DataGridView5(3, aaa).Value = Первоначальная_База.DataGridView2(10, i).Value
                                    ' The unit comes from base column 13, with м2 and м3 rewritten
                                    ' as м² and м³.
                                    DataGridView5(4, aaa).Value = Первоначальная_База.DataGridView2(13, i).Value.ToString.Replace("м2", "м²").Replace("м3", "м³")
                                    ' A new row gets the assembly quantity times the factor, and
                                    ' an existing entry gets that amount added. Example: quantity
                                    ' 2, factor 3 and an existing 4 give 10.
                                    If kontrol = 0 Then
                                        DataGridView5(5, aaa).Value = CStr(keko * kefi)
                                    Else
                                        DataGridView5(5, aaa).Value = CDbl(DataGridView5(5, aaa).Value) + CDbl(CStr(keko * kefi))

                                    End If


                                    Try
                                        ' Base column 4 is divided by 1000 and given three
                                        ' decimals in the current culture's format: 1250 becomes
                                        ' 1.250. A non-numeric value leaves column 6 as it was.
                                        DataGridView5(6, aaa).Value = Format(CDbl(Первоначальная_База.DataGridView2(4, i).Value) / 1000, "0.000")
                                    Catch ex As Exception

                                    End Try

                                    DataGridView5(7, aaa).Value = Первоначальная_База.DataGridView2(12, i).Value
                                    ' Column 9 takes only the first "^" field of base column 21
                                    ' and stays blank when that column is DBNull or empty.
                                    DataGridView5(9, aaa).Value = ""
                                    If Первоначальная_База.DataGridView2(21, i).Value IsNot DBNull.Value Then
                                        If Первоначальная_База.DataGridView2(21, i).Value <> "" Then
                                            Dim tyt() As String
                                            tyt = Первоначальная_База.DataGridView2(21, i).Value.ToString.Split("^")
                                            DataGridView5(9, aaa).Value = tyt(0)
                                        End If

                                    End If
                                    ' Column 10 is copied from base column 20, so a placed part
                                    ' that has its own parts list can be split in turn. With
                                    ' nothing there, column 11 is set to DBNull.
                                    If Первоначальная_База.DataGridView2(20, i).Value IsNot DBNull.Value Then
                                        If Первоначальная_База.DataGridView2(20, i).Value = "" Then
                                            DataGridView5(10, aaa).Value = ""
                                            DataGridView5(11, aaa).Value = System.DBNull.Value
                                        Else
                                            DataGridView5(10, aaa).Value = Первоначальная_База.DataGridView2(20, i).Value
                                        End If
                                    Else
                                        DataGridView5(10, aaa).Value = ""
                                        DataGridView5(11, aaa).Value = System.DBNull.Value
                                    End If

                                    Try
                                        ' This only turns column 11 on; hiding it again is left to
                                        ' the full recompute after all parts are placed.
                                        For a = 0 To DataGridView5.Rows.Count - 1


                                            If DataGridView5(10, a).Value <> "" And DataGridView5(10, a).Value <> Nothing Then
                                                DataGridView5.Columns(11).Visible = True

                                                Exit For

                                            End If
                                        Next
                                    Catch ex As Exception

                                    End Try

                                    Try
                                        Dim lkj As String = DataGridView5(6, aaa).Value
                                        If lkj <> Nothing Or lkj <> "" Then

                                            ' Strips trailing zeros and then one trailing
                                            ' separator: "1.250" becomes "1.25" and "2.000"
                                            ' becomes "2". Setting q to the new length makes the
                                            ' following Next land on the new last character.
                                            For q = lkj.Length - 1 To 0 Step -1
                                                If lkj(q) = "0" Then
                                                    lkj = lkj.Substring(0, lkj.Length - 1)
                                                    q = lkj.Length
                                                Else
                                                    If lkj(q) = "," Or lkj(q) = "." Then
                                                        lkj = lkj.Substring(0, lkj.Length - 1)
                                                    End If
                                                    Exit For
                                                End If
                                            Next

                                            DataGridView5(6, aaa).Value = lkj
                                        End If


                                    Catch ex As Exception

                                    End Try

                                    indexkontrol = 1
                                    ' Only the first matching base row is used for a part.
                                    Exit For

                                End If
                            Next i
                        Catch ex As Exception

                        End Try

                    Next

                    ' Renumbers the whole grid once all parts are placed. Rows green in column 0
                    ' are blanked, each yellow heading gets the next whole number and resets the
                    ' item counter, and other rows get heading.item. Example: heading, item, item,
                    ' heading, item gives 1, 1.1, 1.2, 2, 2.1; items before any heading get 0.1,
                    ' 0.2.
                    Try
                        Dim s As Integer = 1
                        Dim ss As Integer = 1
                        For k = 0 To DataGridView5.RowCount - 1
                            If DataGridView5(0, k).Style.BackColor = Color.Green Then
                                DataGridView5(0, k).Value = ""
                            Else
                                If DataGridView5(1, k).Style.BackColor = Color.Yellow Then
                                    DataGridView5(0, k).Value = CStr(s)
                                    s = s + 1
                                    ss = 1
                                Else
                                    DataGridView5(0, k).Value = CStr(s - 1) + "." + CStr(ss)
                                    ss = ss + 1
                                End If
                            End If
                        Next
                    Catch ex As Exception

                    End Try

                    Try
                        ' Hidden first and shown again only if some row still has a column 10
                        ' list, since the removed assembly may have been the only one.
                        DataGridView5.Columns(11).Visible = False

                        For i = 0 To DataGridView5.Rows.Count - 1


                            If DataGridView5(10, i).Value <> "" And DataGridView5(10, i).Value <> Nothing Then
                                DataGridView5.Columns(11).Visible = True

                                Exit For

                            End If
                        Next
                    Catch ex As Exception

                    End Try


                    Try
                        ' The same fixed arguments as the delete toast: 2000 and a height of 100.
                        Dim vb = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {.Height = rng.Next(100, 100)}
                        vb.Show()
                    Catch ex As Exception

                    End Try

                End If

            End If
        Catch ex As Exception

        End Try
    End Sub


End Class
