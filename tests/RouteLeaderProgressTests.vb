' A route command ended early (no line chosen) after a statement left the main window's progress
' bar at 0 of 0 puts the bar back without failing, so the program goes on.
Public Class RouteLeaderProgressTests
    <Fact>
    Public Sub RouteLeaderStoppedAfterStatementKeepsRunning()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        ' As each statement leaves it when it ends (Form1.ToolStripMenuItem19_Click.vb and the others).
        main.ToolStripProgressBar1.Value = 0 : main.ToolStripProgressBar1.Maximum = 0
        main.ComboBox6.Text = "" : main.linii = 0
        Dim soobshcheniya As New List(Of String)
        Dim otvet As New Timer With {.Interval = 300}
        AddHandler otvet.Tick, Sub()
                                   For Each okno As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.GetType().Name = "MessageBoxForm").ToList()
                                       soobshcheniya.Add(okno.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(okno))
                                       okno.DialogResult = DialogResult.OK
                                   Next
                               End Sub
        otvet.Start()
        main.ToolStripMenuItem80.PerformClick()
        main.ToolStripButton7.PerformClick()
        otvet.Stop()
        Assert.Equal({"НЕ выбрано имя линии!!!", "НЕ выбрано имя линии!!!"}, soobshcheniya.ToArray())
        Assert.Equal(0, main.ToolStripProgressBar1.Value)
    End Sub
End Class
