Partial Public Class Корректировка_новая_геометрия

    ''' <summary>
    ''' The crossarm length, mm, where ToolStripButton2 of Корректировка_новая reads it: dynamic
    ''' property 50 of the older pole block, field 31 of the 2023 pole's record; with several poles
    ''' selected, of each of them.
    ''' </summary>
    Private Sub TextBox3_TextChanged(sender As Object, e As EventArgs) Handles TextBox3.TextChanged
        If Mozhno <> 0 Then Exit Sub
        Try
            Call Form1.CSIFRA(TextBox3)
            If TextBox3.Text = "" Then Exit Sub
            Dim dlina As Double = CDbl(TextBox3.Text)
            Dim k = Корректировка_новая
            For b As Integer = 1 To k.Kolvl
                If Form1.koffBL = 5 Then k.Blok(b, 53)(50).value = dlina * Form1.MASHTAB / 1000
                If Form1.koffBL = 50 Then
                    k.masBLOCK2023(b, 31) = TextBox3.Text
                    k.SOHRAN2023(k.Blok(b, 51), b)
                End If
                k.Blok(b, 51).Update()
            Next
            Call PROVERKA()
        Catch ex As Exception
        End Try
    End Sub
End Class
