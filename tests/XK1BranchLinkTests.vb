' J2/J6: a pole drawn from the start (the older pole, Блок_Опора_Нилед) keeps its links (XData
' "KVL_proekt"), so a subscriber branch drawn from it is listed on it; the line properties then
' renumber the branch with the pole ("Отв. №1-1" to "Отв. №10-1").
Public Class XK1BranchLinkTests

    <Fact>
    Public Sub BranchOfADrawnPoleFollowsItsNumber()
        Dim baza As String = Path.GetDirectoryName(GetType(XK1BranchLinkTests).Assembly.Location)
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
            otvet.Start()
            MainWindowTests.WithPicks({"0,-50", ""}, Sub() main.ABOTVETV3(opora, 0, Nothing, Nothing))
            otvet.Stop()
            Dim k = TELREVAN.My.MyProject.Forms.Корректировка_новая
            k.Show()
            doc.SendCommand("_SELECT" & vbCr & "(handent """ & opora.Handle & """)" & vbCr)
            k.GetType().GetMethod("Timer1_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(k, {k, EventArgs.Empty})
            k.TextBox2V.Text = "N-10"
            Dim vetv As Object = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Single(Function(e) CStr(e.GetAttributes()(1).TextString).Contains("Отв."))
            Assert.Equal("{\LОтв. №10-1}\PА1", CStr(vetv.GetAttributes()(1).TextString))
            k.Hide()
            main.Hide()
        End Using
    End Sub
End Class
