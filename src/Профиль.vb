''' <summary>
''' The closed-crossing (drilling) profile: its drawing Activdoc10, the plan drawing Activdoc whose
''' ground marks are read, the data of the profile file and the settings of the rods that
''' Кабель_ГНБ lays. MassivSCVA keeps one row a rod laid (block, kof1, slope, angle, end point,
''' kof), KolSCVA how many rows are used.
''' </summary>
Public Class Профиль
    Public Activdoc As Object
    Public Activdoc10 As Object
    Public KolSCVA As Integer = 0
    Public MassivSCVA(10000, 5) As Object

    ''' <summary>
    ''' Joins a rod to the rod before it: the previous rod (propertiesPr, inserted at TPr) is turned
    ''' and stretched to end at T, where the next rod (properties) starts. Its horizontal span
    ''' (property 0) follows, and so does the middle of a rising rod (18, shown when 17 is 1).
    ''' Rods already joined keep their length and angle.
    ''' </summary>
    Public Sub SOPRB(ByRef properties As Object, ByRef propertiesPr As Object, ByVal T As Object, ByVal TPr As Object)
        Dim dx As Double = T(0) - TPr(0)
        Dim dy As Double = T(1) - TPr(1)
        Dim dlina As Double = Math.Sqrt(dx * dx + dy * dy)
        If dlina = 0 Then Exit Sub
        Dim ugol As Double = Math.Atan2(dy, dx)
        If ugol < 0 Then ugol += 2 * Math.PI
        propertiesPr(2).value = dlina
        propertiesPr(3).value = ugol
        propertiesPr(0).value = Math.Abs(dx)
        If propertiesPr(17).value = 1 Then propertiesPr(18).value = Math.Abs(dx) / 2
    End Sub

    ''' <summary>The rods are laid in the open profile by Кабель_ГНБ.</summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Кабель_ГНБ.Show()
    End Sub
End Class
