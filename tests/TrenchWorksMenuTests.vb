Imports System.Reflection

' A right click on a position's works cell in the trench editor opens the column's menu of
' that position's works (a cable laid in the trench or pulled through a pipe; a coupling mounted
' or assembled), which the grid under Mono doesn't show itself.
Public Class TrenchWorksMenuTests
    ' A copy of Database1.sdf for the run; a cable and a coupling of two works each, an empty open
    ' trench Т-5 and an empty coupling М-5 in the editor's data set.
    Private Shared Function Редактор() As TELREVAN.Редактор_траншеи
        Dim work As String = Path.Combine(Path.GetTempPath(), "telrevan_trw_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(work)
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(TrenchWorksMenuTests).Assembly.Location), "Database1.sdf"), Path.Combine(work, "Database1.sdf"))
        AppDomain.CurrentDomain.SetData("DataDirectory", work)
        TELREVAN.My.MyProject.Forms.Кабель_основная = Nothing
        Dim ds As DataSet = TELREVAN.My.MyProject.Forms.Кабель_основная.Database1DataSet1
        Dim cable = ds.Tables("Кабель").NewRow()
        cable(0) = 1 : cable(1) = "АПвБП 4х120" : cable(3) = "Прокладка кабеля в траншее^Протяжка кабеля в трубе" : cable(4) = "Завод" : cable(11) = "40"
        ds.Tables("Кабель").Rows.Add(cable)
        Dim coupling = ds.Tables("Каталог для КЛ").NewRow()
        coupling(0) = 1 : coupling(1) = "СМ" : coupling(3) = "Муфта" : coupling(9) = "Завод" : coupling(12) = "Монтаж муфты^Сборка муфты"
        ds.Tables("Каталог для КЛ").Rows.Add(coupling)
        For Each t In {({"50", "Т-5", "Открытая траншея"}), ({"51", "М-5", "Муфта"})}
            Dim trench = ds.Tables("Траншея").NewRow()
            trench(0) = t(0) : trench(1) = t(1) : trench(2) = t(2) : trench(3) = "" : trench(5) = ""
            ds.Tables("Траншея").Rows.Add(trench)
        Next
        Return TELREVAN.My.MyProject.Forms.Редактор_траншеи
    End Function

    Private Shared Function Меню(g As DataGridView, столбец As Integer) As String()
        Dim right As New DataGridViewCellMouseEventArgs(столбец, 0, 5, 5, New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
        For Each m In {"OnCellMouseDown", "OnCellMouseClick"}
            GetType(DataGridView).GetMethod(m, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g, {right})
        Next
        Dim menu As ContextMenuStrip = g.Columns(столбец).ContextMenuStrip
        Assert.True(menu.Visible)
        menu.Close()
        Return menu.Items.Cast(Of ToolStripItem)().Select(Function(i) i.Text).ToArray()
    End Function

    <Fact>
    Public Sub RightClickOnWorksOffersThePositionsWorks()
        Dim f = Редактор()
        Try
            f.Show()
            f.ComboBox1.SelectedItem = "Т-5"
            f.Button5.PerformClick()
            f.ComboBox4.SelectedItem = "АПвБП 4х120 Завод"
            f.TextBox4.Text = "1"
            f.Button7.PerformClick()
            Assert.Equal({"Прокладка кабеля в траншее", "Протяжка кабеля в трубе"}, Меню(f.DataGridView1, 6))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub CouplingWorksAreOffered()
        Dim f = Редактор()
        Try
            f.Show()
            f.TabControl1.SelectedIndex = 3
            f.ComboBox1U.SelectedItem = "М-5"
            f.ComboBox7U.SelectedItem = "СМ Завод"
            f.TextBox7U.Text = "1"
            f.Button15U.PerformClick()
            Assert.Equal({"Монтаж муфты", "Сборка муфты"}, Меню(f.DataGridView2U, 6))
        Finally
            f.Close()
        End Try
    End Sub
End Class
