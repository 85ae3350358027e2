' Builds a specification in DataGridView13 from the calculation grids when ToolStripButton38 is
' clicked. Section 1 lists cables: selected DataGridView101 rows are looked up in
' Первоначальная_База.DataGridView5 and summed by name, with the reserve from TextBox19 applied.
' Selected DataGridView100 rows are then grouped four ways into the string tables m1, m333, m2 and
' m22. Each group gets a bold header row, item tables filled through catalog lookups and
' Zapolnenie, and a VIVOD call that receives the section number in row. Last, trailing zeros are
' trimmed and the toolbar is shown again, while empty Catch blocks let each stage fail without
' stopping the later ones.
Imports System.Data.OleDb 'Подключаем namespаce для работы с базой данных
Imports Newtonsoft.Json
Imports System.Data.SqlServerCe

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs its stages in a fixed order: checks and confirmation, clearing the grid, the cable
    ''' section, grouping of DataGridView100, four output passes over the groups, zero trimming,
    ''' then restoring the toolbar. The output passes rely on row having been raised to 2 by the
    ''' cable section. They also rely on DataGridView13 being cleared first, since the cable merge
    ''' scans every row already in the grid.
    ''' </summary>
    Private Sub ToolStripButton38_Click(sender As Object, e As EventArgs) Handles ToolStripButton38.Click
        ' Section number used in the item codes. It is 1 while cables are written, so codes read
        ' "1.1", "1.2" and so on, and it is 2 for every VIVOD call below.
        Dim row As Integer = 1

        ' An empty DataGridView100 means there is nothing to group, so the method stops before
        ' touching DataGridView13 and the previous specification stays on screen.
        If DataGridView100.RowCount = 0 Then
            MsgBox("Выполни расчет!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End If
        ' The cable quantities use the reserve percentage in TextBox19, so it has to be numeric.
        If Not IsNumeric(TextBox19.Text) Then
            MsgBox("Укажи процент запаса!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End If

        Dim text1 As String
        Dim title1 As String
        text1 = "Вы уверены, что хотите СФОРМИРОВАТЬ спецификацию?" ' Задаем текст сообщения.
        Dim style1 As MsgBoxStyle = MsgBoxStyle.YesNoCancel 'Задаем кнопки (Да,Нет и Отмена).
        title1 = "Сообщение" ' Задаем заголовок.
        Dim response1 As MsgBoxResult
        ' Only a Yes answer goes on; No, Cancel or closing the box returns before anything has
        ' changed.
        response1 = MsgBox(text1, style1 + MsgBoxStyle.Question + TopMostMsg, title1)
        If response1 = vbNo Or response1 = vbCancel Or response1 = vbAbort Or response1 = vbIgnore Then
            Exit Sub
        End If

        ' The grid and the export buttons are hidden after the checks and the prompt, so leaving
        ' there keeps the previous list. Buttons 74 and 75 are not shown again by this method.
        ToolStripButton75.Visible = False
        Try
            ' Clearing first matters because the cable merge compares against column 2 of every
            ' existing row, so old rows would absorb new quantities. Any exception while hiding
            ' controls is swallowed and the build continues.
            DataGridView13.Rows.Clear()
            DataGridView130.Visible = False
            DataGridView13.Visible = False
            ToolStripButton26.Visible = False
            ToolStripSeparator12.Visible = False
            ToolStripButton20.Visible = False
            ToolStripSeparator9.Visible = False
            ToolStripButton19.Visible = False
            ToolStripSeparator8.Visible = False
            ToolStripButton18.Visible = False
            ToolStripSeparator27.Visible = False
            ToolStripButton45.Visible = False
            ToolStripButton74.Visible = False


        Catch ex As Exception

        End Try
        ' Column 13 is hidden on every run, whatever its state was before.
        DataGridView13.Columns(13).Visible = False
        'ПИШЕМ РАЗДЕЛЫ
        Try
            ' c numbers the cable lines within section 1. Catalog and non-catalog cables share it,
            ' so both kinds run in one sequence in the order they are first met.
            Dim c As Integer = 1

            Try
                ' Row 0 becomes the section header. Its column 2 stays empty, so the merge loop
                ' below always has at least one row to scan and reaches its last index when no
                ' cable line matches.
                DataGridView13.Rows.Add()
                DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = "1"
                DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = "Кабельно-проводниковая продукция"
                DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Yellow
                DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter


                ' Header rows set columns 8 and 11 to DBNull.Value; cable rows set only column 11
                ' this way.
                DataGridView13.Item(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
            Catch ex As Exception

            End Try

            ' Each DataGridView101 row is one cable run. Column 1 holds the name, column 2 the
            ' length, and column 4 the value matched against catalog column 7. The same name may
            ' appear on several rows and ends up as one line.
            For i6 As Integer = 0 To DataGridView101.Rows.Count - 1
                ' Rows whose column 1 cell is painted yellow are skipped, as are rows whose column
                ' 0 value is not True. The same rule selects the rows of DataGridView100 further
                ' down.
                If DataGridView101.Item(1, i6).Style.BackColor <> Color.Yellow And DataGridView101.Item(0, i6).Value = True Then

                    ' An exception anywhere in the search for one cable, such as ToString on a
                    ' Nothing catalog value, ends that cable only and may leave a half-filled
                    ' line. The loop then moves on to the next DataGridView101 row.
                    Try


                        ' When the catalog grid has no rows, this loop body never runs and no line
                        ' is written for the cable. Otherwise the last index is where the
                        ' not-found branch fires.
                        For i As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1


                            ' A cable matches when catalog columns 1 and 2, joined by a space,
                            ' equal column 1 of DataGridView101 and catalog column 7 equals column
                            ' 4. The first catalog match ends the search. A Nothing cell in those
                            ' catalog columns reads as an empty string.
                            If Convert.ToString(Первоначальная_База.DataGridView5.Item(1, i).Value) + " " + Convert.ToString(Первоначальная_База.DataGridView5.Item(2, i).Value) = DataGridView101.Item(1, i6).Value And Convert.ToString(Первоначальная_База.DataGridView5.Item(7, i).Value) = DataGridView101.Item(4, i6).Value Then
                                ' Scans the lines already written. VB evaluates the For bound
                                ' once, so the row added on the last index does not extend the
                                ' scan, and exactly one new line is created.
                                For j As Integer = 0 To DataGridView13.Rows.Count - 1
                                    ' Merging is by column 2, the cable name alone. A later
                                    ' DataGridView101 row with the same name but a different
                                    ' column 4 value adds its length to the first line and keeps
                                    ' that line's catalog data.
                                    If DataGridView13.Item(2, j).Value = DataGridView101.Item(1, i6).Value Then
                                        Try
                                            ' The quantity is the length multiplied by the reserve
                                            ' percentage in TextBox19 and rounded to whole metres.
                                            ' For example, 250 m at 4 % gives 260, and adding 100
                                            ' m more gives 260 + 104 = 364.
                                            DataGridView13.Item(5, j).Value = Format(CDbl(DataGridView13.Item(5, j).Value) + CDbl(DataGridView101.Item(2, i6).Value) * (1 + TextBox19.Text / 100), "0")

                                        Catch ex As Exception

                                        End Try

                                        ' Stops at the first line with this name, so the length is
                                        ' added once only.
                                        Exit For
                                    ElseIf j = DataGridView13.Rows.Count - 1 Then
                                        ' Reached only when no existing line matched. The item
                                        ' code joins section and counter, so row 1 and c 3 give
                                        ' "1.3".
                                        DataGridView13.Rows.Add()
                                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(row) + "." + CStr(c)

                                        ' Catalog data for the new line: column 1 comes from
                                        ' catalog column 5, column 3 from catalog column 7, and
                                        ' column 7 from catalog column 16. A Nothing in any of
                                        ' these throws in ToString, which ends this cable with the
                                        ' line partly filled.
                                        DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = Первоначальная_База.DataGridView5.Item(5, i).Value.ToString

                                        DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = DataGridView101.Item(1, i6).Value

                                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = Первоначальная_База.DataGridView5.Item(7, i).Value.ToString


                                        ' Cable quantities are always in metres ("м"), while the
                                        ' group header rows further down use "шт.".
                                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = "м"
                                        Try
                                            ' The same reserve formula is used.
                                            DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = Format(CDbl(DataGridView101.Item(2, i6).Value) * (1 + TextBox19.Text / 100), "0")

                                        Catch ex As Exception

                                        End Try


                                        Try
                                            ' Catalog column 4 is divided by 1000 and shown with
                                            ' three decimals, so 1250 becomes "1.250", later
                                            ' trimmed to "1.25". The text is converted to Double
                                            ' implicitly, and a non-numeric value leaves column 6
                                            ' empty.
                                            DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = Format(Первоначальная_База.DataGridView5.Item(4, i).Value.ToString / 1000, "0.000")

                                        Catch ex As Exception

                                        End Try
                                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = Первоначальная_База.DataGridView5.Item(16, i).Value.ToString


                                        DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                        ' The counter moves only when a line is added, not when
                                        ' lengths are merged, so the codes stay consecutive.
                                        c = c + 1
                                    End If
                                Next


                                ' The first matching catalog row wins; later catalog rows with the
                                ' same name and type are never read.
                                Exit For
                            ElseIf i = Первоначальная_База.DataGridView5.Rows.Count - 1 Then
                                ' A cable not in the catalog gets the same merging by name.
                                Dim j As Integer = 0
                                ' Finds the first line whose column 2 equals the cable name, or
                                ' stops at Rows.Count when there is none. A found line takes the
                                ' extra length through the reserve formula and ends the catalog
                                ' loop.
                                Do While j < DataGridView13.Rows.Count AndAlso DataGridView13.Item(2, j).Value <> DataGridView101.Item(1, i6).Value
                                    j += 1
                                Loop
                                If j < DataGridView13.Rows.Count Then
                                    Try
                                        DataGridView13.Item(5, j).Value = Format(CDbl(DataGridView13.Item(5, j).Value) + CDbl(DataGridView101.Item(2, i6).Value) * (1 + TextBox19.Text / 100), "0")
                                    Catch ex As Exception

                                    End Try
                                    Exit For
                                End If
                                ' A non-catalog line gets only code, name, unit and quantity;
                                ' columns 1, 3, 6 and 7 stay empty.
                                DataGridView13.Rows.Add()
                                DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(row) + "." + CStr(c)

                                DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = DataGridView101.Item(1, i6).Value


                                DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = "м"
                                Try
                                    DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = Format(CDbl(DataGridView101.Item(2, i6).Value) * (1 + TextBox19.Text / 100), "0")

                                Catch ex As Exception

                                End Try


                                DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                c = c + 1
                            End If
                        Next

                    Catch ex As Exception

                    End Try
                End If
            Next

            ' Cables are done, so section 2 starts for every later VIVOD call. An exception
            ' escaping the inner blocks, for example from the row test in the outer loop, would
            ' skip this and leave row at 1.
            row = row + 1
        Catch ex As Exception

        End Try
        'ПИШЕМ ПРОВОДА
        Try
            ' Writes "1" into column 8 of every selected, non-yellow DataGridView100 row before
            ' grouping. The grouping below reads columns 2, 4, 5, 6 and 7 and the Tag of column 7.
            For i9 As Integer = 0 To DataGridView100.Rows.Count - 1
                If DataGridView100.Item(1, i9).Style.BackColor <> Color.Yellow And DataGridView100.Item(0, i9).Value = True Then
                    DataGridView100.Item(8, i9).Value = "1"


                End If
            Next

        Catch ex As Exception

        End Try
        ' There are four grouping tables: m1 from columns 6 and 4, m333 from column 5, m2 from the
        ' entries of column 7, and m22 from the entries in the Tag of column 7. Each row holds the
        ' key (0), the composition (1), the group size as text (2) and the comma-joined column 2
        ' values (3). i1, i333, i2 and i222 count the rows in use. Index 1000 is the last usable
        ' row, and a 1002nd group throws, which ends grouping.
        Dim m1(1000, 3) As String
        Dim i1 As Integer = 0

        Dim m333(1000, 3) As String
        Dim i333 As Integer = 0

        Dim m2(1000, 3) As String
        Dim i2 As Integer = 0

        Dim m22(1000, 3) As String
        Dim i222 As Integer = 0


        ' One Try covers the whole grouping pass, so a malformed value in any row stops grouping
        ' at that row. The groups collected so far are still written out below.
        Try
            For i7 As Integer = 0 To DataGridView100.Rows.Count - 1
                If DataGridView100.Item(1, i7).Style.BackColor <> Color.Yellow And DataGridView100.Item(0, i7).Value = True Then


                    ' Rows with equal column 6 and column 4 form one group. For example, three
                    ' such rows with column 2 values 3, 5 and 8 give count "3" and list "3,5,8",
                    ' shown later as "(№3,5,8)".
                    If DataGridView100.Item(4, i7).Value <> "" And DataGridView100.Item(4, i7).Value <> "0" Then
                        Dim nal As Integer = 0

                        ' Linear search over the groups collected so far. nal records whether one
                        ' matched, so a new group is added only when none did.
                        For i11 As Integer = 0 To i1 - 1
                            If DataGridView100.Item(6, i7).Value = m1(i11, 0) And DataGridView100.Item(4, i7).Value = m1(i11, 1) Then
                                m1(i11, 2) = CStr(CInt(m1(i11, 2)) + 1)
                                m1(i11, 3) = CStr(m1(i11, 3) + "," + DataGridView100.Item(2, i7).Value)
                                nal = 1
                                Exit For
                            End If
                        Next

                        If nal = 0 Then
                            m1(i1, 0) = DataGridView100.Item(6, i7).Value
                            m1(i1, 1) = DataGridView100.Item(4, i7).Value
                            m1(i1, 2) = "1"
                            m1(i1, 3) = DataGridView100.Item(2, i7).Value
                            i1 = i1 + 1

                        End If
                    End If


                    If DataGridView100.Item(5, i7).Value <> "" And DataGridView100.Item(5, i7).Value <> "0" Then

                        Dim nal333 As Integer = 0
                        ' Column 5 must hold at least one "*". Its key is the text before the
                        ' first "*" and its composition is the text after the third. For example,
                        ' "3ф*a*b*c*d" gives key "3ф" and composition "c*d". With no "*" at all,
                        ' Substring gets length -1 and throws, which ends grouping.
                        Dim dostav21 As String = DataGridView100.Item(5, i7).Value.ToString.Substring(0, DataGridView100.Item(5, i7).Value.ToString.IndexOf("*"))
                        Dim dostav22 As String = DataGridView100.Item(5, i7).Value.ToString.Remove(0, DataGridView100.Item(5, i7).Value.ToString.IndexOf("*") + 1)
                        ' When fewer than three "*" exist, IndexOf returns -1 and Remove(0, 0)
                        ' leaves the text unchanged, so "3ф*a*b" keeps just "b".
                        dostav22 = dostav22.ToString.Remove(0, dostav22.ToString.IndexOf("*") + 1)
                        dostav22 = dostav22.ToString.Remove(0, dostav22.ToString.IndexOf("*") + 1)

                        For i11 As Integer = 0 To i333 - 1
                            ' Groups match on both key and composition, so the same key with a
                            ' different composition starts a new group.
                            If dostav22 = m333(i11, 1) And m333(i11, 0) = dostav21 Then
                                m333(i11, 2) = CStr(CInt(m333(i11, 2)) + 1)
                                m333(i11, 3) = CStr(m333(i11, 3) + "," + DataGridView100.Item(2, i7).Value)
                                nal333 = 1
                                Exit For
                            End If
                        Next

                        If nal333 = 0 Then
                            m333(i333, 0) = dostav21
                            m333(i333, 1) = dostav22
                            m333(i333, 2) = "1"
                            m333(i333, 3) = DataGridView100.Item(2, i7).Value
                            i333 = i333 + 1

                        End If

                    End If


                    If DataGridView100.Item(7, i7).Value <> "" And DataGridView100.Item(7, i7).Value <> "0" Then

                        ' Column 7 may list several entries separated by "^", and each entry is
                        ' grouped on its own. One DataGridView100 row can therefore join several
                        ' m2 groups, and its column 2 value appears in each list.
                        Dim n7 As String() = DataGridView100.Item(7, i7).Value.ToString.Split("^")
                        For i112 As Integer = 0 To n7.Length - 1
                            Dim nal2 As Integer = 0
                            ' The key is the text before the first ";", and the composition is the
                            ' text after the first "*", cut at the first "#". For example,
                            ' "A;x*P*2#z" gives key "A" and composition "P*2". An entry without
                            ' ";" throws; one without "*" keeps the whole entry as its
                            ' composition.
                            Dim dostav21 As String = n7(i112).Substring(0, n7(i112).ToString.IndexOf(";"))
                            Dim dostav22 As String = n7(i112).ToString.Remove(0, n7(i112).ToString.IndexOf("*") + 1)

                            If dostav22.Contains("#") Then

                                Dim n123 As String() = dostav22.Split("#")

                                dostav22 = n123(0)
                            End If


                            For i11 As Integer = 0 To i2 - 1
                                If dostav22 = m2(i11, 1) And m2(i11, 0) = dostav21 Then
                                    m2(i11, 2) = CStr(CInt(m2(i11, 2)) + 1)
                                    m2(i11, 3) = CStr(m2(i11, 3) + "," + DataGridView100.Item(2, i7).Value)
                                    nal2 = 1
                                    Exit For
                                End If
                            Next

                            If nal2 = 0 Then
                                m2(i2, 0) = dostav21
                                m2(i2, 1) = dostav22
                                m2(i2, 2) = "1"
                                m2(i2, 3) = DataGridView100.Item(2, i7).Value
                                i2 = i2 + 1

                            End If
                        Next

                    End If

                    If DataGridView100.Item(7, i7).Tag <> "" And DataGridView100.Item(7, i7).Tag <> "0" Then

                        Dim n7 As String() = DataGridView100.Item(7, i7).Tag.ToString.Split("^")
                        For i112 As Integer = 0 To n7.Length - 1
                            Dim nal2 As Integer = 0
                            Dim dostav21 As String
                            Dim dostav22 As String
                            ' Entries without "*" are ignored here. The key is "Дополнительная
                            ' линия - " followed by the text before the first "*", and the
                            ' composition is everything after it; unlike column 7 values, no "#"
                            ' trimming is done.
                            If n7(i112).Contains("*") Then

                                dostav21 = "Дополнительная линия - " + n7(i112).Substring(0, n7(i112).ToString.IndexOf("*"))

                                dostav22 = n7(i112).ToString.Remove(0, n7(i112).ToString.IndexOf("*") + 1)

                                For i11 As Integer = 0 To i222 - 1
                                    If dostav22 = m22(i11, 1) And m22(i11, 0) = dostav21 Then
                                        m22(i11, 2) = CStr(CInt(m22(i11, 2)) + 1)
                                        m22(i11, 3) = CStr(m22(i11, 3) + "," + DataGridView100.Item(2, i7).Value)
                                        nal2 = 1
                                        Exit For
                                    End If
                                Next

                                If nal2 = 0 Then
                                    m22(i222, 0) = dostav21
                                    m22(i222, 1) = dostav22
                                    m22(i222, 2) = "1"
                                    m22(i222, 3) = DataGridView100.Item(2, i7).Value
                                    i222 = i222 + 1

                                End If
                            End If

                        Next

                    End If
                End If


            Next

        Catch ex As Exception

        End Try

        Try
            ' One output block per m1 group, written in the order the groups were first met.
            For i1c As Integer = 0 To i1 - 1


                ' The ten item tables and massivarm are declared inside the loop, so each group
                ' starts empty and amounts never carry over between groups. They go to Zapolnenie
                ' and VIVOD with their counters in one fixed order: 11, 22, 33, 55, 66, 77, 88,
                ' 44, 99, 100. Any new call must keep that order. massivarm and iarm are passed to
                ' Zapolnenie only.
                Dim massiv11(1000, 9) As Object
                Dim i11 As Integer = 0
                Dim massiv22(1000, 9) As String
                Dim i22 As Integer = 0
                Dim massiv33(1000, 9) As String
                Dim i33 As Integer = 0
                Dim massiv44(1000, 9) As String
                Dim i44 As Integer = 0
                Dim massiv55(1000, 9) As String
                Dim i55 As Integer = 0
                Dim massiv66(1000, 9) As String
                Dim i66 As Integer = 0
                Dim massiv77(1000, 9) As String
                Dim i77 As Integer = 0
                Dim massiv88(1000, 9) As String
                Dim i88 As Integer = 0
                Dim massiv99(1000, 9) As String
                Dim i99 As Integer = 0
                Dim massiv100(1000, 9) As String
                Dim i100 As Integer = 0
                Dim massivarm(2000, 13) As String
                Dim iarm As Integer = 0
                'Для провода считаем длину
                Try
                    ' The composition is a "*"-separated list of name, quantity and a third field
                    ' this method never reads. Replacing the first "*" with a space joins the
                    ' first two parts into the lookup key for DataGridView4. For example,
                    ' "P*Q*2*M*4*z" becomes "P Q*2*M*4*z", which splits into "P Q", "2", "M", "4"
                    ' and "z".
                    Dim str1 As String = m1(i1c, 1)
                    str1 = str1.Substring(0, str1.IndexOf("*")) + " " + str1.Substring(str1.IndexOf("*") + 1, str1.Length - str1.IndexOf("*") - 1)
                    Dim n2 As String() = str1.Split("*")
                    ' CInt rounds n2.Length / 3 to the nearest whole number, so the five parts
                    ' above give 2 passes, reading (n2(0), n2(1)) and (n2(3), n2(4)). Only the
                    ' first two parts of each triple are read, so a short last triple still works,
                    ' and a single part gives 0 passes.
                    For i3 As Integer = 0 To CInt(n2.Length / 3) - 1
                        ' The first pair is resolved here against the catalog; every later pair
                        ' goes to Zapolnenie.
                        If i3 = 0 Then
                            Try


                                For i7 As Integer = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1
                                    ' Matches catalog column 1, a space and column 11 against the
                                    ' joined key. Catalog column 10 chooses the table: massiv11,
                                    ' massiv44, massiv33 or massiv66 for the four category names
                                    ' tested below, and any other category adds nothing. The
                                    ' search ends on the first matching catalog row.
                                    If Первоначальная_База.DataGridView4.Item(1, i7).Value + " " + Первоначальная_База.DataGridView4.Item(11, i7).Value = n2(i3 * 3) Then

                                        If Первоначальная_База.DataGridView4.Item(10, i7).Value = "Железобетонные элементы" Then

                                            ' Each table row holds catalog column 2, column 1 and
                                            ' column 11, then the unit "шт.", the quantity, the
                                            ' weight and catalog column 12. The first entry is
                                            ' added directly because the merge loop below needs at
                                            ' least one row to reach its last index.
                                            If i11 = 0 Then
                                                massiv11(i11, 0) = Первоначальная_База.DataGridView4.Item(2, i7).Value
                                                massiv11(i11, 1) = Первоначальная_База.DataGridView4.Item(1, i7).Value
                                                massiv11(i11, 2) = Первоначальная_База.DataGridView4.Item(11, i7).Value
                                                massiv11(i11, 3) = "шт."
                                                massiv11(i11, 4) = n2(i3 * 3 + 1)
                                                ' An empty or unset weight is stored as "0", as for
                                                ' the other categories.
                                                If Первоначальная_База.DataGridView4.Item(5, i7).Value = "" Or Первоначальная_База.DataGridView4.Item(5, i7).Value = Nothing Then
                                                    massiv11(i11, 5) = "0"
                                                Else
                                                    ' The weight is catalog column 5 multiplied by 1000
                                                    ' with three decimals, so 0.25 gives "250.000".
                                                    massiv11(i11, 5) = Format(CDbl(Первоначальная_База.DataGridView4.Item(5, i7).Value) * 1000, "0.000")
                                                End If
                                                massiv11(i11, 6) = Первоначальная_База.DataGridView4.Item(12, i7).Value


                                                i11 = i11 + 1

                                            Else
                                                ' Merges by catalog column 1 only. An equal name
                                                ' adds the quantities as Doubles, so "2" and "3"
                                                ' give "5". Otherwise a new entry is appended at the
                                                ' last index; i11 grows, but the For bound was fixed
                                                ' on entry, so the loop ends there.
                                                For i334 As Integer = 0 To i11 - 1
                                                    If massiv11(i334, 1) = Первоначальная_База.DataGridView4.Item(1, i7).Value Then

                                                        massiv11(i334, 4) = CStr(CDbl(massiv11(i334, 4)) + CDbl(n2(i3 * 3 + 1)))

                                                        Exit For
                                                    ElseIf i334 = i11 - 1 Then


                                                        massiv11(i11, 0) = Первоначальная_База.DataGridView4.Item(2, i7).Value
                                                        massiv11(i11, 1) = Первоначальная_База.DataGridView4.Item(1, i7).Value
                                                        massiv11(i11, 2) = Первоначальная_База.DataGridView4.Item(11, i7).Value
                                                        massiv11(i11, 3) = "шт."
                                                        massiv11(i11, 4) = n2(i3 * 3 + 1)
                                                        If Первоначальная_База.DataGridView4.Item(5, i7).Value = "" Or Первоначальная_База.DataGridView4.Item(5, i7).Value = Nothing Then
                                                            massiv11(i11, 5) = "0"
                                                        Else
                                                            massiv11(i11, 5) = Format(CDbl(Первоначальная_База.DataGridView4.Item(5, i7).Value) * 1000, "0.000")
                                                        End If
                                                        massiv11(i11, 6) = Первоначальная_База.DataGridView4.Item(12, i7).Value


                                                        i11 = i11 + 1
                                                    End If
                                                Next
                                            End If

                                        End If

                                        ' The same add-or-merge steps fill massiv44 for this
                                        ' category, and the two blocks below do the same for
                                        ' massiv33 and massiv66.
                                        If Первоначальная_База.DataGridView4.Item(10, i7).Value = "Деревянные изделия" Then

                                            If i44 = 0 Then
                                                massiv44(i44, 0) = Первоначальная_База.DataGridView4.Item(2, i7).Value
                                                massiv44(i44, 1) = Первоначальная_База.DataGridView4.Item(1, i7).Value
                                                massiv44(i44, 2) = Первоначальная_База.DataGridView4.Item(11, i7).Value
                                                massiv44(i44, 3) = "шт."
                                                massiv44(i44, 4) = n2(i3 * 3 + 1)
                                                If Первоначальная_База.DataGridView4.Item(5, i7).Value = "" Or Первоначальная_База.DataGridView4.Item(5, i7).Value = Nothing Then
                                                    massiv44(i44, 5) = "0"

                                                Else
                                                    massiv44(i44, 5) = Format(CDbl(Первоначальная_База.DataGridView4.Item(5, i7).Value) * 1000, "0.000")

                                                End If

                                                massiv44(i44, 6) = Первоначальная_База.DataGridView4.Item(12, i7).Value


                                                i44 = i44 + 1

                                            Else

                                                For i334 As Integer = 0 To i44 - 1
                                                    If massiv44(i334, 1) = Первоначальная_База.DataGridView4.Item(1, i7).Value Then

                                                        massiv44(i334, 4) = CStr(CDbl(massiv44(i334, 4)) + CDbl(n2(i3 * 3 + 1)))


                                                        Exit For
                                                    ElseIf i334 = i44 - 1 Then


                                                        massiv44(i44, 0) = Первоначальная_База.DataGridView4.Item(2, i7).Value
                                                        massiv44(i44, 1) = Первоначальная_База.DataGridView4.Item(1, i7).Value
                                                        massiv44(i44, 2) = Первоначальная_База.DataGridView4.Item(11, i7).Value
                                                        massiv44(i44, 3) = "шт."
                                                        massiv44(i44, 4) = n2(i3 * 3 + 1)
                                                        If Первоначальная_База.DataGridView4.Item(5, i7).Value = "" Or Первоначальная_База.DataGridView4.Item(5, i7).Value = Nothing Then
                                                            massiv44(i44, 5) = "0"

                                                        Else
                                                            massiv44(i44, 5) = Format(CDbl(Первоначальная_База.DataGridView4.Item(5, i7).Value) * 1000, "0.000")

                                                        End If

                                                        massiv44(i44, 6) = Первоначальная_База.DataGridView4.Item(12, i7).Value
                                                        i44 = i44 + 1
                                                    End If
                                                Next
                                            End If

                                        End If
                                        If Первоначальная_База.DataGridView4.Item(10, i7).Value = "Металлические конструкции" Then

                                            If i33 = 0 Then
                                                massiv33(i33, 0) = Первоначальная_База.DataGridView4.Item(2, i7).Value
                                                massiv33(i33, 1) = Первоначальная_База.DataGridView4.Item(1, i7).Value
                                                massiv33(i33, 2) = Первоначальная_База.DataGridView4.Item(11, i7).Value
                                                massiv33(i33, 3) = "шт."
                                                massiv33(i33, 4) = n2(i3 * 3 + 1)

                                                If Первоначальная_База.DataGridView4.Item(5, i7).Value = "" Or Первоначальная_База.DataGridView4.Item(5, i7).Value = Nothing Then
                                                    massiv33(i33, 5) = "0"

                                                Else
                                                    massiv33(i33, 5) = Format(CDbl(Первоначальная_База.DataGridView4.Item(5, i7).Value) * 1000, "0.000")

                                                End If

                                                massiv33(i33, 6) = Первоначальная_База.DataGridView4.Item(12, i7).Value


                                                i33 = i33 + 1

                                            Else
                                                For i334 As Integer = 0 To i33 - 1
                                                    If massiv33(i334, 1) = Первоначальная_База.DataGridView4.Item(1, i7).Value Then

                                                        massiv33(i334, 4) = CStr(CDbl(massiv33(i334, 4)) + CDbl(n2(i3 * 3 + 1)))
                                                        Exit For
                                                    ElseIf i334 = i33 - 1 Then


                                                        massiv33(i33, 0) = Первоначальная_База.DataGridView4.Item(2, i7).Value
                                                        massiv33(i33, 1) = Первоначальная_База.DataGridView4.Item(1, i7).Value
                                                        massiv33(i33, 2) = Первоначальная_База.DataGridView4.Item(11, i7).Value
                                                        massiv33(i33, 3) = "шт."
                                                        massiv33(i33, 4) = n2(i3 * 3 + 1)

                                                        If Первоначальная_База.DataGridView4.Item(5, i7).Value = "" Or Первоначальная_База.DataGridView4.Item(5, i7).Value = Nothing Then
                                                            massiv33(i33, 5) = "0"

                                                        Else
                                                            massiv33(i33, 5) = Format(CDbl(Первоначальная_База.DataGridView4.Item(5, i7).Value) * 1000, "0.000")

                                                        End If

                                                        massiv33(i33, 6) = Первоначальная_База.DataGridView4.Item(12, i7).Value


                                                        i33 = i33 + 1
                                                    End If
                                                Next
                                            End If

                                        End If


                                        If Первоначальная_База.DataGridView4.Item(10, i7).Value = "Материалы" Then

                                            If i66 = 0 Then
                                                massiv66(i66, 0) = Первоначальная_База.DataGridView4.Item(2, i7).Value
                                                massiv66(i66, 1) = Первоначальная_База.DataGridView4.Item(1, i7).Value
                                                massiv66(i66, 2) = Первоначальная_База.DataGridView4.Item(11, i7).Value
                                                massiv66(i66, 3) = "шт."
                                                massiv66(i66, 4) = n2(i3 * 3 + 1)

                                                If Первоначальная_База.DataGridView4.Item(5, i7).Value = "" Or Первоначальная_База.DataGridView4.Item(5, i7).Value = Nothing Then
                                                    massiv66(i66, 5) = "0"

                                                Else
                                                    massiv66(i66, 5) = Format(CDbl(Первоначальная_База.DataGridView4.Item(5, i7).Value) * 1000, "0.000")

                                                End If
                                                massiv66(i66, 6) = Первоначальная_База.DataGridView4.Item(12, i7).Value

                                                i66 = i66 + 1

                                            Else
                                                For i334 As Integer = 0 To i66 - 1
                                                    If massiv66(i334, 1) = Первоначальная_База.DataGridView4.Item(1, i7).Value Then

                                                        massiv66(i334, 4) = CStr(CDbl(massiv66(i334, 4)) + CDbl(n2(i3 * 3 + 1)))
                                                        Exit For
                                                    ElseIf i334 = i66 - 1 Then


                                                        massiv66(i66, 0) = Первоначальная_База.DataGridView4.Item(2, i7).Value
                                                        massiv66(i66, 1) = Первоначальная_База.DataGridView4.Item(1, i7).Value
                                                        massiv66(i66, 2) = Первоначальная_База.DataGridView4.Item(11, i7).Value
                                                        massiv66(i66, 3) = "шт."
                                                        massiv66(i66, 4) = n2(i3 * 3 + 1)
                                                        If Первоначальная_База.DataGridView4.Item(5, i7).Value = "" Or Первоначальная_База.DataGridView4.Item(5, i7).Value = Nothing Then
                                                            massiv66(i66, 5) = "0"

                                                        Else
                                                            massiv66(i66, 5) = Format(CDbl(Первоначальная_База.DataGridView4.Item(5, i7).Value) * 1000, "0.000")

                                                        End If
                                                        massiv66(i66, 6) = Первоначальная_База.DataGridView4.Item(12, i7).Value

                                                        i66 = i66 + 1
                                                    End If
                                                Next
                                            End If
                                            ' A "Материалы" match ends the catalog loop here; for
                                            ' every other category the Exit For just below does
                                            ' the same.
                                            Exit For
                                        End If

                                        Exit For

                                    End If

                                Next

                            Catch ex As Exception

                            End Try

                        Else
                            ' Later pairs are passed on only when their quantity text is not
                            ' exactly "0", whereas the first pair above is used whatever its
                            ' quantity.
                            Dim temp1, temp2 As String
                            temp1 = n2(i3 * 3 + 0)
                            temp2 = n2(i3 * 3 + 1)


                            If temp2 <> "0" Then


                                Zapolnenie(temp1, temp2, massiv11, i11, massiv22, i22, massiv33, i33, massiv55, i55, massiv66, i66, massiv77, i77, massiv88, i88, massiv44, i44, massiv99, i99, massiv100, i100, massivarm, iarm)


                            End If

                        End If

                    Next


                Catch ex As Exception

                End Try


                Try
                    DataGridView13.Rows.Add()
                    ' Column 0 of each group header is coloured from Первоначальная.STILLEPRPO: 0
                    ' gives green, 1 dark grey (64, 64, 64) and 2 maroon. Any other value leaves
                    ' the default colour.
                    If Первоначальная.STILLEPRPO = 0 Then
                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Green
                    End If
                    If Первоначальная.STILLEPRPO = 1 Then
                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Style.BackColor = Color.FromArgb(64, 64, 64)
                    End If
                    If Первоначальная.STILLEPRPO = 2 Then
                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Maroon
                    End If

                    ' Column 2 of the header holds the group key, which is the column 6 value from
                    ' DataGridView100.
                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = m1(i1c, 0)

                    DataGridView13.Item(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                    ' The title comes from the first DataGridView3 row whose column 1 equals the
                    ' key. It is that row's column 2 plus the list of column 2 values, such as
                    ' "(№3,5,8)", and its column 11 goes into column 7. With no match, column 1
                    ' stays empty and is neither centred nor bold.
                    For i999 As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                        If Первоначальная_База.DataGridView3.Item(1, i999).Value = m1(i1c, 0) Then
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = Первоначальная_База.DataGridView3.Item(2, i999).Value + " (№" + m1(i1c, 3) + ")"
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.Font = New Font("Times New Roman", 12, FontStyle.Bold)

                            DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = Первоначальная_База.DataGridView3.Item(11, i999).Value
                            Exit For
                        End If
                    Next


                    DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = "шт."
                    ' Column 5 of the header is the group size, the number of DataGridView100 rows
                    ' merged into this group.
                    DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = m1(i1c, 2)
                    Try


                        ' VIVOD receives row, which is 2 after the cable section, and the filled
                        ' tables with their counts. An exception from it is swallowed, and the
                        ' next group is still written.
                        VIVOD(row, massiv11, i11, massiv22, i22, massiv33, i33, massiv55, i55, massiv66, i66, massiv77, i77, massiv88, i88, massiv44, i44, massiv99, i99, massiv100, i100)

                    Catch ex As Exception

                    End Try
                Catch ex As Exception

                End Try

            Next
        Catch ex As Exception

        End Try
        'Пишем доставку
        Try

            ' Same pattern for the m333 groups. Here the composition may hold several
            ' "^"-separated parts, and every pair, including the first one and zero quantities,
            ' goes to Zapolnenie.
            For i1c As Integer = 0 To i333 - 1


                Dim massiv11(1000, 9) As Object
                Dim i11 As Integer = 0
                Dim massiv22(1000, 9) As String
                Dim i22 As Integer = 0
                Dim massiv33(1000, 9) As String
                Dim i33 As Integer = 0
                Dim massiv44(1000, 9) As String
                Dim i44 As Integer = 0
                Dim massiv55(1000, 9) As String
                Dim i55 As Integer = 0
                Dim massiv66(1000, 9) As String
                Dim i66 As Integer = 0
                Dim massiv77(1000, 9) As String
                Dim i77 As Integer = 0
                Dim massiv88(1000, 9) As String
                Dim i88 As Integer = 0
                Dim massiv99(1000, 9) As String
                Dim i99 As Integer = 0
                Dim massiv100(1000, 9) As String
                Dim i100 As Integer = 0
                Dim massivarm(2000, 13) As String
                Dim iarm As Integer = 0

                Try
                    Dim str1 As String = m333(i1c, 1)
                    If str1 <> "0" And str1 <> "" Then
                        Dim n1 As String() = str1.ToString.Split("^")
                        For i12 As Integer = 0 To n1.Length - 1

                            'Для провода считаем длину

                            Dim n2 As String() = n1(i12).Split("*")
                            ' The same rounding rule applies as above. The parts are not joined
                            ' first, so each pair is read directly as name and quantity.
                            For i3 As Integer = 0 To CInt(n2.Length / 3) - 1

                                Dim temp1, temp2 As String
                                temp1 = n2(i3 * 3 + 0)
                                temp2 = n2(i3 * 3 + 1)


                                Zapolnenie(temp1, temp2, massiv11, i11, massiv22, i22, massiv33, i33, massiv55, i55, massiv66, i66, massiv77, i77, massiv88, i88, massiv44, i44, massiv99, i99, massiv100, i100, massivarm, iarm)

                            Next
                        Next
                    End If


                Catch ex As Exception

                End Try


                Try
                    DataGridView13.Rows.Add()
                    If Первоначальная.STILLEPRPO = 0 Then
                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Green
                    End If
                    If Первоначальная.STILLEPRPO = 1 Then
                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Style.BackColor = Color.FromArgb(64, 64, 64)
                    End If
                    If Первоначальная.STILLEPRPO = 2 Then
                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Maroon
                    End If

                    DataGridView13.Item(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                    ' Only the keys "3ф", "1ф" and "3м" get a title. Any other key leaves column 1
                    ' empty, although the alignment and bold font below are still set.
                    If m333(i1c, 0) = "3ф" Then
                        DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = "3ф. ответвление абонентское" + " (№" + m333(i1c, 3) + ")"
                    End If
                    If m333(i1c, 0) = "1ф" Then
                        DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = "1ф. ответвление абонентское" + " (№" + m333(i1c, 3) + ")"
                    End If
                    If m333(i1c, 0) = "3м" Then
                        DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = "Магистральное ответвление" + " (№" + m333(i1c, 3) + ")"
                    End If

                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.Font = New Font("Times New Roman", 12, FontStyle.Bold)

                    DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = "шт."
                    DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = m333(i1c, 2)


                    Try


                        VIVOD(row, massiv11, i11, massiv22, i22, massiv33, i33, massiv55, i55, massiv66, i66, massiv77, i77, massiv88, i88, massiv44, i44, massiv99, i99, massiv100, i100)

                    Catch ex As Exception

                    End Try
                Catch ex As Exception

                End Try

            Next
        Catch ex As Exception

        End Try
        'Пишем 2 столбик
        Try

            ' Third output pass, over the m2 groups built from column 7 values; all of its pairs
            ' also go to Zapolnenie.
            For i1c As Integer = 0 To i2 - 1


                Dim massiv11(1000, 9) As Object
                Dim i11 As Integer = 0
                Dim massiv22(1000, 9) As String
                Dim i22 As Integer = 0
                Dim massiv33(1000, 9) As String
                Dim i33 As Integer = 0
                Dim massiv44(1000, 9) As String
                Dim i44 As Integer = 0
                Dim massiv55(1000, 9) As String
                Dim i55 As Integer = 0
                Dim massiv66(1000, 9) As String
                Dim i66 As Integer = 0
                Dim massiv77(1000, 9) As String
                Dim i77 As Integer = 0
                Dim massiv88(1000, 9) As String
                Dim i88 As Integer = 0
                Dim massiv99(1000, 9) As String
                Dim i99 As Integer = 0
                Dim massiv100(1000, 9) As String
                Dim i100 As Integer = 0
                Dim massivarm(2000, 13) As String
                Dim iarm As Integer = 0

                Try
                    Dim str1 As String = m2(i1c, 1)
                    If str1 <> "0" And str1 <> "" Then
                        Dim n1 As String() = str1.ToString.Split("^")
                        For i12 As Integer = 0 To n1.Length - 1
                            If n1(i12).Contains("#") Then

                                Dim n123 As String() = n1(i12).Split("#")

                                n1(i12) = n123(0)
                            End If


                            'Для провода считаем длину

                            Dim n2 As String() = n1(i12).Split("*")
                            For i3 As Integer = 0 To CInt(n2.Length / 3) - 1

                                Dim temp1, temp2 As String
                                temp1 = n2(i3 * 3 + 0)
                                temp2 = n2(i3 * 3 + 1)

                                Zapolnenie(temp1, temp2, massiv11, i11, massiv22, i22, massiv33, i33, massiv55, i55, massiv66, i66, massiv77, i77, massiv88, i88, massiv44, i44, massiv99, i99, massiv100, i100, massivarm, iarm)


                            Next
                        Next
                    End If

                Catch ex As Exception

                End Try

                Try
                    DataGridView13.Rows.Add()
                    If Первоначальная.STILLEPRPO = 0 Then
                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Green
                    End If
                    If Первоначальная.STILLEPRPO = 1 Then
                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Style.BackColor = Color.FromArgb(64, 64, 64)
                    End If
                    If Первоначальная.STILLEPRPO = 2 Then
                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Maroon
                    End If

                    DataGridView13.Item(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value

                    ' A key containing "]" loses everything up to and including the first "]"
                    ' before display, so "[a]Name" becomes "Name". The shortened key is written
                    ' back into m2.
                    If m2(i1c, 0).Contains("]") Then
                        m2(i1c, 0) = m2(i1c, 0).Remove(0, m2(i1c, 0).IndexOf("]") + 1)
                    End If
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = m2(i1c, 0) + " (№" + m2(i1c, 3) + ")"
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.Font = New Font("Times New Roman", 12, FontStyle.Bold)

                    DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = "шт."
                    DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = m2(i1c, 2)


                    Try


                        VIVOD(row, massiv11, i11, massiv22, i22, massiv33, i33, massiv55, i55, massiv66, i66, massiv77, i77, massiv88, i88, massiv44, i44, massiv99, i99, massiv100, i100)

                    Catch ex As Exception

                    End Try
                Catch ex As Exception

                End Try

            Next
        Catch ex As Exception

        End Try
        'Пишем 3 столбик
        Try
            ' Last output pass, over the m22 groups from the Tag of column 7. The title is the key
            ' as built during grouping, with the "(№...)" list appended.
            For i1c As Integer = 0 To i222 - 1


                Dim massiv11(1000, 9) As Object
                Dim i11 As Integer = 0
                Dim massiv22(1000, 9) As String
                Dim i22 As Integer = 0
                Dim massiv33(1000, 9) As String
                Dim i33 As Integer = 0
                Dim massiv44(1000, 9) As String
                Dim i44 As Integer = 0
                Dim massiv55(1000, 9) As String
                Dim i55 As Integer = 0
                Dim massiv66(1000, 9) As String
                Dim i66 As Integer = 0
                Dim massiv77(1000, 9) As String
                Dim i77 As Integer = 0
                Dim massiv88(1000, 9) As String
                Dim i88 As Integer = 0
                Dim massiv99(1000, 9) As String
                Dim i99 As Integer = 0
                Dim massiv100(1000, 9) As String
                Dim i100 As Integer = 0
                Dim massivarm(2000, 13) As String
                Dim iarm As Integer = 0

                Try
                    Dim str1 As String = m22(i1c, 1)
                    If str1 <> "0" And str1 <> "" Then
                        Dim n1 As String() = str1.ToString.Split("^")
                        For i12 As Integer = 0 To n1.Length - 1

                            'Для провода считаем длину

                            Dim n2 As String() = n1(i12).Split("*")
                            For i3 As Integer = 0 To CInt(n2.Length / 3) - 1

                                Dim temp1, temp2 As String
                                temp1 = n2(i3 * 3 + 0)
                                temp2 = n2(i3 * 3 + 1)


                                Zapolnenie(temp1, temp2, massiv11, i11, massiv22, i22, massiv33, i33, massiv55, i55, massiv66, i66, massiv77, i77, massiv88, i88, massiv44, i44, massiv99, i99, massiv100, i100, massivarm, iarm)

                            Next
                        Next
                    End If

                Catch ex As Exception

                End Try

                Try
                    DataGridView13.Rows.Add()
                    If Первоначальная.STILLEPRPO = 0 Then
                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Green
                    End If
                    If Первоначальная.STILLEPRPO = 1 Then
                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Style.BackColor = Color.FromArgb(64, 64, 64)
                    End If
                    If Первоначальная.STILLEPRPO = 2 Then
                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Maroon
                    End If

                    DataGridView13.Item(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value

                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = m22(i1c, 0) + " (№" + m22(i1c, 3) + ")"
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.Font = New Font("Times New Roman", 12, FontStyle.Bold)

                    DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = "шт."
                    DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = m22(i1c, 2)


                    Try


                        VIVOD(row, massiv11, i11, massiv22, i22, massiv33, i33, massiv55, i55, massiv66, i66, massiv77, i77, massiv88, i88, massiv44, i44, massiv99, i99, massiv100, i100)

                    Catch ex As Exception

                    End Try
                Catch ex As Exception

                End Try

            Next


        Catch ex As Exception

        End Try
        'Делаем нули
        Try
            ' Strips trailing zeros from decimal text in columns 5 and 6 of every row, headers
            ' included. Only values containing "," or "." are touched, so "100" keeps its zeros.
            For i16 As Integer = 0 To DataGridView13.Rows.Count - 1
                Dim temp As String = DataGridView13.Item(5, i16).Value

                ' Cells that are Nothing or empty skip trimming, because VB string comparison
                ' treats Nothing as an empty string.
                If temp <> vbNullString Or temp <> "" Then
                    If temp.Contains(",") Or temp.Contains(".") Then

                        ' Setting i9 to the new length makes Next step back to the new last
                        ' character, so zeros are removed one at a time. For example, "12.500"
                        ' loses two zeros and stops at "5", giving "12.5". "3.000" loses its zeros
                        ' and then the trailing ".", giving "3".
                        For i9 As Integer = temp.Length - 1 To 0 Step -1
                            If CStr(temp.Chars(i9)) = "0" Then

                                temp = temp.Substring(0, temp.Length - 1)
                                i9 = temp.Length
                            Else
                                If CStr(temp.Chars(i9)) = "," Or CStr(temp.Chars(i9)) = "." Then

                                    temp = temp.Substring(0, temp.Length - 1)
                                End If
                                Exit For
                            End If
                        Next


                        DataGridView13.Item(5, i16).Value = temp

                    End If

                End If
                ' Same trimming for column 6, so the "1.250" written in the cable section becomes
                ' "1.25".
                temp = DataGridView13.Item(6, i16).Value
                If temp <> vbNullString Or temp <> "" Then
                    If temp.Contains(",") Or temp.Contains(".") Then

                        For i9 As Integer = temp.Length - 1 To 0 Step -1
                            If CStr(temp.Chars(i9)) = "0" Then

                                temp = temp.Substring(0, temp.Length - 1)
                                i9 = temp.Length
                            Else
                                If CStr(temp.Chars(i9)) = "," Or CStr(temp.Chars(i9)) = "." Then

                                    temp = temp.Substring(0, temp.Length - 1)
                                End If
                                Exit For
                            End If
                        Next


                        DataGridView13.Item(6, i16).Value = temp

                    End If


                End If
            Next
        Catch ex As Exception

        End Try
        Try
            ' Column 11 is hidden unless at least one row has a non-empty value in column 10.
            DataGridView13.Columns(11).Visible = False

            For i115 As Integer = 0 To DataGridView13.Rows.Count - 1
                If DataGridView13.Item(10, i115).Value <> "" And DataGridView13.Item(10, i115).Value <> Nothing Then
                    DataGridView13.Columns(11).Visible = True
                    Exit For

                End If
            Next
        Catch ex As Exception

        End Try
        ' These items are shown again in the same pairs they were hidden in at the start, now that
        ' DataGridView13 holds the new list.
        ToolStripButton26.Visible = True
        ToolStripSeparator12.Visible = True
        ToolStripButton20.Visible = True
        ToolStripSeparator9.Visible = True
        ToolStripButton19.Visible = True
        ToolStripSeparator8.Visible = True
        ToolStripButton18.Visible = True
        ToolStripSeparator27.Visible = True
        ToolStripButton45.Visible = True
        ' Clearing the current cell and the selection leaves no row highlighted when the grid
        ' appears.
        DataGridView13.CurrentCell = Nothing
        DataGridView13.ClearSelection()

        VidSPEC = 2
        DataGridView13.Visible = True
        Try
            ' Random.Next with equal bounds returns that bound, so the toast always gets 2000 and
            ' a height of 100. A failure to show it is swallowed, since the specification is
            ' already complete by then.
            Dim toastForm As ToastForm = New ToastForm(rng.Next(2000, 2000), "Спецификация сформирована!!!!") With {
                .Height = rng.Next(100, 100)
            }

            toastForm.Show()
        Catch ex As Exception

        End Try
    End Sub


End Class
