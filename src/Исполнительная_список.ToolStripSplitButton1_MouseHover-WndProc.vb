Imports System.Runtime.InteropServices
Partial Public Class Исполнительная_список
    Inherits System.Windows.Forms.Form

    Const DISTANCE As Integer = 10

    Private Sub ToolStripSplitButton1_MouseHover(sender As Object, e As EventArgs) Handles ToolStripSplitButton1.MouseHover
        Try
            ToolStripSplitButton1.ShowDropDown()
        Catch ex As Exception

        End Try
    End Sub
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        ' Snapping runs only for message 70 and only while Первоначальная.OKNO is 1; all other
        ' messages pass straight through.
        If (m.Msg = 70 And Первоначальная.OKNO = 1) Then
            'Запрешаем перемещение вниз за пределы разрешения по высоте
            'Запрешаем перемещение вверх за пределы разрешения по высоте
            'Запрешаем перемещение к лево за пределы разрешения по шерине
            'Запрешаем перемещение к правой за пределы разрешения по шерине
            Dim s As Rectangle = CType(Marshal.PtrToStructure(IntPtr.Add(m.LParam, IntPtr.Size * 2), GetType(Rectangle)), Rectangle)

            Dim screen As Rectangle = Windows.Forms.Screen.FromRectangle(s).WorkingArea
            ' A position on no screen at all, such as the one proposed on minimize, is left as is.
            If Windows.Forms.Screen.FromRectangle(s).Bounds.IntersectsWith(s) Then
            ' A window within DISTANCE pixels of an edge snaps to it; for example, X=8 with Left=0
            ' becomes 0.
            If (s.X <= screen.Left + DISTANCE) Then
                'left
                Marshal.WriteInt32(m.LParam, (IntPtr.Size * 2), screen.Left)
            End If
            ' For example, with Right=1920 and Width=800, X=1115 gives 1915 >= 1910, so X becomes
            ' 1120; if the window is wider than the area, this overrides the left snap.
            If (s.X + s.Width >= screen.Right - DISTANCE) Then
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2, CInt(screen.Right - s.Width))
                'right
            End If

            If (s.Y <= screen.Top + DISTANCE) Then
                'top
                Marshal.WriteInt32(m.LParam, (IntPtr.Size * 2) + 4, CInt(screen.Top))
            End If
            ' Overrides the top snap when the window is taller than the working area.
            If (s.Y + s.Height >= screen.Bottom - DISTANCE) Then
                'bottom
                Marshal.WriteInt32(m.LParam, (IntPtr.Size * 2) + 4, screen.Bottom - s.Height)
            End If
            End If
        End If
        ' Called after the edits so the rest of the handling sees the adjusted position.
        MyBase.WndProc(m)
    End Sub
End Class
