' The express panel (Экспресс_панель) and the dialogs it opens, run through the panel's own
' menu items on the program's default instances.
Public Class ExpressPanelTests
    ' Answers the modal dialog that the click opens, then returns what the answer read from it.
    Private Shared Function Answer(Of T As Form)(click As Action, act As Func(Of T, Object)) As Object
        Dim result As Object = Nothing
        Using timer As New Timer With {.Interval = 200}
            AddHandler timer.Tick, Sub()
                                       Dim dialog = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                                       If dialog Is Nothing OrElse Not dialog.Visible Then Exit Sub
                                       timer.Stop()
                                       result = act(dialog)
                                   End Sub
            timer.Start()
            click()
        End Using
        Return result
    End Function

    ' "Длины пролётов..." shows the main window's spans; a common step typed in the last box goes
    ' to every span but the subscriber span, and Применить writes them back.
    <Fact>
    Public Sub CommonStepReachesTheSpans()
        Dim main = TELREVAN.My.MyProject.Forms.Form1
        For i = 0 To 13
            main.DLINAPROLET(i) = i + 1
        Next
        Dim panel = TELREVAN.My.MyProject.Forms.Экспресс_панель
        Dim shown = Answer(Of TELREVAN.Длина_пролёта)(Sub() panel.ToolStripMenuItem62.PerformClick(),
                                                    Function(d)
                                                        Dim before = d.TextBox3.Text
                                                        d.TextBox14.Text = "45,5"
                                                        d.Button1.PerformClick()
                                                        Return before
                                                    End Function)
        Assert.Equal("3", shown)
        Assert.Equal(45.5, main.DLINAPROLET(0))
        Assert.Equal(45.5, main.DLINAPROLET(10))
        Assert.Equal(12.0, main.DLINAPROLET(11))
        Assert.Equal(45.5, main.DLINAPROLET(13))
    End Sub

    ' Filling the boxes (kk = 1) must not spread the stored common step over differing spans.
    <Fact>
    Public Sub OpeningKeepsDifferingSpans()
        Dim main = TELREVAN.My.MyProject.Forms.Form1
        For i = 0 To 13
            main.DLINAPROLET(i) = i + 1
        Next
        Dim panel = TELREVAN.My.MyProject.Forms.Экспресс_панель
        Dim spans = Answer(Of TELREVAN.Длина_пролёта)(Sub() panel.ToolStripMenuItem62.PerformClick(),
                                                    Function(d)
                                                        Dim texts = {d.TextBox1.Text, d.TextBox11.Text, d.TextBox14.Text}
                                                        d.Close()
                                                        Return texts
                                                    End Function)
        Assert.Equal({"1", "11", "14"}, spans)
    End Sub

    ' "Список проектов..." lists the remembered projects whose folder holds Штамп.txt; opening
    ' one puts it first in the setting.
    <Fact>
    Public Sub ProjectListShowsExistingProjectsAndRemembersTheChoice()
        Dim root = Path.Combine(Path.GetTempPath(), "telrevan_proj_" & Guid.NewGuid().ToString("N"))
        Dim first = Path.Combine(root, "Первый"), second = Path.Combine(root, "Второй")
        For Each d In {first, second}
            Directory.CreateDirectory(d)
            File.WriteAllText(Path.Combine(d, "Штамп.txt"), "")
        Next
        TELREVAN.My.MySettings.Default.Списокпроектов = "1#" & first & "*ВЛ-0,4 кВ^" & Path.Combine(root, "Нет") & "*x^" & second & "*КЛ-10 кВ"
        Dim panel = TELREVAN.My.MyProject.Forms.Экспресс_панель
        Dim names = Answer(Of TELREVAN.Список_проектов)(Sub() panel.ToolStripMenuItem68.PerformClick(),
                                                      Function(d)
                                                          Dim listed = d.DataGridView10.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)).ToArray()
                                                          d.DataGridView10.CurrentCell = d.DataGridView10(1, 1)
                                                          d.Button1.PerformClick()
                                                          Return listed
                                                      End Function)
        Assert.Equal({"Первый", "Второй"}, names)
        Assert.Equal("1#" & second & "*КЛ-10 кВ^" & first & "*ВЛ-0,4 кВ", TELREVAN.My.MySettings.Default.Списокпроектов)
    End Sub

    ' Оформить трассу asks for the settings first; closing them without Оформить changes nothing.
    <Fact>
    Public Sub DecorationStopsWhenSettingsAreCancelled()
        Dim drawing = Path.Combine(Path.GetTempPath(), "telrevan_ep_" & Guid.NewGuid().ToString("N") & ".dwg")
        File.WriteAllText(drawing, "TELREVAN CAD stand-in drawing" & vbLf)
        TELREVAN.Marshal.GetActiveObject("AutoCAD.Application").Documents.Open(drawing)
        TELREVAN.My.MyProject.Forms.Form1.progIDstr = "AutoCAD.Application"
        Dim panel = TELREVAN.My.MyProject.Forms.Экспресс_панель
        panel.Namelinii = "ВЛ-1"
        Dim asked = Answer(Of TELREVAN.Оформление_настройки)(Sub() panel.ToolStripMenuItem34.PerformClick(),
                                                           Function(d)
                                                               d.Button2.PerformClick()
                                                               Return True
                                                           End Function)
        Assert.Equal(True, asked)
        Assert.Equal(0, TELREVAN.My.MyProject.Forms.Оформление_настройки.MOZHNO)
    End Sub
    ' Range mode (index 1): pole numbers "from" and "to" become comparable keys, part by part;
    ' an empty "to" means no upper limit.
    <Fact>
    Public Sub PoleRangeBecomesComparableKeys()
        Dim panel = TELREVAN.My.MyProject.Forms.Экспресс_панель
        panel.ToolStripComboBox1.SelectedIndex = 1
        panel.ToolStripTextBox2.Text = "5-2-7"
        panel.ToolStripTextBox3.Text = "12/3"
        Dim low As Double = 0, high As Double = 10 ^ 8, range As Integer = 0
        panel.MINMAS(low, high, range)
        Assert.Equal({502007.0, 1200003.0}, {low, high})
        Assert.Equal(1, range)
        panel.ToolStripTextBox3.Text = ""
        high = 5
        panel.MINMAS(low, high, range)
        Assert.Equal(10 ^ 8, high)
    End Sub
    ' Typed numbers (CSIFRA, behind every number box): a point becomes the decimal comma, only the
    ' first comma stays, a minus stays only in front, a leading comma goes.
    <Theory>
    <InlineData("1.2.3", "1,23")>
    <InlineData("5-4", "54")>
    <InlineData("-3.5", "-3,5")>
    <InlineData(",7", "7")>
    Public Sub TypedNumbersAreNormalised(typed As String, expected As String)
        Using box As New TextBox With {.Text = typed}
            TELREVAN.My.MyProject.Forms.Охранная_зона.CSIFRA(box)
            Assert.Equal(expected, box.Text)
        End Using
    End Sub

    ' Choosing the line: the main window's line list holds the layers of the drawing's pole
    ' blocks once its route tab is opened, and the panel's "Выберите линию!" offers them.
    <Fact>
    Public Sub PanelOffersTheDrawingsLines()
        Dim drawing = Path.Combine(Path.GetTempPath(), "telrevan_ep_" & Guid.NewGuid().ToString("N") & ".dwg")
        File.WriteAllText(drawing, "TELREVAN CAD stand-in drawing" & vbLf & "BLOCK" & vbTab & "Блок_ЛЭП_ПРО_Опора2023" & vbLf & "BLOCK" & vbTab & "Рамка" & vbLf)
        Dim doc As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application").Documents.Open(drawing)
        File.Delete(drawing)
        For Each pole In {"ВЛ-2", "ВЛ-1", "ВЛ-2", "Рамки"}
            doc.ModelSpace.InsertBlock(New Double() {0, 0, 0}, If(pole = "Рамки", "Рамка", "Блок_ЛЭП_ПРО_Опора2023"), 1, 1, 1, 0).Layer = pole
        Next
        Dim main = TELREVAN.My.MyProject.Forms.Form1
        main.Activdoc = doc
        ' The route tab is opened; a tab control with no window yet raises no event itself.
        main.TabControl1.SelectedIndex = 2
        GetType(TabControl).GetMethod("OnSelectedIndexChanged", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main.TabControl1, {EventArgs.Empty})
        Dim until = Date.Now.AddSeconds(10)
        Do While (main.BackgroundWorker1.IsBusy OrElse main.ComboBox6.Items.Contains("Идет обработка файла...!")) AndAlso Date.Now < until
            Application.DoEvents()
        Loop
        Assert.Equal({"ВЛ-1", "ВЛ-2"}, main.ComboBox6.Items.Cast(Of Object).Select(Function(o) CStr(o)).ToArray())
        Dim panel = TELREVAN.My.MyProject.Forms.Экспресс_панель
        panel.ToolStripDropDownButton3.ShowDropDown()
        Assert.Equal({"ВЛ-1", "ВЛ-2"}, panel.ToolStripDropDownButton3.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray())
        panel.ToolStripDropDownButton3.DropDownItems(1).PerformClick()
        Assert.Equal("ВЛ-2", panel.Namelinii)
    End Sub
    ' Opening the panel refills the main window's line list and keeps the line chosen there.
    <Fact>
    Public Sub OpeningThePanelKeepsTheChosenLine()
        Dim drawing = Path.Combine(Path.GetTempPath(), "telrevan_ep_" & Guid.NewGuid().ToString("N") & ".dwg")
        File.WriteAllText(drawing, "TELREVAN CAD stand-in drawing" & vbLf & "BLOCK" & vbTab & "Блок_ЛЭП_ПРО_Опора2023" & vbLf)
        Dim doc As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application").Documents.Open(drawing)
        File.Delete(drawing)
        For Each pole In {"ВЛ-1", "ВЛ-2"}
            doc.ModelSpace.InsertBlock(New Double() {0, 0, 0}, "Блок_ЛЭП_ПРО_Опора2023", 1, 1, 1, 0).Layer = pole
        Next
        Dim main = TELREVAN.My.MyProject.Forms.Form1
        main.progIDstr = "AutoCAD.Application"
        main.ComboBox6.Items.Clear()
        main.ComboBox6.Items.AddRange({"ВЛ-1", "ВЛ-2"})
        main.ComboBox6.SelectedIndex = 1
        TELREVAN.My.MyProject.Forms.Экспресс_панель = Nothing
        Dim panel = TELREVAN.My.MyProject.Forms.Экспресс_панель
        panel.Show()
        Dim until = Date.Now.AddSeconds(10)
        Do While main.BackgroundWorker1.IsBusy AndAlso Date.Now < until
            Application.DoEvents()
        Loop
        Application.DoEvents()
        panel.Close()
        Assert.Equal({"ВЛ-1", "ВЛ-2"}, main.ComboBox6.Items.Cast(Of Object).Select(Function(o) CStr(o)).ToArray())
        Assert.Equal("ВЛ-2", main.ComboBox6.Text)
        Assert.Equal("ВЛ-2", main.Namelinii)
    End Sub
    ' The project's data: the panel's "ПРОЕКТ" opens it, and it opens again at the size it was
    ' closed at.
    <Fact>
    Public Sub ProjectDataOpensAtTheSizeItWasClosedAt()
        Dim panel = TELREVAN.My.MyProject.Forms.Экспресс_панель
        panel.ToolStripButton24.PerformClick()
        Dim data = TELREVAN.My.MyProject.Forms.ПРОЕКТ
        Assert.True(data.Visible)
        data.Size = New Drawing.Size(700, 500)
        data.Close()
        panel.ToolStripButton24.PerformClick()
        Assert.NotSame(data, TELREVAN.My.MyProject.Forms.ПРОЕКТ)
        Assert.Equal(New Drawing.Size(700, 500), TELREVAN.My.MyProject.Forms.ПРОЕКТ.Size)
        TELREVAN.My.MyProject.Forms.ПРОЕКТ.Close()
    End Sub

    ' Adding a span: "Добавить пролёт" of the electric calculation heads an empty table with
    ' circuit 1, and the span with a three-phase load on its pole takes its wire's data from the
    ' catalogue and is numbered.
    <Fact>
    Public Sub AddedSpanTakesWireFromCatalogue()
        Dim work As String = Path.Combine(Path.GetTempPath(), "telrevan_sp_" & Guid.NewGuid().ToString("N") & ".db")
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(ExpressPanelTests).Assembly.Location), "База", "DatabaseLEPPRO.db"), work)
        Dim baza = TELREVAN.My.MyProject.Forms.Первоначальная_База
        TELREVAN.My.MyProject.Forms.Первоначальная.SQLite_DB = "Data Source=" & work
        TELREVAN.My.MyProject.Forms.Первоначальная.Загрузка(baza)
        Dim f = TELREVAN.My.MyProject.Forms.Form2
        Try
            f.ToolStripButton34.PerformClick()
            Dim d = TELREVAN.My.MyProject.Forms.Пролет
            d.TextBox1.Text = "45"
            d.ComboBox1.SelectedIndex = 0
            d.ComboBox2.SelectedIndex = 1
            d.ComboBox3.SelectedIndex = 0
            d.Button2.PerformClick()
            Assert.Equal("Цепь №1", f.DataGridView1(0, 0).Value)
            Assert.Equal({"1", "15 (3ф.)", "0,9", "45", CStr(d.ComboBox1.Items(0))}, Enumerable.Range(0, 5).Select(Function(c) CStr(f.DataGridView1(c, 1).Value)).ToArray())
            Assert.Equal(baza.DataGridView5.Item(12, 0).Value.ToString, f.DataGridView1(5, 1).Value)
            Assert.True(f.Enabled)
        Finally
            f.Dispose()
        End Try
    End Sub
    ' The panel's statements in DWG ("Ведомость опор в DWG", "С пикетом в AutoCAD") fill the first
    ' table of their template below its header rows: the shipped templates carry that table.
    <Fact>
    Public Sub DrawingStatementTemplatesHoldTheTableTheyFill()
        Dim cad As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
        For Each t In {("Ведомость опор.dwg", 8, "№ опоры", 2), ("Ведомость координат №2.dwg", 5, "№ опоры", 1)}
            Dim doc As Object = cad.Documents.Open(Path.Combine(Path.GetDirectoryName(GetType(ExpressPanelTests).Assembly.Location), "Файлы", t.Item1), True)
            Dim table As Object = Enumerable.Range(0, doc.ModelSpace.Count).Select(Function(i) doc.ModelSpace.Item(i)).First(Function(e) e.ObjectName = "AcDbTable")
            Assert.Equal(t.Item2, CInt(table.Columns))
            Assert.Equal(t.Item3, CStr(table.GetText(t.Item4 - 1, 0)))
            doc.Close(False)
        Next
    End Sub
End Class
