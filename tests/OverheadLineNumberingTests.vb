' The main window's check box for the numbering of the subscribers' span labels ("L<n>=", the
' setting Нумерация that the branch labels and callouts read) is captioned "Нумерация" and keeps
' the setting; it was captioned "Траверса".
Public Class OverheadLineNumberingTests

    <Fact>
    Public Sub NumberingBoxKeepsTheSetting()
        Using main As New TELREVAN.Form1()
            Dim nomer = main.Controls.Find("TableLayoutPanel10", True).Single().Controls.OfType(Of CheckBox)().Single(Function(c) c.Text = "Нумерация")
            nomer.Checked = True
            Assert.Equal(1, TELREVAN.My.Settings.Нумерация)
            nomer.Checked = False
            Assert.Equal(0, TELREVAN.My.Settings.Нумерация)
        End Using
    End Sub
End Class
