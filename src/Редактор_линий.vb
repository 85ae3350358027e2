' The lines saved in the drawing (the records of Построение_TALRIVIO, field 1 their names), as
' Form1's "Линии" acts on them: "Загрузить" loads the chosen line (Form1.LINIAVIB = 1,
' Form1.imaLINIA its name), "Удалить" takes a line off the list and "Сохранить" keeps the lines
' still listed (LINIAVIB = 2, imaLINIA their names joined by "^", empty when none is left).
Public Class Редактор_линий
    Inherits System.Windows.Forms.Form

    Private ReadOnly ListBox1 As New ListBox With {.Location = New Point(10, 34), .Size = New Size(300, 124)}
    Private WithEvents Button1 As New Button With {.Text = "Загрузить", .Location = New Point(10, 166), .Size = New Size(95, 25), .DialogResult = DialogResult.OK}
    Private WithEvents Button2 As New Button With {.Text = "Удалить", .Location = New Point(112, 166), .Size = New Size(95, 25)}
    Private WithEvents Button3 As New Button With {.Text = "Сохранить", .Location = New Point(215, 166), .Size = New Size(95, 25), .DialogResult = DialogResult.OK}

    Public Sub New()
        Controls.AddRange(New Control() {New Label With {.Text = "Линии чертежа:", .Location = New Point(10, 12), .AutoSize = True}, ListBox1, Button1, Button2, Button3})
        Name = "Редактор_линий"
        Text = "Линии"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        TopMost = True
        ClientSize = New Size(320, 200)
        Dim yy As String = ""
        Try
            Form1.Activdoc.SummaryInfo.GetCustomByKey("Построение_TALRIVIO", yy)
        Catch ex As Exception
        End Try
        For Each zapis As String In Split(yy, "$")
            Dim polya() As String = Split(zapis, "^")
            If polya.Length > 1 Then ListBox1.Items.Add(polya(1))
        Next
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Form1.imaLINIA = CStr(ListBox1.SelectedItem)
        Form1.LINIAVIB = 1
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If ListBox1.SelectedIndex >= 0 Then ListBox1.Items.RemoveAt(ListBox1.SelectedIndex)
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Form1.imaLINIA = String.Join("^", ListBox1.Items.Cast(Of String)())
        Form1.LINIAVIB = 2
    End Sub
End Class
