' The line properties (Корректировка_новая) of a 2023 pole drawn from the start and chosen in
' the drawing.
Public Class LineProperties2023Tests

    Private Shared Sub Pokazat(action As Action(Of TELREVAN.Корректировка_новая, Object))
        Dim baza As String = Path.GetDirectoryName(GetType(LineProperties2023Tests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(baza, "База")
        Using start As New TELREVAN.Первоначальная()
            start.Show()
            Application.DoEvents()
            Dim doc As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(baza, "Файлы", "Шаблон файла ВЛ.dwg"))
            Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
            main.BLOCK2023 = 1
            main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
            main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
            main.TextBox1.Text = "VL1"
            main.ПрефОоры.Text = "N-"
            main.НомОпоры.Text = "1"
            main.ComboBox19.Text = "трос"
            MainWindowTests.WithPicks({"0,0", "100,0", ""}, Sub() main.ToolStripButton4.PerformClick())
            TELREVAN.My.MyProject.Forms.Меню.Hide()
            Dim opora = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().First(Function(e) e.ObjectName = "AcDbBlockReference")
            doc.SendCommand("_SELECT" & vbCr & "(handent """ & opora.Handle & """)" & vbCr)
            Dim k = TELREVAN.My.MyProject.Forms.Корректировка_новая
            k.Show()
            k.GetType().GetMethod("Timer1_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(k, {k, EventArgs.Empty})
            action(k, opora)
            k.Hide()
            main.Hide()
        End Using
    End Sub

    ' "H" beside the number shows and sets the height of the number the pole shows (attribute 6,
    ' kept in the hidden attribute 1 as well); it showed 0 and set only the hidden one.
    <Fact>
    Public Sub NumberHeightIsTheShownLabels()
        Pokazat(Sub(k, opora)
                    k.ButtonHV.PerformClick()
                    Assert.Equal("2,5", k.ToolStripTextBoxV1.Text)
                    k.ToolStripTextBoxV1.Text = "5"
                    Assert.Equal(5.0, CDbl(opora.GetAttributes()(6).Height))
                    k.ContextMenuStripV1.Hide()
                End Sub)
    End Sub

    ' "Вид линии" reaches the block's property 51 as well as the record: the pole editor takes an
    ' added pole's wire kind from that property, as the first commit's routines set it.
    <Fact>
    Public Sub WireKindReachesTheBlock()
        Pokazat(Sub(k, opora)
                    k.ComboBox10V.SelectedItem = "Высокое напряжение"
                    Assert.Equal("Высокое напряжение", CStr(opora.GetDynamicBlockProperties()(51).value))
                End Sub)
    End Sub

    ' The geometry page: a first brace typed while the second brace box is empty reaches the block
    ' (brace length, property 18, and the pole's kind, property 5), as the record's column 38 does.
    <Fact>
    Public Sub FirstBraceWithSecondEmptyReachesTheBlock()
        Pokazat(Sub(k, opora)
                    Dim zakryt As New Timer With {.Interval = 300}
                    AddHandler zakryt.Tick, Sub()
                                                zakryt.Stop()
                                                Dim g = TELREVAN.My.MyProject.Forms.Корректировка_новая_геометрия
                                                g.TextBox2.Text = ""
                                                g.TextBox1.Text = "3000"
                                                g.DialogResult = DialogResult.Cancel
                                            End Sub
                    zakryt.Start()
                    k.ToolStripButton2.PerformClick()
                    Dim p = opora.GetDynamicBlockProperties()
                    Assert.Equal({"3000", "2. Стойка + 1 подкос", "3"}, {CStr(k.masBLOCK2023(1, 38)), CStr(p(5).value), CStr(p(18).value)})
                End Sub)
    End Sub

    ' At a drawing scale of 2 a pole's second brace (column 39, kept scaled) stays as it is when a
    ' first brace is typed for several poles at once; it was scaled again at each such edit.
    <Fact>
    Public Sub SecondBraceStaysWhenSeveralPolesChange()
        Pokazat(Sub(k, opora)
                    Dim main = TELREVAN.My.MyProject.Forms.Form1
                    main.ComboBox14.SelectedIndex = 2
                    Dim vybrat = Sub(opory As Object())
                                     main.Activdoc.SendCommand("_SELECT" & vbCr & String.Join(vbCr, opory.Select(Function(e) "(handent """ & e.Handle & """)")) & vbCr)
                                     k.GetType().GetMethod("Timer1_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(k, {k, EventArgs.Empty})
                                 End Sub
                    Dim vvesti = Sub(texts As String())
                                     Dim zakryt As New Timer With {.Interval = 300}
                                     AddHandler zakryt.Tick, Sub()
                                                                 zakryt.Stop()
                                                                 Dim g = TELREVAN.My.MyProject.Forms.Корректировка_новая_геометрия
                                                                 g.TextBox1.Text = texts(0)
                                                                 If texts.Length > 1 Then g.TextBox2.Text = texts(1)
                                                                 g.DialogResult = DialogResult.Cancel
                                                             End Sub
                                     zakryt.Start()
                                     k.ToolStripButton2.PerformClick()
                                 End Sub
                    Dim vse = CType(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbBlockReference").ToArray()
                    For Each o In vse
                        vybrat({o})
                        vvesti({"3000", "3500"})
                    Next
                    vybrat(vse)
                    vvesti({"4000"})
                    Assert.Equal({"8000", "7000", "7000"}, {CStr(k.masBLOCK2023(1, 38)), CStr(k.masBLOCK2023(1, 39)), CStr(k.masBLOCK2023(2, 39))})
                End Sub)
    End Sub

    ' Several poles on the geometry page: each pole's brace is tested against its own stand
    ' (properties 52 and 18), so a pole whose brace fits keeps its second brace B while one whose
    ' brace takes the whole stand loses it.
    <Fact>
    Public Sub EachPoleKeepsOrDropsItsOwnSecondBrace()
        Pokazat(Sub(k, opora)
                    Dim main = TELREVAN.My.MyProject.Forms.Form1
                    Dim vse = CType(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbBlockReference").ToArray(), stoika As Object = Nothing
                    For Each o In vse.Concat({Nothing})
                        main.Activdoc.SendCommand("_SELECT" & vbCr & String.Join(vbCr, If(o Is Nothing, vse, {o}).Select(Function(e) "(handent """ & e.Handle & """)")) & vbCr)
                        k.GetType().GetMethod("Timer1_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(k, {k, EventArgs.Empty})
                        Dim zakryt As New Timer With {.Interval = 300}
                        AddHandler zakryt.Tick, Sub()
                                                    zakryt.Stop()
                                                    Dim g = TELREVAN.My.MyProject.Forms.Корректировка_новая_геометрия
                                                    If o IsNot Nothing Then g.TextBox1.Text = "3000" : g.TextBox2.Text = "3500"
                                                    g.DialogResult = DialogResult.Cancel
                                                End Sub
                        zakryt.Start()
                        k.ToolStripButton2.PerformClick()
                        If o Is vse(1) Then stoika = vse(0).GetDynamicBlockProperties()(52).Value : vse(0).GetDynamicBlockProperties()(52).Value = 10.0
                    Next
                    Dim b = Function(o As Object) CStr(k.masBLOCK2023(If(k.masBLOCK2023(1, 51).Handle = o.Handle, 1, 2), 39))
                    Dim bs = {b(vse(0)), b(vse(1))}
                    vse(0).GetDynamicBlockProperties()(52).Value = stoika
                    main.Activdoc.SendCommand("_SELECT" & vbCr & vbCr) : main.KOLObhandle = 0
                    Assert.Equal({"", "3500"}, bs)
                End Sub)
    End Sub
End Class
