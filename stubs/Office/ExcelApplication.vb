' Stand-in for Microsoft Excel, a host program that no registry serves: the Excel.Application
' object that the program reaches late bound through CreateObject("Excel.Application"), with only
' the members the program calls on it, its workbooks, sheets, rows, ranges and fonts. Not Excel:
' workbooks are real .xlsx files, read and written through DocumentFormat.OpenXml; a saved
' workbook (SaveAs) is an .xlsx that holds the template's content with the values the program put
' in it. Activate only keeps state; a visible Excel shows HostWindow.
Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports S = DocumentFormat.OpenXml.Spreadsheet

Namespace TELREVAN.OfficeStub

    <ProgId("Excel.Application")>
    Public Class ExcelApplication
        Private _window As HostWindow
        Public ReadOnly Property Workbooks As New ExcelWorkbooks

        ''' <summary>Made visible, Excel shows the window of the person at the screen (HostWindow).</summary>
        Public Property Visible As Boolean
            Get
                Return _window IsNot Nothing
            End Get
            Set(value As Boolean)
                If value AndAlso _window Is Nothing Then
                    _window = New HostWindow("Excel", Function() Workbooks.Opened.Cast(Of Object), Sub(b) CType(b, ExcelWorkbook).SaveAs(CType(b, ExcelWorkbook).FullName))
                    _window.Show()
                End If
            End Set
        End Property

        Public Sub Quit()
            For Each b In Workbooks.Opened.ToList()
                b.Close()
            Next
            If _window IsNot Nothing Then _window.Close()
        End Sub
    End Class

    Public Class ExcelWorkbooks
        Friend ReadOnly Opened As New List(Of ExcelWorkbook)

        Public Function Open(Filename As Object, Optional UpdateLinks As Object = Nothing, Optional [ReadOnly] As Object = Nothing) As ExcelWorkbook
            Dim b As New ExcelWorkbook(Me, CStr(Filename))
            Opened.Add(b)
            Return b
        End Function
    End Class

    Public Class ExcelWorkbook
        Private ReadOnly owner As ExcelWorkbooks
        Friend ReadOnly Package As SpreadsheetDocument
        Public Property FullName As String

        Friend Sub New(owner As ExcelWorkbooks, path As String)
            Me.owner = owner
            FullName = IO.Path.GetFullPath(path)
            Dim stream As New MemoryStream()
            Dim bytes = File.ReadAllBytes(FullName)
            stream.Write(bytes, 0, bytes.Length)
            Package = SpreadsheetDocument.Open(stream, True)
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return IO.Path.GetFileName(FullName)
            End Get
        End Property

        Public ReadOnly Property Sheets As ExcelSheets
            Get
                Return New ExcelSheets(Package.WorkbookPart)
            End Get
        End Property

        Public Sub SaveAs(Filename As Object)
            Dim path = IO.Path.GetFullPath(CStr(Filename))
            Package.Clone(path).Dispose()
            FullName = path
        End Sub

        Public Sub Activate()
            owner.Opened.Remove(Me)
            owner.Opened.Add(Me)
        End Sub

        ''' <summary>Closes without saving: the program saves through SaveAs first.</summary>
        Public Sub Close(Optional SaveChanges As Object = Nothing)
            owner.Opened.Remove(Me)
            Package.Dispose()
        End Sub
    End Class

    Public Class ExcelSheets
        Private ReadOnly book As WorkbookPart

        Friend Sub New(book As WorkbookPart)
            Me.book = book
        End Sub

        ''' <summary>A sheet by its number from 1 or by its name.</summary>
        Default Public ReadOnly Property Item(Index As Object) As ExcelWorksheet
            Get
                Dim list = book.Workbook.Sheets.Elements(Of S.Sheet)()
                Dim sheet = If(TypeOf Index Is String, list.FirstOrDefault(Function(s) s.Name.Value = CStr(Index)), WordText.ItemAt(list, CInt(Index)))
                If sheet Is Nothing Then Throw New COMException("Нет листа " & CStr(Index))
                Return New ExcelWorksheet(book, sheet)
            End Get
        End Property
    End Class

    Public Class ExcelWorksheet
        Friend ReadOnly Book As WorkbookPart
        Private ReadOnly sheet As S.Sheet

        Friend Sub New(book As WorkbookPart, sheet As S.Sheet)
            Me.Book = book
            Me.sheet = sheet
        End Sub

        Friend ReadOnly Property Data As S.Worksheet
            Get
                Return CType(Book.GetPartById(sheet.Id.Value), WorksheetPart).Worksheet
            End Get
        End Property

        Public Property Name As String
            Get
                Return sheet.Name.Value
            End Get
            Set(value As String)
                sheet.Name = value
            End Set
        End Property

        Public ReadOnly Property Rows(RowIndex As Object) As ExcelRow
            Get
                Return New ExcelRow(Me, CUInt(RowIndex))
            End Get
        End Property

        ''' <summary>A one-cell range by its address, such as "B7".</summary>
        Public ReadOnly Property Range(Cell1 As Object) As ExcelRange
            Get
                Dim m = Text.RegularExpressions.Regex.Match(CStr(Cell1).ToUpperInvariant(), "^\$?([A-Z]+)\$?([0-9]+)$")
                If Not m.Success Then Throw New COMException("Неверный адрес: " & CStr(Cell1))
                Dim col = 0
                For Each ch In m.Groups(1).Value
                    col = col * 26 + (AscW(ch) - 64)
                Next
                Return New ExcelRange(Me, CUInt(m.Groups(2).Value), col)
            End Get
        End Property

        Public Property Cells(RowIndex As Object, ColumnIndex As Object) As Object
            Get
                Return New ExcelRange(Me, CUInt(RowIndex), CInt(ColumnIndex))
            End Get
            Set(value As Object)
                Dim r As New ExcelRange(Me, CUInt(RowIndex), CInt(ColumnIndex))
                r.Value = value
            End Set
        End Property
    End Class

    Public Class ExcelRow
        Private ReadOnly sheet As ExcelWorksheet
        Private ReadOnly index As UInteger

        Friend Sub New(sheet As ExcelWorksheet, index As UInteger)
            Me.sheet = sheet
            Me.index = index
        End Sub

        ''' <summary>Removes the row; the rows below move up one.</summary>
        Public Sub Delete()
            For Each r In sheet.Data.GetFirstChild(Of S.SheetData)().Elements(Of S.Row)().ToList()
                If r.RowIndex.Value = index Then
                    r.Remove()
                ElseIf r.RowIndex.Value > index Then
                    r.RowIndex = r.RowIndex.Value - 1UI
                    For Each c In r.Elements(Of S.Cell)()
                        If c.CellReference IsNot Nothing Then c.CellReference = ExcelRange.Letters(c.CellReference.Value) & r.RowIndex.Value
                    Next
                End If
            Next
        End Sub
    End Class

    Public Class ExcelRange
        Private ReadOnly sheet As ExcelWorksheet
        Private ReadOnly row As UInteger
        Private ReadOnly column As Integer

        Friend Sub New(sheet As ExcelWorksheet, row As UInteger, column As Integer)
            Me.sheet = sheet
            Me.row = row
            Me.column = column
        End Sub

        Friend Shared Function Letters(reference As String) As String
            Return New String(reference.TakeWhile(Function(ch) Char.IsLetter(ch)).ToArray())
        End Function

        Private Function ColumnName() As String
            Dim s = "", n = column
            While n > 0
                s = ChrW(65 + (n - 1) Mod 26) & s
                n = (n - 1) \ 26
            End While
            Return s
        End Function

        ''' <summary>The cell, created in row and column order when it isn't there yet.</summary>
        Friend Function Cell() As S.Cell
            Dim data = sheet.Data.GetFirstChild(Of S.SheetData)()
            Dim r = data.Elements(Of S.Row)().FirstOrDefault(Function(x) x.RowIndex.Value = row)
            If r Is Nothing Then
                r = New S.Row() With {.RowIndex = row}
                Dim after = data.Elements(Of S.Row)().LastOrDefault(Function(x) x.RowIndex.Value < row)
                If after Is Nothing Then data.PrependChild(r) Else after.InsertAfterSelf(r)
            End If
            Dim reference = ColumnName() & row
            Dim c = r.Elements(Of S.Cell)().FirstOrDefault(Function(x) x.CellReference.Value = reference)
            If c Is Nothing Then
                c = New S.Cell() With {.CellReference = reference}
                Dim name = ColumnName()
                Dim before = r.Elements(Of S.Cell)().FirstOrDefault(Function(x) Letters(x.CellReference.Value).Length > name.Length OrElse
                    (Letters(x.CellReference.Value).Length = name.Length AndAlso String.CompareOrdinal(Letters(x.CellReference.Value), name) > 0))
                If before Is Nothing Then r.AppendChild(c) Else r.InsertBefore(c, before)
            End If
            Return c
        End Function

        Public Property Value As Object
            Get
                Dim c = Cell()
                If c.DataType IsNot Nothing AndAlso c.DataType.Value = S.CellValues.InlineString Then Return c.InlineString?.InnerText
                If c.DataType IsNot Nothing AndAlso c.DataType.Value = S.CellValues.SharedString Then
                    Return sheet.Book.SharedStringTablePart.SharedStringTable.Elements(Of S.SharedStringItem)().ElementAt(CInt(c.CellValue.Text)).InnerText
                End If
                If c.CellValue Is Nothing Then Return Nothing
                Return Double.Parse(c.CellValue.Text, CultureInfo.InvariantCulture)
            End Get
            Set(value As Object)
                Dim c = Cell()
                c.RemoveAllChildren()
                c.DataType = Nothing
                If value Is Nothing OrElse IsDBNull(value) Then Return
                If TypeOf value Is String OrElse TypeOf value Is Char OrElse TypeOf value Is Date Then
                    c.DataType = S.CellValues.InlineString
                    c.AppendChild(New S.InlineString(New S.Text(CStr(value)) With {.Space = SpaceProcessingModeValues.Preserve}))
                ElseIf TypeOf value Is Boolean Then
                    c.DataType = S.CellValues.Boolean
                    c.AppendChild(New S.CellValue(If(CBool(value), "1", "0")))
                Else
                    c.AppendChild(New S.CellValue(Convert.ToDouble(value).ToString("R", CultureInfo.InvariantCulture)))
                End If
            End Set
        End Property

        Public ReadOnly Property Font As ExcelFont
            Get
                Return New ExcelFont(Me, sheet.Book)
            End Get
        End Property

        Public WriteOnly Property ColumnWidth As Double
            Set(value As Double)
                Dim data = sheet.Data
                Dim cols = data.GetFirstChild(Of S.Columns)()
                If cols Is Nothing Then cols = data.InsertBefore(New S.Columns(), data.GetFirstChild(Of S.SheetData)())
                For Each old In cols.Elements(Of S.Column)().Where(Function(x) x.Min.Value = column AndAlso x.Max.Value = column).ToList()
                    old.Remove()
                Next
                cols.AppendChild(New S.Column() With {.Min = CUInt(column), .Max = CUInt(column), .Width = value, .CustomWidth = True})
            End Set
        End Property
    End Class

    ''' <summary>Bold and underline of one cell: each change adds a font and a cell format to the
    ''' workbook's styles, copied from the cell's own.</summary>
    Public Class ExcelFont
        Private ReadOnly range As ExcelRange
        Private ReadOnly book As WorkbookPart

        Friend Sub New(range As ExcelRange, book As WorkbookPart)
            Me.range = range
            Me.book = book
        End Sub

        Private Sub Change(edit As Action(Of S.Font))
            If book.WorkbookStylesPart Is Nothing Then
                book.AddNewPart(Of WorkbookStylesPart)().Stylesheet = New S.Stylesheet(
                    New S.Fonts(New S.Font()), New S.Fills(New S.Fill(New S.PatternFill() With {.PatternType = S.PatternValues.None}),
                    New S.Fill(New S.PatternFill() With {.PatternType = S.PatternValues.Gray125})), New S.Borders(New S.Border()),
                    New S.CellFormats(New S.CellFormat()))
            End If
            Dim styles = book.WorkbookStylesPart.Stylesheet
            Dim c = range.Cell()
            Dim xfIndex = If(c.StyleIndex Is Nothing, 0UI, c.StyleIndex.Value)
            Dim xf = CType(styles.CellFormats.Elements(Of S.CellFormat)().ElementAt(CInt(xfIndex)).CloneNode(True), S.CellFormat)
            Dim fontIndex = If(xf.FontId Is Nothing, 0UI, xf.FontId.Value)
            Dim font = CType(styles.Fonts.Elements(Of S.Font)().ElementAt(CInt(fontIndex)).CloneNode(True), S.Font)
            edit(font)
            styles.Fonts.AppendChild(font)
            styles.Fonts.Count = CUInt(styles.Fonts.Elements(Of S.Font)().Count())
            xf.FontId = styles.Fonts.Count.Value - 1UI
            xf.ApplyFont = True
            styles.CellFormats.AppendChild(xf)
            styles.CellFormats.Count = CUInt(styles.CellFormats.Elements(Of S.CellFormat)().Count())
            c.StyleIndex = styles.CellFormats.Count.Value - 1UI
        End Sub

        Public WriteOnly Property Bold As Boolean
            Set(value As Boolean)
                Change(Sub(f)
                           f.RemoveAllChildren(Of S.Bold)()
                           If value Then f.PrependChild(New S.Bold())
                       End Sub)
            End Set
        End Property

        Public WriteOnly Property Underline As Boolean
            Set(value As Boolean)
                Change(Sub(f)
                           f.RemoveAllChildren(Of S.Underline)()
                           If value Then WordText.InsertInOrder(f, New S.Underline(), GetType(S.VerticalTextAlignment), GetType(S.FontSize),
                                                                GetType(S.Color), GetType(S.FontName), GetType(S.FontFamilyNumbering),
                                                                GetType(S.FontCharSet), GetType(S.FontScheme))
                       End Sub)
            End Set
        End Property
    End Class
End Namespace
