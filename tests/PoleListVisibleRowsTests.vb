Public Class PoleListVisibleRowsTests
    ' "Применить к опорам..." in a pole's specification: the pole list offers the rows the route
    ' editor shows and works on (visible, ticked), each mapped by MASOP to its row, the current pole
    ' ticked; a pole of a line filtered out of the editor is not offered.
    <Fact>
    Public Sub PoleListOffersShownTickedRowsOnly()
        Dim editor = TELREVAN.My.MyProject.Forms.Редактор
        editor.DataGridView1.Rows.Clear()
        For Each n In {"1", "1", "2", "3"}
            Dim r = editor.DataGridView1.Rows.Add()
            editor.DataGridView1.Item(1, r).Value = True
            editor.DataGridView1.Item(2, r).Value = "N-"
            editor.DataGridView1.Item(3, r).Value = n
            editor.DataGridView1.Item(4, r).Value = "VL1"
        Next
        editor.DataGridView1.Rows(0).Visible = False
        editor.DataGridView1.Item(1, 3).Value = False
        editor.stroka = 1
        Dim list = TELREVAN.My.MyProject.Forms.Редактор_Список_опор
        Dim seen As String = ""
        Using timer As New Timer With {.Interval = 200}
            AddHandler timer.Tick, Sub()
                                       If Not list.Visible Then Exit Sub
                                       seen = String.Join(" ", Enumerable.Range(0, list.CheckedListBox1.Items.Count).Select(Function(k) list.CheckedListBox1.Items(k) & If(list.CheckedListBox1.GetItemChecked(k), "+", "") & ">" & list.MASOP(k)))
                                       list.Close()
                                   End Sub
            timer.Start()
            TELREVAN.My.MyProject.Forms.Спецификация.ToolStripButton15.PerformClick()
        End Using
        Assert.Equal("N-1 (VL1)+>1 N-2 (VL1)>2", seen)
        editor.DataGridView1.Rows.Clear()
    End Sub
End Class
