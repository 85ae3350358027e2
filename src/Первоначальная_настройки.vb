' Merges the rows of five source grids on Первоначальная_База into their five counterpart grids,
' then saves the changed tables through the datasets and data adapters of Первоначальная. The
' pairs are DataGridView51 into 5, 11 into 1, 31 into 3, 21 into 2 and 41 into 4, handled in that
' order. A source row is taken only when its status column holds one of the accepted values. It
' then overwrites the first destination row with the same key, or it is appended with a new id.
' Wire rows and project rows stay linked through the "^"-separated DISTANCE strings, and IMAPOS
' holds each key while it is compared.
Partial Class Первоначальная_настройки
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the five merge sections one after another and then saves each table that was changed.
    ''' The wire section comes before the project section because the project section rewrites the
    ''' DISTANCE strings of every row in DataGridView5. That includes wires the wire section has
    ''' just appended with one "0" per current project row. Appended rows are written to the
    ''' database as soon as they are added. Rows changed in place are written only by the Update
    ''' calls at the end.
    ''' </summary>
    Public Sub BAZACE(ByVal NameP As String)
        ' An error outside the sections, such as a failed save at the end, ends the method with
        ' its message.
        Try
            ' Holds one change flag for each destination table. Each starts at 0 and is only ever
            ' set to 1: a for dsПроект, e for dsПровод, i for dsОпора, k for dsКаталог and l for
            ' dsСтойка. The project section also sets e when it rewrites wire DISTANCE strings.
            ' The final block saves only the tables whose flag is 1, and it picks its message by
            ' whether any flag is set.
            Dim a As Integer = 0 'Если ли изменения проект
            Dim e As Integer = 0 'Если ли изменения провод
            Dim i As Integer = 0 'Если ли изменения опора
            Dim k As Integer = 0 'Если ли изменения Каталог
            Dim l As Integer = 0 'Если ли изменения картина расстановки

            ' The maximum is the total row count of the five source grids. Each section steps once
            ' per source row, skipped rows included, so a complete run ends exactly at the
            ' maximum. Example: 4 project, 10 catalog, 3 support, 2 rack and 6 wire rows give a
            ' maximum of 25. A section ended early by an exception leaves its remaining steps
            ' undone, and the bar stops short.
            ToolStripProgressBar1.Maximum = Первоначальная_База.DataGridView11.Rows.Count + Первоначальная_База.DataGridView21.Rows.Count + Первоначальная_База.DataGridView31.Rows.Count + Первоначальная_База.DataGridView41.Rows.Count + Первоначальная_База.DataGridView51.Rows.Count
            ' Resetting to 0 keeps a bar from an earlier run from starting part-filled.
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Step = 1

            ' Each section has its own Try whose Catch shows the error. An exception ends that
            ' section only, flags already set stay set, and the next section still runs.
            Try
                ' Wire merge, DataGridView51 into DataGridView5. A row whose column 27 holds "1",
                ' "2" or "3" is matched against DataGridView5 and either updates the matching row
                ' or is appended. Any other status, DBNull included, leaves the row untouched. An
                ' empty source grid runs no iterations and leaves e at 0.
                For n = 0 To Первоначальная_База.DataGridView51.Rows.Count - 1
                    ToolStripProgressBar1.PerformStep()
                    'Если провод новая или удаленная 
                    If Первоначальная_База.DataGridView51.Item(27, n).Value IsNot DBNull.Value AndAlso (Первоначальная_База.DataGridView51.Item(27, n).Value = "1" Or Первоначальная_База.DataGridView51.Item(27, n).Value = "3" Or Первоначальная_База.DataGridView51.Item(27, n).Value = "2") Then 'Новая провод
                        ' IME is 0 until the search finds a matching destination row and 1 after.
                        ' It decides below between updating that row and appending a new one.
                        Dim IME As Integer = 0

                        'сначала проверяем если такой уже имеется
                        For j = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                            ' The key joins column 1, column 2 and column 7 with single spaces,
                            ' e.g. "АС", "50" and "8" give "АС 50 8". The search overwrites
                            ' IMAPOS, which is declared outside this method, on every row it looks
                            ' at.
                            IMAPOS = Первоначальная_База.DataGridView5.Item(1, j).Value + " " +
                                Первоначальная_База.DataGridView5.Item(2, j).Value + " " +
                                Первоначальная_База.DataGridView5.Item(7, j).Value
                            ' The first DataGridView5 row with the same key is taken. Later rows
                            ' with that key are never touched, because the match ends the search.
                            If IMAPOS = Первоначальная_База.DataGridView51.Item(1, n).Value + " " +
                                        Первоначальная_База.DataGridView51.Item(2, n).Value + " " +
                                        Первоначальная_База.DataGridView51.Item(7, n).Value Then 'Провод найдена по имени номер в списке j


                                Первоначальная_База.DataGridView5.Item(1, j).Value = Первоначальная_База.DataGridView51.Item(1, n).Value
                                Первоначальная_База.DataGridView5.Item(2, j).Value = Первоначальная_База.DataGridView51.Item(2, n).Value
                                Первоначальная_База.DataGridView5.Item(3, j).Value = Первоначальная_База.DataGridView51.Item(3, n).Value
                                Первоначальная_База.DataGridView5.Item(4, j).Value = Первоначальная_База.DataGridView51.Item(4, n).Value
                                Первоначальная_База.DataGridView5.Item(5, j).Value = Первоначальная_База.DataGridView51.Item(5, n).Value
                                Первоначальная_База.DataGridView5.Item(6, j).Value = ""
                                Первоначальная_База.DataGridView5.Item(7, j).Value = Первоначальная_База.DataGridView51.Item(7, n).Value
                                Первоначальная_База.DataGridView5.Item(8, j).Value = Первоначальная_База.DataGridView51.Item(8, n).Value
                                Первоначальная_База.DataGridView5.Item(9, j).Value = Первоначальная_База.DataGridView51.Item(9, n).Value
                                ' Column DISTANCE, the wire's flags for the current projects, stays: the projects' merge below sets them.

                                Первоначальная_База.DataGridView5.Item(11, j).Value = Первоначальная_База.DataGridView51.Item(11, n).Value
                                Первоначальная_База.DataGridView5.Item(12, j).Value = Первоначальная_База.DataGridView51.Item(12, n).Value
                                Первоначальная_База.DataGridView5.Item(13, j).Value = Первоначальная_База.DataGridView51.Item(13, n).Value
                                Первоначальная_База.DataGridView5.Item(14, j).Value = Первоначальная_База.DataGridView51.Item(14, n).Value
                                Первоначальная_База.DataGridView5.Item(15, j).Value = Первоначальная_База.DataGridView51.Item(15, n).Value

                                Первоначальная_База.DataGridView5.Item(16, j).Value = Первоначальная_База.DataGridView51.Item(16, n).Value
                                Первоначальная_База.DataGridView5.Item(17, j).Value = Первоначальная_База.DataGridView51.Item(17, n).Value
                                Первоначальная_База.DataGridView5.Item(18, j).Value = Первоначальная_База.DataGridView51.Item(18, n).Value
                                Первоначальная_База.DataGridView5.Item(19, j).Value = Первоначальная_База.DataGridView51.Item(19, n).Value
                                Первоначальная_База.DataGridView5.Item(20, j).Value = Первоначальная_База.DataGridView51.Item(20, n).Value
                                Первоначальная_База.DataGridView5.Item(21, j).Value = Первоначальная_База.DataGridView51.Item(21, n).Value
                                Первоначальная_База.DataGridView5.Item(22, j).Value = Первоначальная_База.DataGridView51.Item(22, n).Value
                                Первоначальная_База.DataGridView5.Item(23, j).Value = Первоначальная_База.DataGridView51.Item(23, n).Value
                                Первоначальная_База.DataGridView5.Item(24, j).Value = Первоначальная_База.DataGridView51.Item(24, n).Value
                                Первоначальная_База.DataGridView5.Item(25, j).Value = Первоначальная_База.DataGridView51.Item(25, n).Value
                                Первоначальная_База.DataGridView5.Item(26, j).Value = Первоначальная_База.DataGridView51.Item(26, n).Value
                                ' Status "1" or "3" is copied as it is, and status "2" is stored
                                ' as "1". An updated wire therefore never keeps "2"; only a wire
                                ' appended below gets "2".
                                If Первоначальная_База.DataGridView51.Item(27, n).Value = "1" Or Первоначальная_База.DataGridView51.Item(27, n).Value = "3" Then
                                    Первоначальная_База.DataGridView5.Item(27, j).Value = Первоначальная_База.DataGridView51.Item(27, n).Value
                                Else
                                    Первоначальная_База.DataGridView5.Item(27, j).Value = "1"
                                End If
                                Первоначальная_База.DataGridView5.Item(28, j).Value = ""
                                Первоначальная_База.DataGridView5.Item(29, j).Value = ""
                                Первоначальная_База.DataGridView5.Item(30, j).Value = ""
                                Первоначальная_База.DataGridView5.Item(31, j).Value = ""
                                Первоначальная_База.DataGridView5.Item(32, j).Value = ""
                                Первоначальная_База.DataGridView5.Item(33, j).Value = ""
                                Первоначальная_База.DataGridView5.Item(34, j).Value = ""
                                ' IME = 1 stops the append below, and e marks dsПровод for the
                                ' final save.
                                IME = 1
                                e = 1
                                Exit For
                            End If
                        Next j

                        ' Reached only when no DataGridView5 row had the key. The wire is then
                        ' appended to the first table of dsПровод with status "2".
                        If IME = 0 Then

                            Dim ds = Первоначальная.dsПровод.Tables(0)
                            Dim row As DataRow = ds.NewRow
                            ' The new id is the column 0 value of the grid's last row plus 1, e.g.
                            ' 41 there gives 42. With an empty grid the row index is -1, the cell
                            ' lookup raises an exception, and the section's Catch ends the wire
                            ' merge.
                            row(0) = Первоначальная_База.DataGridView5.Item(0, Первоначальная_База.DataGridView5.Rows.Count - 1).Value + 1
                            row(1) = Первоначальная_База.DataGridView51.Item(1, n).Value
                            row(2) = Первоначальная_База.DataGridView51.Item(2, n).Value
                            row(3) = Первоначальная_База.DataGridView51.Item(3, n).Value
                            row(4) = Первоначальная_База.DataGridView51.Item(4, n).Value
                            row(5) = Первоначальная_База.DataGridView51.Item(5, n).Value
                            ' Column 6 and columns 28 to 34, which an .sdf wire table doesn't
                            ' hold, are left empty on both updated and added wires.
                            row(6) = ""
                            row(7) = Первоначальная_База.DataGridView51.Item(7, n).Value
                            row(8) = Первоначальная_База.DataGridView51.Item(8, n).Value
                            row(9) = Первоначальная_База.DataGridView51.Item(9, n).Value
                            ' Its projects' flags start at "0" for each current project; the projects' merge below
                            ' sets or appends its flag for each project of the merged file.
                            row(DISTANCE) = String.Join("^", Enumerable.Repeat("0", Первоначальная_База.DataGridView1.Rows.Count))
                            row(11) = Первоначальная_База.DataGridView51.Item(11, n).Value
                            row(12) = Первоначальная_База.DataGridView51.Item(12, n).Value
                            row(13) = Первоначальная_База.DataGridView51.Item(13, n).Value
                            row(14) = Первоначальная_База.DataGridView51.Item(14, n).Value
                            row(15) = Первоначальная_База.DataGridView51.Item(15, n).Value
                            row(16) = Первоначальная_База.DataGridView51.Item(16, n).Value
                            row(17) = Первоначальная_База.DataGridView51.Item(17, n).Value
                            row(18) = Первоначальная_База.DataGridView51.Item(18, n).Value
                            row(19) = Первоначальная_База.DataGridView51.Item(19, n).Value
                            row(20) = Первоначальная_База.DataGridView51.Item(20, n).Value
                            row(21) = Первоначальная_База.DataGridView51.Item(21, n).Value
                            row(22) = Первоначальная_База.DataGridView51.Item(22, n).Value
                            row(23) = Первоначальная_База.DataGridView51.Item(23, n).Value
                            row(24) = Первоначальная_База.DataGridView51.Item(24, n).Value
                            row(25) = Первоначальная_База.DataGridView51.Item(25, n).Value
                            row(26) = Первоначальная_База.DataGridView51.Item(26, n).Value
                            ' Every appended wire gets "2", whatever its source status was, while
                            ' updated wires end with "1" or "3".
                            row(27) = "2"
                            row(28) = ""
                            row(29) = ""
                            row(30) = ""
                            row(31) = ""
                            row(32) = ""
                            row(33) = ""
                            row(34) = ""

                            ' The row is added to the table and saved through daПровод at once.
                            ' Rebinding DataGridView5 to the table keeps the grid's rows in step
                            ' with it, and the next new id and the later key searches are read
                            ' from those rows.
                            ds.Rows.Add(row)
                            Первоначальная_База.DataGridView5.DataSource = ds
                            Первоначальная.daПровод.Update(Первоначальная.dsПровод.Tables(0))
                            ' This flag also makes the final block save the table again, together
                            ' with any in-place updates.
                            e = 1
                        End If

                    End If
                Next n
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
            End Try

            '-----------начинаем если изменился опора TELREVAN. Переносим новую НЕ изменять потому мы ее меняли ранее
            Try
                ' Project merge, DataGridView11 into DataGridView1. Rows with status "1" or "2" in
                ' column 5 are matched against DataGridView1. A row's index n in DataGridView11
                ' and its match's index j in DataGridView1 double as positions in the DISTANCE
                ' strings of the source and destination wires. This section keeps those positions
                ' aligned with the project rows.
                For n = 0 To Первоначальная_База.DataGridView11.Rows.Count - 1
                    ToolStripProgressBar1.PerformStep()
                    'Если опора новая или удаленная 
                    If Первоначальная_База.DataGridView11.Item(5, n).Value IsNot DBNull.Value AndAlso (Первоначальная_База.DataGridView11.Item(5, n).Value = "1" Or Первоначальная_База.DataGridView11.Item(5, n).Value = "2") Then 'Новая опора
                        'сначала проверяем если такой уже имеется
                        Dim IME As Integer = 0
                        ' IMAPOS holds column 1 alone here, so project rows match by that single
                        ' value, and the first match wins.
                        For j = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                            IMAPOS = Первоначальная_База.DataGridView1.Item(1, j).Value
                            ' On a match, columns 1 to 4, 6 and 7 are copied, and column 11
                            ' receives the source's column 1. Columns 8, 9, DISTANCE and 12 to 17
                            ' are cleared.
                            If IMAPOS = Первоначальная_База.DataGridView11.Item(1, n).Value Then 'Опора найдена по имени номер в списке j
                                Первоначальная_База.DataGridView1.Item(1, j).Value = Первоначальная_База.DataGridView11.Item(1, n).Value
                                Первоначальная_База.DataGridView1.Item(2, j).Value = Первоначальная_База.DataGridView11.Item(2, n).Value
                                Первоначальная_База.DataGridView1.Item(3, j).Value = Первоначальная_База.DataGridView11.Item(3, n).Value
                                Первоначальная_База.DataGridView1.Item(4, j).Value = Первоначальная_База.DataGridView11.Item(4, n).Value
                                ' Same rule as for wires: "2" is stored as "1", and the only other
                                ' value reaching here, "1", is copied.
                                If Первоначальная_База.DataGridView11.Item(5, n).Value <> "2" Then
                                    Первоначальная_База.DataGridView1.Item(5, j).Value = Первоначальная_База.DataGridView11.Item(5, n).Value
                                Else
                                    Первоначальная_База.DataGridView1.Item(5, j).Value = "1"
                                End If
                                Первоначальная_База.DataGridView1.Item(6, j).Value = Первоначальная_База.DataGridView11.Item(6, n).Value
                                Первоначальная_База.DataGridView1.Item(7, j).Value = Первоначальная_База.DataGridView11.Item(7, n).Value
                                Первоначальная_База.DataGridView1.Item(8, j).Value = ""
                                Первоначальная_База.DataGridView1.Item(9, j).Value = ""
                                Первоначальная_База.DataGridView1.Item(DISTANCE, j).Value = ""
                                Первоначальная_База.DataGridView1.Item(11, j).Value = Первоначальная_База.DataGridView11.Item(1, n).Value
                                Первоначальная_База.DataGridView1.Item(12, j).Value = ""
                                Первоначальная_База.DataGridView1.Item(13, j).Value = ""
                                Первоначальная_База.DataGridView1.Item(14, j).Value = ""
                                Первоначальная_База.DataGridView1.Item(15, j).Value = ""
                                Первоначальная_База.DataGridView1.Item(16, j).Value = ""
                                Первоначальная_База.DataGridView1.Item(17, j).Value = ""
                                ' IME = 1 stops the append below, and a marks dsПроект for the
                                ' final save.
                                IME = 1
                                a = 1

                                'Переносим расстояние. В Проекте
                                Try
                                    ' Copies this project's flag for each wire into the
                                    ' destination wire's DISTANCE string. For each DataGridView5
                                    ' row m, the DataGridView51 row with the same three-part key
                                    ' is found and part n of its DISTANCE is read. That value then
                                    ' replaces part j of row m's DISTANCE.
                                    For m = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                        ' kolchn is written only when a source wire with the key
                                        ' is found. A wire absent from the source grid therefore
                                        ' keeps its flags unchanged in this branch.
                                        Dim kolchn As String = "0"
                                        Try
                                            ' The search ends one row before DataGridView51's last
                                            ' row, so that last row is never read as a source of
                                            ' flags.
                                            For r = 0 To Первоначальная_База.DataGridView51.Rows.Count - 1 - 1
                                                IMAPOS = Первоначальная_База.DataGridView51.Item(1, r).Value + " " + Первоначальная_База.DataGridView51.Item(2, r).Value + " " + Первоначальная_База.DataGridView51.Item(7, r).Value
                                                If IMAPOS = Первоначальная_База.DataGridView5.Item(1, m).Value + " " + Первоначальная_База.DataGridView5.Item(2, m).Value + " " + Первоначальная_База.DataGridView5.Item(7, m).Value Then 'расстояния из "Расстановка опор по трассе"
                                                    ' Example: a source DISTANCE of "1^0^1" with n = 2
                                                    ' gives kolchn "1". If the string has fewer than n +
                                                    ' 1 parts, arrayN(n) raises an exception. The Try
                                                    ' around the r loop swallows it, and wire m is left
                                                    ' as it was.
                                                    Dim arrayN() As String = Первоначальная_База.DataGridView51.Item(DISTANCE, r).Value.Split("^")
                                                    kolchn = arrayN(n) 'берем с дгв с расстояниями Первоначальная_База.DataGridView51 с номером кого меняем все правильно
                                                    Try
                                                        ' The destination string is rebuilt part by part
                                                        ' with part j swapped, e.g. "0^0^0" with j = 1 and
                                                        ' kolchn "1" becomes "0^1^0". The part count stays
                                                        ' the same. If j is past the last part, nothing is
                                                        ' swapped and the string is written back unchanged.
                                                        Dim array1() As String = Первоначальная_База.DataGridView5.Item(DISTANCE, m).Value.Split("^")
                                                        Dim Stroka12 As String = ""
                                                        For vm = 0 To array1.Length - 1
                                                            If vm <> j Then
                                                                Stroka12 += array1(vm) & "^"
                                                            Else
                                                                Stroka12 += kolchn & "^"
                                                            End If
                                                        Next vm
                                                        ' Removes the "^" that the loop leaves after the
                                                        ' last part.
                                                        Stroka12 = Stroka12.Remove(Stroka12.Length - 1, 1)
                                                        Первоначальная_База.DataGridView5.Item(DISTANCE, m).Value = Stroka12 'переписываем в дгв Первоначальная_База.DataGridView51 расстояния с оставшимися
                                                        'И еще
                                                        e = 1 'переносим в проект
                                                    Catch ex As Exception
                                                    End Try
                                                    ' Only the first source wire with the key is used
                                                    ' for wire m.
                                                    Exit For
                                                End If
                                            Next r
                                        Catch ex As Exception
                                        End Try
                                    Next m
                                Catch ex As Exception
                                End Try
                                ' Ends the project search after the first match, so the flag copy
                                ' runs once per merged project row.
                                Exit For
                            End If
                        Next j
                        ' No DataGridView1 row had the name, so the project row is appended with
                        ' status "2". Each wire then gains one more flag at the end of its
                        ' DISTANCE string.
                        If IME = 0 Then 'Не найдена значит новая опора, добавляем в проект
                            Dim ds = Первоначальная.dsПроект.Tables(0)
                            Dim row As DataRow = ds.NewRow
                            ' Same id rule as for wires: the last grid row's column 0 plus 1. An
                            ' empty grid makes the lookup fail and ends the project section.
                            row(0) = Первоначальная_База.DataGridView1.Item(0, Первоначальная_База.DataGridView1.Rows.Count - 1).Value + 1
                            row(1) = Первоначальная_База.DataGridView11.Item(1, n).Value
                            row(2) = Первоначальная_База.DataGridView11.Item(2, n).Value
                            row(3) = Первоначальная_База.DataGridView11.Item(3, n).Value
                            row(4) = Первоначальная_База.DataGridView11.Item(4, n).Value
                            ' Unlike an updated project row, an appended one gets status "2" and
                            ' leaves column 11 empty.
                            row(5) = "2"
                            row(6) = Первоначальная_База.DataGridView11.Item(6, n).Value
                            row(7) = Первоначальная_База.DataGridView11.Item(7, n).Value
                            row(8) = ""
                            row(9) = ""
                            row(DISTANCE) = ""
                            row(11) = ""
                            row(12) = ""
                            row(13) = ""
                            row(14) = ""
                            row(15) = ""
                            row(16) = ""
                            row(17) = ""
                            ' The new project row goes to the end of the table and is saved at
                            ' once. The flag appended to each wire below takes the matching last
                            ' position in the DISTANCE strings.
                            ds.Rows.Add(row)

                            Первоначальная_База.DataGridView1.DataSource = ds
                            Первоначальная.daПроект.Update(Первоначальная.dsПроект.Tables(0))
                            a = 1
                            'Переносим расстояние. В Проекте
                            Try
                                ' Appends one flag to each DataGridView5 wire, so each DISTANCE
                                ' string gains a part for the new project row. Example: "0^1" with
                                ' kolchn "1" becomes "0^1^1".
                                For m = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                    ' kolchn stays "0" when no source wire has the key or the
                                    ' source string has no part n. A wire missing from the source
                                    ' grid still gets a "0" for the new project row.
                                    Dim kolchn As String = "0"
                                    Try
                                        ' Same search as in the update branch, again leaving out
                                        ' DataGridView51's last row.
                                        For r = 0 To Первоначальная_База.DataGridView51.Rows.Count - 1 - 1
                                            IMAPOS = Первоначальная_База.DataGridView51.Item(1, r).Value + " " + Первоначальная_База.DataGridView51.Item(2, r).Value + " " + Первоначальная_База.DataGridView51.Item(7, r).Value
                                            If IMAPOS = Первоначальная_База.DataGridView5.Item(1, m).Value + " " + Первоначальная_База.DataGridView5.Item(2, m).Value + " " + Первоначальная_База.DataGridView5.Item(7, m).Value Then 'расстояния из "Расстановка опор по трассе"
                                                Dim arrayN() As String = Первоначальная_База.DataGridView51.Item(DISTANCE, r).Value.Split("^")
                                                kolchn = arrayN(n) 'берем с дгв с расстояниями Первоначальная_База.DataGridView51 с номером кого меняем все правильно
                                                Exit For
                                            End If
                                        Next r
                                    Catch ex As Exception
                                    End Try
                                    ' A Try of its own, so a failure while reading the flag above
                                    ' still lets the append run with kolchn "0".
                                    Try
                                        Dim u As String
                                        ' If the append raises an exception, the Catch below skips
                                        ' this wire only, and it is left without the extra flag.
                                        u = Первоначальная_База.DataGridView5.Item(DISTANCE, m).Value + "^" + kolchn
                                        Первоначальная_База.DataGridView5.Item(DISTANCE, m).Value = u
                                        ' e is set so the wire table, with its longer strings, is
                                        ' saved at the end.
                                        e = 1
                                    Catch ex As Exception
                                    End Try
                                Next m
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                Next n
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
            End Try
            '--------------закончили если изменился опора TELREVAN. Переносим новую-----------

            '--------------начинаем  перенос ТИПОВЫЕ ОПОРЫ 
            Try
                ' Typical support merge, DataGridView31 into DataGridView3. The status is in
                ' column 25. A DBNull status jumps to label i1 on Next n, after the row's progress
                ' step has been taken.
                For n = 0 To Первоначальная_База.DataGridView31.Rows.Count - 1
                    ToolStripProgressBar1.PerformStep()
                    'Если опора новая или удаленная 
                    If Первоначальная_База.DataGridView31.Item(25, n).Value Is DBNull.Value Then GoTo i1
                    ' Only "1" or "2" is merged. The jump above keeps DBNull out of this
                    ' late-bound comparison, which would otherwise raise an exception.
                    If Первоначальная_База.DataGridView31.Item(25, n).Value = "1" Or Первоначальная_База.DataGridView31.Item(25, n).Value = "2" Then 'Новая опора
                        'сначала проверяем если такой уже имеется
                        Dim IME As Integer = 0
                        For j = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                            ' The key is column 1 followed directly by column 11, with no
                            ' separator, e.g. "П-10" and "2" give "П-102".
                            IMAPOS = Первоначальная_База.DataGridView3.Item(1, j).Value + Первоначальная_База.DataGridView3.Item(11, j).Value
                            ' On a match, columns 1 to 9 and 11 to 24 are copied, and DISTANCE and
                            ' columns 26 to 32 are cleared. Status "2" is stored as "1", and "1"
                            ' is copied.
                            If IMAPOS = Первоначальная_База.DataGridView31.Item(1, n).Value + Первоначальная_База.DataGridView31.Item(11, n).Value Then 'Опора найдена по имени номер в списке j
                                Первоначальная_База.DataGridView3.Item(1, j).Value = Первоначальная_База.DataGridView31.Item(1, n).Value
                                Первоначальная_База.DataGridView3.Item(2, j).Value = Первоначальная_База.DataGridView31.Item(2, n).Value
                                Первоначальная_База.DataGridView3.Item(3, j).Value = Первоначальная_База.DataGridView31.Item(3, n).Value
                                Первоначальная_База.DataGridView3.Item(4, j).Value = Первоначальная_База.DataGridView31.Item(4, n).Value
                                Первоначальная_База.DataGridView3.Item(5, j).Value = Первоначальная_База.DataGridView31.Item(5, n).Value '"" скорая помощь на неделя
                                Первоначальная_База.DataGridView3.Item(6, j).Value = Первоначальная_База.DataGridView31.Item(6, n).Value
                                Первоначальная_База.DataGridView3.Item(7, j).Value = Первоначальная_База.DataGridView31.Item(7, n).Value
                                Первоначальная_База.DataGridView3.Item(8, j).Value = Первоначальная_База.DataGridView31.Item(8, n).Value
                                Первоначальная_База.DataGridView3.Item(9, j).Value = Первоначальная_База.DataGridView31.Item(9, n).Value
                                Первоначальная_База.DataGridView3.Item(DISTANCE, j).Value = ""
                                Первоначальная_База.DataGridView3.Item(11, j).Value = Первоначальная_База.DataGridView31.Item(11, n).Value
                                Первоначальная_База.DataGridView3.Item(12, j).Value = Первоначальная_База.DataGridView31.Item(12, n).Value
                                Первоначальная_База.DataGridView3.Item(13, j).Value = Первоначальная_База.DataGridView31.Item(13, n).Value
                                Первоначальная_База.DataGridView3.Item(14, j).Value = Первоначальная_База.DataGridView31.Item(14, n).Value
                                Первоначальная_База.DataGridView3.Item(15, j).Value = Первоначальная_База.DataGridView31.Item(15, n).Value
                                Первоначальная_База.DataGridView3.Item(16, j).Value = Первоначальная_База.DataGridView31.Item(16, n).Value
                                Первоначальная_База.DataGridView3.Item(17, j).Value = Первоначальная_База.DataGridView31.Item(17, n).Value
                                Первоначальная_База.DataGridView3.Item(18, j).Value = Первоначальная_База.DataGridView31.Item(18, n).Value
                                Первоначальная_База.DataGridView3.Item(19, j).Value = Первоначальная_База.DataGridView31.Item(19, n).Value
                                Первоначальная_База.DataGridView3.Item(20, j).Value = Первоначальная_База.DataGridView31.Item(20, n).Value
                                Первоначальная_База.DataGridView3.Item(21, j).Value = Первоначальная_База.DataGridView31.Item(21, n).Value
                                Первоначальная_База.DataGridView3.Item(22, j).Value = Первоначальная_База.DataGridView31.Item(22, n).Value
                                Первоначальная_База.DataGridView3.Item(23, j).Value = Первоначальная_База.DataGridView31.Item(23, n).Value
                                Первоначальная_База.DataGridView3.Item(24, j).Value = Первоначальная_База.DataGridView31.Item(24, n).Value
                                If Первоначальная_База.DataGridView31.Item(25, n).Value <> "2" Then
                                    Первоначальная_База.DataGridView3.Item(25, j).Value = Первоначальная_База.DataGridView31.Item(25, n).Value
                                Else
                                    Первоначальная_База.DataGridView3.Item(25, j).Value = "1"
                                End If
                                Первоначальная_База.DataGridView3.Item(26, j).Value = ""
                                Первоначальная_База.DataGridView3.Item(27, j).Value = ""
                                Первоначальная_База.DataGridView3.Item(28, j).Value = ""
                                Первоначальная_База.DataGridView3.Item(29, j).Value = ""
                                Первоначальная_База.DataGridView3.Item(30, j).Value = ""
                                Первоначальная_База.DataGridView3.Item(31, j).Value = ""
                                Первоначальная_База.DataGridView3.Item(32, j).Value = ""
                                ' i marks dsОпора for the final save, and Exit For leaves later
                                ' rows with the same key untouched.
                                IME = 1
                                i = 1
                                Exit For
                            End If
                        Next j
                        ' Appended supports keep the source's columns 1 to 9 and 11 to 24 and get
                        ' status "2". DISTANCE and columns 26 to 32 stay empty.
                        If IME = 0 Then 'Не найдена значит новая опора, добавляем в проект
                            Dim ds = Первоначальная.dsОпора.Tables(0)
                            Dim row As DataRow = ds.NewRow
                            ' Same id rule: the last DataGridView3 row's column 0 plus 1.
                            row(0) = Первоначальная_База.DataGridView3.Item(0, Первоначальная_База.DataGridView3.Rows.Count - 1).Value + 1
                            row(1) = Первоначальная_База.DataGridView31.Item(1, n).Value
                            row(2) = Первоначальная_База.DataGridView31.Item(2, n).Value
                            row(3) = Первоначальная_База.DataGridView31.Item(3, n).Value
                            row(4) = Первоначальная_База.DataGridView31.Item(4, n).Value
                            row(5) = Первоначальная_База.DataGridView31.Item(5, n).Value '"" скорая помощь на неделя
                            row(6) = Первоначальная_База.DataGridView31.Item(6, n).Value
                            row(7) = Первоначальная_База.DataGridView31.Item(7, n).Value
                            row(8) = Первоначальная_База.DataGridView31.Item(8, n).Value
                            row(9) = Первоначальная_База.DataGridView31.Item(9, n).Value
                            row(DISTANCE) = ""
                            row(11) = Первоначальная_База.DataGridView31.Item(11, n).Value
                            row(12) = Первоначальная_База.DataGridView31.Item(12, n).Value
                            row(13) = Первоначальная_База.DataGridView31.Item(13, n).Value
                            row(14) = Первоначальная_База.DataGridView31.Item(14, n).Value
                            row(15) = Первоначальная_База.DataGridView31.Item(15, n).Value
                            row(16) = Первоначальная_База.DataGridView31.Item(16, n).Value
                            row(17) = Первоначальная_База.DataGridView31.Item(17, n).Value
                            row(18) = Первоначальная_База.DataGridView31.Item(18, n).Value
                            row(19) = Первоначальная_База.DataGridView31.Item(19, n).Value
                            row(20) = Первоначальная_База.DataGridView31.Item(20, n).Value
                            row(21) = Первоначальная_База.DataGridView31.Item(21, n).Value
                            row(22) = Первоначальная_База.DataGridView31.Item(22, n).Value
                            row(23) = Первоначальная_База.DataGridView31.Item(23, n).Value
                            row(24) = Первоначальная_База.DataGridView31.Item(24, n).Value
                            row(25) = "2"
                            row(26) = ""
                            row(27) = ""
                            row(28) = ""
                            row(29) = ""
                            row(30) = ""
                            row(31) = ""
                            row(32) = ""
                            ' Saved at once through daОпора. DataGridView3 is rebound so the next
                            ' id and key search read the rows now in the table.
                            ds.Rows.Add(row)
                            Первоначальная_База.DataGridView3.DataSource = ds
                            Первоначальная.daОпора.Update(Первоначальная.dsОпора.Tables(0))
                            i = 1
                        End If
                    End If
' Label i1 sits on Next n, so GoTo i1 moves on to the next source row without leaving the
' section's Try.
i1:             Next n
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
            End Try
            '--------------закончили  перенос ТИПОВЫЕ ОПОРЫ 

            '--------------начинаем  перенос КАТАЛОГ 
            Try
                ' Catalog merge, DataGridView21 into DataGridView2. Column 21 holds "^"-separated
                ' parts, the third of which is the status.
                For n = 0 To Первоначальная_База.DataGridView21.Rows.Count - 1
                    ToolStripProgressBar1.PerformStep()
                    'Если опора новая или удаленная 
                    If Первоначальная_База.DataGridView21.Item(21, n).Value Is DBNull.Value Then GoTo i2
                    ' An empty value, like DBNull, skips the row.
                    If Первоначальная_База.DataGridView21.Item(21, n).Value = "" Then GoTo i2
                    ' Example: "a^b^1" splits into three parts with status "1". "a^b" splits into
                    ' two, and the row is not merged.
                    Dim stroka1 As String() = Первоначальная_База.DataGridView21.Item(21, n).Value.Split("^")
                    If stroka1.Length = 3 Then
                        If stroka1(2) = "1" Or stroka1(2) = "2" Then

                            'сначала проверяем если такой уже имеется
                            Dim IME As Integer = 0
                            For j = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                ' The key is column 1 followed directly by the DISTANCE column,
                                ' with no separator.
                                IMAPOS = Первоначальная_База.DataGridView2.Item(1, j).Value + Первоначальная_База.DataGridView2.Item(DISTANCE, j).Value
                                ' On a match, columns 1 to 6, 8 to 20, DISTANCE and 22 are copied.
                                ' Columns 7 and 23 to 29 are cleared, and column 21 follows the
                                ' rule below.
                                If IMAPOS = Первоначальная_База.DataGridView21.Item(1, n).Value + Первоначальная_База.DataGridView21.Item(DISTANCE, n).Value Then 'Опора найдена по имени номер в списке j
                                    Первоначальная_База.DataGridView2.Item(1, j).Value = Первоначальная_База.DataGridView21.Item(1, n).Value
                                    Первоначальная_База.DataGridView2.Item(2, j).Value = Первоначальная_База.DataGridView21.Item(2, n).Value
                                    Первоначальная_База.DataGridView2.Item(3, j).Value = Первоначальная_База.DataGridView21.Item(3, n).Value
                                    Первоначальная_База.DataGridView2.Item(4, j).Value = Первоначальная_База.DataGridView21.Item(4, n).Value
                                    Первоначальная_База.DataGridView2.Item(5, j).Value = Первоначальная_База.DataGridView21.Item(5, n).Value
                                    Первоначальная_База.DataGridView2.Item(6, j).Value = Первоначальная_База.DataGridView21.Item(6, n).Value
                                    Первоначальная_База.DataGridView2.Item(7, j).Value = ""
                                    Первоначальная_База.DataGridView2.Item(8, j).Value = Первоначальная_База.DataGridView21.Item(8, n).Value
                                    Первоначальная_База.DataGridView2.Item(9, j).Value = Первоначальная_База.DataGridView21.Item(9, n).Value
                                    Первоначальная_База.DataGridView2.Item(DISTANCE, j).Value = Первоначальная_База.DataGridView21.Item(DISTANCE, n).Value
                                    Первоначальная_База.DataGridView2.Item(11, j).Value = Первоначальная_База.DataGridView21.Item(11, n).Value
                                    Первоначальная_База.DataGridView2.Item(12, j).Value = Первоначальная_База.DataGridView21.Item(12, n).Value
                                    Первоначальная_База.DataGridView2.Item(13, j).Value = Первоначальная_База.DataGridView21.Item(13, n).Value
                                    Первоначальная_База.DataGridView2.Item(14, j).Value = Первоначальная_База.DataGridView21.Item(14, n).Value
                                    Первоначальная_База.DataGridView2.Item(15, j).Value = Первоначальная_База.DataGridView21.Item(15, n).Value
                                    Первоначальная_База.DataGridView2.Item(16, j).Value = Первоначальная_База.DataGridView21.Item(16, n).Value
                                    Первоначальная_База.DataGridView2.Item(17, j).Value = Первоначальная_База.DataGridView21.Item(17, n).Value
                                    Первоначальная_База.DataGridView2.Item(18, j).Value = Первоначальная_База.DataGridView21.Item(18, n).Value
                                    Первоначальная_База.DataGridView2.Item(19, j).Value = Первоначальная_База.DataGridView21.Item(19, n).Value
                                    Первоначальная_База.DataGridView2.Item(20, j).Value = Первоначальная_База.DataGridView21.Item(20, n).Value
                                    ' For source status "1", column 21 is overwritten only if the
                                    ' destination value does not already end in status "2".
                                    ' Example: destination "x^y^2" with source "a^b^1" keeps
                                    ' "x^y^2", while destination "x^y^1" takes "a^b^1". Source
                                    ' status "2" always overwrites, and unlike the other sections
                                    ' the "2" is kept, not turned into "1".
                                    If stroka1(2) <> "2" Then
                                        Dim isize As Integer = 0
                                        ' isize becomes 1 only for a destination value of exactly
                                        ' three parts whose third is "2". DBNull, an empty value
                                        ' or any other shape leaves it 0 and lets the source value
                                        ' in.
                                        If Первоначальная_База.DataGridView2.Item(21, j).Value IsNot DBNull.Value Then
                                            If Первоначальная_База.DataGridView2.Item(21, j).Value <> "" Then
                                                Dim stroka2 As String() = Первоначальная_База.DataGridView2.Item(21, j).Value.Split("^")
                                                If stroka2.Length = 3 Then
                                                    If stroka2(2) = "2" Then
                                                        isize = 1
                                                    End If
                                                End If
                                            End If
                                        End If
                                        If isize = 0 Then
                                            Первоначальная_База.DataGridView2.Item(21, j).Value = Первоначальная_База.DataGridView21.Item(21, n).Value
                                        End If
                                    Else
                                        Первоначальная_База.DataGridView2.Item(21, j).Value = Первоначальная_База.DataGridView21.Item(21, n).Value
                                    End If
                                    Первоначальная_База.DataGridView2.Item(22, j).Value = Первоначальная_База.DataGridView21.Item(22, n).Value
                                    Первоначальная_База.DataGridView2.Item(23, j).Value = ""
                                    Первоначальная_База.DataGridView2.Item(24, j).Value = ""
                                    Первоначальная_База.DataGridView2.Item(25, j).Value = ""
                                    Первоначальная_База.DataGridView2.Item(26, j).Value = ""
                                    Первоначальная_База.DataGridView2.Item(27, j).Value = ""
                                    Первоначальная_База.DataGridView2.Item(28, j).Value = ""
                                    Первоначальная_База.DataGridView2.Item(29, j).Value = ""
                                    ' k marks dsКаталог for the final save, and the search stops
                                    ' at the first matching row.
                                    IME = 1
                                    k = 1
                                    Exit For
                                End If

                            Next j
                            ' Not found, so the catalog row is appended with the source's columns
                            ' 1 to 6, 8 to 20 and DISTANCE. Column 7 and columns 22 to 29 stay
                            ' empty.
                            If IME = 0 Then 'Не найдена значит новая опора, добавляем в проект
                                Dim ds = Первоначальная.dsКаталог.Tables(0)
                                Dim row As DataRow = ds.NewRow
                                ' Same id rule, from DataGridView2's last row.
                                row(0) = Первоначальная_База.DataGridView2.Item(0, Первоначальная_База.DataGridView2.Rows.Count - 1).Value + 1
                                row(1) = Первоначальная_База.DataGridView21.Item(1, n).Value
                                row(2) = Первоначальная_База.DataGridView21.Item(2, n).Value
                                row(3) = Первоначальная_База.DataGridView21.Item(3, n).Value
                                row(4) = Первоначальная_База.DataGridView21.Item(4, n).Value
                                row(5) = Первоначальная_База.DataGridView21.Item(5, n).Value
                                row(6) = Первоначальная_База.DataGridView21.Item(6, n).Value
                                row(7) = ""
                                row(8) = Первоначальная_База.DataGridView21.Item(8, n).Value
                                row(9) = Первоначальная_База.DataGridView21.Item(9, n).Value
                                row(DISTANCE) = Первоначальная_База.DataGridView21.Item(DISTANCE, n).Value
                                row(11) = Первоначальная_База.DataGridView21.Item(11, n).Value
                                row(12) = Первоначальная_База.DataGridView21.Item(12, n).Value
                                row(13) = Первоначальная_База.DataGridView21.Item(13, n).Value
                                row(14) = Первоначальная_База.DataGridView21.Item(14, n).Value
                                row(15) = Первоначальная_База.DataGridView21.Item(15, n).Value
                                row(16) = Первоначальная_База.DataGridView21.Item(16, n).Value
                                row(17) = Первоначальная_База.DataGridView21.Item(17, n).Value
                                row(18) = Первоначальная_База.DataGridView21.Item(18, n).Value
                                row(19) = Первоначальная_База.DataGridView21.Item(19, n).Value
                                row(20) = Первоначальная_База.DataGridView21.Item(20, n).Value
                                ' For source status "1", the new row's status becomes "2", and the
                                ' first two parts (code and article) are the merged file's; with
                                ' none it becomes "^^2".
                                row(21) = Первоначальная_База.DataGridView21.Item(21, n).Value
                                If stroka1(2) <> "2" Then
                                    ' If this fails, row(21) keeps the merged file's value, and the
                                    ' row is still added.
                                    Try
                                        Dim isize As Integer = 0
                                        ' This path is reached only after the same value split
                                        ' into exactly three parts. The three-part case below
                                        ' therefore applies, and the DBNull, empty and one-part
                                        ' cases are not met from here.
                                        If row(21) IsNot DBNull.Value Then
                                            If row(21) <> "" Then
                                                Dim stroka3 As String() = row(21).Split("^")
                                                isize = 1
                                                ' A one-part value "a" becomes "a^^2". Two or
                                                ' three parts keep the first two, so "a^b^1" becomes
                                                ' "a^b^2". With more than three parts the value is
                                                ' left unchanged.
                                                If stroka3.Length = 1 Then
                                                    row(21) = stroka3(0) + "^" + "^2"
                                                End If
                                                If stroka3.Length = 2 Or stroka3.Length = 3 Then
                                                    row(21) = stroka3(0) + "^" + stroka3(1) + "^2"
                                                End If
                                            End If
                                        End If
                                        If isize = 0 Then
                                            row(21) = "^^2"
                                        End If
                                    Catch ex As Exception
                                    End Try
                                Else
                                    ' Repeats the earlier assignment, so a source value such as
                                    ' "a^b^2" is stored unchanged.
                                    row(21) = Первоначальная_База.DataGridView21.Item(21, n).Value
                                End If
                                row(22) = ""
                                row(23) = ""
                                row(24) = ""
                                row(25) = ""
                                row(26) = ""
                                row(27) = ""
                                row(28) = ""
                                row(29) = ""
                                ' Saved at once through daКаталог. DataGridView2 is rebound so the
                                ' next id and key search see this row.
                                ds.Rows.Add(row)

                                Первоначальная_База.DataGridView2.DataSource = ds
                                Первоначальная.daКаталог.Update(Первоначальная.dsКаталог.Tables(0))
                                k = 1
                            End If
                        End If
                    End If
' Label i2 on Next n is where the DBNull and empty checks jump to.
i2:             Next n
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
            End Try
            '--------------закончили  перенос КАТАЛОГ 

            '--------------начинаем работать с стойками  
            Try
                ' Rack merge, DataGridView41 into DataGridView4. The status is in column 8, DBNull
                ' jumps to label i3, and only "1" or "2" is merged.
                For n = 0 To Первоначальная_База.DataGridView41.Rows.Count - 1
                    ToolStripProgressBar1.PerformStep()
                    'Если стойка новая или удаленная 
                    If Первоначальная_База.DataGridView41.Item(8, n).Value Is DBNull.Value Then GoTo i3
                    If Первоначальная_База.DataGridView41.Item(8, n).Value = "1" Or Первоначальная_База.DataGridView41.Item(8, n).Value = "2" Then 'Новая стойка

                        'сначала проверяем если такой уже имеется
                        Dim IME As Integer = 0
                        For j = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1
                            ' Column 1 and column 11 are joined with no separator, as for typical
                            ' supports.
                            IMAPOS = Первоначальная_База.DataGridView4.Item(1, j).Value + Первоначальная_База.DataGridView4.Item(11, j).Value
                            ' On a match, columns 1 to 7, DISTANCE, 11 and 12 are copied, and
                            ' columns 9 and 13 to 22 are cleared. Status "2" is stored as "1".
                            If IMAPOS = Первоначальная_База.DataGridView41.Item(1, n).Value + Первоначальная_База.DataGridView41.Item(11, n).Value Then 'стойка найдена по имени номер в списке j
                                Первоначальная_База.DataGridView4.Item(1, j).Value = Первоначальная_База.DataGridView41.Item(1, n).Value
                                Первоначальная_База.DataGridView4.Item(2, j).Value = Первоначальная_База.DataGridView41.Item(2, n).Value
                                Первоначальная_База.DataGridView4.Item(3, j).Value = Первоначальная_База.DataGridView41.Item(3, n).Value
                                Первоначальная_База.DataGridView4.Item(4, j).Value = Первоначальная_База.DataGridView41.Item(4, n).Value
                                Первоначальная_База.DataGridView4.Item(5, j).Value = Первоначальная_База.DataGridView41.Item(5, n).Value
                                Первоначальная_База.DataGridView4.Item(6, j).Value = Первоначальная_База.DataGridView41.Item(6, n).Value
                                Первоначальная_База.DataGridView4.Item(7, j).Value = Первоначальная_База.DataGridView41.Item(7, n).Value
                                If Первоначальная_База.DataGridView41.Item(8, n).Value <> "2" Then
                                    Первоначальная_База.DataGridView4.Item(8, j).Value = Первоначальная_База.DataGridView41.Item(8, n).Value
                                Else
                                    Первоначальная_База.DataGridView4.Item(8, j).Value = "1"
                                End If
                                Первоначальная_База.DataGridView4.Item(9, j).Value = "" 'картерка
                                Первоначальная_База.DataGridView4.Item(DISTANCE, j).Value = Первоначальная_База.DataGridView41.Item(DISTANCE, n).Value 'типовая стойка ОПРЕДЕЛЕНИЕ
                                Первоначальная_База.DataGridView4.Item(11, j).Value = Первоначальная_База.DataGridView41.Item(11, n).Value
                                Первоначальная_База.DataGridView4.Item(12, j).Value = Первоначальная_База.DataGridView41.Item(12, n).Value
                                Первоначальная_База.DataGridView4.Item(13, j).Value = ""
                                Первоначальная_База.DataGridView4.Item(14, j).Value = ""
                                Первоначальная_База.DataGridView4.Item(15, j).Value = ""
                                Первоначальная_База.DataGridView4.Item(16, j).Value = ""
                                Первоначальная_База.DataGridView4.Item(17, j).Value = ""
                                Первоначальная_База.DataGridView4.Item(18, j).Value = ""
                                Первоначальная_База.DataGridView4.Item(19, j).Value = ""
                                Первоначальная_База.DataGridView4.Item(20, j).Value = "" 'Фамилия изготовителя
                                Первоначальная_База.DataGridView4.Item(21, j).Value = "" 'дата из изготовителя
                                Первоначальная_База.DataGridView4.Item(22, j).Value = ""
                                ' l marks dsСтойка for the final save, and Exit For ends the
                                ' search at the first match.
                                IME = 1
                                l = 1
                                Exit For
                            End If
                        Next j
                        ' Not found, so the rack is appended with the source's columns 1 to 7,
                        ' DISTANCE, 11 and 12 and status "2". The remaining columns stay empty.
                        If IME = 0 Then 'Не найдена значит новая опора, добавляем в проект
                            Dim ds = Первоначальная.dsСтойка.Tables(0)
                            Dim row As DataRow = ds.NewRow
                            ' Same id rule, from DataGridView4's last row.
                            row(0) = Первоначальная_База.DataGridView4.Item(0, Первоначальная_База.DataGridView4.Rows.Count - 1).Value + 1
                            row(1) = Первоначальная_База.DataGridView41.Item(1, n).Value
                            row(2) = Первоначальная_База.DataGridView41.Item(2, n).Value
                            row(3) = Первоначальная_База.DataGridView41.Item(3, n).Value
                            row(4) = Первоначальная_База.DataGridView41.Item(4, n).Value
                            row(5) = Первоначальная_База.DataGridView41.Item(5, n).Value
                            row(6) = Первоначальная_База.DataGridView41.Item(6, n).Value
                            row(7) = Первоначальная_База.DataGridView41.Item(7, n).Value
                            row(8) = "2"
                            row(9) = ""
                            row(DISTANCE) = Первоначальная_База.DataGridView41.Item(DISTANCE, n).Value
                            row(11) = Первоначальная_База.DataGridView41.Item(11, n).Value
                            row(12) = Первоначальная_База.DataGridView41.Item(12, n).Value
                            row(13) = ""
                            row(14) = ""
                            row(15) = ""
                            row(16) = ""
                            row(17) = ""
                            row(18) = ""
                            row(19) = ""
                            row(20) = ""
                            row(21) = ""
                            row(22) = ""
                            ' Saved at once through daСтойка. DataGridView4 is rebound so the next
                            ' id and key search see this row.
                            ds.Rows.Add(row)

                            Первоначальная_База.DataGridView4.DataSource = ds
                            Первоначальная.daСтойка.Update(Первоначальная.dsСтойка.Tables(0))
                            l = 1
                        End If

                    End If
' Label i3 on Next n is where a DBNull status jumps to.
i3:             Next n
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
            End Try
            '--------------закончили  c стойками

            '--------------Оперегаем изменения
            ' A value set in a grid's current row stays a pending edit, which Update skips, until
            ' the edit is ended.
            For Each grid As DataGridView In {Первоначальная_База.DataGridView1, Первоначальная_База.DataGridView2, Первоначальная_База.DataGridView3, Первоначальная_База.DataGridView4, Первоначальная_База.DataGridView5}
                Первоначальная_База.BindingContext(grid.DataSource).EndCurrentEdit()
            Next
            ' Appended rows were already saved when they were added. These calls write what is
            ' still pending: the in-place updates of matched rows and, for the wire table, the
            ' rewritten DISTANCE strings. Each adapter runs only if its flag was set.
            If a = 1 Then Первоначальная.daПроект.Update(Первоначальная.dsПроект.Tables(0))
            If e = 1 Then Первоначальная.daПровод.Update(Первоначальная.dsПровод.Tables(0))
            If i = 1 Then Первоначальная.daОпора.Update(Первоначальная.dsОпора.Tables(0))
            If k = 1 Then Первоначальная.daКаталог.Update(Первоначальная.dsКаталог.Tables(0))
            If l = 1 Then Первоначальная.daСтойка.Update(Первоначальная.dsСтойка.Tables(0))

            ' No flag set means nothing was updated, appended or rewritten, so the no-change
            ' message is shown. A section that ended with an error is still followed by the
            ' success message if any flag was set before the error.
            If a = 0 And e = 0 And i = 0 And k = 0 And l = 0 Then
                ' IAZIK chooses the language, 0 for the Russian text and 1 for the English text.
                ' Any other value shows no closing message at all.
                If IAZIK = 0 Then
                    MsgBox("Изменений в базе не было!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                End If
                If IAZIK = 1 Then
                    MsgBox("There were no changes in the database!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Message")
                End If
            Else
                If IAZIK = 0 Then
                    MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                End If
                If IAZIK = 1 Then
                    MsgBox("Command completed successfully!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Message")
                End If
            End If
            '--------------Заперегаем изменения

            '--------------закончили 

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
        End Try
    End Sub
End Class
