' Lets the user add or remove a load, with its power factor (cos φ), on rows of one of two support
' grids owned by the Электрика form, starting from a chosen row. The values live in the Tag of
' columns 1 and 2 of each row. On support rows (column 8 Tag 0) each Tag is a '^'-separated list
' with one slot per line, picked by Электрика.LINIA or LINIA1. On subscriber rows (Tag 1) each Tag
' holds a single entry. Every changed row is copied into DataGridView100 at the index stored in
' its column 0 Tag, then has its visible text and colour refreshed. After the loop the form asks
' Электрика to recalculate and closes; while Первоначальная.OKNO is 1 it also snaps to the
' screen's working-area edges when moved.
Imports System.Runtime.InteropServices

Public Class Электрика_нагрузки
    ''' <summary>
    ''' Snap threshold in pixels: a window edge that comes within this distance of a working-area
    ''' edge is pulled exactly onto that edge in WndProc.
    ''' </summary>
    Const DISTANCE = 10
    ''' <summary>
    ''' Used only for the toast at the end of both click handlers; Next(2000, 2000) and Next(100,
    ''' 100) have equal bounds, so they always return 2000 and 100.
    ''' </summary>
    Dim rng As New Random
    ''' <summary>
    ''' Equals the value of MsgBoxStyle.SystemModal (vbSystemModal), so adding it to the
    ''' confirmation style makes those boxes system-modal, like the error boxes that use
    ''' vbSystemModal directly.
    ''' </summary>
    Const TopMostMsg = 4096
    ''' <summary>
    ''' Edits the proposed position in place before the default handler sees it, so Windows places
    ''' the window at the snapped coordinates; only position fields are written, size is never
    ''' changed.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        ' Sent before a move or resize is applied, so values written into its WINDOWPOS data take
        ' effect.
        Const WM_WINDOWPOSCHANGING = &H46

        ' WM_WINDOWPOSCHANGING - Посылается активному окну, когда при помощи мыши или клавиатуры меняется размер
        '/или положение окна, но до того как эти изменения произошли
        ' http://msdn.microsoft.com/en-us/library/windows/desktop/ms632634(v=vs.85).aspx
        If m.Msg = WM_WINDOWPOSCHANGING And Первоначальная.OKNO = 1 Then

            ' lParam points to a WINDOWPOS structure: two handle-sized fields, then x, y, cx, cy
            ' as 32-bit integers. Skipping IntPtr.Size * 2 bytes (8 on 32-bit, 16 on 64-bit) lands
            ' on x, and Rectangle's X, Y, Width, Height layout matches x, y, cx, cy.
            Dim pos As Rectangle = CType(
                                    Marshal.PtrToStructure(New IntPtr(m.LParam.ToInt64() + CLng(IntPtr.Size * 2)), GetType(Rectangle)),
                                    Rectangle
                                )

            ' WorkingArea is the screen minus taskbars and docked bars, so snapping keeps the
            ' window off them; the screen is chosen by the proposed rectangle, which gives
            ' multi-monitor support.
            Dim WorkingArea = Screen.FromRectangle(pos).WorkingArea
            ' A position on no screen at all, such as the one proposed on minimize, is left as is.
            If Screen.FromRectangle(pos).Bounds.IntersectsWith(pos) Then
            ' Left snap writes the x field. Example: working area Left 0, proposed X 7; 7 <= 0 +
            ' 10, so x becomes 0.
            If pos.X <= WorkingArea.Left + DISTANCE Then _
                Marshal.WriteInt32(
                    New IntPtr(m.LParam.ToInt64() + CLng(IntPtr.Size * 2)),
                    WorkingArea.Left
                )

            ' Right snap also writes x and runs after the left check, so a window touching both
            ' zones ends up right-aligned. Example: Right 1920, X 1615, Width 300; 1915 >= 1910,
            ' so x becomes 1620.
            If pos.X + pos.Width >= WorkingArea.Right - DISTANCE Then _
                Marshal.WriteInt32(
                    New IntPtr(m.LParam.ToInt64() + CLng(IntPtr.Size * 2)),
                    WorkingArea.Right - pos.Width
                )


            ' The y field sits 4 bytes after x. pos is not re-read after the writes above, so the
            ' vertical checks compare the originally proposed values.
            If pos.Y <= WorkingArea.Top + DISTANCE Then _
                Marshal.WriteInt32(
                    New IntPtr(m.LParam.ToInt64() + CLng(IntPtr.Size * 2 + 4)),
                    WorkingArea.Top
                )

            ' Bottom snap runs after the top check and wins over it. Example: Bottom 1040, Y 745,
            ' Height 290; 1035 >= 1030, so y becomes 750.
            If pos.Y + pos.Height >= WorkingArea.Bottom - DISTANCE Then _
                Marshal.WriteInt32(
                    New IntPtr(m.LParam.ToInt64() + CLng(IntPtr.Size * 2 + 4)),
                    WorkingArea.Bottom - pos.Height
                )
            End If
        End If

        ' Every message, changed or not, still goes to the base handler; skipping this would break
        ' all normal window processing.
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' Raw load Tag (column 1) of the support row being processed, overwritten for each support
    ''' row; public, so other code can read the last value.
    ''' </summary>
    Public NAGR As String = ""
    ''' <summary>
    ''' Raw cos φ Tag (column 2) paired with NAGR; its '^' slots line up with NAGR's slots by index.
    ''' </summary>
    Public KOS As String = ""
    Public Koff As Integer = 0
    ''' <summary>
    ''' Applies the theme colour, fills the start-row list and picks default modes; each block has
    ''' its own Try, so a failure in one does not stop the next.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' STILLEPRPO 0 keeps the designer colour, 1 gives dark grey and 2 gives maroon; the
            ' click handlers use the same three values to choose the row highlight colour.
            If Первоначальная.STILLEPRPO = 0 Then
            End If
            If Первоначальная.STILLEPRPO = 1 Then
                Me.BackColor = Color.FromArgb(64, 64, 64)
            End If
            If Первоначальная.STILLEPRPO = 2 Then
                Me.BackColor = Color.Maroon
            End If
        Catch ex As Exception
        End Try

        Try
            Label5.Text = "Cos φ"
        Catch ex As Exception
        End Try
        Try
            ' Item k of ComboBox1 stands for grid row k, because both click handlers start their
            ' row loop at ComboBox1.SelectedIndex; the list must stay in grid order with no extra
            ' items.
            ComboBox1.Items.Clear()
            ' Tab 0 means DataGridView1, any other tab means DataGridView11. The click handlers
            ' make the same choice on the same tab index, so the list always describes the grid
            ' they will edit.
            If Электрика.TabControl1.SelectedIndex = 0 Then
                Dim k As Integer
                For k = 0 To Электрика.DataGridView1.RowCount - 1
                    ' The label text is joined with the column 0 value of each row, shown as the
                    ' support number to start from.
                    ComboBox1.Items.Add("Начать с опоры №" + Электрика.DataGridView1.Rows(k).Cells(0).Value)
                Next
            Else
                Dim k As Integer
                For k = 0 To Электрика.DataGridView11.RowCount - 1
                    ComboBox1.Items.Add("Начать с опоры №" + Электрика.DataGridView11.Rows(k).Cells(0).Value)
                Next
            End If
            ' On an empty grid this assignment throws and the exception is swallowed, so ComboBox1
            ' is left with no selection.
            ComboBox1.SelectedIndex = 0
        Catch ex As Exception
        End Try

        Try
            ' Defaults the mode to the first entry when none is chosen; the resulting
            ' SelectedIndexChanged shows ComboBox3 and fills it in as well.
            If ComboBox2.Text = Nothing Then
                ComboBox2.SelectedIndex = 0
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Lets through digits, Backspace, ',' and '.', and discards every other typed character. It
    ''' does not limit how many separators are typed or where; TextBox2 is later checked with CDbl,
    ''' TextBox1 is not parsed.
    ''' </summary>
    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso CType(AscW(e.KeyChar), Keys) <> Keys.Back AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Turns every '.' into ',' so both separators end up as a comma. Setting Text raises
    ''' TextChanged again, but that second pass finds no '.' and stops. The text length stays the
    ''' same, so the saved caret position is still valid after the reset.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As System.EventArgs) Handles TextBox1.TextChanged
        Try
            Dim pos As Integer = TextBox1.SelectionStart

            If (TextBox1.Text.Contains(".")) Then
                TextBox1.Text = TextBox1.Text.Replace(".", ",")
                TextBox1.SelectionStart = pos
            End If
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Same filter as TextBox1, for the cos φ value that Button2 later limits to at most 1.
    ''' </summary>
    Private Sub TextBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox2.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso CType(AscW(e.KeyChar), Keys) <> Keys.Back AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Same '.'-to-',' step as TextBox1; the comma form is what gets stored in the cos φ Tags and
    ''' shown in column 2.
    ''' </summary>
    Private Sub TextBox2_TextChanged(sender As Object, e As System.EventArgs) Handles TextBox2.TextChanged
        Try
            Dim pos As Integer = TextBox2.SelectionStart

            If (TextBox2.Text.Contains(".")) Then
                TextBox2.Text = TextBox2.Text.Replace(".", ",")
                TextBox2.SelectionStart = pos
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Mode 0 always takes the phase from ComboBox3. Mode 1 takes it from ComboBox3 only where a
    ''' slot has no earlier entry. Mode 2 cycles phases by itself, so ComboBox3 is hidden; when it
    ''' is shown empty, its first item is selected.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        Try
            If ComboBox2.SelectedIndex < 2 Then
                ComboBox3.Visible = True
                If ComboBox3.Text = Nothing Then
                    ComboBox3.SelectedIndex = 0
                Else
                End If
            Else
                ComboBox3.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Validates input, asks for confirmation, then writes the new load and cos φ into every
    ''' eligible row from the chosen start row to the end. It then mirrors each row into
    ''' DataGridView100, refreshes display and colour, calls Электрика.ELRASCHET and closes.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            ' TEXT1 holds "<load> (<phase>);<line number>" for the current row. It is declared
            ' outside the row loop, so a row whose branch assigns nothing keeps the previous row's
            ' value.
            Dim TEXT1 As String = ""
            ' Only mode 0 needs ComboBox3 here; modes 1 and 2 go on without this check.
            If ComboBox2.SelectedIndex = 0 Then
                If ComboBox3.Text = Nothing Then
                    MsgBox("Выберите вид нагрузки!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
            Else
            End If

            ' CheckBox1 allows support rows and CheckBox2 allows subscriber rows; at least one
            ' must be ticked, or the loop below would skip every row.
            If CheckBox1.Checked = False And CheckBox2.Checked = False Then
                MsgBox("Выберите место нагрузки: на опоре или на абонентском ответвлении!!!", vbCritical + vbSystemModal, "Ошибка")
                Exit Sub
            End If

            ' The zero test is a plain string match, so "0" is rejected but "0,0" or "00" pass.
            If TextBox1.Text = "" Or TextBox2.Text = "" Or TextBox1.Text = "0" Or TextBox2.Text = "0" Then
                MsgBox("Заполните параметры!!!", vbCritical + vbSystemModal, "Ошибка")
                Exit Sub
            End If

            Try
                ' Only the cos φ box is parsed. A value above 1 is rejected, and text CDbl cannot
                ' read (for example "1,,2") lands in the Catch with the fill-in message. '-' can't
                ' be typed, so negative values don't occur.
                If CDbl(TextBox2.Text) > 1 Then
                    MsgBox("Косинус не может быть больше 1!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch
                MsgBox("Заполните параметры!!!", vbCritical + vbSystemModal, "Ошибка")
                Exit Sub
            End Try

            ' TopMostMsg keeps the confirmation above other windows; only Yes lets the run go on.
            Dim intResult As MsgBoxResult = MsgBox("Расставить нагрузку по трассе???", MsgBoxStyle.YesNoCancel + vbQuestion + TopMostMsg, "Сообщение")

            If intResult = MsgBoxResult.No Or intResult = MsgBoxResult.Cancel Or intResult = MsgBoxResult.Abort Or intResult = MsgBoxResult.Ignore Then Exit Sub
            ' Phase counter for mode 2. It is shared by all rows and both row kinds and is never
            ' reset inside the loop, so accepted rows get phases 1, 2, 3, 1, … in the order they
            ' are reached.
            Dim lip As Integer = 0
            If Электрика.TabControl1.SelectedIndex = 0 Then
                Dim i As Integer
                ' Rows above the chosen start row are not touched; with no selection (-1) the
                ' first Rows access throws and the outer Catch ends the run silently.
                For i = ComboBox1.SelectedIndex To Электрика.DataGridView1.RowCount - 1
                    'прорверка на въедлив.
                    Dim koff1 As Integer = 0
                    If CheckBox1.Checked = False Then 'опора
                        If Электрика.DataGridView1.Rows(i).Cells(8).Tag = 0 Then
                            koff1 = 1
                        End If
                    End If
                    If CheckBox2.Checked = False Then 'абонент
                        If Электрика.DataGridView1.Rows(i).Cells(8).Tag = 1 Then
                            koff1 = 1
                        End If
                    End If
                    ' A row showing "--/--" is skipped only if its load Tag already holds
                    ' something; one with an empty Tag still gets the load. 'And' evaluates both
                    ' comparisons.
                    If Электрика.DataGridView1.Rows(i).Cells(1).Value = "--/--" And Электрика.DataGridView1.Rows(i).Cells(1).Tag <> "" Then
                        koff1 = 1
                    End If
                    If koff1 <> 1 Then
                        ' Support rows keep one slot per line in their Tags, so only the slot of
                        ' the selected line changes and other lines' loads are kept.
                        If Электрика.DataGridView1.Rows(i).Cells(8).Tag = 0 Then
                            'опора
                            NAGR = Электрика.DataGridView1.Rows(i).Cells(1).Tag
                            KOS = Электрика.DataGridView1.Rows(i).Cells(2).Tag
                            ' An empty Tag means no list exists yet; the Else branch builds a new
                            ' one sized from DataGridView10.
                            If NAGR <> "" Then

                                ' Slot j belongs to line j. Example: "5 (3ф.);1^^2 (1ф.№1);3"
                                ' splits into three slots, the middle one empty; the number after
                                ' ';' is the slot index plus one.
                                Dim massrrr As String() = NAGR.Split("^")
                                Dim massxxx As String() = KOS.Split("^")

                                Dim j As Integer
                                ' Only the slot equal to LINIA is rewritten. When LINIA is past
                                ' the last slot nothing is replaced, the list is written back
                                ' unchanged and TEXT1 keeps its earlier value.
                                For j = 0 To massrrr.Length - 1
                                    If Электрика.LINIA = j Then
                                        If ComboBox2.SelectedIndex = 0 Then
                                            If ComboBox3.SelectedIndex = 0 Then
                                                ' Builds the entry from the typed load, the phase
                                                ' marker chosen in ComboBox3 and the one-based line
                                                ' number LINIA + 1.
                                                TEXT1 = TextBox1.Text + " (3ф.);" + CStr(Электрика.LINIA + 1)
                                            End If
                                            If ComboBox3.SelectedIndex = 1 Then
                                                TEXT1 = TextBox1.Text + " (1ф.№1);" + CStr(Электрика.LINIA + 1)
                                            End If
                                            If ComboBox3.SelectedIndex = 2 Then
                                                TEXT1 = TextBox1.Text + " (1ф.№2);" + CStr(Электрика.LINIA + 1)
                                            End If
                                            If ComboBox3.SelectedIndex = 3 Then
                                                TEXT1 = TextBox1.Text + " (1ф.№3);" + CStr(Электрика.LINIA + 1)
                                            End If
                                        End If
                                        ' Mode 1 changes only the value. An empty slot takes its
                                        ' phase from ComboBox3; a filled slot keeps the phase
                                        ' marker it already had.
                                        If ComboBox2.SelectedIndex = 1 Then
                                            If massrrr(j) = "" Then
                                                If ComboBox3.SelectedIndex = 0 Then
                                                    TEXT1 = TextBox1.Text + " (3ф.);" + CStr(Электрика.LINIA + 1)
                                                End If
                                                If ComboBox3.SelectedIndex = 1 Then
                                                    TEXT1 = TextBox1.Text + " (1ф.№1);" + CStr(Электрика.LINIA + 1)
                                                End If
                                                If ComboBox3.SelectedIndex = 2 Then
                                                    TEXT1 = TextBox1.Text + " (1ф.№2);" + CStr(Электрика.LINIA + 1)
                                                End If
                                                If ComboBox3.SelectedIndex = 3 Then
                                                    TEXT1 = TextBox1.Text + " (1ф.№3);" + CStr(Электрика.LINIA + 1)
                                                End If
                                            Else
                                                If massrrr(j).Contains(" (3ф.)") Then
                                                    TEXT1 = TextBox1.Text + " (3ф.);" + CStr(Электрика.LINIA + 1)
                                                End If
                                                If massrrr(j).Contains(" (1ф.№1)") Then
                                                    TEXT1 = TextBox1.Text + " (1ф.№1);" + CStr(Электрика.LINIA + 1)
                                                End If
                                                If massrrr(j).Contains(" (1ф.№2)") Then
                                                    TEXT1 = TextBox1.Text + " (1ф.№2);" + CStr(Электрика.LINIA + 1)
                                                End If
                                                If massrrr(j).Contains(" (1ф.№3)") Then
                                                    TEXT1 = TextBox1.Text + " (1ф.№3);" + CStr(Электрика.LINIA + 1)
                                                End If
                                            End If
                                        End If
                                        ' Mode 2 ignores ComboBox3 and gives the next phase in
                                        ' rotation through lip.
                                        If ComboBox2.SelectedIndex = 2 Then
                                            ' The checks run from 3 down to 0 so each pass matches
                                            ' exactly once. Trace: lip 0 gives №1 and becomes 1;
                                            ' next row gives №2 and 2; then №3 and 3; then 3
                                            ' resets to 0 and gives №1 again.
                                            If lip = 3 Then lip = 0
                                            If lip = 2 Then
                                                TEXT1 = TextBox1.Text + " (1ф.№3);" + CStr(Электрика.LINIA + 1)
                                                lip = lip + 1
                                            End If
                                            If lip = 1 Then
                                                TEXT1 = TextBox1.Text + " (1ф.№2);" + CStr(Электрика.LINIA + 1)
                                                lip = lip + 1
                                            End If
                                            If lip = 0 Then
                                                TEXT1 = TextBox1.Text + " (1ф.№1);" + CStr(Электрика.LINIA + 1)
                                                lip = lip + 1
                                            End If
                                        End If


                                        ' The cos φ slot with the same index is set next. If the
                                        ' cos list has fewer slots than the load list, that write
                                        ' throws and the outer Catch ends the whole run before the
                                        ' recalculation and closing.
                                        massrrr(j) = TEXT1


                                        massxxx(j) = TextBox2.Text
                                    End If
                                Next
                                Dim TEXTTR As String = ""
                                Dim TEXTKOS As String = ""
                                Dim p As Integer
                                ' Joins the slots back with '^' in the same order and count, so
                                ' every other line's entries stay at their index.
                                For p = 0 To massrrr.Length - 1
                                    If p = 0 Then
                                        TEXTTR = massrrr(p)
                                        TEXTKOS = massxxx(p)
                                    Else
                                        TEXTTR = TEXTTR + "^" + massrrr(p)
                                        TEXTKOS = TEXTKOS + "^" + massxxx(p)
                                    End If
                                Next
                                Электрика.DataGridView1.Rows(i).Cells(1).Tag = TEXTTR
                                Электрика.DataGridView1.Rows(i).Cells(2).Tag = TEXTKOS
                            Else
                                ' Builds a fresh list with one slot per row of DataGridView10, at
                                ' least one slot, with only slot LINIA filled.
                                Dim budet1 As String = ""
                                Dim budet2 As String = ""
                                Dim klk As Integer = Электрика.DataGridView10.RowCount - 1
                                If klk = -1 Then klk = 0
                                Dim g As Integer
                                ' Trace with 3 rows in DataGridView10 and LINIA = 1: g = 0 adds
                                ' nothing, g = 1 gives "^T", g = 2 gives "^T^". That makes three
                                ' slots: empty, T, empty. The cos list builds the same way.
                                For g = 0 To klk
                                    If Электрика.LINIA = g Then

                                        If ComboBox2.SelectedIndex = 0 Then
                                            If ComboBox3.SelectedIndex = 0 Then
                                                TEXT1 = TextBox1.Text + " (3ф.);" + CStr(Электрика.LINIA + 1)
                                            End If
                                            If ComboBox3.SelectedIndex = 1 Then
                                                TEXT1 = TextBox1.Text + " (1ф.№1);" + CStr(Электрика.LINIA + 1)
                                            End If
                                            If ComboBox3.SelectedIndex = 2 Then
                                                TEXT1 = TextBox1.Text + " (1ф.№2);" + CStr(Электрика.LINIA + 1)
                                            End If
                                            If ComboBox3.SelectedIndex = 3 Then
                                                TEXT1 = TextBox1.Text + " (1ф.№3);" + CStr(Электрика.LINIA + 1)
                                            End If
                                        End If
                                        ' With no earlier entry there is no phase to keep, so mode
                                        ' 1 here behaves like mode 0.
                                        If ComboBox2.SelectedIndex = 1 Then
                                            If ComboBox3.SelectedIndex = 0 Then
                                                TEXT1 = TextBox1.Text + " (3ф.);" + CStr(Электрика.LINIA + 1)
                                            End If
                                            If ComboBox3.SelectedIndex = 1 Then
                                                TEXT1 = TextBox1.Text + " (1ф.№1);" + CStr(Электрика.LINIA + 1)
                                            End If
                                            If ComboBox3.SelectedIndex = 2 Then
                                                TEXT1 = TextBox1.Text + " (1ф.№2);" + CStr(Электрика.LINIA + 1)
                                            End If
                                            If ComboBox3.SelectedIndex = 3 Then
                                                TEXT1 = TextBox1.Text + " (1ф.№3);" + CStr(Электрика.LINIA + 1)
                                            End If
                                        End If
                                        If ComboBox2.SelectedIndex = 2 Then
                                            If lip = 3 Then lip = 0
                                            If lip = 2 Then
                                                TEXT1 = TextBox1.Text + " (1ф.№3);" + CStr(Электрика.LINIA + 1)
                                                lip = lip + 1
                                            End If
                                            If lip = 1 Then
                                                TEXT1 = TextBox1.Text + " (1ф.№2);" + CStr(Электрика.LINIA + 1)
                                                lip = lip + 1
                                            End If
                                            If lip = 0 Then
                                                TEXT1 = TextBox1.Text + " (1ф.№1);" + CStr(Электрика.LINIA + 1)
                                                lip = lip + 1
                                            End If
                                        End If

                                        ' The first slot gets no leading '^'; every later slot is
                                        ' prefixed with one, so the separator count is always the
                                        ' slot count minus one.
                                        If g = 0 Then
                                            budet1 = TEXT1
                                            budet2 = TextBox2.Text
                                        Else
                                            budet1 = budet1 + "^" + TEXT1
                                            budet2 = budet2 + "^" + TextBox2.Text
                                        End If
                                    Else
                                        ' Lines other than the selected one get an empty slot, so
                                        ' the list stays aligned by index.
                                        If g <> 0 Then
                                            budet1 = budet1 + "^"
                                            budet2 = budet2 + "^"
                                        End If
                                    End If
                                Next
                                Электрика.DataGridView1.Rows(i).Cells(1).Tag = budet1
                                Электрика.DataGridView1.Rows(i).Cells(2).Tag = budet2
                            End If
                        Else
                            'абонент
                            If ComboBox2.SelectedIndex = 0 Then
                                ' Subscriber rows hold one entry, not a per-line list; the new
                                ' entry replaces the old one, whichever line it had.
                                If ComboBox3.SelectedIndex = 0 Then
                                    TEXT1 = TextBox1.Text + " (3ф.);" + CStr(Электрика.LINIA + 1)
                                End If
                                If ComboBox3.SelectedIndex = 1 Then
                                    TEXT1 = TextBox1.Text + " (1ф.№1);" + CStr(Электрика.LINIA + 1)
                                End If
                                If ComboBox3.SelectedIndex = 2 Then
                                    TEXT1 = TextBox1.Text + " (1ф.№2);" + CStr(Электрика.LINIA + 1)
                                End If
                                If ComboBox3.SelectedIndex = 3 Then
                                    TEXT1 = TextBox1.Text + " (1ф.№3);" + CStr(Электрика.LINIA + 1)
                                End If
                            End If
                            If ComboBox2.SelectedIndex = 1 Then
                                ' Mode 1 on a subscriber row checks the whole Tag for an existing
                                ' phase marker and keeps it; an empty Tag takes the phase from
                                ' ComboBox3.
                                If Электрика.DataGridView1.Rows(i).Cells(1).Tag = "" Then
                                    If ComboBox3.SelectedIndex = 0 Then
                                        TEXT1 = TextBox1.Text + " (3ф.);" + CStr(Электрика.LINIA + 1)
                                    End If
                                    If ComboBox3.SelectedIndex = 1 Then
                                        TEXT1 = TextBox1.Text + " (1ф.№1);" + CStr(Электрика.LINIA + 1)
                                    End If
                                    If ComboBox3.SelectedIndex = 2 Then
                                        TEXT1 = TextBox1.Text + " (1ф.№2);" + CStr(Электрика.LINIA + 1)
                                    End If
                                    If ComboBox3.SelectedIndex = 3 Then
                                        TEXT1 = TextBox1.Text + " (1ф.№3);" + CStr(Электрика.LINIA + 1)
                                    End If
                                Else
                                    If Электрика.DataGridView1.Rows(i).Cells(1).Tag.Contains(" (3ф.)") = True Then
                                        TEXT1 = TextBox1.Text + " (3ф.);" + CStr(Электрика.LINIA + 1)
                                    End If
                                    If Электрика.DataGridView1.Rows(i).Cells(1).Tag.Contains(" (1ф.№1)") = True Then
                                        TEXT1 = TextBox1.Text + " (1ф.№1);" + CStr(Электрика.LINIA + 1)
                                    End If
                                    If Электрика.DataGridView1.Rows(i).Cells(1).Tag.Contains(" (1ф.№2)") = True Then
                                        TEXT1 = TextBox1.Text + " (1ф.№2);" + CStr(Электрика.LINIA + 1)
                                    End If
                                    If Электрика.DataGridView1.Rows(i).Cells(1).Tag.Contains(" (1ф.№3)") = True Then
                                        TEXT1 = TextBox1.Text + " (1ф.№3);" + CStr(Электрика.LINIA + 1)
                                    End If
                                End If
                            End If
                            ' Shares lip with support rows, so the rotation goes on across both
                            ' kinds of row.
                            If ComboBox2.SelectedIndex = 2 Then
                                If lip = 3 Then lip = 0
                                If lip = 2 Then
                                    TEXT1 = TextBox1.Text + " (1ф.№3);" + CStr(Электрика.LINIA + 1)
                                    lip = lip + 1
                                End If
                                If lip = 1 Then
                                    TEXT1 = TextBox1.Text + " (1ф.№2);" + CStr(Электрика.LINIA + 1)
                                    lip = lip + 1
                                End If
                                If lip = 0 Then
                                    TEXT1 = TextBox1.Text + " (1ф.№1);" + CStr(Электрика.LINIA + 1)
                                    lip = lip + 1
                                End If
                            End If
                            Электрика.DataGridView1.Rows(i).Cells(1).Tag = TEXT1
                            Электрика.DataGridView1.Rows(i).Cells(2).Tag = TextBox2.Text
                        End If

                        ' Column 0's Tag is the matching row index in DataGridView100; columns 18
                        ' and 20 there get the full Tags, so that grid holds the same data.
                        Try
                            ' If the Tag is missing or out of range, the Catch skips both the
                            ' mirror and the display update for this row.
                            Dim lopd As Integer = Электрика.DataGridView1.Rows(i).Cells(0).Tag
                            Электрика.DataGridView100.Rows(lopd).Cells(18).Value = Электрика.DataGridView1.Rows(i).Cells(1).Tag
                            Электрика.DataGridView100.Rows(lopd).Cells(20).Value = Электрика.DataGridView1.Rows(i).Cells(2).Tag
                            Электрика.DataGridView1.Rows(i).Cells(1).Value = TEXT1.Substring(0, TEXT1.IndexOf(";"))
                            Электрика.DataGridView1.Rows(i).Cells(2).Value = TextBox2.Text
                        Catch ex As Exception
                        End Try
                        ' Rows with visible load text are highlighted in the theme colour and rows
                        ' with empty text go white; the check reads the value just written.
                        Try
                            If Электрика.DataGridView1(1, i).Value <> "" Then
                                Dim y As Integer
                                For y = 0 To Электрика.DataGridView1.ColumnCount - 1
                                    ' One highlight colour per STILLEPRPO value 0, 1 or 2,
                                    ' matching the themes set in Form1_Load; any other value
                                    ' leaves the cells as they were.
                                    If Первоначальная.STILLEPRPO = 0 Then Электрика.DataGridView1.Rows(i).Cells(y).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    If Первоначальная.STILLEPRPO = 1 Then Электрика.DataGridView1.Rows(i).Cells(y).Style.BackColor = Color.FromArgb(224, 224, 224)
                                    If Первоначальная.STILLEPRPO = 2 Then Электрика.DataGridView1.Rows(i).Cells(y).Style.BackColor = Color.MistyRose
                                Next
                            Else
                                Dim y As Integer
                                For y = 0 To Электрика.DataGridView1.ColumnCount - 1
                                    Электрика.DataGridView1.Rows(i).Cells(y).Style.BackColor = Color.White
                                Next
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                Next
            Else
                ' Mirrors the branch above for DataGridView11, using LINIA1 as the line index and
                ' DataGridView101 to size new lists, while still writing into the same
                ' DataGridView100.
                Dim i As Integer
                For i = ComboBox1.SelectedIndex To Электрика.DataGridView11.RowCount - 1
                    'прорверка на въедлив.
                    Dim koff1 As Integer = 0
                    If CheckBox1.Checked = False Then 'опора
                        If Электрика.DataGridView11.Rows(i).Cells(8).Tag = 0 Then
                            koff1 = 1
                        End If
                    End If
                    If CheckBox2.Checked = False Then 'абонент
                        If Электрика.DataGridView11.Rows(i).Cells(8).Tag = 1 Then
                            koff1 = 1
                        End If
                    End If
                    ' Same skip rule as for DataGridView1: "--/--" rows are skipped only when
                    ' their load Tag is not empty.
                    If Электрика.DataGridView11.Rows(i).Cells(1).Value = "--/--" And Электрика.DataGridView11.Rows(i).Cells(1).Tag <> "" Then
                        koff1 = 1
                    End If
                    If koff1 <> 1 Then
                        If Электрика.DataGridView11.Rows(i).Cells(8).Tag = 0 Then
                            'опора
                            NAGR = Электрика.DataGridView11.Rows(i).Cells(1).Tag
                            KOS = Электрика.DataGridView11.Rows(i).Cells(2).Tag
                            If NAGR <> "" Then

                                Dim massrrr As String() = NAGR.Split("^")
                                Dim massxxx As String() = KOS.Split("^")

                                Dim j As Integer
                                For j = 0 To massrrr.Length - 1
                                    ' LINIA1 picks the slot here, so loads on this tab go to a
                                    ' separate line numbering from LINIA.
                                    If Электрика.LINIA1 = j Then
                                        If ComboBox2.SelectedIndex = 0 Then
                                            If ComboBox3.SelectedIndex = 0 Then
                                                TEXT1 = TextBox1.Text + " (3ф.);" + CStr(Электрика.LINIA1 + 1)
                                            End If
                                            If ComboBox3.SelectedIndex = 1 Then
                                                TEXT1 = TextBox1.Text + " (1ф.№1);" + CStr(Электрика.LINIA1 + 1)
                                            End If
                                            If ComboBox3.SelectedIndex = 2 Then
                                                TEXT1 = TextBox1.Text + " (1ф.№2);" + CStr(Электрика.LINIA1 + 1)
                                            End If
                                            If ComboBox3.SelectedIndex = 3 Then
                                                TEXT1 = TextBox1.Text + " (1ф.№3);" + CStr(Электрика.LINIA1 + 1)
                                            End If
                                        End If
                                        If ComboBox2.SelectedIndex = 1 Then
                                            If massrrr(j) = "" Then
                                                If ComboBox3.SelectedIndex = 0 Then
                                                    TEXT1 = TextBox1.Text + " (3ф.);" + CStr(Электрика.LINIA1 + 1)
                                                End If
                                                If ComboBox3.SelectedIndex = 1 Then
                                                    TEXT1 = TextBox1.Text + " (1ф.№1);" + CStr(Электрика.LINIA1 + 1)
                                                End If
                                                If ComboBox3.SelectedIndex = 2 Then
                                                    TEXT1 = TextBox1.Text + " (1ф.№2);" + CStr(Электрика.LINIA1 + 1)
                                                End If
                                                If ComboBox3.SelectedIndex = 3 Then
                                                    TEXT1 = TextBox1.Text + " (1ф.№3);" + CStr(Электрика.LINIA1 + 1)
                                                End If
                                            Else
                                                If massrrr(j).Contains(" (3ф.)") Then
                                                    TEXT1 = TextBox1.Text + " (3ф.);" + CStr(Электрика.LINIA1 + 1)
                                                End If
                                                If massrrr(j).Contains(" (1ф.№1)") Then
                                                    TEXT1 = TextBox1.Text + " (1ф.№1);" + CStr(Электрика.LINIA1 + 1)
                                                End If
                                                If massrrr(j).Contains(" (1ф.№2)") Then
                                                    TEXT1 = TextBox1.Text + " (1ф.№2);" + CStr(Электрика.LINIA1 + 1)
                                                End If
                                                If massrrr(j).Contains(" (1ф.№3)") Then
                                                    TEXT1 = TextBox1.Text + " (1ф.№3);" + CStr(Электрика.LINIA1 + 1)
                                                End If
                                            End If
                                        End If
                                        If ComboBox2.SelectedIndex = 2 Then
                                            If lip = 3 Then lip = 0
                                            If lip = 2 Then
                                                TEXT1 = TextBox1.Text + " (1ф.№3);" + CStr(Электрика.LINIA1 + 1)
                                                lip = lip + 1
                                            End If
                                            If lip = 1 Then
                                                TEXT1 = TextBox1.Text + " (1ф.№2);" + CStr(Электрика.LINIA1 + 1)
                                                lip = lip + 1
                                            End If
                                            If lip = 0 Then
                                                TEXT1 = TextBox1.Text + " (1ф.№1);" + CStr(Электрика.LINIA1 + 1)
                                                lip = lip + 1
                                            End If
                                        End If


                                        massrrr(j) = TEXT1


                                        massxxx(j) = TextBox2.Text
                                    End If
                                Next
                                Dim TEXTTR As String = ""
                                Dim TEXTKOS As String = ""
                                Dim p As Integer
                                For p = 0 To massrrr.Length - 1
                                    If p = 0 Then
                                        TEXTTR = massrrr(p)
                                        TEXTKOS = massxxx(p)
                                    Else
                                        TEXTTR = TEXTTR + "^" + massrrr(p)
                                        TEXTKOS = TEXTKOS + "^" + massxxx(p)
                                    End If
                                Next
                                Электрика.DataGridView11.Rows(i).Cells(1).Tag = TEXTTR
                                Электрика.DataGridView11.Rows(i).Cells(2).Tag = TEXTKOS
                            Else
                                Dim budet1 As String = ""
                                Dim budet2 As String = ""
                                ' New lists on this tab are sized from DataGridView101's row
                                ' count, at least one slot.
                                Dim klk As Integer = Электрика.DataGridView101.RowCount - 1
                                If klk = -1 Then klk = 0
                                Dim g As Integer
                                For g = 0 To klk
                                    If Электрика.LINIA1 = g Then

                                        If ComboBox2.SelectedIndex = 0 Then
                                            If ComboBox3.SelectedIndex = 0 Then
                                                TEXT1 = TextBox1.Text + " (3ф.);" + CStr(Электрика.LINIA1 + 1)
                                            End If
                                            If ComboBox3.SelectedIndex = 1 Then
                                                TEXT1 = TextBox1.Text + " (1ф.№1);" + CStr(Электрика.LINIA1 + 1)
                                            End If
                                            If ComboBox3.SelectedIndex = 2 Then
                                                TEXT1 = TextBox1.Text + " (1ф.№2);" + CStr(Электрика.LINIA1 + 1)
                                            End If
                                            If ComboBox3.SelectedIndex = 3 Then
                                                TEXT1 = TextBox1.Text + " (1ф.№3);" + CStr(Электрика.LINIA1 + 1)
                                            End If
                                        End If
                                        If ComboBox2.SelectedIndex = 1 Then
                                            If ComboBox3.SelectedIndex = 0 Then
                                                TEXT1 = TextBox1.Text + " (3ф.);" + CStr(Электрика.LINIA1 + 1)
                                            End If
                                            If ComboBox3.SelectedIndex = 1 Then
                                                TEXT1 = TextBox1.Text + " (1ф.№1);" + CStr(Электрика.LINIA1 + 1)
                                            End If
                                            If ComboBox3.SelectedIndex = 2 Then
                                                TEXT1 = TextBox1.Text + " (1ф.№2);" + CStr(Электрика.LINIA1 + 1)
                                            End If
                                            If ComboBox3.SelectedIndex = 3 Then
                                                TEXT1 = TextBox1.Text + " (1ф.№3);" + CStr(Электрика.LINIA1 + 1)
                                            End If
                                        End If
                                        If ComboBox2.SelectedIndex = 2 Then
                                            If lip = 3 Then lip = 0
                                            If lip = 2 Then
                                                TEXT1 = TextBox1.Text + " (1ф.№3);" + CStr(Электрика.LINIA1 + 1)
                                                lip = lip + 1
                                            End If
                                            If lip = 1 Then
                                                TEXT1 = TextBox1.Text + " (1ф.№2);" + CStr(Электрика.LINIA1 + 1)
                                                lip = lip + 1
                                            End If
                                            If lip = 0 Then
                                                TEXT1 = TextBox1.Text + " (1ф.№1);" + CStr(Электрика.LINIA1 + 1)
                                                lip = lip + 1
                                            End If
                                        End If

                                        If g = 0 Then
                                            budet1 = TEXT1
                                            budet2 = TextBox2.Text
                                        Else
                                            budet1 = budet1 + "^" + TEXT1
                                            budet2 = budet2 + "^" + TextBox2.Text
                                        End If
                                    Else
                                        If g <> 0 Then
                                            budet1 = budet1 + "^"
                                            budet2 = budet2 + "^"
                                        End If
                                    End If
                                Next
                                Электрика.DataGridView11.Rows(i).Cells(1).Tag = budet1
                                Электрика.DataGridView11.Rows(i).Cells(2).Tag = budet2
                            End If
                        Else
                            'абонент
                            If ComboBox2.SelectedIndex = 0 Then
                                If ComboBox3.SelectedIndex = 0 Then
                                    TEXT1 = TextBox1.Text + " (3ф.);" + CStr(Электрика.LINIA1 + 1)
                                End If
                                If ComboBox3.SelectedIndex = 1 Then
                                    TEXT1 = TextBox1.Text + " (1ф.№1);" + CStr(Электрика.LINIA1 + 1)
                                End If
                                If ComboBox3.SelectedIndex = 2 Then
                                    TEXT1 = TextBox1.Text + " (1ф.№2);" + CStr(Электрика.LINIA1 + 1)
                                End If
                                If ComboBox3.SelectedIndex = 3 Then
                                    TEXT1 = TextBox1.Text + " (1ф.№3);" + CStr(Электрика.LINIA1 + 1)
                                End If
                            End If
                            If ComboBox2.SelectedIndex = 1 Then
                                If Электрика.DataGridView11.Rows(i).Cells(1).Tag = "" Then
                                    If ComboBox3.SelectedIndex = 0 Then
                                        TEXT1 = TextBox1.Text + " (3ф.);" + CStr(Электрика.LINIA1 + 1)
                                    End If
                                    If ComboBox3.SelectedIndex = 1 Then
                                        TEXT1 = TextBox1.Text + " (1ф.№1);" + CStr(Электрика.LINIA1 + 1)
                                    End If
                                    If ComboBox3.SelectedIndex = 2 Then
                                        TEXT1 = TextBox1.Text + " (1ф.№2);" + CStr(Электрика.LINIA1 + 1)
                                    End If
                                    If ComboBox3.SelectedIndex = 3 Then
                                        TEXT1 = TextBox1.Text + " (1ф.№3);" + CStr(Электрика.LINIA1 + 1)
                                    End If
                                Else
                                    If Электрика.DataGridView11.Rows(i).Cells(1).Tag.Contains(" (3ф.)") = True Then
                                        TEXT1 = TextBox1.Text + " (3ф.);" + CStr(Электрика.LINIA1 + 1)
                                    End If
                                    If Электрика.DataGridView11.Rows(i).Cells(1).Tag.Contains(" (1ф.№1)") = True Then
                                        TEXT1 = TextBox1.Text + " (1ф.№1);" + CStr(Электрика.LINIA1 + 1)
                                    End If
                                    If Электрика.DataGridView11.Rows(i).Cells(1).Tag.Contains(" (1ф.№2)") = True Then
                                        TEXT1 = TextBox1.Text + " (1ф.№2);" + CStr(Электрика.LINIA1 + 1)
                                    End If
                                    If Электрика.DataGridView11.Rows(i).Cells(1).Tag.Contains(" (1ф.№3)") = True Then
                                        TEXT1 = TextBox1.Text + " (1ф.№3);" + CStr(Электрика.LINIA1 + 1)
                                    End If
                                End If
                            End If
                            If ComboBox2.SelectedIndex = 2 Then
                                If lip = 3 Then lip = 0
                                If lip = 2 Then
                                    TEXT1 = TextBox1.Text + " (1ф.№3);" + CStr(Электрика.LINIA1 + 1)
                                    lip = lip + 1
                                End If
                                If lip = 1 Then
                                    TEXT1 = TextBox1.Text + " (1ф.№2);" + CStr(Электрика.LINIA1 + 1)
                                    lip = lip + 1
                                End If
                                If lip = 0 Then
                                    TEXT1 = TextBox1.Text + " (1ф.№1);" + CStr(Электрика.LINIA1 + 1)
                                    lip = lip + 1
                                End If
                            End If
                            Электрика.DataGridView11.Rows(i).Cells(1).Tag = TEXT1
                            Электрика.DataGridView11.Rows(i).Cells(2).Tag = TextBox2.Text
                        End If

                        Try
                            ' Both tabs mirror into DataGridView100 through the row index in
                            ' column 0's Tag.
                            Dim lopd As Integer = Электрика.DataGridView11.Rows(i).Cells(0).Tag
                            Электрика.DataGridView100.Rows(lopd).Cells(18).Value = Электрика.DataGridView11.Rows(i).Cells(1).Tag
                            Электрика.DataGridView100.Rows(lopd).Cells(20).Value = Электрика.DataGridView11.Rows(i).Cells(2).Tag
                            Электрика.DataGridView11.Rows(i).Cells(1).Value = TEXT1.Substring(0, TEXT1.IndexOf(";"))
                            Электрика.DataGridView11.Rows(i).Cells(2).Value = TextBox2.Text
                        Catch ex As Exception
                        End Try
                        Try
                            If Электрика.DataGridView11(1, i).Value <> "" Then
                                Dim y As Integer
                                For y = 0 To Электрика.DataGridView11.ColumnCount - 1
                                    If Первоначальная.STILLEPRPO = 0 Then Электрика.DataGridView11.Rows(i).Cells(y).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    If Первоначальная.STILLEPRPO = 1 Then Электрика.DataGridView11.Rows(i).Cells(y).Style.BackColor = Color.FromArgb(224, 224, 224)
                                    If Первоначальная.STILLEPRPO = 2 Then Электрика.DataGridView11.Rows(i).Cells(y).Style.BackColor = Color.MistyRose
                                Next
                            Else
                                Dim y As Integer
                                For y = 0 To Электрика.DataGridView11.ColumnCount - 1
                                    Электрика.DataGridView11.Rows(i).Cells(y).Style.BackColor = Color.White
                                Next
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                Next
            End If
            ' The toast is shown, then Электрика.ELRASCHET recalculates from the updated grids,
            ' then the form closes. An exception anywhere earlier jumps to the outer Catch and
            ' skips all three, leaving the rows already written as they are.
            Try
                ' Both Random calls have equal bounds, so the toast always gets 2000 and height
                ' 100.
                Dim f As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                f.Height = rng.Next(100, 100)
                f.Show()
            Catch ex As Exception
            End Try
            Электрика.ELRASCHET()
            Me.Close()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Clears the selected line's load and cos φ on every eligible row from the chosen start row to
    ''' the end. It uses the same row selection, mirroring and recolouring as Button2, without the
    ''' value checks.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            Dim TEXT1 As String = ""


            ' Only the location filter is checked; load, cos φ and the mode combos play no part in
            ' removal.
            If CheckBox1.Checked = False And CheckBox2.Checked = False Then
                MsgBox("Выберите место нагрузки: на опоре или на абонентском ответвлении!!!", vbCritical + vbSystemModal, "Ошибка")
                Exit Sub
            End If

            ' The same Yes-only confirmation as adding, kept on top by TopMostMsg.
            Dim intResult As MsgBoxResult = MsgBox("Удалить всю нагрузку на выбранной линии???", MsgBoxStyle.YesNoCancel + vbQuestion + TopMostMsg, "Сообщение")

            If intResult = MsgBoxResult.No Or intResult = MsgBoxResult.Cancel Or intResult = MsgBoxResult.Abort Or intResult = MsgBoxResult.Ignore Then Exit Sub
            Dim lip As Integer = 0
            If Электрика.TabControl1.SelectedIndex = 0 Then
                Dim i As Integer
                For i = ComboBox1.SelectedIndex To Электрика.DataGridView1.RowCount - 1
                    'прорверка на въедлив.
                    Dim koff1 As Integer = 0
                    If CheckBox1.Checked = False Then 'опора
                        If Электрика.DataGridView1.Rows(i).Cells(8).Tag = 0 Then
                            koff1 = 1
                        End If
                    End If
                    If CheckBox2.Checked = False Then 'абонент
                        If Электрика.DataGridView1.Rows(i).Cells(8).Tag = 1 Then
                            koff1 = 1
                        End If
                    End If
                    ' Any row showing "--/--" is skipped whatever its Tag holds. This is stricter
                    ' than in Button2, so subscriber rows already cleared here are not cleared
                    ' again.
                    If Электрика.DataGridView1.Rows(i).Cells(1).Value = "--/--" Then
                        koff1 = 1
                    End If
                    If koff1 <> 1 Then
                        If Электрика.DataGridView1.Rows(i).Cells(8).Tag = 0 Then
                            'опора
                            NAGR = Электрика.DataGridView1.Rows(i).Cells(1).Tag
                            KOS = Электрика.DataGridView1.Rows(i).Cells(2).Tag
                            If NAGR <> "" Then

                                Dim massrrr As String() = NAGR.Split("^")
                                Dim massxxx As String() = KOS.Split("^")

                                Dim j As Integer
                                For j = 0 To massrrr.Length - 1
                                    ' Blanks only the selected line's slot in both lists; the slot
                                    ' count and every other line's entry stay as they were.
                                    If Электрика.LINIA = j Then
                                        massrrr(j) = ""
                                        massxxx(j) = ""
                                    End If
                                Next
                                Dim TEXTTR As String = ""
                                Dim TEXTKOS As String = ""
                                Dim p As Integer
                                For p = 0 To massrrr.Length - 1
                                    If p = 0 Then
                                        TEXTTR = massrrr(p)
                                        TEXTKOS = massxxx(p)
                                    Else
                                        TEXTTR = TEXTTR + "^" + massrrr(p)
                                        TEXTKOS = TEXTKOS + "^" + massxxx(p)
                                    End If
                                Next
                                Электрика.DataGridView1.Rows(i).Cells(1).Tag = TEXTTR
                                Электрика.DataGridView1.Rows(i).Cells(2).Tag = TEXTKOS
                            Else
                                ' With no list yet, builds an all-empty list of the usual size.
                                ' Three rows in DataGridView10 give "^^", three empty slots.
                                Dim budet1 As String = ""
                                Dim budet2 As String = ""
                                Dim klk As Integer = Электрика.DataGridView10.RowCount - 1
                                If klk = -1 Then klk = 0
                                Dim g As Integer
                                For g = 0 To klk
                                    If Электрика.LINIA = g Then
                                        ' At the selected line g = 0 leaves the string empty, and
                                        ' any later g adds a '^' just as other lines do, so no
                                        ' slot gets content.
                                        If g = 0 Then
                                            budet1 = ""
                                            budet2 = ""
                                        Else
                                            budet1 = budet1 + "^"
                                            budet2 = budet2 + "^"
                                        End If
                                    Else
                                        If g <> 0 Then
                                            budet1 = budet1 + "^"
                                            budet2 = budet2 + "^"
                                        End If
                                    End If
                                Next
                                Электрика.DataGridView1.Rows(i).Cells(1).Tag = budet1
                                Электрика.DataGridView1.Rows(i).Cells(2).Tag = budet2
                            End If
                        Else
                            'абонент
                            Электрика.DataGridView1.Rows(i).Cells(1).Tag = ""
                            Электрика.DataGridView1.Rows(i).Cells(2).Tag = ""
                        End If

                        ' Mirrors the cleared Tags into DataGridView100 before the display text is
                        ' changed.
                        Try
                            Dim lopd As Integer = Электрика.DataGridView1.Rows(i).Cells(0).Tag
                            Электрика.DataGridView100.Rows(lopd).Cells(18).Value = Электрика.DataGridView1.Rows(i).Cells(1).Tag
                            Электрика.DataGridView100.Rows(lopd).Cells(20).Value = Электрика.DataGridView1.Rows(i).Cells(2).Tag

                            ' Support rows show empty text and subscriber rows show "--/--". A
                            ' support row's text is cleared even when other lines' slots still
                            ' hold loads.
                            If Электрика.DataGridView1.Rows(i).Cells(8).Tag = 0 Then
                                Электрика.DataGridView1.Rows(i).Cells(1).Value = ""
                                Электрика.DataGridView1.Rows(i).Cells(2).Value = ""
                            Else
                                Электрика.DataGridView1.Rows(i).Cells(1).Value = "--/--"
                                Электрика.DataGridView1.Rows(i).Cells(2).Value = "--/--"
                            End If
                        Catch ex As Exception
                        End Try
                        Try
                            ' Subscriber rows now read "--/--", which is not empty, so they get
                            ' the highlight colour; cleared support rows turn white.
                            If Электрика.DataGridView1(1, i).Value <> "" Then
                                Dim y As Integer
                                For y = 0 To Электрика.DataGridView1.ColumnCount - 1
                                    If Первоначальная.STILLEPRPO = 0 Then Электрика.DataGridView1.Rows(i).Cells(y).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    If Первоначальная.STILLEPRPO = 1 Then Электрика.DataGridView1.Rows(i).Cells(y).Style.BackColor = Color.FromArgb(224, 224, 224)
                                    If Первоначальная.STILLEPRPO = 2 Then Электрика.DataGridView1.Rows(i).Cells(y).Style.BackColor = Color.MistyRose
                                Next
                            Else
                                Dim y As Integer
                                For y = 0 To Электрика.DataGridView1.ColumnCount - 1
                                    Электрика.DataGridView1.Rows(i).Cells(y).Style.BackColor = Color.White
                                Next
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                Next
            Else
                ' Mirrors the removal for DataGridView11, with LINIA1 as the slot and
                ' DataGridView101 sizing new lists.
                Dim i As Integer
                For i = ComboBox1.SelectedIndex To Электрика.DataGridView11.RowCount - 1
                    'прорверка на въедлив.
                    Dim koff1 As Integer = 0
                    If CheckBox1.Checked = False Then 'опора
                        If Электрика.DataGridView11.Rows(i).Cells(8).Tag = 0 Then
                            koff1 = 1
                        End If
                    End If
                    If CheckBox2.Checked = False Then 'абонент
                        If Электрика.DataGridView11.Rows(i).Cells(8).Tag = 1 Then
                            koff1 = 1
                        End If
                    End If
                    ' Same strict rule as for DataGridView1: every "--/--" row is skipped.
                    If Электрика.DataGridView11.Rows(i).Cells(1).Value = "--/--" Then
                        koff1 = 1
                    End If
                    If koff1 <> 1 Then
                        If Электрика.DataGridView11.Rows(i).Cells(8).Tag = 0 Then
                            'опора
                            NAGR = Электрика.DataGridView11.Rows(i).Cells(1).Tag
                            KOS = Электрика.DataGridView11.Rows(i).Cells(2).Tag
                            If NAGR <> "" Then

                                Dim massrrr As String() = NAGR.Split("^")
                                Dim massxxx As String() = KOS.Split("^")

                                Dim j As Integer
                                For j = 0 To massrrr.Length - 1
                                    ' Only slot LINIA1 is blanked; the other slots are joined back
                                    ' unchanged.
                                    If Электрика.LINIA1 = j Then
                                        massrrr(j) = ""
                                        massxxx(j) = ""
                                    End If
                                Next
                                Dim TEXTTR As String = ""
                                Dim TEXTKOS As String = ""
                                Dim p As Integer
                                For p = 0 To massrrr.Length - 1
                                    If p = 0 Then
                                        TEXTTR = massrrr(p)
                                        TEXTKOS = massxxx(p)
                                    Else
                                        TEXTTR = TEXTTR + "^" + massrrr(p)
                                        TEXTKOS = TEXTKOS + "^" + massxxx(p)
                                    End If
                                Next
                                Электрика.DataGridView11.Rows(i).Cells(1).Tag = TEXTTR
                                Электрика.DataGridView11.Rows(i).Cells(2).Tag = TEXTKOS
                            Else
                                Dim budet1 As String = ""
                                Dim budet2 As String = ""
                                ' An empty DataGridView101 still gives one slot.
                                Dim klk As Integer = Электрика.DataGridView101.RowCount - 1
                                If klk = -1 Then klk = 0
                                Dim g As Integer
                                For g = 0 To klk
                                    If Электрика.LINIA1 = g Then
                                        If g = 0 Then
                                            budet1 = ""
                                            budet2 = ""
                                        Else
                                            budet1 = budet1 + "^"
                                            budet2 = budet2 + "^"
                                        End If
                                    Else
                                        If g <> 0 Then
                                            budet1 = budet1 + "^"
                                            budet2 = budet2 + "^"
                                        End If
                                    End If
                                Next
                                Электрика.DataGridView11.Rows(i).Cells(1).Tag = budet1
                                Электрика.DataGridView11.Rows(i).Cells(2).Tag = budet2
                            End If
                        Else
                            'абонент
                            Электрика.DataGridView11.Rows(i).Cells(1).Tag = ""
                            Электрика.DataGridView11.Rows(i).Cells(2).Tag = ""
                        End If

                        Try
                            Dim lopd As Integer = Электрика.DataGridView11.Rows(i).Cells(0).Tag
                            Электрика.DataGridView100.Rows(lopd).Cells(18).Value = Электрика.DataGridView11.Rows(i).Cells(1).Tag
                            Электрика.DataGridView100.Rows(lopd).Cells(20).Value = Электрика.DataGridView11.Rows(i).Cells(2).Tag

                            ' The display text of each row is reset by its row kind, as on the
                            ' first tab.
                            If Электрика.DataGridView11.Rows(i).Cells(8).Tag = 0 Then
                                Электрика.DataGridView11.Rows(i).Cells(1).Value = ""
                                Электрика.DataGridView11.Rows(i).Cells(2).Value = ""
                            Else
                                Электрика.DataGridView11.Rows(i).Cells(1).Value = "--/--"
                                Электрика.DataGridView11.Rows(i).Cells(2).Value = "--/--"
                            End If
                        Catch ex As Exception
                        End Try
                        Try
                            ' Subscriber rows showing "--/--" are highlighted and cleared support
                            ' rows go white.
                            If Электрика.DataGridView11(1, i).Value <> "" Then
                                Dim y As Integer
                                For y = 0 To Электрика.DataGridView11.ColumnCount - 1
                                    If Первоначальная.STILLEPRPO = 0 Then Электрика.DataGridView11.Rows(i).Cells(y).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    If Первоначальная.STILLEPRPO = 1 Then Электрика.DataGridView11.Rows(i).Cells(y).Style.BackColor = Color.FromArgb(224, 224, 224)
                                    If Первоначальная.STILLEPRPO = 2 Then Электрика.DataGridView11.Rows(i).Cells(y).Style.BackColor = Color.MistyRose
                                Next
                            Else
                                Dim y As Integer
                                For y = 0 To Электрика.DataGridView11.ColumnCount - 1
                                    Электрика.DataGridView11.Rows(i).Cells(y).Style.BackColor = Color.White
                                Next
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                Next
            End If
            ' Same ending as adding: a 2000 / 100 toast, then recalculation, then closing, all
            ' skipped if an earlier step threw.
            Try
                Dim f As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                f.Height = rng.Next(100, 100)
                f.Show()
            Catch ex As Exception
            End Try
            Электрика.ELRASCHET()
            ' The form closes only after ELRASCHET has returned.
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub
End Class
