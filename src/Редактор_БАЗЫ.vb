Partial Public Class Редактор_БАЗЫ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Фильтр загружаемой таблицы по значку сравнения (Tag: "0" - отличается, "1" - совпадает,
    ''' "2" - новая позиция): 0 - все строки, 1 - без совпадающих, 2 - только новые, 3 - только
    ''' откорректированные.
    ''' </summary>
    Private Sub ФильтрТаблицы(grid As DataGridView, stolbec As Integer, rezhim As Integer)
        Try
            grid.CurrentCell = Nothing
            For Each r As DataGridViewRow In grid.Rows
                If r.IsNewRow Then Continue For
                Dim tag As String = CStr(r.Cells(stolbec).Tag)
                r.Visible = rezhim = 0 Or (rezhim = 1 And tag <> "1") Or (rezhim = 2 And tag = "2") Or (rezhim = 3 And tag = "0")
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        ФильтрТаблицы(DataGridView10, 9, ComboBox2.SelectedIndex)
    End Sub

    Private Sub ComboBox22_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox22.SelectedIndexChanged
        ФильтрТаблицы(DataGridView20, 29, ComboBox22.SelectedIndex)
    End Sub

    Private Sub ComboBox23_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox23.SelectedIndexChanged
        ФильтрТаблицы(DataGridView30, 27, ComboBox23.SelectedIndex)
    End Sub

    Private Sub ComboBox24_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox24.SelectedIndexChanged
        ФильтрТаблицы(DataGridView40, 14, ComboBox24.SelectedIndex)
    End Sub

    Private Sub ComboBox21_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox21.SelectedIndexChanged
        ФильтрТаблицы(DataGridView50, 24, ComboBox21.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Вкладки загружаемой (TabControl1) и рабочей (TabControl2) базы идут в одном порядке и
    ''' переключаются вместе; виден фильтр открытой таблицы.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        Dim filtry() As ComboBox = {ComboBox2, ComboBox22, ComboBox23, ComboBox24, ComboBox21}
        For i = 0 To filtry.Length - 1
            filtry(i).Visible = i = TabControl1.SelectedIndex
        Next
        If TabControl2.SelectedIndex <> TabControl1.SelectedIndex Then TabControl2.SelectedIndex = TabControl1.SelectedIndex
    End Sub

    Private Sub TabControl2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl2.SelectedIndexChanged
        If TabControl1.SelectedIndex <> TabControl2.SelectedIndex Then TabControl1.SelectedIndex = TabControl2.SelectedIndex
    End Sub

    Private Sub ToolStripSplitButton1_ButtonClick(sender As Object, e As EventArgs) Handles ToolStripSplitButton1.ButtonClick
        ToolStripSplitButton1.ShowDropDown()
    End Sub
End Class
