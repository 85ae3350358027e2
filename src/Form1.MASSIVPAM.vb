' Collects pole block references from one layer of the active CAD drawing into DataGridView10, one
' row per visible block, and then sorts the rows by a numeric key built from each pole's number.
' MASSIVPAM rebuilds the drawing's "Sokol7" selection set. It first filters by block name, and if
' nothing matches it takes every block insert on the layer. For each block it reads attributes and
' dynamic properties by position into fixed grid columns. It writes a few cleaned or default
' values back into the drawing. A "Блок_ЛЭП_ПРО_Опора2023" block gets its fields from the
' masBLOCK2023 record that InfoBLOCK2023 fills. Errors are swallowed at every level, so a failing
' block or step leaves the table as far as it got.
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Imaliniy is a layer name used as the layer filter and stored in column 5. The method also
    ''' uses the form's Activdoc, progIDstr, DISTANCE and NOVIYBlock, and each call rebuilds
    ''' DataGridView10 from scratch.
    ''' </summary>
    Public Sub MASSIVPAM(Imaliniy As String)
        Try
            Dim blkRec As Object = Nothing
            Dim blkName As String = ""
            Dim blkRef As Object
            ' SelectionSets.Add fails when the name is already in use, so the set left by an
            ' earlier call is deleted first. The loop stops at the first set with that name.
            For Each blkRef In Activdoc.SelectionSets
                If blkRef.Name = "Sokol7" Then
                    blkRef.Delete()
                    Exit For
                End If
            Next
            ' The two arrays are parallel: each type code sits at the same index as its value.
            ' Code 0 is the entity type, 8 is the layer and 2 is the block name.
            Dim FilterType(2) As Short
            Dim FilterData(2) As Object
            ReDim FilterType(2)
            ReDim FilterData(2)
            FilterType(0) = 0
            FilterData(0) = "insert"
            FilterType(1) = 8
            FilterData(1) = Imaliniy
            FilterType(2) = 2
            ' The name list is comma-separated, and the backquote makes the first "*" literal.
            ' This also catches anonymous "*U…" references, the names that dynamic blocks take
            ' once their properties change.
            FilterData(2) = "Блок_Опора_Нилед,`*U*"
            blkRef = Activdoc.SelectionSets.Add("Sokol7")
            ' Mode 5 selects from the whole drawing, limited only by the filter.
            blkRef.Select(5, , , FilterType, FilterData)
            Try
                ' When the named blocks find nothing, the name condition is dropped and only type
                ' and layer stay. The set is deleted and added again because its name must be
                ' free. If this retry fails, blkRef keeps the set it had.
                If blkRef.Count = 0 Then
                    ReDim FilterType(1)
                    ReDim FilterData(1)

                    FilterType(0) = 0
                    FilterData(0) = "insert"

                    FilterType(1) = 8
                    FilterData(1) = Imaliniy

                    blkRef.Delete()
                    blkRef = Activdoc.SelectionSets.Add("Sokol7")
                    blkRef.Select(5, , , FilterType, FilterData)

                End If
            Catch ex As Exception

            End Try

            ToolStripProgressBar1.Visible = True
            ToolStripProgressBar1.Minimum = 0
            ' The loop below calls PerformStep once for each selected entity.
            ToolStripProgressBar1.Maximum = blkRef.Count * 2
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Step = 1

            ' These toolbar controls are hidden while the table loads. This method does not show
            ' them again.
            ToolStripButton1.Visible = False
            ToolStripButton8.Visible = False
            ToolStripButton11.Visible = False
            ToolStripButton12.Visible = False
            ToolStripSplitButton6.Visible = False

            ToolStripButton20.Visible = False
            ToolStripButton16.Visible = False
            ToolStripButton26.Visible = False
            ToolStripButton27.Visible = False
            ToolStripButton2.Visible = False
            ToolStripSeparator1.Visible = False

            ' Clearing the rows first means the table only ever holds the current layer's blocks.
            DataGridView10.RowCount = 0

            Dim dro As Object
            ' A failure outside the per-block Try ends the loop for the remaining entities. The
            ' sort and SORTIROVCA below still run.
            Try
                For Each dro1 As Object In blkRef
                    ToolStripProgressBar1.PerformStep()
                    If dro1.ObjectName = "AcDbBlockReference" Then
                        dro = dro1
                        ' An invisible block jumps to the label bhj at the end of the loop body,
                        ' so it gets no row.
                        If dro.Visible = False Then
                            GoTo bhj
                        End If

                        Dim attrs As Object = dro.GetAttributes
                        Dim dynprops As Object = dro.GetDynamicBlockProperties
                        Dim inspoint As Object = dro.Insertionpoint

                        ' NOVIYBlock is shared form state that is overwritten for each block.
                        ' After the loop it holds the flag of the last block that reached this
                        ' line. A block with 60 or more dynamic properties sets it to 1.
                        If dynprops.Length >= 60 Then
                            NOVIYBlock = 1
                        Else
                            NOVIYBlock = 0
                        End If

                        Try
                            ' Attributes and dynamic properties are read by position, so
                            ' reordering them in the block definition shifts every column below.
                            ' A 2023 pole keeps its number in attribute 6 and its type in attribute 5
                            ' (VSTAVKABLock2023): they are read as the older pole's attribute 1.
                            Dim namePAM As String = If(dro.EffectiveName = "Блок_ЛЭП_ПРО_Опора2023", "{\L" & attrs(6).TextString & "}\P" & attrs(5).TextString, attrs(1).TextString)
                            ' NAMETEXT keeps the raw text, including the part after "\P". Only
                            ' that part is used for the DISTANCE column below.
                            Dim NAMETEXT As String = namePAM
                            Try
                                ' Strips MText width codes, so "{\W0.8;ТП12}" becomes "{ТП12}".
                                ' The cut ends at the first ";" after the code, or at "}" if
                                ' there is none. If neither follows, the text stays as far as it
                                ' was cleaned.
                                Do While namePAM.Contains("\W")
                                    Dim nkeg As Integer = namePAM.IndexOf("\W")
                                    Dim kkeg As Integer
                                    If namePAM.IndexOf(";", nkeg) >= 0 Then
                                        kkeg = namePAM.IndexOf(";", nkeg)
                                    Else
                                        kkeg = namePAM.IndexOf("}", nkeg)
                                    End If
                                    If kkeg < 0 Then Exit Do
                                    namePAM = namePAM.Remove(nkeg, kkeg - nkeg + 1)
                                Loop
                            Catch ex As Exception

                            End Try

                            ' A name that is empty after cleaning adds no row for this block.
                            If namePAM <> "" Then
                                If namePAM.Contains("%%U") Then
                                    ' The "%%U" code is also removed from attribute 1 in the
                                    ' drawing itself, not only from the text that is parsed here.
                                    attrs(1).TextString = attrs(1).TextString.ToString.Replace("%%U", "")
                                End If
                                namePAM = namePAM.Replace("%%U", "")
                                ' Only the text before "\P" is kept, without the "{\L" and "}"
                                ' wrappers. For example, "{\LОп.12}\P150" becomes "Оп.12".
                                If namePAM.Contains("\P") Then
                                    namePAM = namePAM.Remove(namePAM.IndexOf("\P"), namePAM.Length - namePAM.IndexOf("\P")).Replace("{\L", "").Replace("}", "")
                                End If

                                ' Each match starts with a run of digits, so "Оп.12/3" gives
                                ' {"12", "3"}. The number of matches picks one of the branches
                                ' below.
                                Dim namePAM1() As String = Regex.Matches(namePAM, "[0-9]+(\[0-9]+)?").Cast(Of Match)().[Select](Function(M) M.Groups(0).Value).ToArray()

                                ' The row is added before its cells are filled. An exception later
                                ' in this block leaves a partly filled row in the table.
                                DataGridView10.Rows.Add()
                                ' Column 0 holds the block handle, and column 1 holds the dynamic
                                ' property array object itself.
                                DataGridView10.Item(0, DataGridView10.RowCount - 1).Value = dro.Handle
                                DataGridView10.Item(1, DataGridView10.RowCount - 1).Value = dynprops

                                ' With one number, column 2 is the name with every occurrence of
                                ' that number removed, and column 3 is the number. For "Оп.12",
                                ' column 2 is "Оп.", column 3 is "12" and the key is 12 × 100000 =
                                ' 1200000.
                                If namePAM1.Length = 1 Then
                                    DataGridView10.Item(2, DataGridView10.Rows.Count - 1).Value = namePAM.Replace(namePAM1(0), "")
                                    DataGridView10.Item(3, DataGridView10.Rows.Count - 1).Value = namePAM1(0)
                                    Try
                                        If NAMETEXT.Contains("\P") = True Then
                                            ' DISTANCE gets everything after the first "\P" of the
                                            ' raw text, so "{\LОп.12}\P150" gives "150". Without
                                            ' "\P" it gets "".
                                            DataGridView10.Item(DISTANCE, DataGridView10.Rows.Count - 1).Value = NAMETEXT.Remove(0, NAMETEXT.IndexOf("\P") + 2)
                                        Else
                                            DataGridView10.Item(DISTANCE, DataGridView10.Rows.Count - 1).Value = ""
                                        End If
                                    Catch ex As Exception
                                        DataGridView10.Item(DISTANCE, DataGridView10.Rows.Count - 1).Value = ""
                                    End Try

                                    DataGridView10.Item(38, DataGridView10.Rows.Count - 1).Value = CDbl(namePAM1(0)) * 100000
                                End If
                                ' With two numbers, column 2 is the text before the first number,
                                ' and column 3 is the rest. "Оп.12/3" gives "Оп." and "12/3", and
                                ' the key is 1200000 + 3 = 1200003.
                                If namePAM1.Length = 2 Then
                                    DataGridView10.Item(2, DataGridView10.Rows.Count - 1).Value = namePAM.Substring(0, namePAM.IndexOf(namePAM1(0)))
                                    ' String.Replace throws on an empty search string. So when the
                                    ' name starts with its number, the whole name goes into column
                                    ' 3 instead.
                                    If namePAM.IndexOf(namePAM1(0)) <> 0 Then
                                        DataGridView10.Item(3, DataGridView10.Rows.Count - 1).Value = namePAM.Replace(namePAM.Substring(0, namePAM.IndexOf(namePAM1(0))), "")
                                    Else
                                        DataGridView10.Item(3, DataGridView10.Rows.Count - 1).Value = namePAM
                                    End If

                                    Try
                                        If NAMETEXT.Contains("\P") = True Then
                                            DataGridView10.Item(DISTANCE, DataGridView10.Rows.Count - 1).Value = NAMETEXT.Remove(0, NAMETEXT.IndexOf("\P") + 2)
                                        Else
                                            DataGridView10.Item(DISTANCE, DataGridView10.Rows.Count - 1).Value = ""
                                        End If
                                    Catch ex As Exception
                                        DataGridView10.Item(DISTANCE, DataGridView10.Rows.Count - 1).Value = ""
                                    End Try

                                    DataGridView10.Item(38, DataGridView10.Rows.Count - 1).Value = CDbl(namePAM1(0)) * 100000 + CDbl(namePAM1(1))
                                End If
                                ' With three numbers, "5/2/7" gives the key 500000 + 2000 + 7 =
                                ' 502007. Ascending order follows the numbers only while the
                                ' second stays below 100 and the third below 1000.
                                If namePAM1.Length = 3 Then
                                    DataGridView10.Item(2, DataGridView10.Rows.Count - 1).Value = namePAM.Substring(0, namePAM.IndexOf(namePAM1(0)))
                                    If namePAM.IndexOf(namePAM1(0)) <> 0 Then
                                        DataGridView10.Item(3, DataGridView10.Rows.Count - 1).Value = namePAM.Replace(namePAM.Substring(0, namePAM.IndexOf(namePAM1(0))), "")
                                    Else
                                        DataGridView10.Item(3, DataGridView10.Rows.Count - 1).Value = namePAM
                                    End If

                                    Try
                                        If NAMETEXT.Contains("\P") = True Then
                                            DataGridView10.Item(DISTANCE, DataGridView10.Rows.Count - 1).Value = NAMETEXT.Remove(0, NAMETEXT.IndexOf("\P") + 2)
                                        Else
                                            DataGridView10.Item(DISTANCE, DataGridView10.Rows.Count - 1).Value = ""
                                        End If
                                    Catch ex As Exception
                                        DataGridView10.Item(DISTANCE, DataGridView10.Rows.Count - 1).Value = ""
                                    End Try

                                    DataGridView10.Item(38, DataGridView10.Rows.Count - 1).Value = CDbl(namePAM1(0)) * 100000 + CDbl(namePAM1(1)) * 1000 + CDbl(namePAM1(2))
                                End If

                                ' Names with no number, or more than three, get "-//-" in both
                                ' name columns. Their key of 900000000 sorts them after any pole
                                ' whose first number is below 9000.
                                If namePAM1.Length <> 1 And namePAM1.Length <> 2 And namePAM1.Length <> 3 Then
                                    DataGridView10.Item(2, DataGridView10.Rows.Count - 1).Value = "-//-"
                                    DataGridView10.Item(3, DataGridView10.Rows.Count - 1).Value = "-//-"

                                    Try
                                        If NAMETEXT.Contains("\P") = True Then
                                            DataGridView10.Item(DISTANCE, DataGridView10.Rows.Count - 1).Value = NAMETEXT.Remove(0, NAMETEXT.IndexOf("\P") + 2)
                                        Else
                                            DataGridView10.Item(DISTANCE, DataGridView10.Rows.Count - 1).Value = ""
                                        End If
                                    Catch ex As Exception
                                        ' Here the failure case writes a single space, not "".
                                        DataGridView10.Item(DISTANCE, DataGridView10.Rows.Count - 1).Value = " "
                                    End Try

                                    DataGridView10.Item(38, DataGridView10.Rows.Count - 1).Value = 900000000.0
                                End If

                                ' Column 4 takes attribute 4 and column 5 takes the layer the
                                ' block was selected from.
                                DataGridView10.Item(4, DataGridView10.RowCount - 1).Value = attrs(4).TextString
                                DataGridView10.Item(5, DataGridView10.RowCount - 1).Value = Imaliniy
                                ' Kept as text, as the express panel keeps it: the statements compare it with the
                                ' branch kinds, and a number there (a 2023 pole's) would stop their catalogue lookup.
                                DataGridView10.Item(6, DataGridView10.RowCount - 1).Value = CStr(dynprops(23).value)
                                Try
                                    ' A 2023 pole keeps its line kind in its record (field 6): its attribute 6 is the number.
                                    If dro.EffectiveName = "Блок_ЛЭП_ПРО_Опора2023" Then
                                        ' InfoBLOCK2023 fills row 501 of masBLOCK2023 for this
                                        ' block. The same row is read again near the end of this
                                        ' block body.
                                        InfoBLOCK2023(dro, 501)
                                        DataGridView10.Item(7, DataGridView10.RowCount - 1).Value = masBLOCK2023(501, 6)
                                    ElseIf attrs(6).TextString = "" Then
                                        ' An empty attribute 6 gets the default line kind written
                                        ' into the drawing as well as into the grid.
                                        attrs(6).TextString = "Магистральная линия"
                                        DataGridView10.Item(7, DataGridView10.RowCount - 1).Value = "Магистральная линия"
                                    Else
                                        DataGridView10.Item(7, DataGridView10.RowCount - 1).Value = attrs(6).TextString
                                    End If
                                Catch ex As Exception

                                End Try

                                DataGridView10.Item(8, DataGridView10.RowCount - 1).Value = attrs(2).TextString
                                Dim pod3 As String = ""
                                Try
                                    ' Column 9 gets pod3 as it stands after OBRVIN, and it stays
                                    ' "" if the call throws.
                                    OBRVIN(attrs, attrs(2).TextString, pod3)
                                Catch ex As Exception

                                End Try
                                DataGridView10.Item(9, DataGridView10.RowCount - 1).Value = pod3

                                Dim pos As Double() = New Double(2) {}
                                Dim pos1 As Double() = New Double(2) {}
                                ' pos takes the insertion point array, and its Z is set to zero.
                                ' pos1 lies dynprops(0) away from it at the angle dynprops(1), in
                                ' radians. For example, insertion (10, 20) with length 5 and angle
                                ' 0 gives (15, 20).
                                pos = inspoint
                                pos(2) = 0.0
                                pos1(0) = pos(0) + dynprops(0).value * Math.Cos(dynprops(1).value)
                                pos1(1) = pos(1) + dynprops(0).value * Math.Sin(dynprops(1).value)
                                pos1(2) = 0.0
                                ' Columns 11 and 12 hold the two point arrays themselves, not
                                ' text.
                                DataGridView10.Item(11, DataGridView10.RowCount - 1).Value = pos
                                DataGridView10.Item(12, DataGridView10.RowCount - 1).Value = pos1
                                DataGridView10.Item(13, DataGridView10.RowCount - 1).Value = attrs(3).TextString

                                Try
                                    ' The property is scaled by 1000 and turned into text with the
                                    ' current culture's decimal separator. A result of "0,1" is
                                    ' stored as "0"; any other tiny value is kept as it is.
                                    DataGridView10.Item(14, DataGridView10.RowCount - 1).Value = CStr(dynprops(15).value * 1000)
                                    If DataGridView10.Item(14, DataGridView10.RowCount - 1).Value = "0,1" Then
                                        DataGridView10.Item(14, DataGridView10.RowCount - 1).Value = "0"
                                    End If

                                    DataGridView10.Item(15, DataGridView10.RowCount - 1).Value = CStr(dynprops(13).value * 1000)
                                    If DataGridView10.Item(15, DataGridView10.RowCount - 1).Value = "0,1" Then
                                        DataGridView10.Item(15, DataGridView10.RowCount - 1).Value = "0"
                                    End If
                                Catch ex As Exception

                                End Try

                                ' Column 16 is the length from dynprops(0) rounded to one decimal,
                                ' so 35.27 gives "35.3", written with the culture's separator.
                                DataGridView10.Item(16, DataGridView10.RowCount - 1).Value = Format(dynprops(0).value, "0.0")
                                ' Column 17 keeps the attribute array, so later code can reach the
                                ' block's attributes through the row.
                                DataGridView10.Item(17, DataGridView10.RowCount - 1).Value = attrs

                                ' Both host branches fill columns 18 to 25 in the same way. With
                                ' any other progIDstr these columns stay empty unless the 2023
                                ' block below fills them.
                                If progIDstr = "AutoCAD.Application" Then
                                    DataGridView10.Item(18, DataGridView10.RowCount - 1).Value = attrs(7).TextString
                                    DataGridView10.Item(20, DataGridView10.RowCount - 1).Value = attrs(7).TextString
                                    DataGridView10.Item(19, DataGridView10.RowCount - 1).Value = attrs(8).TextString
                                    DataGridView10.Item(22, DataGridView10.RowCount - 1).Value = attrs(8).TextString
                                    ' An empty attribute 9 is shown as "0" in both of its columns.
                                    If attrs(9).TextString = "" Then
                                        DataGridView10.Item(21, DataGridView10.RowCount - 1).Value = "0"
                                        DataGridView10.Item(23, DataGridView10.RowCount - 1).Value = "0"
                                    Else
                                        DataGridView10.Item(21, DataGridView10.RowCount - 1).Value = attrs(9).TextString
                                        DataGridView10.Item(23, DataGridView10.RowCount - 1).Value = attrs(9).TextString
                                    End If
                                    ' A block with fewer attributes fails on attrs(11), which
                                    ' leaves columns 24 and 25 unset without losing the row.
                                    Try
                                        DataGridView10.Item(24, DataGridView10.RowCount - 1).Value = attrs(11).TextString
                                        DataGridView10.Item(25, DataGridView10.RowCount - 1).Value = dynprops(23).value
                                    Catch ex As Exception

                                    End Try

                                End If

                                If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                                    DataGridView10.Item(18, DataGridView10.RowCount - 1).Value = attrs(7).TextString
                                    DataGridView10.Item(20, DataGridView10.RowCount - 1).Value = attrs(7).TextString
                                    DataGridView10.Item(19, DataGridView10.RowCount - 1).Value = attrs(8).TextString
                                    DataGridView10.Item(22, DataGridView10.RowCount - 1).Value = attrs(8).TextString
                                    If attrs(9).TextString = "" Then
                                        DataGridView10.Item(21, DataGridView10.RowCount - 1).Value = "0"
                                        DataGridView10.Item(23, DataGridView10.RowCount - 1).Value = "0"
                                    Else
                                        DataGridView10.Item(21, DataGridView10.RowCount - 1).Value = attrs(9).TextString
                                        DataGridView10.Item(23, DataGridView10.RowCount - 1).Value = attrs(9).TextString
                                    End If
                                    Try
                                        DataGridView10.Item(24, DataGridView10.RowCount - 1).Value = attrs(11).TextString
                                        DataGridView10.Item(25, DataGridView10.RowCount - 1).Value = dynprops(23).value
                                    Catch ex As Exception

                                    End Try
                                End If

                                Try
                                    DataGridView10.Item(28, DataGridView10.RowCount - 1).Value = "0"
                                    ' Column 29 gets the same point array object that is in column
                                    ' 12.
                                    DataGridView10.Item(29, DataGridView10.RowCount - 1).Value = DataGridView10.Item(12, DataGridView10.RowCount - 1).Value
                                Catch ex As Exception

                                End Try
                                ' Column 39 keeps the raw property value, while column 6 holds the
                                ' same value as text.
                                DataGridView10.Item(39, DataGridView10.RowCount - 1).Value = dynprops(23).value
                                Try
                                    ' A block without a fifteenth attribute gets "" in column 40.
                                    DataGridView10.Item(40, DataGridView10.RowCount - 1).Value = attrs(14).TextString
                                Catch ex As Exception
                                    DataGridView10.Item(40, DataGridView10.RowCount - 1).Value = ""
                                End Try
                                ' A 2023 pole keeps in its record what the older pole keeps in attributes 3, 7, 8, 9
                                ' and 11 (its attributes there hold the wire): the fields the express panel reads.
                                If dro.EffectiveName = "Блок_ЛЭП_ПРО_Опора2023" Then
                                    ' These cells overwrite the attribute-based values written
                                    ' above. They use the record row 501 that InfoBLOCK2023 filled
                                    ' for this block.
                                    With DataGridView10.Rows(DataGridView10.RowCount - 1)
                                        .Cells(13).Value = masBLOCK2023(501, 24)
                                        .Cells(18).Value = masBLOCK2023(501, 7)
                                        .Cells(20).Value = masBLOCK2023(501, 7)
                                        .Cells(19).Value = masBLOCK2023(501, 40)
                                        .Cells(22).Value = masBLOCK2023(501, 40)
                                        .Cells(21).Value = masBLOCK2023(501, 16)
                                        .Cells(23).Value = masBLOCK2023(501, 16)
                                        .Cells(24).Value = masBLOCK2023(501, 37)
                                    End With
                                End If

                            End If
                        Catch ex As Exception

                        End Try
                    End If

' The target of the GoTo for invisible blocks, placed just before Next.
bhj:
                Next
            Catch ex As System.Exception

            End Try
            Try
                ' Sorting on column 38 puts poles in order of their numeric key, with "-//-" rows
                ' last.
                DataGridView10.Sort(DataGridView10.Columns(38), System.ComponentModel.ListSortDirection.Ascending)
            Catch ex As Exception

            End Try
            Try
                ' SORTIROVCA runs after the sort, on the rows in their sorted order.
                SORTIROVCA()
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub
End Class
