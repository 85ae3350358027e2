' Three context-menu handlers retag the value of the current cell in column 1 of DataGridView1.
' Each strips any of four known suffixes and then appends its own, so repeated clicks never stack
' suffixes. They share only the grid's current cell and need no call order.
Imports System.Data.OleDb
Imports iTextSharp
Imports iTextSharp.text.pdf
Imports System.Data.SQLite
Imports Newtonsoft
Imports Newtonsoft.Json

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only non-empty cells in column 1 are changed; any exception, such as when no cell is
    ''' current, is caught and ignored, leaving the cell unchanged.
    ''' </summary>
    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click
        Try
            If DataGridView1.CurrentCell.ColumnIndex = 1 Then
                If DataGridView1.CurrentCell.Value <> Nothing Then
                    If DataGridView1.CurrentCell.Value <> "" Then
                        ' Example: "Motor (3ф.)" becomes "Motor (1ф.№1)"; clicking again gives the
                        ' same text, because the old suffix is removed first.
                        DataGridView1.CurrentCell.Value = DataGridView1.CurrentCell.Value.ToString.Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") & " (1ф.№1)"
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same steps as the handler above, but appends the №2 suffix.
    ''' </summary>
    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem5.Click
        Try
            If DataGridView1.CurrentCell.ColumnIndex = 1 Then
                If DataGridView1.CurrentCell.Value <> Nothing Then
                    If DataGridView1.CurrentCell.Value <> "" Then
                        DataGridView1.CurrentCell.Value = DataGridView1.CurrentCell.Value.ToString.Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") & " (1ф.№2)"
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same steps, appending the №3 suffix; none of these three handlers adds the (3ф.) suffix,
    ''' they only remove it.
    ''' </summary>
    Private Sub ToolStripMenuItem6_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem6.Click
        Try

            If DataGridView1.CurrentCell.ColumnIndex = 1 Then
                If DataGridView1.CurrentCell.Value <> Nothing Then
                    If DataGridView1.CurrentCell.Value <> "" Then
                        DataGridView1.CurrentCell.Value = DataGridView1.CurrentCell.Value.ToString.Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") & " (1ф.№3)"
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
