' "Оформление трассы" → "Дополнительные команды" → "3. Разбить трассу": the route's blocks are
' exploded and their shown labels kept as texts, found by the tags the command reads (the cable
' line's НОМЕР, the pipe's ТРУБА, ДЛИНА, ФУТЛЯР); no block or attribute definition is left.
Public Class CableSplitRouteTests
    <Fact>
    Public Sub SplitRouteKeepsLabelsAsTexts()
        Dim папка As String = Path.GetDirectoryName(GetType(CableSplitRouteTests).Assembly.Location)
        AppDomain.CurrentDomain.SetData("DataDirectory", папка)
        Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
        Dim doc As Object = app.Documents.Open(Path.Combine(папка, "Файлы", "Шаблон_кабель.dwg"), True)
        app.ActiveDocument = doc
        Dim kl = doc.ModelSpace.InsertBlock(New Double() {0, 0, 0}, "Кабельная линия", 1, 1, 1, 0)
        kl.GetAttributes()(0).TextString = "7"
        Dim truba = doc.ModelSpace.InsertBlock(New Double() {10, 0, 0}, "Труба", 1, 1, 1, 0)
        truba.GetAttributes()(3).TextString = "ПНД 110"
        truba.GetAttributes()(5).TextString = "L=12"
        truba.GetAttributes()(7).TextString = "Футляр"
        Dim k = TELREVAN.My.MyProject.Forms.Кабель_основная
        Try
            k.Show()
            k.progIDstr = "AutoCAD.Application"
            k.ToolStripButton21.PerformClick()
            Using answer As New Timer With {.Interval = 300}
                AddHandler answer.Tick, Sub()
                                            For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList()
                                                dialog.DialogResult = DialogResult.Yes
                                            Next
                                        End Sub
                answer.Start()
                k.ToolStripMenuItem18.PerformClick()
            End Using
            Dim left = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)()
            Assert.Empty(left.Where(Function(e) e.ObjectName <> "AcDbText"))
            Assert.Equal({"7", "ПНД 110", "L=12", "Футляр"}, left.Select(Function(e) CStr(e.TextString)).ToArray())
        Finally
            k.Dispose()
        End Try
    End Sub
End Class
