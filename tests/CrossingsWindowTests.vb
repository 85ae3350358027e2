' "Пересечение" on the main window: the crossings of the chosen pole open in their own window,
' which disables the main window while it is open; closing it gives the main window back.
Public Class CrossingsWindowTests
    <Fact>
    Public Sub ClosingCrossingsGivesMainWindowBack()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(CrossingsWindowTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.kolBLOK = 1
        main.svoistva(23) = "1*Автодорога*Асфальт*Бетон*0,3*12*8*4,5*7*1*3"
        main.ToolStripButton25.PerformClick()
        Dim okno = TELREVAN.My.MyProject.Forms.Пересечение
        Assert.Equal({False, True}, {main.Enabled, okno.Visible})
        okno.Close()
        Assert.True(main.Enabled)
    End Sub
End Class
