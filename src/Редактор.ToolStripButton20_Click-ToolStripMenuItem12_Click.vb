' Grid-editing handlers of the Редактор form that switch which DataGridView1 columns and toolbar
' items are shown, and which rows are checked and editable. ToolStripButton20 works as an on/off
' switch for columns 30 to 40 and their toolbar items. Its state is kept only in its own
' BackColor, and the on and off colours depend on Первоначальная.STILLEPRPO (0, 1 or 2). When the
' switch is on, it also rebuilds ToolStripComboBox1 from the semicolon lists in column 9. The four
' menu handlers check or uncheck column 1 of all visible rows, of the rows holding selected cells,
' or of the single row at index stroka, then recolour each cell of those rows and unlock or lock
' it; each raises koff to 1 for its whole run, lowers it to 0 at the end, and calls DLINA once
' after the rows are done. Exceptions are caught and discarded at row and method level, so a
' failure leaves the grid partly updated.
Partial Public Class Редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The value &amp;HB is 11, and it also serves as a column index in the checks below: b
    ''' &lt;&gt; WM_SETREDRAW keeps column 11 out of the cells that the checking handlers unlock.
    ''' </summary>
    Private Const WM_SETREDRAW As Integer = &HB ''РАЗРЕШЕНИЕ ПЕРЕРИСОВОК

    ''' <summary>
    ''' Buttons 3, 4 and 5 are only recoloured by ToolStripButton20_Click, never hidden. Buttons 21
    ''' to 23, the split buttons and menu items 43 to 52 are shown and hidden as one group together
    ''' with grid columns 30 to 40.
    ''' </summary>
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton21 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton22 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton23 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSplitButton2 As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolStripMenuItem43 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem44 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem47 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem48 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem49 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem50 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem51 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem52 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSplitButton4 As System.Windows.Forms.ToolStripSplitButton

    ''' <summary>
    ''' Toggles the group of columns 30 to 40. The button's current BackColor is the only state: the
    ''' on colour is (192,255,192) under STILLEPRPO 0, (224,224,224) under 1 and Red under 2, and
    ''' any other colour counts as off. Example: with STILLEPRPO = 1 and the button Gray, the Else
    ''' branch runs, sets (224,224,224), shows columns 30–40 and hides columns 2, 4–9 and 11–16.
    ''' </summary>
    Private Sub ToolStripButton20_Click(sender As Object, e As EventArgs) Handles ToolStripButton20.Click
        Try
            ' The three STILLEPRPO blocks are separate Ifs, but nothing inside them changes the
            ' value, so at most one runs. Any other value changes no columns and goes straight to
            ' the combo rebuild.
            If Первоначальная.STILLEPRPO = 0 Then
                ' Switching off hides exactly the columns and items that switching on shows. Under
                ' styles 0 and 2 it does not restore columns 2 and 4–16 or the colours of buttons
                ' 3–5.
                If ToolStripButton20.BackColor = Color.FromArgb(192, 255, 192) Then ''МУЛЬТИИЗМЕРИТЕЛЬ В РАБОТЕ
                    ToolStripButton20.BackColor = Color.FromArgb(255, 192, 192) ''МУЛЬТИИЗМЕРИТЕЛЬ В РАБОТЕ
                    DataGridView1.Columns(30).Visible = False
                    DataGridView1.Columns(31).Visible = False
                    DataGridView1.Columns(32).Visible = False
                    DataGridView1.Columns(33).Visible = False
                    DataGridView1.Columns(34).Visible = False
                    DataGridView1.Columns(35).Visible = False
                    DataGridView1.Columns(36).Visible = False
                    DataGridView1.Columns(37).Visible = False
                    DataGridView1.Columns(38).Visible = False
                    DataGridView1.Columns(39).Visible = False
                    DataGridView1.Columns(40).Visible = False
                    ToolStripButton21.Visible = False
                    ToolStripButton22.Visible = False
                    ToolStripButton23.Visible = False
                    ToolStripSplitButton2.Visible = False
                    ToolStripSplitButton5.Visible = False
                    ToolStripSplitButton4.Visible = False
                    ToolStripMenuItem43.Visible = False
                    ToolStripMenuItem44.Visible = False
                    ToolStripMenuItem47.Visible = False
                    ToolStripMenuItem48.Visible = False
                    ToolStripMenuItem49.Visible = False
                    ToolStripMenuItem50.Visible = False
                    ToolStripMenuItem51.Visible = False
                    ToolStripMenuItem52.Visible = False
                Else
                    ' Switching on under style 0 marks buttons 3, 4 and 5 with (255,192,192), the
                    ' same pink used here as the off colour of this button.
                    ToolStripButton20.BackColor = Color.FromArgb(192, 255, 192) ''МУЛЬТИИЗМЕРИТЕЛЬ С ПОДСТАНЦИЕЙ
                    DataGridView1.Columns(30).Visible = True
                    DataGridView1.Columns(31).Visible = True
                    DataGridView1.Columns(32).Visible = True
                    DataGridView1.Columns(33).Visible = True
                    DataGridView1.Columns(34).Visible = True
                    DataGridView1.Columns(35).Visible = True
                    DataGridView1.Columns(36).Visible = True
                    DataGridView1.Columns(37).Visible = True
                    DataGridView1.Columns(38).Visible = True
                    DataGridView1.Columns(39).Visible = True
                    DataGridView1.Columns(40).Visible = True
                    ToolStripMenuItem43.Visible = True
                    ToolStripMenuItem44.Visible = True
                    ToolStripMenuItem47.Visible = True
                    ToolStripMenuItem48.Visible = True
                    ToolStripMenuItem49.Visible = True
                    ToolStripMenuItem50.Visible = True
                    ToolStripMenuItem51.Visible = True
                    ToolStripMenuItem52.Visible = True
                    ToolStripButton21.Visible = True
                    ToolStripButton22.Visible = True
                    ToolStripButton23.Visible = True
                    ToolStripSplitButton2.Visible = True
                    ToolStripSplitButton5.Visible = True
                    ToolStripSplitButton4.Visible = True
                    ToolStripButton3.BackColor = Color.FromArgb(255, 192, 192) ''ВОЗДУШНАЯ ЛИНИЯ
                    ToolStripButton4.BackColor = Color.FromArgb(255, 192, 192) ''КАБЕЛЬНАЯ ЛИНИЯ
                    ToolStripButton5.BackColor = Color.FromArgb(255, 192, 192) ''ПРОМЕЖУТОЧНЫЕ ПЭП
                    ' While the group is on, column 10 is the only one of columns 2 and 4–16 left
                    ' visible; column 3 is not touched by any branch.
                    DataGridView1.Columns(2).Visible = False
                    DataGridView1.Columns(4).Visible = False
                    DataGridView1.Columns(5).Visible = False
                    DataGridView1.Columns(6).Visible = False
                    DataGridView1.Columns(7).Visible = False
                    DataGridView1.Columns(8).Visible = False
                    DataGridView1.Columns(9).Visible = False
                    DataGridView1.Columns(10).Visible = True
                    DataGridView1.Columns(11).Visible = False
                    DataGridView1.Columns(12).Visible = False
                    DataGridView1.Columns(13).Visible = False
                    DataGridView1.Columns(14).Visible = False
                    DataGridView1.Columns(15).Visible = False
                    DataGridView1.Columns(16).Visible = False
                End If
            End If
            If Первоначальная.STILLEPRPO = 1 Then
                If ToolStripButton20.BackColor = Color.FromArgb(224, 224, 224) Then ''МУЛЬТИИЗМЕРИТЕЛЬ В РАБОТЕ
                    ' Gray is the style 1 off colour. The test above treats every colour other
                    ' than (224,224,224) as off, so a Gray button switches on at the next click.
                    ToolStripButton20.BackColor = Color.Gray
                    DataGridView1.Columns(30).Visible = False
                    DataGridView1.Columns(31).Visible = False
                    DataGridView1.Columns(32).Visible = False
                    DataGridView1.Columns(33).Visible = False
                    DataGridView1.Columns(34).Visible = False
                    DataGridView1.Columns(35).Visible = False
                    DataGridView1.Columns(36).Visible = False
                    DataGridView1.Columns(37).Visible = False
                    DataGridView1.Columns(38).Visible = False
                    DataGridView1.Columns(39).Visible = False
                    DataGridView1.Columns(40).Visible = False
                    ToolStripButton21.Visible = False
                    ToolStripButton22.Visible = False
                    ToolStripButton23.Visible = False
                    ToolStripSplitButton2.Visible = False
                    ToolStripSplitButton5.Visible = False
                    ToolStripSplitButton4.Visible = False
                    ToolStripMenuItem43.Visible = False
                    ToolStripMenuItem44.Visible = False
                    ToolStripMenuItem47.Visible = False
                    ToolStripMenuItem48.Visible = False
                    ToolStripMenuItem49.Visible = False
                    ToolStripMenuItem50.Visible = False
                    ToolStripMenuItem51.Visible = False
                    ToolStripMenuItem52.Visible = False

                    ' Only this style's off branch shows columns 2, 4, 8, 9 and 10 again and
                    ' resets buttons 3 and 4 to the neutral (224,224,224). Columns 5–7 and 11–16
                    ' stay hidden, and button 5 keeps Gray.
                    DataGridView1.Columns(2).Visible = True
                    DataGridView1.Columns(4).Visible = True
                    DataGridView1.Columns(8).Visible = True
                    DataGridView1.Columns(9).Visible = True
                    DataGridView1.Columns(10).Visible = True
                    ToolStripButton3.BackColor = Color.FromArgb(224, 224, 224)
                    ToolStripButton4.BackColor = Color.FromArgb(224, 224, 224)
                Else
                    ToolStripButton20.BackColor = Color.FromArgb(224, 224, 224) ''МУЛЬТИИЗМЕРИТЕЛЬ С ПОДСТАНЦИЕЙ
                    DataGridView1.Columns(30).Visible = True
                    DataGridView1.Columns(31).Visible = True
                    DataGridView1.Columns(32).Visible = True
                    DataGridView1.Columns(33).Visible = True
                    DataGridView1.Columns(34).Visible = True
                    DataGridView1.Columns(35).Visible = True
                    DataGridView1.Columns(36).Visible = True
                    DataGridView1.Columns(37).Visible = True
                    DataGridView1.Columns(38).Visible = True
                    DataGridView1.Columns(39).Visible = True
                    DataGridView1.Columns(40).Visible = True
                    ToolStripMenuItem43.Visible = True
                    ToolStripMenuItem44.Visible = True
                    ToolStripMenuItem47.Visible = True
                    ToolStripMenuItem48.Visible = True
                    ToolStripMenuItem49.Visible = True
                    ToolStripMenuItem50.Visible = True
                    ToolStripMenuItem51.Visible = True
                    ToolStripMenuItem52.Visible = True
                    ToolStripButton21.Visible = True
                    ToolStripButton22.Visible = True
                    ToolStripButton23.Visible = True
                    ToolStripSplitButton2.Visible = True
                    ToolStripSplitButton5.Visible = True
                    ToolStripSplitButton4.Visible = True
                    ' Under style 1, switching on sets buttons 3–5 to Gray, which is the same
                    ' colour this style uses for its off state.
                    ToolStripButton3.BackColor = Color.Gray
                    ToolStripButton4.BackColor = Color.Gray
                    ToolStripButton5.BackColor = Color.Gray
                    DataGridView1.Columns(2).Visible = False
                    DataGridView1.Columns(4).Visible = False
                    DataGridView1.Columns(5).Visible = False
                    DataGridView1.Columns(6).Visible = False
                    DataGridView1.Columns(7).Visible = False
                    DataGridView1.Columns(8).Visible = False
                    DataGridView1.Columns(9).Visible = False
                    DataGridView1.Columns(10).Visible = True
                    DataGridView1.Columns(11).Visible = False
                    DataGridView1.Columns(12).Visible = False
                    DataGridView1.Columns(13).Visible = False
                    DataGridView1.Columns(14).Visible = False
                    DataGridView1.Columns(15).Visible = False
                    DataGridView1.Columns(16).Visible = False
                End If
            End If
            If Первоначальная.STILLEPRPO = 2 Then
                ' Under style 2 the on colour is Red and the off colour is (255,192,192), the same
                ' pink as under style 0.
                If ToolStripButton20.BackColor = Color.Red Then ''МУЛЬТИИЗМЕРИТЕЛЬ В РАБОТЕ
                    ToolStripButton20.BackColor = Color.FromArgb(255, 192, 192) ''МУЛЬТИИЗМЕРИТЕЛЬ В РАБОТЕ
                    DataGridView1.Columns(30).Visible = False
                    DataGridView1.Columns(31).Visible = False
                    DataGridView1.Columns(32).Visible = False
                    DataGridView1.Columns(33).Visible = False
                    DataGridView1.Columns(34).Visible = False
                    DataGridView1.Columns(35).Visible = False
                    DataGridView1.Columns(36).Visible = False
                    DataGridView1.Columns(37).Visible = False
                    DataGridView1.Columns(38).Visible = False
                    DataGridView1.Columns(39).Visible = False
                    DataGridView1.Columns(40).Visible = False
                    ToolStripButton21.Visible = False
                    ToolStripButton22.Visible = False
                    ToolStripButton23.Visible = False
                    ToolStripSplitButton2.Visible = False
                    ToolStripSplitButton5.Visible = False
                    ToolStripSplitButton4.Visible = False
                    ToolStripMenuItem43.Visible = False
                    ToolStripMenuItem44.Visible = False
                    ToolStripMenuItem47.Visible = False
                    ToolStripMenuItem48.Visible = False
                    ToolStripMenuItem49.Visible = False
                    ToolStripMenuItem50.Visible = False
                    ToolStripMenuItem51.Visible = False
                    ToolStripMenuItem52.Visible = False
                Else
                    ToolStripButton20.BackColor = Color.Red ''МУЛЬТИИЗМЕРИТЕЛЬ С ПОДСТАНЦИЕЙ
                    DataGridView1.Columns(30).Visible = True
                    DataGridView1.Columns(31).Visible = True
                    DataGridView1.Columns(32).Visible = True
                    DataGridView1.Columns(33).Visible = True
                    DataGridView1.Columns(34).Visible = True
                    DataGridView1.Columns(35).Visible = True
                    DataGridView1.Columns(36).Visible = True
                    DataGridView1.Columns(37).Visible = True
                    DataGridView1.Columns(38).Visible = True
                    DataGridView1.Columns(39).Visible = True
                    DataGridView1.Columns(40).Visible = True
                    ToolStripMenuItem43.Visible = True
                    ToolStripMenuItem44.Visible = True
                    ToolStripMenuItem47.Visible = True
                    ToolStripMenuItem48.Visible = True
                    ToolStripMenuItem49.Visible = True
                    ToolStripMenuItem50.Visible = True
                    ToolStripMenuItem51.Visible = True
                    ToolStripMenuItem52.Visible = True
                    ToolStripButton21.Visible = True
                    ToolStripButton22.Visible = True
                    ToolStripButton23.Visible = True
                    ToolStripSplitButton2.Visible = True
                    ToolStripSplitButton5.Visible = True
                    ToolStripSplitButton4.Visible = True
                    ToolStripButton3.BackColor = Color.FromArgb(255, 192, 192) ''ВОЗДУШНАЯ ЛИНИЯ
                    ToolStripButton4.BackColor = Color.FromArgb(255, 192, 192) ''КАБЕЛЬНАЯ ЛИНИЯ
                    ToolStripButton5.BackColor = Color.FromArgb(255, 192, 192) ''ПРОМЕЖУТОЧНЫЕ ПЭП
                    DataGridView1.Columns(2).Visible = False
                    DataGridView1.Columns(4).Visible = False
                    DataGridView1.Columns(5).Visible = False
                    DataGridView1.Columns(6).Visible = False
                    DataGridView1.Columns(7).Visible = False
                    DataGridView1.Columns(8).Visible = False
                    DataGridView1.Columns(9).Visible = False
                    DataGridView1.Columns(10).Visible = True
                    DataGridView1.Columns(11).Visible = False
                    DataGridView1.Columns(12).Visible = False
                    DataGridView1.Columns(13).Visible = False
                    DataGridView1.Columns(14).Visible = False
                    DataGridView1.Columns(15).Visible = False
                    DataGridView1.Columns(16).Visible = False
                End If
            End If

        Catch ex As Exception

        End Try
        ' This second stage runs even if the first threw. It rebuilds the line filter combo from
        ' the button colour as it stands after the toggle.
        Try
            ' When ComboBox1 shows "!Все" and does not hold exactly two items, the filter combo is
            ' hidden whatever the button state. VB's And evaluates both operands.
            If ComboBox1.Text = "!Все" And ComboBox1.Items.Count <> 2 Then
                ToolStripComboBox1.Visible = False
            Else
                ' The three colours are the on colours of styles 0, 1 and 2, so this test is true
                ' when the group is on under any style. It does not check that the colour matches
                ' the current STILLEPRPO.
                If ToolStripButton20.BackColor = Color.FromArgb(192, 255, 192) Or ToolStripButton20.BackColor = Color.FromArgb(224, 224, 224) Or ToolStripButton20.BackColor = Color.Red Then  ''МУЛЬТИИЗМЕРИТЕЛЬ В РАБОТЕ
                    ToolStripComboBox1.Visible = True
                    ToolStripComboBox1.Items.Clear()
                    Dim max As Integer = 0
                    Dim b1 As Integer
                    ' max ends as the largest number of ';'-separated parts in column 9, over rows
                    ' that are visible and checked in column 1. Example: values "A;B" and "C;D;E"
                    ' give 2 and 3, so max = 3 and the list becomes Все, Линия №1, Линия №2, Линия
                    ' №3. An empty string still splits into one part, so a single visible checked
                    ' row yields at least Линия №1.
                    For i As Integer = 0 To DataGridView1.Rows.Count - 1
                        If DataGridView1.Rows(i).Visible And DataGridView1.Item(1, i).Value = True Then
                            Dim Substrings As String() = DataGridView1.Item(9, i).Value.ToString.Split(";"c)
                            If Substrings.Length > max Then
                                max = Substrings.Length
                            End If
                        End If
                    Next
                    ' With no visible checked rows, max stays 0 and the combo is left visible but
                    ' empty, with nothing selected.
                    If max > 0 Then
                        ToolStripComboBox1.Items.Add("Все")
                        For b1 = 1 To max
                            ToolStripComboBox1.Items.Add("Линия №" & b1)
                        Next
                    End If

                    ' koff is 1 only while SelectedIndex is set to 0, which is the assignment that
                    ' raises the combo's selection-change event, and it returns to 0 right after.
                    koff = 1

                    If ToolStripComboBox1.Items.Count > 0 Then
                        ToolStripComboBox1.SelectedIndex = 0
                    End If

                    koff = 0


                Else
                    ' Group off: the filter combo is hidden, and its current items are left in
                    ' place.
                    ToolStripComboBox1.Visible = False
                End If
            End If
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Checks every visible row: column 1 becomes True, and each cell turns white and, for the
    ''' columns allowed below, becomes editable. Hidden rows are untouched. This handler only ever
    ''' clears ReadOnly and never sets it, so excluded columns keep whatever lock state they had.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        koff = 1
        Try
            Dim a As Integer
            For a = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1.Rows(a).Visible Then
                    DataGridView1.Item(1, a).Value = True
                    ' The Try is per row. A failure in one row's cell loop stops the rest of that
                    ' row's columns, but the loop over rows continues.
                    Try
                        Dim b As Integer
                        For b = 0 To DataGridView1.Columns.Count - 1
                            ' DarkRed and Yellow cell colours are kept. Every other colour,
                            ' including the style colours set by the unchecking handlers, is
                            ' replaced by White.
                            If DataGridView1.Item(b, a).Style.BackColor <> Color.DarkRed And DataGridView1.Item(b, a).Style.BackColor <> Color.Yellow Then
                                DataGridView1.Item(b, a).Style.BackColor = Color.White
                            End If
                            ' The columns that can become editable are 2–6, 13 and 20–29. This
                            ' test drops 0, 1, 7–12, 14–19 and 40 (WM_SETREDRAW supplies 11), and
                            ' the next test drops everything above 29.
                            If b <> 8 And b <> 9 And b <> 10 And b <> 14 And b <> 15 And b <> 0 And b <> 1 And b <> 7 And b <> WM_SETREDRAW And b <> 12 And b <> 16 And b <> 17 And b <> 18 And b <> 19 And b <> 40 Then ''ФАЗА+;НЕФАЗА+;ОТВЕТВЫ+;НАПРЯЖЕНИЕ(КВ)+;ЗАТУХАНИЕ(КВ)+;N ФАЗЫ+;ТЕСТ+;НДС+;НДС ДАТА+;ПЕРЕКЛ+;ПЕРЕКЛ_ДАТА+;СЧЕТЧИК+;СИСТЕМНЫЙ НОМЕР+;КОММЕНТАРИЙ+;МЕСТО ВСТРОЙКИ
                                ' A row whose column 2 holds "Отв. №" also keeps columns 2 and 13
                                ' locked, so only 3–6 and 20–29 open. Example: for such a row and
                                ' b = 13, the first test passes and this one is true, so the cell
                                ' stays as it was.
                                If ((DataGridView1.Item(2, a).Value = "Отв. №" And (b = 2 Or b = 13)) Or b > 29) Then
                                Else
                                    DataGridView1.Item(b, a).ReadOnly = False
                                End If
                            End If

                        Next
                    Catch ex As Exception
                    End Try
                End If
            Next
            ' The current cell and the selection are cleared only after every row's lock state has
            ' been set, and before DLINA runs.
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
            DLINA()

        Catch ex As Exception

        End Try
        ' koff is reset after the Try, so it returns to 0 even when an exception was swallowed.
        koff = 0
    End Sub

    ''' <summary>
    ''' Unchecks every visible row: column 1 becomes False, unprotected cells take the style colour,
    ''' and every column except 0, 1, 17, 18, 19 and 40 is locked. Hidden rows are untouched.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        koff = 1
        Try
            Dim a As Integer
            For a = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1.Rows(a).Visible Then
                    DataGridView1.Item(1, a).Value = False

                    Try
                        Dim b As Integer
                        For b = 0 To DataGridView1.Columns.Count - 1
                            If DataGridView1.Item(b, a).Style.BackColor <> Color.DarkRed And DataGridView1.Item(b, a).Style.BackColor <> Color.Yellow Then
                                ' The cell colour follows the style: 0 gives Green, 1 gives Gray
                                ' and 2 gives Red. With any other STILLEPRPO value the cell keeps
                                ' its colour. DarkRed and Yellow cells are skipped, as in the
                                ' checking handlers.
                                If Первоначальная.STILLEPRPO = 0 Then
                                    DataGridView1.Item(b, a).Style.BackColor = Color.Green
                                End If
                                If Первоначальная.STILLEPRPO = 1 Then
                                    DataGridView1.Item(b, a).Style.BackColor = Color.Gray
                                End If
                                If Первоначальная.STILLEPRPO = 2 Then
                                    DataGridView1.Item(b, a).Style.BackColor = Color.Red
                                End If
                            End If

                            ' Columns 0, 1, 17, 18, 19 and 40 keep their previous ReadOnly state.
                            ' Every other column index, including those above 29 that the checking
                            ' handlers never unlock, is set to locked.
                            If b <> 0 And b <> 1 And b <> 17 And b <> 18 And b <> 19 And b <> 40 Then ''ФАЗА+;НЕФАЗА+;ОТВЕТВЫ+;НАПРЯЖЕНИЕ(КВ)+;ЗАТУХАНИЕ(КВ)+;N ФАЗЫ+;ТЕСТ+;НДС+;НДС ДАТА+;ПЕРЕКЛ+;ПЕРЕКЛ_ДАТА+;СЧЕТЧИК+;СИСТЕМНЫЙ НОМЕР+;КОММЕНТАРИЙ+;МЕСТО ВСТРОЙКИ
                                DataGridView1.Item(b, a).ReadOnly = True
                            End If

                        Next
                    Catch ex As Exception
                    End Try
                End If
            Next

            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()

            DLINA()

        Catch ex As Exception

        End Try
        koff = 0
    End Sub

    ''' <summary>
    ''' Checks and unlocks the rows that hold selected cells, with the same colour and column rules
    ''' as ToolStripMenuItem1_Click. A row with several selected cells is processed again for each
    ''' of them, with the same result. Hidden rows are skipped.
    ''' </summary>
    Private Sub ToolStripMenuItem22_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem22.Click
        koff = 1
        Try
            Dim a As Integer
            For a = 0 To DataGridView1.SelectedCells.Count - 1
                ' Each selected cell contributes only its row index; the cell's column plays no
                ' part.
                Dim r As DataGridViewRow = DataGridView1.Rows(DataGridView1.SelectedCells.Item(a).RowIndex)
                Dim fga As Integer
                For fga = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1.Rows(r.Index).Visible Then
                        DataGridView1.Item(1, r.Index).Value = True
                        Try
                            Dim b As Integer
                            For b = 0 To DataGridView1.Columns.Count - 1
                                If DataGridView1.Item(b, r.Index).Style.BackColor <> Color.DarkRed And DataGridView1.Item(b, r.Index).Style.BackColor <> Color.Yellow Then
                                    DataGridView1.Item(b, r.Index).Style.BackColor = Color.White
                                End If
                                If b <> 8 And b <> 9 And b <> 10 And b <> 14 And b <> 15 And b <> 0 And b <> 1 And b <> 7 And b <> WM_SETREDRAW And b <> 12 And b <> 16 And b <> 17 And b <> 18 And b <> 19 And b <> 40 Then ''ФАЗА+;НЕФАЗА+;ОТВЕТВЫ+;НАПРЯЖЕНИЕ(КВ)+;ЗАТУХАНИЕ(КВ)+;N ФАЗЫ+;ТЕСТ+;НДС+;НДС ДАТА+;ПЕРЕКЛ+;ПЕРЕКЛ_ДАТА+;СЧЕТЧИК+;СИСТЕМНЫЙ НОМЕР+;КОММЕНТАРИЙ+;МЕСТО ВСТРОЙКИ
                                    If ((DataGridView1.Item(2, r.Index).Value = "Отв. №" And (b = 2 Or b = 13)) Or b > 29) Then
                                    Else
                                        DataGridView1.Item(b, r.Index).ReadOnly = False
                                    End If

                                End If

                            Next
                        Catch ex As Exception
                        End Try
                    End If
                Next
            Next
            ' Only the current cell is cleared here. ClearSelection is not called, so the
            ' selection is kept.
            DataGridView1.CurrentCell = Nothing
            DLINA()

        Catch ex As Exception

        End Try
        koff = 0
    End Sub

    ''' <summary>
    ''' Unchecks and locks the rows that hold selected cells, using the colour and column rules of
    ''' ToolStripMenuItem2_Click. Hidden rows are skipped, and the selection is kept afterwards.
    ''' </summary>
    Private Sub ToolStripMenuItem40_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem40.Click
        koff = 1
        Try
            Dim a As Integer
            For a = 0 To DataGridView1.SelectedCells.Count - 1
                Dim r As DataGridViewRow = DataGridView1.Rows(DataGridView1.SelectedCells.Item(a).RowIndex)
                Dim fga As Integer
                For fga = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1.Rows(r.Index).Visible Then
                        DataGridView1.Item(1, r.Index).Value = False

                        Try
                            Dim b As Integer
                            For b = 0 To DataGridView1.Columns.Count - 1
                                If DataGridView1.Item(b, r.Index).Style.BackColor <> Color.DarkRed And DataGridView1.Item(b, r.Index).Style.BackColor <> Color.Yellow Then
                                    If Первоначальная.STILLEPRPO = 0 Then
                                        DataGridView1.Item(b, r.Index).Style.BackColor = Color.Green
                                    End If
                                    If Первоначальная.STILLEPRPO = 1 Then
                                        DataGridView1.Item(b, r.Index).Style.BackColor = Color.Gray
                                    End If
                                    If Первоначальная.STILLEPRPO = 2 Then
                                        DataGridView1.Item(b, r.Index).Style.BackColor = Color.Red
                                    End If

                                End If

                                If b <> 0 And b <> 1 And b <> 17 And b <> 18 And b <> 19 And b <> 40 Then ''ФАЗА+;НЕФАЗА+;ОТВЕТВЫ+;НАПРЯЖЕНИЕ(КВ)+;ЗАТУХАНИЕ(КВ)+;N ФАЗЫ+;ТЕСТ+;НДС+;НДС ДАТА+;ПЕРЕКЛ+;ПЕРЕКЛ_ДАТА+;СЧЕТЧИК+;СИСТЕМНЫЙ НОМЕР+;КОММЕНТАРИЙ+;МЕСТО ВСТРОЙКИ
                                    DataGridView1.Item(b, r.Index).ReadOnly = True
                                End If

                            Next
                        Catch ex As Exception
                        End Try
                    End If
                Next



            Next

            DataGridView1.CurrentCell = Nothing
            DLINA()

        Catch ex As Exception

        End Try
        koff = 0
    End Sub

    ''' <summary>
    ''' Checks and unlocks the visible row whose index equals stroka, and unchecks and locks every
    ''' other visible row, so at most one visible row stays checked. Example: with stroka = 2 and
    ''' rows 0–4 visible, row 2 ends checked and white, and rows 0, 1, 3 and 4 end unchecked in the
    ''' style colour. If stroka matches no visible row, all visible rows end unchecked.
    ''' </summary>
    Private Sub ToolStripMenuItem12_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem12.Click
        koff = 1
        Try
            Dim a As Integer
            For a = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1.Rows(a).Visible Then

                    ' stroka is compared with the index into DataGridView1.Rows, so it must refer
                    ' to that same row order.
                    If a = stroka Then
                        DataGridView1.Item(1, a).Value = True
                        Try
                            Dim b As Integer
                            For b = 0 To DataGridView1.Columns.Count - 1
                                If DataGridView1.Item(b, a).Style.BackColor <> Color.DarkRed And DataGridView1.Item(b, a).Style.BackColor <> Color.Yellow Then
                                    DataGridView1.Item(b, a).Style.BackColor = Color.White
                                End If
                                If b <> 8 And b <> 9 And b <> 10 And b <> 14 And b <> 15 And b <> 0 And b <> 1 And b <> 7 And b <> WM_SETREDRAW And b <> 12 And b <> 16 And b <> 17 And b <> 18 And b <> 19 And b <> 40 Then ''ФАЗА+;НЕФАЗА+;ОТВЕТВЫ+;НАПРЯЖЕНИЕ(КВ)+;ЗАТУХАНИЕ(КВ)+;N ФАЗЫ+;ТЕСТ+;НДС+;НДС ДАТА+;ПЕРЕКЛ+;ПЕРЕКЛ_ДАТА+;СЧЕТЧИК+;СИСТЕМНЫЙ НОМЕР+;КОММЕНТАРИЙ+;МЕСТО ВСТРОЙКИ
                                    If ((DataGridView1.Item(2, a).Value = "Отв. №" And (b = 2 Or b = 13)) Or b > 29) Then
                                    Else
                                        DataGridView1.Item(b, a).ReadOnly = False
                                    End If


                                End If

                            Next
                        Catch ex As Exception
                        End Try
                    Else
                        ' Every other visible row gets the same treatment as in
                        ' ToolStripMenuItem2_Click: it is unchecked, given the style colour and
                        ' locked outside columns 0, 1, 17, 18, 19 and 40.
                        DataGridView1.Item(1, a).Value = False
                        Try
                            Dim b As Integer
                            For b = 0 To DataGridView1.Columns.Count - 1
                                If DataGridView1.Item(b, a).Style.BackColor <> Color.DarkRed And DataGridView1.Item(b, a).Style.BackColor <> Color.Yellow Then
                                    If Первоначальная.STILLEPRPO = 0 Then
                                        DataGridView1.Item(b, a).Style.BackColor = Color.Green
                                    End If
                                    If Первоначальная.STILLEPRPO = 1 Then
                                        DataGridView1.Item(b, a).Style.BackColor = Color.Gray
                                    End If
                                    If Первоначальная.STILLEPRPO = 2 Then
                                        DataGridView1.Item(b, a).Style.BackColor = Color.Red
                                    End If
                                End If

                                If b <> 0 And b <> 1 And b <> 17 And b <> 18 And b <> 19 And b <> 40 Then ''ФАЗА+;НЕФАЗА+;ОТВЕТВЫ+;НАПРЯЖЕНИЕ(КВ)+;ЗАТУХАНИЕ(КВ)+;N ФАЗЫ+;ТЕСТ+;НДС+;НДС ДАТА+;ПЕРЕКЛ+;ПЕРЕКЛ_ДАТА+;СЧЕТЧИК+;СИСТЕМНЫЙ НОМЕР+;КОММЕНТАРИЙ+;МЕСТО ВСТРОЙКИ
                                    DataGridView1.Item(b, a).ReadOnly = True
                                End If

                            Next
                        Catch ex As Exception
                        End Try
                    End If
                End If

            Next

            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()

            ' DLINA runs once after all rows have been updated, in this handler as in the other
            ' four.
            DLINA()

        Catch ex As Exception

        End Try
        koff = 0
    End Sub

End Class
