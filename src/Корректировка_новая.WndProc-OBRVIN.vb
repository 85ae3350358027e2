' Snaps this form to screen edges, focuses it when the pointer enters its toolbar, hides it
' instead of closing, remembers its position, and rebuilds an attribute's list text from grid
' data. On load, the tab headers are hidden, the selection fields shared through Form1 are
' cleared, Timer1 is started and the saved position is restored. Closing with ZAKR = 0 clears the
' same fields, cancels the close and saves the position in the Top^Left form that load reads back.
' OBRVIN parses the first attribute's ';'-list into a work table, sets per-entry repeat counts
' from rows of the Первоначальная_База grids, then writes the list back into rezult.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Data.SQLite

Partial Public Class Корректировка_новая
    Inherits System.Windows.Forms.Form

    'Форма всегда должна быть в определенных координатах
    Protected Overrides Sub WndProc(ByRef m As Message)
        ' &H46 is WM_WINDOWPOSCHANGING, so while Первоначальная.OKNO is 1 the proposed position is
        ' edited before the base handler applies it.
        If m.Msg = &H46& And Первоначальная.OKNO = 1 Then
            ' LParam points to a WINDOWPOS structure: two handles, then x, y, cx and cy as 32-bit
            ' ints. Skipping two pointer sizes lets those four ints be read straight into a
            ' Rectangle (X, Y, Width, Height).
            Dim s As System.Drawing.Rectangle = DirectCast(System.Runtime.InteropServices.Marshal.PtrToStructure(System.IntPtr.Add(m.LParam, System.IntPtr.Size * 2), GetType(System.Drawing.Rectangle)), System.Drawing.Rectangle)
            ' Snapping targets the working area, not the full bounds, of the screen holding the
            ' proposed rectangle.
            Dim r As Rectangle = System.Windows.Forms.Screen.FromRectangle(s).WorkingArea
            ' A position on no screen at all, such as the one proposed on minimize, is left as is.
            If System.Windows.Forms.Screen.FromRectangle(s).Bounds.IntersectsWith(s) Then
            ' Each edge within DISTANCE of the matching working-area edge is moved onto it; e.g.
            ' with r.Left = 0 and a proposed X of 5 inside that margin, 0 is written back as x.
            If s.X <= r.Left + DISTANCE Then
                System.Runtime.InteropServices.Marshal.WriteInt32(m.LParam, System.IntPtr.Size * 2, r.Left)
            End If
            ' This writes x again, so when the form is near both sides the right-edge snap wins.
            If s.X + s.Width >= r.Right - DISTANCE Then
                System.Runtime.InteropServices.Marshal.WriteInt32(m.LParam, System.IntPtr.Size * 2, r.Right - s.Width)
            End If
            If s.Y <= r.Top + DISTANCE Then
                ' y sits four bytes after x in WINDOWPOS.
                System.Runtime.InteropServices.Marshal.WriteInt32(m.LParam, System.IntPtr.Size * 2 + 4, r.Top)
            End If
            If s.Y + s.Height >= r.Bottom - DISTANCE Then
                ' Aligning the bottom to r.Bottom keeps the height; as with x, this snap overrides
                ' the top one.
                System.Runtime.InteropServices.Marshal.WriteInt32(m.LParam, System.IntPtr.Size * 2 + 4, r.Bottom - s.Height)
            End If
            End If
        End If
        ' This must run after the edits, so that Windows uses the rewritten position.
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' Activates the form as soon as the pointer is over the strip, so it is already focused when a
    ''' click lands there; failures are ignored. The next four handlers repeat this for single
    ''' toolbar items.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStrip1.MouseEnter
        Try
            Me.Focus()
            MyBase.Select()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripSplitButton8_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripSplitButton8.MouseEnter
        Try
            Me.Focus()
            MyBase.Select()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton24_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton24.MouseEnter
        Try
            Me.Focus()
            MyBase.Select()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton2_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.MouseEnter
        Try
            Me.Focus()
            MyBase.Select()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton3_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.MouseEnter
        Try
            Me.Focus()
            MyBase.Select()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'Скрываем вкладки
            TabControl1.Appearance = TabAppearance.FlatButtons
            ' A zero width and a one-pixel height with fixed sizing make the tab headers
            ' practically invisible, so pages are switched only from code.
            TabControl1.ItemSize = New Size(0, 1)
            TabControl1.SizeMode = TabSizeMode.Fixed
        Catch ex As Exception
        End Try

        Try
            'Скрываем вкладки
            TabControl2.Appearance = TabAppearance.FlatButtons
            TabControl2.ItemSize = New Size(0, 1)
            TabControl2.SizeMode = TabSizeMode.Fixed
        Catch ex As Exception
        End Try

        Try
            'Скрываем вкладки
            TabControl3.Appearance = TabAppearance.FlatButtons
            TabControl3.ItemSize = New Size(0, 1)
            TabControl3.SizeMode = TabSizeMode.Fixed
        Catch ex As Exception
        End Try


        Try
            Label41V.Text = "Cosφ"
            DataGridView4.Columns(3).HeaderText = "Cosφ"
        Catch ex As Exception
        End Try

        Try
            ' Clears the selection shared through Form1 so the form opens with nothing chosen;
            ' FormClosing clears the same fields except Obhandle100.
            Form1.Obhandle = ""
            Form1.Otmetka = ""
            Form1.KOLObhandle = 0
            Form1.Obhandle100 = ""
            ToolStripSplitButton8.Visible = False
        Catch ex As Exception
        End Try

        Try
            ToolStripButton27.Visible = False
            ToolStripButton28.Visible = False

            Form1.Obhandle = ""

            ' Timer1 runs while the form is shown; FormClosing stops it when the form is hidden.
            Timer1.Enabled = True
            Timer1.Start()


        Catch ex As Exception
        End Try

        Try
            ' &H410 is the progress bar's PBM_SETSTATE message; state 3 is the paused state, which
            ' is drawn yellow under visual styles.
            SendMessage(ProgressBar1.Handle, &H410, 3, 0)
        Catch ex As Exception
        End Try

        Try
            ' The setting holds "Top^Left" as saved by FormClosing; "0" or empty means nothing was
            ' saved, and a malformed value raises into the empty Catch, leaving the default
            ' position.
            If My.Settings.КоординатыК <> "0" And My.Settings.КоординатыК <> "" Then
                Dim vs As String() = My.Settings.КоординатыК.Split("^")
                Me.Top = CDbl(vs(0))
                Me.Left = CDbl(vs(1))
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Form1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' With ZAKR = 0 the form is only hidden and reused; any other value lets the close go
            ' ahead without saving the position.
            If ZAKR = 0 Then
                Me.Hide()
                Try
                    Me.Text = "СВОЙСТВА"
                    SplitContainer1.Visible = False
                    ToolStripDropDownButton1.DropDown.Items.Clear()
                    ToolStripDropDownButton1.Text = "Выберите элемент КВЛ на трассе!"
                    Form1.Obhandle = ""
                    Form1.Otmetka = ""
                    Form1.KOLObhandle = 0
                    ' Obhandle100 is not cleared here, so ToolStripButton1 stays visible only
                    ' while it still holds something.
                    If Form1.Obhandle100 = "" Then
                        ToolStripButton1.Visible = False
                    Else
                        ToolStripButton1.Visible = True
                    End If

                    ToolStripButton27.Visible = False
                    ToolStripButton28.Visible = False
                    ToolStripSplitButton8.Visible = False

                Catch ex As Exception
                End Try

                ' Cancelling keeps the form and its controls alive for the next Show.
                e.Cancel = True
                Timer1.Stop()

                Try
                    ' The Top-then-Left order matches the split in Form1_Load.
                    My.Settings.КоординатыК = Me.Top & "^" & Me.Left
                    My.Settings.Save()
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rewrites the ';'-separated text of the first attribute, repeating entries written as a count
    ''' plus х(name) according to matching DataGridView5 rows, and appends the result to rezult. An
    ''' empty text clears rezult instead. ComboBox is compared with column 1 of DataGridView1 to
    ''' choose which flag marks a relevant row.
    ''' </summary>
    Public Sub OBRVIN(ByRef varAttributesBl As Object, ByVal ComboBox As Object, ByRef rezult As String)
        Dim ms As String()
        ' This is the work table, with one row per entry and at most 101 rows. Column 0 is the
        ' name; 1 is the count from the text (0 if none); 2 is how many times the name is written
        ' out (default 1); 3 is set to 1 once the name is found in DataGridView5.
        Dim mnom(100, 3) As Object
        Dim kontik As Integer
        Dim slovo As String = ""

        'ФОРМИРОВАНИЕ массива и конвертирование
        Try
            If varAttributesBl(0).TextString.ToString <> "" Then
                Dim nomer As Integer
                kontik = 0
                slovo = ""

                ms = varAttributesBl(0).TextString.ToString.Split(";")
                Try
                    If ms.Length > 0 Then
                        For nomer = 0 To ms.Length - 1
                            slovo = ms(nomer)
                            ' One leading space is dropped, as left by "; " separators. An empty
                            ' entry makes Substring throw, which ends parsing but keeps the
                            ' entries read so far.
                            If slovo.Substring(0, 1) = " " Then
                                slovo = slovo.Remove(0, 1)
                            End If
                            ' The х here is Cyrillic. Example: "3х(AB)" gives ext = 1, name "AB"
                            ' and count 3. A prefix that is not a number makes CInt throw and
                            ' stops parsing.
                            If slovo.Contains("х(") Then
                                Dim ext As Integer = slovo.IndexOf("х(")
                                Dim result As String = slovo.Remove(0, ext)
                                result = result.Replace("х(", "")
                                result = result.Replace(")", "")
                                mnom(kontik, 0) = result
                                mnom(kontik, 1) = CInt(slovo.Substring(0, ext))
                                mnom(kontik, 2) = 1
                                mnom(kontik, 3) = 0
                            Else
                                mnom(kontik, 0) = slovo
                                mnom(kontik, 1) = 0
                                mnom(kontik, 2) = 1
                                mnom(kontik, 3) = 0
                            End If
                            kontik = kontik + 1
                        Next
                    End If

                Catch ex As Exception
                End Try


                Try
                    ' santi, the index of the DataGridView1 row equal to ComboBox, picks which
                    ' "^"-separated flag in each DataGridView5 row decides whether that row
                    ' counts.
                    For santi As Integer = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                        If ComboBox = Первоначальная_База.DataGridView1.Item(1, santi).Value Then
                            For stolb As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                Try
                                    Dim ms999 As String() = Первоначальная_База.DataGridView5.Item(DISTANCE, stolb).Value.ToString.Split("^")
                                    For c444 As Integer = 0 To ms999.Length - 1
                                        ' Only position santi of the split list is tested, and
                                        ' Exit For leaves after the first hit, so each
                                        ' DataGridView5 row is applied at most once.
                                        If ms999(santi) = "1" Then
                                            Try
                                                ' Rows are keyed by columns 1 and 2 joined with a
                                                ' space, which must equal the parsed name exactly.
                                                Dim opassa As String = Первоначальная_База.DataGridView5.Item(1, stolb).Value.ToString & " " & Первоначальная_База.DataGridView5.Item(2, stolb).Value.ToString
                                                ' Every entry with that name is updated here, while
                                                ' the fallback below stops at the first one.
                                                For opassa6 As Integer = 0 To kontik - 1
                                                    If opassa = mnom(opassa6, 0) Then
                                                        mnom(opassa6, 3) = 1
                                                        If mnom(opassa6, 1) <> 0 Then
                                                            ' When column 21 is "1" the count is divided by 3.
                                                            ' Because the output loop runs from 1 up to this
                                                            ' value, 6 gives 2 writes, 4 gives 1.333 and so 1
                                                            ' write, and 2 gives 0.667 and no write at all.
                                                            If Первоначальная_База.DataGridView5.Item(21, stolb).Value.ToString = "1" Then
                                                                mnom(opassa6, 2) = mnom(opassa6, 1) / 3
                                                            Else
                                                                mnom(opassa6, 2) = mnom(opassa6, 1)
                                                            End If
                                                        End If
                                                    End If
                                                Next
                                            Catch ex As Exception
                                            End Try
                                            Exit For
                                        End If
                                    Next

                                Catch ex As Exception
                                End Try
                            Next
                            ' Only the first matching DataGridView1 row is used.
                            Exit For

                        Else
                            '  Обозначение в себя для не выбранного-не измененного
                            If santi = Первоначальная_База.DataGridView1.Rows.Count - 1 Then
                                Try
                                    ' This is reached only when no DataGridView1 row matched.
                                    ' Every DataGridView5 row is then applied without the flag
                                    ' filter.
                                    For stolb As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                        Try
                                            Dim opassa As String = Первоначальная_База.DataGridView5.Item(1, stolb).Value.ToString & " " & Первоначальная_База.DataGridView5.Item(2, stolb).Value.ToString
                                            For opassa6 As Integer = 0 To kontik - 1
                                                If opassa = mnom(opassa6, 0) Then
                                                    mnom(opassa6, 3) = 1
                                                    If mnom(opassa6, 1) <> 0 Then
                                                        If Первоначальная_База.DataGridView5.Item(21, stolb).Value.ToString = "1" Then
                                                            mnom(opassa6, 2) = mnom(opassa6, 1) / 3
                                                        Else
                                                            mnom(opassa6, 2) = mnom(opassa6, 1)
                                                        End If
                                                    End If
                                                    Exit For
                                                End If
                                            Next
                                        Catch ex As Exception
                                        End Try
                                    Next

                                Catch ex As Exception
                                End Try

                            End If
                        End If

                    Next

                Catch ex As Exception
                End Try


                'Конвертирование
                Try
                    Dim stolb7 As Integer = 0
                    For stolb6 As Integer = 0 To kontik - 1
                        ' Each name is written mnom(…, 2) times. An entry whose count was never
                        ' matched stays at 1, so an unmatched "3х(AB)" comes out once as "AB".
                        For povtor As Object = 1 To mnom(stolb6, 2)
                            ' The text is appended to whatever rezult already held.
                            rezult = rezult + mnom(stolb6, 0) + "; "
                        Next
                    Next
                    ' Drops the trailing "; ". If rezult is still empty, Substring throws and
                    ' rezult is left as it was.
                    rezult = rezult.Substring(0, rezult.Length - 2)
                Catch ex As Exception
                End Try

            Else
                rezult = ""
            End If

        Catch ex As Exception
        End Try
    End Sub

End Class
