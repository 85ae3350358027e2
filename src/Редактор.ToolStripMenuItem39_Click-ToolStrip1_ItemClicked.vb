' Menu and toolstrip handlers of the editor form work on the checked, visible rows of
' DataGridView1 and, for the first handler, on blocks in the open CAD drawing. The first handler
' clears each row's equipment flags in columns 30–39, writes "0" into column 21 and into attribute
' 9 of the drawing object whose handle is in column 0, and, when ZNA is 1, erases the matching
' blocks from the drawing. The combo handler rebuilds the same flag columns from the text in
' column 21. The shared koff flag is set to 1 while the clearing or combo work runs and back to 0
' at the end, and the combo handler skips its work unless koff is 0.
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Management ' пространство имён для WMI
Partial Public Class Редактор
    Inherits System.Windows.Forms.Form

#Region "Объявление глобальных переменных обеих форм"


    ''' <summary>
    ''' Declared WithEvents so that the Handles ToolStrip1.ItemClicked clause further down can bind
    ''' to this toolstrip.
    ''' </summary>
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
#End Region
#Region "обнуление точек"
    ''' <summary>
    ''' Clears equipment on the selected rows: grid flags first, then attribute 9 of each linked
    ''' block, then, if ZNA is 1, the blocks themselves in the drawing. Every early exit jumps to
    ''' the ra label so that koff is reset to 0.
    ''' </summary>
    Private Sub ToolStripMenuItem39_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem39.Click ' обнуление точек

        ' Raised for the whole run and lowered at ra; while it is 1 the combo handler below does
        ' nothing.
        koff = 1

        Try
            Try
                ' An empty grid means there is nothing to clear, so a message is shown and nothing
                ' else runs.
                If DataGridView1.Rows.Count = 0 Then ' Файл НЕ ЗАГРУЖЕН !!!
                    MsgBox("Файл НЕ ЗАГРУЖЕН!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo ra
                End If
            Catch ex As Exception

            End Try


            Try
                ' Blocks the run when both combos are on "!Все" and each offers more than two
                ' entries, so that only a single line is processed.
                If ComboBox1.Text = "!Все" And ComboBox2.Text = "!Все" And ComboBox1.Items.Count > 2 And ComboBox2.Items.Count > 2 Then

                    MsgBox("Выбери линию (только одну)!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo ra
                End If
            Catch ex As Exception

            End Try

            For i As Integer = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1.Rows(i).Visible = True And DataGridView1(1, i).Value = True Then
                    ' Only flags whose cell Tag is 1 survive. For example, a row with Tag 1 on
                    ' column 33 keeps that check, and the other nine are cleared.
                    For j As Integer = 30 To 39
                        If DataGridView1(j, i).Tag <> 1 Then
                            DataGridView1(j, i).Value = False
                        End If
                    Next
                    DataGridView1(21, i).Value = "0"
                    Try
                        Dim Stroka = Nothing

                        ' Column 0 holds the handle of the drawing object for this row; its
                        ' attribute at index 9 is given the same "0" as column 21, and Update
                        ' makes the drawing show it. A failure here leaves the grid change in
                        ' place and moves on to the next row.
                        Stroka = Activdoc.HandleToObject(DataGridView1(0, i).Value)
                        Dim SdvigCommit = Stroka.GetAttributes
                        SdvigCommit(9).TextString = DataGridView1(21, i).Value
                        Stroka.Update()
                    Catch ex As Exception

                    End Try
                End If
            Next


            Try ' Сообщение "ОБОРУДОВАНИЕ УДАЛЕНО!"

                ' Random.Next with equal bounds returns that bound, so the toast always gets 2000
                ' and a height of 100.
                Dim Toast = New ToastForm(rng.Next(2000, 2000), "Оборудование удалено!!!") With {.Height = rng.Next(100, 100)}
                Toast.Show()

            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try

        ' Drawing cleanup runs only when ZNA is 1, after the grid has already been changed.
        If ZNA = 1 Then
            Try 'удаляем сокол на всех моделях
                Dim ii As Integer = 0
                ' If ii comes back as 1, the drawing is left as it is.
                Form1.FunCADminus(ii, AcadApp)
                If ii = 1 Then GoTo ra
                Try
                    Activdoc.Activate()
                Catch ex As Exception
                    GoTo ra
                End Try
                For i As Integer = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1.Rows(i).Visible = True And DataGridView1(1, i).Value = True Then
                        Try
                            Dim sss = Nothing

                            Dim pter(2) As Double
                            ' The cell holds the insertion point as "X;Y". For "150;200" pter
                            ' becomes (150, 200, 0).
                            Dim pp = (DataGridView1(WM_SETREDRAW, i).Value.ToString).Split(";")

                            pter(0) = pp(0)
                            pter(1) = pp(1)
                            pter(2) = 0

                            Dim pt1(2) As Double
                            Dim pt2(2) As Double
                            Dim xs(2) As Double
                            Dim ys(2) As Double


                            ' Corners of a 4-unit box around the point: with (150, 200) they are
                            ' (148, 198) and (152, 202). Non-NanoCAD hosts select with this box.
                            pt1(0) = pter(0) - 2
                            pt1(1) = pter(1) - 2
                            pt1(2) = 0
                            pt2(0) = pter(0) + 2
                            pt2(1) = pter(1) + 2
                            pt2(2) = 0

                            ' xs and ys are the two opposite corners of a zoom window 80 units
                            ' wide, not separate X and Y arrays: (110, 160) to (190, 240) for the
                            ' example point.
                            xs(0) = pter(0) - 40
                            xs(1) = pter(1) - 40
                            xs(2) = 0
                            ys(0) = pter(0) + 40
                            ys(1) = pter(1) + 40
                            ys(2) = 0

                            Try

                                Activdoc.Application.ZoomWindow(xs, ys)
                                Dim selectionSet As Object
                                ' An existing set named "Sokol79" is deleted first so that the Add
                                ' below can create a fresh set under that name on every row.
                                For Each selectionSet In Activdoc.SelectionSets

                                    If selectionSet.Name = "Sokol79" Then

                                        selectionSet.Delete()

                                        Exit For

                                    End If
                                Next selectionSet

                                Dim fi(1) As Short
                                Dim di(1) As Object

                                ReDim fi(1), di(1)

                                ' DXF group codes: 0 filters by entity type (block insert) and 8
                                ' by layer, so only inserts on the "Блок_дополнительное
                                ' оборудование" layer are selected.
                                fi(0) = 0 'тип фильтра
                                di(0) = "insert" 'имя блока

                                fi(1) = 8
                                di(1) = "Блок_дополнительное оборудование"


                                selectionSet = Activdoc.SelectionSets.Add("Sokol79")


                                ' NanoCAD selects with mode 5 (all entities that pass the filter),
                                ' so nearness is tested in code; other hosts use mode 1, a
                                ' crossing box between pt1 and pt2.
                                If progIDstr = "NanoCAD.Application" Then
                                    selectionSet.Select(5, , , fi, di)

                                    For Each entity1 In selectionSet
                                        If entity1.ObjectName = "AcDbBlockReference" Then
                                            If entity1.EffectiveName = "Блок_Дополнительно_Нилед" Then
                                                Dim s(2) As Double
                                                s = entity1.Insertionpoint
                                                ' Deletes only an insert within 2 units on both
                                                ' axes. Point (150, 200) and insertion (151.5, 199)
                                                ' give differences of 1.5 and 1, so it is erased.
                                                If Math.Abs(pter(0) - s(0)) < 2 And Math.Abs(pter(1) - s(1)) < 2 Then
                                                    entity1.delete()
                                                End If
                                            End If

                                        End If
                                    Next

                                Else
                                    selectionSet.Select(1, pt1, pt2, fi, di) '   получение выбора

                                    For Each entity1 In selectionSet

                                        ' Among the filtered inserts, only those whose effective
                                        ' block name is "Блок_Дополнительно_Нилед" are erased.
                                        If entity1.ObjectName = "AcDbBlockReference" Then
                                            If entity1.EffectiveName = "Блок_Дополнительно_Нилед" Then
                                                entity1.delete()
                                            End If
                                        End If
                                    Next
                                End If

                            Catch ex As Exception

                            End Try
                        Catch ex As Exception

                        End Try
                    End If
                Next
                ' Called once after all rows, so the application refreshes the drawing a single
                ' time.
                AcadApp.Update()
            Catch ex As Exception

            End Try
        End If

' Shared exit for every early jump; koff goes back to 0 so the combo handler works again.
ra:

        koff = 0
    End Sub


#End Region

#Region "exit"
    ''' <summary>
    ''' Rebuilds the flag columns 30–39 of the selected rows from the "^"-separated entries in
    ''' column 21, filtered by the line chosen in ToolStripComboBox1. It runs only when the combo
    ''' has text and koff is 0, and holds koff at 1 meanwhile.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged

        Try
            If ToolStripComboBox1.Text <> "" And koff = 0 Then
                koff = 1
                DataGridView1.Visible = False

                For i As Integer = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1.Rows(i).Visible = True And DataGridView1(1, i).Value = True Then

                        DataGridView1(30, i).Value = False
                        DataGridView1(31, i).Value = False
                        DataGridView1(32, i).Value = False
                        DataGridView1(33, i).Value = False
                        DataGridView1(34, i).Value = False
                        DataGridView1(35, i).Value = False
                        DataGridView1(36, i).Value = False
                        DataGridView1(37, i).Value = False
                        DataGridView1(38, i).Value = False
                        DataGridView1(39, i).Value = False
                        Try
                            ' After the reset, Tag 1 brings back the checks in columns 30–35 and
                            ' 37.
                            If DataGridView1(30, i).Tag = 1 Then
                                DataGridView1(30, i).Value = True
                            End If
                            If DataGridView1(31, i).Tag = 1 Then
                                DataGridView1(31, i).Value = True
                            End If
                            If DataGridView1(32, i).Tag = 1 Then
                                DataGridView1(32, i).Value = True
                            End If
                            If DataGridView1(33, i).Tag = 1 Then
                                DataGridView1(33, i).Value = True
                            End If
                            If DataGridView1(34, i).Tag = 1 Then
                                DataGridView1(34, i).Value = True
                            End If
                            If DataGridView1(35, i).Tag = 1 Then
                                DataGridView1(35, i).Value = True
                            End If

                            If DataGridView1(37, i).Tag = 1 Then
                                DataGridView1(37, i).Value = True
                            End If
                        Catch ex As Exception

                        End Try

                        ' Each "^" part is one entry. A token "n]" inside it sets column 29+n, so
                        ' "3]" sets 32 and "10]" sets 39.
                        Dim mas() As String = DataGridView1(21, i).Value.ToString.Split("^")

                        ' "Все" takes every entry in the cell, with no filtering by line.
                        If ToolStripComboBox1.Text = "Все" Then

                            For j As Integer = 0 To mas.Length - 1
                                If mas(j).Contains("1]") Then

                                    DataGridView1(30, i).Value = True

                                End If


                                If mas(j).Contains("2]") Then

                                    DataGridView1(31, i).Value = True

                                End If


                                If mas(j).Contains("3]") Then

                                    DataGridView1(32, i).Value = True

                                End If


                                If mas(j).Contains("4]") Then

                                    DataGridView1(33, i).Value = True

                                End If


                                If mas(j).Contains("5]") Then

                                    DataGridView1(34, i).Value = True

                                End If


                                If mas(j).Contains("6]") Then

                                    DataGridView1(35, i).Value = True

                                End If


                                If mas(j).Contains("7]") Then

                                    DataGridView1(36, i).Value = True

                                End If


                                If mas(j).Contains("8]") Then

                                    DataGridView1(37, i).Value = True

                                End If


                                If mas(j).Contains("9]") Then

                                    DataGridView1(38, i).Value = True

                                End If


                                If mas(j).Contains("10]") Then

                                    DataGridView1(39, i).Value = True

                                End If
                                ' "20]" sets two columns at once, 35 and 37.
                                If mas(j).Contains("20]") Then

                                    DataGridView1(35, i).Value = True
                                    DataGridView1(37, i).Value = True

                                End If


                            Next

                        Else


                            Try
                                For j As Integer = 0 To mas.Length - 1
                                    ' The part before "*" must split by ";" into exactly two
                                    ' pieces, and the second piece must equal the combo's selected
                                    ' index as text. Example: entry "abc;2*3]" with index 2 gives
                                    ' ["abc", "2"], which matches, and "3]" then sets column 32.
                                    Dim _bank As String() = mas(j).ToString.Split("*")
                                    Dim _bank1 As String() = _bank(0).ToString.Split(";")

                                    If _bank1.Length = 2 Then
                                        If _bank1(1) = CType(ToolStripComboBox1.SelectedIndex, String) Then

                                            If mas(j).Contains("1]") Then
                                                DataGridView1(30, i).Value = True

                                            End If


                                            If mas(j).Contains("2]") Then
                                                DataGridView1(31, i).Value = True

                                            End If


                                            If mas(j).Contains("3]") Then
                                                DataGridView1(32, i).Value = True

                                            End If


                                            If mas(j).Contains("4]") Then
                                                DataGridView1(33, i).Value = True

                                            End If


                                            If mas(j).Contains("5]") Then
                                                DataGridView1(34, i).Value = True

                                            End If


                                            If mas(j).Contains("6]") Then
                                                DataGridView1(35, i).Value = True

                                            End If


                                            If mas(j).Contains("7]") Then
                                                DataGridView1(36, i).Value = True

                                            End If


                                            If mas(j).Contains("8]") Then
                                                DataGridView1(37, i).Value = True

                                            End If


                                            If mas(j).Contains("9]") Then
                                                DataGridView1(38, i).Value = True

                                            End If


                                            If mas(j).Contains("10]") Then
                                                DataGridView1(39, i).Value = True

                                            End If

                                            If mas(j).Contains("20]") Then

                                                DataGridView1(35, i).Value = True
                                                DataGridView1(37, i).Value = True

                                            End If


                                        End If
                                    End If
                                Next
                            Catch ex As Exception

                            End Try

                        End If

                    End If

                Next

            End If
        Catch ex As Exception

        End Try
        DataGridView1.Visible = True
        koff = 0
    End Sub


    ''' <summary>
    ''' A click on the button part opens its drop-down, so both parts of the split button show the
    ''' menu.
    ''' </summary>
    Private Sub ToolStripSplitButton2_ButtonClick(sender As Object, e As EventArgs) Handles ToolStripSplitButton2.ButtonClick
        Try
            ToolStripSplitButton2.ShowDropDown()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As EventArgs) Handles ToolStrip1.ItemClicked
        Try
            ' Fits the progress bar to the toolstrip, leaving 190 pixels for the other items: a
            ' toolstrip 800 wide gives a bar 610 wide.
            ToolStripProgressBar1.Width = ToolStrip1.Width - 190

        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
