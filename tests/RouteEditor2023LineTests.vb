Imports System.IO

Public Class RouteEditor2023LineTests
    ' A 2023 line (L7, T-5 to T-7) drawn on the line template and listed by ЗАГРУЗИТЬ.
    Private Shared Function Redaktor(ByRef main As TELREVAN.Form1) As TELREVAN.Редактор
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(RouteEditor2023LineTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        main = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.TextBox1.Text = "L7" : main.ПрефОоры.Text = "T-" : main.НомОпоры.Text = "5"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        main.nastrBLOCK2023 = String.Join("^", Enumerable.Repeat("1", 30))
        Dim m = main
        MainWindowTests.WithPicks({"55,20", "125,20", ""}, Sub() m.RISOVANIE2023(m.Activdoc, New Double() {10, 20, 0}, m.UGOL, "", m.starBlock))
        Dim f = TELREVAN.My.MyProject.Forms.Редактор
        f.Show()
        ProfilesTests.Answering(Sub() f.ToolStripButton1.PerformClick())
        Return f
    End Function

    ' "1. ВСЕ" on a 2023 line: a number changed in the table reaches the pole's record, which
    ' the load reads back, and its number label; the wire label (attribute 7) keeps the wire.
    <Fact>
    Public Sub SavingAllWritesNumberInto2023PoleRecord()
        Dim main As TELREVAN.Form1 = Nothing
        Dim f = Redaktor(main)
        f.DataGridView1(3, 1).Value = "25"
        ProfilesTests.Answering(Sub() f.ToolStripMenuItem41.PerformClick())
        Dim pole As Object = main.Activdoc.HandleToObject(f.DataGridView1(0, 1).Value)
        main.InfoBLOCK2023(pole, 300)
        Assert.Equal({"T-", "25"}, {main.masBLOCK2023(300, 0), main.masBLOCK2023(300, 1)})
        Assert.Equal({"T-25", "СИП-2 3х35+1х54,6"}, {CStr(pole.GetAttributes()(6).TextString), CStr(pole.GetAttributes()(7).TextString)})
        f.Hide()
        main.Hide()
    End Sub

    ' "2. Только изменения" on a 2023 line: a number typed into the table marks the row as
    ' changed, so the save writes it into the pole's record.
    <Fact>
    Public Sub TypedNumberOf2023PoleIsSavedByChangesOnly()
        Dim main As TELREVAN.Form1 = Nothing
        Dim f = Redaktor(main)
        f.DataGridView1.CurrentCell = f.DataGridView1(3, 1)
        f.DataGridView1.BeginEdit(True)
        f.DataGridView1.EditingControl.Text = "26"
        f.DataGridView1.EndEdit()
        ProfilesTests.Answering(Sub() f.ToolStripMenuItem42.PerformClick())
        main.InfoBLOCK2023(main.Activdoc.HandleToObject(f.DataGridView1(0, 1).Value), 300)
        Assert.Equal("26", main.masBLOCK2023(300, 1))
        f.Hide()
        main.Hide()
    End Sub

    ' ЗАГРУЗИТЬ: a 2023 pole whose record is lost (a block copied in by hand) is left out, and
    ' the poles met after it are still listed.
    <Fact>
    Public Sub LoadListsPolesAfterOneWithoutRecord()
        Dim main As TELREVAN.Form1 = Nothing
        Dim f = Redaktor(main)
        Dim count = f.DataGridView1.RowCount
        Dim space As Object = main.Activdoc.ModelSpace
        For i = 0 To space.Count - 1
            If space.Item(i).ObjectName = "AcDbBlockReference" AndAlso space.Item(i).EffectiveName = "Блок_ЛЭП_ПРО_Опора2023" Then
                space.Item(i).GetExtensionDictionary().GetObject(TELREVAN.Form1.MyPropertyKey).Delete()
                Exit For
            End If
        Next
        ProfilesTests.Answering(Sub() f.ToolStripButton1.PerformClick())
        Assert.Equal(count - 1, f.DataGridView1.RowCount)
        f.Hide()
        main.Hide()
    End Sub
End Class
