' Clears the printer, signature and count cells of each grid row whose check column is not ticked,
' after committing any pending edit.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Partial Public Class Печать
    Inherits System.Windows.Forms.Form

    Friend WithEvents CHECK As DataGridViewCheckBoxColumn
    Friend WithEvents Принтер As DataGridViewComboBoxColumn
    Friend WithEvents Подпись As DataGridViewComboBoxColumn
    Friend WithEvents Кол As DataGridViewTextBoxColumn

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click

        ' Dropping the current cell ends its edit, so a checkbox just toggled is committed before
        ' the loop reads it.
        DataGridView2.CurrentCell = Nothing
        DataGridView2.Update()
        DataGridView2.Refresh()

        For Each i As DataGridViewRow In DataGridView2.Rows
            ' A check cell never set holds Nothing, which compares equal to False here, so that
            ' row is cleared too.
            If i.Cells("CHECK").Value = False Then
                i.Cells("Принтер").Value = Nothing
                i.Cells("Подпись").Value = Nothing
                i.Cells("Кол").Value = ""
            End If
        Next

    End Sub

End Class
