' A statement formed after another line is chosen in the main window's line list,
' or after several lines are chosen in the list of lines, lists the poles of the lines chosen, and
' the same line formed again still lists them.
Public Class StatementLineChangeTests
    <Fact>
    Public Sub LightingStatementListsChosenLinePoles()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(StatementLineChangeTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        ' Two lines as "Нарисовать ВЛ" draws them: LA of poles A-1, A-2, LB of poles B-5, B-6.
        For Each liniya In {"LA A- 1 0", "LB B- 5 500"}
            Dim p = liniya.Split(" "c)
            main.TextBox1.Text = p(0) : main.ПрефОоры.Text = p(1) : main.НомОпоры.Text = p(2)
            main.UGOL = 1000 : main.RIS = 0
            For i As Integer = 0 To 200
                main.MassivPAM99(i, 0) = "" : main.MassivPAM99(i, 1) = 0
            Next
            MainWindowTests.WithPicks({p(3) & ",100", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {CDbl(p(3)), 0, 0}, main.UGOL, "", main.starBlock))
        Next
        main.ComboBox6.Items.Clear()
        main.ComboBox6.Items.AddRange({"LA", "LB"})
        Dim vedomost = TELREVAN.My.MyProject.Forms.Освещение_ведомость
        Dim opory As New Dictionary(Of String, String()) From {{"LA", {"LA 1", "LA 2"}}, {"LB", {"LB 5", "LB 6"}}}
        For Each vybor In {"LA", "LB", "LB", "LA^LB"}
            If vybor.Contains("^") Then
                ' Both lines ticked in the list of lines that a right click on the line name opens.
                main.ComboBox6.GetType().GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main.ComboBox6, {New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0)})
                Dim spisok = TELREVAN.My.MyProject.Forms.Линии
                spisok.CheckedListBox1.SetItemChecked(0, True) : spisok.CheckedListBox1.SetItemChecked(1, True)
                spisok.Button1.PerformClick()
            Else
                main.ComboBox6.SelectedItem = vybor
            End If
            ' The user answers Yes and closes the statement's window.
            Using timer As New Timer With {.Interval = 200}
                AddHandler timer.Tick, Sub()
                                           For Each box As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                                               box.DialogResult = DialogResult.Yes
                                           Next
                                           If vedomost.Visible Then vedomost.Close()
                                       End Sub
                timer.Start()
                main.ToolStripMenuItem81.PerformClick()
            End Using
            Assert.Equal(vybor.Split("^"c).SelectMany(Function(l) opory(l)).ToArray(), vedomost.DataGridView3.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(4).Value & " " & r.Cells(0).Value).ToArray())
        Next
        main.Hide()
    End Sub
End Class
