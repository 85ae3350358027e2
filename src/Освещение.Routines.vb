' State and routines of the lighting form that its pieces and Освещение_разбить call and that no
' piece held: written from their callers.
Partial Public Class Освещение

    Public AcadApp, Activdoc As Object
    Const TopMostMsg As Integer = &H1000
    Dim rng As New Random
    Dim trd As Threading.Thread
    Public F2 As Object
    Public Mozh As Integer = 0

    ''' <summary>Runs Form5 (the progress window) on the calling thread; the caller waits for F2.</summary>
    Sub Task_A()
        Try
            F2 = Form5
            System.Windows.Forms.Application.Run(F2)
        Catch
        Finally
            F2.Dispose()
        End Try
    End Sub

    ''' <summary>Brings the blocks of the line template into the drawing.</summary>
    Public Sub InsertBlock1()
        InsertBlock(Application.StartupPath & "\Файлы\Шаблон файла ВЛ.dwg", 0)
    End Sub

    ''' <summary>Inserts the file as a block at the origin and deletes the reference, so only its definitions stay.</summary>
    Public Sub InsertBlock(ByVal blockpath As String, ByVal rotation As Double)
        Try
            Activdoc.ModelSpace.InsertBlock(New Double() {0, 0, 0}, blockpath, 1.0, 1.0, 1.0, 0.0).delete()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Puts the pole mark chosen in Form1.МаркаОпоры into column 2 of every point that has none.</summary>
    Sub VSTAVITMARCU()
        For i = 0 To DataGridView1.RowCount - 1
            If DataGridView1.Item(2, i).Value = "" Then DataGridView1.Item(2, i).Value = Form1.МаркаОпоры.Text
        Next
    End Sub

    ''' <summary>Opens Освещение_разбить with the point numbers to choose the part to split.</summary>
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Освещение_разбить.ComboBox1.Items.Clear()
        Освещение_разбить.ComboBox2.Items.Clear()
        For i = 0 To DataGridView1.RowCount - 1
            Освещение_разбить.ComboBox1.Items.Add(DataGridView1.Item(1, i).Value)
            Освещение_разбить.ComboBox2.Items.Add(DataGridView1.Item(1, i).Value)
        Next
        Освещение_разбить.ShowDialog(Me)
    End Sub
End Class
