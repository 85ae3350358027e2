Public Class RoadCrossingProfileTests
    ' The "Профиль" tab of the older mechanical calculation: span 13-14 of 50 m, marks 152,4 and
    ' 149,7, a wire 7 m up on both poles (γ 0,2, σ 100), scales 1:100 and 1:200, and a road 8 m wide
    ' at 20 m, mark 150,5; "ПОСТРОИТЬ ПРОФИЛЬ ПЕРЕСЕЧЕНИЯ" saves the profile to the file.
    Private Shared Function Профиль(f As TELREVAN.Form2, Optional before As Action = Nothing, Optional messages As List(Of String) = Nothing) As Object
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim here As String = IO.Path.GetDirectoryName(GetType(RoadCrossingProfileTests).Assembly.Location)
        IO.Directory.CreateDirectory(IO.Path.Combine(Application.StartupPath, "Файлы"))
        IO.File.Copy(IO.Path.Combine(here, "Файлы", "Профиль ВЛ.dwg"), IO.Path.Combine(Application.StartupPath, "Файлы", "Профиль ВЛ.dwg"), True)
        TELREVAN.My.MyProject.Forms.Form1.progIDstr = "AutoCAD.Application"
        f.put = IO.Path.Combine(Application.StartupPath, "Файлы") & IO.Path.DirectorySeparatorChar
        f.TextBox30.Text = "13" : f.TextBox31.Text = "14" : f.TextBox32.Text = "50"
        f.TextBox26.Text = "152,4" : f.TextBox27.Text = "149,7"
        f.TextBox20.Text = "7" : f.TextBox28.Text = "7" : f.TextBox44.Text = "5"
        f.ComboBox27.SelectedIndex = 0 : f.ComboBox26.SelectedIndex = 1
        f.TextBox45.Text = "KQ7 13-14"
        f.RadioButton4.Checked = True
        f.DataGridView17.Rows.Clear()
        f.DataGridView17.Rows.Add("СИП-2 3х35+1х54,6", "7", "7", "Режим гололёда", "0,63", "0,2", "100", "0,5", "0,2", "120")
        f.DataGridView50.Rows.Clear()
        f.DataGridView50.Rows.Add(Nothing, "0", "", "1")
        f.ComboBox28.SelectedIndex = 1
        f.TextBox47.Text = "150,5" : f.TextBox48.Text = "20" : f.TextBox52.Text = "8"
        If before IsNot Nothing Then before()
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "i74_" & Guid.NewGuid().ToString("N") & ".dwg")
        Answering(file, Sub() Нажать(f, "Button19"), messages)
        Return CreateObject("AutoCAD.Application").ActiveDocument
    End Function

    ' The road crossing stands at its distance (20 m at 1:200 from the first pole at x 5) and
    ' mark (150,5 over the datum 145), 4 wide, with the ground from each pole to its edges; the
    ' grid takes the title and the wire captions, and both paper-space tables are filled.
    <Fact>
    Public Sub RoadCrossingProfileShowsCrossingCaptionsAndTables()
        Using f As New TELREVAN.Form2()
            Dim doc As Object = Профиль(f)
            Dim ms = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().ToList()
            Dim road = ms.Single(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.Name = "Пересечение №1")
            Assert.Equal({15.0, 5.5}, CType(road.InsertionPoint, Double()).Take(2).Select(Function(v) Math.Round(v, 2)).ToArray())
            Assert.Equal({"150,5", "4", "Дорога"}, {road.GetAttributes()(0).TextString, CStr(road.GetDynamicBlockProperties()(0).Value), road.GetDynamicBlockProperties()(2).Value})
            Dim ground = ms.Where(Function(e) e.Layer = "Профиль ВЛ_Черные отметки").Select(Function(e) String.Join(" ", CType(e.Coordinates, Double()).Select(Function(v) Math.Round(v, 2)))).ToArray()
            Assert.Equal({"5 7,4 0 15 5,5 0", "30 4,7 0 19 5,5 0"}, ground)
            Dim texts = ms.Where(Function(e) e.ObjectName = "AcDbText").Select(Function(e) e.TextString).ToArray()
            Assert.Contains("KQ7 13-14", texts)
            Assert.Contains("СИП-2 3х35+1х54,6", texts)
            Dim tables = CType(doc.PaperSpace, IEnumerable).Cast(Of Object)().ToDictionary(Function(t) CStr(t.GetText(0, 0)), Function(t) t)
            Assert.Equal({"1", "СИП-2 3х35+1х54,6", "Режим гололёда", "100,00", "0,63"}, Enumerable.Range(0, 5).Select(Function(c) tables("Параметры проводов").GetText(2, c)).Cast(Of String).ToArray())
            Assert.Equal({"Автодорога", "20"}, {tables("Ведомость пересечений").GetText(2, 1), tables("Ведомость пересечений").GetText(2, 2)})
            doc.Close(False)
        End Using
    End Sub

    ' "ПРОВЕРИТЬ ГАБАРИТ" on the profile built, the wire picked: the smallest clearance to the
    ' ground and to the road, each shown as a dimension from the ground or road up to the wire.
    <Fact>
    Public Sub ClearanceCheckMeasuresGroundAndRoadUnderTheWire()
        Using f As New TELREVAN.Form2()
            Dim doc As Object = Профиль(f)
            Dim wire = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Single(Function(e) e.Layer = "Профиль ВЛ_Провод")
            Dim picks As String = IO.Path.GetTempFileName()
            IO.File.WriteAllText(picks, wire.Handle & " 20,12" & vbLf)
            Environment.SetEnvironmentVariable("TELREVAN_CAD_PICKS", picks)
            Try
                Answering("", Sub() Нажать(f, "Button23"))
            Finally
                Environment.SetEnvironmentVariable("TELREVAN_CAD_PICKS", Nothing)
            End Try
            Dim dims = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbRotatedDimension").Select(Function(e) Math.Round(e.Measurement, 2)).ToArray()
            Assert.Equal({6.74, 6.77}, dims)
            doc.Close(False)
        End Using
    End Sub

    ' An existing 0,4 kV line over the ground 10 m from the first pole, mark 160, at the vertical
    ' scale 1:200: the ground there stands 3,225 up on the drawing, 3,225 · 2 + 145 = 151,45 m, so
    ' the line is 8,55 m over it, 4,275 on the drawing.
    <Fact>
    Public Sub ExistingLineOverGroundTakesTheVerticalScale()
        Using f As New TELREVAN.Form2()
            Dim doc As Object = Профиль(f, Sub()
                                              f.ComboBox27.SelectedIndex = 1
                                              f.ComboBox32.SelectedIndex = 0 : f.TextBox56.Text = "10" : f.TextBox55.Text = "160"
                                          End Sub)
            Dim line = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Single(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.Name = "Коммуникация")
            Assert.Equal(4.275, Math.Round(CDbl(line.GetDynamicBlockProperties()(0).Value), 3))
            doc.Close(False)
        End Using
    End Sub

    ' A wire with two offset rows, 0 and +500 mm: each pole's lower attachment mark is the lower
    ' one, 7 m (1:100), not the row drawn last (7,5).
    <Fact>
    Public Sub LowerAttachmentMarkIsTheLowestOffset()
        Using f As New TELREVAN.Form2()
            Dim doc As Object = Профиль(f, Sub() f.DataGridView50.Rows.Add(Nothing, "500", "", "1"))
            Dim poles = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.Name = "Опора ВЛ")
            Assert.Equal({7.0, 7.0}, poles.Select(Function(p) Math.Round(CDbl(p.GetDynamicBlockProperties()(3).Value), 2)).ToArray())
            doc.Close(False)
        End Using
    End Sub

    ' A blank margin or a blank pole mark: the build stops with a message, closing the template
    ' unsaved, instead of failing midway or drawing every height from zero.
    <Fact>
    Public Sub BlankMarginOrMarkStopsTheBuild()
        Dim documents = Function() CType(CreateObject("AutoCAD.Application").Documents, IEnumerable).Cast(Of Object)().Count()
        For Each blank As Action(Of TELREVAN.Form2) In {Sub(f As TELREVAN.Form2) f.TextBox44.Text = "", Sub(f As TELREVAN.Form2) f.TextBox27.Text = ""}
            Using f As New TELREVAN.Form2()
                Dim messages As New List(Of String)
                Dim open As Integer = documents()
                Профиль(f, Sub() blank(f), messages)
                Assert.Equal(open, documents())
                Assert.Contains(messages, Function(m) m.StartsWith("Не заполнены "))
            End Using
        Next
    End Sub

    ' The tab's button, as a click on it runs it.
    Private Shared Sub Нажать(f As TELREVAN.Form2, button As String)
        f.GetType().GetMethod(button & "_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, EventArgs.Empty})
    End Sub

    ' Runs the action, answering its message boxes Yes and its save dialog with the file, and
    ' keeps the messages shown.
    Private Shared Sub Answering(file As String, action As Action, Optional messages As List(Of String) = Nothing)
        Using answer As New Timer With {.Interval = 300}
            AddHandler answer.Tick, Sub()
                                        For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList()
                                            If dialog.GetType().Name = "MessageBoxForm" Then
                                                If messages IsNot Nothing Then messages.Add(CStr(dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dialog)))
                                                dialog.DialogResult = DialogResult.Yes
                                            ElseIf dialog.Controls.OfType(Of Button).Any(Function(b) b.Text = "Save") Then
                                                dialog.Controls.OfType(Of ComboBox).First(Function(box) box.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                                                dialog.Controls.OfType(Of Button).First(Function(b) b.Text = "Save").PerformClick()
                                            End If
                                        Next
                                    End Sub
            answer.Start()
            action()
        End Using
    End Sub
End Class
