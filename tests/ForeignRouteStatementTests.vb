' A statement formed after poles are built over a foreign route on the chosen line lists those
' poles too.
Public Class ForeignRouteStatementTests
    <Fact>
    Public Sub StatementAfterForeignRoutePolesListsThem()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(ForeignRouteStatementTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.TextBox1.Text = "F9" : main.ПрефОоры.Text = "F-" : main.НомОпоры.Text = "1"
        main.BLOCK2023 = 0
        main.ComboBox6.Items.Clear()
        main.ComboBox6.Items.Add("F9")
        main.ComboBox6.SelectedItem = "F9"
        Dim f = TELREVAN.My.MyProject.Forms.Чужая_трасса
        Dim vedomost = TELREVAN.My.MyProject.Forms.Освещение_ведомость
        f.Activdoc = main.Activdoc
        ' Two foreign routes of three poles each, built one after the other.
        For Each y In {0.0, 100.0}
            f.Show()
            f.DataGridView1.Visible = True
            f.DataGridView1.Rows.Clear()
            For Each x In {0.0, 30.0, 60.0}
                f.DataGridView1.Rows.Add(CStr(f.DataGridView1.RowCount + 1), "П1", "Опора_чужая", New Double() {x, y, 0})
            Next
            ProfilesTests.Answering(Sub() f.ToolStripButton10.PerformClick())
            f.Hide()
            ' The user answers Yes and closes the statement's window.
            Using timer As New Timer With {.Interval = 200}
                AddHandler timer.Tick, Sub()
                                           For Each box As Form In Application.OpenForms.Cast(Of Form).Where(Function(w) w.GetType().Name = "MessageBoxForm").ToList()
                                               box.DialogResult = DialogResult.Yes
                                           Next
                                           If vedomost.Visible Then vedomost.Close()
                                       End Sub
                timer.Start()
                main.ToolStripMenuItem81.PerformClick()
            End Using
        Next
        Assert.Equal(6, vedomost.DataGridView3.RowCount)
        main.Hide()
    End Sub
End Class
