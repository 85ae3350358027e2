' Keeps this window snapped to screen edges and edits a two-column grid of key and value pairs,
' which it then hands to another form's arrays. Clicks in columns 2 and 3 delete or insert rows,
' and the editing hook attaches a text filter that keeps column 0 to digits and column 1 to digits
' and commas. The button handler copies each row with both cells filled, in order, into MASKO
' arrays chosen by VID and Napr, then clears the grid and closes the form. The window-message
' override adjusts proposed positions only while Первоначальная.OKNO is 1.
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices
Public Class Электрика_Ко
    Private rng As New Random
    ''' <summary>
    ''' Selects where Button1 sends the pairs: 0 fills Form2.MASKO, and any other value fills one of
    ''' Электрика's arrays.
    ''' </summary>
    Public VID As Integer = 0
    ''' <summary>
    ''' Snap threshold in pixels: an edge within this distance of the working area's edge, or past
    ''' it, is pulled onto that edge.
    ''' </summary>
    Const DISTANCE As Integer = 10
    Protected Overrides Sub WndProc(ByRef m As Message)
        ' For message 70 the LParam structure holds X, Y, width and height as Int32 values
        ' starting two pointer widths in, which is why the Rectangle is read and written at
        ' IntPtr.Size * 2.
        If m.Msg = 70 And Первоначальная.OKNO = 1 Then
            Dim applicationBounds = Marshal.PtrToStructure(m.LParam + IntPtr.Size * 2, GetType(Rectangle))
            ' DEFAULTS TO EMPTY RECTANGLE IF VALUE IS NOTHING
            Dim windowPos As Rectangle = If(applicationBounds Is Nothing, New Rectangle(), DirectCast(applicationBounds, Rectangle))
            ' WorkingArea leaves out the taskbar, so the window snaps to the usable area rather
            ' than to the full screen bounds.
            Dim screenRect As Rectangle = Screen.FromRectangle(windowPos).WorkingArea
            ' A position on no screen at all, such as the one proposed on minimize, is left as is.
            If Screen.FromRectangle(windowPos).Bounds.IntersectsWith(windowPos) Then
            If windowPos.X <= screenRect.Left + DISTANCE Then
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2, screenRect.Left)
            End If

            ' Checked after the left edge, so a window too wide to clear both thresholds ends up
            ' right-aligned. Example: area 0 to 1920, X 1500, width 415 gives a right edge of
            ' 1915, past 1910, so X becomes 1505.
            If windowPos.X + windowPos.Width >= screenRect.Right - DISTANCE Then
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2, screenRect.Right - windowPos.Width)
            End If

            If windowPos.Y <= screenRect.Top + DISTANCE Then
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4, screenRect.Top)
            End If

            ' Likewise this bottom check overrides the top one when both hold.
            If windowPos.Y + windowPos.Height >= screenRect.Bottom - DISTANCE Then
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4, screenRect.Bottom - windowPos.Height)
            End If
            End If
        End If

        ' The base handler runs after the edits, so Windows uses the adjusted position.
        MyBase.WndProc(m)
    End Sub
    ''' <summary>
    ''' Compared with 1000 in Button1_Click to choose between Электрика.MASKO and MASKO10.
    ''' </summary>
    Public Napr As Double = 0
    ''' <summary>
    ''' One tooltip reused by both input filters.
    ''' </summary>
    Private Tt As New ToolTip

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Values other than 1 or 2 keep the designer colours; errors are swallowed so the form
            ' still opens.
            If Первоначальная.STILLEPRPO = 0 Then
            End If
            If Первоначальная.STILLEPRPO = 1 Then
                Me.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.Gray
            End If
            If Первоначальная.STILLEPRPO = 2 Then
                Me.BackColor = Color.Maroon
                DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.Maroon

            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Try
            ' Если щелчок кнопкой мыши пришелся не на заголовок столбца 
            If e.RowIndex <> -1 Then

                ' Column 2 deletes the clicked row; column 3 below inserts a blank row directly
                ' after it.
                If e.ColumnIndex = 2 Then
                    DataGridView1.Rows.RemoveAt(e.RowIndex)

                    ' Отображмем уведомление
                    Try
                        ' Random.Next returns its lower bound when both bounds are equal, so every
                        ' toast gets 2000 and a height of 100.
                        Dim t As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With {
                                 .Height = rng.Next(100, 100)
                                  }
                        t.Show()
                    Catch eqq As Exception
                    End Try
                End If
                ' Вставить элемент
                If e.ColumnIndex = 3 Then
                    DataGridView1.Rows.Insert(e.RowIndex + 1)
                    ' Создаём новое уведомление
                    ' Отображмем уведомление
                    Try
                        Dim t As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With {
                           .Height = rng.Next(100, 100)
                            }
                        t.Show()
                    Catch eqq As Exception
                    End Try
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub
    Public Sub editStart23(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView1.EditingControlShowing
        Try
            If DataGridView1.RowCount > 0 Then
                ' Only the key and value columns get the filter. Removing first keeps the reused
                ' editing control from gaining duplicate subscriptions, since removing a handler
                ' that is not attached does nothing.
                If DataGridView1.CurrentCell.ColumnIndex = 1 Or DataGridView1.CurrentCell.ColumnIndex = 0 Then
                    RemoveHandler DataGridView1.EditingControl.TextChanged, AddressOf CellEditing23
                    AddHandler DataGridView1.EditingControl.TextChanged, AddressOf CellEditing23
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Try


            If VID = 0 Then

                Dim i As Integer

                Dim tr As Integer
                ' All 101 slots are blanked first so pairs from an earlier, longer list do not
                ' linger after the new ones.
                For tr = 0 To 100
                    Form2.MASKO(tr, 0) = ""

                    Form2.MASKO(tr, 1) = ""
                Next
                i = 0
                For j = 0 To DataGridView1.RowCount - 1


                    ' Rows missing either cell are skipped, and i counts the kept rows so they are
                    ' packed from index 0 with no gaps.
                    If DataGridView1.Item(0, j).Value <> "" And DataGridView1.Item(1, j).Value <> "" Then

                        Form2.MASKO(i, 0) = DataGridView1.Item(0, j).Value
                        Form2.MASKO(i, 1) = DataGridView1.Item(1, j).Value
                        i = i + 1
                    End If
                Next

                Try

                    Form2.Button1.Text = "РАСЧЕТ"


                    Form2.Button1.BackColor = Color.Yellow
                    ' With "Все", Form2's grid is read as one block of i rows per combo item after
                    ' the first, and row 0 of each block keeps its results. Example: i = 3 and
                    ' three items clear rows 1, 2, 4 and 5.
                    If Form2.ComboBox8.Text = "Все" Then

                        For dj = 1 To Form2.ComboBox8.Items.Count - 1
                            For dd = 0 To i - 1
                                If dd <> 0 Then
                                    Form2.DataGridView1.Rows.Item(dd + i * (dj - 1)).Cells(11).Value = ""
                                    Form2.DataGridView1.Rows.Item(dd + i * (dj - 1)).Cells(12).Value = ""
                                    Form2.DataGridView1.Rows.Item(dd + i * (dj - 1)).Cells(13).Value = ""
                                    Form2.DataGridView1.Rows.Item(dd + i * (dj - 1)).Cells(14).Value = ""
                                End If
                            Next
                        Next
                    Else
                        ' Otherwise columns 11 to 14 are blanked in every row except row 0.
                        For dd = 1 To Form2.DataGridView1.Rows.Count - 1

                            Form2.DataGridView1.Rows.Item(dd).Cells(11).Value = ""
                            Form2.DataGridView1.Rows.Item(dd).Cells(12).Value = ""
                            Form2.DataGridView1.Rows.Item(dd).Cells(13).Value = ""
                            Form2.DataGridView1.Rows.Item(dd).Cells(14).Value = ""

                        Next
                    End If

                Catch ex As Exception
                End Try
            Else
                ' Napr below 1000 fills MASKO, otherwise MASKO10, with the same clear-then-pack
                ' steps as the VID = 0 branch.
                If Napr < 1000 Then
                    Dim fd As Integer
                    Dim trr As Integer
                    For trr = 0 To 100
                        Электрика.MASKO(trr, 0) = ""

                        Электрика.MASKO(trr, 1) = ""
                    Next
                    fd = 0

                    For j = 0 To DataGridView1.RowCount - 1


                        If DataGridView1.Item(0, j).Value <> "" And DataGridView1.Item(1, j).Value <> "" Then
                            Электрика.MASKO(fd, 0) = DataGridView1.Item(0, j).Value
                            Электрика.MASKO(fd, 1) = DataGridView1.Item(1, j).Value
                            fd = fd + 1
                        End If
                    Next
                Else
                    Dim fd As Integer
                    Dim trr As Integer
                    For trr = 0 To 100
                        Электрика.MASKO10(trr, 0) = ""

                        Электрика.MASKO10(trr, 1) = ""
                    Next
                    fd = 0

                    For j = 0 To DataGridView1.RowCount - 1


                        If DataGridView1.Item(0, j).Value <> "" And DataGridView1.Item(1, j).Value <> "" Then
                            Электрика.MASKO10(fd, 0) = DataGridView1.Item(0, j).Value
                            Электрика.MASKO10(fd, 1) = DataGridView1.Item(1, j).Value
                            fd = fd + 1
                        End If
                    Next
                End If
                ' The recalculation runs only when koff is 0 and ТРАССА() returns rows.
                If Электрика.koff = 0 Then
                    If Электрика.ТРАССА().RowCount <> 0 Then
                        Электрика.ELRASCHET()
                    End If
                End If

            End If

            ' Отображмем уведомление
            Try
                Dim t As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With {
                                 .Height = rng.Next(100, 100)
                                  }
                t.Show()
            Catch eqq As Exception
            End Try
            ' Clearing the grid before closing leaves it empty if this instance is shown again.
            ' Any exception earlier jumps past these lines, so the form then stays open.
            DataGridView1.RowCount = 0
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Public Sub CellEditing23(sender As Object, e As EventArgs)
        Try
            ' The grid reuses one editing control for every cell, so the column is checked again on
            ' every change.
            If DataGridView1.CurrentCell.ColumnIndex = 1 Or DataGridView1.CurrentCell.ColumnIndex = 0 Then
                Dim TextBox = DirectCast(sender, DataGridViewTextBoxEditingControl)
                Dim pattern As String

                If DataGridView1.CurrentCell.ColumnIndex = 0 Then
                    pattern = "[^0-9]"
                    If Regex.IsMatch(TextBox.Text, pattern) Then
                        Dim pos = TextBox.SelectionStart
                        Dim removed As Integer = Regex.Matches(TextBox.Text.Substring(0, pos), pattern).Count
                        ' Setting Text raises TextChanged again; that nested call finds no invalid
                        ' character and returns, so the recursion stops after one level.
                        TextBox.Text = Regex.Replace(TextBox.Text, pattern, "")
                        ' Assigning Text moves the caret to the start, so it is put back, less the
                        ' characters removed before it. For example, typing "a" into "12" gives
                        ' "12a" with the caret at 3, which becomes "12" with the caret at 2.
                        TextBox.SelectionStart = pos - removed
                        ' The warning appears at the middle of the form's client area and hides
                        ' after 3000 ms.
                        Dim q As Integer = CInt(Me.Height / 2)
                        Dim e2 As Integer = CInt(Me.Width / 2)

                        Tt.ForeColor = Color.White
                        Tt.ToolTipIcon = ToolTipIcon.Info
                        Tt.ToolTipTitle = "Ошибка!"
                        Tt.BackColor = Color.DarkRed
                        Tt.Show("Введите целое число!!!", Me, e2, q, 3000)
                    End If
                Else

                    ' Column 1 also allows commas. For example, "1,5x" with the caret at 4 becomes
                    ' "1,5" with the caret at 3.
                    pattern = "[^0-9,]"
                    If Regex.IsMatch(TextBox.Text, pattern) Then
                        Dim pos = TextBox.SelectionStart
                        Dim removed As Integer = Regex.Matches(TextBox.Text.Substring(0, pos), pattern).Count
                        TextBox.Text = Regex.Replace(TextBox.Text, pattern, "")
                        TextBox.SelectionStart = pos - removed
                        Dim q As Integer = CInt(Me.Height / 2)
                        Dim e2 As Integer = CInt(Me.Width / 2)

                        Tt.ForeColor = Color.White
                        Tt.ToolTipIcon = ToolTipIcon.Info
                        Tt.ToolTipTitle = "Ошибка!"
                        Tt.BackColor = Color.DarkRed
                        Tt.Show("Введите целое число (с запятой)!!!", Me, e2, q, 3000)
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
