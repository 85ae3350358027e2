' Fills DataGridView10 with one row per visible pole block found on one layer of the active CAD
' drawing, then orders the rows. It rebuilds the selection set "Brirolio7" through the shared
' Activdoc, and falls back to every block insert on the layer when no pole block matches. For each
' block it cleans the label down to its first paragraph and splits it into a prefix and up to
' three numbers, which give the sort key in column 38. Attributes, dynamic properties and computed
' points go into fixed columns, with host-specific extras chosen by progIDstr and the record from
' Form1 for 2023 poles. OBRVIN and PROVOD1 run per row, the grid is sorted on column 38, and
' SORTIROVCA runs last; exceptions are swallowed at every level.
Imports MSExcel = Microsoft.Office.Interop.Excel
Imports Newtonsoft.Json
Imports Word = Microsoft.Office.Interop.Word
Partial Public Class Исполнительная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Imaliniy is the layer name used as the group code 8 filter and is also copied into column 5
    ''' of every row. The grid is cleared first, so each call rebuilds it from the drawing alone.
    ''' </summary>
    Sub MASSIVPAM(ByVal Imaliniy As String)




        Try

            Dim blkObjl, SelSetl, blkObj, st As Object
            st = Nothing
            Dim txt As String = ""

            ' Any earlier set with this name is deleted first, because SelectionSets.Add fails
            ' when the name already exists.
            SelSetl = Activdoc.SelectionSets
            For Each blkObjl In SelSetl
                If blkObjl.Name = "Brirolio7" Then blkObjl.Delete() : Exit For
            Next
            Dim Flterl(2) As Short
            Dim Datal(2) As Object
            ReDim Flterl(2) : ReDim Datal(2)

            ' The group codes filter on entity type 0 (block inserts), layer 8 and block name 2.
            ' In the name pattern, the backquote makes the next "*" literal, so it matches the
            ' named pole block or any name starting with "*U".
            Flterl(0) = 0 : Datal(0) = "insert"
            Flterl(1) = 8 : Datal(1) = Imaliniy
            Flterl(2) = 2 : Datal(2) = "Блок_Опора_Нилед,`*U*"

            blkObjl = Activdoc.SelectionSets.Add("Brirolio7")
            ' Mode 5 selects from the whole drawing, not from a user pick.
            blkObjl.Select(5, , , Flterl, Datal)
            Try
                ' When nothing matches the name filter, the set is deleted and rebuilt with only
                ' the type and layer filters. Every block insert on the layer is then tried, and
                ' the label checks below decide which ones become rows.
                If blkObjl.Count = 0 Then
                    ReDim Flterl(1) : ReDim Datal(1)
                    Flterl(0) = 0 : Datal(0) = "insert"
                    Flterl(1) = 8 : Datal(1) = Imaliniy
                    blkObjl.Delete()
                    blkObjl = Activdoc.SelectionSets.Add("Brirolio7")
                    blkObjl.Select(5, , , Flterl, Datal)
                End If
            Catch ex As Exception
            End Try

            ToolStripProgressBar1.Visible = True
            ToolStripProgressBar1.Minimum = 0
            ' The bar steps once per selected object in this loop.
            ToolStripProgressBar1.Maximum = blkObjl.Count * 2
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Step = 1
            DataGridView10.RowCount = 0
            Try

                For Each blkObj In blkObjl
                    ToolStripProgressBar1.PerformStep()

                    ' Only block references are read; anything else in the set is passed over
                    ' without a row.
                    If blkObj.ObjectName = "AcDbBlockReference" Then
                        st = blkObj
                        ' Hidden blocks are skipped before a row is added, so they never appear in
                        ' the grid.
                        If st.Visible = False Then Continue For
                        Dim attributesl As Object = st.GetAttributes
                        Dim dynpropsl As Object = st.GetDynamicBlockProperties
                        Dim insptl As Object = st.Insertionpoint
                        ' Any exception for one block is swallowed and the loop moves on. If the
                        ' exception comes after Rows.Add, that row stays with only the cells
                        ' filled so far.
                        Try
                            ' A 2023 pole keeps its number in attribute 6 and its type in attribute 5
                            ' (VSTAVKABLock2023): they are read as the older pole's attribute 1.
                            Dim nadpis As String = If(st.EffectiveName = "Блок_ЛЭП_ПРО_Опора2023", "{\L" & attributesl(6).TextString & "}\P" & attributesl(5).TextString, attributesl(1).TextString)
                            txt$ = nadpis
                            Try
                                ' Strips MText width codes from \W up to the next ";" (or "}"
                                ' when there is none). Any exception leaves the text as it stands.
                                Do While txt.Contains("\W")
                                    Dim a As Integer = txt.IndexOf("\W")
                                    Dim b As Integer
                                    If txt.IndexOf(";", a) >= 0 Then
                                        b = txt.IndexOf(";", a)
                                    Else
                                        b = txt.IndexOf("}", a)
                                    End If

                                    If b < 0 Then Exit Do
                                    txt = txt.Remove(a, b - a + 1)
                                Loop
                            Catch ex As Exception

                            End Try
                            ' A label that is empty after stripping width codes gives no row at
                            ' all.
                            If txt$ <> "" Then
                                ' Keeps only the first paragraph (text before the first \P) and
                                ' drops the {\L underline opener and closing braces. A label
                                ' without \P is taken whole.
                                txt$ = If(txt$.Contains("\P"), txt$.Remove(txt$.IndexOf("\P"), txt$.Length - txt$.IndexOf("\P")), txt$).Replace("{\L", "").Replace("}", "")

                                ' "%%U" is the CAD text control code for underline and is removed
                                ' so that it cannot reach the prefix column.
                                txt$ = txt$.Replace("%%U", "")

                                Dim txt1 = txt
                                ' Each match is in practice a run of decimal digits, so "Оп.12/3"
                                ' yields "12" and "3". The number of matches chooses which of the
                                ' four branches below fills columns 2, 3 and 38.
                                Dim matches = System.Text.RegularExpressions.Regex.Matches(txt1, "[0-9]+(\[0-9]+)?") _
                                .Cast(Of Object)() _
                                .Select(Function(M As Object) CType(M, System.Text.RegularExpressions.Match)) _
                                .Select(Function(M) M.Groups(0).Value) _
                                .ToArray()
                                DataGridView10.Rows.Add()
                                ' Column 0 holds the entity handle and column 1 the whole
                                ' dynamic-property array, so later code can find the block again.
                                DataGridView10.Item(0, DataGridView10.RowCount - 1).Value = st.Handle
                                DataGridView10.Item(1, DataGridView10.RowCount - 1).Value = dynpropsl


                                ' With one number, column 2 is the label with that digit string
                                ' removed (every occurrence) and the key is number × 100000.
                                ' Example: "Оп.12" gives "Оп.", "12" and 1200000.
                                If matches.Length = 1 Then
                                    DataGridView10.Item(2, DataGridView10.Rows.Count - 1).Value = txt1.Replace(matches(0), "")
                                    DataGridView10.Item(3, DataGridView10.Rows.Count - 1).Value = matches(0)
                                    ' Column 10 gets what follows the first \P in the raw label,
                                    ' such as a 2023 pole's type attribute, or "" when there is no
                                    ' second paragraph.
                                    DataGridView10.Item(10, DataGridView10.Rows.Count - 1).Value = If(nadpis.Contains("\P"), nadpis.Remove(0, nadpis.IndexOf("\P") + 2), "")
                                    DataGridView10.Item(38, DataGridView10.Rows.Count - 1).Value = CDbl(matches(0)) * 100000
                                End If
                                ' Column 2 is the text before the first number and column 3 is the
                                ' label with that prefix removed. Example: "Оп.12/3" gives "Оп.",
                                ' "12/3" and key 12×100000+3 = 1200003, so 12/3 sorts after 12 and
                                ' before 13.
                                If matches.Length = 2 Then
                                    DataGridView10.Item(2, DataGridView10.Rows.Count - 1).Value = txt1.Substring(0, txt1.IndexOf(matches(0)))
                                    ' When the label starts with a digit the prefix is "", and
                                    ' Replace cannot take an empty string, so the whole label goes
                                    ' to column 3.
                                    If txt1.IndexOf(matches(0)) <> 0 Then
                                        DataGridView10.Item(3, DataGridView10.Rows.Count - 1).Value = txt1.Replace(txt1.Substring(0, txt1.IndexOf(matches(0))), "")
                                    Else
                                        DataGridView10.Item(3, DataGridView10.Rows.Count - 1).Value = txt1
                                    End If
                                    DataGridView10.Item(10, DataGridView10.Rows.Count - 1).Value = If(nadpis.Contains("\P"), nadpis.Remove(0, nadpis.IndexOf("\P") + 2), "")
                                    DataGridView10.Item(38, DataGridView10.Rows.Count - 1).Value = CDbl(matches(0)) * 100000 + CDbl(matches(1))
                                End If
                                ' Three numbers are weighted 100000, 1000 and 1. Example: "5/2/7"
                                ' gives 500000+2000+7 = 502007.
                                If matches.Length = 3 Then
                                    DataGridView10.Item(2, DataGridView10.Rows.Count - 1).Value = txt1.Substring(0, txt1.IndexOf(matches(0)))
                                    If txt1.IndexOf(matches(0)) <> 0 Then
                                        DataGridView10.Item(3, DataGridView10.Rows.Count - 1).Value = txt1.Replace(txt1.Substring(0, txt1.IndexOf(matches(0))), "")
                                    Else
                                        DataGridView10.Item(3, DataGridView10.Rows.Count - 1).Value = txt1
                                    End If
                                    DataGridView10.Item(10, DataGridView10.Rows.Count - 1).Value = If(nadpis.Contains("\P"), nadpis.Remove(0, nadpis.IndexOf("\P") + 2), "")
                                    DataGridView10.Item(38, DataGridView10.Rows.Count - 1).Value = CDbl(matches(0)) * 100000 + CDbl(matches(1)) * 1000 + CDbl(matches(2))
                                End If
                                ' Labels with no digits or more than three numbers get "-//-" and
                                ' key 900000000, so they sort after every row whose first number
                                ' is below 9000.
                                If matches.Length <> 1 And matches.Length <> 2 And matches.Length <> 3 Then
                                    DataGridView10.Item(2, DataGridView10.Rows.Count - 1).Value = "-//-"
                                    DataGridView10.Item(3, DataGridView10.Rows.Count - 1).Value = "-//-"
                                    Try
                                        DataGridView10.Item(10, DataGridView10.Rows.Count - 1).Value = If(nadpis.Contains("\P"), nadpis.Remove(0, nadpis.IndexOf("\P") + 2), "")
                                    Catch ex As Exception
                                        DataGridView10.Item(10, DataGridView10.Rows.Count - 1).Value = " "
                                    End Try
                                    DataGridView10.Item(38, DataGridView10.Rows.Count - 1).Value = 900000000.0
                                End If

                                DataGridView10.Item(4, DataGridView10.RowCount - 1).Value = attributesl(4).TextString
                                DataGridView10.Item(5, DataGridView10.RowCount - 1).Value = Imaliniy
                                ' Kept as text, as the express panel keeps it: the fill compares it with the branch
                                ' kinds, and a number there (a 2023 pole's) would stop its catalogue lookup.
                                DataGridView10.Item(6, DataGridView10.RowCount - 1).Value = CStr(dynpropsl(23).value)
                                Try
                                    ' Both host branches apply the same test. Column 7 is filled
                                    ' only when attribute 6 holds one of the two line kinds; for
                                    ' any other value or host it stays empty.
                                    If progIDstr = "AutoCAD.Application" Then
                                        If attributesl(6).TextString = "Магистральная линия" Or attributesl(6).TextString = "Ответвительная линия" Then DataGridView10.Item(7, DataGridView10.RowCount - 1).Value = attributesl(6).TextString
                                    End If

                                    If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                                        If attributesl(6).TextString = "Магистральная линия" Or attributesl(6).TextString = "Ответвительная линия" Then DataGridView10.Item(7, DataGridView10.RowCount - 1).Value = attributesl(6).TextString
                                    End If
                                Catch ex As Exception
                                End Try

                                DataGridView10.Item(8, DataGridView10.RowCount - 1).Value = attributesl(2).TextString
                                Dim razmerl As String = ""
                                ' A failure in OBRVIN is ignored so that the row is still filled.
                                ' Column 9 then gets whatever razmerl holds at that point.
                                Try
                                    OBRVIN(attributesl, attributesl(2).TextString, razmerl)
                                Catch ex As Exception
                                End Try

                                ' PROVOD1 has no local Try. An exception in it ends this row at
                                ' this step through the per-block Catch, and the cells from column
                                ' 9 onward stay unfilled.
                                PROVOD1(attributesl, dynpropsl)


                                DataGridView10.Item(9, DataGridView10.RowCount - 1).Value = razmerl

                                ' This repeats the value written in the match branches, so column
                                ' 10 is set the same way whichever branch ran.
                                DataGridView10.Item(10, DataGridView10.RowCount - 1).Value = If(nadpis.Contains("\P"), nadpis.Remove(0, nadpis.IndexOf("\P") + 2), "")

                                Dim blok As Double() = New Double(2) {}
                                Dim rr As Double() = New Double(2) {}
                                ' blok takes the insertion point array itself, and its Z is set to
                                ' 0. The array from New Double(2) is not kept.
                                blok = insptl
                                blok(2) = 0
                                ' rr is the point at distance dynamic property 0 along angle
                                ' dynamic property 1, taken in radians. Example: insertion (100,
                                ' 50), distance 20 and angle 0 give (120, 50).
                                rr(0) = blok(0) + dynpropsl(0).value * Math.Cos(dynpropsl(1).value)
                                rr(1) = blok(1) + dynpropsl(0).value * Math.Sin(dynpropsl(1).value)
                                rr(2) = 0

                                DataGridView10.Item(11, DataGridView10.RowCount - 1).Value = blok
                                DataGridView10.Item(12, DataGridView10.RowCount - 1).Value = rr

                                DataGridView10.Item(13, DataGridView10.RowCount - 1).Value = attributesl(3).TextString
                                ' Column 16 is the same distance as text with one decimal, such as
                                ' 20 → "20.0".
                                DataGridView10.Item(16, DataGridView10.RowCount - 1).Value = Format(dynpropsl(0).value, "0.0")
                                DataGridView10.Item(17, DataGridView10.RowCount - 1).Value = attributesl
                                If progIDstr = "AutoCAD.Application" Then
                                    DataGridView10.Item(18, DataGridView10.RowCount - 1).Value = attributesl(7).TextString
                                    DataGridView10.Item(19, DataGridView10.RowCount - 1).Value = attributesl(8).TextString
                                    ' An empty attribute 9 is stored as "0" so that column 21
                                    ' always holds a number string.
                                    If attributesl(9).TextString = "" Then
                                        DataGridView10.Item(21, DataGridView10.RowCount - 1).Value = "0"
                                    Else
                                        DataGridView10.Item(21, DataGridView10.RowCount - 1).Value = attributesl(9).TextString
                                    End If
                                    Try
                                        DataGridView10.Item(24, DataGridView10.RowCount - 1).Value = attributesl(11).TextString

                                        DataGridView10.Item(25, DataGridView10.RowCount - 1).Value = dynpropsl(23).value
                                    Catch ex As Exception
                                    End Try
                                End If


                                ' For these two hosts the same three attributes are also copied
                                ' into columns 20, 22 and 23, which the AutoCAD branch leaves
                                ' empty.
                                If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then


                                    DataGridView10.Item(18, DataGridView10.RowCount - 1).Value = attributesl(7).TextString
                                    DataGridView10.Item(20, DataGridView10.RowCount - 1).Value = attributesl(7).TextString

                                    DataGridView10.Item(19, DataGridView10.RowCount - 1).Value = attributesl(8).TextString
                                    DataGridView10.Item(22, DataGridView10.RowCount - 1).Value = attributesl(8).TextString
                                    If attributesl(9).TextString = "" Then
                                        DataGridView10.Item(21, DataGridView10.RowCount - 1).Value = "0"
                                        DataGridView10.Item(23, DataGridView10.RowCount - 1).Value = "0"
                                    Else
                                        DataGridView10.Item(21, DataGridView10.RowCount - 1).Value = attributesl(9).TextString
                                        DataGridView10.Item(23, DataGridView10.RowCount - 1).Value = attributesl(9).TextString
                                    End If

                                    Try

                                        DataGridView10.Item(24, DataGridView10.RowCount - 1).Value = attributesl(11).TextString

                                        DataGridView10.Item(25, DataGridView10.RowCount - 1).Value = dynpropsl(23).value
                                    Catch ex As Exception
                                    End Try


                                End If


                                Try
                                    ' Column 28 starts at "0", and column 29 starts as a copy of
                                    ' the end point in column 12.
                                    DataGridView10.Item(28, DataGridView10.RowCount - 1).Value = "0"
                                    DataGridView10.Item(29, DataGridView10.RowCount - 1).Value = DataGridView10.Item(12, DataGridView10.RowCount - 1).Value
                                Catch ex As Exception
                                End Try
                                DataGridView10.Item(39, DataGridView10.RowCount - 1).Value = dynpropsl(23).value
                                ' A 2023 pole keeps in its record what the older pole keeps in attributes 3, 7, 8, 9
                                ' and 11 (its attributes there hold the wire): the fields the express panel reads.
                                If st.EffectiveName = "Блок_ЛЭП_ПРО_Опора2023" Then
                                    ' Every pole uses the same row 501 of Form1.masBLOCK2023, so
                                    ' its cells are read right after InfoBLOCK2023 and before the
                                    ' next block.
                                    Form1.InfoBLOCK2023(st, 501)
                                    With DataGridView10.Rows(DataGridView10.RowCount - 1)
                                        .Cells(13).Value = Form1.masBLOCK2023(501, 24)
                                        .Cells(18).Value = Form1.masBLOCK2023(501, 7)
                                        .Cells(20).Value = Form1.masBLOCK2023(501, 7)
                                        .Cells(19).Value = Form1.masBLOCK2023(501, 40)
                                        .Cells(22).Value = Form1.masBLOCK2023(501, 40)
                                        .Cells(21).Value = Form1.masBLOCK2023(501, 16)
                                        .Cells(23).Value = Form1.masBLOCK2023(501, 16)
                                        .Cells(24).Value = Form1.masBLOCK2023(501, 37)
                                    End With
                                End If

                            End If
                        Catch ex As Exception
                        End Try

                    End If
                Next
            Catch

            End Try
            Try
                ' Ascending order on the numeric key puts the rows in pole-number order. An
                ' exception here is swallowed and leaves the rows in selection order.
                DataGridView10.Sort(DataGridView10.Columns(38), System.ComponentModel.ListSortDirection.Ascending)
            Catch
            End Try
            Try
                ' SORTIROVCA runs only after the key sort, and any exception from it is swallowed.
                SORTIROVCA()
            Catch

            End Try


        Catch

        End Try

    End Sub

End Class
