' A branch from the pole editor (Редактор_опоры, ДОБАВИТЬ): the kind chooser offers the kinds
' that the command writes into the branch grid's "Фазность" column, three-phase first (index 0,
' the 4x16 cable), and that column lists them, so a row of either kind can be shown.
Public Class RouteEditorBranchKindTests
    <Fact>
    Public Sub KindChooserOffersThreePhaseFirstAndGridListsEachKind()
        Using editor As New TELREVAN.Редактор_опоры()
            Assert.Equal(0, editor.ToolStripComboBox4.SelectedIndex)
            Assert.Equal("3-фазное", editor.ToolStripComboBox4.Text)
            Dim column = CType(editor.DataGridView5.Columns(1), DataGridViewComboBoxColumn)
            For Each kind In {"3-фазное", "1-фазное (фаза №1)", "1-фазное (фаза №2)", "1-фазное (фаза №3)"}
                Assert.Contains(kind, editor.ToolStripComboBox4.Items.Cast(Of String))
                Assert.Contains(kind, column.Items.Cast(Of String))
            Next
        End Using
    End Sub
End Class
