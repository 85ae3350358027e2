' The main window's "Пикеты" on a drawn line: a span shown as only its pole gets no picket, and the
' picket it passes is not put on the next span, which turns: picket 2 still lies 200 m along the line.
Public Class MainWindowPicketsTests
    <Fact>
    Public Sub OnlyPoleSpanSkipsItsPicket()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(MainWindowPicketsTests).Assembly.Location)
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
        MainWindowTests.WithPicks({"55,20", "125,20", "125,150", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {10, 20, 0}, main.UGOL, "", main.starBlock))
        For Each pole In CType(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.Name = "Блок_Опора_Нилед" AndAlso e.InsertionPoint(0) = 55).ToList()
            pole.GetDynamicBlockProperties()(23).Value = "2. Только опора"
        Next
        main.ComboBox6.Text = "L" : main.linii = 0 : main.Namelinii = "L" : main.OKOF = 0
        main.PICKET = "1" : main.PICKETAZH = "0" : main.PICKETL = "100"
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
            main.ToolStripMenuItem19.PerformClick()
        End Using
        Dim pickets = CType(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.Name = "Пикет").Select(Function(e) e.InsertionPoint(0) & " " & e.InsertionPoint(1) & " " & e.GetAttributes()(0).TextString).ToArray()
        Assert.Equal({"10 20 ПК0", "125 105 ПК2"}, pickets)
    End Sub
End Class
