' Event handlers for this form that add cable, pipe and layer rows to DataGridView2G from catalog
' tables in Кабель_основная.Database1DataSet1, open Добавить_КЛ, collapse and expand two split
' panels, and set or clear a picture. The three add handlers share one sequence: check the name
' and quantity inputs, append a row, fill it from the first catalog row whose two joined fields
' match the chosen text, set fixed flags and a type label, reset the inputs and show a toast.
' Pressing Enter in each quantity box runs the matching add button, so both entry paths use the
' same checks. The picture handlers track the chosen file in PamkartinkaG.
Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds one cable row. The name check uses ComboBox4G.Text, so a typed name is accepted even if
    ''' it is not in the list. The quantity check rejects only an empty box and the exact text "0",
    ''' and the text is stored in column 4 as typed. Any other exception ends the handler silently.
    ''' </summary>
    Private Sub Button7G_Click(sender As Object, e As EventArgs) Handles Button7G.Click
        Try
            If ComboBox4G.Text = "" Then
                MsgBox("Выберите кабель из списка!!!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly Or MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            If TextBox4G.Text = "" Or TextBox4G.Text = "0" Then
                MsgBox("Укажите количество кабелей!!!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly Or MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            DataGridView2G.Rows.Add()
            ' RowCount is read after Rows.Add, so the new row is numbered one past the previous
            ' count. With three rows already present, the new row gets "4".
            DataGridView2G.Item(0, DataGridView2G.RowCount() - 1).Value = CStr(DataGridView2G.RowCount())
            DataGridView2G.Item(1, DataGridView2G.RowCount() - 1).Value = ComboBox4G.Text
            DataGridView2G.Item(1, DataGridView2G.RowCount() - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            DataGridView2G.Item(2, DataGridView2G.RowCount() - 1).Value = True
            DataGridView2G.Item(4, DataGridView2G.RowCount() - 1).Value = TextBox4G.Text
            DataGridView2G.Item(5, DataGridView2G.RowCount() - 1).Value = "шт."
            ' Errors in the lookup are reported here, but the row is still added and the steps
            ' below still run. The row is then kept with only the fields filled so far.
            Try
                ' Scans the Кабель table for the first row whose column 1 and column 4, joined by
                ' one space, equal the combo text. Exit For keeps later duplicates from
                ' overwriting the cells. With no match, the tooltip and columns 6, 11 and 12 stay
                ' unset.
                For u As Integer = 0 To Кабель_основная.Database1DataSet1.Кабель.Rows.Count() - 1
                    If ComboBox4G.Text = Кабель_основная.Database1DataSet1.Кабель.Rows(u).Item(1) + " " + Кабель_основная.Database1DataSet1.Кабель.Rows(u).Item(4) Then
                        DataGridView2G.Item(1, DataGridView2G.RowCount() - 1).ToolTipText = Кабель_основная.Database1DataSet1.Кабель.Rows(u).Item(2)
                        Dim QWE1() As String
                        ' Split always returns at least one element, so column 6 gets the text
                        ' before the first "^". For "A^B^C", column 6 shows "A" and column 11
                        ' keeps the whole "A^B^C".
                        QWE1 = Кабель_основная.Database1DataSet1.Кабель.Rows(u).Item(3).ToString.Split("^")
                        If QWE1.Length > 0 Then
                            DataGridView2G.Item(6, DataGridView2G.RowCount() - 1).Value = QWE1(0)
                        Else
                            DataGridView2G.Item(6, DataGridView2G.RowCount() - 1).Value = ""
                        End If
                        DataGridView2G.Item(11, DataGridView2G.RowCount() - 1).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(u).Item(3).ToString
                        DataGridView2G.Item(12, DataGridView2G.RowCount() - 1).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(u).Item(5).ToString
                        Exit For
                    End If
                Next
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly Or MsgBoxStyle.SystemModal, "Ошибка")
            End Try
            DataGridView2G.Item(6, DataGridView2G.RowCount() - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' Every added row gets True in columns 2 and 7 and an empty column 8, whichever
            ' handler adds it. Column 10 holds the type label for the row's source.
            DataGridView2G.Item(7, DataGridView2G.RowCount() - 1).Value = True
            DataGridView2G.Item(8, DataGridView2G.RowCount() - 1).Value = ""
            DataGridView2G.Item(10, DataGridView2G.RowCount() - 1).Value = "Кабель"
            Try
                ' Clearing the inputs after a successful add means pressing Enter again hits the
                ' empty-name check, so the same row cannot be added twice by accident.
                ComboBox4G.SelectedItem = Nothing
                TextBox4G.Text = ""
            Catch ex As Exception

            End Try
            ' Clearing CurrentCell and the selection leaves the new row unhighlighted.
            DataGridView2G.CurrentCell = Nothing
            DataGridView2G.ClearSelection()
            Try
                ' Random.Next returns its lower bound when both bounds are equal, so the toast
                ' always gets 2000 and a height of 100. A failure to show the toast does not undo
                ' the added row.
                Dim FROM As New ToastForm(rng.Next(2000, 2000), "Кабель добавлен!!!") With {.Height = rng.Next(100, 100)}
                FROM.Show()
            Catch ex As Exception

            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Enter runs Button7G through PerformClick, so the same validation and row filling apply as
    ''' with a mouse click.
    ''' </summary>
    Private Sub TextBox4G_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox4G.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Button7G.PerformClick()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds a pipe row by the same steps as the cable handler. The lookup table is Каталог_для_КЛ,
    ''' matched on columns 1 and 9. The tooltip comes from column 2, the "^" list from column 12 and
    ''' column 12 of the grid from catalog column 16.
    ''' </summary>
    Private Sub Button15g_Click(sender As Object, e As EventArgs) Handles Button15G.Click
        Try
            If ComboBox9G.Text = "" Then
                MsgBox("Выберите трубу из списка!!!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly Or MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            If TextBox11G.Text = "" Or TextBox11G.Text = "0" Then
                MsgBox("Укажите количество труб!!!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly Or MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            DataGridView2G.Rows.Add()
            DataGridView2G.Item(0, DataGridView2G.RowCount() - 1).Value = CStr(DataGridView2G.RowCount())
            DataGridView2G.Item(1, DataGridView2G.RowCount() - 1).Value = ComboBox9G.Text
            DataGridView2G.Item(1, DataGridView2G.RowCount() - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            DataGridView2G.Item(2, DataGridView2G.RowCount() - 1).Value = True
            DataGridView2G.Item(4, DataGridView2G.RowCount() - 1).Value = TextBox11G.Text
            DataGridView2G.Item(5, DataGridView2G.RowCount() - 1).Value = "шт."
            ' An exception in this lookup shows its message, and the row is still completed with
            ' the fixed values below.
            Try
                For u As Integer = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count() - 1
                    If ComboBox9G.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(u).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(u).Item(9) Then
                        DataGridView2G.Item(1, DataGridView2G.RowCount() - 1).ToolTipText = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(u).Item(2)
                        Dim QWE1() As String
                        QWE1 = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(u).Item(12).ToString.Split("^")
                        If QWE1.Length > 0 Then
                            DataGridView2G.Item(6, DataGridView2G.RowCount() - 1).Value = QWE1(0)
                        Else
                            DataGridView2G.Item(6, DataGridView2G.RowCount() - 1).Value = ""
                        End If
                        DataGridView2G.Item(11, DataGridView2G.RowCount() - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(u).Item(12).ToString
                        DataGridView2G.Item(12, DataGridView2G.RowCount() - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(u).Item(16).ToString
                        Exit For
                    End If
                Next
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly Or MsgBoxStyle.SystemModal, "Ошибка")
            End Try
            DataGridView2G.Item(6, DataGridView2G.RowCount() - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            DataGridView2G.Item(7, DataGridView2G.RowCount() - 1).Value = True
            DataGridView2G.Item(8, DataGridView2G.RowCount() - 1).Value = ""
            ' The label "Труба" separates pipe rows from cable rows, since both use the unit
            ' "шт.".
            DataGridView2G.Item(10, DataGridView2G.RowCount() - 1).Value = "Труба"
            Try
                ComboBox9G.SelectedItem = Nothing
                TextBox11G.Text = ""
            Catch ex As Exception

            End Try
            DataGridView2G.CurrentCell = Nothing
            DataGridView2G.ClearSelection()
            Try
                Dim FROM As New ToastForm(rng.Next(2000, 2000), "Труба добавлена!!!") With {.Height = rng.Next(100, 100)}
                FROM.Show()
            Catch ex As Exception

            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Enter here runs Button15G, reusing its checks.
    ''' </summary>
    Private Sub TextBox11g_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox11G.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Button15G.PerformClick()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds a layer row from Каталог_для_КЛ, with the same matching columns as the pipe handler.
    ''' The unit is "м²", so the quantity in column 4 is read as an area. The quantity check rejects
    ''' only an empty box and the exact text "0".
    ''' </summary>
    Private Sub Button8g_Click(sender As Object, e As EventArgs) Handles Button8G.Click
        Try
            If ComboBox5G.Text = "" Then
                MsgBox("Выберите слой из списка!!!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly Or MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            If TextBox5G.Text = "" Or TextBox5G.Text = "0" Then
                MsgBox("Укажите количество!!!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly Or MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            DataGridView2G.Rows.Add()
            DataGridView2G.Item(0, DataGridView2G.RowCount() - 1).Value = CStr(DataGridView2G.RowCount())
            DataGridView2G.Item(1, DataGridView2G.RowCount() - 1).Value = ComboBox5G.Text
            DataGridView2G.Item(1, DataGridView2G.RowCount() - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            DataGridView2G.Item(2, DataGridView2G.RowCount() - 1).Value = True
            DataGridView2G.Item(4, DataGridView2G.RowCount() - 1).Value = TextBox5G.Text
            DataGridView2G.Item(5, DataGridView2G.RowCount() - 1).Value = "м²"
            Try
                For u As Integer = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count() - 1
                    If ComboBox5G.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(u).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(u).Item(9) Then
                        DataGridView2G.Item(1, DataGridView2G.RowCount() - 1).ToolTipText = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(u).Item(2)
                        Dim QWE1() As String
                        QWE1 = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(u).Item(12).ToString.Split("^")
                        If QWE1.Length > 0 Then
                            DataGridView2G.Item(6, DataGridView2G.RowCount() - 1).Value = QWE1(0)
                        Else
                            DataGridView2G.Item(6, DataGridView2G.RowCount() - 1).Value = ""
                        End If
                        DataGridView2G.Item(11, DataGridView2G.RowCount() - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(u).Item(12).ToString
                        DataGridView2G.Item(12, DataGridView2G.RowCount() - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(u).Item(16).ToString
                        Exit For
                    End If
                Next
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly Or MsgBoxStyle.SystemModal, "Ошибка")
            End Try
            DataGridView2G.Item(6, DataGridView2G.RowCount() - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            DataGridView2G.Item(7, DataGridView2G.RowCount() - 1).Value = True
            DataGridView2G.Item(8, DataGridView2G.RowCount() - 1).Value = ""
            ' The label "Слой" is the only value that tells these rows apart from pipe rows taken
            ' from the same catalog.
            DataGridView2G.Item(10, DataGridView2G.RowCount() - 1).Value = "Слой"
            Try
                ComboBox5G.SelectedItem = Nothing
                TextBox5G.Text = ""
            Catch ex As Exception

            End Try
            DataGridView2G.CurrentCell = Nothing
            DataGridView2G.ClearSelection()
            Try
                Dim FROM As New ToastForm(rng.Next(2000, 2000), "Слой добавлен!!!") With {.Height = rng.Next(100, 100)}
                FROM.Show()
            Catch ex As Exception

            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Enter here runs Button8G.
    ''' </summary>
    Private Sub TextBox5g_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox5G.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Button8G.PerformClick()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens Добавить_КЛ with Varint set to 7 and requires a name in ComboBox1G first. MOZHNO1
    ''' works as a one-time flag. On the first call the category combo is filled, and later calls
    ''' only show the form and reset Varint.
    ''' </summary>
    Private Sub Button14g_Click(sender As Object, e As EventArgs) Handles Button14G.Click
        Try
            If ComboBox1G.Text = "" Then
                MsgBox("Выберите название из списка!!!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly Or MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            If MOZHNO1 = 0 Then
                Добавить_КЛ.Show()
                Добавить_КЛ.Varint = 7
                Добавить_КЛ.ComboBox1.Items.Clear()
                Добавить_КЛ.ComboBox1.Items.Add("!Все")
                Добавить_КЛ.ComboBox1.Items.Add("!Кабельная продукция")
                ' Builds a list of distinct categories from column 3 of the catalog after the two
                ' fixed "!" entries. The Contains check drops repeats, so rows with categories A,
                ' B, A add A and B once each.
                For u As Integer = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count() - 1
                    If Добавить_КЛ.ComboBox1.Items.Contains(Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(u).Item(3)) = False Then
                        Добавить_КЛ.ComboBox1.Items.Add(Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(u).Item(3))
                    End If
                Next
                Добавить_КЛ.ComboBox1.SelectedItem = "!Все"
                ' Setting the flag here keeps later opens from clearing and refilling the list, so
                ' any selection made in it is kept.
                MOZHNO1 = 1
            Else
                Добавить_КЛ.Show()
                Добавить_КЛ.Varint = 7
            End If
            ' Disables this form while Добавить_КЛ is shown, which blocks input to it during that
            ' time.
            Enabled = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Uses the state of SplitContainer3G to decide both new states, so the two containers always
    ''' collapse or expand together. If they ever differ, the second one follows the first.
    ''' </summary>
    Private Sub Button12G_Click(sender As Object, e As EventArgs) Handles Button12G.Click
        Try
            If SplitContainer3G.Panel1Collapsed = False Then
                SplitContainer3G.Panel1Collapsed = True
                SplitContainer4G.Panel1Collapsed = True
            Else
                SplitContainer3G.Panel1Collapsed = False
                SplitContainer4G.Panel1Collapsed = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Removes the picture for the selected name and requires an item selected from the list, not
    ''' just typed text. The image is taken out of the PictureBox before Dispose, so the control
    ''' never holds a disposed image. Clearing PamkartinkaG records that no file is set.
    ''' </summary>
    Private Sub Button10g_Click(sender As Object, e As EventArgs) Handles Button10G.Click
        Try
            If ComboBox1G.SelectedItem = Nothing Then
                MsgBox("Выберите название из списка!!!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly Or MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            Dim oldImage As Image = PictureBox1G.Image
            PictureBox1G.Image = Nothing
            If oldImage IsNot Nothing Then oldImage.Dispose()
            PamkartinkaG = ""
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads a picture chosen by the user. Multiselect is off, so FileNames(0) is the only chosen
    ''' file.
    ''' </summary>
    Private Sub Button11g_Click(sender As Object, e As EventArgs) Handles Button11G.Click
        Try
            If ComboBox1G.SelectedItem = Nothing Then
                MsgBox("Выберите название из списка!!!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly Or MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            Dim OpenFileDialog1 As New OpenFileDialog With {.Multiselect = False, .Filter = "Файлы изображения|*.jpg;*.gif;*.png;*.bmp;"}
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim oldImage As Image = PictureBox1G.Image
                ' Image.FromFile keeps the file open while the image exists. The new image is
                ' assigned before the old one is disposed. If loading throws, the catch shows the
                ' message and the current picture and both path fields stay unchanged.
                PictureBox1G.Image = Image.FromFile(OpenFileDialog1.FileNames(0))
                If oldImage IsNot Nothing Then oldImage.Dispose()
                ' Stores the new path and clears PamkartinkaGOLD.
                PamkartinkaG = OpenFileDialog1.FileNames(0)
                PamkartinkaGOLD = ""
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly Or MsgBoxStyle.SystemModal, "Ошибка")
        End Try
    End Sub

End Class
