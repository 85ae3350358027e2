' Handles events for a cable catalog form that edits two grids and a ComboBox list of options. A
' context menu writes the chosen item text into the second column of DataGridView2 at row stroka,
' and row 4 also switches a set of dimension labels and text boxes. ComboBox5 edits rely on ind,
' which the selection-changed handler keeps in step with the selected index. The mouse-down
' handler on DataGridView3 records the clicked row in stroka1, and the delete menu item removes
' that row. Every handler swallows its exceptions, so a failed step silently skips the rest of its
' block.
Partial Public Class Кабель_каталог
    Inherits System.Windows.Forms.Form

    Private Sub ContextMenuStrip1_Click(sender As Object, e As ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked
        Try
            ' Row 0 is never overwritten, but the row 4 check below still runs for any row.
            If stroka <> 0 Then
                DataGridView2.Item(1, stroka).Value = e.ClickedItem.Text
            End If

            Dim temp As String = e.ClickedItem.Text

            Try

                ' "Плита" shows three fields (L1–L3) reset to "0", and "Труба" shows two fields
                ' labelled D and S. Any other text hides all six controls.
                If stroka = 4 Then
                    If temp = "Плита" Then
                        Label10.Visible = True
                        Label11.Visible = True
                        Label12.Visible = True
                        TextBox3.Visible = True
                        TextBox4.Visible = True
                        TextBox5.Visible = True
                        TextBox3.Text = "0"
                        TextBox4.Text = "0"
                        TextBox5.Text = "0"
                        Label10.Text = "L1, мм"
                        Label11.Text = "L2, мм"
                        Label12.Text = "L3, мм"
                    End If
                    If temp = "Труба" Then
                        Label10.Visible = True
                        Label11.Visible = True
                        Label12.Visible = False
                        TextBox3.Visible = True
                        TextBox4.Visible = True
                        TextBox5.Visible = False
                        ' TextBox5 is hidden but keeps its previous text.
                        TextBox3.Text = "0"
                        TextBox4.Text = "0"
                        Label10.Text = "D, мм"
                        Label11.Text = "S, мм"
                    End If
                    If temp <> "Плита" And temp <> "Труба" Then
                        Label10.Visible = False
                        Label11.Visible = False
                        Label12.Visible = False
                        TextBox3.Visible = False
                        TextBox4.Visible = False
                        TextBox5.Visible = False
                    End If
                End If
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            ' A duplicate entry is not added again. An empty item is added instead and the text
            ' box is cleared.
            If ComboBox5.Items.Contains(ComboBox5.Text) = True Then
                ComboBox5.Items.Add("")
                ComboBox5.Text = ""
            Else
                ComboBox5.Items.Add(ComboBox5.Text)
            End If
            Try
                ' Random.Next with equal bounds returns that bound, so both values are always
                ' 2000.
                Dim form As New ToastForm(rng.Next(2000, 2000), "Вариант добавлен!!!") With {.Height = rng.Next(100, 100)}
                form.Show()
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Try
            ' With no selection, SelectedIndex is -1 and RemoveAt throws. The catch then skips the
            ' reset and the toast.
            ComboBox5.Items.RemoveAt(ComboBox5.SelectedIndex)
            If ComboBox5.Items.Count = 0 Then
                ComboBox5.Text = ""
            Else
                ' Selecting index 0 fires SelectedIndexChanged, which refreshes ind.
                ComboBox5.SelectedIndex = 0
            End If
            Try
                Dim form As New ToastForm(rng.Next(2000, 2000), "Вариант удален!!!") With {.Height = rng.Next(100, 100)}
                form.Show()
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Try
            ' Overwrites the item last selected, tracked through ind, with the typed text. If ind
            ' is -1, this throws and no toast appears.
            ComboBox5.Items(ind) = ComboBox5.Text
            Try
                Dim form As New ToastForm(rng.Next(2000, 2000), "Вариант сохранен!!!") With {.Height = rng.Next(100, 100)}
                form.Show()
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
        Try
            ind = ComboBox5.SelectedIndex
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        Try
            DataGridView3.Rows.Add()
            DataGridView3.Item(0, DataGridView3.RowCount - 1).Value = ""
            DataGridView3.Item(1, DataGridView3.RowCount - 1).Value = ""
            ' Clearing the current cell and selection leaves no row highlighted after the add.
            DataGridView3.CurrentCell = Nothing
            DataGridView3.ClearSelection()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DataGridView3_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView3.CellMouseDown
        Try
            DataGridView3.ClearSelection()
            ' A header click gives RowIndex -1 and throws here, so stroka1 keeps its previous row.
            DataGridView3.Item(e.ColumnIndex, e.RowIndex).Selected = True
            stroka1 = e.RowIndex
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        Try
            ' Removes the row last pressed. If stroka1 is stale or out of range, the removal
            ' throws and nothing changes.
            DataGridView3.Rows.RemoveAt(stroka1)
            DataGridView3.CurrentCell = Nothing
            DataGridView3.ClearSelection()
        Catch ex As Exception

        End Try
    End Sub
End Class
