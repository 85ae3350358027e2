''' <summary>
''' What the panel's "Оформить трассу" changes on the poles of the chosen lines. The caller sets
''' MOZHNO to 0 and reads it back: 1 when the user chose Оформить.
''' </summary>
Public Class Оформление_настройки
    Public MOZHNO As Integer = 0

    Public Sub New()
        InitializeComponent()
        ComboBox1.SelectedIndex = 0
        ComboBox2.SelectedIndex = 0
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        MOZHNO = 1
        Close()
    End Sub
End Class
