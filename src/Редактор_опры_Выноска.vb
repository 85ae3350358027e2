''' <summary>
''' The leader settings of one branch pole, opened from the pole editor's branch grid: the wire
''' label (CheckBox1), the branch number (CheckBox2), the text height (TextBox1) and, for
''' "Блок_ЛЭП_ПРО_Опора2023" poles, the leader itself (Button1). NOPop is the masBLOCK2023 row
''' that holds the pole; VID the leader kind chosen in the editor.
''' </summary>
Public Class Редактор_опры_Выноска
    Public koff As Integer = 1
    Public VID As Integer = 1
    Public NOPop As Integer = 0
    Public BlockPAM, varAttributesBlPAM, vardynamicblockpropertiesBlPAM

    ''' <summary>True for a "Блок_ЛЭП_ПРО_Опора2023" pole, whose settings live in masBLOCK2023.</summary>
    Private Function Opora2023() As Boolean
        Return BlockPAM.EffectiveName = "Блок_ЛЭП_ПРО_Опора2023"
    End Function

    ''' <summary>Writes the pole's row back into its block and redraws it.</summary>
    Private Sub Sohranit()
        If Opora2023() Then Form1.SOHRAN2023(BlockPAM, NOPop)
        BlockPAM.Update()
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If koff = 1 Then Exit Sub
        Try
            If Opora2023() Then
                Form1.masBLOCK2023(NOPop, 35) = If(CheckBox1.Checked, "1", "0")
            Else
                varAttributesBlPAM(0).Invisible = Not CheckBox1.Checked
            End If
            Sohranit()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        If koff = 1 Then Exit Sub
        Try
            If Opora2023() Then
                Form1.masBLOCK2023(NOPop, 36) = If(CheckBox2.Checked, "1", "0")
            Else
                varAttributesBlPAM(5).Invisible = Not CheckBox2.Checked
            End If
            Sohranit()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>A number in TextBox1 becomes the height of the leader text.</summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        If koff = 1 Then Exit Sub
        Try
            Dim h As Double = CDbl(TextBox1.Text.Replace(".", ","))
            If Not Opora2023() Then
                varAttributesBlPAM(0).Height = h
            ElseIf Button1.Text = "Выноска ВКЛ!" Then
                varAttributesBlPAM(3).Height = h
            Else
                varAttributesBlPAM(7).Height = h
            End If
            BlockPAM.Update()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Switches the leader of a 2023 pole: the stand type in field 26 takes or drops its
    ''' "(выноска)" variant (a branch's "4. Ответвление" / "11. Ответвление (выноска)", as the
    ''' branch drawing sets them), and the block's visibility (property 5) takes it.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            If Not Opora2023() Then Exit Sub
            Dim pary(,) As String = {{"1. Стойка", "8. Стойка (выноска)"}, {"2. Стойка + 1 подкос", "9. Стойка + 1 подкос (выноска)"}, {"3. Стойка + 2 подкоса", "10. Стойка + 2 подкоса (выноска)"}, {"4. Ответвление", "11. Ответвление (выноска)"}}
            Dim tip As String = Form1.masBLOCK2023(NOPop, 26)
            Dim vkl As Boolean = tip.Contains("выноска")
            For k = 0 To pary.GetUpperBound(0)
                If tip = pary(k, If(vkl, 1, 0)) Then Form1.masBLOCK2023(NOPop, 26) = pary(k, If(vkl, 0, 1))
            Next
            vardynamicblockpropertiesBlPAM(5).value = Form1.masBLOCK2023(NOPop, 26)
            Sohranit()
            koff = 1
            Button1.Text = If(Form1.masBLOCK2023(NOPop, 26).Contains("выноска"), "Выноска ВКЛ!", "Выноска ВЫКЛ!")
            CheckBox2.Enabled = Button1.Text = "Выноска ВКЛ!"
            koff = 0
        Catch ex As Exception
        End Try
    End Sub
End Class
