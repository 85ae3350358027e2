Imports System.IO

' An extra pole on an older branch: ДОБАВИТЬ in Редактор_опоры_дополнительно read and wrote
' the links under TALLEVO_proekt, which nothing else writes, so neither the branch nor the new pole
' got a link (KVL_proekt), and deleting the branch in the pole editor, which follows the branch's
' item 2, left the added pole in the drawing.
Public Class ExtraPoleLinkTests
    <Fact>
    Public Sub AddedPoleIsLinkedToTheBranch()
        Dim start = TELREVAN.My.MyProject.Forms.Первоначальная
        start.SQLite_DB = "Data Source=" & Path.Combine(Path.GetDirectoryName(GetType(ExtraPoleLinkTests).Assembly.Location), "База", "DatabaseLEPPRO.db")
        start.Загрузка(TELREVAN.My.MyProject.Forms.Первоначальная_База)
        Dim template As String = Path.Combine(Path.GetDirectoryName(GetType(ExtraPoleLinkTests).Assembly.Location), "Файлы", "Шаблон файла ВЛ.dwg")
        Dim doc As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(template)
        Dim pole = doc.ModelSpace.InsertBlock(New Double() {200, 0, 0}, "Блок_Опора_Нилед", 1, 1, 1, 0)
        pole.GetAttributes()(2).TextString = "ВЛИ 0,4кВ СИП"
        Dim branch = doc.ModelSpace.InsertBlock(New Double() {200, 0, 0}, "Блок_Опора_Нилед", 1, 1, 1, 0)
        branch.GetDynamicBlockProperties()(0).Value = 20
        branch.SetXData(New Short() {1001, 1000, 1000, 1000, 1000, 1000}, New Object() {"KVL_proekt", pole.Handle, "0", "0", "", "0"})
        TELREVAN.My.MyProject.Forms.Form1.progIDstr = "AutoCAD.Application"
        Dim editor = TELREVAN.My.MyProject.Forms.Редактор_опоры
        editor.Activdoc = doc
        editor.ImaBlocka = "Блок_Опора_Нилед"
        editor.varAttributesBlPAM = pole.GetAttributes
        Dim dialog = TELREVAN.My.MyProject.Forms.Редактор_опоры_дополнительно
        dialog.Show()
        dialog.Block10 = branch
        dialog.ComboBox1.Text = "П1"
        dialog.TextBox1.Text = "3-1"
        dialog.Nom = "3-1"
        ProfilesTests.Answering(Sub() dialog.Button1.PerformClick())
        Dim added = dialog.DataGridView1(4, dialog.DataGridView1.RowCount - 1).Value
        Dim types As Object = Nothing, values As Object = Nothing
        branch.GetXData("KVL_proekt", types, values)
        Assert.Equal(added.Handle, values(2))
    End Sub

    ' A branch whose links hold only four items (the case ДОБАВИТЬ fills with "" and "0"): the new
    ' pole's own link back to the branch was skipped, so the branch listed it but it named no parent.
    <Fact>
    Public Sub PoleAddedToAShortLinkedBranchLinksBack()
        Dim start = TELREVAN.My.MyProject.Forms.Первоначальная
        start.SQLite_DB = "Data Source=" & Path.Combine(Path.GetDirectoryName(GetType(ExtraPoleLinkTests).Assembly.Location), "База", "DatabaseLEPPRO.db")
        start.Загрузка(TELREVAN.My.MyProject.Forms.Первоначальная_База)
        Dim template As String = Path.Combine(Path.GetDirectoryName(GetType(ExtraPoleLinkTests).Assembly.Location), "Файлы", "Шаблон файла ВЛ.dwg")
        Dim doc As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(template)
        Dim pole = doc.ModelSpace.InsertBlock(New Double() {200, 0, 0}, "Блок_Опора_Нилед", 1, 1, 1, 0)
        pole.GetAttributes()(2).TextString = "ВЛИ 0,4кВ СИП"
        Dim branch = doc.ModelSpace.InsertBlock(New Double() {200, 0, 0}, "Блок_Опора_Нилед", 1, 1, 1, 0)
        branch.GetDynamicBlockProperties()(0).Value = 20
        branch.SetXData(New Short() {1001, 1000, 1000, 1000}, New Object() {"KVL_proekt", pole.Handle, "0", "0"})
        TELREVAN.My.MyProject.Forms.Form1.progIDstr = "AutoCAD.Application"
        Dim editor = TELREVAN.My.MyProject.Forms.Редактор_опоры
        editor.Activdoc = doc
        editor.ImaBlocka = "Блок_Опора_Нилед"
        editor.varAttributesBlPAM = pole.GetAttributes
        Using dialog As New TELREVAN.Редактор_опоры_дополнительно()
            dialog.Show()
            dialog.Block10 = branch
            dialog.ComboBox1.Text = "П1"
            dialog.TextBox1.Text = "3-1"
            dialog.Nom = "3-1"
            ProfilesTests.Answering(Sub() dialog.Button1.PerformClick())
            Dim added = dialog.DataGridView1(4, dialog.DataGridView1.RowCount - 1).Value
            Dim types As Object = Nothing, values As Object = Nothing
            added.GetXData("KVL_proekt", types, values)
            Assert.Equal(branch.Handle, values(1))
        End Using
    End Sub
End Class
