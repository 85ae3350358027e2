' The main window's span mode (ComboBox7, beside "L="), which the branch routines read by its
' index: a subscriber branch chosen "Без ограничения" keeps the length picked, "Ограничение" cuts
' it to the span to the subscriber (20 m).
Public Class BranchSpanModeTests

    <Fact>
    Public Sub SubscriberBranchFollowsTheSpanModeChosen()
        Dim baza As String = Path.GetDirectoryName(GetType(BranchSpanModeTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(baza, "База")
        Using start As New TELREVAN.Первоначальная()
            start.Show()
            Application.DoEvents()
            Dim doc As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(baza, "Файлы", "Шаблон файла ВЛ.dwg"))
            Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
            Dim pole = Function(name As String) main.Controls.Find(name, True).Single()
            pole("ComboBox1").Text = "ВЛИ 0,4кВ СИП"
            CType(pole("DataGridView2"), DataGridView)(0, 0).Value = "СИП-2 3х35+1х54,6"
            pole("TextBox1").Text = "VL1"
            pole("ПрефОоры").Text = "N-"
            pole("НомОпоры").Text = "1"
            pole("ComboBox19").Text = "трос"
            MainWindowTests.WithPicks({"0,0", "100,0", ""}, Sub() CType(pole("ToolStrip2"), ToolStrip).Items("ToolStripButton4").PerformClick())
            TELREVAN.My.MyProject.Forms.Меню.Hide()
            Dim opora As Object = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().First(Function(e) CStr(e.GetAttributes()(1).TextString).StartsWith("{\LN-1}"))
            Dim otvet As New Timer With {.Interval = 200}
            AddHandler otvet.Tick, Sub()
                                       For Each okno As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Visible AndAlso o.Modal).ToList()
                                           If okno.GetType().Name <> "MessageBoxForm" Then CType(okno.AcceptButton, Button).PerformClick() Else okno.DialogResult = DialogResult.No
                                       Next
                                   End Sub
            Dim rezhim As ComboBox = pole("ComboBox7")
            Dim dliny As New List(Of Double)
            otvet.Start()
            For Each vybor In {"Ограничение", "Без ограничения"}
                rezhim.SelectedIndex = rezhim.FindStringExact(vybor)
                Dim pered = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().ToList()
                MainWindowTests.WithPicks({"0,-50", ""}, Sub() main.ABOTVETV(opora, 0, Nothing, Nothing))
                Dim vetv = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Except(pered).Single(Function(e) e.ObjectName = "AcDbBlockReference")
                dliny.Add(Math.Round(CDbl(vetv.GetDynamicBlockProperties()(0).Value), 2))
            Next
            otvet.Stop()
            Assert.Equal({20.0, 50.0}, dliny)
            main.Hide()
        End Using
    End Sub
End Class
