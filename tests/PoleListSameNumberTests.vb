Public Class PoleListSameNumberTests
    ' "Применить к опорам..." with two lines shown in the route editor: VL1 and VL2 both have a
    ' pole N-2; only the pole whose specification is open is ticked, so applying it leaves the other
    ' line's N-2 as it was (under Mono the list ticked every item of the same text).
    <Fact>
    Public Sub SpecificationReachesOnlyTheTickedPole()
        Dim start = TELREVAN.My.MyProject.Forms.Первоначальная
        start.SQLite_DB = "Data Source=" & IO.Path.Combine(IO.Path.GetDirectoryName(GetType(PoleListSameNumberTests).Assembly.Location), "База", "DatabaseLEPPRO.db")
        start.Загрузка(TELREVAN.My.MyProject.Forms.Первоначальная_База)
        Dim editor = TELREVAN.My.MyProject.Forms.Редактор
        editor.DataGridView1.Rows.Clear()
        For Each pole In {"VL1 1", "VL2 1", "VL1 2", "VL2 2"}
            Dim r = editor.DataGridView1.Rows.Add()
            editor.DataGridView1.Item(1, r).Value = True
            editor.DataGridView1.Item(2, r).Value = "N-"
            editor.DataGridView1.Item(3, r).Value = pole.Split(" "c)(1)
            editor.DataGridView1.Item(4, r).Value = pole.Split(" "c)(0)
            editor.DataGridView1.Item(18, r).Value = "СВ95-3*НИЛЕД*1*шт."
        Next
        editor.stroka = 2
        Dim spec = TELREVAN.My.MyProject.Forms.Спецификация
        spec.forma = 1
        spec.DataGridView1.Rows.Clear()
        spec.DataGridView1.Rows.Add("СВ95-3 НИЛЕД", "2", "шт.")
        Dim list = TELREVAN.My.MyProject.Forms.Редактор_Список_опор
        Using timer As New Timer With {.Interval = 200}
            AddHandler timer.Tick, Sub() If list.Visible Then list.Button1.PerformClick()
            timer.Start()
            spec.ToolStripButton15.PerformClick()
        End Using
        Assert.Equal("СВ95-3*НИЛЕД*2*шт.", editor.DataGridView1.Item(18, 2).Value)
        Assert.Equal("СВ95-3*НИЛЕД*1*шт.", editor.DataGridView1.Item(18, 3).Value)
        editor.DataGridView1.Rows.Clear()
    End Sub
End Class
