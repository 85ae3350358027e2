' The express panel's protection zone fills the spacing cells of every pole group, a group whose
' poles carry no wire included.
Public Class ExpressPanelZoneSpacingTests
    <Fact>
    Public Sub GroupWithoutWiresGetsSpacingCells()
        ' The last pole's wire list is cleared in the drawing, as a user may do.
        Dim gruppy = Zapolnenie(Sub(opory) opory.Last.GetAttributes()(0).TextString = "")
        Assert.Equal({"СИП-2 3х35+1х54,6|300", "СИП-2 3х35+1х54,6|300", "СИП-2 3х35+1х54,6|300", "|-//-"}, gruppy)
    End Sub

    ' With twelve wires on the poles, the columns of wires 10 to 12 take their own wire's spacing,
    ' not that of wire 1 whose number their header also holds.
    <Fact>
    Public Sub EachOfTwelveWiresGetsItsOwnSpacing()
        Dim imena = Enumerable.Range(0, 12).Select(Function(i) ChrW(AscW("A"c) + i).ToString).ToArray()
        Dim gruppy = Zapolnenie(Sub(opory)
                                    For Each o In opory : o.GetAttributes()(0).TextString = String.Join(";", imena) : Next
                                    For Each r As DataGridViewRow In TELREVAN.My.MyProject.Forms.Первоначальная_База.DataGridView3.Rows
                                        If Not r.IsNewRow Then r.Cells(17).Value = String.Join("*", imena.Select(Function(n, i) n & "*0*" & (i + 1))) & "^"
                                    Next
                                End Sub)
        Assert.Equal(Enumerable.Repeat(String.Join("; ", imena) & "|1|2|3|4|5|6|7|8|9|10|11|12", 3), gruppy)
    End Sub

    ' Draws a four-pole line, lets pravka change its poles, runs the menu item and returns each
    ' pole group as "wire list|spacing|spacing…".
    Private Shared Function Zapolnenie(pravka As Action(Of List(Of Object))) As String()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(ExpressPanelZoneSpacingTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        Dim app As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application")
        main.Activdoc = app.Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        app.ActiveDocument = main.Activdoc
        main.TextBox1.Text = "PZ3" : main.ПрефОоры.Text = "N-" : main.НомОпоры.Text = "1"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        MainWindowTests.WithPicks({"100,0", "200,0", "300,60", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {0, 0, 0}, main.UGOL, "", main.starBlock))
        Dim opory = CType(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(b) b.ObjectName = "AcDbBlockReference" AndAlso b.HasAttributes AndAlso b.GetAttributes()(0).TextString = "СИП-2 3х35+1х54,6").ToList()
        pravka(opory)
        Dim panel = TELREVAN.My.MyProject.Forms.Экспресс_панель
        Dim zone = TELREVAN.My.MyProject.Forms.Охранная_зона
        panel.Namelinii = "PZ3"
        Dim gruppy As New List(Of String)
        Using closer As New Timer With {.Interval = 200}, user As New Ответчик(DialogResult.Yes)
            AddHandler closer.Tick, Sub()
                                        If zone.Visible Then
                                            closer.Stop()
                                            For r = 0 To zone.DataGridView2.RowCount - 1
                                                Dim s = CStr(zone.DataGridView2.Item(2, r).Tag)
                                                For c = 3 To zone.DataGridView2.ColumnCount - 1
                                                    s &= "|" & CStr(zone.DataGridView2.Item(c, r).Value)
                                                Next
                                                gruppy.Add(s)
                                            Next
                                            zone.Close()
                                        End If
                                    End Sub
            closer.Start()
            panel.GetType().GetMethod("ToolStripMenuItem13_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(panel, {panel, EventArgs.Empty})
        End Using
        Return gruppy.ToArray()
    End Function
End Class
