' On load, picks the signatures folder: Первоначальная.PODPISI when it names an existing
' directory, otherwise the Подписи subfolder of the startup path.
Partial Public Class Редактирование_штампа
    Inherits System.Windows.Forms.Form

    Private Sub Редактирование_штампа_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' "0" means no custom folder is set.
            If Первоначальная.PODPISI = "0" Then
                Podpisi = Application.StartupPath + "\Подписи"
            Else
                If IO.Directory.Exists(Первоначальная.PODPISI) Then Podpisi = Первоначальная.PODPISI Else Podpisi = Application.StartupPath + "\Подписи"
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
