' These handlers belong to a trench editor form and build a material list in DataGridView1T, with
' one row for each pipe, layer or slab. Each add handler validates its inputs and appends a row.
' It then finds the catalog entry in Кабель_основная.Database1DataSet1.Каталог_для_КЛ whose column
' 1, a space and column 9 equal the selected combo text. After that it calls PLOSHADT, clears the
' inputs and shows a toast. Slab data flows through the shared PlitaT string: ComboBox6T fills it,
' ComboBox7T turns it into a cross-section in TextBox7T, and Button9T reads both. The remaining
' handlers open the catalog dialog, toggle side panels, and load or clear the trench picture whose
' path is kept in PamkartinkaT.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices.Marshal
Imports System.Data.SqlServerCe
Imports System.ComponentModel
Imports Microsoft.VisualBasic.FileIO

Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds a pipe row. Column 2 gets the total cross-section area, column 3 the count, column 6
    ''' the first "^" part of catalog column 12 and column 9 all of it. Every exception is
    ''' swallowed, so a failure leaves a partly filled row with no message.
    ''' </summary>
    Private Sub Button15T_Click(sender As Object, e As EventArgs) Handles Button15T.Click
        Try
            If ComboBox2T.Text = "" Then
                MsgBox("Выберите участок траншеи!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If

            If ComboBox9T.Text = "" Then
                MsgBox("Выберите трубу из списка!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If

            ' Only the exact text "0" is refused as zero, so other numeric text such as "0.0" or
            ' "-1" passes to the area formula.
            If TextBox11T.Text = "" Or TextBox11T.Text = "0" Or Not IsNumeric(TextBox11T.Text) Then
                MsgBox("Укажите количество труб!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            ' Column 0 numbers the row by its position at the time it is added. Nothing here
            ' renumbers earlier rows.
            DataGridView1T.Rows.Add()
            DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Value = CStr(DataGridView1T.RowCount)
            DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Value = ComboBox9T.Text
            DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            Dim tip As Double = 0
            Try
                For i As Integer = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1 Step +1
                    ' The first catalog row whose column 1, a space and column 9 equal the combo
                    ' text is used. If none matches, tip stays 0, so the area becomes "0.000" and
                    ' columns 6 and 9 stay empty.
                    If ComboBox9T.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9) Then
                        DataGridView1T.Item(1, DataGridView1T.RowCount - 1).ToolTipText = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(2)
                        ' String.Split always returns at least one element, so the first "^" part
                        ' of column 7 is always taken as tip. If that part is not numeric, the
                        ' conversion throws and the inner Catch skips the remaining lookup
                        ' assignments.
                        Dim sl0() As String = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(7).ToString.Split("^")
                        If sl0.Length > 0 Then
                            tip = sl0(0)
                        End If

                        ' Column 6 shows only the first "^" part of catalog column 12, while
                        ' column 9 keeps the full string.
                        Dim sl() As String = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(12).ToString.Split("^")
                        If sl.Length > 0 Then
                            DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Value = sl(0)
                        Else
                            DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Value = ""
                        End If
                        DataGridView1T.Item(9, DataGridView1T.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(12).ToString
                        Exit For
                    End If

                Next
            Catch ex As Exception
            End Try

            ' This sits outside the lookup Try, so the alignment is set even when no catalog row
            ' matched.
            DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' Area is count × π × tip² / 4, divided by 1000×1000 to go from mm² to m². For
            ' example, a count of 2 and a tip of 110 give 2 × π × 12100 / 4000000 ≈ 0.0190, shown
            ' as "0.019".
            DataGridView1T.Item(2, DataGridView1T.RowCount - 1).Value = Format((CDbl(TextBox11T.Text) * 3.141592653589793 * tip * tip / (4 * 1000 * 1000)), "0.000")
            DataGridView1T.Item(3, DataGridView1T.RowCount - 1).Value = TextBox11T.Text
            DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Value = "шт."
            ' Pipe rows fix the unit cell and leave the length cell (column 5) empty and
            ' read-only.
            DataGridView1T.Item(4, DataGridView1T.RowCount - 1).ReadOnly = True
            DataGridView1T.Item(5, DataGridView1T.RowCount - 1).ReadOnly = True
            DataGridView1T.Item(8, DataGridView1T.RowCount - 1).Value = "Труба"

            Try
                ' PLOSHADT runs only after every cell of the new row is filled, so it sees the
                ' final values. Its errors are ignored.
                PLOSHADT()
            Catch ex As Exception
            End Try
            Try
                ' The inputs are cleared only after the row is complete, so a failure above leaves
                ' them in place for another try.
                ComboBox9T.SelectedItem = Nothing
                TextBox11T.Text = ""
            Catch ex As Exception
            End Try
            ' With no current cell or selection, the new row is not left selected or in edit mode.
            DataGridView1T.CurrentCell = Nothing
            DataGridView1T.ClearSelection()
            Try
                ' Random.Next with equal bounds returns that bound, so the toast always gets 2000
                ' and a height of 100. A failure to show it does not affect the added row.
                Dim NewForm As ToastForm = New ToastForm(rng.Next(2000, 2000), "Труба добавлена!!!")
                NewForm.Height = rng.Next(100, 100)
                NewForm.Show()
            Catch ex As Exception

            End Try

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Pressing Enter in the count box runs the same validation and add path as clicking the
    ''' button.
    ''' </summary>
    Private Sub TextBox11T_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox11T.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Button15T.PerformClick()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Adds a layer row. Unlike the pipe and slab handlers, TextBox5T gets no IsNumeric check, so
    ''' any non-empty text other than "0" is stored in column 2 as entered.
    ''' </summary>
    Private Sub Button8T_Click(sender As Object, e As EventArgs) Handles Button8T.Click
        Try
            If ComboBox2T.Text = "" Then
                MsgBox("Выберите участок траншеи!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If

            If ComboBox5T.Text = "" Then
                MsgBox("Выберите слой из списка!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If

            If TextBox5T.Text = "" Or TextBox5T.Text = "0" Then
                MsgBox("Укажите площадь!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            DataGridView1T.Rows.Add()
            DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Value = CStr(DataGridView1T.RowCount)
            DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Value = ComboBox5T.Text
            DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' A layer has no count or length, so columns 3 and 5 are blanked and locked. The unit
            ' is fixed to square metres.
            DataGridView1T.Item(2, DataGridView1T.RowCount - 1).Value = TextBox5T.Text
            DataGridView1T.Item(3, DataGridView1T.RowCount - 1).Value = ""
            DataGridView1T.Item(3, DataGridView1T.RowCount - 1).ReadOnly = True
            DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Value = "м²"
            DataGridView1T.Item(4, DataGridView1T.RowCount - 1).ReadOnly = True
            DataGridView1T.Item(5, DataGridView1T.RowCount - 1).Value = ""
            DataGridView1T.Item(5, DataGridView1T.RowCount - 1).ReadOnly = True
            Try
                For i As Integer = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1 Step +1
                    ' This uses the same match rule as the pipe lookup but sets no tooltip and
                    ' reads no size. If nothing matches, columns 6 and 9 stay empty.
                    If ComboBox5T.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9) Then
                        Dim sl As String() = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(12).ToString.Split("^")
                        If sl.Length > 0 Then
                            DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Value = sl(0)
                        End If
                        DataGridView1T.Item(9, DataGridView1T.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(12).ToString
                        Exit For
                    End If
                Next
            Catch ex As Exception
            End Try


            DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' Column 8 marks the row kind ("Труба", "Слой" or "Плита") so that rows of different
            ' kinds can be told apart.
            DataGridView1T.Item(8, DataGridView1T.RowCount - 1).Value = "Слой"

            Try
                PLOSHADT()
            Catch ex As Exception
            End Try
            Try
                ComboBox5T.SelectedItem = Nothing
                TextBox5T.Text = ""
            Catch ex As Exception
            End Try
            DataGridView1T.CurrentCell = Nothing
            DataGridView1T.ClearSelection()
            Try
                Dim NewForm As ToastForm = New ToastForm(rng.Next(2000, 2000), "Слой добавлен!!!")
                NewForm.Height = rng.Next(100, 100)
                NewForm.Show()
            Catch ex As Exception

            End Try


        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Pressing Enter in the area box submits the layer through Button8T.
    ''' </summary>
    Private Sub TextBox5T_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox5T.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Button8T.PerformClick()
            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Only catalog rows whose column 3 is "Плита" are searched. On a match, PlitaT takes column 7.
    ''' If nothing matches, PlitaT keeps its previous value.
    ''' </summary>
    Private Sub ComboBox6T_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6T.SelectedIndexChanged
        Try
            For i As Integer = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1 Step +1
                If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(3) = "Плита" Then
                    If ComboBox6T.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9) Then
                        PlitaT = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(7)
                        ' Setting the index to 1 and then to 0 makes
                        ' ComboBox7T_SelectedIndexChanged run even when index 0 was already
                        ' selected, so the label and area are rebuilt for the new slab. With fewer
                        ' than two items the first assignment throws and the Catch ends the
                        ' handler.
                        ComboBox7T.SelectedIndex = 1
                        ComboBox7T.SelectedIndex = 0
                        Exit For
                    End If
                End If
            Next


        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' PlitaT must split into exactly three "^" parts. The selected orientation picks two parts as
    ''' the cross-section and the third as the length L. With "1000^500^100", index 0 gives
    ''' "1000x500, L=100мм" and 0.5, index 1 gives "1000x100, L=500мм" and 0.1, and index 2 gives
    ''' "500x100, L=1000мм" and 0.05. With another part count, or no selection (index -1), the label
    ''' and TextBox7T are left as they were.
    ''' </summary>
    Private Sub ComboBox7T_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox7T.SelectedIndexChanged
        Try
            If PlitaT <> "" Then
                Dim sl As String() = PlitaT.Split("^")
                If sl.Length = 3 Then
                    Label13T.Visible = True
                    If ComboBox7T.SelectedIndex = 0 Then
                        Label13T.Text = sl(0) + "x" + sl(1) + ", L=" + sl(2) + "мм"
                        ' The Double result is converted to text implicitly, so its format follows
                        ' the current culture. Button9T later parses it back with CDbl.
                        TextBox7T.Text = CDbl(sl(0)) * CDbl(sl(1)) / (1000 * 1000)
                    End If
                    If ComboBox7T.SelectedIndex = 1 Then
                        Label13T.Text = sl(0) + "x" + sl(2) + ", L=" + sl(1) + "мм"
                        TextBox7T.Text = CDbl(sl(0)) * CDbl(sl(2)) / (1000 * 1000)
                    End If
                    If ComboBox7T.SelectedIndex = 2 Then
                        Label13T.Text = sl(1) + "x" + sl(2) + ", L=" + sl(0) + "мм"
                        TextBox7T.Text = CDbl(sl(1)) * CDbl(sl(2)) / (1000 * 1000)
                    End If

                End If
            Else
                ' An empty PlitaT hides the dimension label and blanks the area, and Button9T then
                ' refuses to add a slab.
                Label13T.Visible = False
                TextBox7T.Text = ""
            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Adds a slab row. TextBox7T is numeric only after ComboBox6T and ComboBox7T have computed a
    ''' cross-section, so the slab and its orientation must be chosen first.
    ''' </summary>
    Private Sub Button9T_Click(sender As Object, e As EventArgs) Handles Button9T.Click
        Try
            If ComboBox1T.Text = "" Then
                MsgBox("Выберите траншею!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If

            If ComboBox2T.Text = "" Then
                MsgBox("Выберите участок траншеи!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If


            ' A combo with typed text that matches no slab still fails here, because TextBox7T
            ' then holds no number.
            If ComboBox6T.Text = "" Or Not IsNumeric(TextBox7T.Text) Then
                MsgBox("Выберите плиту из списка!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            If TextBox6T.Text = "" Or TextBox6T.Text = "0" Or Not IsNumeric(TextBox6T.Text) Then
                MsgBox("Укажите количество плит!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            DataGridView1T.Rows.Add()
            DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Value = CStr(DataGridView1T.RowCount)
            DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Value = ComboBox6T.Text
            DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            Try
                For i As Integer = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1 Step +1
                    If ComboBox6T.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9) Then
                        DataGridView1T.Item(1, DataGridView1T.RowCount - 1).ToolTipText = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(2)
                        Dim sl As String() = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(12).ToString.Split("^")
                        If sl.Length > 0 Then
                            DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Value = sl(0)
                        End If
                        DataGridView1T.Item(9, DataGridView1T.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(12).ToString
                        Exit For
                    End If
                Next
            Catch ex As Exception
            End Try


            DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' The total area is the count times the per-slab cross-section from TextBox7T. Both
            ' texts are checked as numeric before the row is added.
            DataGridView1T.Item(2, DataGridView1T.RowCount - 1).Value = CStr(CDbl(TextBox6T.Text) * CDbl(TextBox7T.Text))
            ' Column 3 keeps the count exactly as typed, and column 2 holds count × per-slab area.
            DataGridView1T.Item(3, DataGridView1T.RowCount - 1).Value = TextBox6T.Text
            DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Value = "шт."
            DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' Column 5 gets, in metres, whichever dimension the orientation left out of the
            ' cross-section. With "1000^500^100" and index 0, it gets 100 / 1000 = "0.1", the same
            ' L the label showed.
            Try
                If PlitaT <> "" Then
                    Dim sl As String() = PlitaT.Split("^")
                    If sl.Length = 3 Then

                        If ComboBox7T.SelectedIndex = 0 Then
                            DataGridView1T.Item(5, DataGridView1T.RowCount - 1).Value = CStr(CDbl(sl(2)) / 1000)
                        End If
                        If ComboBox7T.SelectedIndex = 1 Then
                            DataGridView1T.Item(5, DataGridView1T.RowCount - 1).Value = CStr(CDbl(sl(1)) / 1000)
                        End If
                        If ComboBox7T.SelectedIndex = 2 Then
                            DataGridView1T.Item(5, DataGridView1T.RowCount - 1).Value = CStr(CDbl(sl(0)) / 1000)
                        End If

                    End If
                End If
            Catch ex As Exception
            End Try

            DataGridView1T.Item(8, DataGridView1T.RowCount - 1).Value = "Плита"

            Try
                PLOSHADT()
            Catch ex As Exception
            End Try
            Try
                ' PlitaT is cleared before ComboBox7T is reset, so the SelectedIndexChanged event
                ' that the reset may raise takes the empty branch instead of recomputing from the
                ' old slab.
                PlitaT = ""
                ComboBox6T.SelectedItem = Nothing
                ComboBox7T.SelectedItem = Nothing
                TextBox6T.Text = ""
                TextBox7T.Text = ""
                Label13T.Visible = False
                Label13T.Text = ""
            Catch ex As Exception
            End Try
            DataGridView1T.CurrentCell = Nothing
            DataGridView1T.ClearSelection()
            Try
                Dim NewForm As ToastForm = New ToastForm(rng.Next(2000, 2000), "Плита добавлена!!!")
                NewForm.Height = rng.Next(100, 100)
                NewForm.Show()
            Catch ex As Exception

            End Try

        Catch ex As Exception
        End Try
    End Sub
    Private Sub TextBox6T_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox6T.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Button9T.PerformClick()
            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Opens the Добавить_КЛ dialog with Varint set to 2. On the first click only, while MOZHNO1 is
    ''' 0, its ComboBox1 is filled with two fixed entries and then the catalog categories. This form
    ''' is then disabled, and nothing in this handler enables it again.
    ''' </summary>
    Private Sub Button14T_Click(sender As Object, e As EventArgs) Handles Button14T.Click
        Try
            If ComboBox1T.Text = "" Then
                MsgBox("Выберите траншею!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If

            If ComboBox2T.Text = "" Then
                MsgBox("Выберите участок траншеи!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            If MOZHNO1 = 0 Then
                Добавить_КЛ.Show()
                Добавить_КЛ.Varint = 2
                Добавить_КЛ.ComboBox1.Items.Clear()
                Добавить_КЛ.ComboBox1.Items.Add("!Все")
                Добавить_КЛ.ComboBox1.Items.Add("!Кабельная продукция")
                For i As Integer = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1 Step +1
                    ' The Contains check adds each column-3 category once, in the order it first
                    ' appears in the catalog.
                    If Добавить_КЛ.ComboBox1.Items.Contains(Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(3)) = False Then
                        Добавить_КЛ.ComboBox1.Items.Add(Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(3))
                    End If
                Next
                Добавить_КЛ.ComboBox1.SelectedItem = "!Все"
                ' Setting MOZHNO1 makes later clicks reuse the filled list instead of rebuilding
                ' it.
                MOZHNO1 = 1

            Else
                Добавить_КЛ.Show()
                Добавить_КЛ.Varint = 2
            End If
            Me.Enabled = False
        Catch ex As Exception
        End Try



    End Sub
    ''' <summary>
    ''' Both second panels are switched together, keyed on SplitContainer3T, so the two containers
    ''' stay in the same state.
    ''' </summary>
    Private Sub Button12T_Click(sender As Object, e As EventArgs) Handles Button12T.Click
        Try
            If SplitContainer3T.Panel2Collapsed = False Then

                SplitContainer3T.Panel2Collapsed = True
                SplitContainer2T.Panel2Collapsed = True
            Else
                SplitContainer3T.Panel2Collapsed = False
                SplitContainer2T.Panel2Collapsed = False
            End If


        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Removes the trench picture. The image is detached from the PictureBox before it is disposed,
    ''' so the control never holds a disposed image. PamkartinkaT is cleared so that no path
    ''' remains.
    ''' </summary>
    Private Sub Button10T_Click(sender As Object, e As EventArgs) Handles Button10T.Click
        Try
            If ComboBox1T.SelectedItem = Nothing Then
                MsgBox("Выберите траншею!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            Dim oldImage As Drawing.Image = PictureBox1T.Image
            PictureBox1T.Image = Nothing
            If oldImage IsNot Nothing Then oldImage.Dispose()
            PamkartinkaT = ""
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads a picture chosen by the user. Multiselect is off, so FileNames(0) is the single chosen
    ''' file. Image.FromFile keeps that file locked while the image is alive.
    ''' </summary>
    Private Sub Button11T_Click(sender As Object, e As EventArgs) Handles Button11T.Click
        Try
            If ComboBox1T.SelectedItem = Nothing Then
                MsgBox("Выберите траншею!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            Dim Openfile As New OpenFileDialog
            Openfile.Multiselect = False
            Openfile.Filter = "Файлы изображения|*.jpg;*.gif;*.png;*.bmp;"
            If Openfile.ShowDialog = DialogResult.OK Then
                Dim oldImage As Drawing.Image = PictureBox1T.Image
                PictureBox1T.Image = Drawing.Image.FromFile(Openfile.FileNames(0))
                ' The old image is disposed only after the new one is shown, so a load error
                ' leaves the previous picture and path untouched.
                If oldImage IsNot Nothing Then oldImage.Dispose()
                PamkartinkaT = Openfile.FileNames(0)
                ' PamkartinkaT now holds the new path, and PamkartinkaTOLD is blanked.
                PamkartinkaTOLD = ""
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
