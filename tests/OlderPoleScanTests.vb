' The main window's scans of a drawn line's older poles (Блок_Опора_Нилед) into its pole array:
' MASSIV0 and MASSIVvib read a pole whose label has one line and the poles after it; MASSIV and MASSIVvib0
' tell the user when a pole can't be read.
Public Class OlderPoleScanTests
    ' The main window on a drawing of the line template with line L7 drawn, poles T-5 to T-8;
    ' the first pole's label is given the text label, and the messages shown by scan are returned.
    Private Shared Function Скан(label As String, scan As Action(Of TELREVAN.Form1, Object(,,))) As Tuple(Of Object(,,), List(Of String))
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(OlderPoleScanTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.Activdoc0 = main.Activdoc
        main.TextBox1.Text = "L7" : main.ПрефОоры.Text = "T-" : main.НомОпоры.Text = "5"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        For i As Integer = 0 To 200
            main.MassivPAM99(i, 0) = "" : main.MassivPAM99(i, 1) = 0
        Next
        MainWindowTests.WithPicks({"55,20", "125,20", "205,20", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {10, 20, 0}, main.UGOL, "", main.starBlock))
        Dim poles = CType(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(o) o.ObjectName = "AcDbBlockReference" AndAlso o.EffectiveName = "Блок_Опора_Нилед").ToArray()
        poles(0).GetAttributes()(1).TextString = label
        main.Activdoc.PickfirstSelectionSet.AddItems(poles)
        Dim trassa(20, 100, 11) As Object
        Dim messages As New List(Of String)
        Using answer As New Timer With {.Interval = 300}
            AddHandler answer.Tick, Sub()
                                        For Each box As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                                            messages.Add(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
                                            box.DialogResult = DialogResult.OK
                                        Next
                                    End Sub
            answer.Start()
            scan(main, trassa)
        End Using
        Return Tuple.Create(trassa, messages)
    End Function

    <Fact>
    Public Sub ScanReadsOneLineLabelAndPolesAfterIt()
        Dim result = Скан("T-5", Sub(main, trassa) main.MASSIV0(trassa, "L7", 0, New Object(20) {}, 1000))
        Assert.Equal({"5", "6", "7", "8"}, Enumerable.Range(5, 4).Select(Function(n) CStr(result.Item1(n, 100, 2))).ToArray())
        Assert.Equal("", result.Item1(5, 100, 6))
    End Sub

    <Fact>
    Public Sub SelectedScanReadsOneLineLabelAndPolesAfterIt()
        Dim result = Скан("T-5", Sub(main, trassa) main.MASSIVvib(trassa, "L7", 0, New Object(20) {}, 1000))
        Assert.Equal({"5", "6", "7", "8"}, Enumerable.Range(5, 4).Select(Function(n) CStr(result.Item1(n, 100, 2))).ToArray())
    End Sub

    <Fact>
    Public Sub ScanTellsPoleNotRead()
        Dim result = Скан("{\LT-}\PА1", Sub(main, trassa) main.MASSIV(trassa, "L7", 0, New Object(20) {}, 1000))
        Assert.Contains(result.Item2, Function(m) m.StartsWith("Не удалось прочитать опоры: "))
    End Sub

    <Fact>
    Public Sub SelectedScanTellsPoleNotRead()
        Dim result = Скан("{\LT-}\PА1", Sub(main, trassa) main.MASSIVvib0(trassa, "L7", 0, New Object(20) {}, 1000))
        Assert.Contains(result.Item2, Function(m) m.StartsWith("Не удалось прочитать опоры: "))
    End Sub
End Class
