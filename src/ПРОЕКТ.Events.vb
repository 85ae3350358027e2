Partial Public Class ПРОЕКТ

    ' As with the controls of the second page (REDAC3), a change made by the user (MOZHNO = 0)
    ' marks its part of the project as edited: REDAC1 the line data, REDAC2 the tables.
    Private Sub Линия_Changed(sender As Object, e As EventArgs) Handles TextBox1.TextChanged, ПрефОоры.TextChanged, НомОпоры.TextChanged, ComboBox1.SelectedIndexChanged, ComboBox2.SelectedIndexChanged, ComboBox7.SelectedIndexChanged, ComboBox8.SelectedIndexChanged, ComboBox10.SelectedIndexChanged, ComboBox11.SelectedIndexChanged, ComboBox19.SelectedIndexChanged, ComboBox20.SelectedIndexChanged, ComboBox21.SelectedIndexChanged, ComboBox40.SelectedIndexChanged, ComboBox200.SelectedIndexChanged, CheckBox1.CheckedChanged, CheckBox2.CheckedChanged, CheckBox13.CheckedChanged, CheckBox7.Click
        If MOZHNO = 0 Then REDAC1 = 1
    End Sub

    ' As in the main window: Button11's text colour is the colour of the poles drawn (unless
    ' CheckBox7 takes the layer's), Button10 beside ComboBox7 opens the span lengths.
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        ColorDialog1.Color = Button11.ForeColor
        If ColorDialog1.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        Button11.ForeColor = ColorDialog1.Color
        If MOZHNO = 0 Then REDAC1 = 1
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        Длина_пролёта.kk = 1
        For i = 0 To 13
            Длина_пролёта.Controls.Find("TextBox" & (i + 1), True)(0).Text = Form1.DLINAPROLET(i)
        Next
        Длина_пролёта.kk = 0
        If Длина_пролёта.ShowDialog(Me) = DialogResult.OK And MOZHNO = 0 Then REDAC1 = 1
    End Sub

    Private Sub ComboBox100_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox100.SelectedIndexChanged
        If MOZHNO = 0 Then REDAC3 = 1
    End Sub

    Private Sub Число_TextChanged(sender As Object, e As EventArgs) Handles TextBox11.TextChanged, TextBox12.TextChanged
        Try
            Form1.CSIFRA(sender)
            If MOZHNO = 0 Then REDAC1 = 1
        Catch ex As Exception
        End Try
    End Sub

    ' Digits, comma, period and backspace only, as in TextBox102; the pole number takes digits.
    Private Sub Число_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11.KeyPress, TextBox12.KeyPress, НомОпоры.KeyPress
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = ControlChars.Back Then Exit Sub
        If sender Is НомОпоры Or (e.KeyChar <> "," And e.KeyChar <> ".") Then e.Handled = True
    End Sub

    Private Sub Таблица_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellValueChanged
        If MOZHNO = 0 Then REDAC2 = 1
    End Sub

    ' Combo and check cells commit at once, so CellValueChanged comes with the choice.
    Private Sub Таблица_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView2.CurrentCellDirtyStateChanged, DataGridView22.CurrentCellDirtyStateChanged
        Dim grid As DataGridView = sender
        If grid.IsCurrentCellDirty Then grid.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    ' As the main window's grids: a click on a combo cell drops its list at once, and a press on
    ' column 0 selects that cell alone and keeps its row and column (rr, colum; stroka22, stolbec22)
    ' for the grid's menu.
    Private Sub Таблица_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellClick, DataGridView22.CellClick
        Dim grid As DataGridView = sender
        Try
            If e.RowIndex < 0 OrElse Not TypeOf grid.Columns(e.ColumnIndex) Is DataGridViewComboBoxColumn Then Exit Sub
            grid.CurrentCell = grid(e.ColumnIndex, e.RowIndex)
            If Not grid.CurrentCell.IsInEditMode Then
                grid.BeginEdit(True)
                SendKeys.Send("{F4}")
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Таблица_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView2.CellMouseDown, DataGridView22.CellMouseDown
        Dim grid As DataGridView = sender
        Try
            If e.ColumnIndex <> 0 Then Exit Sub
            grid.ClearSelection()
            grid(e.ColumnIndex, e.RowIndex).Selected = True
            grid.CurrentCell = Nothing
            If grid Is DataGridView2 Then
                rr = e.RowIndex
                colum = e.ColumnIndex
            Else
                stroka22 = e.RowIndex
                stolbec22 = e.ColumnIndex
            End If
        Catch ex As Exception
        End Try
    End Sub

    ' The project's line data are the main window's drawing panel: the fields of the same name.
    Private Shared ReadOnly ПоляЛинии As String() = {"TextBox1", "ПрефОоры", "НомОпоры", "ComboBox1", "ComboBox19", "ComboBox7", "ComboBox10", "ComboBox2", "ComboBox11", "ComboBox20", "ComboBox8", "ComboBox21", "TextBox11", "TextBox12", "CheckBox1", "CheckBox2", "CheckBox7", "CheckBox13", "Button11"}
    Private Shared ReadOnly Таблицы As String() = {"DataGridView2", "DataGridView22"}

    ''' <summary>Copies the line fields (and with tables, the wire grids) of one window into the other's.</summary>
    Private Shared Sub Перенести(iz As Form, v As Form, tablicy As Boolean)
        For Each imya In ПоляЛинии
            Dim a = iz.Controls.Find(imya, True), b = v.Controls.Find(imya, True)
            If a.Length = 0 Or b.Length = 0 Then Continue For
            If TypeOf a(0) Is ComboBox Then
                Dim k As ComboBox = b(0)
                k.Items.Clear()
                For Each item In CType(a(0), ComboBox).Items
                    k.Items.Add(item)
                Next
            End If
            If TypeOf a(0) Is CheckBox Then CType(b(0), CheckBox).Checked = CType(a(0), CheckBox).Checked
            If TypeOf a(0) Is Button Then b(0).ForeColor = a(0).ForeColor Else b(0).Text = a(0).Text
        Next
        If Not tablicy Then Exit Sub
        For Each imya In Таблицы
            Dim a As DataGridView = iz.Controls.Find(imya, True)(0), b As DataGridView = v.Controls.Find(imya, True)(0)
            b.Rows.Clear()
            For Each r As DataGridViewRow In a.Rows
                If r.IsNewRow Then Continue For
                Dim n = b.Rows.Add()
                For c = 0 To Math.Min(a.ColumnCount, b.ColumnCount) - 1
                    If TypeOf r.Cells(c) Is DataGridViewComboBoxCell And TypeOf b(c, n) Is DataGridViewComboBoxCell Then
                        CType(b(c, n), DataGridViewComboBoxCell).Items.AddRange(CType(r.Cells(c), DataGridViewComboBoxCell).Items.Cast(Of Object).ToArray)
                    End If
                    If Not TypeOf b(c, n) Is DataGridViewImageCell Then b(c, n).Value = r.Cells(c).Value
                Next
            Next
        Next
    End Sub

    ''' <summary>The window opens on the main window's data (its edit marks cleared); "Отменить" reads them again.</summary>
    Private Sub Загрузить() Handles Me.Load, ToolStripButton3.Click
        MOZHNO = 1
        Перенести(Form1, Me, True)
        MOZHNO = 0
        REDAC1 = 0 : REDAC2 = 0
    End Sub

    ''' <summary>"Сохранить": the edited line data (REDAC1) and tables (REDAC2) go back to the main window.</summary>
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        If REDAC1 = 1 Or REDAC2 = 1 Then Перенести(Me, Form1, REDAC2 = 1)
        REDAC1 = 0 : REDAC2 = 0
    End Sub
End Class
