' Appends predefined document-title rows to DataGridView1 from menu-item clicks, one handler per
' title, within this part of the form class. Every handler takes the same path: it checks that
' ToolStripComboBox1 has text, adds one row, writes its title into the cell at column index 1 of
' the row at RowCount - 1, clears the grid's current cell and selection, then shows a ToastForm.
' The handlers share only the form's controls and its rng field. Nothing is stored between clicks,
' so each click appends a new row, and repeated clicks add duplicate titles.
Partial Public Class Исполнительная_список
    Inherits System.Windows.Forms.Form


#Region "Schema"


    ''' <summary>
    ''' Appends the row for the cable inspection act before laying. All thirteen handlers in this
    ''' region run exactly these steps and differ only in the title string, so a change to the flow
    ''' has to be repeated in each of them.
    ''' </summary>
    Private Sub ToolStripMenuItem48_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem48.Click
        ' Any exception from the grid calls or the message box is caught by this outer handler and
        ' dropped, so the click then ends with no message to the user.
        Try
            ' The gate is the combo box's current text, not a selected index, so any text present
            ' lets the add go ahead. With no text, the else branch shows a message and the grid is
            ' left unchanged.
            If Not ToolStripComboBox1.Text = "" Then
                DataGridView1.Rows.Add()
                ' Only column index 1 is set. Column 0 and any other cells of the new row stay
                ' empty for other code or the user to fill.
                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Акт осмотра кабелей перед прокладкой"
                ' Clearing the current cell and the selection leaves no cell current and no row
                ' highlighted after the add.
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()
                ' The toast has its own Try, so a failure while creating or showing it is ignored
                ' and does not undo the row already added above.
                Try
                    ' Random.Next with equal lower and upper bounds returns that bound. The toast
                    ' therefore always receives 2000 here, and the height set on the next line is
                    ' always 100.
                    Dim demo As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    demo.Height = rng.Next(100, 100)
                    demo.Show()

                Catch ex As Exception

                End Try
            Else
                ' vbCritical + vbSystemModal combines an error icon with a system-modal box, which
                ' the user must dismiss before continuing.
                MsgBox("Выберите вариант!!!", vbCritical + vbSystemModal, "Сообщение")

            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Appends the cable log row by the same steps. The combo box text only gates the add and is
    ''' never written into the row.
    ''' </summary>
    Private Sub ToolStripMenuItem49_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem49.Click
        Try
            If Not ToolStripComboBox1.Text = "" Then
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Кабельный журнал"
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()
                Try
                    Dim demo As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    demo.Height = rng.Next(100, 100)
                    demo.Show()

                Catch ex As Exception

                End Try
            Else
                MsgBox("Выберите вариант!!!", vbCritical + vbSystemModal, "Сообщение")

            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Appends the cable sleeve jointing log row. Nothing checks whether this title is already in
    ''' the grid, so each click adds another copy.
    ''' </summary>
    Private Sub ToolStripMenuItem50_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem50.Click
        Try
            If Not ToolStripComboBox1.Text = "" Then
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Журнал разделки кабельных муфт"
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()
                Try
                    Dim demo As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    demo.Height = rng.Next(100, 100)
                    demo.Show()

                Catch ex As Exception

                End Try
            Else
                MsgBox("Выберите вариант!!!", vbCritical + vbSystemModal, "Сообщение")

            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Appends the coordinate sheet row with the same gate, the same grid clearing and the same
    ''' fixed toast values.
    ''' </summary>
    Private Sub ToolStripMenuItem52_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem52.Click
        Try
            If Not ToolStripComboBox1.Text = "" Then
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Ведомость координат КЛ"
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()
                Try
                    Dim demo As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    demo.Height = rng.Next(100, 100)
                    demo.Show()

                Catch ex As Exception

                End Try
            Else
                MsgBox("Выберите вариант!!!", vbCritical + vbSystemModal, "Сообщение")

            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Appends the insulation resistance check protocol row. As in every handler here, the title is
    ''' a literal, so renaming it means editing this string.
    ''' </summary>
    Private Sub ToolStripMenuItem58_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem58.Click
        Try
            If Not ToolStripComboBox1.Text = "" Then
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Протокол проверки сопротивления изоляции"
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()
                Try
                    Dim demo As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    demo.Height = rng.Next(100, 100)
                    demo.Show()

                Catch ex As Exception

                End Try
            Else
                MsgBox("Выберите вариант!!!", vbCritical + vbSystemModal, "Сообщение")

            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Appends the phase-zero circuit check protocol row by the same steps.
    ''' </summary>
    Private Sub ToolStripMenuItem59_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem59.Click
        Try
            If Not ToolStripComboBox1.Text = "" Then
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Протокол проверки цепи фаза-ноль"
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()
                Try
                    Dim demo As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    demo.Height = rng.Next(100, 100)
                    demo.Show()

                Catch ex As Exception

                End Try
            Else
                MsgBox("Выберите вариант!!!", vbCritical + vbSystemModal, "Сообщение")

            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Appends the circuit presence check protocol row. If the toast fails, the row is still kept.
    ''' </summary>
    Private Sub ToolStripMenuItem60_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem60.Click
        Try
            If Not ToolStripComboBox1.Text = "" Then
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Протокол проверки наличия цепи"
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()
                Try
                    Dim demo As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    demo.Height = rng.Next(100, 100)
                    demo.Show()

                Catch ex As Exception

                End Try
            Else
                MsgBox("Выберите вариант!!!", vbCritical + vbSystemModal, "Сообщение")

            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Appends the resistance check protocol row. Its place in the file has no effect on behaviour,
    ''' since each handler is bound to its menu item by its own Handles clause.
    ''' </summary>
    Private Sub ToolStripMenuItem51_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem51.Click
        Try
            If Not ToolStripComboBox1.Text = "" Then
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Протокол проверки сопротивлений"
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()
                Try
                    Dim demo As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    demo.Height = rng.Next(100, 100)
                    demo.Show()

                Catch ex As Exception

                End Try
            Else
                MsgBox("Выберите вариант!!!", vbCritical + vbSystemModal, "Сообщение")

            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Appends the power transformer test protocol row by the same steps.
    ''' </summary>
    Private Sub ToolStripMenuItem53_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem53.Click
        Try
            If Not ToolStripComboBox1.Text = "" Then
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Протокол испытания силового трансформатора"
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()
                Try
                    Dim demo As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    demo.Height = rng.Next(100, 100)
                    demo.Show()

                Catch ex As Exception

                End Try
            Else
                MsgBox("Выберите вариант!!!", vbCritical + vbSystemModal, "Сообщение")

            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Appends the КВЛ cable phasing protocol row. The title is written as it stands, so any
    ''' abbreviation it contains appears unchanged in the grid.
    ''' </summary>
    Private Sub ToolStripMenuItem54_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem54.Click
        Try
            If Not ToolStripComboBox1.Text = "" Then
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Протокол фазировки кабелей КВЛ"
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()
                Try
                    Dim demo As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    demo.Height = rng.Next(100, 100)
                    demo.Show()

                Catch ex As Exception

                End Try
            Else
                MsgBox("Выберите вариант!!!", vbCritical + vbSystemModal, "Сообщение")

            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Appends the cable voltage test protocol row. An empty combo box shows the same critical,
    ''' system-modal message as in the other handlers.
    ''' </summary>
    Private Sub ToolStripMenuItem55_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem55.Click
        Try
            If Not ToolStripComboBox1.Text = "" Then
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Протокол испытания кабеля напряжением"
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()
                Try
                    Dim demo As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    demo.Height = rng.Next(100, 100)
                    demo.Show()

                Catch ex As Exception

                End Try
            Else
                MsgBox("Выберите вариант!!!", vbCritical + vbSystemModal, "Сообщение")

            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Appends the КТП resistance check protocol row. This title differs from the one written by
    ''' the handler at 191 only by its suffix, so both can appear in the grid as separate rows.
    ''' </summary>
    Private Sub ToolStripMenuItem56_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem56.Click
        Try
            If Not ToolStripComboBox1.Text = "" Then
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Протокол проверки сопротивлений КТП"
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()
                Try
                    Dim demo As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    demo.Height = rng.Next(100, 100)
                    demo.Show()

                Catch ex As Exception

                End Try
            Else
                MsgBox("Выберите вариант!!!", vbCritical + vbSystemModal, "Сообщение")

            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Appends the conclusion row by the same steps. Nothing enforces where it sits, so it lands
    ''' after whatever rows were added before it.
    ''' </summary>
    Private Sub ToolStripMenuItem61_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem61.Click
        Try
            If Not ToolStripComboBox1.Text = "" Then
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Заключение"
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()
                Try
                    Dim demo As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    demo.Height = rng.Next(100, 100)
                    demo.Show()

                Catch ex As Exception

                End Try
            Else
                MsgBox("Выберите вариант!!!", vbCritical + vbSystemModal, "Сообщение")

            End If

        Catch ex As Exception

        End Try
    End Sub

#End Region


End Class
