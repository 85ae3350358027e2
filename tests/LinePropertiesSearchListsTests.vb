' In the search window that "Выбор / поиск опоры!" opens, a mark chosen in a list takes its
' "- все!" box off, so the search keeps to that mark.
Public Class LinePropertiesSearchListsTests

    <Fact>
    Public Sub ChosenMarkTakesAllOff()
        Dim k = TELREVAN.My.MyProject.Forms.Корректировка_новая
        k.Kolvl = 1
        k.masBLOCK2023(1, 2) = "А1"
        k.ToolStripButton4.PerformClick()
        Dim v = TELREVAN.My.MyProject.Forms.Корректировка_новая_Выбор
        Assert.True(v.CheckBox3.Checked)
        v.ComboBox3.SelectedItem = "А1"
        Assert.False(v.CheckBox3.Checked)
        v.CheckBox3.Checked = True
        Assert.Equal("", v.ComboBox3.Text)
        v.Close()
    End Sub
End Class
