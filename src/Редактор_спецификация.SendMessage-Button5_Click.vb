' Builds the text of editor column 21 from the picks made in this dialog and writes that text into
' drawing blocks. The dialog grid is read in ten-row blocks. Column 0 of a block's first row is a
' key that is matched against editor column 10, and block rows 0 to 9 hold the column 2 pick for
' editor columns 30 to 39. Button5_Click clears and re-ticks the target editor column according to
' Редактор.REDSPEC, looks each pick up in Первоначальная_База.DataGridView3, appends tagged
' entries to column 21, copies column 21 into each row's block and closes the dialog. State passes
' through fields and grids of other forms.
Imports System.Data.SqlServerCe
Imports System.Resources
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Drawing.Printing
Imports System.Security.Cryptography
Imports System.Collections.Generic

Public Class Редактор_спецификация
    Private Const TopMostMsg As Integer = &H1000
    ''' <summary>
    ''' Declare Auto binds to the user32 SendMessage export and picks the ANSI or Unicode entry
    ''' point at run time. Form1_Load uses it to send a message straight to the native handle of
    ''' ProgressBar1. Both arguments after the message number are passed as plain Integers.
    ''' </summary>
    Public Declare Auto Function SendMessage Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer,
                                ByVal lParam As Integer) As Integer
    ''' <summary>
    ''' Upper bound for ProgressBar1 in Button5_Click, which the caller sets before the click.
    ''' PerformStep runs once per matching editor row per key block. Stepping past Maximum just
    ''' holds the bar at Maximum, and the bar is set to Maximum after the main loop anyway, so a kol
    ''' that does not equal the number of steps only changes how the bar moves during the run.
    ''' </summary>
    Public kol As Integer
    ''' <summary>
    ''' Supplies the toast's duration and height in Button5_Click. Both calls pass equal bounds, and
    ''' Random.Next(min, max) returns min when the two are equal, so the values come out as 2000 and
    ''' 100 every time.
    ''' </summary>
    Dim rng As Random = New Random()
    Dim kof As Integer = 1
    ''' <summary>
    ''' Sets Редактор.koff to 1 whenever this dialog closes, whether the user closes it or Me.Close
    ''' runs at the end of Button5_Click. The editor therefore finds the same flag value however the
    ''' dialog ends. The Try swallows any failure to reach the editor form.
    ''' </summary>
    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            Редактор.koff = 1
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Applies the colour scheme chosen by Первоначальная.STILLEPRPO and opens with no cell
    ''' selected. Value 0 keeps the designer colours. Values 1 and 2 recolour the form background,
    ''' the grid's column headers and CheckBox1. Any other value matches no branch and behaves like
    ''' 0.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Style 0 needs no change, so its branch is empty and the designer colours stay.
            If Первоначальная.STILLEPRPO = 0 Then
            End If
            If Первоначальная.STILLEPRPO = 1 Then
                Me.BackColor = Color.FromArgb(224, 224, 224)
                DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.Gray
                CheckBox1.BackColor = Color.FromArgb(224, 224, 224)
                ' The message goes to the progress bar's native handle rather than through a
                ' ProgressBar property. The two styled branches differ only in the wParam they
                ' pass: 3 here and 2 in the MistyRose branch.
                SendMessage(ProgressBar1.Handle, &H410, 3, 0)
            End If
            If Первоначальная.STILLEPRPO = 2 Then
                Me.BackColor = Color.MistyRose
                DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.Maroon
                CheckBox1.BackColor = Color.MistyRose
                SendMessage(ProgressBar1.Handle, &H410, 2, 0)
            End If
        Catch ex As Exception

        End Try
        ' Two separate steps are needed because ClearSelection removes the highlight but leaves a
        ' current cell with its focus rectangle. Setting CurrentCell to Nothing removes that as
        ' well. Failures go to their own Try, so a problem with the colours above cannot stop this
        ' reset.
        Try
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Makes the cell under the mouse current on any button press, right clicks included, before
    ''' CellClick runs. A press on a header reports -1 for the row or the column. The indexer then
    ''' throws, and the empty Catch ignores it, so pressing a header leaves the current cell as it
    ''' was.
    ''' </summary>
    Private Sub DataGridView1_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDown
        Try
            DataGridView1.CurrentCell = DataGridView1(e.ColumnIndex, e.RowIndex)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Try
            ' Column 2 holds the combo box cells; the DirectCast in CurrentCellDirtyStateChanged
            ' relies on this. For those cells a single click makes the cell current, enters edit
            ' mode with the text selected and sends F4 to open the drop-down list. The user can
            ' then pick a value straight away.
            If e.ColumnIndex = 2 Then
                DataGridView1.CurrentCell = DataGridView1(e.ColumnIndex, e.RowIndex)

                ' Clicks inside an editor that is already open skip this block, so F4 is sent once
                ' per entry into edit mode.
                If DataGridView1.CurrentCell.IsInEditMode = False Then
                    DataGridView1.BeginEdit(True)
                    ' SendKeys.Send queues the keystroke for whichever control has focus, which
                    ' after BeginEdit is the cell's editing control.
                    SendKeys.Send("{F4}")
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' When CheckBox1 is ticked, a value picked in one row's column 2 is copied to every row with
    ''' the same column 1 value, but only where that row's own list offers the item. Rows whose list
    ''' lacks the item keep their value, and if such a row is still empty the local flag aa becomes
    ''' "1". Example: column 1 holds "A", "A", "B" and X is picked in row 1. Row 2 gets X if its
    ''' list has X, and row 3 is never touched.
    ''' </summary>
    Private Sub DataGridView1_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView1.CurrentCellDirtyStateChanged
        Dim aa As String = ""
        Try
            If CheckBox1.Checked = True Then
                ' The group key cc and the picked value bb are read once, before the loop. Writes
                ' made inside the loop therefore cannot change what is being propagated.
                Dim cc As String = DataGridView1(1, DataGridView1.CurrentCell.RowIndex).Value
                Dim bb As String = DataGridView1.CurrentCell.Value
                ' Every row is scanned, the edited row included. The edited row matches its own
                ' key, so its column 2 is assigned bb as well.
                For i = 0 To DataGridView1.RowCount - 1
                    If DataGridView1(1, i).Value = cc Then
                        ' The cast relies on column 2 holding DataGridViewComboBoxCell cells. A
                        ' cell of another type makes DirectCast throw, and the Catch then ends the
                        ' whole propagation at that row.
                        Dim cmbCellVal As DataGridViewComboBoxCell = DirectCast(DataGridView1(2, i), DataGridViewComboBoxCell)
                        ' Each row's own Items list is checked, because combo cells in different
                        ' rows can offer different items. A value is only assigned where the
                        ' target list holds it.
                        If cmbCellVal.Items.Contains(bb) Then
                            DataGridView1(2, i).Value = bb
                        Else
                            ' Only rows that are still blank raise the flag. A row that already
                            ' holds a different value keeps it and raises nothing.
                            If DataGridView1(2, i).Value = Nothing Or DataGridView1(2, i).Value = "" Then
                                aa = "1"
                            End If

                        End If

                    End If
                Next
            End If
        Catch ex As Exception

        End Try
        ' Setting CurrentCell to Nothing ends the edit in progress, which commits the pick as soon
        ' as the cell turns dirty rather than when the user moves to another cell. It also leaves
        ' no row selected after the pick.
        Try
            DataGridView1.ClearSelection()
            DataGridView1.CurrentCell = Nothing

        Catch ex As Exception

        End Try
        ' aa is "1" only when the loop above found a row in the same group whose list lacked the
        ' picked value and whose cell was still blank.
        Try
            If aa = "1" And DataGridView1.CurrentCell.RowIndex >= 0 Then
                MsgBox("Не во всех опорах есть выбранная спецификация!!!", vbInformation + vbSystemModal, "Сообщение")
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Applies the dialog's picks to the editor rows and then closes the dialog. The order of the
    ''' stages matters. Column stroka1 is cleared first (unless REDSPEC is 5), then re-ticked by the
    ''' REDSPEC rule. Only cells that are still ticked are looked up and filled, so a cell left
    ''' unticked by the first stages is skipped later. Finally column 21 of each handled row is
    ''' written into its drawing block. Every stage sits in a Try with an empty Catch, so a failure
    ''' ends that Try's work and the dialog still closes.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Редактор.koff = 1
        ' The button is hidden while the bar runs, so it cannot be clicked again until Me.Close
        ' ends the dialog.
        ProgressBar1.Visible = True
        Button5.Visible = False
        ProgressBar1.Minimum = 0
        ' Maximum comes from kol, which the caller must have set. Minimum 0 and Step 1 make each
        ' PerformStep advance the bar by one handled editor row.
        ProgressBar1.Maximum = kol
        ProgressBar1.Value = 0
        ProgressBar1.Step = 1
        ' Update repaints the form at once, so the bar and the hidden button show before the long
        ' loops below keep the UI thread busy.
        Me.Update()
        Редактор.ZNA1 = 0
        ' REDSPEC 5 skips this clearing pass. Every other value first unticks column stroka1 on
        ' the eligible rows. A cell whose Tag is 1 is left alone here and in every later stage. A
        ' Tag of Nothing compares as 0 in this late-bound test, so untagged cells count as not 1
        ' and are cleared.
        If Редактор.REDSPEC <> 5 Then
            Try
                For i As Integer = 0 To Редактор.DataGridView1.Rows.Count - 1
                    ' Eligible means the row is visible (not filtered out) and ticked in column 1.
                    ' The cell is set to False before OBORUD1 is called, so OBORUD1 already finds
                    ' it unticked.
                    If Редактор.DataGridView1.Rows(i).Visible = True And Редактор.DataGridView1(1, i).Value = True And Редактор.DataGridView1(Редактор.stroka1, i).Tag <> 1 Then
                        Редактор.DataGridView1(Редактор.stroka1, i).Value = False
                        ' The Try around each row's OBORUD1 call means a failure on one row does
                        ' not stop the clearing of the rows after it.
                        Try
                            ' stroka1 selects one of the columns 30 to 39. The prefix passed with
                            ' it is the column number minus 29 followed by "]", so 30 gives "1]"
                            ' and 39 gives "10]". A stroka1 outside 30 to 39 calls nothing, and
                            ' the cell has still been unticked.
                            If Редактор.stroka1 = 30 Then
                                Редактор.OBORUD1(30, "1]", i)
                            End If
                            If Редактор.stroka1 = 31 Then
                                Редактор.OBORUD1(31, "2]", i)
                            End If
                            If Редактор.stroka1 = 32 Then
                                Редактор.OBORUD1(32, "3]", i)
                            End If
                            If Редактор.stroka1 = 33 Then
                                Редактор.OBORUD1(33, "4]", i)
                            End If
                            If Редактор.stroka1 = 34 Then
                                Редактор.OBORUD1(34, "5]", i)
                            End If
                            If Редактор.stroka1 = 35 Then
                                Редактор.OBORUD1(35, "6]", i)
                            End If
                            If Редактор.stroka1 = 36 Then
                                Редактор.OBORUD1(36, "7]", i)
                            End If
                            If Редактор.stroka1 = 37 Then
                                Редактор.OBORUD1(37, "8]", i)
                            End If
                            If Редактор.stroka1 = 38 Then
                                Редактор.OBORUD1(38, "9]", i)
                            End If
                            If Редактор.stroka1 = 39 Then
                                Редактор.OBORUD1(39, "10]", i)
                            End If
                            Редактор.koff = 1
                        Catch ex As Exception

                        End Try
                    End If
                Next
            Catch ex As Exception

            End Try
        End If
        Try
            ' REDSPEC 1 re-ticks column stroka1 on every eligible row except rows whose column 2
            ' reads "Отв. №". Rows with Tag 1 stay as they were. Because all eligible rows are
            ' ticked again, the main loop later handles every one of them.
            If Редактор.REDSPEC = 1 Then
                For i As Integer = 0 To Редактор.DataGridView1.Rows.Count - 1

                    If Редактор.DataGridView1.Rows(i).Visible = True And Редактор.DataGridView1(1, i).Value = True And Редактор.DataGridView1(2, i).Value <> "Отв. №" And Редактор.DataGridView1(Редактор.stroka1, i).Tag <> 1 Then

                        Редактор.DataGridView1(Редактор.stroka1, i).Value = True
                        Continue For
                    End If
                Next
            End If

            ' REDSPEC 2 ticks the first eligible row, the last eligible row, and each row at which
            ' the running sum of column 16 goes above 100. After such a row the sum restarts at
            ' that row's own value. Example with values 40, 50, 30, 20, 70: the sums are 40 (first
            ' row, ticked), 90, 120 (row 3 ticked, restart at 30), 50, 120 (row 5 ticked, restart
            ' at 70). Rows 1, 3 and 5 are ticked, and row 5 is also the last.
            If Редактор.REDSPEC = 2 Then
                Dim ii As Integer = 0
                Dim flag As Integer = 0
                Try
                    Dim a As Double = 0
                    For i As Integer = 0 To Редактор.DataGridView1.Rows.Count - 1

                        If Редактор.DataGridView1.Rows(i).Visible = True And Редактор.DataGridView1(1, i).Value = True And Редактор.DataGridView1(2, i).Value <> "Отв. №" And Редактор.DataGridView1(Редактор.stroka1, i).Tag <> 1 Then
                            ' CDbl fails on a blank or non-numeric value. The Try then ends the
                            ' whole pass, so later rows are neither summed nor ticked, and the
                            ' last-row tick after the loop is skipped as well.
                            a += CDbl(Редактор.DataGridView1(16, i).Value)
                            If a > 100 Then
                                Редактор.DataGridView1(Редактор.stroka1, i).Value = True
                                ' The sum restarts at the current row's value, not at 0, so this
                                ' row also counts toward the next interval.
                                a = Редактор.DataGridView1(16, i).Value
                            End If
                            If flag = 0 Then
                                Редактор.DataGridView1(Редактор.stroka1, i).Value = True
                                flag = 1
                            End If
                            ' ii ends up holding the index of the last eligible row, which gets
                            ' its tick after the loop.
                            ii = i
                        End If
                    Next
                    ' flag is 1 only if at least one row qualified, so when nothing qualifies
                    ' nothing is ticked. With a single eligible row, the first-row tick and the
                    ' last-row tick land on the same cell.
                    If flag = 1 Then
                        Редактор.DataGridView1(Редактор.stroka1, ii).Value = True
                    End If
                Catch ex As Exception

                End Try
            End If

            ' REDSPEC 3 follows the REDSPEC 2 rule with a threshold of 200. Example with values
            ' 150, 80, 120: the sums are 150 (first row, ticked), 230 (row 2 ticked, restart at
            ' 80), then 200. 200 is not above 200, so row 3 gets no threshold tick, but it is
            ' ticked as the last row.
            If Редактор.REDSPEC = 3 Then
                Dim ii As Integer = 0
                Dim flag As Integer = 0
                Try
                    Dim a As Double = 0
                    For i As Integer = 0 To Редактор.DataGridView1.Rows.Count - 1

                        If Редактор.DataGridView1.Rows(i).Visible = True And Редактор.DataGridView1(1, i).Value = True And Редактор.DataGridView1(2, i).Value <> "Отв. №" And Редактор.DataGridView1(Редактор.stroka1, i).Tag <> 1 Then
                            a += CDbl(Редактор.DataGridView1(16, i).Value)
                            If a > 200 Then
                                Редактор.DataGridView1(Редактор.stroka1, i).Value = True
                                a = Редактор.DataGridView1(16, i).Value
                            End If
                            If flag = 0 Then
                                Редактор.DataGridView1(Редактор.stroka1, i).Value = True
                                flag = 1
                            End If
                            ii = i
                        End If
                    Next
                    If flag = 1 Then
                        Редактор.DataGridView1(Редактор.stroka1, ii).Value = True
                    End If
                Catch ex As Exception

                End Try
            End If

            ' REDSPEC 4 ticks only the first and the last eligible row, and column 16 is not read.
            ' With three eligible rows, the middle row stays unticked after the clearing pass and
            ' is skipped by the main loop.
            If Редактор.REDSPEC = 4 Then
                Dim flag As Integer = 0
                Dim ii As Integer = 0
                Try
                    For i As Integer = 0 To Редактор.DataGridView1.Rows.Count - 1

                        If Редактор.DataGridView1.Rows(i).Visible = True And Редактор.DataGridView1(1, i).Value = True And Редактор.DataGridView1(2, i).Value <> "Отв. №" And Редактор.DataGridView1(Редактор.stroka1, i).Tag <> 1 Then
                            If flag = 0 Then
                                Редактор.DataGridView1(Редактор.stroka1, i).Value = True
                                flag = 1
                            End If
                            ii = i
                        End If
                    Next
                    If flag = 1 Then
                        Редактор.DataGridView1(Редактор.stroka1, ii).Value = True
                    End If
                Catch ex As Exception

                End Try
            End If
            Редактор.DataGridView1.ClearSelection()
            Редактор.DataGridView1.CurrentCell = Nothing
        Catch ex As Exception

        End Try
        ' This aa is an Integer and is separate from the String of the same name in
        ' CurrentCellDirtyStateChanged. It becomes 1 when an entry with the same kind prefix and
        ' item position is already in a row's column 21. It affects only which closing message is
        ' shown.
        Dim aa As Integer = 0
        Try

            ' The dialog grid is read as blocks of ten rows, one block per key. The quotient is
            ' rounded to Integer on assignment, so 30 rows give 3 blocks: rows 0-9, 10-19 and
            ' 20-29.
            Dim a As Integer = DataGridView1.RowCount / 10
            ' ClearSelected removes only the highlight. The check marks that the loop reads
            ' through GetItemChecked stay as they are.
            CheckedListBox1.ClearSelected()
            For i As Integer = 0 To a - 1
                ' ok comes from column 0 of the block's first row. It is the key compared with
                ' editor column 10 and with column 1 of Первоначальная_База.DataGridView3.
                Dim ok As String = DataGridView1(0, i * 10).Value
                For j As Integer = 0 To Редактор.DataGridView1.Rows.Count - 1

                    ' Each editor row that is visible, ticked in column 1 and holds key ok in
                    ' column 10 is handled once for each of the ten kinds below. Rows with another
                    ' key wait for their own block.
                    If Редактор.DataGridView1.Rows(j).Visible = True And Редактор.DataGridView1(1, j).Value = True And Редактор.DataGridView1(10, j).Value = ok Then
                        ' The bar takes one step per handled row, before the kinds are processed.
                        ' A row whose handling later fails has still been counted.
                        ProgressBar1.PerformStep()
                        ' Kind 1: editor column 30, dialog row i*10, prefix "1]". The kind runs
                        ' when its cell is still ticked after the marking stages and either
                        ' stroka1 is 30 or REDSPEC is 5. REDSPEC 5 lets all ten kinds run in one
                        ' pass. The Tag test reads the stroka1 cell, not column 30, so with
                        ' REDSPEC 5 a Tag of 1 there holds back every kind of the row.
                        If Редактор.DataGridView1(30, j).Value = True And (Редактор.stroka1 = 30 Or Редактор.REDSPEC = 5) And Редактор.DataGridView1(Редактор.stroka1, j).Tag <> 1 Then
                            ' Nothing was picked for this kind in the block, so the tick is
                            ' removed and nothing is appended to column 21.
                            If DataGridView1(2, i * 10).Value = Nothing Or DataGridView1(2, i * 10).Value = "" Then
                                Редактор.DataGridView1(30, j).Value = False
                            Else
                                Try
                                    ' Finds the first base-table row whose column 1 equals the key
                                    ' and whose column 11 equals editor column 8. The Exit For
                                    ' after it is handled means any later matching rows are
                                    ' ignored. If no row matches, the tick stays and column 21 is
                                    ' unchanged.
                                    For k = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                        If Первоначальная_База.DataGridView3(1, k).Value = ok And Первоначальная_База.DataGridView3(11, k).Value = Редактор.DataGridView1(8, j).Value Then
                                            Try

                                                ' Column 18 holds two parts joined by "*". They are
                                                ' copied into Form1.marcaOPOR and Form1.zavodOPOR
                                                ' before the SPECdop call below, and "0" or blank
                                                ' clears both. Example: "M1*Z2" gives "M1" and "Z2".
                                                ' A value with no "*" makes aaa(1) throw after
                                                ' marcaOPOR is set, and the inner Try then leaves
                                                ' zavodOPOR as it was.
                                                If Редактор.DataGridView1(18, j).Value <> "0" And Редактор.DataGridView1(18, j).Value <> "" Then

                                                    Dim aaa As String() = Редактор.DataGridView1(18, j).Value.Split("*")
                                                    Form1.marcaOPOR = aaa(0)
                                                    Form1.zavodOPOR = aaa(1)
                                                Else
                                                    Form1.marcaOPOR = ""
                                                    Form1.zavodOPOR = ""
                                                End If
                                            Catch ex As Exception

                                            End Try
                                            ' The candidate entries are base columns 16 and 24
                                            ' joined with +. Entries are separated by "^", and
                                            ' inside an entry fields are separated by "*". The
                                            ' first field is the name compared with the pick.
                                            ' Example: a joined value "1]P*a^Q*b" yields the
                                            ' entries "1]P*a" and "Q*b".
                                            Dim ddo As String = Первоначальная_База.DataGridView3(16, k).Value + Первоначальная_База.DataGridView3(24, k).Value
                                            Dim bb As String() = ddo.Split("^")
                                            For l = 0 To bb.Length - 1
                                                Dim cc As String() = bb(l).ToString.Split("*")
                                                ' A one-digit prefix such as "1]" is dropped from
                                                ' the name before comparing, so "1]Name" and "Name"
                                                ' both match a pick of "Name". This form removes
                                                ' exactly two characters.
                                                If cc(0).Contains("]") Then
                                                    cc(0) = cc(0).Remove(0, 2)
                                                End If
                                                ' Only the first entry whose name equals the
                                                ' dialog's pick is used. The Exit For after the item
                                                ' loop ends the search there.
                                                If cc(0) = DataGridView1(2, i * 10).Value Then

                                                    ' Column 9 holds the row's items separated by ";".
                                                    ' strval keeps them as written and supplies the
                                                    ' names. obor1 has "3х(" and ")" removed and
                                                    ' supplies only the count. Neither removal touches
                                                    ' ";", so both arrays have the same length and
                                                    ' strval(oo) is always in range.
                                                    Dim obor As Object = Редактор.DataGridView1(9, j).Value
                                                    Dim strval As String() = obor.Split(";")
                                                    Dim ll As String = obor
                                                    ll = ll.Replace("3х(", "").Replace(")", "")
                                                    Dim obor1 As String() = ll.Split(";")
                                                    Dim flg As Integer = 0
                                                    For oo = 0 To obor1.Length - 1
                                                        Dim zz As String = "1"
                                                        Dim zzz As String = ""
                                                        zzz = strval(oo)
                                                        ' Items that follow a "; " separator begin with a
                                                        ' space, which is removed so the name can equal a
                                                        ' CheckedListBox1 item. Example: "A; B" splits into
                                                        ' "A" and " B" and gives the names "A" and "B". Only
                                                        ' one leading space is removed.
                                                        If zzz.StartsWith(" ") Then
                                                            zzz = zzz.Remove(0, 1)
                                                        End If
                                                        Dim check As Integer = 0
                                                        Try
                                                            ' ToolStripComboBox1 chooses which item positions
                                                            ' count. Index 0 admits every item, and index n
                                                            ' admits only item n (oo = n - 1). Example: index 2
                                                            ' admits only the second item of column 9. With
                                                            ' nothing selected the index is -1, which no oo can
                                                            ' match, so no item passes.
                                                            If Редактор.ToolStripComboBox1.SelectedIndex = 0 Then
                                                                check = 1
                                                            Else
                                                                If oo = Редактор.ToolStripComboBox1.SelectedIndex - 1 Then
                                                                    check = 1
                                                                End If
                                                            End If
                                                        Catch ex As Exception

                                                        End Try
                                                        ' An item passes when it is checked in
                                                        ' CheckedListBox1, equals the trimmed name and is
                                                        ' admitted by check. The Exit For below stops after
                                                        ' the first passing list entry, so each item
                                                        ' position appends at most one entry. Several
                                                        ' positions of the same row can each append one.
                                                        For zz1 = 0 To CheckedListBox1.Items.Count - 1
                                                            If CheckedListBox1.GetItemChecked(zz1) = True And CheckedListBox1.Items(zz1) = zzz And check = 1 Then
                                                                flg = 1
                                                                ' zz is the item's 1-based position as text. Str
                                                                ' puts a leading space before a non-negative number,
                                                                ' so Str(2) gives " 2", and the Replace turns it
                                                                ' into "2".
                                                                zz = Str(oo + 1).Replace(" ", "")
                                                                ' The base entry is rebuilt with ";" and the
                                                                ' position added to its first field, and all "*"
                                                                ' separators are kept. Example: entry "1]Name*p*q"
                                                                ' at position 2 becomes "1]Name;2*p*q".
                                                                Dim loo As String() = bb(l).Split("*")
                                                                Dim strrr As String = ""
                                                                loo(0) = loo(0) & ";" & zz
                                                                Dim strrr1 As String = ""
                                                                For m = 0 To loo.Length - 1
                                                                    If m = loo.Length - 1 Then
                                                                        strrr1 += loo(m)
                                                                    Else
                                                                        strrr1 += loo(m) & "*"
                                                                    End If
                                                                Next
                                                                strrr = ""
                                                                ' SPECdop receives the rebuilt entry, the item name
                                                                ' and strrr, which was set to "" just before the
                                                                ' call. The code after it reads strrr1 again, and
                                                                ' strrr is not used afterwards.
                                                                Form1.SPECdop(strrr1, zzz, strrr)
                                                                ' A prefix already on the entry is replaced by "1]":
                                                                ' two characters are dropped when strrr1 contains
                                                                ' "]", and then this kind's prefix is added.
                                                                ' Example: "4]Name;2*p*q" becomes "1]Name;2*p*q".
                                                                If strrr1.Contains("]") Then
                                                                    strrr1 = strrr1.Remove(0, 2)
                                                                End If
                                                                strrr1 = "1]" + strrr1
                                                                ' Scans the entries already in column 21 for one
                                                                ' with the same first two characters (the kind
                                                                ' prefix) and the same position after ";". A hit
                                                                ' sets aa, which only changes the closing message;
                                                                ' the new entry is still appended below. An existing
                                                                ' first field with no ";" makes ttt1(1) throw, and
                                                                ' the Try around the base search then ends this kind
                                                                ' for the row before the append.
                                                                If Редактор.DataGridView1(21, j).Value <> "" Or Редактор.DataGridView1(21, j).Value <> "0" Then
                                                                    Dim ss As String() = Редактор.DataGridView1(21, j).Value.Split("^")
                                                                    Dim loo1 As String() = strrr1.Split("*")
                                                                    For m = 0 To ss.Length - 1
                                                                        If ss(m).Contains("]") Then
                                                                            Dim loo12 As String() = ss(m).Split("*")

                                                                            Dim ttt1 As String() = loo12(0).Split(";")
                                                                            ' Example: new "1]Name;2*p*q" against existing
                                                                            ' "1]Other;2*r" gives "1]" = "1]" and "2" = "2", so
                                                                            ' aa becomes 1 even though the names differ. A new
                                                                            ' "2]Name;2*p*q" would not match, because its prefix
                                                                            ' differs.
                                                                            If strrr1.Substring(0, 2) = loo12(0).Substring(0, 2) And zz = ttt1(1) Then
                                                                                aa = 1
                                                                            End If
                                                                        End If
                                                                    Next
                                                                End If

                                                                ' A blank or "0" column 21 is replaced. Otherwise
                                                                ' the entry is added after a "^", which keeps the
                                                                ' list format that the duplicate scan splits on.
                                                                ' Example: "1]A;1*x" plus "1]B;2*y" gives
                                                                ' "1]A;1*x^1]B;2*y".
                                                                If Редактор.DataGridView1(21, j).Value = "" Or Редактор.DataGridView1(21, j).Value = "0" Then
                                                                    Редактор.DataGridView1(21, j).Value = strrr1
                                                                Else
                                                                    Редактор.DataGridView1(21, j).Value = Редактор.DataGridView1(21, j).Value + "^" + strrr1
                                                                End If
                                                                Exit For
                                                            End If
                                                        Next
                                                    Next
                                                    ' If no item of column 9 passed, the kind's tick is
                                                    ' removed. A tick that survives this block therefore
                                                    ' means at least one entry was appended for the
                                                    ' kind.
                                                    If flg = 0 Then
                                                        Редактор.DataGridView1(30, j).Value = False
                                                    End If
                                                    ' These two Exit For statements end the entry search
                                                    ' and the base-row search once the first matching
                                                    ' entry has been handled, whether or not anything
                                                    ' was appended.
                                                    Exit For

                                                End If
                                            Next
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try
                            End If
                        End If
                        ' Kind 2: editor column 31, dialog row i*10 + 1, prefix "2]". The steps
                        ' repeat kind 1 with these indexes. Outside REDSPEC 5 this block runs only
                        ' when stroka1 is 31.
                        If Редактор.DataGridView1(31, j).Value = True And (Редактор.stroka1 = 31 Or Редактор.REDSPEC = 5) And Редактор.DataGridView1(Редактор.stroka1, j).Tag <> 1 Then
                            ' A blank pick in the block's second row removes the column 31 tick.
                            If DataGridView1(2, i * 10 + 1).Value = Nothing Or DataGridView1(2, i * 10 + 1).Value = "" Then
                                Редактор.DataGridView1(31, j).Value = False
                            Else
                                Try
                                    For k = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                        ' The lookup is the same as for kind 1 and is repeated for
                                        ' each kind. With REDSPEC 5, the same base row can be
                                        ' found up to ten times for one editor row.
                                        If Первоначальная_База.DataGridView3(1, k).Value = ok And Первоначальная_База.DataGridView3(11, k).Value = Редактор.DataGridView1(8, j).Value Then
                                            Try

                                                ' Form1.marcaOPOR and Form1.zavodOPOR are set again
                                                ' from the same column 18 value before this kind's
                                                ' SPECdop call.
                                                If Редактор.DataGridView1(18, j).Value <> "0" And Редактор.DataGridView1(18, j).Value <> "" Then
                                                    Dim aaa As String() = Редактор.DataGridView1(18, j).Value.Split("*")

                                                    Form1.marcaOPOR = aaa(0)
                                                    Form1.zavodOPOR = aaa(1)
                                                Else
                                                    Form1.marcaOPOR = ""
                                                    Form1.zavodOPOR = ""
                                                End If
                                            Catch ex As Exception

                                            End Try
                                            ' Example: a joined value "1]P*a^Q*b" gives the names
                                            ' "P" after prefix removal and "Q" unchanged. A pick
                                            ' of "Q" selects the second entry.
                                            Dim ddo As String = Первоначальная_База.DataGridView3(16, k).Value + Первоначальная_База.DataGridView3(24, k).Value
                                            Dim bb As String() = ddo.Split("^")
                                            For l = 0 To bb.Length - 1
                                                Dim cc As String() = bb(l).ToString.Split("*")
                                                If cc(0).Contains("]") Then
                                                    cc(0) = cc(0).Remove(0, 2)
                                                End If
                                                If cc(0) = DataGridView1(2, i * 10 + 1).Value Then

                                                    Dim obor As Object = Редактор.DataGridView1(9, j).Value
                                                    ' Example: column 9 "3х(A); B" gives the names
                                                    ' "3х(A)" and "B". The wrapper stays in the first
                                                    ' name because the names come from strval, not from
                                                    ' the stripped copy.
                                                    Dim strval As String() = obor.Split(";")
                                                    Dim ll As String = obor
                                                    ll = ll.Replace("3х(", "").Replace(")", "")
                                                    Dim obor1 As String() = ll.Split(";")
                                                    Dim flg As Integer = 0
                                                    For oo = 0 To obor1.Length - 1
                                                        Dim zz As String = "1"
                                                        Dim zzz As String = ""
                                                        zzz = strval(oo)
                                                        If zzz.StartsWith(" ") Then
                                                            zzz = zzz.Remove(0, 1)
                                                        End If
                                                        Dim check As Integer = 0
                                                        Try
                                                            ' Example: SelectedIndex 1 admits only the first
                                                            ' item (oo = 0). Every later position of column 9 is
                                                            ' skipped for this kind.
                                                            If Редактор.ToolStripComboBox1.SelectedIndex = 0 Then
                                                                check = 1
                                                            Else
                                                                If oo = Редактор.ToolStripComboBox1.SelectedIndex - 1 Then
                                                                    check = 1
                                                                End If
                                                            End If
                                                        Catch ex As Exception

                                                        End Try
                                                        For zz1 = 0 To CheckedListBox1.Items.Count - 1
                                                            If CheckedListBox1.GetItemChecked(zz1) = True And CheckedListBox1.Items(zz1) = zzz And check = 1 Then
                                                                flg = 1
                                                                ' Example: the tenth item gives Str(10) = " 10",
                                                                ' which becomes "10" after the Replace.
                                                                zz = Str(oo + 1).Replace(" ", "")
                                                                Dim loo As String() = bb(l).Split("*")
                                                                Dim strrr As String = ""
                                                                ' Example: entry "Q*b" at position 1 becomes
                                                                ' "Q;1*b". Only the first field receives the
                                                                ' position.
                                                                loo(0) = loo(0) & ";" & zz
                                                                Dim strrr1 As String = ""
                                                                For m = 0 To loo.Length - 1
                                                                    If m = loo.Length - 1 Then
                                                                        strrr1 += loo(m)
                                                                    Else
                                                                        strrr1 += loo(m) & "*"
                                                                    End If
                                                                Next
                                                                strrr = ""
                                                                Form1.SPECdop(strrr1, zzz, strrr)
                                                                If strrr1.Contains("]") Then
                                                                    strrr1 = strrr1.Remove(0, 2)
                                                                End If
                                                                ' Example: "Q;1*b" has no "]", so nothing is removed
                                                                ' and the result is "2]Q;1*b".
                                                                strrr1 = "2]" + strrr1
                                                                If Редактор.DataGridView1(21, j).Value <> "" Or Редактор.DataGridView1(21, j).Value <> "0" Then
                                                                    Dim ss As String() = Редактор.DataGridView1(21, j).Value.Split("^")
                                                                    Dim loo1 As String() = strrr1.Split("*")
                                                                    For m = 0 To ss.Length - 1
                                                                        If ss(m).Contains("]") Then
                                                                            Dim loo12 As String() = ss(m).Split("*")

                                                                            Dim ttt1 As String() = loo12(0).Split(";")
                                                                            ' Only "2]" entries already in column 21 can match
                                                                            ' here. The position is compared as text, so "1"
                                                                            ' matches "1" but not "01".
                                                                            If strrr1.Substring(0, 2) = loo12(0).Substring(0, 2) And zz = ttt1(1) Then
                                                                                aa = 1
                                                                            End If
                                                                        End If
                                                                    Next
                                                                End If

                                                                ' Entries of every kind share the one column 21
                                                                ' list, so a "2]" entry can follow "1]" entries
                                                                ' appended earlier in the same pass.
                                                                If Редактор.DataGridView1(21, j).Value = "" Or Редактор.DataGridView1(21, j).Value = "0" Then
                                                                    Редактор.DataGridView1(21, j).Value = strrr1
                                                                Else
                                                                    Редактор.DataGridView1(21, j).Value = Редактор.DataGridView1(21, j).Value + "^" + strrr1
                                                                End If
                                                                Exit For
                                                            End If
                                                        Next
                                                    Next
                                                    ' No passing item, so column 31 loses its tick.
                                                    If flg = 0 Then
                                                        Редактор.DataGridView1(31, j).Value = False
                                                    End If
                                                    Exit For

                                                End If
                                            Next
                                            Exit For

                                        End If
                                    Next
                                Catch ex As Exception

                                End Try

                            End If
                        End If
                        ' Kind 3: editor column 32, dialog row i*10 + 2, prefix "3]". Outside
                        ' REDSPEC 5 this block runs only when stroka1 is 32.
                        If Редактор.DataGridView1(32, j).Value = True And (Редактор.stroka1 = 32 Or Редактор.REDSPEC = 5) And Редактор.DataGridView1(Редактор.stroka1, j).Tag <> 1 Then
                            ' A blank pick in the block's third row unticks column 32.
                            If DataGridView1(2, i * 10 + 2).Value = Nothing Or DataGridView1(2, i * 10 + 2).Value = "" Then
                                Редактор.DataGridView1(32, j).Value = False
                            Else
                                Try
                                    For k = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                        ' Matching uses both the key and editor column 8, so two
                                        ' editor rows with the same key but different column 8
                                        ' values can reach different base rows.
                                        If Первоначальная_База.DataGridView3(1, k).Value = ok And Первоначальная_База.DataGridView3(11, k).Value = Редактор.DataGridView1(8, j).Value Then
                                            Try

                                                If Редактор.DataGridView1(18, j).Value <> "0" And Редактор.DataGridView1(18, j).Value <> "" Then
                                                    Dim aaa As String() = Редактор.DataGridView1(18, j).Value.Split("*")

                                                    Form1.marcaOPOR = aaa(0)
                                                    Form1.zavodOPOR = aaa(1)
                                                Else
                                                    Form1.marcaOPOR = ""
                                                    Form1.zavodOPOR = ""
                                                End If
                                            Catch ex As Exception

                                            End Try
                                            ' Example: joined columns "3]K*1*2^L*3" give the
                                            ' entries "3]K*1*2" and "L*3". After prefix removal
                                            ' the names are "K" and "L".
                                            Dim ddo As String = Первоначальная_База.DataGridView3(16, k).Value + Первоначальная_База.DataGridView3(24, k).Value
                                            Dim bb As String() = ddo.Split("^")
                                            For l = 0 To bb.Length - 1
                                                Dim cc As String() = bb(l).ToString.Split("*")
                                                ' Remove(0, 2) drops any one-digit prefix, and that
                                                ' prefix need not be this kind's. A "7]" on the base
                                                ' entry is removed here just like "3]".
                                                If cc(0).Contains("]") Then
                                                    cc(0) = cc(0).Remove(0, 2)
                                                End If
                                                If cc(0) = DataGridView1(2, i * 10 + 2).Value Then

                                                    Dim obor As Object = Редактор.DataGridView1(9, j).Value
                                                    Dim strval As String() = obor.Split(";")
                                                    Dim ll As String = obor
                                                    ll = ll.Replace("3х(", "").Replace(")", "")
                                                    Dim obor1 As String() = ll.Split(";")
                                                    Dim flg As Integer = 0
                                                    For oo = 0 To obor1.Length - 1
                                                        Dim zz As String = "1"
                                                        Dim zzz As String = ""
                                                        zzz = strval(oo)
                                                        ' Example: column 9 "X;Y" gives "X" and "Y", with no
                                                        ' space to remove.
                                                        If zzz.StartsWith(" ") Then
                                                            zzz = zzz.Remove(0, 1)
                                                        End If
                                                        Dim check As Integer = 0
                                                        Try
                                                            ' Example: SelectedIndex 3 admits only oo = 2, the
                                                            ' third item. If column 9 holds two items, nothing
                                                            ' passes and column 32 loses its tick.
                                                            If Редактор.ToolStripComboBox1.SelectedIndex = 0 Then
                                                                check = 1
                                                            Else
                                                                If oo = Редактор.ToolStripComboBox1.SelectedIndex - 1 Then
                                                                    check = 1
                                                                End If
                                                            End If
                                                        Catch ex As Exception

                                                        End Try
                                                        For zz1 = 0 To CheckedListBox1.Items.Count - 1
                                                            If CheckedListBox1.GetItemChecked(zz1) = True And CheckedListBox1.Items(zz1) = zzz And check = 1 Then
                                                                flg = 1
                                                                ' Example: the third item gives zz = "3".
                                                                zz = Str(oo + 1).Replace(" ", "")
                                                                Dim loo As String() = bb(l).Split("*")
                                                                Dim strrr As String = ""
                                                                ' Example: entry "L*3" at position 1 becomes
                                                                ' "L;1*3".
                                                                loo(0) = loo(0) & ";" & zz
                                                                Dim strrr1 As String = ""
                                                                For m = 0 To loo.Length - 1
                                                                    If m = loo.Length - 1 Then
                                                                        strrr1 += loo(m)
                                                                    Else
                                                                        strrr1 += loo(m) & "*"
                                                                    End If
                                                                Next
                                                                strrr = ""
                                                                Form1.SPECdop(strrr1, zzz, strrr)
                                                                If strrr1.Contains("]") Then
                                                                    strrr1 = strrr1.Remove(0, 2)
                                                                End If
                                                                ' Example: "L;1*3" becomes "3]L;1*3".
                                                                strrr1 = "3]" + strrr1
                                                                If Редактор.DataGridView1(21, j).Value <> "" Or Редактор.DataGridView1(21, j).Value <> "0" Then
                                                                    Dim ss As String() = Редактор.DataGridView1(21, j).Value.Split("^")
                                                                    Dim loo1 As String() = strrr1.Split("*")
                                                                    For m = 0 To ss.Length - 1
                                                                        If ss(m).Contains("]") Then
                                                                            Dim loo12 As String() = ss(m).Split("*")

                                                                            Dim ttt1 As String() = loo12(0).Split(";")
                                                                            ' Example: existing "3]K;1*2" and new "3]L;1*3"
                                                                            ' share "3]" and position "1", so aa is set.
                                                                            If strrr1.Substring(0, 2) = loo12(0).Substring(0, 2) And zz = ttt1(1) Then
                                                                                aa = 1
                                                                            End If
                                                                        End If
                                                                    Next
                                                                End If

                                                                ' A column 21 holding "0" counts as empty and is
                                                                ' replaced, so the "0" is not kept in front of the
                                                                ' new entry.
                                                                If Редактор.DataGridView1(21, j).Value = "" Or Редактор.DataGridView1(21, j).Value = "0" Then
                                                                    Редактор.DataGridView1(21, j).Value = strrr1
                                                                Else
                                                                    Редактор.DataGridView1(21, j).Value = Редактор.DataGridView1(21, j).Value + "^" + strrr1
                                                                End If
                                                                Exit For
                                                            End If
                                                        Next
                                                    Next
                                                    ' No item passed, so column 32 is unticked.
                                                    If flg = 0 Then
                                                        Редактор.DataGridView1(32, j).Value = False
                                                    End If
                                                    Exit For
                                                End If
                                            Next

                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try

                            End If
                        End If
                        ' Kind 4: editor column 33, dialog row i*10 + 3, prefix "4]". The Tag test
                        ' still reads the row's stroka1 cell, not column 33.
                        If Редактор.DataGridView1(33, j).Value = True And (Редактор.stroka1 = 33 Or Редактор.REDSPEC = 5) And Редактор.DataGridView1(Редактор.stroka1, j).Tag <> 1 Then
                            ' A blank pick in the block's fourth row unticks column 33.
                            If DataGridView1(2, i * 10 + 3).Value = Nothing Or DataGridView1(2, i * 10 + 3).Value = "" Then
                                Редактор.DataGridView1(33, j).Value = False
                            Else
                                Try
                                    For k = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                        ' If the base row has no entry whose name equals the pick,
                                        ' the column 33 tick stays and nothing is appended,
                                        ' because the flg test sits inside the name match.
                                        If Первоначальная_База.DataGridView3(1, k).Value = ok And Первоначальная_База.DataGridView3(11, k).Value = Редактор.DataGridView1(8, j).Value Then
                                            Try

                                                ' The column 18 values stay in Form1's fields after
                                                ' this run ends, until the next assignment.
                                                If Редактор.DataGridView1(18, j).Value <> "0" And Редактор.DataGridView1(18, j).Value <> "" Then
                                                    Dim aaa As String() = Редактор.DataGridView1(18, j).Value.Split("*")

                                                    Form1.marcaOPOR = aaa(0)
                                                    Form1.zavodOPOR = aaa(1)
                                                Else
                                                    Form1.marcaOPOR = ""
                                                    Form1.zavodOPOR = ""
                                                End If
                                            Catch ex As Exception

                                            End Try
                                            ' When both base columns are blank the joined text is
                                            ' empty, and Split returns one empty entry. That entry
                                            ' matches no pick, because blank picks were already
                                            ' turned away above.
                                            Dim ddo As String = Первоначальная_База.DataGridView3(16, k).Value + Первоначальная_База.DataGridView3(24, k).Value
                                            Dim bb As String() = ddo.Split("^")
                                            For l = 0 To bb.Length - 1
                                                Dim cc As String() = bb(l).ToString.Split("*")
                                                If cc(0).Contains("]") Then
                                                    cc(0) = cc(0).Remove(0, 2)
                                                End If
                                                If cc(0) = DataGridView1(2, i * 10 + 3).Value Then

                                                    Dim obor As Object = Редактор.DataGridView1(9, j).Value
                                                    Dim strval As String() = obor.Split(";")
                                                    Dim ll As String = obor
                                                    ' Only the count comes from this stripped copy.
                                                    ' Removing "3х(" and ")" does not change how many
                                                    ' ";" there are.
                                                    ll = ll.Replace("3х(", "").Replace(")", "")
                                                    Dim obor1 As String() = ll.Split(";")
                                                    Dim flg As Integer = 0
                                                    For oo = 0 To obor1.Length - 1
                                                        Dim zz As String = "1"
                                                        Dim zzz As String = ""
                                                        zzz = strval(oo)
                                                        If zzz.StartsWith(" ") Then
                                                            zzz = zzz.Remove(0, 1)
                                                        End If
                                                        Dim check As Integer = 0
                                                        Try
                                                            ' check is worked out again for each item. A failure
                                                            ' while reading ToolStripComboBox1 leaves it at 0,
                                                            ' and then that item cannot pass.
                                                            If Редактор.ToolStripComboBox1.SelectedIndex = 0 Then
                                                                check = 1
                                                            Else
                                                                If oo = Редактор.ToolStripComboBox1.SelectedIndex - 1 Then
                                                                    check = 1
                                                                End If
                                                            End If
                                                        Catch ex As Exception

                                                        End Try
                                                        For zz1 = 0 To CheckedListBox1.Items.Count - 1
                                                            If CheckedListBox1.GetItemChecked(zz1) = True And CheckedListBox1.Items(zz1) = zzz And check = 1 Then
                                                                flg = 1
                                                                zz = Str(oo + 1).Replace(" ", "")
                                                                Dim loo As String() = bb(l).Split("*")
                                                                Dim strrr As String = ""
                                                                loo(0) = loo(0) & ";" & zz
                                                                Dim strrr1 As String = ""
                                                                For m = 0 To loo.Length - 1
                                                                    If m = loo.Length - 1 Then
                                                                        strrr1 += loo(m)
                                                                    Else
                                                                        strrr1 += loo(m) & "*"
                                                                    End If
                                                                Next
                                                                strrr = ""
                                                                Form1.SPECdop(strrr1, zzz, strrr)
                                                                If strrr1.Contains("]") Then
                                                                    strrr1 = strrr1.Remove(0, 2)
                                                                End If
                                                                ' Example: "Name;4*x" becomes "4]Name;4*x".
                                                                strrr1 = "4]" + strrr1
                                                                If Редактор.DataGridView1(21, j).Value <> "" Or Редактор.DataGridView1(21, j).Value <> "0" Then
                                                                    Dim ss As String() = Редактор.DataGridView1(21, j).Value.Split("^")
                                                                    Dim loo1 As String() = strrr1.Split("*")
                                                                    For m = 0 To ss.Length - 1
                                                                        If ss(m).Contains("]") Then
                                                                            Dim loo12 As String() = ss(m).Split("*")

                                                                            Dim ttt1 As String() = loo12(0).Split(";")
                                                                            ' The first two characters of the new entry are "4]"
                                                                            ' here, so only existing kind 4 entries at the same
                                                                            ' position set aa.
                                                                            If strrr1.Substring(0, 2) = loo12(0).Substring(0, 2) And zz = ttt1(1) Then
                                                                                aa = 1
                                                                            End If
                                                                        End If
                                                                    Next
                                                                End If

                                                                ' Example: column 21 "0" plus "4]N;1*x" gives
                                                                ' "4]N;1*x"; column 21 "1]A;1*y" plus the same entry
                                                                ' gives "1]A;1*y^4]N;1*x".
                                                                If Редактор.DataGridView1(21, j).Value = "" Or Редактор.DataGridView1(21, j).Value = "0" Then
                                                                    Редактор.DataGridView1(21, j).Value = strrr1
                                                                Else
                                                                    Редактор.DataGridView1(21, j).Value = Редактор.DataGridView1(21, j).Value + "^" + strrr1
                                                                End If
                                                                Exit For
                                                            End If
                                                        Next
                                                    Next
                                                    ' No item passed, so column 33 is unticked.
                                                    If flg = 0 Then
                                                        Редактор.DataGridView1(33, j).Value = False
                                                    End If
                                                    Exit For

                                                End If
                                            Next

                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try

                            End If
                        End If
                        ' Kind 5: editor column 34, dialog row i*10 + 4, prefix "5]". Outside
                        ' REDSPEC 5 this block runs only when stroka1 is 34.
                        If Редактор.DataGridView1(34, j).Value = True And (Редактор.stroka1 = 34 Or Редактор.REDSPEC = 5) And Редактор.DataGridView1(Редактор.stroka1, j).Tag <> 1 Then
                            ' A blank pick in the block's fifth row unticks column 34.
                            If DataGridView1(2, i * 10 + 4).Value = Nothing Or DataGridView1(2, i * 10 + 4).Value = "" Then
                                Редактор.DataGridView1(34, j).Value = False
                            Else
                                Try
                                    For k = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                        ' The base table is scanned from its first row for every
                                        ' kind. With REDSPEC 5 that is up to ten scans per handled
                                        ' editor row.
                                        If Первоначальная_База.DataGridView3(1, k).Value = ok And Первоначальная_База.DataGridView3(11, k).Value = Редактор.DataGridView1(8, j).Value Then
                                            Try

                                                If Редактор.DataGridView1(18, j).Value <> "0" And Редактор.DataGridView1(18, j).Value <> "" Then
                                                    Dim aaa As String() = Редактор.DataGridView1(18, j).Value.Split("*")

                                                    Form1.marcaOPOR = aaa(0)
                                                    Form1.zavodOPOR = aaa(1)
                                                Else
                                                    Form1.marcaOPOR = ""
                                                    Form1.zavodOPOR = ""
                                                End If
                                            Catch ex As Exception

                                            End Try
                                            ' The joined text is split on "^" without trimming, so
                                            ' a space next to a "^" stays in the neighbouring name
                                            ' and takes part in the comparison.
                                            Dim ddo As String = Первоначальная_База.DataGridView3(16, k).Value + Первоначальная_База.DataGridView3(24, k).Value
                                            Dim bb As String() = ddo.Split("^")
                                            For l = 0 To bb.Length - 1
                                                Dim cc As String() = bb(l).ToString.Split("*")
                                                If cc(0).Contains("]") Then
                                                    cc(0) = cc(0).Remove(0, 2)
                                                End If
                                                If cc(0) = DataGridView1(2, i * 10 + 4).Value Then

                                                    Dim obor As Object = Редактор.DataGridView1(9, j).Value
                                                    Dim strval As String() = obor.Split(";")
                                                    Dim ll As String = obor
                                                    ll = ll.Replace("3х(", "").Replace(")", "")
                                                    Dim obor1 As String() = ll.Split(";")
                                                    Dim flg As Integer = 0
                                                    ' Items are visited in column 9 order, and each
                                                    ' passing item appends its own entry. Example: if
                                                    ' items 1 and 3 pass, "5]N;1*..." is appended before
                                                    ' "5]N;3*...".
                                                    For oo = 0 To obor1.Length - 1
                                                        Dim zz As String = "1"
                                                        Dim zzz As String = ""
                                                        zzz = strval(oo)
                                                        If zzz.StartsWith(" ") Then
                                                            zzz = zzz.Remove(0, 1)
                                                        End If
                                                        Dim check As Integer = 0
                                                        Try
                                                            ' Example: SelectedIndex 0 admits every item, so
                                                            ' each checked name in column 9 can append an entry.
                                                            If Редактор.ToolStripComboBox1.SelectedIndex = 0 Then
                                                                check = 1
                                                            Else
                                                                If oo = Редактор.ToolStripComboBox1.SelectedIndex - 1 Then
                                                                    check = 1
                                                                End If
                                                            End If
                                                        Catch ex As Exception

                                                        End Try
                                                        For zz1 = 0 To CheckedListBox1.Items.Count - 1
                                                            If CheckedListBox1.GetItemChecked(zz1) = True And CheckedListBox1.Items(zz1) = zzz And check = 1 Then
                                                                flg = 1
                                                                ' Example: the fifth item gives zz = "5".
                                                                zz = Str(oo + 1).Replace(" ", "")
                                                                Dim loo As String() = bb(l).Split("*")
                                                                Dim strrr As String = ""
                                                                loo(0) = loo(0) & ";" & zz
                                                                Dim strrr1 As String = ""
                                                                For m = 0 To loo.Length - 1
                                                                    If m = loo.Length - 1 Then
                                                                        strrr1 += loo(m)
                                                                    Else
                                                                        strrr1 += loo(m) & "*"
                                                                    End If
                                                                Next
                                                                strrr = ""
                                                                Form1.SPECdop(strrr1, zzz, strrr)
                                                                If strrr1.Contains("]") Then
                                                                    strrr1 = strrr1.Remove(0, 2)
                                                                End If
                                                                ' Example: "N;3*x" becomes "5]N;3*x".
                                                                strrr1 = "5]" + strrr1
                                                                If Редактор.DataGridView1(21, j).Value <> "" Or Редактор.DataGridView1(21, j).Value <> "0" Then
                                                                    Dim ss As String() = Редактор.DataGridView1(21, j).Value.Split("^")
                                                                    Dim loo1 As String() = strrr1.Split("*")
                                                                    For m = 0 To ss.Length - 1
                                                                        If ss(m).Contains("]") Then
                                                                            Dim loo12 As String() = ss(m).Split("*")

                                                                            Dim ttt1 As String() = loo12(0).Split(";")
                                                                            ' An entry appended earlier in this same kind is
                                                                            ' already in column 21. A second passing item at a
                                                                            ' different position does not match it, because the
                                                                            ' positions differ.
                                                                            If strrr1.Substring(0, 2) = loo12(0).Substring(0, 2) And zz = ttt1(1) Then
                                                                                aa = 1
                                                                            End If
                                                                        End If
                                                                    Next
                                                                End If

                                                                ' Later kinds read the updated column 21 in their
                                                                ' duplicate scans, so order within one pass matters:
                                                                ' kind 5's entries are visible to kinds 6 to 10.
                                                                If Редактор.DataGridView1(21, j).Value = "" Or Редактор.DataGridView1(21, j).Value = "0" Then
                                                                    Редактор.DataGridView1(21, j).Value = strrr1
                                                                Else
                                                                    Редактор.DataGridView1(21, j).Value = Редактор.DataGridView1(21, j).Value + "^" + strrr1
                                                                End If
                                                                Exit For
                                                            End If
                                                        Next
                                                    Next
                                                    ' No item passed, so column 34 is unticked.
                                                    If flg = 0 Then
                                                        Редактор.DataGridView1(34, j).Value = False

                                                    End If
                                                    Exit For
                                                End If
                                            Next

                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try

                            End If
                        End If
                        ' Kind 6: editor column 35, dialog row i*10 + 5, prefix "6]". Outside
                        ' REDSPEC 5 this block runs only when stroka1 is 35.
                        If Редактор.DataGridView1(35, j).Value = True And (Редактор.stroka1 = 35 Or Редактор.REDSPEC = 5) And Редактор.DataGridView1(Редактор.stroka1, j).Tag <> 1 Then
                            ' A blank pick in the block's sixth row unticks column 35.
                            If DataGridView1(2, i * 10 + 5).Value = Nothing Or DataGridView1(2, i * 10 + 5).Value = "" Then
                                Редактор.DataGridView1(35, j).Value = False
                            Else
                                Try
                                    For k = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                        ' A failure anywhere inside this search ends kind 6 for
                                        ' this row only. Kinds 7 to 10 and the block write below
                                        ' still run.
                                        If Первоначальная_База.DataGridView3(1, k).Value = ok And Первоначальная_База.DataGridView3(11, k).Value = Редактор.DataGridView1(8, j).Value Then
                                            Try

                                                If Редактор.DataGridView1(18, j).Value <> "0" And Редактор.DataGridView1(18, j).Value <> "" Then
                                                    Dim aaa As String() = Редактор.DataGridView1(18, j).Value.Split("*")

                                                    Form1.marcaOPOR = aaa(0)
                                                    Form1.zavodOPOR = aaa(1)
                                                Else
                                                    Form1.marcaOPOR = ""
                                                    Form1.zavodOPOR = ""
                                                End If
                                            Catch ex As Exception

                                            End Try
                                            ' Example: "6]R*1^S*2" gives the names "R" and "S". A
                                            ' pick of "R" selects the first entry, and the Exit
                                            ' For skips "S".
                                            Dim ddo As String = Первоначальная_База.DataGridView3(16, k).Value + Первоначальная_База.DataGridView3(24, k).Value
                                            Dim bb As String() = ddo.Split("^")
                                            For l = 0 To bb.Length - 1
                                                Dim cc As String() = bb(l).ToString.Split("*")
                                                If cc(0).Contains("]") Then
                                                    cc(0) = cc(0).Remove(0, 2)
                                                End If
                                                If cc(0) = DataGridView1(2, i * 10 + 5).Value Then

                                                    Dim obor As Object = Редактор.DataGridView1(9, j).Value
                                                    Dim strval As String() = obor.Split(";")
                                                    Dim ll As String = obor
                                                    ll = ll.Replace("3х(", "").Replace(")", "")
                                                    Dim obor1 As String() = ll.Split(";")
                                                    Dim flg As Integer = 0
                                                    For oo = 0 To obor1.Length - 1
                                                        Dim zz As String = "1"
                                                        Dim zzz As String = ""
                                                        zzz = strval(oo)
                                                        ' Example: " C" becomes "C", while "  C" with two
                                                        ' spaces becomes " C" and no longer equals a list
                                                        ' item "C".
                                                        If zzz.StartsWith(" ") Then
                                                            zzz = zzz.Remove(0, 1)
                                                        End If
                                                        Dim check As Integer = 0
                                                        Try
                                                            ' Example: SelectedIndex 2 with column 9 "A; B; C"
                                                            ' admits only "B".
                                                            If Редактор.ToolStripComboBox1.SelectedIndex = 0 Then
                                                                check = 1
                                                            Else
                                                                If oo = Редактор.ToolStripComboBox1.SelectedIndex - 1 Then
                                                                    check = 1
                                                                End If
                                                            End If
                                                        Catch ex As Exception

                                                        End Try
                                                        For zz1 = 0 To CheckedListBox1.Items.Count - 1
                                                            If CheckedListBox1.GetItemChecked(zz1) = True And CheckedListBox1.Items(zz1) = zzz And check = 1 Then
                                                                flg = 1
                                                                ' Example: "B" is at position 2, so zz = "2".
                                                                zz = Str(oo + 1).Replace(" ", "")
                                                                Dim loo As String() = bb(l).Split("*")
                                                                Dim strrr As String = ""
                                                                loo(0) = loo(0) & ";" & zz
                                                                Dim strrr1 As String = ""
                                                                For m = 0 To loo.Length - 1
                                                                    If m = loo.Length - 1 Then
                                                                        strrr1 += loo(m)
                                                                    Else
                                                                        strrr1 += loo(m) & "*"
                                                                    End If
                                                                Next
                                                                strrr = ""
                                                                Form1.SPECdop(strrr1, zzz, strrr)
                                                                If strrr1.Contains("]") Then
                                                                    strrr1 = strrr1.Remove(0, 2)
                                                                End If
                                                                ' Example: "R;2*1" becomes "6]R;2*1".
                                                                strrr1 = "6]" + strrr1
                                                                If Редактор.DataGridView1(21, j).Value <> "" Or Редактор.DataGridView1(21, j).Value <> "0" Then
                                                                    Dim ss As String() = Редактор.DataGridView1(21, j).Value.Split("^")
                                                                    Dim loo1 As String() = strrr1.Split("*")
                                                                    For m = 0 To ss.Length - 1
                                                                        If ss(m).Contains("]") Then
                                                                            Dim loo12 As String() = ss(m).Split("*")

                                                                            Dim ttt1 As String() = loo12(0).Split(";")
                                                                            ' Example: existing "6]R;2*1" and new "6]T;2*5"
                                                                            ' share "6]" and "2", so aa is set and the closing
                                                                            ' message reports the kind as already added.
                                                                            If strrr1.Substring(0, 2) = loo12(0).Substring(0, 2) And zz = ttt1(1) Then
                                                                                aa = 1
                                                                            End If
                                                                        End If
                                                                    Next
                                                                End If

                                                                ' Example: "1]A;1*x" plus "6]R;2*1" gives
                                                                ' "1]A;1*x^6]R;2*1".
                                                                If Редактор.DataGridView1(21, j).Value = "" Or Редактор.DataGridView1(21, j).Value = "0" Then
                                                                    Редактор.DataGridView1(21, j).Value = strrr1
                                                                Else
                                                                    Редактор.DataGridView1(21, j).Value = Редактор.DataGridView1(21, j).Value + "^" + strrr1
                                                                End If
                                                                Exit For
                                                            End If
                                                        Next
                                                    Next
                                                    ' No item passed, so column 35 is unticked.
                                                    If flg = 0 Then
                                                        Редактор.DataGridView1(35, j).Value = False
                                                    End If
                                                    Exit For
                                                End If
                                            Next
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try

                            End If
                        End If
                        ' Kind 7: editor column 36, dialog row i*10 + 6, prefix "7]". Outside
                        ' REDSPEC 5 this block runs only when stroka1 is 36.
                        If Редактор.DataGridView1(36, j).Value = True And (Редактор.stroka1 = 36 Or Редактор.REDSPEC = 5) And Редактор.DataGridView1(Редактор.stroka1, j).Tag <> 1 Then
                            ' A blank pick in the block's seventh row unticks column 36.
                            If DataGridView1(2, i * 10 + 6).Value = Nothing Or DataGridView1(2, i * 10 + 6).Value = "" Then
                                Редактор.DataGridView1(36, j).Value = False
                            Else
                                Try
                                    For k = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                        ' The base row is chosen by key and editor column 8 again.
                                        ' The dialog's pick decides only which of that row's
                                        ' entries is used.
                                        If Первоначальная_База.DataGridView3(1, k).Value = ok And Первоначальная_База.DataGridView3(11, k).Value = Редактор.DataGridView1(8, j).Value Then
                                            Try

                                                If Редактор.DataGridView1(18, j).Value <> "0" And Редактор.DataGridView1(18, j).Value <> "" Then
                                                    Dim aaa As String() = Редактор.DataGridView1(18, j).Value.Split("*")

                                                    Form1.marcaOPOR = aaa(0)
                                                    Form1.zavodOPOR = aaa(1)
                                                Else
                                                    Form1.marcaOPOR = ""
                                                    Form1.zavodOPOR = ""
                                                End If
                                            Catch ex As Exception

                                            End Try
                                            ' Example: "U*9^7]V*8" gives the names "U" and "V",
                                            ' because the "7]" prefix on the second entry is
                                            ' removed before comparing.
                                            Dim ddo As String = Первоначальная_База.DataGridView3(16, k).Value + Первоначальная_База.DataGridView3(24, k).Value
                                            Dim bb As String() = ddo.Split("^")
                                            For l = 0 To bb.Length - 1
                                                Dim cc As String() = bb(l).ToString.Split("*")
                                                If cc(0).Contains("]") Then
                                                    cc(0) = cc(0).Remove(0, 2)
                                                End If
                                                If cc(0) = DataGridView1(2, i * 10 + 6).Value Then

                                                    Dim obor As Object = Редактор.DataGridView1(9, j).Value
                                                    Dim strval As String() = obor.Split(";")
                                                    Dim ll As String = obor
                                                    ll = ll.Replace("3х(", "").Replace(")", "")
                                                    Dim obor1 As String() = ll.Split(";")
                                                    Dim flg As Integer = 0
                                                    For oo = 0 To obor1.Length - 1
                                                        Dim zz As String = "1"
                                                        Dim zzz As String = ""
                                                        ' strval(oo) is safe to index because strval and
                                                        ' obor1 have the same length.
                                                        zzz = strval(oo)
                                                        If zzz.StartsWith(" ") Then
                                                            zzz = zzz.Remove(0, 1)
                                                        End If
                                                        Dim check As Integer = 0
                                                        Try
                                                            ' Example: SelectedIndex 4 with only three items in
                                                            ' column 9 admits nothing, so column 36 loses its
                                                            ' tick.
                                                            If Редактор.ToolStripComboBox1.SelectedIndex = 0 Then
                                                                check = 1
                                                            Else
                                                                If oo = Редактор.ToolStripComboBox1.SelectedIndex - 1 Then
                                                                    check = 1
                                                                End If
                                                            End If
                                                        Catch ex As Exception

                                                        End Try
                                                        For zz1 = 0 To CheckedListBox1.Items.Count - 1
                                                            If CheckedListBox1.GetItemChecked(zz1) = True And CheckedListBox1.Items(zz1) = zzz And check = 1 Then
                                                                flg = 1
                                                                ' Example: the first item gives zz = "1".
                                                                zz = Str(oo + 1).Replace(" ", "")
                                                                Dim loo As String() = bb(l).Split("*")
                                                                Dim strrr As String = ""
                                                                loo(0) = loo(0) & ";" & zz
                                                                Dim strrr1 As String = ""
                                                                For m = 0 To loo.Length - 1
                                                                    If m = loo.Length - 1 Then
                                                                        strrr1 += loo(m)
                                                                    Else
                                                                        strrr1 += loo(m) & "*"
                                                                    End If
                                                                Next
                                                                strrr = ""
                                                                Form1.SPECdop(strrr1, zzz, strrr)
                                                                If strrr1.Contains("]") Then
                                                                    strrr1 = strrr1.Remove(0, 2)
                                                                End If
                                                                ' Example: "V;1*8" becomes "7]V;1*8".
                                                                strrr1 = "7]" + strrr1
                                                                If Редактор.DataGridView1(21, j).Value <> "" Or Редактор.DataGridView1(21, j).Value <> "0" Then
                                                                    Dim ss As String() = Редактор.DataGridView1(21, j).Value.Split("^")
                                                                    Dim loo1 As String() = strrr1.Split("*")
                                                                    For m = 0 To ss.Length - 1
                                                                        If ss(m).Contains("]") Then
                                                                            Dim loo12 As String() = ss(m).Split("*")

                                                                            Dim ttt1 As String() = loo12(0).Split(";")
                                                                            ' Only "7]" entries at the same position set aa.
                                                                            ' Entries of other kinds at that position are
                                                                            ' ignored.
                                                                            If strrr1.Substring(0, 2) = loo12(0).Substring(0, 2) And zz = ttt1(1) Then
                                                                                aa = 1
                                                                            End If
                                                                        End If
                                                                    Next
                                                                End If

                                                                ' Blank or "0" is replaced; anything else gets "^"
                                                                ' plus the new entry.
                                                                If Редактор.DataGridView1(21, j).Value = "" Or Редактор.DataGridView1(21, j).Value = "0" Then
                                                                    Редактор.DataGridView1(21, j).Value = strrr1
                                                                Else
                                                                    Редактор.DataGridView1(21, j).Value = Редактор.DataGridView1(21, j).Value + "^" + strrr1
                                                                End If
                                                                Exit For
                                                            End If
                                                        Next
                                                    Next
                                                    ' No item passed, so column 36 is unticked.
                                                    If flg = 0 Then
                                                        Редактор.DataGridView1(36, j).Value = False

                                                    End If
                                                    Exit For
                                                End If
                                            Next

                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try

                            End If
                        End If
                        ' Kind 8: editor column 37, dialog row i*10 + 7, prefix "8]". Outside
                        ' REDSPEC 5 this block runs only when stroka1 is 37.
                        If Редактор.DataGridView1(37, j).Value = True And (Редактор.stroka1 = 37 Or Редактор.REDSPEC = 5) And Редактор.DataGridView1(Редактор.stroka1, j).Tag <> 1 Then
                            ' A blank pick in the block's eighth row unticks column 37.
                            If DataGridView1(2, i * 10 + 7).Value = Nothing Or DataGridView1(2, i * 10 + 7).Value = "" Then
                                Редактор.DataGridView1(37, j).Value = False
                            Else
                                Try
                                    For k = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                        ' As in the earlier kinds, the first matching base row is
                                        ' used and any others are ignored.
                                        If Первоначальная_База.DataGridView3(1, k).Value = ok And Первоначальная_База.DataGridView3(11, k).Value = Редактор.DataGridView1(8, j).Value Then
                                            Try

                                                If Редактор.DataGridView1(18, j).Value <> "0" And Редактор.DataGridView1(18, j).Value <> "" Then
                                                    Dim aaa As String() = Редактор.DataGridView1(18, j).Value.Split("*")

                                                    Form1.marcaOPOR = aaa(0)
                                                    Form1.zavodOPOR = aaa(1)
                                                Else
                                                    Form1.marcaOPOR = ""
                                                    Form1.zavodOPOR = ""
                                                End If
                                            Catch ex As Exception

                                            End Try
                                            ' Example: "8]W*1*2*3" is a single entry with the name
                                            ' "W" and three more fields, which are copied
                                            ' unchanged into the appended entry.
                                            Dim ddo As String = Первоначальная_База.DataGridView3(16, k).Value + Первоначальная_База.DataGridView3(24, k).Value
                                            Dim bb As String() = ddo.Split("^")
                                            For l = 0 To bb.Length - 1
                                                Dim cc As String() = bb(l).ToString.Split("*")
                                                If cc(0).Contains("]") Then
                                                    cc(0) = cc(0).Remove(0, 2)
                                                End If
                                                If cc(0) = DataGridView1(2, i * 10 + 7).Value Then

                                                    Dim obor As Object = Редактор.DataGridView1(9, j).Value
                                                    Dim strval As String() = obor.Split(";")
                                                    Dim ll As String = obor
                                                    ll = ll.Replace("3х(", "").Replace(")", "")
                                                    Dim obor1 As String() = ll.Split(";")
                                                    Dim flg As Integer = 0
                                                    For oo = 0 To obor1.Length - 1
                                                        Dim zz As String = "1"
                                                        Dim zzz As String = ""
                                                        ' Example: "3х(D)" is kept as the name "3х(D)", so
                                                        ' the CheckedListBox1 item must read the same for it
                                                        ' to pass.
                                                        zzz = strval(oo)
                                                        If zzz.StartsWith(" ") Then
                                                            zzz = zzz.Remove(0, 1)
                                                        End If
                                                        Dim check As Integer = 0
                                                        Try
                                                            ' Example: SelectedIndex 1 admits only the first
                                                            ' item, and every other position is skipped.
                                                            If Редактор.ToolStripComboBox1.SelectedIndex = 0 Then
                                                                check = 1
                                                            Else
                                                                If oo = Редактор.ToolStripComboBox1.SelectedIndex - 1 Then
                                                                    check = 1
                                                                End If
                                                            End If
                                                        Catch ex As Exception

                                                        End Try
                                                        For zz1 = 0 To CheckedListBox1.Items.Count - 1
                                                            If CheckedListBox1.GetItemChecked(zz1) = True And CheckedListBox1.Items(zz1) = zzz And check = 1 Then
                                                                flg = 1
                                                                ' Example: the second item gives zz = "2".
                                                                zz = Str(oo + 1).Replace(" ", "")
                                                                Dim loo As String() = bb(l).Split("*")
                                                                Dim strrr As String = ""
                                                                ' Example: "8]W*1*2*3" at position 2 becomes
                                                                ' "8]W;2*1*2*3".
                                                                loo(0) = loo(0) & ";" & zz
                                                                Dim strrr1 As String = ""
                                                                For m = 0 To loo.Length - 1
                                                                    If m = loo.Length - 1 Then
                                                                        strrr1 += loo(m)
                                                                    Else
                                                                        strrr1 += loo(m) & "*"
                                                                    End If
                                                                Next
                                                                strrr = ""
                                                                Form1.SPECdop(strrr1, zzz, strrr)
                                                                If strrr1.Contains("]") Then
                                                                    strrr1 = strrr1.Remove(0, 2)
                                                                End If
                                                                ' Example: "8]W;2*1*2*3" loses its "8]", which is
                                                                ' then added back, giving the same text.
                                                                strrr1 = "8]" + strrr1
                                                                If Редактор.DataGridView1(21, j).Value <> "" Or Редактор.DataGridView1(21, j).Value <> "0" Then
                                                                    Dim ss As String() = Редактор.DataGridView1(21, j).Value.Split("^")
                                                                    Dim loo1 As String() = strrr1.Split("*")
                                                                    For m = 0 To ss.Length - 1
                                                                        If ss(m).Contains("]") Then
                                                                            Dim loo12 As String() = ss(m).Split("*")

                                                                            Dim ttt1 As String() = loo12(0).Split(";")
                                                                            ' Only "8]" entries at the same position set aa.
                                                                            If strrr1.Substring(0, 2) = loo12(0).Substring(0, 2) And zz = ttt1(1) Then
                                                                                aa = 1
                                                                            End If
                                                                        End If
                                                                    Next
                                                                End If

                                                                ' Example: "8]W;2*1*2*3" added to "7]V;1*8" gives
                                                                ' "7]V;1*8^8]W;2*1*2*3".
                                                                If Редактор.DataGridView1(21, j).Value = "" Or Редактор.DataGridView1(21, j).Value = "0" Then
                                                                    Редактор.DataGridView1(21, j).Value = strrr1
                                                                Else
                                                                    Редактор.DataGridView1(21, j).Value = Редактор.DataGridView1(21, j).Value + "^" + strrr1
                                                                End If
                                                                Exit For
                                                            End If
                                                        Next
                                                    Next
                                                    ' No item passed, so column 37 is unticked.
                                                    If flg = 0 Then
                                                        Редактор.DataGridView1(37, j).Value = False

                                                    End If
                                                    Exit For
                                                End If
                                            Next

                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try

                            End If
                        End If
                        ' Kind 9: editor column 38, dialog row i*10 + 8, prefix "9]", with the same
                        ' Tag test on the stroka1 cell as kinds 1 to 8.
                        If Редактор.DataGridView1(38, j).Value = True And (Редактор.stroka1 = 38 Or Редактор.REDSPEC = 5) And Редактор.DataGridView1(Редактор.stroka1, j).Tag <> 1 Then
                            ' A blank pick in the block's ninth row unticks column 38.
                            If DataGridView1(2, i * 10 + 8).Value = Nothing Or DataGridView1(2, i * 10 + 8).Value = "" Then
                                Редактор.DataGridView1(38, j).Value = False
                            Else
                                Try
                                    For k = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                        ' The lookup is the same as in the earlier kinds: key in
                                        ' base column 1 and editor column 8 in base column 11.
                                        If Первоначальная_База.DataGridView3(1, k).Value = ok And Первоначальная_База.DataGridView3(11, k).Value = Редактор.DataGridView1(8, j).Value Then
                                            Try

                                                If Редактор.DataGridView1(18, j).Value <> "0" And Редактор.DataGridView1(18, j).Value <> "" Then
                                                    Dim aaa As String() = Редактор.DataGridView1(18, j).Value.Split("*")

                                                    Form1.marcaOPOR = aaa(0)
                                                    Form1.zavodOPOR = aaa(1)
                                                Else
                                                    Form1.marcaOPOR = ""
                                                    Form1.zavodOPOR = ""
                                                End If
                                            Catch ex As Exception

                                            End Try
                                            ' Example: "10]Z*1^9]Y*2" gives two entries. This
                                            ' kind's prefix removal turns both names into plain
                                            ' "Z" and "Y".
                                            Dim ddo As String = Первоначальная_База.DataGridView3(16, k).Value + Первоначальная_База.DataGridView3(24, k).Value
                                            Dim bb As String() = ddo.Split("^")
                                            For l = 0 To bb.Length - 1
                                                Dim cc As String() = bb(l).ToString.Split("*")
                                                If cc(0).Contains("]") Then
                                                    ' The prefix is removed up to and including the
                                                    ' first "]", so prefixes of any length are removed.
                                                    ' "10]Name" becomes "Name", where removing two
                                                    ' characters would leave "]Name".
                                                    cc(0) = cc(0).Remove(0, cc(0).IndexOf("]") + 1)
                                                End If
                                                If cc(0) = DataGridView1(2, i * 10 + 8).Value Then

                                                    Dim obor As Object = Редактор.DataGridView1(9, j).Value
                                                    Dim strval As String() = obor.Split(";")
                                                    Dim ll As String = obor
                                                    ll = ll.Replace("3х(", "").Replace(")", "")
                                                    Dim obor1 As String() = ll.Split(";")
                                                    Dim flg As Integer = 0
                                                    For oo = 0 To obor1.Length - 1
                                                        Dim zz As String = "1"
                                                        Dim zzz As String = ""
                                                        ' Example: column 9 "E; F" gives the names "E" and
                                                        ' "F".
                                                        zzz = strval(oo)
                                                        If zzz.StartsWith(" ") Then
                                                            zzz = zzz.Remove(0, 1)
                                                        End If
                                                        Dim check As Integer = 0
                                                        Try
                                                            ' Example: SelectedIndex 2 admits only "F", the
                                                            ' second item.
                                                            If Редактор.ToolStripComboBox1.SelectedIndex = 0 Then
                                                                check = 1
                                                            Else
                                                                If oo = Редактор.ToolStripComboBox1.SelectedIndex - 1 Then
                                                                    check = 1
                                                                End If
                                                            End If
                                                        Catch ex As Exception

                                                        End Try
                                                        For zz1 = 0 To CheckedListBox1.Items.Count - 1
                                                            If CheckedListBox1.GetItemChecked(zz1) = True And CheckedListBox1.Items(zz1) = zzz And check = 1 Then
                                                                flg = 1
                                                                ' Example: "F" gives zz = "2".
                                                                zz = Str(oo + 1).Replace(" ", "")
                                                                Dim loo As String() = bb(l).Split("*")
                                                                Dim strrr As String = ""
                                                                loo(0) = loo(0) & ";" & zz
                                                                Dim strrr1 As String = ""
                                                                For m = 0 To loo.Length - 1
                                                                    If m = loo.Length - 1 Then
                                                                        strrr1 += loo(m)
                                                                    Else
                                                                        strrr1 += loo(m) & "*"
                                                                    End If
                                                                Next
                                                                strrr = ""
                                                                Form1.SPECdop(strrr1, zzz, strrr)
                                                                If strrr1.Contains("]") Then
                                                                    ' The same length-independent removal is used before
                                                                    ' "9]" is added. Example: "10]Y;2*2" becomes
                                                                    ' "9]Y;2*2".
                                                                    strrr1 = strrr1.Remove(0, strrr1.IndexOf("]") + 1)
                                                                End If
                                                                strrr1 = "9]" + strrr1
                                                                If Редактор.DataGridView1(21, j).Value <> "" Or Редактор.DataGridView1(21, j).Value <> "0" Then
                                                                    Dim ss As String() = Редактор.DataGridView1(21, j).Value.Split("^")
                                                                    Dim loo1 As String() = strrr1.Split("*")
                                                                    For m = 0 To ss.Length - 1
                                                                        If ss(m).Contains("]") Then
                                                                            Dim loo12 As String() = ss(m).Split("*")

                                                                            Dim ttt1 As String() = loo12(0).Split(";")
                                                                            ' The first two characters are "9]", so only
                                                                            ' existing kind 9 entries at the same position set
                                                                            ' aa.
                                                                            If strrr1.Substring(0, 2) = loo12(0).Substring(0, 2) And zz = ttt1(1) Then
                                                                                aa = 1
                                                                            End If
                                                                        End If
                                                                    Next
                                                                End If

                                                                ' Example: "9]Y;2*2" added to "8]W;2*1" gives
                                                                ' "8]W;2*1^9]Y;2*2".
                                                                If Редактор.DataGridView1(21, j).Value = "" Or Редактор.DataGridView1(21, j).Value = "0" Then
                                                                    Редактор.DataGridView1(21, j).Value = strrr1
                                                                Else
                                                                    Редактор.DataGridView1(21, j).Value = Редактор.DataGridView1(21, j).Value + "^" + strrr1
                                                                End If
                                                                Exit For
                                                            End If
                                                        Next
                                                    Next
                                                    ' No item passed, so column 38 is unticked.
                                                    If flg = 0 Then
                                                        Редактор.DataGridView1(38, j).Value = False

                                                    End If
                                                    Exit For
                                                End If
                                            Next
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try

                            End If
                        End If
                        ' Kind 10: editor column 39, dialog row i*10 + 9, prefix "10]". Like kind
                        ' 9, this condition has the same Tag test on the stroka1 cell.
                        If Редактор.DataGridView1(39, j).Value = True And (Редактор.stroka1 = 39 Or Редактор.REDSPEC = 5) And Редактор.DataGridView1(Редактор.stroka1, j).Tag <> 1 Then
                            ' A blank pick in the block's tenth row unticks column 39.
                            If DataGridView1(2, i * 10 + 9).Value = Nothing Or DataGridView1(2, i * 10 + 9).Value = "" Then
                                Редактор.DataGridView1(39, j).Value = False
                            Else
                                Try
                                    For k = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                        ' The lookup is the same as for kinds 1 to 9. The Exit For
                                        ' after handling ends the scan at the first matching base
                                        ' row.
                                        If Первоначальная_База.DataGridView3(1, k).Value = ok And Первоначальная_База.DataGridView3(11, k).Value = Редактор.DataGridView1(8, j).Value Then
                                            Try

                                                If Редактор.DataGridView1(18, j).Value <> "0" And Редактор.DataGridView1(18, j).Value <> "" Then
                                                    Dim aaa As String() = Редактор.DataGridView1(18, j).Value.Split("*")

                                                    Form1.marcaOPOR = aaa(0)
                                                    Form1.zavodOPOR = aaa(1)
                                                Else
                                                    Form1.marcaOPOR = ""
                                                    Form1.zavodOPOR = ""
                                                End If
                                            Catch ex As Exception

                                            End Try
                                            ' Example: "1]G*4^H*5" gives the entries "1]G*4" and
                                            ' "H*5".
                                            Dim ddo As String = Первоначальная_База.DataGridView3(16, k).Value + Первоначальная_База.DataGridView3(24, k).Value
                                            Dim bb As String() = ddo.Split("^")
                                            For l = 0 To bb.Length - 1
                                                Dim cc As String() = bb(l).ToString.Split("*")
                                                If cc(0).Contains("]") Then
                                                    ' Example: "1]G" becomes "G" and "10]H" becomes "H".
                                                    ' Any prefix length is handled the same way.
                                                    cc(0) = cc(0).Remove(0, cc(0).IndexOf("]") + 1)
                                                End If
                                                If cc(0) = DataGridView1(2, i * 10 + 9).Value Then

                                                    Dim obor As Object = Редактор.DataGridView1(9, j).Value
                                                    Dim strval As String() = obor.Split(";")
                                                    Dim ll As String = obor
                                                    ll = ll.Replace("3х(", "").Replace(")", "")
                                                    Dim obor1 As String() = ll.Split(";")
                                                    Dim flg As Integer = 0
                                                    For oo = 0 To obor1.Length - 1
                                                        Dim zz As String = "1"
                                                        Dim zzz As String = ""
                                                        ' Example: column 9 "G;H" gives the names "G" and
                                                        ' "H".
                                                        zzz = strval(oo)
                                                        If zzz.StartsWith(" ") Then
                                                            zzz = zzz.Remove(0, 1)
                                                        End If
                                                        Dim check As Integer = 0
                                                        Try
                                                            ' Example: SelectedIndex 0 admits every position.
                                                            If Редактор.ToolStripComboBox1.SelectedIndex = 0 Then
                                                                check = 1
                                                            Else
                                                                If oo = Редактор.ToolStripComboBox1.SelectedIndex - 1 Then
                                                                    check = 1
                                                                End If
                                                            End If
                                                        Catch ex As Exception

                                                        End Try
                                                        For zz1 = 0 To CheckedListBox1.Items.Count - 1
                                                            If CheckedListBox1.GetItemChecked(zz1) = True And CheckedListBox1.Items(zz1) = zzz And check = 1 Then
                                                                flg = 1
                                                                ' Example: "H" at position 2 gives zz = "2".
                                                                zz = Str(oo + 1).Replace(" ", "")
                                                                Dim loo As String() = bb(l).Split("*")
                                                                Dim strrr As String = ""
                                                                loo(0) = loo(0) & ";" & zz
                                                                Dim strrr1 As String = ""
                                                                For m = 0 To loo.Length - 1
                                                                    If m = loo.Length - 1 Then
                                                                        strrr1 += loo(m)
                                                                    Else
                                                                        strrr1 += loo(m) & "*"
                                                                    End If
                                                                Next
                                                                strrr = ""
                                                                Form1.SPECdop(strrr1, zzz, strrr)
                                                                If strrr1.Contains("]") Then
                                                                    ' Example: "1]G;1*4" becomes "G;1*4" before the
                                                                    ' "10]" prefix is added.
                                                                    strrr1 = strrr1.Remove(0, strrr1.IndexOf("]") + 1)
                                                                End If
                                                                ' This is the one three-character prefix. Example:
                                                                ' "G;1*4" becomes "10]G;1*4".
                                                                strrr1 = "10]" + strrr1
                                                                If Редактор.DataGridView1(21, j).Value <> "" Or Редактор.DataGridView1(21, j).Value <> "0" Then
                                                                    Dim ss As String() = Редактор.DataGridView1(21, j).Value.Split("^")
                                                                    Dim loo1 As String() = strrr1.Split("*")
                                                                    For m = 0 To ss.Length - 1
                                                                        If ss(m).Contains("]") Then
                                                                            Dim loo12 As String() = ss(m).Split("*")

                                                                            Dim ttt1 As String() = loo12(0).Split(";")
                                                                            ' Only the first two characters, "10", are compared.
                                                                            ' This matches existing "10]" entries at the same
                                                                            ' position, while "1]" entries give "1]" and do not
                                                                            ' match.
                                                                            If strrr1.Substring(0, 2) = loo12(0).Substring(0, 2) And zz = ttt1(1) Then
                                                                                aa = 1
                                                                            End If
                                                                        End If
                                                                    Next
                                                                End If

                                                                ' Example: "10]G;1*4" added to "9]Y;2*2" gives
                                                                ' "9]Y;2*2^10]G;1*4".
                                                                If Редактор.DataGridView1(21, j).Value = "" Or Редактор.DataGridView1(21, j).Value = "0" Then
                                                                    Редактор.DataGridView1(21, j).Value = strrr1
                                                                Else
                                                                    Редактор.DataGridView1(21, j).Value = Редактор.DataGridView1(21, j).Value + "^" + strrr1
                                                                End If
                                                                Exit For
                                                            End If
                                                        Next
                                                    Next
                                                    ' No item passed, so column 39 is unticked.
                                                    If flg = 0 Then
                                                        Редактор.DataGridView1(39, j).Value = False
                                                    End If
                                                    Exit For
                                                End If
                                            Next
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try

                            End If
                        End If
                        Try
                            ' Activdoc is the editor's document object. Column 0 of the row holds
                            ' a handle, which HandleToObject turns back into the block object. A
                            ' failure here skips the block write for this row only, and the next
                            ' editor row is then handled.
                            Dim a67 = Редактор.Activdoc
                            Dim a17 = a67.HandleToObject(Редактор.DataGridView1(0, j).Value)
                            ' The Tag of the row's column 0 cell names the block type, as the load
                            ' left it. Blocks of other types get only the Update call below.
                            If Редактор.DataGridView1(0, j).Tag = "Блок_Опора_Нилед" Then
                                ' For this block type the column 21 text is written straight into
                                ' the tenth attribute (index 9) returned by GetAttributes.
                                a17.GetAttributes()(9).TextString = Редактор.DataGridView1(21, j).Value
                            End If
                            If Редактор.DataGridView1(0, j).Tag = "Блок_ЛЭП_ПРО_Опора2023" Then
                                ' InfoBLOCK2023 and SOHRAN2023 both receive the block and slot
                                ' 501. Field 16 of that slot is set to the column 21 text between
                                ' the two calls, so their order matters.
                                Form1.InfoBLOCK2023(a17, 501)
                                Form1.masBLOCK2023(501, 16) = Редактор.DataGridView1(21, j).Value
                                Form1.SOHRAN2023(a17, 501)
                            End If
                            ' Update runs for every block that was found, including blocks whose
                            ' Tag matches neither type and were not written to.
                            a17.Update()
                        Catch ex As Exception

                        End Try

                    End If
                Next
            Next
            ' Setting the bar to Maximum makes it show as full even when fewer steps than kol were
            ' taken.
            ProgressBar1.Value = ProgressBar1.Maximum
            ' aa decides between the two closing messages. The entries were appended in both
            ' cases.
            If aa = 1 Then
                MsgBox("Спецификация данной категории уже добавлена!!!", vbInformation + vbSystemModal, "Сообщение")
            Else
                Try
                    ' The toast receives 2000 and the success text, and its height becomes 100,
                    ' because both Random.Next calls have equal bounds.
                    Dim t2 As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                    t2.Height = rng.Next(100, 100)
                    t2.Show()
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try

        ' Me.Close is reached on every path, because all stages above swallow their exceptions.
        ' FormClosing then sets Редактор.koff to 1 again.
        Me.Close()

    End Sub
End Class
