' The geometry page ("Геометрия опоры!") of an older pole drawn from the start shows the pole
' book's outline: the drawn pole has its outline (OPORANILED, as MAGOTVETV draws it), so the page
' finds it as the catalogue gives it and offers no "СООТВЕТСТВИЕ БАЗЕ ДАННЫХ!".
Public Class OlderPoleGeometryTests

    <Fact>
    Public Sub GeometryPageShowsThePoleBookOutline()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka As String = Path.GetDirectoryName(GetType(OlderPoleGeometryTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Using start As New TELREVAN.Первоначальная()
            start.Show()
            Application.DoEvents()
            Dim doc As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
            Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
            main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
            main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
            main.TextBox1.Text = "VL1" : main.ПрефОоры.Text = "N-" : main.НомОпоры.Text = "1"
            main.ComboBox19.Text = "трос"
            MainWindowTests.WithPicks({"0,0", "100,0", "200,0", ""}, Sub() main.ToolStripButton4.PerformClick())
            TELREVAN.My.MyProject.Forms.Меню.Hide()
            Dim opora = CType(doc.ModelSpace, IEnumerable).Cast(Of Object).First(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso CDbl(e.InsertionPoint(0)) = 100)
            Dim k = TELREVAN.My.MyProject.Forms.Корректировка_новая
            k.Show()
            doc.SendCommand("_SELECT" & vbCr & "(handent """ & opora.Handle & """)" & vbCr)
            main.Obhandle = ""
            k.GetType().GetMethod("Timer1_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(k, {k, EventArgs.Empty})
            Dim vid As String = "", kBaze As Boolean = True
            Dim zakryt As New Timer With {.Interval = 300}
            AddHandler zakryt.Tick, Sub()
                                        zakryt.Stop()
                                        Dim g = TELREVAN.My.MyProject.Forms.Корректировка_новая_геометрия
                                        vid = g.ComboBox4.Text : kBaze = g.Button1.Visible
                                        g.DialogResult = DialogResult.Cancel
                                    End Sub
            zakryt.Start()
            k.ToolStripButton2.PerformClick()
            Assert.Equal({"Круглая", "False"}, {vid, CStr(kBaze)})
            k.Hide()
            main.Hide()
        End Using
    End Sub
End Class
