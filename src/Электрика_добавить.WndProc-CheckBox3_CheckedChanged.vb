' Adds a section to a line on the Электрика form. From a span length, a wire entry, a reference
' section with a before/after choice and the load rows of DataGridView4, Button2_Click inserts a
' row into the active route grid (DataGridView1 or DataGridView11) and a linked row into
' Электрика.DataGridView100. The grid handlers keep columns 2 and 3 of DataGridView4 to digits and
' commas, and mark a row "+" once its three input columns are filled; only such rows are carried
' over. Button2_Click then relinks the column-0 Tags, renumbers the "Участок №" labels and calls
' Электрика.ELRASCHET. WndProc snaps the window to the working-area edges.
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Public Class Электрика_добавить
    ''' <summary>
    ''' Used only to build the size arguments for the ToastForm shown at the end of Button2_Click.
    ''' </summary>
    Dim rng As Random = New Random()

    Private Const TopMostMsg As Integer = &H1000
    ''' <summary>
    ''' Snap range in pixels: a window edge within 10 px of the working-area edge, or already past
    ''' it, is pulled onto that edge by WndProc.
    ''' </summary>
    Private Const DISTANCE As Integer = 10

    ''' <summary>
    ''' One ToolTip instance is shared by CellEditing11, so every rejected-character warning goes
    ''' through the same object instead of creating a new one per keystroke.
    ''' </summary>
    Private Tt As New ToolTip

    ''' <summary>
    ''' Row index of the inserted section in the active route grid. Button2_Click sets it after the
    ''' insertion and uses it for all per-row writes; it keeps its last value between clicks.
    ''' </summary>
    Public IND As Integer = 0

    ''' <summary>
    ''' Message 70 is WM_WINDOWPOSCHANGING. Its LParam points to a WINDOWPOS structure in which two
    ''' leading handles are followed by x, y, cx and cy, which is why the Rectangle is read and the
    ''' coordinates written at offset IntPtr.Size * 2 (8 on 32-bit, 16 on 64-bit). Writing into that
    ''' structure before the base call changes where the window lands. Snapping only runs while
    ''' Первоначальная.OKNO is 1.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        If (m.Msg = 70) And (Первоначальная.OKNO = 1) Then

            ' Rectangle's X, Y, Width and Height fields line up with x, y, cx and cy, so oldRect
            ' is the proposed position and size.
            Dim oldRect As Rectangle = Marshal.PtrToStructure(IntPtr.Add(m.LParam, IntPtr.Size * 2), GetType(Rectangle))

            ' The working area excludes the taskbar, and Screen.FromRectangle picks the monitor
            ' holding most of the window, so the snap targets the usable desktop of that monitor.
            Dim scnArea As Rectangle = Screen.FromRectangle(oldRect).WorkingArea
            ' A position on no screen at all, such as the one proposed on minimize, is left as is.
            If Screen.FromRectangle(oldRect).Bounds.IntersectsWith(oldRect) Then
            ' change the x left boundary and x right boundary
            If oldRect.X <= scnArea.Left + DISTANCE Then
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2, scnArea.Left)
            End If
            ' Example: working area Right 1920, width 800 and X 1115 put the right edge at 1915,
            ' which is >= 1910, so x becomes 1920 - 800 = 1120. Both x tests read oldRect, so when
            ' both hold, the right-edge write comes last and wins.
            If (oldRect.X + oldRect.Width) >= scnArea.Right - DISTANCE Then
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2, scnArea.Right - oldRect.Width)
            End If
            ' change the y top and y bottom boundaries
            If oldRect.Y <= scnArea.Top + DISTANCE Then
                ' Offset + 4 addresses y, the Int32 that follows x in the structure.
                Marshal.WriteInt32(m.LParam, (IntPtr.Size * 2) + 4, scnArea.Top)
            End If
            ' As with x, when both y tests hold, the bottom-edge write is done last and decides
            ' the result.
            If (oldRect.Y + oldRect.Height) >= scnArea.Bottom - DISTANCE Then
                Marshal.WriteInt32(m.LParam, (IntPtr.Size * 2) + 4, scnArea.Bottom - oldRect.Height)
            End If
            End If
        End If
        ' The base handler always runs, with the structure possibly adjusted, so every other
        ' message and every unsnapped move is handled normally.
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' Theme: STILLEPRPO 1 gives dark gray and 2 gives maroon to the form, both group boxes and
    ''' DataGridView4's column headers; any other value keeps the designer colors. Button2_Click
    ''' reads the same setting to highlight the new route row.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            If Первоначальная.STILLEPRPO = 0 Then
            End If
            If Первоначальная.STILLEPRPO = 1 Then
                Me.BackColor = Color.FromArgb(64, 64, 64)
                GroupBox1.BackColor = Color.FromArgb(64, 64, 64)
                GroupBox2.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView4.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
            End If
            If Первоначальная.STILLEPRPO = 2 Then
                Me.BackColor = Color.Maroon
                GroupBox1.BackColor = Color.Maroon
                GroupBox2.BackColor = Color.Maroon
                DataGridView4.ColumnHeadersDefaultCellStyle.BackColor = Color.Maroon
            End If
        Catch ex As Exception
        End Try

        Try
            ' Column 3 is the value that Button2_Click copies into route column 2 and into
            ' DataGridView100 column 20.
            DataGridView4.Columns(3).HeaderText = "Cosφ"
            ' No cell starts as current, so nothing is highlighted or in edit when the form opens.
            DataGridView4.CurrentCell = Nothing
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' A single click on column 1 makes the cell current and starts editing. The F4 keystroke then
    ''' asks the new editor to drop its list open. Editing is only begun when the cell is not
    ''' already in edit mode, so clicking an open cell does not send F4 again. A header click
    ''' (RowIndex -1) makes the indexer throw, and the Catch swallows it.
    ''' </summary>
    Private Sub DataGridView4_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView4.CellClick
        Try
            If e.ColumnIndex = 1 Then
                DataGridView4.CurrentCell = Me.DataGridView4(e.ColumnIndex, e.RowIndex)
                If DataGridView4.CurrentCell.IsInEditMode = False Then
                    DataGridView4.BeginEdit(True)
                    SendKeys.Send("{F4}")
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Column 1 commits as soon as its value changes. Moving CurrentCell to Nothing ends the edit
    ''' and pushes the value into the cell, so CellValueChanged can set the "+" marker at once
    ''' rather than when the user leaves the cell.
    ''' </summary>
    Private Sub DataGridView4_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView4.CurrentCellDirtyStateChanged
        Try
            If DataGridView4.CurrentCell.ColumnIndex = 1 Then
                DataGridView4.ClearSelection()
                DataGridView4.CurrentCell = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The grid reuses its editing control across edits, so the handler is first removed and then
    ''' added, which leaves exactly one TextChanged subscription however often columns 2 or 3 are
    ''' edited. The handler stays attached when a later edit is in another column, which is why
    ''' CellEditing11 repeats the column check.
    ''' </summary>
    Public Sub editStart11(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView4.EditingControlShowing
        Try
            If (DataGridView4.CurrentCell.ColumnIndex = 2) Or (DataGridView4.CurrentCell.ColumnIndex = 3) Then
                RemoveHandler DataGridView4.EditingControl.TextChanged, AddressOf Me.CellEditing11
                AddHandler DataGridView4.EditingControl.TextChanged, AddressOf Me.CellEditing11
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Filters the text of columns 2 and 3 as it is typed or pasted. Any character other than a
    ''' digit or comma is stripped, and a warning tooltip is shown. A period is stripped here too,
    ''' unlike TextBox1, which turns it into a comma.
    ''' </summary>
    Public Sub CellEditing11(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If (DataGridView4.CurrentCell.ColumnIndex = 2) Or (DataGridView4.CurrentCell.ColumnIndex = 3) Then
                Dim txtBox As DataGridViewTextBoxEditingControl
                ' The assignment expects a text-box editor; any other control type throws, and the
                ' Catch ends the handler.
                txtBox = sender
                Dim rgxIsNum As String = "[^0-9,]"      ' Это только разрешенные символы в любом месте строки
                If Regex.IsMatch(txtBox.Text, rgxIsNum) Then
                    Dim i As Integer = txtBox.SelectionStart
                    ' Only rejected characters to the left of the caret shift it. Example: for
                    ' "12a3" with the caret after "a" (position 3), one match lies before it, so
                    ' the text becomes "123" and the caret moves to 2, still right after "2".
                    Dim removed As Integer = Regex.Matches(txtBox.Text.Substring(0, i), rgxIsNum).Count
                    ' Assigning Text raises TextChanged again. That nested call finds nothing left
                    ' to strip and returns, so there is no loop.
                    txtBox.Text = Regex.Replace(txtBox.Text, rgxIsNum, "")
                    ' The caret moves back by the number of characters rejected before it.
                    txtBox.SelectionStart = i - removed
                    ' The coordinates are relative to the form, so the tooltip appears roughly at
                    ' its center and stays for 3000 ms.
                    Dim top = CInt((Me.Height / 2))
                    Dim left = CInt((Me.Width / 2))
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите число!!!", Me, left, top, 3000)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Typed keys other than digits, comma, period and Backspace are swallowed by setting Handled.
    ''' Periods are let through because TextBox1_TextChanged converts them.
    ''' </summary>
    Private Sub TextBox1_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        If Not (Char.IsDigit(e.KeyChar)) _
           AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replacing a period with a comma keeps the text length, so the saved SelectionStart is still
    ''' valid afterward. Restoring it keeps the caret from jumping to the start when Text is
    ''' reassigned. The reassignment re-enters this handler, which then finds no period.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        Try
            Dim i As Integer = TextBox1.SelectionStart
            If TextBox1.Text.Contains(".") Then
                TextBox1.Text = TextBox1.Text.Replace(".", ",")
                TextBox1.SelectionStart = i
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Column 4 is the "+" completeness marker that Button2_Click checks before carrying a row
    ''' over. A cell that was never edited holds Nothing, which VB's late-bound comparison treats as
    ''' "", so the row stays incomplete until all three columns have text. Clearing any of them
    ''' later resets the marker to "".
    ''' </summary>
    Private Sub DataGridView4_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView4.CellValueChanged
        Try
            If e.ColumnIndex = 1 Or e.ColumnIndex = 2 Or e.ColumnIndex = 3 Then
                ' Writing column 4 raises this event again, but column 4 fails the column test
                ' above, so the nested call does nothing.
                If DataGridView4.Item(1, e.RowIndex).Value <> "" And DataGridView4.Item(2, e.RowIndex).Value <> "" And DataGridView4.Item(3, e.RowIndex).Value <> "" Then
                    DataGridView4.Item(4, e.RowIndex).Value = "+"
                    ' Raised by the commit of an edit, the grid cannot leave the cell from here (.NET
                    ' refuses the reentrant call, Mono would recurse), so the cell is left only after.
                    If Not DataGridView4.IsCurrentCellInEditMode Then DataGridView4.CurrentCell = Nothing
                Else
                    DataGridView4.Item(4, e.RowIndex).Value = ""
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Inserts the new section. The steps run in this order: place it in ComboBox1; insert rows
    ''' into the route grid and DataGridView100; fix IND and LINIA100; fill the rows; rebuild the
    ''' Tag links and numbering; and only then call Электрика.ELRASCHET, so it runs with the new
    ''' section in place. Each stage has its own Try, so a failing stage is skipped and the next one
    ''' still runs; only validation exits early.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            ' Ending any pending edit in DataGridView4 commits its value first, so the "+" markers
            ' read below match what is on screen.
            DataGridView4.CurrentCell = Nothing
            DataGridView4.ClearSelection()


            Try
                ' Only an empty box or exactly "0" is refused. A failed check shows a system-modal
                ' message and leaves everything untouched.
                If TextBox1.Text = "" Or TextBox1.Text = "0" Then
                    MsgBox("Установите длину пролёта!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal + MsgBoxStyle.OkOnly, "Ошибка")
                    Exit Sub
                ElseIf ComboBox3.SelectedIndex = -1 Then
                    MsgBox("Выберите марку провода!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal + MsgBoxStyle.OkOnly, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception
            End Try

            ' Index of the reference section in ComboBox1, or -1 when nothing is selected.
            ' ComboBox2 index 0 places the new section before the reference; any other index
            ' places it after.
            Dim OPORA As Integer = ComboBox1.SelectedIndex
            Dim linia As Integer = 0

            Try
                ' "Участок №1" is a temporary label at the new position; every "Участок №" item is
                ' renumbered at the end.
                If Электрика.DataGridView10.RowCount = 0 And (Электрика.TabControl1.SelectedIndex = 0 Or Электрика.DataGridView101.RowCount = 0) Then
                    ' это определено как удобно для нас, первый сегмент начинается с нуля
                    If Электрика.DataGridView1.RowCount = 0 Then
                        ' On an empty list Add puts the item at index 0, which matches OPORA being
                        ' forced to 0.
                        ComboBox1.Items.Add("Участок №1")
                        OPORA = 0
                    Else
                        If ComboBox2.SelectedIndex = 0 Then
                            ' "Before" gives the new item the reference's index and pushes the
                            ' reference down by one; "after" puts it just below.
                            ComboBox1.Items.Insert(OPORA, "Участок №1")
                        Else
                            ComboBox1.Items.Insert(OPORA + 1, "Участок №1")
                        End If
                    End If
                Else
                    If ComboBox2.SelectedIndex = 0 Then
                        ComboBox1.Items.Insert(OPORA, "Участок №1")
                    Else
                        ComboBox1.Items.Insert(OPORA + 1, "Участок №1")
                    End If
                End If
            Catch ex As Exception
            End Try

            ' For a new design (the 0,4 kV tab lists no line, nor the active tab) the route grid starts
            ' hidden. It is shown here, and the line name "Новая линия!" is added to Электрика.ComboBox1.
            Try
                If Электрика.DataGridView1.Visible = False And Электрика.DataGridView10.RowCount = 0 And (Электрика.TabControl1.SelectedIndex = 0 Or Электрика.DataGridView101.RowCount = 0) Then
                    Электрика.ComboBox1.Items.Add("Новая линия!")
                    Электрика.ComboBox1.Text = "Новая линия!"
                    Электрика.DataGridView1.Visible = True
                End If
            Catch ex As Exception
            End Try

            ' The route grid is DataGridView1 for a new design, as above (tab 0 is forced), or
            ' tab 0 is active; otherwise it is DataGridView11. Each DataGridView100 insert mirrors
            ' the route-grid insert on the same side.
            Try
                If Электрика.DataGridView10.RowCount = 0 And (Электрика.TabControl1.SelectedIndex = 0 Or Электрика.DataGridView101.RowCount = 0) Then
                    Электрика.TabControl1.SelectedIndex = 0
                    ' First section: both grids get their first row appended at index 0, and linia
                    ' stays 0.
                    If Электрика.DataGridView1.RowCount = 0 Then
                        linia = 0
                        Электрика.DataGridView100.Rows.Add()
                        Электрика.DataGridView100.Item(3, linia).Value = "Участок №1"
                        Электрика.DataGridView1.Rows.Add()
                        Электрика.DataGridView1.Item(0, OPORA).Value = "Участок №1"
                    Else
                        ' The reference row's column-0 Tag holds the index of its DataGridView100
                        ' row, as set by the Tag assignments further down. So the registry row is
                        ' inserted next to the reference's registry row, while the route row goes
                        ' next to the reference route row. Example: reference route row 2 with Tag
                        ' 5 and "after" chosen gives a DataGridView100 row at 6 and a route row at
                        ' 3.
                        linia = Электрика.DataGridView1.Item(0, OPORA).Tag
                        If ComboBox2.SelectedIndex = 0 Then
                            Электрика.DataGridView100.Rows.Insert(linia)
                            Электрика.DataGridView100.Item(3, linia).Value = "Участок №1"
                            Электрика.DataGridView1.Rows.Insert(OPORA)
                            Электрика.DataGridView1.Item(0, OPORA).Value = "Участок №1"
                        Else
                            Электрика.DataGridView100.Rows.Insert(linia + 1)
                            Электрика.DataGridView100.Item(3, linia + 1).Value = "Участок №1"
                            Электрика.DataGridView1.Rows.Insert(OPORA + 1)
                            Электрика.DataGridView1.Item(0, OPORA + 1).Value = "Участок №1"
                        End If
                    End If
                Else
                    If Электрика.TabControl1.SelectedIndex = 0 Then
                        linia = Электрика.DataGridView1.Item(0, OPORA).Tag
                        If ComboBox2.SelectedIndex = 0 Then
                            Электрика.DataGridView100.Rows.Insert(linia)
                            Электрика.DataGridView100.Item(3, linia).Value = "Участок №1"
                            Электрика.DataGridView1.Rows.Insert(OPORA)
                            Электрика.DataGridView1.Item(0, OPORA).Value = "Участок №1"
                        Else
                            Электрика.DataGridView100.Rows.Insert(linia + 1)
                            Электрика.DataGridView100.Item(3, linia + 1).Value = "Участок №1"
                            Электрика.DataGridView1.Rows.Insert(OPORA + 1)
                            Электрика.DataGridView1.Item(0, OPORA + 1).Value = "Участок №1"
                        End If
                    Else
                        ' Same insertion as on tab 0, applied to DataGridView11.
                        linia = Электрика.DataGridView11.Item(0, OPORA).Tag
                        If ComboBox2.SelectedIndex = 0 Then
                            Электрика.DataGridView100.Rows.Insert(linia)
                            Электрика.DataGridView100.Item(3, linia).Value = "Участок №1"
                            Электрика.DataGridView11.Rows.Insert(OPORA)
                            Электрика.DataGridView11.Item(0, OPORA).Value = "Участок №1"
                        Else
                            Электрика.DataGridView100.Rows.Insert(linia + 1)
                            Электрика.DataGridView100.Item(3, linia + 1).Value = "Участок №1"
                            Электрика.DataGridView11.Rows.Insert(OPORA + 1)
                            Электрика.DataGridView11.Item(0, OPORA + 1).Value = "Участок №1"
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try

            ' LINIA100 becomes the registry row of the new section and IND its route-grid row.
            ' Example: OPORA 2, linia 5 and "after" give IND 3 and LINIA100 6. Электрика.LINIA is
            ' reset to 0 when DataGridView10 is empty; it is the DataGridView4 row read for the
            ' phase text below.
            Dim LINIA100 As Integer = 0
            Try
                If Электрика.DataGridView10.RowCount = 0 Then
                    Электрика.LINIA = 0
                    ' A single route row means this is the first section, so both indexes stay at
                    ' the 0 set during insertion.
                    If Электрика.DataGridView1.RowCount = 1 Then
                        IND = OPORA
                        LINIA100 = linia
                    Else
                        If ComboBox2.SelectedIndex = 0 Then
                            IND = OPORA
                            LINIA100 = linia
                        Else
                            IND = OPORA + 1
                            LINIA100 = linia + 1
                        End If
                    End If
                Else
                    If ComboBox2.SelectedIndex = 0 Then
                        IND = OPORA
                        LINIA100 = linia
                    Else
                        IND = OPORA + 1
                        LINIA100 = linia + 1
                    End If
                End If
            Catch ex As Exception
            End Try

            Try
                ' Integer code stored in DataGridView100 column 6. It stays 0 unless the matching
                ' wire row sets it below.
                Dim ОПОРАORA As Integer = 0
                ' Tab 0 works on DataGridView1 and reads Электрика.LINIA. The other branch repeats
                ' the same steps on DataGridView11, using DataGridView101 and Электрика.LINIA1.
                If Электрика.TabControl1.SelectedIndex = 0 Then
                    Электрика.DataGridView1.CurrentCell = Электрика.DataGridView1.Item(0, IND)
                    Электрика.DataGridView1.Item(0, IND).Tag = LINIA100
                    ' Relinks the route rows after the inserted one. STROKA and f advance
                    ' together, so each row from LINIA100 + 1 to the end gets its own index as its
                    ' Tag. Example: LINIA100 6 gives rows 7, 8 and 9 the Tags 7, 8 and 9. The new
                    ' row itself got LINIA100 just above.
                    Try
                        Dim STROKA As Integer = LINIA100 + 1
                        For f As Integer = LINIA100 + 1 To Электрика.DataGridView1.RowCount - 1
                            Электрика.DataGridView1.Item(0, f).Tag = STROKA
                            STROKA = STROKA + 1
                        Next
                    Catch ex As Exception

                    End Try

                    ' Column 8 is copied from the reference row, which now sits at IND + 1 for
                    ' "before" and IND - 1 for "after". The copy is skipped when DataGridView10 is
                    ' empty.
                    If Электрика.DataGridView10.RowCount > 0 Then
                        If ComboBox2.SelectedIndex = 0 Then
                            Электрика.DataGridView1.Item(8, IND).Value = Электрика.DataGridView1.Item(8, IND + 1).Value
                        Else
                            Электрика.DataGridView1.Item(8, IND).Value = Электрика.DataGridView1.Item(8, IND - 1).Value
                        End If
                    End If
                    Электрика.DataGridView1.Item(8, IND).Tag = 0
                    Электрика.DataGridView1.Item(3, IND).Value = TextBox1.Text
                    Электрика.DataGridView1.Item(4, IND).Value = ComboBox3.Text

                    ' Wire lookup: the catalog row in Первоначальная_База.DataGridView5 whose
                    ' column 1, a space and column 2 together equal ComboBox3's text supplies
                    ' catalog columns 12, 13, 11, 25 and 26 to route columns 5, 6, 15, 9 and 10.
                    ' Only the first match is used. With no match, those cells and the registry's
                    ' wire columns are left unset.
                    Try
                        For n As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                            If Первоначальная_База.DataGridView5.Item(1, n).Value + " " + Первоначальная_База.DataGridView5.Item(2, n).Value = ComboBox3.Text Then
                                Электрика.DataGridView1.Item(5, IND).Value = Первоначальная_База.DataGridView5.Item(12, n).Value
                                Электрика.DataGridView1.Item(6, IND).Value = Первоначальная_База.DataGridView5.Item(13, n).Value
                                Электрика.DataGridView1.Item(15, IND).Value = Первоначальная_База.DataGridView5.Item(11, n).Value
                                Электрика.DataGridView1.Item(9, IND).Value = Первоначальная_База.DataGridView5.Item(25, n).Value
                                Электрика.DataGridView1.Item(10, IND).Value = Первоначальная_База.DataGridView5.Item(26, n).Value
                                ' KOF is taken from the first row of Электрика.poprkof whose
                                ' column 0 equals Электрика.ComboBox5's text, using that row's
                                ' column 1; with no match or an error it stays 1. Route column 7
                                ' is catalog column 14 times KOF, with periods turned into commas
                                ' before CDbl, and the result is formatted to one decimal. A
                                ' catalog value of 50 with a factor of 2 becomes 100 with one
                                ' decimal place.
                                Dim KOF As Double = 1
                                Try
                                    For p As Object = 0 To Электрика.poprkof.GetUpperBound(0)
                                        If Электрика.ComboBox5.Text = Электрика.poprkof(p, 0) Then
                                            KOF = Электрика.poprkof(p, 1)
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                                Электрика.DataGridView1.Item(7, IND).Value = Format(CDbl(Первоначальная_База.DataGridView5.Item(14, n).Value.Replace(".", ",")) * KOF, "0.0")

                                Try
                                    ' The rules apply in order. Catalog column 21 "2" gives 2 and
                                    ' "1" gives 3, and any text in column 25 or 26 overrides
                                    ' either with 4; anything else leaves 0. The strings convert
                                    ' to Integer on assignment.
                                    If Первоначальная_База.DataGridView5.Item(21, n).Value = "2" Then ОПОРАORA = "2"
                                    If Первоначальная_База.DataGridView5.Item(21, n).Value = "1" Then ОПОРАORA = "3"
                                    If Первоначальная_База.DataGridView5.Item(25, n).Value <> "" Or Первоначальная_База.DataGridView5.Item(26, n).Value <> "" Then ОПОРАORA = "4"
                                Catch ex As Exception

                                End Try

                                ' Registry columns 6, 8 and 16 take the code, route column 8 and
                                ' the span length. Registry columns 9 and 21 to 26 mirror the
                                ' route row's wire columns.
                                Try
                                    Электрика.DataGridView100.Item(6, LINIA100).Value = ОПОРАORA
                                    Электрика.DataGridView100.Item(8, LINIA100).Value = Электрика.DataGridView1.Item(8, IND).Value
                                    Электрика.DataGridView100.Item(16, LINIA100).Value = TextBox1.Text
                                    ' With DataGridView10 rows present, the first pass writes the
                                    ' values and each later pass appends them, so each registry
                                    ' cell holds one entry per DataGridView10 row, all equal.
                                    ' Example: 3 rows give column 21 "a^a^a" and column 9 "M; M;
                                    ' M", while column 9's tooltip joins with "^". With no rows,
                                    ' one plain copy is written.
                                    If Электрика.DataGridView10.RowCount > 0 Then
                                        For y As Integer = 0 To Электрика.DataGridView10.RowCount - 1
                                            If y = 0 Then
                                                Электрика.DataGridView100.Item(9, LINIA100).Value = Электрика.DataGridView1.Item(4, IND).Value
                                                Электрика.DataGridView100.Item(9, LINIA100).ToolTipText = Электрика.DataGridView1.Item(4, IND).Value
                                                Электрика.DataGridView100.Item(21, LINIA100).Value = Электрика.DataGridView1.Item(5, IND).Value
                                                Электрика.DataGridView100.Item(22, LINIA100).Value = Электрика.DataGridView1.Item(6, IND).Value
                                                Электрика.DataGridView100.Item(23, LINIA100).Value = Электрика.DataGridView1.Item(15, IND).Value
                                                Электрика.DataGridView100.Item(24, LINIA100).Value = Электрика.DataGridView1.Item(9, IND).Value
                                                Электрика.DataGridView100.Item(25, LINIA100).Value = Электрика.DataGridView1.Item(10, IND).Value
                                                Электрика.DataGridView100.Item(26, LINIA100).Value = Электрика.DataGridView1.Item(7, IND).Value
                                                Электрика.DataGridView100.Item(6, LINIA100).Value = ОПОРАORA
                                            Else
                                                Электрика.DataGridView100.Item(9, LINIA100).Value = Электрика.DataGridView100.Item(9, LINIA100).Value + "; " + Электрика.DataGridView1.Item(4, IND).Value
                                                Электрика.DataGridView100.Item(9, LINIA100).ToolTipText = Электрика.DataGridView100.Item(9, LINIA100).ToolTipText + "^" + Электрика.DataGridView1.Item(4, IND).Value
                                                Электрика.DataGridView100.Item(21, LINIA100).Value = Электрика.DataGridView100.Item(21, LINIA100).Value + "^" + Электрика.DataGridView1.Item(5, IND).Value
                                                Электрика.DataGridView100.Item(22, LINIA100).Value = Электрика.DataGridView100.Item(22, LINIA100).Value + "^" + Электрика.DataGridView1.Item(6, IND).Value
                                                Электрика.DataGridView100.Item(23, LINIA100).Value = Электрика.DataGridView100.Item(23, LINIA100).Value + "^" + Электрика.DataGridView1.Item(15, IND).Value
                                                Электрика.DataGridView100.Item(24, LINIA100).Value = Электрика.DataGridView100.Item(24, LINIA100).Value + "^" + Электрика.DataGridView1.Item(9, IND).Value
                                                Электрика.DataGridView100.Item(25, LINIA100).Value = Электрика.DataGridView100.Item(25, LINIA100).Value + "^" + Электрика.DataGridView1.Item(10, IND).Value
                                                Электрика.DataGridView100.Item(26, LINIA100).Value = Электрика.DataGridView100.Item(26, LINIA100).Value + "^" + Электрика.DataGridView1.Item(7, IND).Value
                                                Электрика.DataGridView100.Item(6, LINIA100).Value = Электрика.DataGridView100.Item(6, LINIA100).Value & "^" & ОПОРАORA
                                            End If
                                        Next
                                    Else
                                        Электрика.DataGridView100.Item(9, LINIA100).Value = Электрика.DataGridView1.Item(4, IND).Value
                                        Электрика.DataGridView100.Item(9, LINIA100).ToolTipText = Электрика.DataGridView1.Item(4, IND).Value
                                        Электрика.DataGridView100.Item(21, LINIA100).Value = Электрика.DataGridView1.Item(5, IND).Value
                                        Электрика.DataGridView100.Item(22, LINIA100).Value = Электрика.DataGridView1.Item(6, IND).Value
                                        Электрика.DataGridView100.Item(23, LINIA100).Value = Электрика.DataGridView1.Item(15, IND).Value
                                        Электрика.DataGridView100.Item(24, LINIA100).Value = Электрика.DataGridView1.Item(9, IND).Value
                                        Электрика.DataGridView100.Item(25, LINIA100).Value = Электрика.DataGridView1.Item(10, IND).Value
                                        Электрика.DataGridView100.Item(26, LINIA100).Value = Электрика.DataGridView1.Item(7, IND).Value
                                        Электрика.DataGridView100.Item(6, LINIA100).Value = ОПОРАORA
                                    End If
                                Catch ex As Exception
                                End Try
                                ' Stops at the first matching catalog row.
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                    End Try

                    ' Phase columns 1 and 2 are cleared first, so they stay empty when the
                    ' DataGridView4 row lacks "+". Otherwise column 1 becomes the load value plus
                    ' a phase suffix, and column 2 takes the Cosφ value. Example: phase "1-ф. (ф.
                    ' №2)" with value "15" gives "15 (1ф.№2)". An unrecognized phase text leaves
                    ' srt as "", and that is still written.
                    Try
                        Электрика.DataGridView1.Item(1, IND).Value = ""
                        Электрика.DataGridView1.Item(2, IND).Value = ""
                        If DataGridView4.Item(4, Электрика.LINIA).Value = "+" Then
                            Dim srt As String = ""
                            If DataGridView4.Item(1, Электрика.LINIA).Value = "3-ф." Then
                                srt = DataGridView4.Item(2, Электрика.LINIA).Value + " (3ф.)"
                            End If
                            If DataGridView4.Item(1, Электрика.LINIA).Value = "1-ф. (ф. №1)" Then
                                srt = DataGridView4.Item(2, Электрика.LINIA).Value + " (1ф.№1)"
                            End If
                            If DataGridView4.Item(1, Электрика.LINIA).Value = "1-ф. (ф. №2)" Then
                                srt = DataGridView4.Item(2, Электрика.LINIA).Value + " (1ф.№2)"
                            End If
                            If DataGridView4.Item(1, Электрика.LINIA).Value = "1-ф. (ф. №3)" Then
                                srt = DataGridView4.Item(2, Электрика.LINIA).Value + " (1ф.№3)"
                            End If
                            Электрика.DataGridView1.Item(1, IND).Value = srt
                            Электрика.DataGridView1.Item(2, IND).Value = DataGridView4.Item(3, Электрика.LINIA).Value
                        End If
                    Catch ex As Exception
                    End Try

                    ' A row with phase text gets the theme's highlight across all its columns:
                    ' light green for STILLEPRPO 0, light gray for 1 and MistyRose for 2.
                    Try
                        If Электрика.DataGridView1.Item(1, IND).Value <> "" Then
                            For a As Integer = 0 To Электрика.DataGridView1.ColumnCount - 1
                                If Первоначальная.STILLEPRPO = 0 Then
                                    Электрика.DataGridView1.Rows(IND).Cells(a).Style.BackColor = Color.FromArgb(192, 255, 192)
                                End If
                                If Первоначальная.STILLEPRPO = 1 Then
                                    Электрика.DataGridView1.Rows(IND).Cells(a).Style.BackColor = Color.FromArgb(224, 224, 224)
                                End If
                                If Первоначальная.STILLEPRPO = 2 Then
                                    Электрика.DataGridView1.Rows(IND).Cells(a).Style.BackColor = Color.MistyRose
                                End If
                            Next
                        End If
                    Catch ex As Exception
                    End Try

                    Электрика.DataGridView1.Item(20, IND).ToolTipText = "Удалить участок..."
                    Электрика.DataGridView1.Item(20, IND).Value = My.Resources.delete

                Else
                    Электрика.DataGridView11.CurrentCell = Электрика.DataGridView11.Item(0, IND)
                    Электрика.DataGridView11.Item(0, IND).Tag = LINIA100
                    ' Same Tag relinking as on tab 0, applied to DataGridView11.
                    Try
                        Dim STROKA As Integer = LINIA100 + 1
                        For f As Integer = LINIA100 + 1 To Электрика.DataGridView11.RowCount - 1
                            Электрика.DataGridView11.Item(0, f).Tag = STROKA
                            STROKA = STROKA + 1
                        Next
                    Catch ex As Exception

                    End Try

                    ' Unlike tab 0, the column-8 copy here runs whether or not DataGridView10 has
                    ' rows. The reference row is at IND + 1 for "before" and IND - 1 for "after".
                    If ComboBox2.SelectedIndex = 0 Then
                        Электрика.DataGridView11.Item(8, IND).Value = Электрика.DataGridView11.Item(8, IND + 1).Value
                    Else
                        Электрика.DataGridView11.Item(8, IND).Value = Электрика.DataGridView11.Item(8, IND - 1).Value
                    End If
                    Электрика.DataGridView11.Item(8, IND).Tag = 0
                    Электрика.DataGridView11.Item(3, IND).Value = TextBox1.Text
                    Электрика.DataGridView11.Item(4, IND).Value = ComboBox3.Text

                    ' Same catalog lookup, KOF factor and code rules as on tab 0, written into
                    ' DataGridView11.
                    Try
                        For n As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                            If Первоначальная_База.DataGridView5.Item(1, n).Value + " " + Первоначальная_База.DataGridView5.Item(2, n).Value = ComboBox3.Text Then
                                Электрика.DataGridView11.Item(5, IND).Value = Первоначальная_База.DataGridView5.Item(12, n).Value
                                Электрика.DataGridView11.Item(6, IND).Value = Первоначальная_База.DataGridView5.Item(13, n).Value
                                Электрика.DataGridView11.Item(15, IND).Value = Первоначальная_База.DataGridView5.Item(11, n).Value
                                Электрика.DataGridView11.Item(9, IND).Value = Первоначальная_База.DataGridView5.Item(25, n).Value
                                Электрика.DataGridView11.Item(10, IND).Value = Первоначальная_База.DataGridView5.Item(26, n).Value
                                Dim KOF As Double = 1
                                Try
                                    For p As Object = 0 To Электрика.poprkof.GetUpperBound(0)
                                        If Электрика.ComboBox5.Text = Электрика.poprkof(p, 0) Then
                                            KOF = Электрика.poprkof(p, 1)
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                                Электрика.DataGridView11.Item(7, IND).Value = Format(CDbl(Первоначальная_База.DataGridView5.Item(14, n).Value.Replace(".", ",")) * KOF, "0.0")

                                Try
                                    If Первоначальная_База.DataGridView5.Item(21, n).Value = "2" Then ОПОРАORA = "2"
                                    If Первоначальная_База.DataGridView5.Item(21, n).Value = "1" Then ОПОРАORA = "3"
                                    If Первоначальная_База.DataGridView5.Item(25, n).Value <> "" Or Первоначальная_База.DataGridView5.Item(26, n).Value <> "" Then ОПОРАORA = "4"
                                Catch ex As Exception
                                End Try

                                Try
                                    Электрика.DataGridView100.Item(6, LINIA100).Value = ОПОРАORA
                                    Электрика.DataGridView100.Item(8, LINIA100).Value = Электрика.DataGridView11.Item(8, IND).Value
                                    Электрика.DataGridView100.Item(16, LINIA100).Value = TextBox1.Text
                                    ' Here the number of joined entries follows DataGridView101's
                                    ' row count.
                                    If Электрика.DataGridView101.RowCount > 0 Then
                                        For y As Integer = 0 To Электрика.DataGridView101.RowCount - 1
                                            If y = 0 Then
                                                Электрика.DataGridView100.Item(9, LINIA100).Value = Электрика.DataGridView11.Item(4, IND).Value
                                                Электрика.DataGridView100.Item(9, LINIA100).ToolTipText = Электрика.DataGridView11.Item(4, IND).Value
                                                Электрика.DataGridView100.Item(21, LINIA100).Value = Электрика.DataGridView11.Item(5, IND).Value
                                                Электрика.DataGridView100.Item(22, LINIA100).Value = Электрика.DataGridView11.Item(6, IND).Value
                                                Электрика.DataGridView100.Item(23, LINIA100).Value = Электрика.DataGridView11.Item(15, IND).Value
                                                Электрика.DataGridView100.Item(24, LINIA100).Value = Электрика.DataGridView11.Item(9, IND).Value
                                                Электрика.DataGridView100.Item(25, LINIA100).Value = Электрика.DataGridView11.Item(10, IND).Value
                                                Электрика.DataGridView100.Item(26, LINIA100).Value = Электрика.DataGridView11.Item(7, IND).Value
                                                Электрика.DataGridView100.Item(6, LINIA100).Value = ОПОРАORA
                                            Else
                                                Электрика.DataGridView100.Item(9, LINIA100).Value = Электрика.DataGridView100.Item(9, LINIA100).Value + "; " + Электрика.DataGridView11.Item(4, IND).Value
                                                Электрика.DataGridView100.Item(9, LINIA100).ToolTipText = Электрика.DataGridView100.Item(9, LINIA100).ToolTipText + "^" + Электрика.DataGridView11.Item(4, IND).Value
                                                Электрика.DataGridView100.Item(21, LINIA100).Value = Электрика.DataGridView100.Item(21, LINIA100).Value + "^" + Электрика.DataGridView11.Item(5, IND).Value
                                                Электрика.DataGridView100.Item(22, LINIA100).Value = Электрика.DataGridView100.Item(22, LINIA100).Value + "^" + Электрика.DataGridView11.Item(6, IND).Value
                                                Электрика.DataGridView100.Item(23, LINIA100).Value = Электрика.DataGridView100.Item(23, LINIA100).Value + "^" + Электрика.DataGridView11.Item(15, IND).Value
                                                Электрика.DataGridView100.Item(24, LINIA100).Value = Электрика.DataGridView100.Item(24, LINIA100).Value + "^" + Электрика.DataGridView11.Item(9, IND).Value
                                                Электрика.DataGridView100.Item(25, LINIA100).Value = Электрика.DataGridView100.Item(25, LINIA100).Value + "^" + Электрика.DataGridView11.Item(10, IND).Value
                                                Электрика.DataGridView100.Item(26, LINIA100).Value = Электрика.DataGridView100.Item(26, LINIA100).Value + "^" + Электрика.DataGridView11.Item(7, IND).Value
                                                Электрика.DataGridView100.Item(6, LINIA100).Value = Электрика.DataGridView100.Item(6, LINIA100).Value & "^" & ОПОРАORA
                                            End If
                                        Next
                                    Else
                                        Электрика.DataGridView100.Item(9, LINIA100).Value = Электрика.DataGridView11.Item(4, IND).Value
                                        Электрика.DataGridView100.Item(9, LINIA100).ToolTipText = Электрика.DataGridView11.Item(4, IND).Value
                                        Электрика.DataGridView100.Item(21, LINIA100).Value = Электрика.DataGridView11.Item(5, IND).Value
                                        Электрика.DataGridView100.Item(22, LINIA100).Value = Электрика.DataGridView11.Item(6, IND).Value
                                        Электрика.DataGridView100.Item(23, LINIA100).Value = Электрика.DataGridView11.Item(15, IND).Value
                                        Электрика.DataGridView100.Item(24, LINIA100).Value = Электрика.DataGridView11.Item(9, IND).Value
                                        Электрика.DataGridView100.Item(25, LINIA100).Value = Электрика.DataGridView11.Item(10, IND).Value
                                        Электрика.DataGridView100.Item(26, LINIA100).Value = Электрика.DataGridView11.Item(7, IND).Value
                                        Электрика.DataGridView100.Item(6, LINIA100).Value = ОПОРАORA
                                    End If
                                Catch ex As Exception
                                End Try
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    Try
                        Электрика.DataGridView11.Item(1, IND).Value = ""
                        Электрика.DataGridView11.Item(2, IND).Value = ""
                        ' The phase text is read from DataGridView4 row Электрика.LINIA1 instead
                        ' of Электрика.LINIA.
                        If DataGridView4.Item(4, Электрика.LINIA1).Value = "+" Then
                            Dim srt As String = ""
                            If DataGridView4.Item(1, Электрика.LINIA1).Value = "3-ф." Then
                                srt = DataGridView4.Item(2, Электрика.LINIA1).Value + " (3ф.)"
                            End If
                            If DataGridView4.Item(1, Электрика.LINIA1).Value = "1-ф. (ф. №1)" Then
                                srt = DataGridView4.Item(2, Электрика.LINIA1).Value + " (1ф.№1)"
                            End If
                            If DataGridView4.Item(1, Электрика.LINIA1).Value = "1-ф. (ф. №2)" Then
                                srt = DataGridView4.Item(2, Электрика.LINIA1).Value + " (1ф.№2)"
                            End If
                            If DataGridView4.Item(1, Электрика.LINIA1).Value = "1-ф. (ф. №3)" Then
                                srt = DataGridView4.Item(2, Электрика.LINIA1).Value + " (1ф.№3)"
                            End If
                            Электрика.DataGridView11.Item(1, IND).Value = srt
                            Электрика.DataGridView11.Item(2, IND).Value = DataGridView4.Item(3, Электрика.LINIA1).Value
                        End If
                    Catch ex As Exception

                    End Try

                    ' Same theme highlight as on tab 0.
                    Try
                        If Электрика.DataGridView11.Item(1, IND).Value <> "" Then
                            For a As Integer = 0 To Электрика.DataGridView11.ColumnCount - 1
                                If Первоначальная.STILLEPRPO = 0 Then
                                    Электрика.DataGridView11.Rows(IND).Cells(a).Style.BackColor = Color.FromArgb(192, 255, 192)
                                End If
                                If Первоначальная.STILLEPRPO = 1 Then
                                    Электрика.DataGridView11.Rows(IND).Cells(a).Style.BackColor = Color.FromArgb(224, 224, 224)
                                End If
                                If Первоначальная.STILLEPRPO = 2 Then
                                    Электрика.DataGridView11.Rows(IND).Cells(a).Style.BackColor = Color.MistyRose
                                End If
                            Next
                        End If
                    Catch ex As Exception
                    End Try
                    Электрика.DataGridView11.Item(20, IND).ToolTipText = "Удалить участок..."
                    Электрика.DataGridView11.Item(20, IND).Value = My.Resources.delete
                End If
            Catch ex As Exception

            End Try

            ' Common registry fields for the new row, whichever tab is active. Columns 4 and 5 get
            ' the line name: "Новая линия!" for a new design on tab 0, otherwise the active tab's
            ' line ComboBox text.
            Try
                Электрика.DataGridView100.Item(0, LINIA100).Value = ""
                Электрика.DataGridView100.Item(2, LINIA100).Value = ""

                If Электрика.TabControl1.SelectedIndex = 0 Then
                    If Электрика.DataGridView10.RowCount = 0 Then
                        Электрика.DataGridView100.Item(4, LINIA100).Value = "Новая линия!"
                        Электрика.DataGridView100.Item(5, LINIA100).Value = "Новая линия!"
                    Else
                        Электрика.DataGridView100.Item(4, LINIA100).Value = Электрика.ComboBox1.Text
                        Электрика.DataGridView100.Item(5, LINIA100).Value = Электрика.ComboBox1.Text
                    End If
                Else
                    Электрика.DataGridView100.Item(4, LINIA100).Value = Электрика.ComboBox11.Text
                    Электрика.DataGridView100.Item(5, LINIA100).Value = Электрика.ComboBox11.Text
                End If

                Электрика.DataGridView100.Item(7, LINIA100).Value = "Магистральная линия"

                Электрика.DataGridView100.Item(9, LINIA100).Tag = ""

                Электрика.DataGridView100.Item(10, LINIA100).Value = ""
                Электрика.DataGridView100.Item(11, LINIA100).Value = ""
                Электрика.DataGridView100.Item(12, LINIA100).Value = ""
                Электрика.DataGridView100.Item(13, LINIA100).Value = "1. Основной"
                Электрика.DataGridView100.Item(14, LINIA100).Value = ""
                Электрика.DataGridView100.Item(14, LINIA100).ToolTipText = ""

                ' Columns 18 and 20 get one "^"-separated entry per DataGridView4 row, in row
                ' order. A "+" row contributes its value, a phase suffix, ";" and its 1-based row
                ' number; any other row contributes "". Column 20 takes column 3 of every row,
                ' marked or not. Example: three rows with only the second marked (value 10, phase
                ' "3-ф.") give column 18 "^10 (3ф.);2^".
                Try
                    Электрика.DataGridView100.Item(18, LINIA100).Value = ""
                    Электрика.DataGridView100.Item(20, LINIA100).Value = ""
                    For f As Integer = 0 To DataGridView4.RowCount - 1
                        Dim YYY As String = ""
                        If DataGridView4.Item(4, f).Value = "+" Then
                            If DataGridView4.Item(1, f).Value = "3-ф." Then
                                YYY = DataGridView4.Item(2, f).Value + " (3ф.)" + ";" + CStr(f + 1)
                            End If
                            If DataGridView4.Item(1, f).Value = "1-ф. (ф. №1)" Then
                                YYY = DataGridView4.Item(2, f).Value + " (1ф.№1)" + ";" + CStr(f + 1)
                            End If
                            If DataGridView4.Item(1, f).Value = "1-ф. (ф. №2)" Then
                                YYY = DataGridView4.Item(2, f).Value + " (1ф.№2)" + ";" + CStr(f + 1)
                            End If
                            If DataGridView4.Item(1, f).Value = "1-ф. (ф. №3)" Then
                                YYY = DataGridView4.Item(2, f).Value + " (1ф.№3)" + ";" + CStr(f + 1)
                            End If
                        End If
                        ' The first row sets the cells instead of appending, so there is no
                        ' leading separator. Later rows append "^" and their entry even when it is
                        ' empty, which keeps positions aligned with DataGridView4 rows.
                        If f = 0 Then
                            Электрика.DataGridView100.Item(18, LINIA100).Value = YYY
                            Электрика.DataGridView100.Item(20, LINIA100).Value = DataGridView4.Item(3, f).Value
                        Else
                            Электрика.DataGridView100.Item(18, LINIA100).Value = Электрика.DataGridView100.Item(18, LINIA100).Value + "^" + YYY
                            Электрика.DataGridView100.Item(20, LINIA100).Value = Электрика.DataGridView100.Item(20, LINIA100).Value + "^" + DataGridView4.Item(3, f).Value
                        End If
                    Next
                    ' With no "+" row, column 18 holds only separators such as "^^". Removing "^"
                    ' and spaces leaves "", so both columns are cleared.
                    If Электрика.DataGridView100.Item(18, LINIA100).Value.ToString.Replace("^", "").Replace(" ", "") = "" Then
                        Электрика.DataGridView100.Item(18, LINIA100).Value = ""
                        Электрика.DataGridView100.Item(20, LINIA100).Value = ""
                    End If
                    Электрика.DataGridView100.Item(18, LINIA100).ToolTipText = Электрика.DataGridView100.Item(18, LINIA100).Value
                    Электрика.DataGridView100.Item(20, LINIA100).ToolTipText = Электрика.DataGridView100.Item(18, LINIA100).Value
                Catch ex As Exception
                End Try

                Электрика.DataGridView100.Item(27, LINIA100).Value = ""
                Электрика.DataGridView100.Item(27, LINIA100).Tag = ""
                Электрика.DataGridView100.Item(35, LINIA100).Value = "1"
            Catch ex As Exception
            End Try

            ' Renumbers the sections from top to bottom. Every route row whose column 0 contains
            ' "Участок №" gets the next number, and the registry row named by its Tag gets the
            ' same label. Example: "Участок №1", the new "Участок №1" and "Участок №2" become 1, 2
            ' and 3. The Tags must already be relinked, as done above, or the wrong registry row
            ' would be renamed.
            Try
                Dim Y As Integer = 1
                If Электрика.TabControl1.SelectedIndex = 0 Then
                    For i As Integer = 0 To Электрика.DataGridView1.RowCount - 1
                        If Электрика.DataGridView1.Item(0, i).Value.ToString.Contains("Участок №") Then
                            Электрика.DataGridView1.Item(0, i).Value = "Участок №" + CStr(Y)
                            Электрика.DataGridView100.Item(3, Электрика.DataGridView1.Item(0, i).Tag).Value = "Участок №" + CStr(Y)
                            Y = Y + 1
                        End If
                    Next
                    Электрика.DataGridView1.CurrentCell = Nothing
                    Электрика.DataGridView1.ClearSelection()
                Else
                    For i As Integer = 0 To Электрика.DataGridView11.RowCount - 1
                        If Электрика.DataGridView11.Item(0, i).Value.ToString.Contains("Участок №") Then
                            Электрика.DataGridView11.Item(0, i).Value = "Участок №" + CStr(Y)
                            Электрика.DataGridView100.Item(3, Электрика.DataGridView11.Item(0, i).Tag).Value = "Участок №" + CStr(Y)
                            Y = Y + 1
                        End If
                    Next
                    Электрика.DataGridView11.CurrentCell = Nothing
                    Электрика.DataGridView11.ClearSelection()
                End If

                Y = 1
                ' Applies the same renumbering to ComboBox1's items so they match the grid labels.
                For f As Integer = 0 To ComboBox1.Items.Count - 1
                    If ComboBox1.Items.Item(f).ToString.Contains("Участок №") Then
                        ComboBox1.Items.Item(f) = "Участок №" + CStr(Y)
                        Y = Y + 1
                    End If
                Next

                ' Selects the new section: index 0 when it is the only item, otherwise OPORA for
                ' "before" or OPORA + 1 for "after", which is where it was inserted.
                If ComboBox1.Items.Count = 1 Then
                    ComboBox1.SelectedIndex = 0
                Else
                    If ComboBox2.SelectedIndex = 0 Then
                        ComboBox1.SelectedIndex = OPORA
                    Else
                        ComboBox1.SelectedIndex = OPORA + 1
                    End If
                End If
            Catch ex As Exception

            End Try

            Электрика.ELRASCHET()

            Try
                ' Random.Next with equal bounds returns that bound, so the toast always gets 2000
                ' as its first argument and a height of 100.
                Dim form As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With {.Height = rng.Next(100, 100)}

                ' The toast is shown non-modally, so the click handler returns right away.
                form.Show()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Any attempt to uncheck is reverted at once, so CheckBox1 stays checked. The reassignment
    ''' raises CheckedChanged again, and that call finds the box checked and does nothing.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        Try
            If Not CheckBox1.Checked Then
                CheckBox1.Checked = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Enabled follows the check state. A disabled DataGridView4 cannot be edited, but
    ''' Button2_Click still reads its "+" rows.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
        Try
            If Not CheckBox3.Checked Then
                DataGridView4.Enabled = False
            Else
                DataGridView4.Enabled = True
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
