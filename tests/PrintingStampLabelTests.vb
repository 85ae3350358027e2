' The stamp editor names beside each box the frame attribute that "Записать в рамку" fills from it.
Public Class PrintingStampLabelTests
    <Fact>
    Public Sub EachStampBoxHasLabelOfItsAttribute()
        Using f As New TELREVAN.Редактирование_штампа()
            f.Show()
            Dim boxes As Control() = {f.TextBox39, f.RichTextBox2, f.RichTextBox3, f.RichTextBox4, f.ComboBox23, f.TextBox37, f.TextBox38, f.TextBox1, f.TextBox27, f.ComboBox1, f.ComboBox22, f.TextBox31}
            Dim names As String() = {"НАИМЕНОВАНИЕ", "ДИСЦИПЛИНА", "ОБЪЕКТ", "СТАДИЯ_НАИМ", "СТАДИЯ", "ОБОЗНАЧЕНИЕ", "ЛИСТ_СКВОЗНОЙ", "ЛИСТ", "ЛИСТОВ", "ДОЛЖНОСТЬ", "ФАМИЛИЯ", "ДАТА"}
            For i = 0 To boxes.Length - 1
                Dim b As Control = boxes(i)
                ' Left of the box on its row, or right above it.
                Assert.True(f.Controls.OfType(Of Label).Any(Function(l) l.Text = names(i) AndAlso l.Visible AndAlso
                    ((l.Right <= b.Left AndAlso b.Left - l.Right < 8 AndAlso l.Top = b.Top) OrElse (l.Bottom <= b.Top AndAlso b.Top - l.Bottom < 8 AndAlso l.Left = b.Left))), names(i))
            Next
        End Using
    End Sub
End Class
