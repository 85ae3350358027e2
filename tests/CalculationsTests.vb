Public Class CalculationsTests

    ' J3: the fittings check of a calculated line: the suspension string carries ice-and-wind load
    ' · section · wind span, the tension string the governing stress · section, and each needs a
    ' safety factor of 2.5 against its breaking load.
    <Fact>
    Public Sub FittingsCheckNeedsFactorOfTwoAndAHalf()
        ' The program reads and writes numbers with a decimal comma.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Using f As New TELREVAN.Form2()
            f.REZKOF = 1
            f.MASREZ(35) = "0,1" : f.MASREZ(16) = "50" : f.Qm = 10
            f.TextBox33.Text = "2000" : f.TextBox59.Text = "1000"
            f.TextBox58.Text = "100"
            Assert.Equal("= 500,00 Н", f.Label64.Text)
            Assert.Equal("Проверка НЕ выполнена!", f.Label63.Text)
            f.TextBox59.Text = "1250"
            f.ARMATURA()
            Assert.Equal("= 2,50", f.Label66.Text)
            Assert.Equal("Проверка выполнена!", f.Label63.Text)
            ' Once the line changes the results no longer hold and the check is not made.
            f.Obnovlenie()
            Assert.Equal(0, f.REZKOF)
        End Using
    End Sub

    ' A repeated item of the specification keeps the marks and quantities it came with.
    <Fact>
    Public Sub MergedItemKeepsEveryOccurrence()
        Using f As New TELREVAN.Form2()
            Dim zhb(1, 12) As Object
            zhb(0, 11) = "П10-1" : zhb(0, 12) = "2"
            f.FORMULA(0, "У10", "3", zhb)
            Assert.Equal("П10-1^У10", zhb(0, 11))
            Assert.Equal("2^3", zhb(0, 12))
        End Using
    End Sub

    ' The wire editor writes the pole's conductors back into its cell, joined as Form2 splits them.
    <Fact>
    Public Sub WireEditorWritesConductorsBack()
        Using g As New DataGridView(), d As New TELREVAN.Провод1()
            g.ColumnCount = 5 : g.Rows.Add()
            d.kab = g.Item(4, 0)
            d.Show()
            d.DataGridView2.RowCount = 1
            CType(d.DataGridView2.Item(0, 0), DataGridViewComboBoxCell).Items.AddRange("СИП-2 3х50", "СИП-4 4х16")
            d.ToolStripButton1.PerformClick()
            d.DataGridView2.Item(0, 0).Value = "СИП-2 3х50"
            d.DataGridView2.Item(0, 1).Value = "СИП-4 4х16"
            d.ToolStripButton2.PerformClick()
            Assert.Equal("СИП-2 3х50; СИП-4 4х16", g.Item(4, 0).Value)
        End Using
    End Sub
End Class
