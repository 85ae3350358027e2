' J2: "Линии" on the main window's "Добавить" tab lists the lines saved in the drawing; a line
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
End Class
