' Lets the user change many rows of DataGridView2 at once from menu items. Each handler first
' takes the grid out of cell editing, then loops over every row. Two handlers tick or untick every
' row, and the rest change only the rows whose "CHECK" cell is True, writing a fixed text into
' "Подпись", "Принтер" or "Кол". Most printer handlers also need a row's value in column 4 of
' DataArray to be 1 or 2, so DataArray's first index must follow the grid's row order.
Partial Public Class Печать
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Ticks every row, including rows that were unticked, and marks each one so the later bulk
    ''' handlers act on all of them.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        ' Setting CurrentCell to Nothing ends any edit that is still open, such as a checkbox the
        ' user just clicked. The loops then read and write committed cell values and not the old
        ' ones behind an open editor.
        DataGridView2.CurrentCell = Nothing
        DataGridView2.Update()
        DataGridView2.Refresh()
        For Each Row As DataGridViewRow In DataGridView2.Rows
            Row.Cells("CHECK").Value = True
            ' Cells 1 and 5 are taken by position while CHECK is taken by name, so reordering the
            ' grid's columns would move these marks to other cells.
            DataGridView2.Rows(Row.Index).Cells(1).Style.BackColor = Color.Yellow
            DataGridView2.Rows(Row.Index).Cells(5).Value = "Печать"
        Next
    End Sub

    ''' <summary>
    ''' Reverses ToolStripMenuItem1 for every row: it unticks CHECK, sets cell 1 back to white and
    ''' empties cell 5, whatever each row held before.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        DataGridView2.CurrentCell = Nothing
        DataGridView2.Update()
        DataGridView2.Refresh()
        For Each Row As DataGridViewRow In DataGridView2.Rows
            Row.Cells("CHECK").Value = False
            DataGridView2.Rows(Row.Index).Cells(1).Style.BackColor = Color.White
            DataGridView2.Rows(Row.Index).Cells(5).Value = ""
        Next
    End Sub

    ''' <summary>
    ''' Like the next handler, this changes only ticked rows, so select the rows first with
    ''' ToolStripMenuItem1 or by hand.
    ''' </summary>
    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        DataGridView2.CurrentCell = Nothing
        DataGridView2.Update()
        DataGridView2.Refresh()
        For Each Row As DataGridViewRow In DataGridView2.Rows
            ' The test is a loose comparison on an Object. A cell that was never set (Nothing)
            ' counts as False, so that row keeps its old "Подпись" text.
            If Row.Cells("CHECK").Value = True Then Row.Cells("Подпись").Value = "С подписями"
        Next
    End Sub

    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click
        DataGridView2.CurrentCell = Nothing
        DataGridView2.Update()
        DataGridView2.Refresh()
        For Each Row As DataGridViewRow In DataGridView2.Rows
            If Row.Cells("CHECK").Value = True Then Row.Cells("Подпись").Value = "Без подписей"
        Next
    End Sub

    ''' <summary>
    ''' Handlers without a trailing digit in their name (this one through HP5200ToolStripMenuItem)
    ''' set the printer only on ticked rows whose DataArray column 4 equals 2.
    ''' </summary>
    Private Sub DWGToPDFToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DWGToPDFToolStripMenuItem.Click
        DataGridView2.CurrentCell = Nothing
        DataGridView2.Update()
        DataGridView2.Refresh()
        For Each Row As DataGridViewRow In DataGridView2.Rows
            If Row.Cells("CHECK").Value = True Then
                ' Example: row 3 is ticked and DataArray(3, 4) is 1, so row 3 keeps its current
                ' "Принтер" value. Values other than 1 or 2 never match any of the filtered
                ' printer handlers.
                If DataArray(Row.Index, 4) = 2 Then Row.Cells("Принтер").Value = "DWG To PDF"
            End If
        Next
    End Sub

    ''' <summary>
    ''' The printer text is written exactly as it stands, so anything that later reads "Принтер" has
    ''' to match this string character for character.
    ''' </summary>
    Private Sub Ineo2804etToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Ineo2804etToolStripMenuItem.Click
        DataGridView2.CurrentCell = Nothing
        DataGridView2.Update()
        DataGridView2.Refresh()
        For Each Row As DataGridViewRow In DataGridView2.Rows
            If Row.Cells("CHECK").Value = True Then
                If DataArray(Row.Index, 4) = 2 Then Row.Cells("Принтер").Value = "Ineo 280 (4et)"
            End If
        Next
    End Sub

    Private Sub KM16504etToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KM16504etToolStripMenuItem.Click
        DataGridView2.CurrentCell = Nothing
        DataGridView2.Update()
        DataGridView2.Refresh()
        For Each Row As DataGridViewRow In DataGridView2.Rows
            If Row.Cells("CHECK").Value = True Then
                If DataArray(Row.Index, 4) = 2 Then Row.Cells("Принтер").Value = "KM-1650 (4et)"
            End If
        Next
    End Sub

    Private Sub HP5200ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HP5200ToolStripMenuItem.Click
        DataGridView2.CurrentCell = Nothing
        DataGridView2.Update()
        DataGridView2.Refresh()
        For Each Row As DataGridViewRow In DataGridView2.Rows
            If Row.Cells("CHECK").Value = True Then
                If DataArray(Row.Index, 4) = 2 Then Row.Cells("Принтер").Value = "HP-5200"
            End If
        Next
    End Sub

    ''' <summary>
    ''' Handlers ending in "1" (this one through HPT6102ToolStripMenuItem1) are the partner set:
    ''' they act only on ticked rows whose DataArray column 4 equals 1.
    ''' </summary>
    Private Sub DWGToPDFToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles DWGToPDFToolStripMenuItem1.Click
        DataGridView2.CurrentCell = Nothing
        DataGridView2.Update()
        DataGridView2.Refresh()
        For Each Row As DataGridViewRow In DataGridView2.Rows
            If Row.Cells("CHECK").Value = True Then
                ' A single selection can hold rows of both kinds. Running this handler and then
                ' DWGToPDFToolStripMenuItem gives each kind its own printer without touching the
                ' other.
                If DataArray(Row.Index, 4) = 1 Then Row.Cells("Принтер").Value = "DWG To PDF"
            End If
        Next
    End Sub

    Private Sub Ineo2804etToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles Ineo2804etToolStripMenuItem1.Click
        DataGridView2.CurrentCell = Nothing
        DataGridView2.Update()
        DataGridView2.Refresh()
        For Each Row As DataGridViewRow In DataGridView2.Rows
            If Row.Cells("CHECK").Value = True Then
                If DataArray(Row.Index, 4) = 1 Then Row.Cells("Принтер").Value = "Ineo 280 (4et)"
            End If
        Next
    End Sub

    Private Sub KM16504etToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles KM16504etToolStripMenuItem1.Click
        DataGridView2.CurrentCell = Nothing
        DataGridView2.Update()
        DataGridView2.Refresh()
        For Each Row As DataGridViewRow In DataGridView2.Rows
            If Row.Cells("CHECK").Value = True Then
                If DataArray(Row.Index, 4) = 1 Then Row.Cells("Принтер").Value = "KM-1650 (4et)"
            End If
        Next
    End Sub

    Private Sub HP5200ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles HP5200ToolStripMenuItem1.Click
        DataGridView2.CurrentCell = Nothing
        DataGridView2.Update()
        DataGridView2.Refresh()
        For Each Row As DataGridViewRow In DataGridView2.Rows
            If Row.Cells("CHECK").Value = True Then
                If DataArray(Row.Index, 4) = 1 Then Row.Cells("Принтер").Value = "HP-5200"
            End If
        Next
    End Sub

    ''' <summary>
    ''' "HP-T610" and "HP-T610_2" appear only in the set for value 1, so rows with value 2 cannot
    ''' get them from these menus.
    ''' </summary>
    Private Sub HPT610ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles HPT610ToolStripMenuItem1.Click
        DataGridView2.CurrentCell = Nothing
        DataGridView2.Update()
        DataGridView2.Refresh()
        For Each Row As DataGridViewRow In DataGridView2.Rows
            If Row.Cells("CHECK").Value = True Then
                If DataArray(Row.Index, 4) = 1 Then Row.Cells("Принтер").Value = "HP-T610"
            End If
        Next
    End Sub

    Private Sub HPT6102ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles HPT6102ToolStripMenuItem1.Click
        DataGridView2.CurrentCell = Nothing
        DataGridView2.Update()
        DataGridView2.Refresh()
        For Each Row As DataGridViewRow In DataGridView2.Rows
            If Row.Cells("CHECK").Value = True Then
                If DataArray(Row.Index, 4) = 1 Then Row.Cells("Принтер").Value = "HP-T610_2"
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sets "DWG To PDF" on every ticked row without checking DataArray, so it works even on rows
    ''' whose column 4 is neither 1 nor 2.
    ''' </summary>
    Private Sub DWGToPDFToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles DWGToPDFToolStripMenuItem2.Click
        DataGridView2.CurrentCell = Nothing
        DataGridView2.Update()
        DataGridView2.Refresh()
        For Each Row As DataGridViewRow In DataGridView2.Rows
            If Row.Cells("CHECK").Value = True Then Row.Cells("Принтер").Value = "DWG To PDF"
        Next
    End Sub

    ''' <summary>
    ''' Copy counts go into "Кол" as strings ("1" to "5") rather than numbers. Code that reads the
    ''' column has to convert the text.
    ''' </summary>
    Private Sub ToolStripMenuItem8_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem8.Click
        DataGridView2.CurrentCell = Nothing
        DataGridView2.Update()
        DataGridView2.Refresh()
        For Each Row As DataGridViewRow In DataGridView2.Rows
            ' Only ticked rows change. Unticked rows keep whatever count they had, so two runs
            ' with different selections can leave different counts in the grid.
            If Row.Cells("CHECK").Value = True Then Row.Cells("Кол").Value = "1"
        Next
    End Sub

    Private Sub ToolStripMenuItem9_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem9.Click
        DataGridView2.CurrentCell = Nothing
        DataGridView2.Update()
        DataGridView2.Refresh()
        For Each Row As DataGridViewRow In DataGridView2.Rows
            If Row.Cells("CHECK").Value = True Then Row.Cells("Кол").Value = "2"
        Next
    End Sub

    Private Sub ToolStripMenuItem10_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem10.Click
        DataGridView2.CurrentCell = Nothing
        DataGridView2.Update()
        DataGridView2.Refresh()
        For Each Row As DataGridViewRow In DataGridView2.Rows
            If Row.Cells("CHECK").Value = True Then Row.Cells("Кол").Value = "3"
        Next
    End Sub

    Private Sub ToolStripMenuItem11_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem11.Click
        DataGridView2.CurrentCell = Nothing
        DataGridView2.Update()
        DataGridView2.Refresh()
        For Each Row As DataGridViewRow In DataGridView2.Rows
            If Row.Cells("CHECK").Value = True Then Row.Cells("Кол").Value = "4"
        Next
    End Sub

    ''' <summary>
    ''' Highest count these menus offer. Larger numbers can only be entered in "Кол" by hand.
    ''' </summary>
    Private Sub ToolStripMenuItem12_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem12.Click
        DataGridView2.CurrentCell = Nothing
        DataGridView2.Update()
        DataGridView2.Refresh()
        For Each Row As DataGridViewRow In DataGridView2.Rows
            ' Same pattern as the other count handlers, with "5" written into each ticked row.
            If Row.Cells("CHECK").Value = True Then Row.Cells("Кол").Value = "5"
        Next
    End Sub

End Class
