' J15, the stamp written again: "Штамп" (Form10) hands the stamp editor the frame's change table
' with its attributes, so "Записать в рамку", which writes the table from the editor's change rows,
' keeps the changes recorded there.
Public Class H2StampChangeTableTests
    <Fact>
    Public Sub RewrittenStampKeepsChangeTable()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "h2_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim file As String = Path.Combine(dir, "01 План.dwg")
        Dim cells As String = String.Concat({"0,0" & vbTab & "1", "0,1" & vbTab & "-", "0,2" & vbTab & "Зам.", "0,3" & vbTab & "15-26", "0,5" & vbTab & "12.26"}.Select(Function(c) vbTab & "CELL" & vbTab & c & vbLf))
        IO.File.WriteAllText(file, "TELREVAN CAD stand-in drawing" & vbLf & PrintingTests.Рамка("1C0", "План", "ТЛ-01", "1") &
            "ENTITY" & vbTab & "1D0" & vbTab & "AcDbTable" & vbTab & "*Model_Space" & vbTab & "Layer=ОКЛ_Рамка" & vbTab & "Rows=4" & vbTab & "Columns=6" & vbLf & cells)
        Dim doc As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application").Documents.Open(file)
        IO.File.WriteAllText(Path.Combine(dir, "picks.txt"), "1C0")
        Environment.SetEnvironmentVariable("TELREVAN_CAD_PICKS", Path.Combine(dir, "picks.txt"))
        Try
            TELREVAN.My.MyProject.Forms.Form10.ToolStripButton5.PerformClick()
            Dim stamp = TELREVAN.My.MyProject.Forms.Редактирование_штампа
            stamp.TextBox1.Text = "2"
            Using New Ответчик(DialogResult.OK)
                stamp.ToolStripButton1.PerformClick()
            End Using
        Finally
            Environment.SetEnvironmentVariable("TELREVAN_CAD_PICKS", Nothing)
        End Try
        Dim t As Object = doc.HandleToObject("1D0")
        Assert.Equal({"2", "1", "-", "Зам.", "15-26", "12.26"}, {doc.HandleToObject("1C0").GetAttributes()(26).TextString, t.GetText(0, 0), t.GetText(0, 1), t.GetText(0, 2), t.GetText(0, 3), t.GetText(0, 5)})
        doc.Close(False)
    End Sub
End Class
