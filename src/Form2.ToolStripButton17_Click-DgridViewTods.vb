' Two pieces of the form's logic: a toolbar handler that checks there is a specification, asks for
' confirmation and prints DataGridView5 through DataGridViewPrinter, and a helper that copies a
' DataGridView's cells into a new DataSet. The print handler holds the visibility of column 11
' across the print so that any exit path can restore it.
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe

Partial Public Class Form2
    Inherits System.Windows.Forms.Form


    Private Sub ToolStripButton17_Click(sender As Object, e As EventArgs) Handles ToolStripButton17.Click
        ' Read before the Try so the Catch block can also restore column 11 to its prior state.
        Dim vidimost11 As Boolean = DataGridView5.Columns(11).Visible
        Try
            ' Printing is refused only when both grids are empty; a row in either one lets it
            ' continue.
            If DataGridView5.RowCount = 0 And DataGridView500.RowCount = 0 Then
                MsgBox("Заполните общую СПЕЦИЦИФИКАЦИЮ!!!", 0 + 16 + 4096, "Ошибка")

                Exit Sub
            End If
            If PVidSPEC = 2 Then
                MsgBox("Поопорную спецификацию можно сохранить только в DWG или Excel!!!", 0 + 16 + 4096, "Ошибка")

                Exit Sub
            End If
            Dim buttona As MsgBoxStyle
            Dim smsg As String = "Вы уверены, что хотите распечатать ТАБЛИЦУ???"
            Dim stitle As String = "Сообщение"
            buttona = MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg
            Dim Answer = MsgBox(smsg, buttona, stitle)
            ' Only Yes reaches the Else branch; every other button exits without printing.
            If Answer = vbNo Or Answer = vbCancel Or Answer = vbAbort Or Answer = vbIgnore Then
            Else
                ' Columns 8, 11 and 13 are hidden just for the printout. Once StartPrint returns,
                ' 8 and 13 are shown again and 11 gets back the visibility it had before printing.
                DataGridView5.Columns(8).Visible = False
                DataGridView5.Columns(11).Visible = False
                DataGridView5.Columns(13).Visible = False
                DataGridViewPrinter.StartPrint(DataGridView5, True, True, "Предварительная спецификация!", "Исключительно для расчета ПИРов!!!")
                DataGridView5.Columns(8).Visible = True
                DataGridView5.Columns(11).Visible = vidimost11
                DataGridView5.Columns(13).Visible = True
            End If
        Catch ex As Exception
            MsgBox("Ошибка печати: " & ex.Message, 0 + 16 + 4096, "Ошибка")
            For Each colIndex As Integer In {8, 11, 13}
                ' Columns 8 and 13 get True, and column 11 gets vidimost11; for example, 11 with
                ' vidimost11 False gives False Or False, so it stays hidden. The bound check skips
                ' indexes past ColumnCount.
                If colIndex < DataGridView5.ColumnCount Then DataGridView5.Columns(colIndex).Visible = colIndex <> 11 Or vidimost11
            Next
        End Try
    End Sub

    ''' <summary>
    ''' Builds one table named "Invoices" with a column per grid column, named by the grid column's
    ''' Name and given DataColumn's default type. Cells are copied by position, matching the order
    ''' in which the columns were added.
    ''' </summary>
    Private Function DgridViewTods(ByVal dgv As DataGridView) As DataSet
        Dim dtSet As New DataSet
        Dim dtCol As DataColumn
        Dim dtRow As DataRow
        Try
            dtSet.Tables.Add("Invoices")
            For Each dgvColumn As DataGridViewColumn In dgv.Columns
                dtCol = New DataColumn(dgvColumn.Name)
                dtSet.Tables("Invoices").Columns.Add(dtCol)
            Next
            For count As Integer = 0 To dgv.Rows.Count - 1
                dtRow = dtSet.Tables("Invoices").Rows.Add()
                For Each dgvColumn As DataGridViewColumn In dgv.Columns
                    dtRow(dgvColumn.Index) = dgv.Rows(count).Cells(dgvColumn.Index).Value
                Next
            Next
            Return dtSet
        Catch ex As Exception
            MsgBox("CRITICAL ERROR : Exception caught while converting dataGridView to DataSet (dgvtods).. " & vbLf & ex.Message)
            ' On any failure the caller gets Nothing after the message box, not a partial DataSet.
            Return Nothing
        End Try
    End Function
End Class
