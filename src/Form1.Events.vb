' Events of the main window that its pieces left unhandled.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>The number boxes take digits, one separator and Backspace only.</summary>
    Private Sub TextBoxChislo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox16.KeyPress, TextBox17.KeyPress, TextBox18.KeyPress, TextBox19.KeyPress
        If Not (Char.IsDigit(e.KeyChar) OrElse e.KeyChar = "," OrElse e.KeyChar = "." OrElse e.KeyChar = ControlChars.Back) Then e.Handled = True
    End Sub

    Private Sub TextBoxChislo_TextChanged(sender As Object, e As EventArgs) Handles TextBox17.TextChanged, TextBox18.TextChanged, TextBox19.TextChanged
        CSIFRA(sender)
    End Sub

    ''' <summary>The coefficient is kept in the drawing, as the scale is.</summary>
    Private Sub TextBox16_TextChanged(sender As Object, e As EventArgs) Handles TextBox16.TextChanged
        CSIFRA(TextBox16)
        If MASHMOZHNO = 1 Then Exit Sub
        Try
            Activdoc.SummaryInfo.SetCustomByKey("Коэффициент_ЛЭП_ПРО", TextBox16.Text.Replace(",", "."))
        Catch ex As Exception
            Try
                Activdoc.SummaryInfo.AddCustomInfo("Коэффициент_ЛЭП_ПРО", TextBox16.Text.Replace(",", "."))
            Catch ex1 As Exception
            End Try
        End Try
    End Sub

    ' The three options are read back in Form1_Load.
    Private Sub CheckBox10_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox10.CheckedChanged
        My.Settings.Динамика = If(CheckBox10.Checked, 1, 0)
        My.Settings.Save()
    End Sub

    Private Sub CheckBox11_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox11.CheckedChanged
        My.Settings.Нумерация = If(CheckBox11.Checked, 1, 0)
        My.Settings.Save()
    End Sub

    Private Sub CheckBox12_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox12.CheckedChanged
        My.Settings.УОбозначение = If(CheckBox12.Checked, 1, 0)
        My.Settings.Save()
    End Sub

    ''' <summary>Button11's text colour is the colour given to the objects drawn.</summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        ColorDialog1.Color = Button11.ForeColor
        If ColorDialog1.ShowDialog() = DialogResult.OK Then Button11.ForeColor = ColorDialog1.Color
    End Sub

    ''' <summary>
    ''' The pole status takes its colour: the line's record keeps one per status (MAScolor(0 to 3, 1),
    ''' an ARGB number, "" for none), and the code colours a pole of this status with Button11's.
    ''' </summary>
    Private Sub ComboBox20_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox20.SelectedIndexChanged
        Try
            If ComboBox20.SelectedIndex < 0 Or ComboBox20.SelectedIndex > 3 Then Exit Sub
            Dim cvet As String = MAScolor(ComboBox20.SelectedIndex, 1) & ""
            If IsNumeric(cvet) Then Button11.ForeColor = Color.FromArgb(255, Color.FromArgb(CInt(cvet)))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>With the colour by layer (256) Button11's colour is not used, so it can't be chosen.</summary>
    Private Sub CheckBox7_Click(sender As Object, e As EventArgs) Handles CheckBox7.Click
        Button11.Enabled = Not CheckBox7.Checked
    End Sub

    ''' <summary>The wire list keeps the clicked row and column (rr, colum), as Form2's keeps rr1 and colum1.</summary>
    Private Sub DataGridView3_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView3.CellMouseDown
        If e.RowIndex < 0 Or e.ColumnIndex < 0 Then Exit Sub
        rr = e.RowIndex
        colum = e.ColumnIndex
    End Sub

    ''' <summary>Keys as in the cable window: F1 help, Ctrl+1 draw the line, Ctrl+2 continue it.</summary>
    Private Sub Form1_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then ToolStripButton13.PerformClick()
        If e.Control And e.KeyCode = Keys.D1 Then ToolStripButton4.PerformClick()
        If e.Control And e.KeyCode = Keys.D2 Then ToolStripButton5.PerformClick()
    End Sub

    ''' <summary>
    ''' ToolStripButton270 and 280 carry the handles of the objects linked to the chosen one (its
    ''' XData "KVL_proekt"); a click shows that object in the drawing and selects it there, as the
    ''' chosen one that the window shows.
    ''' </summary>
    Private Sub ToolStripButtonSvyaz_Click(sender As Object, e As EventArgs) Handles ToolStripButton270.Click, ToolStripButton280.Click
        Try
            Dim ob = Activdoc.HandleToObject(CStr(CType(sender, ToolStripItem).Tag))
            Activdoc.SendCommand("_SELECT" & vbCr & "(handent """ & ob.Handle & """)" & vbCr & vbCr)
            Obhandle = ""
            Dim pmin As Object = Nothing, pmax As Object = Nothing
            ob.GetBoundingBox(pmin, pmax)
            Activdoc.Application.ZoomWindow(pmin, pmax)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripSplitButton4_ButtonClick(sender As Object, e As EventArgs) Handles ToolStripSplitButton4.ButtonClick, ToolStripSplitButton4.MouseHover
        Try
            ToolStripSplitButton4.ShowDropDown()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>ContextMenuStrip5 lists the projects by organisation, line type and country; the one clicked becomes the project.</summary>
    Private Sub ToolStripMenuItemProekt_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStripMenuItem30.DropDownItemClicked, ToolStripMenuItem31.DropDownItemClicked, ToolStripMenuItem32.DropDownItemClicked,
        ToolStripMenuItem33.DropDownItemClicked, ToolStripMenuItem34.DropDownItemClicked, ToolStripMenuItem35.DropDownItemClicked, ToolStripMenuItem36.DropDownItemClicked,
        ToolStripMenuItem37.DropDownItemClicked, ToolStripMenuItem38.DropDownItemClicked, ToolStripMenuItem39.DropDownItemClicked, ToolStripMenuItem40.DropDownItemClicked,
        ToolStripMenuItem41.DropDownItemClicked, ToolStripMenuItem42.DropDownItemClicked, ToolStripMenuItem49.DropDownItemClicked, ToolStripMenuItem50.DropDownItemClicked,
        ToolStripMenuItem52.DropDownItemClicked, ToolStripMenuItem53.DropDownItemClicked, ToolStripMenuItem85.DropDownItemClicked
        ComboBox1.Text = e.ClickedItem.Text
    End Sub

    ''' <summary>
    ''' Right click on the line name opens the list of lines (Линии) to choose several; its OK
    ''' writes the choice back to Namelinii and ComboBox6.
    ''' </summary>
    Private Sub ComboBox6_MouseDown(sender As Object, e As MouseEventArgs) Handles ComboBox6.MouseDown
        If e.Button <> MouseButtons.Right Then Exit Sub
        Dim vybrany() As String = Namelinii.Split("^"c)
        Линии.CheckedListBox1.Items.Clear()
        For Each imya In ComboBox6.Items
            Линии.CheckedListBox1.Items.Add(imya, vybrany.Contains(CStr(imya)))
        Next
        Линии.Show(Me)
    End Sub

    ''' <summary>
    ''' The lines of the active drawing (the layers of its pole blocks) are read in the background
    ''' into the list of lines (ComboBox6); the line chosen before the refresh stays chosen.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim imena As New List(Of String)
        For Each ent In Activdoc.ModelSpace
            If BackgroundWorker1.CancellationPending Then e.Cancel = True : Exit Sub
            Try
                If ent.ObjectName = "AcDbBlockReference" AndAlso (ent.EffectiveName = "Блок_ЛЭП_ПРО_Опора2023" Or ent.EffectiveName = "Блок_Опора_Нилед") AndAlso Not imena.Contains(ent.Layer) Then imena.Add(ent.Layer)
            Catch ex As Exception
            End Try
        Next
        imena.Sort()
        e.Result = imena
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' A refresh started without the placeholder (the express panel's) keeps the line chosen now.
        If ComboBox6.Text <> "Идет обработка файла...!" Then OLDNameLin = ComboBox6.Text
        ComboBox6.Items.Clear()
        ComboBox6.Text = ""
        If e.Error Is Nothing AndAlso Not e.Cancelled Then ComboBox6.Items.AddRange(DirectCast(e.Result, List(Of String)).ToArray)
        If ComboBox6.Items.Contains(OLDNameLin) Then ComboBox6.SelectedItem = OLDNameLin
    End Sub

    ''' <summary>One line chosen in the list is the line (Namelinii) that the commands work on. Any change of the choice, here or through Линии, leaves the statements' table stale (OKOF = 0).</summary>
    Private Sub ComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6.SelectedIndexChanged
        OKOF = 0
        If linii = 0 AndAlso ComboBox6.SelectedIndex >= 0 AndAlso ComboBox6.Text <> "Идет обработка файла...!" Then Namelinii = ComboBox6.Text
    End Sub

    ''' <summary>A mark chosen for the pole shown makes it that pole of the project: IZMVARCIOPORI rewrites its label, specification and sizes, keeping its stand (marcaOPOR, zavodOPOR, read from attribute 7) where the new mark offers it.</summary>
    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4.SelectedIndexChanged
        If koff = 0 And kolBLOK = 1 And ComboBox4.SelectedIndex >= 0 Then IZMVARCIOPORI(marcaOPOR & " " & zavodOPOR)
    End Sub

    Private Sub ToolStripButton20_Click(sender As Object, e As EventArgs) Handles ToolStripButton20.Click
        Экспресс_панель.Show()
    End Sub

    ''' <summary>The tool windows of the line that only the main window opens.</summary>
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Освещение.Show()
    End Sub

    Private Sub ToolStripMenuItem62_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem62.Click
        Чужая_трасса.Show()
    End Sub

    Private Sub ToolStripMenuItem51_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem51.Click
        Кабель_основная.Show()
    End Sub

    Private Sub ToolStripMenuItem54_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem54.Click
        Form10.Show()
    End Sub

    Private Sub ToolStripMenuItem75_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem75.Click
        Электрика.Show()
    End Sub

    Private Sub ToolStripMenuItem56_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem56.Click
        Механика.Show()
    End Sub

    Private Sub ToolStripMenuItem76_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem76.Click
        Исполнительная.Show()
    End Sub

    Private Sub ToolStripMenuItem84_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem84.Click
        Спецификация_абонент.Show()
    End Sub

    ''' <summary>
    ''' The main window ends the program, whatever windows are open: the program's loop ends without
    ''' closing them one by one, which some refuse (they only hide) and others can't bear (their
    ''' closing calls on windows already closed).
    ''' </summary>
    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then Application.ExitThread()
    End Sub

    ''' <summary>
    ''' Button10 shows the span length of new poles; a click opens the span lengths (DLINAPROLET) to
    ''' change them, as the express panel does.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        Try
            Длина_пролёта.kk = 1
            For i = 0 To 13
                Длина_пролёта.Controls.Find("TextBox" & (i + 1), True)(0).Text = DLINAPROLET(i)
            Next
            Длина_пролёта.kk = 0
            Длина_пролёта.ShowDialog(Me)
            ComboBox7_SelectedIndexChanged(ComboBox7, EventArgs.Empty)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The wire grid of the line (DataGridView2) is laid out as the grid of added lines
    ''' (DataGridView22_CellClick): its first row lists the catalogue's wires, which the saved-line
    ''' loading (Form1_Load, ContextMenuStrip100) chooses from. A wire chosen loads the project's poles
    ''' made for the line's wires (OSNOPORIProvod), as that loading does. The catalogue's ropes (type
    ''' "Трос") fill the rope mark list (ComboBox19), as the shown pole's list (ComboBox18), so the
    ''' loading can choose a saved line's rope.
    ''' </summary>
    Private Sub DataGridView2_HandleCreated(sender As Object, e As EventArgs) Handles DataGridView2.HandleCreated
        If DataGridView2.RowCount > 0 Then Exit Sub
        DataGridView2.RowCount = 1
        Dim cb As DataGridViewComboBoxCell = DataGridView2(0, 0)
        For v = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
            cb.Items.Add(Convert.ToString(Первоначальная_База.DataGridView5(1, v).Value) & " " & Convert.ToString(Первоначальная_База.DataGridView5(2, v).Value))
            If Convert.ToString(Первоначальная_База.DataGridView5(1, v).Value) = "Трос" Then ComboBox19.Items.Add(Первоначальная_База.DataGridView5(2, v).Value)
        Next v
    End Sub

    Private Sub DataGridView2_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellValueChanged
        If e.ColumnIndex <> 0 OrElse VLN = 1 Then Exit Sub
        Dim spisok As String = String.Join(";", From r As DataGridViewRow In DataGridView2.Rows Where CStr(r.Cells(0).Value) <> "" Select CStr(r.Cells(0).Value))
        Dim marka As String = ""
        If spisok <> "" Then OSNOPORIProvod(spisok, marka)
    End Sub

    ''' <summary>
    ''' A wire chosen in the added lines' grid marks no cell dirty under Mono: the choice goes on to
    ''' CurrentCellDirtyStateChanged, as on Windows, whose handler puts it on the poles (MassivOpor 13).
    ''' </summary>
    Private Sub DataGridView22_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView22.EditingControlShowing
        Dim cb = TryCast(e.Control, ComboBox)
        If cb Is Nothing Then Exit Sub
        RemoveHandler cb.SelectionChangeCommitted, AddressOf DataGridView22_CurrentCellDirtyStateChanged
        AddHandler cb.SelectionChangeCommitted, AddressOf DataGridView22_CurrentCellDirtyStateChanged
    End Sub

    ''' <summary>Another project chosen takes its own poles for the line's wires, as a wire chosen does.</summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        DataGridView2_CellValueChanged(sender, New DataGridViewCellEventArgs(0, 0))
    End Sub
End Class
