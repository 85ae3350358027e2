' "Пересечение" on an older pole, then "Сохранить": the edit went only into a 2023 record made
' on that pole, so its attribute 14 (read by the main window, the window reopened and the crossings
' statement) and the line properties' copy kept the old crossing.
Public Class OlderPoleCrossingsAttributeTests

    <Fact>
    Public Sub OlderPoleKeepsEditInAttribute14()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim baza As String = Path.GetDirectoryName(GetType(OlderPoleCrossingsAttributeTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(baza, "База")
        Using start As New TELREVAN.Первоначальная()
            start.Show()
            Application.DoEvents()
            Dim doc As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(baza, "Файлы", "Шаблон файла ВЛ.dwg"))
            Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
            main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
            main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
            main.TextBox1.Text = "VL1"
            main.ПрефОоры.Text = "N-"
            main.НомОпоры.Text = "1"
            main.ComboBox19.Text = "трос"
            MainWindowTests.WithPicks({"0,0", "100,0", "200,0", ""}, Sub() main.ToolStripButton4.PerformClick())
            TELREVAN.My.MyProject.Forms.Меню.Hide()
            Dim opora = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Single(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso CDbl(e.InsertionPoint(0)) = 100)
            main.Obhandle = opora.Handle
            main.kolBLOK = 1
            main.svoistva(23) = "Пересечение №1*Автодорога*0*14*8*6*0*0"
            main.ToolStripButton25.PerformClick()
            Dim okno = TELREVAN.My.MyProject.Forms.Пересечение
            okno.DataGridView1(6, 0).Value = "19"
            okno.Button1.PerformClick()
            Dim zapis As String = "Пересечение №1*Автодорога***0*19*8*6*0*0*0"
            Assert.Equal({zapis, zapis, zapis, "0"}, {opora.GetAttributes()(14).TextString, main.svoistva(23), TELREVAN.My.MyProject.Forms.Корректировка_новая.masBLOCK2023(1, 41), CStr(opora.GetExtensionDictionary().Count)})
            main.Hide()
        End Using
    End Sub
End Class
