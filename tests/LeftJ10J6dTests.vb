' J10: the database editor (Редактор_БАЗЫ) tells the user that its "4. Добавить новые Стойки!" is done.
Public Class LeftJ10J6dCatalogueToastTests

    <Fact>
    Public Sub AddingNewPostsTellsDone()
        Dim ed As New TELREVAN.Редактор_БАЗЫ()
        Using answer As New Timer() With {.Interval = 300}
            AddHandler answer.Tick, Sub()
                                        For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList()
                                            dialog.DialogResult = DialogResult.Yes
                                        Next
                                    End Sub
            answer.Start()
            ed.ToolStripMenuItem4.PerformClick()
        End Using
        Dim toast = Application.OpenForms.OfType(Of TELREVAN.ToastForm)().Single()
        Assert.Equal("Стойки добавлена!!!", toast.Label1.Text)
        toast.Close()
        ed.Dispose()
    End Sub
End Class
