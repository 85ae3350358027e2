' Stand-in for Microsoft Word, a host program that no registry serves: the Word.Application object
' that the program reaches late bound through CreateObject("Word.Application"), with only the
' members the program calls on it, its documents, tables, cells, ranges, bookmarks, properties,
' sections, headers and footers. Not Word: documents are real .docx files, read and written
' through DocumentFormat.OpenXml. A saved document (SaveAs, Save) is a .docx that holds the
' template's content with the text and tables the program put in it; ExportAsFixedFormat writes a
' PDF listing of its paragraphs and tables through iTextSharp. PrintOut prints nothing (no
' printer here); Activate and Repaginate only keep state; a visible Word shows HostWindow.
Imports System.IO
Imports System.Runtime.InteropServices
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports W = DocumentFormat.OpenXml.Wordprocessing
Imports Microsoft.Office.Interop.Word

Namespace TELREVAN.OfficeStub

    <ProgId("Word.Application")>
    Public Class WordApplication
        Private _window As HostWindow
        Public ReadOnly Property Documents As New WordDocuments

        ''' <summary>Made visible, Word shows the window of the person at the screen (HostWindow).</summary>
        Public Property Visible As Boolean
            Get
                Return _window IsNot Nothing
            End Get
            Set(value As Boolean)
                If value AndAlso _window Is Nothing Then
                    _window = New HostWindow("Word", Function() Documents.Opened.Cast(Of Object), Sub(d) CType(d, WordDocument).Save())
                    _window.Show()
                End If
            End Set
        End Property
        Public Property ActivePrinter As String = ""
        Public ReadOnly Property NormalTemplate As New WordTemplate

        ''' <summary>The document opened or activated last, as in Word.</summary>
        Public ReadOnly Property ActiveDocument As WordDocument
            Get
                If Documents.Opened.Count = 0 Then Throw New COMException("Команда недоступна, так как нет открытых документов.")
                Return Documents.Opened.Last()
            End Get
        End Property

        Public Sub Quit()
            For Each d In Documents.Opened.ToList()
                d.Close()
            Next
            If _window IsNot Nothing Then _window.Close()
        End Sub
    End Class

    Public Class WordTemplate
        Public Property Saved As Boolean
    End Class

    Public Class WordDocuments
        Friend ReadOnly Opened As New List(Of WordDocument)

        Public Function Open(FileName As Object, Optional ConfirmConversions As Object = Nothing, Optional [ReadOnly] As Object = Nothing) As WordDocument
            Dim d As New WordDocument(Me, CStr(FileName), [ReadOnly] IsNot Nothing AndAlso CBool([ReadOnly]))
            Opened.Add(d)
            Return d
        End Function
    End Class

    Public Class WordDocument
        Private ReadOnly owner As WordDocuments
        Private isReadOnly As Boolean
        Friend ReadOnly Package As WordprocessingDocument
        Public Property FullName As String

        Friend Sub New(owner As WordDocuments, path As String, isReadOnly As Boolean)
            Me.owner = owner
            Me.isReadOnly = isReadOnly
            FullName = IO.Path.GetFullPath(path)
            Dim stream As New MemoryStream()
            Dim bytes = File.ReadAllBytes(FullName)
            stream.Write(bytes, 0, bytes.Length)
            Package = WordprocessingDocument.Open(stream, True)
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return IO.Path.GetFileName(FullName)
            End Get
        End Property

        Friend ReadOnly Property Body As W.Body
            Get
                Return Package.MainDocumentPart.Document.Body
            End Get
        End Property

        Public ReadOnly Property Tables As WordTables
            Get
                Return New WordTables(Body)
            End Get
        End Property

        Public ReadOnly Property Bookmarks As WordBookmarks
            Get
                Return New WordBookmarks(Body)
            End Get
        End Property

        Public ReadOnly Property Sections As WordSections
            Get
                Return New WordSections(Me)
            End Get
        End Property

        Public ReadOnly Property PageSetup As WordPageSetup
            Get
                Return New WordPageSetup(Sections(1).Properties)
            End Get
        End Property

        Public ReadOnly Property BuiltInDocumentProperties(Name As Object) As WordDocumentProperty
            Get
                Return New WordDocumentProperty(Me, CStr(Name))
            End Get
        End Property

        ''' <summary>Pages as Word would break them without layout: one, plus one for each explicit
        ''' page break and each section that starts on a new page.</summary>
        Friend Function PageCount() As Integer
            Dim breaks = Body.Descendants(Of W.Break)().Count(Function(b) b.Type IsNot Nothing AndAlso b.Type.Value = W.BreakValues.Page)
            breaks += Body.Descendants(Of W.PageBreakBefore)().Count()
            For Each s In Body.Descendants(Of W.SectionProperties)().Where(Function(x) TypeOf x.Parent Is W.ParagraphProperties)
                Dim t = s.GetFirstChild(Of W.SectionType)()
                If t Is Nothing OrElse t.Val Is Nothing OrElse t.Val.Value <> W.SectionMarkValues.Continuous Then breaks += 1
            Next
            Return breaks + 1
        End Function

        Public Sub SaveAs(FileName As Object)
            Dim path = IO.Path.GetFullPath(CStr(FileName))
            Package.Clone(path).Dispose()
            FullName = path
            isReadOnly = False
        End Sub

        Public Sub Save()
            If isReadOnly Then Throw New COMException("Документ открыт только для чтения: " & Name)
            Package.Clone(FullName).Dispose()
        End Sub

        Public Sub Activate()
            owner.Opened.Remove(Me)
            owner.Opened.Add(Me)
        End Sub

        ''' <summary>Closes without saving: the program saves through SaveAs or Save first.</summary>
        Public Sub Close(Optional SaveChanges As Object = Nothing)
            owner.Opened.Remove(Me)
            Package.Dispose()
        End Sub

        Public Sub Repaginate()
        End Sub

        Public Sub PrintOut(Optional Copies As Object = Nothing)
        End Sub

        Public Sub ExportAsFixedFormat(OutputFileName As Object, ExportFormat As Object, Optional OpenAfterExport As Object = Nothing)
            If CInt(ExportFormat) <> WdExportFormat.wdExportFormatPDF Then Throw New COMException("Формат не поддерживается.")
            PdfListing.Write(Body, Sections(1).Properties, CStr(OutputFileName))
        End Sub
    End Class

    Public Class WordDocumentProperty
        Private ReadOnly doc As WordDocument
        Private ReadOnly name As String

        Friend Sub New(doc As WordDocument, name As String)
            Me.doc = doc
            Me.name = name
        End Sub

        Public Property Value As Object
            Get
                Dim p = doc.Package.PackageProperties
                Select Case name
                    Case "Keywords" : Return If(p.Keywords, "")
                    Case "Comments" : Return If(p.Description, "")
                    Case "Category" : Return If(p.Category, "")
                    Case "Number of Pages" : Return doc.PageCount()
                End Select
                Throw New ArgumentException("Недопустимое имя свойства: " & name)
            End Get
            Set(value As Object)
                Dim p = doc.Package.PackageProperties
                Select Case name
                    Case "Keywords" : p.Keywords = CStr(value)
                    Case "Comments" : p.Description = CStr(value)
                    Case "Category" : p.Category = CStr(value)
                    Case Else : Throw New ArgumentException("Свойство недоступно для записи: " & name)
                End Select
            End Set
        End Property
    End Class

    ''' <summary>Top-level tables of a body, a cell, a header or a footer, counted from 1.</summary>
    Public Class WordTables
        Private ReadOnly container As OpenXmlElement

        Friend Sub New(container As OpenXmlElement)
            Me.container = container
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return container.Elements(Of W.Table)().Count()
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As Table
            Get
                Return New Table(WordText.ItemAt(container.Elements(Of W.Table)(), CInt(Index)))
            End Get
        End Property
    End Class

    Public Class WordRows
        Private ReadOnly table As W.Table

        Friend Sub New(table As W.Table)
            Me.table = table
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return table.Elements(Of W.TableRow)().Count()
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As WordRow
            Get
                Return New WordRow(WordText.ItemAt(table.Elements(Of W.TableRow)(), CInt(Index)))
            End Get
        End Property

        ''' <summary>Adds an empty row shaped like the last one, as Word does.</summary>
        Public Function Add() As WordRow
            Dim last = table.Elements(Of W.TableRow)().Last()
            Dim row = CType(last.CloneNode(True), W.TableRow)
            For Each c In row.Elements(Of W.TableCell)()
                WordText.SetText(c, "")
            Next
            last.InsertAfterSelf(row)
            Return New WordRow(row)
        End Function
    End Class

    Public Class WordRow
        Private ReadOnly row As W.TableRow

        Friend Sub New(row As W.TableRow)
            Me.row = row
        End Sub

        Public Sub Delete()
            row.Remove()
        End Sub
    End Class

    Public Class WordColumns
        Private ReadOnly table As W.Table

        Friend Sub New(table As W.Table)
            Me.table = table
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return WordText.GridColumns(table)
            End Get
        End Property
    End Class

    Public Class WordCell
        Friend ReadOnly Cell As W.TableCell

        Friend Sub New(cell As W.TableCell)
            Me.Cell = cell
        End Sub

        Public ReadOnly Property Range As WordRange
            Get
                Return New WordRange(Cell)
            End Get
        End Property

        ''' <summary>Merges this cell with the cells up to MergeTo in the same row: one cell spans
        ''' their columns and holds their non-empty texts as paragraphs.</summary>
        Public Sub Merge(MergeTo As Object)
            Dim other = CType(MergeTo, WordCell).Cell
            Dim row = Cell.Parent
            If other.Parent IsNot row Then Throw New COMException("Объединяются только ячейки одной строки.")
            Dim cells = row.Elements(Of W.TableCell)().ToList()
            Dim a = cells.IndexOf(Cell), b = cells.IndexOf(other)
            Dim merged = cells.GetRange(System.Math.Min(a, b), System.Math.Abs(a - b) + 1)
            Dim texts = merged.Select(Function(c) WordText.GetText(c)).Where(Function(t) t <> "").ToList()
            Dim span = merged.Sum(Function(c) WordText.Span(c))
            Dim first = merged(0)
            WordText.SetText(first, String.Join(vbCr, texts))
            Dim props = first.TableCellProperties
            If props Is Nothing Then
                props = New W.TableCellProperties()
                first.PrependChild(props)
            End If
            props.GridSpan = New W.GridSpan() With {.Val = span}
            For Each c In merged.Skip(1)
                c.Remove()
            Next
        End Sub
    End Class

    ''' <summary>The text of a cell, a header or a footer. A cell's text ends in Chr(13) & Chr(7),
    ''' Word's end-of-cell mark.</summary>
    Public Class WordRange
        Private ReadOnly container As OpenXmlCompositeElement

        Friend Sub New(container As OpenXmlCompositeElement)
            Me.container = container
        End Sub

        Public Property Text As String
            Get
                Dim t = WordText.GetText(container)
                Return If(TypeOf container Is W.TableCell, t & vbCr & Chr(7), t)
            End Get
            Set(value As String)
                WordText.SetText(container, value)
            End Set
        End Property

        Public Sub Delete()
            WordText.SetText(container, "")
        End Sub

        Public ReadOnly Property ParagraphFormat As WordParagraphFormat
            Get
                Return New WordParagraphFormat(container)
            End Get
        End Property

        Public ReadOnly Property Tables As WordTables
            Get
                Return New WordTables(container)
            End Get
        End Property
    End Class

    Public Class WordParagraphFormat
        Private ReadOnly container As OpenXmlElement

        Friend Sub New(container As OpenXmlElement)
            Me.container = container
        End Sub

        ''' <summary>0 left, 1 centre, 2 right, 3 both edges.</summary>
        Public WriteOnly Property Alignment As Integer
            Set(value As Integer)
                Dim j = {W.JustificationValues.Left, W.JustificationValues.Center, W.JustificationValues.Right, W.JustificationValues.Both}(value)
                For Each p In container.Elements(Of W.Paragraph)()
                    If p.ParagraphProperties Is Nothing Then p.PrependChild(New W.ParagraphProperties())
                    p.ParagraphProperties.Justification = New W.Justification() With {.Val = j}
                Next
            End Set
        End Property
    End Class

    Public Class WordBookmarks
        Private ReadOnly body As W.Body

        Friend Sub New(body As W.Body)
            Me.body = body
        End Sub

        Default Public ReadOnly Property Item(Index As Object) As WordBookmark
            Get
                Dim start = body.Descendants(Of W.BookmarkStart)().FirstOrDefault(Function(b) b.Name IsNot Nothing AndAlso b.Name.Value = CStr(Index))
                If start Is Nothing Then Throw New COMException("Запрошенный элемент семейства не существует: " & CStr(Index))
                Return New WordBookmark(start)
            End Get
        End Property
    End Class

    Public Class WordBookmark
        Friend ReadOnly Start As W.BookmarkStart

        Friend Sub New(start As W.BookmarkStart)
            Me.Start = start
        End Sub

        Public ReadOnly Property Range As WordBookmarkRange
            Get
                Return New WordBookmarkRange(Start)
            End Get
        End Property
    End Class

    ''' <summary>The runs between a bookmark's start and end; setting Text replaces them.</summary>
    Public Class WordBookmarkRange
        Private ReadOnly start As W.BookmarkStart

        Friend Sub New(start As W.BookmarkStart)
            Me.start = start
        End Sub

        Private Function Runs() As List(Of W.Run)
            Dim list As New List(Of W.Run)
            Dim n = start.NextSibling()
            While n IsNot Nothing AndAlso Not (TypeOf n Is W.BookmarkEnd AndAlso CType(n, W.BookmarkEnd).Id.Value = start.Id.Value)
                If TypeOf n Is W.Run Then list.Add(CType(n, W.Run))
                n = n.NextSibling()
            End While
            Return list
        End Function

        Public Property Text As String
            Get
                Return String.Concat(Runs().Select(Function(r) r.InnerText))
            End Get
            Set(value As String)
                Dim old = Runs()
                Dim format = old.Select(Function(r) r.RunProperties).FirstOrDefault(Function(p) p IsNot Nothing)
                For Each r In old
                    r.Remove()
                Next
                start.InsertAfterSelf(WordText.NewRun(If(value, ""), format))
            End Set
        End Property
    End Class

    Public Class WordSections
        Private ReadOnly doc As WordDocument

        Friend Sub New(doc As WordDocument)
            Me.doc = doc
        End Sub

        Default Public ReadOnly Property Item(Index As Object) As WordSection
            Get
                Dim list = doc.Body.Descendants(Of W.SectionProperties)().ToList()
                If list.Count = 0 Then
                    doc.Body.AppendChild(New W.SectionProperties())
                    list = doc.Body.Descendants(Of W.SectionProperties)().ToList()
                End If
                Return New WordSection(doc, WordText.ItemAt(list, CInt(Index)))
            End Get
        End Property
    End Class

    Public Class WordSection
        Private ReadOnly doc As WordDocument
        Friend ReadOnly Properties As W.SectionProperties

        Friend Sub New(doc As WordDocument, properties As W.SectionProperties)
            Me.doc = doc
            Me.Properties = properties
        End Sub

        Public ReadOnly Property Headers As WordHeadersFooters
            Get
                Return New WordHeadersFooters(doc, Properties, False)
            End Get
        End Property

        Public ReadOnly Property Footers As WordHeadersFooters
            Get
                Return New WordHeadersFooters(doc, Properties, True)
            End Get
        End Property
    End Class

    Public Class WordHeadersFooters
        Private ReadOnly doc As WordDocument
        Private ReadOnly section As W.SectionProperties
        Private ReadOnly footer As Boolean

        Friend Sub New(doc As WordDocument, section As W.SectionProperties, footer As Boolean)
            Me.doc = doc
            Me.section = section
            Me.footer = footer
        End Sub

        ''' <summary>1 primary, 2 first page (WdHeaderFooterIndex), 3 even pages.</summary>
        Default Public ReadOnly Property Item(Index As Object) As WordHeaderFooter
            Get
                Return New WordHeaderFooter(doc, section, footer, CInt(Index))
            End Get
        End Property
    End Class

    Public Class WordHeaderFooter
        Private ReadOnly doc As WordDocument
        Private ReadOnly section As W.SectionProperties
        Private ReadOnly footer As Boolean
        Private ReadOnly index As Integer

        Friend Sub New(doc As WordDocument, section As W.SectionProperties, footer As Boolean, index As Integer)
            Me.doc = doc
            Me.section = section
            Me.footer = footer
            Me.index = index
        End Sub

        Public ReadOnly Property Range As WordRange
            Get
                Dim kind = {W.HeaderFooterValues.Default, W.HeaderFooterValues.First, W.HeaderFooterValues.Even}(index - 1)
                Dim main = doc.Package.MainDocumentPart
                If footer Then
                    Dim ref = section.Elements(Of W.FooterReference)().FirstOrDefault(Function(r) r.Type IsNot Nothing AndAlso r.Type.Value = kind)
                    If ref IsNot Nothing Then Return New WordRange(CType(main.GetPartById(ref.Id.Value), FooterPart).Footer)
                Else
                    Dim ref = section.Elements(Of W.HeaderReference)().FirstOrDefault(Function(r) r.Type IsNot Nothing AndAlso r.Type.Value = kind)
                    If ref IsNot Nothing Then Return New WordRange(CType(main.GetPartById(ref.Id.Value), HeaderPart).Header)
                End If
                Throw New COMException("В разделе нет такого колонтитула.")
            End Get
        End Property

        Public ReadOnly Property PageNumbers As WordPageNumbers
            Get
                Return New WordPageNumbers(section)
            End Get
        End Property
    End Class

    Public Class WordPageNumbers
        Private ReadOnly section As W.SectionProperties

        Friend Sub New(section As W.SectionProperties)
            Me.section = section
        End Sub

        Public Property StartingNumber As Integer
            Get
                Dim p = section.GetFirstChild(Of W.PageNumberType)()
                Return If(p Is Nothing OrElse p.Start Is Nothing, 0, p.Start.Value)
            End Get
            Set(value As Integer)
                Dim p = section.GetFirstChild(Of W.PageNumberType)()
                If p Is Nothing Then
                    p = New W.PageNumberType()
                    WordText.InsertInOrder(section, p, GetType(W.Columns), GetType(W.FormProtection), GetType(W.VerticalTextAlignmentOnPage),
                                           GetType(W.NoEndnote), GetType(W.TitlePage), GetType(W.TextDirection), GetType(W.DocGrid))
                End If
                p.Start = value
            End Set
        End Property
    End Class

    ''' <summary>Margins of the first section, in points (the file keeps twentieths of a point).</summary>
    Public Class WordPageSetup
        Private ReadOnly section As W.SectionProperties

        Friend Sub New(section As W.SectionProperties)
            Me.section = section
        End Sub

        Private Function Margin() As W.PageMargin
            Dim m = section.GetFirstChild(Of W.PageMargin)()
            If m Is Nothing Then
                m = New W.PageMargin() With {.Top = 0, .Bottom = 0, .Left = 0UI, .Right = 0UI}
                WordText.InsertInOrder(section, m, GetType(W.PaperSource), GetType(W.PageBorders), GetType(W.LineNumberType),
                                       GetType(W.PageNumberType), GetType(W.Columns), GetType(W.TitlePage), GetType(W.DocGrid))
            End If
            Return m
        End Function

        Public Property TopMargin As Single
            Get
                Return If(Margin().Top Is Nothing, 0, Margin().Top.Value) / 20.0F
            End Get
            Set(value As Single)
                Margin().Top = CInt(value * 20)
            End Set
        End Property

        Public Property BottomMargin As Single
            Get
                Return If(Margin().Bottom Is Nothing, 0, Margin().Bottom.Value) / 20.0F
            End Get
            Set(value As Single)
                Margin().Bottom = CInt(value * 20)
            End Set
        End Property

        Public Property LeftMargin As Single
            Get
                Return If(Margin().Left Is Nothing, 0UI, Margin().Left.Value) / 20.0F
            End Get
            Set(value As Single)
                Margin().Left = CUInt(value * 20)
            End Set
        End Property

        Public Property RightMargin As Single
            Get
                Return If(Margin().Right Is Nothing, 0UI, Margin().Right.Value) / 20.0F
            End Get
            Set(value As Single)
                Margin().Right = CUInt(value * 20)
            End Set
        End Property
    End Class

    ''' <summary>Text of WordprocessingML paragraphs, read and written the way Word's Range.Text
    ''' shows it: paragraphs joined by Chr(13), a tab as Chr(9), a line break as Chr(11).</summary>
    Friend Module WordText
        Function ItemAt(Of T)(items As IEnumerable(Of T), index As Integer) As T
            If index < 1 OrElse index > items.Count() Then Throw New COMException("Запрошенный элемент семейства не существует.")
            Return items.ElementAt(index - 1)
        End Function

        Function ParagraphText(p As W.Paragraph) As String
            Dim sb As New Text.StringBuilder
            For Each el In p.Descendants()
                If TypeOf el Is W.Text Then
                    sb.Append(CType(el, W.Text).Text)
                ElseIf TypeOf el Is W.TabChar Then
                    sb.Append(vbTab)
                ElseIf TypeOf el Is W.Break Then
                    sb.Append(Chr(11))
                End If
            Next
            Return sb.ToString()
        End Function

        Function GetText(container As OpenXmlElement) As String
            Return String.Join(vbCr, container.Elements(Of W.Paragraph)().Select(Function(p) ParagraphText(p)))
        End Function

        Function NewRun(text As String, format As W.RunProperties) As W.Run
            Dim r As New W.Run()
            If format IsNot Nothing Then r.AppendChild(format.CloneNode(True))
            Dim parts = text.Split(Chr(11))
            For i = 0 To parts.Length - 1
                If i > 0 Then r.AppendChild(New W.Break())
                r.AppendChild(New W.Text(parts(i)) With {.Space = SpaceProcessingModeValues.Preserve})
            Next
            Return r
        End Function

        ''' <summary>Replaces the paragraphs of a cell (or any container) with one paragraph a line,
        ''' keeping the first paragraph's and the first run's formatting.</summary>
        Sub SetText(container As OpenXmlCompositeElement, value As String)
            Dim s = If(value, "").Replace(Chr(7).ToString(), "")
            If s.EndsWith(vbCr) Then s = s.Substring(0, s.Length - 1)
            Dim old = container.Elements(Of W.Paragraph)().ToList()
            Dim pFormat = old.Select(Function(p) p.ParagraphProperties).FirstOrDefault(Function(p) p IsNot Nothing)
            Dim rFormat = old.SelectMany(Function(p) p.Descendants(Of W.RunProperties)()).FirstOrDefault()
            Dim anchor As OpenXmlElement = If(old.Count > 0, old(0).PreviousSibling(), container.LastChild)
            For Each p In old
                p.Remove()
            Next
            For Each line In s.Split({vbCrLf, vbCr, vbLf}, StringSplitOptions.None).Reverse()
                Dim p As New W.Paragraph()
                If pFormat IsNot Nothing Then p.AppendChild(pFormat.CloneNode(True))
                If line <> "" Then p.AppendChild(NewRun(line, rFormat))
                If anchor Is Nothing Then container.PrependChild(p) Else anchor.InsertAfterSelf(p)
            Next
        End Sub

        Function Span(c As W.TableCell) As Integer
            Dim g = c.TableCellProperties?.GridSpan
            Return If(g Is Nothing OrElse g.Val Is Nothing, 1, g.Val.Value)
        End Function

        Function GridColumns(table As W.Table) As Integer
            Dim grid = table.GetFirstChild(Of W.TableGrid)()
            Dim n = If(grid Is Nothing, 0, grid.Elements(Of W.GridColumn)().Count())
            For Each r In table.Elements(Of W.TableRow)()
                n = System.Math.Max(n, r.Elements(Of W.TableCell)().Sum(Function(c) Span(c)))
            Next
            Return n
        End Function

        ''' <summary>Puts a new child before the first of the given later siblings, so that the
        ''' schema's order holds; at the end when none is there.</summary>
        Sub InsertInOrder(parent As OpenXmlCompositeElement, child As OpenXmlElement, ParamArray later As Type())
            Dim before = parent.ChildElements.FirstOrDefault(Function(e) later.Contains(e.GetType()))
            If before Is Nothing Then parent.AppendChild(child) Else parent.InsertBefore(child, before)
        End Sub
    End Module
End Namespace
