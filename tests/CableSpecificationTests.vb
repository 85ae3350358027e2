' The cable line's specification window (Кабель_спецификация): the final specification of a
' route variant's trench, and a catalogue position picked in Добавить_КЛ from the window.
Public Class CableSpecificationTests
    Private Shared Function Base() As DataSet
        Dim work As String = Path.Combine(Path.GetTempPath(), "telrevan_cs_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(work)
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(CableSpecificationTests).Assembly.Location), "Database1.sdf"), Path.Combine(work, "Database1.sdf"))
        AppDomain.CurrentDomain.SetData("DataDirectory", work)
        TELREVAN.My.MyProject.Forms.Кабель_основная = Nothing
        Dim ds As DataSet = TELREVAN.My.MyProject.Forms.Кабель_основная.Database1DataSet1
        Dim каталог As Object = New TELREVAN.Database1DataSet1TableAdapters.Каталог_для_КЛTableAdapter()
        каталог.Fill(ds.Tables("Каталог для КЛ"))
        Return ds
    End Function

    <Fact>
    Public Sub VariantSpecificationShowsItsTrenchAndTakesPickedPosition()
        Dim ds = Base()
        Dim main = TELREVAN.My.MyProject.Forms.Кабель_основная
        main.Show()
        Application.DoEvents()
        Dim trench = ds.Tables("Траншея").NewRow()
        trench(0) = 2 : trench(1) = "Т-1" : trench(2) = "Открытая траншея" : trench(5) = ""
        trench(3) = "0@2@1@0@@Песок Карьер*1*2**м2**Подсыпка песком*1*Слой*"
        ds.Tables("Траншея").Rows.Add(trench)
        ' The route variant of a picked cable line, on the page that shows it.
        main.TabControl1.SelectedTab = main.TabPage2
        main.TabControl3.Visible = True
        main.TabControl3.SelectedTab = main.TabPage12
        main.MASSIVPAM = "КЛ-1^В1*Т-1****"
        main.TextBox10.Text = "КЛ-1"
        main.ComboBox7.SelectedItem = "В1"
        main.Button29.PerformClick()

        Dim spec = TELREVAN.My.MyProject.Forms.Кабель_спецификация
        Assert.Equal(1, spec.DataGridView3.RowCount)
        Assert.Equal("Песок Карьер", spec.DataGridView3.Item(1, 0).Value)
        Assert.Equal("2", spec.DataGridView3.Item(3, 0).Value)
        Assert.Equal("м²", spec.DataGridView3.Item(5, 0).Value)

        spec.TabControl1.SelectedIndex = 1
        spec.ToolStripButton1.PerformClick()
        Dim pick = TELREVAN.My.MyProject.Forms.Добавить_КЛ
        Assert.Equal(8, pick.Varint)
        pick.ComboBox1.SelectedItem = "Слой"
        pick.ComboBox3.SelectedItem = "Песок Карьер"
        pick.ComboBox6.Text = "м3"
        pick.TextBox5.Text = "3"
        pick.Button1.PerformClick()
        Assert.Equal("Песок Карьер", spec.DataGridView6.Item(1, 0).Value)
        Assert.Equal("3", spec.DataGridView6.Item(4, 0).Value)
        Assert.Equal("м³", spec.DataGridView6.Item(5, 0).Value)
        spec.Close()
        main.Close()
    End Sub

    ' A cable of the catalogue whose weight was never filled in goes into the layers page whole,
    ' with no weight, and the picker closes.
    <Fact>
    Public Sub CableWithoutWeightGoesIntoLayers()
        Dim ds = Base()
        Dim cable = ds.Tables("Кабель").NewRow()
        cable(0) = 2 : cable(1) = "АВБбШв 4х50" : cable(2) = "Кабель силовой" : cable(4) = "ЗаводКаб" : cable(5) = "1"
        ds.Tables("Кабель").Rows.Add(cable)
        Dim spec = TELREVAN.My.MyProject.Forms.Кабель_спецификация
        spec.Show()
        spec.TabControl1.SelectedIndex = 2
        spec.ToolStripButton1.PerformClick()
        Dim pick = TELREVAN.My.MyProject.Forms.Добавить_КЛ
        pick.ComboBox1.SelectedItem = "!Кабельная продукция"
        pick.ComboBox3.Text = "АВБбШв 4х50 ЗаводКаб"
        pick.ComboBox6.Text = "м"
        pick.TextBox5.Text = "120"
        pick.Button1.PerformClick()
        Assert.Equal(1, spec.DataGridView13.RowCount)
        Assert.Equal("Кабель", spec.DataGridView13.Item(11, 0).Value)
        Assert.Equal("1", spec.DataGridView13.Item(12, 0).Value)
        Assert.False(pick.Visible)
        spec.Close()
    End Sub
End Class
