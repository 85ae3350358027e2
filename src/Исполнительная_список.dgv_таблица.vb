' Lets the user build an ordered list of document titles in DataGridView1: each menu handler
' appends a row and writes a fixed Russian title into column 1, two toolbar buttons move the
' selected row down or up, and a click in column 3 deletes that row. Every add handler refuses to
' act until ToolStripComboBox1 holds some text and shows a critical message box otherwise. Each
' add or delete then clears the current cell and selection and pops a ToastForm confirming
' success. The handlers share only the grid, the combo box and the rng field, and can run in any
' order.
Imports System.Data.SqlServerCe
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Partial Public Class Исполнительная_список
    Inherits System.Windows.Forms.Form

#Region "dgv_таблица"

    ''' <summary>
    ''' Moves the row holding the first selected cell one place down and keeps the selection in the
    ''' same column, so repeated clicks keep walking the same row downward.
    ''' </summary>
    Private Sub ToolStripButton50_Click(sender As Object, e As EventArgs) Handles ToolStripButton50.Click
        With DataGridView1
            Try
                ' Total row count, used to spot the last row, which cannot move further down.
                Dim con As Integer = .Rows.Count
                ' SelectedCells(0) throws when nothing is selected; the Catch below turns that
                ' into a silent return.
                Dim i As Integer = .SelectedCells(0).OwningRow.Index
                If i = con - 1 Then Exit Sub
                ' Remembers the column so the same cell can be reselected after the move.
                Dim i2 As Integer = .SelectedCells(0).OwningColumn.Index
                Dim row As DataGridViewRow = .Rows(i)

                ' The row object is detached before it is put back; a DataGridViewRow cannot sit
                ' in the collection twice, and reinserting the same object keeps its cell values.
                .Rows.Remove(row)
                ' After the removal every later row has shifted up by one, so i + 1 lands just
                ' after the old neighbour. Example: five rows, row 2 selected: removing it leaves
                ' four rows, the old row 3 is now at 2, and inserting at 3 puts the moved row
                ' after it. For i = 3 the insert index 4 equals the new count and simply appends.
                .Rows.Insert(i + 1, row)
                .ClearSelection()
                ' Selection is cleared first so only the moved cell ends up highlighted.
                .Rows(i + 1).Cells(i2).Selected = True
            Catch ex As Exception
                ' Any failure, such as an empty selection, leaves the grid as it was before the
                ' Remove and ends the click quietly.
                Exit Sub
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Mirror of the move-down button: shifts the selected row one place up and keeps the selected
    ''' column.
    ''' </summary>
    Private Sub ToolStripButton51_Click(sender As Object, e As EventArgs) Handles ToolStripButton51.Click
        With DataGridView1
            Try
                Dim con As Integer = .Rows.Count
                Dim i As Integer = .SelectedCells(0).OwningRow.Index
                ' Row 0 is already at the top, so nothing is done.
                If i = 0 Then Exit Sub
                Dim i2 As Integer = .SelectedCells(0).OwningColumn.Index
                Dim row As DataGridViewRow = .Rows(i)

                .Rows.Remove(row)
                ' Removing row i does not shift rows above it, so i - 1 is still the slot of the
                ' upper neighbour and the moved row takes its place. Example: row 2 of five goes
                ' to index 1, and the old row 1 becomes row 2.
                .Rows.Insert(i - 1, row)
                .ClearSelection()
                ' Reselects the cell in the original column on the row's new position.
                .Rows(i - 1).Cells(i2).Selected = True
            Catch ex As Exception
                ' An empty selection or any other grid error ends the click without a message.
                Exit Sub
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Clicking any cell in column 3 deletes its row at once, with no confirmation.
    ''' </summary>
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Try
            ' RowIndex is -1 for a click on the column header, so header clicks never delete. And
            ' evaluates both sides, which is harmless here.
            If e.ColumnIndex = 3 And e.RowIndex <> -1 Then
                DataGridView1.Rows.RemoveAt(e.RowIndex)
                ' Dropping the current cell and the selection stops a neighbouring row from being
                ' shown as selected after the removal, so the move buttons then have nothing to
                ' act on until the user clicks again.
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()

                ' The toast has its own Try so a failure to show it is swallowed after the row is
                ' already gone.
                Try
                    Dim Frm As ToastForm

                    'рандомное вместо сообщения 
                    Frm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    ' Both bounds are 100, so the requested height is fixed at 100; the display
                    ' time passed above is likewise 2000 from equal bounds.
                    Frm.Height = rng.Next(100, 100)
                    Frm.Show()

                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception
            ' Errors while removing end the handler without telling the user.
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Adds a cover-page row; this is the pattern every later menu handler copies, differing only
    ''' in the title written to column 1.
    ''' </summary>
    Private Sub ToolStripMenuItem26_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem26.Click
        Try
            ' An empty combo box blocks the add. Any non-empty text passes; the text itself is
            ' never read here.
            If ToolStripComboBox1.Text <> "" Then
                DataGridView1.Rows.Add()
                ' Rows.Add() appends a blank row, and RowCount - 1 addresses the last row so the
                ' title goes into column 1. The other columns are left empty.
                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Обложка"
                ' Clearing the current cell and selection leaves no highlighted row after the add.
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()
                ' Toast errors are swallowed here so they never reach the outer Catch.
                Try
                    Dim Frm As ToastForm

                    'рандомное вместо сообщения 
                    Frm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    Frm.Height = rng.Next(100, 100)
                    Frm.Show()
                Catch ex As Exception

                End Try
            Else
                ' Critical plus SystemModal keeps the warning above other windows until the user
                ' dismisses it.
                MsgBox("Выберите вариант!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Сообщение")
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Appends a row titled as the technical documentation register, after the same non-empty combo
    ''' box check.
    ''' </summary>
    Private Sub ToolStripMenuItem31_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem31.Click
        Try
            If ToolStripComboBox1.Text <> "" Then
                DataGridView1.Rows.Add()
                ' Same last-row indexing as the cover-page handler: the new row is written through
                ' RowCount - 1.
                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Ведомость технической документации"
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()
                Try
                    Dim Frm As ToastForm

                    'рандомное вместо сообщения 
                    Frm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    Frm.Height = rng.Next(100, 100)
                    Frm.Show()
                Catch ex As Exception

                End Try
            Else
                ' Same refusal as every add handler when no variant is chosen.
                MsgBox("Выберите вариант!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Сообщение")
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Appends the overhead-line equipment register row.
    ''' </summary>
    Private Sub ToolStripMenuItem37_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem37.Click
        Try
            If ToolStripComboBox1.Text <> "" Then
                DataGridView1.Rows.Add()
                ' Only column 1 is filled; the row's position is always at the end until the move
                ' buttons reorder it.
                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Ведомость оборудования ВЛ"
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()
                Try
                    Dim Frm As ToastForm

                    'рандомное вместо сообщения 
                    Frm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    Frm.Height = rng.Next(100, 100)
                    Frm.Show()
                Catch ex As Exception

                End Try
            Else
                MsgBox("Выберите вариант!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Сообщение")
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Appends the overhead-line supports register row.
    ''' </summary>
    Private Sub ToolStripMenuItem38_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem38.Click
        Try
            If ToolStripComboBox1.Text <> "" Then
                DataGridView1.Rows.Add()
                ' The string is stored as the cell value exactly as written, so any code that
                ' later matches on these titles depends on this exact spelling.
                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Ведомость опор ВЛ"
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()
                Try
                    Dim Frm As ToastForm

                    'рандомное вместо сообщения 
                    Frm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    Frm.Height = rng.Next(100, 100)
                    Frm.Show()
                Catch ex As Exception

                End Try
            Else
                MsgBox("Выберите вариант!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Сообщение")
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub


    ''' <summary>
    ''' Appends the overhead-line coordinates register row.
    ''' </summary>
    Private Sub ToolStripMenuItem39_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem39.Click
        Try
            If ToolStripComboBox1.Text <> "" Then
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Ведомость координат ВЛ"
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()
                Try
                    Dim Frm As ToastForm

                    'рандомное вместо сообщения 
                    Frm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    Frm.Height = rng.Next(100, 100)
                    Frm.Show()
                Catch ex As Exception

                End Try
            Else
                MsgBox("Выберите вариант!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Сообщение")
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Appends the dismantled overhead-line equipment register row.
    ''' </summary>
    Private Sub ToolStripMenuItem40_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem40.Click
        Try
            If ToolStripComboBox1.Text <> "" Then
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Ведомость демонтированного оборудования ВЛ"
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()
                Try
                    Dim Frm As ToastForm

                    'рандомное вместо сообщения 
                    Frm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    Frm.Height = rng.Next(100, 100)
                    Frm.Show()
                Catch ex As Exception

                End Try
            Else
                MsgBox("Выберите вариант!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Сообщение")
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Appends the overhead-line project passport row.
    ''' </summary>
    Private Sub ToolStripMenuItem41_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem41.Click
        Try
            If ToolStripComboBox1.Text <> "" Then
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Паспорт проекта ВЛ"
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()
                Try
                    Dim Frm As ToastForm

                    'рандомное вместо сообщения 
                    Frm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    Frm.Height = rng.Next(100, 100)
                    Frm.Show()
                Catch ex As Exception

                End Try
            Else
                MsgBox("Выберите вариант!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Сообщение")
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Appends the register of changes and deviations.
    ''' </summary>
    Private Sub ToolStripMenuItem34_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem34.Click
        Try
            If ToolStripComboBox1.Text <> "" Then
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Ведомость изменений и отступлений"
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()
                Try
                    Dim Frm As ToastForm

                    'рандомное вместо сообщения 
                    Frm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    Frm.Height = rng.Next(100, 100)
                    Frm.Show()
                Catch ex As Exception

                End Try
            Else
                MsgBox("Выберите вариант!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Сообщение")
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Appends the register of unfinished electrical installation work.
    ''' </summary>
    Private Sub ToolStripMenuItem36_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem36.Click
        Try
            If ToolStripComboBox1.Text <> "" Then
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Ведомость электромонтажных недоделок"
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()
                Try
                    Dim Frm As ToastForm

                    'рандомное вместо сообщения 
                    Frm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    Frm.Height = rng.Next(100, 100)
                    Frm.Show()
                Catch ex As Exception

                End Try
            Else
                MsgBox("Выберите вариант!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Сообщение")
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Appends a user-defined register row; its title is still a fixed string, not taken from the
    ''' combo box.
    ''' </summary>
    Private Sub ToolStripMenuItem14_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem14.Click
        Try
            If ToolStripComboBox1.Text <> "" Then
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Ведомость пользовательская"
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()
                Try
                    Dim Frm As ToastForm

                    'рандомное вместо сообщения 
                    Frm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    Frm.Height = rng.Next(100, 100)
                    Frm.Show()
                Catch ex As Exception

                End Try
            Else
                MsgBox("Выберите вариант!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Сообщение")
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Appends the hidden works certificate row.
    ''' </summary>
    Private Sub ToolStripMenuItem16_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem16.Click
        Try
            If ToolStripComboBox1.Text <> "" Then
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Акт скрытых работ"
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()
                Try
                    Dim Frm As ToastForm

                    'рандомное вместо сообщения 
                    Frm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    Frm.Height = rng.Next(100, 100)
                    Frm.Show()
                Catch ex As Exception

                End Try
            Else
                MsgBox("Выберите вариант!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Сообщение")
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Appends the technical readiness certificate row.
    ''' </summary>
    Private Sub ToolStripMenuItem30_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem30.Click
        Try
            If ToolStripComboBox1.Text <> "" Then
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Акт технической готовности"
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()
                Try
                    Dim Frm As ToastForm

                    'рандомное вместо сообщения 
                    Frm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    Frm.Height = rng.Next(100, 100)
                    Frm.Show()
                Catch ex As Exception

                End Try
            Else
                MsgBox("Выберите вариант!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Сообщение")
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Appends the earthing device passport row.
    ''' </summary>
    Private Sub ToolStripMenuItem23_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem23.Click
        Try
            If ToolStripComboBox1.Text <> "" Then
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Паспорт заземляющего устройства"
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()
                Try
                    Dim Frm As ToastForm

                    'рандомное вместо сообщения 
                    Frm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    Frm.Height = rng.Next(100, 100)
                    Frm.Show()
                Catch ex As Exception

                End Try
            Else
                MsgBox("Выберите вариант!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Сообщение")
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Appends the substation passport row.
    ''' </summary>
    Private Sub ToolStripMenuItem42_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem42.Click
        Try
            If ToolStripComboBox1.Text <> "" Then
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Паспорт ТП"
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()
                Try
                    Dim Frm As ToastForm

                    'рандомное вместо сообщения 
                    Frm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    Frm.Height = rng.Next(100, 100)
                    Frm.Show()
                Catch ex As Exception

                End Try
            Else
                MsgBox("Выберите вариант!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Сообщение")
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Appends the substation earthing loop passport row.
    ''' </summary>
    Private Sub ToolStripMenuItem43_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem43.Click
        Try
            If ToolStripComboBox1.Text <> "" Then
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Паспорт заземляющего контура ТП"
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()
                Try
                    Dim Frm As ToastForm

                    'рандомное вместо сообщения 
                    Frm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    Frm.Height = rng.Next(100, 100)
                    Frm.Show()
                Catch ex As Exception

                End Try
            Else
                MsgBox("Выберите вариант!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Сообщение")
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Appends the trench layout certificate row.
    ''' </summary>
    Private Sub ToolStripMenuItem44_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem44.Click
        Try
            If ToolStripComboBox1.Text <> "" Then
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Акт разбивки траншеи"
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()
                Try
                    Dim Frm As ToastForm

                    'рандомное вместо сообщения 
                    Frm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    Frm.Height = rng.Next(100, 100)
                    Frm.Show()
                Catch ex As Exception

                End Try
            Else
                MsgBox("Выберите вариант!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Сообщение")
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Appends the trench acceptance certificate row.
    ''' </summary>
    Private Sub ToolStripMenuItem45_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem45.Click
        Try
            If ToolStripComboBox1.Text <> "" Then
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Акт приёмки траншеи"
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()
                Try
                    Dim Frm As ToastForm

                    'рандомное вместо сообщения 
                    Frm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    Frm.Height = rng.Next(100, 100)
                    Frm.Show()
                Catch ex As Exception

                End Try
            Else
                MsgBox("Выберите вариант!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Сообщение")
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Appends the trench inspection certificate row.
    ''' </summary>
    Private Sub ToolStripMenuItem46_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem46.Click
        Try
            If ToolStripComboBox1.Text <> "" Then
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Акт осмотра траншеи"
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()
                Try
                    Dim Frm As ToastForm

                    'рандомное вместо сообщения 
                    Frm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    Frm.Height = rng.Next(100, 100)
                    Frm.Show()
                Catch ex As Exception

                End Try
            Else
                MsgBox("Выберите вариант!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Сообщение")
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Appends the certificate of supervision over laying and installation.
    ''' </summary>
    Private Sub ToolStripMenuItem47_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem47.Click
        Try
            If ToolStripComboBox1.Text <> "" Then
                DataGridView1.Rows.Add()
                ' Last of the fixed titles; like the others it is added again on each click, so
                ' duplicates are allowed and can be removed through column 3.
                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Акт надзора за прокладкой и монтажом"
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()
                Try
                    Dim Frm As ToastForm

                    'рандомное вместо сообщения 
                    Frm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    Frm.Height = rng.Next(100, 100)
                    Frm.Show()
                Catch ex As Exception

                End Try
            Else
                MsgBox("Выберите вариант!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Сообщение")
                Exit Sub
            End If
        Catch ex As Exception
            ' As in every add handler, an exception while adding ends the click with no message,
            ' and a row may already have been appended.
            Exit Sub
        End Try
    End Sub


#End Region

End Class
