' The main window's "Спецификация" on a subscriber branch of an older line: a power and phase changed
' on its "Ответвления" page land in the branch's attribute 10 too, which the branch editor and the
' route labels read, as well as in its specification (attribute 8).
Public Class BranchSpecificationTests
    <Fact>
    Public Sub BranchPowerAndPhaseLandInAttribute10()
        Dim papka As String = Path.GetDirectoryName(GetType(BranchSpecificationTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.BLOCK2023 = 0
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.TextBox1.Text = "VL1" : main.ПрефОоры.Text = "N-" : main.НомОпоры.Text = "1" : main.ComboBox19.Text = "трос"
        MainWindowTests.WithPicks({"0,0", "100,0", ""}, Sub() main.ToolStripButton4.PerformClick())
        TELREVAN.My.MyProject.Forms.Меню.Hide()
        Dim pole = CType(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object)().First(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.Layer = "VL1")
        Using otvet As New Timer With {.Interval = 200}
            AddHandler otvet.Tick, Sub()
                                       For Each okno As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Visible AndAlso o.Modal).ToList()
                                           If okno.GetType().Name <> "MessageBoxForm" Then CType(okno.AcceptButton, Button).PerformClick() : Continue For
                                           Dim tekst As String = okno.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(okno)
                                           okno.DialogResult = If(tekst = "Трёхфазное ответвление?" Or tekst.StartsWith("ПОСТРОИТЬ"), DialogResult.No, DialogResult.Yes)
                                       Next
                                   End Sub
            otvet.Start()
            MainWindowTests.WithPicks({pole.Handle, "0,-50", ""}, Sub() main.ToolStripButton10.PerformClick())
        End Using
        Dim vetka = CType(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object)().First(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso CStr(e.GetAttributes()(1).TextString).Contains("Отв."))
        main.kolBLOK = 1 : main.koffBL = 5 : main.Obhandle = vetka.Handle
        Dim s = TELREVAN.My.MyProject.Forms.Спецификация
        s.BAZADAN()
        s.forma = 2
        s.otvetv = vetka.GetAttributes()(8).TextString
        s.DataGridView2.Rows.Add()
        s.DataGridView2(0, 0).Value = "Абонентское ответвление (1-фазное)" : s.DataGridView2(1, 0).Value = "9" : s.DataGridView2(2, 0).Value = "0,9" : s.DataGridView2(4, 0).Value = "1"
        s.ToolStripComboBox1.Text = "1-фазное (фаза №3)"
        s.SOHRSPEC()
        Assert.StartsWith("1ф*9 (1ф.№3);1*0,9*", CStr(vetka.GetAttributes()(8).TextString))
        Assert.Equal("9 (1ф.№3);1", vetka.GetAttributes()(10).TextString)
        main.Hide()
    End Sub
End Class
