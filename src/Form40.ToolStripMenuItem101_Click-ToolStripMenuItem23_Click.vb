' Event handlers of Form40 that drive DataGridView1 as a print-selection grid. The menu handler
' checks rows whose "Вид" cell is "Приложение", opens their cells for editing and colours them,
' and greys out, locks and clears all other rows. It also marks cells yellow or red against the
' two-dimensional array massiv, read by the grid row index, so massiv must hold its rows in the
' same order as the grid. Three toolbar buttons each show or hide one group of columns (3–6, 7–10,
' 11–15), keeping their on/off state only in their own Text. The last handler opens the
' Редактирование_штампа window.
Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports System.ComponentModel
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports System.Runtime.InteropServices

Partial Public Class Form40
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Walks every grid row once and sets its check value, colours and ReadOnly flags from the
    ''' "Вид" cell and from massiv; the two branches set the same sixteen cells, so running it again
    ''' rebuilds the state from scratch.
    ''' </summary>
    Private Sub ToolStripMenuItem101_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem101.Click


        ' An exception anywhere outside the inner Try, such as massiv being shorter than the grid,
        ' ends the whole pass and is reported to the user, so later rows keep their old colour and check state.
        Try
            ' Clearing the current cell first ends any active edit, so values, colours and
            ' ReadOnly flags are not changed under a cell that is still being edited.
            DataGridView1.CurrentCell = Nothing
            'выделяем строки которые будут входить в печатную форму
            For Each row As DataGridViewRow In DataGridView1.Rows
                ' Convert.ToString turns Nothing or DBNull into an empty string, so rows with no
                ' "Вид" value go to the grey branch instead of throwing.
                If Convert.ToString(row.Cells("Вид").Value) = "Приложение" Then
                    row.Cells("CHECK").Value = True
                    ' All of cells 0–15 are reset to white before the checks below, so a colour
                    ' left from an earlier pass is cleared and the red and yellow marks set later
                    ' win. Only cells 4–7 and 10–15 are unlocked; cells 0–3, 8 and 9 keep whatever
                    ' ReadOnly state they already had.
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

                    ' Column 12 of massiv for this row flags cell 1 red when it holds "Обновить";
                    ' this must follow the white reset above or it would be painted over.
                    If massiv(row.Index, 12) = "Обновить" Then
                        DataGridView1.Rows(row.Index).Cells(1).Style.BackColor = Color.Red
                    End If

                    ' A "-----" entry in massiv columns 7, 8, 6 or 9 locks the matching named cell
                    ' again; these checks come after the unlocking above so that the lock is not
                    ' undone.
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
                    ' This inner Try covers only the colour comparisons: a comparison that throws,
                    ' for example on a value that cannot be compared with a string, skips the
                    ' remaining checks for this row only, and the outer loop goes on to the next
                    ' row.
                    Try
                        ' Each compared cell is white when its value equals the massiv entry for
                        ' its row and yellow otherwise; for example, if the cell holds 3 and
                        ' massiv(r, 3) holds 4, the cell turns yellow.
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

                        ' Титул and Том are not compared with massiv; they turn yellow only when
                        ' the cell holds exactly "Замена", and any other value leaves them white.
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

                        ' Стадия and Шифр use the same massiv columns (9 and 6) as the locking
                        ' checks above, so a cell holding "-----" when massiv also holds "-----"
                        ' ends up both read-only and white.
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
                    ' Unselected rows are unchecked, greyed and locked in cells 4–7 and 10–15;
                    ' cells 0–3, 8 and 9 only turn grey, the same split as in the selected branch.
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

                    ' The five print-related cells are set to empty strings, so a row that leaves
                    ' the selection carries no printer, copy count or other print settings into a
                    ' later pass.
                    row.Cells("Принтер").Value = ""
                    row.Cells("СтолбецПечать").Value = ""
                    row.Cells("Кол").Value = ""
                    row.Cells("Подпись").Value = ""
                    row.Cells("Монохром").Value = ""
                End If
            Next

        Catch ex As Exception
            ' Rows handled before the failure keep their new state; the message shows only the
            ' exception text, not the row that failed.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Shows or hides grid columns 3–6, using the button's own Text as the on/off state.
    ''' </summary>
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        Try

            ' Only the exact text "Нумерация ВКЛ" counts as on; any other text, including a
            ' starting label that differs, leads to the branch that shows the columns and sets the
            ' label to on.
            If ToolStripButton3.Text = "Нумерация ВКЛ" Then
                ToolStripButton3.Text = "Нумерация ВЫКЛ"
                ' Text and image change before the columns do, so if a column index is out of
                ' range the swallowed exception leaves the label switched while the columns stay
                ' as they were.
                ToolStripButton3.Image = My.Resources.error_8281
                DataGridView1.Columns(3).Visible = False
                DataGridView1.Columns(4).Visible = False
                DataGridView1.Columns(5).Visible = False
                DataGridView1.Columns(6).Visible = False
            Else
                ToolStripButton3.Text = "Нумерация ВКЛ"
                ToolStripButton3.Image = My.Resources.button_ok_9181
                DataGridView1.Columns(3).Visible = True
                DataGridView1.Columns(4).Visible = True
                DataGridView1.Columns(5).Visible = True
                DataGridView1.Columns(6).Visible = True
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same toggle pattern for columns 7–10, with "Штамп ВКЛ" as the on text; its columns do not
    ''' overlap those of the other two buttons.
    ''' </summary>
    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        Try

            If ToolStripButton4.Text = "Штамп ВКЛ" Then
                ToolStripButton4.Text = "Штамп ВЫКЛ"
                ToolStripButton4.Image = My.Resources.error_8281
                DataGridView1.Columns(7).Visible = False
                DataGridView1.Columns(8).Visible = False
                DataGridView1.Columns(9).Visible = False
                DataGridView1.Columns(10).Visible = False
            Else
                ToolStripButton4.Text = "Штамп ВКЛ"
                ToolStripButton4.Image = My.Resources.button_ok_9181
                DataGridView1.Columns(7).Visible = True
                DataGridView1.Columns(8).Visible = True
                DataGridView1.Columns(9).Visible = True
                DataGridView1.Columns(10).Visible = True
            End If

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Same toggle pattern for columns 11–15, with "Печать ВКЛ" as the on text; hiding them does
    ''' not change their values or ReadOnly flags, which the menu handler still sets.
    ''' </summary>
    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        Try
            If ToolStripButton5.Text = "Печать ВКЛ" Then
                ToolStripButton5.Text = "Печать ВЫКЛ"
                ToolStripButton5.Image = My.Resources.error_8281
                DataGridView1.Columns(11).Visible = False
                DataGridView1.Columns(12).Visible = False
                DataGridView1.Columns(13).Visible = False
                DataGridView1.Columns(14).Visible = False
                DataGridView1.Columns(15).Visible = False
            Else
                ToolStripButton5.Text = "Печать ВКЛ"
                ToolStripButton5.Image = My.Resources.button_ok_9181
                DataGridView1.Columns(11).Visible = True
                DataGridView1.Columns(12).Visible = True
                DataGridView1.Columns(13).Visible = True
                DataGridView1.Columns(14).Visible = True
                DataGridView1.Columns(15).Visible = True
            End If

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Opens Редактирование_штампа without passing any row, cell or value from this grid to it.
    ''' </summary>
    Private Sub ToolStripMenuItem23_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem23.Click
        Редактирование_штампа.Show()
    End Sub

End Class
