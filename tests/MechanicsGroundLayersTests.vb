Public Class MechanicsGroundLayersTests
    ' The layers typed in the mechanics window's "Отметка" dialog (Профиль_отметка), which it
    ' saves as the setting Профильслой, are its list again when the window is opened anew.
    <Fact>
    Public Sub TypedLayersStandWhenWindowOpensAgain()
        Dim seen As String = Nothing
        For Each pass In {1, 2}
            Dim m = TELREVAN.My.MyProject.Forms.Механика
            m.Show()
            Using timer As New Timer With {.Interval = 300}
                AddHandler timer.Tick, Sub()
                                           For Each d In Application.OpenForms.OfType(Of TELREVAN.Профиль_отметка)().ToList()
                                               timer.Stop()
                                               seen = d.TextBox1.Text
                                               d.TextBox1.Text = "OTM_GEO" & vbCrLf & "Kolodcy"
                                               If pass = 1 Then d.Button1.PerformClick() Else d.Close()
                                           Next
                                       End Sub
                timer.Start()
                m.ToolStripButton5.PerformClick()
            End Using
            m.Dispose()
        Next
        Assert.Equal("OTM_GEO" & vbCrLf & "Kolodcy", seen)
    End Sub
End Class
