' The cable window's pipe page, "БЕЗ ПРИВЯЗКИ" with "Добавить по краям трубы": both ends are
' lengthened, and the block's middle (dynamic properties 3 and 4) is the middle of the longer pipe.
Public Class E97PipeWithoutBindingMidpointTests

    Private Shared ReadOnly Папка As String = Path.GetDirectoryName(GetType(E97PipeWithoutBindingMidpointTests).Assembly.Location)

    <Fact>
    Public Sub LengthenedPipeKeepsItsMiddle()
        AppDomain.CurrentDomain.SetData("DataDirectory", Папка)
        Dim k = TELREVAN.My.MyProject.Forms.Кабель_основная
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_picks_" & Guid.NewGuid().ToString("N") & ".txt")
        Try
            Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
            Dim doc As Object = app.Documents.Open(Path.Combine(Папка, "Файлы", "Шаблон_кабель.dwg"), True)
            app.ActiveDocument = doc
            k.Show()
            k.progIDstr = "AutoCAD.Application"
            k.TextBox1T.Text = "KL1"
            k.TextBox100.Text = "110"
            k.CheckBox20.Checked = True
            k.TextBox32.Text = "1"
            IO.File.WriteAllLines(file, {"10,0", "40,0"})
            Environment.SetEnvironmentVariable("TELREVAN_CAD_PICKS", file)
            Dim t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                       If f.GetType().Name <> "MessageBoxForm" Then Continue For
                                       For Each b In f.Controls.OfType(Of Button)()
                                           If b.Text.Replace("&", "") = "No" Then t.Stop() : b.PerformClick() : Exit Sub
                                       Next
                                   Next
                               End Sub
            t.Start()
            k.ToolStripButton18.PerformClick()
            Dim труба As Object = Nothing
            For Each ent In doc.ModelSpace
                If ent.ObjectName = "AcDbBlockReference" AndAlso ent.Name = "Труба" Then труба = ent
            Next
            Assert.NotNull(труба)
            Assert.Equal(9.0, CDbl(труба.InsertionPoint(0)), 6)
            Dim d = труба.GetDynamicBlockProperties()
            Assert.Equal(32.0, CDbl(d(0).Value), 6)
            Assert.Equal(16.0, CDbl(d(3).Value), 6)
        Finally
            Environment.SetEnvironmentVariable("TELREVAN_CAD_PICKS", Nothing)
            IO.File.Delete(file)
            k.Dispose()
        End Try
    End Sub
End Class
