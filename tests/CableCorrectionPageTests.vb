' The correction page of the cable window shows the pages of the element chosen; under Mono a
' page that the timer puts back where the shown one stood (a coupling chosen after a pipe) was
' left undrawn, a blank page.
Public Class CableCorrectionPageTests
    <Fact>
    Public Sub PagePutBackInFrontIsShown()
        Dim папка As String = Path.GetDirectoryName(GetType(CableCorrectionPageTests).Assembly.Location)
        AppDomain.CurrentDomain.SetData("DataDirectory", папка)
        Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
        Dim doc As Object = app.Documents.Open(Path.Combine(папка, "Файлы", "Шаблон_кабель.dwg"), True)
        app.ActiveDocument = doc
        TELREVAN.My.MyProject.Forms.Кабель_основная = Nothing
        Dim k = TELREVAN.My.MyProject.Forms.Кабель_основная
        Try
            k.Show()
            k.TabControl3.Visible = True
            k.TabControl1.SelectedTab = k.TabPage2
            Application.DoEvents()
            ' A pipe: its own page in front, then a coupling: the section's page put back in front.
            For Each страницы In {({k.TabPage8, k.TabPage10, k.TabPage11}), ({k.TabPage9, k.TabPage11})}
                For i = 0 To 4
                    k.TabShow(k.TabControl3, {k.TabPage8, k.TabPage9, k.TabPage10, k.TabPage11, k.TabPage12}(i), True, i)
                Next
                For Each p In страницы
                    k.TabShow(k.TabControl3, p, False, 0)
                Next
                Application.DoEvents()
            Next
            Assert.Same(k.TabPage8, k.TabControl3.SelectedTab)
            Assert.True(k.TabPage8.Visible)
        Finally
            k.Dispose()
            doc.Close(False)
        End Try
    End Sub
End Class
