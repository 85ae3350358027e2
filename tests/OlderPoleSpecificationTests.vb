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

    ' The general specification's reserve of 10 % on 50 posts gives 55, not 56 (50 × 1,1 came out
    ' a hair above 55 and was rounded up).
    <Fact>
    Public Sub ReserveOnFiftyPostsGivesFiftyFive()
        Dim main = Линия()
        Dim f = TELREVAN.My.MyProject.Forms.Form2
        f.Show()
        f.Activdoc = main.Activdoc
        f.DataGridView100.Rows.Clear() : f.DataGridView101.Rows.Clear()
        f.Zapolnenie10("VL1", 0, "")
        f.DataGridView100(4, 1).Value = "СВ95-3*НИЛЕД*48*шт.*SO 158 НИЛЕД*1*шт."
        f.DataGridView2R.Rows.Add(Nothing, "СВ95-3 НИЛЕД", Nothing, "10", "%")
        Dim otvet As New Timer With {.Interval = 300}
        AddHandler otvet.Tick, Sub()
                                   For Each okno As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.GetType().Name = "MessageBoxForm").ToList()
                                       okno.DialogResult = DialogResult.Yes
                                   Next
                               End Sub
        otvet.Start()
        f.ToolStripButton21.PerformClick()
        otvet.Stop()
        Assert.Equal("55", f.DataGridView13.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(2).Value) = "СВ95-3").Cells(5).Value)
    End Sub

    ' The per-pole-type specification: splitting the assembly on the last row puts its parts
    ' (3 SO 158 an assembly, 2 assemblies) under the pole's category; the parts were lost.
    <Fact>
    Public Sub SplittingTheLastAssemblyListsItsParts()
        TELREVAN.My.MyProject.Forms.Первоначальная.SQLite_DB = "Data Source=" & Path.Combine(Path.GetDirectoryName(GetType(OlderPoleSpecificationTests).Assembly.Location), "База", "DatabaseLEPPRO.db")
        TELREVAN.My.MyProject.Forms.Первоначальная.Загрузка(TELREVAN.My.MyProject.Forms.Первоначальная_База)
        Using f As New TELREVAN.Form2()
            f.Show()
            f.VidSPEC = 2
            f.DataGridView13.Rows.Add("", "Опора А1", "", "", "шт.", "2")
            f.DataGridView13(0, 0).Style.BackColor = Drawing.Color.Green
            f.DataGridView13.Rows.Add("1", "Линейная арматура")
            f.DataGridView13(1, 1).Style.BackColor = Drawing.Color.Yellow
            f.DataGridView13.Rows.Add("1.1", "Узел", "У1", "", "шт.", "2")
            f.DataGridView13(10, 2).Value = "SO 158 НИЛЕД*3*шт."
            f.DataGridView13.Columns(11).Visible = True
            f.DataGridView13.CurrentCell = f.DataGridView13(11, 2)
            Dim otvet As New Timer With {.Interval = 300}
            AddHandler otvet.Tick, Sub()
                                       For Each okno As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.GetType().Name = "MessageBoxForm").ToList()
                                           okno.DialogResult = DialogResult.Yes
                                       Next
                                   End Sub
            otvet.Start()
            f.GetType().GetMethod("DataGridView13_CellContentClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f.DataGridView13, New DataGridViewCellEventArgs(11, 2)})
            otvet.Stop()
            Assert.Equal({"|Опора А1|2", "1|Линейная арматура|", "1.1|SO 158|6"}, f.DataGridView13.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value & "|" & If(r.Index = 2, r.Cells(2).Value, r.Cells(1).Value) & "|" & r.Cells(5).Value).ToArray())
        End Using
    End Sub

    ' An assembly right under its pole's row, with no category between: its part finds no row, and
    ' the user is told so instead of a success notice; the part was dropped silently.
    <Fact>
    Public Sub SplitThatCannotPlaceAPartTellsTheUser()
        TELREVAN.My.MyProject.Forms.Первоначальная.SQLite_DB = "Data Source=" & Path.Combine(Papka, "База", "DatabaseLEPPRO.db")
        TELREVAN.My.MyProject.Forms.Первоначальная.Загрузка(TELREVAN.My.MyProject.Forms.Первоначальная_База)
        Using f As New TELREVAN.Form2()
            f.Show()
            f.VidSPEC = 2
            f.DataGridView13.Rows.Add("", "Опора А1", "", "", "шт.", "2")
            f.DataGridView13(0, 0).Style.BackColor = Drawing.Color.Green
            f.DataGridView13.Rows.Add("1.1", "Узел", "У1", "", "шт.", "2")
            f.DataGridView13(10, 1).Value = "SO 158 НИЛЕД*3*шт."
            f.DataGridView13.Columns(11).Visible = True
            f.DataGridView13.CurrentCell = f.DataGridView13(11, 1)
            Dim toasts = Application.OpenForms.OfType(Of TELREVAN.ToastForm)().Count()
            Dim messages As New List(Of String)
            Dim otvet As New Timer With {.Interval = 300}
            AddHandler otvet.Tick, Sub()
                                       For Each okno As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.GetType().Name = "MessageBoxForm").ToList()
                                           messages.Add(okno.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(okno))
                                           okno.DialogResult = DialogResult.Yes
                                       Next
                                   End Sub
            otvet.Start()
            f.GetType().GetMethod("DataGridView13_CellContentClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f.DataGridView13, New DataGridViewCellEventArgs(11, 1)})
            otvet.Stop()
            Assert.Contains(messages, Function(m) m.StartsWith("Не удалось добавить в таблицу SO 158 НИЛЕД"))
            Assert.Equal(toasts, Application.OpenForms.OfType(Of TELREVAN.ToastForm)().Count())
        End Using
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
