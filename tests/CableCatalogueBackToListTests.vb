' The cable catalogue (Кабель_каталог): a position opened and "К списку" pressed give the list
' back with the whole page, so its filters ("Назначение") and columns can be seen and used again.
Public Class CableCatalogueBackToListTests

    <Fact>
    Public Sub BackToListGivesListWholePage()
        Using kat As New TELREVAN.Кабель_каталог()
            kat.Show()
            kat.DataGridView1.Rows.Add("ПЗК", "Плита", "ЗаводПлит")
            ' The position's "open" cell, as the user clicks it, then "К списку".
            GetType(DataGridView).GetMethod("OnCellContentClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(kat.DataGridView1, {New DataGridViewCellEventArgs(3, 0)})
            Application.DoEvents()
            kat.ToolStripButton15.PerformClick()
            Application.DoEvents()
            Assert.True(kat.SplitContainer1.Panel1.Width >= kat.ComboBox4.Right, kat.SplitContainer1.Panel1.Width & " < " & kat.ComboBox4.Right)
        End Using
    End Sub
End Class
