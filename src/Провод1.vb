''' <summary>
''' The wire editor of one pole in Form2's DataGridView1: each row is one conductor of the pole.
''' kab is the cell being edited (column 4, conductors joined by "; "); stolb keeps column 4 of
''' every row as it was when the editor opened.
''' </summary>
Public Class Провод1

    Public kab As DataGridViewCell
    Public stolb(2000) As String

    ' A new conductor starts with the same wire list as the first.
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        If DataGridView2.Rows.Count > 0 Then DataGridView2.Rows.AddCopy(0)
    End Sub

    Private Sub DataGridView2_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellContentClick
        If e.ColumnIndex = 1 And e.RowIndex >= 0 And DataGridView2.Rows.Count > 1 Then DataGridView2.Rows.RemoveAt(e.RowIndex)
    End Sub

    ' Writes the chosen wires back into the pole's cell, in the form Form2 splits them.
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Try
            DataGridView2.EndEdit()
            Dim s As New List(Of String)
            For k As Integer = 0 To DataGridView2.Rows.Count - 1
                If CStr(DataGridView2.Item(0, k).Value) <> "" Then s.Add(CStr(DataGridView2.Item(0, k).Value))
            Next
            If kab IsNot Nothing Then kab.Value = String.Join("; ", s)
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub
End Class
