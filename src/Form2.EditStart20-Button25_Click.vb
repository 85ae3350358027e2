' Handlers on Form2 that filter cell typing in three grids, open helper forms after a check on
' DataGridView3, and build a cost table on the Стоимость form. Each EditStart handler hooks its
' CellEditing partner to the grid's editing control when a given column starts editing. The
' partner then strips unwanted characters on every text change and shows the shared Tt tooltip.
' ToolStripButton40_Click merges specification rows into Стоимость.DataGridView1, prices them from
' Первоначальная_База.DataGridView2 and appends a totals row. The form-level flags MOZHNO, dobopor
' and PVidSPEC steer which forms open and which grid is read.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' DataGridView reuses one editing control across edits, so without RemoveHandler before
    ''' AddHandler, each new edit of column 2 would attach another copy of CellEditing20, and it
    ''' would run several times per keystroke.
    ''' </summary>
    Sub EditStart20(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView2.EditingControlShowing
        Try
            ' With no rows CurrentCell can be Nothing; any exception in this hook-up is swallowed
            ' and the cell simply edits unfiltered.
            If DataGridView2.RowCount > 0 Then
                If DataGridView2.CurrentCell.ColumnIndex = 2 Then
                    RemoveHandler DataGridView2.EditingControl.TextChanged, AddressOf CellEditing20
                    AddHandler DataGridView2.EditingControl.TextChanged, AddressOf CellEditing20
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs on every TextChanged of the shared editing control, including changes it causes itself.
    ''' </summary>
    Sub CellEditing20(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' The handler stays attached to the reused editing control when the user later edits
            ' another column of DataGridView2, so the column is checked again here; other columns
            ' pass through unfiltered.
            If DataGridView2.CurrentCell.ColumnIndex = 2 Then
                ' A sender that is not a text box editing control makes DirectCast throw, and the
                ' Catch below ignores it.
                Dim TextBox1 As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)
                ' Anything other than ASCII 0–9 is removed, including a minus sign, spaces and any
                ' decimal separator, so only non-negative whole-number text survives; an empty
                ' cell never matches and is left alone.
                Dim ss As String = "[^0-9]"
                ' Every non-digit is stripped, and the caret moves back by the number removed
                ' before it. Typing "a" at the end of "12" gives "12" with the caret at 2.
                ' Setting Text raises this event again, and the second pass finds nothing to
                ' strip.
                If System.Text.RegularExpressions.Regex.IsMatch(TextBox1.Text, ss) Then
                    Dim position As Integer = TextBox1.SelectionStart
                    ' Only unwanted characters left of the caret shift it. For a paste that leaves
                    ' "1x2y3" with the caret at 4, the prefix "1x2y" holds 2 matches, the text
                    ' becomes "123" and the caret lands at 2, right after "12".
                    Dim removed As Integer = System.Text.RegularExpressions.Regex.Matches(TextBox1.Text.Substring(0, position), ss).Count
                    TextBox1.Text = System.Text.RegularExpressions.Regex.Replace(TextBox1.Text, ss, "")
                    ' removed can never exceed position, because it counts characters within the
                    ' first position characters, so the caret index stays non-negative.
                    TextBox1.SelectionStart = position - removed
                    ' VB's / returns a Double that is rounded back to Integer; a height of 601
                    ' gives 300.5, which rounds to even as 300. The pair places the tooltip near
                    ' the middle of the form.
                    Dim h As Integer = Me.Height / 2
                    Dim w As Integer = Me.Width / 2
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    ' The warning shows for 3000 ms, relative to this form, each time a stripping
                    ' pass occurs.
                    Tt.Show("Введите целое число!!!", Me, w, h, 3000)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same one-subscription hook-up as EditStart20, for column 1 of DataGridView6.
    ''' </summary>
    Sub EditStart21(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView6.EditingControlShowing
        Try
            If DataGridView6.RowCount > 0 Then
                If DataGridView6.CurrentCell.ColumnIndex = 1 Then
                    RemoveHandler DataGridView6.EditingControl.TextChanged, AddressOf CellEditing21
                    AddHandler DataGridView6.EditingControl.TextChanged, AddressOf CellEditing21
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same filtering as CellEditing20, applied to column 1 of DataGridView6 with whole-number
    ''' digits only.
    ''' </summary>
    Sub CellEditing21(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If DataGridView6.CurrentCell.ColumnIndex = 1 Then
                Dim TextBox1 As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)
                Dim ss As String = "[^0-9]"
                If System.Text.RegularExpressions.Regex.IsMatch(TextBox1.Text, ss) Then
                    Dim position As Integer = TextBox1.SelectionStart
                    Dim removed As Integer = System.Text.RegularExpressions.Regex.Matches(TextBox1.Text.Substring(0, position), ss).Count
                    TextBox1.Text = System.Text.RegularExpressions.Regex.Replace(TextBox1.Text, ss, "")
                    TextBox1.SelectionStart = position - removed
                    Dim h As Integer = Me.Height / 2
                    Dim w As Integer = Me.Width / 2
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите целое число!!!", Me, w, h, 3000)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same one-subscription hook-up, for column 1 of DataGridView7.
    ''' </summary>
    Sub EditStart22(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView7.EditingControlShowing
        Try
            If DataGridView7.RowCount > 0 Then
                If DataGridView7.CurrentCell.ColumnIndex = 1 Then
                    RemoveHandler DataGridView7.EditingControl.TextChanged, AddressOf CellEditing22
                    AddHandler DataGridView7.EditingControl.TextChanged, AddressOf CellEditing22
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Filters column 1 of DataGridView7 like CellEditing20, but keeps commas.
    ''' </summary>
    Sub CellEditing22(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If DataGridView7.CurrentCell.ColumnIndex = 1 Then
                Dim TextBox1 As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)
                ' Commas survive, so comma-decimal text stays; a dot is stripped, making "1.5"
                ' into "15". The pattern does not limit how many commas appear.
                Dim ss As String = "[^0-9,]"
                If System.Text.RegularExpressions.Regex.IsMatch(TextBox1.Text, ss) Then
                    Dim position As Integer = TextBox1.SelectionStart
                    Dim removed As Integer = System.Text.RegularExpressions.Regex.Matches(TextBox1.Text.Substring(0, position), ss).Count
                    TextBox1.Text = System.Text.RegularExpressions.Regex.Replace(TextBox1.Text, ss, "")
                    TextBox1.SelectionStart = position - removed
                    Dim h As Integer = Me.Height / 2
                    Dim w As Integer = Me.Width / 2
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите целое число (с запятой)!!!", Me, w, h, 3000)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens the Добавить form with dobavit set to 22, after the same mark-column check used by
    ''' Button25_Click.
    ''' </summary>
    Private Sub ToolStripMenuItem31_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem31.Click
        Try
            ' Exceptions raised by the checks are swallowed here, and the handler still goes on to
            ' open Добавить.
            Try
                If DataGridView3.Rows.Count = 0 Then
                    MsgBox("Выберите типовой проект!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
                End If
                For i = 0 To DataGridView3.RowCount - 1 Step +1
                    ' Or evaluates both comparisons; the first row with an empty column 0 shows
                    ' the error and stops the handler.
                    If DataGridView3.Rows(i).Cells(0).Value = "" Or DataGridView3.Rows(i).Cells(0).Value = Nothing Then MsgBox("Заполните марку провода!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
                Next
            Catch ex As Exception

            End Try

            ' Both branches show Добавить and set dobavit to 22; only the first call changes
            ' MOZHNO, from 0 to 1. dobavit is assigned after Show, so code that runs during that
            ' Show sees its earlier value.
            If MOZHNO = 0 Then
                Добавить.Show()
                Добавить.dobavit = 22
                MOZHNO = 1
            Else

                Добавить.Show()

                Добавить.dobavit = 22
            End If

            ' Show is modeless, so Form2 is disabled instead, keeping input on the opened form.
            Me.Enabled = False

        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Builds the cost table from DataGridView5 when PVidSPEC is 1, or otherwise from
    ''' DataGridView500; both branches run the same steps.
    ''' </summary>
    Private Sub ToolStripButton40_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButton40.Click
        Try

            ' An empty source grid stops with a message before Стоимость is shown or cleared.
            If PVidSPEC = 1 Then
                If DataGridView5.Rows.Count = 0 Then
                    MsgBox("Заполните марку провода!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
                End If
                Стоимость.Show()
                Стоимость.DataGridView1.RowCount = 0
                Стоимость.DataGridView1.Visible = False

                ' Only rows whose column 3 is one of the two listed values are used. Rows with
                ' equal column 2 and column 3 merge into one cost row, and their column 5
                ' quantities add up in cost column 3; rows of 10 and 5 with the same name and type
                ' give one row holding "15".
                For i = 0 To DataGridView5.RowCount - 1 Step +1

                    If DataGridView5.Item(3, i).Value = "НИЛЕД" Or DataGridView5.Item(3, i).Value = "ВК" Then

                        Dim KOL As Integer = 0
                        For k = 0 To Стоимость.DataGridView1.RowCount - 1 Step +1
                            If DataGridView5.Item(3, i).Value = Стоимость.DataGridView1.Item(2, k).Value And DataGridView5.Item(2, i).Value = Стоимость.DataGridView1.Item(1, k).Value Then
                                Стоимость.DataGridView1.Item(3, k).Value = CStr(CDbl(Стоимость.DataGridView1.Item(3, k).Value) + CDbl(DataGridView5.Item(5, i).Value))
                                KOL = 1
                                Exit For
                            End If
                        Next
                        ' No merge target was found, so a row is appended; its column 0 is
                        ' RowCount after the Add, giving 1, 2, 3 and so on.
                        If KOL = 0 Then
                            Стоимость.DataGridView1.Rows.Add()
                            Стоимость.DataGridView1.Item(0, Стоимость.DataGridView1.RowCount - 1).Value = CStr(Стоимость.DataGridView1.RowCount)
                            Стоимость.DataGridView1.Item(1, Стоимость.DataGridView1.RowCount - 1).Value = DataGridView5.Item(2, i).Value
                            Стоимость.DataGridView1.Item(2, Стоимость.DataGridView1.RowCount - 1).Value = DataGridView5.Item(3, i).Value
                            Стоимость.DataGridView1.Item(3, Стоимость.DataGridView1.RowCount - 1).Value = CStr(CDbl(DataGridView5.Item(5, i).Value))
                        End If

                    End If

                Next

                ' For each cost row, the first base row with the same name in column 1 and type in
                ' column 10 supplies the price. Columns 8 and 9 hold parallel lists split on the
                ' '^' character, labels in one and values in the other. The value beside the cost
                ' label has its dot turned into a comma before CDbl. For "100.5", column 4 gets
                ' "100,5" and column 5 gets 100.5 × 1.2, formatted as 120.60.
                Try
                    For i = 0 To Стоимость.DataGridView1.RowCount - 1 Step +1
                        For a = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1 Step +1
                            If Первоначальная_База.DataGridView2.Item(1, a).Value = Стоимость.DataGridView1.Item(1, i).Value And Первоначальная_База.DataGridView2.Item(10, a).Value = Стоимость.DataGridView1.Item(2, i).Value Then
                                Dim STR2 As String() = Convert.ToString(Первоначальная_База.DataGridView2.Item(8, a).Value).Split(Chr(94))
                                Dim STR3 As String() = Convert.ToString(Первоначальная_База.DataGridView2.Item(9, a).Value).Split(Chr(94))
                                For k = 0 To STR2.Length - 1 Step +1
                                    ' k < STR3.Length guards a value list shorter than the label
                                    ' list, and an empty value is skipped so the next matching
                                    ' label can still supply one.
                                    If STR2(k) = "Стоимость, руб." AndAlso k < STR3.Length AndAlso STR3(k) <> "" Then
                                        Стоимость.DataGridView1.Item(4, i).Value = STR3(k).Replace(".", ",")
                                        Стоимость.DataGridView1.Item(5, i).Value = Format(CDbl(Стоимость.DataGridView1.Item(4, i).Value) * 1.2, "0.00")
                                        Exit For
                                    End If
                                Next
                                ' Only the first matching base row is read. An exception anywhere
                                ' in this lookup silently ends pricing, and the remaining rows
                                ' keep empty price cells.
                                Exit For
                            End If
                        Next
                    Next
                Catch ex As Exception

                End Try

                ' The totals row is appended before the sum loop, so the loop also visits it; its
                ' cells are Nothing, which CDbl turns into 0, so it adds nothing.
                Try
                    Стоимость.DataGridView1.Rows.Add()
                    Стоимость.DataGridView1.Item(1, Стоимость.DataGridView1.RowCount - 1).Value = "ИТОГО"
                    Dim SUMMA1 As Double = 0
                    Dim SUMMA2 As Double = 0


                    For i = 0 To Стоимость.DataGridView1.RowCount - 1 Step +1
                        ' Each total is price times quantity. With rows priced 100 × 3 and 50 × 2,
                        ' SUMMA1 is 400 and SUMMA2 (using the ×1.2 column) is 480.
                        SUMMA1 = SUMMA1 + CDbl(Стоимость.DataGridView1.Item(4, i).Value) * CDbl(Стоимость.DataGridView1.Item(3, i).Value)
                        SUMMA2 = SUMMA2 + CDbl(Стоимость.DataGridView1.Item(5, i).Value) * CDbl(Стоимость.DataGridView1.Item(3, i).Value)
                    Next

                    Стоимость.DataGridView1.Item(4, Стоимость.DataGridView1.RowCount - 1).Value = Format(SUMMA1, "0.00")
                    Стоимость.DataGridView1.Item(5, Стоимость.DataGridView1.RowCount - 1).Value = Format(SUMMA2, "0.00")
                    ' The totals row's background follows STILLEPRPO: 0, 1 or 2 pick a colour, and
                    ' any other value keeps the default background. The text is always white.
                    For h = 0 To Стоимость.DataGridView1.ColumnCount - 1 Step +1
                        If Первоначальная.STILLEPRPO = 0 Then Стоимость.DataGridView1.Item(h, Стоимость.DataGridView1.RowCount - 1).Style.BackColor = Color.Green
                        If Первоначальная.STILLEPRPO = 1 Then Стоимость.DataGridView1.Item(h, Стоимость.DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(64, 64, 64)
                        If Первоначальная.STILLEPRPO = 2 Then Стоимость.DataGridView1.Item(h, Стоимость.DataGridView1.RowCount - 1).Style.BackColor = Color.Maroon
                        Стоимость.DataGridView1.Item(h, Стоимость.DataGridView1.RowCount - 1).Style.ForeColor = Color.White
                    Next

                Catch ex As Exception
                    ' A non-numeric price or quantity lands here; the table is still made visible
                    ' and Form2 disabled afterwards.
                    MsgBox("Проверьте стоимость и количество позиций!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                End Try
                Стоимость.DataGridView1.Visible = True
                Стоимость.DataGridView1.CurrentCell = Nothing
                Стоимость.DataGridView1.ClearSelection()

                ' Form2 stays disabled while Стоимость, shown modelessly, is open.
                Me.Enabled = False
            Else
                ' Mirrors the PVidSPEC = 1 branch step for step, reading DataGridView500 in place
                ' of DataGridView5.
                If DataGridView500.Rows.Count = 0 Then
                    MsgBox("Заполните марку провода!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
                End If
                Стоимость.Show()
                Стоимость.DataGridView1.RowCount = 0
                Стоимость.DataGridView1.Visible = False

                ' Same filtering and merge by name and type as the DataGridView5 loop.
                For i = 0 To DataGridView500.RowCount - 1 Step +1

                    If DataGridView500.Item(3, i).Value = "НИЛЕД" Or DataGridView500.Item(3, i).Value = "ВК" Then

                        Dim KOL As Integer = 0
                        For k = 0 To Стоимость.DataGridView1.RowCount - 1 Step +1
                            If DataGridView500.Item(3, i).Value = Стоимость.DataGridView1.Item(2, k).Value And DataGridView500.Item(2, i).Value = Стоимость.DataGridView1.Item(1, k).Value Then
                                Стоимость.DataGridView1.Item(3, k).Value = CStr(CDbl(Стоимость.DataGridView1.Item(3, k).Value) + CDbl(DataGridView500.Item(5, i).Value))
                                KOL = 1
                                Exit For
                            End If
                        Next
                        If KOL = 0 Then
                            Стоимость.DataGridView1.Rows.Add()
                            Стоимость.DataGridView1.Item(0, Стоимость.DataGridView1.RowCount - 1).Value = CStr(Стоимость.DataGridView1.RowCount)
                            Стоимость.DataGridView1.Item(1, Стоимость.DataGridView1.RowCount - 1).Value = DataGridView500.Item(2, i).Value
                            Стоимость.DataGridView1.Item(2, Стоимость.DataGridView1.RowCount - 1).Value = DataGridView500.Item(3, i).Value
                            Стоимость.DataGridView1.Item(3, Стоимость.DataGridView1.RowCount - 1).Value = CStr(CDbl(DataGridView500.Item(5, i).Value))
                        End If

                    End If

                Next

                ' Same price lookup and ×1.2 step as above.
                Try
                    For i = 0 To Стоимость.DataGridView1.RowCount - 1 Step +1
                        For a = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1 Step +1
                            If Первоначальная_База.DataGridView2.Item(1, a).Value = Стоимость.DataGridView1.Item(1, i).Value And Первоначальная_База.DataGridView2.Item(10, a).Value = Стоимость.DataGridView1.Item(2, i).Value Then
                                Dim STR2 As String() = Convert.ToString(Первоначальная_База.DataGridView2.Item(8, a).Value).Split(Chr(94))
                                Dim STR3 As String() = Convert.ToString(Первоначальная_База.DataGridView2.Item(9, a).Value).Split(Chr(94))
                                For k = 0 To STR2.Length - 1 Step +1
                                    If STR2(k) = "Стоимость, руб." AndAlso k < STR3.Length AndAlso STR3(k) <> "" Then
                                        Стоимость.DataGridView1.Item(4, i).Value = STR3(k).Replace(".", ",")
                                        Стоимость.DataGridView1.Item(5, i).Value = Format(CDbl(Стоимость.DataGridView1.Item(4, i).Value) * 1.2, "0.00")
                                        Exit For
                                    End If
                                Next
                                Exit For
                            End If
                        Next
                    Next
                Catch ex As Exception

                End Try

                ' Same totals row and colouring as above.
                Try
                    Стоимость.DataGridView1.Rows.Add()
                    Стоимость.DataGridView1.Item(1, Стоимость.DataGridView1.RowCount - 1).Value = "ИТОГО"
                    Dim SUMMA1 As Double = 0
                    Dim SUMMA2 As Double = 0


                    For i = 0 To Стоимость.DataGridView1.RowCount - 1 Step +1
                        SUMMA1 = SUMMA1 + CDbl(Стоимость.DataGridView1.Item(4, i).Value) * CDbl(Стоимость.DataGridView1.Item(3, i).Value)
                        SUMMA2 = SUMMA2 + CDbl(Стоимость.DataGridView1.Item(5, i).Value) * CDbl(Стоимость.DataGridView1.Item(3, i).Value)
                    Next

                    Стоимость.DataGridView1.Item(4, Стоимость.DataGridView1.RowCount - 1).Value = Format(SUMMA1, "0.00")
                    Стоимость.DataGridView1.Item(5, Стоимость.DataGridView1.RowCount - 1).Value = Format(SUMMA2, "0.00")
                    For h = 0 To Стоимость.DataGridView1.ColumnCount - 1 Step +1
                        If Первоначальная.STILLEPRPO = 0 Then Стоимость.DataGridView1.Item(h, Стоимость.DataGridView1.RowCount - 1).Style.BackColor = Color.Green
                        If Первоначальная.STILLEPRPO = 1 Then Стоимость.DataGridView1.Item(h, Стоимость.DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(64, 64, 64)
                        If Первоначальная.STILLEPRPO = 2 Then Стоимость.DataGridView1.Item(h, Стоимость.DataGridView1.RowCount - 1).Style.BackColor = Color.Maroon
                        Стоимость.DataGridView1.Item(h, Стоимость.DataGridView1.RowCount - 1).Style.ForeColor = Color.White
                    Next

                Catch ex As Exception
                    MsgBox("Проверьте стоимость и количество позиций!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                End Try
                Стоимость.DataGridView1.Visible = True
                Стоимость.DataGridView1.CurrentCell = Nothing
                Стоимость.DataGridView1.ClearSelection()

                ' Form2 stays disabled while Стоимость is open.
                Me.Enabled = False
            End If
        Catch ex As Exception
            ' A failure outside the inner Try blocks closes Стоимость and reports it. Such a
            ' failure comes before Me.Enabled = False, so Form2 stays enabled.
            Try
                Стоимость.Close()
                MsgBox("Проверьте количество позиций в спецификации!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
            Catch ex2 As Exception

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Opens Добавить_опору modally, with dobopor set to 1 while the dialog is up.
    ''' </summary>
    Private Sub Button25_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button25.Click
        Try
            Dim Дополнительно_Опора As Добавить_опору

            ' Unlike ToolStripMenuItem31_Click, an empty DataGridView3 passes this loop and the
            ' dialog still opens.
            For i = 0 To DataGridView3.RowCount - 1 Step +1
                If DataGridView3.Rows(i).Cells(0).Value = "" Or DataGridView3.Rows(i).Cells(0).Value = Nothing Then MsgBox("Заполните марку провода!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
            Next


            ' dobopor is 1 only during the dialog and goes back to 0 once it is disposed.
            Me.dobopor = 1

            Дополнительно_Опора = New Добавить_опору()
            ' The dialog result is not used; the handler does the same after OK or Cancel. A form
            ' shown with ShowDialog is not disposed when it closes, so Dispose is called
            ' explicitly.
            If Дополнительно_Опора.ShowDialog() = Windows.Forms.DialogResult.OK Then
            End If
            Дополнительно_Опора.Dispose()

            Me.dobopor = 0

        Catch ex As Exception
        End Try
    End Sub


End Class
