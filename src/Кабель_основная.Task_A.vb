' Task_A stores Form5 in F2, runs it with Application.Run until it closes, ignores any exception,
' then disposes F2.
Partial Class Кабель_основная
    Inherits System.Windows.Forms.Form

    Public F2 As Object

    Public Sub Task_A()

        Try
            F2 = Form5
            Application.Run(F2)
        Catch ex As Exception

        Finally
            F2.Dispose()
        End Try

    End Sub
End Class
