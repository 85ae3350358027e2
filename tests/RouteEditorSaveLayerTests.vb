Imports System.IO

Public Class RouteEditorSaveLayerTests
    ' Saving with the number filter on: "2. Только изменения" and "1. ВСЕ" keep each pole on its
    ' line's layer (column "Слой линии"), whatever "От опоры №" holds.
    <Fact>
    Public Sub SavingWithNumberFilterKeepsPolesOnLineLayer()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(RouteEditorSaveLayerTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.TextBox1.Text = "LK9" : main.ПрефОоры.Text = "R-" : main.НомОпоры.Text = "3"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        For i As Integer = 0 To 200
            main.MassivPAM99(i, 0) = "" : main.MassivPAM99(i, 1) = 0
        Next
        MainWindowTests.WithPicks({"60,0", "120,0", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {0, 0, 0}, main.UGOL, "", main.starBlock))
        Dim f = TELREVAN.My.MyProject.Forms.Редактор
        f.Show()
        ProfilesTests.Answering(Sub() f.ToolStripButton1.PerformClick())
        f.ComboBox1.Text = "LK9"
        f.CheckBox1.Checked = True
        f.TextBox1.Text = "2"
        f.DataGridView1.CurrentCell = f.DataGridView1(3, 1)
        f.DataGridView1.BeginEdit(True)
        f.DataGridView1.EditingControl.Text = "7"
        f.DataGridView1.EndEdit()
        ProfilesTests.Answering(Sub() f.ToolStripMenuItem42.PerformClick())
        Assert.Equal("LK9", main.Activdoc.HandleToObject(f.DataGridView1(0, 1).Value).Layer)
        ProfilesTests.Answering(Sub() f.ToolStripMenuItem41.PerformClick())
        Assert.Equal("LK9", main.Activdoc.HandleToObject(f.DataGridView1(0, 0).Value).Layer)
        f.Hide()
        main.Hide()
    End Sub
End Class
