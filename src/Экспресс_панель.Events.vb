Partial Public Class Экспресс_панель

    ''' <summary>
    ''' Takes the main window's lists and values that the panel's boxes hand on to it: pole number,
    ''' the ComboBox21 and ComboBox7 lists, wire kind and rounding. The mode (ToolStripComboBox1)
    ''' starts at "Вся трасса", which "Развернуть трассу" asks for.
    ''' </summary>
    Private Sub Экспресс_панель_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ToolStripComboBox1.SelectedIndex = 0
            ToolStripComboBox3.Items.Clear()
            For Each item In Form1.ComboBox21.Items
                ToolStripComboBox3.Items.Add(item)
            Next
            ToolStripComboBox4.Items.Clear()
            For Each item In Form1.ComboBox7.Items
                ToolStripComboBox4.Items.Add(item)
            Next
            ToolStripComboBox3.Text = Form1.ComboBox21.Text
            ToolStripComboBox4.Text = Form1.ComboBox7.Text
            ToolStripComboBox5.Text = Form1.VIDPROVO
            ToolStripComboBox2.Text = Первоначальная.OKRUGLENIE
            ToolStripTextBox1.Text = Form1.НомОпоры.Text
        Catch ex As Exception
        End Try
        ' The drawing's lines, read into the main window's list as its "Трасса" tab reads them.
        Try
            If Not Form1.BackgroundWorker1.IsBusy Then
                Form1.Activdoc = Marshal.GetActiveObject(Form1.progIDstr).ActiveDocument
                Form1.BackgroundWorker1.RunWorkerAsync()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Экспресс_панель_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            Form1.FunActiv()
        Catch ex As Exception
        End Try
    End Sub

    ' The panel has no border and no control box: Escape closes it.
    Private Sub Экспресс_панель_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
    End Sub

    ' "ПРОЕКТ", as the cable window's tool strip (which repeats this one's buttons 20 and 24) names
    ' it: the project's data, at the size it had when it was last closed (Razm1, Razm2).
    Private Sub ToolStripButton24_Click(sender As Object, e As EventArgs) Handles ToolStripButton24.Click
        If Razm1 <> 0 Then ПРОЕКТ.Size = New Size(Razm1, Razm2)
        ПРОЕКТ.Show()
    End Sub

    ' The labels and separators of the new-line drop-down keep it open while its boxes are
    ' filled; the commands in it (ToolStripMenuItem62, 63) turn AutoClose back on.
    Private Sub Метка_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem64.Click, ToolStripMenuItem65.Click, ToolStripSeparator11.Click, ToolStripSeparator12.Click, ToolStripSeparator13.Click
        ToolStripDropDownButton1.DropDown.AutoClose = False
    End Sub

    ' "Выберите линию!": the drawing's lines as the main window lists them (ComboBox6, read when
    ' the panel opens); the one picked is the line (Namelinii) that the panel's commands work on.
    Private Sub ToolStripDropDownButton3_DropDownOpening(sender As Object, e As EventArgs) Handles ToolStripDropDownButton3.DropDownOpening
        ToolStripDropDownButton3.DropDownItems.Clear()
        For Each imya In Form1.ComboBox6.Items
            If CStr(imya) <> "Идет обработка файла...!" Then ToolStripDropDownButton3.DropDownItems.Add(CStr(imya))
        Next
    End Sub

    Private Sub ToolStripDropDownButton3_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStripDropDownButton3.DropDownItemClicked
        Namelinii = e.ClickedItem.Text
        linii = 0
        ToolStripDropDownButton3.Text = Namelinii
    End Sub
End Class
