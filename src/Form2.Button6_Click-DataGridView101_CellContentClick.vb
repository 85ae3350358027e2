' Picks two named block types from the active CAD drawing, groups them by layer and builds this
' form's calculation results, then handles browsing and editing those results. Button6_Click hides
' the form while the user selects objects, collects the distinct layers of matching block
' references and calls Zapolnenie1 once per layer. The masdop1 array is shared state for the
' handlers here. Its first index is the ToolStripComboBox1 position plus one and its second is a
' row. Its third index picks a "^"-joined row text (0) or a "*"-joined specification (1). The
' combo box handler loads DataGridView10 from it, CellValueChanged writes edits back, and a click
' on column 2 expands a specification into DataGridView103.
Imports System.Security.Permissions
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every abort path jumps to ShowForm, and a successful run falls through to it as well, so the
    ''' form is re-shown and the grids made visible however the command ends. The one exception is
    ''' nn = 1, which returns before anything is reset.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ' MOZHNO99 = 1 skips selection and calculation entirely and runs only the ShowForm
        ' restore.
        If Первоначальная.MOZHNO99 = 1 Then GoTo ShowForm
Dim nn = 0
' When nn comes back as 1 the command stops here, leaving the form and all earlier results
' untouched.
Form1.FunCADminus(nn, AcadApp)
If nn = 1 Then Exit Sub



        Try
            ' Activate throws when the drawing this form belongs to is no longer open. The message
            ' names that file by removing the caption prefix from the form title.
            Activdoc.Activate()
        Catch ex As Exception
            MsgBox("Файл: " + Me.Text.Replace("Расчеты для файла: ", "") + " - ЗАКРЫТ!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
            GoTo ShowForm
        End Try

        ' Section names and sort settings are reset for a fresh calculation, with both sort values
        ' going back to "0".
        RAZDEL = "" : RAZDELV = "" : RAZDELgot = "" : RAZDELVgot = "" : SORT2 = "0" : SORTV2 = "0"

        DataGridView2R.RowCount = 0
        ToolStripButton74.Visible = False
        ToolStripButton75.Visible = False
        Try
            Form1.FunMASHTAB(Activdoc)
        Catch ex As Exception

        End Try

        Dim z1 As String = "ВЫБЕРИТЕ опоры на трассе для расчета!!!"
        Dim s1 As MsgBoxStyle = MsgBoxStyle.YesNoCancel
        Dim t1 As String = "Сообщение"
        Dim response As MsgBoxResult = MsgBox(z1, s1 + MsgBoxStyle.Question + TopMostMsg, t1)
        ' With YesNoCancel only Yes can get past this test. No or Cancel returns to ShowForm
        ' before any result grid is cleared.
        If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then GoTo ShowForm
        Try
            TabControl1.SelectedIndex = 0
            SplitContainer9.Panel2Collapsed = True
            DataGridView10.Rows.Clear()
            DataGridView100.Rows.Clear()
            DataGridView101.Rows.Clear()
            DataGridView103.Rows.Clear()
            DataGridView104.Rows.Clear()
            DataGridView100.Visible = False
            DataGridView101.Visible = False
            DataGridView103.Visible = False
            DataGridView104.Visible = False
            DataGridView10.Visible = False
            TextBox25.Text = "Спецификация"
            TextBox72.Text = "Ведомость объёмов работ"

            DataGridView1003.Rows.Clear()
            DataGridView1003.Visible = False
        Catch ex As Exception

        End Try
        ' The combo box is emptied now and reselected only after every layer has been processed.
        ToolStripComboBox1.Items.Clear()
        Try
            ' Blanks every masdop1 slot, including rows 0 to 100 read by the combo box handler, so
            ' nothing from an earlier run shows up as a row.
            For j1 = 0 To 20
                For j2 = 0 To 100
                    For j3 = 0 To 1
                        masdop1(j1, j2, j3) = ""
                    Next
                Next
            Next
        Catch ex As Exception

        End Try
        ' The form is hidden so the user can pick in the CAD window. It is shown again once
        ' selection succeeds, or at ShowForm.
        Me.Hide()


        Form1.FunActiv()
        Dim selset
        Try
            ' On NanoCAD any current selection is cleared first through a command line call, and a
            ' failure there is ignored.
            If Form1.progIDstr = "NanoCAD.Application" Then

                Try
                    Activdoc.SendCommand("UnSelectAll" + vbCr)
                Catch ex As Exception

                End Try

            End If

            ' SelectionSets.Add fails if a set with the same name already exists, so any "Dorlalin"
            ' set left from an earlier run is deleted first.
            For Each itm In Activdoc.SelectionSets
                If itm.Name = "Dorlalin" Then
                    itm.Delete()
                    Exit For
                End If
            Next

            selset = Activdoc.SelectionSets.Add("Dorlalin")

            ' The filter pairs DXF group code 0 with "insert", so on-screen picking accepts only
            ' block references.
            Dim pt(0) As Short
            Dim pv(0) As Object
            pt(0) = 0
            pv(0) = "insert"

            selset.SelectOnScreen(pt, pv)

            ' An empty pick, and any exception while building the selection set, both end the
            ' command at ShowForm.
            If selset.Count = 0 Then
                MsgBox("Вы не выбрали опоры на трассе!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                GoTo ShowForm
            End If

        Catch ex As Exception
            GoTo ShowForm
        End Try


        ' exi records whether any accepted block was found. arr holds distinct layer names, and rr
        ' is the index of the last one used.
        Dim exi = 0
        Dim arr(1000) As String
        For i As Integer = 0 To 1000
            arr(i) = ""
        Next

        Dim rr As Integer = 0
        Try
            For Each ent In selset
                If ent.ObjectName = "AcDbBlockReference" Then

                    If ent.EffectiveName = "Блок_Опора_Нилед" Or ent.EffectiveName = "Блок_ЛЭП_ПРО_Опора2023" Then
                        ' The For bound is read once, so when rr grows the loop still ends.
                        ' Example: layers L1, L2, L2. The first fills arr(0) = L1. The second
                        ' fails to match at i = 0 = rr, so rr becomes 1 and arr(1) = L2. The third
                        ' matches at i = 1 and exits. A 1002nd distinct layer overruns arr, and
                        ' the Catch then stops the scan.
                        For i = 0 To rr
                            If arr(i) = "" Then arr(i) = ent.Layer
                            If arr(i) = ent.Layer Then Exit For
                            If arr(i) <> ent.Layer And i = rr Then rr += 1 : arr(rr) = ent.Layer
                        Next
                        exi = 1
                    End If
                End If
            Next
        Catch ex As Exception

        End Try
        If exi = 0 Then
            MsgBox("Вы не выбрали опоры на трассе!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
            GoTo ShowForm
        End If
        ' The form reappears before the per-layer work so that the progress bar is visible.
        Me.Show()
        Try
            ToolStripProgressBar1.Visible = True
            ToolStripProgressBar1.Minimum = 0
            ' The maximum is the selection size times the number of layers found.
            ToolStripProgressBar1.Maximum = selset.Count * (rr + 1)
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Step = 1
        Catch ex As Exception

        End Try

        Dim lin As Integer = 0
        Dim stopmt As String = ""
        Try
            Dim sstring As String = ""
            ' Each layer is processed separately. lin and stopmt are reset before the call and
            ' read afterwards to build the report.
            For j = 0 To rr
                lin = 0
                stopmt = ""
                Zapolnenie1(arr(j), lin, stopmt, selset)
                ' lin = 0 with no stopmt reports an empty line. stopmt with lin = 1 appends only
                ' stopmt. stopmt with lin = 0 appends both. lin = 1 with an empty stopmt adds
                ' nothing.
                If lin = 0 And stopmt = "" Then
                    sstring = sstring + "На линии: " + arr(j) + "- нет опор!" + vbCr
                End If

                If stopmt <> "" And lin = 1 Then
                    sstring = sstring + stopmt + vbCr
                End If
                If stopmt <> "" And lin = 0 Then
                    sstring = sstring + "На линии: " + arr(j) + "- нет опор!" + vbCr
                    sstring = sstring + stopmt + vbCr
                End If
            Next

            ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum


            DataGridView100.Visible = True
            DataGridView101.Visible = True
            DataGridView103.Visible = True
            DataGridView104.Visible = True
            DataGridView100.CurrentCell = Nothing
            DataGridView101.CurrentCell = Nothing
            DataGridView100.ClearSelection()
            DataGridView101.ClearSelection()
            ' An empty report means every layer passed, so only the success message is shown.
            ' Otherwise the collected lines are shown in one box.
            If sstring = "" Then
                MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
            Else
                MsgBox(sstring, MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                DataGridView10.Visible = True
            End If

            Try
                ' Clearing the selection first makes SelectedIndex move from -1 to 0, so
                ' SelectedIndexChanged fires and fills DataGridView10. If the box is still empty,
                ' the assignment throws and is ignored.
                ToolStripComboBox1.SelectedItem = Nothing
                ToolStripComboBox1.SelectedIndex = 0
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try

' Shared exit: restores visibility, then clears and hides the secondary grids and their toolbar
' buttons.
ShowForm:
        Me.Show()
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
        DataGridView10.Visible = True
        DataGridView100.Visible = True
        DataGridView101.Visible = True
        DataGridView103.Visible = True
        DataGridView104.Visible = True
        Try
            DataGridView13.Rows.Clear()
            DataGridView130.Rows.Clear()

            TabControl3.SelectedIndex = 0


            DataGridView13.Visible = False
            DataGridView130.Visible = False

            ToolStripButton26.Visible = False
            ToolStripSeparator12.Visible = False
            ToolStripButton20.Visible = False
            ToolStripSeparator9.Visible = False
            ToolStripButton19.Visible = False
            ToolStripSeparator8.Visible = False
            ToolStripButton18.Visible = False
            ToolStripSeparator27.Visible = False
            ToolStripButton45.Visible = False

            DataGridView33.Rows.Clear()
            DataGridView33.Visible = False
            ToolStripButton49.Visible = False
            ToolStripSeparator30.Visible = False
            ToolStripButton50.Visible = False
            DataGridView1003.Visible = True
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' A click in column 2 shows the row's specification (masdop1 third index 1) in
    ''' DataGridView103. An empty specification resets both captions instead.
    ''' </summary>
    Private Sub DataGridView10_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView10.CellContentClick

        Try
            If DataGridView10.CurrentCell.ColumnIndex = 2 And masdop1(ToolStripComboBox1.SelectedIndex + 1, DataGridView10.CurrentRow.Index, 1) <> "" Then
                Try
                    DataGridView103.Rows.Clear()
                    TextBox25.Text = DataGridView10(0, DataGridView10.CurrentRow.Index).Value
                    Dim rez As String = masdop1(ToolStripComboBox1.SelectedIndex + 1, DataGridView10.CurrentRow.Index, 1)
                    ' If rez has no "*", Substring(0, -1) throws. The inner Catch swallows it,
                    ' leaving DataGridView103 empty while TextBox25 already holds the row name.
                    Dim newp = rez.Substring(0, rez.IndexOf("*")) + " " + rez.Substring(rez.IndexOf("*") + 1, rez.Length - rez.IndexOf("*") - 1)
                    Dim se1() As String = rez.Split("*")
                    ' Parts are taken in threes, one grid row per triple. Example: "a*b*c*d*e*f"
                    ' splits into 6 parts and gives 2 rows.
                    DataGridView103.RowCount = Math.Round(se1.Length / 3)
                    DataGridView103.Refresh()
                    For j = 0 To DataGridView103.RowCount - 1
                        DataGridView103(0, j).Value = se1(j * 3 + 0)
                        DataGridView103(1, j).Value = se1(j * 3 + 1)
                        ' The third field is a unit, and "м2" or "м3" are shown with superscript
                        ' digits.
                        DataGridView103(2, j).Value = se1(j * 3 + 2).Replace("м2", "м²").Replace("м3", "м³")
                    Next
                Catch ex As Exception

                End Try
                ' Showing a new specification also collapses the lower panel and clears
                ' DataGridView104.
                SplitContainer9.Panel2Collapsed = True
                DataGridView104.Rows.Clear()

            End If
            If DataGridView10.CurrentCell.ColumnIndex = 2 And masdop1(ToolStripComboBox1.SelectedIndex + 1, DataGridView10.CurrentRow.Index, 1) = "" Then
                DataGridView103.Rows.Clear()
                TextBox25.Text = "Спецификация"
                TextBox72.Text = "Ведомость объёмов работ"
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' The editing control is reused across edits, so removing the handler before adding it keeps
    ''' exactly one subscription. Edits are watched only in column 1, and only when the grid has
    ''' more than one row.
    ''' </summary>
    Public Sub EditStart10s(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView10.EditingControlShowing
        Try
            If DataGridView10.RowCount > 1 Then
                If DataGridView10.CurrentCell.ColumnIndex = 1 Then
                    RemoveHandler DataGridView10.EditingControl.TextChanged, AddressOf Me.CellEditing10s
                    AddHandler DataGridView10.EditingControl.TextChanged, AddressOf Me.CellEditing10s
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    Public Sub CellEditing10s(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If DataGridView10.CurrentCell.ColumnIndex = 1 Then

                Dim dt As DataGridViewTextBoxEditingControl = CType(sender, DataGridViewTextBoxEditingControl)
                Dim pattern As String = "[^0-9]"
                ' Strips every non-digit and moves the caret back by the number removed before
                ' it. For example, typing "a" after "12" leaves "12" with the caret at 2.
                If System.Text.RegularExpressions.Regex.IsMatch(dt.Text, pattern) Then
                    Dim a As Integer = dt.SelectionStart
                    Dim removed As Integer = System.Text.RegularExpressions.Regex.Matches(dt.Text.Substring(0, a), "[^0-9]").Count
                    ' Setting Text raises TextChanged again, but the new text has no non-digits,
                    ' so the second call does nothing.
                    dt.Text = System.Text.RegularExpressions.Regex.Replace(dt.Text, "[^0-9]", "")
                    dt.SelectionStart = a - removed


                    ' The warning tooltip appears at the centre of the form and disappears after
                    ' 3000 ms.
                    Dim hv As Integer = Math.Round(Me.Height / 2)
                    Dim hw As Integer = Math.Round(Me.Width / 2)
                    Tt.ForeColor = System.Drawing.Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = System.Drawing.Color.DarkRed
                    Tt.Show("Введите число!!!", Me, hw, hv, 3000)

                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The button caption doubles as the mode flag, switching between the multi-line list and the
    ''' single-line controls.
    ''' </summary>
    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        Try
            If Button17.Text = "Выбрать несколько линий" Then
                Button17.Text = "Выбрать участок линии"
                CheckedListBox1.Visible = True
                Label37.Visible = False
                ComboBox10.Visible = False
                Label36.Visible = False
                TableLayoutPanel1.Visible = False
                CheckBox2.Visible = False
            Else
                Button17.Text = "Выбрать несколько линий"
                CheckedListBox1.Visible = False
                Label37.Visible = True
                ComboBox10.Visible = True
                Label36.Visible = True
                TableLayoutPanel1.Visible = True
                CheckBox2.Visible = True
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The caption is again the state: "Скрыть панель" means the panel is currently shown.
    ''' </summary>
    Private Sub Button31_Click(sender As Object, e As EventArgs) Handles Button31.Click
        Try
            If Button31.Text = "Скрыть панель" Then
                Button31.Text = "Показать панель"
                SplitContainer7.Panel2Collapsed = True
            Else

                Button31.Text = "Скрыть панель"
                SplitContainer7.Panel2Collapsed = False

            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        ' ll = 1 stops CellValueChanged from writing into masdop1 while the grid is being
        ' refilled. It is reset outside the Try, so an exception cannot leave it set.
        ll = 1
        Try
            DataGridView10.Rows.Clear()
            For j = 0 To 100
                ' Rows are read in order until the first empty slot, so a blank slot hides every
                ' row after it.
                If masdop1(ToolStripComboBox1.SelectedIndex + 1, j, 0) <> "" Then
                    DataGridView10.Rows.Add()
                    ' Example: "A^5" fills column 0 with "A" and column 1 with "5". A value with
                    ' no "^" makes se1(1) throw, which ends the fill at that row.
                    Dim se1() As String = masdop1(ToolStripComboBox1.SelectedIndex + 1, j, 0).Split("^")
                    DataGridView10(0, DataGridView10.RowCount - 1).Value = se1(0)
                    DataGridView10(1, DataGridView10.RowCount - 1).Value = se1(1)
                Else
                    Exit For
                End If
            Next

            DataGridView10.Visible = True
            DataGridView10.CurrentCell = Nothing
            DataGridView10.ClearSelection()

            DataGridView103.Rows.Clear()
            TextBox25.Text = "Спецификация"
            TextBox72.Text = "Ведомость объёмов работ"
        Catch ex As Exception

        End Try
        ll = 0
    End Sub
    ''' <summary>
    ''' Edits to column 1 are written back into the slot of the current combo box position. The
    ''' stored value keeps the "name^value" form the loader splits.
    ''' </summary>
    Private Sub DataGridView10_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView10.CellValueChanged
        Try
            If ll = 0 Then
                If DataGridView10.CurrentCell.ColumnIndex = 1 Then

                    masdop1(ToolStripComboBox1.SelectedIndex + 1, DataGridView10.CurrentCell.RowIndex, 0) = DataGridView10(0, DataGridView10.CurrentCell.RowIndex).Value + "^" + DataGridView10(1, DataGridView10.CurrentCell.RowIndex).Value
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub DataGridView101_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView101.CellContentClick

        Try
            ' A click in column 3 opens the catalogue lookup only for a checked row whose column-3
            ' cell is not marked red or yellow. The key passed is the texts of columns 1 and 4
            ' joined by a space.
            If DataGridView101.CurrentCell.ColumnIndex = 3 And DataGridView101.Rows(DataGridView101.CurrentRow.Index).Cells(0).Value = True And DataGridView101(3, DataGridView101.CurrentRow.Index).Style.BackColor <> Color.Red And DataGridView101(3, DataGridView101.CurrentRow.Index).Style.BackColor <> Color.Yellow Then
                Form1.INFOKATALOGPR(DataGridView101.Rows(DataGridView101.CurrentRow.Index).Cells(1).Value + " " + DataGridView101.Rows(DataGridView101.CurrentRow.Index).Cells(4).Value, "", 2, "", DataGridView101)

            End If

        Catch ex As Exception
        End Try
        Try

            ' A click in column 0, the checkbox, recolours the whole row: the STILLEPRPO colour
            ' when the check value is True, white otherwise.
            If DataGridView101.CurrentCell.ColumnIndex = 0 Then
                Dim row As DataGridViewRow = DataGridView101.Rows(DataGridView101.CurrentCell.RowIndex)
                If DataGridView101.Rows(DataGridView101.CurrentCell.RowIndex).Cells(0).Value = True Then
                    Try

                        For j2 = 0 To DataGridView101.Columns.Count - 1
                            ' Red and yellow cells are skipped, so checking or unchecking a row
                            ' never repaints them. STILLEPRPO picks the highlight colour: 0 is
                            ' green, 1 is gray and 2 is a red that is not Color.Red, so it is
                            ' not skipped.
                            If DataGridView101(j2, row.Index).Style.BackColor <> Color.Red And DataGridView101(j2, row.Index).Style.BackColor <> Color.Yellow Then
                                If Первоначальная.STILLEPRPO = 0 Then DataGridView101(j2, row.Index).Style.BackColor = Color.Green
                                If Первоначальная.STILLEPRPO = 1 Then DataGridView101(j2, row.Index).Style.BackColor = Color.Gray
                                If Первоначальная.STILLEPRPO = 2 Then DataGridView101(j2, row.Index).Style.BackColor = Color.FromArgb(255, 0, 0)
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                Else
                    Try

                        For j2 = 0 To DataGridView101.Columns.Count - 1
                            If DataGridView101(j2, row.Index).Style.BackColor <> Color.Red And DataGridView101(j2, row.Index).Style.BackColor <> Color.Yellow Then
                                DataGridView101(j2, row.Index).Style.BackColor = Color.White
                            End If

                        Next
                    Catch ex As Exception

                    End Try


                End If
                ' Clearing CurrentCell and setting it back ends the checkbox cell's edit, so the
                ' toggled value is committed to the row.
                Dim cur = DataGridView101.CurrentCell
                DataGridView101.CurrentCell = Nothing
                DataGridView101.CurrentCell = cur
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
