' Builds and maintains the grid of items for the chosen trench section. Two buttons append rows
' marked "Плита" or "Слой" in column 8, filling their columns from the inputs and from the
' Каталог_для_КЛ table of Кабель_основная.Database1DataSet1. The matching catalogue row's
' "^"-separated column 12 seeds column 6 and is kept whole in column 9. Grid events share state
' through fields: CellMouseDown records the pressed row and column in stroka10 and stroka11 for
' the context menu, and pam holds a plate row's quantity before an edit so a later column 3 change
' can rescale column 2. Additions, deletions and column 2 edits call PLOSHAD, every cell value
' change and each deletion call BAZAIZM, and exceptions are swallowed throughout, so a failing
' step is silently skipped.
Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appends a "Плита" row: after the checks it adds a grid row, fills it from the inputs, the
    ''' catalogue and the Plita field, calls PLOSHAD, then clears the inputs.
    ''' </summary>
    Private Sub Button9_Click(sender As System.Object, e As System.EventArgs) Handles Button9.Click
        Try
            If ComboBox1.Text = "" Then
                MsgBox("Выберите траншею!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                Exit Sub
            End If
            If ComboBox2.Text = "" Then
                MsgBox("Выберите участок траншеи!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                Exit Sub
            End If
            If ComboBox6.Text = "" Then
                MsgBox("Выберите плиту из списка!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                Exit Sub
            End If
            ' Both the count and the size must pass IsNumeric, because they are multiplied with
            ' CDbl further down; the count is also refused when it is the literal "0".
            If TextBox6.Text = "" Or TextBox6.Text = "0" Or Not IsNumeric(TextBox6.Text) Then
                MsgBox("Укажите количество плит!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                Exit Sub
            End If
            If TextBox7.Text = "" Or Not IsNumeric(TextBox7.Text) Then
                MsgBox("Укажите размер плиты!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                Exit Sub
            End If
            DataGridView1.Rows.Add()
            ' The number is the row count after the add, so the first row gets "1"; deletions
            ' renumber every row the same way.
            DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = CStr(DataGridView1.RowCount)
            DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = ComboBox6.Text
            DataGridView1.Item(1, DataGridView1.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            Try
                For k As Integer = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                    ' A catalogue row matches when its columns 1 and 9, joined by one space, equal
                    ' the combo text; Exit For makes the first match win, and with no match
                    ' columns 6 and 9 stay empty.
                    If ComboBox6.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(k).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(k).Item(9) Then
                        DataGridView1.Item(1, DataGridView1.RowCount - 1).ToolTipText = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(k).Item(2)
                        ' Column 12 is a "^"-separated list: its first piece becomes column 6's
                        ' default, e.g. "A^B" gives "A", and the whole string goes to column 9 for
                        ' the context menu to offer.
                        Dim dfg() As String = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(k).Item(12).ToString.Split("^")
                        If dfg.Length > 0 Then
                            DataGridView1.Item(6, DataGridView1.RowCount - 1).Value = dfg(0)
                        End If
                        DataGridView1.Item(9, DataGridView1.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(k).Item(12).ToString
                        Exit For
                    End If
                Next
            Catch ex As Exception
            End Try
            ' The area is the quantity times TextBox7, e.g. 4 × 0.5 gives "2". Both fields are
            ' checked as numbers before the row is added.
            DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = CStr(CDbl(TextBox6.Text) * CDbl(TextBox7.Text))
            ' Column 8 is written only after columns 2 and 3, so the CellValueChanged raised by
            ' these writes does not yet see a "Плита" row and does not rescale column 2.
            DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = TextBox6.Text
            DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = "шт."
            DataGridView1.Item(6, DataGridView1.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            Try
                If Plita <> "" Then
                    ' Plita must hold exactly three "^" parts. ComboBox7 picks them in reverse
                    ' order and divides by 1000, so "1000^500^250" with index 0 gives 250 / 1000 =
                    ' 0.25 in column 5; with no selection or another part count, column 5 stays
                    ' empty.
                    Dim dd() As String = Plita.Split("^")
                    If dd.Length = 3 Then
                        If ComboBox7.SelectedIndex = 0 Then
                            DataGridView1.Item(5, DataGridView1.RowCount - 1).Value = CStr(CDbl(dd(2)) / 1000)
                        End If
                        If ComboBox7.SelectedIndex = 1 Then
                            DataGridView1.Item(5, DataGridView1.RowCount - 1).Value = CStr(CDbl(dd(1)) / 1000)
                        End If
                        If ComboBox7.SelectedIndex = 2 Then
                            DataGridView1.Item(5, DataGridView1.RowCount - 1).Value = CStr(CDbl(dd(0)) / 1000)
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try
            DataGridView1.Item(8, DataGridView1.RowCount - 1).Value = "Плита"
            Try
                PLOSHAD()
            Catch ex As Exception
            End Try
            Try
                ' Resetting Plita and the inputs keeps the next added row from reusing this item's
                ' values.
                Plita = ""
                ComboBox6.SelectedItem = Nothing
                ComboBox7.SelectedItem = Nothing
                TextBox6.Text = ""
                TextBox7.Text = ""
                Label13.Visible = False
                Label13.Text = ""
            Catch ex As Exception
            End Try
            ' Clearing the current cell and the selection leaves no cell in edit or highlighted
            ' after the add.
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
#Disable Warning BC42016 ' Преобразование "Integer" в "Double".
            Try
                ' rng.Next with equal bounds returns that bound, so the toast always gets 2000 and
                ' a height of 100.
                Dim uw As New ToastForm(rng.Next(2000, 2000), "Плита добавлена!!!") With {.Height = rng.Next(100, 100)}
                uw.Show()
            Catch ex As Exception
            End Try
#Enable Warning BC42016 ' Преобразование "Integer" в "Double".
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ComboBox5_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox5.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Appends a "Слой" row whose column 2 takes TextBox5 as typed; here only the section, the
    ''' layer and a non-empty area other than "0" are required.
    ''' </summary>
    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs) Handles Button8.Click
        Try
            If ComboBox2.Text = "" Then
                MsgBox("Выберите участок траншеи!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                Exit Sub
            End If
            If ComboBox5.Text = "" Then
                MsgBox("Выберите слой из списка!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                Exit Sub
            End If
            If TextBox5.Text = "" Or TextBox5.Text = "0" Then
                MsgBox("Укажите площадь!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                Exit Sub
            End If
            DataGridView1.Rows.Add()
            DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = CStr(DataGridView1.RowCount)
            DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = ComboBox5.Text
            DataGridView1.Item(1, DataGridView1.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = TextBox5.Text
            ' Quantity, unit and column 5 are emptied and locked on layer rows, so column 2 is the
            ' only one of them left editable.
            DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = ""
            DataGridView1.Item(3, DataGridView1.RowCount - 1).ReadOnly = True
            DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = "м²"
            DataGridView1.Item(4, DataGridView1.RowCount - 1).ReadOnly = True
            DataGridView1.Item(5, DataGridView1.RowCount - 1).Value = ""
            DataGridView1.Item(5, DataGridView1.RowCount - 1).ReadOnly = True
            Try
                For k As Integer = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                    ' Same catalogue match as for plates, but only columns 6 and 9 are filled; no
                    ' tooltip is set.
                    If ComboBox5.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(k).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(k).Item(9) Then
                        Dim dfg() As String = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(k).Item(12).ToString.Split("^")
                        If dfg.Length > 0 Then
                            DataGridView1.Item(6, DataGridView1.RowCount - 1).Value = dfg(0)
                        End If
                        DataGridView1.Item(9, DataGridView1.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(k).Item(12).ToString
                        Exit For
                    End If
                Next
            Catch ex As Exception
            End Try
            DataGridView1.Item(6, DataGridView1.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            DataGridView1.Item(8, DataGridView1.RowCount - 1).Value = "Слой"
            Try
                PLOSHAD()
            Catch ex As Exception
            End Try
            Try
                ComboBox5.SelectedItem = Nothing
                TextBox5.Text = ""
            Catch ex As Exception
            End Try
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
#Disable Warning BC42016 ' Преобразование "Integer" в "Double".
            Try
                Dim uw As New ToastForm(rng.Next(2000, 2000), "Слой добавлен!!!") With {.Height = rng.Next(100, 100)}
                uw.Show()
            Catch ex As Exception
            End Try
#Enable Warning BC42016 ' Преобразование "Integer" в "Double".
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the menu at each opening. Only when the last mouse-down was in column 6 does it
    ''' list every "^" piece from column 9 of that row; otherwise it opens empty. A row with no
    ''' column 9 value throws on ToString, and the menu stays empty.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        Try
            ContextMenuStrip1.Items.Clear()
            If stroka11 = 6 Then
                Dim dfg() As String = DataGridView1.Item(9, stroka10).Value.ToString.Split("^")
                If dfg.Length > 0 Then
                    For k As Integer = 0 To dfg.Length - 1
                        ContextMenuStrip1.Items.Add(dfg(k))
                    Next
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Records the pressed cell in stroka10 and stroka11 and keeps only that cell selected. A
    ''' column 3 press saves the row's quantity in pam on "Плита" rows and empties pam on any other
    ''' row. A header press has RowIndex -1, so Item throws and the Catch skips the rest.
    ''' </summary>
    Private Sub DataGridView1_CellMouseDown(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDown
        Try
            DataGridView1.ClearSelection()
            If e.ColumnIndex = 3 Then
                If DataGridView1.Item(8, e.RowIndex).Value = "Плита" Then
                    pam = DataGridView1.Item(3, e.RowIndex).Value
                Else
                    pam = ""
                End If
            End If
            DataGridView1.Item(e.ColumnIndex, e.RowIndex).Selected = True
            stroka10 = e.RowIndex
            stroka11 = e.ColumnIndex
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes the chosen menu text into column 6 of the row recorded by the last mouse-down.
    ''' </summary>
    Private Sub ContextMenuStrip1_Click(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked
        Try
            DataGridView1.Item(6, stroka10).Value = e.ClickedItem.Text
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DataGridView1_CellClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Try
            If e.ColumnIndex = 7 Then   'удалить строку
                ' MOZHNOIZM stays 0 across the removal, the renumbering and PLOSHAD, which can
                ' raise CellValueChanged, and is set to 1 only just before BAZAIZM(bh).
                MOZHNOIZM = 0
                ' The index is saved before removal, because after RemoveAt the same index names
                ' the following row; it is passed on to BAZAIZM.
                Dim bh As Integer = e.RowIndex
                ' Removing the row whose column 1 tooltip is "Остаток" also clears ComboBox8.
                If DataGridView1.Item(1, bh).ToolTipText = "Остаток" Then
                    ComboBox8.SelectedItem = Nothing
                End If
                DataGridView1.Rows.RemoveAt(e.RowIndex)
#Disable Warning BC42016 ' Преобразование "Integer" в "Double".
                Try
                    Dim uw As New ToastForm(rng.Next(2000, 2000), "Позиция удалена!!!") With {.Height = rng.Next(100, 100)}
                    uw.Show()
                Catch ex As Exception
                End Try
#Enable Warning BC42016 ' Преобразование "Integer" в "Double".
                Try
                    ' Column 0 is rewritten so the numbers stay 1..N, e.g. removing the second of
                    ' four rows leaves 1, 2, 3.
                    For k As Integer = 0 To DataGridView1.RowCount - 1
                        DataGridView1.Item(0, k).Value = CStr(k + 1)
                    Next
                Catch ex As Exception
                End Try
                Try
                    PLOSHAD()
                Catch ex As Exception
                End Try
                MOZHNOIZM = 1
                BAZAIZM(bh)
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Column 2 changes re-run PLOSHAD except on "Остаток" rows, and every change ends with
    ''' BAZAIZM(-1).
    ''' </summary>
    Private Sub DataGridView1_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged
        Try
            If e.ColumnIndex = 2 And DataGridView1.Item(1, e.RowIndex).ToolTipText <> "Остаток" Then
                Try
                    PLOSHAD()
                Catch ex As Exception
                End Try
            End If
            ' A quantity edit on a plate row scales column 2 by new over old quantity, with the
            ' old one taken from pam: column 2 "2", pam "4" and new "6" give 2 / 4 × 6 = 3.
            ' Writing column 2 raises this handler again, which then runs PLOSHAD. An empty pam
            ' makes CDbl throw, and column 2 is left as it was.
            If e.ColumnIndex = 3 And DataGridView1.Item(8, e.RowIndex).Value = "Плита" Then
                Try
                    If CDbl(pam) = 0 Then
                        DataGridView1.Item(2, e.RowIndex).Value = "0"
                    Else
                        DataGridView1.Item(2, e.RowIndex).Value = CStr(DataGridView1.Item(2, e.RowIndex).Value / CDbl(pam) * CDbl(DataGridView1.Item(3, e.RowIndex).Value))
                    End If
                Catch ex As Exception
                End Try
            End If
            BAZAIZM(-1)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DataGridView1_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        ' The edited row's own quantity, also when its cell was reached by keyboard.
        If e.ColumnIndex = 3 Then pam = If(DataGridView1.Item(8, e.RowIndex).Value = "Плита", CStr(DataGridView1.Item(3, e.RowIndex).Value), "")
    End Sub

    ''' <summary>
    ''' When the last mouse-down and the current cell are both in column 4, a change that starts an
    ''' edit there drops the current cell, which ends editing, so that edit does not go on.
    ''' </summary>
    Private Sub DataGridView1_CurrentCellDirtyStateChanged(sender As System.Object, e As System.EventArgs) Handles DataGridView1.CurrentCellDirtyStateChanged
        Try
            If stroka11 = 4 AndAlso DataGridView1.CurrentCell IsNot Nothing AndAlso DataGridView1.CurrentCell.ColumnIndex = 4 Then
                DataGridView1.ClearSelection()
                DataGridView1.CurrentCell = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
