' The cable window's correction page: a cable section selected in the CAD offers no apply
' button until a field is changed; the installed length and the ground marks typed for it show the
' button, which writes them into the block's attributes 1, 3 and 4.
Public Class CableCorrectionApplyTests
    Private Shared ReadOnly папка As String = Path.GetDirectoryName(GetType(CableCorrectionApplyTests).Assembly.Location)

    ' The cable window reads its catalogue from the program's Database1.sdf.
    Public Sub New()
        AppDomain.CurrentDomain.SetData("DataDirectory", папка)
    End Sub

    <Fact>
    Public Sub TypedLengthAndMarksAreApplied()
        Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
        Dim doc As Object = app.Documents.Open(Path.Combine(папка, "Файлы", "Шаблон_кабель.dwg"), True)
        app.ActiveDocument = doc
        Dim k = TELREVAN.My.MyProject.Forms.Кабель_основная
        Dim picks As String = Path.Combine(Path.GetTempPath(), "telrevan_picks_" & Guid.NewGuid().ToString("N") & ".txt")
        Try
            Dim b = doc.ModelSpace.InsertBlock(New Double() {0, 0, 0}, "Кабельная линия", 1, 1, 1, 0)
            b.Layer = "KL1"
            b.GetDynamicBlockProperties()(3).Value = 40.0
            b.GetDynamicBlockProperties()(8).Value = "1) 1 Линия"
            k.Show()
            k.progIDstr = "AutoCAD.Application"
            k.TabControl1.SelectedIndex = 1
            IO.File.WriteAllLines(picks, {"PICKFIRST " & CStr(b.Handle)})
            Environment.SetEnvironmentVariable("TELREVAN_CAD_PICKS", picks)
            Dim limit = DateTime.Now.AddSeconds(10)
            While k.TextBox10.Text <> "KL1" AndAlso DateTime.Now < limit
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            End While
            ' Nothing changed yet.
            Assert.False(k.Button8.Visible)
            k.TextBox14.Text = "42"
            k.TextBox15.Text = "100.5"
            k.TextBox16.Text = "101"
            Assert.True(k.Button8.Visible)
            k.Button8.PerformClick()
            Dim a = b.GetAttributes()
            Assert.Equal({"42", "100,5", "101"}, {CStr(a(1).TextString), CStr(a(3).TextString), CStr(a(4).TextString)})
        Finally
            Environment.SetEnvironmentVariable("TELREVAN_CAD_PICKS", Nothing)
            IO.File.Delete(picks)
            k.Dispose()
        End Try
    End Sub

    ' Two lines by the third line's box, the second line's fibre box still checked while hidden: the
    ' middle cable's distance is not written into the second line's fibre slot (property 32).
    <Fact>
    Public Sub HiddenFibreOfAnUncheckedLineIsNotApplied()
        Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
        Dim doc As Object = app.Documents.Open(Path.Combine(папка, "Файлы", "Шаблон_кабель.dwg"), True)
        app.ActiveDocument = doc
        Dim k = TELREVAN.My.MyProject.Forms.Кабель_основная
        Dim picks As String = Path.Combine(Path.GetTempPath(), "telrevan_picks_" & Guid.NewGuid().ToString("N") & ".txt")
        Try
            Dim b = doc.ModelSpace.InsertBlock(New Double() {0, 0, 0}, "Кабельная линия", 1, 1, 1, 0)
            b.Layer = "KL1"
            b.GetDynamicBlockProperties()(3).Value = 40.0
            b.GetDynamicBlockProperties()(8).Value = "1) 1 Линия"
            k.Show()
            k.progIDstr = "AutoCAD.Application"
            k.TabControl1.SelectedIndex = 1
            IO.File.WriteAllLines(picks, {"PICKFIRST " & CStr(b.Handle)})
            Environment.SetEnvironmentVariable("TELREVAN_CAD_PICKS", picks)
            Dim limit = DateTime.Now.AddSeconds(10)
            While k.TextBox10.Text <> "KL1" AndAlso DateTime.Now < limit
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            End While
            k.CheckBox12.Checked = True
            k.CheckBox9.Checked = True
            k.TextBox18.Text = "300"
            k.CheckBox12.Checked = False
            k.CheckBox11.Checked = True
            k.TextBox20.Text = "600"
            Assert.True(k.Button8.Visible)
            Dim before = CDbl(b.GetDynamicBlockProperties()(32).Value)
            k.Button8.PerformClick()
            Assert.Equal("3) 2 Линии", CStr(b.GetDynamicBlockProperties()(8).Value))
            Assert.Equal(before, CDbl(b.GetDynamicBlockProperties()(32).Value), 6)
        Finally
            Environment.SetEnvironmentVariable("TELREVAN_CAD_PICKS", Nothing)
            IO.File.Delete(picks)
            k.Dispose()
        End Try
    End Sub

    ' Each correction page's apply button stands in front of its "Отменить", which it overlaps, so
    ' the user can press it once it shows.
    <Fact>
    Public Sub ApplyButtonsStandInFrontOfCancel()
        Dim k = TELREVAN.My.MyProject.Forms.Кабель_основная
        Try
            k.Show()
            For Each pair In {({k.Button8, k.Button7}), ({k.Button12, k.Button11}), ({k.Button16, k.Button15}), ({k.Button21, k.Button20})}
                Dim page = pair(0).Parent
                Assert.True(page.Controls.GetChildIndex(pair(0)) < page.Controls.GetChildIndex(pair(1)), pair(0).Name)
            Next
        Finally
            k.Dispose()
        End Try
    End Sub
End Class
