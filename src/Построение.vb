''' <summary>
''' The ground-line tool of Form2's profile step: CheckBox1 says whether a ground mark goes on
''' every picked point. While Form2 picks, TN is the last picked point (kof = 1 once there is
''' one) and Activdoc1 the drawing picked in.
''' </summary>
Public Class Построение

    Public TN(2) As Double
    Public kof As Integer = 0
    Public Activdoc1 As Object

    ' Picks the ground again through Form2's step 2, which shows this window when it ends.
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Hide()
        Form2.Button20.PerformClick()
    End Sub
End Class
