Public Class PoleCheckKindTests
    ' Old mechanical calculation, "Проверка опоры": the pole kind chosen on the page of the check
    ' without ice (ComboBox20) is the one both checks take (ПРОВЕРКА reads Кп from ComboBox14): steel
    ' single-post poles, Кп 0,5, give 0,5 · 910,00 Н (0,65 · 500 · 1,4 · 2), not 0,8 · 910,00 beside
    ' the page's "Кп ... равный 0,5".
    <Fact>
    Public Sub KindChosenWithoutIceIsTheOneTaken()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Using f As New TELREVAN.Form2()
            f.GetType().GetField("PROEKT", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f, 1)
            f.TextBox24.Text = "70000" : f.TextBox33.Text = "70000"
            f.TextBox5.Text = "500" : f.TextBox6.Text = "15" : f.TextBox32.Text = "100" : f.TextBox20.Text = "9"
            f.ComboBox1.SelectedIndex = 1 : f.ComboBox14.SelectedIndex = 0
            f.ComboBox20.SelectedIndex = 1
            f.DataGridView14.RowCount = 19
            For Each r In {"1=0,8", "2=1", "3=1,1", "4=0,8", "5=1", "6=1,3", "9=29,43", "10=7,5", "11=2", "13=2", "14=1,4", "15=0,0097", "16=0,01", "17=3,5", "18=592"}
                f.DataGridView14(1, CInt(r.Split("="c)(0))).Value = r.Split("="c)(1)
            Next
            f.DataGridView8.RowCount = 1 : f.DataGridView8(0, 0).Value = "СИП-2 3х35+1х54,6" : f.DataGridView8(3, 0).Value = "1"
            f.DataGridView50.RowCount = 1
            f.DataGridView50(1, 0).Value = "0" : f.DataGridView50(2, 0).Value = "0,3" : f.DataGridView50(3, 0).Value = "1"
            f.MASPROVOD(0) = "480^26"
            Using answer As New Timer With {.Interval = 300}
                AddHandler answer.Tick, Sub()
                                            For Each box As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList()
                                                box.DialogResult = DialogResult.OK
                                            Next
                                        End Sub
                answer.Start()
                f.ToolStripButton8.PerformClick()
            End Using
            Assert.Equal(" = 0,5 · 910,00 = 455,00 Н", f.Label148.Text)
            Assert.StartsWith(" = 0,5 · ", f.Label97.Text)
        End Using
    End Sub
End Class
