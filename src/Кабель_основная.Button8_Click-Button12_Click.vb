' Two buttons on the form both run PRIMENIT, and any exception it throws is caught and dropped
' without a message.
Imports System.Data.OleDb
Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Try
            PRIMENIT()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        Try
            ' Same call as Button8, so both buttons behave identically.
            PRIMENIT()
        Catch ex As Exception

        End Try
    End Sub

End Class
