Partial Public Class Кабель_основная
    ''' <summary>
    ''' "Спецификация выбранного варианта" of the route variant (ComboBox7): the open trenches of
    ''' the variant's six-value groups in the project (value 1), their final specification in the
    ''' cable line's specification window.
    ''' </summary>
    Private Sub Button29_Click(sender As Object, e As EventArgs) Handles Button29.Click
        Dim траншеи As New List(Of String)
        For Each zap As String In MASSIVPAM.Split("#")
            Dim ras1() As String = zap.Split("^")
            If ras1(0) = ComboBox7.Text And ras1.Length > 1 Then
                Dim ras2() As String = ras1(1).Split("*")
                For n = 0 To ras2.Length \ 6 - 1
                    If ras2(n * 6 + 1) <> "" And Not траншеи.Contains(ras2(n * 6 + 1)) Then траншеи.Add(ras2(n * 6 + 1))
                Next
            End If
        Next
        If ComboBox7.Text = "" Or траншеи.Count = 0 Then
            MsgBox("Для данного варианта не выбрана спецификация!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            Exit Sub
        End If
        Кабель_спецификация.Show()
        Кабель_спецификация.ПоказатьТраншеи(траншеи)
    End Sub
End Class
