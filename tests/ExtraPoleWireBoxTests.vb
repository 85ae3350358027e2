Imports System.IO
Imports System.Reflection

' An extra pole on an older branch: "С проводом (ответвление)" cleared and ticked again left the
' pole marked as a branch ("3. Ответвление"), which the branch row's "Опоры" walk skips, so the
' pole was no longer listed when the window opened again.
Public Class ExtraPoleWireBoxTests
    <Fact>
    Public Sub RetickedExtraPoleStaysListed()
        Dim start = TELREVAN.My.MyProject.Forms.Первоначальная
        start.SQLite_DB = "Data Source=" & Path.Combine(Path.GetDirectoryName(GetType(ExtraPoleWireBoxTests).Assembly.Location), "База", "DatabaseLEPPRO.db")
        start.Загрузка(TELREVAN.My.MyProject.Forms.Первоначальная_База)
        Dim template As String = Path.Combine(Path.GetDirectoryName(GetType(ExtraPoleWireBoxTests).Assembly.Location), "Файлы", "Шаблон файла ВЛ.dwg")
        Dim doc As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(template)
        Dim pole = doc.ModelSpace.InsertBlock(New Double() {200, 0, 0}, "Блок_Опора_Нилед", 1, 1, 1, 0)
        pole.GetAttributes()(2).TextString = "ВЛИ 0,4кВ СИП"
        Dim branch = doc.ModelSpace.InsertBlock(New Double() {200, 0, 0}, "Блок_Опора_Нилед", 1, 1, 1, 0)
        branch.GetDynamicBlockProperties()(0).Value = 20
        ' The extra pole as the window's ДОБАВИТЬ leaves it at the branch's end, listed in its grid.
        Dim extra = doc.ModelSpace.InsertBlock(New Double() {220, 0, 0}, "Блок_Опора_Нилед", 1, 1, 1, 0)
        extra.GetDynamicBlockProperties()(23).Value = "1. Основной"
        extra.GetAttributes()(1).TextString = "{\L3-1.1}\PП1"
        Dim dialog = TELREVAN.My.MyProject.Forms.Редактор_опоры_дополнительно
        dialog.DataGridView1.Rows.Add()
        dialog.DataGridView1(3, 0).Value = extra.GetDynamicBlockProperties
        dialog.DataGridView1(4, 0).Value = extra
        dialog.koff = 0
        dialog.CheckBox2.Checked = False
        dialog.CheckBox2.Checked = True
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
            Dim listed As Integer = -1
            Using timer As New Timer With {.Interval = 200}
                AddHandler timer.Tick, Sub()
                                           Dim shown = Application.OpenForms.OfType(Of TELREVAN.Редактор_опоры_дополнительно)().FirstOrDefault()
                                           If shown Is Nothing OrElse Not shown.Visible Then Exit Sub
                                           timer.Stop()
                                           listed = shown.DataGridView1.RowCount
                                           shown.Close()
                                       End Sub
                timer.Start()
                GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(editor.DataGridView5, {New DataGridViewCellEventArgs(14, 0)})
            End Using
            Assert.Equal(1, listed)
        End Using
    End Sub
End Class
