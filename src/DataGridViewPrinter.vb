Imports System.Drawing.Printing

''' <summary>
''' Prints a grid as a table of its visible columns and rows, under a title and a subtitle,
''' through the print preview, page after page.
''' </summary>
Public Class DataGridViewPrinter

    Private ReadOnly grid As DataGridView
    Private ReadOnly poShirine As Boolean
    Private ReadOnly zagolovok As Boolean
    Private ReadOnly title, subtitle As String
    Private stroka As Integer

    Private Sub New(grid As DataGridView, poShirine As Boolean, zagolovok As Boolean, title As String, subtitle As String)
        Me.grid = grid : Me.poShirine = poShirine : Me.zagolovok = zagolovok : Me.title = title : Me.subtitle = subtitle
    End Sub

    ''' <summary>poShirine fits the columns to the page width; zagolovok prints the titles on every page.</summary>
    Public Shared Sub StartPrint(grid As DataGridView, poShirine As Boolean, zagolovok As Boolean, title As String, subtitle As String)
        Dim p As New DataGridViewPrinter(grid, poShirine, zagolovok, title, subtitle)
        Dim doc As New PrintDocument
        AddHandler doc.BeginPrint, Sub() p.stroka = 0
        AddHandler doc.PrintPage, AddressOf p.PrintPage
        Using dlg As New PrintPreviewDialog
            dlg.Document = doc
            dlg.ShowDialog()
        End Using
    End Sub

    Private Sub PrintPage(sender As Object, e As PrintPageEventArgs)
        Dim cols = grid.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).ToList
        Dim shirina As Integer = cols.Sum(Function(c) c.Width)
        Dim k As Single = If(poShirine And shirina > 0, CSng(e.MarginBounds.Width / shirina), 1.0!)
        Dim y As Single = e.MarginBounds.Top
        Using f As New Font("Times New Roman", 9), fb As New Font("Times New Roman", 12, FontStyle.Bold)
            If zagolovok Or stroka = 0 Then
                e.Graphics.DrawString(title, fb, Brushes.Black, e.MarginBounds.Left, y) : y += fb.GetHeight(e.Graphics)
                e.Graphics.DrawString(subtitle, f, Brushes.Black, e.MarginBounds.Left, y) : y += f.GetHeight(e.Graphics) * 2
            End If
            Dim h As Single = f.GetHeight(e.Graphics) + 4
            Dim x As Single = e.MarginBounds.Left
            For Each c In cols
                e.Graphics.DrawRectangle(Pens.Black, x, y, c.Width * k, h)
                e.Graphics.DrawString(c.HeaderText, f, Brushes.Black, New RectangleF(x, y + 2, c.Width * k, h))
                x += c.Width * k
            Next
            y += h
            Do While stroka < grid.Rows.Count And y + h <= e.MarginBounds.Bottom
                x = e.MarginBounds.Left
                For Each c In cols
                    e.Graphics.DrawRectangle(Pens.Black, x, y, c.Width * k, h)
                    e.Graphics.DrawString(CStr(grid.Item(c.Index, stroka).FormattedValue), f, Brushes.Black, New RectangleF(x, y + 2, c.Width * k, h))
                    x += c.Width * k
                Next
                y += h : stroka += 1
            Loop
        End Using
        e.HasMorePages = stroka < grid.Rows.Count
    End Sub
End Class
