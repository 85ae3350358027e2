''' <summary>
''' The price sheet of the НИЛЕД and ВК fittings that Form2 fills from its specification.
''' </summary>
Public Class Стоимость

    ' Form2 disables itself while the sheet is open.
    Private Sub Стоимость_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Form2.Enabled = True
    End Sub
End Class
