' Blocks edits in columns 0, 1 and 11 of DataGridView5 by clearing the selection and current cell
' once such a cell turns dirty.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq


Partial Public Class Редактор_опоры
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView5_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView5.CurrentCellDirtyStateChanged
        Try
            If DataGridView5.CurrentCell.ColumnIndex = 0 Or DataGridView5.CurrentCell.ColumnIndex = 1 Or DataGridView5.CurrentCell.ColumnIndex = 11 Then
                DataGridView5.ClearSelection()
                DataGridView5.CurrentCell = Nothing
                Exit Sub
            End If
        Catch ex As Exception
            ' Any exception, such as reading ColumnIndex while CurrentCell is Nothing, leaves the
            ' handler silently.
            Exit Sub
        End Try
    End Sub

End Class
