Imports System.IO
Imports System.Reflection

' J7, an extra pole on a branch: a click on the branch row's "Опоры" cell (column 14) in the pole
' editor opens Редактор_опоры_дополнительно built, with the branch number and the catalogue's
' brands for the line's project, on an older pole (Блок_Опора_Нилед).
Public Class RouteEditorJ7ExtraPoleTests
    <Fact>
    Public Sub BranchPolesCellOpensExtraPoleWindow()
        Dim start = TELREVAN.My.MyProject.Forms.Первоначальная
        start.SQLite_DB = "Data Source=" & Path.Combine(Path.GetDirectoryName(GetType(RouteEditorJ7ExtraPoleTests).Assembly.Location), "База", "DatabaseLEPPRO.db")
        start.Загрузка(TELREVAN.My.MyProject.Forms.Первоначальная_База)
        Dim template As String = Path.Combine(Path.GetDirectoryName(GetType(RouteEditorJ7ExtraPoleTests).Assembly.Location), "Файлы", "Шаблон файла ВЛ.dwg")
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
End Class
