' Form40's four menu handlers set the selection state of every row in DataGridView1 in bulk. Each
' one clears the current cell, then walks the rows and puts each row into one of two states. The
' selected state whitens columns 0–15, unlocks 4–7 and 10–15, re-locks or highlights cells against
' the shared 2D array massiv, and sets CHECK to True. The deselected state greys and locks those
' columns, empties five named cells and sets CHECK to False. Two handlers apply one state to all
' rows; the other two choose the state from each row's Вид value.
Partial Public Class Form40
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Selects every row: unlocks and whitens all cells, marks rows flagged "Обновить", relocks
    ''' fields stored as "-----", and highlights values that differ from massiv. The outer Try swallows
    ''' errors, so a failure partway leaves later rows unchanged.
    ''' </summary>
    Private Sub ToolStripMenuItem27_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem27.Click
        Try
            ' Clearing the current cell ends any edit in progress before the loop rewrites cell
            ' values and ReadOnly flags.
            DataGridView1.CurrentCell = Nothing

            ' row and DataGridView1.Rows(row.Index) are the same row; the code uses both forms
            ' interchangeably.
            For Each row As DataGridViewRow In DataGridView1.Rows
                ' Columns are addressed by position here and by name further down. Only 4–7 and
                ' 10–15 are also unlocked; 0–3, 8 and 9 get a colour but keep whatever ReadOnly
                ' they already had.
                DataGridView1.Rows(row.Index).Cells(0).Style.BackColor = Color.White
                DataGridView1.Rows(row.Index).Cells(1).Style.BackColor = Color.White
                DataGridView1.Rows(row.Index).Cells(2).Style.BackColor = Color.White
                DataGridView1.Rows(row.Index).Cells(3).Style.BackColor = Color.White
                DataGridView1.Rows(row.Index).Cells(4).Style.BackColor = Color.White
                DataGridView1.Rows(row.Index).Cells(4).ReadOnly = False
                DataGridView1.Rows(row.Index).Cells(5).Style.BackColor = Color.White
                DataGridView1.Rows(row.Index).Cells(5).ReadOnly = False
                DataGridView1.Rows(row.Index).Cells(6).Style.BackColor = Color.White
                DataGridView1.Rows(row.Index).Cells(6).ReadOnly = False
                DataGridView1.Rows(row.Index).Cells(7).Style.BackColor = Color.White
                DataGridView1.Rows(row.Index).Cells(7).ReadOnly = False
                DataGridView1.Rows(row.Index).Cells(8).Style.BackColor = Color.White
                DataGridView1.Rows(row.Index).Cells(9).Style.BackColor = Color.White
                DataGridView1.Rows(row.Index).Cells(10).Style.BackColor = Color.White
                DataGridView1.Rows(row.Index).Cells(10).ReadOnly = False
                DataGridView1.Rows(row.Index).Cells(11).Style.BackColor = Color.White
                DataGridView1.Rows(row.Index).Cells(11).ReadOnly = False
                DataGridView1.Rows(row.Index).Cells(12).Style.BackColor = Color.White
                DataGridView1.Rows(row.Index).Cells(12).ReadOnly = False
                DataGridView1.Rows(row.Index).Cells(13).Style.BackColor = Color.White
                DataGridView1.Rows(row.Index).Cells(13).ReadOnly = False
                DataGridView1.Rows(row.Index).Cells(14).Style.BackColor = Color.White
                DataGridView1.Rows(row.Index).Cells(14).ReadOnly = False

                DataGridView1.Rows(row.Index).Cells(15).Style.BackColor = Color.White
                DataGridView1.Rows(row.Index).Cells(15).ReadOnly = False

                ' Red is written after the blanket white, so it wins on column 1. massiv is
                ' indexed by grid row index, so its rows must line up with the grid's rows. These
                ' reads sit outside the inner Try, so an index past massiv's bounds reaches the
                ' outer Catch and stops the whole loop.
                If massiv(row.Index, 12) = "Обновить" Then
                    DataGridView1.Rows(row.Index).Cells(1).Style.BackColor = Color.Red
                End If
                ' The re-locks must come after the blanket ReadOnly = False. For any of these
                ' named columns that is among the unlocked indices, reversing the order would
                ' leave it editable. Here massiv columns 7, 8, 6 and 9 feed Титул, Том, Шифр and
                ' Стадия.
                If massiv(row.Index, 7) = "-----" Then
                    row.Cells("Титул").ReadOnly = True
                End If
                If massiv(row.Index, 8) = "-----" Then
                    row.Cells("Том").ReadOnly = True
                End If
                If massiv(row.Index, 6) = "-----" Then
                    row.Cells("Шифр").ReadOnly = True
                End If
                If massiv(row.Index, 9) = "-----" Then
                    row.Cells("Стадия").ReadOnly = True
                End If
                ' Any comparison that throws is swallowed here. That skips the rest of the
                ' comparisons and the CHECK assignment, so the row ends up whitened and unlocked
                ' but not checked.
                Try
                    ' Compares the grid value with the value kept in massiv column 3. For example,
                    ' a cell showing "12" against a stored "12" stays white, but if it was edited
                    ' to "13" it turns yellow.
                    If row.Cells("НомерЛиста").Value = massiv(row.Index, 3) Then
                        row.Cells("НомерЛиста").Style.BackColor = Color.White
                    Else
                        row.Cells("НомерЛиста").Style.BackColor = Color.Yellow
                    End If
                    If row.Cells("НомерСтраницы").Value = massiv(row.Index, 4) Then
                        row.Cells("НомерСтраницы").Style.BackColor = Color.White
                    Else
                        row.Cells("НомерСтраницы").Style.BackColor = Color.Yellow
                    End If
                    If row.Cells("Приложение").Value = massiv(row.Index, 5) Then
                        row.Cells("Приложение").Style.BackColor = Color.White
                    Else
                        row.Cells("Приложение").Style.BackColor = Color.Yellow
                    End If
                    ' Титул and Том are not compared with massiv. They turn yellow only when the
                    ' cell holds exactly "Замена"; any other value, including an edited one, stays
                    ' white.
                    If row.Cells("Титул").Value <> "Замена" Then
                        row.Cells("Титул").Style.BackColor = Color.White
                    Else
                        row.Cells("Титул").Style.BackColor = Color.Yellow
                    End If
                    If row.Cells("Том").Value <> "Замена" Then
                        row.Cells("Том").Style.BackColor = Color.White
                    Else
                        row.Cells("Том").Style.BackColor = Color.Yellow
                    End If

                    ' Стадия and Шифр are checked against the same massiv columns, 9 and 6, that
                    ' decided their locks above. So a field locked because massiv holds "-----"
                    ' stays white only while the cell also shows "-----".
                    If row.Cells("Стадия").Value = massiv(row.Index, 9) Then
                        row.Cells("Стадия").Style.BackColor = Color.White
                    Else
                        row.Cells("Стадия").Style.BackColor = Color.Yellow
                    End If
                    If row.Cells("Шифр").Value = massiv(row.Index, 6) Then
                        row.Cells("Шифр").Style.BackColor = Color.White
                    Else
                        row.Cells("Шифр").Style.BackColor = Color.Yellow
                    End If
                    ' CHECK is set last and inside the inner Try, so it becomes True only when
                    ' every comparison above completed.
                    row.Cells("CHECK").Value = True
                Catch ex As Exception

                End Try

            Next

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Deselects every row: greys columns 0–15, locks 4–7 and 10–15, empties five named cells and
    ''' clears CHECK. It never reads massiv, so it does not depend on massiv's size. Earlier red and
    ''' yellow highlights are overwritten by grey; selecting the row again through a handler that
    ''' reads massiv recomputes them.
    ''' </summary>
    Private Sub ToolStripMenuItem28_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem28.Click
        ' The bare Catch ends the loop on the first failure, for example a missing named column.
        ' That row can be left partly grey and later rows left untouched.
        Try
            DataGridView1.CurrentCell = Nothing
            For Each row As DataGridViewRow In DataGridView1.Rows
                ' As in the selecting path, columns 8 and 9 only change colour and 0–3 are never
                ' locked, so their ReadOnly state is whatever it was before.
                DataGridView1.Rows(row.Index).Cells(0).Style.BackColor = Color.Gray
                DataGridView1.Rows(row.Index).Cells(1).Style.BackColor = Color.Gray
                DataGridView1.Rows(row.Index).Cells(2).Style.BackColor = Color.Gray
                DataGridView1.Rows(row.Index).Cells(3).Style.BackColor = Color.Gray
                DataGridView1.Rows(row.Index).Cells(4).Style.BackColor = Color.Gray
                DataGridView1.Rows(row.Index).Cells(4).ReadOnly = True
                DataGridView1.Rows(row.Index).Cells(5).Style.BackColor = Color.Gray
                DataGridView1.Rows(row.Index).Cells(5).ReadOnly = True
                DataGridView1.Rows(row.Index).Cells(6).Style.BackColor = Color.Gray
                DataGridView1.Rows(row.Index).Cells(6).ReadOnly = True
                DataGridView1.Rows(row.Index).Cells(7).Style.BackColor = Color.Gray
                DataGridView1.Rows(row.Index).Cells(7).ReadOnly = True
                DataGridView1.Rows(row.Index).Cells(8).Style.BackColor = Color.Gray
                DataGridView1.Rows(row.Index).Cells(9).Style.BackColor = Color.Gray
                DataGridView1.Rows(row.Index).Cells(10).Style.BackColor = Color.Gray
                DataGridView1.Rows(row.Index).Cells(10).ReadOnly = True
                DataGridView1.Rows(row.Index).Cells(11).Style.BackColor = Color.Gray
                DataGridView1.Rows(row.Index).Cells(11).ReadOnly = True
                DataGridView1.Rows(row.Index).Cells(12).Style.BackColor = Color.Gray
                DataGridView1.Rows(row.Index).Cells(12).ReadOnly = True
                DataGridView1.Rows(row.Index).Cells(13).Style.BackColor = Color.Gray
                DataGridView1.Rows(row.Index).Cells(13).ReadOnly = True

                DataGridView1.Rows(row.Index).Cells(14).Style.BackColor = Color.Gray
                DataGridView1.Rows(row.Index).Cells(14).ReadOnly = True
                DataGridView1.Rows(row.Index).Cells(15).Style.BackColor = Color.Gray
                DataGridView1.Rows(row.Index).Cells(15).ReadOnly = True
                ' These five cells are set to empty strings only when a row is deselected. No
                ' selecting handler writes them, so values entered before deselecting are not
                ' restored by selecting again.
                row.Cells("Принтер").Value = ""
                row.Cells("СтолбецПечать").Value = ""
                row.Cells("Кол").Value = ""
                row.Cells("Подпись").Value = ""
                row.Cells("Монохром").Value = ""
                ' Unlike the select-all handler, CHECK is cleared outside any inner Try, so it
                ' runs whenever the statements above it did.
                row.Cells("CHECK").Value = False
            Next

        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Selects rows whose Вид equals "Документ" and deselects all others in one pass. Each row that
    ''' the loop reaches is forced into one of the two states, so earlier selections of other rows
    ''' are undone rather than kept.
    ''' </summary>
    Private Sub ToolStripMenuItem29_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem29.Click
        Try
            DataGridView1.CurrentCell = Nothing
            For Each row As DataGridViewRow In DataGridView1.Rows


                ' A row whose Вид is empty or holds any other text takes the Else branch and is
                ' deselected.
                If row.Cells("Вид").Value = "Документ" Then
                    ' CHECK is set before the massiv checks and comparisons, unlike the select-all
                    ' handler where it comes last. A failing comparison here still leaves the row
                    ' checked.
                    row.Cells("CHECK").Value = True
                    ' Same blanket whitening and unlocking as select-all. Columns 0–3, 8 and 9
                    ' only get their colour reset.
                    DataGridView1.Rows(row.Index).Cells(0).Style.BackColor = Color.White
                    DataGridView1.Rows(row.Index).Cells(1).Style.BackColor = Color.White
                    DataGridView1.Rows(row.Index).Cells(2).Style.BackColor = Color.White
                    DataGridView1.Rows(row.Index).Cells(3).Style.BackColor = Color.White
                    DataGridView1.Rows(row.Index).Cells(4).Style.BackColor = Color.White
                    DataGridView1.Rows(row.Index).Cells(4).ReadOnly = False
                    DataGridView1.Rows(row.Index).Cells(5).Style.BackColor = Color.White
                    DataGridView1.Rows(row.Index).Cells(5).ReadOnly = False
                    DataGridView1.Rows(row.Index).Cells(6).Style.BackColor = Color.White
                    DataGridView1.Rows(row.Index).Cells(6).ReadOnly = False
                    DataGridView1.Rows(row.Index).Cells(7).Style.BackColor = Color.White
                    DataGridView1.Rows(row.Index).Cells(7).ReadOnly = False
                    DataGridView1.Rows(row.Index).Cells(8).Style.BackColor = Color.White
                    DataGridView1.Rows(row.Index).Cells(9).Style.BackColor = Color.White
                    DataGridView1.Rows(row.Index).Cells(10).Style.BackColor = Color.White
                    DataGridView1.Rows(row.Index).Cells(10).ReadOnly = False
                    DataGridView1.Rows(row.Index).Cells(11).Style.BackColor = Color.White
                    DataGridView1.Rows(row.Index).Cells(11).ReadOnly = False
                    DataGridView1.Rows(row.Index).Cells(12).Style.BackColor = Color.White
                    DataGridView1.Rows(row.Index).Cells(12).ReadOnly = False
                    DataGridView1.Rows(row.Index).Cells(13).Style.BackColor = Color.White
                    DataGridView1.Rows(row.Index).Cells(13).ReadOnly = False

                    DataGridView1.Rows(row.Index).Cells(14).Style.BackColor = Color.White
                    DataGridView1.Rows(row.Index).Cells(14).ReadOnly = False
                    DataGridView1.Rows(row.Index).Cells(15).Style.BackColor = Color.White
                    DataGridView1.Rows(row.Index).Cells(15).ReadOnly = False
                    ' massiv is read only for matching rows, and outside the inner Try. An index
                    ' beyond massiv's bounds ends the loop, so later rows keep their previous
                    ' state, including rows that would have been deselected.
                    If massiv(row.Index, 12) = "Обновить" Then
                        DataGridView1.Rows(row.Index).Cells(1).Style.BackColor = Color.Red
                    End If
                    ' Locks are applied after the unlock block above so that they are not
                    ' immediately overridden for any named column among those indices.
                    If massiv(row.Index, 7) = "-----" Then
                        row.Cells("Титул").ReadOnly = True
                    End If
                    If massiv(row.Index, 8) = "-----" Then
                        row.Cells("Том").ReadOnly = True
                    End If
                    If massiv(row.Index, 6) = "-----" Then
                        row.Cells("Шифр").ReadOnly = True
                    End If
                    If massiv(row.Index, 9) = "-----" Then
                        row.Cells("Стадия").ReadOnly = True
                    End If
                    ' The inner Try limits a failing comparison to the rest of this row's
                    ' highlighting; the loop then continues with the next row.
                    Try
                        If row.Cells("НомерЛиста").Value = massiv(row.Index, 3) Then
                            row.Cells("НомерЛиста").Style.BackColor = Color.White
                        Else
                            row.Cells("НомерЛиста").Style.BackColor = Color.Yellow
                        End If
                        If row.Cells("НомерСтраницы").Value = massiv(row.Index, 4) Then
                            row.Cells("НомерСтраницы").Style.BackColor = Color.White
                        Else
                            row.Cells("НомерСтраницы").Style.BackColor = Color.Yellow
                        End If
                        If row.Cells("Приложение").Value = massiv(row.Index, 5) Then
                            row.Cells("Приложение").Style.BackColor = Color.White
                        Else
                            row.Cells("Приложение").Style.BackColor = Color.Yellow
                        End If
                        ' As in select-all, Титул and Том are flagged only for the literal
                        ' "Замена", not by comparison with massiv.
                        If row.Cells("Титул").Value <> "Замена" Then
                            row.Cells("Титул").Style.BackColor = Color.White
                        Else
                            row.Cells("Титул").Style.BackColor = Color.Yellow
                        End If
                        If row.Cells("Том").Value <> "Замена" Then
                            row.Cells("Том").Style.BackColor = Color.White
                        Else
                            row.Cells("Том").Style.BackColor = Color.Yellow
                        End If

                        ' For a locked Стадия or Шифр whose massiv value is "-----", this stays
                        ' white as long as the cell still shows "-----".
                        If row.Cells("Стадия").Value = massiv(row.Index, 9) Then
                            row.Cells("Стадия").Style.BackColor = Color.White
                        Else
                            row.Cells("Стадия").Style.BackColor = Color.Yellow
                        End If
                        If row.Cells("Шифр").Value = massiv(row.Index, 6) Then
                            row.Cells("Шифр").Style.BackColor = Color.White
                        Else
                            row.Cells("Шифр").Style.BackColor = Color.Yellow
                        End If
                    Catch ex As Exception

                    End Try
                Else
                    ' This branch repeats ToolStripMenuItem28's per-row work, except that CHECK is
                    ' cleared first instead of last.
                    row.Cells("CHECK").Value = False
                    ' Grey replaces any red or yellow highlight from an earlier selection. Columns
                    ' 4–7 and 10–15 are locked, while 8 and 9 only change colour.
                    DataGridView1.Rows(row.Index).Cells(0).Style.BackColor = Color.Gray
                    DataGridView1.Rows(row.Index).Cells(1).Style.BackColor = Color.Gray
                    DataGridView1.Rows(row.Index).Cells(2).Style.BackColor = Color.Gray
                    DataGridView1.Rows(row.Index).Cells(3).Style.BackColor = Color.Gray
                    DataGridView1.Rows(row.Index).Cells(4).Style.BackColor = Color.Gray
                    DataGridView1.Rows(row.Index).Cells(4).ReadOnly = True
                    DataGridView1.Rows(row.Index).Cells(5).Style.BackColor = Color.Gray
                    DataGridView1.Rows(row.Index).Cells(5).ReadOnly = True
                    DataGridView1.Rows(row.Index).Cells(6).Style.BackColor = Color.Gray
                    DataGridView1.Rows(row.Index).Cells(6).ReadOnly = True
                    DataGridView1.Rows(row.Index).Cells(7).Style.BackColor = Color.Gray
                    DataGridView1.Rows(row.Index).Cells(7).ReadOnly = True
                    DataGridView1.Rows(row.Index).Cells(8).Style.BackColor = Color.Gray
                    DataGridView1.Rows(row.Index).Cells(9).Style.BackColor = Color.Gray
                    DataGridView1.Rows(row.Index).Cells(10).Style.BackColor = Color.Gray
                    DataGridView1.Rows(row.Index).Cells(10).ReadOnly = True
                    DataGridView1.Rows(row.Index).Cells(11).Style.BackColor = Color.Gray
                    DataGridView1.Rows(row.Index).Cells(11).ReadOnly = True
                    DataGridView1.Rows(row.Index).Cells(12).Style.BackColor = Color.Gray
                    DataGridView1.Rows(row.Index).Cells(12).ReadOnly = True
                    DataGridView1.Rows(row.Index).Cells(13).Style.BackColor = Color.Gray
                    DataGridView1.Rows(row.Index).Cells(13).ReadOnly = True

                    DataGridView1.Rows(row.Index).Cells(14).Style.BackColor = Color.Gray
                    DataGridView1.Rows(row.Index).Cells(14).ReadOnly = True
                    DataGridView1.Rows(row.Index).Cells(15).Style.BackColor = Color.Gray
                    DataGridView1.Rows(row.Index).Cells(15).ReadOnly = True

                    ' Non-matching rows lose these five values. Matching rows keep theirs, because
                    ' the If branch never writes them.
                    row.Cells("Принтер").Value = ""
                    row.Cells("СтолбецПечать").Value = ""
                    row.Cells("Кол").Value = ""
                    row.Cells("Подпись").Value = ""
                    row.Cells("Монохром").Value = ""
                End If
            Next

        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Same two-branch pass as the "Документ" handler, but it matches Вид "Чертеж". Because each
    ''' filter deselects every non-matching row, running one filter after the other leaves only the
    ''' second kind selected, not both.
    ''' </summary>
    Private Sub ToolStripMenuItem100_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem100.Click
        Try
            DataGridView1.CurrentCell = Nothing
            For Each row As DataGridViewRow In DataGridView1.Rows
                ' For example, a row whose Вид is "Документ" falls into the Else branch here and
                ' is greyed, locked and unchecked.
                If row.Cells("Вид").Value = "Чертеж" Then
                    ' Set before the comparisons, so a matching row stays checked even if its
                    ' highlighting fails partway.
                    row.Cells("CHECK").Value = True
                    DataGridView1.Rows(row.Index).Cells(0).Style.BackColor = Color.White
                    DataGridView1.Rows(row.Index).Cells(1).Style.BackColor = Color.White
                    DataGridView1.Rows(row.Index).Cells(2).Style.BackColor = Color.White
                    DataGridView1.Rows(row.Index).Cells(3).Style.BackColor = Color.White
                    DataGridView1.Rows(row.Index).Cells(4).Style.BackColor = Color.White
                    DataGridView1.Rows(row.Index).Cells(4).ReadOnly = False
                    DataGridView1.Rows(row.Index).Cells(5).Style.BackColor = Color.White
                    DataGridView1.Rows(row.Index).Cells(5).ReadOnly = False
                    DataGridView1.Rows(row.Index).Cells(6).Style.BackColor = Color.White
                    DataGridView1.Rows(row.Index).Cells(6).ReadOnly = False
                    DataGridView1.Rows(row.Index).Cells(7).Style.BackColor = Color.White
                    DataGridView1.Rows(row.Index).Cells(7).ReadOnly = False
                    DataGridView1.Rows(row.Index).Cells(8).Style.BackColor = Color.White
                    DataGridView1.Rows(row.Index).Cells(9).Style.BackColor = Color.White
                    DataGridView1.Rows(row.Index).Cells(10).Style.BackColor = Color.White
                    DataGridView1.Rows(row.Index).Cells(10).ReadOnly = False
                    DataGridView1.Rows(row.Index).Cells(11).Style.BackColor = Color.White
                    DataGridView1.Rows(row.Index).Cells(11).ReadOnly = False
                    DataGridView1.Rows(row.Index).Cells(12).Style.BackColor = Color.White
                    DataGridView1.Rows(row.Index).Cells(12).ReadOnly = False
                    DataGridView1.Rows(row.Index).Cells(13).Style.BackColor = Color.White
                    DataGridView1.Rows(row.Index).Cells(13).ReadOnly = False

                    DataGridView1.Rows(row.Index).Cells(14).Style.BackColor = Color.White
                    DataGridView1.Rows(row.Index).Cells(14).ReadOnly = False
                    DataGridView1.Rows(row.Index).Cells(15).Style.BackColor = Color.White
                    DataGridView1.Rows(row.Index).Cells(15).ReadOnly = False
                    ' Red on column 1 overrides the white just written, whenever massiv column 12
                    ' for this row holds "Обновить".
                    If massiv(row.Index, 12) = "Обновить" Then
                        DataGridView1.Rows(row.Index).Cells(1).Style.BackColor = Color.Red
                    End If
                    ' Re-locks fields stored as "-----" after the unlock block, so the lock sticks
                    ' for any named column among those indices.
                    If massiv(row.Index, 7) = "-----" Then
                        row.Cells("Титул").ReadOnly = True
                    End If
                    If massiv(row.Index, 8) = "-----" Then
                        row.Cells("Том").ReadOnly = True
                    End If
                    If massiv(row.Index, 6) = "-----" Then
                        row.Cells("Шифр").ReadOnly = True
                    End If
                    If massiv(row.Index, 9) = "-----" Then
                        row.Cells("Стадия").ReadOnly = True
                    End If
                    ' A throwing comparison only skips the remaining highlight checks for this
                    ' row; the row stays white and checked.
                    Try
                        If row.Cells("НомерЛиста").Value = massiv(row.Index, 3) Then
                            row.Cells("НомерЛиста").Style.BackColor = Color.White
                        Else
                            row.Cells("НомерЛиста").Style.BackColor = Color.Yellow
                        End If
                        If row.Cells("НомерСтраницы").Value = massiv(row.Index, 4) Then
                            row.Cells("НомерСтраницы").Style.BackColor = Color.White
                        Else
                            row.Cells("НомерСтраницы").Style.BackColor = Color.Yellow
                        End If
                        If row.Cells("Приложение").Value = massiv(row.Index, 5) Then
                            row.Cells("Приложение").Style.BackColor = Color.White
                        Else
                            row.Cells("Приложение").Style.BackColor = Color.Yellow
                        End If
                        ' Yellow marks the literal "Замена" in Титул and Том; everything else
                        ' there is white.
                        If row.Cells("Титул").Value <> "Замена" Then
                            row.Cells("Титул").Style.BackColor = Color.White
                        Else
                            row.Cells("Титул").Style.BackColor = Color.Yellow
                        End If
                        If row.Cells("Том").Value <> "Замена" Then
                            row.Cells("Том").Style.BackColor = Color.White
                        Else
                            row.Cells("Том").Style.BackColor = Color.Yellow
                        End If

                        ' A differing Стадия or Шифр turns yellow. Matching massiv columns 9 and 6
                        ' keep the cell white.
                        If row.Cells("Стадия").Value = massiv(row.Index, 9) Then
                            row.Cells("Стадия").Style.BackColor = Color.White
                        Else
                            row.Cells("Стадия").Style.BackColor = Color.Yellow
                        End If
                        If row.Cells("Шифр").Value = massiv(row.Index, 6) Then
                            row.Cells("Шифр").Style.BackColor = Color.White
                        Else
                            row.Cells("Шифр").Style.BackColor = Color.Yellow
                        End If
                    Catch ex As Exception

                    End Try
                Else
                    ' Non-"Чертеж" rows are unchecked first, then greyed and locked as in the
                    ' deselect-all handler.
                    row.Cells("CHECK").Value = False
                    DataGridView1.Rows(row.Index).Cells(0).Style.BackColor = Color.Gray
                    DataGridView1.Rows(row.Index).Cells(1).Style.BackColor = Color.Gray
                    DataGridView1.Rows(row.Index).Cells(2).Style.BackColor = Color.Gray
                    DataGridView1.Rows(row.Index).Cells(3).Style.BackColor = Color.Gray
                    DataGridView1.Rows(row.Index).Cells(4).Style.BackColor = Color.Gray
                    DataGridView1.Rows(row.Index).Cells(4).ReadOnly = True
                    DataGridView1.Rows(row.Index).Cells(5).Style.BackColor = Color.Gray
                    DataGridView1.Rows(row.Index).Cells(5).ReadOnly = True
                    DataGridView1.Rows(row.Index).Cells(6).Style.BackColor = Color.Gray
                    DataGridView1.Rows(row.Index).Cells(6).ReadOnly = True
                    DataGridView1.Rows(row.Index).Cells(7).Style.BackColor = Color.Gray
                    DataGridView1.Rows(row.Index).Cells(7).ReadOnly = True
                    DataGridView1.Rows(row.Index).Cells(8).Style.BackColor = Color.Gray
                    DataGridView1.Rows(row.Index).Cells(9).Style.BackColor = Color.Gray
                    DataGridView1.Rows(row.Index).Cells(10).Style.BackColor = Color.Gray
                    DataGridView1.Rows(row.Index).Cells(10).ReadOnly = True
                    DataGridView1.Rows(row.Index).Cells(11).Style.BackColor = Color.Gray
                    DataGridView1.Rows(row.Index).Cells(11).ReadOnly = True
                    DataGridView1.Rows(row.Index).Cells(12).Style.BackColor = Color.Gray
                    DataGridView1.Rows(row.Index).Cells(12).ReadOnly = True
                    DataGridView1.Rows(row.Index).Cells(13).Style.BackColor = Color.Gray
                    DataGridView1.Rows(row.Index).Cells(13).ReadOnly = True

                    DataGridView1.Rows(row.Index).Cells(14).Style.BackColor = Color.Gray
                    DataGridView1.Rows(row.Index).Cells(14).ReadOnly = True
                    DataGridView1.Rows(row.Index).Cells(15).Style.BackColor = Color.Gray
                    DataGridView1.Rows(row.Index).Cells(15).ReadOnly = True
                    ' Only deselected rows have these five cells emptied; "Чертеж" rows keep
                    ' whatever they held.
                    row.Cells("Принтер").Value = ""
                    row.Cells("СтолбецПечать").Value = ""
                    row.Cells("Кол").Value = ""
                    row.Cells("Подпись").Value = ""
                    row.Cells("Монохром").Value = ""
                End If

            Next

        Catch

        End Try
    End Sub
End Class
