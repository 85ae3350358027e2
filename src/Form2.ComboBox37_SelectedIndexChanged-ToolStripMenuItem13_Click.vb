' Form2 fills DataGridView2 with the records of Первоначальная_База.DataGridView3 that match
' ComboBox100 and ComboBox37, and turns each record's '^'- and '*'-delimited text into spec
' strings. The combo-box handler runs only while pred is 0, in four stages: a green header row,
' one row per matching record, then Form1.SPEC, SPECotv, SPECmag and SPECdop calls driven by
' DataGridView3 (on this form) and ToolStripComboBox2, then a reset of the output grids, titles
' and the PRAZDEL/PSORT fields. Each stage has its own Try, so a failure in one stage still lets
' the later stages run. Form1.marcaOPOR is set from a row's column 9 tooltip before each Form1
' call. Two small handlers toggle a toolbar label by tab and forward a menu click to Button26.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Private Sub ComboBox37_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox37.SelectedIndexChanged


        Try

            ' Nothing below runs unless pred is 0, so the grid is rebuilt only in that state.
            If pred = 0 Then
                ' The grid is rebuilt from scratch on every selection, so the first row added is
                ' always index 0 and serves as a header holding ComboBox100's text.
                DataGridView2.Rows.Clear()
                Try
                    DataGridView2.Rows.Add()
                    DataGridView2.Item(0, DataGridView2.Rows.Count - 1).Value = ComboBox100.Text


                    DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = DBNull.Value
                    DataGridView2.Item(4, DataGridView2.RowCount - 1).Value = DBNull.Value
                    DataGridView2.Item(2, DataGridView2.Rows.Count - 1).ReadOnly = True
                    ' At this point the header is the only row, so only it is painted. The
                    ' selection colours match the normal ones, so selecting the header does not
                    ' change its look.
                    For g = 0 To DataGridView2.ColumnCount - 1
                        For y = 0 To DataGridView2.RowCount - 1
                            DataGridView2.Item(g, y).Style.BackColor = Color.Green
                            DataGridView2.Item(g, y).Style.ForeColor = Color.White
                            DataGridView2.Item(g, y).Style.SelectionBackColor = Color.Green
                            DataGridView2.Item(g, y).Style.SelectionForeColor = Color.White
                        Next
                    Next
                Catch ex As Exception

                End Try
                Try
                    ' A source row is kept only when its column 11 equals ComboBox100 and its
                    ' column 3 equals ComboBox37. Each kept row adds one grid row, with column 2
                    ' set to "0".
                    For i = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                        If Первоначальная_База.DataGridView3.Item(11, i).Value = ComboBox100.Text Then
                            If Первоначальная_База.DataGridView3.Item(3, i).Value = ComboBox37.Text Then
                                DataGridView2.Rows.Add()
                                DataGridView2.Item(0, DataGridView2.Rows.Count - 1).Value = Первоначальная_База.DataGridView3.Item(1, i).Value
                                DataGridView2.Item(0, DataGridView2.Rows.Count - 1).ToolTipText = ComboBox100.Text
                                DataGridView2.Item(1, DataGridView2.Rows.Count - 1).Value = Первоначальная_База.DataGridView3.Item(2, i).Value
                                DataGridView2.Item(2, DataGridView2.Rows.Count - 1).Value = "0"
                                Try
                                    ' Column 4 and column 12 of the source row are split on '^'.
                                    ' Columns 16 and 24 are concatenated with no separator and
                                    ' then split on '^' as one list.
                                    Dim spech() As String = Первоначальная_База.DataGridView3.Item(4, i).Value.ToString.Split(New Char() {"^"c})
                                    Dim spechv() As String = Первоначальная_База.DataGridView3.Item(12, i).Value.ToString.Split(New Char() {"^"c})
                                    Dim spechvall As String = Первоначальная_База.DataGridView3.Item(16, i).Value + Первоначальная_База.DataGridView3.Item(24, i).Value
                                    Dim spechall() As String = spechvall.Split(New Char() {"^"c})
                                    Try


                                        ' Column 5 joins the first part of source column 4, source
                                        ' column 5, the unit "шт." and the first part of source
                                        ' column 12 with '*'. Example: "P1", "7" and "Q" give
                                        ' "P1*7*шт.*Q".
                                        DataGridView2.Item(5, DataGridView2.Rows.Count - 1).Value = spech(0) + "*" + Первоначальная_База.DataGridView3.Item(5, i).Value + "*" + "шт.*" + spechv(0)
                                        DataGridView2.Item(5, DataGridView2.Rows.Count - 1).ToolTipText = spech(0) + "*" + Первоначальная_База.DataGridView3.Item(5, i).Value + "*" + "шт.*" + spechv(0)


                                        ' a collects one "0*..." entry per non-empty branch field,
                                        ' joined by '^'. spechv needs at least four parts, or the
                                        ' index error skips columns 6 to 9 for this row. Example:
                                        ' spechv(1)="A", spechv(2)="", spechv(3)="B" gives
                                        ' "0*Абонентское ответвление (1-фазное)*A^0*Магистральное
                                        ' ответвление*B".
                                        Dim a As String = ""

                                        If spechv(1) <> "" Then
                                            a = "0*Абонентское ответвление (1-фазное)*" & spechv(1)
                                        End If
                                        If spechv(2) <> "" Then

                                            If a = "" Then
                                                a = "0*Абонентское ответвление (3-фазное)*" & spechv(2)
                                            Else

                                                a = a & "^" & "0*Абонентское ответвление (3-фазное)*" & spechv(2)
                                            End If
                                        End If
                                        If spechv(3) <> "" Then

                                            If a = "" Then
                                                a = "0*Магистральное ответвление*" & spechv(3)
                                            Else

                                                a = a & "^" & "0*Магистральное ответвление*" & spechv(3)
                                            End If
                                        End If
                                        ' Extra items from columns 16 and 24 are appended as
                                        ' "0*item". Any text up to and including the first ']' is
                                        ' dropped first, so "[2]item" becomes "0*item".
                                        For k = 0 To spechall.Length - 1
                                            If spechall(k) <> "" Then
                                                If spechall(k).Contains("]") Then
                                                    spechall(k) = spechall(k).Remove(0, spechall(k).IndexOf("]") + 1)
                                                End If

                                                If a = "" Then
                                                    a = "0*" & spechall(k)
                                                Else
                                                    a = a & "^" & "0*" & spechall(k)
                                                End If

                                            End If
                                        Next

                                        DataGridView2.Item(6, DataGridView2.Rows.Count - 1).Value = a
                                        Try
                                            Dim ha As String = ""
                                            ' The row's column 6 text is repeated once per row of
                                            ' this form's DataGridView3, joined by '#'. With 3
                                            ' rows, "X" becomes "X#X#X", and the later split on
                                            ' '#' yields one segment per row. If DataGridView3 has
                                            ' no rows, ha stays empty and column 6 is cleared.
                                            For q = 0 To DataGridView3.RowCount - 1
                                                If q = 0 Then
                                                    ha = DataGridView2.Item(6, DataGridView2.Rows.Count - 1).Value
                                                Else
                                                    ha = ha + "#" + DataGridView2.Item(6, DataGridView2.Rows.Count - 1).Value
                                                End If
                                            Next
                                            DataGridView2.Item(6, DataGridView2.Rows.Count - 1).Value = ha
                                        Catch

                                        End Try


                                        DataGridView2.Item(7, DataGridView2.Rows.Count - 1).Value = ""
                                        DataGridView2.Item(8, DataGridView2.Rows.Count - 1).Value = ""

                                        ' Columns 7 and 8 stay empty unless source column 12 has
                                        ' at least six '^' parts. Part 5 then goes to column 7 and
                                        ' part 4 to column 8.
                                        If spechv.Length > 5 Then
                                            DataGridView2.Item(7, DataGridView2.Rows.Count - 1).Value = spechv(5)
                                            DataGridView2.Item(8, DataGridView2.Rows.Count - 1).Value = spechv(4)
                                        End If

                                        ' Column 9 keeps the whole source column 4 text. Its
                                        ' tooltip keeps only the text before the first '*' of the
                                        ' first '^' part; that tooltip is later copied into
                                        ' Form1.marcaOPOR.
                                        DataGridView2.Item(9, DataGridView2.Rows.Count - 1).Value = Первоначальная_База.DataGridView3.Item(4, i).Value.ToString
                                        Dim splech() As String = spech(0).Split(New Char() {"*"c})
                                        DataGridView2.Item(9, DataGridView2.Rows.Count - 1).ToolTipText = splech(0)
                                    Catch

                                    End Try


                                Catch
                                End Try
                            End If
                        End If
                    Next
                Catch

                End Try
                ' DataGridView3(0, 0) is read only when DataGridView3 has rows. With no rows this
                ' block is skipped and the reset of the output tables below still runs.
                If DataGridView3.RowCount > 0 AndAlso (DataGridView3(0, 0).Value <> "" Or DataGridView3(0, 0).Value <> Nothing) Then
                    Try
                        ' iopor joins column 0 of every DataGridView3 row with ';' and drops the
                        ' trailing separator, so rows "A" and "B" give "A;B". iolor stays empty
                        ' and is passed as is.
                        Dim iopor As String = ""

                        Dim iolor As String = ""

                        For i = 0 To DataGridView3.RowCount - 1
                            iopor = iopor + DataGridView3(0, i).Value + ";"
                        Next
                        If iopor.EndsWith(";") Then
                            iopor = iopor.Remove(iopor.Length - 1, 1)
                        End If
                        ' Rows with an empty column 5 are skipped, which includes the header row,
                        ' since its column 5 is never assigned. Each other row calls Form1.SPEC
                        ' once.
                        For i = 0 To DataGridView2.Rows.Count - 1
                            If DataGridView2.Item(5, i).Value <> "" Then
                                Dim spec As String = ""


                                ' The shared Form1.marcaOPOR is overwritten just before each call,
                                ' so it holds this row's value when the call runs.
                                Form1.marcaOPOR = DataGridView2.Item(9, i).ToolTipText
                                Form1.SPEC(DataGridView2.Item(5, i).Value, iopor, iolor, spec)

                            End If
                        Next
                    Catch

                    End Try
                    Try

                        DataGridView60.Rows.Clear()
                        For i = 0 To DataGridView2.Rows.Count - 1
                            If DataGridView2.Item(6, i).Value <> "" Then

                                ' Column 6 is split on '#' into segments g, each segment on '^'
                                ' into entries r, and each entry on '*'. Segment g is passed to
                                ' Form1 together with ToolStripComboBox2.Items(g), so that list
                                ' needs at least as many items as there are segments.
                                Dim spechh() As String = DataGridView2.Item(6, i).Value.ToString.Split("#")
                                Dim bigspec As String = ""
                                For g = 0 To spechh.Length - 1

                                    Dim mediumspec As String = ""

                                    Dim nspec() As String = spechh(g).Split("^")
                                    For r = 0 To nspec.Length - 1
                                        Dim smallspec As String = ""

                                        If nspec(r) <> "" Then

                                            ' dopvl(1) is the branch label placed after the
                                            ' leading "0*". Every entry built above starts with
                                            ' "0*", so index 1 exists. An entry without '*' would
                                            ' throw and end this whole stage through the outer
                                            ' Catch.
                                            Dim dopvl() As String = nspec(r).Split("*")

                                            If dopvl(1) = "Абонентское ответвление (1-фазное)" Then

                                                ' smallspec is the entry minus its "0*" prefix. For
                                                ' example, "0*Магистральное ответвление*B" gives
                                                ' "Магистральное ответвление*B".
                                                smallspec = nspec(r).Remove(0, nspec(r).IndexOf("*") + 1)
                                                Form1.marcaOPOR = DataGridView2.Item(9, i).ToolTipText
                                                Form1.SPECotv(smallspec, ToolStripComboBox2.Items(g), "TELREVAN-4 2х25")
                                            End If
                                            If dopvl(1) = "Абонентское ответвление (3-фазное)" Then

                                                smallspec = nspec(r).Remove(0, nspec(r).IndexOf("*") + 1)
                                                Form1.marcaOPOR = DataGridView2.Item(9, i).ToolTipText
                                                ' A 3-phase branch uses "TELREVAN-4 4х25", while a
                                                ' 1-phase branch uses "TELREVAN-4 2х25".
                                                Form1.SPECotv(smallspec, ToolStripComboBox2.Items(g), "TELREVAN-4 4х25")
                                            End If
                                            If dopvl(1) = "Магистральное ответвление" Then

                                                smallspec = nspec(r).Remove(0, nspec(r).IndexOf("*") + 1)
                                                Form1.marcaOPOR = DataGridView2.Item(9, i).ToolTipText
                                                ' For a trunk branch, the segment's
                                                ' ToolStripComboBox2 item is passed as both the
                                                ' second and the third argument.
                                                Form1.SPECmag(smallspec, ToolStripComboBox2.Items(g), ToolStripComboBox2.Items(g))
                                            End If
                                            ' smallspec is still empty only when no branch label
                                            ' matched, so every extra item from columns 16 and 24
                                            ' goes to Form1.SPECdop with an empty third argument.
                                            If smallspec = "" Then
                                                smallspec = nspec(r).Remove(0, nspec(r).IndexOf("*") + 1)
                                                Form1.marcaOPOR = DataGridView2.Item(9, i).ToolTipText
                                                Form1.SPECdop(smallspec, ToolStripComboBox2.Items(g), "")

                                            End If

                                            ' Rebuilding the entry from its first field and the
                                            ' remainder gives the same text. The '^' and '#' joins
                                            ' then reassemble column 6 in its original shape.
                                            nspec(r) = dopvl(0) & "*" & smallspec

                                            If r = 0 Then
                                                mediumspec = nspec(r)
                                            Else
                                                mediumspec = mediumspec & "^" & nspec(r)
                                            End If
                                        End If
                                    Next

                                    If g = 0 Then
                                        bigspec = mediumspec
                                    Else
                                        bigspec = bigspec & "#" & mediumspec
                                    End If
                                Next
                                DataGridView2.Item(6, i).Value = bigspec

                            End If
                        Next

                    Catch

                    End Try

                End If

                Try


                    ' The reset runs after the stages above, even when they failed or were
                    ' skipped. It clears the output grids and restores the three default titles.
                    DataGridView4.Rows.Clear()
                    DataGridView60.Rows.Clear()
                    DataGridView40.Rows.Clear()
                    DataGridView400.Rows.Clear()
                    TextBox22.Text = "Спецификация"
                    TextBox220.Text = "Дополнительное оборудование"

                    TextBox7.Text = "Ведомость объёмов работ"

                    ToolStripLabel3.Text = ""
                    ToolStripComboBox2.Text = Nothing
                    ' DataGridView5, DataGridView500 and DataGridView330 are cleared and hidden
                    ' only when they have rows. Empty grids keep their current visibility.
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

                    Try

                        ' The PRAZDEL fields are reset to empty strings, and PSORT2 and PSORTV2
                        ' are reset to the string "0" rather than a number.
                        PRAZDEL = ""
                        PRAZDELV = ""
                        PRAZDELgot = ""
                        PRAZDELVgot = ""


                        PSORT2 = "0"
                        PSORTV2 = "0"

                    Catch

                    End Try
                Catch

                End Try
            End If
        Catch

        End Try

    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            ' ToolStripLabel2 is shown only while the first tab (index 0) is selected, and hidden
            ' on every other tab.
            If TabControl1.SelectedIndex = 0 Then

                ToolStripLabel2.Visible = True
            Else

                ToolStripLabel2.Visible = False
            End If
        Catch

        End Try
    End Sub

    Private Sub ToolStripMenuItem13_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem13.Click
        Try

            ' PerformClick runs Button26's Click handlers, so the menu item and the button share
            ' one code path. It raises Click only when the button can be selected, and any
            ' exception is swallowed here.
            Button26.PerformClick()
        Catch

        End Try
    End Sub
End Class
