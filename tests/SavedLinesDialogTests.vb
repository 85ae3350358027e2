' "Линии" on the main window's "Добавить" tab lists the lines saved in the drawing; a line
' deleted there leaves the saved record of every other line (Form1.Button2_Click, LINIAVIB 2).
Public Class SavedLinesDialogTests
    <Fact>
    Public Sub DeletedLineLeavesTheOthersSaved()
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_lines_" & Guid.NewGuid().ToString("N") & ".dwg")
        IO.File.WriteAllText(file, "TELREVAN CAD stand-in drawing" & vbLf)
        Dim doc As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(file)
        IO.File.Delete(file)
        doc.SummaryInfo.AddCustomInfo("Построение_TALRIVIO", "0^VL1^a$0^VL2^b$0^VL3^c")
        Dim otvet As New Timer With {.Interval = 200}
        AddHandler otvet.Tick, Sub()
                                   Dim okno = Application.OpenForms.OfType(Of TELREVAN.Редактор_линий)().FirstOrDefault()
                                   If okno Is Nothing Then Exit Sub
                                   otvet.Stop()
                                   Dim spisok = okno.Controls.OfType(Of ListBox)().Single()
                                   Assert.Equal({"VL1", "VL2", "VL3"}, spisok.Items.Cast(Of String)().ToArray())
                                   spisok.SelectedIndex = 1
                                   okno.Controls.OfType(Of Button)().Single(Function(b) b.Text = "Удалить").PerformClick()
                                   okno.Controls.OfType(Of Button)().Single(Function(b) b.Text = "Сохранить").PerformClick()
                               End Sub
        otvet.Start()
        Dim main = TELREVAN.My.MyProject.Forms.Form1
        main.progIDstr = "AutoCAD.Application"
        GetType(TELREVAN.Form1).GetMethod("Button2_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, {Nothing, EventArgs.Empty})
        Dim saved As Object = ""
        doc.SummaryInfo.GetCustomByKey("Построение_TALRIVIO", saved)
        Assert.Equal("0^VL1^a$0^VL3^c", CStr(saved))
    End Sub

    ' A saved line of one wire, taken up ("Загрузить") while the window shows two wires, leaves one
    ' wire row: the extra row would give the line's poles and specification a second wire.
    <Fact>
    Public Sub LoadedLineKeepsOnlyItsOwnWires()
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(Path.GetDirectoryName(GetType(SavedLinesDialogTests).Assembly.Location), "База")
        Using start As New TELREVAN.Первоначальная()
            start.Show()
            Application.DoEvents()
            Dim doc = MainWindowTests.OpenDrawing()
            doc.SummaryInfo.AddCustomInfo("Построение_TALRIVIO", "ВЛИ 0,4кВ СИП^VL1^^N-^СИП-2 3х35+1х54,6^0*40*40*40*40*40*40*40*40*40*40*40*20*0*40^П1@0@0@ОП@@@@ВЛИ 0,4кВ СИП#УП1@30@0@ОУП@@@@ВЛИ 0,4кВ СИП#УА1@90@0@ОУА@@@@ВЛИ 0,4кВ СИП#А1@0@0@ОА@@@@ВЛИ 0,4кВ СИП^0*0*0**00*^0*****")
            Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
            main.progIDstr = "AutoCAD.Application"
            main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
            main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
            main.DataGridView2.Rows.AddCopy(0)
            main.DataGridView2(0, 1).Value = "СИП-2 3х35+1х54,6"
            Dim otvet As New Timer With {.Interval = 200}
            AddHandler otvet.Tick, Sub()
                                       For Each okno As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Visible AndAlso o.Modal).ToList()
                                           If TypeOf okno Is TELREVAN.Редактор_линий Then
                                               okno.Controls.OfType(Of ListBox)().Single().SelectedItem = "VL1"
                                               okno.Controls.OfType(Of Button)().Single(Function(b) b.Text = "Загрузить").PerformClick()
                                           Else
                                               okno.DialogResult = DialogResult.Yes
                                           End If
                                       Next
                                   End Sub
            otvet.Start()
            GetType(TELREVAN.Form1).GetMethod("Button2_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, {Nothing, EventArgs.Empty})
            otvet.Stop()
            Assert.Equal("VL1", main.TextBox1.Text)
            Assert.Equal(1, main.DataGridView2.RowCount)
            main.Hide()
        End Using
    End Sub
End Class
