' An older pole (Блок_Опора_Нилед) drawn from the start: Form2's final specification lists its post
' and fittings with the catalogue's mass, and a ".СО" edit of the line's poles lands in its
' attribute 7.
Public Class OlderPoleSpecificationTests
    Private Shared ReadOnly Papka As String = Path.GetDirectoryName(GetType(OlderPoleSpecificationTests).Assembly.Location)

    Private Shared Function Линия() As TELREVAN.Form1
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(Papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(Papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.TextBox1.Text = "VL1" : main.ПрефОоры.Text = "N-" : main.НомОпоры.Text = "1"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        MainWindowTests.WithPicks({"100,0", "200,0", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {0, 0, 0}, main.UGOL, "", main.starBlock))
        Return main
    End Function

    <Fact>
    Public Sub FinalSpecificationListsPostsAndFittingsWithCatalogueMass()
        Dim main = Линия()
        Dim f = TELREVAN.My.MyProject.Forms.Form2
        f.Show()
        f.Activdoc = main.Activdoc
        f.Zapolnenie10("VL1", 0, "")
        Dim otvet As New Timer With {.Interval = 300}
        AddHandler otvet.Tick, Sub()
                                   For Each okno As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.GetType().Name = "MessageBoxForm").ToList()
                                       okno.DialogResult = DialogResult.Yes
                                   Next
                               End Sub
        otvet.Start()
        f.ToolStripButton33.PerformClick()
        otvet.Stop()
        Dim stroka = Function(marka As String) f.DataGridView130.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(2).Value) = marka).Cells.Cast(Of DataGridViewCell).Select(Function(c) Convert.ToString(c.Value)).ToArray()
        Assert.Superset(New HashSet(Of String) From {"Стойка", "3", "750"}, New HashSet(Of String)(stroka("СВ95-3")))
        Assert.Superset(New HashSet(Of String) From {"Зажим анкерный", "3", "0,35"}, New HashSet(Of String)(stroka("SO 158")))
    End Sub

    <Fact>
    Public Sub SpecificationEditLandsInTheOlderPolesAttribute7()
        Dim main = Линия()
        Dim opora As Object = CType(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object).First(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.EffectiveName = "Блок_Опора_Нилед")
        main.kolBLOK = 1 : main.koffBL = 5
        main.BlockPAM = opora : main.varAttributesBlPAM = opora.GetAttributes
        TELREVAN.My.MyProject.Forms.Корректировка_новая.Kolvl = 1
        Dim s = TELREVAN.My.MyProject.Forms.Спецификация
        s.BAZADAN()
        s.forma = 20
        s.DataGridView1.RowCount = 2
        s.DataGridView1(0, 0).Value = "СВ95-3 НИЛЕД" : s.DataGridView1(1, 0).Value = "1" : s.DataGridView1(2, 0).Value = "шт."
        s.DataGridView1(0, 1).Value = "SO 158 НИЛЕД" : s.DataGridView1(1, 1).Value = "3" : s.DataGridView1(2, 1).Value = "шт."
        s.SOHRSPEC()
        Assert.Equal("СВ95-3*НИЛЕД*1*шт.*SO 158 НИЛЕД*3*шт.", opora.GetAttributes()(7).TextString)
    End Sub
End Class
