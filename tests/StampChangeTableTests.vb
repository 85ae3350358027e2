' The stamp written again: in a drawing made from the shipped ВЛ template, "Записать в рамку"
' writes the stamp editor's change rows into the template's change table, and "Штамп" (Form10)
' reads them back with the frame's attributes, so writing the stamp again keeps them.
Public Class StampChangeTableTests
    <Fact>
    Public Sub RewrittenStampKeepsChangeTable()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "stamp_table_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim file As String = Path.Combine(dir, "01 План.dwg")
        IO.File.Copy(Path.Combine(Path.GetDirectoryName(GetType(StampChangeTableTests).Assembly.Location), "Файлы", "Шаблон файла ВЛ.dwg"), file)
        Dim doc As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application").Documents.Open(file)
        IO.File.WriteAllText(Path.Combine(dir, "picks.txt"), "F0" & vbLf & "F0")
        Environment.SetEnvironmentVariable("TELREVAN_CAD_PICKS", Path.Combine(dir, "picks.txt"))
        Try
            TELREVAN.My.MyProject.Forms.Form10.ToolStripButton5.PerformClick()
            Dim stamp = TELREVAN.My.MyProject.Forms.Редактирование_штампа
            stamp.TextBox1.Text = "2"
            stamp.TextBox2.Text = "1" : stamp.TextBox14.Text = "-" : stamp.TextBox21.Text = "Зам." : stamp.TextBox10.Text = "15-26" : stamp.TextBox25.Text = "12.26"
            Using New Ответчик(DialogResult.OK)
                stamp.ToolStripButton1.PerformClick()
            End Using
            TELREVAN.My.MyProject.Forms.Form10.ToolStripButton5.PerformClick()
        Finally
            Environment.SetEnvironmentVariable("TELREVAN_CAD_PICKS", Nothing)
        End Try
        Dim again = TELREVAN.My.MyProject.Forms.Редактирование_штампа
        Assert.Equal({"2", "1", "-", "Зам.", "15-26", "12.26"}, {again.TextBox1.Text, again.TextBox2.Text, again.TextBox14.Text, again.TextBox21.Text, again.TextBox10.Text, again.TextBox25.Text})
        doc.Close(False)
    End Sub
End Class
