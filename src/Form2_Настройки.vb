''' <summary>
''' The specification settings of Form2: the order and document names of the sections, the order
''' of the categories and the sort choices. VID tells which of Form2's lists it edits: 2 the
''' extra-works list, 3 the specification, 4 the volume statement.
''' </summary>
Public Class Form2_Настройки

    Public VID As Integer = 0

    Private Sub Form2_Настройки_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Only the specification has categories and the third sort choice.
        SplitContainer1.Panel2Collapsed = (VID <> 3)
        ToolStripLabel3.Visible = (VID = 3)
        ToolStripComboBox2.Visible = (VID = 3)
    End Sub

    ' Moves the current row of the grid that has it one place up or down and renumbers column 0.
    Private Sub Сдвиг(ByVal grid As DataGridView, ByVal shag As Integer)
        If grid.CurrentRow Is Nothing Then Exit Sub
        Dim i As Integer = grid.CurrentRow.Index
        If i + shag < 0 Or i + shag > grid.Rows.Count - 1 Then Exit Sub
        Dim row As DataGridViewRow = grid.Rows(i)
        grid.Rows.RemoveAt(i)
        grid.Rows.Insert(i + shag, row)
        For k As Integer = 0 To grid.Rows.Count - 1
            grid.Item(0, k).Value = CStr(k + 1)
        Next
        grid.CurrentCell = grid.Item(1, i + shag)
    End Sub

    Private Function Активная() As DataGridView
        If DataGridView2.ContainsFocus And VID = 3 Then Return DataGridView2
        Return DataGridView1
    End Function

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Сдвиг(Активная(), -1)
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Сдвиг(Активная(), 1)
    End Sub

    ' Column joined by "^" in row order, as Form2 keeps its lists.
    Private Function Список(ByVal grid As DataGridView, ByVal col As Integer) As String
        Dim s As New List(Of String)
        For k As Integer = 0 To grid.Rows.Count - 1
            s.Add(CStr(grid.Item(col, k).Value))
        Next
        Return String.Join("^", s)
    End Function

    ' Writes the lists and the sort choices back into Form2 and closes.
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        DataGridView1.EndEdit()
        Dim s1 As String = CStr(ToolStripComboBox3.SelectedIndex)
        Dim s2 As String = CStr(ToolStripComboBox1.SelectedIndex)
        Dim f As Form2 = TryCast(Me.Owner, Form2)
        If f Is Nothing Then f = Form2
        If VID = 2 Then
            f.RAZDELV = Список(DataGridView1, 1) : f.RAZDELVgot = Список(DataGridView1, 2)
            f.SORTV1 = s1 : f.SORTV2 = s2
        ElseIf VID = 3 Then
            f.PRAZDEL = Список(DataGridView1, 1) : f.PRAZDELgot = Список(DataGridView1, 2)
            f.PKATEGORIA = Список(DataGridView2, 1)
            f.PSORT1 = s1 : f.PSORT2 = s2 : f.PSORT3 = CStr(ToolStripComboBox2.SelectedIndex)
        ElseIf VID = 4 Then
            f.PRAZDELV = Список(DataGridView1, 1) : f.PRAZDELVgot = Список(DataGridView1, 2)
            f.PSORTV1 = s1 : f.PSORTV2 = s2
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
