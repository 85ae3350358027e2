''' <summary>
''' Скрытая форма с таблицами каталога. Первоначальная загружает в сетки 1-5 таблицы Проект,
''' Каталог, Опора, Стойка и Провод рабочей базы; сетки 11-51 держат те же таблицы загружаемой
''' пользовательской базы при обновлении (Первоначальная_настройки).
''' </summary>
Public Class Первоначальная_База

    ''' <summary>
    ''' Mono makes no column for a byte() field (a photo) when it builds the columns of a bound
    ''' table, and builds them again when the grid is shown, so every later column would move left
    ''' by one while the code reads these grids by index: each field without a column gets one
    ''' after the field that comes before it in the table, as .NET makes it. A photo column left
    ''' from a table bound before, whose field this table lacks or holds as text, goes; a column made
    ''' here for a table bound before, which Mono keeps in front of the next table's, goes back after
    ''' the field before it.
    ''' </summary>
    Friend Shared Sub СтолбцыНаМесто(grid As DataGridView)
        Dim table As DataTable = If(TryCast(grid.DataSource, DataTable), TryCast(grid.DataSource, DataView)?.Table)
        If table Is Nothing Then Exit Sub
        For Each col In grid.Columns.OfType(Of DataGridViewImageColumn).Where(Function(x) Not table.Columns.Contains(x.DataPropertyName) OrElse table.Columns(x.DataPropertyName).DataType IsNot GetType(Byte())).ToList()
            grid.Columns.Remove(col)
        Next
        For Each c As DataColumn In table.Columns
            Dim col As DataGridViewColumn = If(grid.Columns.Contains(c.ColumnName), grid.Columns(c.ColumnName), Nothing)
            If col Is Nothing Then
                col = If(c.DataType Is GetType(Byte()), New DataGridViewImageColumn(), CType(New DataGridViewTextBoxColumn(), DataGridViewColumn))
                col.Name = c.ColumnName
                col.DataPropertyName = c.ColumnName
                col.HeaderText = c.ColumnName
            ElseIf c.DataType IsNot GetType(Byte()) AndAlso (c.Ordinal = 0 OrElse col.Index > grid.Columns(table.Columns(c.Ordinal - 1).ColumnName).Index) Then
                Continue For
            End If
            Dim place As Integer = If(c.Ordinal = 0, 0, grid.Columns(table.Columns(c.Ordinal - 1).ColumnName).Index + 1)
            If col.Index = place Then Continue For
            If col.Index >= 0 Then grid.Columns.Remove(col)
            grid.Columns.Insert(If(c.Ordinal = 0, 0, grid.Columns(table.Columns(c.Ordinal - 1).ColumnName).Index + 1), col)
        Next
    End Sub

    ' The grids of the loaded user catalogue, which the merge (BAZACE) reads by column index.
    Private Sub Загружаемая_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles DataGridView11.DataBindingComplete, DataGridView21.DataBindingComplete, DataGridView31.DataBindingComplete, DataGridView41.DataBindingComplete, DataGridView51.DataBindingComplete
        СтолбцыНаМесто(CType(sender, DataGridView))
    End Sub
End Class
