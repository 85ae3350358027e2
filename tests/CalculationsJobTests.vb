Public Class CalculationsJobTests
    ' Grounding ("Расчет заземления"): a contour 10 x 5 m of rods 14 mm x 1,5 m (k1 = 1,5) in
    ' soil of 100 over 60 Ом·м (upper layer 1 m, depth 0,5 m), strip 50 mm (k2 = 2), Rн = 10 Ом:
    ' ρ = 69,23, Rв = 62,47, Rг = 30,39 (nг = 0,27), rods' share 30,39·10/20,39 = 14,90 Ом. Their
    ' count takes the rods' contour coefficient: 10 rods, nв = 0,55 (10·0,55·14,90 > 62,47), so
    ' 62,47/(14,90·0,55) = 7,6, 8 rods; the strip's table (nв = 0,27, 16 rods) is not theirs.
    <Fact>
    Public Sub GroundingContourCountsRodsByTheRodsCoefficient()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Using f As New TELREVAN.Form2()
            f.Show()
            f.ComboBox35.SelectedIndex = 0 : f.ComboBox36.SelectedIndex = 0 : f.ComboBox350.SelectedIndex = 0
            f.TextBox60.Text = "10" : f.TextBox61.Text = "1" : f.TextBox62.Text = "100" : f.TextBox63.Text = "60"
            f.TextBox64.Text = "14" : f.TextBox70.Text = "1,5" : f.TextBox65.Text = "1,5"
            f.TextBox67.Text = "50" : f.TextBox68.Text = "0,5" : f.TextBox66.Text = "2"
            f.TextBox71.Text = "10" : f.TextBox69.Text = "5"
            f.ToolStripButton41.PerformClick()
            Assert.Equal({"62,47 Ом", "30,39 Ом", "14,90 Ом"}, {f.Label236.Text, f.Label242.Text, f.Label247.Text})
            Assert.Equal("8", f.Label248.Text)
            Assert.Equal(": где, nв = 0,55", f.Label249.Text)
        End Using
    End Sub

    ' A climatic coefficient that is no number ("2,,5" passes the box's filter of digits and
    ' commas) stops the grounding calculation with its error; no "РАСЧЕТ выполнен!!!" toast.
    <Fact>
    Public Sub GroundingCoefficientThatIsNoNumberShowsTheErrorAndNoToast()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Using f As New TELREVAN.Form2()
            f.Show()
            f.ComboBox35.SelectedIndex = 0 : f.ComboBox36.SelectedIndex = 0 : f.ComboBox350.SelectedIndex = 0
            f.TextBox60.Text = "10" : f.TextBox61.Text = "1" : f.TextBox62.Text = "100" : f.TextBox63.Text = "60"
            f.TextBox64.Text = "14" : f.TextBox70.Text = "1,5" : f.TextBox65.Text = "1,5"
            f.TextBox67.Text = "50" : f.TextBox68.Text = "0,5" : f.TextBox66.Text = "2,,5"
            f.TextBox71.Text = "10" : f.TextBox69.Text = "5"
            Dim toasts = Application.OpenForms.OfType(Of TELREVAN.ToastForm)().Count()
            Dim captions As New List(Of String)
            Using answer As New Timer With {.Interval = 300}
                AddHandler answer.Tick, Sub()
                                            For Each box As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList()
                                                captions.Add(box.Text) : box.DialogResult = DialogResult.OK
                                            Next
                                        End Sub
                answer.Start()
                f.ToolStripButton41.PerformClick()
            End Using
            Assert.Equal({"Ошибка"}, captions)
            Assert.Equal(toasts, Application.OpenForms.OfType(Of TELREVAN.ToastForm)().Count())
        End Using
    End Sub

    ' Mechanical calculation after the final specification: the line drawn from the start (one
    ' wire, СИП-2 3х35+1х54,6), its general specification formed, then "ЗАПОЛНИТЬ" gives the wire's
    ' parameters in full: 17,5 kN over the 54,6 mm² neutral, 0,4·17500/54,6 = 128,21 MPa. Forming
    ' the specification leaves the wire row chosen in the list (rr) as it was. The drawn poles
    ' carry their ground mark 0, so "РАСЧЕТ" (Москва, terrain B) goes on to the sag over the
    ' 100 m span: 13,58 N/m with ice at 124,80 MPa on 54,6 mm², 2,49 m.
    <Fact>
    Public Sub WireParametersFillAfterFinalSpecification()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(CalculationsJobTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.TextBox1.Text = "VL1" : main.ПрефОоры.Text = "N-" : main.НомОпоры.Text = "1"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        For i As Integer = 0 To 200
            main.MassivPAM99(i, 0) = "" : main.MassivPAM99(i, 1) = 0
        Next
        MainWindowTests.WithPicks({"100,0", "200,0", "300,60", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {0, 0, 0}, main.UGOL, "", main.starBlock))
        Dim f = TELREVAN.My.MyProject.Forms.Form2
        f.Activdoc = main.Activdoc
        f.Show()
        Do While f.BackgroundWorker1.IsBusy
            Application.DoEvents()
        Loop
        Application.DoEvents()
        Dim otvet As New Timer With {.Interval = 300}
        AddHandler otvet.Tick, Sub()
                                   For Each okno As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.GetType().Name = "MessageBoxForm").ToList()
                                       okno.DialogResult = DialogResult.Yes
                                   Next
                               End Sub
        otvet.Start()
        Dim z As Integer = 0, oshibki As String = ""
        f.Zapolnenie10("VL1", z, oshibki)
        f.ToolStripButton33.PerformClick()
        f.ComboBox9.Text = "VL1" : f.TextBox30.Text = "N-1" : f.TextBox31.Text = "N-2"
        f.ToolStripButton30.PerformClick()
        Assert.Equal({"0", "0"}, {f.TextBox26.Text, f.TextBox27.Text})
        f.ComboBox1.Text = "B" : f.ComboBox2.SelectedIndex = f.ComboBox2.Items.IndexOf("Москва")
        f.ToolStripButton28.PerformClick()
        otvet.Stop()
        Assert.Equal({"СИП-2 3х35+1х54,6", "17,5", "128,21"}, {CStr(f.DataGridView8(0, 0).Value), CStr(f.DataGridView9(1, 9).Value), CStr(f.DataGridView9(1, 10).Value)})
        Assert.Contains(f.DataGridView11.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells(0).Value) = "Максимальная стрела провеса, м" And CStr(r.Cells(1).Value) = "2,49")
        f.Hide()
    End Sub
End Class
