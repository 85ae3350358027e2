' The lighting statement formed after more lighting poles are placed on the chosen line lists
' those poles too.
Public Class LightingStatementTests
    <Fact>
    Public Sub StatementAfterNewLightingPolesListsThem()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(LightingStatementTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.TextBox1.Text = "L7" : main.ПрефОоры.Text = "T-" : main.НомОпоры.Text = "1"
        main.BLOCK2023 = 0 : main.МаркаОпоры.Text = "П1"
        main.ComboBox6.Items.Clear()
        main.ComboBox6.Items.Add("L7")
        main.ComboBox6.SelectedItem = "L7"
        Dim osv = TELREVAN.My.MyProject.Forms.Освещение
        Dim vedomost = TELREVAN.My.MyProject.Forms.Освещение_ведомость
        ' Two streets of 60 m laid out one after the other, points 30 m apart: three poles each.
        For Each ulica In {({0.0, 0.0, 60.0, 0.0}), ({0.0, 100.0, 60.0, 100.0})}
            Dim line = main.Activdoc.ModelSpace.AddLightWeightPolyline(ulica)
            ProfilesTests.Picks(line.Handle & " " & ulica(0) & "," & ulica(1))
            osv.Show()
            ProfilesTests.Answering(Sub() osv.ToolStripButton1.PerformClick())
            ProfilesTests.Answering(Sub() osv.ToolStripButton3.PerformClick())
            osv.Hide()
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
        Next
        Assert.Equal({"1", "2", "3", "4", "5", "6"}, vedomost.DataGridView3.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray())
        main.Hide()
    End Sub
End Class
