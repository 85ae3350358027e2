' Lets the user tick, for each equipment row, which specification columns apply, then writes the
' ticked items back into the Опора grid. The mouse-down handler keeps the pressed column in stolb,
' so the two context-menu items can tick or clear that whole column. Both save buttons read the
' item list from column 15 of an Опора row, build one entry per ticked cell, pass it to
' Form1.SPECdop, and join the entries with "^" into column 16. Button2 does this for the row in
' stroka, Button1 for every row. Closing re-enables Опора, and WndProc snaps the window to screen
' edges while Первоначальная.OKNO is 1.
Imports System.Runtime.InteropServices

Public Class Оборудование1
    ''' <summary>
    ''' stroka is the Опора row that Button2 saves into; this form does not set it before Button2
    ''' runs, so it holds 0 or a value assigned from outside. stolb is the column last pressed in
    ''' this grid, read by the tick and clear items.
    ''' </summary>
    Public stroka, stolb As Integer
    Dim rng As Random = New Random()
    Dim kof = 0
    ''' <summary>
    ''' 4096 is the value of MsgBoxStyle.SystemModal, added to the style so the confirmation boxes
    ''' stay above other windows.
    ''' </summary>
    Const TopMostMsg = 4096
    ''' <summary>
    ''' Snap threshold in pixels used by WndProc.
    ''' </summary>
    Private Const DISTANCE As Integer = 10

    ''' <summary>
    ''' &amp;H46 is WM_WINDOWPOSCHANGING. Its LParam points to a WINDOWPOS whose two handle fields
    ''' come first, so x, y, cx and cy start at IntPtr.Size * 2 and read straight into a Rectangle's
    ''' X, Y, Width and Height. Writing x or y back before the base handler runs moves where the
    ''' system places the window.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = &H46 And Первоначальная.OKNO = 1 Then
            Dim windowPositionInfo = CType(Marshal.PtrToStructure(IntPtr.Size * 2 + m.LParam, GetType(Rectangle)), Rectangle)

            Dim containerBounds As Rectangle = Screen.FromRectangle(windowPositionInfo).WorkingArea
            ' A position on no screen at all, such as the one proposed on minimize, is left as is.
            If Screen.FromRectangle(windowPositionInfo).Bounds.IntersectsWith(windowPositionInfo) Then
            ' The Not...Else form writes only when the test holds. With a working area starting at
            ' 0, a proposed X of 7 is within 10, so x becomes 0; an X of 11 is left alone.
            If Not windowPositionInfo.X <= containerBounds.Left + DISTANCE Then
            Else
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2, containerBounds.Left)
            End If

            ' When both side tests hold, this later write to x replaces the left snap.
            If Not windowPositionInfo.X + windowPositionInfo.Width >= containerBounds.Right - DISTANCE Then
            Else
                ' Example: with the working area's right edge at 1920, width 300 and X 1615, the
                ' right edge 1915 is at least 1910, so x becomes 1620 and the window sits flush
                ' right.
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2, containerBounds.Right - windowPositionInfo.Width)
            End If

            ' The same tests for y, written at offset +4 because y follows x as a 32-bit field.
            If Not windowPositionInfo.Y <= containerBounds.Top + DISTANCE Then
            Else
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4, containerBounds.Top)
            End If

            If Not windowPositionInfo.Y + windowPositionInfo.Height >= containerBounds.Bottom - DISTANCE Then
            Else
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4, containerBounds.Bottom - windowPositionInfo.Height)
            End If
            End If
        End If

        ' The base handler always runs, with the snapped or untouched struct.
        MyBase.WndProc(m)
    End Sub
    ''' <summary>
    ''' Only STILLEPRPO values 1 and 2 change the colors; any other value keeps the designer's
    ''' theme.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If Первоначальная.STILLEPRPO = 1 Then
                Me.BackColor = System.Drawing.SystemColors.Control

                Me.DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                Me.ToolStripMenuItem1.BackColor = Color.FromArgb(64, 64, 64)

            End If
            If Первоначальная.STILLEPRPO = 2 Then
                Me.BackColor = System.Drawing.SystemColors.Control


                Me.DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.Maroon
                Me.ToolStripMenuItem1.BackColor = Color.MistyRose

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Re-enables Опора whenever this form closes, including through Me.Close in both save
    ''' handlers.
    ''' </summary>
    Private Sub Оборудование_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Try

            Опора.Enabled = True

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' A column-header press has RowIndex -1, so setting CurrentCell throws and the error is
    ''' swallowed. stolb is already stored by then, which lets the menu act on a column picked from
    ''' its header.
    ''' </summary>
    Private Sub DataGridView1_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDown
        Try

            stolb = e.ColumnIndex
            Me.DataGridView1.CurrentCell = Me.DataGridView1(e.ColumnIndex, e.RowIndex)

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Sets every row's cell in column stolb to True, then clears the current cell and selection so
    ''' no highlight remains. stolb keeps its last value, so with no earlier press it is 0 and the
    ''' handler exits.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        Try
            ' Column 0 holds the equipment names, which are not ticks.
            If stolb = 0 Then Exit Sub
            Dim i As Integer
            For i = 0 To DataGridView1.RowCount - 1

                Me.DataGridView1.Item(stolb, i).Value = True
            Next
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Mirror of the tick item: sets every cell of column stolb to False, with column 0 again
    ''' excluded.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click

        Try
            If stolb = 0 Then Exit Sub
            Dim i As Integer
            For i = 0 To DataGridView1.RowCount - 1
                Me.DataGridView1.Item(stolb, i).Value = False
            Next
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Only Yes saves; No and Cancel leave Опора untouched. An exception not caught inside, such as
    ''' an empty column 15 whose Nothing value fails on ToString, ends the save there and shows the
    ''' incomplete-specification error instead.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Try

            Dim msg As String
            Dim style As MsgBoxStyle
            Dim title As String
            Dim response As MsgBoxResult
            msg = "СОХРАНИТЬ изменения в спецификации???" ' Define message.
            style = vbYesNoCancel   ' Define buttons.
            title = "Сообщение" ' Define title.

            response = MsgBox(msg, style + vbQuestion + TopMostMsg, title)
            If response = vbYes Then    ' User chose Yes.
                Опора.DataGridView1.Item(16, stroka).Value = ""
                Dim i As Integer
                Dim j As Integer
                ' Each ticked cell (row i, column j of 1 or more) selects the equipment named in
                ' column 0 of row i for specification column j.
                For i = 0 To DataGridView1.RowCount - 1
                    For j = 1 To DataGridView1.ColumnCount - 1

                        If (DataGridView1.Item(j, i).Value = True) Then
                            ' Column 15 holds "^"-separated items. Each item is a name, optionally
                            ' prefixed by text ending in "]", followed by "*"-separated fields.
                            Dim spec_tem As String() = Опора.DataGridView1.Item(15, stroka).Value.ToString.Split("^")
                            For Each it As String In spec_tem
                                Dim per() = it.Split("*")
                                Dim spec_NG As String = per(0)
                                ' The prefix is dropped only for the comparison; spec_NG keeps the
                                ' full name for the stored entry.
                                If (per(0).Contains("]")) Then
                                    per(0) = per(0).Remove(0, per(0).IndexOf("]") + 1)
                                End If


                                If (per(0) = DataGridView1.Item(0, i).Value) Then
                                    ' Example: the item "[A]Bolt*2*5", matched in column 3, gives
                                    ' "[A]Bolt;3*2*5". A matching item with no "*" makes IndexOf
                                    ' return -1, Remove throws, and the outer Catch reports the
                                    ' error.
                                    Dim itt As String = spec_NG + ";" + CStr(j) + it.Remove(0, it.IndexOf("*"))

                                    Try
                                        ' When column 13 holds a "*"-separated value, its first
                                        ' part goes into Form1.marcaOPOR before SPECdop is called;
                                        ' otherwise the earlier value stays.
                                        Dim ss = Опора.DataGridView1.Item(13, stroka).Value.ToString.Split("*")
                                        If ss.Length > 1 Then
                                            Form1.marcaOPOR = ss(0)
                                        End If

                                    Catch
                                    End Try

                                    Try
                                        Dim nomer_spec As String
                                        Dim massnaoborud As String
                                        ' Column j here corresponds to row j - 1 of
                                        ' Form1.DataGridView2, whose first cell supplies the
                                        ' specification number. A failure in this block is ignored
                                        ' and the entry is still added.
                                        nomer_spec = Form1.DataGridView2.Item(0, j - 1).Value
                                        massnaoborud = ""
                                        Form1.SPECdop(itt, nomer_spec, massnaoborud)
                                    Catch
                                    End Try

                                    ' Entries build up in column 16, joined by "^", in the
                                    ' row-then-column order of the ticked cells.
                                    If Опора.DataGridView1.Item(16, stroka).Value = "" Then

                                        Опора.DataGridView1.Item(16, stroka).Value = itt
                                    Else

                                        Опора.DataGridView1.Item(16, stroka).Value = Опора.DataGridView1.Item(16, stroka).Value + "^" + itt

                                    End If

                                    ' Only the first matching item in column 15 is used for each
                                    ' ticked cell.
                                    Exit For
                                End If
                            Next

                        End If
                    Next
                Next
                ' Column 6 gets a status marker: "---" when nothing was added, otherwise
                ' "Добавлено".
                If Опора.DataGridView1.Item(16, stroka).Value = "" Then
                    Опора.DataGridView1.Item(6, stroka).Value = "---"
                Else
                    Опора.DataGridView1.Item(6, stroka).Value = "Добавлено"
                End If


                ' Close does not end this handler, so the toast is still shown after the form
                ' closes.
                Me.Close()
                Try
                    ' Random.Next with equal bounds returns that bound, so the toast always gets
                    ' 2000 and a height of 100.
                    Dim num = rng.Next(2000, 2000)
                    Dim Toast = New ToastForm(num, ("Спецификация сохранена!!!")) With {
                        .Height = rng.Next(100, 100)
                    }
                    Toast.Show()
                Catch ex As Exception
                End Try
            End If

        Catch
            MsgBox("Вы пытаетесь добавить незаполненную спецификацию!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
        End Try

    End Sub

    ''' <summary>
    ''' Applies the same save as Button2 to every Опора row in turn, with stroka set to the loop
    ''' index. An exception stops the loop: rows already processed stay saved and later rows are
    ''' untouched. The failing row keeps only the entries built before the error, since its column
    ''' 16 was cleared first.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            Dim msg As String
            Dim style As MsgBoxStyle
            Dim title As String
            Dim response As MsgBoxResult
            msg = "СОХРАНИТЬ изменения в спецификации для всех опор???" ' Define message.
            style = vbYesNoCancel   ' Define buttons.
            title = "Сообщение" ' Define title.
            response = MsgBox(msg, style + vbQuestion + TopMostMsg, title)
            If response = vbYes Then    ' User chose Yes.

                Dim f As Integer
                For f = 0 To Опора.DataGridView1.RowCount - 1
                    ' stroka is left at the last row index after the loop.
                    stroka = f

                    Опора.DataGridView1.Item(16, stroka).Value = ""
                    Dim i As Integer
                    Dim j As Integer
                    For i = 0 To DataGridView1.RowCount - 1
                        For j = 1 To DataGridView1.ColumnCount - 1

                            If (DataGridView1.Item(j, i).Value = True) Then
                                Dim spec_tem As String() = Опора.DataGridView1.Item(15, stroka).Value.ToString.Split("^")
                                For Each it As String In spec_tem
                                    Dim per() = it.Split("*")
                                    Dim spec_NG As String = per(0)
                                    If (per(0).Contains("]")) Then
                                        per(0) = per(0).Remove(0, per(0).IndexOf("]") + 1)
                                    End If


                                    If (per(0) = DataGridView1.Item(0, i).Value) Then
                                        Dim itt As String = spec_NG + ";" + CStr(j) + it.Remove(0, it.IndexOf("*"))

                                        Try
                                            Dim ss = Опора.DataGridView1.Item(13, stroka).Value.ToString.Split("*")
                                            If ss.Length > 1 Then
                                                Form1.marcaOPOR = ss(0)
                                            End If

                                        Catch
                                        End Try
                                        Try
                                            Dim nomer_spec As String
                                            Dim massnaoborud As String
                                            nomer_spec = Form1.DataGridView2.Item(0, j - 1).Value
                                            massnaoborud = ""
                                            Form1.SPECdop(itt, nomer_spec, massnaoborud)
                                        Catch
                                        End Try


                                        If Опора.DataGridView1.Item(16, stroka).Value = "" Then

                                            Опора.DataGridView1.Item(16, stroka).Value = itt
                                        Else

                                            Опора.DataGridView1.Item(16, stroka).Value = Опора.DataGridView1.Item(16, stroka).Value + "^" + itt
                                        End If

                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                    Next

                    ' Per-row status marker, set as in the single-row save.
                    If Опора.DataGridView1.Item(16, stroka).Value = "" Then
                        Опора.DataGridView1.Item(6, stroka).Value = "---"
                    Else
                        Опора.DataGridView1.Item(6, stroka).Value = "Добавлено"
                    End If

                Next

                Me.Close()

                Try
                    Dim num = rng.Next(2000, 2000)
                    Dim Toast = New ToastForm(num, ("Спецификация сохранена!!!")) With {
                        .Height = rng.Next(100, 100)
                    }
                    Toast.Show()
                Catch ex As Exception
                End Try


            End If

        Catch
            MsgBox("Вы пытаетесь добавить незаполненную спецификацию!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
        End Try
    End Sub


End Class
