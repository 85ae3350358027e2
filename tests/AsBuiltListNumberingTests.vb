' "Добавить список документов в проект!" (Исполнительная_список, СФОРМИРОВАТЬ) adds the list's
' documents after those the project holds, numbered on from them, as "ДОБАВИТЬ документ" does.
Public Class AsBuiltListNumberingTests
    <Fact>
    Public Sub ListIsNumberedAfterProjectDocuments()
        Dim bin As String = Path.GetDirectoryName(GetType(AsBuiltListNumberingTests).Assembly.Location)
        Dim project As String = Path.Combine(Path.GetTempPath(), "telrevan_ab_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(project)
        File.Copy(Path.Combine(bin, "Файлы", "Ведомость опор ВЛ.docx"), Path.Combine(project, "00_Обложка.docx"))
        ' The program looks up its templates beside the running program (here the test runner).
        Dim template As String = Path.Combine(Application.StartupPath, "Файлы", "Ведомость опор ВЛ.docx")
        Directory.CreateDirectory(Path.GetDirectoryName(template))
        File.Copy(Path.Combine(bin, "Файлы", "Ведомость опор ВЛ.docx"), template, True)
        Dim ab As TELREVAN.Исполнительная = TELREVAN.My.MyProject.Forms.Исполнительная
        ab.put = project
        ab.ZAPOLNITPROEKT()
        Using list As New TELREVAN.Исполнительная_список(), user As New Ответчик(DialogResult.OK)
            list.Show()
            list.DataGridView1.Rows.Clear()
            list.DataGridView1.Rows.Add()
            list.DataGridView1(1, 0).Value = "Ведомость опор ВЛ"
            list.Button1.PerformClick()
        End Using
        File.Delete(template)
        Assert.Equal({"00_Обложка.docx", "01_Ведомость опор ВЛ.docx"}, Directory.GetFiles(project).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))
    End Sub
End Class
