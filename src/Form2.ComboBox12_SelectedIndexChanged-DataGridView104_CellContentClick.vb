' Parses packed text specifications into the DataGridView104 parts list and manages row marks in
' DataGridView100. The string fields specif, dopol and dopliniy hold sections separated by "^";
' each section holds "*"-separated fields that are read in threes as name, quantity and unit.
' ComboBox12 indices first cover the specif sections and then continue into the dopol sections.
' dopliniy sections are looked up by matching the combo text instead of by index. Three menu items
' set the column 0 check value of DataGridView100 rows and recolour them, one of them using the
' row recorded by a mouse-down on column 0. Clicking column 4 in DataGridView103 or
' DataGridView104 passes that row's column 0 value to Form1.INFOKATALOG.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Row index last clicked in column 0 of DataGridView100, used by ToolStripMenuItem18. It is 0
    ''' until such a click happens, so that menu item marks the first row if nothing was clicked.
    ''' </summary>
    Public stroka1 As Integer
    ''' <summary>
    ''' Rebuilds DataGridView104 from scratch for the selected entry. Every added row gets column 0
    ''' name, column 1 quantity, column 2 unit (with "м2"/"м3" turned into superscript forms) and
    ''' column 3 the combo text. The empty Catch blocks mean malformed input leaves only the rows
    ''' added before the failure.
    ''' </summary>
    Private Sub ComboBox12_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox12.SelectedIndexChanged
        Try
            ' Cleared first, so rows from the previous selection never mix with the new ones.
            DataGridView104.Rows.Clear()
            ' Set to 1 once a specif or dopol branch has filled rows. While it stays 0, the
            ' dopliniy lookup further down is tried.
            Dim proverka As Integer = 0
            Try
                ' A specif starting with this marker has a different layout. Its item triples sit
                ' inside "#"-separated parts rather than directly in the "^" section.
                If specif.StartsWith("Абоненты]*") Then
                    Dim splspec() As String = specif.ToString.Split("^")
                    ' Indices below the specif section count select a specif section. Higher
                    ' indices fall through to dopol at an offset of splspec.Length.
                    If ComboBox12.SelectedIndex < splspec.Length Then
                        ' For this entry a single row is built from the fourth "*" field of the
                        ' first section, with a fixed quantity of 1 and unit "шт.". proverka is
                        ' not set here, so the dopliniy lookup below also runs for this text.
                        If ComboBox12.Text = "Спецификация узла учёта" Then
                            Dim splspec1() As String = splspec(0).Split("*")
                            DataGridView104.Rows.Add()
                            DataGridView104(0, DataGridView104.Rows.Count - 1).Value = splspec1(3)
                            DataGridView104(1, DataGridView104.Rows.Count - 1).Value = "1"
                            DataGridView104(2, DataGridView104.Rows.Count - 1).Value = "шт."
                            DataGridView104(3, DataGridView104.Rows.Count - 1).Value = ComboBox12.Text
                        Else
                            Dim splspec1() As String = splspec(ComboBox12.SelectedIndex).Split("#")
                            ' The seventh "#" part (index 6) carries the item fields. Fewer than
                            ' seven parts throws, and the inner Catch swallows the error.
                            Dim splspec11() As String = splspec1(6).Split("*")
                            Dim countel As Integer
                            ' The quotient is rounded to the nearest integer when stored. For
                            ' example, 10 fields give 10/3 = 3.33, so countel is 3.
                            countel = splspec11.Length / 3
                            ' Starting at 1 skips the first triple (fields 0–2). With countel 3, i
                            ' = 1 and 2 read fields 3–8.
                            For i = 1 To countel - 1
                                DataGridView104.Rows.Add()
                                DataGridView104(0, DataGridView104.Rows.Count - 1).Value = splspec11(i * 3 + 0)
                                DataGridView104(1, DataGridView104.Rows.Count - 1).Value = splspec11(i * 3 + 1)
                                DataGridView104(2, DataGridView104.Rows.Count - 1).Value = splspec11(i * 3 + 2).Replace("м2", "м²").Replace("м3", "м³")
                                DataGridView104(3, DataGridView104.Rows.Count - 1).Value = ComboBox12.Text
                            Next
                            proverka = 1
                        End If
                    Else
                        'список допкомплектации
                        If dopol <> "0" And dopol <> "" Then
                            Dim spldopolkom() As String = dopol.ToString.Split("^")
                            ' dopol sections are numbered after the specif sections. With 2 specif
                            ' sections, combo index 3 reads dopol section 1.
                            Dim spldopolkom1() As String = spldopolkom(ComboBox12.SelectedIndex - splspec.Length).Split("*")
                            Dim countel As Integer
                            ' In dopol sections, field 0 is a header and the triples start at
                            ' field 1. For "Имя*a*1*м2*b*2*шт." there are 7 fields, so (7-1)/3 = 2
                            ' rows are added: (a, 1, м²) and (b, 2, шт.).
                            countel = (spldopolkom1.Length - 1) / 3
                            For i = 0 To countel - 1
                                DataGridView104.Rows.Add()
                                DataGridView104(0, DataGridView104.Rows.Count - 1).Value = spldopolkom1(i * 3 + 1)
                                DataGridView104(1, DataGridView104.Rows.Count - 1).Value = spldopolkom1(i * 3 + 2)
                                DataGridView104(2, DataGridView104.Rows.Count - 1).Value = spldopolkom1(i * 3 + 3).Replace("м2", "м²").Replace("м3", "м³")
                                DataGridView104(3, DataGridView104.Rows.Count - 1).Value = ComboBox12.Text
                            Next
                            proverka = 1
                        End If
                    End If
                Else
                    ' For a specif that is "0" or empty there are no specif sections, and the
                    ' combo index addresses dopol directly (see the Else below).
                    If specif <> "0" And specif <> "" Then
                        Dim splspec() As String = specif.ToString.Split("^")
                        If ComboBox12.SelectedIndex < splspec.Length Then
                            'в спецификации
                            Dim splspec1() As String = splspec(ComboBox12.SelectedIndex).Split("*")
                            Dim countel As Integer
                            countel = splspec1.Length / 3
                            For i = 1 To countel - 1
                                DataGridView104.Rows.Add()
                                DataGridView104(0, DataGridView104.Rows.Count - 1).Value = splspec1(i * 3 + 0)
                                DataGridView104(1, DataGridView104.Rows.Count - 1).Value = splspec1(i * 3 + 1)
                                DataGridView104(2, DataGridView104.Rows.Count - 1).Value = splspec1(i * 3 + 2).Replace("м2", "м²").Replace("м3", "м³")
                                DataGridView104(3, DataGridView104.Rows.Count - 1).Value = ComboBox12.Text
                            Next
                            proverka = 1
                        Else
                            'список допкомплектации
                            If dopol <> "0" And dopol <> "" Then
                                Dim spldopolkom() As String = dopol.ToString.Split("^")
                                ' A dopol section containing "#" is read only up to its first "#".
                                ' Without "#" the whole section is parsed.
                                If spldopolkom(ComboBox12.SelectedIndex - splspec.Length).Contains("#") = False Then
                                    Dim spldopolkom1() As String = spldopolkom(ComboBox12.SelectedIndex - splspec.Length).Split("*")
                                    Dim countel As Integer
                                    countel = (spldopolkom1.Length - 1) / 3
                                    For i = 0 To countel - 1
                                        DataGridView104.Rows.Add()
                                        DataGridView104(0, DataGridView104.Rows.Count - 1).Value = spldopolkom1(i * 3 + 1)
                                        DataGridView104(1, DataGridView104.Rows.Count - 1).Value = spldopolkom1(i * 3 + 2)
                                        DataGridView104(2, DataGridView104.Rows.Count - 1).Value = spldopolkom1(i * 3 + 3).Replace("м2", "м²").Replace("м3", "м³")
                                        DataGridView104(3, DataGridView104.Rows.Count - 1).Value = ComboBox12.Text
                                    Next

                                Else
                                    Dim spl2 As String = spldopolkom(ComboBox12.SelectedIndex - splspec.Length)
                                    Dim spl3() As String = spl2.Split("#")
                                    ' If the section begins with "#", nothing is added. proverka
                                    ' is still set to 1, so dopliniy is not consulted.
                                    If spl3(0) <> "" Then
                                        Dim spldopolkom1() As String = spl3(0).Split("*")
                                        Dim countel As Integer
                                        countel = (spldopolkom1.Length - 1) / 3
                                        For i = 0 To countel - 1
                                            DataGridView104.Rows.Add()
                                            DataGridView104(0, DataGridView104.Rows.Count - 1).Value = spldopolkom1(i * 3 + 1)
                                            DataGridView104(1, DataGridView104.Rows.Count - 1).Value = spldopolkom1(i * 3 + 2)
                                            DataGridView104(2, DataGridView104.Rows.Count - 1).Value = spldopolkom1(i * 3 + 3).Replace("м2", "м²").Replace("м3", "м³")
                                            DataGridView104(3, DataGridView104.Rows.Count - 1).Value = ComboBox12.Text
                                        Next
                                    End If

                                End If
                                proverka = 1
                            End If
                        End If
                    Else
                        ' Same dopol parsing as above, but with no offset, because there are no
                        ' specif sections to count.
                        If dopol <> "0" And dopol <> "" Then
                            Dim spldopolkom() As String = dopol.ToString.Split("^")
                            If spldopolkom(ComboBox12.SelectedIndex).Contains("#") = False Then
                                Dim spldopolkom1() As String = spldopolkom(ComboBox12.SelectedIndex).Split("*")
                                Dim countel As Integer
                                countel = (spldopolkom1.Length - 1) / 3
                                For i = 0 To countel - 1
                                    DataGridView104.Rows.Add()
                                    DataGridView104(0, DataGridView104.Rows.Count - 1).Value = spldopolkom1(i * 3 + 1)
                                    DataGridView104(1, DataGridView104.Rows.Count - 1).Value = spldopolkom1(i * 3 + 2)
                                    DataGridView104(2, DataGridView104.Rows.Count - 1).Value = spldopolkom1(i * 3 + 3).Replace("м2", "м²").Replace("м3", "м³")
                                    DataGridView104(3, DataGridView104.Rows.Count - 1).Value = ComboBox12.Text
                                Next
                            Else
                                Dim spl2 As String = spldopolkom(ComboBox12.SelectedIndex)
                                Dim spl3() As String = spl2.Split("#")
                                If spl3(0) <> "" Then
                                    Dim spldopolkom1() As String = spl3(0).Split("*")
                                    Dim countel As Integer
                                    countel = (spldopolkom1.Length - 1) / 3
                                    For i = 0 To countel - 1
                                        DataGridView104.Rows.Add()
                                        DataGridView104(0, DataGridView104.Rows.Count - 1).Value = spldopolkom1(i * 3 + 1)
                                        DataGridView104(1, DataGridView104.Rows.Count - 1).Value = spldopolkom1(i * 3 + 2)
                                        DataGridView104(2, DataGridView104.Rows.Count - 1).Value = spldopolkom1(i * 3 + 3).Replace("м2", "м²").Replace("м3", "м³")
                                        DataGridView104(3, DataGridView104.Rows.Count - 1).Value = ComboBox12.Text
                                    Next
                                End If
                            End If
                            proverka = 1
                        End If
                    End If
                End If
            Catch ex As Exception

            End Try
            ' Reached when no specif or dopol rows were produced, either because the index matched
            ' nothing or because parsing threw before proverka was set.
            If proverka = 0 Then
                'дополнительная линия
                If dopliniy <> "0" And dopliniy <> "" Then
                    Dim spldopliniy() As String = dopliniy.ToString.Split("^")
                    For i = 0 To spldopliniy.Length - 1
                        Dim spldopliniy1() As String = spldopliniy(i).Split("*")
                        ' Sections are matched by text rather than by index. Field 0 is the line's
                        ' name, and the combo entry must read "Дополнительная линия - " followed
                        ' by that name. Every matching section adds its rows, because the loop
                        ' does not stop at the first match.
                        If "Дополнительная линия - " + spldopliniy1(0) = ComboBox12.Text Then
                            Dim countel As Integer
                            ' Same header-plus-triples layout as dopol: field 0 is the name and
                            ' the triples start at field 1.
                            countel = (spldopliniy1.Length - 1) / 3
                            For k = 0 To countel - 1
                                DataGridView104.Rows.Add()
                                DataGridView104(0, DataGridView104.Rows.Count - 1).Value = spldopliniy1(k * 3 + 1)
                                DataGridView104(1, DataGridView104.Rows.Count - 1).Value = spldopliniy1(k * 3 + 2)
                                DataGridView104(2, DataGridView104.Rows.Count - 1).Value = spldopliniy1(k * 3 + 3).Replace("м2", "м²").Replace("м3", "м³")
                                DataGridView104(3, DataGridView104.Rows.Count - 1).Value = ComboBox12.Text
                            Next
                        End If
                    Next
                End If
            End If
            ' Removing the current cell and the selection leaves no row highlighted after the grid
            ' is refilled.
            DataGridView104.CurrentCell = Nothing
            DataGridView104.ClearSelection()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Marks every DataGridView100 row as True in column 0 and paints its cells white. Cells
    ''' already red or yellow keep their colour.
    ''' </summary>
    Private Sub ToolStripMenuItem16_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem16.Click
        Try
            For i = 0 To DataGridView100.Rows.Count - 1
                DataGridView100.Item(0, i).Value = True 'перенос / непереносить
                ' The per-row Try lets a failure on one row leave the remaining rows to be
                ' processed.
                Try
                    For k = 0 To DataGridView100.Columns.Count - 1
                        ' Red and yellow backgrounds are preserved by all three menu handlers;
                        ' only other colours are overwritten.
                        If DataGridView100.Item(k, i).Style.BackColor <> Color.Red And DataGridView100.Item(k, i).Style.BackColor <> Color.Yellow Then
                            DataGridView100.Item(k, i).Style.BackColor = Color.White
                        End If
                    Next
                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The reverse of ToolStripMenuItem16: every row gets False in column 0 and green cells. Red
    ''' and yellow cells are again left as they are.
    ''' </summary>
    Private Sub ToolStripMenuItem17_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem17.Click
        Try
            For i = 0 To DataGridView100.Rows.Count - 1
                DataGridView100.Item(0, i).Value = False 'перенос / неперенос
                Try
                    For k = 0 To DataGridView100.Columns.Count - 1
                        If DataGridView100.Item(k, i).Style.BackColor <> Color.Red And DataGridView100.Item(k, i).Style.BackColor <> Color.Yellow Then
                            DataGridView100.Item(k, i).Style.BackColor = Color.Green
                        End If
                    Next
                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Marks only the row in stroka1 as True/white and sets every other row to False/green. It
    ''' combines the two handlers above into a single pick.
    ''' </summary>
    Private Sub ToolStripMenuItem18_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem18.Click
        Try
            For i = 0 To DataGridView100.Rows.Count - 1
                ' stroka1 comes from DataGridView100_CellMouseDown. An index past the last row
                ' leaves every row set to False.
                If i = stroka1 Then
                    DataGridView100.Item(0, i).Value = True 'перенос / непереносить
                    Try
                        For k = 0 To DataGridView100.Columns.Count - 1
                            If DataGridView100.Item(k, i).Style.BackColor <> Color.Red And DataGridView100.Item(k, i).Style.BackColor <> Color.Yellow Then
                                DataGridView100.Item(k, i).Style.BackColor = Color.White
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                Else
                    DataGridView100.Item(0, i).Value = False 'перенос / неперенос
                    Try
                        For k = 0 To DataGridView100.Columns.Count - 1
                            If DataGridView100.Item(k, i).Style.BackColor <> Color.Red And DataGridView100.Item(k, i).Style.BackColor <> Color.Yellow Then
                                DataGridView100.Item(k, i).Style.BackColor = Color.Green
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                End If

            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Records the row for ToolStripMenuItem18 and selects only the clicked column 0 cell. Clicks
    ''' in other columns just clear the selection.
    ''' </summary>
    Private Sub DataGridView100_CellMouseDown(sender As System.Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView100.CellMouseDown
        Try
            DataGridView100.ClearSelection()
            If e.ColumnIndex = 0 Then
                ' A header click has RowIndex -1, so this indexer throws and the Catch skips the
                ' assignment. stroka1 then keeps its previous row.
                DataGridView100.Item(e.ColumnIndex, e.RowIndex).Selected = True
                stroka1 = e.RowIndex
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Acts only when the current cell is in column 4 and column 0 of that row is not blank. The
    ''' column 0 value is then handed to Form1.INFOKATALOG.
    ''' </summary>
    Private Sub DataGridView103_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView103.CellContentClick
        Try
            ' The test uses CurrentCell rather than e.ColumnIndex, so it relies on the click
            ' having already moved the current cell. Because And evaluates both sides, a missing
            ' current cell throws and is swallowed.
            If DataGridView103.CurrentCell.ColumnIndex = 4 And DataGridView103.Rows(DataGridView103.CurrentRow.Index).Cells(0).Value <> "" Then
                Form1.INFOKATALOG(DataGridView103.Item(0, DataGridView103.CurrentCell.RowIndex).Value)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same handling as DataGridView103_CellContentClick, applied to the parts list built by
    ''' ComboBox12_SelectedIndexChanged. Column 0 there holds the item name.
    ''' </summary>
    Private Sub DataGridView104_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView104.CellContentClick
        Try
            If DataGridView104.CurrentCell.ColumnIndex = 4 And DataGridView104.Rows(DataGridView104.CurrentRow.Index).Cells(0).Value <> "" Then
                Form1.INFOKATALOG(DataGridView104.Item(0, DataGridView104.CurrentCell.RowIndex).Value)
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
