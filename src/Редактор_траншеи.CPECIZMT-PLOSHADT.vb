' Stores each section's item list as text in column 6 of BazaT and keeps the grids in step with
' it. BAZAIZMT writes the rows of DataGridView1T into the selected section's record, then calls
' CPECIZMT, which rebuilds DataGridView2T from the records of all sections. MOZHNOIZMT is the
' shared gate: CPECIZMT holds it at 0 while refilling, so BAZAIZMT does nothing during that time,
' and sets it back to 1 at the end. PLOSHADT works apart from these, computing the section area
' from the shape and size boxes and writing what is left over into the remainder row of
' DataGridView1T.
Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    'изменения в траншеи
    ''' <summary>
    ''' Rebuilds grid2 from the stored record of every section. A record is a list of items joined
    ''' by "^", and each item is ten fields joined by "*".
    ''' </summary>
    Private Sub CPECIZMT()
        ' Closing the gate first means grid events raised while rows are cleared and added cannot
        ' call BAZAIZMT and write back a half-built grid.
        MOZHNOIZMT = 0
        Try

            DataGridView2T.Rows.Clear()
            ' Sections are numbered by their position in ComboBox2T, and row t of BazaT is taken
            ' to belong to combo item t.
            For t = 0 To ComboBox2T.Items.Count - 1
                Try
                    ' An empty record adds no rows. A failure inside one section's items drops the
                    ' rest of that section's items, but later sections are still loaded.
                    If BazaT(t, 6) <> "" Then
                        Dim MS() As String = BazaT(t, 6).ToString.Split("^")
                        For tt As Integer = 0 To MS.Length - 1
                            Dim MS2() As String = MS(tt).Split("*")
                            DataGridView2T.Rows.Add()
                            ' Column 0 shows the 1-based section number, so items of the first
                            ' section show "1".
                            DataGridView2T.Item(0, DataGridView2T.RowCount - 1).Value = CStr(t + 1)
                            DataGridView2T.Item(1, DataGridView2T.RowCount - 1).Value = MS2(0)
                            DataGridView2T.Item(1, DataGridView2T.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            ' Fields 1 and 7 are flags: only the exact text "0" unticks the box,
                            ' and any other text ticks it.
                            If MS2(1) = "0" Then
                                DataGridView2T.Item(2, DataGridView2T.RowCount - 1).Value = False
                            Else
                                DataGridView2T.Item(2, DataGridView2T.RowCount - 1).Value = True
                            End If

                            DataGridView2T.Item(3, DataGridView2T.RowCount - 1).Value = MS2(2)
                            DataGridView2T.Item(4, DataGridView2T.RowCount - 1).Value = MS2(3)
                            ' Unit codes "м2" and "м3" are shown with superscript digits. Any
                            ' other unit is copied unchanged.
                            If MS2(4) = "м2" Then
                                DataGridView2T.Item(5, DataGridView2T.RowCount - 1).Value = "м²"
                            End If

                            If MS2(4) = "м3" Then
                                DataGridView2T.Item(5, DataGridView2T.RowCount - 1).Value = "м³"
                            End If
                            If MS2(4) <> "м2" And MS2(4) <> "м3" Then
                                DataGridView2T.Item(5, DataGridView2T.RowCount - 1).Value = MS2(4)
                            End If


                            DataGridView2T.Item(6, DataGridView2T.RowCount - 1).Value = MS2(5)
                            DataGridView2T.Item(7, DataGridView2T.RowCount - 1).Value = MS2(6)
                            DataGridView2T.Item(6, DataGridView2T.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            If MS2(7) = "0" Then
                                DataGridView2T.Item(8, DataGridView2T.RowCount - 1).Value = False
                            Else
                                DataGridView2T.Item(8, DataGridView2T.RowCount - 1).Value = True
                            End If
                            ' Fields 8 and 9 go to columns 10 and 12, so columns 9 and 11 are not
                            ' filled from the record.
                            DataGridView2T.Item(10, DataGridView2T.RowCount - 1).Value = MS2(8)
                            DataGridView2T.Item(12, DataGridView2T.RowCount - 1).Value = MS2(9)
                        Next

                    End If
                Catch ex As Exception
                End Try
                ' Clearing the current cell after each section leaves no row selected once the
                ' rebuild ends.
                DataGridView2T.CurrentCell = Nothing
                DataGridView2T.ClearSelection()
            Next

        Catch ex As Exception
        End Try

        ' Reopens the gate so later edits to DataGridView1T are saved again.
        MOZHNOIZMT = 1
    End Sub
    Private Sub BAZAIZMT(ByRef ind As Integer)
        ' When the gate is closed (during CPECIZMT), the call returns without saving anything.
        If MOZHNOIZMT = 1 Then
            Try
                Dim ZNAC As String = ""
                ' The old record is split so that fields 1, 7 and 9, which DataGridView1T does not
                ' show, can be carried over into the rebuilt items.
                Dim LIST() As String = BazaT(ComboBox2T.SelectedIndex, 6).ToString.Split("^")
                Dim IND2 As Integer = 0
                For i = 0 To DataGridView1T.RowCount - 1
                    If BazaT(ComboBox2T.SelectedIndex, 6) = "" Then
                        If i = 0 Then

                            ' A section with no stored record gets flags "1" in fields 1 and 7 and
                            ' an empty field 9, taken from the trailing "*".
                            ZNAC = DataGridView1T.Item(1, i).Value + "*" + "1" + "*" + DataGridView1T.Item(2, i).Value + "*" + DataGridView1T.Item(3, i).Value + "*" + DataGridView1T.Item(4, i).Value + "*" + DataGridView1T.Item(5, i).Value + "*" + DataGridView1T.Item(6, i).Value + "*" + "1" + "*" + DataGridView1T.Item(8, i).Value + "*"
                        Else
                            ZNAC = ZNAC + "^" + DataGridView1T.Item(1, i).Value + "*" + "1" + "*" + DataGridView1T.Item(2, i).Value + "*" + DataGridView1T.Item(3, i).Value + "*" + DataGridView1T.Item(4, i).Value + "*" + DataGridView1T.Item(5, i).Value + "*" + DataGridView1T.Item(6, i).Value + "*" + "1" + "*" + DataGridView1T.Item(8, i).Value + "*"
                        End If


                    Else
                        ' The check uses the row index i, not IND2. A row past the end of the old
                        ' list is built like a new item.
                        If i <= LIST.Length - 1 Then
                            ' From row ind onward, each row reads the stored item one place
                            ' further on, so old item ind is dropped. Example: old items A^B^C,
                            ' ind=1, two rows: row 0 keeps A's flags and row 1 keeps C's. When ind
                            ' matches no row, rows and items pair one to one.
                            If i = ind Then
                                IND2 = IND2 + 1

                            End If
                            Dim LIST2() As String = LIST(IND2).Split("*")
                            If i = 0 Then

                                ZNAC = DataGridView1T.Item(1, i).Value + "*" + LIST2(1) + "*" + DataGridView1T.Item(2, i).Value + "*" + DataGridView1T.Item(3, i).Value + "*" + DataGridView1T.Item(4, i).Value + "*" + DataGridView1T.Item(5, i).Value + "*" + DataGridView1T.Item(6, i).Value + "*" + LIST2(7) + "*" + DataGridView1T.Item(8, i).Value + "*" + LIST2(9)
                            Else
                                ZNAC = ZNAC + "^" + DataGridView1T.Item(1, i).Value + "*" + LIST2(1) + "*" + DataGridView1T.Item(2, i).Value + "*" + DataGridView1T.Item(3, i).Value + "*" + DataGridView1T.Item(4, i).Value + "*" + DataGridView1T.Item(5, i).Value + "*" + DataGridView1T.Item(6, i).Value + "*" + LIST2(7) + "*" + DataGridView1T.Item(8, i).Value + "*" + LIST2(9)
                            End If

                        Else
                            If i = 0 Then

                                ZNAC = DataGridView1T.Item(1, i).Value + "*" + "1" + "*" + DataGridView1T.Item(2, i).Value + "*" + DataGridView1T.Item(3, i).Value + "*" + DataGridView1T.Item(4, i).Value + "*" + DataGridView1T.Item(5, i).Value + "*" + DataGridView1T.Item(6, i).Value + "*" + "1" + "*" + DataGridView1T.Item(8, i).Value + "*"
                            Else

                                ZNAC = ZNAC + "^" + DataGridView1T.Item(1, i).Value + "*" + "1" + "*" + DataGridView1T.Item(2, i).Value + "*" + DataGridView1T.Item(3, i).Value + "*" + DataGridView1T.Item(4, i).Value + "*" + DataGridView1T.Item(5, i).Value + "*" + DataGridView1T.Item(6, i).Value + "*" + "1" + "*" + DataGridView1T.Item(8, i).Value + "*"
                            End If
                        End If
                    End If
                    ' IND2 moves forward with every row, on top of the one-time extra step at ind.
                    IND2 = IND2 + 1
                Next
                ' The whole record of the selected section is replaced, so the number of items
                ' always equals the number of rows in DataGridView1T.
                BazaT(ComboBox2T.SelectedIndex, 6) = ZNAC
                ' Rebuilding right after the save keeps DataGridView2T matched to the record just
                ' written.
                CPECIZMT()
            Catch ex As Exception
                ' Any failure, such as an old item with too few fields, leaves the record
                ' unchanged, because the assignment above is never reached.
                MsgBox("Изменения не сохранены: " + ex.Message, vbSystemModal + vbCritical, "Ошибка")
            End Try
        End If
    End Sub
    Private Sub PLOSHADT()
        Try
            Try
                Dim INDEXOSTAT As Integer = -1

                Dim ST_IN As Double = 0
                Dim ST_OUT As Double = 0
                ' Shape 0 is a rectangle, width times height, for example 2 × 3 = 6. Any shape
                ' index other than 0 or 1 gives an area of 0.
                If ComboBox3T.SelectedIndex = 0 Then
                    ST_IN = TextBox1T.Text * TextBox2T.Text
                End If
                ' Shape 1 is a trapezoid, for example 2 × (3 + 5) / 2 = 8. Text that is not a
                ' number throws, and the outer Try silently skips the whole update.
                If ComboBox3T.SelectedIndex = 1 Then
                    ST_IN = TextBox1T.Text * (CDbl(TextBox2T.Text) + CDbl(TextBox3T.Text)) / 2
                End If
                Label2T.Text = "Вид участка: (S=" & ST_IN & " м²)"
                ' The row whose column 1 tooltip is "Остаток" is the remainder row. If more than
                ' one row has it, the last one is used.
                For i = 0 To DataGridView1T.RowCount - 1
                    If DataGridView1T.Item(1, i).ToolTipText = "Остаток" Then
                        INDEXOSTAT = i
                    End If
                Next
                ' Without a remainder row, only the area label is updated.
                If INDEXOSTAT >= 0 Then
                    For i = 0 To DataGridView1T.RowCount - 1
                        If DataGridView1T.Item(1, i).ToolTipText <> "Остаток" Then
                            ' All other rows add their column 2 value. Empty cells are skipped,
                            ' and values that fail to convert are ignored one by one.
                            If DataGridView1T.Item(1, i).ToolTipText <> "Остаток" And DataGridView1T.Item(2, i).Value <> "" Then
                                Try
                                    ST_OUT = ST_OUT + CDbl(DataGridView1T.Item(2, i).Value)
                                Catch ex As Exception
                                End Try
                            End If

                        End If

                    Next
                    ' A used area larger than the total sets the remainder to "0" and shows a
                    ' notice instead of a negative number.
                    If (ST_IN - ST_OUT) < 0 Then
                        DataGridView1T.Item(2, INDEXOSTAT).Value = "0"
                        Try
                            ' Random.Next with equal bounds returns that bound, so the duration is
                            ' always 2000 and the height always 100.
                            Dim f As ToastForm = New ToastForm(rng.Next(2000, 2000), "Площадь остатка < 0!!!") With {
                                .Height = rng.Next(100, 100)
                            }
                            f.Show()
                        Catch ex As Exception

                        End Try

                    Else
                        ' Rounding to four decimals and converting back drops trailing zeros, for
                        ' example 8 − 2.5 → "5.5000" → "5.5".
                        DataGridView1T.Item(2, INDEXOSTAT).Value = CStr(CDbl(Format((ST_IN - ST_OUT), "0.0000")))
                    End If

                End If
            Catch
            End Try
        Catch
        End Try
    End Sub
End Class
