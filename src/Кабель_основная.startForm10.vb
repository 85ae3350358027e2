' Opens the status form as a modal dialog, then disposes of it once it closes.
Imports System.Math
Imports System.Management
Imports Newtonsoft.Json
Imports DocumentFormat.OpenXml.Wordprocessing
Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    Private Sub startForm10()
        '------------------- ВЫЗОВ СТАТУС -------------------
        Try
            ' ShowDialog blocks until the status form closes; any exception raised is caught and
            ' ignored, so the caller carries on.
            Using Статус As New fStatus
                ' Старт формы
                Статус.ShowDialog()
            End Using
        Catch ex As Exception

        End Try
    End Sub

End Class
