' Stand-in for the few Office interop types the program names in its code (part of the Word and
' Excel stand-in, see WordApplication.vb): Word's Table, WdSaveOptions, WdHeaderFooterIndex and
' WdExportFormat, Excel's XlLineStyle and XlBorderWeight, with the members the program uses.
Imports W = DocumentFormat.OpenXml.Wordprocessing
Imports TELREVAN.OfficeStub

Namespace Microsoft.Office.Interop.Word

    ''' <summary>A table of a Word stand-in document (a w:tbl element).</summary>
    Public Class Table
        Private ReadOnly element As W.Table

        Friend Sub New(element As W.Table)
            Me.element = element
        End Sub

        Public ReadOnly Property Rows As WordRows
            Get
                Return New WordRows(element)
            End Get
        End Property

        Public ReadOnly Property Columns As WordColumns
            Get
                Return New WordColumns(element)
            End Get
        End Property

        ''' <summary>The Column-th cell of row Row, both from 1; merged cells count once.</summary>
        Public Function Cell(Row As Integer, Column As Integer) As WordCell
            Dim r = WordText.ItemAt(element.Elements(Of W.TableRow)(), Row)
            Return New WordCell(WordText.ItemAt(r.Elements(Of W.TableCell)(), Column))
        End Function
    End Class

    Public Enum WdSaveOptions
        wdDoNotSaveChanges = 0
    End Enum

    Public Enum WdHeaderFooterIndex
        wdHeaderFooterFirstPage = 2
    End Enum

    Public Enum WdExportFormat
        wdExportFormatPDF = 17
    End Enum
End Namespace

Namespace Microsoft.Office.Interop.Excel

    Public Enum XlLineStyle
        xlContinuous = 1
    End Enum

    Public Enum XlBorderWeight
        xlThin = 2
    End Enum
End Namespace
