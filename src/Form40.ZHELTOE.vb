' Marks edits in the grid by colouring them. For each checked row, the text of three cells is
' compared with the matching entry in massiv at that row's index; a match turns the cell white and
' a difference turns it yellow.
Partial Public Class Form40
    Inherits System.Windows.Forms.Form


    Public Sub ZHELTOE()

        Try

            ' Clearing the selection and current cell first stops the selection highlight from
            ' hiding the back colours set below.
            Me.DataGridView1.ClearSelection()
            Me.DataGridView1.CurrentCell = Nothing
            Me.DataGridView1.Update()
            Me.DataGridView1.Refresh()

            Dim row As DataGridViewRow


            For i = 0 To Me.DataGridView1.Rows.Count - 1 Step +1
                row = Me.DataGridView1.Rows(i)


                ' Only checked rows are recoloured; unchecked rows keep whatever colours they
                ' already had.
                If row.Cells("CHECK").Value = True Then
                    ' The comparison is an exact string match, so "1" and "01" count as changed.
                    ' An empty cell compares as an empty string.
                    If Convert.ToString(row.Cells("НомерЛиста").Value) = massiv(row.Index, 3) Then
                        ' The three cells are compared with massiv columns 3, 4 and 5 at the same
                        ' row index, so the grid rows and massiv rows must stay aligned.
                        row.Cells("НомерЛиста").Style.BackColor = Color.White
                    Else
                        row.Cells("НомерЛиста").Style.BackColor = Color.Yellow
                    End If

                    If Convert.ToString(row.Cells("НомерСтраницы").Value) = massiv(row.Index, 4) Then
                        row.Cells("НомерСтраницы").Style.BackColor = Color.White
                    Else
                        row.Cells("НомерСтраницы").Style.BackColor = Color.Yellow
                    End If


                    If Convert.ToString(row.Cells("Приложение").Value) = massiv(row.Index, 5) Then
                        row.Cells("Приложение").Style.BackColor = Color.White
                    Else
                        row.Cells("Приложение").Style.BackColor = Color.Yellow
                    End If

                End If

            Next

            ' If any step above throws, the empty Catch ends the pass silently, and the rows after
            ' the failing one keep their old colours.
            Me.DataGridView1.ClearSelection()
            Me.DataGridView1.CurrentCell = Nothing
            Me.DataGridView1.Update()
            Me.DataGridView1.Refresh()

        Catch ex As Exception
        End Try
    End Sub
End Class
