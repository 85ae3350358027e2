' "Результаты на трассу": the results window lists the poles of the drawing, the rows it puts a
' leader at; a segment added in the electrics window has no pole, and ticking it stopped the run.
Public Class ElectricsRouteResultsTests

    <Fact>
    Public Sub ResultsListOnlyThePolesOfTheDrawing()
        Dim el = TELREVAN.My.MyProject.Forms.Электрика
        Try
            For Each h As String In {"2A", ""}
                Dim r = el.DataGridView1.Rows.Add()
                Dim ii = el.DataGridView100.Rows.Add()
                el.DataGridView1.Item(0, r).Value = If(h = "", "Участок №1", "N-1")
                el.DataGridView1.Item(0, r).Tag = ii
                el.DataGridView100.Item(0, ii).Value = h
            Next
            el.ToolStripButton6.PerformClick()
            Using f = Application.OpenForms.OfType(Of TELREVAN.Электрика_Результаты)().Single()
                Assert.Equal(1, f.DataGridView1.RowCount)
                Assert.Equal("N-1", f.DataGridView1.Item(1, 0).Value)
                Assert.Equal("2A", f.DataGridView1.Item(2, 0).Value)
            End Using
        Finally
            el.Dispose()
        End Try
    End Sub

    ' "РАССТАВИТЬ" with U ticked, under a culture whose decimal separator is a dot: the pole's
    ' leader shows U − dU·U/100 = 400 − 2.5·400/100 = 390.0, not a dU read ten times larger.
    <Fact>
    Public Sub VoltageLeaderUnderDotCulture()
        Dim file As String = Path.Combine(Path.GetTempPath(), "el_" & Guid.NewGuid().ToString("N") & ".dwg")
        IO.File.WriteAllText(file, "TELREVAN CAD stand-in drawing" & vbLf & "ENTITY" & vbTab & "2A" & vbTab & "AcDbBlockReference" & vbTab & "*Model_Space" & vbTab & "Layer=0" & vbTab & "Name=Опора" & vbTab & "InsertionPoint=100,50,0" & vbLf)
        Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
        Dim doc As Object = app.Documents.Open(file)
        Dim el = TELREVAN.My.MyProject.Forms.Электрика
        el.progIDstr = "AutoCAD.Application" : el.AcadApp = app : el.Activdoc = doc
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Try
            Using f As New TELREVAN.Электрика_Результаты()
                f.Show()
                f.DataGridView1.Rows.Add(True, "N-1", "2A", "", "= 1", "= 2.5", "= 1", "400")
                f.CheckBox2.Checked = True
                ProfilesTests.Answering(Sub() f.Button2.PerformClick())
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
            el.Dispose()
        End Try
        Assert.Equal("U= 390.0 В", CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Single(Function(e) e.ObjectName = "AcDbMLeader").TextString)
        doc.Close(False)
    End Sub
End Class
