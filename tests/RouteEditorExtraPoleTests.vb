Imports System.IO
Imports System.Reflection

' An extra pole on a branch: a click on the branch row's "Опоры" cell (column 14) in the pole
' editor opens Редактор_опоры_дополнительно built, with the branch number and the catalogue's
' brands for the line's project, on an older pole (Блок_Опора_Нилед).
Public Class RouteEditorExtraPoleTests
    <Fact>
    Public Sub BranchPolesCellOpensExtraPoleWindow()
        Dim start = TELREVAN.My.MyProject.Forms.Первоначальная
        start.SQLite_DB = "Data Source=" & Path.Combine(Path.GetDirectoryName(GetType(RouteEditorExtraPoleTests).Assembly.Location), "База", "DatabaseLEPPRO.db")
        start.Загрузка(TELREVAN.My.MyProject.Forms.Первоначальная_База)
        Dim template As String = Path.Combine(Path.GetDirectoryName(GetType(RouteEditorExtraPoleTests).Assembly.Location), "Файлы", "Шаблон файла ВЛ.dwg")
        Dim doc As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(template)
        Dim pole = doc.ModelSpace.InsertBlock(New Double() {200, 0, 0}, "Блок_Опора_Нилед", 1, 1, 1, 0)
        pole.GetAttributes()(2).TextString = "ВЛИ 0,4кВ СИП"
        Dim branch = doc.ModelSpace.InsertBlock(New Double() {200, 0, 0}, "Блок_Опора_Нилед", 1, 1, 1, 0)
        branch.GetDynamicBlockProperties()(0).Value = 20
        TELREVAN.My.MyProject.Forms.Form1.progIDstr = "AutoCAD.Application"
        Using editor As New TELREVAN.Редактор_опоры()
            editor.Show()
            editor.Activdoc = doc
            editor.ImaBlocka = "Блок_Опора_Нилед"
            editor.varAttributesBlPAM = pole.GetAttributes
            editor.DataGridView5.Rows.Add()
            editor.DataGridView5(2, 0).Value = branch.Handle
            editor.DataGridView5(3, 0).Value = "3-1"
            editor.DataGridView5.CurrentCell = editor.DataGridView5(14, 0)
            Dim shown As Object = Nothing
            Using timer As New Timer With {.Interval = 200}
                AddHandler timer.Tick, Sub()
                                           Dim dialog = Application.OpenForms.OfType(Of TELREVAN.Редактор_опоры_дополнительно)().FirstOrDefault()
                                           If dialog Is Nothing OrElse Not dialog.Visible Then Exit Sub
                                           timer.Stop()
                                           shown = {dialog.TextBox1.Text, String.Join(" ", dialog.ComboBox1.Items.Cast(Of String))}
                                           dialog.Close()
                                       End Sub
                timer.Start()
                GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(editor.DataGridView5, {New DataGridViewCellEventArgs(14, 0)})
            End Using
            Assert.Equal({"3-1", "П1 УП1 УА1 А1"}, shown)
        End Using
    End Sub

    ' On a 2023 branch, after the added pole is deleted, ДОБАВИТЬ with a brand that the catalogue
    ' holds for no pole of the line drew a pole holding the deleted pole's record (its handle and links).
    <Fact>
    Public Sub BrandOutsideTheCatalogueAddsNoPoleWithAnotherPolesRecord()
        Dim start = TELREVAN.My.MyProject.Forms.Первоначальная
        start.SQLite_DB = "Data Source=" & Path.Combine(Path.GetDirectoryName(GetType(RouteEditorExtraPoleTests).Assembly.Location), "База", "DatabaseLEPPRO.db")
        start.Загрузка(TELREVAN.My.MyProject.Forms.Первоначальная_База)
        Dim template As String = Path.Combine(Path.GetDirectoryName(GetType(RouteEditorExtraPoleTests).Assembly.Location), "Файлы", "Шаблон файла ВЛ.dwg")
        Dim app As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application")
        Dim doc As Object = app.Documents.Open(template)
        Dim branch = doc.ModelSpace.InsertBlock(New Double() {200, 0, 0}, "Блок_ЛЭП_ПРО_Опора2023", 1, 1, 1, 0)
        branch.GetDynamicBlockProperties()(61).Value = 20
        Dim f1 = TELREVAN.My.MyProject.Forms.Form1
        f1.progIDstr = "AutoCAD.Application"
        f1.nastrBLOCK2023 = TELREVAN.My.Settings.Блок2023
        f1.masBLOCK2023(300, 1) = "3-1"
        f1.masBLOCK2023(300, 3) = "ВЛИ 0,4кВ СИП"
        f1.masBLOCK2023(300, 8) = branch.Handle
        Dim editor = TELREVAN.My.MyProject.Forms.Редактор_опоры
        editor.AcadApp = app
        editor.Activdoc = doc
        editor.ImaBlocka = "Блок_ЛЭП_ПРО_Опора2023"
        Using dialog As New TELREVAN.Редактор_опоры_дополнительно()
            dialog.Show()
            dialog.Block10 = branch
            dialog.TextBox1.Text = "3-1"
            dialog.Nom = "3-1"
            dialog.ComboBox1.Text = "П1"
            ProfilesTests.Answering(Sub() dialog.Button1.PerformClick())
            ProfilesTests.Answering(Sub() GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dialog.DataGridView1, {New DataGridViewCellEventArgs(5, 0)}))
            dialog.ComboBox1.Text = "П9"
            ProfilesTests.Answering(Sub() dialog.Button1.PerformClick())
        End Using
        For Each pole In CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbBlockReference")
            f1.InfoBLOCK2023(pole, 302)
            Assert.Equal(pole.Handle, f1.masBLOCK2023(302, 8))
        Next
    End Sub
End Class
