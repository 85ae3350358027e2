' A pole drawn from the start (the older pole, Блок_Опора_Нилед) keeps its links (XData
' "KVL_proekt"), so a subscriber branch drawn from it is listed on it; the line properties then
' renumber the branch with the pole ("Отв. №1-1" to "Отв. №10-1").
Public Class OlderPoleBranchLinkTests

    <Fact>
    Public Sub BranchOfADrawnPoleFollowsItsNumber()
        Dim baza As String = Path.GetDirectoryName(GetType(OlderPoleBranchLinkTests).Assembly.Location)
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
                                           If okno.GetType().Name <> "MessageBoxForm" Then okno.AcceptButton.PerformClick() Else okno.DialogResult = DialogResult.No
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

    ' An older pole with two subscriber branches made a 2023 pole ("Воздушная линия 2025") with
    ' them: the new pole lists both new branches (column 23), and each new branch names the new pole
    ' (column 21).
    <Fact>
    Public Sub PoleWithTwoBranchesMadeA2023PoleKeepsItsLinks()
        Dim baza As String = Path.GetDirectoryName(GetType(OlderPoleBranchLinkTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(baza, "База")
        Using start As New TELREVAN.Первоначальная()
            start.Show()
            Application.DoEvents()
            Dim doc As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(baza, "Файлы", "Шаблон файла ВЛ.dwg"))
            Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
            main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
            main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
            main.TextBox1.Text = "VL1" : main.ПрефОоры.Text = "N-" : main.НомОпоры.Text = "1"
            main.ComboBox19.Text = "трос"
            MainWindowTests.WithPicks({"0,0", "100,0", ""}, Sub() main.ToolStripButton4.PerformClick())
            TELREVAN.My.MyProject.Forms.Меню.Hide()
            Dim opora As Object = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().First(Function(e) CStr(e.GetAttributes()(1).TextString).StartsWith("{\LN-1}"))
            Dim otvet As New Timer With {.Interval = 200}
            AddHandler otvet.Tick, Sub()
                                       For Each okno As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Visible AndAlso o.Modal).ToList()
                                           If okno.GetType().Name <> "MessageBoxForm" Then okno.AcceptButton.PerformClick() Else okno.DialogResult = DialogResult.No
                                       Next
                                   End Sub
            otvet.Start()
            For Each tochka In {"0,-50", "0,50"}
                MainWindowTests.WithPicks({tochka, ""}, Sub() main.ABOTVETV3(opora, 0, Nothing, Nothing))
            Next
            Dim vetvi = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso CStr(e.GetAttributes()(1).TextString).Contains("Отв.")).ToList()
            Dim k = TELREVAN.My.MyProject.Forms.Корректировка_новая
            k.Show()
            doc.SendCommand("_SELECT" & vbCr & String.Concat({opora, vetvi(0), vetvi(1)}.Select(Function(b) "(handent """ & b.Handle & """)" & vbCr)))
            main.Obhandle = ""
            k.GetType().GetMethod("Timer1_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(k, {k, EventArgs.Empty})
            k.GetType().GetMethod("ToolStripDropDownButton1_DropDownItemClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(k, {k, New ToolStripItemClickedEventArgs(New ToolStripMenuItem("Воздушная линия 2025"))})
            otvet.Stop()
            Dim novye = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.EffectiveName = "Блок_ЛЭП_ПРО_Опора2023").ToList()
            Dim novaya = novye.Single(Function(b)
                                          k.InfoBLOCK2023(b, 300)
                                          Return k.masBLOCK2023(300, 32) = "Основная трасса"
                                      End Function)
            k.InfoBLOCK2023(novaya, 300)
            Dim novyeVetvi = novye.Where(Function(b) b IsNot novaya).Select(Function(b) CStr(b.Handle)).ToList()
            Assert.Equal(2, novyeVetvi.Count)
            Assert.Equal(String.Join("^", novyeVetvi.OrderBy(Function(h) h)), String.Join("^", CStr(k.masBLOCK2023(300, 23)).Split("^"c).OrderBy(Function(h) h)))
            For Each vetv In novye.Where(Function(b) b IsNot novaya)
                k.InfoBLOCK2023(vetv, 300)
                Assert.Equal(CStr(novaya.Handle), k.masBLOCK2023(300, 21))
            Next
            k.Hide()
            main.Hide()
        End Using
    End Sub
End Class
