' BAZA merges the rows flagged in the imported grids 11, 21, 31, 41 and 51 of Первоначальная_База
' into grids 1 to 5, which show the tables Первоначальная loads, and saves them through
' Первоначальная's adapters. The passes run in this order: Провод, Проект, Опора, Каталог and
' Стойка. Провод comes first because the Проект pass rewrites or extends, by position, the
' '^'-separated per-project flags in each wire's column DISTANCE, and that includes the wires just
' added. A new row is added and written at once. An overwritten row is written by the closing
' Update calls, which run only for flagged tables. A progress bar counts the imported rows, and a
' closing message says whether anything changed.
Partial Public Class Первоначальная_настройки
    Inherits Form

    'Сравления структура и импорт
    Public Sub BAZA(NameP As String)
        ' Merges the five imported grids (DataGridView11, 21, 31, 41, 51) into the current ones
        ' (1, 2, 3, 4, 5), one section per table. A row with the same key is overwritten in place;
        ' otherwise a row is appended with status "2". Each section has its own Try, so an
        ' exception ends only the rest of that section, its error is shown, and the next section
        ' still runs. This outer Try shows a failure in the final saves.
        Try
            ' Set to 1 when Проект gets a row overwritten or added, so the closing save writes
            ' dsПроект.
            Dim m_fPR_1 As Integer = 0
            ' Flag for Провод (grid 5). The wire pass sets it, and so does the Проект pass
            ' whenever it rewrites a wire's DISTANCE flags.
            Dim m_fPR_2 As Integer = 0
            ' Flag for Опора (grid 3).
            Dim m_fPR_3 As Integer = 0
            ' Flag for Каталог (grid 2). The flag numbers follow the order of the closing saves,
            ' not the grid numbers.
            Dim m_fPR_4 As Integer = 0
            ' Flag for Стойка (grid 4). Together the five flags also choose the closing message:
            ' if none is set, it says there were no changes.
            Dim m_fPR_5 As Integer = 0
            ' Each imported row of all five grids is one step, so the bar is full only when every
            ' section reaches its end. A section that is cut short by an exception leaves the bar
            ' short.
            ToolStripProgressBar1.Maximum = Первоначальная_База.DataGridView11.Rows.Count + Первоначальная_База.DataGridView21.Rows.Count + Первоначальная_База.DataGridView31.Rows.Count + Первоначальная_База.DataGridView41.Rows.Count + Первоначальная_База.DataGridView51.Rows.Count 'ProgressBar
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Step = 1
            ' Провод section. Its Catch shows the error, and control then goes on to Проект. Rows
            ' added before the error are already written, while overwrites wait for the closing
            ' saves.
            Try
                ' Every imported wire steps the bar, whether or not its status lets it in.
                For i As Integer = 0 To Первоначальная_База.DataGridView51.Rows.Count - 1
                    ToolStripProgressBar1.PerformStep() 'ProgressBar
                    ' A wire is taken only with status 1, 2 or 3 in column 27; DBNull or any other
                    ' value skips it. Status 3 is accepted in this section only.
                    If Первоначальная_База.DataGridView51.Item(27, i).Value IsNot DBNull.Value AndAlso (Первоначальная_База.DataGridView51.Item(27, i).Value = "1" Or Первоначальная_База.DataGridView51.Item(27, i).Value = "3" Or Первоначальная_База.DataGridView51.Item(27, i).Value = "2") Then
                        ' Set when a current wire with the same key is found, so the append below
                        ' is skipped.
                        Dim m_f1 As Integer = 0
                        ' Linear search over the current wires. The first key match wins, and a
                        ' later duplicate is left alone.
                        For j As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                            ' The key is columns 1, 2 and 7 joined with single spaces, e.g. 'A',
                            ' 'B' and 'C' give 'A B C'. IMAPOS holds the key of the current row in
                            ' every section.
                            IMAPOS = Первоначальная_База.DataGridView5.Item(1, j).Value + " " + Первоначальная_База.DataGridView5.Item(2, j).Value + " " + Первоначальная_База.DataGridView5.Item(7, j).Value
                            ' The imported key is built the same way, and the two are compared as
                            ' whole strings. The cell writes that follow reach the loaded table's
                            ' rows through the grid's binding, and Первоначальная.ПустоеПоле turns
                            ' a null written to a text column into ''.
                            If IMAPOS = Первоначальная_База.DataGridView51.Item(1, i).Value + " " + Первоначальная_База.DataGridView51.Item(2, i).Value + " " + Первоначальная_База.DataGridView51.Item(7, i).Value Then
                                Первоначальная_База.DataGridView5.Item(1, j).Value = Первоначальная_База.DataGridView51.Item(1, i).Value
                                Первоначальная_База.DataGridView5.Item(2, j).Value = Первоначальная_База.DataGridView51.Item(2, i).Value
                                Первоначальная_База.DataGridView5.Item(3, j).Value = Первоначальная_База.DataGridView51.Item(3, i).Value
                                Первоначальная_База.DataGridView5.Item(4, j).Value = Первоначальная_База.DataGridView51.Item(4, i).Value
                                Первоначальная_База.DataGridView5.Item(5, j).Value = Первоначальная_База.DataGridView51.Item(5, i).Value
                                Первоначальная_База.DataGridView5.Item(6, j).Value = Первоначальная_База.DataGridView51.Item(6, i).Value
                                Первоначальная_База.DataGridView5.Item(7, j).Value = Первоначальная_База.DataGridView51.Item(7, i).Value
                                Первоначальная_База.DataGridView5.Item(8, j).Value = Первоначальная_База.DataGridView51.Item(8, i).Value
                                Первоначальная_База.DataGridView5.Item(9, j).Value = Первоначальная_База.DataGridView51.Item(9, i).Value
                                ' Column DISTANCE, the wire's flags for the current projects, stays: the projects' merge below sets them.
                                Первоначальная_База.DataGridView5.Item(11, j).Value = Первоначальная_База.DataGridView51.Item(11, i).Value
                                Первоначальная_База.DataGridView5.Item(12, j).Value = Первоначальная_База.DataGridView51.Item(12, i).Value
                                Первоначальная_База.DataGridView5.Item(13, j).Value = Первоначальная_База.DataGridView51.Item(13, i).Value
                                Первоначальная_База.DataGridView5.Item(14, j).Value = Первоначальная_База.DataGridView51.Item(14, i).Value
                                Первоначальная_База.DataGridView5.Item(15, j).Value = Первоначальная_База.DataGridView51.Item(15, i).Value
                                Первоначальная_База.DataGridView5.Item(16, j).Value = Первоначальная_База.DataGridView51.Item(16, i).Value
                                Первоначальная_База.DataGridView5.Item(17, j).Value = Первоначальная_База.DataGridView51.Item(17, i).Value
                                Первоначальная_База.DataGridView5.Item(18, j).Value = Первоначальная_База.DataGridView51.Item(18, i).Value
                                Первоначальная_База.DataGridView5.Item(19, j).Value = Первоначальная_База.DataGridView51.Item(19, i).Value
                                Первоначальная_База.DataGridView5.Item(20, j).Value = Первоначальная_База.DataGridView51.Item(20, i).Value
                                Первоначальная_База.DataGridView5.Item(21, j).Value = Первоначальная_База.DataGridView51.Item(21, i).Value
                                Первоначальная_База.DataGridView5.Item(22, j).Value = Первоначальная_База.DataGridView51.Item(22, i).Value
                                Первоначальная_База.DataGridView5.Item(23, j).Value = Первоначальная_База.DataGridView51.Item(23, i).Value
                                Первоначальная_База.DataGridView5.Item(24, j).Value = Первоначальная_База.DataGridView51.Item(24, i).Value
                                Первоначальная_База.DataGridView5.Item(25, j).Value = Первоначальная_База.DataGridView51.Item(25, i).Value
                                Первоначальная_База.DataGridView5.Item(26, j).Value = Первоначальная_База.DataGridView51.Item(26, i).Value
                                ' An imported 1 or 3 is copied as it is. An imported 2 is stored
                                ' as 1 on an existing wire, so only appended wires carry 2.
                                If Первоначальная_База.DataGridView51.Item(27, i).Value = "1" Or Первоначальная_База.DataGridView51.Item(27, i).Value = "3" Then
                                    Первоначальная_База.DataGridView5.Item(27, j).Value = Первоначальная_База.DataGridView51.Item(27, i).Value
                                Else
                                    Первоначальная_База.DataGridView5.Item(27, j).Value = "1"
                                End If

                                Первоначальная_База.DataGridView5.Item(28, j).Value = Первоначальная_База.DataGridView51.Item(28, i).Value
                                Первоначальная_База.DataGridView5.Item(29, j).Value = Первоначальная_База.DataGridView51.Item(29, i).Value
                                Первоначальная_База.DataGridView5.Item(30, j).Value = Первоначальная_База.DataGridView51.Item(30, i).Value
                                Первоначальная_База.DataGridView5.Item(31, j).Value = ""
                                Первоначальная_База.DataGridView5.Item(32, j).Value = ""
                                Первоначальная_База.DataGridView5.Item(33, j).Value = ""
                                Первоначальная_База.DataGridView5.Item(34, j).Value = ""
                                ' Marks the match so the same wire is not appended as well.
                                m_f1 = 1
                                ' The overwrite exists only in memory; this flag makes the closing
                                ' save write it.
                                m_fPR_2 = 1
                                ' Only the first match is overwritten.
                                Exit For
                            End If
                        Next
                        ' No current wire has this key, so a new row goes into dsПровод's table.
                        If m_f1 = 0 Then
                            ' This is the table behind grid 5. Загрузка filled it through
                            ' daПровод, whose command builder also supplies the insert that writes
                            ' this row.
                            Dim table As DataTable = Первоначальная.dsПровод.Tables(0)
                            ' NewRow only makes a detached row with the table's columns; the row
                            ' joins the table at Rows.Add.
                            Dim row1 As DataRow = table.NewRow
                            ' The new id is the grid's last row column 0 plus one, e.g. 41 gives
                            ' 42, so the last row must hold the highest id. With an empty grid the
                            ' index is -1, the exception ends this whole section through its
                            ' Catch, which shows it, and no later wires are imported.
                            row1(0) = Первоначальная_База.DataGridView5.Item(0, Первоначальная_База.DataGridView5.Rows.Count - 1).Value + 1
                            ' Columns 1-9 and 11-30 come from the imported row. DISTANCE, the
                            ' status and columns 31-34 are set here instead.
                            row1(1) = Первоначальная_База.DataGridView51.Item(1, i).Value
                            row1(2) = Первоначальная_База.DataGridView51.Item(2, i).Value
                            row1(3) = Первоначальная_База.DataGridView51.Item(3, i).Value
                            row1(4) = Первоначальная_База.DataGridView51.Item(4, i).Value
                            row1(5) = Первоначальная_База.DataGridView51.Item(5, i).Value
                            row1(6) = Первоначальная_База.DataGridView51.Item(6, i).Value
                            row1(7) = Первоначальная_База.DataGridView51.Item(7, i).Value
                            row1(8) = Первоначальная_База.DataGridView51.Item(8, i).Value
                            row1(9) = Первоначальная_База.DataGridView51.Item(9, i).Value
                            ' Its projects' flags start at "0" for each current project; the projects' merge below
                            ' sets or appends its flag for each project of the merged file.
                            row1(DISTANCE) = String.Join("^", Enumerable.Repeat("0", Первоначальная_База.DataGridView1.Rows.Count))
                            row1(11) = Первоначальная_База.DataGridView51.Item(11, i).Value
                            row1(12) = Первоначальная_База.DataGridView51.Item(12, i).Value
                            row1(13) = Первоначальная_База.DataGridView51.Item(13, i).Value
                            row1(14) = Первоначальная_База.DataGridView51.Item(14, i).Value
                            row1(15) = Первоначальная_База.DataGridView51.Item(15, i).Value
                            row1(16) = Первоначальная_База.DataGridView51.Item(16, i).Value
                            row1(17) = Первоначальная_База.DataGridView51.Item(17, i).Value
                            row1(18) = Первоначальная_База.DataGridView51.Item(18, i).Value
                            row1(19) = Первоначальная_База.DataGridView51.Item(19, i).Value
                            row1(20) = Первоначальная_База.DataGridView51.Item(20, i).Value
                            row1(21) = Первоначальная_База.DataGridView51.Item(21, i).Value
                            row1(22) = Первоначальная_База.DataGridView51.Item(22, i).Value
                            row1(23) = Первоначальная_База.DataGridView51.Item(23, i).Value
                            row1(24) = Первоначальная_База.DataGridView51.Item(24, i).Value
                            row1(25) = Первоначальная_База.DataGridView51.Item(25, i).Value
                            row1(26) = Первоначальная_База.DataGridView51.Item(26, i).Value
                            ' Every wire that a merge adds gets status 2, whether its imported
                            ' status was 1, 2 or 3.
                            row1(27) = "2"
                            row1(28) = Первоначальная_База.DataGridView51.Item(28, i).Value
                            row1(29) = Первоначальная_База.DataGridView51.Item(29, i).Value
                            row1(30) = Первоначальная_База.DataGridView51.Item(30, i).Value
                            ' Columns 31-34 start empty, as on the overwrite path.
                            row1(31) = ""
                            row1(32) = ""
                            row1(33) = ""
                            row1(34) = ""
                            ' Once it is added, the row shows at the end of grid 5, so the next
                            ' new id counts from it. The Update right after writes every changed
                            ' row of the table, including earlier overwrites, not just this one.
                            table.Rows.Add(row1)
                            Первоначальная_База.DataGridView5.DataSource = table
                            Первоначальная.daПровод.Update(Первоначальная.dsПровод.Tables(0))
                            ' The flag makes the closing save run again, and that save writes only
                            ' rows still changed, such as later overwrites and edits pending at
                            ' the time of this Update.
                            m_fPR_2 = 1
                        End If
                    End If

                Next
            Catch ex As Exception
                ' Shows the error that ended this section. The imported wires after the failing
                ' one are not merged.
                MsgBox(ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
            End Try

            ' Проект section, matched on column 1. For each merged project it also sets the flags
            ' in column DISTANCE of the current wires by position: the flag for the project in row
            ' j is part j of a wire's '^'-separated string.
            Try
                ' i indexes the imported projects, and the same i picks that project's part of an
                ' imported wire's flags. The imported grid's row order must therefore match the
                ' order of the flags in the imported wires.
                For i As Integer = 0 To Первоначальная_База.DataGridView11.Rows.Count - 1
                    ToolStripProgressBar1.PerformStep() 'ProgressBar
                    ' A project is taken only with status 1 or 2 in column 5; anything else,
                    ' DBNull included, skips the row.
                    If Первоначальная_База.DataGridView11.Item(5, i).Value IsNot DBNull.Value AndAlso (Первоначальная_База.DataGridView11.Item(5, i).Value = "1" Or Первоначальная_База.DataGridView11.Item(5, i).Value = "2") Then

                        ' Set when a current project with the same column-1 value is found.
                        Dim m_f1 As Integer = 0
                        ' j is the current project's row, and below it is also the part of each
                        ' current wire's flags that gets replaced.
                        For j As Integer = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                            ' Lines match on column 1 alone. Both the overwrite and the append
                            ' path copy column 11 from the imported column 11.
                            IMAPOS = Первоначальная_База.DataGridView1.Item(1, j).Value 'SHOS
                            ' A match overwrites the row in place and then copies its wire flags.
                            ' The first match ends the search.
                            If IMAPOS = Первоначальная_База.DataGridView11.Item(1, i).Value Then
                                Первоначальная_База.DataGridView1.Item(1, j).Value = Первоначальная_База.DataGridView11.Item(1, i).Value
                                Первоначальная_База.DataGridView1.Item(2, j).Value = Первоначальная_База.DataGridView11.Item(2, i).Value
                                Первоначальная_База.DataGridView1.Item(3, j).Value = Первоначальная_База.DataGridView11.Item(3, i).Value
                                Первоначальная_База.DataGridView1.Item(4, j).Value = Первоначальная_База.DataGridView11.Item(4, i).Value
                                ' An imported 2 becomes 1 on an existing project; an imported 1 is
                                ' copied.
                                If Первоначальная_База.DataGridView11.Item(5, i).Value <> "2" Then
                                    Первоначальная_База.DataGridView1.Item(5, j).Value = Первоначальная_База.DataGridView11.Item(5, i).Value
                                Else
                                    Первоначальная_База.DataGridView1.Item(5, j).Value = "1"
                                End If

                                Первоначальная_База.DataGridView1.Item(6, j).Value = Первоначальная_База.DataGridView11.Item(6, i).Value
                                Первоначальная_База.DataGridView1.Item(7, j).Value = Первоначальная_База.DataGridView11.Item(7, i).Value
                                Первоначальная_База.DataGridView1.Item(8, j).Value = Первоначальная_База.DataGridView11.Item(8, i).Value
                                Первоначальная_База.DataGridView1.Item(9, j).Value = Первоначальная_База.DataGridView11.Item(9, i).Value
                                Первоначальная_База.DataGridView1.Item(DISTANCE, j).Value = Первоначальная_База.DataGridView11.Item(DISTANCE, i).Value
                                Первоначальная_База.DataGridView1.Item(11, j).Value = Первоначальная_База.DataGridView11.Item(11, i).Value
                                Первоначальная_База.DataGridView1.Item(12, j).Value = ""
                                Первоначальная_База.DataGridView1.Item(13, j).Value = ""
                                Первоначальная_База.DataGridView1.Item(14, j).Value = ""
                                Первоначальная_База.DataGridView1.Item(15, j).Value = ""
                                Первоначальная_База.DataGridView1.Item(16, j).Value = ""
                                Первоначальная_База.DataGridView1.Item(17, j).Value = ""
                                ' Found, so no append follows.
                                m_f1 = 1
                                ' Flags Проект for the closing save.
                                m_fPR_1 = 1
                                ' Any exception in the flag copy is dropped here, so a bad flag
                                ' string never stops the project merge.
                                Try
                                    ' s walks every current wire, including those the wire section
                                    ' just added, to set its flag for project j.
                                    For s As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                        ' Default flag. On this path it is written only when an
                                        ' imported wire matches, so a wire with no imported match
                                        ' keeps its string.
                                        Dim SNAME As String = "0"
                                        ' An error for one wire, such as an imported flag string
                                        ' with no part i, is dropped and leaves that wire as it
                                        ' was.
                                        Try
                                            ' The search runs from the first row of grid 51 up to
                                            ' its next-to-last row; the last row is not searched.
                                            For skm As Integer = 0 To Первоначальная_База.DataGridView51.Rows.Count - 1 - 1
                                                IMAPOS = Первоначальная_База.DataGridView51.Item(1, skm).Value + " " + Первоначальная_База.DataGridView51.Item(2, skm).Value + " " + Первоначальная_База.DataGridView51.Item(7, skm).Value
                                                ' This is the same three-part key as in the wire
                                                ' section, so it finds the imported wire that was
                                                ' merged into current wire s.
                                                If IMAPOS = Первоначальная_База.DataGridView5.Item(1, s).Value + " " + Первоначальная_База.DataGridView5.Item(2, s).Value + " " + Первоначальная_База.DataGridView5.Item(7, s).Value Then
                                                    ' The imported wire's flags, one part per imported
                                                    ' project.
                                                    Dim m_d() As String = Первоначальная_База.DataGridView51.Item(DISTANCE, skm).Value.Split("^")
                                                    ' Part i is the flag for the imported project being
                                                    ' merged, e.g. '1^0' with i = 0 gives '1'.
                                                    SNAME = m_d(i)
                                                    ' A failure while rebuilding, such as a DBNull
                                                    ' DISTANCE on the current wire, is dropped and
                                                    ' leaves its flags unchanged.
                                                    Try
                                                        ' The current wire's flags, one part per current
                                                        ' project.
                                                        Dim m_d2() As String = Первоначальная_База.DataGridView5.Item(DISTANCE, s).Value.Split("^")
                                                        ' The rebuilt string, with a '^' after each part;
                                                        ' the last one is trimmed below.
                                                        Dim sname55 As String = ""
                                                        ' Copies every part and replaces only part j, e.g.
                                                        ' '0^0^0' with j = 2 and SNAME '1' becomes '0^0^1'.
                                                        ' If the string has no part j, it comes back
                                                        ' unchanged.
                                                        For js As Integer = 0 To m_d2.Length - 1
                                                            If js <> j Then
                                                                sname55 = sname55 + m_d2(js) + "^"
                                                            Else
                                                                sname55 = sname55 + SNAME + "^"
                                                            End If
                                                        Next
                                                        ' Drops the trailing '^'. Split always returns at
                                                        ' least one part, so there is a character to remove;
                                                        ' an empty string comes back empty.
                                                        sname55 = sname55.Remove(sname55.Length - 1, 1)
                                                        Первоначальная_База.DataGridView5.Item(DISTANCE, s).Value = sname55
                                                        ' Any wire rewritten here makes the closing save
                                                        ' write Провод.
                                                        m_fPR_2 = 1
                                                    Catch ex As Exception

                                                    End Try

                                                    ' Only the first imported match is used.
                                                    Exit For
                                                End If
                                            Next
                                        Catch ex As Exception

                                        End Try
                                    Next
                                Catch ex As Exception

                                End Try

                                ' The project is found and handled, so the search over current
                                ' projects stops.
                                Exit For
                            End If
                        Next
                        ' New project: it is appended to Проект, and then each current wire gets
                        ' one more flag at the end of its string.
                        If m_f1 = 0 Then
                            ' This is the table behind grid 1, which daПроект saves.
                            Dim table As DataTable = Первоначальная.dsПроект.Tables(0)
                            Dim row1 As DataRow = table.NewRow
                            ' As in the wire section, the new id is the last row's column 0 plus
                            ' one. An empty grid 1 throws here and ends this section.
                            row1(0) = Первоначальная_База.DataGridView1.Item(0, Первоначальная_База.DataGridView1.Rows.Count - 1).Value + 1
                            row1(1) = Первоначальная_База.DataGridView11.Item(1, i).Value
                            row1(2) = Первоначальная_База.DataGridView11.Item(2, i).Value
                            row1(3) = Первоначальная_База.DataGridView11.Item(3, i).Value
                            row1(4) = Первоначальная_База.DataGridView11.Item(4, i).Value
                            ' Every project that a merge adds gets status 2.
                            row1(5) = "2"
                            row1(6) = Первоначальная_База.DataGridView11.Item(6, i).Value
                            row1(7) = Первоначальная_База.DataGridView11.Item(7, i).Value
                            row1(8) = Первоначальная_База.DataGridView11.Item(8, i).Value
                            row1(9) = Первоначальная_База.DataGridView11.Item(9, i).Value
                            ' DISTANCE and column 11 come from the import, as on the overwrite
                            ' path.
                            row1(DISTANCE) = Первоначальная_База.DataGridView11.Item(DISTANCE, i).Value
                            row1(11) = Первоначальная_База.DataGridView11.Item(11, i).Value
                            ' Columns 12-17 start empty, as on the overwrite path.
                            row1(12) = ""
                            row1(13) = ""
                            row1(14) = ""
                            row1(15) = ""
                            row1(16) = ""
                            row1(17) = ""
                            ' Once added, the row shows in grid 1, so the next new id counts from
                            ' it. The Update that follows writes it together with the table's
                            ' other changed rows.
                            table.Rows.Add(row1)
                            Первоначальная_База.DataGridView1.DataSource = table
                            Первоначальная.daПроект.Update(Первоначальная.dsПроект.Tables(0))
                            ' Flags Проект again so the closing save also writes later overwrites.
                            m_fPR_1 = 1

                            ' An exception here is dropped, and the added project stays even if
                            ' the wires are not extended.
                            Try
                                ' Each current wire gets one part appended, so its flag string
                                ' grows with the project list, e.g. '0^1' becomes '0^1^1' when the
                                ' imported wire's flag for project i is '1'.
                                For s As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                    ' Used when no imported wire matches or its string has no part
                                    ' i: the wire then gets '0' for the new project.
                                    Dim SNAME As String = "0"
                                    Try
                                        ' Same search as on the overwrite path, up to the
                                        ' next-to-last row of grid 51.
                                        For skm As Integer = 0 To Первоначальная_База.DataGridView51.Rows.Count - 1 - 1
                                            IMAPOS = Первоначальная_База.DataGridView51.Item(1, skm).Value + " " + Первоначальная_База.DataGridView51.Item(2, skm).Value + " " + Первоначальная_База.DataGridView51.Item(7, skm).Value
                                            If IMAPOS = Первоначальная_База.DataGridView5.Item(1, s).Value + " " + Первоначальная_База.DataGridView5.Item(2, s).Value + " " + Первоначальная_База.DataGridView5.Item(7, s).Value Then
                                                ' The matched imported wire's flags, one part per
                                                ' imported project.
                                                Dim m_d() As String = Первоначальная_База.DataGridView51.Item(DISTANCE, skm).Value.Split("^")
                                                ' If part i is missing, this throws, the Catch below
                                                ' drops the error, and SNAME stays '0'.
                                                SNAME = m_d(i)
                                                Exit For
                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try

                                    ' This has its own Try, so a failure to extend one wire skips
                                    ' only that wire and the loop goes on.
                                    Try
                                        ' Appends '^' and the flag. An empty current string gives,
                                        ' e.g., '^1', with an empty first part.
                                        Dim SNAME1 As String = Первоначальная_База.DataGridView5.Item(DISTANCE, s).Value + "^" + SNAME
                                        Первоначальная_База.DataGridView5.Item(DISTANCE, s).Value = SNAME1
                                        ' Any extended wire makes the closing save write Провод.
                                        m_fPR_2 = 1
                                    Catch ex As Exception
                                    End Try
                                Next
                            Catch ex As Exception

                            End Try

                        End If
                    End If
                Next
            Catch ex As Exception
                ' Shows the error that ended this section. The imported projects after the failing
                ' one are not merged.
                MsgBox(ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
            End Try

            ' Опора section. The status is in column 25, and the key is column 1 joined directly
            ' to column 11, with no separator.
            Try
                For i As Integer = 0 To Первоначальная_База.DataGridView31.Rows.Count - 1
                    ToolStripProgressBar1.PerformStep() 'ProgressBar
                    ' A DBNull status skips the row.
                    If Первоначальная_База.DataGridView31.Item(25, i).Value IsNot DBNull.Value Then
                        ' Only status 1 or 2 is taken; any other value skips the row.
                        If Первоначальная_База.DataGridView31.Item(25, i).Value = "1" Or Первоначальная_База.DataGridView31.Item(25, i).Value = "2" Then
                            Dim m_f1 As Integer = 0
                            For j As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                ' The current row's key, e.g. 'A' and 'B' give 'AB'.
                                IMAPOS = Первоначальная_База.DataGridView3.Item(1, j).Value + Первоначальная_База.DataGridView3.Item(11, j).Value
                                ' The imported key is joined the same way and compared as a whole
                                ' string.
                                If IMAPOS = Первоначальная_База.DataGridView31.Item(1, i).Value + Первоначальная_База.DataGridView31.Item(11, i).Value Then
                                    Первоначальная_База.DataGridView3.Item(1, j).Value = Первоначальная_База.DataGridView31.Item(1, i).Value
                                    Первоначальная_База.DataGridView3.Item(2, j).Value = Первоначальная_База.DataGridView31.Item(2, i).Value
                                    Первоначальная_База.DataGridView3.Item(3, j).Value = Первоначальная_База.DataGridView31.Item(3, i).Value
                                    Первоначальная_База.DataGridView3.Item(4, j).Value = Первоначальная_База.DataGridView31.Item(4, i).Value
                                    Первоначальная_База.DataGridView3.Item(5, j).Value = Первоначальная_База.DataGridView31.Item(5, i).Value
                                    Первоначальная_База.DataGridView3.Item(6, j).Value = Первоначальная_База.DataGridView31.Item(6, i).Value
                                    Первоначальная_База.DataGridView3.Item(7, j).Value = Первоначальная_База.DataGridView31.Item(7, i).Value
                                    Первоначальная_База.DataGridView3.Item(8, j).Value = Первоначальная_База.DataGridView31.Item(8, i).Value
                                    Первоначальная_База.DataGridView3.Item(9, j).Value = Первоначальная_База.DataGridView31.Item(9, i).Value
                                    Первоначальная_База.DataGridView3.Item(DISTANCE, j).Value = Первоначальная_База.DataGridView31.Item(DISTANCE, i).Value
                                    Первоначальная_База.DataGridView3.Item(11, j).Value = Первоначальная_База.DataGridView31.Item(11, i).Value
                                    Первоначальная_База.DataGridView3.Item(12, j).Value = Первоначальная_База.DataGridView31.Item(12, i).Value
                                    Первоначальная_База.DataGridView3.Item(13, j).Value = Первоначальная_База.DataGridView31.Item(13, i).Value
                                    Первоначальная_База.DataGridView3.Item(14, j).Value = Первоначальная_База.DataGridView31.Item(14, i).Value
                                    Первоначальная_База.DataGridView3.Item(15, j).Value = Первоначальная_База.DataGridView31.Item(15, i).Value
                                    Первоначальная_База.DataGridView3.Item(16, j).Value = Первоначальная_База.DataGridView31.Item(16, i).Value
                                    Первоначальная_База.DataGridView3.Item(17, j).Value = Первоначальная_База.DataGridView31.Item(17, i).Value
                                    Первоначальная_База.DataGridView3.Item(18, j).Value = Первоначальная_База.DataGridView31.Item(18, i).Value
                                    Первоначальная_База.DataGridView3.Item(19, j).Value = Первоначальная_База.DataGridView31.Item(19, i).Value
                                    Первоначальная_База.DataGridView3.Item(20, j).Value = Первоначальная_База.DataGridView31.Item(20, i).Value
                                    Первоначальная_База.DataGridView3.Item(21, j).Value = Первоначальная_База.DataGridView31.Item(21, i).Value
                                    Первоначальная_База.DataGridView3.Item(22, j).Value = Первоначальная_База.DataGridView31.Item(22, i).Value
                                    Первоначальная_База.DataGridView3.Item(23, j).Value = Первоначальная_База.DataGridView31.Item(23, i).Value
                                    Первоначальная_База.DataGridView3.Item(24, j).Value = Первоначальная_База.DataGridView31.Item(24, i).Value
                                    ' An imported 2 becomes 1 on an existing row; an imported 1 is
                                    ' copied.
                                    If Первоначальная_База.DataGridView31.Item(25, i).Value <> "2" Then
                                        Первоначальная_База.DataGridView3.Item(25, j).Value = Первоначальная_База.DataGridView31.Item(25, i).Value
                                    Else
                                        Первоначальная_База.DataGridView3.Item(25, j).Value = "1"
                                    End If

                                    Первоначальная_База.DataGridView3.Item(26, j).Value = Первоначальная_База.DataGridView31.Item(26, i).Value
                                    Первоначальная_База.DataGridView3.Item(27, j).Value = Первоначальная_База.DataGridView31.Item(27, i).Value
                                    Первоначальная_База.DataGridView3.Item(28, j).Value = Первоначальная_База.DataGridView31.Item(28, i).Value
                                    Первоначальная_База.DataGridView3.Item(29, j).Value = Первоначальная_База.DataGridView31.Item(29, i).Value
                                    Первоначальная_База.DataGridView3.Item(30, j).Value = Первоначальная_База.DataGridView31.Item(30, i).Value
                                    Первоначальная_База.DataGridView3.Item(31, j).Value = ""
                                    Первоначальная_База.DataGridView3.Item(32, j).Value = ""
                                    ' Marks the match so no row is appended.
                                    m_f1 = 1
                                    ' Flags Опора for the closing save.
                                    m_fPR_3 = 1
                                    ' Only the first match is overwritten.
                                    Exit For
                                End If
                            Next
                            ' No match, so the row is appended to dsОпора's table with status 2
                            ' and written at once.
                            If m_f1 = 0 Then
                                Dim table As DataTable = Первоначальная.dsОпора.Tables(0)
                                Dim row1 As DataRow = table.NewRow
                                ' The new id is the last row's column 0 plus one. An empty grid 3
                                ' throws and ends this section.
                                row1(0) = Первоначальная_База.DataGridView3.Item(0, Первоначальная_База.DataGridView3.Rows.Count - 1).Value + 1
                                row1(1) = Первоначальная_База.DataGridView31.Item(1, i).Value
                                row1(2) = Первоначальная_База.DataGridView31.Item(2, i).Value
                                row1(3) = Первоначальная_База.DataGridView31.Item(3, i).Value
                                row1(4) = Первоначальная_База.DataGridView31.Item(4, i).Value
                                row1(5) = Первоначальная_База.DataGridView31.Item(5, i).Value
                                row1(6) = Первоначальная_База.DataGridView31.Item(6, i).Value
                                row1(7) = Первоначальная_База.DataGridView31.Item(7, i).Value
                                row1(8) = Первоначальная_База.DataGridView31.Item(8, i).Value
                                row1(9) = Первоначальная_База.DataGridView31.Item(9, i).Value
                                row1(DISTANCE) = Первоначальная_База.DataGridView31.Item(DISTANCE, i).Value
                                row1(11) = Первоначальная_База.DataGridView31.Item(11, i).Value
                                row1(12) = Первоначальная_База.DataGridView31.Item(12, i).Value
                                row1(13) = Первоначальная_База.DataGridView31.Item(13, i).Value
                                row1(14) = Первоначальная_База.DataGridView31.Item(14, i).Value
                                row1(15) = Первоначальная_База.DataGridView31.Item(15, i).Value
                                row1(16) = Первоначальная_База.DataGridView31.Item(16, i).Value
                                row1(17) = Первоначальная_База.DataGridView31.Item(17, i).Value
                                row1(18) = Первоначальная_База.DataGridView31.Item(18, i).Value
                                row1(19) = Первоначальная_База.DataGridView31.Item(19, i).Value
                                row1(20) = Первоначальная_База.DataGridView31.Item(20, i).Value
                                row1(21) = Первоначальная_База.DataGridView31.Item(21, i).Value
                                row1(22) = Первоначальная_База.DataGridView31.Item(22, i).Value
                                row1(23) = Первоначальная_База.DataGridView31.Item(23, i).Value
                                row1(24) = Первоначальная_База.DataGridView31.Item(24, i).Value
                                ' Every row that a merge adds to Опора gets status 2.
                                row1(25) = "2"
                                row1(26) = Первоначальная_База.DataGridView31.Item(26, i).Value
                                row1(27) = Первоначальная_База.DataGridView31.Item(27, i).Value
                                row1(28) = Первоначальная_База.DataGridView31.Item(28, i).Value
                                row1(29) = Первоначальная_База.DataGridView31.Item(29, i).Value
                                row1(30) = Первоначальная_База.DataGridView31.Item(30, i).Value
                                ' Columns 31 and 32 start empty, as on the overwrite path.
                                row1(31) = ""
                                row1(32) = ""
                                ' Once added, the row shows in grid 3, so the next new id counts
                                ' from it. The Update that follows also writes the table's earlier
                                ' overwrites.
                                table.Rows.Add(row1)
                                Первоначальная_База.DataGridView3.DataSource = table
                                Первоначальная.daОпора.Update(Первоначальная.dsОпора.Tables(0))
                                ' Flags Опора so the closing save writes any later changes.
                                m_fPR_3 = 1
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
                ' Shows the error that ended this section. The imported rows after the failing one
                ' are not merged.
                MsgBox(ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
            End Try

            ' Каталог section. Column 21 holds three '^'-separated parts, and the third is the
            ' status.
            Try
                For i As Integer = 0 To Первоначальная_База.DataGridView21.Rows.Count - 1
                    ToolStripProgressBar1.PerformStep() 'ProgressBar
                    ' A DBNull column 21 skips the row by falling through its End If.
                    If Первоначальная_База.DataGridView21.Item(21, i).Value IsNot DBNull.Value Then
                        ' An empty column 21 also skips the row.
                        If Первоначальная_База.DataGridView21.Item(21, i).Value <> "" Then
                            ' E.g. 'a^b^1' splits into a, b and status 1.
                            Dim m_d() As String = Первоначальная_База.DataGridView21.Item(21, i).Value.Split("^")
                            ' Any count of parts other than three sends the row to m10, the end of
                            ' its body.
                            If m_d.Length = 3 Then
                                ' Only status 1 or 2 in the third part lets the row in.
                                If m_d(2) = "1" Or m_d(2) = "2" Then
                                Else
                                    ' Any other status skips the row.
                                    GoTo m10
                                End If
                            Else
                                GoTo m10
                            End If
                            ' Set when a current row with the same key is found.
                            Dim m_f1 As Integer = 0
                            For j As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                ' The key is column 1 joined directly to column DISTANCE, with no
                                ' separator.
                                IMAPOS = Первоначальная_База.DataGridView2.Item(1, j).Value + Первоначальная_База.DataGridView2.Item(DISTANCE, j).Value
                                ' The imported key is joined the same way and compared as a whole
                                ' string.
                                If IMAPOS = Первоначальная_База.DataGridView21.Item(1, i).Value + Первоначальная_База.DataGridView21.Item(DISTANCE, i).Value Then
                                    Первоначальная_База.DataGridView2.Item(1, j).Value = Первоначальная_База.DataGridView21.Item(1, i).Value
                                    Первоначальная_База.DataGridView2.Item(2, j).Value = Первоначальная_База.DataGridView21.Item(2, i).Value
                                    Первоначальная_База.DataGridView2.Item(3, j).Value = Первоначальная_База.DataGridView21.Item(3, i).Value
                                    Первоначальная_База.DataGridView2.Item(4, j).Value = Первоначальная_База.DataGridView21.Item(4, i).Value
                                    Первоначальная_База.DataGridView2.Item(5, j).Value = Первоначальная_База.DataGridView21.Item(5, i).Value
                                    Первоначальная_База.DataGridView2.Item(6, j).Value = Первоначальная_База.DataGridView21.Item(6, i).Value
                                    Первоначальная_База.DataGridView2.Item(7, j).Value = Первоначальная_База.DataGridView21.Item(7, i).Value
                                    Первоначальная_База.DataGridView2.Item(8, j).Value = Первоначальная_База.DataGridView21.Item(8, i).Value
                                    Первоначальная_База.DataGridView2.Item(9, j).Value = Первоначальная_База.DataGridView21.Item(9, i).Value
                                    Первоначальная_База.DataGridView2.Item(DISTANCE, j).Value = Первоначальная_База.DataGridView21.Item(DISTANCE, i).Value
                                    Первоначальная_База.DataGridView2.Item(11, j).Value = Первоначальная_База.DataGridView21.Item(11, i).Value
                                    Первоначальная_База.DataGridView2.Item(12, j).Value = Первоначальная_База.DataGridView21.Item(12, i).Value
                                    Первоначальная_База.DataGridView2.Item(13, j).Value = Первоначальная_База.DataGridView21.Item(13, i).Value
                                    Первоначальная_База.DataGridView2.Item(14, j).Value = Первоначальная_База.DataGridView21.Item(14, i).Value
                                    Первоначальная_База.DataGridView2.Item(15, j).Value = Первоначальная_База.DataGridView21.Item(15, i).Value
                                    Первоначальная_База.DataGridView2.Item(16, j).Value = Первоначальная_База.DataGridView21.Item(16, i).Value
                                    Первоначальная_База.DataGridView2.Item(17, j).Value = Первоначальная_База.DataGridView21.Item(17, i).Value
                                    Первоначальная_База.DataGridView2.Item(18, j).Value = Первоначальная_База.DataGridView21.Item(18, i).Value
                                    Первоначальная_База.DataGridView2.Item(19, j).Value = Первоначальная_База.DataGridView21.Item(19, i).Value
                                    Первоначальная_База.DataGridView2.Item(20, j).Value = Первоначальная_База.DataGridView21.Item(20, i).Value
                                    ' With imported status 1, the current column 21 is kept if it
                                    ' already ends in status 2 and replaced otherwise; imported
                                    ' status 2 always replaces it. E.g. current 'x^y^2' with
                                    ' imported 'a^b^1' stays 'x^y^2', and current 'x^y^1' becomes
                                    ' 'a^b^1'.
                                    If m_d(2) <> "2" Then
                                        ' Set to 1 when the current row already holds status 2.
                                        Dim m_f11 As Integer = 0
                                        ' A DBNull or empty current value does not count as status
                                        ' 2, so it is replaced.
                                        If Первоначальная_База.DataGridView2.Item(21, j).Value IsNot DBNull.Value Then
                                            If Первоначальная_База.DataGridView2.Item(21, j).Value <> "" Then
                                                Dim m_d22() As String = Первоначальная_База.DataGridView2.Item(21, j).Value.Split("^")
                                                ' Only a three-part value is read as having a
                                                ' status.
                                                If m_d22.Length = 3 Then
                                                    ' The current row holds status 2, so the imported
                                                    ' value does not replace it.
                                                    If m_d22(2) = "2" Then
                                                        m_f11 = 1
                                                    End If
                                                End If
                                            End If
                                        End If
                                        ' Replaces column 21 unless the current row holds status
                                        ' 2.
                                        If m_f11 = 0 Then
                                            Первоначальная_База.DataGridView2.Item(21, j).Value = Первоначальная_База.DataGridView21.Item(21, i).Value
                                        End If

                                    Else
                                        Первоначальная_База.DataGridView2.Item(21, j).Value = Первоначальная_База.DataGridView21.Item(21, i).Value
                                    End If

                                    Первоначальная_База.DataGridView2.Item(22, j).Value = Первоначальная_База.DataGridView21.Item(22, i).Value
                                    Первоначальная_База.DataGridView2.Item(23, j).Value = Первоначальная_База.DataGridView21.Item(23, i).Value
                                    Первоначальная_База.DataGridView2.Item(24, j).Value = ""
                                    Первоначальная_База.DataGridView2.Item(25, j).Value = ""
                                    Первоначальная_База.DataGridView2.Item(26, j).Value = ""
                                    Первоначальная_База.DataGridView2.Item(27, j).Value = ""
                                    Первоначальная_База.DataGridView2.Item(28, j).Value = ""
                                    Первоначальная_База.DataGridView2.Item(29, j).Value = ""
                                    ' Marks the match so no row is appended.
                                    m_f1 = 1
                                    ' Flags Каталог for the closing save.
                                    m_fPR_4 = 1
                                    ' Only the first match is overwritten.
                                    Exit For
                                End If
                            Next
                            ' No match, so the row is appended to dsКаталог's table and written at
                            ' once.
                            If m_f1 = 0 Then
                                Dim table As DataTable = Первоначальная.dsКаталог.Tables(0)
                                Dim row1 As DataRow = table.NewRow
                                ' The new id is the last row's column 0 plus one. An empty grid 2
                                ' throws and ends this section.
                                row1(0) = Первоначальная_База.DataGridView2.Item(0, Первоначальная_База.DataGridView2.Rows.Count - 1).Value + 1
                                row1(1) = Первоначальная_База.DataGridView21.Item(1, i).Value
                                row1(2) = Первоначальная_База.DataGridView21.Item(2, i).Value
                                row1(3) = Первоначальная_База.DataGridView21.Item(3, i).Value
                                row1(4) = Первоначальная_База.DataGridView21.Item(4, i).Value
                                row1(5) = Первоначальная_База.DataGridView21.Item(5, i).Value
                                row1(6) = Первоначальная_База.DataGridView21.Item(6, i).Value
                                row1(7) = Первоначальная_База.DataGridView21.Item(7, i).Value
                                row1(8) = Первоначальная_База.DataGridView21.Item(8, i).Value
                                row1(9) = Первоначальная_База.DataGridView21.Item(9, i).Value
                                row1(DISTANCE) = Первоначальная_База.DataGridView21.Item(DISTANCE, i).Value
                                row1(11) = Первоначальная_База.DataGridView21.Item(11, i).Value
                                row1(12) = Первоначальная_База.DataGridView21.Item(12, i).Value
                                row1(13) = Первоначальная_База.DataGridView21.Item(13, i).Value
                                row1(14) = Первоначальная_База.DataGridView21.Item(14, i).Value
                                row1(15) = Первоначальная_База.DataGridView21.Item(15, i).Value
                                row1(16) = Первоначальная_База.DataGridView21.Item(16, i).Value
                                row1(17) = Первоначальная_База.DataGridView21.Item(17, i).Value
                                row1(18) = Первоначальная_База.DataGridView21.Item(18, i).Value
                                row1(19) = Первоначальная_База.DataGridView21.Item(19, i).Value
                                row1(20) = Первоначальная_База.DataGridView21.Item(20, i).Value
                                ' Column 21 is taken from the import; an imported "1" keeps its
                                ' code and article (the first two parts) and ends in status "2".
                                row1(21) = Первоначальная_База.DataGridView21.Item(21, i).Value
                                ' The checks at the top of the row have already made the value
                                ' three-part, so on this branch an imported status 1 turns into 2.
                                If m_d(2) <> "2" Then
                                    ' Any failure is dropped, and column 21 keeps the imported
                                    ' value set just above.
                                    Try
                                        Dim m_f11 As Integer = 0
                                        If row1(21) IsNot DBNull.Value Then
                                            If row1(21) <> "" Then
                                                Dim m_d22() As String = row1(21).Split("^")
                                                m_f11 = 1
                                                ' A one-part value "x" becomes "x^^2".
                                                If m_d22.Length = 1 Then
                                                    row1(21) = m_d22(0) + "^" + "^2"
                                                End If
                                                ' A two- or three-part value keeps its first two
                                                ' parts, e.g. "a^b^1" becomes "a^b^2". Four or more
                                                ' parts leave the value as it is.
                                                If m_d22.Length = 2 Or m_d22.Length = 3 Then
                                                    row1(21) = m_d22(0) + "^" + m_d22(1) + "^2"
                                                End If
                                            End If
                                        End If
                                        If m_f11 = 0 Then
                                            ' With no value it is "^^2": two empty parts and
                                            ' status "2".
                                            row1(21) = "^^2"
                                        End If
                                    Catch ex As Exception
                                    End Try
                                Else
                                    ' An imported status 2 is kept as it is.
                                    row1(21) = Первоначальная_База.DataGridView21.Item(21, i).Value
                                End If
                                ' Columns 22 and 23 are copied, and 24-29 start empty, as on the
                                ' overwrite path.
                                row1(22) = Первоначальная_База.DataGridView21.Item(22, i).Value
                                row1(23) = Первоначальная_База.DataGridView21.Item(23, i).Value
                                row1(24) = ""
                                row1(25) = ""
                                row1(26) = ""
                                row1(27) = ""
                                row1(28) = ""
                                row1(29) = ""
                                ' Once added, the row shows in grid 2, so the next new id counts
                                ' from it. The Update that follows also writes earlier overwrites.
                                table.Rows.Add(row1)
                                Первоначальная_База.DataGridView2.DataSource = table
                                Первоначальная.daКаталог.Update(Первоначальная.dsКаталог.Tables(0))
                                ' Flags Каталог so the closing save writes any later changes.
                                m_fPR_4 = 1
                            End If
' Target of both skips above: the row is left untouched and the loop moves on to the next imported
' row.
m10:
                        End If
                    End If
                Next
            Catch ex As Exception
                ' Shows the error that ended this section. The imported rows after the failing one
                ' are not merged.
                MsgBox(ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
            End Try

            ' Стойка section. The status is in column 8, and the key is column 1 joined directly
            ' to column 11.
            Try
                For i As Integer = 0 To Первоначальная_База.DataGridView41.Rows.Count - 1
                    ToolStripProgressBar1.PerformStep() 'ProgressBar
                    ' A DBNull status skips the row.
                    If Первоначальная_База.DataGridView41.Item(8, i).Value IsNot DBNull.Value Then
                        ' Only status 1 or 2 is taken; any other value skips the row.
                        If Первоначальная_База.DataGridView41.Item(8, i).Value = "1" Or Первоначальная_База.DataGridView41.Item(8, i).Value = "2" Then
                            ' Marks a match, as m_f1 does in the other sections.
                            Dim f111 As Integer = 0
                            For so As Integer = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1
                                ' The current row's key, compared as a whole string with the
                                ' imported row's key joined the same way.
                                IMAPOS = Первоначальная_База.DataGridView4.Item(1, so).Value + Первоначальная_База.DataGridView4.Item(11, so).Value
                                If IMAPOS = Первоначальная_База.DataGridView41.Item(1, i).Value + Первоначальная_База.DataGridView41.Item(11, i).Value Then
                                    Первоначальная_База.DataGridView4.Item(1, so).Value = Первоначальная_База.DataGridView41.Item(1, i).Value
                                    Первоначальная_База.DataGridView4.Item(2, so).Value = Первоначальная_База.DataGridView41.Item(2, i).Value
                                    Первоначальная_База.DataGridView4.Item(3, so).Value = Первоначальная_База.DataGridView41.Item(3, i).Value
                                    Первоначальная_База.DataGridView4.Item(4, so).Value = Первоначальная_База.DataGridView41.Item(4, i).Value
                                    Первоначальная_База.DataGridView4.Item(5, so).Value = Первоначальная_База.DataGridView41.Item(5, i).Value
                                    Первоначальная_База.DataGridView4.Item(6, so).Value = Первоначальная_База.DataGridView41.Item(6, i).Value
                                    Первоначальная_База.DataGridView4.Item(7, so).Value = Первоначальная_База.DataGridView41.Item(7, i).Value
                                    ' An imported 2 becomes 1 on an existing row; an imported 1 is
                                    ' copied.
                                    If Первоначальная_База.DataGridView41.Item(8, i).Value <> "2" Then
                                        Первоначальная_База.DataGridView4.Item(8, so).Value = Первоначальная_База.DataGridView41.Item(8, i).Value
                                    Else
                                        Первоначальная_База.DataGridView4.Item(8, so).Value = "1"
                                    End If
                                    Первоначальная_База.DataGridView4.Item(9, so).Value = Первоначальная_База.DataGridView41.Item(9, i).Value
                                    Первоначальная_База.DataGridView4.Item(DISTANCE, so).Value = Первоначальная_База.DataGridView41.Item(DISTANCE, i).Value
                                    Первоначальная_База.DataGridView4.Item(11, so).Value = Первоначальная_База.DataGridView41.Item(11, i).Value
                                    Первоначальная_База.DataGridView4.Item(12, so).Value = Первоначальная_База.DataGridView41.Item(12, i).Value
                                    Первоначальная_База.DataGridView4.Item(13, so).Value = ""
                                    Первоначальная_База.DataGridView4.Item(14, so).Value = ""
                                    Первоначальная_База.DataGridView4.Item(15, so).Value = ""
                                    Первоначальная_База.DataGridView4.Item(16, so).Value = ""
                                    Первоначальная_База.DataGridView4.Item(17, so).Value = ""
                                    Первоначальная_База.DataGridView4.Item(18, so).Value = ""
                                    Первоначальная_База.DataGridView4.Item(19, so).Value = ""
                                    Первоначальная_База.DataGridView4.Item(20, so).Value = ""
                                    Первоначальная_База.DataGridView4.Item(21, so).Value = ""
                                    Первоначальная_База.DataGridView4.Item(22, so).Value = ""
                                    ' Marks the match so no row is appended.
                                    f111 = 1
                                    ' Flags Стойка for the closing save.
                                    m_fPR_5 = 1
                                    ' Only the first match is overwritten.
                                    Exit For
                                End If
                            Next
                            ' No match, so the row is appended to dsСтойка's table with status 2
                            ' and written at once.
                            If f111 = 0 Then
                                Dim table As DataTable = Первоначальная.dsСтойка.Tables(0)
                                Dim row1 As DataRow = table.NewRow
                                ' The new id is the last row's column 0 plus one. An empty grid 4
                                ' throws and ends this section.
                                row1(0) = Первоначальная_База.DataGridView4.Item(0, Первоначальная_База.DataGridView4.Rows.Count - 1).Value + 1
                                row1(1) = Первоначальная_База.DataGridView41.Item(1, i).Value
                                row1(2) = Первоначальная_База.DataGridView41.Item(2, i).Value
                                row1(3) = Первоначальная_База.DataGridView41.Item(3, i).Value
                                row1(4) = Первоначальная_База.DataGridView41.Item(4, i).Value
                                row1(5) = Первоначальная_База.DataGridView41.Item(5, i).Value
                                row1(6) = Первоначальная_База.DataGridView41.Item(6, i).Value
                                row1(7) = Первоначальная_База.DataGridView41.Item(7, i).Value
                                ' Every row that a merge adds to Стойка gets status 2.
                                row1(8) = "2"
                                row1(9) = Первоначальная_База.DataGridView41.Item(9, i).Value
                                row1(DISTANCE) = Первоначальная_База.DataGridView41.Item(DISTANCE, i).Value
                                row1(11) = Первоначальная_База.DataGridView41.Item(11, i).Value
                                row1(12) = Первоначальная_База.DataGridView41.Item(12, i).Value
                                ' Columns 13-22 start empty, as on the overwrite path.
                                row1(13) = ""
                                row1(14) = ""
                                row1(15) = ""
                                row1(16) = ""
                                row1(17) = ""
                                row1(18) = ""
                                row1(19) = ""
                                row1(20) = ""
                                row1(21) = ""
                                row1(22) = ""
                                ' Once added, the row shows in grid 4, so the next new id counts
                                ' from it. The Update that follows also writes earlier overwrites.
                                table.Rows.Add(row1)
                                Первоначальная_База.DataGridView4.DataSource = table
                                Первоначальная.daСтойка.Update(Первоначальная.dsСтойка.Tables(0))
                                ' Flags Стойка so the closing save writes any later changes.
                                m_fPR_5 = 1
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
                ' Shows the error that ended this section. The imported rows after the failing one
                ' are not merged.
                MsgBox(ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
            End Try

            ' The overwrites inside the loops are not followed by an Update. These calls, made
            ' only for flagged tables, are what save them. A value set in a grid's current row stays
            ' a pending edit, which Update skips, until the edit is ended.
            For Each grid As DataGridView In {Первоначальная_База.DataGridView1, Первоначальная_База.DataGridView2, Первоначальная_База.DataGridView3, Первоначальная_База.DataGridView4, Первоначальная_База.DataGridView5}
                Первоначальная_База.BindingContext(grid.DataSource).EndCurrentEdit()
            Next
            ' Проект is written only if a project was overwritten or added.
            If m_fPR_1 = 1 Then
                Первоначальная.daПроект.Update(Первоначальная.dsПроект.Tables(0))
            End If
            ' Провод is written if the wire pass merged a wire or the Проект pass changed a wire's
            ' flags.
            If m_fPR_2 = 1 Then
                Первоначальная.daПровод.Update(Первоначальная.dsПровод.Tables(0))
            End If
            ' Опора is written only if one of its rows was overwritten or added.
            If m_fPR_3 = 1 Then
                Первоначальная.daОпора.Update(Первоначальная.dsОпора.Tables(0))
            End If
            ' Каталог is written only if one of its rows was overwritten or added.
            If m_fPR_4 = 1 Then
                Первоначальная.daКаталог.Update(Первоначальная.dsКаталог.Tables(0))
            End If
            ' Стойка is written only if one of its rows was overwritten or added.
            If m_fPR_5 = 1 Then
                Первоначальная.daСтойка.Update(Первоначальная.dsСтойка.Tables(0))
            End If

            ' No flag is set when no imported row passed its status check, e.g. when grids 11-51
            ' are empty or hold only other statuses, and also when each section failed before
            ' merging anything.
            If m_fPR_1 = 0 And m_fPR_2 = 0 And m_fPR_3 = 0 And m_fPR_4 = 0 And m_fPR_5 = 0 Then
                ' IAZIK picks the language: 0 shows the Russian text, 1 the English one, and any
                ' other value shows no message.
                If IAZIK = 0 Then
                    MsgBox("Изменений в базе не было!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                End If
                ' English text of the same message.
                If IAZIK = 1 Then
                    MsgBox("There were no changes in the database!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Message")
                End If
            Else
                ' At least one table was merged. The same message shows even if a section ended
                ' with an error, because that error was already shown and passed over.
                If IAZIK = 0 Then
                    MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                End If
                ' English text of the same message.
                If IAZIK = 1 Then
                    MsgBox("Command completed successfully!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Message")
                End If
            End If

        Catch ex As Exception
            ' Catches what the sections do not, mainly failures in EndCurrentEdit and in the
            ' closing Update calls. No success message is shown after such a failure.
            MsgBox(ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
        End Try

    End Sub

End Class
