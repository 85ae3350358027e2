' A click handler shared by a toolbar button and four menu items opens the specification editor
' dialog for the rows checked in the main grid. It first copies the device lists of the visible
' checked rows into the dialog's checked list, pre-checking items by the choice in
' ToolStripComboBox1. It also gathers the distinct values of column 10 in order of first
' appearance. Each distinct value gets a block of ten rows in the dialog grid, labelled with fixed
' equipment categories, whose column-2 combo boxes are filled from the matching row of
' Первоначальная_База.DataGridView3. SPE decides whether options are routed to rows by an "N]"
' prefix or repeated in the first eight rows, and the dialog is then shown modally.
Imports System.Data.SqlServerCe

Partial Public Class Редактор
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripButton23_Click(sender As Object, e As EventArgs) Handles ToolStripButton23.Click, ToolStripMenuItem33.Click, ToolStripMenuItem35.Click, ToolStripMenuItem36.Click, ToolStripMenuItem37.Click
        ' The row-count check sits in its own Try, so if reading the rows throws, the empty Catch
        ' lets execution go on to the line check instead of leaving the handler.
        Try
            If DataGridView1.Rows.Count = 0 Then
                MsgBox("Файл НЕ ЗАГРУЖЕН!!!", vbCritical + vbSystemModal, "Ошибка")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        ' "!Все" is refused unless the combo holds exactly two items, so showing all lines is only
        ' accepted when a single line exists besides the "!Все" entry.
        If ComboBox1.Text = "!Все" And ComboBox1.Items.Count <> 2 Then MsgBox("Выберите линию!!!", vbCritical + vbSystemModal, "Ошибка") : Exit Sub
        Редактор_спецификация.Close()
        ' An equipment column's menu marks its poles by rule: 1 all, 2 and 3 every 100 and 200 m, 4 the ends.
        REDSPEC = If(sender Is ToolStripMenuItem33, 1, If(sender Is ToolStripMenuItem35, 2, If(sender Is ToolStripMenuItem36, 3, If(sender Is ToolStripMenuItem37, 4, 5))))
        ' ShowDialog is inside this same Try, so any exception while building the dialog ends the
        ' handler silently and the dialog never opens.
        Try
            ' Slots 0 to 500 hold up to 501 distinct column-10 values; a 502nd distinct value
            ' raises an index error, which the outer Catch absorbs.
            Dim ORD1 As String() = New String(500) {}
            ' O1 is both the number of distinct values found and the next free slot in ORD1.
            Dim O1 As Integer = 0
            ' Accumulates every device-list string already added to the dialog, each one
            ' followed by a line feed.
            Dim DE As String = vbLf
            Редактор_спецификация.CheckedListBox1.Items.Clear()

            ' A row counts only when it is visible and its column-1 checkbox is True; kol is
            ' raised once per such row, on top of whatever value it already holds.
            For z = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1.Rows(z).Visible = True And DataGridView1(1, z).Value = True Then
                    Редактор_спецификация.kol = Редактор_спецификация.kol + 1
                    Try
                        Dim we = DataGridView1(9, z).Value
                        ' This is a whole-entry test against all lists added so far. A device list
                        ' that was already added is skipped entirely, and its devices are
                        ' not added again.
                        If DE.Contains(vbLf & we & vbLf) = False Then
                            ' Splitting "A; B;C" on ";" gives "A", " B" and "C"; the next step
                            ' removes just one leading space, so "  B" would remain " B".
                            Dim DEV() As String = we.Split(";")
                            For p = 0 To DEV.Length - 1
                                Dim DEV_1 As String = ""
                                DEV_1 = DEV(p)
                                If DEV_1.StartsWith(" ") Then
                                    DEV_1 = DEV_1.Remove(0, 1)
                                End If
                                ' Add returns the new item's index, which is needed to set its
                                ' check state right away.
                                Dim idx As Integer = Редактор_спецификация.CheckedListBox1.Items.Add(DEV_1)
                                ' With ToolStripComboBox1 empty, devices are added but none are
                                ' checked.
                                If ToolStripComboBox1.Text <> "" Then
                                    ' Index 0 checks every device; the jump to ЕЕ lands on Next
                                    ' and only skips the position test below.
                                    If ToolStripComboBox1.SelectedIndex = 0 Then Редактор_спецификация.CheckedListBox1.SetItemChecked(idx, True) : GoTo ЕЕ
                                    ' Any other index N checks the device at position N-1 in each
                                    ' list, e.g. index 2 checks the second device of every list
                                    ' added.
                                    If p = ToolStripComboBox1.SelectedIndex - 1 Then
                                        Редактор_спецификация.CheckedListBox1.SetItemChecked(idx, True)
                                    End If
                                End If
ЕЕ:
                            Next
                            ' The list is recorded only after all its devices are added; the test
                            ' above compares whole strings, so "A;B" and "B;A" are both added and
                            ' their devices appear twice.
                            DE += we & vbLf
                        End If
                    Catch ex As Exception

                    End Try
                    ' The first value is stored without searching, because the loop below needs at
                    ' least one stored entry to compare against.
                    If O1 = 0 Then
                        ORD1(O1) = DataGridView1(10, z).Value
                        O1 = O1 + 1
                    Else
                        ' Linear search over the stored values: a match skips the row, and
                        ' reaching the last slot without a match appends the value. For column-10
                        ' values X, Y, X this leaves ORD1 = X, Y with O1 = 2, so the dialog grid
                        ' gets 20 rows.
                        For w = 0 To O1 - 1
                            If ORD1(w) = DataGridView1(10, z).Value Then
                                GoTo ГО
                            Else
                                If w = O1 - 1 Then
                                    ORD1(O1) = DataGridView1(10, z).Value
                                    O1 = O1 + 1
                                    GoTo ГО
                                End If
                            End If
                        Next
                    End If
ГО:
                End If
            Next

            Редактор_спецификация.DataGridView1.RowCount = O1 * 10

            ' In this branch each option is routed to one row of the block by its "N]" prefix;
            ' every other SPE value uses the branch further down.
            If SPE = 1 Or SPE = 0 Then
                For z1 = 0 To O1 - 1
                    Редактор_спецификация.DataGridView1(0, z1 * 10).Value = ORD1(z1)
                    Try
                        ' Only the first base row whose column 1 equals the value is used, since
                        ' Exit For leaves the search once it has been processed.
                        For z = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                            If Первоначальная_База.DataGridView3(1, z).Value = ORD1(z1) Then 'Ищем в первоначальной базе Приказ
                                ' Columns 16 and 24 are joined directly with no separator, so
                                ' their pieces are split together on "^".
                                Dim pr_lk_type As String = Первоначальная_База.DataGridView3(16, z).Value + Первоначальная_База.DataGridView3(24, z).Value
                                Dim type() As String = pr_lk_type.Split("^")
                                Dim type_1() As String

                                For zz = 0 To type.Length - 1
                                    ' Only the text before the first "*" of each piece is used as
                                    ' an option.
                                    type_1 = type(zz).ToString.Split("*")
                                    Dim cell As DataGridViewComboBoxCell
                                    For i = 0 To 9
                                        ' Marker N] sends the option to row N-1 of the block. For
                                        ' "3]ABC" the tests at i=0 and i=1 fail; at i=2 the first
                                        ' two characters are removed and "ABC" is added to row
                                        ' z1*10+2, the ОПН row. Later tests then check the
                                        ' shortened text, and a piece with no marker is added
                                        ' nowhere.
                                        If i = 0 And type_1(0).Contains("1]") Then
                                            cell = CType(Редактор_спецификация.DataGridView1(2, z1 * 10 + i), DataGridViewComboBoxCell)
                                            type_1(0) = type_1(0).Remove(0, 2)
                                            cell.Items.Add(type_1(0))
                                        End If
                                        If i = 1 And type_1(0).Contains("2]") Then
                                            cell = CType(Редактор_спецификация.DataGridView1(2, z1 * 10 + i), DataGridViewComboBoxCell)
                                            type_1(0) = type_1(0).Remove(0, 2)
                                            cell.Items.Add(type_1(0))
                                        End If
                                        If i = 2 And type_1(0).Contains("3]") Then
                                            cell = CType(Редактор_спецификация.DataGridView1(2, z1 * 10 + i), DataGridViewComboBoxCell)
                                            type_1(0) = type_1(0).Remove(0, 2)
                                            cell.Items.Add(type_1(0))
                                        End If
                                        If i = 3 And type_1(0).Contains("4]") Then
                                            cell = CType(Редактор_спецификация.DataGridView1(2, z1 * 10 + i), DataGridViewComboBoxCell)
                                            type_1(0) = type_1(0).Remove(0, 2)
                                            cell.Items.Add(type_1(0))
                                        End If
                                        If i = 4 And type_1(0).Contains("5]") Then
                                            cell = CType(Редактор_спецификация.DataGridView1(2, z1 * 10 + i), DataGridViewComboBoxCell)
                                            type_1(0) = type_1(0).Remove(0, 2)
                                            cell.Items.Add(type_1(0))
                                        End If
                                        If i = 5 And type_1(0).Contains("6]") Then
                                            cell = CType(Редактор_спецификация.DataGridView1(2, z1 * 10 + i), DataGridViewComboBoxCell)
                                            type_1(0) = type_1(0).Remove(0, 2)
                                            cell.Items.Add(type_1(0))
                                        End If
                                        If i = 6 And type_1(0).Contains("7]") Then
                                            cell = CType(Редактор_спецификация.DataGridView1(2, z1 * 10 + i), DataGridViewComboBoxCell)
                                            type_1(0) = type_1(0).Remove(0, 2)
                                            cell.Items.Add(type_1(0))
                                        End If
                                        If i = 7 And type_1(0).Contains("8]") Then
                                            cell = CType(Редактор_спецификация.DataGridView1(2, z1 * 10 + i), DataGridViewComboBoxCell)
                                            type_1(0) = type_1(0).Remove(0, 2)
                                            cell.Items.Add(type_1(0))
                                        End If
                                        If i = 8 And type_1(0).Contains("9]") Then
                                            cell = CType(Редактор_спецификация.DataGridView1(2, z1 * 10 + i), DataGridViewComboBoxCell)
                                            type_1(0) = type_1(0).Remove(0, 2)
                                            cell.Items.Add(type_1(0))
                                        End If
                                        ' "10]" does not contain "1]", so a ten marker is not
                                        ' taken by the i=0 test. Everything through the first "]"
                                        ' is removed here, so "10]ABC" becomes "ABC" in row
                                        ' z1*10+9.
                                        If i = 9 And type_1(0).Contains("10]") Then
                                            cell = CType(Редактор_спецификация.DataGridView1(2, z1 * 10 + i), DataGridViewComboBoxCell)
                                            type_1(0) = type_1(0).Remove(0, type_1(0).IndexOf("]") + 1)
                                            cell.Items.Add(type_1(0))
                                        End If

                                    Next
                                Next
                                Exit For
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                    ' Only the first row of each block is coloured, in columns 0 to 2: 0 gives
                    ' light green, 1 gray and 2 misty rose; any other value keeps the default
                    ' colour. Column 1 then receives the ten category names in the same order as
                    ' the markers 1] to 10].
                    If Первоначальная.STILLEPRPO = 0 Then
                        Редактор_спецификация.DataGridView1(0, z1 * 10).Style.BackColor = Color.FromArgb(192, 255, 192)
                        Редактор_спецификация.DataGridView1(1, z1 * 10).Style.BackColor = Color.FromArgb(192, 255, 192)
                        Редактор_спецификация.DataGridView1(2, z1 * 10).Style.BackColor = Color.FromArgb(192, 255, 192)
                    End If
                    If Первоначальная.STILLEPRPO = 1 Then
                        Редактор_спецификация.DataGridView1(0, z1 * 10).Style.BackColor = Color.Gray
                        Редактор_спецификация.DataGridView1(1, z1 * 10).Style.BackColor = Color.Gray
                        Редактор_спецификация.DataGridView1(2, z1 * 10).Style.BackColor = Color.Gray
                    End If
                    If Первоначальная.STILLEPRPO = 2 Then
                        Редактор_спецификация.DataGridView1(0, z1 * 10).Style.BackColor = Color.MistyRose
                        Редактор_спецификация.DataGridView1(1, z1 * 10).Style.BackColor = Color.MistyRose
                        Редактор_спецификация.DataGridView1(2, z1 * 10).Style.BackColor = Color.MistyRose
                    End If
                    Редактор_спецификация.DataGridView1(1, z1 * 10).Value = "Заземление"
                    Редактор_спецификация.DataGridView1(1, z1 * 10 + 1).Value = "Разрядник"
                    Редактор_спецификация.DataGridView1(1, z1 * 10 + 2).Value = "ОПН"
                    Редактор_спецификация.DataGridView1(1, z1 * 10 + 3).Value = "Светильник"
                    Редактор_спецификация.DataGridView1(1, z1 * 10 + 4).Value = "Светильник LED"
                    Редактор_спецификация.DataGridView1(1, z1 * 10 + 5).Value = "Разъединитель"
                    Редактор_спецификация.DataGridView1(1, z1 * 10 + 6).Value = "Переносное заземление"
                    Редактор_спецификация.DataGridView1(1, z1 * 10 + 7).Value = "Кабельная муфта"
                    Редактор_спецификация.DataGridView1(1, z1 * 10 + 8).Value = "Дополнительно №1"
                    Редактор_спецификация.DataGridView1(1, z1 * 10 + 9).Value = "Дополнительно №2"
                Next
            Else
                ' Here options are not routed by marker; each one goes into several rows of the
                ' block.
                For z1 = 0 To O1 - 1
                    Редактор_спецификация.DataGridView1(0, z1 * 10).Value = ORD1(z1)
                    Try
                        For z = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                            If Первоначальная_База.DataGridView3(1, z).Value = ORD1(z1) Then 'Ищем в первоначальной базе Приказ
                                Dim pr_lk_type As String = Первоначальная_База.DataGridView3(16, z).Value + Первоначальная_База.DataGridView3(24, z).Value
                                Dim type() As String = pr_lk_type.Split("^")
                                Dim type_1() As String

                                For zz = 0 To type.Length - 1
                                    type_1 = type(zz).ToString.Split("*")
                                    Dim cell As DataGridViewComboBoxCell
                                    ' Only rows 0 to 7 of the block get options, so the two
                                    ' "Дополнительно" rows keep empty combo boxes in this branch.
                                    For i = 0 To 7
                                        cell = CType(Редактор_спецификация.DataGridView1(2, z1 * 10 + i), DataGridViewComboBoxCell)
                                        ' The marker up to the first "]" is removed on the first
                                        ' pass, so "4]ABC" is added as "ABC" to all eight cells;
                                        ' text without "]" is added unchanged.
                                        If type_1(0).Contains("]") Then type_1(0) = type_1(0).Remove(0, type_1(0).IndexOf("]") + 1)
                                        cell.Items.Add(type_1(0))
                                    Next
                                Next
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    If Первоначальная.STILLEPRPO = 0 Then
                        Редактор_спецификация.DataGridView1(0, z1 * 10).Style.BackColor = Color.FromArgb(192, 255, 192)
                        Редактор_спецификация.DataGridView1(1, z1 * 10).Style.BackColor = Color.FromArgb(192, 255, 192)
                        Редактор_спецификация.DataGridView1(2, z1 * 10).Style.BackColor = Color.FromArgb(192, 255, 192)
                    End If

                    If Первоначальная.STILLEPRPO = 1 Then
                        Редактор_спецификация.DataGridView1(0, z1 * 10).Style.BackColor = Color.Gray
                        Редактор_спецификация.DataGridView1(1, z1 * 10).Style.BackColor = Color.Gray
                        Редактор_спецификация.DataGridView1(2, z1 * 10).Style.BackColor = Color.Gray
                    End If
                    If Первоначальная.STILLEPRPO = 2 Then
                        Редактор_спецификация.DataGridView1(0, z1 * 10).Style.BackColor = Color.MistyRose
                        Редактор_спецификация.DataGridView1(1, z1 * 10).Style.BackColor = Color.MistyRose
                        Редактор_спецификация.DataGridView1(2, z1 * 10).Style.BackColor = Color.MistyRose
                    End If
                    Редактор_спецификация.DataGridView1(1, z1 * 10).Value = "Заземление"
                    Редактор_спецификация.DataGridView1(1, z1 * 10 + 1).Value = "Разрядник"
                    Редактор_спецификация.DataGridView1(1, z1 * 10 + 2).Value = "ОПН"
                    Редактор_спецификация.DataGridView1(1, z1 * 10 + 3).Value = "Светильник"
                    Редактор_спецификация.DataGridView1(1, z1 * 10 + 4).Value = "Светильник LED"
                    Редактор_спецификация.DataGridView1(1, z1 * 10 + 5).Value = "Разъединитель"
                    Редактор_спецификация.DataGridView1(1, z1 * 10 + 6).Value = "Переносное заземление"
                    Редактор_спецификация.DataGridView1(1, z1 * 10 + 7).Value = "Кабельная муфта"
                    Редактор_спецификация.DataGridView1(1, z1 * 10 + 8).Value = "Дополнительно №1"
                    Редактор_спецификация.DataGridView1(1, z1 * 10 + 9).Value = "Дополнительно №2"
                Next
            End If
            ' The main grid has no selected or current cell while the modal dialog is open.
            DataGridView1.ClearSelection()
            DataGridView1.CurrentCell = Nothing
            Редактор_спецификация.ShowDialog(Me)
        Catch ex As Exception

        End Try
    End Sub

End Class
