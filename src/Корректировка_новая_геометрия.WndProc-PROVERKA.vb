' Snaps the form to the edges of its screen's working area while it is being moved, but only when
' Первоначальная.OKNO is 1. PROVERKA shows PictureBox1 and Button1 whenever any of seven editable
' fields differs from its matching "B" text box.
Imports System.Windows.Forms
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing

Partial Public Class Корректировка_новая_геометрия
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Snap threshold in pixels: an edge within this distance of the working-area edge is pulled
    ''' onto it.
    ''' </summary>
    Private Const DISTANCE = 10
    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = &H46 And Первоначальная.OKNO = 1 Then
            'Необходимая коррекция положения по размеру экрана
            ' The first two pointer-sized fields of WINDOWPOS are window handles, so x, y, cx and
            ' cy start at IntPtr.Size * 2 and read as a Rectangle.
            Dim lParam As Object = Runtime.InteropServices.Marshal.PtrToStructure(IntPtr.Add(m.LParam, IntPtr.Size * 2), GetType(Rectangle))
            Dim rect As Rectangle = CType(lParam, Rectangle)

            ' The snap uses WorkingArea, which excludes the taskbar, while the check below uses
            ' the full screen Bounds.
            Dim currentScreen = Screen.FromRectangle(rect).WorkingArea
            ' A position on no screen at all, such as the one proposed on minimize, is left as is.
            If Screen.FromRectangle(rect).Bounds.IntersectsWith(rect) Then
            If rect.X <= currentScreen.Left + DISTANCE Then
                Runtime.InteropServices.Marshal.WriteInt32(m.LParam, IntPtr.Size * 2, currentScreen.Left)
            End If

            ' Tested against the original rect, so a window too wide for both edges ends up
            ' right-aligned. Example: right 1920, X 1500, width 415 gives 1915 >= 1910, so X
            ' becomes 1505.
            If rect.X + rect.Width >= currentScreen.Right - DISTANCE Then
                Runtime.InteropServices.Marshal.WriteInt32(m.LParam, IntPtr.Size * 2, currentScreen.Right - rect.Width)
            End If

            If rect.Y <= currentScreen.Top + DISTANCE Then
                ' Y follows X as the next 4-byte field.
                Runtime.InteropServices.Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4, currentScreen.Top)
            End If

            If rect.Y + rect.Height >= currentScreen.Bottom - DISTANCE Then
                Runtime.InteropServices.Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4, currentScreen.Bottom - rect.Height)
            End If
            End If
        End If
        ' Runs after the edits, so the base handler receives the adjusted position.
        MyBase.WndProc(m)

    End Sub
    Public Sub PROVERKA()
        Try
            ' Both controls are hidden first, so they stay visible only if at least one pair below
            ' differs; 0 and 1 convert to False and True.
            PictureBox1.Visible = 0
            Button1.Visible = 0
            If TextBox1.Text <> TextBox1B.Text Then PictureBox1.Visible = 1 : Button1.Visible = 1
            If TextBox2.Text <> TextBox2B.Text Then PictureBox1.Visible = 1 : Button1.Visible = 1
            If TextBox3.Text <> TextBox3B.Text Then PictureBox1.Visible = 1 : Button1.Visible = 1
            If ComboBox4.Text <> TextBox4B.Text Then PictureBox1.Visible = 1 : Button1.Visible = 1
            If TextBox5.Text <> TextBox5B.Text Then PictureBox1.Visible = 1 : Button1.Visible = 1
            If ComboBox6.Text <> TextBox6B.Text Then PictureBox1.Visible = 1 : Button1.Visible = 1
            If TextBox7.Text <> TextBox7B.Text Then PictureBox1.Visible = 1 : Button1.Visible = 1
        Catch ex As Exception

        End Try
    End Sub
End Class
