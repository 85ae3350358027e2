' A subscriber branch's pole shows its phase, cos φ (TextBox19, as Timer1 fills it) and power
' (TextBox18) on the "Корректировка" tab; each field's caption stands right of it on its row, as
' "Провод №:" does, so that cos φ is not read as the power.
Public Class OverheadLineSubscriberFieldsTests

    <Fact>
    Public Sub EachSubscriberFieldHasItsCaptionBesideIt()
        Using main As New TELREVAN.Form1()
            Dim caption = Function(name As String) As String
                              Dim field = main.Controls.Find(name, True).Single()
                              Return field.Parent.Controls.OfType(Of Label)().Where(Function(l) l.Top = field.Top AndAlso l.Left >= field.Right).OrderBy(Function(l) l.Left).Select(Function(l) l.Text).FirstOrDefault()
                          End Function
            Assert.Equal("Провод №:", caption("ComboBox16"))
            Assert.Equal("Фазность:", caption("ComboBox17"))
            Assert.Equal("Cosφ", caption("TextBox19"))
            Assert.Equal("Мощность, кВт", caption("TextBox18"))
        End Using
    End Sub
End Class
