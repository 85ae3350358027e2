Public Class PoleCheckWireWindTests
    ' Old mechanical calculation, "ПРОВЕРКА" → "Проверка опоры": the wind on the wire that the
    ' pole takes (ПУЭ 2.5.62) counts the line's reliability factor for the wind load (1,1), as the
    ' calculation's own wire loads do, not the pole structure's 1,3. СИП-2 (26 mm, 15 mm of ice) in a
    ' 100 m span, 500 Па (αw 0,71), terrain B: with ice 0,71·1,1·0,65·1,1·200·0,056·0,8·1·1,1·100 =
    ' 550,37 Н, without ice 0,71·1,1·0,65·1,1·500·0,026·0,8·1·1,1·100 = 638,83 Н (650,44 and 754,98
    ' with 1,3).
    <Fact>
    Public Sub WireWindTakesTheLinesReliabilityFactor()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Using f As New TELREVAN.Form2()
            f.GetType().GetField("PROEKT", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f, 1)
            f.TextBox24.Text = "70000" : f.TextBox33.Text = "70000"
            f.TextBox5.Text = "500" : f.TextBox6.Text = "15" : f.TextBox32.Text = "100" : f.TextBox20.Text = "9"
            f.ComboBox1.SelectedIndex = 1 : f.ComboBox14.SelectedIndex = 0
            f.DataGridView14.RowCount = 19
            For Each r In {"1=0,8", "2=1", "3=1,1", "4=0,8", "5=1", "6=1,3", "9=29,43", "10=7,5", "11=2", "13=1,5", "14=1,4", "15=0,0097", "16=0,01", "17=3,5", "18=592"}
                f.DataGridView14(1, CInt(r.Split("="c)(0))).Value = r.Split("="c)(1)
            Next
            f.DataGridView8.RowCount = 1 : f.DataGridView8(0, 0).Value = "СИП-2 3х35+1х54,6" : f.DataGridView8(3, 0).Value = "1"
            f.DataGridView50.RowCount = 1
            f.DataGridView50(1, 0).Value = "0" : f.DataGridView50(2, 0).Value = "0,3" : f.DataGridView50(3, 0).Value = "1"
            f.MASPROVOD(0) = "480^26"
            ' The check ends with its message, answered as the user would.
            Using answer As New Timer With {.Interval = 300}
                AddHandler answer.Tick, Sub()
                                            For Each box As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList()
                                                box.DialogResult = DialogResult.OK
                                            Next
                                        End Sub
                answer.Start()
                f.ToolStripButton8.PerformClick()
            End Using
            Assert.StartsWith(" = 550,37 + ", f.Label116.Text)
            Assert.StartsWith(" = 638,83 + ", f.Label161.Text)
        End Using
    End Sub

    ' A projection area that is no number ("1,,5" passes the cell's filter of digits and commas)
    ' stops the check with the message of an empty one; the pole is not checked with no wind on it.
    <Fact>
    Public Sub ProjectionAreaThatIsNoNumberStopsTheCheck()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Using f As New TELREVAN.Form2()
            f.TextBox24.Text = "70000" : f.TextBox33.Text = "70000"
            f.TextBox5.Text = "500" : f.TextBox6.Text = "15" : f.TextBox32.Text = "100" : f.TextBox20.Text = "9"
            f.ComboBox1.SelectedIndex = 1 : f.ComboBox14.SelectedIndex = 0
            f.DataGridView14.RowCount = 19
            For Each r In {"1=0,8", "2=1", "3=1,1", "4=0,8", "5=1", "6=1,3", "9=29,43", "10=7,5", "11=2", "13=1,,5", "14=1,4", "15=0,0097", "16=0,01", "17=3,5", "18=592"}
                f.DataGridView14(1, CInt(r.Split("="c)(0))).Value = r.Split("="c)(1)
            Next
            Dim captions As New List(Of String)
            Using answer As New Timer With {.Interval = 300}
                AddHandler answer.Tick, Sub()
                                            For Each box As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList()
                                                captions.Add(box.Text) : box.DialogResult = DialogResult.OK
                                            Next
                                        End Sub
                answer.Start()
                f.ToolStripButton8.PerformClick()
            End Using
            Assert.Equal({"Ошибка"}, captions)
            Assert.Equal("=", f.Label92.Text)
        End Using
    End Sub

    ' A wire's offset that is no number ("5-0" passes the cell's filter of digits and minus) stops
    ' the check with the message of an unfilled geometry; the wire is not left out of the moments.
    <Fact>
    Public Sub WireOffsetThatIsNoNumberStopsTheCheck()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Using f As New TELREVAN.Form2()
            f.TextBox24.Text = "70000" : f.TextBox33.Text = "70000"
            f.TextBox5.Text = "500" : f.TextBox6.Text = "15" : f.TextBox32.Text = "100" : f.TextBox20.Text = "9"
            f.ComboBox1.SelectedIndex = 1 : f.ComboBox14.SelectedIndex = 0
            f.DataGridView14.RowCount = 19
            For Each r In {"1=0,8", "2=1", "3=1,1", "4=0,8", "5=1", "6=1,3", "9=29,43", "10=7,5", "11=2", "13=1,5", "14=1,4", "15=0,0097", "16=0,01", "17=3,5", "18=592"}
                f.DataGridView14(1, CInt(r.Split("="c)(0))).Value = r.Split("="c)(1)
            Next
            f.DataGridView8.RowCount = 1 : f.DataGridView8(0, 0).Value = "СИП-2 3х35+1х54,6" : f.DataGridView8(3, 0).Value = "1"
            f.DataGridView50.RowCount = 1
            f.DataGridView50(1, 0).Value = "5-0" : f.DataGridView50(2, 0).Value = "0,3" : f.DataGridView50(3, 0).Value = "1"
            f.MASPROVOD(0) = "480^26"
            Dim captions As New List(Of String)
            Using answer As New Timer With {.Interval = 300}
                AddHandler answer.Tick, Sub()
                                            For Each box As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList()
                                                captions.Add(box.Text) : box.DialogResult = DialogResult.OK
                                            Next
                                        End Sub
                answer.Start()
                f.ToolStripButton8.PerformClick()
            End Using
            Assert.Equal({"Ошибка"}, captions)
            Assert.Equal("=", f.Label92.Text)
        End Using
    End Sub

    ' A line of the third kind carrying two wires: each wire's wind takes the factor of its own
    ' kind, not that of the row last clicked in the wire list (row 0 here). TELREVAN-1 keeps 1,1,
    ' СИП-2 takes 1,2: 550,37 + 550,37 · 1,2 / 1,1 = 1150,78 Н with ice (1100,75 with 1,1 twice).
    <Fact>
    Public Sub EachWireTakesTheFactorOfItsOwnKind()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Using f As New TELREVAN.Form2()
            f.GetType().GetField("PROEKT", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f, 3)
            f.TextBox24.Text = "70000" : f.TextBox33.Text = "70000"
            f.TextBox5.Text = "500" : f.TextBox6.Text = "15" : f.TextBox32.Text = "100" : f.TextBox20.Text = "9"
            f.ComboBox1.SelectedIndex = 1 : f.ComboBox14.SelectedIndex = 0
            f.DataGridView14.RowCount = 19
            For Each r In {"1=0,8", "2=1", "3=1,1", "4=0,8", "5=1", "6=1,3", "9=29,43", "10=7,5", "11=2", "13=1,5", "14=1,4", "15=0,0097", "16=0,01", "17=3,5", "18=592"}
                f.DataGridView14(1, CInt(r.Split("="c)(0))).Value = r.Split("="c)(1)
            Next
            f.DataGridView8.RowCount = 2
            f.DataGridView8(0, 0).Value = "TELREVAN-1 3х50" : f.DataGridView8(3, 0).Value = "1"
            f.DataGridView8(0, 1).Value = "СИП-2 3х35+1х54,6" : f.DataGridView8(3, 1).Value = "2"
            f.DataGridView50.RowCount = 2
            For w As Integer = 0 To 1
                f.DataGridView50(1, w).Value = "0" : f.DataGridView50(2, w).Value = "0,3" : f.DataGridView50(3, w).Value = CStr(w + 1)
                f.MASPROVOD(w) = "480^26"
            Next
            Using answer As New Timer With {.Interval = 300}
                AddHandler answer.Tick, Sub()
                                            For Each box As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList()
                                                box.DialogResult = DialogResult.OK
                                            Next
                                        End Sub
                answer.Start()
                f.ToolStripButton8.PerformClick()
            End Using
            Assert.StartsWith(" = 1150,78 + ", f.Label116.Text)
        End Using
    End Sub
End Class
