' "Ответвление" → main branch (a new line) draws every pole of it as a main line
' ("Магистральная линия"), also after "Продолжить ВЛ" went on with a subscriber branch, which
' leaves the window on a branch line.
Public Class MainBranchLineKindTests
    <Fact>
    Public Sub MainBranchAfterContinuedBranchIsMainLine()
        Dim baza As String = Path.GetDirectoryName(GetType(MainBranchLineKindTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(baza, "База")
        Using start As New TELREVAN.Первоначальная()
            start.Show()
            Application.DoEvents()
            Dim doc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(baza, "Файлы", "Шаблон файла ВЛ.dwg"))
            Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
            main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
            main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
            main.TextBox1.Text = "VL1"
            main.ПрефОоры.Text = "N-"
            main.НомОпоры.Text = "1"
            main.ComboBox19.Text = "трос"
            MainWindowTests.WithPicks({"0,0", "100,0", "200,0", ""}, Sub() main.ToolStripButton4.PerformClick())
            TELREVAN.My.MyProject.Forms.Меню.Hide()
            doc.SummaryInfo.AddCustomInfo("Построение_TALRIVIO", "ВЛИ 0,4кВ СИП^VL1^^N-^СИП-2 3х35+1х54,6^0*40*40*40*40*40*40*40*40*40*40*40*20*0*40^П1@0@0@ОП@@@@ВЛИ 0,4кВ СИП#УП1@30@0@ОУП@@@@ВЛИ 0,4кВ СИП#УА1@90@0@ОУА@@@@ВЛИ 0,4кВ СИП#А1@0@0@ОА@@@@ВЛИ 0,4кВ СИП^0*0*0**00*трос^2*****")
            Dim opora = Function(x As Double) CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().First(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso CDbl(e.InsertionPoint(0)) = x AndAlso e.Layer = "VL1")
            ' Message boxes answered in turn (No, then Yes), the branch's wire dialog accepted.
            Dim otvety As New Queue(Of DialogResult)({DialogResult.No, DialogResult.No, DialogResult.Yes})
            Dim otvet As New Timer With {.Interval = 200}
            AddHandler otvet.Tick, Sub()
                                       For Each okno As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Visible AndAlso o.Modal).ToList()
                                           If okno.GetType().Name <> "MessageBoxForm" Then CType(okno.AcceptButton, Button).PerformClick() Else okno.DialogResult = otvety.Dequeue()
                                       Next
                                   End Sub
            otvet.Start()
            MainWindowTests.WithPicks({"110,15", ""}, Sub() main.ABOTVETV(opora(100), 0, Nothing, Nothing))
            Dim vetv As Object = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Single(Function(e) CStr(e.GetAttributes()(1).TextString).Contains("Отв."))
            MainWindowTests.WithPicks({vetv.Handle, "110,40", ""}, Sub() main.ToolStripButton5.PerformClick())
            TELREVAN.My.MyProject.Forms.Меню.Hide()
            main.TextBox1.Text = "VL6"
            MainWindowTests.WithPicks({opora(200).Handle, "200,50", "250,50", ""}, Sub() main.ToolStripButton10.PerformClick())
            otvet.Stop()
            TELREVAN.My.MyProject.Forms.Меню.Hide()
            Dim vidy = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.Layer = "VL6").
                Select(Function(p) CStr(p.GetAttributes()(6).TextString)).ToList()
            Assert.Equal({"Магистральная линия", "Магистральная линия", "Магистральная линия"}, vidy)
            main.Hide()
        End Using
    End Sub
End Class
