Partial Public Class Профиль_земля

    ''' <summary>
    ''' True when P lies in the triangle ABC or on its edge, in plan (X and Y only): P is on the
    ''' same side of the three edges taken in turn.
    ''' </summary>
    Public Function IsPointInABC(ByVal A As Object, ByVal B As Object, ByVal C As Object, ByVal P As Object) As Boolean
        Dim s1 As Double = (B(0) - A(0)) * (P(1) - A(1)) - (B(1) - A(1)) * (P(0) - A(0))
        Dim s2 As Double = (C(0) - B(0)) * (P(1) - B(1)) - (C(1) - B(1)) * (P(0) - B(0))
        Dim s3 As Double = (A(0) - C(0)) * (P(1) - C(1)) - (A(1) - C(1)) * (P(0) - C(0))
        Return (s1 >= 0 And s2 >= 0 And s3 >= 0) Or (s1 <= 0 And s2 <= 0 And s3 <= 0)
    End Function

    ''' <summary>
    ''' The ground mark at T: the height at T's plan point of the plane through the three marked
    ''' points T1, T2, T3 whose heights are the texts Z1, Z2, Z3. The result goes to otmetka with
    ''' two decimals; three points on one line leave otmetka as it was.
    ''' </summary>
    Public Sub Raschet(ByVal T1 As Object, ByVal T2 As Object, ByVal T3 As Object, ByVal T As Object, ByVal Z1 As String, ByVal Z2 As String, ByVal Z3 As String, ByRef otmetka As String)
        Dim h1 As Double = CDbl(Z1), h2 As Double = CDbl(Z2), h3 As Double = CDbl(Z3)
        Dim C As Double = (T2(0) - T1(0)) * (T3(1) - T1(1)) - (T2(1) - T1(1)) * (T3(0) - T1(0))
        If C = 0 Then Exit Sub
        Dim A As Double = (T2(1) - T1(1)) * (h3 - h1) - (h2 - h1) * (T3(1) - T1(1))
        Dim B As Double = (h2 - h1) * (T3(0) - T1(0)) - (h3 - h1) * (T2(0) - T1(0))
        otmetka = Format(h1 - (A * (T(0) - T1(0)) + B * (T(1) - T1(1))) / C, "0.00")
    End Sub

    Private Sub Профиль_земля_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            If Первоначальная.STILLEPRPO = 1 Then Me.BackColor = Color.FromArgb(64, 64, 64)
            If Первоначальная.STILLEPRPO = 2 Then Me.BackColor = Color.Maroon
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Closing ends the mode the form was opened in (VID 1: a new profile).</summary>
    Private Sub Профиль_земля_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        VID = 0
    End Sub
End Class
