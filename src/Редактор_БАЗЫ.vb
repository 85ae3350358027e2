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
            Dim vidny As New List(Of Boolean)
            For Each r As DataGridViewRow In grid.Rows
                Dim tag As String = CStr(r.Cells(stolbec).Tag)
                vidny.Add(rezhim = 0 Or (rezhim = 1 And tag <> "1") Or (rezhim = 2 And tag = "2") Or (rezhim = 3 And tag = "0"))
            Next
            ' The row at the binding's position can't be hidden: the position goes to a row that stays.
            If vidny.Contains(True) Then CType(grid.BindingContext(grid.DataSource), CurrencyManager).Position = vidny.IndexOf(True)
            For i = 0 To vidny.Count - 1
                If grid.Rows(i).Visible <> vidny(i) Then grid.Rows(i).Visible = vidny(i)
            Next
        Catch ex As Exception
        End Try
    End Sub

    ' Mono leaves the photo columns out of a loaded table, and a grid of the form rebuilt for a second load
    ' gets its fields' columns only when shown: Первоначальная_База.СтолбцыНаМесто puts them in place.
    Private Sub Фото_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles DataGridView10.DataBindingComplete, DataGridView20.DataBindingComplete, DataGridView30.DataBindingComplete, DataGridView40.DataBindingComplete, DataGridView50.DataBindingComplete
        Первоначальная_База.СтолбцыНаМесто(CType(sender, DataGridView))
    End Sub

    Private Shared ReadOnly ПустоеИзображение As New Bitmap(1, 1)

    ' A second load clears the form and builds it again; the grids it drops no longer have the
    ' formatting below, and Mono would still paint them, fail on their DBNull marks and end the program.
    Private Sub Редактор_ControlRemoved(sender As Object, e As ControlEventArgs) Handles Me.ControlRemoved
        e.Control.Dispose()
    End Sub

    ' Under Mono the working grids of the rebuilt form show their rows with empty fields, which the
    ' comparison then reads, until they are bound again as the form is shown, before they are filled.
    Private Sub Редактор_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Not Visible Then Exit Sub
        For Each grid In {DataGridView1, DataGridView2, DataGridView3, DataGridView4, DataGridView5}
            Dim bs As BindingSource = grid.DataSource
            If bs.Count > 0 Then Continue For
            grid.DataSource = Nothing
            grid.DataSource = bs
        Next
    End Sub

    ''' <summary>
    ''' An image cell holding DBNull (an empty photo, or the add mark the comparison hides) shows
    ''' nothing: Mono would convert DBNull to an image, fail and stop painting the window.
    ''' </summary>
    Private Sub Изображение_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting, DataGridView2.CellFormatting, DataGridView3.CellFormatting, DataGridView4.CellFormatting, DataGridView5.CellFormatting, DataGridView10.CellFormatting, DataGridView20.CellFormatting, DataGridView30.CellFormatting, DataGridView40.CellFormatting, DataGridView50.CellFormatting
        If TypeOf e.Value Is DBNull AndAlso TypeOf CType(sender, DataGridView).Columns(e.ColumnIndex) Is DataGridViewImageColumn Then
            e.Value = ПустоеИзображение
            e.FormattingApplied = True
        End If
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

    ''' <summary>Столбец 10 рабочего проекта: сравнение с загруженным проектом того же шифра.</summary>
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Try
            If e.ColumnIndex <> 10 Then Exit Sub
            For i = 0 To DataGridView10.RowCount - 1
                If DataGridView10.Item(2, i).Value = DataGridView1.Item(2, e.RowIndex).Value Then DataGridView10_CellClick(DataGridView10, New DataGridViewCellEventArgs(10, i)) : Exit Sub
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Все новые опоры загруженной базы (значок "2" в столбце 27) - по одной, как кнопкой строки.</summary>
    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        If ComboBox23.SelectedIndex <> 0 Then ComboBox23.SelectedIndex = 0
        TabControl2.SelectedIndex = 2
        For i = 0 To DataGridView30.RowCount - 1
            If DataGridView30.Item(27, i).Tag = "2" Then DataGridView30_CellClick(DataGridView30, New DataGridViewCellEventArgs(29, i))
        Next
    End Sub

    Private Sub ToolStripSplitButton1_ButtonClick(sender As Object, e As EventArgs) Handles ToolStripSplitButton1.ButtonClick
        ToolStripSplitButton1.ShowDropDown()
    End Sub
End Class
