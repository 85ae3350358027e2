' Snaps the form to the edges of its screen's working area while it is dragged, and lets the user
' pick lines in a grid before closing. Column 0 of the grid holds each row's check state:
' CheckBox1 sets every row, clicking column 1 toggles one row, and Button1 closes the form only
' when at least one line is chosen.
Imports System.Runtime.InteropServices
Public Class Редактор10
    Private rng As Random = New Random
    Private Const DISTANCE As Integer = 10
    Private Const TopMostMsg As Integer = 4096
    Protected Overrides Sub WndProc(ByRef m As Message)
        ' Message 70 is WM_WINDOWPOSCHANGING, whose LParam points to a WINDOWPOS; x and y follow
        ' two pointer-sized handles. Snapping happens only while Первоначальная.OKNO is 1.
        If m.Msg = 70 And Первоначальная.OKNO = 1 Then
            ' The four ints read here are x, y, cx and cy, so Width and Height are the proposed
            ' size.
            Dim r As Rectangle = CType(Marshal.PtrToStructure((m.LParam + (2 * IntPtr.Size)), GetType(Rectangle)), Rectangle)
            Dim area As Rectangle = Screen.FromRectangle(r).WorkingArea
            ' A position on no screen at all, such as the one proposed on minimize, is left as is.
            If Screen.FromRectangle(r).Bounds.IntersectsWith(r) Then
            ' An edge within DISTANCE pixels of the working area, or past it, is pulled flush:
            ' with area.Left 0, x 7 becomes 0. The right check runs second, so a window wider than
            ' the area ends right-aligned.
            If (r.X <= area.Left + DISTANCE) Then
                Marshal.WriteInt32(m.LParam, 2 * IntPtr.Size, area.Left)
            End If
            If (r.X + r.Width >= area.Right - DISTANCE) Then
                Marshal.WriteInt32(m.LParam, 2 * IntPtr.Size, area.Right - r.Width)
            End If
            If (r.Y <= area.Top + DISTANCE) Then
                ' y is stored four bytes after x.
                Marshal.WriteInt32(m.LParam, (2 * IntPtr.Size) + 4, area.Top)
            End If
            If (r.Y + r.Height >= area.Bottom - DISTANCE) Then
                Marshal.WriteInt32(m.LParam, (2 * IntPtr.Size) + 4, area.Bottom - r.Height)
            End If
            End If
        End If
        MyBase.WndProc(m)
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            For g = 0 To DataGridView100.RowCount - 1
                DataGridView100.Item(0, g).Value = True
            Next
            DataGridView100.Enabled = True
            DataGridView100.CurrentCell = Nothing
            DataGridView100.ClearSelection()
        Else
            For g = 0 To DataGridView100.RowCount - 1
                DataGridView100.Item(0, g).Value = False
            Next
            DataGridView100.Enabled = True
            DataGridView100.CurrentCell = Nothing
            DataGridView100.ClearSelection()
        End If
    End Sub

    Private Sub DataGridView100_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView100.CellClick
        Try
            ' Not binds only to the first test, so this means a data row in column 1; errors such
            ' as a null cell value are swallowed.
            If Not e.RowIndex = -1 And e.ColumnIndex = 1 Then
                If DataGridView100.Item(0, e.RowIndex).Value = True Then
                    DataGridView100.Item(0, e.RowIndex).Value = False
                Else
                    DataGridView100.Item(0, e.RowIndex).Value = True
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            Dim c = 0
            ' c becomes 1 when CheckBox1 is on or any row is checked; otherwise a system-modal
            ' error box shows and the form stays open.
            If CheckBox1.Checked = True Then
                c = 1
            Else
                For g = 0 To DataGridView100.RowCount - 1
                    If DataGridView100.Item(0, g).Value = True Then
                        c = 1
                        Exit For
                    End If
                Next
            End If
            If c = 0 Then MsgBox("Выберите линию!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "DEMO версия") : Exit Sub
            Редактор.DELAY = 1
            Электрика.DELAY = 1
            ' Both DELAY flags are set before the form closes.
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub
End Class
