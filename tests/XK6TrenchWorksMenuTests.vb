Imports System.Reflection

' J9: a right click on a position's works cell in the open trench's section grid opens the
' column's menu of that position's works (a cable laid in the trench or pulled through a pipe),
' which the grid under Mono doesn't show itself.
Public Class XK6TrenchWorksMenuTests
    <Fact>
    Public Sub RightClickOnWorksOffersThePositionsWorks()
        Dim work As String = Path.Combine(Path.GetTempPath(), "telrevan_trw_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(work)
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(XK6TrenchWorksMenuTests).Assembly.Location), "Database1.sdf"), Path.Combine(work, "Database1.sdf"))
        AppDomain.CurrentDomain.SetData("DataDirectory", work)
        TELREVAN.My.MyProject.Forms.Кабель_основная = Nothing
        Dim ds As DataSet = TELREVAN.My.MyProject.Forms.Кабель_основная.Database1DataSet1
        Dim cable = ds.Tables("Кабель").NewRow()
        cable(0) = 1 : cable(1) = "АПвБП 4х120" : cable(3) = "Прокладка кабеля в траншее^Протяжка кабеля в трубе" : cable(4) = "Завод" : cable(11) = "40"
        ds.Tables("Кабель").Rows.Add(cable)
        Dim trench = ds.Tables("Траншея").NewRow()
        trench(0) = 50 : trench(1) = "Т-5" : trench(2) = "Открытая траншея" : trench(3) = "" : trench(5) = ""
        ds.Tables("Траншея").Rows.Add(trench)
        Dim f = TELREVAN.My.MyProject.Forms.Редактор_траншеи
        Try
            f.Show()
            f.ComboBox1.SelectedItem = "Т-5"
            f.Button5.PerformClick()
            f.ComboBox4.SelectedItem = "АПвБП 4х120 Завод"
            f.TextBox4.Text = "1"
            f.Button7.PerformClick()
            Dim right As New DataGridViewCellMouseEventArgs(6, 0, 5, 5, New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
            For Each m In {"OnCellMouseDown", "OnCellMouseClick"}
                GetType(DataGridView).GetMethod(m, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.DataGridView1, {right})
            Next
            Assert.True(f.ContextMenuStrip1.Visible)
            Assert.Equal({"Прокладка кабеля в траншее", "Протяжка кабеля в трубе"}, f.ContextMenuStrip1.Items.Cast(Of ToolStripItem)().Select(Function(i) i.Text).ToArray())
            f.ContextMenuStrip1.Close()
        Finally
            f.Close()
        End Try
    End Sub
End Class
