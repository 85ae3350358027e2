' Event handlers for the main form's grids, tabs and option controls. DataGridView22 holds one row
' per line: column 0 picks a wire, column 1 opens Информация1, column 3 adds a row and column 4
' removes one. MassivOpor(w, 13) holds, for each of indices 0 to 200, a "^"-joined string with one
' segment per grid row, each a wire name followed by "*"-separated triples. The add, remove and
' wire-change handlers keep those segments in step with the rows. DataGridView1 records the
' pressed cell on mouse-down so that the dirty-state handler can commit a combo choice at once,
' and tab switches start or cancel BackgroundWorker1 and the timers.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Data.SqlServerCe
Imports System.Threading
Imports System.Runtime.InteropServices

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each column's action sits in its own Try, so a failure in one still lets the later sections
    ''' run, and every exception is swallowed.
    ''' </summary>
    Private Sub DataGridView22_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView22.CellClick
        Try
            Try
                If e.ColumnIndex = 0 Then
                    ' Making the cell current, starting edit and sending F4 drops the combo list
                    ' open on the first click. The edit-mode check keeps a second click from
                    ' re-sending F4 to an open editor.
                    Me.DataGridView22.CurrentCell = DataGridView22(e.ColumnIndex, e.RowIndex)
                    If Not DataGridView22.CurrentCell.IsInEditMode Then
                        DataGridView22.BeginEdit(True)
                        SendKeys.Send("{F4}")
                    End If
                End If
            Catch ex As Exception
            End Try

            ' Only column 1 of a row whose wire cell is filled opens the detail form. An empty
            ' wire skips it.
            If DataGridView22.CurrentCell IsNot Nothing AndAlso (DataGridView22.CurrentCell.ColumnIndex = 1 And DataGridView22.Rows(DataGridView22.CurrentRow.Index).Cells(0).Value <> "") Then
                Try
                    ' The row's own combo cell is the source of choices, so Информация1.ComboBox2
                    ' offers exactly the wires this row can take.
                    Dim cb As DataGridViewComboBoxCell = DataGridView22(0, DataGridView22.CurrentRow.Index)
                    Информация1.ComboBox2.Items.Clear()
                    For s = 0 To cb.Items.Count - 1
                        Информация1.ComboBox2.Items.Add(cb.Items(s))
                    Next s
                Catch ex As Exception
                End Try
                Информация1.provod = 22
                Информация1.ComboBox2.Text = DataGridView22.Rows(DataGridView22.CurrentRow.Index).Cells(0).Value
                Информация1.DataGridView1.CurrentCell = Nothing
                Информация1.DataGridView1.ClearSelection()
                Информация1.Show(Me)
            End If


            Try
                If e.ColumnIndex = 3 Then
                    If DataGridView22.RowCount = 0 Then
                        ' Building the first row: RowCount = 1 only has an effect on the first
                        ' pass. Each row of Первоначальная_База.DataGridView5 then adds "col1
                        ' col2" as a choice in that row's combo. If DataGridView5 has no rows, the
                        ' grid stays empty.
                        For v = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                            DataGridView22.RowCount = 1
                            Try
                                Dim cb As DataGridViewComboBoxCell = DataGridView22(0, 0)
                                cb.Items.Add(Первоначальная_База.DataGridView5(1, v).Value.ToString + " " + Первоначальная_База.DataGridView5(2, v).Value.ToString)
                            Catch ex As Exception
                            End Try
                        Next v
                    Else
                        ' Later rows are copied from row 0, keeping its cell types. The new last
                        ' row then takes the wire of the row that was last before it.
                        DataGridView22.Rows.AddCopy(0)
                        DataGridView22(0, DataGridView22.RowCount - 1).Value = DataGridView22(0, DataGridView22.RowCount - 2).Value
                    End If

                    ' Caption uses Russian plural forms: 1 row gives "+ 1 линия", 2 to 4 give
                    ' "линии" (3 rows gives "+ 3 линии"), and 5 or more give "линий".
                    If DataGridView22.Rows.Count = 0 Then TabControl3.TabPages(1).Text = "Добавить"
                    If DataGridView22.Rows.Count = 1 Then TabControl3.TabPages(1).Text = "+ " & DataGridView22.Rows.Count & " линия"
                    If DataGridView22.Rows.Count > 1 And DataGridView22.Rows.Count < 5 Then TabControl3.TabPages(1).Text = "+ " & DataGridView22.Rows.Count & " линии"
                    If DataGridView22.Rows.Count > 4 Then TabControl3.TabPages(1).Text = "+ " & DataGridView22.Rows.Count & " линий"
                End If
            Catch ex As Exception
            End Try

            Try
                If e.ColumnIndex = 4 Then
                    ' With a single row, index 0 is removed whichever row was clicked. Otherwise
                    ' the clicked row goes.
                    If DataGridView22.RowCount <> 0 Then
                        If DataGridView22.RowCount = 1 Then
                            DataGridView22.Rows.RemoveAt(0)
                        Else
                            DataGridView22.Rows.RemoveAt(e.RowIndex)
                        End If
                    End If
                    ' Column 1 is hidden once no lines remain.
                    If DataGridView22.RowCount = 0 Then DataGridView22.Columns(1).Visible = False

                    Try
                        ' Drops the segment at the clicked row's index from every non-empty entry
                        ' and keeps the rest in order. For example, "A^B^C" with RowIndex 1
                        ' becomes "A^C". If the grid is now empty, danv stays "" and the entry is
                        ' cleared.
                        For w = 0 To 200
                            If MassivOpor(w, 13) <> "" Then
                                Dim dann As String() = MassivOpor(w, 13).Split("^")
                                Dim danv As String = ""

                                If DataGridView22.RowCount <> 0 Then
                                    For q = 0 To dann.Length - 1
                                        Dim jh As Integer = 0
                                        ' jh marks the one segment being removed. Every other
                                        ' segment is re-joined with "^".
                                        If e.RowIndex = q Then jh = 1
                                        If jh = 0 Then
                                            If danv = "" Then
                                                danv = dann(q)
                                            Else
                                                danv = danv + "^" + dann(q)
                                            End If
                                        End If
                                    Next q
                                End If
                                MassivOpor(w, 13) = danv
                            End If
                        Next
                    Catch ex As Exception
                    End Try

                    If DataGridView22.Rows.Count = 0 Then TabControl3.TabPages(1).Text = "Добавить"
                    If DataGridView22.Rows.Count = 1 Then TabControl3.TabPages(1).Text = "+ " & DataGridView22.Rows.Count & " линия"
                    If DataGridView22.Rows.Count > 1 And DataGridView22.Rows.Count < 5 Then TabControl3.TabPages(1).Text = "+ " & DataGridView22.Rows.Count & " линии"
                    If DataGridView22.Rows.Count > 4 Then TabControl3.TabPages(1).Text = "+ " & DataGridView22.Rows.Count & " линий"
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' With stolbec22 at 0 and the wire column edited, clearing the current cell ends the edit and
    ''' commits the new choice. Each entry is then rebuilt so that every segment begins with its
    ''' row's current wire.
    ''' </summary>
    Private Sub DataGridView22_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView22.CurrentCellDirtyStateChanged
        Try
            If stolbec22 = 0 And DataGridView22.CurrentCell.ColumnIndex = 0 Then
                DataGridView22.ClearSelection()
                DataGridView22.CurrentCell = Nothing
                Try
                    For nomst = 0 To 200
                        ' An exception here, such as a Nothing entry, is caught outside the loop,
                        ' so the remaining indices are left untouched.
                        Dim danv As String() = MassivOpor(nomst, 13).Split("^")
                        Dim linpos As String = ""
                        ' Equal counts: each segment's leading name is replaced by the row's wire,
                        ' and its triples are kept.
                        If danv.Length = DataGridView22.RowCount Then
                            For g22 = 0 To danv.Length - 1
                                Dim linprov() As String = danv(g22).Split("*")
                                Dim nopro As String = DataGridView22(0, g22).Value
                                If linprov.Length > 1 Then
                                    ' Triples are copied by index. "W*1*2*3*4*5*6" splits into 7
                                    ' parts, giving a limit of (7-1)/3-1 = 1, so dd runs 0 and 1
                                    ' and row wire "X" yields "X*1*2*3*4*5*6". With 5 parts the
                                    ' limit is 0.33, so only fields 1 to 3 survive.
                                    For dd As Double = 0 To (linprov.Length - 1) / 3 - 1
                                        nopro = nopro + "*" + linprov(dd * 3 + 1) + "*" + linprov(dd * 3 + 2) + "*" + linprov(dd * 3 + 3)
                                    Next
                                End If
                                If g22 = 0 Then
                                    linpos = nopro
                                Else
                                    linpos = linpos + "^" + nopro
                                End If
                            Next
                        Else
                            ' Counts differ: the stored string is kept, and rows beyond the
                            ' existing segments get new ones. Each new segment uses the first
                            ' segment's fields 1 and 3 with 0 between them, repeated once per
                            ' triple. If the grid has fewer rows than segments, the loop does not
                            ' run and the string is unchanged.
                            Dim nov As String() = danv(0).Split("*")
                            linpos = MassivOpor(nomst, 13)
                            ' An empty string holds no segment yet, so it takes every row's wire.
                            For hh As Integer = If(linpos = "", 1, danv.Length + 1) To DataGridView22.RowCount
                                ' For example, stored "A*5*7*9" with a second row whose wire is
                                ' "B" appends "B*5*0*9", giving "A*5*7*9^B*5*0*9".
                                Dim nopro As String = DataGridView22(0, hh - 1).Value
                                If nov.Length > 1 Then
                                    For dd As Double = 0 To (nov.Length - 1) / 3 - 1
                                        nopro = nopro + "*" + nov(1) + "*0*" + nov(3)
                                    Next
                                End If
                                ' hh = 1 only happens when the stored string was empty, so it
                                ' starts the string instead of appending.
                                If hh = 1 Then linpos = nopro Else linpos = linpos + "^" + nopro
                            Next
                        End If
                        MassivOpor(nomst, 13) = linpos
                    Next
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' stolbec2 comes from CellMouseDown. When the edited cell is in that same column (0 or 1),
    ''' clearing the current cell commits the combo choice immediately.
    ''' </summary>
    Private Sub DataGridView1_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView1.CurrentCellDirtyStateChanged
        Try
            If stolbec2 = 0 And DataGridView1.CurrentCell.ColumnIndex = 0 Then
                DataGridView1.ClearSelection()
                DataGridView1.CurrentCell = Nothing
            End If
            If stolbec2 = 1 And DataGridView1.CurrentCell.ColumnIndex = 1 Then
                DataGridView1.ClearSelection()
                DataGridView1.CurrentCell = Nothing
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Selects only the pressed cell in column 0 or 1 and stores its row and column for the
    ''' dirty-state handler and for later use.
    ''' </summary>
    Private Sub DataGridView1_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDown
        Try
            If e.ColumnIndex = 0 Or e.ColumnIndex = 1 Then
                DataGridView1.ClearSelection()
                DataGridView1(e.ColumnIndex, e.RowIndex).Selected = True
                DataGridView1.CurrentCell = Nothing
                stroka2 = e.RowIndex
                stolbec2 = e.ColumnIndex
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Try
            ' Column 2 opens catalog info through INFOKATALOGPR only when the row's wire is set,
            ' is not "*РАЗНЫЕ*" and column 2 is not marked red.
            If DataGridView1.CurrentCell.ColumnIndex = 2 _
        And DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(0).Value <> "" _
        And DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(0).Value <> "*РАЗНЫЕ*" _
        And DataGridView1(2, DataGridView1.CurrentRow.Index).Style.BackColor <> Color.Red Then
                Информация1.provod = 2
                Информация1.proect = ComboBox3.Text
                INFOKATALOGPR(DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(0).Value, "", 2, ComboBox3.Text, DataGridView1)
            End If
        Catch ex As Exception
        End Try
        Try
            ' Same drop-down opening as for DataGridView22's wire column.
            If e.ColumnIndex = 0 Or e.ColumnIndex = 1 Then
                DataGridView1.CurrentCell = DataGridView1(e.ColumnIndex, e.RowIndex)
                If Not DataGridView1.CurrentCell.IsInEditMode Then
                    DataGridView1.BeginEdit(True)
                    SendKeys.Send("{F4}")
                End If
            End If
        Catch ex As Exception
        End Try
        Try
            ' Messages explain why column 2 did nothing: no wire chosen, or column 1 marked red.
            If DataGridView1.CurrentCell.ColumnIndex = 2 And DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(0).Value = "" Then
                MsgBox("Не заполнен ПРОВОД!!!", vbInformation + vbSystemModal, "Сообщение")
            End If
            If DataGridView1.CurrentCell.ColumnIndex = 2 And DataGridView1(1, DataGridView1.CurrentRow.Index).Style.BackColor = Color.Red Then
                MsgBox("Провода НЕТ в БАЗЕ!!!", vbInformation + vbSystemModal, "Сообщение")
            End If
        Catch ex As Exception
        End Try

    End Sub
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged

        Try
            ' Timer3 runs only while tab 2 is shown.
            If TabControl1.SelectedIndex = 2 Then Timer3.Enabled = True Else Timer3.Enabled = False

            If TabControl1.SelectedIndex = 2 Then

                TextBox9.Text = ""
                RichTextBox2.Text = ""

                ' Tab 2 reloads ComboBox6 in the background when it is empty or OKOF is 0. The
                ' IsBusy check matters because RunWorkerAsync throws while the worker is already
                ' running.
                If ComboBox6.Items.Count = 0 Or OKOF = 0 Then
                    Label14.Text = "Имя линии (выбор одной линии):"
                    linii = 0
                    Try
                        ComboBox6.Items.Clear()
                        ComboBox6.Items.Add("Идет обработка файла...!")
                        ComboBox6.SelectedIndex = 0
                        If Not BackgroundWorker1.IsBusy = True Then BackgroundWorker1.RunWorkerAsync()
                    Catch
                    End Try
                End If
            End If
            ' Tab 1 turns on Timer1 and requests cancellation of the worker. CancelAsync only sets
            ' a flag that the worker must check.
            If TabControl1.SelectedIndex = 1 Then
                Try
                    Obhandle = ""
                    Timer1.Enabled = True
                Catch
                End Try
                Try
                    If BackgroundWorker1.IsBusy = True Then BackgroundWorker1.CancelAsync()
                Catch ex As Exception
                End Try

            Else
                ' Any tab other than 1, tab 2 included, resets the correction state, hides Panel1,
                ' stops Timer1 and closes Спецификация.
                TabControl1.TabPages(1).Text = "Корректировка"
                koff = 0
                Try
                    Obhandle = ""
                    KOLObhandle = 0
                    Panel1.Visible = False
                    Timer1.Enabled = False
                    Спецификация.Close()
                Catch
                End Try
            End If
            If TabControl1.SelectedIndex = 0 Then
                Try
                    If BackgroundWorker1.IsBusy = True Then BackgroundWorker1.CancelAsync()
                Catch
                End Try
            Else
                ' Tabs 1 and 2 reset ToolStripComboBox1 to its first item, and tab 0 cancels the
                ' worker instead.
                ToolStripComboBox1.SelectedIndex = 0
            End If
        Catch
        End Try
    End Sub
    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged
        ' RadioButton1 and RadioButton4 hide TextBox7, TextBox8 and their labels, and RadioButton2
        ' shows them.
        If RadioButton1.Checked = True Then
            Label15.Visible = False
            TextBox7.Visible = False
            Label16.Visible = False
            TextBox8.Visible = False
        End If
    End Sub

    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked = True Then
            TextBox8.Visible = True
            Label16.Visible = True
            TextBox7.Visible = True
            Label15.Visible = True
        End If
    End Sub

    Private Sub RadioButton4_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton4.CheckedChanged
        If RadioButton4.Checked = True Then
            Label15.Visible = False
            TextBox7.Visible = False
            Label16.Visible = False
            TextBox8.Visible = False
            ' Zeroing OKOF makes the next visit to tab 2 reload ComboBox6.
            OKOF = 0
        End If
    End Sub
    ''' <summary>
    ''' Returns to tab 0, then attaches to the running CAD instance named by progIDstr. Form2 opens
    ''' only if that instance is idle. Any failure, including no running instance (GetActiveObject
    ''' throws), also falls through to showing Form2. An unmatched progIDstr does nothing.
    ''' </summary>
    Private Sub ToolStripButton8_Click(sender As Object, e As EventArgs) Handles ToolStripButton8.Click
        Try
            TabControl1.SelectedIndex = 0
            ToolStripComboBox1.SelectedIndex = 0
        Catch
        End Try
        Try
            If progIDstr = "AutoCAD.Application" Then
                AcadApp = Marshal.GetActiveObject(progIDstr)
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("Модель Автокада д.б. активна!!!", vbInformation + vbSystemModal, "Сообщение")
                Else
                    Form2.Show()
                End If
            End If
            If progIDstr = "NanoCAD.Application" Then
                AcadApp = Marshal.GetActiveObject(progIDstr)
                ' Late-bound: this branch calls GetState where the other two call GetAcadState.
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("Модель Нанокада д.б. активна!!!", vbInformation + vbSystemModal, "Сообщение")
                Else
                    Form2.Show()
                End If
            End If
            If progIDstr = "BricscadApp.AcadApplication" Then
                AcadApp = Marshal.GetActiveObject(progIDstr)
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("Модель BricsCAD д.б. активна!!!", vbInformation + vbSystemModal, "Сообщение")
                Else
                    Form2.Show()
                End If
            End If

        Catch
            Form2.Show()
        End Try
    End Sub
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        Try
            ' Warns, then strips every listed character and puts the caret at the end. Setting
            ' Text raises TextChanged again, but that pass finds nothing to strip.
            If TextBox1.Text.Contains(Chr(34)) Or TextBox1.Text.Contains("]") Or TextBox1.Text.Contains("[") Or TextBox1.Text.Contains("@") Or TextBox1.Text.Contains("%") Or TextBox1.Text.Contains("&") Or TextBox1.Text.Contains("$") Or _
                TextBox1.Text.Contains("^") Or TextBox1.Text.Contains("{") Or TextBox1.Text.Contains("}") Or TextBox1.Text.Contains(",") _
            Or TextBox1.Text.Contains("<") Or TextBox1.Text.Contains(">") Or TextBox1.Text.Contains("/") Or TextBox1.Text.Contains("\") Or _
               TextBox1.Text.Contains(":") Or TextBox1.Text.Contains(";") Or TextBox1.Text.Contains("?") Or TextBox1.Text.Contains("|") Or _
                TextBox1.Text.Contains("*") Or TextBox1.Text.Contains("=") Or TextBox1.Text.Contains("`") Or TextBox1.Text.Contains("#") Then
                MsgBox("Не допускается употребление следующих символов: # " + Chr(34) + " , < > / \ : ; ? | * = ` ^ { } $ % & @ [ ]", vbCritical + vbSystemModal, "Ошибка")
                TextBox1.Text = TextBox1.Text.Replace(",", "").Replace("<", "").Replace(">", "").Replace("/", "").Replace("\", "").Replace(Chr(34), "").Replace(":", "").Replace(";", "").Replace("?", "").Replace("*", "").Replace("|", "").Replace("`", "").Replace("#", "").Replace("^", "").Replace("{", "").Replace("}", "").Replace("]", "").Replace("[", "").Replace("$", "").Replace("%", "").Replace("&", "").Replace("@", "").Replace("=", "")
                TextBox1.SelectionStart = TextBox1.TextLength
                TextBox1.Focus()
            End If
            Try
                ' Every edit, valid or not, resets rows 0 to 200 of MassivPAM99 to "" and 0.
                For qq As Integer = 0 To 200
                    MassivPAM99(qq, 0) = ""
                    MassivPAM99(qq, 1) = 0
                Next
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub
    Private Sub TextBox1_Leave(sender As Object, e As EventArgs) Handles TextBox1.Leave
        Try
            ' An empty box becomes "0" when focus leaves it.
            If TextBox1.Text = "" Then TextBox1.Text = "0"
        Catch ex As Exception
        End Try
    End Sub
    Private Sub CheckBox6_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox6.CheckedChanged
        Try
            ' CheckBox6 controls whether CheckBox2, CheckBox8 and CheckBox9 are visible, and
            ' ComboBox13 separately enables them only when an item other than index 0 is selected.
            If CheckBox6.Checked = True Then
                CheckBox2.Visible = True
                CheckBox8.Visible = True
                CheckBox9.Visible = True
            Else
                CheckBox2.Visible = False
                CheckBox8.Visible = False
                CheckBox9.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ComboBox13_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox13.SelectedIndexChanged
        Try
            If ComboBox13.SelectedIndex <> 0 Then
                CheckBox2.Enabled = True
                CheckBox8.Enabled = True
                CheckBox9.Enabled = True
            Else
                CheckBox2.Enabled = False
                CheckBox8.Enabled = False
                CheckBox9.Enabled = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Try
            ' A minimized Редактор is restored and this form minimized. A hidden one is shown
            ' after returning this form to tab 0. If it is already visible and not minimized,
            ' nothing happens.
            If Редактор.WindowState = FormWindowState.Minimized Then
                Редактор.WindowState = FormWindowState.Normal
                Me.WindowState = FormWindowState.Minimized
            Else
                If Редактор.Visible = False Then
                    Редактор.Show()
                    TabControl1.SelectedIndex = 0
                    ToolStripComboBox1.SelectedIndex = 0
                    Me.WindowState = FormWindowState.Minimized
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub
End Class
