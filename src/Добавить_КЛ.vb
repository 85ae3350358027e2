''' <summary>
''' Выбор позиции каталога для траншеи или спецификации. Окно, которое его открыло, ждет
''' закрытия выбора: редактор траншеи на это время выключен. Закрытое окно только прячется,
''' как ждет редактор траншеи: список разделов он заполняет лишь при первом открытии.
''' </summary>
Partial Public Class Добавить_КЛ

    Private Sub Добавить_КЛ_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        For Each f As Редактор_траншеи In Application.OpenForms.OfType(Of Редактор_траншеи)().ToList()
            f.Enabled = True
        Next
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Hide()
        End If
    End Sub

End Class
