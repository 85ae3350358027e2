''' <summary>
''' Chooses an extra pole for Form2's typical project (Form2.dobopor is 1 while it is open): the
''' reinforced-concrete items of the catalogue, Первоначальная_База.DataGridView2 (column 1 the
''' name, column 6 the category). The choice is kept in opora.
''' </summary>
Public Class Добавить_опору

    Public opora As String = ""

    Private Sub Добавить_опору_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            For i As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                If CStr(Первоначальная_База.DataGridView2.Item(6, i).Value) = "Железобетонные элементы" Then
                    ComboBox1.Items.Add(CStr(Первоначальная_База.DataGridView2.Item(1, i).Value))
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        opora = ComboBox1.Text
    End Sub
End Class
