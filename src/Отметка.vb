Partial Public Class Отметка

    ''' <summary>
    ''' T1, T2 and T3 are the three ground points picked in the CAD; their heights are typed in
    ''' TextBox1 to TextBox3. T0 is the point whose height is wanted, and T4 its copy used in the
    ''' plane formula. kof is the wizard's step, Mykoff the calling form.
    ''' </summary>
    Public T0(2) As Double
    Public T1, T2, T3 As Object
    Public T4(2) As Double
    Public kof As Integer = 1
    Public Mykoff As Integer
    ''' <summary>The three edges of the triangle of ground points drawn in the CAD.</summary>
    Public zemla1, zemla2, zemla3 As Object
    ''' <summary>Grid cell of Кабель_редактор that the caller is filling (row, column).</summary>
    Public stroka11, stroka22 As Integer

    Private Declare Function SetForegroundWindow Lib "user32.dll" (ByVal hWnd As IntPtr) As Boolean
End Class
