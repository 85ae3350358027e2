' Snaps the form to the edges of its screen's working area while it is moved or resized, but only
' when Первоначальная.OKNO is 1. It does this by rewriting the proposed position in each
' WM_WINDOWPOSCHANGING message before the base handler applies it. Closing saves the form's size
' into Экспресс_панель and calls Form1.FunActiv.
Partial Public Class ПРОЕКТ
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = &H46 And Первоначальная.OKNO = 1 Then

            ' WINDOWPOS begins with two handles, so x, y, cx and cy start at offset 2*IntPtr.Size
            ' and line up with Rectangle's four Int32 fields.
            Dim winPos As Rectangle = CType( _
                Runtime.InteropServices.Marshal.PtrToStructure( _
                    m.LParam + (IntPtr.Size * 2), GetType(Rectangle)),  _
                Rectangle)

            Dim screenArea As Rectangle = Screen.FromRectangle(winPos).WorkingArea
            ' A position on no screen at all, such as the one proposed on minimize, is left as is.
            If Screen.FromRectangle(winPos).Bounds.IntersectsWith(winPos) Then
            If winPos.X <= screenArea.Left + DISTANCE Then
                ''m.LParam -- > WINDOWPOS -- > x
                Runtime.InteropServices.Marshal.WriteInt32( _
                    m.LParam, IntPtr.Size * 2, screenArea.Left)
            End If

            ' This runs after the left check, so a window wider than the area ends up aligned to
            ' the right edge. For example, with right 1920, width 800 and DISTANCE 10, x 1110
            ' gives 1910 ≥ 1910, so x becomes 1120.
            If winPos.X + winPos.Width >= _
                    screenArea.Right - DISTANCE Then
                Runtime.InteropServices.Marshal.WriteInt32( _
                    m.LParam, IntPtr.Size * 2, _
                    screenArea.Right - winPos.Width)
            End If

            If winPos.Y <= screenArea.Top + DISTANCE Then
                ''m.LParam -- > WINDOWPOS -- > y
                Runtime.InteropServices.Marshal.WriteInt32( _
                    m.LParam, IntPtr.Size * 2 + 4, screenArea.Top)
            End If

            If winPos.Y + winPos.Height >= _
                    screenArea.Bottom - DISTANCE Then
                Runtime.InteropServices.Marshal.WriteInt32( _
                    m.LParam, IntPtr.Size * 2 + 4, _
                    screenArea.Bottom - winPos.Height)
            End If
            End If
        End If
        ' Passing the edited message on makes Windows use the snapped x and y.
        MyBase.WndProc(m)
    End Sub

    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        Try
            Экспресс_панель.Razm1 = Me.Width
            Экспресс_панель.Razm2 = Me.Height
            Form1.FunActiv()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ПРОЕКТ_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            Me.DataGridView1.Columns(2).DefaultCellStyle.NullValue = Nothing
            MENIAEMVN = 0


        Catch ex As Exception

        End Try
    End Sub

    Private Sub DataGridView1_CellPainting(ByVal sender As Object, _
   ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) _
   Handles DataGridView1.CellPainting

        Try


            If e.ColumnIndex = 1 Then
                ' Dropping the right border of column 1 cells leaves no line between them and
                ' column 2.
                e.AdvancedBorderStyle.Right = _
                    DataGridViewAdvancedCellBorderStyle.None
            End If


        Catch ex As Exception

        End Try

    End Sub
End Class
