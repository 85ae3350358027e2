' Connects a cable form to the running CAD drawing and to the trench table, and filters keystrokes
' in its numeric boxes. Pressing the mouse on TextBox10G attaches to the CAD application named by
' progIDstr. It reads the drawing's custom property ПРОЕКТ into the shared string MASSIVPAM and
' lists the first field of each record in ContextMenuStrip2. In MASSIVPAM, records are split by
' "#" and fields by "^": field 0 is a name, field 1 a "*" list of six-value groups, and field 2 a
' "*" table of flagged rows. The ComboBox4 and TextBox1M handlers parse this same string, so they
' show nothing from it until the mouse handler has filled it.
Imports System.Data.SqlServerCe
Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the project menu from the active drawing on every mouse press, so the menu always
    ''' reflects the drawing's current ПРОЕКТ property rather than an earlier read.
    ''' </summary>
    Private Sub TextBox10g_MouseDown(sender As Object, e As EventArgs) Handles TextBox10G.MouseDown
        Try
            ' The menu and MASSIVPAM are reset before the CAD attach is attempted. Any early exit
            ' therefore leaves an empty menu, and the other handlers skip their parsing because
            ' they test MASSIVPAM for an empty string.
            ContextMenuStrip2.Items.Clear()
            Dim pametr As String = ""
            MASSIVPAM = ""
            ' Each supported application is tried by its own ProgID branch; when no instance is
            ' running, GetActiveObject throws and the handler leaves silently.
            If progIDstr = "AutoCAD.Application" Then
                Try
                    AcadApp = Marshal.GetActiveObject(progIDstr)
                    Activdoc = AcadApp.ActiveDocument
                    AcadApp.Visible = True
                Catch
                    Exit Sub
                End Try
                '=============================
                Try
                    ' A non-quiescent application is busy with a command, so the handler exits
                    ' rather than touching the document. If the state query itself throws, the
                    ' error is ignored and the handler carries on as if the application were idle.
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        Exit Sub
                    End If

                Catch ex As System.Exception
                End Try
                '=============================
            End If
            ' Unlike the AutoCAD branch, this branch queries GetState instead of GetAcadState and
            ' does not make the application visible.
            If progIDstr = "NanoCAD.Application" Then
                Try
                    AcadApp = Marshal.GetActiveObject(progIDstr)
                    Activdoc = AcadApp.ActiveDocument

                Catch
                    Exit Sub
                End Try
                '=============================
                Try
                    If AcadApp.GetState.IsQuiescent = False Then
                        Exit Sub
                    End If

                Catch ex As System.Exception
                End Try
            End If
            ' This branch uses the same state call as AutoCAD but does not make the application
            ' visible.
            If progIDstr = "BricscadApp.AcadApplication" Then
                Try
                    AcadApp = Marshal.GetActiveObject(progIDstr)
                    Activdoc = AcadApp.ActiveDocument

                Catch
                    Exit Sub
                End Try
                '=============================
                Try
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        Exit Sub
                    End If

                Catch ex As System.Exception
                End Try
            End If
            ' If progIDstr matches none of the three branches, Activdoc keeps the value from an
            ' earlier call. If that value is Nothing, the next line throws and the outer Catch
            ' ends the handler with an empty menu.
            Dim dop As String = ""
            ' GetCustomByKey writes the property value into dop by reference; a drawing without
            ' the ПРОЕКТ key makes it throw, which leaves the menu empty.
            Activdoc.SummaryInfo.GetCustomByKey("ПРОЕКТ", dop)

            pametr = dop
            MASSIVPAM = pametr
            ' For example, "A^…#B^…" yields menu items A and B. An empty property still yields one
            ' blank item, because splitting an empty string returns a single empty element.
            Dim massiv() As String = MASSIVPAM.Split("#")
            For I = 0 To massiv.Length - 1
                Dim massiv2() As String = massiv(I).Split("^")
                ContextMenuStrip2.Items.Add(massiv2(0))
            Next
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Refills the trench controls and DataGridView1 for the section chosen in ComboBox4, within
    ''' the record whose name equals TextBox1.Text.
    ''' </summary>
    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4.SelectedIndexChanged
        Try
            If MASSIVPAM <> "" Then
                ' The grid is emptied first so rows from the previous section never mix with the
                ' new ones.
                DataGridView1.RowCount = 0
                Dim massiv() As String = MASSIVPAM.Split("#")
                For I = 0 To massiv.Length - 1
                    Dim massiv2() As String = massiv(I).Split("^")
                    ' Every record with this name is processed, so duplicate names would each add
                    ' rows to the grid.
                    If massiv2(0) = TextBox1.Text Then
                        Dim massiv5() As String = massiv2(1).Split("*")
                        ' The bound is a Double, so I5 is too, and only complete groups of six are
                        ' visited. For example, 13 values give a bound of about 1.17, so only
                        ' groups 0 and 1 are read.
                        For I5 = 0 To massiv5.Length / 6 - 1
                            ' The first value of a group is matched against the section text; the
                            ' second value (m1) names a trench row to load.
                            If massiv5(I5 * 6) = ComboBox4.Text Then
                                Dim m1 As String = massiv5(I5 * 6 + 1)
                                '---------------------------------
                                If m1 <> "" Then
                                    ' The row must have m1 in column 1 and "Открытая траншея" in
                                    ' column 2. Exit For keeps only the first such row.
                                    For v = 0 To Me.Database1DataSet1.Траншея.Rows.Count - 1
                                        If Me.Database1DataSet1.Траншея.Rows(v)(1) = m1 And Me.Database1DataSet1.Траншея.Rows(v)(2) = "Открытая траншея" Then
                                            ' Column 5 holds 14 "^"-separated values: 0–5 set the
                                            ' check boxes, 6–10 set TextBox4–TextBox8, and 11–13
                                            ' set the button directions. A shorter value throws at
                                            ' its first missing index, and the outer Catch ends
                                            ' the handler with the controls set so far.
                                            Dim massiv7() As String = Me.Database1DataSet1.Траншея.Rows(v)(5).ToString.Split("^")
                                            ' Only the exact text "1" checks a box; any other
                                            ' value, including an empty one, clears it.
                                            If massiv7(0) = "1" Then
                                                CheckBox1.Checked = True
                                            Else
                                                CheckBox1.Checked = False
                                            End If
                                            If massiv7(1) = "1" Then
                                                CheckBox2.Checked = True
                                            Else
                                                CheckBox2.Checked = False
                                            End If
                                            If massiv7(2) = "1" Then
                                                CheckBox3.Checked = True
                                            Else
                                                CheckBox3.Checked = False
                                            End If
                                            If massiv7(3) = "1" Then
                                                CheckBox4.Checked = True
                                            Else
                                                CheckBox4.Checked = False
                                            End If
                                            If massiv7(4) = "1" Then
                                                CheckBox5.Checked = True
                                            Else
                                                CheckBox5.Checked = False
                                            End If
                                            If massiv7(5) = "1" Then
                                                CheckBox6.Checked = True
                                            Else
                                                CheckBox6.Checked = False
                                            End If
                                            TextBox4.Text = massiv7(6)
                                            TextBox5.Text = massiv7(7)
                                            TextBox6.Text = massiv7(8)
                                            TextBox7.Text = massiv7(9)
                                            TextBox8.Text = massiv7(10)
                                            ' "0" shows the Forward image with Tag "0"; every
                                            ' other value shows Back with Tag "1", so the Tag is
                                            ' always one of those two strings.
                                            If massiv7(11) = "0" Then
                                                Button1.BackgroundImage = My.Resources.Forward.ToBitmap
                                                Button1.Tag = "0"
                                            Else
                                                Button1.BackgroundImage = My.Resources.Back.ToBitmap
                                                Button1.Tag = "1"
                                            End If
                                            If massiv7(12) = "0" Then
                                                Button2.BackgroundImage = My.Resources.Forward.ToBitmap
                                                Button2.Tag = "0"
                                            Else
                                                Button2.BackgroundImage = My.Resources.Back.ToBitmap
                                                Button2.Tag = "1"
                                            End If
                                            If massiv7(13) = "0" Then
                                                Button3.BackgroundImage = My.Resources.Forward.ToBitmap
                                                Button3.Tag = "0"
                                            Else
                                                Button3.BackgroundImage = My.Resources.Back.ToBitmap
                                                Button3.Tag = "1"
                                            End If
                                            Exit For
                                        End If
                                    Next
                                End If
                                '-----------------------------------
                                Exit For
                            End If
                        Next
                        ' This inner Try keeps a record that lacks field 2, or has a malformed
                        ' one, from aborting the loop over the remaining records.
                        Try
                            If massiv2(2) <> "" Then

                                Dim massiv3() As String = massiv2(2).Split("*")
                                ' Each table row is a name followed by one flag per ComboBox4
                                ' item. With 3 items, m = 4, and "A*1*0*0*B*0*1*0" gives k = 2.
                                ' Selecting index 1 then reads positions 2 ("0") and 6 ("1"), so
                                ' only B is added.
                                Dim k As Integer = massiv3.Length / (ComboBox4.Items.Count + 1)
                                Dim m As Integer = ComboBox4.Items.Count + 1
                                For p = 0 To k - 1
                                    For r = 0 To ComboBox4.Items.Count - 1
                                        ' The loop over r only locates the selected index; just
                                        ' that one flag column is read for each row.
                                        If ComboBox4.SelectedIndex = r Then
                                            If massiv3(p * m + 1 + r) = "1" Then
                                                DataGridView1.Rows.Add()
                                                ' The row name goes into column 1 of the newly added
                                                ' last row.
                                                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = massiv3(p * m)
                                            End If
                                        End If
                                    Next
                                Next
                            End If
                        Catch ex As System.Exception
                        End Try
                    End If
                Next
                ' Clearing the current cell and the selection leaves no row highlighted after the
                ' refill.
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()
                '==================================
                Try
                    ' The other two section combos are written only when their text differs, so
                    ' matching text triggers no assignment.
                    If ComboBox4.Text <> ComboBox5.Text Then
                        ComboBox5.Text = ComboBox4.Text
                    End If
                    If ComboBox4.Text <> ComboBox8.Text Then
                        ComboBox8.Text = ComboBox4.Text
                    End If
                Catch ex As System.Exception
                End Try
                '--------------------------------
            End If
        Catch ex As System.Exception
        End Try
    End Sub
    ''' <summary>
    ''' Lets only digits and backspace (Chr(8)) through; dots and commas are refused at the
    ''' keyboard.
    ''' </summary>
    Private Sub TextBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox3.KeyPress
        ' Вводить можно только цифры
        If Not Char.IsDigit(e.KeyChar) Then
            ' Иначе - событие обрабатывать не нужно
            If e.KeyChar <> Chr(8) Then
                ' Setting Handled discards the keystroke before it reaches the box.
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pasted text bypasses KeyPress, so dots can still arrive and are turned into commas here.
    ''' </summary>
    Private Sub TextBox3_TextChanged(sender As Object, e As EventArgs) Handles TextBox3.TextChanged
        Try
            Dim k As Integer = TextBox3.SelectionStart

            If TextBox3.Text.Contains(".") Then

                ' Assigning Text raises TextChanged again; the second pass finds no dot and stops.
                TextBox3.Text = TextBox3.Text.Replace(".", ",")

                ' Assigning Text moves the caret to the start. Restoring k is exact because the
                ' replacement keeps the length: "3.5" with the caret at 3 becomes "3,5" with the
                ' caret still at 3.
                TextBox3.SelectionStart = k
            End If

        Catch ex As System.Exception

        End Try
    End Sub

    ''' <summary>
    ''' Besides digits and backspace, this filter accepts "/", "." and "-". Because the paired
    ''' TextChanged handler does nothing, dots stay as typed in this box.
    ''' </summary>
    Private Sub TextBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox2.KeyPress


        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "/" Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> "-" Then
                        ' Иначе - событие обрабатывать не нужно
                        If e.KeyChar <> Chr(8) Then
                            e.Handled = True

                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged

    End Sub

    ''' <summary>
    ''' Accepts digits, comma, dot and backspace; any dot is then rewritten as a comma by the
    ''' TextChanged handler below.
    ''' </summary>
    Private Sub TextBox4_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox4.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    ' Иначе - событие обрабатывать не нужно
                    If e.KeyChar <> Chr(8) Then
                        e.Handled = True

                    End If

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The same dot-to-comma step also applies to the sixth trench value that
    ''' ComboBox4_SelectedIndexChanged writes here, since text set by code raises TextChanged but
    ''' not KeyPress.
    ''' </summary>
    Private Sub TextBox4_TextChanged(sender As Object, e As EventArgs) Handles TextBox4.TextChanged
        Try
            Dim k As Integer = TextBox4.SelectionStart

            If TextBox4.Text.Contains(".") Then

                TextBox4.Text = TextBox4.Text.Replace(".", ",")

                TextBox4.SelectionStart = k
            End If

        Catch ex As System.Exception

        End Try
    End Sub

    ''' <summary>
    ''' TextBox5 uses the same key filter as TextBox4; the value loaded from the trench settings
    ''' skips this filter because code sets Text directly.
    ''' </summary>
    Private Sub TextBox5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    ' Иначе - событие обрабатывать не нужно
                    If e.KeyChar <> Chr(8) Then
                        e.Handled = True
                    End If

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Converts dots in the eighth trench value, or in typed and pasted text, while keeping the
    ''' caret where it was.
    ''' </summary>
    Private Sub TextBox5_TextChanged(sender As Object, e As EventArgs) Handles TextBox5.TextChanged
        Try
            Dim k As Integer = TextBox5.SelectionStart

            If TextBox5.Text.Contains(".") Then

                TextBox5.Text = TextBox5.Text.Replace(".", ",")

                TextBox5.SelectionStart = k
            End If

        Catch ex As System.Exception

        End Try
    End Sub

    ''' <summary>
    ''' TextBox6 uses the same key filter as TextBox4.
    ''' </summary>
    Private Sub TextBox6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox6.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    ' Иначе - событие обрабатывать не нужно
                    If e.KeyChar <> Chr(8) Then
                        e.Handled = True

                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' This box is filled from the ninth trench value, and that value passes through this
    ''' conversion as well.
    ''' </summary>
    Private Sub TextBox6_TextChanged(sender As Object, e As EventArgs) Handles TextBox6.TextChanged
        Try
            Dim k As Integer = TextBox6.SelectionStart

            If TextBox6.Text.Contains(".") Then

                TextBox6.Text = TextBox6.Text.Replace(".", ",")

                TextBox6.SelectionStart = k
            End If

        Catch ex As System.Exception

        End Try

    End Sub

    ''' <summary>
    ''' TextBox7 uses the same key filter as TextBox4.
    ''' </summary>
    Private Sub TextBox7_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox7.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    ' Иначе - событие обрабатывать не нужно
                    If e.KeyChar <> Chr(8) Then
                        e.Handled = True

                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' This box is filled from the tenth trench value, and that value passes through this
    ''' conversion as well.
    ''' </summary>
    Private Sub TextBox7_TextChanged(sender As Object, e As EventArgs) Handles TextBox7.TextChanged
        Try
            Dim k As Integer = TextBox7.SelectionStart

            If TextBox7.Text.Contains(".") Then

                TextBox7.Text = TextBox7.Text.Replace(".", ",")

                TextBox7.SelectionStart = k
            End If

        Catch ex As System.Exception

        End Try
    End Sub

    ''' <summary>
    ''' TextBox8 uses the same key filter as TextBox4.
    ''' </summary>
    Private Sub TextBox8_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox8.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    ' Иначе - событие обрабатывать не нужно
                    If e.KeyChar <> Chr(8) Then
                        e.Handled = True

                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' This box is filled from the eleventh trench value, which is the last of the text fields
    ''' loaded by ComboBox4_SelectedIndexChanged.
    ''' </summary>
    Private Sub TextBox8_TextChanged(sender As Object, e As EventArgs) Handles TextBox8.TextChanged
        Try
            Dim k As Integer = TextBox8.SelectionStart

            If TextBox8.Text.Contains(".") Then

                TextBox8.Text = TextBox8.Text.Replace(".", ",")

                TextBox8.SelectionStart = k
            End If

        Catch ex As System.Exception

        End Try
    End Sub

    ''' <summary>
    ''' TextBox11 uses the same key filter as TextBox4.
    ''' </summary>
    Private Sub TextBox11_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    ' Иначе - событие обрабатывать не нужно
                    If e.KeyChar <> Chr(8) Then
                        e.Handled = True

                    End If

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rewrites dots as commas in TextBox11 and puts the caret back at its former position.
    ''' </summary>
    Private Sub TextBox11_TextChanged(sender As Object, e As EventArgs) Handles TextBox11.TextChanged
        Try
            Dim k As Integer = TextBox11.SelectionStart

            If TextBox11.Text.Contains(".") Then

                TextBox11.Text = TextBox11.Text.Replace(".", ",")

                TextBox11.SelectionStart = k
            End If

        Catch ex As System.Exception

        End Try
    End Sub

    ''' <summary>
    ''' TextBox9 uses the same key filter as TextBox4.
    ''' </summary>
    Private Sub TextBox9_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox9.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    ' Иначе - событие обрабатывать не нужно
                    If e.KeyChar <> Chr(8) Then
                        e.Handled = True

                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rewrites dots as commas in TextBox9 and puts the caret back at its former position.
    ''' </summary>
    Private Sub TextBox9_TextChanged(sender As Object, e As EventArgs) Handles TextBox9.TextChanged
        Try
            Dim k As Integer = TextBox9.SelectionStart

            If TextBox9.Text.Contains(".") Then

                TextBox9.Text = TextBox9.Text.Replace(".", ",")

                TextBox9.SelectionStart = k
            End If

        Catch ex As System.Exception

        End Try
    End Sub

    ''' <summary>
    ''' Cleans the typed name, loads the coupling list once, lists the sections of the matching
    ''' record, and mirrors the name into TextBox1.
    ''' </summary>
    Private Sub TextBox1M_TextChanged(sender As Object, e As EventArgs) Handles TextBox1M.TextChanged
        Try

            ' The banned set includes "#", "^" and "*", which are the separators of MASSIVPAM; a
            ' name containing one could never equal a parsed record name.
            If TextBox1M.Text.Contains("^") Or TextBox1M.Text.Contains("""") Or
                    TextBox1M.Text.Contains("^") Or TextBox1M.Text.Contains("{") Or
                    TextBox1M.Text.Contains("}") Or TextBox1M.Text.Contains(",") Or
                    TextBox1M.Text.Contains("<") Or TextBox1M.Text.Contains(">") Or
                    TextBox1M.Text.Contains("/") Or
                    TextBox1M.Text.Contains("\") Or
                    TextBox1M.Text.Contains(":") Or
                    TextBox1M.Text.Contains(";") Or
                    TextBox1M.Text.Contains("?") Or
                    TextBox1M.Text.Contains("|") Or
                    TextBox1M.Text.Contains("*") Or
                    TextBox1M.Text.Contains("=") Or
                    TextBox1M.Text.Contains("`") Or
                    TextBox1M.Text.Contains("#") Then

                ' The caret is captured before characters are removed. If removed characters lay
                ' before it, k can exceed the new length, and the TextBox then places the caret at
                ' the end.
                Dim k As Integer = TextBox1M.SelectionStart
                MsgBox("Не допускается употребление следующих символов: # "" , < > / \ : ; ? | * = ` ^ { }", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal,
                       "Ошибка")
                ' Reassigning Text raises TextChanged again, so this whole handler reruns on the
                ' cleaned text before the outer call continues.
                TextBox1M.Text = TextBox1M.Text.Replace("^", "").Replace(",", "").Replace("<", "").Replace(">", "").Replace("/", "").Replace("\", "").Replace("""", "").Replace(":", "").Replace(";", "").Replace("?", "").Replace("*", "").Replace("|", "").Replace("`", "").Replace("#", "").Replace("^", "").Replace("{", "").Replace("}", "").Replace("=", "")

                TextBox1M.SelectionStart = k
                TextBox1M.Focus()
            End If
        Catch ex As System.Exception

        End Try
        Try
            ' The list is filled only while empty, so repeated text changes do not duplicate
            ' items. It takes column 1 from Траншея rows whose column 2 is "Муфта".
            If ComboBox9.Items.Count = 0 Then
                For I = 0 To Me.Database1DataSet1.Траншея.Rows.Count - 1
                    If Me.Database1DataSet1.Траншея.Rows(I)(2) = "Муфта" Then
                        ComboBox9.Items.Add(Me.Database1DataSet1.Траншея.Rows(I)(1))
                    End If
                Next
            End If
        Catch ex As System.Exception
        End Try
        Try
            ' ComboBox8 and DataGridView3 are cleared on every change, so a name that matches no
            ' record leaves both empty.
            ComboBox8.Items.Clear()
            DataGridView3.Rows.Clear()
            If MASSIVPAM <> "" Then
                Dim massiv() As String = MASSIVPAM.Split("#")
                For I = 0 To massiv.Length - 1
                    Dim massiv2() As String = massiv(I).Split("^")
                    If massiv2(0) = TextBox1M.Text Then
                        Dim massiv4() As String = massiv2(1).Split("*")
                        ' The same Double bound as in ComboBox4_SelectedIndexChanged: only
                        ' complete groups of six contribute their first value as a section name.
                        For r4 = 0 To massiv4.Length / 6 - 1
                            ComboBox8.Items.Add(massiv4(r4 * 6))
                        Next
                        ' A project with fewer than six section fields leaves the list empty, and
                        ' then no section is selected.
                        If ComboBox8.Items.Count > 0 Then
                            ComboBox8.SelectedIndex = 0
                        End If
                    End If
                Next
            End If
            Try

                ' ComboBox4_SelectedIndexChanged finds its record through TextBox1, so copying the
                ' name there keeps both handlers on the same record.
                If TextBox1.Text <> TextBox1M.Text Then
                    TextBox1.Text = TextBox1M.Text
                End If

            Catch ex As System.Exception
            End Try
        Catch ex As System.Exception
        End Try
    End Sub

End Class
