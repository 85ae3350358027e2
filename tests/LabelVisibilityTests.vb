' The main window's "Трасса" tab: ticking "Видимость подписей" brings up the three labels that
' "Оформить трассу" keeps visible ("Номер и марка", "Провод", "Длина"), where the user sees them.
Public Class LabelVisibilityTests

    <Fact>
    Public Sub LabelChoicesShowBesideTheVisibilityOption()
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(Path.GetDirectoryName(GetType(LabelVisibilityTests).Assembly.Location), "База")
        Using start As New TELREVAN.Первоначальная()
            start.Show()
            Application.DoEvents()
            Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
            CType(main.Controls.Find("TabControl1", True).Single(), TabControl).SelectedIndex = 2
            CType(main.Controls.Find("CheckBox6", True).Single(), CheckBox).Checked = True
            Application.DoEvents()
            For Each name In {"CheckBox2", "CheckBox8", "CheckBox9"}
                Dim box = main.Controls.Find(name, True).Single()
                Assert.True(box.Visible, name)
                Assert.True(box.Parent.ClientRectangle.Contains(box.Bounds), name)
            Next
            main.Hide()
        End Using
    End Sub
End Class
