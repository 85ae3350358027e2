' The main window's commands that go on from a pole of a drawn line: "Продолжить ВЛ" continues the
' line from the pole picked, "Ответвление" draws a branch from it. Each hands the pole to the
' routine of its generation: Блок_ЛЭП_ПРО_Опора2023 to the 2023 routines, Блок_Опора_Нилед to the
' older ones.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' As "Нарисовать ВЛ" begins: the CAD found, its scale and the line's wire taken, the window
    ''' hidden; then the pole is picked. Esc at the pick, or anything but a pole, gives the window
    ''' back and Nothing.
    ''' </summary>
    Private Function VIBOROPORY() As Object
        Dim A As Integer = 0
        FunCAD(A, AcadApp, Activdoc)
        If A = 1 Then Return Nothing
        FunMASHTAB(Activdoc)
        VINOSKA100(DataGridView2, ComboBox1.Text, If(DataGridView2.Columns(1).Visible, 1, 0))
        FunActiv()
        Me.Hide()
        Try
            Dim Block As Object = Nothing, T As Object = Nothing
            Activdoc.Utility.GetEntity(Block, T, "Выберите опору!")
            If Block.ObjectName = "AcDbBlockReference" AndAlso (Block.EffectiveName = "Блок_ЛЭП_ПРО_Опора2023" Or Block.EffectiveName = "Блок_Опора_Нилед") Then Return Block
        Catch ex As Exception
        End Try
        Me.Show()
        Return Nothing
    End Function

    ''' <summary>
    ''' "Продолжить ВЛ": the line goes on from the pole picked. A routine that draws hands over to
    ''' Меню, which gives the window back; one that refuses leaves it to this caller.
    ''' </summary>
    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        Dim Block As Object = VIBOROPORY()
        If Block Is Nothing Then Exit Sub
        Dim ko As Integer = 0
        If Block.EffectiveName = "Блок_ЛЭП_ПРО_Опора2023" Then PRODOL2023(Block, ko) Else PRODOL(Block, ko)
        If Not Меню.Visible Then Me.Show()
    End Sub

    ''' <summary>
    ''' "Ответвление": from the pole picked, a subscriber branch (one or three phases), a main
    ''' branch (a new line, the one named in the window) or a branch of the existing line.
    ''' </summary>
    Private Sub ToolStripButton10_Click(sender As Object, e As EventArgs) Handles ToolStripButton10.Click
        Dim Block As Object = VIBOROPORY()
        If Block Is Nothing Then Exit Sub
        Dim ko As Integer = 0
        Dim T1(2), T2(2) As Double
        Dim nov As Boolean = Block.EffectiveName = "Блок_ЛЭП_ПРО_Опора2023"
        Select Case MsgBox("Абонентское ответвление?", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Ответвление")
            Case MsgBoxResult.Yes
                Dim tri = MsgBox("Трёхфазное ответвление?", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Ответвление")
                If tri = MsgBoxResult.Yes Then
                    If nov Then ABOTVETV20233(Block, ko, T1, T2) Else ABOTVETV3(Block, ko, T1, T2)
                ElseIf tri = MsgBoxResult.No Then
                    If nov Then ABOTVETV2023(Block, ko, T1, T2) Else ABOTVETV(Block, ko, T1, T2)
                End If
            Case MsgBoxResult.No
                MagKof = 0
                ' Both draw a main line, as "Нарисовать ВЛ" starts one (a continued branch left 1).
                OTVETVLEN = 0
                If MsgBox("Магистральное ответвление - новая линия " & TextBox1.Text & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + TopMostMsg, "Ответвление") = MsgBoxResult.Yes Then
                    If nov Then MAGOTVETV2023(Block, ko, T1, T2) Else MAGOTVETV(Block, ko, T1, T2)
                ElseIf nov Or BLOCK2023 = 1 Then
                    SUCHOTVETV2023(Block, ko, T1, T2)
                Else
                    SUCHOTVETV(Block, ko, T1, T2)
                End If
        End Select
        If Not Меню.Visible Then Me.Show()
    End Sub

    ''' <summary>Selects and shows the object last shown in the window, as the line's properties window does.</summary>
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        Корректировка_новая.ToolStripButton1.PerformClick()
    End Sub

    ''' <summary>A choice of the user applies as ComboBox12's; one made while koff is 1 is part of that update.</summary>
    Private Sub ComboBox15_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox15.SelectedIndexChanged
        If koff = 0 Then ComboBox12_SelectedIndexChanged(sender, e)
    End Sub
End Class
