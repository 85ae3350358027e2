' Rebuilds the form's dependent grids when a new item is chosen in ComboBox100, using the already
' loaded grids of Первоначальная_База as its data source. It resets the sort and section state and
' empties the result grids. It then finds the chosen item in Первоначальная_База.DataGridView1 and
' adds a colored header row to DataGridView2. It sizes DataGridView3 to one row per wire, filling
' its combo cells from Первоначальная_База.DataGridView5, and fills ComboBox37 with wire counts
' for "ВЛН 0,4кВ" items. Next it adds one DataGridView2 row per matching
' Первоначальная_База.DataGridView3 record, packing that record's '^'-separated fields into text
' cells. Every step sits in its own Try with an empty Catch, so a failing step is skipped silently
' and the later steps still run.
Imports System.Data.SqlServerCe
Imports System.Drawing.Printing

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents Button25 As System.Windows.Forms.Button
    ''' <summary>
    ''' Wire-count selector. It is shown only for "ВЛН 0,4кВ" items, and its text then decides which
    ''' records are copied into DataGridView2.
    ''' </summary>
    Friend WithEvents ComboBox37 As System.Windows.Forms.ComboBox
    Friend WithEvents Button26 As System.Windows.Forms.Button

    Private Sub ComboBox100_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox100.SelectedIndexChanged
        ' pred is 1 while the grids are rebuilt and is set back to 0 as the handler's last
        ' statement.
        pred = 1
        Try
            PRAZDEL = ""
            PRAZDELV = ""
            PRAZDELgot = ""
            PRAZDELVgot = ""
            PSORT2 = "0"
            PSORTV2 = "0"
            ' Each grid is cleared and hidden only when it has rows, so an already empty grid
            ' keeps its current visibility.
            If DataGridView5.RowCount <> 0 Then
                DataGridView5.Rows.Clear()
                DataGridView5.Visible = False
            End If
            If DataGridView500.RowCount <> 0 Then
                DataGridView500.Rows.Clear()
                DataGridView500.Visible = False
            End If
            If DataGridView330.RowCount <> 0 Then
                DataGridView330.Rows.Clear()
                DataGridView330.Visible = False
            End If
        Catch ex As Exception
        End Try

        Try
            DataGridView60.Rows.Clear()
            DataGridView2.Rows.Clear()
            DataGridView2.Refresh()
            ' The scan stops at the first row whose column 1 equals the combo text. The ElseIf
            ' branch runs only when the last row is reached without a match. If DataGridView1 is
            ' empty, neither branch runs and DataGridView3 keeps its old rows.
            For i = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                If ComboBox100.Text = Первоначальная_База.DataGridView1.Item(1, i).Value Then


                    ToolTip1.SetToolTip(ComboBox100, Первоначальная_База.DataGridView1.Item(2, i).Value)
                    ToolStripLabel2.Text = Первоначальная_База.DataGridView1.Item(2, i).Value
                    Try
                        ' The first DataGridView2 row is a header for the chosen item: its name in
                        ' column 0, nulls in columns 3 and 4, and column 2 locked.
                        DataGridView2.Rows.Add()
                        DataGridView2.Item(0, DataGridView2.Rows.Count - 1).Value = ComboBox100.Text
                        DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = DBNull.Value
                        DataGridView2.Item(4, DataGridView2.RowCount - 1).Value = DBNull.Value
                        DataGridView2.Item(2, DataGridView2.Rows.Count - 1).ReadOnly = True

                        For j = 0 To DataGridView2.ColumnCount - 1
                            ' The row color follows Первоначальная.STILLEPRPO: 0 gives green, 1
                            ' gives dark gray and 2 gives maroon. Any other value leaves the
                            ' grid's default style.
                            If Первоначальная.STILLEPRPO = 0 Then
                                DataGridView2.Item(j, DataGridView2.Rows.Count - 1).Style.BackColor = Color.Green
                                DataGridView2.Item(j, DataGridView2.Rows.Count - 1).Style.ForeColor = Color.White
                                DataGridView2.Item(j, DataGridView2.Rows.Count - 1).Style.SelectionBackColor = Color.Green
                                DataGridView2.Item(j, DataGridView2.Rows.Count - 1).Style.SelectionForeColor = Color.White
                            End If
                            If Первоначальная.STILLEPRPO = 1 Then
                                DataGridView2.Item(j, DataGridView2.Rows.Count - 1).Style.BackColor = Color.FromArgb(64, 64, 64)
                                DataGridView2.Item(j, DataGridView2.Rows.Count - 1).Style.ForeColor = Color.White
                                DataGridView2.Item(j, DataGridView2.Rows.Count - 1).Style.SelectionBackColor = Color.FromArgb(64, 64, 64)
                                DataGridView2.Item(j, DataGridView2.Rows.Count - 1).Style.SelectionForeColor = Color.White
                            End If
                            If Первоначальная.STILLEPRPO = 2 Then
                                DataGridView2.Item(j, DataGridView2.Rows.Count - 1).Style.BackColor = Color.Maroon
                                DataGridView2.Item(j, DataGridView2.Rows.Count - 1).Style.ForeColor = Color.White
                                DataGridView2.Item(j, DataGridView2.Rows.Count - 1).Style.SelectionBackColor = Color.Maroon
                                DataGridView2.Item(j, DataGridView2.Rows.Count - 1).Style.SelectionForeColor = Color.White
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    DataGridView3.Columns(0).HeaderText = "Провод (1 шт.)"
                    Try
                        DataGridView3.Rows.Clear()
                        ' DataGridView3 restarts with exactly one row. Row 0 is the template whose
                        ' combo cells are filled below and, in the other branch, copied to make
                        ' more wire rows.
                        DataGridView3.RowCount = 1
                        DataGridView3.Refresh()

                    Catch ex As Exception
                    End Try

                    If Первоначальная_База.DataGridView1.Item(3, i).Value = "ВЛН 0,4кВ" Then
                        ComboBox37.Visible = True
                        Label22.Text = "Провод / количество:"
                        ComboBox37.Items.Clear()
                        Try
                            For j = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                ' Column 11 links a record to the chosen item and column 3 holds
                                ' its wire count. Each distinct count is added once.
                                If Первоначальная_База.DataGridView3.Item(11, j).Value = ComboBox100.Text Then
                                    If Not ComboBox37.Items.Contains(Первоначальная_База.DataGridView3.Item(3, j).Value) Then

                                        ComboBox37.Items.Add(Первоначальная_База.DataGridView3.Item(3, j).Value)
                                    End If
                                End If
                            Next
                            ' "4" is preferred as the default count when present; otherwise the
                            ' first count found is used, and nothing is selected if there are
                            ' none.
                            If ComboBox37.Items.Contains("4") Then
                                ComboBox37.Text = "4"
                            Else
                                If ComboBox37.Items.Count > 0 Then ComboBox37.Text = ComboBox37.Items(0).ToString

                            End If
                        Catch ex As Exception

                        End Try

                        Try
                            For i2 = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1

                                Try


                                    ' Column 10 is a '^'-separated list of flags. The position of
                                    ' the first "1" picks the DataGridView3 column whose row-0
                                    ' combo cell receives "column1 column2". Example: "0^0^1^1"
                                    ' puts the entry only into column 2, because Exit For stops at
                                    ' the first match.
                                    Dim qq() As String = Первоначальная_База.DataGridView5.Item(10, i2).Value.ToString.Split("^")
                                    For j = 0 To qq.Length - 1

                                        If qq(j) = "1" Then
                                            ' DirectCast throws when that cell is not a combo cell
                                            ' or the column does not exist. The per-row Catch then
                                            ' skips only that record.
                                            Dim dgvcmb = DirectCast(DataGridView3(j, 0), DataGridViewComboBoxCell)
                                            dgvcmb.Items.Add(Первоначальная_База.DataGridView5.Item(1, i2).Value.ToString + " " + Первоначальная_База.DataGridView5.Item(2, i2).Value.ToString)
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try

                            Next

                        Catch ex As Exception
                        End Try

                    Else
                        ComboBox37.Visible = False
                        Label22.Text = "7. Провод / кабель:"
                        For i21 = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1


                            Try


                                Dim qq() As String = Первоначальная_База.DataGridView5.Item(10, i21).Value.ToString.Split("^")
                                For j = 0 To qq.Length - 1

                                    If qq(j) = "1" Then
                                        Dim dgvcmb = DirectCast(DataGridView3(j, 0), DataGridViewComboBoxCell)
                                        dgvcmb.Items.Add(Первоначальная_База.DataGridView5.Item(1, i21).Value.ToString + " " + Первоначальная_База.DataGridView5.Item(2, i21).Value.ToString)
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception

                            End Try

                        Next
                        ' 1000 marks "no matching record". The loop keeps the smallest wire count
                        ' among matching records and stops early at 1, since no count can be
                        ' smaller.
                        Dim mmm As Integer = 1000
                        Try

                            For j = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                If Первоначальная_База.DataGridView3.Item(11, j).Value = ComboBox100.Text Then

                                    ' Only the comparison converts with CInt. A count that does
                                    ' not convert throws and ends the scan, keeping the smallest
                                    ' value seen up to that point.
                                    If CInt(Первоначальная_База.DataGridView3.Item(3, j).Value) < mmm Then
                                        mmm = Первоначальная_База.DataGridView3.Item(3, j).Value
                                        If mmm = 1 Then
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next
                        Catch ex As Exception
                        End Try


                        ' Row 0 already exists, so mmm - 1 copies give mmm wire rows. Example:
                        ' matching counts 3, 2 and 4 give mmm = 2 and one copy. With no match, mmm
                        ' stays 1000, the upper bound becomes 0 and no rows are added.
                        For j = 1 To If(mmm = 1000, 0, mmm - 1)
                            DataGridView3.Rows.AddCopy(0)
                        Next

                    End If

                    ' The header shows the final row count, e.g. "Провод (2 шт.)". The next step
                    ' relies on that same count when it filters records for items without
                    ' ComboBox37.
                    DataGridView3.Columns(0).HeaderText = "Провод (" & DataGridView3.Rows.Count & " шт.)"

                    DataGridView3.Columns(1).Visible = True
                    Exit For
                ElseIf i = Первоначальная_База.DataGridView1.Rows.Count - 1 Then
                    Try
                        DataGridView3.Rows.Clear()
                        DataGridView3.RowCount = 1
                        DataGridView3.Refresh()
                        ' With no matching item, the second column is hidden along with the reset
                        ' to a single row.
                        DataGridView3.Columns(1).Visible = False
                    Catch ex As Exception
                    End Try
                End If
            Next
        Catch ex As Exception
        End Try
        Try
            For x = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                If Первоначальная_База.DataGridView3.Item(11, x).Value = ComboBox100.Text Then
                    ' A row is kept when ComboBox37 is hidden and its wire count equals the number
                    ' of wire rows or, when ComboBox37 is shown, equals the chosen count. Or
                    ' evaluates both sides.
                    If (ComboBox37.Visible = False And Первоначальная_База.DataGridView3.Item(3, x).Value = CStr(DataGridView3.Rows.Count)) Or (ComboBox37.Visible = True And Первоначальная_База.DataGridView3.Item(3, x).Value = ComboBox37.Text) Then

                        DataGridView2.Rows.Add()
                        ' Each matching record becomes one row: name in column 0, column 2 of the
                        ' record in column 1, and "0" in column 2. The tooltip on column 0 keeps
                        ' the chosen item's name.
                        DataGridView2.Item(0, DataGridView2.Rows.Count - 1).Value = Первоначальная_База.DataGridView3.Item(1, x).Value
                        DataGridView2.Item(0, DataGridView2.Rows.Count - 1).ToolTipText = ComboBox100.Text

                        DataGridView2.Item(1, DataGridView2.Rows.Count - 1).Value = Первоначальная_База.DataGridView3.Item(2, x).Value
                        DataGridView2.Item(2, DataGridView2.Rows.Count - 1).Value = "0"
                        Try


                            ' Columns 4 and 12 are '^'-separated lists. Columns 16 and 24 are
                            ' joined first and then split together, so a '^' at the boundary
                            ' decides whether they stay separate entries.
                            Dim w0 As String() = Первоначальная_База.DataGridView3.Item(4, x).Value.ToString.Split("^")
                            Dim w1 As String() = Первоначальная_База.DataGridView3.Item(12, x).Value.ToString.Split("^")
                            Dim w2 As String = Первоначальная_База.DataGridView3.Item(16, x).Value + Первоначальная_База.DataGridView3.Item(24, x).Value
                            Dim w21() As String = w2.ToString.Split("^")

                            Try
                                ' Column 5 is built as "first part of column 4 * record column 5 *
                                ' шт. * first part of column 12". The tooltip holds the same text.
                                DataGridView2.Item(5, DataGridView2.Rows.Count - 1).Value = w0(0) + "*" + Первоначальная_База.DataGridView3.Item(5, x).Value + "*" + "шт.*" + w1(0)
                                DataGridView2.Item(5, DataGridView2.Rows.Count - 1).ToolTipText = w0(0) + "*" + Первоначальная_База.DataGridView3.Item(5, x).Value + "*" + "шт.*" + w1(0)

                                Dim s7 As String = ""
                                ' Parts 1 to 3 of column 12 become branch entries of the form
                                ' "0*label*value", joined with '^'. If column 12 has fewer than
                                ' four parts, indexing throws and the inner Catch skips everything
                                ' from here on, leaving columns 6 to 9 unset for that row.
                                If w1(1) <> "" Then s7 = "0*Абонентское ответвление (1-фазное)*" & w1(1)
                                If w1(2) <> "" Then

                                    If s7 = "" Then
                                        s7 = "0*Абонентское ответвление (3-фазное)*" & w1(2)
                                    Else
                                        s7 &= "^" & "0*Абонентское ответвление (3-фазное)*" & w1(2)
                                    End If
                                End If
                                If w1(3) <> "" Then

                                    If s7 = "" Then
                                        s7 = "0*Магистральное ответвление*" & w1(3)
                                    Else
                                        s7 &= "^" & "0*Магистральное ответвление*" & w1(3)
                                    End If
                                End If

                                For r = 0 To w21.Length - 1
                                    If w21(r) <> "" Then
                                        ' Each non-empty part loses everything up to and including
                                        ' its first ']' and everything from its first '#'.
                                        ' Example: "[a]b#c" becomes "b", which is then added as
                                        ' "0*b".
                                        If w21(r).Contains("]") Then
                                            w21(r) = w21(r).Remove(0, w21(r).IndexOf("]") + 1)

                                        End If
                                        If w21(r).Contains("#") Then
                                            Dim w21r As String() = w21(r).Split("#")
                                            w21(r) = w21r(0)
                                        End If
                                        If s7 = "" Then
                                            s7 = "0" & "*" & w21(r)
                                        Else
                                            s7 &= "^" & "0" & "*" & w21(r)
                                        End If
                                    End If
                                Next

                                DataGridView2.Item(6, DataGridView2.Rows.Count - 1).Value = s7

                                Try
                                    Dim s11 As String = ""

                                    ' The finished list is repeated once per wire row of
                                    ' DataGridView3, joined with '#'. Example: two rows and s7 =
                                    ' "A^B" give "A^B#A^B". An empty s7 with three rows gives
                                    ' "##".
                                    For t3 = 0 To DataGridView3.RowCount - 1
                                        If t3 = 0 Then
                                            s11 = DataGridView2.Item(6, DataGridView2.Rows.Count - 1).Value
                                        Else
                                            s11 = s11 + "#" + DataGridView2.Item(6, DataGridView2.Rows.Count - 1).Value

                                        End If
                                    Next

                                    DataGridView2.Item(6, DataGridView2.Rows.Count - 1).Value = s11

                                Catch ex As Exception

                                End Try
                                DataGridView2.Item(7, DataGridView2.Rows.Count - 1).Value = ""
                                DataGridView2.Item(8, DataGridView2.Rows.Count - 1).Value = ""
                                ' Columns 7 and 8 are filled only when column 12 has at least six
                                ' parts. Part 5 gets a leading '*' and part 4 is stored as is.
                                If w1.Length > 5 Then
                                    DataGridView2.Item(7, DataGridView2.Rows.Count - 1).Value = "*" & w1(5)
                                    DataGridView2.Item(8, DataGridView2.Rows.Count - 1).Value = w1(4)
                                End If
                                DataGridView2.Item(9, DataGridView2.Rows.Count - 1).Value = Первоначальная_База.DataGridView3.Item(4, x).Value.ToString
                                ' The first part of column 4 is split on '*'. Its first piece
                                ' becomes the tooltip and its second piece the Tag. When there is
                                ' no '*', reading the second piece throws after the tooltip has
                                ' been set, so the Tag stays unset.
                                Dim w01 As String() = w0(0).Split("*")
                                DataGridView2.Item(9, DataGridView2.Rows.Count - 1).ToolTipText = w01(0)
                                DataGridView2.Item(9, DataGridView2.Rows.Count - 1).Tag = w01(1)


                            Catch ex As Exception

                            End Try
                        Catch ex As Exception
                        End Try
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
        Try

            ' The downstream grids and their titles are reset, so results built for the previous
            ' item cannot stay on screen.
            DataGridView4.Rows.Clear()
            DataGridView60.Rows.Clear()
            DataGridView40.Rows.Clear()
            DataGridView400.Rows.Clear()
            TextBox22.Text = "Спецификация"
            TextBox220.Text = "Дополнительное оборудование"
            TextBox7.Text = "Ведомость объёмов работ"

            ToolStripLabel3.Text = ""
        Catch ex As Exception

        End Try
        ToolStripComboBox2.Items.Clear()
        Try

            For j = 0 To DataGridView3.RowCount - 1

                ' The VB string comparison treats Nothing as equal to "", so both empty and unset
                ' first cells are left out of the list.
                If DataGridView3.Item(0, j).Value <> "" Then ToolStripComboBox2.Items.Add(DataGridView3.Item(0, j).Value)
            Next
        Catch ex As Exception
        End Try
        Try
            DataGridView60.ClearSelection()
            DataGridView2.ClearSelection()
            ' Both buttons are shown after any selection, whether or not a matching item was
            ' found.
            Button25.Visible = True
            Button26.Visible = True

        Catch ex As Exception
        End Try
        pred = 0

    End Sub
End Class
