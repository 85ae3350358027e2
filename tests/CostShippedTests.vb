Public Class CostShippedTests
    ' Final specification, "Стоимость" (the НИЛЕД fittings' cost, as on the preliminary
    ' specification): the general specification's НИЛЕД rows are priced from the shipped
    ' catalogue's "Стоимость, руб.": 4 x SO 158 at 212,6 give 850,40 and, with VAT,
    ' 4 x 255,12 = 1020,48.
    <Fact>
    Public Sub FinalSpecificationCostListsTheNiledFittings()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        TELREVAN.My.MyProject.Forms.Первоначальная.SQLite_DB = "Data Source=" & Path.Combine(Path.GetDirectoryName(GetType(CostShippedTests).Assembly.Location), "База", "DatabaseLEPPRO.db")
        TELREVAN.My.MyProject.Forms.Первоначальная.Загрузка(TELREVAN.My.MyProject.Forms.Первоначальная_База)
        Using f As New TELREVAN.Form2()
            f.Show()
            f.VidSPEC = 1
            f.DataGridView13.Rows.Add("3.1", "Зажим анкерный", "SO 158", "НИЛЕД", "шт", "4")
            f.ToolStripButton39.PerformClick()
            Dim cena As DataGridView = TELREVAN.My.MyProject.Forms.Стоимость.DataGridView1
            Assert.Equal({"SO 158", "НИЛЕД", "4", "212,6", "255,12"}, Enumerable.Range(1, 5).Select(Function(c) CStr(cena(c, 0).Value)).ToArray())
            Assert.Equal({"ИТОГО", "850,40", "1020,48"}, {CStr(cena(1, 1).Value), CStr(cena(4, 1).Value), CStr(cena(5, 1).Value)})
            TELREVAN.My.MyProject.Forms.Стоимость.Close()
        End Using
    End Sub
End Class
