''' <summary>
''' Asks for the step between the elevation marks of a closed crossing before Кабель_основная
''' places them: OK stores the step in RAST and lets the command go on (MOZHNO = "1"); closing the
''' window any other way stops it (MOZHNO = "0").
''' </summary>
Public Class Отметки_ЗП

    Private Sub Отметки_ЗП_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Кабель_основная.MOZHNO = "0"
        TextBox1.Text = CStr(Кабель_основная.RAST)
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        Кабель_основная.CSIFRA(TextBox1)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim shag As Double
        If Not Double.TryParse(TextBox1.Text, shag) OrElse shag <= 0 Then
            MsgBox("Укажите шаг отметок больше нуля!!!", vbCritical + vbSystemModal, "Ошибка")
            Exit Sub
        End If
        Кабель_основная.RAST = shag
        Кабель_основная.MOZHNO = "1"
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
