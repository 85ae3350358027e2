' The cable window's "Сглаживание углов" = "Сопряжение по радиусу": the corner of the route
' gets a bend of the line's radius (TextBox9), which SOPR draws from the conductor's start and end
' points (dynamic properties 43 and 45 of "Кабельная линия").
Public Class CableSmoothingTests

    ' 0,0 → 100,0 → 100,60 with radius 5: one arc of radius 5 centred at (95, 5), tangent to both spans.
    <Fact>
    Public Sub CornerGetsBendOfTheRadius()
        Dim папка As String = Path.GetDirectoryName(GetType(CableSmoothingTests).Assembly.Location)
        AppDomain.CurrentDomain.SetData("DataDirectory", папка)
        Dim k = TELREVAN.My.MyProject.Forms.Кабель_основная
        Try
            Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
            Dim doc As Object = app.Documents.Open(Path.Combine(папка, "Файлы", "Шаблон_кабель.dwg"), True)
            app.ActiveDocument = doc
            k.Show()
            k.progIDstr = "AutoCAD.Application"
            k.TextBox1.Text = "КЛ-1"
            k.ComboBox1.SelectedIndex = 1
            k.TextBox9.Text = "5"
            MainWindowTests.WithPicks({"0,0", "100,0", "100,60", ""}, Sub() k.ToolStripButton4.PerformClick())
            TELREVAN.My.MyProject.Forms.Кабель_меню.Close()
            Dim arcs As New List(Of String)
            For Each ent In doc.ModelSpace
                If ent.ObjectName = "AcDbArc" Then arcs.Add(String.Join(";", Math.Round(CDbl(ent.Center(0)), 2), Math.Round(CDbl(ent.Center(1)), 2), ent.Radius, ent.Layer))
            Next
            Assert.Equal({"95;5;5;КЛ-1"}, arcs.ToArray())
        Finally
            k.Dispose()
        End Try
    End Sub
End Class
