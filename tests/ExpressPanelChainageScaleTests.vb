' The express panel's "Пикетаж" on a line drawn at 1:2000 whose chainage starts at 250 m: a
' picket mark every 100 m, the first at 300 m, 50 m (100 drawing units) from the first pole.
Public Class ExpressPanelChainageScaleTests
    <Fact>
    Public Sub PicketsFollowTheStartAtAnotherScale()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(ExpressPanelChainageScaleTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.TextBox1.Text = "L" : main.ПрефОоры.Text = "T-" : main.НомОпоры.Text = "5"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        MainWindowTests.WithPicks({"55,20", "125,20", "205,20", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {10, 20, 0}, main.UGOL, "", main.starBlock))
        Dim panel = TELREVAN.My.MyProject.Forms.Экспресс_панель
        panel.Show()
        panel.Namelinii = "L"
        main.ComboBox14.SelectedIndex = 2
        main.NACH = "250"
        main.PICKET = "1" : main.PICKETAZH = "1" : main.PICKETL = "100"
        Dim messages As New List(Of String)
        Using answer As New Timer With {.Interval = 300}
            AddHandler answer.Tick, Sub()
                                        For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList()
                                            If TypeOf dialog Is TELREVAN.Пикет Then
                                                dialog.AcceptButton.PerformClick()
                                            Else
                                                messages.Add(dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dialog))
                                                dialog.DialogResult = DialogResult.OK
                                            End If
                                        Next
                                    End Sub
            answer.Start()
            panel.ToolStripMenuItem22.PerformClick()
        End Using
        panel.Close()
        Assert.Equal({"Команда выполнена УСПЕШНО!!!"}, messages)
        Dim marks = Function(name As String) CType(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.Name = name).Select(Function(e) CStr(e.InsertionPoint(0)) & " " & e.GetAttributes()(0).TextString).ToArray()
        Assert.Equal({"110 ПК3"}, marks("Пикет"))
    End Sub
End Class
