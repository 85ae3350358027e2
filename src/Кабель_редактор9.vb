''' <summary>Places connecting couplings, as Кабель_редактор7 places transposition ones.</summary>
Public Class Кабель_редактор9
    Inherits Кабель_редактор7

    Public Sub New()
        MyBase.New()
        Mufta = "соединительная"
        Text = "Расстановка соединительных муфт"
    End Sub
End Class
