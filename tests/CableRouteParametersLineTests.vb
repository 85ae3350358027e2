' The cable window's "Оформление трассы" → "1. Параметры трассы/длина" through the program's own
' code: the route table it reads for the line chosen is read again when another line is chosen, and
' the report stands on its own lines.
Public Class CableRouteParametersLineTests

    Private Shared ReadOnly Папка As String = Path.GetDirectoryName(GetType(CableRouteParametersLineTests).Assembly.Location)

    Public Sub New()
        AppDomain.CurrentDomain.SetData("DataDirectory", Папка)
    End Sub

    Private Shared Sub WithPicks(lines As String(), action As Action)
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_picks_" & Guid.NewGuid().ToString("N") & ".txt")
        IO.File.WriteAllLines(file, lines)
        Environment.SetEnvironmentVariable("TELREVAN_CAD_PICKS", file)
        Try
            action()
        Finally
            Environment.SetEnvironmentVariable("TELREVAN_CAD_PICKS", Nothing)
            IO.File.Delete(file)
        End Try
    End Sub

    ' Answers the program's next message box with the button of that text.
    Private Shared Sub Ответить(otvet As String)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                   If f.GetType().Name <> "MessageBoxForm" Then Continue For
                                   For Each b In f.Controls.OfType(Of Button)()
                                       If b.Text.Replace("&", "") = otvet Then
                                           t.Stop()
                                           b.PerformClick()
                                           Exit Sub
                                       End If
                                   Next
                               Next
                           End Sub
        t.Start()
    End Sub

    ' Two lines laid from picks, the list read ("Обновить файл"), and the parameters of КЛ-2 (60 m)
    ' and then of КЛ-1 (100 m) chosen in the list: the second report is of КЛ-1, not КЛ-2's again.
    <Fact>
    Public Sub AnotherLineChosenGetsItsOwnParameters()
        Dim k = TELREVAN.My.MyProject.Forms.Кабель_основная
        Try
            Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
            app.ActiveDocument = app.Documents.Open(Path.Combine(Папка, "Файлы", "Шаблон_кабель.dwg"), True)
            k.Show()
            k.progIDstr = "AutoCAD.Application"
            k.ComboBox1.SelectedIndex = 0
            For Each линия In {({"КЛ-1", "0,0", "100,0"}), ({"КЛ-2", "0,50", "60,50"})}
                k.TextBox1.Text = линия(0)
                WithPicks({линия(1), линия(2), ""}, Sub() k.ToolStripButton4.PerformClick())
                TELREVAN.My.MyProject.Forms.Кабель_меню.Close()
            Next
            k.TabControl1.SelectedIndex = 2
            k.ToolStripButton21.PerformClick()
            Dim limit = DateTime.Now.AddSeconds(20)
            While (k.BackgroundWorker2.IsBusy OrElse k.ComboBox6.Items.Count < 2) AndAlso DateTime.Now < limit
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            End While
            For Each линия In {({"КЛ-2", 60.0}), ({"КЛ-1", 100.0})}
                k.ComboBox6.SelectedItem = линия(0)
                Ответить("Yes")
                k.ToolStripMenuItem10.PerformClick()
                Assert.Contains(линия(0) & " (вся линия)" & vbLf & "Общая (установ.) длина: " & Format(линия(1), "0.0") & " м", k.RichTextBox2.Text)
            Next
        Finally
            k.Dispose()
        End Try
    End Sub

    ' Between couplings with the start box left empty: the range starts at the line's start even
    ' where a coupling not yet numbered (its number text empty) stands before the end coupling.
    <Fact>
    Public Sub EmptyStartBoxKeepsTheRangeOpenPastAnUnnumberedCoupling()
        Dim k = TELREVAN.My.MyProject.Forms.Кабель_основная
        Try
            Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
            Dim doc As Object = app.Documents.Open(Path.Combine(Папка, "Файлы", "Шаблон_кабель.dwg"), True)
            app.ActiveDocument = doc
            k.Show()
            k.progIDstr = "AutoCAD.Application"
            k.ComboBox1.SelectedIndex = 0
            k.TextBox1.Text = "КЛ-1"
            WithPicks({"0,0", "100,0", "100,60", ""}, Sub() k.ToolStripButton4.PerformClick())
            TELREVAN.My.MyProject.Forms.Кабель_меню.Close()
            For Each m In {({"3", "", "200"}), ({"4", "М1", "300"})}
                Dim mufta = doc.ModelSpace.InsertBlock(New Double() {CDbl(m(2)), CDbl(m(2)), 0}, "Муфта", 1, 1, 1, 0)
                mufta.Layer = "КЛ-1"
                mufta.GetDynamicBlockProperties()(3).Value = 0.0
                mufta.GetAttributes()(0).TextString = m(0)
                mufta.GetAttributes()(5).TextString = m(1)
            Next
            k.TabControl1.SelectedIndex = 2
            k.ComboBox6.Items.Add("КЛ-1")
            k.ComboBox6.SelectedIndex = 0
            k.RadioButton3.Checked = True
            k.TextBox49.Text = ""
            k.TextBox50.Text = "1"
            Dim messages As New List(Of String)
            Using answer As New Timer With {.Interval = 200}
                AddHandler answer.Tick, Sub()
                                            For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                                                messages.Add(dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dialog))
                                                dialog.DialogResult = DialogResult.Yes
                                            Next
                                        End Sub
                answer.Start()
                k.ToolStripMenuItem10.PerformClick()
            End Using
            Assert.Single(messages)
            Assert.Contains("Общая (установ.) длина: " & Format(160.0, "0.0") & " м", k.RichTextBox2.Text)
        Finally
            k.Dispose()
        End Try
    End Sub
End Class
