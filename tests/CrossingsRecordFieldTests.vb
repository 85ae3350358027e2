' "Пересечение" on a 2023 pole, then "Сохранить": the crossings went into the record's field 23,
' the pole's branches ("Ответвления"), so its branch list was lost and its crossings ("Пересечения",
' field 41, which the line properties and the conversion of an older pole read) stayed as they were.
Public Class CrossingsRecordFieldTests

    <Fact>
    Public Sub CrossingsSavedInTheirOwnField()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim baza As String = Path.GetDirectoryName(GetType(CrossingsRecordFieldTests).Assembly.Location)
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
            MainWindowTests.WithPicks({"0,0", "100,0", "200,0", ""}, Sub() main.ToolStripButton4.PerformClick())
            TELREVAN.My.MyProject.Forms.Меню.Hide()
            Dim opory = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbBlockReference").ToList()
            Dim opora = opory.Single(Function(p) CDbl(p.InsertionPoint(0)) = 100)
            Dim vetv As String = opory.Single(Function(p) CDbl(p.InsertionPoint(0)) = 200).Handle
            ' The pole's record lists a branch.
            main.InfoBLOCK2023(opora, 300)
            main.masBLOCK2023(300, 23) = vetv
            main.SOHRAN2023(opora, 300)
            ' The pole chosen, its crossing shown in the window and its distance changed by the user.
            main.Obhandle = opora.Handle
            main.kolBLOK = 1
            main.svoistva(23) = "1*Автодорога*Асфальт*Бетон*0,3*12*8*4,5*7*1*3"
            main.ToolStripButton25.PerformClick()
            Dim okno = TELREVAN.My.MyProject.Forms.Пересечение
            okno.DataGridView1(6, 0).Value = "15"
            okno.Button1.PerformClick()
            main.InfoBLOCK2023(opora, 300)
            Assert.Equal({vetv, "1*Автодорога*Асфальт*Бетон*0,3*15*8*4,5*7*1*3"}, {main.masBLOCK2023(300, 23), main.masBLOCK2023(300, 41)})
            main.Hide()
        End Using
    End Sub
End Class
