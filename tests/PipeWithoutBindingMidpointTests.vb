' The cable window's pipe page, "БЕЗ ПРИВЯЗКИ" with "Добавить по краям трубы": both ends are
' lengthened, and the block's middle (dynamic properties 3 and 4) is the middle of the longer pipe;
' a length that is no number draws no pipe, and the window comes back, as with a binding.
Public Class PipeWithoutBindingMidpointTests

    Private Shared ReadOnly Папка As String = Path.GetDirectoryName(GetType(PipeWithoutBindingMidpointTests).Assembly.Location)

    ' Draws a pipe 10,0 / 40,0 with the ends lengthened by удлинение; the Труба drawn, or Nothing.
    Private Shared Function Нарисовать(k As Кабель_основная, удлинение As String) As Object
        AppDomain.CurrentDomain.SetData("DataDirectory", Папка)
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_picks_" & Guid.NewGuid().ToString("N") & ".txt")
        Dim t As New Timer With {.Interval = 200}
        Try
            Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
            Dim doc As Object = app.Documents.Open(Path.Combine(Папка, "Файлы", "Шаблон_кабель.dwg"), True)
            app.ActiveDocument = doc
            k.Show()
            k.progIDstr = "AutoCAD.Application"
            k.TextBox1T.Text = "KL1"
            k.TextBox100.Text = "110"
            k.CheckBox20.Checked = True
            k.TextBox32.Text = удлинение
            IO.File.WriteAllLines(file, {"10,0", "40,0"})
            Environment.SetEnvironmentVariable("TELREVAN_CAD_PICKS", file)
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
            Return труба
        Finally
            t.Dispose()
            Environment.SetEnvironmentVariable("TELREVAN_CAD_PICKS", Nothing)
            IO.File.Delete(file)
        End Try
    End Function

    <Fact>
    Public Sub LengthenedPipeKeepsItsMiddle()
        Dim k = TELREVAN.My.MyProject.Forms.Кабель_основная
        Try
            Dim труба As Object = Нарисовать(k, "1")
            Assert.NotNull(труба)
            Assert.Equal(9.0, CDbl(труба.InsertionPoint(0)), 6)
            Dim d = труба.GetDynamicBlockProperties()
            Assert.Equal(32.0, CDbl(d(0).Value), 6)
            Assert.Equal(16.0, CDbl(d(3).Value), 6)
        Finally
            k.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub LengthThatIsNoNumberDrawsNoPipe()
        Dim k = TELREVAN.My.MyProject.Forms.Кабель_основная
        Try
            Assert.Null(Нарисовать(k, "1,5q"))
            Assert.True(k.Visible)
        Finally
            k.Dispose()
        End Try
    End Sub
End Class
