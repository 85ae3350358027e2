' From the main window after the start (project and wire chosen, line L7 on the line template):
' the lighting layout along a polyline and a line built over a foreign route.
Public Class LightingJobTests
    Private Shared Function Glavnoe() As TELREVAN.Form1
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(LightingJobTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.TextBox1.Text = "L7" : main.ПрефОоры.Text = "T-" : main.НомОпоры.Text = "1"
        main.BLOCK2023 = 0 : main.МаркаОпоры.Text = "П1"
        Return main
    End Function

    ' Runs the click, answering each message box Yes, and returns the texts of the boxes.
    Private Shared Function Soobshcheniya(click As Action) As List(Of String)
        Dim teksty As New List(Of String)
        Using otvet As New Timer With {.Interval = 200}
            AddHandler otvet.Tick, Sub()
                                       For Each okno As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.GetType().Name = "MessageBoxForm").ToList()
                                           teksty.Add(okno.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(okno))
                                           okno.DialogResult = DialogResult.Yes
                                       Next
                                   End Sub
            otvet.Start()
            click()
        End Using
        Return teksty
    End Function

    Private Shared Function Opory(main As TELREVAN.Form1) As Double()()
        Return CType(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object).Where(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.Layer = "L7").
            Select(Function(p) New Double() {Math.Round(CDbl(p.InsertionPoint(0)), 2), Math.Round(CDbl(p.InsertionPoint(1)), 2)}).ToArray
    End Function

    ' Points laid out on a street turning 45° at its last-but-one point, all with the straight
    ' pole П1 (no turn allowed): placing the poles warns that the turn is too large for the pole.
    <Fact>
    Public Sub TurnAtLastButOnePointIsChecked()
        Dim main = Glavnoe()
        Dim line = main.Activdoc.ModelSpace.AddLightWeightPolyline(New Double() {0, 0, 60, 0, 70, 10})
        ProfilesTests.Picks(line.Handle & " 1,0")
        Dim osv = TELREVAN.My.MyProject.Forms.Освещение
        osv.Show()
        ProfilesTests.Answering(Sub() osv.ToolStripButton1.PerformClick())
        Assert.Equal(4, osv.DataGridView1.RowCount)
        Dim teksty = Soobshcheniya(Sub() osv.ToolStripButton3.PerformClick())
        Assert.Contains("Угол поворота трассы больше допустимого для опоры, продолжить???", teksty)
        osv.Hide()
    End Sub

    ' Points on a street turning 37° at a point whose mark is not in the project, the next point's
    ' mark in it: the turn is judged by the project's limits (up to 90° for УА1), and no warning
    ' comes up.
    <Fact>
    Public Sub TurnAtPointOutsideProjectIsJudgedByProjectLimits()
        Dim main = Glavnoe()
        Dim line = main.Activdoc.ModelSpace.AddLightWeightPolyline(New Double() {0, 0, 60, 0, 108, 36})
        ProfilesTests.Picks(line.Handle & " 1,0")
        Dim osv = TELREVAN.My.MyProject.Forms.Освещение
        osv.ToolStripTextBox1.Text = "60"
        osv.Show()
        ProfilesTests.Answering(Sub() osv.ToolStripButton1.PerformClick())
        osv.ToolStripTextBox1.Text = "30"
        osv.DataGridView1.Item(2, 1).Value = "Х9"
        Dim teksty = Soobshcheniya(Sub() osv.ToolStripButton3.PerformClick())
        osv.Hide()
        Assert.Contains("В таблице есть марки опор, не соответствующие проекту, продолжить???", teksty)
        Assert.DoesNotContain("Угол поворота трассы больше допустимого для опоры, продолжить???", teksty)
    End Sub

    ' Lighting points on a 90 m street picked at its far end with a 40 m step are laid out
    ' from that end: 40 m apart from the picked end, the short span at the start of the street.
    <Fact>
    Public Sub LayoutStepsFromPickedEnd()
        Dim main = Glavnoe()
        Dim line = main.Activdoc.ModelSpace.AddLightWeightPolyline(New Double() {0, 0, 90, 0})
        ProfilesTests.Picks(line.Handle & " 89,0")
        Dim osv = TELREVAN.My.MyProject.Forms.Освещение
        osv.ToolStripTextBox1.Text = "40"
        osv.Show()
        ProfilesTests.Answering(Sub() osv.ToolStripButton1.PerformClick())
        Assert.Equal({90.0, 50.0, 10.0, 0.0}, Enumerable.Range(0, osv.DataGridView1.RowCount).Select(Function(i) CDbl(main.Activdoc.HandleToObject(osv.DataGridView1.Item(1, i).Tag).InsertionPoint(0))).ToArray())
        osv.ToolStripTextBox1.Text = "30"
        osv.Hide()
    End Sub

    ' A line built over the three poles of a foreign route stands on those poles, the last one
    ' too.
    <Fact>
    Public Sub LineOverForeignRouteEndsOnLastPole()
        Dim main = Glavnoe()
        Dim f = TELREVAN.My.MyProject.Forms.Чужая_трасса
        f.Activdoc = main.Activdoc
        f.Show()
        f.DataGridView1.Visible = True
        For Each t In {({"1", 0.0, 0.0}), ({"2", 60.0, 0.0}), ({"3", 70.0, 10.0})}
            f.DataGridView1.Rows.Add(t(0), "П1", "Опора_чужая", New Double() {t(1), t(2), 0})
        Next
        Soobshcheniya(Sub() f.ToolStripButton10.PerformClick())
        Assert.Equal({"0 0", "60 0", "70 10"}, Opory(main).Select(Function(p) p(0) & " " & p(1)).ToArray())
        f.Hide()
    End Sub

    ' A line over a foreign route turning 5° at a pole whose mark is not in the project, the next
    ' pole's mark in it: the turn is judged by the project's limits, and no warning comes up.
    <Fact>
    Public Sub TurnAtPoleOutsideProjectIsJudgedByProjectLimits()
        Dim main = Glavnoe()
        Dim f = TELREVAN.My.MyProject.Forms.Чужая_трасса
        f.Activdoc = main.Activdoc
        f.Show()
        f.DataGridView1.Visible = True
        f.DataGridView1.Rows.Clear()
        For Each t In {({"1", "П1", 0.0, 0.0}), ({"2", "Х9", 60.0, 0.0}), ({"3", "П1", 120.0, 5.0})}
            f.DataGridView1.Rows.Add(t(0), t(1), "Опора_чужая", New Double() {t(2), t(3), 0})
        Next
        Dim teksty = Soobshcheniya(Sub() f.ToolStripButton10.PerformClick())
        f.Hide()
        f.DataGridView1.Rows.Clear()
        Assert.DoesNotContain("Угол поворота трассы больше допустимого для опоры!!!", teksty)
    End Sub
    ' A project whose turning pole is its only one in design row 1 (row 2 empty): a street of
    ' points marked outside the project turning 120° is still graded by the project's limits, and the turn too large for УА1 (90°) warns.
    <Fact>
    Public Sub TurnIsGradedWhenOnlyRowOneIsFilled()
        Dim main = Glavnoe()
        Dim ryad1 = Enumerable.Range(0, 28).Select(Function(k) main.MassivOpor(1, k)).ToArray()
        For k = 0 To 27
            main.MassivOpor(1, k) = main.MassivOpor(2, k) : main.MassivOpor(2, k) = ""
        Next
        Dim line = main.Activdoc.ModelSpace.AddLightWeightPolyline(New Double() {0, 0, 60, 0, 30, 52})
        ProfilesTests.Picks(line.Handle & " 1,0")
        Dim osv = TELREVAN.My.MyProject.Forms.Освещение
        osv.Show()
        ProfilesTests.Answering(Sub() osv.ToolStripButton1.PerformClick())
        For i = 0 To osv.DataGridView1.RowCount - 1
            osv.DataGridView1.Item(2, i).Value = "Х9"
        Next
        Dim teksty = Soobshcheniya(Sub() osv.ToolStripButton3.PerformClick())
        osv.Hide()
        For k = 0 To 27
            main.MassivOpor(1, k) = ryad1(k)
        Next
        Assert.Contains("Угол поворота трассы больше допустимого для опоры, продолжить???", teksty)
    End Sub

    ' A project pole row with no turn limit can't grade the turn of the street, so the layout
    ' says so and draws nothing rather than poles of the wrong kind.
    <Fact>
    Public Sub UngradableTurnDrawsNothing()
        Dim main = Glavnoe()
        Dim line = main.Activdoc.ModelSpace.AddLightWeightPolyline(New Double() {0, 0, 60, 0, 70, 10})
        ProfilesTests.Picks(line.Handle & " 1,0")
        Dim osv = TELREVAN.My.MyProject.Forms.Освещение
        osv.Show()
        ProfilesTests.Answering(Sub() osv.ToolStripButton1.PerformClick())
        Dim predel = main.MassivOpor(0, 5)
        main.MassivOpor(0, 5) = ""
        Dim teksty = Soobshcheniya(Sub() osv.ToolStripButton3.PerformClick())
        main.MassivOpor(0, 5) = predel
        osv.Hide()
        Assert.Contains(teksty, Function(t) t.StartsWith("Не удалось определить угол поворота опоры: "))
        Assert.Empty(Opory(main))
    End Sub
End Class
