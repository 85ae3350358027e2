' The express panel's "Пикетаж" on a drawn line puts the line template's blocks "Пикетаж" (the
' chainage at each pole) and "Пикет" (a mark every 100 m) into the drawing.
Public Class ExpressPanelChainageTests
    <Fact>
    Public Sub ChainageMarksTheDrawnLine()
        Dim main = Пикетаж({"55,20", "125,20", "205,20", ""}, Nothing)
        Dim marks = Function(name As String) CType(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.Name = name).Select(Function(e) CStr(e.InsertionPoint(0)) & " " & e.GetAttributes()(0).TextString).ToArray()
        Assert.Equal({"10 ПК0+00", "55 ПК0+45", "125 ПК1+15", "205 ПК1+95"}, marks("Пикетаж"))
        Assert.Equal({"10 ПК0", "110 ПК1"}, marks("Пикет"))
    End Sub

    ' A span shown as only its pole gets no picket, and the picket it passes is not put on the
    ' next span, which turns: picket 2 still lies 200 m along the line.
    <Fact>
    Public Sub OnlyPoleSpanSkipsItsPicket()
        Dim main = Пикетаж({"55,20", "125,20", "125,150", ""}, Sub(pole) If pole.InsertionPoint(0) = 55 Then pole.GetDynamicBlockProperties()(23).Value = "2. Только опора")
        Dim pickets = CType(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.Name = "Пикет").Select(Function(e) e.InsertionPoint(0) & " " & e.InsertionPoint(1) & " " & e.GetAttributes()(0).TextString).ToArray()
        Assert.Equal({"10 20 ПК0", "125 105 ПК2"}, pickets)
    End Sub

    ' Draws line L from (10,20) through the picks, lets change change each pole drawn, and runs
    ' "Пикетаж" every 100 m, which ends with its success message.
    Private Shared Function Пикетаж(picks As String(), change As Action(Of Object)) As TELREVAN.Form1
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(ExpressPanelChainageTests).Assembly.Location)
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
        MainWindowTests.WithPicks(picks, Sub() main.RISOVANIE(main.Activdoc, New Double() {10, 20, 0}, main.UGOL, "", main.starBlock))
        If change IsNot Nothing Then
            For Each pole In CType(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.Name = "Блок_Опора_Нилед").ToList()
                change(pole)
            Next
        End If
        Dim panel = TELREVAN.My.MyProject.Forms.Экспресс_панель
        panel.Show()
        panel.Namelinii = "L"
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
        Return main
    End Function
End Class
