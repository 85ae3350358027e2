' Shows a status dialog, turns on double buffering for any control through reflection, and shows
' Первоначальная again when this form closes.
Imports System.Reflection

Partial Public Class Редактор_БАЗЫ
    Inherits System.Windows.Forms.Form

    Private Sub startForm()
        Try
            Dim Status As fStatus = New fStatus()
            Status.ShowDialog()
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub SetDoubleBuffered(ByVal control As Control)
        ' DoubleBuffered is protected on Control, so it can only be set from outside through
        ' reflection with NonPublic binding.
        GetType(Control).InvokeMember("DoubleBuffered",
            BindingFlags.SetProperty Or BindingFlags.Instance Or BindingFlags.NonPublic,
            Nothing, control, New Object() {True})
    End Sub


    Private Sub Form1_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' An exception while showing it is ignored, so this form still closes.
        Try
            Первоначальная.Show()
        Catch ex As Exception

        End Try


    End Sub

End Class
