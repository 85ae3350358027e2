' Merges every incoming entry that carries the new-entry status tag "2" into the local DataSet
' tables in one confirmed run, then saves each touched table and repaints the local grids.
' Incoming projects are processed first, and each one pulls in the wires, supports, posts and
' fittings it references. Then leftover new entries of each kind are added on their own, in the
' order wires, supports, posts, fittings. Five id counters and five flags are shared by every
' pass, so ids keep rising across passes and the flags decide which tables are saved. A failed
' save jumps to a rollback that marks the unsaved entries as new again.
Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports DocumentFormat.OpenXml
Imports iTextSharp
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet
Imports Color = System.Drawing.Color
Imports Microsoft.VisualBasic.FileIO
Imports Excel = Microsoft.Office.Interop.Excel
Imports Word = Microsoft.Office.Interop.Word


Partial Public Class Редактор_БАЗЫ
    Inherits Form

    ''' <summary>
    ''' Copies every incoming entry whose status tag is "2" into the local DataSet tables after one
    ''' confirmation, then saves each changed table and repaints the local grids. Status tags used
    ''' throughout: "0" shows the not-equal icon, "1" the equal icon and "2" the plus icon for a new
    ''' entry. Incoming rows are read from DataGridView10 (projects), 20 (wires), 30 (supports), 40
    ''' (posts) and 50 (fittings), and local rows from DataGridView1 to DataGridView5 in the same
    ''' order. A failed save is reported, and the entries it did not store stay new.
    ''' </summary>
    Private Sub ToolStripMenuItem6_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem6.Click

        ' Any exception that reaches this outer Catch is swallowed without a message, so an
        ' unexpected error just ends the merge where it stood. The toolbar restore after End Try
        ' still runs on every path, including No, Cancel and such a silent failure.
        Try


            Dim stAnswer As String = "Вы уверены, что хотите добавить ВСЁ???"
            Dim stTitle As String = "Сообщение"
            ' Only a Yes answer starts the merge. No and Cancel skip the whole body and fall
            ' through to the toolbar restore, so nothing in the DataSet or the grids changes.
            Dim intResponse As MsgBoxResult = MsgBox(stAnswer, MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, stTitle)
            If intResponse = MsgBoxResult.Yes Then

                ' Each of the five combo boxes is moved to index 0 only if it is somewhere else,
                ' so a combo already at 0 gets no needless selection change. Later, ComboBox22 is
                ' reset again before each wire is added, ComboBox23 before each support,
                ' ComboBox24 before each post and ComboBox21 before each fitting.
                If ComboBox2.SelectedIndex <> 0 Then
                    ComboBox2.SelectedIndex = 0
                End If
                If ComboBox21.SelectedIndex <> 0 Then
                    ComboBox21.SelectedIndex = 0
                End If
                If ComboBox22.SelectedIndex <> 0 Then
                    ComboBox22.SelectedIndex = 0
                End If
                If ComboBox23.SelectedIndex <> 0 Then
                    ComboBox23.SelectedIndex = 0
                End If
                If ComboBox24.SelectedIndex <> 0 Then
                    ComboBox24.SelectedIndex = 0
                End If

                ' The text box is shown and the label and two buttons are hidden for the length of
                ' the run. Me.Update forces the form to repaint now, so the swapped toolbar is
                ' visible before the long loops below block the UI thread; the lines after End Try
                ' swap them back.
                ToolStripTextBox1.Visible = True
                ToolStripLabel1.Visible = False
                ToolStripButton14.Visible = False
                ToolStripSplitButton1.Visible = False
                Me.Update()

                TabControl2.SelectedIndex = 0
                ' sch1 counts the incoming projects that start out tagged "2", before any of them
                ' is processed. For example, if rows 1 and 4 of DataGridView10 carry tag "2", sch1
                ' becomes 2, and the project array below gets two extra rows for them.
                Dim sch1 As Integer = 0


                For m As Integer = 0 To DataGridView10.RowCount - 1 Step +1
                    If DataGridView10.Item(9, m).Tag = "2" Then
                        sch1 = sch1 + 1
                    End If
                Next


                ' Upper bounds are indexes, so matr_proekt holds one row per local project plus
                ' one per counted new project. With 5 local rows and sch1 = 2, the bound is 6 and
                ' there are 7 rows: 0–4 for the local rows and 5–6 for the added ones. Its four
                ' columns are the status tag, the column 0 tag, the column 1 tag and the column 1
                ' value, which serves as the key when tags are written back after the save.
                Dim matr_proekt(DataGridView1.RowCount - 1 + sch1, 3) As String
                Dim matr_provod(DataGridView2.RowCount - 1, 2) As String
                Dim matr_opory(DataGridView3.RowCount - 1, 2) As String
                Dim matr_stoiki(DataGridView4.RowCount - 1, 2) As String
                Dim matr_arm(DataGridView5.RowCount - 1, 2) As String

                ' i1 to i5 start at the last index of each local grid as it was before the merge.
                ' i1 grows by one for each project added, which can never pass the array bound
                ' because only rows counted in sch1 can be added. i2 to i5 stay fixed and limit
                ' the restore loops to the rows captured before the merge.
                Dim i1 As Integer = DataGridView1.RowCount - 1
                Dim i2 As Integer = DataGridView2.RowCount - 1
                Dim i3 As Integer = DataGridView3.RowCount - 1
                Dim i4 As Integer = DataGridView4.RowCount - 1
                Dim i5 As Integer = DataGridView5.RowCount - 1

                ' Clearing the current cell and calling EndEdit leaves no cell of DataGridView3 in
                ' edit mode before its values and tags are copied into the arrays below.
                DataGridView3.CurrentCell = Nothing
                DataGridView3.EndEdit()

                ' Each flag stays 0 until the first row is added to its table: flag1 for projects,
                ' flag2 for wires, flag3 for supports, flag4 for posts and flag6 for fittings. At
                ' that moment the next id is computed from the table's maximum. Afterwards the
                ' counter is only incremented, and a flag of 1 also marks the table for saving
                ' after the merge.
                Dim flag1 As Integer = 0
                Dim flag2 As Integer = 0
                Dim flag3 As Integer = 0
                Dim flag4 As Integer = 0
                Dim flag6 As Integer = 0
                ' These five counters hold the last id handed out per table: maxn for projects,
                ' proverka1 for wires, proverka2 for supports, proverka3 for posts and
                ' schetchik_proverka for fittings. They persist across all passes, so an id given
                ' in the project pass is followed by the next one in the leftover pass.
                Dim maxn As Integer = 0
                Dim proverka1 As Integer = 0
                Dim proverka2 As Integer = 0
                Dim proverka3 As Integer = 0
                Dim schetchik_proverka = 0



                ' Status tags and key values of the local projects are copied before any row is
                ' added. Tags and colours live on the grid cells, not in the DataSet rows, so
                ' after the save they are written back by matching column 1 values rather than row
                ' positions.
                For m As Integer = 0 To DataGridView1.RowCount - 1 Step +1
                    matr_proekt(m, 0) = DataGridView1.Item(9, m).Tag
                    matr_proekt(m, 1) = DataGridView1.Item(0, m).Tag
                    matr_proekt(m, 2) = DataGridView1.Item(1, m).Tag
                    matr_proekt(m, 3) = DataGridView1.Item(1, m).Value
                Next

                ' Fittings are keyed by the column 1 value, together with their status tag from
                ' column 24.
                For m As Integer = 0 To DataGridView5.RowCount - 1 Step +1
                    matr_arm(m, 0) = DataGridView5.Item(1, m).Value
                    matr_arm(m, 1) = DataGridView5.Item(24, m).Tag
                Next

                ' Wires are keyed by the column 1 value, together with their status tag from
                ' column 29.
                For m As Integer = 0 To DataGridView2.RowCount - 1 Step +1
                    matr_provod(m, 0) = DataGridView2.Item(1, m).Value
                    matr_provod(m, 1) = DataGridView2.Item(29, m).Tag
                Next

                ' Supports are keyed by the column 1 value, together with their status tag from
                ' column 27.
                For m As Integer = 0 To DataGridView3.RowCount - 1 Step +1
                    matr_opory(m, 0) = DataGridView3.Item(1, m).Value
                    matr_opory(m, 1) = DataGridView3.Item(27, m).Tag
                Next


                ' Posts are keyed by the column 1 value, together with their status tag from
                ' column 14.
                For m As Integer = 0 To DataGridView4.RowCount - 1 Step +1
                    matr_stoiki(m, 0) = DataGridView4.Item(1, m).Value
                    matr_stoiki(m, 1) = DataGridView4.Item(14, m).Tag
                Next


                ' Project pass. Every incoming project still tagged "2" becomes a new Проект row
                ' and drags in the entries linked to it. If the wire merge below sets another
                ' incoming project's status to "1" or "0" before this loop reaches it, that row is
                ' no longer tagged "2" and is not added.
                For m As Integer = 0 To DataGridView10.RowCount - 1 Step +1

                    If DataGridView10.Item(9, m).Tag = "2" Then
                        ' Only the first added project scans the table for its highest id. If a
                        ' comparison throws, for example on a DBNull id, the Catch keeps the
                        ' maximum found so far. Ids 3, 7 and 5 give maxn 7, so the first new
                        ' project gets 8 and the next one gets 9 through the Else branch; an empty
                        ' table gives 1.
                        If flag1 = 0 Then
                            Try
                                For n = 0 To Database1DataSet1.Проект.Rows.Count - 1 Step +1

                                    If Database1DataSet1.Проект.Rows(n).Item(0) > maxn Then
                                        maxn = Database1DataSet1.Проект.Rows(n).Item(0)
                                    End If

                                Next
                            Catch ex As Exception

                            End Try


                            maxn = maxn + 1
                            flag1 = 1

                        Else

                            maxn = maxn + 1
                        End If

                        ' Incoming columns 2 to 8 fill items 1 to 7 of the new project row, one
                        ' column apart, and item 0 takes the new id.
                        Dim newRowProekt = Database1DataSet1.Проект.NewRow()

                        With newRowProekt
                            .Item(0) = maxn
                            .Item(1) = DataGridView10.Item(2, m).Value
                            .Item(2) = DataGridView10.Item(3, m).Value
                            .Item(3) = DataGridView10.Item(4, m).Value
                            .Item(4) = DataGridView10.Item(5, m).Value
                            .Item(5) = DataGridView10.Item(6, m).Value
                            .Item(6) = DataGridView10.Item(7, m).Value
                            .Item(7) = DataGridView10.Item(8, m).Value
                        End With

                        Database1DataSet1.Проект.Rows.Add(newRowProekt)
                        ' The added project is recorded after the local rows with status "1", the
                        ' incoming column 0 and 1 tags, and maxn as its key. After the save, the
                        ' grid row whose column 1 value equals that id receives these tags.
                        i1 = i1 + 1
                        matr_proekt(i1, 0) = "1"
                        matr_proekt(i1, 1) = DataGridView10.Item(0, m).Tag
                        matr_proekt(i1, 2) = DataGridView10.Item(1, m).Tag
                        matr_proekt(i1, 3) = maxn

                        ' Switching the incoming status from "2" to "1" and showing the equal icon
                        ' keeps this project from being treated as new by any later check. Column
                        ' 11 is cleared.
                        DataGridView10.Item(9, m).Tag = "1"
                        DataGridView10.Item(9, m).Value = My.Resources.равно

                        DataGridView10.Item(2, m).Style.ForeColor = Color.Black
                        DataGridView10.Item(0, m).Style.ForeColor = Color.Black
                        DataGridView10.Item(4, m).Style.ForeColor = Color.Black

                        DataGridView10.Item(11, m).Value = System.DBNull.Value

                        Try
                            DataGridView2.CurrentCell = Nothing
                            DataGridView2.EndEdit()

                            ' The incoming column 0 tag lists the project's wires as
                            ' caret-separated triples joined by "#". For example, "A#B#C^D#E#F"
                            ' splits into two triples, which are matched below against local wire
                            ' items 1, 2 and 7.
                            Dim razbivka1 = DataGridView10.Item(0, m).Tag.ToString.Split(New Char() {"^"c})

                            ' Every existing local wire row gains exactly one flag for the new
                            ' project: "1" if one of the project's triples matches the wire, "0"
                            ' otherwise. A triple with fewer than three parts throws, and the
                            ' enclosing Try then skips the rest of the wire work for this project.
                            For n = 0 To Database1DataSet1.Провода_Zalnonix.Rows.Count - 1
                                Dim proverka As Integer = 0
                                For d1 = 0 To razbivka1.Length - 1

                                    Dim razbivka2 = razbivka1(d1).Split(New Char() {CType("#", Char)})
                                    ' The three parts are joined without separators and compared
                                    ' with the joined items 1, 2 and 7 of the local wire row, so
                                    ' the triple A#B#C matches a wire whose items read A, B and C.
                                    If (razbivka2(0) + razbivka2(1) + razbivka2(2)) = Database1DataSet1.Провода_Zalnonix.Rows(n).Item(1) + Database1DataSet1.Провода_Zalnonix.Rows(n).Item(2) + Database1DataSet1.Провода_Zalnonix.Rows(n).Item(7) Then

                                        ' Because + binds tighter than &, the appended text is
                                        ' "^1". An item 10 of "1^0" becomes "1^0^1", and an empty
                                        ' one becomes "^1", which TrimStart reduces to "1".
                                        Database1DataSet1.Провода_Zalnonix.Rows(n).Item(10) = (Database1DataSet1.Провода_Zalnonix.Rows(n).Item(10) & "^" + "1").TrimStart("^"c)

                                        proverka = 1
                                        Exit For
                                    End If
                                Next
                                If proverka = 0 Then

                                    Database1DataSet1.Провода_Zalnonix.Rows(n).Item(10) = (Database1DataSet1.Провода_Zalnonix.Rows(n).Item(10) & "^" + "0").TrimStart("^"c)

                                End If
                            Next


                            ' For each triple of the new project, the first incoming wire with the
                            ' same key and still tagged "2" is added to the wire table, so each
                            ' triple adds at most one wire.
                            For d1 = 0 To razbivka1.Length - 1

                                Dim razbivka2 = razbivka1(d1).Split(New Char() {CType("#", Char)})

                                For n = 0 To DataGridView20.RowCount - 1
                                    If (razbivka2(0) + razbivka2(1) + razbivka2(2)) = DataGridView20.Item(2, n).Value + DataGridView20.Item(3, n).Value + DataGridView20.Item(8, n).Value And DataGridView20.Item(29, n).Tag = "2" Then

                                        If ComboBox22.SelectedIndex <> 0 Then
                                            ComboBox22.SelectedIndex = 0
                                        End If

                                        ' The first wire added anywhere in this run scans
                                        ' Провода_Zalnonix for its highest id. Later wires,
                                        ' including those in the leftover wire pass, just take the
                                        ' next number.
                                        If flag2 = 0 Then

                                            Try

                                                For l = 0 To Database1DataSet1.Провода_Zalnonix.Rows.Count - 1 Step +1

                                                    If Database1DataSet1.Провода_Zalnonix.Rows(l).Item(0) > proverka1 Then

                                                        proverka1 = Database1DataSet1.Провода_Zalnonix.Rows(l).Item(0)

                                                    End If

                                                Next
                                            Catch ex As Exception

                                            End Try
                                            proverka1 = proverka1 + 1

                                            flag2 = 1

                                        Else

                                            proverka1 = proverka1 + 1
                                        End If

                                        ' Incoming column c goes to item c-1. Items 6 and 9 are
                                        ' not assigned and keep whatever NewRow gives them.
                                        Dim newRow = Database1DataSet1.Провода_Zalnonix.NewRow()
                                        With newRow
                                            .Item(0) = proverka1
                                            .Item(1) = DataGridView20.Item(2, n).Value
                                            .Item(2) = DataGridView20.Item(3, n).Value
                                            .Item(3) = DataGridView20.Item(4, n).Value
                                            .Item(4) = DataGridView20.Item(5, n).Value
                                            .Item(5) = DataGridView20.Item(6, n).Value
                                            .Item(7) = DataGridView20.Item(8, n).Value
                                            .Item(8) = DataGridView20.Item(9, n).Value
                                            ' Item 10 first receives the incoming flag list
                                            ' unchanged. The rebuild below replaces it with a list
                                            ' ordered like the local projects; if the rebuild
                                            ' throws, the unchanged copy stays.
                                            .Item(10) = DataGridView20.Item(11, n).Value


                                            Try

                                                ' razbivka3 holds one flag per incoming project row,
                                                ' so flag l belongs to row l of DataGridView10.
                                                Dim razbivka3 = DataGridView20.Item(11, n).Value.ToString().Split(New Char() {CType("^", Char)})

                                                ' newkod is rebuilt in local project order. Suppose
                                                ' the local projects are A, B and C, the incoming
                                                ' projects are B at position 0 and A at position 1,
                                                ' and the incoming flags are "1^0". Then A takes
                                                ' flag 1 ("0"), B takes flag 0 ("1"), C has no
                                                ' incoming match and takes "0", giving "0^1^0".
                                                Dim newkod As String = ""
                                                For k = 0 To DataGridView1.RowCount - 1 Step +1

                                                    Dim proverka As Integer = 0

                                                    For l = 0 To DataGridView10.RowCount - 1 Step +1
                                                        ' Local and incoming projects are paired by equal
                                                        ' column 2 values. Exit For below keeps only the
                                                        ' first incoming match.
                                                        If DataGridView10.Item(2, l).Value = DataGridView1.Item(2, k).Value Then

                                                            proverka = 1
                                                            If newkod = "" Then
                                                                newkod = razbivka3(l)
                                                            Else
                                                                newkod = newkod + "^" + razbivka3(l)
                                                            End If

                                                            Try

                                                                ' Only a "1" flag changes the local project's wire
                                                                ' list, and the last row of DataGridView1 is never
                                                                ' updated here.
                                                                If razbivka3(l) = "1" And k <> DataGridView1.RowCount - 1 Then
                                                                    ' The local tag is compared with the incoming tag
                                                                    ' after this wire's triple is cut out, either with
                                                                    ' its leading caret or, when the triple comes first,
                                                                    ' with its trailing caret. For an incoming tag
                                                                    ' "X#Y#Z^P#Q#R" and the wire P#Q#R, the remainder is
                                                                    ' "X#Y#Z"; if the local tag equals that, it adopts
                                                                    ' the full incoming tag.
                                                                    If (DataGridView10.Item(0, l).Tag.ToString.Replace("^" + DataGridView20.Item(2, n).Value + "#" + DataGridView20.Item(3, n).Value + "#" + DataGridView20.Item(8, n).Value, "") = DataGridView1.Item(0, k).Tag Or DataGridView10.Item(0, l).Tag.ToString.Replace(DataGridView20.Item(2, n).Value + "#" + DataGridView20.Item(3, n).Value + "#" + DataGridView20.Item(8, n).Value + "^", "") = DataGridView1.Item(0, k).Tag) Then
                                                                        DataGridView1.Item(0, k).Tag = DataGridView10.Item(0, l).Tag

                                                                        Try

                                                                            ' After the adoption, the two projects count as
                                                                            ' matching only when their column 0 and 1 tags and
                                                                            ' their column 3, 4 and 5 values are all equal. Both
                                                                            ' sides then get status "1" and black text;
                                                                            ' otherwise both get "0", the not-equal icon and red
                                                                            ' text.
                                                                            If DataGridView10.Item(0, l).Tag = DataGridView1.Item(0, k).Tag And DataGridView10.Item(1, l).Tag = DataGridView1.Item(1, k).Tag And DataGridView10.Item(3, l).Value = DataGridView1.Item(3, k).Value And DataGridView10.Item(4, l).Value = DataGridView1.Item(4, k).Value And DataGridView10.Item(5, l).Value = DataGridView1.Item(5, k).Value Then

                                                                                DataGridView1.Item(9, k).Tag = "1"
                                                                                DataGridView1.Item(9, k).Tag = "1"
                                                                                DataGridView1.Item(9, k).Value = My.Resources.равно
                                                                                DataGridView1.Item(9, k).ToolTipText = "Проекты СООТВЕТСТВУЮТ!!!"
                                                                                DataGridView1.Item(2, k).Style.ForeColor = Color.Black
                                                                                DataGridView1.Item(0, k).Style.ForeColor = Color.Black
                                                                                DataGridView1.Item(4, k).Style.ForeColor = Color.Black
                                                                                ' Row k of matr_proekt is the same local row
                                                                                ' captured earlier, so the status and tag written
                                                                                ' here survive the repaint after the save.
                                                                                matr_proekt(k, 0) = "1"
                                                                                matr_proekt(k, 1) = DataGridView10.Item(0, l).Tag
                                                                                DataGridView10.Item(9, l).Tag = "1"
                                                                                DataGridView10.Item(9, l).Value = My.Resources.равно
                                                                                DataGridView10.Item(9, l).ToolTipText = "Проекты СООТВЕТСТВУЮТ!!!"
                                                                                DataGridView10.Item(11, l).Value = System.DBNull.Value
                                                                                DataGridView10.Item(11, l).ToolTipText = ""
                                                                                DataGridView10.Item(2, l).Style.ForeColor = Color.Black
                                                                                DataGridView10.Item(0, l).Style.ForeColor = Color.Black
                                                                                DataGridView10.Item(4, l).Style.ForeColor = Color.Black
                                                                            Else
                                                                                DataGridView1.Item(9, k).Tag = "0"
                                                                                DataGridView1.Item(9, k).Value = My.Resources.Неравно
                                                                                DataGridView1.Item(9, k).ToolTipText = "Проекты НЕ соответствуют!!!"
                                                                                DataGridView1.Item(2, k).Style.ForeColor = Color.Red
                                                                                DataGridView1.Item(0, k).Style.ForeColor = Color.Red
                                                                                DataGridView1.Item(4, k).Style.ForeColor = Color.Red
                                                                                matr_proekt(k, 0) = "0"
                                                                                matr_proekt(k, 1) = DataGridView10.Item(0, l).Tag
                                                                                DataGridView10.Item(9, l).Tag = "0"
                                                                                DataGridView10.Item(9, l).Value = My.Resources.Неравно
                                                                                DataGridView10.Item(9, l).ToolTipText = "Проекты НЕ соответствуют!!!"
                                                                                DataGridView10.Item(2, l).Style.ForeColor = Color.Red
                                                                                DataGridView10.Item(0, l).Style.ForeColor = Color.Red
                                                                                DataGridView10.Item(4, l).Style.ForeColor = Color.Red
                                                                            End If

                                                                        Catch ex As Exception

                                                                        End Try


                                                                    Else
                                                                        ' When the remainders differ, the triple is appended
                                                                        ' to the local wire list instead. An empty tag
                                                                        ' becomes "P#Q#R", and "X#Y#Z" becomes
                                                                        ' "X#Y#Z^P#Q#R"; the array copy is updated to match.
                                                                        If DataGridView1.Item(0, k).Tag = "" Then
                                                                            DataGridView1.Item(0, k).Tag = DataGridView20.Item(2, n).Value + "#" + DataGridView20.Item(3, n).Value + "#" + DataGridView20.Item(8, n).Value
                                                                            matr_proekt(k, 1) = DataGridView1.Item(0, k).Tag
                                                                        Else
                                                                            DataGridView1.Item(0, k).Tag = DataGridView1.Item(0, k).Tag + "^" + DataGridView20.Item(2, n).Value + "#" + DataGridView20.Item(3, n).Value + "#" + DataGridView20.Item(8, n).Value
                                                                            matr_proekt(k, 1) = DataGridView1.Item(0, k).Tag


                                                                        End If
                                                                    End If
                                                                End If
                                                            Catch

                                                            End Try
                                                            Exit For
                                                        End If
                                                    Next
                                                    ' A local project with no incoming counterpart takes
                                                    ' a "0" in the rebuilt list, so newkod always has
                                                    ' one flag per local project row.
                                                    If proverka = 0 Then
                                                        If newkod = "" Then
                                                            newkod = "0"

                                                        Else
                                                            newkod = newkod + "^0"

                                                        End If

                                                    End If

                                                Next

                                                ' The rebuilt list is written only if the whole loop
                                                ' ran; an exception, such as a flag list shorter
                                                ' than the incoming grid, leaves the raw copy from
                                                ' above.
                                                newRow.Item(10) = newkod
                                            Catch

                                            End Try

                                            ' Incoming columns 12 to 28 fill items 11 to 27 with
                                            ' the same one-column offset.
                                            newRow.Item(11) = DataGridView20.Item(12, n).Value
                                            newRow.Item(12) = DataGridView20.Item(13, n).Value
                                            newRow.Item(13) = DataGridView20.Item(14, n).Value
                                            newRow.Item(14) = DataGridView20.Item(15, n).Value
                                            newRow.Item(15) = DataGridView20.Item(16, n).Value
                                            newRow.Item(16) = DataGridView20.Item(17, n).Value
                                            newRow.Item(17) = DataGridView20.Item(18, n).Value
                                            newRow.Item(18) = DataGridView20.Item(19, n).Value
                                            newRow.Item(19) = DataGridView20.Item(20, n).Value
                                            newRow.Item(20) = DataGridView20.Item(21, n).Value
                                            newRow.Item(21) = DataGridView20.Item(22, n).Value
                                            newRow.Item(22) = DataGridView20.Item(23, n).Value
                                            newRow.Item(23) = DataGridView20.Item(24, n).Value
                                            newRow.Item(24) = DataGridView20.Item(25, n).Value
                                            newRow.Item(25) = DataGridView20.Item(26, n).Value
                                            newRow.Item(26) = DataGridView20.Item(27, n).Value
                                            newRow.Item(27) = DataGridView20.Item(28, n).Value

                                        End With

                                        ' Once the row is added, the incoming wire is marked "1"
                                        ' with the equal icon, its column 31 is cleared and its
                                        ' key cells are set to black. Exit For stops the search
                                        ' for this triple.
                                        Database1DataSet1.Провода_Zalnonix.Rows.Add(newRow)

                                        DataGridView20.Item(29, n).Tag = "1"
                                        DataGridView20.Item(29, n).Value = My.Resources.равно
                                        DataGridView20.Item(29, n).ToolTipText = "Провода СООТВЕТСТВУЮТ!!!"
                                        DataGridView20.Item(31, n).Value = System.DBNull.Value
                                        DataGridView20.Item(2, n).Style.ForeColor = Color.Black
                                        DataGridView20.Item(0, n).Style.ForeColor = Color.Black
                                        DataGridView20.Item(3, n).Style.ForeColor = Color.Black
                                        DataGridView20.Item(8, n).Style.ForeColor = Color.Black
                                        Exit For
                                    End If
                                Next
                            Next

                        Catch

                        End Try

                        ' Supports belong to the new project when their column 12 equals the
                        ' project's column 2. Each one still tagged "2" is added with its posts
                        ' and fittings.
                        Try
                            For l = 0 To DataGridView30.RowCount - 1 Step +1
                                If DataGridView10.Item(2, m).Value = DataGridView30.Item(12, l).Value And DataGridView30.Item(27, l).Tag = "2" Then

                                    If ComboBox23.SelectedIndex <> 0 Then
                                        ComboBox23.SelectedIndex = 0
                                    End If


                                    ' The support id is computed once, the same way as the other
                                    ' ids; the leftover support pass continues from it.
                                    If flag3 = 0 Then

                                        Try

                                            For l2 = 0 To Database1DataSet1.Опора.Rows.Count - 1 Step +1

                                                If Database1DataSet1.Опора.Rows(l2).Item(0) > proverka2 Then
                                                    proverka2 = Database1DataSet1.Опора.Rows(l2).Item(0)
                                                End If

                                            Next
                                        Catch ex As Exception

                                        End Try

                                        proverka2 = proverka2 + 1

                                        flag3 = 1

                                    Else

                                        proverka2 = proverka2 + 1
                                    End If

                                    ' Incoming columns 2 to 5 go to items 1 to 4; item 4 takes the
                                    ' post list read below.
                                    Dim newRow = Database1DataSet1.Опора.NewRow()
                                    With newRow
                                        .Item(0) = proverka2
                                        .Item(1) = DataGridView30.Item(2, l).Value
                                        .Item(2) = DataGridView30.Item(3, l).Value
                                        .Item(3) = DataGridView30.Item(4, l).Value
                                        .Item(4) = DataGridView30.Item(5, l).Value

                                        Try
                                            DataGridView4.CurrentCell = Nothing
                                            ' Column 5 lists the support's posts separated by
                                            ' carets, each as a name and code joined by "*". For
                                            ' example, "P1*c1^P2*c2" gives the keys "P1*c1" and
                                            ' "P2*c2", each compared with DataGridView40 column 2,
                                            ' a "*" and column 12.
                                            Dim razbivka4 = DataGridView30.Item(5, l).Value.ToString().Split(New Char() {CType("^", Char)})

                                            DataGridView4.EndEdit()

                                            For n = 0 To razbivka4.Length - 1
                                                For l4 = 0 To DataGridView40.RowCount - 1
                                                    If razbivka4(n) = DataGridView40.Item(2, l4).Value + "*" + DataGridView40.Item(12, l4).Value And DataGridView40.Item(14, l4).Tag = "2" Then

                                                        If ComboBox24.SelectedIndex <> 0 Then
                                                            ComboBox24.SelectedIndex = 0
                                                        End If


                                                        ' The post id is found once per run from the highest
                                                        ' item 0 in the post table, then incremented for
                                                        ' each further post.
                                                        If flag4 = 0 Then

                                                            Try

                                                                For l3 = 0 To Database1DataSet1._Стойка_ж_б.Rows.Count - 1 Step +1

                                                                    If Database1DataSet1._Стойка_ж_б.Rows(l3).Item(0) > proverka3 Then
                                                                        proverka3 = Database1DataSet1._Стойка_ж_б.Rows(l3).Item(0)
                                                                    End If

                                                                Next
                                                            Catch ex As Exception

                                                            End Try

                                                            proverka3 = proverka3 + 1

                                                            flag4 = 1

                                                        Else

                                                            proverka3 = proverka3 + 1
                                                        End If


                                                        ' Incoming post columns 2 to 9 go to items 1 to 8
                                                        ' and columns 11 to 13 to items 10 to 12. Item 9 is
                                                        ' not assigned.
                                                        Dim newRow2 = Database1DataSet1._Стойка_ж_б.NewRow()
                                                        With newRow2
                                                            .Item(0) = proverka3
                                                            .Item(1) = DataGridView40.Item(2, l4).Value
                                                            .Item(2) = DataGridView40.Item(3, l4).Value
                                                            .Item(3) = DataGridView40.Item(4, l4).Value
                                                            .Item(4) = DataGridView40.Item(5, l4).Value
                                                            .Item(5) = DataGridView40.Item(6, l4).Value
                                                            .Item(6) = DataGridView40.Item(7, l4).Value
                                                            .Item(7) = DataGridView40.Item(8, l4).Value
                                                            .Item(8) = DataGridView40.Item(9, l4).Value
                                                            .Item(10) = DataGridView40.Item(11, l4).Value
                                                            .Item(11) = DataGridView40.Item(12, l4).Value
                                                            .Item(12) = DataGridView40.Item(13, l4).Value

                                                        End With

                                                        ' The post is added and its incoming row marked "1",
                                                        ' with column 16 cleared. Exit For takes only the
                                                        ' first matching post for each key.
                                                        Database1DataSet1._Стойка_ж_б.Rows.Add(newRow2)
                                                        DataGridView40.Item(14, l4).Tag = "1"
                                                        DataGridView40.Item(14, l4).Value = My.Resources.равно
                                                        DataGridView40.Item(14, l4).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                                                        DataGridView40.Item(16, l4).Value = System.DBNull.Value
                                                        DataGridView40.Item(2, l4).Style.ForeColor = Color.Black
                                                        DataGridView40.Item(0, l4).Style.ForeColor = Color.Black
                                                        DataGridView40.Item(12, l4).Style.ForeColor = Color.Black
                                                        Exit For
                                                    End If

                                                Next
                                            Next
                                        Catch

                                        End Try

                                        ' Item 10 is not assigned. Item 11 takes the support's
                                        ' project name from column 12.
                                        newRow.Item(5) = DataGridView30.Item(6, l).Value
                                        newRow.Item(6) = DataGridView30.Item(7, l).Value
                                        newRow.Item(7) = DataGridView30.Item(8, l).Value
                                        newRow.Item(8) = DataGridView30.Item(9, l).Value
                                        newRow.Item(9) = DataGridView30.Item(10, l).Value
                                        newRow.Item(11) = DataGridView30.Item(12, l).Value
                                        newRow.Item(12) = DataGridView30.Item(13, l).Value

                                        Try
                                            DataGridView5.CurrentCell = Nothing
                                            ' Column 13 holds caret-separated segments, each split
                                            ' by "*" into groups of three whose first part is a
                                            ' fitting key: name, a space, then code. "X 1*a*b*Y
                                            ' 2*c*d" has 6 parts, so the loop runs s3 = 0 and 1
                                            ' and checks parts 0 and 3, "X 1" and "Y 2".
                                            Dim razbivka4 = DataGridView30.Item(13, l).Value.ToString().Split(New Char() {CType("^", Char)})

                                            DataGridView5.EndEdit()

                                            For n = 0 To razbivka4.Length - 1
                                                Dim razbivka5 = razbivka4(n).Split(New Char() {CType("*", Char)})
                                                For s3 = 0 To (razbivka5.Length / 3) - 1
                                                    For s2 = 0 To DataGridView50.RowCount - 1
                                                        ' The key is compared with DataGridView50 column 2,
                                                        ' a space and column 11, and only entries still
                                                        ' tagged "2" qualify.
                                                        If razbivka5(s3 * 3) = DataGridView50.Item(2, s2).Value + " " + DataGridView50.Item(11, s2).Value And DataGridView50.Item(24, s2).Tag = "2" Then

                                                            If ComboBox21.SelectedIndex <> 0 Then
                                                                ComboBox21.SelectedIndex = 0
                                                            End If

                                                            ' The fitting id is shared by all four places that
                                                            ' add fittings, so it is computed from the table
                                                            ' only once per run.
                                                            If flag6 = 0 Then

                                                                Try

                                                                    For l56 = 0 To Database1DataSet1.Каталог.Rows.Count - 1 Step +1

                                                                        If Database1DataSet1.Каталог.Rows(l56).Item(0) > schetchik_proverka Then
                                                                            schetchik_proverka = Database1DataSet1.Каталог.Rows(l56).Item(0)
                                                                        End If

                                                                    Next
                                                                Catch ex As Exception

                                                                End Try

                                                                schetchik_proverka = schetchik_proverka + 1

                                                                flag6 = 1

                                                            Else

                                                                schetchik_proverka = schetchik_proverka + 1
                                                            End If


                                                            ' Incoming columns 2 to 7 go to items 1 to 6 and
                                                            ' columns 9 to 23 to items 8 to 22. Item 7 is not
                                                            ' assigned.
                                                            Dim newRow4 = Database1DataSet1.Каталог.NewRow()
                                                            With newRow4
                                                                .Item(0) = schetchik_proverka
                                                                .Item(1) = DataGridView50.Item(2, s2).Value
                                                                .Item(2) = DataGridView50.Item(3, s2).Value
                                                                .Item(3) = DataGridView50.Item(4, s2).Value
                                                                .Item(4) = DataGridView50.Item(5, s2).Value
                                                                .Item(5) = DataGridView50.Item(6, s2).Value
                                                                .Item(6) = DataGridView50.Item(7, s2).Value
                                                                .Item(8) = DataGridView50.Item(9, s2).Value
                                                                .Item(9) = DataGridView50.Item(10, s2).Value
                                                                .Item(10) = DataGridView50.Item(11, s2).Value
                                                                .Item(11) = DataGridView50.Item(12, s2).Value
                                                                .Item(12) = DataGridView50.Item(13, s2).Value
                                                                .Item(13) = DataGridView50.Item(14, s2).Value
                                                                .Item(14) = DataGridView50.Item(15, s2).Value
                                                                .Item(15) = DataGridView50.Item(16, s2).Value
                                                                .Item(16) = DataGridView50.Item(17, s2).Value
                                                                .Item(17) = DataGridView50.Item(18, s2).Value
                                                                .Item(18) = DataGridView50.Item(19, s2).Value
                                                                .Item(19) = DataGridView50.Item(20, s2).Value
                                                                .Item(20) = DataGridView50.Item(21, s2).Value
                                                                .Item(21) = DataGridView50.Item(22, s2).Value
                                                                .Item(22) = DataGridView50.Item(23, s2).Value
                                                            End With

                                                            Database1DataSet1.Каталог.Rows.Add(newRow4)

                                                            ' Marking the fitting "1" keeps a later segment,
                                                            ' support or the leftover fitting pass from adding
                                                            ' it again. Column 26 is cleared.
                                                            DataGridView50.Item(24, s2).Tag = "1"
                                                            DataGridView50.Item(24, s2).Value = My.Resources.равно
                                                            DataGridView50.Item(24, s2).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                                                            DataGridView50.Item(2, s2).Style.ForeColor = Color.Black
                                                            DataGridView50.Item(3, s2).Style.ForeColor = Color.Black
                                                            DataGridView50.Item(0, s2).Style.ForeColor = Color.Black
                                                            DataGridView50.Item(11, s2).Style.ForeColor = Color.Black
                                                            DataGridView50.Item(26, s2).Value = System.DBNull.Value
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Next
                                        Catch

                                        End Try

                                        ' An empty column 14 is replaced by an empty string in the
                                        ' grid itself before it is copied into item 13.
                                        If DataGridView30.Item(14, l).Value = Nothing Then
                                            DataGridView30.Item(14, l).Value = ""
                                        End If

                                        newRow.Item(13) = DataGridView30.Item(14, l).Value
                                        newRow.Item(14) = DataGridView30.Item(15, l).Value
                                        newRow.Item(15) = DataGridView30.Item(16, l).Value
                                        newRow.Item(16) = DataGridView30.Item(17, l).Value

                                        Try
                                            ' Column 17 uses the same segments, but each group of
                                            ' three starts one part later and the first part is
                                            ' skipped. "h*X 1*a*b*Y 2*c*d" has 7 parts, so s3 runs
                                            ' 0 and 1 and checks parts 1 and 4, "X 1" and "Y 2".
                                            Dim razbivka4 = DataGridView30.Item(17, l).Value.ToString().Split(New Char() {CType("^", Char)})
                                            For n = 0 To razbivka4.Length - 1

                                                Dim razbivka5 = razbivka4(n).Split(New Char() {CType("*", Char)})

                                                For s3 = 0 To (razbivka5.Length - 1) / 3 - 1
                                                    For s2 = 0 To DataGridView50.RowCount - 1
                                                        If razbivka5(s3 * 3 + 1) = DataGridView50.Item(2, s2).Value + " " + DataGridView50.Item(11, s2).Value And DataGridView50.Item(24, s2).Tag = "2" Then

                                                            If ComboBox21.SelectedIndex <> 0 Then
                                                                ComboBox21.SelectedIndex = 0
                                                            End If

                                                            ' The same shared fitting counter is used, so
                                                            ' fittings from column 13 and column 17 get
                                                            ' consecutive ids.
                                                            If flag6 = 0 Then

                                                                Try
                                                                    For l56 = 0 To Database1DataSet1.Каталог.Rows.Count - 1 Step +1

                                                                        If Database1DataSet1.Каталог.Rows(l56).Item(0) > schetchik_proverka Then
                                                                            schetchik_proverka = Database1DataSet1.Каталог.Rows(l56).Item(0)
                                                                        End If

                                                                    Next
                                                                Catch ex As Exception

                                                                End Try

                                                                schetchik_proverka = schetchik_proverka + 1

                                                                flag6 = 1

                                                            Else

                                                                schetchik_proverka = schetchik_proverka + 1
                                                            End If


                                                            Dim newRow4 = Database1DataSet1.Каталог.NewRow()
                                                            With newRow4
                                                                .Item(0) = schetchik_proverka
                                                                .Item(1) = DataGridView50.Item(2, s2).Value
                                                                .Item(2) = DataGridView50.Item(3, s2).Value
                                                                .Item(3) = DataGridView50.Item(4, s2).Value
                                                                .Item(4) = DataGridView50.Item(5, s2).Value
                                                                .Item(5) = DataGridView50.Item(6, s2).Value
                                                                .Item(6) = DataGridView50.Item(7, s2).Value
                                                                .Item(8) = DataGridView50.Item(9, s2).Value
                                                                .Item(9) = DataGridView50.Item(10, s2).Value
                                                                .Item(10) = DataGridView50.Item(11, s2).Value
                                                                .Item(11) = DataGridView50.Item(12, s2).Value
                                                                .Item(12) = DataGridView50.Item(13, s2).Value
                                                                .Item(13) = DataGridView50.Item(14, s2).Value
                                                                .Item(14) = DataGridView50.Item(15, s2).Value
                                                                .Item(15) = DataGridView50.Item(16, s2).Value
                                                                .Item(16) = DataGridView50.Item(17, s2).Value
                                                                .Item(17) = DataGridView50.Item(18, s2).Value
                                                                .Item(18) = DataGridView50.Item(19, s2).Value
                                                                .Item(19) = DataGridView50.Item(20, s2).Value
                                                                .Item(20) = DataGridView50.Item(21, s2).Value
                                                                .Item(21) = DataGridView50.Item(22, s2).Value
                                                                .Item(22) = DataGridView50.Item(23, s2).Value
                                                            End With

                                                            Database1DataSet1.Каталог.Rows.Add(newRow4)

                                                            DataGridView50.Item(24, s2).Tag = "1"
                                                            DataGridView50.Item(24, s2).Value = My.Resources.равно
                                                            DataGridView50.Item(24, s2).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                                                            DataGridView50.Item(2, s2).Style.ForeColor = Color.Black
                                                            DataGridView50.Item(3, s2).Style.ForeColor = Color.Black
                                                            DataGridView50.Item(0, s2).Style.ForeColor = Color.Black
                                                            DataGridView50.Item(11, s2).Style.ForeColor = Color.Black
                                                            DataGridView50.Item(26, s2).Value = System.DBNull.Value
                                                            Exit For


                                                        End If
                                                    Next
                                                Next
                                            Next
                                        Catch

                                        End Try

                                        newRow.Item(17) = DataGridView30.Item(18, l).Value
                                        newRow.Item(18) = DataGridView30.Item(19, l).Value
                                        newRow.Item(19) = DataGridView30.Item(20, l).Value
                                        newRow.Item(20) = DataGridView30.Item(21, l).Value
                                        newRow.Item(21) = DataGridView30.Item(22, l).Value

                                        ' A filled column 23 is copied; otherwise item 22 gets an
                                        ' empty string.
                                        If DataGridView30.Item(23, l).Value <> Nothing Then

                                            newRow.Item(22) = DataGridView30.Item(23, l).Value
                                        Else

                                            newRow.Item(22) = ""
                                        End If

                                        ' Items 23 to 25 are always set to empty strings for a
                                        ' merged support.
                                        newRow.Item(23) = ""
                                        newRow.Item(24) = ""
                                        newRow.Item(25) = ""

                                    End With

                                    ' The support row is added only after its posts and fittings,
                                    ' so their ids are already taken. The incoming support is
                                    ' marked "1" and column 29 is cleared.
                                    Database1DataSet1.Опора.Rows.Add(newRow)
                                    DataGridView30.Item(27, l).Tag = "1"
                                    DataGridView30.Item(27, l).Value = My.Resources.равно
                                    DataGridView30.Item(27, l).ToolTipText = "Опоры СООТВЕТСТВУЮТ!!!"
                                    DataGridView30.Item(29, l).Value = System.DBNull.Value
                                    DataGridView30.Item(2, l).Style.ForeColor = Color.Black
                                    DataGridView30.Item(0, l).Style.ForeColor = Color.Black
                                    DataGridView30.Item(3, l).Style.ForeColor = Color.Black
                                    DataGridView30.Item(12, l).Style.ForeColor = Color.Black

                                End If
                            Next

                        Catch

                        End Try

                    End If
                Next


                ' Leftover wire pass. Wires reached through a new project are already "1", so only
                ' the others are added here, and ids continue from the project pass: if it gave 11
                ' and 12, the first wire here gets 13.
                For m = 0 To DataGridView20.RowCount - 1 Step +1
                    If DataGridView20.Item(29, m).Tag = "2" Then

                        If flag2 = 0 Then

                            Try
                                For n = 0 To Database1DataSet1.Провода_Zalnonix.Rows.Count - 1 Step +1

                                    If Database1DataSet1.Провода_Zalnonix.Rows(n).Item(0) > proverka1 Then

                                        proverka1 = Database1DataSet1.Провода_Zalnonix.Rows(n).Item(0)

                                    End If

                                Next
                            Catch ex As Exception

                            End Try

                            proverka1 = proverka1 + 1

                            flag2 = 1

                        Else

                            proverka1 = proverka1 + 1
                        End If

                        Dim newRow = Database1DataSet1.Провода_Zalnonix.NewRow()
                        With newRow
                            .Item(0) = proverka1
                            .Item(1) = DataGridView20.Item(2, m).Value
                            .Item(2) = DataGridView20.Item(3, m).Value
                            .Item(3) = DataGridView20.Item(4, m).Value
                            .Item(4) = DataGridView20.Item(5, m).Value
                            .Item(5) = DataGridView20.Item(6, m).Value
                            .Item(7) = DataGridView20.Item(8, m).Value
                            .Item(8) = DataGridView20.Item(9, m).Value
                            .Item(10) = DataGridView20.Item(11, m).Value


                            Try

                                ' The incoming flag list is reordered into local project order
                                ' exactly as in the project pass. Missing local matches take "0",
                                ' and a failure keeps the raw list.
                                Dim razbivka3 = DataGridView20.Item(11, m).Value.ToString().Split(New Char() {CType("^", Char)})

                                Dim newkod As String = ""
                                For k = 0 To DataGridView1.RowCount - 1 Step +1

                                    Dim proverka As Integer = 0

                                    For l = 0 To DataGridView10.RowCount - 1 Step +1
                                        If DataGridView10.Item(2, l).Value = DataGridView1.Item(2, k).Value Then

                                            proverka = 1
                                            If newkod = "" Then
                                                newkod = razbivka3(l)
                                            Else
                                                newkod = newkod + "^" + razbivka3(l)
                                            End If

                                            Try

                                                ' A "1" flag either makes the local project adopt
                                                ' the incoming wire list, when they differ only by
                                                ' this wire, or appends the wire's triple to the
                                                ' local list.
                                                If razbivka3(l) = "1" And k <> DataGridView1.RowCount - 1 Then
                                                    If (DataGridView10.Item(0, l).Tag.ToString.Replace("^" + DataGridView20.Item(2, m).Value + "#" + DataGridView20.Item(3, m).Value + "#" + DataGridView20.Item(8, m).Value, "") = DataGridView1.Item(0, k).Tag Or DataGridView10.Item(0, l).Tag.ToString.Replace(DataGridView20.Item(2, m).Value + "#" + DataGridView20.Item(3, m).Value + "#" + DataGridView20.Item(8, m).Value + "^", "") = DataGridView1.Item(0, k).Tag) Then
                                                        DataGridView1.Item(0, k).Tag = DataGridView10.Item(0, l).Tag

                                                        Try

                                                            ' The adopted project then gets status "1" on both
                                                            ' sides only if its tags and columns 3 to 5 agree;
                                                            ' otherwise both sides are marked "0" in red.
                                                            If DataGridView10.Item(0, l).Tag = DataGridView1.Item(0, k).Tag And DataGridView10.Item(1, l).Tag = DataGridView1.Item(1, k).Tag And DataGridView10.Item(3, l).Value = DataGridView1.Item(3, k).Value And DataGridView10.Item(4, l).Value = DataGridView1.Item(4, k).Value And DataGridView10.Item(5, l).Value = DataGridView1.Item(5, k).Value Then

                                                                DataGridView1.Item(9, k).Tag = "1"
                                                                DataGridView1.Item(9, k).Tag = "1"
                                                                DataGridView1.Item(9, k).Value = My.Resources.равно
                                                                DataGridView1.Item(9, k).ToolTipText = "Проекты СООТВЕТСТВУЮТ!!!"
                                                                DataGridView1.Item(2, k).Style.ForeColor = Color.Black
                                                                DataGridView1.Item(0, k).Style.ForeColor = Color.Black
                                                                DataGridView1.Item(4, k).Style.ForeColor = Color.Black
                                                                matr_proekt(k, 0) = "1"
                                                                matr_proekt(k, 1) = DataGridView10.Item(0, l).Tag

                                                                DataGridView10.Item(9, l).Tag = "1"
                                                                DataGridView10.Item(9, l).Value = My.Resources.равно
                                                                DataGridView10.Item(9, l).ToolTipText = "Проекты СООТВЕТСТВУЮТ!!!"
                                                                DataGridView10.Item(11, l).Value = System.DBNull.Value
                                                                DataGridView10.Item(11, l).ToolTipText = ""
                                                                DataGridView10.Item(2, l).Style.ForeColor = Color.Black
                                                                DataGridView10.Item(0, l).Style.ForeColor = Color.Black
                                                                DataGridView10.Item(4, l).Style.ForeColor = Color.Black
                                                            Else
                                                                DataGridView1.Item(9, k).Tag = "0"
                                                                DataGridView1.Item(9, k).Value = My.Resources.Неравно
                                                                DataGridView1.Item(9, k).ToolTipText = "Проекты НЕ соответствуют!!!"
                                                                DataGridView1.Item(2, k).Style.ForeColor = Color.Red
                                                                DataGridView1.Item(0, k).Style.ForeColor = Color.Red
                                                                DataGridView1.Item(4, k).Style.ForeColor = Color.Red
                                                                matr_proekt(k, 0) = "0"
                                                                matr_proekt(k, 1) = DataGridView10.Item(0, l).Tag

                                                                DataGridView10.Item(9, l).Tag = "0"
                                                                DataGridView10.Item(9, l).Value = My.Resources.Неравно
                                                                DataGridView10.Item(9, l).ToolTipText = "Проекты НЕ соответствуют!!!"
                                                                DataGridView10.Item(2, l).Style.ForeColor = Color.Red
                                                                DataGridView10.Item(0, l).Style.ForeColor = Color.Red
                                                                DataGridView10.Item(4, l).Style.ForeColor = Color.Red
                                                            End If

                                                        Catch ex As Exception

                                                        End Try


                                                    Else
                                                        ' An empty local list becomes the triple alone, and
                                                        ' a filled one gets the triple after a caret; the
                                                        ' array copy follows so the repaint keeps it.
                                                        If DataGridView1.Item(0, k).Tag = "" Then
                                                            DataGridView1.Item(0, k).Tag = DataGridView20.Item(2, m).Value + "#" + DataGridView20.Item(3, m).Value + "#" + DataGridView20.Item(8, m).Value
                                                            matr_proekt(k, 1) = DataGridView1.Item(0, k).Tag
                                                        Else
                                                            DataGridView1.Item(0, k).Tag = DataGridView1.Item(0, k).Tag + "^" + DataGridView20.Item(2, m).Value + "#" + DataGridView20.Item(3, m).Value + "#" + DataGridView20.Item(8, m).Value
                                                            matr_proekt(k, 1) = DataGridView1.Item(0, k).Tag



                                                        End If
                                                    End If
                                                End If
                                            Catch

                                            End Try
                                            Exit For
                                        End If
                                    Next
                                    If proverka = 0 Then
                                        If newkod = "" Then
                                            newkod = "0"

                                        Else
                                            newkod = newkod + "^0"

                                        End If

                                    End If

                                Next

                                newRow.Item(10) = newkod
                            Catch

                            End Try


                            newRow.Item(11) = DataGridView20.Item(12, m).Value
                            newRow.Item(12) = DataGridView20.Item(13, m).Value
                            newRow.Item(13) = DataGridView20.Item(14, m).Value
                            newRow.Item(14) = DataGridView20.Item(15, m).Value
                            newRow.Item(15) = DataGridView20.Item(16, m).Value
                            newRow.Item(16) = DataGridView20.Item(17, m).Value
                            newRow.Item(17) = DataGridView20.Item(18, m).Value
                            newRow.Item(18) = DataGridView20.Item(19, m).Value
                            newRow.Item(19) = DataGridView20.Item(20, m).Value
                            newRow.Item(20) = DataGridView20.Item(21, m).Value
                            newRow.Item(21) = DataGridView20.Item(22, m).Value
                            newRow.Item(22) = DataGridView20.Item(23, m).Value
                            newRow.Item(23) = DataGridView20.Item(24, m).Value
                            newRow.Item(24) = DataGridView20.Item(25, m).Value
                            newRow.Item(25) = DataGridView20.Item(26, m).Value
                            newRow.Item(26) = DataGridView20.Item(27, m).Value
                            newRow.Item(27) = DataGridView20.Item(28, m).Value

                        End With

                        Database1DataSet1.Провода_Zalnonix.Rows.Add(newRow)

                        ' The wire is marked "1" with the equal icon and black key cells, and
                        ' column 31 is cleared, as in the project pass.
                        DataGridView20.Item(29, m).Tag = "1"
                        DataGridView20.Item(29, m).Value = My.Resources.равно
                        DataGridView20.Item(29, m).ToolTipText = "Провода СООТВЕТСТВУЮТ!!!"
                        DataGridView20.Item(31, m).Value = System.DBNull.Value
                        DataGridView20.Item(2, m).Style.ForeColor = Color.Black
                        DataGridView20.Item(0, m).Style.ForeColor = Color.Black
                        DataGridView20.Item(3, m).Style.ForeColor = Color.Black
                        DataGridView20.Item(8, m).Style.ForeColor = Color.Black

                    End If
                Next


                ' Leftover support pass for supports still tagged "2". proverka records whether
                ' the support's project, in column 12, exists among the local projects' column 2
                ' values.
                For m = 0 To DataGridView30.RowCount - 1 Step +1
                    If DataGridView30.Item(27, m).Tag = "2" Then
                        Dim proverka As Integer = 0

                        Try
                            For l = 0 To DataGridView1.RowCount - 1 Step +1
                                If DataGridView1.Item(2, l).Value = DataGridView30.Item(12, m).Value Then
                                    proverka = 1

                                    Exit For
                                End If
                            Next
                            If proverka = 0 Then


                                ' When the project is not found locally and a local support with
                                ' the same column 2 and an empty column 12 already exists, GoTo
                                ' starting skips this entry, and it stays tagged "2". For example,
                                ' a support "S1" for an unknown project is skipped if the local
                                ' grid has "S1" with no project.
                                For s = 0 To DataGridView3.RowCount - 1 Step +1
                                    If DataGridView3.Item(2, s).Value = DataGridView30.Item(2, m).Value And DataGridView3.Item(12, s).Value = "" Then

                                        GoTo starting

                                    End If

                                Next

                            End If
                        Catch ex As Exception

                        End Try


                        ' If no support was added in the project pass, the table is scanned now;
                        ' otherwise the counter just moves on.
                        If flag3 = 0 Then

                            Try
                                For n = 0 To Database1DataSet1.Опора.Rows.Count - 1 Step +1

                                    If Database1DataSet1.Опора.Rows(n).Item(0) > proverka2 Then
                                        proverka2 = Database1DataSet1.Опора.Rows(n).Item(0)
                                    End If

                                Next
                            Catch ex As Exception

                            End Try

                            proverka2 = proverka2 + 1

                            flag3 = 1

                        Else

                            proverka2 = proverka2 + 1
                        End If

                        Dim newRow = Database1DataSet1.Опора.NewRow()
                        With newRow
                            .Item(0) = proverka2
                            .Item(1) = DataGridView30.Item(2, m).Value
                            .Item(2) = DataGridView30.Item(3, m).Value
                            .Item(3) = DataGridView30.Item(4, m).Value
                            .Item(4) = DataGridView30.Item(5, m).Value

                            Try
                                DataGridView4.CurrentCell = Nothing
                                ' Posts listed in column 5 are added exactly as for a project's
                                ' supports, each one only if it is still tagged "2".
                                Dim razbivka4 = DataGridView30.Item(5, m).Value.ToString().Split(New Char() {CType("^", Char)})

                                DataGridView4.EndEdit()

                                For n = 0 To razbivka4.Length - 1
                                    For l4 = 0 To DataGridView40.RowCount - 1


                                        If razbivka4(n) = DataGridView40.Item(2, l4).Value + "*" + DataGridView40.Item(12, l4).Value And DataGridView40.Item(14, l4).Tag = "2" Then

                                            If ComboBox24.SelectedIndex <> 0 Then
                                                ComboBox24.SelectedIndex = 0
                                            End If


                                            If flag4 = 0 Then

                                                Try

                                                    For l3 = 0 To Database1DataSet1._Стойка_ж_б.Rows.Count - 1 Step +1

                                                        If Database1DataSet1._Стойка_ж_б.Rows(l3).Item(0) > proverka3 Then
                                                            proverka3 = Database1DataSet1._Стойка_ж_б.Rows(l3).Item(0)
                                                        End If

                                                    Next

                                                Catch ex As Exception

                                                End Try

                                                proverka3 = proverka3 + 1

                                                flag4 = 1

                                            Else

                                                proverka3 = proverka3 + 1
                                            End If


                                            Dim newRow2 = Database1DataSet1._Стойка_ж_б.NewRow()
                                            With newRow2
                                                .Item(0) = proverka3
                                                .Item(1) = DataGridView40.Item(2, l4).Value
                                                .Item(2) = DataGridView40.Item(3, l4).Value
                                                .Item(3) = DataGridView40.Item(4, l4).Value
                                                .Item(4) = DataGridView40.Item(5, l4).Value
                                                .Item(5) = DataGridView40.Item(6, l4).Value
                                                .Item(6) = DataGridView40.Item(7, l4).Value
                                                .Item(7) = DataGridView40.Item(8, l4).Value
                                                .Item(8) = DataGridView40.Item(9, l4).Value
                                                .Item(10) = DataGridView40.Item(11, l4).Value
                                                .Item(11) = DataGridView40.Item(12, l4).Value
                                                .Item(12) = DataGridView40.Item(13, l4).Value

                                            End With

                                            Database1DataSet1._Стойка_ж_б.Rows.Add(newRow2)
                                            DataGridView40.Item(14, l4).Tag = "1"
                                            DataGridView40.Item(14, l4).Value = My.Resources.равно
                                            DataGridView40.Item(14, l4).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                                            DataGridView40.Item(16, l4).Value = System.DBNull.Value
                                            DataGridView40.Item(2, l4).Style.ForeColor = Color.Black
                                            DataGridView40.Item(0, l4).Style.ForeColor = Color.Black
                                            DataGridView40.Item(12, l4).Style.ForeColor = Color.Black
                                            Exit For
                                        End If

                                    Next
                                Next
                            Catch

                            End Try

                            newRow.Item(5) = DataGridView30.Item(6, m).Value
                            newRow.Item(6) = DataGridView30.Item(7, m).Value
                            newRow.Item(7) = DataGridView30.Item(8, m).Value
                            newRow.Item(8) = DataGridView30.Item(9, m).Value
                            newRow.Item(9) = DataGridView30.Item(10, m).Value
                            ' Item 11 takes the project name only when that project exists
                            ' locally; otherwise it stores an empty string.
                            If proverka = 0 Then
                                newRow.Item(11) = ""
                            Else
                                newRow.Item(11) = DataGridView30.Item(12, m).Value
                            End If
                            newRow.Item(12) = DataGridView30.Item(13, m).Value

                            Try
                                DataGridView5.CurrentCell = Nothing
                                ' Fitting keys from column 13 are read in groups of three starting
                                ' at part 0, as in the project pass.
                                Dim razbivka4 = DataGridView30.Item(13, m).Value.ToString().Split(New Char() {CType("^", Char)})

                                DataGridView5.EndEdit()

                                For n = 0 To razbivka4.Length - 1
                                    Dim razbivka5 = razbivka4(n).Split(New Char() {CType("*", Char)})

                                    For s3 = 0 To (razbivka5.Length / 3) - 1
                                        For s2 = 0 To DataGridView50.RowCount - 1
                                            If razbivka5(s3 * 3) = DataGridView50.Item(2, s2).Value + " " + DataGridView50.Item(11, s2).Value And DataGridView50.Item(24, s2).Tag = "2" Then

                                                If ComboBox21.SelectedIndex <> 0 Then
                                                    ComboBox21.SelectedIndex = 0
                                                End If

                                                If flag6 = 0 Then

                                                    Try

                                                        For l56 = 0 To Database1DataSet1.Каталог.Rows.Count - 1 Step +1

                                                            If Database1DataSet1.Каталог.Rows(l56).Item(0) > schetchik_proverka Then
                                                                schetchik_proverka = Database1DataSet1.Каталог.Rows(l56).Item(0)
                                                            End If

                                                        Next
                                                    Catch ex As Exception

                                                    End Try

                                                    schetchik_proverka = schetchik_proverka + 1

                                                    flag6 = 1

                                                Else

                                                    schetchik_proverka = schetchik_proverka + 1
                                                End If


                                                Dim newRow4 = Database1DataSet1.Каталог.NewRow()
                                                With newRow4
                                                    .Item(0) = schetchik_proverka
                                                    .Item(1) = DataGridView50.Item(2, s2).Value
                                                    .Item(2) = DataGridView50.Item(3, s2).Value
                                                    .Item(3) = DataGridView50.Item(4, s2).Value
                                                    .Item(4) = DataGridView50.Item(5, s2).Value
                                                    .Item(5) = DataGridView50.Item(6, s2).Value
                                                    .Item(6) = DataGridView50.Item(7, s2).Value
                                                    .Item(8) = DataGridView50.Item(9, s2).Value
                                                    .Item(9) = DataGridView50.Item(10, s2).Value
                                                    .Item(10) = DataGridView50.Item(11, s2).Value
                                                    .Item(11) = DataGridView50.Item(12, s2).Value
                                                    .Item(12) = DataGridView50.Item(13, s2).Value
                                                    .Item(13) = DataGridView50.Item(14, s2).Value
                                                    .Item(14) = DataGridView50.Item(15, s2).Value
                                                    .Item(15) = DataGridView50.Item(16, s2).Value
                                                    .Item(16) = DataGridView50.Item(17, s2).Value
                                                    .Item(17) = DataGridView50.Item(18, s2).Value
                                                    .Item(18) = DataGridView50.Item(19, s2).Value
                                                    .Item(19) = DataGridView50.Item(20, s2).Value
                                                    .Item(20) = DataGridView50.Item(21, s2).Value
                                                    .Item(21) = DataGridView50.Item(22, s2).Value
                                                    .Item(22) = DataGridView50.Item(23, s2).Value
                                                End With

                                                Database1DataSet1.Каталог.Rows.Add(newRow4)

                                                DataGridView50.Item(24, s2).Tag = "1"
                                                DataGridView50.Item(24, s2).Value = My.Resources.равно
                                                DataGridView50.Item(24, s2).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                                                DataGridView50.Item(2, s2).Style.ForeColor = Color.Black
                                                DataGridView50.Item(3, s2).Style.ForeColor = Color.Black
                                                DataGridView50.Item(0, s2).Style.ForeColor = Color.Black
                                                DataGridView50.Item(11, s2).Style.ForeColor = Color.Black
                                                DataGridView50.Item(26, s2).Value = System.DBNull.Value
                                                Exit For
                                            End If
                                        Next
                                    Next
                                Next
                            Catch

                            End Try

                            ' An empty column 14 is written back as an empty string before it is
                            ' copied.
                            If DataGridView30.Item(14, m).Value = Nothing Then
                                DataGridView30.Item(14, m).Value = ""
                            End If

                            newRow.Item(13) = DataGridView30.Item(14, m).Value
                            newRow.Item(14) = DataGridView30.Item(15, m).Value
                            newRow.Item(15) = DataGridView30.Item(16, m).Value
                            newRow.Item(16) = DataGridView30.Item(17, m).Value

                            Try
                                ' Fitting keys from column 17 are read in groups of three starting
                                ' at part 1.
                                Dim razbivka4 = DataGridView30.Item(17, m).Value.ToString().Split(New Char() {CType("^", Char)})
                                For n = 0 To razbivka4.Length - 1

                                    Dim razbivka5 = razbivka4(n).Split(New Char() {CType("*", Char)})

                                    For s3 = 0 To ((razbivka5.Length - 1) / 3) - 1
                                        For s2 = 0 To DataGridView50.RowCount - 1
                                            If razbivka5(s3 * 3 + 1) = DataGridView50.Item(2, s2).Value + " " + DataGridView50.Item(11, s2).Value And DataGridView50.Item(24, s2).Tag = "2" Then

                                                If ComboBox21.SelectedIndex <> 0 Then
                                                    ComboBox21.SelectedIndex = 0
                                                End If

                                                If flag6 = 0 Then

                                                    Try

                                                        For l56 = 0 To Database1DataSet1.Каталог.Rows.Count - 1 Step +1

                                                            If Database1DataSet1.Каталог.Rows(l56).Item(0) > schetchik_proverka Then
                                                                schetchik_proverka = Database1DataSet1.Каталог.Rows(l56).Item(0)
                                                            End If

                                                        Next
                                                    Catch ex As Exception

                                                    End Try

                                                    schetchik_proverka = schetchik_proverka + 1

                                                    flag6 = 1

                                                Else

                                                    schetchik_proverka = schetchik_proverka + 1
                                                End If


                                                Dim newRow4 = Database1DataSet1.Каталог.NewRow()
                                                With newRow4
                                                    .Item(0) = schetchik_proverka
                                                    .Item(1) = DataGridView50.Item(2, s2).Value
                                                    .Item(2) = DataGridView50.Item(3, s2).Value
                                                    .Item(3) = DataGridView50.Item(4, s2).Value
                                                    .Item(4) = DataGridView50.Item(5, s2).Value
                                                    .Item(5) = DataGridView50.Item(6, s2).Value
                                                    .Item(6) = DataGridView50.Item(7, s2).Value
                                                    .Item(8) = DataGridView50.Item(9, s2).Value
                                                    .Item(9) = DataGridView50.Item(10, s2).Value
                                                    .Item(10) = DataGridView50.Item(11, s2).Value
                                                    .Item(11) = DataGridView50.Item(12, s2).Value
                                                    .Item(12) = DataGridView50.Item(13, s2).Value
                                                    .Item(13) = DataGridView50.Item(14, s2).Value
                                                    .Item(14) = DataGridView50.Item(15, s2).Value
                                                    .Item(15) = DataGridView50.Item(16, s2).Value
                                                    .Item(16) = DataGridView50.Item(17, s2).Value
                                                    .Item(17) = DataGridView50.Item(18, s2).Value
                                                    .Item(18) = DataGridView50.Item(19, s2).Value
                                                    .Item(19) = DataGridView50.Item(20, s2).Value
                                                    .Item(20) = DataGridView50.Item(21, s2).Value
                                                    .Item(21) = DataGridView50.Item(22, s2).Value
                                                    .Item(22) = DataGridView50.Item(23, s2).Value
                                                End With

                                                Database1DataSet1.Каталог.Rows.Add(newRow4)

                                                DataGridView50.Item(24, s2).Tag = "1"
                                                DataGridView50.Item(24, s2).Value = My.Resources.равно
                                                DataGridView50.Item(24, s2).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                                                DataGridView50.Item(2, s2).Style.ForeColor = Color.Black
                                                DataGridView50.Item(3, s2).Style.ForeColor = Color.Black
                                                DataGridView50.Item(0, s2).Style.ForeColor = Color.Black
                                                DataGridView50.Item(11, s2).Style.ForeColor = Color.Black
                                                DataGridView50.Item(26, s2).Value = System.DBNull.Value
                                                Exit For


                                            End If
                                        Next
                                    Next
                                Next
                            Catch

                            End Try

                            newRow.Item(17) = DataGridView30.Item(18, m).Value
                            newRow.Item(18) = DataGridView30.Item(19, m).Value
                            newRow.Item(19) = DataGridView30.Item(20, m).Value
                            newRow.Item(20) = DataGridView30.Item(21, m).Value
                            newRow.Item(21) = DataGridView30.Item(22, m).Value


                            ' Item 22 gets column 23 or an empty string, and items 23 to 25 are
                            ' set to empty strings.
                            If DataGridView30.Item(23, m).Value <> Nothing Then

                                newRow.Item(22) = DataGridView30.Item(23, m).Value
                            Else

                                newRow.Item(22) = ""
                            End If

                            newRow.Item(23) = ""
                            newRow.Item(24) = ""
                            newRow.Item(25) = ""



                        End With

                        ' The leftover support is added and marked "1"; column 29 is cleared.
                        Database1DataSet1.Опора.Rows.Add(newRow)
                        DataGridView30.Item(27, m).Tag = "1"
                        DataGridView30.Item(27, m).Value = My.Resources.равно
                        DataGridView30.Item(27, m).ToolTipText = "Опоры СООТВЕТСТВУЮТ!!!"
                        DataGridView30.Item(29, m).Value = System.DBNull.Value
                        DataGridView30.Item(2, m).Style.ForeColor = Color.Black
                        DataGridView30.Item(0, m).Style.ForeColor = Color.Black
                        DataGridView30.Item(3, m).Style.ForeColor = Color.Black
                        DataGridView30.Item(12, m).Style.ForeColor = Color.Black
' The label ends the current loop iteration, so the skip above moves straight on to the next
' incoming support.
starting:

                    End If
                Next

                ' Leftover post pass. Posts not already added through a support are added here,
                ' with ids following the last post id given in this run.
                For m = 0 To DataGridView40.RowCount - 1 Step +1
                    If DataGridView40.Item(14, m).Tag = "2" Then

                        If flag4 = 0 Then

                            Try

                                For l3 = 0 To Database1DataSet1._Стойка_ж_б.Rows.Count - 1 Step +1

                                    If Database1DataSet1._Стойка_ж_б.Rows(l3).Item(0) > proverka3 Then
                                        proverka3 = Database1DataSet1._Стойка_ж_б.Rows(l3).Item(0)
                                    End If

                                Next
                            Catch ex As Exception

                            End Try

                            proverka3 = proverka3 + 1

                            flag4 = 1

                        Else

                            proverka3 = proverka3 + 1
                        End If


                        Dim newRow2 = Database1DataSet1._Стойка_ж_б.NewRow()
                        With newRow2
                            .Item(0) = proverka3
                            .Item(1) = DataGridView40.Item(2, m).Value
                            .Item(2) = DataGridView40.Item(3, m).Value
                            .Item(3) = DataGridView40.Item(4, m).Value
                            .Item(4) = DataGridView40.Item(5, m).Value
                            .Item(5) = DataGridView40.Item(6, m).Value
                            .Item(6) = DataGridView40.Item(7, m).Value
                            .Item(7) = DataGridView40.Item(8, m).Value
                            .Item(8) = DataGridView40.Item(9, m).Value
                            .Item(10) = DataGridView40.Item(11, m).Value
                            .Item(11) = DataGridView40.Item(12, m).Value
                            .Item(12) = DataGridView40.Item(13, m).Value

                        End With

                        Database1DataSet1._Стойка_ж_б.Rows.Add(newRow2)
                        DataGridView40.Item(14, m).Tag = "1"
                        DataGridView40.Item(14, m).Value = My.Resources.равно
                        DataGridView40.Item(14, m).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                        DataGridView40.Item(16, m).Value = System.DBNull.Value
                        DataGridView40.Item(2, m).Style.ForeColor = Color.Black
                        DataGridView40.Item(0, m).Style.ForeColor = Color.Black
                        DataGridView40.Item(12, m).Style.ForeColor = Color.Black

                    End If
                Next

                ' Leftover fitting pass, for fittings not reached through any support's column 13
                ' or 17 lists; ids continue from the last fitting id.
                For m = 0 To DataGridView50.RowCount - 1 Step +1
                    If DataGridView50.Item(24, m).Tag = "2" Then

                        If flag6 = 0 Then

                            Try
                                For l56 = 0 To Database1DataSet1.Каталог.Rows.Count - 1 Step +1

                                    If Database1DataSet1.Каталог.Rows(l56).Item(0) > schetchik_proverka Then
                                        schetchik_proverka = Database1DataSet1.Каталог.Rows(l56).Item(0)
                                    End If

                                Next
                            Catch ex As Exception

                            End Try

                            schetchik_proverka = schetchik_proverka + 1

                            flag6 = 1

                        Else

                            schetchik_proverka = schetchik_proverka + 1
                        End If


                        Dim newRow4 = Database1DataSet1.Каталог.NewRow()
                        With newRow4
                            .Item(0) = schetchik_proverka
                            .Item(1) = DataGridView50.Item(2, m).Value
                            .Item(2) = DataGridView50.Item(3, m).Value
                            .Item(3) = DataGridView50.Item(4, m).Value
                            .Item(4) = DataGridView50.Item(5, m).Value
                            .Item(5) = DataGridView50.Item(6, m).Value
                            .Item(6) = DataGridView50.Item(7, m).Value
                            .Item(8) = DataGridView50.Item(9, m).Value
                            .Item(9) = DataGridView50.Item(10, m).Value
                            .Item(10) = DataGridView50.Item(11, m).Value
                            .Item(11) = DataGridView50.Item(12, m).Value
                            .Item(12) = DataGridView50.Item(13, m).Value
                            .Item(13) = DataGridView50.Item(14, m).Value
                            .Item(14) = DataGridView50.Item(15, m).Value
                            .Item(15) = DataGridView50.Item(16, m).Value
                            .Item(16) = DataGridView50.Item(17, m).Value
                            .Item(17) = DataGridView50.Item(18, m).Value
                            .Item(18) = DataGridView50.Item(19, m).Value
                            .Item(19) = DataGridView50.Item(20, m).Value
                            .Item(20) = DataGridView50.Item(21, m).Value
                            .Item(21) = DataGridView50.Item(22, m).Value
                            .Item(22) = DataGridView50.Item(23, m).Value
                        End With

                        Database1DataSet1.Каталог.Rows.Add(newRow4)

                        DataGridView50.Item(24, m).Tag = "1"
                        DataGridView50.Item(24, m).Value = My.Resources.равно
                        DataGridView50.Item(24, m).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                        DataGridView50.Item(2, m).Style.ForeColor = Color.Black
                        DataGridView50.Item(3, m).Style.ForeColor = Color.Black
                        DataGridView50.Item(0, m).Style.ForeColor = Color.Black
                        DataGridView50.Item(11, m).Style.ForeColor = Color.Black
                        DataGridView50.Item(26, m).Value = System.DBNull.Value


                    End If

                Next


                ' Each table is saved only if this run added rows to it. AcceptChanges then marks
                ' every row unchanged, so a later Update does not send them again. A failed save
                ' is reported, and the tables not yet saved go back at nesohraneno.
                If flag1 = 1 Then
                    ' Update on the grid only repaints the control; the database write is the
                    ' adapter's Update on the next line.
                    DataGridView1.Update()
                    Try
                        Me.ПроектTableAdapter1.Update(Me.Database1DataSet1.Проект)
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical + TopMostMsg, "Сообщение")
                        GoTo nesohraneno
                    End Try
                    Database1DataSet1.Проект.AcceptChanges()
                    Try
                        ' Column 0 is renumbered from 1, and each row takes its tags back from the
                        ' array entry whose key equals its column 1 value. Added projects carry
                        ' their new id as key, so they find the entries recorded when they were
                        ' added.
                        For m = 0 To DataGridView1.RowCount - 1 Step +1
                            DataGridView1.Item(0, m).Value = CStr(m + 1)
                            ' j runs to i1, so entries for the added projects are searched as well
                            ' as the local rows captured at the start.
                            For j = 0 To i1
                                If DataGridView1.Item(1, m).Value = matr_proekt(j, 3) Then
                                    DataGridView1.Item(9, m).Tag = matr_proekt(j, 0)
                                    DataGridView1.Item(0, m).Tag = matr_proekt(j, 1)
                                    DataGridView1.Item(1, m).Tag = matr_proekt(j, 2)

                                    If matr_proekt(j, 0) = "0" Then
                                        DataGridView1.Item(9, m).Value = My.Resources.Неравно
                                        DataGridView1.Item(9, m).ToolTipText = "Проекты НЕ соответствуют!!!"
                                        DataGridView1.Item(2, m).Style.ForeColor = Color.Red
                                        DataGridView1.Item(0, m).Style.ForeColor = Color.Red
                                        DataGridView1.Item(4, m).Style.ForeColor = Color.Red
                                    End If

                                    If matr_proekt(j, 0) = "1" Then
                                        DataGridView1.Item(9, m).Value = My.Resources.равно
                                        DataGridView1.Item(9, m).ToolTipText = "Проекты СООТВЕТСТВУЮТ!!!"
                                        DataGridView1.Item(2, m).Style.ForeColor = Color.Black
                                        DataGridView1.Item(0, m).Style.ForeColor = Color.Black
                                        DataGridView1.Item(4, m).Style.ForeColor = Color.Black
                                    End If

                                    If matr_proekt(j, 0) = "2" Then
                                        DataGridView1.Item(9, m).Value = My.Resources.Плюс
                                        DataGridView1.Item(9, m).ToolTipText = "Новый типовой проект!!!"
                                        DataGridView1.Item(2, m).Style.ForeColor = Color.Red
                                        DataGridView1.Item(0, m).Style.ForeColor = Color.Red
                                        DataGridView1.Item(4, m).Style.ForeColor = Color.Red
                                    End If

                                    Exit For
                                End If
                            Next
                        Next

                        ' Any row whose status tag is still empty or unset is marked "1" with the
                        ' equal icon and black text. The VB comparison treats an unset tag as
                        ' equal to "".
                        For m = 0 To DataGridView1.RowCount - 1 Step +1
                            If DataGridView1.Item(9, m).Tag = "" Or DataGridView1.Item(9, m).Tag = Nothing Then
                                DataGridView1.Item(9, m).Tag = "1"
                                DataGridView1.Item(9, m).Value = My.Resources.равно
                                DataGridView1.Item(9, m).ToolTipText = "Проекты СООТВЕТСТВУЮТ!!!"
                                DataGridView1.Item(2, m).Style.ForeColor = Color.Black
                                DataGridView1.Item(0, m).Style.ForeColor = Color.Black
                                DataGridView1.Item(4, m).Style.ForeColor = Color.Black

                            End If
                        Next
                    Catch ex As Exception

                    End Try

                End If

                ' The wire table is saved also when only projects were added, because the project
                ' pass appends a flag to item 10 of every existing wire row.
                If flag2 = 1 Or flag1 = 1 Then
                    DataGridView2.Update()
                    Try
                        Me.Провода_ZalnonixTableAdapter.Update(Me.Database1DataSet1.Провода_Zalnonix)
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical + TopMostMsg, "Сообщение")
                        GoTo nesohraneno
                    End Try
                    Database1DataSet1.Провода_Zalnonix.AcceptChanges()
                    ' matr_provod holds only the wires that existed before the merge, so added
                    ' wire rows find no entry and receive status "1" in the fallback loop below.
                    For m = 0 To DataGridView2.RowCount - 1 Step +1
                        DataGridView2.Item(0, m).Value = CStr(m + 1)
                        For j = 0 To i2
                            If DataGridView2.Item(1, m).Value = matr_provod(j, 0) Then
                                DataGridView2.Item(29, m).Tag = matr_provod(j, 1)

                                If matr_provod(j, 1) = "0" Then
                                    DataGridView2.Item(29, m).Value = My.Resources.Неравно
                                    DataGridView2.Item(29, m).ToolTipText = "Провода НЕ соответствуют!!!"
                                    DataGridView2.Item(2, m).Style.ForeColor = Color.Red
                                    DataGridView2.Item(0, m).Style.ForeColor = Color.Red
                                    DataGridView2.Item(3, m).Style.ForeColor = Color.Red
                                    DataGridView2.Item(8, m).Style.ForeColor = Color.Red
                                End If

                                If matr_provod(j, 1) = "1" Then
                                    DataGridView2.Item(29, m).Value = My.Resources.равно
                                    DataGridView2.Item(29, m).ToolTipText = "Провода СООТВЕТСТВУЮТ!!!"
                                    DataGridView2.Item(2, m).Style.ForeColor = Color.Black
                                    DataGridView2.Item(0, m).Style.ForeColor = Color.Black
                                    DataGridView2.Item(3, m).Style.ForeColor = Color.Black
                                    DataGridView2.Item(8, m).Style.ForeColor = Color.Black
                                End If

                                If matr_provod(j, 1) = "2" Then
                                    DataGridView2.Item(29, m).Value = My.Resources.Плюс
                                    DataGridView2.Item(29, m).ToolTipText = "Новый провод!!!"
                                    DataGridView2.Item(2, m).Style.ForeColor = Color.Red
                                    DataGridView2.Item(0, m).Style.ForeColor = Color.Red
                                    DataGridView2.Item(3, m).Style.ForeColor = Color.Red
                                    DataGridView2.Item(8, m).Style.ForeColor = Color.Red

                                End If
                                Exit For
                            End If
                        Next
                    Next

                    For m = 0 To DataGridView2.RowCount - 1 Step +1
                        If DataGridView2.Item(29, m).Tag = "" Or DataGridView2.Item(29, m).Tag = Nothing Then
                            DataGridView2.Item(29, m).Tag = "1"
                            DataGridView2.Item(29, m).Value = My.Resources.равно
                            DataGridView2.Item(29, m).ToolTipText = "Провода СООТВЕТСТВУЮТ!!!"
                            DataGridView2.Item(2, m).Style.ForeColor = Color.Black
                            DataGridView2.Item(0, m).Style.ForeColor = Color.Black
                            DataGridView2.Item(3, m).Style.ForeColor = Color.Black
                            DataGridView2.Item(8, m).Style.ForeColor = Color.Black
                        End If
                    Next
                End If

                ' The support table is saved only if a support was added. Its grid is then
                ' renumbered and its statuses restored as for the other tables.
                If flag3 = 1 Then
                    DataGridView3.Update()
                    Try
                        Me.ОпораTableAdapter.Update(Me.Database1DataSet1.Опора)
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical + TopMostMsg, "Сообщение")
                        GoTo nesohraneno
                    End Try
                    Database1DataSet1.Опора.AcceptChanges()
                    Try
                        For m = 0 To DataGridView3.RowCount - 1 Step +1
                            DataGridView3.Item(0, m).Value = CStr(m + 1)
                            ' Entries are matched by column 1 value; supports added in this run
                            ' are not in matr_opory and are set to "1" below.
                            For j = 0 To i3
                                If DataGridView3.Item(1, m).Value = matr_opory(j, 0) Then
                                    DataGridView3.Item(27, m).Tag = matr_opory(j, 1)

                                    If matr_opory(j, 1) = "0" Then
                                        DataGridView3.Item(27, m).Value = My.Resources.Неравно
                                        DataGridView3.Item(27, m).ToolTipText = "Опоры НЕ соответствуют!!!"
                                        DataGridView3.Item(2, m).Style.ForeColor = Color.Red
                                        DataGridView3.Item(0, m).Style.ForeColor = Color.Red
                                        DataGridView3.Item(3, m).Style.ForeColor = Color.Red
                                        DataGridView3.Item(12, m).Style.ForeColor = Color.Red
                                    End If

                                    If matr_opory(j, 1) = "1" Then
                                        DataGridView3.Item(27, m).Value = My.Resources.равно
                                        DataGridView3.Item(27, m).ToolTipText = "Опоры СООТВЕТСТВУЮТ!!!"
                                        DataGridView3.Item(2, m).Style.ForeColor = Color.Black
                                        DataGridView3.Item(0, m).Style.ForeColor = Color.Black
                                        DataGridView3.Item(3, m).Style.ForeColor = Color.Black
                                        DataGridView3.Item(12, m).Style.ForeColor = Color.Black
                                    End If

                                    If matr_opory(j, 1) = "2" Then
                                        DataGridView3.Item(27, m).ToolTipText = "Новая опора!!!"
                                        DataGridView3.Item(2, m).Style.ForeColor = Color.Red
                                        DataGridView3.Item(0, m).Style.ForeColor = Color.Red
                                        DataGridView3.Item(3, m).Style.ForeColor = Color.Red
                                        DataGridView3.Item(12, m).Style.ForeColor = Color.Red

                                        DataGridView3.Item(27, m).Value = My.Resources.Плюс
                                    End If


                                    Exit For
                                End If
                            Next
                        Next

                        For m = 0 To DataGridView3.RowCount - 1 Step +1
                            If DataGridView3.Item(27, m).Tag = "" Or DataGridView3.Item(27, m).Tag = Nothing Then
                                DataGridView3.Item(27, m).Tag = "1"
                                DataGridView3.Item(27, m).Value = My.Resources.равно
                                DataGridView3.Item(27, m).ToolTipText = "Опоры СООТВЕТСТВУЮТ!!!"
                                DataGridView3.Item(2, m).Style.ForeColor = Color.Black
                                DataGridView3.Item(0, m).Style.ForeColor = Color.Black
                                DataGridView3.Item(3, m).Style.ForeColor = Color.Black
                                DataGridView3.Item(12, m).Style.ForeColor = Color.Black
                            End If
                        Next
                    Catch ex As Exception

                    End Try

                End If

                ' The post table is saved and repainted only if a post was added.
                If flag4 = 1 Then
                    DataGridView4.Update()
                    Try
                        Me.Стойка_ж_бTableAdapter.Update(Me.Database1DataSet1._Стойка_ж_б)
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical + TopMostMsg, "Сообщение")
                        GoTo nesohraneno
                    End Try
                    Database1DataSet1._Стойка_ж_б.AcceptChanges()
                    Try
                        For m = 0 To DataGridView4.RowCount - 1 Step +1
                            DataGridView4.Item(0, m).Value = CStr(m + 1)
                            ' Posts added in this run are not in matr_stoiki and get status "1" in
                            ' the next loop.
                            For j = 0 To i4
                                If DataGridView4.Item(1, m).Value = matr_stoiki(j, 0) Then
                                    DataGridView4.Item(14, m).Tag = matr_stoiki(j, 1)

                                    If matr_stoiki(j, 1) = "0" Then
                                        DataGridView4.Item(14, m).Value = My.Resources.Неравно
                                        DataGridView4.Item(14, m).ToolTipText = "Стойки НЕ соответствуют!!!"
                                        DataGridView4.Item(2, m).Style.ForeColor = Color.Red
                                        DataGridView4.Item(0, m).Style.ForeColor = Color.Red
                                        DataGridView4.Item(12, m).Style.ForeColor = Color.Red
                                    End If

                                    If matr_stoiki(j, 1) = "1" Then
                                        DataGridView4.Item(14, m).Value = My.Resources.равно
                                        DataGridView4.Item(14, m).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                                        DataGridView4.Item(2, m).Style.ForeColor = Color.Black
                                        DataGridView4.Item(0, m).Style.ForeColor = Color.Black
                                        DataGridView4.Item(12, m).Style.ForeColor = Color.Black
                                    End If

                                    If matr_stoiki(j, 1) = "2" Then
                                        DataGridView4.Item(14, m).ToolTipText = "Новая стойка!!!"
                                        DataGridView4.Item(2, m).Style.ForeColor = Color.Red
                                        DataGridView4.Item(0, m).Style.ForeColor = Color.Red
                                        DataGridView4.Item(12, m).Style.ForeColor = Color.Red

                                        DataGridView4.Item(14, m).Value = My.Resources.Плюс
                                    End If


                                    Exit For
                                End If
                            Next
                        Next

                        For m = 0 To DataGridView4.RowCount - 1 Step +1
                            If DataGridView4.Item(14, m).Tag = "" Or DataGridView4.Item(14, m).Tag = Nothing Then
                                DataGridView4.Item(14, m).Tag = "1"
                                DataGridView4.Item(14, m).Value = My.Resources.равно
                                DataGridView4.Item(14, m).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                                DataGridView4.Item(2, m).Style.ForeColor = Color.Black
                                DataGridView4.Item(0, m).Style.ForeColor = Color.Black
                                DataGridView4.Item(12, m).Style.ForeColor = Color.Black
                            End If
                        Next
                    Catch ex As Exception

                    End Try

                End If


                ' The fitting table is saved and repainted only if a fitting was added.
                If flag6 = 1 Then
                    DataGridView5.Update()
                    Try
                        Me.КаталогTableAdapter.Update(Me.Database1DataSet1.Каталог)
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical + TopMostMsg, "Сообщение")
                        GoTo nesohraneno
                    End Try
                    Database1DataSet1.Каталог.AcceptChanges()
                    Try
                        For m = 0 To DataGridView5.RowCount - 1 Step +1
                            DataGridView5.Item(0, m).Value = CStr(m + 1)
                            ' Fittings added in this run are not in matr_arm and get status "1" in
                            ' the next loop.
                            For j = 0 To i5
                                If DataGridView5.Item(1, m).Value = matr_arm(j, 0) Then
                                    DataGridView5.Item(24, m).Tag = matr_arm(j, 1)

                                    If matr_arm(j, 1) = "0" Then
                                        DataGridView5.Item(24, m).Value = My.Resources.Неравно
                                        DataGridView5.Item(24, m).ToolTipText = "Позиции НЕ соответствуют!!!"
                                        DataGridView5.Item(2, m).Style.ForeColor = Color.Red
                                        DataGridView5.Item(3, m).Style.ForeColor = Color.Red
                                        DataGridView5.Item(0, m).Style.ForeColor = Color.Red
                                        DataGridView5.Item(11, m).Style.ForeColor = Color.Red
                                    End If

                                    If matr_arm(j, 1) = "1" Then
                                        DataGridView5.Item(24, m).Value = My.Resources.равно
                                        DataGridView5.Item(24, m).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                                        DataGridView5.Item(2, m).Style.ForeColor = Color.Black
                                        DataGridView5.Item(3, m).Style.ForeColor = Color.Black
                                        DataGridView5.Item(0, m).Style.ForeColor = Color.Black
                                        DataGridView5.Item(11, m).Style.ForeColor = Color.Black
                                    End If

                                    If matr_arm(j, 1) = "2" Then
                                        DataGridView5.Item(24, m).ToolTipText = "Новая позиция арматуры!!!"
                                        DataGridView5.Item(2, m).Style.ForeColor = Color.Red
                                        DataGridView5.Item(3, m).Style.ForeColor = Color.Red
                                        DataGridView5.Item(0, m).Style.ForeColor = Color.Red
                                        DataGridView5.Item(11, m).Style.ForeColor = Color.Red
                                        DataGridView5.Item(24, m).Value = My.Resources.Плюс
                                    End If

                                    Exit For
                                End If
                            Next
                        Next

                        For m = 0 To DataGridView5.RowCount - 1 Step +1
                            If DataGridView5.Item(24, m).Tag = "" Or DataGridView5.Item(24, m).Tag = Nothing Then
                                DataGridView5.Item(24, m).Tag = "1"
                                DataGridView5.Item(24, m).Value = My.Resources.равно
                                DataGridView5.Item(24, m).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                                DataGridView5.Item(2, m).Style.ForeColor = Color.Black
                                DataGridView5.Item(3, m).Style.ForeColor = Color.Black
                                DataGridView5.Item(0, m).Style.ForeColor = Color.Black
                                DataGridView5.Item(11, m).Style.ForeColor = Color.Black
                            End If
                        Next
                    Catch ex As Exception

                    End Try

                End If

                Try
                    ' Random.Next with equal bounds returns that bound, so the toast always
                    ' receives 2000 and a height of 100. A failure to show it is ignored.
                    Dim frm3 As New ToastForm(rng.Next(2000, 2000), "База данных ОБНОВЛЕНА!!!")
                    frm3.Height = rng.Next(100, 100)
                    frm3.Show()
                Catch ex As Exception

                End Try

                ' The last row of DataGridView1 becomes the current, selected cell. Exit Try then
                ' skips the rollback block below.
                DataGridView1.ClearSelection()
                DataGridView1.CurrentCell = DataGridView1.Item(0, DataGridView1.RowCount - 1)
                DataGridView1.Item(0, DataGridView1.RowCount - 1).Selected = True
                Exit Try

nesohraneno:
                ' A save failed. Rows of this run still marked added reached no database: the
                ' loaded entries they came from are marked new again, and every change not saved
                ' is undone, so nothing unsaved shows as added. Tables saved before hold no such
                ' rows and stay as they are.
                For Each row As DataRow In Database1DataSet1.Проект.Rows
                    ' An added project is matched to its incoming row by column 2 against item 1.
                    ' Convert.ToString turns Nothing and DBNull into empty strings, so empty cells
                    ' compare without throwing.
                    If row.RowState = DataRowState.Added Then
                        For n = 0 To DataGridView10.RowCount - 1
                            If Convert.ToString(DataGridView10.Item(2, n).Value) = Convert.ToString(row.Item(1)) Then
                                DataGridView10(9, n).Tag = "2"
                                DataGridView10(9, n).Value = My.Resources.Плюс
                                DataGridView10(9, n).ToolTipText = "Новый типовой проект!!!"
                                DataGridView10(2, n).Style.ForeColor = Color.Red
                                DataGridView10(0, n).Style.ForeColor = Color.Red
                                DataGridView10(4, n).Style.ForeColor = Color.Red
                            End If
                        Next
                    End If
                Next
                ' RejectChanges comes after the loop because it removes the added rows the loop
                ' reads; it also undoes any unsaved edits to existing rows in the table.
                Database1DataSet1.Проект.RejectChanges()
                For Each row As DataRow In Database1DataSet1.Провода_Zalnonix.Rows
                    If row.RowState = DataRowState.Added Then
                        For n = 0 To DataGridView20.RowCount - 1
                            ' Wires are matched on incoming columns 2, 3 and 8 against items 1, 2
                            ' and 7, the same three parts used as the wire key in the merge.
                            If Convert.ToString(DataGridView20.Item(2, n).Value) = Convert.ToString(row.Item(1)) And Convert.ToString(DataGridView20.Item(3, n).Value) = Convert.ToString(row.Item(2)) And Convert.ToString(DataGridView20.Item(8, n).Value) = Convert.ToString(row.Item(7)) Then
                                DataGridView20(29, n).Tag = "2"
                                DataGridView20(29, n).Value = My.Resources.Плюс
                                DataGridView20(29, n).ToolTipText = "Новый провод!!!"
                                DataGridView20(2, n).Style.ForeColor = Color.Red
                                DataGridView20(0, n).Style.ForeColor = Color.Red
                                DataGridView20(3, n).Style.ForeColor = Color.Red
                                DataGridView20(8, n).Style.ForeColor = Color.Red
                            End If
                        Next
                    End If
                Next
                ' Rejecting the wire table also removes the flags appended to existing rows' item
                ' 10, if those changes were not saved.
                Database1DataSet1.Провода_Zalnonix.RejectChanges()
                For Each row As DataRow In Database1DataSet1.Опора.Rows
                    If row.RowState = DataRowState.Added Then
                        For n = 0 To DataGridView30.RowCount - 1
                            ' Supports are matched on column 2 and the project name in column 12
                            ' against items 1 and 11.
                            If Convert.ToString(DataGridView30.Item(2, n).Value) = Convert.ToString(row.Item(1)) And Convert.ToString(DataGridView30.Item(12, n).Value) = Convert.ToString(row.Item(11)) Then
                                DataGridView30(27, n).Tag = "2"
                                DataGridView30(27, n).Value = My.Resources.Плюс
                                DataGridView30(27, n).ToolTipText = "Новая опора!!!"
                                DataGridView30(2, n).Style.ForeColor = Color.Red
                                DataGridView30(0, n).Style.ForeColor = Color.Red
                                DataGridView30(3, n).Style.ForeColor = Color.Red
                                DataGridView30(12, n).Style.ForeColor = Color.Red
                            End If
                        Next
                    End If
                Next
                Database1DataSet1.Опора.RejectChanges()
                For Each row As DataRow In Database1DataSet1._Стойка_ж_б.Rows
                    If row.RowState = DataRowState.Added Then
                        For n = 0 To DataGridView40.RowCount - 1
                            ' Posts are matched on column 2 and code column 12 against items 1 and
                            ' 11.
                            If Convert.ToString(DataGridView40.Item(2, n).Value) = Convert.ToString(row.Item(1)) And Convert.ToString(DataGridView40.Item(12, n).Value) = Convert.ToString(row.Item(11)) Then
                                DataGridView40(14, n).Tag = "2"
                                DataGridView40(14, n).Value = My.Resources.Плюс
                                DataGridView40(14, n).ToolTipText = "Новая стойка!!!"
                                DataGridView40(2, n).Style.ForeColor = Color.Red
                                DataGridView40(0, n).Style.ForeColor = Color.Red
                                DataGridView40(12, n).Style.ForeColor = Color.Red
                            End If
                        Next
                    End If
                Next
                Database1DataSet1._Стойка_ж_б.RejectChanges()
                For Each row As DataRow In Database1DataSet1.Каталог.Rows
                    If row.RowState = DataRowState.Added Then
                        For n = 0 To DataGridView50.RowCount - 1
                            ' Fittings are matched on column 2 and column 11 against items 1 and
                            ' 10.
                            If Convert.ToString(DataGridView50.Item(2, n).Value) = Convert.ToString(row.Item(1)) And Convert.ToString(DataGridView50.Item(11, n).Value) = Convert.ToString(row.Item(10)) Then
                                DataGridView50(24, n).Tag = "2"
                                DataGridView50(24, n).Value = My.Resources.Плюс
                                DataGridView50(24, n).ToolTipText = "Новая позиция арматуры!!!"
                                DataGridView50(2, n).Style.ForeColor = Color.Red
                                DataGridView50(3, n).Style.ForeColor = Color.Red
                                DataGridView50(0, n).Style.ForeColor = Color.Red
                                DataGridView50(11, n).Style.ForeColor = Color.Red
                            End If
                        Next
                    End If
                Next
                Database1DataSet1.Каталог.RejectChanges()

            End If
        Catch ex As Exception

        End Try
        ' The toolbar is switched back after every outcome, since these lines follow the outer
        ' Try.
        ToolStripTextBox1.Visible = False
        ToolStripLabel1.Visible = True
        ToolStripButton14.Visible = True
        ToolStripSplitButton1.Visible = True

    End Sub
End Class
