' The main window's "Развернуть трассу" on a drawn line of two poles whose first pole is not of the
' main line: the reversal can't go on, so it tells the user and leaves no half-read line behind.
Public Class MainWindowRouteReversalTests
    ' Starts the program and draws line L (poles T-5, T-6), once.
    Private Shared Sub Линия()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(MainWindowRouteReversalTests).Assembly.Location)
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        If main.Activdoc Is Nothing Then
            TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
            Dim start As New TELREVAN.Первоначальная()
            start.Show()
            Application.DoEvents()
            main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
            main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
            main.progIDstr = "AutoCAD.Application"
            main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
            main.put = Path.Combine(papka, "Файлы") & Path.DirectorySeparatorChar
            main.TextBox1.Text = "L" : main.ПрефОоры.Text = "T-" : main.НомОпоры.Text = "5"
            main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
            main.UGOL = 1000 : main.RIS = 0
            MainWindowTests.WithPicks({"110,20", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {10, 20, 0}, main.UGOL, "", main.starBlock))
            main.ComboBox6.Text = "L"
            main.Namelinii = "L"
        End If
    End Sub

    <Fact>
    Public Sub ReversalThatCannotGoOnTellsUser()
        Линия()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        Dim poles = CType(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(b) b.ObjectName = "AcDbBlockReference" AndAlso b.HasAttributes AndAlso CStr(b.GetAttributes()(1).TextString).Contains("{\LT-")).ToList()
        Dim texts = poles.Select(Function(b) CType(b.GetAttributes(), IEnumerable).Cast(Of Object)().Select(Function(a) CStr(a.TextString)).ToArray()).ToList()
        poles.Single(Function(b) CStr(b.GetAttributes()(1).TextString).Contains("{\LT-5}")).GetAttributes()(6).TextString = "Ответвление"
        Dim messages As New List(Of String)
        Dim vsya = main.RadioButton1.Checked
        main.RadioButton1.Checked = True
        Try
            Using answer As New Timer With {.Interval = 300}
                AddHandler answer.Tick, Sub()
                                            For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList()
                                                messages.Add(dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dialog))
                                                dialog.DialogResult = DialogResult.Yes
                                            Next
                                        End Sub
                answer.Start()
                main.ToolStripMenuItem17.PerformClick()
            End Using
        Finally
            main.RadioButton1.Checked = vsya
            For p = 0 To poles.Count - 1
                For a = 0 To texts(p).Length - 1
                    poles(p).GetAttributes()(a).TextString = texts(p)(a)
                Next
            Next
        End Try
        Assert.Contains(messages, Function(m) m.StartsWith("Не удалось развернуть трассу: "))
        Assert.Equal(0, main.DataGridView10.RowCount)
    End Sub
End Class
