' The cable window's maximum section length: the length box shows while its tick is on, and
' "Построить КЛ" splits each picked span into equal sections no longer than that length.
Public Class CableMaxLengthTests

    ' 100 with a maximum of 35 gives three sections of 33,33, and 60 two of 30.
    <Fact>
    Public Sub RouteSplitIntoSectionsNoLongerThanMaximum()
        Dim папка As String = Path.GetDirectoryName(GetType(CableMaxLengthTests).Assembly.Location)
        AppDomain.CurrentDomain.SetData("DataDirectory", папка)
        Dim k = TELREVAN.My.MyProject.Forms.Кабель_основная
        Try
            Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
            Dim doc As Object = app.Documents.Open(Path.Combine(папка, "Файлы", "Шаблон_кабель.dwg"), True)
            app.ActiveDocument = doc
            k.Show()
            k.progIDstr = "AutoCAD.Application"
            k.TextBox1.Text = "КЛ-1"
            k.ComboBox1.SelectedIndex = 0
            k.CheckBox7.Checked = True
            Assert.True(k.TextBox11.Visible)
            k.TextBox11.Text = "35"
            MainWindowTests.WithPicks({"0,0", "100,0", "100,60", ""}, Sub() k.ToolStripButton4.PerformClick())
            TELREVAN.My.MyProject.Forms.Кабель_меню.Close()
            Dim lengths As New List(Of Double)
            For Each ent In doc.ModelSpace
                If ent.ObjectName = "AcDbBlockReference" AndAlso ent.Name = "Кабельная линия" Then lengths.Add(Math.Round(CDbl(ent.GetDynamicBlockProperties()(3).Value), 2))
            Next
            Assert.Equal({33.33, 33.33, 33.33, 30.0, 30.0}, lengths.ToArray())
            k.CheckBox7.Checked = False
            Assert.False(k.TextBox11.Visible)
        Finally
            k.Dispose()
        End Try
    End Sub
End Class
