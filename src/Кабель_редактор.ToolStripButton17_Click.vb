' Opens the help window and loads the PDF "Справка ЛЭП ПРО.pdf" from the folder held in put into
' its embedded viewer, maximized.
Imports System.Data.SqlServerCe
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data.SQLite
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports Word = Microsoft.Office.Interop.Word
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel.XlBorderWeight
Imports Microsoft.Office.Interop.Excel.XlLineStyle

Partial Public Class Кабель_редактор
    Inherits Form

    ''' <summary>
    ''' Show runs before LoadFile so the embedded ActiveX viewer exists when the file is loaded; put
    ''' is joined to the file name without a separator, so it must already end with one.
    ''' </summary>
    Private Sub ToolStripButton17_Click(sender As Object, e As EventArgs) Handles ToolStripButton17.Click
        ' Any failure, such as a missing file or viewer, is caught and dropped with no message.
        Try
            Справка1.Show()
            Справка1.AxAcroPDF1.LoadFile(put + "Справка ЛЭП ПРО.pdf")
            Справка1.WindowState = FormWindowState.Maximized
        Catch ex As Exception
        End Try
    End Sub 'открываем справку
End Class
