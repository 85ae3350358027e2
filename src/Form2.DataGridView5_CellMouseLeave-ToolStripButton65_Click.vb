' Gives DataGridView5 a whole-row hover highlight, and fills the Form2_Настройки grid with a
' numbered list of section names before showing that form modally. The mouse-move handler paints
' the hovered row in a colour chosen by Первоначальная.STILLEPRPO. The mouse-leave handler turns
' the row back to white. Both leave yellow and (255,192,192) cells alone, so those markings
' survive hovering. The button handler either collects section names from DataGridView2 and
' DataGridView10K, or, once PRAZDELV holds a list, rebuilds the rows from PRAZDELV and
' PRAZDELVgot, two "^"-joined strings it keeps in step; every handler swallows its exceptions.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when the pointer leaves a cell and undoes the highlight that CellMouseMove put on that
    ''' row.
    ''' </summary>
    Private Sub DataGridView5_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView5.CellMouseLeave
        Try
            ' Header cells report -1 for the row or column, so leaving a header changes nothing.
            If e.ColumnIndex <> -1 And e.RowIndex <> -1 Then
                For i = 0 To DataGridView5.ColumnCount - 1
                    ' Yellow and the (255,192,192) pink are treated as marks set elsewhere and
                    ' kept; every other cell in the row goes back to white with black text.
                    If DataGridView5(i, e.RowIndex).Style.BackColor <> Color.Yellow And DataGridView5(i, e.RowIndex).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                        DataGridView5(i, e.RowIndex).Style.BackColor = Color.White
                        DataGridView5(i, e.RowIndex).Style.ForeColor = Color.Black
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Fires on every pointer move inside a cell, so the row is repainted many times; repeated
    ''' calls set the same colours.
    ''' </summary>
    Private Sub DataGridView5_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView5.CellMouseMove
        Try
            If e.ColumnIndex <> -1 And e.RowIndex <> -1 Then
                For i = 0 To DataGridView5.ColumnCount - 1
                    If DataGridView5(i, e.RowIndex).Style.BackColor <> Color.Yellow And DataGridView5(i, e.RowIndex).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                        ' STILLEPRPO values 0, 1 and 2 give ForestGreen, Gray and Red; any other
                        ' value leaves the background as it is but still turns the text white.
                        If Первоначальная.STILLEPRPO = 0 Then
                            DataGridView5(i, e.RowIndex).Style.BackColor = Color.ForestGreen
                        End If
                        If Первоначальная.STILLEPRPO = 1 Then
                            DataGridView5(i, e.RowIndex).Style.BackColor = Color.Gray
                        End If
                        If Первоначальная.STILLEPRPO = 2 Then
                            DataGridView5(i, e.RowIndex).Style.BackColor = Color.Red
                        End If
                        DataGridView5(i, e.RowIndex).Style.ForeColor = Color.White
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Builds the section list in the settings grid, then opens the settings form with VID 4.
    ''' </summary>
    Private Sub ToolStripButton65_Click(sender As Object, e As EventArgs) Handles ToolStripButton65.Click
        Try
            ' The grid is emptied first because the rows below are addressed by index starting at
            ' 0.
            Form2_Настройки.DataGridView1.RowCount = 0
            ' PSORTV1 and PSORTV2 pick the second combo entry only when they are "1"; any other
            ' value, including empty, selects the first.
            If PSORTV1 = "1" Then
                Form2_Настройки.ToolStripComboBox3.SelectedIndex = 1
            Else
                Form2_Настройки.ToolStripComboBox3.SelectedIndex = 0
            End If
            If PSORTV2 = "1" Then
                Form2_Настройки.ToolStripComboBox1.SelectedIndex = 1
            Else
                Form2_Настройки.ToolStripComboBox1.SelectedIndex = 0
            End If
            DataGridView2.CurrentCell = Nothing
            DataGridView10K.CurrentCell = Nothing
            If PRAZDELV = "" Then                                                                                                                                                                                       'если нет разделов проекта тогда добавляем в окно всего один
                PRAZDELV = "!Раздел отсутствует"
                ' Starting PRAZDELVgot empty while PRAZDELV holds the placeholder keeps both at
                ' the same number of "^" parts: after adding section A they are "!Раздел
                ' отсутствует^A" and "^A". Both split into two entries, as the Else branch needs.
                PRAZDELVgot = ""
                Form2_Настройки.DataGridView1.Rows.Add()
                ' The placeholder is row 0, numbered "1", with an empty third column.
                Form2_Настройки.DataGridView1(0, 0).Value = "1"
                Form2_Настройки.DataGridView1(1, 0).Value = "!Раздел отсутствует"
                Form2_Настройки.DataGridView1(2, 0).Value = ""
                For i = 0 To DataGridView2.Rows.Count - 1                                                                                                                                                               'ищем разделы в шапке ТУ
                    ' Only DataGridView2 rows whose column 2 is neither "0" nor empty, and whose
                    ' column 8 holds data, are scanned.
                    If DataGridView2(2, i).Value <> "0" And DataGridView2(2, i).Value <> "" Then
                        If DataGridView2(8, i).Value <> "" And DataGridView2(8, i).Value <> "0" Then
                            ' Column 8 is a "*"-separated list read in groups of four, and the
                            ' fourth field of each group is the section name.
                            Dim MASSIV() = DataGridView2(8, i).Value.ToString.Split("*")
                            ' Length / 4 is a floating division, so a trailing incomplete group is
                            ' skipped: with 7 fields the bound is 0.75 and only k = 0 runs, while
                            ' with 8 fields k runs 0 and 1.
                            For k = 0 To MASSIV.Length / 4 - 1
                                If MASSIV(k * 4 + 3) <> "" Then
                                    Dim VIBOR = 0
                                    For m = 0 To Form2_Настройки.DataGridView1.RowCount - 1                                                                                                                        'проверяем наличие раздела в сортировочной строке (на всякий случай)
                                        If Form2_Настройки.DataGridView1(1, m).Value = MASSIV(k * 4 + 3) Then
                                            VIBOR = 1
                                            Exit For
                                        End If
                                    Next
                                    ' The search covers every row, the placeholder included, so
                                    ' each name is added once however many source rows contain it.
                                    If VIBOR = 0 Then
                                        Form2_Настройки.DataGridView1.Rows.Add()
                                        ' Column 0 gets the new row count, which is the 1-based
                                        ' position of the row just added.
                                        Form2_Настройки.DataGridView1(0, Form2_Настройки.DataGridView1.RowCount - 1).Value = CStr(Form2_Настройки.DataGridView1.RowCount)
                                        Form2_Настройки.DataGridView1(1, Form2_Настройки.DataGridView1.RowCount - 1).Value = MASSIV(k * 4 + 3)
                                        Form2_Настройки.DataGridView1(2, Form2_Настройки.DataGridView1.RowCount - 1).Value = MASSIV(k * 4 + 3)
                                        PRAZDELV = PRAZDELV + "^" & MASSIV(k * 4 + 3)                                                                                                                               'записываем в раздел какой объект найден
                                        PRAZDELVgot = PRAZDELVgot + "^" & MASSIV(k * 4 + 3)
                                    End If
                                End If
                            Next
                        End If
                    End If
                Next
                For i = 0 To DataGridView10K.Rows.Count - 1                                                                                                                               'ищем разделы в 10К и в 10П.Закрытый перегон в ТУ
                    ' DataGridView10K rows need column 4 neither "0" nor empty and a non-empty
                    ' column 5, which holds "^"-separated records of "*"-separated fields.
                    If DataGridView10K(4, i).Value <> "0" And DataGridView10K(4, i).Value <> "" Then
                        If DataGridView10K(5, i).Value <> Nothing And DataGridView10K(5, i).Value <> "" Then
                            ' The record layout depends on column 1. For "Закрытый переход" the
                            ' name is field 6, the flag field 5 and the type field 7; other rows
                            ' use fields 9, 7 and 8. A record is taken only when its flag is "1"
                            ' and its type is not "Кабель".
                            If DataGridView10K(1, i).Value = "Закрытый переход" Then
                                Dim MASSIV() = DataGridView10K(5, i).Value.ToString.Split("^")
                                For k = 0 To MASSIV.Length - 1
                                    Dim PODMASSIV() = MASSIV(k).Split("*")
                                    ' A record with too few "*" fields raises an index error here,
                                    ' and the Catch then ends the handler before the dialog is
                                    ' shown.
                                    If PODMASSIV(6) <> "" And PODMASSIV(5) = "1" And PODMASSIV(7) <> "Кабель" Then
                                        Dim VIBOR = 0
                                        For m = 0 To Form2_Настройки.DataGridView1.RowCount - 1
                                            If Form2_Настройки.DataGridView1(1, m).Value = PODMASSIV(6) Then
                                                VIBOR = 1
                                                Exit For
                                            End If
                                        Next
                                        If VIBOR = 0 Then
                                            Form2_Настройки.DataGridView1.Rows.Add()
                                            Form2_Настройки.DataGridView1(0, Form2_Настройки.DataGridView1.RowCount - 1).Value = CStr(Form2_Настройки.DataGridView1.RowCount)
                                            Form2_Настройки.DataGridView1(1, Form2_Настройки.DataGridView1.RowCount - 1).Value = PODMASSIV(6)
                                            Form2_Настройки.DataGridView1(2, Form2_Настройки.DataGridView1.RowCount - 1).Value = PODMASSIV(6)
                                            PRAZDELV = PRAZDELV + "^" & PODMASSIV(6)                                                                                                                     'записываем в раздел какой объект найден
                                            PRAZDELVgot = PRAZDELVgot + "^" & PODMASSIV(6)
                                        End If
                                    End If
                                Next
                            Else
                                Dim MASSIV() = DataGridView10K(5, i).Value.ToString.Split("^")
                                For k = 0 To MASSIV.Length - 1
                                    Dim PODMASSIV() = MASSIV(k).Split("*")
                                    If PODMASSIV(9) <> "" And PODMASSIV(7) = "1" And PODMASSIV(8) <> "Кабель" Then
                                        Dim VIBOR = 0
                                        For m = 0 To Form2_Настройки.DataGridView1.RowCount - 1
                                            If Form2_Настройки.DataGridView1(1, m).Value = PODMASSIV(9) Then
                                                VIBOR = 1
                                                Exit For
                                            End If
                                        Next
                                        If VIBOR = 0 Then
                                            Form2_Настройки.DataGridView1.Rows.Add()
                                            Form2_Настройки.DataGridView1(0, Form2_Настройки.DataGridView1.RowCount - 1).Value = CStr(Form2_Настройки.DataGridView1.RowCount)
                                            Form2_Настройки.DataGridView1(1, Form2_Настройки.DataGridView1.RowCount - 1).Value = PODMASSIV(9)
                                            Form2_Настройки.DataGridView1(2, Form2_Настройки.DataGridView1.RowCount - 1).Value = PODMASSIV(9)
                                            PRAZDELV = PRAZDELV + "^" & PODMASSIV(9)                                                                                                                     'записываем в раздел какой объект найден
                                            PRAZDELVgot = PRAZDELVgot + "^" & PODMASSIV(9)
                                        End If
                                    End If
                                Next
                            End If
                        End If
                    End If
                Next
            Else
                ' The first branch always leaves PRAZDELV non-empty, so later clicks skip the scan
                ' and rebuild the rows from the stored strings.
                Dim MASSIV() = PRAZDELV.Split("^")
                Dim MASSIVgot() = PRAZDELVgot.Split("^")
                ' MASSIVgot is read with MASSIV's indices, so PRAZDELVgot must have at least as
                ' many "^" parts as PRAZDELV; otherwise the exception is swallowed and no dialog
                ' opens.
                For i = 0 To MASSIV.Length - 1
                    Form2_Настройки.DataGridView1.Rows.Add()
                    Form2_Настройки.DataGridView1(0, i).Value = CStr(i + 1)
                    Form2_Настройки.DataGridView1(1, i).Value = MASSIV(i)
                    Form2_Настройки.DataGridView1(2, i).Value = MASSIVgot(i)
                Next
            End If
            Form2_Настройки.VID = 4
            ' Passing Me as owner and using ShowDialog blocks this handler until the settings form
            ' closes.
            Form2_Настройки.ShowDialog(Me)
        Catch ex As Exception
        End Try
    End Sub
End Class
