' On the shipped cable catalogue Database1.sdf: its plate, pipe and coupling are offered by the
' trench editor, and the first commit's adders take them with their sizes and works.
Public Class TrenchCatalogueTests
    <Fact>
    Public Sub ShippedPlatePipeAndCouplingAreAddedToSections()
        Dim work As String = Path.Combine(Path.GetTempPath(), "telrevan_trk_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(work)
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(TrenchCatalogueTests).Assembly.Location), "Database1.sdf"), Path.Combine(work, "Database1.sdf"))
        AppDomain.CurrentDomain.SetData("DataDirectory", work)
        TELREVAN.My.MyProject.Forms.Кабель_основная = Nothing
        Dim ds = TELREVAN.My.MyProject.Forms.Кабель_основная.Database1DataSet1
        ' The shipped catalogue and trenches, as the cable window loads them.
        Call New TELREVAN.Database1DataSet1TableAdapters.Каталог_для_КЛTableAdapter().Fill(ds.Каталог_для_КЛ)
        Dim adapter As Object = New TELREVAN.Database1DataSet1TableAdapters.ТраншеяTableAdapter()
        adapter.Fill(ds.Траншея)
        For Each t As String() In {({"1", "Т-1", "Открытая траншея"}), ({"2", "К-1", "Коммуникация"})}
            Dim r = ds.Tables("Траншея").NewRow()
            r(0) = t(0) : r(1) = t(1) : r(2) = t(2) : r(3) = "" : r(5) = ""
            ds.Tables("Траншея").Rows.Add(r)
        Next
        adapter.Update(ds.Tables("Траншея"))

        Dim f = TELREVAN.My.MyProject.Forms.Редактор_траншеи
        Try
            f.Show()
            ' Open trench: 4 plates 16x240 mm in section (variant №1), 0,48 m long each.
            f.ComboBox1.SelectedItem = "Т-1"
            f.Button5.PerformClick()
            Assert.Contains("ПЗК ЗаводПлит", f.ComboBox6.Items.Cast(Of String)())
            f.ComboBox6.SelectedItem = "ПЗК ЗаводПлит"
            f.TextBox6.Text = "4"
            f.Button9.PerformClick()
            Assert.Equal(4 * 16 * 240 / 1000000.0, CDbl(f.DataGridView1.Item(2, 0).Value), 9)
            Assert.Equal({"0,48", "Укладка плит"}, {f.DataGridView1.Item(5, 0).Value, f.DataGridView1.Item(6, 0).Value})

            ' Crossing: 3 pipes of 110 mm, area 3 × π × 110² / 4 mm².
            f.TabControl1.SelectedIndex = 1
            f.ComboBox1T.SelectedItem = "К-1"
            f.Button5T.PerformClick()
            Assert.Contains("ПНД 110 ЗаводТруб", f.ComboBox9T.Items.Cast(Of String)())
            f.ComboBox9T.SelectedItem = "ПНД 110 ЗаводТруб"
            f.TextBox11T.Text = "3"
            f.Button15T.PerformClick()
            Assert.Equal({Format(3 * Math.PI * 110 * 110 / 4000000.0, "0.000"), "Прокладка трубы"}, {f.DataGridView1T.Item(2, 0).Value, f.DataGridView1T.Item(6, 0).Value})

            ' The shipped coupling pit takes the coupling.
            f.TabControl1.SelectedIndex = 3
            f.ComboBox1U.SelectedItem = "Муфта соединительная"
            Assert.Contains("СМ 1кВ ЗаводМуфт", f.ComboBox7U.Items.Cast(Of String)())
            f.ComboBox7U.SelectedItem = "СМ 1кВ ЗаводМуфт"
            f.TextBox7U.Text = "2"
            f.Button15U.PerformClick()
            Dim n As Integer = f.DataGridView2U.RowCount - 1
            Assert.Equal({"СМ 1кВ ЗаводМуфт", "2", "Монтаж муфты", "Муфта"}, {f.DataGridView2U.Item(1, n).Value, f.DataGridView2U.Item(4, n).Value, f.DataGridView2U.Item(6, n).Value, f.DataGridView2U.Item(10, n).Value})
        Finally
            f.Close()
        End Try
    End Sub

    ' A plate's quantity reached by keyboard after a click in another plate's quantity: the area
    ' is rescaled by this row's own old quantity (2 -> 6 triples it).
    <Fact>
    Public Sub QuantityReachedByKeyboardRescalesByItsOwnRow()
        Dim work As String = Path.Combine(Path.GetTempPath(), "telrevan_trq_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(work)
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(TrenchCatalogueTests).Assembly.Location), "Database1.sdf"), Path.Combine(work, "Database1.sdf"))
        AppDomain.CurrentDomain.SetData("DataDirectory", work)
        TELREVAN.My.MyProject.Forms.Кабель_основная = Nothing
        Dim ds = TELREVAN.My.MyProject.Forms.Кабель_основная.Database1DataSet1
        Call New TELREVAN.Database1DataSet1TableAdapters.Каталог_для_КЛTableAdapter().Fill(ds.Каталог_для_КЛ)
        Dim r = ds.Tables("Траншея").NewRow()
        r(0) = 31 : r(1) = "Т-9" : r(2) = "Открытая траншея" : r(3) = "" : r(5) = ""
        ds.Tables("Траншея").Rows.Add(r)
        Dim f = TELREVAN.My.MyProject.Forms.Редактор_траншеи
        Try
            f.Show()
            f.ComboBox1.SelectedItem = "Т-9"
            f.Button5.PerformClick()
            For Each n In {"4", "2"}
                f.ComboBox6.SelectedItem = "ПЗК ЗаводПлит"
                f.TextBox6.Text = n
                f.Button9.PerformClick()
            Next
            Dim g = f.DataGridView1
            Dim area As Double = CDbl(g.Item(2, 1).Value)
            GetType(DataGridView).GetMethod("OnCellMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {New DataGridViewCellMouseEventArgs(3, 0, 5, 5, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))})
            g.CurrentCell = g.Item(3, 1)
            g.BeginEdit(True)
            g.EditingControl.Text = "6"
            g.EndEdit()
            Assert.Equal(area * 3, CDbl(g.Item(2, 1).Value), 9)
        Finally
            f.Close()
        End Try
    End Sub
End Class
