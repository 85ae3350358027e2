' "3. Разбить трассу" on a drawing saved and opened again: each shown label of the route (a
' section's number, the coupling's callout) becomes a text at the point where its attribute stood,
' and the coupling's hidden data gives no text.
Public Class CableSplitReopenedTests
    <Fact>
    Public Sub SplitOfReopenedRouteKeepsLabelsInPlace()
        Dim папка As String = Path.GetDirectoryName(GetType(CableSplitReopenedTests).Assembly.Location)
        AppDomain.CurrentDomain.SetData("DataDirectory", папка)
        Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
        Dim doc As Object = app.Documents.Open(Path.Combine(папка, "Файлы", "Шаблон_кабель.dwg"), True)
        app.ActiveDocument = doc
        Dim k = TELREVAN.My.MyProject.Forms.Кабель_основная
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_split_" & Guid.NewGuid().ToString("N") & ".dwg")
        Try
            k.Show()
            k.progIDstr = "AutoCAD.Application"
            k.TextBox1M.Text = "KX3"
            k.TextBox2M.Text = "9-"
            k.TextBox22.Text = "7-"
            k.TextBox24.Text = "2"
            k.TextBox25.Text = "1"
            k.ComboBox1.SelectedIndex = 0
            MainWindowTests.WithPicks({"0,0", "120,0", "120,80", "60,80", ""}, Sub() k.ToolStripButton2.PerformClick())
            TELREVAN.My.MyProject.Forms.Кабель_меню.Close()
            doc.SaveAs(file)
            doc.Close(False)
            doc = app.Documents.Open(file)
            app.ActiveDocument = doc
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
            Dim texts = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbText")
            Assert.Equal({"9-1 0,0", "7-1 0,0", "9-2 120,0", "9-3 120,80"}, texts.Select(Function(e) e.TextString & " " & e.InsertionPoint(0) & "," & e.InsertionPoint(1)).ToArray())
        Finally
            k.Dispose()
            IO.File.Delete(file)
        End Try
    End Sub
End Class
