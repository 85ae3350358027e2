' Dialog form that snaps itself to the edges of the current screen's working area while it is
' moved, and hides the tab strip of its tab control on load. WndProc edits the proposed position
' in place before the base handler applies it. Snapping happens only while Первоначальная.OKNO
' equals 1.
Partial Public Class Редактор_опоры_дополнительно
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button1 As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents DataGridViewTextBoxColumn112 As DataGridViewTextBoxColumn
    Friend WithEvents Column31 As DataGridViewTextBoxColumn
    Friend WithEvents Column5 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn114 As DataGridViewTextBoxColumn
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn27 As DataGridViewImageColumn

    ''' <summary>
    ''' Snap threshold in pixels: an edge that is closer than this to the working-area edge, or past
    ''' it, is pulled onto that edge.
    ''' </summary>
    Const DISTANCE As Integer = 10

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' &H46 is WM_WINDOWPOSCHANGING; its LParam points to a WINDOWPOS whose x, y, cx, cy fields
        ' match the field order of Rectangle.
        If m.Msg = &H46 And Первоначальная.OKNO = 1 Then

            Dim ClassSreen As New System.Drawing.Rectangle

            ' The position fields follow two window handles, hence the offset of two pointer
            ' sizes; y sits 4 bytes after x.
            Dim wp As System.Drawing.Rectangle = Runtime.InteropServices.Marshal.PtrToStructure(m.LParam + IntPtr.Size * 2, GetType(System.Drawing.Rectangle))

            ClassSreen = Screen.FromRectangle(wp).WorkingArea
            ' A position on no screen at all, such as the one proposed on minimize, is left as is.
            If Screen.FromRectangle(wp).Bounds.IntersectsWith(wp) Then
            ' Example: with a working-area left of 0, a proposed X of 7 fails 7 > 10, so X is
            ' written as 0; an X of 15 is kept.
            If wp.X > ClassSreen.Left + DISTANCE Then
            Else
                Runtime.InteropServices.Marshal.WriteInt32(m.LParam, IntPtr.Size * 2, ClassSreen.Left)
            End If

            ' This test reads the original X, so if the window is wider than the area, both writes
            ' happen and the right-edge one wins; top and bottom behave the same way.
            If wp.X + wp.Width < ClassSreen.Right - DISTANCE Then
            Else
                Runtime.InteropServices.Marshal.WriteInt32(m.LParam, IntPtr.Size * 2, ClassSreen.Right - wp.Width)
            End If

            If wp.Y > ClassSreen.Top + DISTANCE Then
            Else
                Runtime.InteropServices.Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4, ClassSreen.Top)
            End If


            If wp.Y + wp.Height < ClassSreen.Bottom - DISTANCE Then
            Else
                Runtime.InteropServices.Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4, ClassSreen.Bottom - wp.Height)
            End If

            End If
        End If

        ' The base handler runs after the edits, so the snapped position is the one applied.
        MyBase.WndProc(m)
    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            TabControl1.Appearance = TabAppearance.FlatButtons  'этсвойство спрячет закладки
            ' A fixed item size one pixel high shrinks the flat tab buttons to almost nothing.
            TabControl1.ItemSize = New Size(0, 1)
            TabControl1.SizeMode = TabSizeMode.Fixed
        Catch ex As Exception

        End Try
    End Sub


End Class
