' The route editor's number filter, "5. Номер опоры:" with its boxes "От опоры №" and
' "До опоры №", keeps the rows whose pole number lies in the range (the table as its load leaves it).
Public Class RouteEditorNumberFilterTests
    <Fact>
    Public Sub NumberRangeKeepsRowsWithin()
        Using f As New TELREVAN.Редактор()
            For n = 1 To 5
                Dim r = f.DataGridView1.Rows.Add()
                f.DataGridView1.Item(1, r).Value = True
                f.DataGridView1.Item(3, r).Value = CStr(n)
                f.DataGridView1.Item(9, r).Value = "СИП-2 3х35+1х54,6"
            Next
            f.koff = 0
            f.CheckBox1.Checked = True
            f.TextBox1.Text = "2"
            f.TextBox2.Text = "4"
            Assert.Equal("2 3 4", String.Join(" ", f.DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Visible).Select(Function(r) CStr(r.Cells(3).Value))))
        End Using
    End Sub
End Class
