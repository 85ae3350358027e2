' Handlers of the pole editor form: they add wire rows and crossing rows, delete crossings, filter
' what is typed into the crossing grid, and write the edited pole back into the grids of the
' Механика form. ToolStripButton2_Click fills the wire combo list in row 0 of DataGridView51 from
' Механика.DataGridView81, and Button2_Click later turns each chosen item into its 1-based
' position, so that list must exist before saving. Button12_Click chooses crossing defaults from
' ComboBox6 and the public PROEKT, which must be set before any crossing is added. EditStart3
' attaches CellEditing3 to the grid's editing control for columns 3 to 9. Every handler swallows
' its own exceptions, and the toasts share the rng field.
Imports System.Windows.Forms
Imports System.Text.RegularExpressions
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports iTextSharp.text.xml
Partial Public Class Механика_Редактор_опоры
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every toast reads it, and a failure there is caught only by the inner Try, so the row
    ''' change itself still stands.
    ''' </summary>
    Dim rng As New Random
    ''' <summary>
    ''' A single tooltip shared by every rejected keystroke in CellEditing3, which sets its colours
    ''' and title again before each Show.
    ''' </summary>
    Dim Tt As New ToolTip
    ''' <summary>
    ''' Only Button12_Click reads this. For road, railway, river and power-line crossings, values 1
    ''' to 8 pick the column 6 default, and any other value leaves that cell unset.
    ''' </summary>
    Public PROEKT As Integer

    ''' <summary>
    ''' Adds one wire row to DataGridView51 with an empty column 1 and "0" in columns 2 and 3. Only
    ''' the first row gets the combo list of wires, and Button2_Click looks up positions in that
    ''' list.
    ''' </summary>
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Try
            ' On an empty grid the row is built from scratch and its combo cell is filled. Every
            ' later row is copied from row 0 instead.
            If DataGridView51.RowCount = 0 Then
                DataGridView51.Rows.Add()


                DataGridView51.Item(1, DataGridView51.RowCount - 1).Value = ""
                DataGridView51.Item(2, DataGridView51.RowCount - 1).Value = "0"
                DataGridView51.Item(3, DataGridView51.RowCount - 1).Value = "0"

                ' Only cell (0, 0) is filled here. Button2_Click reads this list from row 0 for
                ' every row of the grid.
                Dim myComboBoxColumn As DataGridViewComboBoxCell = DataGridView51(0, 0)

                For it = 0 To Механика.DataGridView81.RowCount - 1
                    ' Each item is the column 1 text of Механика.DataGridView81 followed by its
                    ' 1-based row number, so a name X in that grid's first row becomes "X - №1".
                    myComboBoxColumn.Items.Add(Механика.DataGridView81.Item(1, it).Value + " - №" + CStr(it + 1))
                Next
            Else
                ' Copies row 0 to get the new row's shape, then resets the three text cells so no
                ' values carry over from the first row.
                DataGridView51.Rows.AddCopy(0)
                DataGridView51.Item(1, DataGridView51.RowCount - 1).Value = ""

                DataGridView51.Item(2, DataGridView51.RowCount - 1).Value = "0"
                DataGridView51.Item(3, DataGridView51.RowCount - 1).Value = "0"

            End If


            ' Random.Next with equal bounds returns that bound, so the toast always gets 2000 and
            ' a height of 100. A failure here is caught before the selection is cleared.
            Try
                Dim Notifi4 As New ToastForm(rng.Next(2000, 2000), "Провод добавлен!!!")
                Notifi4.Height = rng.Next(100, 100)
                Notifi4.Show()
            Catch ex As Exception

            End Try
            ' Leaves no current or selected cell after the add, so the new row does not open in
            ' edit mode.
            DataGridView51.CurrentCell = Nothing
            DataGridView51.ClearSelection()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Appends one crossing row to DataGridView51R for the kind chosen in ComboBox6. Column 8 gets
    ''' a kind code from 0 to 6, and Button2_Click writes that code last in each crossing record.
    ''' Text that matches no kind adds nothing and shows no message.
    ''' </summary>
    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        Try

            ' An empty choice stops here with a modal error, and no row is added.
            If ComboBox6.Text = "" Or ComboBox6.Text = Nothing Then
                MsgBox("Выберите объект пересечения", vbCritical + vbSystemModal, "Ошибка")
                Exit Sub
            End If
            ' Each kind block writes the same layout. Column 0 holds the kind name, columns 1, 7
            ' and 9 are empty, columns 3 and 4 are "0", and column 2 is never set.
            If ComboBox6.Text = "Автодорога" Then
                DataGridView51R.Rows.Add()

                DataGridView51R.Item(0, DataGridView51R.RowCount - 1).Value = "Автодорога"
                DataGridView51R.Item(1, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(3, DataGridView51R.RowCount - 1).Value = "0"
                DataGridView51R.Item(4, DataGridView51R.RowCount - 1).Value = "0"
                DataGridView51R.Item(5, DataGridView51R.RowCount - 1).Value = "0"
                ' Road defaults by PROEKT: 1 to 5 give "7", 6 gives "8", 7 gives "8,5" and 8 gives
                ' "9,5". They are stored as text with a decimal comma, which CellEditing3 lets
                ' through.
                If PROEKT = 1 Then DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "7"
                If PROEKT = 2 Then DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "7"
                If PROEKT = 3 Then DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "7"
                If PROEKT = 4 Then DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "7"
                If PROEKT = 5 Then DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "7"
                If PROEKT = 6 Then DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "8"
                If PROEKT = 7 Then DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "8,5"
                If PROEKT = 8 Then DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "9,5"
                ' Kind code 0 marks a road crossing.
                DataGridView51R.Item(8, DataGridView51R.RowCount - 1).Value = "0"
                DataGridView51R.Item(7, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(9, DataGridView51R.RowCount - 1).Value = ""


                DataGridView51R.CurrentCell = Nothing
                DataGridView51R.ClearSelection()
                Try
                    Dim Notifi11 As New ToastForm(rng.Next(2000, 2000), "Пересечение добавлено!!!")
                    Notifi11.Height = rng.Next(100, 100)
                    Notifi11.Show()
                Catch ex As Exception

                End Try
            End If
            ' Railway crossing, kind code 1. The column 6 defaults are "7,5" for PROEKT 1 to 5,
            ' then "8,5", "9" and "9,5" for 6, 7 and 8.
            If ComboBox6.Text = "Железная дорога" Then
                DataGridView51R.Rows.Add()

                DataGridView51R.Item(0, DataGridView51R.RowCount - 1).Value = "Железная дорога"
                DataGridView51R.Item(1, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(3, DataGridView51R.RowCount - 1).Value = "0"
                DataGridView51R.Item(4, DataGridView51R.RowCount - 1).Value = "0"
                DataGridView51R.Item(5, DataGridView51R.RowCount - 1).Value = "0"
                If PROEKT = 1 Then DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "7,5"
                If PROEKT = 2 Then DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "7,5"
                If PROEKT = 3 Then DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "7,5"
                If PROEKT = 4 Then DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "7,5"
                If PROEKT = 5 Then DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "7,5"
                If PROEKT = 6 Then DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "8,5"
                If PROEKT = 7 Then DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "9"
                If PROEKT = 8 Then DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "9,5"

                DataGridView51R.Item(8, DataGridView51R.RowCount - 1).Value = "1"
                DataGridView51R.Item(7, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(9, DataGridView51R.RowCount - 1).Value = ""


                DataGridView51R.CurrentCell = Nothing
                DataGridView51R.ClearSelection()
                Try
                    Dim Notifi11 As New ToastForm(rng.Next(2000, 2000), "Пересечение добавлено!!!")
                    Notifi11.Height = rng.Next(100, 100)
                    Notifi11.Show()
                Catch ex As Exception

                End Try
            End If
            ' River crossing, kind code 2. The column 6 defaults are "6" for PROEKT 1 to 5, then
            ' "7", "7,5" and "8".
            If ComboBox6.Text = "Река" Then
                DataGridView51R.Rows.Add()

                DataGridView51R.Item(0, DataGridView51R.RowCount - 1).Value = "Река"
                DataGridView51R.Item(1, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(3, DataGridView51R.RowCount - 1).Value = "0"
                DataGridView51R.Item(4, DataGridView51R.RowCount - 1).Value = "0"
                DataGridView51R.Item(5, DataGridView51R.RowCount - 1).Value = "0"
                If PROEKT = 1 Then DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "6"
                If PROEKT = 2 Then DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "6"
                If PROEKT = 3 Then DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "6"
                If PROEKT = 4 Then DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "6"
                If PROEKT = 5 Then DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "6"
                If PROEKT = 6 Then DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "7"
                If PROEKT = 7 Then DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "7,5"
                If PROEKT = 8 Then DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "8"

                DataGridView51R.Item(8, DataGridView51R.RowCount - 1).Value = "2"
                DataGridView51R.Item(7, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(9, DataGridView51R.RowCount - 1).Value = ""


                DataGridView51R.CurrentCell = Nothing
                DataGridView51R.ClearSelection()
                Try
                    Dim Notifi11 As New ToastForm(rng.Next(2000, 2000), "Пересечение добавлено!!!")
                    Notifi11.Height = rng.Next(100, 100)
                    Notifi11.Show()
                Catch ex As Exception

                End Try
            End If
            ' Power-line crossing, kind code 3. Column 6 grows in steps: "2" for PROEKT 1 to 3,
            ' "3" for 4 and 5, "4" for 6 and "5" for 7 and 8.
            If ComboBox6.Text = "ЛЭП" Then
                DataGridView51R.Rows.Add()

                DataGridView51R.Item(0, DataGridView51R.RowCount - 1).Value = "ЛЭП"
                DataGridView51R.Item(1, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(3, DataGridView51R.RowCount - 1).Value = "0"
                DataGridView51R.Item(4, DataGridView51R.RowCount - 1).Value = "0"
                DataGridView51R.Item(5, DataGridView51R.RowCount - 1).Value = ""
                ' For this kind column 5 stays empty and locked, unlike road, railway, river and
                ' other, which get an editable "0".
                DataGridView51R.Item(5, DataGridView51R.RowCount - 1).ReadOnly = True
                If PROEKT = 1 Then DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "2"
                If PROEKT = 2 Then DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "2"
                If PROEKT = 3 Then DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "2"
                If PROEKT = 4 Then DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "3"
                If PROEKT = 5 Then DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "3"
                If PROEKT = 6 Then DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "4"
                If PROEKT = 7 Then DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "5"
                If PROEKT = 8 Then DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = "5"
                DataGridView51R.Item(8, DataGridView51R.RowCount - 1).Value = "3"
                DataGridView51R.Item(7, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(9, DataGridView51R.RowCount - 1).Value = ""

                DataGridView51R.CurrentCell = Nothing
                DataGridView51R.ClearSelection()
                Try
                    Dim Notifi11 As New ToastForm(rng.Next(2000, 2000), "Пересечение добавлено!!!")
                    Notifi11.Height = rng.Next(100, 100)
                    Notifi11.Show()
                Catch ex As Exception

                End Try
            End If
            ' Communication line, kind code 4. Column 6 is empty whatever PROEKT is, and column 5
            ' is locked as for power lines.
            If ComboBox6.Text = "Линия связи" Then
                DataGridView51R.Rows.Add()

                DataGridView51R.Item(0, DataGridView51R.RowCount - 1).Value = "Линия связи"
                DataGridView51R.Item(1, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(3, DataGridView51R.RowCount - 1).Value = "0"
                DataGridView51R.Item(4, DataGridView51R.RowCount - 1).Value = "0"
                DataGridView51R.Item(5, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(5, DataGridView51R.RowCount - 1).ReadOnly = True
                DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(8, DataGridView51R.RowCount - 1).Value = "4"
                DataGridView51R.Item(7, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(9, DataGridView51R.RowCount - 1).Value = ""


                DataGridView51R.CurrentCell = Nothing
                DataGridView51R.ClearSelection()
                Try
                    Dim Notifi11 As New ToastForm(rng.Next(2000, 2000), "Пересечение добавлено!!!")
                    Notifi11.Height = rng.Next(100, 100)
                    Notifi11.Show()
                Catch ex As Exception

                End Try
            End If
            ' Underground communication cable, kind code 5. It has the same empty and locked cells
            ' as the communication line.
            If ComboBox6.Text = "Подземный кабель связи" Then
                DataGridView51R.Rows.Add()

                DataGridView51R.Item(0, DataGridView51R.RowCount - 1).Value = "Подземный кабель связи"
                DataGridView51R.Item(1, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(3, DataGridView51R.RowCount - 1).Value = "0"
                DataGridView51R.Item(4, DataGridView51R.RowCount - 1).Value = "0"
                DataGridView51R.Item(5, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(5, DataGridView51R.RowCount - 1).ReadOnly = True
                DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(8, DataGridView51R.RowCount - 1).Value = "5"
                DataGridView51R.Item(7, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(9, DataGridView51R.RowCount - 1).Value = ""

                DataGridView51R.CurrentCell = Nothing
                DataGridView51R.ClearSelection()
                Try
                    Dim Notifi11 As New ToastForm(rng.Next(2000, 2000), "Пересечение добавлено!!!")
                    Notifi11.Height = rng.Next(100, 100)
                    Notifi11.Show()
                Catch ex As Exception

                End Try
            End If
            ' "Прочее", kind code 6. Column 5 is an editable "0" and column 6 is empty.
            If ComboBox6.Text = "Прочее" Then
                DataGridView51R.Rows.Add()

                DataGridView51R.Item(0, DataGridView51R.RowCount - 1).Value = "Прочее"
                DataGridView51R.Item(1, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(3, DataGridView51R.RowCount - 1).Value = "0"
                DataGridView51R.Item(4, DataGridView51R.RowCount - 1).Value = "0"
                DataGridView51R.Item(5, DataGridView51R.RowCount - 1).Value = "0"
                DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(8, DataGridView51R.RowCount - 1).Value = "6"
                DataGridView51R.Item(7, DataGridView51R.RowCount - 1).Value = ""
                DataGridView51R.Item(9, DataGridView51R.RowCount - 1).Value = ""

                DataGridView51R.CurrentCell = Nothing
                DataGridView51R.ClearSelection()
                Try
                    Dim Notifi11 As New ToastForm(rng.Next(2000, 2000), "Пересечение добавлено!!!")
                    Notifi11.Height = rng.Next(100, 100)
                    Notifi11.Show()
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Column 10 acts as a delete button: a click there removes the whole crossing row.
    ''' </summary>
    Private Sub DataGridView51R_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView51R.CellClick
        Try
            If e.ColumnIndex = 10 Then
                ' A click on the column 10 header gives row index -1. RemoveAt then throws, the
                ' outer Catch swallows it, and the grid is left as it was.
                DataGridView51R.Rows.RemoveAt(e.RowIndex)
                Try

                    Dim Notifi11 As New ToastForm(rng.Next(2000, 2000), "Пересечение удалено!!!")
                    Notifi11.Height = rng.Next(100, 100)
                    Notifi11.Show()
                Catch ex As Exception

                End Try
                ' Clearing the current cell stops focus from moving into the row that took the
                ' deleted row's place.
                DataGridView51R.CurrentCell = Nothing
                DataGridView51R.ClearSelection()
            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Runs each time an editing control is shown in DataGridView51R. It hooks the character filter
    ''' only for columns 3 to 9, since CellEditing3 repeats the same column check.
    ''' </summary>
    Sub EditStart3(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView51R.EditingControlShowing
        Try
            If DataGridView51R.RowCount > 0 Then

                If DataGridView51R.CurrentCell.ColumnIndex > 2 _
            And DataGridView51R.CurrentCell.ColumnIndex < 10 Then
                    ' The grid reuses its editing control between edits, so removing before adding
                    ' keeps exactly one TextChanged handler attached.
                    RemoveHandler DataGridView51R.EditingControl.TextChanged, AddressOf CellEditing3
                    AddHandler DataGridView51R.EditingControl.TextChanged, AddressOf CellEditing3
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs on every text change in the edited cell. It removes each character that is not a digit,
    ''' comma or minus, puts the caret back where the user was typing, and shows an error tooltip.
    ''' </summary>
    Sub CellEditing3(sender As Object, e As EventArgs)
        Try
            If DataGridView51R.CurrentCell.ColumnIndex > 2 _
            And DataGridView51R.CurrentCell.ColumnIndex < 10 Then
                ' If the editing control is not a text box, this cast throws and the Catch
                ' swallows it, so no filtering takes place.
                Dim tb = CType(sender, DataGridViewTextBoxEditingControl)
                ' The pattern matches any single character other than 0-9, the comma and the minus
                ' sign. Several minus signs or commas still get through.
                Dim strRegex As String = "[^0-9,-]"
                If Regex.IsMatch(tb.Text, strRegex) Then
                    Dim pos = tb.SelectionStart
                    Dim removed As Integer = Regex.Matches(tb.Text.Substring(0, pos), strRegex).Count
                    ' Setting Text raises TextChanged again. That second pass finds nothing to
                    ' remove, so it does not recurse further.
                    tb.Text = Regex.Replace(tb.Text, strRegex, "")
                    ' Moves the caret back by the characters removed before it. For example,
                    ' typing "x" at position 3 leaves the caret at 3.
                    tb.SelectionStart = pos - removed

                    ' Places the tooltip at the middle of the form, measured from its top-left
                    ' corner.
                    Dim yOff = CInt(Me.Height / 2)
                    Dim xOff = CInt(Me.Width / 2)
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    ' The warning stays up for 3000 ms and is shown again on every rejected
                    ' keystroke.
                    Tt.Show("Введите целое число (с запятой)!!!", Me, xOff, yOff, 3000)
                End If
            End If

        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes the pole back to column Механика.stolbec of Механика.DataGridView1P: type, mark,
    ''' anchor mark, height, ground mark, fixing, the wires of both sides ("type*H*S*n" records,
    ''' sides joined by "^") and the crossings (records of "*"-joined fields, joined by "^"),
    ''' in the layouts that SelectedIndexChanged_Click reads, and the same but the height (row 6,
    ''' which the profile editor sets) to the profile grid DataGridView2P, which the profile
    ''' editor's rebuild and the wire check read.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            ' The column of the pole being edited. Every write below uses it in both Механика
            ' grids.
            Dim i As Integer = Механика.stolbec
            ' A new ground mark, type or kind (anchor or not) is not in the profile built before: "Профиль..." builds it again.
            If "" & Механика.DataGridView1P.Item(i, 12).Value <> TextBox2.Text Or "" & Механика.DataGridView1P.Item(i, 3).Value <> ComboBox2.Text Or "" & Механика.DataGridView1P.Item(i, 4).Value <> If(ComboBox3.Text = "Анкерная", "А", "") Then Механика.Activdoc99 = Nothing
            Механика.DataGridView1P.Item(i, 2).Value = ComboBox1.Text
            Механика.DataGridView1P.Item(i, 3).Value = ComboBox2.Text
            Механика.DataGridView1P.Item(i, 4).Value = If(ComboBox3.Text = "Анкерная", "А", "")
            Механика.DataGridView1P.Item(i, 6).Value = TextBox1.Text
            Механика.DataGridView1P.Item(i, 12).Value = TextBox2.Text
            Механика.DataGridView1P.Item(i, 14).Value = ComboBox4.Text
            ' Slot 0 holds the side read from DataGridView50 and slot 1 the side read from
            ' DataGridView51.
            Dim sides(1) As String
            For Each grid As DataGridView In {DataGridView50, DataGridView51}
                ' The two grids order their columns differently. DataGridView50 keeps the combo in
                ' column 3 and the fields in 0 to 2, while DataGridView51 keeps the combo in
                ' column 0 and the fields in 1 to 3.
                Dim combo As Integer = If(grid Is DataGridView50, 3, 0)
                Dim first As Integer = If(grid Is DataGridView50, 0, 1)
                Dim side As String = ""
                For r As Integer = 0 To grid.RowCount - 1
                    ' The item list is always taken from row 0's combo cell, which is where
                    ' ToolStripButton2_Click put it.
                    Dim items = CType(grid.Item(combo, 0), DataGridViewComboBoxCell).Items
                    ' Gives the 1-based position of the chosen item. If the third item is chosen,
                    ' IndexOf returns 2 and n is 3. A value not in the list gives -1 + 1 = 0,
                    ' which is written as an empty field.
                    Dim n As Integer = items.IndexOf(grid.Item(combo, r).Value) + 1
                    ' Records are joined by "*", the same separator used inside them, so a reader
                    ' splits each side into groups of four. For two rows the side reads
                    ' "a*b*c*1*d*e*f*2".
                    side = side & If(r = 0, "", "*") & grid.Item(first, r).Value & "*" & grid.Item(first + 1, r).Value & "*" & grid.Item(first + 2, r).Value & "*" & If(n > 0, CStr(n), "")
                Next
                ' An empty grid leaves its side as "". If both sides are empty, the Tag becomes ""
                ' rather than "^".
                sides(If(grid Is DataGridView50, 0, 1)) = side
            Next
            Механика.DataGridView1P.Item(i, 5).Tag = If(sides(0) = "" And sides(1) = "", "", sides(0) & "^" & sides(1))
            Dim crossings As String = ""
            For r As Integer = 0 To DataGridView51R.RowCount - 1
                ' Each crossing record starts with TextBox45's text, followed by the row's cells.
                Dim rec As String = TextBox45.Text
                ' Column 9 is written before column 8, so the kind code from Button12_Click is
                ' always the last field of each record.
                For Each c As Integer In {0, 1, 2, 3, 4, 5, 6, 7, 9, 8}
                    rec = rec & "*" & DataGridView51R.Item(c, r).Value
                Next
                crossings = crossings & If(r = 0, "", "^") & rec
            Next
            Механика.DataGridView1P.Item(i, 13).Tag = If(crossings = "", "0", crossings)
            ' Copies the written rows into the profile grid, skipping row 6. Rows 2, 3, 4, 12 and
            ' 14 carry only values.
            For Each r As Integer In {2, 3, 4, 5, 12, 13, 14}
                Механика.DataGridView2P.Item(i, r).Value = Механика.DataGridView1P.Item(i, r).Value
                ' Rows 5 and 13 keep their wire and crossing strings in Tag, so the Tag is copied
                ' along with the value.
                If r = 5 Or r = 13 Then Механика.DataGridView2P.Item(i, r).Tag = Механика.DataGridView1P.Item(i, r).Tag
            Next
            ' The form closes only when every write succeeded. An exception leaves it open, and
            ' writes made before the exception remain in the Механика grids.
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

End Class
