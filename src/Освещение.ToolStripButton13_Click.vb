' Opens the Освещение_Редактор form as a modal dialog after filling its ComboBox with row numbers
' from DataGridView1.
Imports System.Data.SqlServerCe
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing
Imports System.Data.SQLite
Partial Public Class Освещение
    Inherits System.Windows.Forms.Form

    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView

    Private Sub ToolStripButton13_Click(sender As Object, e As EventArgs) Handles ToolStripButton13.Click
        'Редактировние протокола
        Try
            Освещение_Редактор.ComboBox1.Items.Clear()
            ' Adds the strings 2 through RowCount-1, so a RowCount of 5 gives 2, 3, 4.
            For i = 1 To DataGridView1.RowCount - 2
                Освещение_Редактор.ComboBox1.Items.Add(CStr(i + 1))
            Next
            Освещение_Редактор.ComboBox1.SelectedIndex = 0
            Освещение_Редактор.ShowDialog(Me)
        Catch ex As Exception
            ' With fewer than three rows the list stays empty, so setting SelectedIndex to 0
            ' throws and the error ends up here.
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
