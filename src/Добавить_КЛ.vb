''' <summary>
''' Выбор позиции каталога для траншеи или спецификации. Окно, которое его открыло, ждет
''' закрытия выбора: редактор траншеи на это время выключен.
''' </summary>
Partial Public Class Добавить_КЛ

    Private Sub Добавить_КЛ_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        For Each f As Редактор_траншеи In Application.OpenForms.OfType(Of Редактор_траншеи)().ToList()
            f.Enabled = True
        Next
    End Sub

End Class
