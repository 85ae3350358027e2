Public Class LinePropertiesTests
    ' The specification window as the program holds it, filled the way Корректировка_новая fills
    ' it for one pole: one wire row, one work, one subscriber branch.
    Private Shared Function Заполнить() As TELREVAN.Спецификация
        Dim s = TELREVAN.My.MyProject.Forms.Спецификация
        s.BAZADAN()
        s.forma = 20
        s.DataGridView1.RowCount = 1
        s.DataGridView1(0, 0).Value = "СИП-2 3х35"
        s.DataGridView1(1, 0).Value = "1"
        s.DataGridView1(2, 0).Value = "шт."
        s.DataGridView1(3, 0).Value = "а"
        s.DataGridView7.Rows.Add("Установка опоры", "1", "шт.", "")
        s.otvetv = "3ф*СИП-4 4х16 (3ф.);1*12"
        s.DataGridView2.Rows.Add("Абонентское ответвление (3-фазное)", "СИП-4 4х16", "15", Nothing, "2")
        Return s
    End Function

    ' The corrected specification goes back to the pole being corrected and its block, in
    ' the formats that the block keeps (a stand "mark*maker*qty*unit", works four fields a row,
    ' branches with the chosen phase and count).
    <Fact>
    Public Sub SavedSpecificationReachesThePole()
        Dim doc As Object = Чертеж()
        Dim block As Object = Опора(doc, 0, "1")
        Dim s = Заполнить()
        s.DataGridView1(0, 0).Value = "SO 158 НИЛЕД"
        s.ToolStripComboBox1.Text = "1-фазное (фаза №2)"
        Dim f = TELREVAN.My.MyProject.Forms.Form1
        f.kolBLOK = 1
        f.koffBL = 50
        f.BlockPAM = block
        Dim k = TELREVAN.My.MyProject.Forms.Корректировка_новая
        k.Kolvl = 1
        s.SOHRSPEC()
        Dim pole = k.masBLOCK2023
        Assert.Equal("SO 158*НИЛЕД*1*шт.", pole(1, 7))
        Assert.Equal("а", pole(1, 19))
        Assert.Equal("Установка опоры*1*шт.*", pole(1, 18))
        Assert.Equal("3ф*СИП-4 4х16 (1ф.№2);2*15", pole(1, 40))
        Assert.Equal("0", pole(1, 16))
        Assert.Equal("SO 158*НИЛЕД*1*шт.", f.svoistva(11))
        k.InfoBLOCK2023(block, 300)
        Assert.Equal({"SO 158*НИЛЕД*1*шт.", "Установка опоры*1*шт.*"}, {pole(300, 7), pole(300, 18)})
        doc.Close(False)
    End Sub

    ' Branches that differ between the selected poles stay as they are unless the user replaces
    ' them for all.
    <Fact>
    Public Sub DifferingBranchesAreKeptUntilReplaced()
        Dim s = Заполнить()
        s.forma = 2
        s.KofDOP = 1
        Dim f = TELREVAN.My.MyProject.Forms.Form1
        f.svoistva(12) = "*РАЗНЫЕ*"
        s.SOHRSPEC()
        Assert.Equal("*РАЗНЫЕ*", f.svoistva(12))
        s.ToolStripButton5.PerformClick()
        s.SOHRSPEC()
        Assert.Equal("3ф*СИП-4 4х16;2*15", f.svoistva(12))
    End Sub

    ' A subscriber record is shown row by row and written back unchanged.
    <Fact>
    Public Sub SubscriberRecordRoundTrips()
        Dim s = Заполнить()
        s.forma = 2
        Const Запись As String = "Абоненты]*1*2*Узел учёта^1#Иванов#1ф#5#20#АВВГ 2х4#a*1*шт."
        s.Abonent = Запись
        s.ABONENTY()
        Assert.Equal(0, s.VID)
        Assert.Equal("Иванов", s.DataGridView5(1, 0).Value)
        s.SOHRSPEC()
        Assert.Equal(Запись, TELREVAN.My.MyProject.Forms.Form1.svoistva(12))
    End Sub

    ' After the dialog the callers call BAZADAN: the grids are empty again and the extra-line
    ' columns (5 on) of DataGridView4 are gone.
    <Fact>
    Public Sub BazadanClearsTheForm()
        Dim s = Заполнить()
        s.DataGridView4.Columns.Add("Л1", "Л1")
        s.BAZADAN()
        Assert.Equal(0, s.DataGridView1.Rows.Count + s.DataGridView2.Rows.Count + s.DataGridView7.Rows.Count)
        Assert.Equal(5, s.DataGridView4.ColumnCount)
        Assert.Equal("", s.otvetv)
    End Sub

    ' A drawing of the CAD stand-in with the 2023 pole block, active in the CAD that the program
    ' finds.
    Private Shared Function Чертеж() As Object
        Dim block As New Text.StringBuilder("BLOCK" & vbTab & "Блок_ЛЭП_ПРО_Опора2023" & vbLf)
        For i As Integer = 0 To 20
            block.Append(vbTab & "ATTDEF" & vbTab & "A" & i & vbTab & vbLf)
        Next
        For i As Integer = 0 To 79
            block.Append(vbTab & "DYNPROP" & vbTab & "P" & i & vbTab & "0" & vbLf)
        Next
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_j6_" & Guid.NewGuid().ToString("N") & ".dwg")
        IO.File.WriteAllText(file, "TELREVAN CAD stand-in drawing" & vbLf & block.ToString())
        Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
        Dim doc As Object = app.Documents.Open(file)
        IO.File.Delete(file)
        app.ActiveDocument = doc
        ' The attribute layer comes with the shipped template, as the main window brings it in.
        TELREVAN.My.MyProject.Forms.Form1.Activdoc = doc
        TELREVAN.My.MyProject.Forms.Form1.InsertBlock(Path.Combine(Path.GetDirectoryName(GetType(LinePropertiesTests).Assembly.Location), "Файлы", "Шаблон файла ВЛ.dwg"), 0)
        Return doc
    End Function

    ' A pole of line Л1 at (x, 0) with the record the program keeps in it (SOHRAN2023).
    Private Shared Function Опора(doc As Object, x As Double, nomer As String) As Object
        Dim pole As Object = doc.ModelSpace.InsertBlock(New Double() {x, 0, 0}, "Блок_ЛЭП_ПРО_Опора2023", 1, 1, 1, 0)
        pole.Layer = "Л1"
        Dim k = TELREVAN.My.MyProject.Forms.Корректировка_новая
        For i As Integer = 0 To 50
            k.masBLOCK2023(1, i) = If(i = 31 Or i = 38 Or i = 39, "0", "")
        Next
        k.masBLOCK2023(1, 1) = nomer
        k.masBLOCK2023(1, 3) = "ВЛИ 0,4кВ СИП"
        k.masBLOCK2023(1, 10) = "Л1"
        k.masBLOCK2023(1, 20) = "50"
        k.masBLOCK2023(1, 26) = "1. Стойка"
        k.masBLOCK2023(1, 32) = "Основная трасса"
        k.SOHRAN2023(pole, 1)
        Return pole
    End Function

    ' The form's timer reads what is selected in the drawing, as it does every tick.
    Private Shared Sub Прочитать(k As TELREVAN.Корректировка_новая)
        TELREVAN.My.MyProject.Forms.Form1.progIDstr = "AutoCAD.Application"
        TELREVAN.My.MyProject.Forms.Form1.Obhandle = ""
        k.GetType().GetMethod("Timer1_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(k, {k, EventArgs.Empty})
    End Sub

    ' The pole selected in the drawing is read into the line properties; its grade, ground
    ' mark, installed length and wire leader corrected there reach the pole, and the drawing
    ' saved and opened again keeps them.
    <Fact>
    Public Sub CorrectedPoleReachesSavedDrawing()
        Dim doc As Object = Чертеж()
        Dim pole As Object = Опора(doc, 50, "2")
        doc.SendCommand("_SELECT" & vbCr & "(handent """ & pole.Handle & """)" & vbCr)
        Dim k = TELREVAN.My.MyProject.Forms.Корректировка_новая
        k.Show()
        Прочитать(k)
        Assert.Equal({"Л1", "2", "50"}, {k.TextBox6V.Text, k.TextBox2V.Text, k.TextBox4V.Text})
        k.ComboBox4V.SelectedIndex = k.ComboBox4V.Items.Add("П1")
        k.TextBox3V.Text = "103,75"
        k.TextBox4V.Text = "55"
        k.Button100.PerformClick()
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_j6_" & Guid.NewGuid().ToString("N") & ".dwg")
        doc.SaveAs(file)
        Dim back As Object = doc.Application.Documents.Open(file)
        IO.File.Delete(file)
        Dim saved As Object = back.HandleToObject(pole.Handle)
        k.InfoBLOCK2023(saved, 300)
        Assert.Equal({"П1", "103,75", "55", "8. Стойка (выноска)"}, {k.masBLOCK2023(300, 2), k.masBLOCK2023(300, 24), k.masBLOCK2023(300, 20), k.masBLOCK2023(300, 26)})
        Assert.Equal("П1", saved.GetAttributes()(0).TextString)
        Assert.Equal("8. Стойка (выноска)", CStr(saved.GetDynamicBlockProperties()(5).Value))
        k.Hide()
        back.Close(False)
        doc.Close(False)
    End Sub

    ' The stand of a pole takes its variant with or without the wire leader, or the pole alone
    ' when the wire is taken away; a pole alone keeps its variant when the leader is switched,
    ' and gets the wire back without the leader once it is off.
    <Fact>
    Public Sub LeaderAndWireSwitchTheStandVariant()
        Dim doc As Object = Чертеж()
        Dim pole As Object = Опора(doc, 0, "1")
        Dim k = TELREVAN.My.MyProject.Forms.Корректировка_новая
        Dim f = TELREVAN.My.MyProject.Forms.Form1
        f.Activdoc = doc
        f.BlockPAM = pole
        f.varAttributesBlPAM = pole.GetAttributes()
        f.vardynamicblockpropertiesBlPAM = pole.GetDynamicBlockProperties()
        f.kolBLOK = 1
        f.koffBL = 50
        k.Show()
        k.Kolvl = 1
        k.masBLOCK2023(1, 26) = "2. Стойка + 1 подкос"
        k.koff = 0
        k.Button100.Text = "ВЫКЛ"
        k.CheckBox1.Checked = True
        k.Button100.PerformClick()
        Assert.Equal("9. Стойка + 1 подкос (выноска)", k.masBLOCK2023(1, 26))
        k.CheckBox1.Checked = False
        Assert.Equal("6. Стойка + 1 подкос (только опора)", k.masBLOCK2023(1, 26))
        k.Button100.PerformClick()
        Assert.Equal("6. Стойка + 1 подкос (только опора)", k.masBLOCK2023(1, 26))
        k.CheckBox1.Checked = True
        Assert.Equal({"2. Стойка + 1 подкос", "ВЫКЛ"}, {k.masBLOCK2023(1, 26), k.Button100.Text})
        Assert.Equal("2. Стойка + 1 подкос", CStr(pole.GetDynamicBlockProperties()(5).Value))
        k.Hide()
        doc.Close(False)
    End Sub
End Class
