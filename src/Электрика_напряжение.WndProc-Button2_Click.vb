' Collects a voltage for each row in the third column of DataGridView4. While the form is being
' moved, it snaps to the edges of the working area. Typing in that column is filtered to digits
' and commas, with a tooltip warning. The OK button rejects rows left blank or "0", joins the
' values with "^" into Электрика.NAPRAIZH, shows a toast, calls Электрика.ELRASCHET and closes the
' form. Snapping and theming depend on the shared flags Первоначальная.OKNO and
' Первоначальная.STILLEPRPO, and exceptions in the load, editing and click handlers are caught and
' dropped.
Imports System.Runtime.InteropServices
Public Class Электрика_напряжение
    Const DISTANCE As Integer = 10
    Private rng As New Random()
    Const TopMostMsg As Integer = &H1000

    Dim Tt As New ToolTip
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' интересует сообщение WM_WINDOWPOSCHANGING
        If (m.Msg = &H46 And Первоначальная.OKNO = 1) Then
            ' LParam points to a WINDOWPOS. Skipping its two window handles reaches x, y, cx and
            ' cy, which line up with a Rectangle's X, Y, Width and Height, so Y is written at the
            ' same offset plus 4.
            Dim obj = Marshal.PtrToStructure(IntPtr.Add(m.LParam, IntPtr.Size * 2), GetType(Rectangle))
            Dim rect As Rectangle = If(obj Is Nothing, New Rectangle, CType(obj, Rectangle))

            Dim area = Screen.FromRectangle(rect).WorkingArea
            ' A position on no screen at all, such as the one proposed on minimize, is left as is.
            If Screen.FromRectangle(rect).Bounds.IntersectsWith(rect) Then
            ' если около левого края, то приклеиваем
            If rect.X > area.Left + DISTANCE = False Then
                ' A left edge that is at, within DISTANCE of, or past the working area's left edge
                ' is moved onto it. With Left at 0, an X of 7 or of -30 both become 0.
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2, area.Left)
            End If

            ' если около правого края, то приклеиваем
            If rect.X + rect.Width < area.Right - DISTANCE = False Then
                ' Every test reads the proposed rect rather than the values already written. A
                ' window wider than the area therefore passes both the left and right tests, and
                ' this later write wins.
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2,
                             area.Right - rect.Width)
            End If

            ' если около верхнего края, то приклеиваем
            If rect.Y > area.Top + DISTANCE = False Then
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4, area.Top)
            End If

            ' если около нижнего края, то приклеиваем
            If rect.Y + rect.Height < area.Bottom - DISTANCE = False Then
                ' Vertical snapping follows the same rules at offset +4, and the bottom write wins
                ' over the top.
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4,
                             area.Bottom - rect.Height)
            End If
            End If
        End If
        MyBase.WndProc(m)
    End Sub
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            If Первоначальная.STILLEPRPO = 0 Then
            End If
            If Первоначальная.STILLEPRPO = 1 Then
                ' A STILLEPRPO of 1 gives a dark grey theme and 2 gives maroon; any other value
                ' keeps the designer colours.
                Me.BackColor = Color.FromArgb(64, 64, 64)
                Me.DataGridView4.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
            End If
            If Первоначальная.STILLEPRPO = 2 Then
                Me.BackColor = Color.Maroon
                Me.DataGridView4.ColumnHeadersDefaultCellStyle.BackColor = Color.Maroon
            End If
            ' The form opens with its top-left corner at the mouse pointer.
            Location = New Point(Cursor.Position.X, Cursor.Position.Y)
        Catch ex As Exception

        End Try
    End Sub

    Public Sub editStart11(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView4.EditingControlShowing

        Try
            If Me.DataGridView4.CurrentCell.ColumnIndex = 2 Then
                ' The grid reuses its editing control across edits, so removing the handler first
                ' keeps a single subscription instead of adding one more per edit.
                RemoveHandler DataGridView4.EditingControl.TextChanged, AddressOf Me.CellEditing11
                AddHandler DataGridView4.EditingControl.TextChanged, AddressOf Me.CellEditing11
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Sub CellEditing11(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If Me.DataGridView4.CurrentCell.ColumnIndex = 2 Then
                Dim tb As DataGridViewTextBoxEditingControl = sender
                Dim pattern As String = "[^0-9,]" ' not digit
                If System.Text.RegularExpressions.Regex.IsMatch(tb.Text, pattern) = True Then
                    Dim i As Integer = tb.SelectionStart
                    ' For example, "12a3" with the caret at 3 counts one removal before the caret,
                    ' giving "123" with the caret at 2.
                    Dim removed As Integer = System.Text.RegularExpressions.Regex.Matches(tb.Text.Substring(0, i), pattern).Count
                    ' Setting Text raises TextChanged again, but the cleaned text no longer
                    ' matches the pattern, which stops the recursion.
                    tb.Text = System.Text.RegularExpressions.Regex.Replace(tb.Text, pattern, "")
                    ' Moves the caret back by the number of characters removed before it.
                    tb.SelectionStart = i - removed
                    Dim h1 As Integer = Me.Height / 2
                    Dim w1 As Integer = Me.Width / 2
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите число!!!", Me, w1, h1, 3000)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            ' Clearing the current cell ends editing, so a value still in the open editor is
            ' committed before the checks read it.
            Me.DataGridView4.CurrentCell = Nothing
            Me.DataGridView4.ClearSelection()
            Dim a As Integer
            For a = 0 To Me.DataGridView4.RowCount - 1
                ' Only column 2 is checked. The first row that is blank or "0" stops the save
                ' before NAPRAIZH is touched.
                If Me.DataGridView4.Item(2, a).Value = "" Or Me.DataGridView4.Item(2, a).Value = "0" Then
                    MsgBox("Не заполнено напряжение!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
            Next

            Электрика.NAPRAIZH = ""
            ' Rows are joined in grid order with "^"; for example, 220 and 380 give "220^380".
            For i = 0 To DataGridView4.RowCount - 1
                If i = 0 Then
                    Электрика.NAPRAIZH = CType(Me.DataGridView4.Item(2, i).Value, String)
                Else
                    Электрика.NAPRAIZH = Электрика.NAPRAIZH + "^" + Me.DataGridView4.Item(2, i).Value
                End If
            Next
            Try
                ' Next with equal bounds returns that bound, so the toast always gets 2000 and a
                ' height of 100. Its own Try lets a toast failure still reach ELRASCHET and Close.
                Dim toast_form = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                toast_form.Height = rng.Next(100, 100)
                toast_form.Show()
            Catch ex As Exception

            End Try
            Электрика.ELRASCHET()
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub
End Class
