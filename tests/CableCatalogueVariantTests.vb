' The cable line catalogue (Кабель_каталог): a variant named in the card's variant list and added
' with its button joins the list, and the user is told so.
Public Class CableCatalogueVariantTests

    <Fact>
    Public Sub AddedVariantJoinsListAndTellsDone()
        Dim c As New TELREVAN.Кабель_каталог()
        Try
            c.ComboBox5.Text = "В-2"
            ' The card's button, as the user presses it (the card is on a page not shown here).
            GetType(Button).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c.Button2, {EventArgs.Empty})
            Assert.Contains("В-2", c.ComboBox5.Items.Cast(Of String))
            Dim toast = Application.OpenForms.OfType(Of TELREVAN.ToastForm)().Single()
            Assert.Equal("Вариант добавлен!!!", toast.Label1.Text)
            toast.Close()
        Finally
            c.Dispose()
        End Try
    End Sub
End Class
