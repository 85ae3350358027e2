' "Добавить участок" on a route that carries several lines: the new segment's record holds one
' "^"-joined entry per line in each of its fields, the kind of wire in field 6 too.
Public Class ElectricsSegmentOnSeveralLinesTests
    <Fact>
    Public Sub SegmentRecordHoldsAnEntryForEachLine()
        Dim work As String = Path.Combine(Path.GetTempPath(), "telrevan_el_" & Guid.NewGuid().ToString("N") & ".db")
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(ElectricsSegmentOnSeveralLinesTests).Assembly.Location), "База", "DatabaseLEPPRO.db"), work)
        Dim baza = TELREVAN.My.MyProject.Forms.Первоначальная_База
        TELREVAN.My.MyProject.Forms.Первоначальная.SQLite_DB = "Data Source=" & work
        TELREVAN.My.MyProject.Forms.Первоначальная.Загрузка(baza)
        Dim el = TELREVAN.My.MyProject.Forms.Электрика
        Try
            For Each line As String In {"Л1", "Л2", "Л3"}
                el.DataGridView10.Rows.Add("1", line, "380")
            Next
            el.DataGridView1.Rows.Add()
            el.DataGridView1.Item(0, 0).Value = "N-1"
            el.DataGridView1.Item(0, 0).Tag = el.DataGridView100.Rows.Add()
            Dim wire As String = baza.DataGridView5.Item(1, 0).Value & " " & baza.DataGridView5.Item(2, 0).Value
            Using d As New TELREVAN.Электрика_добавить()
                d.ComboBox1.Items.Add("N-1")
                d.ComboBox1.SelectedIndex = 0
                d.ComboBox2.SelectedIndex = 1
                d.ComboBox3.Items.Add(wire)
                d.ComboBox3.SelectedIndex = 0
                d.TextBox1.Text = "40"
                d.CheckBox3.Checked = False
                d.Show()
                d.Button2.PerformClick()
            End Using
            Dim record = el.DataGridView100.Rows(CInt(el.DataGridView1.Item(0, 1).Tag))
            Assert.Equal(wire & "; " & wire & "; " & wire, record.Cells(9).Value)
            Dim kinds = CStr(record.Cells(6).Value).Split("^"c)
            Assert.Equal(3, kinds.Length)
            Assert.All(kinds, Sub(kind) Assert.Equal(kinds(0), kind))
        Finally
            el.Dispose()
        End Try
    End Sub
End Class
