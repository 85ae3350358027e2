' The windows that the settings and help buttons open, and the name dialog of a cable
' project's lists, as Кабель_проект2 opens it.
Public Class SettingsHelpTests

    ' The main window's "Справка" opens the help on its topics, and a topic leaves its page;
    ' the cable window's "Справка" (F1) names the help file; the project volume's "Справка" opens
    ' the help on its pages.
    <Fact>
    Public Sub HelpButtonsOpenTheirWindows()
        TELREVAN.My.MyProject.Forms.Form1.ToolStripButton13.PerformClick()
        Dim topics = TELREVAN.My.MyProject.Forms.Explorer1
        Assert.True(topics.Visible)
        topics.TreeView.SelectedNode = topics.TreeView.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Редактор трассы")
        Assert.Equal({"Редактор трассы"}, topics.TabControl1.TabPages.Cast(Of TabPage).Select(Function(p) p.Text))
        Assert.StartsWith("Основные команды", topics.TabControl1.SelectedTab.Controls("RichTextBox7").Text)

        TELREVAN.My.MyProject.Forms.Кабель_основная.ToolStripButton12.PerformClick()
        Assert.True(TELREVAN.My.MyProject.Forms.Справка1.Visible)
        Assert.EndsWith("Справка ЛЭП ПРО.pdf", TELREVAN.My.MyProject.Forms.Справка1.AxAcroPDF1.Файл)

        TELREVAN.My.MyProject.Forms.Form10.ToolStripButton6.PerformClick()
        Assert.True(TELREVAN.My.MyProject.Forms.Form20.Visible)
    End Sub

    ' A line and its chains named and renamed through the dialog; a chain's duplicate name is
    ' refused with a message and the dialog waits for another.
    <Fact>
    Public Sub NamesAreAddedRenamedAndDuplicatesRefused()
        TELREVAN.My.MyProject.Forms.Кабель_основная.progIDstr = "AutoCAD.Application"
        TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Add()
        Dim project = TELREVAN.My.MyProject.Forms.Кабель_проект2
        project.Show()
        Dim names As New Queue(Of String)
        Dim refused As Integer = 0
        Using answer As New Timer() With {.Interval = 200}
            AddHandler answer.Tick, Sub()
                                        For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList()
                                            If dialog.GetType().Name = "MessageBoxForm" Then
                                                refused += 1
                                                dialog.DialogResult = DialogResult.OK
                                            ElseIf TypeOf dialog Is TELREVAN.Кабель_проект_наименование AndAlso names.Count > 0 Then
                                                Dim named = CType(dialog, TELREVAN.Кабель_проект_наименование)
                                                named.RichTextBox1.Text = names.Dequeue()
                                                ' Clicked after the tick, so that the timer answers the message the click may show.
                                                named.BeginInvoke(New MethodInvoker(AddressOf named.Button1.PerformClick))
                                            End If
                                        Next
                                    End Sub
            answer.Start()
            names.Enqueue("Л1")
            project.ToolStripButton1.PerformClick()
            project.TabControl1.SelectedIndex = 2
            names.Enqueue("Ц1")
            project.ToolStripButton1.PerformClick()
            names.Enqueue("Ц1")
            names.Enqueue("Ц2")
            project.ToolStripButton1.PerformClick()
            names.Enqueue("Ц3")
            project.ToolStripButton2.PerformClick()
            project.TabControl1.SelectedIndex = 0
            names.Enqueue("Л2")
            project.ToolStripButton2.PerformClick()
        End Using
        Assert.Equal({"Ц1", "Ц3"}, project.DataGridView3.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(1).Value))
        Assert.Equal({"Л2"}, project.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(1).Value))
        Assert.Equal(1, refused)
    End Sub
End Class
