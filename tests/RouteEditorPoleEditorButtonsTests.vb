' The pole editor (Редактор_опоры) offers no button or menu item that no code answers:
' "Удалить строку" on the branch grid, "Отмена" beside "Добавить опору в пролёт", the two
' "Обновить" and the equipment tab's "Применить" carry no caption and stay hidden.
Public Class RouteEditorPoleEditorButtonsTests
    <Fact>
    Public Sub UnansweredControlsCarryNoCaption()
        Using editor As New TELREVAN.Редактор_опоры()
            Dim items() As ToolStripItem = {editor.ToolStripMenuItem1, editor.ToolStripButton7, editor.ToolStripButton3}
            Dim buttons() As Control = {editor.Button3, editor.Button6}
            Assert.All(items, Sub(i) Assert.False(i.Available Or i.Text <> ""))
            Assert.All(buttons, Sub(b) Assert.Equal("", b.Text))
        End Using
    End Sub
End Class
