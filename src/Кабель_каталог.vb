Partial Public Class Кабель_каталог

    ''' <summary>
    ''' The filter lists come from the catalogue table (category, type, maker, purpose), each
    ''' beginning with "!Все"; then the list is filled.
    ''' </summary>
    Private Sub Кабель_каталог_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Dim т = Кабель_основная.Database1DataSet1.Каталог_для_КЛ
            Dim списки() As ComboBox = {ComboBox1, ComboBox2, ComboBox3, ComboBox4}
            Dim столбцы() As Integer = {3, 4, 9, 13}
            For k = 0 To 3
                списки(k).Items.Clear()
                списки(k).Items.Add("!Все")
                If k = 2 Then списки(k).Items.Add("!Производитель отсутствует")
                For i = 0 To т.Rows.Count - 1
                    Dim v As String = т.Rows(i).Item(столбцы(k)).ToString
                    If v <> "" And Not списки(k).Items.Contains(v) Then списки(k).Items.Add(v)
                Next
                списки(k).Text = "!Все"
            Next
        Catch ex As Exception
        End Try
        FILTR()
    End Sub

    ''' <summary>
    ''' Fills DataGridView1 with the catalogue positions that pass the four filter lists and hold
    ''' TextBox1's text in their position or name (any case): position, name, maker.
    ''' </summary>
    Public Sub FILTR()
        DataGridView1.Rows.Clear()
        Dim т = Кабель_основная.Database1DataSet1.Каталог_для_КЛ
        Dim поиск As String = TextBox1.Text.ToLower
        For i = 0 To т.Rows.Count - 1
            If т.Rows(i).RowState = DataRowState.Deleted Then Continue For
            Dim r = т.Rows(i)
            If ComboBox1.Text <> "!Все" And ComboBox1.Text <> "" And r.Item(3).ToString <> ComboBox1.Text Then Continue For
            If ComboBox2.Text <> "!Все" And ComboBox2.Text <> "" And r.Item(4).ToString <> ComboBox2.Text Then Continue For
            If ComboBox3.Text = "!Производитель отсутствует" Then
                If r.Item(9).ToString <> "" Then Continue For
            ElseIf ComboBox3.Text <> "!Все" And ComboBox3.Text <> "" And r.Item(9).ToString <> ComboBox3.Text Then
                Continue For
            End If
            If ComboBox4.Text <> "!Все" And ComboBox4.Text <> "" And r.Item(13).ToString <> ComboBox4.Text Then Continue For
            If поиск <> "" And Not r.Item(1).ToString.ToLower.Contains(поиск) And Not r.Item(2).ToString.ToLower.Contains(поиск) Then Continue For
            DataGridView1.Rows.Add(r.Item(1), r.Item(2), r.Item(9))
        Next
        DataGridView1.CurrentCell = Nothing
        KOLICHESTVO()
    End Sub

    ''' <summary>"К списку" gives the list its whole page again: the card's side of the split closes, as before it was opened.</summary>
    Private Sub КСписку_Click(sender As Object, e As EventArgs) Handles ToolStripButton15.Click, ToolStripButton150.Click
        If sender Is ToolStripButton15 Then SplitContainer1.Panel2Collapsed = True Else SplitContainer10.Panel2Collapsed = True
    End Sub

    ''' <summary>Shows how many positions the list holds.</summary>
    Public Sub KOLICHESTVO()
        Label6.Text = "Позиций: " & DataGridView1.RowCount
    End Sub
End Class
