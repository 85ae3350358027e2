' Handles events of a form whose DataGridView1 holds a table of spans: adding and deleting span
' rows, clearing the table, filtering numeric input in cells, and opening two other windows. Row 0
' is a header row, and span rows follow it. Deleting a span rebuilds the shared array Tablica from
' the grid. The fields RasEl, kol and koff and the color of Button1 carry state between handlers.
' Handlers that clear the result columns also turn Button1 yellow, and deletion clears results
' again only when Button1 is not yellow. Every handler discards its exceptions, so a failure
' simply stops it without a message.
Imports System.Data.SqlServerCe
Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Partial Public Class Form2
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Shows Нагрузка as a window owned by this form at the mouse position, and disables this form
    ''' so it takes no input while that window is open.
    ''' </summary>
    Private Sub ToolStripButton27_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton27.Click
        Try


            Нагрузка.Show(Me)
            Нагрузка.Location = New Point(Cursor.Position.X, Cursor.Position.Y)
            Me.Enabled = False

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds a span by opening Пролет. On an empty grid it first builds header row 0 and sets RasEl
    ''' to 1. Otherwise it passes the current row index through Пролет.nomer, unless RasEl is 2, in
    ''' which case adding is refused.
    ''' </summary>
    Private Sub ToolStripButton34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton34.Click
        Try


            ' An empty grid means no circuit exists yet, so the header row and the ComboBox8
            ' entries "1" and "Все" are created here, and only here.
            If DataGridView1.RowCount = 0 Then

                DataGridView1.Columns(3).ReadOnly = False
                ComboBox8.Items.Add("1")
                ComboBox8.Text = "1"

                ComboBox8.Items.Add("Все")

                ' chep takes "1", the text just placed in ComboBox8.
                chep = ComboBox8.Text
                ' RasEl = 1 marks the table as built by adding spans. ToolStripButton36 renumbers
                ' rows only in this state.
                RasEl = 1

                DataGridView1.Rows.Add()
                DataGridView1.Rows(0).Cells(0).Value = "Цепь №" & ComboBox8.Text
                DataGridView1.Rows(0).Cells(0).Style.BackColor = Color.Yellow
                DataGridView1.Rows(0).Cells(1).Style.BackColor = Color.Yellow
                DataGridView1.Rows(0).Cells(2).Style.BackColor = Color.Yellow
                DataGridView1.Rows(0).Cells(3).Style.BackColor = Color.Yellow
                DataGridView1.Rows(0).Cells(4).Style.BackColor = Color.Yellow
                DataGridView1.Rows(0).Cells(5).Style.BackColor = Color.Yellow
                DataGridView1.Rows(0).Cells(6).Style.BackColor = Color.Yellow
                DataGridView1.Rows(0).Cells(7).Style.BackColor = Color.Yellow
                DataGridView1.Rows(0).Cells(8).Style.BackColor = Color.Yellow
                DataGridView1.Rows(0).Cells(9).Style.BackColor = Color.Yellow
                DataGridView1.Rows(0).Cells(10).Style.BackColor = Color.Yellow
                DataGridView1.Rows(0).Cells(11).Style.BackColor = Color.Yellow


                ' Column 12 becomes read-only for the whole grid, while the header cell is made
                ' editable again. Only row 0 accepts typed input there, with the prefix "Iн=".
                DataGridView1.Columns(12).ReadOnly = True
                DataGridView1.Rows(0).Cells(12).Style.BackColor = Color.White
                DataGridView1.Rows(0).Cells(12).ReadOnly = False
                DataGridView1.Rows(0).Cells(12).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                DataGridView1.Rows(0).Cells(12).Value = "Iн="
                DataGridView1.Rows(0).Cells(12).ToolTipText = "Начальное значение тока КЗ, кА"


                ' Column 14 gets the same treatment as column 12: only the header cell is
                ' editable, and it is seeded with "ΔUн=".
                DataGridView1.Columns(14).ReadOnly = True
                DataGridView1.Rows(0).Cells(14).Style.BackColor = Color.White
                DataGridView1.Rows(0).Cells(14).ReadOnly = False
                DataGridView1.Rows(0).Cells(14).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                DataGridView1.Rows(0).Cells(14).Value = "ΔUн="
                DataGridView1.Rows(0).Cells(14).ToolTipText = "Начальное значение потери напряжения, %"

                DataGridView1.Rows(0).Cells(13).Style.BackColor = Color.Yellow
                GroupBox5.Visible = True
                ' Button1 is set yellow with "РАСЧЕТ". Other handlers read that yellow as meaning
                ' the result columns are empty.
                Button3.BackColor = Color.Green
                Button1.Text = "РАСЧЕТ"
                Button1.BackColor = Color.Yellow

                For i = 1 To DataGridView1.Rows.Count - 1
                    DataGridView1.Rows(i).Cells(11).Value = ""
                    DataGridView1.Rows(i).Cells(12).Value = ""
                    DataGridView1.Rows(i).Cells(13).Value = ""
                    DataGridView1.Rows(i).Cells(14).Value = ""
                Next

                Пролет.nomer = 0

            Else


                If RasEl = 2 Then
                    MsgBox("Для существующей трассы добавить нельзя!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                Else
                    Пролет.nomer = DataGridView1.CurrentCell.RowIndex
                End If

            End If

            Пролет.Show(Me)
            ' This form stays disabled while Пролет is shown, the same pattern as
            ' ToolStripButton27.
            Me.Enabled = False

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clears the whole table after confirmation, and resets ComboBox8, Tablica, RasEl and Button1
    ''' to their starting state.
    ''' </summary>
    Private Sub ToolStripButton35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton35.Click
        Try


            Dim Message As String
            Dim Caption As String
            Dim Title As MsgBoxStyle
            Dim Response As MsgBoxResult
            Message = "Вы уверены, что хотите очистить ТАБЛИЦУ???" ' Выводится сообщение.
            Title = vbYesNoCancel ' Определяется набор кнопок.
            Caption = "Сообщение" ' Определяется заголовок.
            ' Отображается сообщение
            Response = MsgBox(Message, Title + MsgBoxStyle.Question + TopMostMsg, Caption)

            ' With a Yes/No/Cancel box only Yes passes this test. Closing the box counts as
            ' Cancel, so it also leaves the table untouched.
            If Response = MsgBoxResult.No Or Response = MsgBoxResult.Cancel Or Response = MsgBoxResult.Abort Or Response = MsgBoxResult.Ignore Then

                Exit Sub

            End If


            ComboBox8.Items.Clear()

            ' The loops assume Tablica spans at least 1001 × 11 × 18. If it is smaller, the
            ' out-of-range exception ends the clearing at that point, and the rest of the method
            ' still runs.
            Try

                For i = 0 To 1000
                    For j = 0 To 10
                        For g = 0 To 17
                            Tablica(i, j, g) = ""
                        Next
                    Next
                Next
            Catch ex As Exception

            End Try

            DataGridView1.Rows.Clear()
            ' RasEl = 0 together with an empty grid makes the next add go through the
            ' header-building branch of ToolStripButton34.
            RasEl = 0

            Button1.Text = "РАСЧЕТ"
            Button1.BackColor = Color.Yellow

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Deletes the selected span row. When it is the only span, the whole table is reset, as in
    ''' ToolStripButton35 but without asking. Otherwise the method renumbers the remaining rows,
    ''' rebuilds Tablica and clears stale results. A short toast confirms the deletion.
    ''' </summary>
    Private Sub ToolStripButton36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton36.Click
        Try


            ' RowCount 2 with row 1 selected means the header plus the last remaining span, so
            ' removing it leaves no span to keep.
            If DataGridView1.RowCount = 2 And DataGridView1.CurrentCell.RowIndex = 1 Then

                ComboBox8.Items.Clear()

                Try

                    For i = 0 To 1000
                        For j = 0 To 10
                            For g = 0 To 17
                                Tablica(i, j, g) = ""
                            Next
                        Next
                    Next
                Catch ex As Exception

                End Try

                DataGridView1.Rows.Clear()
                RasEl = 0


                Button1.Text = "РАСЧЕТ"
                Button1.BackColor = Color.Yellow

                Try

                    For i = 0 To 1000
                        For j = 0 To 10
                            For g = 0 To 15
                                Tablica(i, j, g) = ""
                            Next
                        Next
                    Next
                Catch ex As Exception

                End Try

            Else


                'таблица
                If DataGridView1.CurrentCell.RowIndex > 0 Then

                    ' Row 0, the header, can never be removed, because this branch requires
                    ' RowIndex > 0.
                    DataGridView1.Rows.Remove(DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex))

                    If RasEl = 1 Then

                        ' Main-line rows are renumbered 1, 2, 3 in grid order. A branch row
                        ' written "a-b" keeps b but takes the number the next main row will get.
                        ' Example: deleting main row "1" from "1","2","3-1","3" leaves
                        ' "1","2-1","2".
                        Dim NOM As Integer = 1
                        For i = 1 To DataGridView1.RowCount - 1

                            If DataGridView1(18, i).Value = "Ответвительная линия" Then

                                Try
                                    ' Only values with exactly one hyphen are rewritten. Other
                                    ' branch labels stay as they are, and they never advance NOM.
                                    Dim s() As String = DataGridView1(0, i).Value.ToString.Split("-")
                                    If s.Length = 2 Then
                                        DataGridView1(0, i).Value = NOM & "-" & s(1)
                                    End If
                                Catch ex As Exception

                                End Try

                                Continue For
                            Else
                                DataGridView1(0, i).Value = CStr(NOM)
                                NOM = NOM + 1
                            End If

                        Next

                    End If

                    Try

                        Try

                            ' Clearing the per-circuit slots first means stale entries beyond the
                            ' new row count disappear before circuit 0 is refilled below.
                            For i = 0 To 1000
                                For j = 0 To 10
                                    For g = 0 To 15
                                        Tablica(i, j, g) = ""
                                    Next
                                Next
                            Next
                        Catch ex As Exception

                        End Try

                        ' Rebuilds circuit 0 of Tablica from the grid. Branch rows keep their
                        ' branch type; all other rows are stored as main lines. Grid column 15
                        ' goes to slot 13, and columns 9 and 10 go to slots 16 and 17.
                        For i = 1 To DataGridView1.RowCount - 1

                            Tablica(i, 0, 15) = ""
                            If DataGridView1(18, i).Value = "Ответвительная линия" Then
                                Tablica(i, 0, 14) = "Ответвительная линия"
                            Else
                                Tablica(i, 0, 14) = "Магистральная линия"
                            End If
                            Tablica(i, 0, 0) = DataGridView1(0, i).Value
                            Tablica(i, 0, 3) = DataGridView1(3, i).Value
                            Tablica(i, 0, 8) = ""

                            Tablica(i, 0, 4) = DataGridView1(4, i).Value
                            Tablica(i, 0, 1) = DataGridView1(1, i).Value
                            Tablica(i, 0, 2) = DataGridView1(2, i).Value
                            Tablica(i, 0, 5) = DataGridView1(5, i).Value
                            Tablica(i, 0, 6) = DataGridView1(6, i).Value
                            Tablica(i, 0, 13) = DataGridView1(15, i).Value
                            Tablica(i, 0, 7) = DataGridView1(7, i).Value
                            Tablica(i, 0, 16) = DataGridView1(9, i).Value
                            Tablica(i, 0, 17) = DataGridView1(10, i).Value

                        Next

                        ' kol counts the header row too. The "Все" loops below and in
                        ' CheckBox5_CheckedChanged use it as the block size of one circuit.
                        kol = DataGridView1.RowCount

                    Catch ex As Exception

                    End Try

                Else
                    ' Reached when the header row is selected, since it cannot be deleted.
                    MsgBox("Выделите ячейку строки!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If

                'оформление

                Try

                    ' koff is 1 only while the result cells are being reset, and goes back to 0
                    ' once the reset finishes.
                    koff = 1
                    ' Results are cleared only when Button1 is not yellow, because yellow already
                    ' means the result columns are empty.
                    If Button1.BackColor <> Color.Yellow Then


                        Button1.Text = "РАСЧЕТ"
                        Button1.BackColor = Color.Yellow

                        ' In "Все" mode the grid holds one block of kol rows per circuit, with cc
                        ' running over every ComboBox8 item but one. Row add + kol*(cc-1) is
                        ' skipped when add is 0, the block's first row. Example: kol = 4 and cc =
                        ' 2 touch rows 5, 6 and 7.
                        If ComboBox8.Text = "Все" Then

                            For cc = 1 To ComboBox8.Items.Count - 1

                                For add = 0 To kol - 1

                                    If add = 0 Then

                                        Continue For

                                    End If

                                    DataGridView1.Rows(add + kol * (cc - 1)).Cells(11).Value = ""
                                    DataGridView1.Rows(add + kol * (cc - 1)).Cells(12).Value = ""
                                    DataGridView1.Rows(add + kol * (cc - 1)).Cells(13).Value = ""
                                    DataGridView1.Rows(add + kol * (cc - 1)).Cells(14).Value = ""

                                    ' Cells flagged red in result columns 11–14 return to the
                                    ' light green 192,255,192. Cells of other colors keep theirs.
                                    If DataGridView1.Rows(add + kol * (cc - 1)).Cells(11).Style.BackColor = Color.Red Then
                                        DataGridView1.Rows(add + kol * (cc - 1)).Cells(11).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    End If

                                    If DataGridView1.Rows(add + kol * (cc - 1)).Cells(12).Style.BackColor = Color.Red Then
                                        DataGridView1.Rows(add + kol * (cc - 1)).Cells(12).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    End If

                                    If DataGridView1.Rows(add + kol * (cc - 1)).Cells(13).Style.BackColor = Color.Red Then
                                        DataGridView1.Rows(add + kol * (cc - 1)).Cells(13).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    End If

                                    If DataGridView1.Rows(add + kol * (cc - 1)).Cells(14).Style.BackColor = Color.Red Then
                                        DataGridView1.Rows(add + kol * (cc - 1)).Cells(14).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    End If

                                    DataGridView1.Rows(add + kol * (cc - 1)).Cells(16).Value = ""

                                    DataGridView1.Rows(add + kol * (cc - 1)).Cells(17).Value = ""


                                Next


                            Next

                        Else

                            ' With a single circuit, every row after the header is cleared the
                            ' same way.
                            For i = 1 To DataGridView1.Rows.Count - 1
                                DataGridView1.Rows(i).Cells(11).Value = ""
                                DataGridView1.Rows(i).Cells(12).Value = ""
                                DataGridView1.Rows(i).Cells(13).Value = ""
                                DataGridView1.Rows(i).Cells(14).Value = ""

                                If DataGridView1.Rows(i).Cells(11).Style.BackColor = Color.Red Then
                                    DataGridView1.Rows(i).Cells(11).Style.BackColor = Color.FromArgb(192, 255, 192)
                                End If

                                If DataGridView1.Rows(i).Cells(12).Style.BackColor = Color.Red Then
                                    DataGridView1.Rows(i).Cells(12).Style.BackColor = Color.FromArgb(192, 255, 192)
                                End If

                                If DataGridView1.Rows(i).Cells(13).Style.BackColor = Color.Red Then
                                    DataGridView1.Rows(i).Cells(13).Style.BackColor = Color.FromArgb(192, 255, 192)
                                End If

                                If DataGridView1.Rows(i).Cells(14).Style.BackColor = Color.Red Then
                                    DataGridView1.Rows(i).Cells(14).Style.BackColor = Color.FromArgb(192, 255, 192)
                                End If


                                DataGridView1.Rows(i).Cells(16).Value = ""
                                DataGridView1.Rows(i).Cells(17).Value = ""


                            Next

                        End If

                    End If

                    koff = 0

                Catch ex As Exception

                End Try

            End If


            Try
                ' Random.Next with equal bounds returns that bound, so the toast always gets 2000
                ' and a height of 100.
                Dim tform1 As New ToastForm(rng.Next(2000, 2000), "Пролёт удалён!!!") With {
                    .Height = rng.Next(100, 100)
                }
                tform1.Show()

            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Attaches CellEditing10 to the editing control while a cell in column 1, 2, 3, 5, 6, 9 or 10
    ''' is being edited. The grid reuses editing controls, so removing the handler before adding it
    ''' keeps it attached only once.
    ''' </summary>
    Public Sub EditStart10(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView1.EditingControlShowing
        'проверка на ввод букв в числовые поля таблицы
        Try


            If DataGridView1.RowCount > 0 Then
                If DataGridView1.CurrentCell.ColumnIndex = 1 Or DataGridView1.CurrentCell.ColumnIndex = 2 Or DataGridView1.CurrentCell.ColumnIndex = 3 Or DataGridView1.CurrentCell.ColumnIndex = 5 Or DataGridView1.CurrentCell.ColumnIndex = 6 Or DataGridView1.CurrentCell.ColumnIndex = 9 Or DataGridView1.CurrentCell.ColumnIndex = 10 Then

                    ' The handler stays attached when editing later moves to another column, which
                    ' is why CellEditing10 checks the column again itself.
                    RemoveHandler DataGridView1.EditingControl.TextChanged, AddressOf CellEditing10
                    AddHandler DataGridView1.EditingControl.TextChanged, AddressOf CellEditing10

                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Filters the text of the active editing control on each change and warns with the Tt tooltip
    ''' at the middle of the form for 3 seconds.
    ''' </summary>
    Public Sub CellEditing10(ByVal sender As Object, ByVal e As System.EventArgs)
        'проверка на ввод букв в числовые поля таблицы
        Try

            If DataGridView1.CurrentCell.ColumnIndex = 2 Or DataGridView1.CurrentCell.ColumnIndex = 3 Or DataGridView1.CurrentCell.ColumnIndex = 5 Or DataGridView1.CurrentCell.ColumnIndex = 6 Or DataGridView1.CurrentCell.ColumnIndex = 9 Or DataGridView1.CurrentCell.ColumnIndex = 10 Then
                Dim iTb As DataGridViewTextBoxEditingControl = sender
                ' Only digits and the comma decimal separator survive, so a dot is stripped too.
                ' The caret moves back by the number of characters removed before it: "12a"
                ' with the caret at 3 becomes "12" with the caret at 2.
                Dim sRegexPattern As String = "[^0-9,]"
                If System.Text.RegularExpressions.Regex.IsMatch(iTb.Text, sRegexPattern) Then
                    Dim intCarretPosition As Integer = iTb.SelectionStart
                    Dim removed As Integer = System.Text.RegularExpressions.Regex.Matches(iTb.Text.Substring(0, intCarretPosition), sRegexPattern).Count
                    iTb.Text = System.Text.RegularExpressions.Regex.Replace(iTb.Text, sRegexPattern, "")
                    iTb.SelectionStart = intCarretPosition - removed

                    Dim Y As Integer = Me.Height / 2
                    Dim X As Integer = Me.Width / 2
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите целое число (с запятой)!!!", Me, X, Y, 3000)
                End If
            End If


            ' Column 1 is filtered only when the cell's stored Value, not the text being typed,
            ' has none of the markers "(3ф.)", "(1ф.№1)", "(1ф.№2)" or "(1ф.№3)".
            If DataGridView1.CurrentCell.ColumnIndex = 1 Then

                If DataGridView1.CurrentCell.Value.ToString.Contains("(3ф.)") = False And DataGridView1.CurrentCell.Value.ToString.Contains("(1ф.№1)") = False And DataGridView1.CurrentCell.Value.ToString.Contains("(1ф.№2)") = False And DataGridView1.CurrentCell.Value.ToString.Contains("(1ф.№3)") = False Then

                    Dim iTb As DataGridViewTextBoxEditingControl = sender
                    Dim sRegexPattern As String = "[^0-9,]"
                    If System.Text.RegularExpressions.Regex.IsMatch(iTb.Text, sRegexPattern) Then
                        Dim intCarretPosition As Integer = iTb.SelectionStart
                        ' Same caret correction as above: characters removed before the caret
                        ' shift it left by their count.
                        Dim removed As Integer = System.Text.RegularExpressions.Regex.Matches(iTb.Text.Substring(0, intCarretPosition), sRegexPattern).Count
                        iTb.Text = System.Text.RegularExpressions.Regex.Replace(iTb.Text, sRegexPattern, "")
                        iTb.SelectionStart = intCarretPosition - removed

                        Dim Y As Integer = Me.Height / 2
                        Dim X As Integer = Me.Width / 2
                        Tt.ForeColor = Color.White
                        Tt.ToolTipIcon = ToolTipIcon.Info
                        Tt.ToolTipTitle = "Ошибка!"
                        Tt.BackColor = Color.DarkRed
                        Tt.Show("Введите целое число (с запятой)!!!", Me, X, Y, 3000)
                    End If
                End If


            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Any change to CheckBox5 makes the current result columns 11–14 stale, so they are cleared in
    ''' the same block layout used by deletion. Button30 is shown only while the box is checked.
    ''' </summary>
    Private Sub CheckBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged
        Try


            Dim l As Integer

            Try

                Button1.Text = "РАСЧЕТ"
                Button1.BackColor = Color.Yellow

                If ComboBox8.Text = "Все" Then

                    For cc = 1 To ComboBox8.Items.Count - 1

                        ' Each circuit block starts at l + kol*(cc-1), and the block's first row
                        ' is skipped. kol comes from the last deletion rebuild.
                        For l = 0 To kol - 1

                            If l = 0 Then

                                Continue For

                            End If

                            DataGridView1.Rows(l + kol * (cc - 1)).Cells(11).Value = ""
                            DataGridView1.Rows(l + kol * (cc - 1)).Cells(12).Value = ""
                            DataGridView1.Rows(l + kol * (cc - 1)).Cells(13).Value = ""
                            DataGridView1.Rows(l + kol * (cc - 1)).Cells(14).Value = ""

                        Next


                    Next

                Else

                    For l = 1 To DataGridView1.Rows.Count - 1
                        DataGridView1.Rows(l).Cells(11).Value = ""
                        DataGridView1.Rows(l).Cells(12).Value = ""
                        DataGridView1.Rows(l).Cells(13).Value = ""
                        DataGridView1.Rows(l).Cells(14).Value = ""

                    Next

                End If

            Catch ex As Exception

            End Try

            If CheckBox5.Checked = True Then

                Button30.Visible = True

            Else

                Button30.Visible = False

            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills Электрика_Ко's grid from MASKO and shows it modally.
    ''' </summary>
    Private Sub Button30_Click(sender As Object, e As System.EventArgs) Handles Button30.Click
        ' The form is closed first because ShowDialog fails on a form that is already visible.
        Try
            Электрика_Ко.Close()

            Электрика_Ко.DataGridView1.RowCount = 0

            ' Rows are copied until the first row whose column 0 is empty, or until i reaches 100,
            ' so at most 101 rows are copied. If MASKO(0, 0) is empty, the grid stays empty.
            Dim i As Integer = 0
            Do While True


                If MASKO(i, 0) = "" Then
                    Exit Do
                Else
                    Электрика_Ко.DataGridView1.Rows.Add()
                    Электрика_Ко.DataGridView1(0, Электрика_Ко.DataGridView1.RowCount - 1).Value = MASKO(i, 0)
                    Электрика_Ко.DataGridView1(1, Электрика_Ко.DataGridView1.RowCount - 1).Value = MASKO(i, 1)
                End If

                ' The row at i = 100 is added before this check ends the loop.
                If i = 100 Then Exit Do

                i = i + 1
            Loop

            Электрика_Ко.VID = 0
            Электрика_Ко.DataGridView1.ClearSelection()
            Электрика_Ко.ShowDialog()
        Catch ex As Exception

        End Try
    End Sub

End Class
