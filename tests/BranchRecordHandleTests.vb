' A subscriber branch (one or three phases) drawn ("Ответвление") from a 2023 pole while the line properties show
' that pole keeps its own handle in its record: the properties' timer, ticking while the branch wire
' window is open, puts the shown pole's handle in Form1.Obhandle, and the record took that one, so
' "Выбор / поиск опоры!" on the whole route selected the main pole in the branch's place.
Public Class BranchRecordHandleTests

    <Fact>
    Public Sub BranchRecordKeepsItsOwnHandle()
        For Each tri In {DialogResult.No, DialogResult.Yes}
            Narisovat(tri)
        Next
    End Sub

    Private Shared Sub Narisovat(tri As DialogResult)
        Dim baza As String = Path.GetDirectoryName(GetType(BranchRecordHandleTests).Assembly.Location)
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
            ' The pole chosen in the drawing, shown by the line properties.
            doc.SendCommand("_SELECT" & vbCr & "(handent """ & opora.Handle & """)" & vbCr)
            Dim k = TELREVAN.My.MyProject.Forms.Корректировка_новая
            k.Show()
            ' The questions answered as a user would (the phases asked, no other branch), the branch wire
            ' window left open for a second, as long as the user takes to read it.
            Dim nachalo As DateTime = DateTime.Now
            Dim otvet As New Timer With {.Interval = 200}
            AddHandler otvet.Tick, Sub()
                                       For Each okno As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Visible AndAlso o.Modal).ToList()
                                           If okno.GetType().Name <> "MessageBoxForm" Then
                                               If (DateTime.Now - nachalo).TotalSeconds > 1.5 Then CType(okno.AcceptButton, Button).PerformClick()
                                               Continue For
                                           End If
                                           Dim tekst As String = okno.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(okno)
                                           okno.DialogResult = If(tekst = "Трёхфазное ответвление?", tri, If(tekst.StartsWith("ПОСТРОИТЬ"), DialogResult.No, DialogResult.Yes))
                                       Next
                                   End Sub
            otvet.Start()
            MainWindowTests.WithPicks({opora.Handle, "100,-20", ""}, Sub() main.ToolStripButton10.PerformClick())
            otvet.Stop()
            k.Hide()
            Dim vetv = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbBlockReference").Except(opory).Single()
            k.InfoBLOCK2023(vetv, 301)
            Assert.Equal(CStr(vetv.Handle), k.masBLOCK2023(301, 8))
            main.Hide()
        End Using
    End Sub
End Class
