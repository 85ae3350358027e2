' Handles clicks in the content cells of DataGridView2, both to mark rows for output and to print
' or export a marked sheet. A click in column 0 recolours every row from its CHECK value and
' writes or clears the "Печать" marker in column 5. A later click in column 5 of a marked row
' sends that row's file to the device named in column 2. DataArray supplies, per row index, the
' application type (column 4), the file path (column 6) and the sheet designation (column 0). Word
' documents are printed or exported here; drawing sheets are passed to GeneratePDFForPLCLab1, and
' a non-empty SmallerDesignationsErrors is then shown in the Предупреждение form.
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.VisualStyles
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Partial Public Class Печать
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The two Try blocks are independent. Any exception in the first, including one from a missing
    ''' current cell, is discarded, and control moves on to the column 5 check. That check ignores
    ''' clicks in all other columns.
    ''' </summary>
    Private Sub DataGridView2_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellContentClick

        Try
            'отметка на печать про изменении CHECK
            If DataGridView2.CurrentCell.ColumnIndex() = 0 Then
                ' Clearing the current cell ends edit mode, which commits the checkbox that was
                ' just clicked. Without this, the loop below would read the CHECK values from
                ' before the click.
                DataGridView2.CurrentCell() = Nothing
                DataGridView2.Update()
                DataGridView2.Refresh()
                ' Every row is recomputed, not only the clicked one, so the column 1 colour and
                ' the column 5 marker always follow CHECK. Printing from a row is allowed only
                ' while its column 5 holds "Печать".
                For Each drv As DataGridViewRow In DataGridView2.Rows
                    If drv.Cells("CHECK").Value = True Then
                        DataGridView2.Rows(drv.Index).Cells(1).Style.BackColor = Color.Yellow
                        DataGridView2.Rows(drv.Index).Cells(5).Value = "Печать"
                    Else
                        DataGridView2.Rows(drv.Index).Cells(1).Style.BackColor = Color.White
                        DataGridView2.Rows(drv.Index).Cells(5).Value = ""
                    End If
                Next
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        'отметка на печать про изменении номера принтера
        Dim SmallerDesignationsErrors As String = ""


        ' SmallerDesignationsErrors is declared outside this Try so the check after End Try still
        ' sees any text the drawing branch leaves in it, even when an exception ends the work
        ' early.
        Try
            If DataGridView2.CurrentCell.ColumnIndex() = 5 Then
                'печать по отмеченным плоттерам/принтерам (1/2 - DWG, Ineo 280 (4et), HP-5200, KM-1650 (4et))
                'Application() - Microsoft.Office.Interop.Word
                If DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(5).Value = "Печать" Then

                    ' Column 2 holds the chosen device. Without one, no branch below could pick a
                    ' printer or an export target, so the handler stops before Word or AutoCAD is
                    ' started.
                    If DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(2).Value = "" Or DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(2).Value = Nothing Then
                        MsgBox("Выбери Плоттер/принтер!!!", 0, "Печать")
                        Exit Sub
                    End If

                    ' The bar only signals that work is in progress: with range 0 to 2 it sits at
                    ' 1 during the work, is set to 2 at the end and then hidden. The outer Finally
                    ' also hides it after an error.
                    ToolStripProgressBar1.Visible = True
                    ToolStripProgressBar1.Minimum = 0
                    ToolStripProgressBar1.Maximum = 2
                    ToolStripProgressBar1.Value = 1
                    ToolStripProgressBar1.[Step] = 1

                    Dim wrd As Object = Nothing
                    Dim oDoc As Object = Nothing
                    Dim oTable As Microsoft.Office.Interop.Word.Table = Nothing

                    ' docname ends up holding the output folder for PDF export, not a document
                    ' name. folder_name receives the full path of the source file.
                    Dim docname As String = "" 'сюда считваем строку с именем документа
                    Dim folder_name As String = "" 'сюда считваем строку с именем документа

                    ' Countpage starts at 1 and is overwritten from column 4 in each printer
                    ' branch before PrintOut uses it.
                    Dim Countpage As Integer = 1 'сюда считваем строку с количеством страниц

                    ' DataArray column 4 selects the application: 2 runs the Word branch here and
                    ' 1 runs the drawing branch further down. Any other value prints nothing, but
                    ' the progress bar is still stepped and hidden.
                    If DataArray(DataGridView2.CurrentCell.RowIndex, 4) = 2 Then

                        Try


                            ' A separate hidden Word instance is started for each click and quit
                            ' in the Finally below, so the document is processed without a visible
                            ' window.
                            wrd = CreateObject("Word.Application")
                            wrd.Visible = False

                            folder_name = DataArray(DataGridView2.CurrentCell.RowIndex, 6)
                            ' The third positional argument of Documents.Open is ReadOnly, so the
                            ' file opens read-only and the signature deletions below change only
                            ' the open copy.
                            oDoc = wrd.Documents.Open(folder_name, , True)


                            ' The device checks on column 2 are separate Ifs, but their values
                            ' differ, so at most one branch runs. An unrecognised device name
                            ' opens and closes the document with no output.
                            If DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(2).Value = "DWG To PDF" Then
                                ' The local date and time are appended to Form10.put with colons
                                ' replaced by hyphens, because ':' is not allowed in a Windows
                                ' folder name. For example, "10:15:30" becomes "10-15-30", so each
                                ' export gets its own folder.
                                docname = Form10.put + "\!PDF_" + My.Computer.Clock.LocalTime.ToString().Replace(":", "-")
                                My.Computer.FileSystem.CreateDirectory(docname)

                                'Удаление отдельно подписей
                                If DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(3).Value = "Без подписей" Then

                                    '2) Удаляем подписи
                                    If oDoc.BuiltInDocumentProperties("Keywords").Value = "Записка" Or oDoc.BuiltInDocumentProperties("Keywords").Value = "Лист согласований" Or oDoc.BuiltInDocumentProperties("Keywords").Value = "Содержание" Or oDoc.BuiltInDocumentProperties("Keywords").Value = "Объемы работ" Or oDoc.BuiltInDocumentProperties("Keywords").Value = "Спецификация" Then
                                        ' Signatures sit in column 3 of the first table in the
                                        ' first-page footer of section 1. The document category is
                                        ' read from the Keywords built-in property, and only the
                                        ' five listed categories are changed.
                                        oTable = oDoc.Sections.Item(1).Footers.Item(Microsoft.Office.Interop.Word.WdHeaderFooterIndex.wdHeaderFooterFirstPage).Range.Tables(1)
                                        If oDoc.BuiltInDocumentProperties("Keywords").Value = "Записка" Then
                                            ' For "Записка" the signature rows are 4 to 8, while
                                            ' the other four categories use rows 6 to 11. Deleting
                                            ' each cell's range clears its text and leaves the
                                            ' table itself in place.
                                            oTable.Cell(4, 3).Range.Delete()
                                            oTable.Cell(5, 3).Range.Delete()
                                            oTable.Cell(6, 3).Range.Delete()
                                            oTable.Cell(7, 3).Range.Delete()
                                            oTable.Cell(8, 3).Range.Delete()
                                        End If
                                        If oDoc.BuiltInDocumentProperties("Keywords").Value = "Лист согласований" Or oDoc.BuiltInDocumentProperties("Keywords").Value = "Содержание" Or oDoc.BuiltInDocumentProperties("Keywords").Value = "Объемы работ" Or oDoc.BuiltInDocumentProperties("Keywords").Value = "Спецификация" Then
                                            oTable.Cell(6, 3).Range.Delete()
                                            oTable.Cell(7, 3).Range.Delete()
                                            oTable.Cell(8, 3).Range.Delete()
                                            oTable.Cell(9, 3).Range.Delete()
                                            oTable.Cell(10, 3).Range.Delete()
                                            oTable.Cell(11, 3).Range.Delete()
                                        End If
                                    End If


                                End If

                                ' ".docx" is stripped before ".doc"; in the reverse order
                                ' "Plan.docx" would become "Planx". Here it becomes "Plan", and
                                ' the PDF is written as Plan.pdf inside the new folder.
                                oDoc.ExportAsFixedFormat(docname + "\" + oDoc.Name.Replace(".docx", "").Replace(".doc", "") + ".pdf", Microsoft.Office.Interop.Word.WdExportFormat.wdExportFormatPDF)
                            End If


                            ' This repeats the signature removal from the export branch. Here the
                            ' single-line If only assigns oTable, and the two category Ifs that
                            ' follow run on their own, each needing a matching Keywords value
                            ' before it touches the table.
                            If DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(2).Value = "Ineo 280 (4et)" Then


                                'Удаление отдельно подписей
                                If DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(3).Value = "Без подписей" Then

                                    '2) Удаляем подписи
                                    If oDoc.BuiltInDocumentProperties("Keywords").Value = "Записка" Or oDoc.BuiltInDocumentProperties("Keywords").Value = "Лист согласований" Or oDoc.BuiltInDocumentProperties("Keywords").Value = "Содержание" Or oDoc.BuiltInDocumentProperties("Keywords").Value = "Объемы работ" Or oDoc.BuiltInDocumentProperties("Keywords").Value = "Спецификация" Then oTable = oDoc.Sections.Item(1).Footers.Item(Microsoft.Office.Interop.Word.WdHeaderFooterIndex.wdHeaderFooterFirstPage).Range.Tables(1)
                                    If oDoc.BuiltInDocumentProperties("Keywords").Value = "Записка" Then
                                        oTable.Cell(4, 3).Range.Delete()
                                        oTable.Cell(5, 3).Range.Delete()
                                        oTable.Cell(6, 3).Range.Delete()
                                        oTable.Cell(7, 3).Range.Delete()
                                        oTable.Cell(8, 3).Range.Delete()
                                    End If
                                    If oDoc.BuiltInDocumentProperties("Keywords").Value = "Лист согласований" Or oDoc.BuiltInDocumentProperties("Keywords").Value = "Содержание" Or oDoc.BuiltInDocumentProperties("Keywords").Value = "Объемы работ" Or oDoc.BuiltInDocumentProperties("Keywords").Value = "Спецификация" Then
                                        oTable.Cell(6, 3).Range.Delete()
                                        oTable.Cell(7, 3).Range.Delete()
                                        oTable.Cell(8, 3).Range.Delete()
                                        oTable.Cell(9, 3).Range.Delete()
                                        oTable.Cell(10, 3).Range.Delete()
                                        oTable.Cell(11, 3).Range.Delete()
                                    End If
                                End If


                                ' Setting ActivePrinter on this Word instance routes the PrintOut
                                ' call below to the named network printer.
                                wrd.ActivePrinter = "\\print.example\Ineo280(4et)"

                                ' An empty copy count is replaced with "1" in the grid itself, so
                                ' the value used stays visible. A non-numeric entry fails the
                                ' conversion to Integer and is reported by the Catch message box.
                                If DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(4).Value = Nothing Or DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(4).Value = "" Then
                                    DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(4).Value = "1"
                                    Countpage = DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(4).Value
                                Else
                                    Countpage = DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(4).Value
                                End If

                                ' Margins are reset only when the top or bottom margin is zero.
                                ' Word page setup values are in points, so 15 is about 5.3 mm and
                                ' 22.7 about 8 mm.
                                If oDoc.PageSetup.BottomMargin = 0 Or oDoc.PageSetup.TopMargin = 0 Then
                                    oDoc.PageSetup().BottomMargin = 15.0
                                    oDoc.PageSetup().RightMargin = 22.7
                                    oDoc.PageSetup().LeftMargin = 22.7
                                    oDoc.PageSetup().TopMargin = 15.0
                                End If

                                ' PrintOut sends the whole document Countpage times, for example
                                ' three full copies when column 4 holds "3".
                                oDoc.PrintOut(Copies:=Countpage)

                            End If
                            ' Works the same way as the branch above (signature removal, copy
                            ' count, margins, print) but targets a different network printer.
                            If DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(2).Value = "KM-1650 (4et)" Then


                                'Удаление отдельно подписей
                                If DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(3).Value = "Без подписей" Then

                                    '2) Удаляем подписи
                                    If oDoc.BuiltInDocumentProperties("Keywords").Value = "Записка" Or oDoc.BuiltInDocumentProperties("Keywords").Value = "Лист согласований" Or oDoc.BuiltInDocumentProperties("Keywords").Value = "Содержание" Or oDoc.BuiltInDocumentProperties("Keywords").Value = "Объемы работ" Or oDoc.BuiltInDocumentProperties("Keywords").Value = "Спецификация" Then oTable = oDoc.Sections.Item(1).Footers.Item(Microsoft.Office.Interop.Word.WdHeaderFooterIndex.wdHeaderFooterFirstPage).Range.Tables(1)
                                    If oDoc.BuiltInDocumentProperties("Keywords").Value = "Записка" Then
                                        oTable.Cell(4, 3).Range.Delete()
                                        oTable.Cell(5, 3).Range.Delete()
                                        oTable.Cell(6, 3).Range.Delete()
                                        oTable.Cell(7, 3).Range.Delete()
                                        oTable.Cell(8, 3).Range.Delete()
                                    End If
                                    If oDoc.BuiltInDocumentProperties("Keywords").Value = "Лист согласований" Or oDoc.BuiltInDocumentProperties("Keywords").Value = "Содержание" Or oDoc.BuiltInDocumentProperties("Keywords").Value = "Объемы работ" Or oDoc.BuiltInDocumentProperties("Keywords").Value = "Спецификация" Then
                                        oTable.Cell(6, 3).Range.Delete()
                                        oTable.Cell(7, 3).Range.Delete()
                                        oTable.Cell(8, 3).Range.Delete()
                                        oTable.Cell(9, 3).Range.Delete()
                                        oTable.Cell(10, 3).Range.Delete()
                                        oTable.Cell(11, 3).Range.Delete()
                                    End If
                                End If

                                ' Only the printer path differs from the previous branch; the
                                ' margins used are the same.
                                wrd.ActivePrinter = "\\print.example\KM-1650(4et)"
                                If DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(4).Value = Nothing Or DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(4).Value = "" Then
                                    DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(4).Value = "1"
                                    Countpage = DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(4).Value
                                Else
                                    Countpage = DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(4).Value
                                End If
                                If oDoc.PageSetup.BottomMargin = 0 Or oDoc.PageSetup.TopMargin = 0 Then
                                    oDoc.PageSetup().BottomMargin = 15.0
                                    oDoc.PageSetup().RightMargin = 22.7
                                    oDoc.PageSetup().LeftMargin = 22.7
                                    oDoc.PageSetup().TopMargin = 15.0
                                End If
                                oDoc.PrintOut(Copies:=Countpage)
                            End If
                            ' This third printer branch uses 16.5 pt (about 5.8 mm) for the top
                            ' and bottom margins instead of 15.
                            If DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(2).Value = "HP-5200" Then


                                'Удаление отдельно подписей
                                If DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(3).Value = "Без подписей" Then

                                    '2) Удаляем подписи
                                    If oDoc.BuiltInDocumentProperties("Keywords").Value = "Записка" Or oDoc.BuiltInDocumentProperties("Keywords").Value = "Лист согласований" Or oDoc.BuiltInDocumentProperties("Keywords").Value = "Содержание" Or oDoc.BuiltInDocumentProperties("Keywords").Value = "Объемы работ" Or oDoc.BuiltInDocumentProperties("Keywords").Value = "Спецификация" Then oTable = oDoc.Sections.Item(1).Footers.Item(Microsoft.Office.Interop.Word.WdHeaderFooterIndex.wdHeaderFooterFirstPage).Range.Tables(1)
                                    If oDoc.BuiltInDocumentProperties("Keywords").Value = "Записка" Then
                                        oTable.Cell(4, 3).Range.Delete()
                                        oTable.Cell(5, 3).Range.Delete()
                                        oTable.Cell(6, 3).Range.Delete()
                                        oTable.Cell(7, 3).Range.Delete()
                                        oTable.Cell(8, 3).Range.Delete()
                                    End If
                                    If oDoc.BuiltInDocumentProperties("Keywords").Value = "Лист согласований" Or oDoc.BuiltInDocumentProperties("Keywords").Value = "Содержание" Or oDoc.BuiltInDocumentProperties("Keywords").Value = "Объемы работ" Or oDoc.BuiltInDocumentProperties("Keywords").Value = "Спецификация" Then
                                        oTable.Cell(6, 3).Range.Delete()
                                        oTable.Cell(7, 3).Range.Delete()
                                        oTable.Cell(8, 3).Range.Delete()
                                        oTable.Cell(9, 3).Range.Delete()
                                        oTable.Cell(10, 3).Range.Delete()
                                        oTable.Cell(11, 3).Range.Delete()
                                    End If
                                End If

                                wrd.ActivePrinter = "\\print.example\HP-5200tn"

                                ' Applies the same default of "1" written back to the grid when
                                ' column 4 is empty.
                                If DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(4).Value = Nothing Or DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(4).Value = "" Then
                                    DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(4).Value = "1"
                                    Countpage = DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(4).Value
                                Else
                                    Countpage = DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(4).Value
                                End If
                                If oDoc.PageSetup.BottomMargin = 0 Or oDoc.PageSetup.TopMargin = 0 Then
                                    oDoc.PageSetup().BottomMargin = 16.5
                                    oDoc.PageSetup().RightMargin = 22.7
                                    oDoc.PageSetup().LeftMargin = 22.7
                                    oDoc.PageSetup().TopMargin = 16.5
                                End If
                                oDoc.PrintOut(Copies:=Countpage)
                            End If


                        Catch ex As Exception
                            ' Errors from opening, editing or printing are shown to the user; the
                            ' Finally still runs to close Word.
                            MsgBox(ex.Message, 0, "Печать")
                        Finally

                            'закрываем ворд
                            oDoc.Close(SaveChanges:=Microsoft.Office.Interop.Word.WdSaveOptions.wdDoNotSaveChanges)

                            ' The document was closed without saving, so removed signatures never
                            ' reach the file. Marking the Normal template as saved keeps Quit from
                            ' prompting to save it, which a hidden instance could not display.
                            wrd.NormalTemplate.Saved = True
                            wrd.Quit()

                        End Try

                    End If

                    'печать по отмеченным плоттерам/принтерам (3 - DWG)
                    'Application() - AutocCad
                    If DataArray(DataGridView2.CurrentCell.RowIndex, 4) = 1 Then

                        ' Any failure in this branch, including not being able to reach AutoCAD,
                        ' is discarded with no message.
                        Try
                            'имя объекта (AutoCAD)
                            Dim objcadAppFound As Object = Nothing
                            ' objcadDocFound is set only when this handler has to start AutoCAD
                            ' itself; it is used at the end to close and quit that instance.
                            Dim objcadDocFound As Object = Nothing
                            Dim objAutocadDoc As Object = Nothing
                            Dim objAutocadBlock As Object
                            Dim objAutocadItem As Object
                            ' PointArr and PointArr2 are the opposite (x, y) corners of the frame
                            ' window passed on for output. InsPoint receives the block's x, y, z
                            ' insertion point.
                            Dim PointArr(1) As Double
                            Dim PointArr2(1) As Double
                            Dim InsPoint(2) As Double
                            Dim sArray As Object
                            Dim ProjAtribut As String
                            Dim sLayout As String = ""
                            ' Ct is the copy count passed to GeneratePDFForPLCLab1. It stays 0 for
                            ' PDF export and takes the column 4 value for printers.
                            Dim Ct As Integer = 0

                            Dim intRet As Integer = 0
                            Dim Bnumber As Integer = 0

                            'находимся в автокаде или выходим оттуда
                            Dim Version As Integer = 0 'если он уже открыт

                            ' A running instance is looked up first by progIDstr, then by a fixed
                            ' ProgID, and only then is a new one created. Version = 1 records that
                            ' this handler started AutoCAD, so only that instance is shut down at
                            ' the end and a user's open session stays open.
                            Try
                                objcadAppFound = Marshal.GetActiveObject(progIDstr)
                            Catch ex As Exception
                                Try
                                    objcadAppFound = Marshal.GetActiveObject("AutoCAD.Application.18.1")
                                Catch
                                    Dim autocadType As Type = System.Type.GetTypeFromProgID(progIDstr)
                                    ' The new instance is created from the ProgID and then fetched
                                    ' again through GetActiveObject, which finds it in the running
                                    ' object table.
                                    objcadDocFound = Activator.CreateInstance(autocadType, True)
                                    objcadAppFound = Marshal.GetActiveObject(progIDstr)
                                    Version = 1
                                End Try
                            End Try


                            ' Drawings are handled only for these four device names. Any other
                            ' device in column 2 opens no drawing, though an AutoCAD instance
                            ' started above is still shut down.
                            If DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(2).Value = "DWG To PDF" Or DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(2).Value = "HP-T610_2" Or DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(2).Value = "HP-T610" Or DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(2).Value = "Ineo 280 (4et)" Then

                                If DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(2).Value = "DWG To PDF" Then
                                    docname = Form10.put + "\!PDF_" + My.Computer.Clock.LocalTime.ToString().Replace(":", "-")
                                    ' Same timestamped folder as in the Word export, so drawing
                                    ' PDFs also land in a new folder under Form10.put.
                                    My.Computer.FileSystem.CreateDirectory(docname)
                                End If

                                Try

                                    ' The second argument of Documents.Open is ReadOnly, so the
                                    ' drawing opens read-only. Activating it makes it AutoCAD's
                                    ' active document.
                                    objAutocadDoc = objcadAppFound.Documents.Open(DataArray(DataGridView2.CurrentCell.RowIndex, 6), True)
                                    objcadAppFound.ActiveDocument.Activate()


                                    'Удаление отдельно подписей
                                    If DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(3).Value = "Без подписей" Then
                                        ' Once the signature layer is found, assigning the end
                                        ' value to i makes this pass the loop's last. A drawing
                                        ' without that layer is left unchanged.
                                        For i = 0 To (objAutocadDoc.Layers.Count - 1)
                                            If objAutocadDoc.Layers.Item(i).Name = "ОКЛ_Подписи" Then
                                                objAutocadDoc.Layers.Item(i).LayerOn = False
                                                i = objAutocadDoc.Layers.Count - 1
                                            End If
                                        Next

                                    Else

                                        ' The layer is switched on explicitly, so a drawing saved
                                        ' with signatures hidden still prints them when signatures
                                        ' are wanted.
                                        For i = 0 To (objAutocadDoc.Layers.Count - 1)
                                            If objAutocadDoc.Layers.Item(i).Name = "ОКЛ_Подписи" Then
                                                objAutocadDoc.Layers.Item(i).LayerOn = True
                                                i = objAutocadDoc.Layers.Count - 1
                                            End If
                                        Next

                                    End If


                                    'проходимся по объекту (Autocad)
                                    For i = 1 To (objAutocadDoc.Layouts.Count - 1)
                                        ' The Layouts search starts at index 1, so the layout at
                                        ' index 0 is not searched. The index i is later passed on
                                        ' as the layout to output.
                                        objAutocadBlock = objAutocadDoc.Layouts.Item(i).Block

                                        ' Bnumber is the last entity index in this layout's block.
                                        ' The inner loop can end early when v is set to it.
                                        Bnumber = objAutocadBlock.count - 1
                                        For v = 0 To Bnumber 'count-1 - количество выведенных обьектов на вкладке
                                            objAutocadItem = objAutocadBlock.Item(v)

                                            ' Only block references whose EffectiveName is "Рамка"
                                            ' are treated as frames. EffectiveName returns the
                                            ' defining block name even for a dynamic block, whose
                                            ' reference name can be anonymous.
                                            If objAutocadItem.ObjectName = "AcDbBlockReference" Then

                                                objAutocadItem = objAutocadBlock.Item(v)
                                                If objAutocadItem.EffectiveName = "Рамка" Then

                                                    objAutocadItem = objAutocadBlock.Item(v)

                                                    ' GetAttributes returns the frame's attribute
                                                    ' references in definition order, so the attribute
                                                    ' numbers 26 and 29 below are positional.
                                                    sArray = objAutocadItem.GetAttributes
                                                    objAutocadItem = objAutocadBlock.Item(v)

                                                    ' определяем номер листа
                                                    Dim defineps As Object = objAutocadItem.getdynamicblockproperties
                                                    ' Dynamic block properties are read by position, so
                                                    ' this depends on the property order in the frame
                                                    ' definition. Item 4 is the sheet type, item 0 the
                                                    ' frame width and item 2 its height. For a "3.
                                                    ' Спецификация" frame the sheet number is in
                                                    ' attribute 29; for every other frame it is in
                                                    ' attribute 26, where the stamp editor writes it.
                                                    If defineps(4).value <> "3. Спецификация" Then
                                                        ProjAtribut = sArray(26).Textstring
                                                    Else
                                                        ProjAtribut = sArray(29).Textstring
                                                    End If

                                                    ' Width and height come from the dynamic properties,
                                                    ' and the insertion point is treated as the
                                                    ' lower-right corner. For example, insertion (420,
                                                    ' 0), width 420 and height 297 give the window (0,
                                                    ' 0) to (420, 297).
                                                    Dim LeftCorner As Object = defineps(0).value
                                                    Dim Y As Object = defineps(2).value

                                                    objAutocadItem = objAutocadBlock.Item(v)
                                                    InsPoint = objAutocadItem.Insertionpoint

                                                    PointArr(0) = InsPoint(0) - LeftCorner
                                                    PointArr(1) = InsPoint(1)

                                                    PointArr2(0) = InsPoint(0)
                                                    PointArr2(1) = InsPoint(1) + Y

                                                    ' DataArray column 0 holds the designation, for
                                                    ' example "л.12". Removing "л." gives "12", which
                                                    ' must equal the frame's sheet attribute for this
                                                    ' frame to be output.
                                                    If DataArray(DataGridView2.CurrentCell.RowIndex, 0).Replace("л.", "") = ProjAtribut Then

                                                        If DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(2).Value = "DWG To PDF" Then
                                                            sLayout = "DWG To PDF"

                                                            ' The output name joins the drawing name without
                                                            ' ".dwg" and the sheet. For example, Plan.dwg with
                                                            ' sheet 12 gives "Plan_л.12", written into the
                                                            ' timestamped folder.
                                                            GeneratePDFForPLCLab1(objAutocadDoc, PointArr, PointArr2, i, objAutocadDoc.Name.Replace(".dwg", "") + "_л." + ProjAtribut, docname, SmallerDesignationsErrors, sLayout, Ct)

                                                        End If

                                                        If DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(2).Value = "HP-T610_2" Then

                                                            ' An empty column 4 becomes "1" in the grid before
                                                            ' it is converted, as in the Word branch.
                                                            If DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(4).Value = Nothing Or DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(4).Value = "" Then
                                                                DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(4).Value = "1"
                                                                Countpage = DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(4).Value
                                                            Else
                                                                Countpage = DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(4).Value
                                                            End If

                                                            ' Ct carries the copy count into
                                                            ' GeneratePDFForPLCLab1, along with the device name
                                                            ' in sLayout and the layout index i.
                                                            Ct = Countpage

                                                            sLayout = "HP-T610_2"
                                                            GeneratePDFForPLCLab1(objAutocadDoc, PointArr, PointArr2, i, objAutocadDoc.Name.Replace(".dwg", "") + "_л." + ProjAtribut, docname, SmallerDesignationsErrors, sLayout, Ct)

                                                        End If
                                                        If DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(2).Value = "HP-T610" Then

                                                            If DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(4).Value = Nothing Or DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(4).Value = "" Then
                                                                DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(4).Value = "1"
                                                                Countpage = DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(4).Value
                                                            Else
                                                                Countpage = DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(4).Value
                                                            End If
                                                            Ct = Countpage
                                                            sLayout = "HP-T610"
                                                            ' This branch differs from the previous one only in
                                                            ' the sLayout value passed on.
                                                            GeneratePDFForPLCLab1(objAutocadDoc, PointArr, PointArr2, i, objAutocadDoc.Name.Replace(".dwg", "") + "_л." + ProjAtribut, docname, SmallerDesignationsErrors, sLayout, Ct)
                                                        End If


                                                        If DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(2).Value = "Ineo 280 (4et)" Then

                                                            If DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(4).Value = Nothing Or DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(4).Value = "" Then
                                                                DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(4).Value = "1"
                                                                Countpage = DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(4).Value
                                                            Else
                                                                Countpage = DataGridView2.Rows.Item(DataGridView2.CurrentCell.RowIndex).Cells(4).Value
                                                            End If
                                                            Ct = Countpage
                                                            sLayout = "Ineo 280 (4et)"
                                                            ' For this device docname is still empty, since the
                                                            ' folder is created only for PDF export.
                                                            GeneratePDFForPLCLab1(objAutocadDoc, PointArr, PointArr2, i, objAutocadDoc.Name.Replace(".dwg", "") + "_л." + ProjAtribut, docname, SmallerDesignationsErrors, sLayout, Ct)
                                                        End If

                                                    End If
                                                    ' Setting v to Bnumber stops this layout's scan
                                                    ' after its first frame, whether or not that frame's
                                                    ' sheet number matched. Later layouts are still
                                                    ' searched.
                                                    v = Bnumber

                                                End If
                                            End If

                                        Next
                                    Next


                                Catch ex As Exception
                                    ' Errors from opening or scanning the drawing, or from the
                                    ' output calls, are shown here. The Finally then closes the
                                    ' drawing.
                                    MsgBox(ex.Message, 0, "Печать")
                                Finally
                                    objAutocadDoc.Close(Nothing)
                                End Try
                            End If


                            ' Only an instance that this handler started is closed and quit.
                            If Version = 1 Then
                                objcadDocFound.ActiveDocument.Close(Nothing)
                                objcadDocFound.Quit()
                            End If

                        Catch ex As Exception

                        End Try

                    End If

                    ' Reached after either branch, or when neither branch applied, so the bar
                    ' always completes and hides.
                    ToolStripProgressBar1.Value = 2
                    ToolStripProgressBar1.Visible = False
                Else
                    ' Column 5 was clicked on a row that is not marked, because it does not hold
                    ' "Печать"; rows are marked through the column 0 checkbox.
                    MsgBox("Какой лист печатаем? Выбери!!!", 0, "Печать")
                End If

            End If

        Catch ex As Exception

        Finally
            ' Hides the bar even if an exception skipped the normal hiding step.
            ToolStripProgressBar1.Visible = False
        End Try

        ' Non-empty text came back through the drawing output calls. The warning form lists it
        ' under a fixed heading so the user can connect the devices it names.
        If SmallerDesignationsErrors <> "" Then
            Предупреждение.Show()
            Предупреждение.RichTextBox1.Text = "Нет таких плоттеров/принетров:" & vbLf & SmallerDesignationsErrors & "Подключи!!!"
        End If

    End Sub

End Class
