Partial Public Class Кабель_редактор8
    ''' <summary>
    ''' The font scales the window down more than its docked fields, which then cover the
    ''' "ВСТАВИТЬ МУФТУ" button docked at the bottom: the window takes the height of its layout.
    ''' </summary>
    Private Sub Кабель_редактор8_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ClientSize = New Size(ClientSize.Width, GroupBox20.Bottom + Button2.Height)
    End Sub
End Class
