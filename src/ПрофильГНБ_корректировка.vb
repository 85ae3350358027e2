Partial Public Class ПрофильГНБ_корректировка

    ''' <summary>
    ''' The CAD program and the drawing worked in: the plan with the crossing when linking, the
    ''' profile when correcting. GNBHandle is the handle of the linked crossing, "" while none is.
    ''' </summary>
    Private AcadApp As Object
    Public Activdoc0 As Object
    Public GNBHandle As String = ""
    Private rng As New Random()
    Const TopMostMsg = 4096

    Private Declare Function SetForegroundWindow Lib "user32.dll" (ByVal hWnd As IntPtr) As Boolean

    ''' <summary>
    ''' Takes the drawing open in the CAD program. A closed-crossing profile shows its stored
    ''' scales, cipher, variant and diameter for correction; any other drawing marks the form as
    ''' not a profile, which Button9 refuses.
    ''' </summary>
    Private Sub ПрофильГНБ_корректировка_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The bore variants are the closed crossings of the trench catalogue, the names a crossing's
        ' variant (field 5 of the drawing's project) is looked up among when it is linked.
        Try
            For Each row As DataRow In Кабель_основная.Database1DataSet1.Траншея.Rows
                If row(2) = "Закрытый переход" Then ComboBox3.Items.Add(row(1))
            Next
        Catch ex As Exception
        End Try
        Try
            AcadApp = Marshal.GetActiveObject(Кабель_основная.progIDstr)
            Activdoc0 = AcadApp.ActiveDocument
            If Activdoc0.SummaryInfo.Subject <> "Профиль закрытого перехода" Then
                Me.Text = "НЕ шаблон профиля закрытого перехода!!!"
                Exit Sub
            End If
            Dim st As String = ""
            Activdoc0.SummaryInfo.GetCustomByKey("Масштаб вертикальный", st) : ComboBox1.Text = "1:" & st
            Activdoc0.SummaryInfo.GetCustomByKey("Масштаб горизонтальный", st) : ComboBox2.Text = "1:" & st
            Activdoc0.SummaryInfo.GetCustomByKey("Шифр проекта", st) : TextBox6.Text = st
            Activdoc0.SummaryInfo.GetCustomByKey("Вариант скважины", st) : ComboBox3.Text = st
            Activdoc0.SummaryInfo.GetCustomByKey("Диаметр скважины", st) : TextBox1.Text = st
        Catch ex As Exception
        End Try
    End Sub
End Class
