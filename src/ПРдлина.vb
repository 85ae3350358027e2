''' <summary>
''' The ruling span of a line, √(Σl³ / Σl), from the spans between its poles in Form2's drawing
''' (the poles of the line are the pole blocks on its layer, in drawing order). The result goes to
''' Form2's "Приведённый пролёт" box; RASHET is 1 once it is computed.
''' </summary>
Public Class ПРдлина

    Public RASHET As Integer = 0

    Private Sub ПРдлина_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If ComboBox6.Items.Count = 0 Then
            For i As Integer = 0 To Form2.ComboBox9.Items.Count - 1
                ComboBox6.Items.Add(Form2.ComboBox9.Items(i))
            Next
            ComboBox6.SelectedIndex = Form2.ComboBox9.SelectedIndex
        End If
    End Sub

    Public Shared Function Приведенный(ByVal prolety As List(Of Double)) As Double
        Dim s1, s3 As Double
        For Each l As Double In prolety
            s1 += l : s3 += l * l * l
        Next
        If s1 = 0 Then Return 0
        Return Math.Sqrt(s3 / s1)
    End Function

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            Dim prolety As New List(Of Double)
            Dim pred() As Double = Nothing
            For Each ent In Form2.Activdoc.ModelSpace
                If ent.ObjectName = "AcDbBlockReference" AndAlso ent.Layer = ComboBox6.Text AndAlso
                    (ent.EffectiveName = "Блок_Опора_Нилед" Or ent.EffectiveName = "Блок_ЛЭП_ПРО_Опора2023") Then
                    Dim p() As Double = ent.InsertionPoint
                    ' Lengths are in drawing units; Form1.MASHTAB turns them into metres.
                    If pred IsNot Nothing Then prolety.Add(Math.Sqrt((p(0) - pred(0)) ^ 2 + (p(1) - pred(1)) ^ 2) / Form1.MASHTAB)
                    pred = p
                End If
            Next
            Dim lpr As Double = Приведенный(prolety)
            Label1.Text = "Приведённый пролёт, м: " & Format(lpr, "0.00")
            Form2.TextBox46.Text = Format(lpr, "0.00")
            RASHET = 1
        Catch ex As Exception
            MsgBox("Не удалось рассчитать приведённый пролёт!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try
    End Sub
End Class
