Partial Public Class Кабель_ГНБ

    ''' <summary>
    ''' The rod laid last (a "Скважина ГНБ" block) and its far end TN, from which the next rod goes
    ''' on; PRprocent and PRparam1 are its slope in percent and its angle in radians. kof1 is its
    ''' vertical direction (0 falling, 1 rising, 2 level), kof2 its horizontal one (1 right, 2 left),
    ''' kof 0 while the next rod keeps the orientation of this one.
    ''' </summary>
    Public Block1 As Object
    Public TN(2) As Double
    Public PRprocent As Double = 0
    Public PRparam1 As Double = 0
    Public kof As Integer = 0
    Public kof1 As Integer = 0
    Public kof2 As Integer = 1
    Private rng As New Random()

    ''' <summary>The rods are laid in the closed-crossing profile that Профиль has open.</summary>
    Private ReadOnly Property Activdoc1 As Object
        Get
            Return Профиль.Activdoc10
        End Get
    End Property

    Private Declare Function SetForegroundWindow Lib "user32.dll" (ByVal hWnd As IntPtr) As Boolean
End Class
