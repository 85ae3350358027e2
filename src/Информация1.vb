''' <summary>
''' The catalogue card of a wire: its properties from Первоначальная_База.DataGridView5, its
''' picture and description. ComboBox2 holds the wires the caller offers; choosing one shows it.
''' provod says which grid opened the card, proect the typical project of the line.
''' </summary>
Public Class Информация1

    Public provod As Integer = 0
    Public proect As String = ""

    ' Row titles of DataGridView1 and the catalogue column each row shows.
    Private ReadOnly Строки As Object(,) = {
        {"Масса провода, кг/км", 4}, {"Наружный диаметр провода, мм", 3}, {"Завод-изготовитель", 7},
        {"Допустимый ток нагрузки, А", 14}, {"Допустимый ток КЗ, кА", 17},
        {"Удельное активное сопротивление, Ом/км:", 12}, {"Удельное реактивное сопротивление, Ом/км:", 13},
        {"Прочность при растяжении жилы, кН:", 8}, {"Максимальная температура эксплуатации, гр.С:", 19},
        {"Минимальная температура эксплуатации, гр.С:", 18}, {"Минимальная температура монтажа, гр.С:", 20},
        {"Количество фазных жил, шт.:", 21}, {"Количество несущих / нулевых жил, шт.:", 22},
        {"Модуль упругости, Н/мм²:", 23}, {"Температурный коэффициент линейного расширения, гр.-1:", 24},
        {"ГОСТ:", 16}}

    ' The wire is found by its catalogue name, columns 1 and 2 joined by one space, alone or
    ' followed by its maker (column 7), as the final specification's wire list names it.
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged, ComboBox2.TextChanged
        Try
            Dim baza As DataGridView = Первоначальная_База.DataGridView5
            For i As Integer = 0 To baza.Rows.Count - 1
                Dim imya As String = baza.Item(1, i).Value.ToString + " " + baza.Item(2, i).Value.ToString
                If imya = ComboBox2.Text Or imya + " " + baza.Item(7, i).Value.ToString = ComboBox2.Text Then
                    RichTextBox1.Text = baza.Item(5, i).Value.ToString
                    DataGridView1.Rows.Clear()
                    DataGridView1.RowCount = 16
                    For k As Integer = 0 To 15
                        DataGridView1.Item(0, k).Value = Строки(k, 0)
                        DataGridView1.Item(1, k).Value = baza.Item(CInt(Строки(k, 1)), i).Value.ToString
                    Next
                    PictureBox2.Visible = DataGridView1.Item(1, 2).Value.ToString.Contains("Zalnonix")
                    Select Case baza.Item(1, i).Value.ToString
                        Case "TELREVAN-1" : PictureBox1.Image = My.Resources.TELREVAN_1
                        Case "TELREVAN-2" : PictureBox1.Image = My.Resources.TELREVAN_2
                        Case "TELREVAN-3" : PictureBox1.Image = My.Resources.TELREVAN_3
                        Case "TELREVAN-4" : PictureBox1.Image = My.Resources.TELREVAN_4
                        Case "АС" : PictureBox1.Image = My.Resources.Провод_АС
                        Case Else : PictureBox1.Image = Nothing
                    End Select
                    DataGridView1.CurrentCell = Nothing
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
End Class
