' The cable window's "Нумерация точек КЛ" on a route with a closed crossing (ГНБ), through the
' program's own code: the crossing is one of the route's points, as the building numbers it.
Public Class CableNumberingCrossingTests

    Private Shared ReadOnly Папка As String = Path.GetDirectoryName(GetType(CableNumberingCrossingTests).Assembly.Location)

    Public Sub New()
        AppDomain.CurrentDomain.SetData("DataDirectory", Папка)
    End Sub

    Private Shared Sub WithPicks(lines As String(), action As Action)
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_picks_" & Guid.NewGuid().ToString("N") & ".txt")
        IO.File.WriteAllLines(file, lines)
        Environment.SetEnvironmentVariable("TELREVAN_CAD_PICKS", file)
        Try
            action()
        Finally
            Environment.SetEnvironmentVariable("TELREVAN_CAD_PICKS", Nothing)
            IO.File.Delete(file)
        End Try
    End Sub

    ' Answers the program's next message box with the button of this text.
    Private Shared Sub Ответить(otvet As String)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                   If f.GetType().Name <> "MessageBoxForm" Then Continue For
                                   For Each b In f.Controls.OfType(Of Button)()
                                       If b.Text.Replace("&", "") = otvet Then t.Stop() : b.PerformClick() : Exit Sub
                                   Next
                               Next
                           End Sub
        t.Start()
    End Sub

    ' A section 0-100, a closed crossing 100-150 (its length and angle in properties 4 and 5) and a
    ' section 150-210: numbered Т1, Т2, Т3 along the route; the crossing kept its old number and
    ' the section after it took the crossing's number.
    <Fact>
    Public Sub CrossingIsNumberedAsAPointOfTheRoute()
        Dim k = TELREVAN.My.MyProject.Forms.Кабель_основная
        Try
            Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
            Dim doc As Object = app.Documents.Open(Path.Combine(Папка, "Файлы", "Шаблон_кабель.dwg"), True)
            app.ActiveDocument = doc
            k.Show()
            k.progIDstr = "AutoCAD.Application"
            k.TextBox1.Text = "КЛ-1"
            k.ComboBox1.SelectedIndex = 0
            WithPicks({"0,0", "100,0", ""}, Sub() k.ToolStripButton4.PerformClick())
            TELREVAN.My.MyProject.Forms.Кабель_меню.Close()
            Dim gnb = doc.ModelSpace.InsertBlock(New Double() {100, 0, 0}, "ГНБ", 1, 1, 1, 0)
            gnb.Layer = "КЛ-1"
            gnb.GetDynamicBlockProperties()(4).Value = 50.0
            gnb.GetDynamicBlockProperties()(5).Value = 0.0
            gnb.GetAttributes()(0).TextString = "9"
            WithPicks({"150,0", "210,0", ""}, Sub() k.ToolStripButton4.PerformClick())
            TELREVAN.My.MyProject.Forms.Кабель_меню.Close()
            k.ComboBox6.Items.Add("КЛ-1")
            k.ComboBox6.SelectedIndex = 0
            k.TextBox2.Text = "Т"
            Ответить("Yes")
            k.ToolStripButton26.PerformClick()
            Dim nomera As New List(Of String)
            For Each ent In doc.ModelSpace
                If ent.ObjectName = "AcDbBlockReference" AndAlso ent.Layer = "КЛ-1" Then nomera.Add(CStr(ent.InsertionPoint(0)) & ":" & ent.GetAttributes()(0).TextString)
            Next
            Assert.Equal({"0:Т1", "100:Т2", "150:Т3"}, nomera.OrderBy(Function(n) CDbl(n.Split(":"c)(0))).ToArray())
        Finally
            k.Dispose()
        End Try
    End Sub
End Class
