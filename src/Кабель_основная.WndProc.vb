Imports System.Runtime.InteropServices

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rewrites the window's proposed position before Windows applies it, so a move that ends
    ''' within DISTANCE of a working-area edge lands flush on that edge.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        ' 70 is WM_WINDOWPOSCHANGING, whose LParam points to a WINDOWPOS structure that can be
        ' changed in place. Snapping applies only while Первоначальная.OKNO equals 1.
        If m.Msg = 70 And Первоначальная.OKNO = 1 Then
            ' WINDOWPOS starts with two handles, so x, y, cx and cy begin 2 * IntPtr.Size bytes in
            ' (16 on 64-bit, 8 on 32-bit) and line up with Rectangle. child is a copy, so every
            ' test below sees the proposed position, not one already rewritten.
            Dim child As Rectangle = Marshal.PtrToStructure(m.LParam + 2 * IntPtr.Size, GetType(Rectangle))
            ' WorkingArea is the display holding the proposed position, without the taskbar, so the
            ' window snaps to the edges of whichever screen it is on.
            Dim resolution As Rectangle = Screen.FromRectangle(child).WorkingArea
            ' A position on no screen at all, such as the one proposed on minimize, is left as is.
            If Screen.FromRectangle(child).Bounds.IntersectsWith(child) Then
            If child.X <= resolution.Left + DISTANCE Then Marshal.WriteInt32(m.LParam, 2 * IntPtr.Size, resolution.Left)
            ' Tested after the left edge, so a window wider than the working area ends up aligned
            ' right. For example, with the right edge at 1920 and a width of 800, x is written as
            ' 1120.
            If child.X + child.Width >= resolution.Right - DISTANCE Then Marshal.WriteInt32(m.LParam, 2 * IntPtr.Size, resolution.Right - child.Width)
            ' y follows x 4 bytes later.
            If child.Y <= resolution.Top + DISTANCE Then Marshal.WriteInt32(m.LParam, 2 * IntPtr.Size + 4, resolution.Top)
            If child.Y + child.Height >= resolution.Bottom - DISTANCE Then Marshal.WriteInt32(m.LParam, 2 * IntPtr.Size + 4, resolution.Bottom - child.Height)
            End If
        End If
        ' Runs for every message, changed or not, so the form keeps its default handling.
        MyBase.WndProc(m)
    End Sub

End Class
