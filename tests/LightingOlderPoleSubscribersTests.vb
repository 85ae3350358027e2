' A pole's subscribers: "Абоненты опоры" on a pole of a line drawn with the older poles
' (Блок_Опора_Нилед) lists the subscriber branch drawn from it, with its number and phase.
Public Class LightingOlderPoleSubscribersTests
    <Fact>
    Public Sub PoleListsSubscriberBranchOfOlderLine()
        Dim papka As String = Path.GetDirectoryName(GetType(LightingOlderPoleSubscribersTests).Assembly.Location)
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
        ' Answers the branch's questions: one phase, no second branch, the wire window's OK.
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
        main.BlockPAM = pole
        main.ToolStripButton23.PerformClick()
        Assert.Equal(1, main.DataGridView5.RowCount)
        Assert.Equal({"Абонент", "1-1", "1"}, {main.DataGridView5(1, 0).Value, main.DataGridView5(3, 0).Value, main.DataGridView5(4, 0).Value})
        main.Hide()
    End Sub
End Class
