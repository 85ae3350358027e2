' Toolbar handlers for a form that pass the user's choices to other forms and open them. Combo box
' selections are copied as text into fields or combo boxes of Первоначальная and Form1. Buttons
' either set a value on another form before showing it or forward a click to Form1's own button.
' One menu item fills Список_проектов's grid from a saved setting and then shows that form
' modally. Other forms are reached through their default instances, and every handler wraps its
' body in a Try with an empty Catch, so any exception ends the handler without notice.
Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so the Handles clause of ToolStripComboBox3_SelectedIndexChanged can
    ''' attach to its SelectedIndexChanged event.
    ''' </summary>
    Friend WithEvents ToolStripComboBox3 As System.Windows.Forms.ToolStripComboBox

    Private Sub ToolStripComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        Try
            Первоначальная.OKRUGLENIE = ToolStripComboBox2.Text
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ToolStripComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox3.SelectedIndexChanged
        Try
            Form1.ComboBox21.Text = ToolStripComboBox3.Text
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        Try
            ' SvoistvIZM is set before Корректировка_новая is shown and its Timer1 started, so the
            ' value is already in place when Show runs.
            Form1.SvoistvIZM = 1
            Корректировка_новая.Show()
            Корректировка_новая.Timer1.Start()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox4.SelectedIndexChanged
        Try
            Form1.ComboBox7.Text = ToolStripComboBox4.Text
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox5.SelectedIndexChanged
        Try
            Form1.VIDPROVO = ToolStripComboBox5.Text
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton26_Click(sender As Object, e As EventArgs) Handles ToolStripButton26.Click
        Try
            ' Runs Form1's own ToolStripButton26 click handler, then resets this form's drop-down
            ' caption to its prompt text.
            Form1.ToolStripButton26.PerformClick()
            ToolStripDropDownButton3.Text = "Выберите линию!"
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the project grid from scratch on each click, since RowCount is reset to 0 first,
    ''' then shows Список_проектов modally with this form as owner.
    ''' </summary>
    Private Sub ToolStripMenuItem68_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem68.Click
        Try
            Список_проектов.DataGridView10.RowCount = 0
            Dim zap1() As String
            Dim sss As String
            ' The setting has the shape flag#entries, with entries separated by ^ and each entry
            ' written as path*value; for example "1#C:\A*x^C:\B*y" checks CheckBox1 and yields two
            ' candidate rows.
            sss = My.Settings.Списокпроектов
            zap1 = Split(sss, "#")


            ' With any other number of # parts, the grid stays empty and CheckBox1 is unchanged,
            ' but the dialog still opens.
            If zap1.Length = 2 Then
                If zap1(0) = "1" Then
                    Список_проектов.CheckBox1.Checked = True
                Else
                    Список_проектов.CheckBox1.Checked = False
                End If
                ' An empty entry list skips both the loop and the selection clearing.
                If zap1(1) <> "" Then

                    Dim zap2() As String
                    Dim rrr As Integer
                    zap2 = Split(zap1(1), "^")
                    For rrr = 0 To zap2.Length - 1
                        Dim zap4() As String
                        zap4 = Split(zap2(rrr), "*")
                        ' A row is added only when the path is an existing directory that holds a
                        ' Штамп.txt file; other entries are dropped without notice.
                        If Dir(zap4(0), vbDirectory) <> vbNullString Then
                            If System.IO.File.Exists(zap4(0) & "\" & "Штамп.txt") Then
                                Список_проектов.DataGridView10.Rows.Add()
                                Dim folderInfo As New System.IO.DirectoryInfo(zap4(0))
                                Список_проектов.DataGridView10.Item(1, Список_проектов.DataGridView10.RowCount - 1).Value = folderInfo.Name
                                Список_проектов.DataGridView10.Item(1, Список_проектов.DataGridView10.RowCount - 1).ToolTipText = zap4(0)
                                Список_проектов.DataGridView10.Item(2, Список_проектов.DataGridView10.RowCount - 1).Value = zap4(1)
                                ' Only the first row added keeps its column 0 value and gets Tag
                                ' 1; each later row gets DBNull and Tag 0.
                                If Список_проектов.DataGridView10.RowCount <> 1 Then
                                    Список_проектов.DataGridView10.Item(0, Список_проектов.DataGridView10.RowCount - 1).Value = DBNull.Value
                                    Список_проектов.DataGridView10.Item(0, Список_проектов.DataGridView10.RowCount - 1).Tag = 0
                                Else
                                    Список_проектов.DataGridView10.Item(0, Список_проектов.DataGridView10.RowCount - 1).Tag = 1
                                End If
                            End If
                        End If
                    Next
                    Список_проектов.DataGridView10.CurrentCell = Nothing
                    Список_проектов.DataGridView10.ClearSelection()
                End If


            End If


            Список_проектов.ShowDialog(Me)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' VARZAGR is reset to 0 before Редактор_опоры is shown.
    ''' </summary>
    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        Try
            Редактор_опоры.VARZAGR = 0
            Редактор_опоры.Show()
        Catch ex As Exception

        End Try
    End Sub
End Class
