' Shows the subscriber metering variants from My.Settings.Абонент in DataGridView5, lets the user
' edit them and saves them back. Load splits the "^"-joined, "*"-separated string into grid rows.
' editStart11 hooks CellEditing11 onto the grid's editing control so that columns 2 and 3 take
' digits only. The save button fills blank counts with "0", rejects duplicate non-zero variants,
' rebuilds the same string and closes the form. WndProc separately keeps the window snapped to the
' screen's working area while it moves.
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Public Class Спецификация_абонент
    Const DISTANCE As Integer = 10         ' Расстояние до границ экрана при котором форма
    ' будет переключаться
    Const TopMostMsg As Integer = &H1000   'Топмост для мсгбокса

    Dim rng As New Random()

    Dim Tt As New ToolTip

    ''' <summary>
    ''' While the flag is 1, the proposed position in message 0x46 is rewritten before the base
    ''' handler applies it, and an edge closer than DISTANCE snaps flush. Example with a working
    ''' area of 0..1920 and a width of 800: X=5 becomes 0, and X=1115 (right edge 1915 ≥ 1910)
    ''' becomes 1120.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        '...Коррекция положения окна при перемещении...
        'Ограничивает перемещение формы рамками рабочей области экрана с учетом DISTANCE
        If m.Msg = &H46 And Первоначальная.OKNO = 1 Then
            ' 0x0046 - событие перемещения окна 
            ' LParam points to a WINDOWPOS. Skipping its two window handles (IntPtr.Size * 2)
            ' reaches x, y, cx and cy, which read as the Rectangle's X, Y, Width and Height.
            Dim rectangle As Rectangle = DirectCast(Marshal.PtrToStructure(m.LParam + IntPtr.Size * 2, GetType(Rectangle)), Rectangle)
            Dim area As Rectangle = Screen.FromRectangle(rectangle).WorkingArea
            ' A position on no screen at all, such as the one proposed on minimize, is left as is.
            If Screen.FromRectangle(rectangle).Bounds.IntersectsWith(rectangle) Then
            If rectangle.X <= area.Left + DISTANCE Then
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2, area.Left) ' Автозагиб на границах в расстоянии DISTANCE
            End If
            ' Every check reads the original rectangle, so when a window is near both edges the
            ' right-edge write comes last and wins.
            If rectangle.X + rectangle.Width >= area.Right - DISTANCE Then
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2, area.Right - rectangle.Width)
            End If
            If rectangle.Y <= area.Top + DISTANCE Then
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4, area.Top) ' Автозагиб на границах в расстоянии DISTANCE
            End If
            If rectangle.Y + rectangle.Height >= area.Bottom - DISTANCE Then
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4, area.Bottom - rectangle.Height)
            End If
            End If
        End If
        ' This runs after the writes, so the adjusted position is what Windows receives.
        MyBase.WndProc(m)
    End Sub
    ''' <summary>
    ''' The grid reuses its editing control, so the handler is removed before it is added and
    ''' repeated edits do not stack subscriptions. It stays attached when other columns are edited
    ''' later, which is why CellEditing11 checks the column again.
    ''' </summary>
    Public Sub editStart11(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView5.EditingControlShowing
        Try
            If (CType(DataGridView5.CurrentCell.ColumnIndex = 2, Boolean) Or CType(DataGridView5.CurrentCell.ColumnIndex = 3, Boolean)) = True Then
                RemoveHandler DataGridView5.EditingControl.TextChanged, AddressOf CellEditing11
                AddHandler DataGridView5.EditingControl.TextChanged, AddressOf CellEditing11
            End If
        Catch ex As Exception
        End Try
    End Sub
    Public Sub CellEditing11(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If CType(DataGridView5.CurrentCell.ColumnIndex = 2, Boolean) Or CType(DataGridView5.CurrentCell.ColumnIndex = 3, Boolean) Then

                Dim tb As DataGridViewTextBoxEditingControl = CType(sender, DataGridViewTextBoxEditingControl)
                Dim pattern As String = "[^0-9]"                   ' Любой символ, кроме цифр
                ' Assigning tb.Text below raises TextChanged again, but the cleaned text no longer
                ' matches, so this branch does not repeat.
                If Regex.IsMatch(tb.Text, pattern) Then
                    Dim curIndex As Integer = tb.SelectionStart
                    ' Counts the rejected characters before the caret. Typing "a" into "12|3"
                    ' gives "12a3" with the caret at 3 and one removal, so the text becomes "123"
                    ' with the caret back at 2.
                    Dim removed As Integer = Regex.Matches(tb.Text.Substring(0, curIndex), pattern).Count
                    tb.Text = Regex.Replace(tb.Text, pattern, "")   ' Replace удаление всех символов, кроме цифр
                    ' Moves the caret back by the number of rejected characters before it.
                    tb.SelectionStart = curIndex - removed          ' Перемещение курсора на текущее место
                    ' Half the height is passed as the vertical offset and half the width as the
                    ' horizontal one, placing the tooltip at the form's centre for 3000 ms.
                    Dim X As Integer = Me.Height / 2
                    Dim Y As Integer = Me.Width / 2

                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите число!!!", Me, Y, X, 3000)

                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ToolStripButton19_Click(sender As Object, e As EventArgs) Handles ToolStripButton19.Click
        Try

            Dim sResponse As MsgBoxResult = MsgBox("Вы уверены, что хотите СОХРАНИТЬ изменения???",
                                            MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение")
            ' Only Yes goes on to save.
            If sResponse = MsgBoxResult.No Or sResponse = MsgBoxResult.Cancel Or sResponse = MsgBoxResult.Abort Or sResponse = MsgBoxResult.Ignore Then
                Exit Sub
            End If

            ' Clearing the current cell ends any pending edit, so the typed value is in the cell
            ' before the loops read it.
            DataGridView5.CurrentCell = Nothing
            DataGridView5.ClearSelection()
            Dim ii As Integer
            For ii = 0 To DataGridView5.Rows.Count - 1
                ' Blank counts become "0", so the checks below compare text, and a row with both
                ' counts "0" counts as an empty variant.
                If DataGridView5.Item(2, ii).Value = "" Then
                    DataGridView5.Item(2, ii).Value = "0"
                End If
                If DataGridView5.Item(3, ii).Value = "" Then
                    DataGridView5.Item(3, ii).Value = "0"
                End If
            Next
            Try
                Dim ii2 As Integer
                Dim ii3 As Integer
                ' Only rows with a non-zero count are compared with later rows, on columns 2 and
                ' 3. A pair such as (1,2) and (1,2) shows an error and returns before anything is
                ' saved.
                For ii2 = 0 To DataGridView5.Rows.Count - 1
                    If (DataGridView5.Item(2, ii2).Value <> "0" Or DataGridView5.Item(3, ii2).Value <> "0") Then
                        For ii3 = (ii2 + 1) To DataGridView5.Rows.Count - 1
                            If DataGridView5.Item(2, ii2).Value = DataGridView5.Item(2, ii3).Value And DataGridView5.Item(3, ii2).Value = DataGridView5.Item(3, ii3).Value Then
                                MsgBox("Удалите одинаковые варианты!!!", MsgBoxStyle.SystemModal Or MsgBoxStyle.Critical, "Ошибка")
                                Exit Sub
                            End If
                        Next
                    End If
                Next
            Catch ex As Exception
            End Try

            Dim STR11 As String = ""
            Dim ii11 As Integer
            ' Rows whose counts are both "0" are dropped. Each kept row becomes
            ' col1*col2*col3*col4, and the rows are joined by "^", the format the Load handler
            ' splits.
            For ii11 = 0 To DataGridView5.Rows.Count - 1
                If DataGridView5.Item(2, ii11).Value <> "0" Or DataGridView5.Item(3, ii11).Value <> "0" Then
                    If STR11 = "" Then
                        STR11 = DataGridView5.Item(1, ii11).Value + "*" + DataGridView5.Item(2, ii11).Value + "*" + DataGridView5.Item(3, ii11).Value + "*" + DataGridView5.Item(4, ii11).Value
                    Else
                        STR11 = STR11 + "^" + DataGridView5.Item(1, ii11).Value + "*" + DataGridView5.Item(2, ii11).Value + "*" + DataGridView5.Item(3, ii11).Value + "*" + DataGridView5.Item(4, ii11).Value
                    End If
                End If
            Next
            My.Settings.Абонент = STR11
            My.Settings.Save()

            Me.Close()
            Try
                ' Random.Next with equal bounds returns that bound, so the toast always gets 2000
                ' and a height of 100.
                Dim toast As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                toast.Height = (rng.Next(100, 100))
                toast.Show()
            Catch ex As Exception

            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Lists the metering-node variants kept in My.Settings.Абонент (name*N3ф*N1ф*text, "^"-joined).</summary>
    Private Sub Спецификация_абонент_Load(sender As Object, e As EventArgs) Handles Me.Load
        DataGridView5.Rows.Clear()
        ' Empty pieces, such as those from an empty setting, are skipped.
        For Each vid As String In My.Settings.Абонент.Split("^"c)
            If vid = "" Then Continue For
            ' Appending "***" guarantees at least four fields. "Узел*2" yields Узел, 2, "" and "",
            ' so a short entry still fills columns 1 to 4.
            Dim f() As String = (vid & "***").Split("*"c)
            ' Column 0 gets a running number taken from the current row count.
            DataGridView5.Rows.Add(CStr(DataGridView5.RowCount + 1), f(0), f(1), f(2), f(3))
        Next
        DataGridView5.CurrentCell = Nothing
    End Sub

    ''' <summary>
    ''' A click in column 5 passes that row's column-1 name to Form1.INFOKATALOG. A header click has
    ''' row index -1, so the cell lookup throws and the empty Catch ignores it.
    ''' </summary>
    Private Sub DataGridView5_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView5.CellClick
        Try
            If e.ColumnIndex = 5 Then
                Form1.INFOKATALOG(DataGridView5.Item(1, e.RowIndex).Value())
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
