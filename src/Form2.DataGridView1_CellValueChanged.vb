' Keeps the grid DataGridView1 and the three-dimensional array Tablica in step whenever a grid
' cell changes, and reacts to particular columns. Tablica is indexed as (row within section,
' section, slot). The edited grid row is mapped to a section by dividing by kol when chep is "Все"
' and all sections are stacked, or by taking CInt(chep) - 1 when one section is shown. Column 1
' edits recolour the row and may fill column 2, column 2 edits require column 1 first, column 4
' edits look a name up in Первоначальная_База.DataGridView5 and copy its properties, and every
' edit clears columns 11 to 14, 16 and 17 and resets Button1. The shared flag koff must be 0 for
' the handler to run, and it is raised to 1 around programmatic cell writes so the events they
' raise are ignored.
Imports Microsoft.Office.Interop
Imports Newtonsoft.Json
Imports System.Data.OleDb
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Security.AccessControl
Imports System.Data.SqlServerCe


Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs five independent Try blocks in a fixed order: column 1 styling, the column 2 check, the
    ''' copy into Tablica, the column 4 lookup, then the clearing of result columns. An exception in
    ''' one block is swallowed and the next block still runs. The edited position is read from
    ''' DataGridView1.CurrentCell; the event arguments are not used.
    ''' </summary>
    Private Sub DataGridView1_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged
        ' Loop counters for the later blocks: k walks sections in the copy step and is bounded by
        ' max_i, and i walks rows in the final clearing step.
        Dim i As Int32
        Dim max_i As Integer
        Dim k As Integer

        ' When koff is not 0, the change came from a write made under the koff = 1 guard, so the
        ' whole handler is skipped to keep those writes from recursing into it.
        If koff = 0 Then


            'если стоит галочка изменения в 1 столбце, то сразу идет проверка
            Try
                ' Column 1 holds the value that must be set before column 2 (see the message
                ' below). A non-empty value paints the row light green, and an empty or Nothing
                ' value paints it white and clears column 2.
                If DataGridView1.CurrentCell.ColumnIndex = 1 Then
                    If Not DataGridView1.CurrentCell.Value Is Nothing Then
                        If DataGridView1.CurrentCell.Value.ToString <> "" Then
                            ' The light green RGB(192, 255, 192) marks a row whose column 1 is
                            ' filled; the same colour is reused when column 4 finds a match and
                            ' when red cells in columns 11 to 14 are reset.
                            DataGridView1.CurrentCell.Style.BackColor = Color.FromArgb(192, 255, 192)
                            Try
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(0).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(2).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(3).Style.BackColor = Color.FromArgb(192, 255, 192)
                                ' Cell 4 turns red when its name is not found in the reference
                                ' grid (see the column 4 block), so that mark is left in place
                                ' through the repaint; the same test guards every repaint of the
                                ' row in this handler.
                                If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(4).Style.BackColor <> Color.Red Then DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(4).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(5).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(7).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(8).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(9).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(10).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(11).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(12).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(13).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(14).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(15).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(16).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(17).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(18).Style.BackColor = Color.FromArgb(192, 255, 192)
                            Catch ex As Exception

                            End Try
                            ' With CheckBox1 ticked, column 2 is filled from TextBox13
                            ' automatically; the copy step below stores the same text in Tablica
                            ' slot 2 so grid and array agree.
                            If CheckBox1.Checked = True Then
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(2).Value = TextBox13.Text

                            End If
                        Else
                            ' Empty text takes the same reset path as a Nothing value below: white
                            ' background and column 2 cleared.
                            DataGridView1.CurrentCell.Style.BackColor = Color.White
                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(2).Value = ""
                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(0).Style.BackColor = Color.White
                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(2).Style.BackColor = Color.White
                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(3).Style.BackColor = Color.White
                            If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(4).Style.BackColor <> Color.Red Then DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(4).Style.BackColor = Color.White
                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(5).Style.BackColor = Color.White
                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Style.BackColor = Color.White
                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(7).Style.BackColor = Color.White
                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(8).Style.BackColor = Color.White
                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(9).Style.BackColor = Color.White
                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(10).Style.BackColor = Color.White
                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(11).Style.BackColor = Color.White
                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(12).Style.BackColor = Color.White
                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(13).Style.BackColor = Color.White
                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(14).Style.BackColor = Color.White
                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(15).Style.BackColor = Color.White
                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(16).Style.BackColor = Color.White
                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(17).Style.BackColor = Color.White
                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(18).Style.BackColor = Color.White
                            Try
                                ' koff is set to 1 only around the "---" writes so their change
                                ' events do nothing; the style changes above do not raise
                                ' CellValueChanged.
                                koff = 1
                                ' A row whose section 0 slot 14 reads "Ответвительная линия" shows
                                ' "---" in columns 3 to 7, 9 and 10 (column 8 is left as is) once
                                ' its column 1 is emptied; the copy step restores the stored
                                ' values from Tablica when column 1 is filled again.
                                If Tablica(DataGridView1.CurrentCell.RowIndex, 0, 14) = "Ответвительная линия" Then
                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(3).Value = "---"
                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(4).Value = "---"
                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(5).Value = "---"
                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Value = "---"
                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(7).Value = "---"
                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(9).Value = "---"
                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(10).Value = "---"


                                End If
                                koff = 0
                            Catch ex As Exception

                            End Try
                        End If
                    Else
                        ' Same reset as the empty-text branch, for a cell whose value is Nothing.
                        DataGridView1.CurrentCell.Style.BackColor = Color.White
                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(2).Value = ""
                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(0).Style.BackColor = Color.White
                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(2).Style.BackColor = Color.White
                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(3).Style.BackColor = Color.White
                        If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(4).Style.BackColor <> Color.Red Then DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(4).Style.BackColor = Color.White
                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(5).Style.BackColor = Color.White
                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Style.BackColor = Color.White
                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(7).Style.BackColor = Color.White
                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(8).Style.BackColor = Color.White
                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(9).Style.BackColor = Color.White
                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(10).Style.BackColor = Color.White
                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(11).Style.BackColor = Color.White
                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(12).Style.BackColor = Color.White
                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(13).Style.BackColor = Color.White
                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(14).Style.BackColor = Color.White
                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(15).Style.BackColor = Color.White
                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(16).Style.BackColor = Color.White
                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(17).Style.BackColor = Color.White
                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(18).Style.BackColor = Color.White

                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(2).Value = ""
                        Try
                            koff = 1
                            If Tablica(DataGridView1.CurrentCell.RowIndex, 0, 14) = "Ответвительная линия" Then
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(3).Value = "---"
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(4).Value = "---"
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(5).Value = "---"
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Value = "---"
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(7).Value = "---"
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(9).Value = "---"
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(10).Value = "---"


                            End If
                            koff = 0
                        Catch ex As Exception

                        End Try
                    End If
                End If
            Catch ex As Exception

            End Try

            'при изменении количества групп, если вводят неправельное количество групп, сообщение выводится
            Try
                ' Column 2 may only be filled after column 1: an entry in column 2 while column 1
                ' is empty is wiped and a message is shown.
                If DataGridView1.CurrentCell.ColumnIndex = 2 Then
                    If Not DataGridView1.CurrentCell.Value Is Nothing Then
                        If DataGridView1.CurrentCell.Value.ToString <> "" Then
                            ' Under VB late-bound comparison, a Nothing value in column 1 compares
                            ' equal to "", so both an empty cell and an unset cell trigger the
                            ' warning. Clearing column 2 here happens with koff at 0, so it raises
                            ' a nested change for the same cell; that cell now holds "", and the
                            ' message is not repeated.
                            If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value = "" Then
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(2).Value = ""
                                MsgBox("Заполни сначало МОЩНОСТЬ!!!", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "Сообщение")
                            End If

                        End If
                    End If
                End If
            Catch ex As Exception

            End Try
            ' Copies the new value into Tablica at (row within section, section, column), so the
            ' array holds every section's data even when only one section is visible. Nothing is
            ' stored unless ComboBox8 has text.
            Try
                If ComboBox8.Text <> "" Then
                    ' chep = "Все" means the grid shows all sections one after another, each
                    ' taking kol rows.
                    If chep = "Все" Then
                        ' The code treats ComboBox8.Items.Count - 1 as the number of sections.
                        max_i = ComboBox8.Items.Count - 1
                        For k = 1 To max_i
                            ' The first k with row < kol * k gives section k - 1 and local row row
                            ' - kol * (k - 1). Example: with kol = 5, grid row 7 fails for k = 1
                            ' (7 < 5) and passes for k = 2 (7 < 10), so the value lands in section
                            ' 1, local row 2. A row at or past kol * max_i is not stored.
                            If DataGridView1.CurrentCell.RowIndex < kol * k Then


                                Tablica(DataGridView1.CurrentCell.RowIndex - kol * (k - 1), k - 1, DataGridView1.CurrentCell.ColumnIndex) = DataGridView1.CurrentCell.Value
                                Try

                                    ' A cleared cell is stored as "" rather than Nothing, so the
                                    ' later string comparisons on Tablica see an empty string.
                                    If DataGridView1.CurrentCell.Value = Nothing Then
                                        Tablica(DataGridView1.CurrentCell.RowIndex - kol * (k - 1), k - 1, DataGridView1.CurrentCell.ColumnIndex) = ""
                                    End If
                                Catch ex As Exception

                                End Try
                                Try
                                    ' Keeps Tablica slot 2 in step with what the column 1 block
                                    ' did to grid column 2: it is emptied when column 1 is emptied
                                    ' and set to TextBox13 when CheckBox1 is ticked.
                                    If DataGridView1.CurrentCell.ColumnIndex = 1 And DataGridView1.CurrentCell.Value = "" Then
                                        Tablica(DataGridView1.CurrentCell.RowIndex - kol * (k - 1), k - 1, 2) = ""
                                    ElseIf DataGridView1.CurrentCell.ColumnIndex = 1 And CheckBox1.Checked = True Then
                                        Tablica(DataGridView1.CurrentCell.RowIndex - kol * (k - 1), k - 1, 2) = TextBox13.Text
                                    End If
                                Catch ex As Exception

                                End Try

                                Try

                                    ' A column 1 edit on a row marked "Ответвительная линия" in
                                    ' section 0 slot 14 keeps the value in one section only. The
                                    ' shown row gets its columns 3 to 7, 9 and 10 back from
                                    ' section 0 of Tablica, and the same local row in every other
                                    ' section is emptied.
                                    If DataGridView1.CurrentCell.ColumnIndex = 1 And Tablica(DataGridView1.CurrentCell.RowIndex - kol * (k - 1), 0, 14) = "Ответвительная линия" Then
                                        koff = 1
                                        ' Only a filled column 1 restores the values; when it was
                                        ' emptied, the column 1 block has already put "---" there.
                                        ' The writes run under koff = 1 so they trigger no further
                                        ' handling.
                                        If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value <> "" Then
                                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(3).Value = Tablica(DataGridView1.CurrentCell.RowIndex - kol * (k - 1), 0, 3)
                                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(4).Value = Tablica(DataGridView1.CurrentCell.RowIndex - kol * (k - 1), 0, 4)
                                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(5).Value = Tablica(DataGridView1.CurrentCell.RowIndex - kol * (k - 1), 0, 5)
                                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Value = Tablica(DataGridView1.CurrentCell.RowIndex - kol * (k - 1), 0, 6)
                                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(7).Value = Tablica(DataGridView1.CurrentCell.RowIndex - kol * (k - 1), 0, 7)

                                            ' Grid columns 9 and 10 map to Tablica slots 16 and
                                            ' 17, not 9 and 10; the column 4 lookup stores them in
                                            ' the same slots.
                                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(9).Value = Tablica(DataGridView1.CurrentCell.RowIndex - kol * (k - 1), 0, 16)
                                            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(10).Value = Tablica(DataGridView1.CurrentCell.RowIndex - kol * (k - 1), 0, 17)
                                        End If
                                        koff = 0
                                        ' uu runs over all sections (0 to Items.Count - 2) and
                                        ' skips the section being edited, k - 1; each other
                                        ' section's copy of this row is grid row local row + kol *
                                        ' uu. Example: with kol = 5 and three sections, editing
                                        ' grid row 7 (section 1, local row 2) clears grid rows 2
                                        ' and 12.
                                        For uu = 0 To ComboBox8.Items.Count - 2
                                            If (k - 1) <> uu Then

                                                ' The array is cleared first, then the grid cells
                                                ' under koff = 1, so the grid writes do not flow
                                                ' back into Tablica through this handler.
                                                Tablica(DataGridView1.CurrentCell.RowIndex - kol * (k - 1), uu, 1) = ""
                                                Tablica(DataGridView1.CurrentCell.RowIndex - kol * (k - 1), uu, 2) = ""
                                                koff = 1
                                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex - kol * (k - 1) + kol * uu).Cells(1).Value = ""
                                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex - kol * (k - 1) + kol * uu).Cells(2).Value = ""

                                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex - kol * (k - 1) + kol * uu).Cells(3).Value = "---"
                                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex - kol * (k - 1) + kol * uu).Cells(4).Value = "---"
                                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex - kol * (k - 1) + kol * uu).Cells(5).Value = "---"
                                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex - kol * (k - 1) + kol * uu).Cells(6).Value = "---"
                                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex - kol * (k - 1) + kol * uu).Cells(7).Value = "---"

                                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex - kol * (k - 1) + kol * uu).Cells(9).Value = "---"
                                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex - kol * (k - 1) + kol * uu).Cells(10).Value = "---"
                                                Try
                                                    For kl = 0 To DataGridView1.ColumnCount - 1

                                                        ' Every cell of that row goes white except red ones,
                                                        ' so a not-found mark in column 4 stays visible.
                                                        If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex - kol * (k - 1) + kol * uu).Cells(kl).Style.BackColor <> Color.Red Then DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex - kol * (k - 1) + kol * uu).Cells(kl).Style.BackColor = Color.White

                                                    Next
                                                Catch ex As Exception

                                                End Try
                                                koff = 0
                                            End If

                                        Next
                                    End If
                                Catch ex As Exception

                                End Try

                                ' Each grid row belongs to one section only, so the search stops
                                ' at the first match.
                                Exit For
                            End If


                        Next
                    Else
                        ' In the single-section view, grid rows are the local rows of section
                        ' CInt(chep) - 1, so no row mapping is needed. If chep is not numeric,
                        ' CInt throws and the outer Catch skips the rest of this block.
                        Tablica(DataGridView1.CurrentCell.RowIndex, CInt(chep) - 1, DataGridView1.CurrentCell.ColumnIndex) = DataGridView1.CurrentCell.Value
                        Try

                            If DataGridView1.CurrentCell.Value = Nothing Then
                                Tablica(DataGridView1.CurrentCell.RowIndex, CInt(chep) - 1, DataGridView1.CurrentCell.ColumnIndex) = ""
                            End If
                        Catch ex As Exception

                        End Try
                        Try
                            ' Same slot 2 synchronisation as in the all-sections path.
                            If DataGridView1.CurrentCell.ColumnIndex = 1 And DataGridView1.CurrentCell.Value = "" Then
                                Tablica(DataGridView1.CurrentCell.RowIndex, CInt(chep) - 1, 2) = ""
                            ElseIf DataGridView1.CurrentCell.ColumnIndex = 1 And CheckBox1.Checked = True Then
                                Tablica(DataGridView1.CurrentCell.RowIndex, CInt(chep) - 1, 2) = TextBox13.Text
                            End If

                        Catch ex As Exception

                        End Try
                        Try
                            ' Restores columns 3 to 7, 9 and 10 from section 0 of Tablica on an
                            ' "Ответвительная линия" row, as in the all-sections path.
                            If DataGridView1.CurrentCell.ColumnIndex = 1 And Tablica(DataGridView1.CurrentCell.RowIndex, 0, 14) = "Ответвительная линия" Then
                                koff = 1
                                If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value <> "" Then
                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(3).Value = Tablica(DataGridView1.CurrentCell.RowIndex, 0, 3)
                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(4).Value = Tablica(DataGridView1.CurrentCell.RowIndex, 0, 4)
                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(5).Value = Tablica(DataGridView1.CurrentCell.RowIndex, 0, 5)
                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Value = Tablica(DataGridView1.CurrentCell.RowIndex, 0, 6)
                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(7).Value = Tablica(DataGridView1.CurrentCell.RowIndex, 0, 7)
                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(9).Value = Tablica(DataGridView1.CurrentCell.RowIndex, 0, 16)
                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(10).Value = Tablica(DataGridView1.CurrentCell.RowIndex, 0, 17)
                                End If

                                koff = 0

                                ' Other sections are not in the grid in this view, so only their
                                ' Tablica slots 1 and 2 are cleared; the skipped section is the
                                ' one whose index equals ComboBox8.SelectedIndex.
                                For uu = 0 To ComboBox8.Items.Count - 2
                                    If ComboBox8.SelectedIndex <> uu Then
                                        Tablica(DataGridView1.CurrentCell.RowIndex, uu, 1) = ""
                                        Tablica(DataGridView1.CurrentCell.RowIndex, uu, 2) = ""
                                    End If
                                Next
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                End If
            Catch ex As Exception

            End Try
            Try
                ' koff stays 1 for the whole column 4 block so that every cell this lookup fills
                ' is ignored by the handler; it is reset at the end of the block.
                koff = 1
                Dim flag As Integer = 0
                ' Column 4 holds a name that must match a row of
                ' Первоначальная_База.DataGridView5. A match copies that row's properties into
                ' columns 5, 6, 7, 9, 10 and 15 and into Tablica; no match clears those cells and
                ' marks column 4 red.
                If DataGridView1.CurrentCell.ColumnIndex = 4 Then
                    If DataGridView1.CurrentCell.Value IsNot Nothing Then
                        Try

                            For io As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                ' The key is reference column 1 and column 2 joined by one space,
                                ' compared with the cell value, and the first matching row wins. A
                                ' reference cell holding Nothing makes ToString throw, which ends
                                ' the search through the inner Catch before the red mark below is
                                ' applied.
                                If (Первоначальная_База.DataGridView5.Item(1, io).Value.ToString & " " & Первоначальная_База.DataGridView5.Item(2, io).Value.ToString) = DataGridView1.CurrentCell.Value Then
                                    Dim rowT As Integer = DataGridView1.CurrentCell.RowIndex
                                    Dim secT As Integer
                                    ' Same section mapping as the copy step, done with integer
                                    ' division: kol = 5 and grid row 7 give section 7 \ 5 = 1 and
                                    ' local row 7 Mod 5 = 2.
                                    If chep = "Все" Then
                                        secT = rowT \ kol
                                        rowT = rowT Mod kol
                                    Else
                                        secT = CInt(chep) - 1
                                    End If
                                    ' Each property is written to the grid and to Tablica in
                                    ' pairs: grid columns 5, 6, 15, 9 and 10 correspond to Tablica
                                    ' slots 5, 6, 13, 16 and 17, taken from reference columns 12,
                                    ' 13, 11, 25 and 26.
                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(5).Value = Первоначальная_База.DataGridView5.Item(12, io).Value.ToString 'слойность провода
                                    Tablica(rowT, secT, 5) = Первоначальная_База.DataGridView5.Item(12, io).Value.ToString

                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Value = Первоначальная_База.DataGridView5.Item(13, io).Value.ToString 'сечение провода
                                    Tablica(rowT, secT, 6) = Первоначальная_База.DataGridView5.Item(13, io).Value.ToString

                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(15).Value = Первоначальная_База.DataGridView5.Item(11, io).Value.ToString 'наименьшая слойность провода
                                    Tablica(rowT, secT, 13) = Первоначальная_База.DataGridView5.Item(11, io).Value.ToString

                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(9).Value = Первоначальная_База.DataGridView5.Item(25, io).Value.ToString 'число основных проводов
                                    Tablica(rowT, secT, 16) = Первоначальная_База.DataGridView5.Item(25, io).Value.ToString

                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(10).Value = Первоначальная_База.DataGridView5.Item(26, io).Value.ToString 'число соединительных проводов
                                    Tablica(rowT, secT, 17) = Первоначальная_База.DataGridView5.Item(26, io).Value.ToString
                                    'мощьность кабеля
                                    Dim clos As Double = 1
                                    ' clos is a multiplier looked up by ComboBox5.Text in column 0
                                    ' of poprkof and read from its column 1; it stays 1 when no
                                    ' row matches or the lookup throws.
                                    Try
                                        For ive = 0 To poprkof.GetUpperBound(0)
                                            If ComboBox5.Text = poprkof(ive, 0) Then
                                                clos = poprkof(ive, 1)
                                                Exit For
                                            End If
                                        Next
                                    Catch ex As Exception

                                    End Try
                                    ' The reference value from column 14 is parsed with CDbl after
                                    ' "." is replaced by ",", which suits a culture whose decimal
                                    ' separator is a comma. It is then multiplied by clos and
                                    ' formatted with one decimal: under such a culture, "12.5"
                                    ' with clos = 1 gives "12,5". A non-numeric value throws,
                                    ' leaving column 7, Tablica slot 7 and the colour of cell 4
                                    ' unset for this match.
                                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(7).Value = Format(CDbl(Первоначальная_База.DataGridView5.Item(14, io).Value.ToString.Replace(".", ",")) * clos, "0.0") 'мощность кабеля
                                    Tablica(rowT, secT, 7) = Format(CDbl(Первоначальная_База.DataGridView5.Item(14, io).Value.ToString.Replace(".", ",")) * clos, "0.0")
                                    ' Cell 4 takes the row colour, green when column 1 is filled
                                    ' and white otherwise, which also removes an earlier red mark.
                                    If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value <> "" Then
                                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(4).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    Else
                                        DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(4).Style.BackColor = Color.White
                                    End If

                                    flag = 1

                                    Exit For
                                End If
                            Next
                            ' No reference row matched, so the derived cells are emptied and cell
                            ' 4 turns red, a mark that the row repaints elsewhere in this handler
                            ' leave in place.
                            If flag = 0 Then
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(5).Value = ""
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Value = ""
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(7).Value = ""
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(15).Value = "" 'наименьшая слойность провода
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(9).Value = "" 'число основных проводов
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(10).Value = "" 'число соединительных проводов
                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(4).Style.BackColor = Color.Red
                            End If
                        Catch ex As Exception

                        End Try
                    End If

                End If
                koff = 0
            Catch ex As Exception

            End Try

            Try
                ' Runs after every accepted edit, whatever the column: Button1 gets the "РАСЧЕТ"
                ' caption on yellow, and columns 11 to 14, 16 and 17 are emptied, all under koff =
                ' 1.
                koff = 1
                Button1.Text = "РАСЧЕТ"
                Button1.BackColor = Color.Yellow
                ' Here the all-sections view is detected from ComboBox8.Text instead of chep.
                If ComboBox8.Text = "Все" Then
                    For n = 1 To ComboBox8.Items.Count - 1
                        For i = 0 To kol - 1
                            ' The first row of each section (i = 0) keeps its values. Example:
                            ' with kol = 5 and two sections, grid rows 1 to 4 and 6 to 9 are
                            ' cleared, and rows 0 and 5 are left.
                            If i <> 0 Then


                                DataGridView1.Rows(i + kol * (n - 1)).Cells(11).Value = ""
                                DataGridView1.Rows(i + kol * (n - 1)).Cells(12).Value = ""
                                DataGridView1.Rows(i + kol * (n - 1)).Cells(13).Value = ""

                                DataGridView1.Rows(i + kol * (n - 1)).Cells(14).Value = ""
                                ' A red cell in columns 11 to 14 goes back to light green once its
                                ' value is gone; other colours are left alone.
                                If DataGridView1.Rows(i + kol * (n - 1)).Cells(11).Style.BackColor = Color.Red Then DataGridView1.Rows(i + kol * (n - 1)).Cells(11).Style.BackColor = Color.FromArgb(192, 255, 192)
                                If DataGridView1.Rows(i + kol * (n - 1)).Cells(12).Style.BackColor = Color.Red Then DataGridView1.Rows(i + kol * (n - 1)).Cells(12).Style.BackColor = Color.FromArgb(192, 255, 192)
                                If DataGridView1.Rows(i + kol * (n - 1)).Cells(13).Style.BackColor = Color.Red Then DataGridView1.Rows(i + kol * (n - 1)).Cells(13).Style.BackColor = Color.FromArgb(192, 255, 192)
                                If DataGridView1.Rows(i + kol * (n - 1)).Cells(14).Style.BackColor = Color.Red Then DataGridView1.Rows(i + kol * (n - 1)).Cells(14).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1.Rows(i + kol * (n - 1)).Cells(16).Value = ""
                                DataGridView1.Rows(i + kol * (n - 1)).Cells(17).Value = ""
                            End If

                        Next
                    Next

                Else

                    ' In the single-section view every row except row 0 is cleared, the same rule
                    ' as the per-section loop above.
                    For i = 1 To DataGridView1.Rows.Count - 1


                        DataGridView1.Rows(i).Cells(11).Value = ""
                        DataGridView1.Rows(i).Cells(12).Value = ""
                        DataGridView1.Rows(i).Cells(13).Value = ""

                        DataGridView1.Rows(i).Cells(14).Value = ""
                        If DataGridView1.Rows(i).Cells(11).Style.BackColor = Color.Red Then DataGridView1.Rows(i).Cells(11).Style.BackColor = Color.FromArgb(192, 255, 192)
                        If DataGridView1.Rows(i).Cells(12).Style.BackColor = Color.Red Then DataGridView1.Rows(i).Cells(12).Style.BackColor = Color.FromArgb(192, 255, 192)
                        If DataGridView1.Rows(i).Cells(13).Style.BackColor = Color.Red Then DataGridView1.Rows(i).Cells(13).Style.BackColor = Color.FromArgb(192, 255, 192)
                        If DataGridView1.Rows(i).Cells(14).Style.BackColor = Color.Red Then DataGridView1.Rows(i).Cells(14).Style.BackColor = Color.FromArgb(192, 255, 192)
                        DataGridView1.Rows(i).Cells(16).Value = ""
                        DataGridView1.Rows(i).Cells(17).Value = ""
                    Next
                End If
                ' koff returns to 0 so the next user edit is handled again.
                koff = 0
            Catch ex As Exception

            End Try

        End If
    End Sub

End Class
