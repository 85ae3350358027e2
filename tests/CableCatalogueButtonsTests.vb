' The cable line catalogue's second page ("Каталог"): its buttons run the routines written for
' them, so "Добавить" opens a new cable's card, its number rows take digits only, and "К списку"
' returns to the list.
Public Class CableCatalogueButtonsTests

    <Fact>
    Public Sub AddOpensNewCableCardAndBackToList()
        Dim папка As String = Path.GetDirectoryName(GetType(CableCatalogueButtonsTests).Assembly.Location)
        AppDomain.CurrentDomain.SetData("DataDirectory", папка)
        Using kat As New TELREVAN.Кабель_каталог()
            kat.Show()
            kat.TabControl1.SelectedIndex = 1
            ' The routine asks first; the user answers Yes.
            Dim t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                       For Each b In f.Controls.OfType(Of Button)().Where(Function(x) x.Text.Replace("&", "") = "Yes")
                                           t.Stop()
                                           b.PerformClick()
                                           Exit Sub
                                       Next
                                   Next
                               End Sub
            t.Start()
            kat.Button100.PerformClick()
            Assert.Equal(41, kat.DataGridView20.RowCount)
            Assert.Equal("Марка кабеля", kat.DataGridView20.Item(0, 0).Value)
            Assert.False(kat.SplitContainer20.Panel2Collapsed)
            Assert.True(kat.SplitContainer10.Panel1Collapsed)
            ' The card's number rows take digits only: the cross-section a decimal, the core count a whole number.
            For Each проба In {New With {.Строка = 5, .Ввод = "2a5,5", .Итог = "25,5"}, New With {.Строка = 6, .Ввод = "3,5", .Итог = "35"}}
                kat.DataGridView20.CurrentCell = kat.DataGridView20(1, проба.Строка)
                kat.DataGridView20.BeginEdit(True)
                kat.DataGridView20.EditingControl.Text = проба.Ввод
                Assert.Equal(проба.Итог, kat.DataGridView20.EditingControl.Text)
                kat.DataGridView20.EndEdit()
            Next
            kat.ToolStripButton150.PerformClick()
            Assert.True(kat.SplitContainer20.Panel2Collapsed)
            Assert.False(kat.SplitContainer10.Panel1Collapsed)
        End Using
    End Sub
End Class
