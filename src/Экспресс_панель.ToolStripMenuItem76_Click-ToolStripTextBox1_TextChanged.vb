' Handlers on the Экспресс_панель form. One handler opens Подбор_аналогов after rebuilding its
' manufacturer lists from column 10 of Первоначальная_База.DataGridView2. The others open a nested
' drop-down when a combo box choice is made, limit a tool-strip text box to digits, and copy its
' text into Form1.НомОпоры. Every handler discards any exception without a message.
Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripSplitButton2 As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripComboBox1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripMenuItem31 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripComboBox2 As System.Windows.Forms.ToolStripComboBox

    Private Sub ToolStripMenuItem76_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem76.Click
        Try
            ' A minimized form is only maximized again, so its lists and selection are kept rather
            ' than rebuilt.
            If Подбор_аналогов.WindowState = FormWindowState.Minimized Then
                Подбор_аналогов.WindowState = FormWindowState.Maximized
            Else
                ' The lists are refilled only while the form is hidden, so a form that is already
                ' open keeps what the user picked.
                If Подбор_аналогов.Visible = False Then
                    Подбор_аналогов.ComboBox2.Items.Clear()
                    Подбор_аналогов.ToolStripComboBox1.Items.Clear()
                    Подбор_аналогов.ToolStripComboBox2.Items.Clear()
                    Подбор_аналогов.ToolStripComboBox7.Items.Clear()

                    Подбор_аналогов.ComboBox2.Items.Add("Все производители!")
                    Подбор_аналогов.ComboBox2.Items.Add("Производитель не указан!")

                    ' ComboBox2 alone decides whether a value is new, so each manufacturer is
                    ' added once to all three lists. A cell equal to one of the two fixed entries
                    ' is also skipped.
                    For i = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                        ' Under late binding, Nothing compares equal to "", so both blank and
                        ' empty cells are left out.
                        If Not Подбор_аналогов.ComboBox2.Items.Contains(Первоначальная_База.DataGridView2.Item(10, i).Value) And Первоначальная_База.DataGridView2.Item(10, i).Value <> "" And Первоначальная_База.DataGridView2.Item(10, i).Value <> Nothing Then
                            Подбор_аналогов.ComboBox2.Items.Add(Первоначальная_База.DataGridView2.Item(10, i).Value)
                            Подбор_аналогов.ToolStripComboBox1.Items.Add(Первоначальная_База.DataGridView2.Item(10, i).Value)
                            Подбор_аналогов.ToolStripComboBox7.Items.Add(Первоначальная_База.DataGridView2.Item(10, i).Value)
                            ' ToolStripComboBox2 gets the same values except "НИЛЕД" and "ВК".
                            If Первоначальная_База.DataGridView2.Item(10, i).Value <> "НИЛЕД" And Первоначальная_База.DataGridView2.Item(10, i).Value <> "ВК" Then
                                Подбор_аналогов.ToolStripComboBox2.Items.Add(Первоначальная_База.DataGridView2.Item(10, i).Value)
                            End If
                        End If
                    Next i

                    Подбор_аналогов.Label3.Text = ""
                    Подбор_аналогов.Label6.Text = ""
                    Подбор_аналогов.ComboBox2.Text = "Все производители!"
                    Подбор_аналогов.Show()
                    Подбор_аналогов.WindowState = FormWindowState.Maximized
                    Подбор_аналогов.ComboBox2.Focus()
                    База_данных.WindowState = FormWindowState.Maximized
                    ' Once Подбор_аналогов is shown and maximized, the panel minimizes itself and
                    ' leaves База_данных maximized behind it.
                    Me.WindowState = FormWindowState.Minimized
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripComboBox1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        Try
            ' Only the second item (index 1) reacts. It opens the split button's drop-down first,
            ' then the drop-down of ToolStripMenuItem31.
            If ToolStripComboBox1.SelectedIndex = 1 Then
                ToolStripSplitButton2.ShowDropDown()
                ToolStripMenuItem31.ShowDropDown()
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripTextBox1_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles ToolStripTextBox1.KeyPress
        Try
            ' Only digits and Backspace reach the box; every other typed character is marked
            ' handled and dropped.
            If Char.IsDigit(e.KeyChar) = False Then
                If e.KeyChar <> Chr(Keys.Back) Then e.Handled = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripTextBox1_TextChanged(sender As System.Object, e As System.EventArgs) Handles ToolStripTextBox1.TextChanged
        Try
            ' Every change is copied straight away, so clearing the box also clears
            ' Form1.НомОпоры.
            Form1.НомОпоры.Text = ToolStripTextBox1.Text
        Catch ex As Exception

        End Try
    End Sub
End Class
