Imports System.IO
Imports System.Reflection

' A branch's leader: the "Редактирование" cell (column 13) of the pole editor's branch grid
' opens the leader window (Редактор_опры_Выноска) built, its boxes cleared for a branch drawn
' without the wire leader.
Public Class RouteEditorBranchLeaderTests
    <Fact>
    Public Sub EditingCellOpensLeaderWindow()
        Dim template As String = Path.Combine(Path.GetDirectoryName(GetType(RouteEditorBranchLeaderTests).Assembly.Location), "Файлы", "Шаблон файла ВЛ.dwg")
        Dim doc As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(template)
        Dim branch = doc.ModelSpace.InsertBlock(New Double() {200, 0, 0}, "Блок_Опора_Нилед", 1, 1, 1, 0)
        branch.GetDynamicBlockProperties()(23).Value = "6. Ответвление (без выноски провода)"
        TELREVAN.My.MyProject.Forms.Form1.progIDstr = "AutoCAD.Application"
        Using editor As New TELREVAN.Редактор_опоры()
            editor.Show()
            editor.Activdoc = doc
            editor.ImaBlocka = "Блок_Опора_Нилед"
            editor.DataGridView5.Rows.Add()
            editor.DataGridView5(2, 0).Value = branch.Handle
            editor.DataGridView5.CurrentCell = editor.DataGridView5(13, 0)
            Dim shown As Object = Nothing
            Using timer As New Timer With {.Interval = 200}
                AddHandler timer.Tick, Sub()
                                           Dim dialog = Application.OpenForms.OfType(Of TELREVAN.Редактор_опры_Выноска)().FirstOrDefault()
                                           If dialog Is Nothing OrElse Not dialog.Visible Then Exit Sub
                                           timer.Stop()
                                           shown = {dialog.CheckBox1.Checked, dialog.CheckBox2.Checked}
                                           dialog.Close()
                                       End Sub
                timer.Start()
                GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(editor.DataGridView5, {New DataGridViewCellEventArgs(13, 0)})
            End Using
            Assert.Equal(New Boolean() {False, False}, shown)
        End Using
    End Sub

    ' "Выноска ВЫКЛ!" on a 2023 subscriber branch turns its leader on: the record (field 26) and the
    ' block's visibility (property 5) take "11. Ответвление (выноска)", as the branch drawing sets it.
    <Fact>
    Public Sub LeaderButtonTurnsBranchLeaderOn()
        Dim template As String = Path.Combine(Path.GetDirectoryName(GetType(RouteEditorBranchLeaderTests).Assembly.Location), "Файлы", "Шаблон файла ВЛ.dwg")
        Dim doc As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(template)
        Dim branch = doc.ModelSpace.InsertBlock(New Double() {200, 0, 0}, "Блок_ЛЭП_ПРО_Опора2023", 1, 1, 1, 0)
        branch.GetDynamicBlockProperties()(5).Value = "4. Ответвление"
        Dim main = TELREVAN.My.MyProject.Forms.Form1
        main.progIDstr = "AutoCAD.Application"
        main.InfoBLOCK2023(branch, 300)
        main.masBLOCK2023(300, 26) = "4. Ответвление"
        main.SOHRAN2023(branch, 300)
        Using editor As New TELREVAN.Редактор_опоры()
            editor.Show()
            editor.Activdoc = doc
            editor.ImaBlocka = "Блок_ЛЭП_ПРО_Опора2023"
            editor.DataGridView5.Rows.Add()
            editor.DataGridView5(2, 0).Value = branch.Handle
            Using timer As New Timer With {.Interval = 200}
                AddHandler timer.Tick, Sub()
                                           Dim dialog = Application.OpenForms.OfType(Of TELREVAN.Редактор_опры_Выноска)().FirstOrDefault()
                                           If dialog Is Nothing OrElse Not dialog.Visible Then Exit Sub
                                           timer.Stop()
                                           dialog.Button1.PerformClick()
                                           dialog.Close()
                                       End Sub
                timer.Start()
                GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(editor.DataGridView5, {New DataGridViewCellEventArgs(13, 0)})
            End Using
        End Using
        main.InfoBLOCK2023(branch, 300)
        Assert.Equal({"11. Ответвление (выноска)", "11. Ответвление (выноска)"}, {CStr(branch.GetDynamicBlockProperties()(5).Value), main.masBLOCK2023(300, 26)})
        doc.Close(False)
    End Sub
End Class
