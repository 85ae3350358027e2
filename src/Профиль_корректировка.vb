Partial Public Class Профиль_корректировка

    ''' <summary>The CAD program, and the route profile drawing that is corrected.</summary>
    Private AcadApp As Object
    Public Activdoc0 As Object
    Const TopMostMsg = 4096

    ''' <summary>Takes the profile open in the CAD program and shows its stored values; a drawing
    ''' without them marks the form as not a route profile, which Button9 refuses.</summary>
    Private Sub Профиль_корректировка_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            AcadApp = Marshal.GetActiveObject(Кабель_основная.progIDstr)
            Activdoc0 = AcadApp.ActiveDocument
            Dim st As String = ""
            Activdoc0.SummaryInfo.GetCustomByKey("Масштаб вертикальный", st) : ComboBox1.Text = "1:" & st
            Activdoc0.SummaryInfo.GetCustomByKey("Масштаб горизонтальный", st) : ComboBox2.Text = "1:" & st
            Activdoc0.SummaryInfo.GetCustomByKey("Шифр проекта", st) : TextBox6.Text = st
            Activdoc0.SummaryInfo.GetCustomByKey("Высота подсыпки", st) : TextBox7.Text = st.Replace(".", ",")
        Catch ex As Exception
            Me.Text = "НЕ шаблон профиля трассы!!!"
        End Try
    End Sub
End Class
