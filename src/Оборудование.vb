' A pop-up picker whose grid lets the user check one row and apply it to the Редактор row given by
' stroka, which the caller sets along with stolb before showing it. Button1 turns the checked
' row's column 3 text into one or more specification strings, passes each through Form1.SPECdop
' and appends it to column 21 of that Редактор row. kof records whether this succeeded; on close,
' a zero kof clears the Редактор checkbox at (stolb, stroka). When Первоначальная.OKNO is 1, the
' window snaps to screen edges.
Imports System.Runtime.InteropServices
Public Class Оборудование
    Public stroka As Integer
    Public stolb As Integer
    Dim rng As New Random()
    Dim kof = 0
    Private Const DISTANCE As Integer = 10
    Protected Overrides Sub WndProc(ByRef m As Message)
        Const WM_WINDOWPOSCHANGING As Integer = &H46
        If m.Msg = WM_WINDOWPOSCHANGING And Первоначальная.OKNO = 1 Then
            ' lParam points to a WINDOWPOS; skipping two handle-sized fields lands on x, y, cx,
            ' cy, which match Rectangle's X, Y, Width, Height layout.
            Dim rc As Rectangle = CType(Marshal.PtrToStructure(2 * IntPtr.Size + m.LParam, GetType(Rectangle)), Rectangle)
            ' WorkingArea excludes the taskbar, so snapping stops at the taskbar rather than the
            ' physical screen edge.
            Dim scr As Rectangle = Screen.FromRectangle(rc).WorkingArea
            ' A position on no screen at all, such as the one proposed on minimize, is left as is.
            If Screen.FromRectangle(rc).Bounds.IntersectsWith(rc) Then
            ' Writes go to the message's WINDOWPOS, not to rc, so each test uses the proposed
            ' position; with a left work-area edge of 0, a proposed X of 7 is within 10 and
            ' becomes 0.
            If rc.X <= scr.Left + DISTANCE Then Marshal.WriteInt32(m.LParam, 2 * IntPtr.Size, scr.Left)
            ' This runs after the left test, so a window wider than the work area ends up aligned
            ' to the right edge.
            If rc.X + rc.Width >= scr.Right - DISTANCE Then Marshal.WriteInt32(m.LParam, 2 * IntPtr.Size, scr.Right - rc.Width)
            ' Offset +4 is the y field, just after x.
            If rc.Y <= scr.Top + DISTANCE Then Marshal.WriteInt32(m.LParam, 2 * IntPtr.Size + 4, scr.Top)
            If rc.Y + rc.Height >= scr.Bottom - DISTANCE Then Marshal.WriteInt32(m.LParam, 2 * IntPtr.Size + 4, scr.Bottom - rc.Height)
            End If
        End If
        ' The base handler must still run so Windows applies the adjusted position.
        MyBase.WndProc(m)
    End Sub
    Private Sub Оборудование_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            Редактор.Enabled = True
            ' kof is still 0 when the form closes without Button1 succeeding, so the Редактор
            ' checkbox that opened this picker is cleared again and ZNA1 is set.
            If kof = 0 Then
                Редактор.ZNA1 = 1
                Редактор.DataGridView1(stolb, stroka).Value = False
            End If
            ' Resetting kof lets this instance start clean if it is shown again.
            kof = 0
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' STILLEPRPO selects the theme: 1 dark gray, 2 maroon, and 0 keeps the designer colors.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If Первоначальная.STILLEPRPO = 0 Then

            End If
            If Первоначальная.STILLEPRPO = 1 Then
                Me.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView1.DefaultCellStyle.SelectionBackColor = Color.Gray
            End If
            If Первоначальная.STILLEPRPO = 2 Then
                Me.BackColor = Color.Maroon
                DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.Maroon
            End If
        Catch ex As Exception

        End Try
        Try
            ' The picker opens with its top-left corner at the mouse pointer.
            Me.Location = New System.Drawing.Point(Cursor.Position.X, Cursor.Position.Y)
            DataGridView1.ClearSelection()
            DataGridView1.CurrentCell = Nothing
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Column 1 behaves like a radio button: a click on any data row unchecks every row and then
    ''' checks that one. Header clicks (row -1) change nothing.
    ''' </summary>
    Private Sub DataGridView1_CellClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Try
            If e.RowIndex = -1 Then
            Else
                Try
                    For i As Integer = 0 To DataGridView1.RowCount - 1
                        DataGridView1.Rows(i).Cells(1).Value = False
                    Next
                    DataGridView1.Rows(e.RowIndex).Cells(1).Value = True
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub
    Dim rr As Integer
    Dim colum As Integer
    Private Sub DataGridView1_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDown
        Try
            rr = e.RowIndex
            colum = e.ColumnIndex
            ' On a header row, Item(0, -1) throws; the Catch ignores it.
            DataGridView1.CurrentCell = DataGridView1.Item(0, e.RowIndex)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim cell21 As Object = Nothing
        Dim cell21Saved As Boolean = False
        Try
            ' The original column 21 value is kept so the Catch can restore it if a later step
            ' throws.
            cell21 = Редактор.DataGridView1.Rows(stroka).Cells(21).Value
            cell21Saved = True
            ' Only the first checked row is used, because of the Exit For; with no row checked,
            ' nothing changes and the form stays open.
            For i = 0 To DataGridView1.RowCount - 1
                If DataGridView1.Item(1, i).Value = True Then
                    ' Index 0 in the combo box means every item: one spec is built and appended
                    ' per item, numbered 1 to Items.Count - 1.
                    If Редактор.ToolStripComboBox1.SelectedIndex = 0 Then
                        For j = 1 To Редактор.ToolStripComboBox1.Items.Count - 1
                            Dim spec = ""
                            Dim ls() As String = DataGridView1.Item(3, i).Value.ToString.Split("*")
                            ' The item number is attached to the first segment: with column 3
                            ' "A*B*C" and j = 2, the rebuilt spec is "A;2*B*C".
                            ls(0) = ls(0) & ";" & j
                            For jj = 0 To ls.Length - 1
                                If spec = "" Then
                                    spec = ls(jj)
                                Else
                                    If jj = 0 Then
                                        spec = spec + ls(jj)
                                    Else
                                        spec = spec + "*" + ls(jj)
                                    End If
                                End If
                            Next

                            Dim sosem = Редактор.DataGridView1.Item(9, stroka).Value
                            ' The ";"-separated entries of the Редактор row's column 9 are matched
                            ' to items by position, so item j uses entry j - 1.
                            Dim sosem1() As String = sosem.Split(";")
                            ' Items beyond the number of entries are skipped here, unlike the
                            ' single-item branch, where the same case throws.
                            If sosem1.Length < j Then

                            Else
                                Dim sosem2 As String = sosem
                                sosem2 = sosem2.Replace("3х(", "").Replace(")", "")
                                Dim sosem3() As String = sosem2.Split(";")
                                Dim sosemte = ""
                                sosemte = sosem1(j - 1)
                                ' One leading space is removed, so "a; b" gives "b" for the second
                                ' entry.
                                If sosemte.StartsWith(" ") Then
                                    sosemte = sosemte.Remove(0, 1)
                                End If
                                Dim nomer0 As String = ""
                                nomer0 = ""
                                Form1.SPECdop(spec, sosemte, nomer0)
                                ' An empty or "0" column 21 counts as having no spec and is
                                ' replaced; otherwise "^" joins them, e.g. "X" becomes "X^A;1*B".
                                If Редактор.DataGridView1.Rows(stroka).Cells(21).Value = "" Or Редактор.DataGridView1.Rows(stroka).Cells(21).Value = "0" Then
                                    Редактор.DataGridView1.Rows(stroka).Cells(21).Value = spec
                                Else
                                    Редактор.DataGridView1.Rows(stroka).Cells(21).Value = Редактор.DataGridView1.Rows(stroka).Cells(21).Value + "^" + spec
                                End If

                            End If
                        Next
                    Else
                        Dim spec = ""
                        Dim ls() As String = DataGridView1.Item(3, i).Value.ToString.Split("*")
                        ' With a specific item selected, its index is the number attached to the
                        ' first segment.
                        ls(0) = ls(0) & ";" & Редактор.ToolStripComboBox1.SelectedIndex
                        For jj = 0 To ls.Length - 1
                            If jj = 0 Then
                                spec = ls(jj)
                            Else
                                spec = spec + "*" + ls(jj)
                            End If
                        Next
                        Dim sosem = Редактор.DataGridView1.Item(9, stroka).Value
                        Dim sosem1() As String = sosem.Split(";")
                        Dim sosem2 As String = sosem
                        sosem2 = sosem2.Replace("3х(", "").Replace(")", "")
                        Dim sosem3() As String = sosem2.Split(";")
                        Dim sosemte = ""
                        ' If there are fewer entries than the index, this throws. The outer Catch
                        ' then names the error and leaves the form open with nothing applied.
                        sosemte = sosem1(Редактор.ToolStripComboBox1.SelectedIndex - 1)
                        If sosemte.StartsWith(" ") Then
                            sosemte = sosemte.Remove(0, 1)
                        End If
                        Dim nomer0 As String = ""
                        nomer0 = ""
                        Form1.SPECdop(spec, sosemte, nomer0)
                        If Редактор.DataGridView1.Rows(stroka).Cells(21).Value = "" Or Редактор.DataGridView1.Rows(stroka).Cells(21).Value = "0" Then
                            Редактор.DataGridView1.Rows(stroka).Cells(21).Value = spec
                        Else
                            Редактор.DataGridView1.Rows(stroka).Cells(21).Value = Редактор.DataGridView1.Rows(stroka).Cells(21).Value + "^" + spec
                        End If
                    End If
                    ' Setting kof stops FormClosing from clearing the Редактор checkbox.
                    kof = 1
                    Try
                        ' With equal bounds, Next returns 2000, and the height below is always
                        ' 100.
                        Dim toast = New ToastForm(rng.Next(2000, 2000), "Спецификация добавлена!!!")
                        toast.Height = rng.Next(100, 100)
                        toast.Show()
                    Catch ex As Exception

                    End Try
                    Me.Close()
                    Exit For
                End If
            Next
        Catch ex As Exception
            ' Phases already appended are taken back, so a retry does not add them twice.
            If cell21Saved Then Редактор.DataGridView1.Rows(stroka).Cells(21).Value = cell21
            ' The message is system-modal and includes the exception text.
            MsgBox("Не удалось добавить спецификацию: " & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try
    End Sub

End Class
