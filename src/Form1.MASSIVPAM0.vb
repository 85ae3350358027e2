' Selects block references on one layer of the active CAD document and loads one row per reference
' into DataGridView10, then sorts the grid. Selection goes through the COM selection set "Sokol7".
' It is first filtered to blocks named Блок_Опора_Нилед or anonymous *U blocks, and if that finds
' nothing, to every insert on the layer. For each reference the second attribute's text is
' stripped of format codes and split into a name and up to three numbers, which build the numeric
' sort key in column 38. Other attributes, dynamic block properties and the insertion point fill
' the remaining columns. Activdoc0 and progIDstr are read as shared form state, and SORTIROVCA
' runs after the grid is sorted.
Imports System.Text.RegularExpressions

Partial Public Class Form1
    Inherits Form


    ''' <summary>
    ''' Imaliniy is the layer name used in the DXF code 8 filter and copied into column 5 of every
    ''' row. Failures outside the per-block handler are swallowed by the outermost Catch, so the
    ''' method can end with a partly filled grid and no message.
    ''' </summary>
    Public Sub MASSIVPAM0(Imaliniy As String) 'стародел Нилед В-СЕЛЕКТОР
        Dim ss, obj, obj0, Config, Insertionpoint
        Dim entName As String
        Dim attr As Object
        Try
            obj0 = Nothing
            entName = ""
            ' An existing set named Sokol7 is removed first because adding a selection set under a
            ' name already in the collection raises an error.
            ss = Activdoc0.SelectionSets
            For Each s In ss
                If s.Name = "Sokol7" Then
                    s.Delete()

                    Exit For
                End If
            Next
            Dim FType(0 To 2) As Short
            Dim FVal(0 To 2) As Object
            Dim FType0(0 To 2) As Short
            Dim FVal0(0 To 2) As Object


            ' FType0 and FVal0 are parallel arrays: each DXF group code in FType0 pairs with the
            ' value at the same index in FVal0, and an object must match all pairs.
            FType0(0) = 0 ' тип объекта (DXF код)
            FVal0(0) = "insert"

            FType0(1) = 8
            FVal0(1) = Imaliniy

            FType0(2) = 2
            ' The block-name filter holds two comma-separated patterns. The backquote makes the
            ' following asterisk literal, so the second pattern matches names starting with *U,
            ' the anonymous names dynamic blocks take once their properties are changed.
            FVal0(2) = "Блок_Опора_Нилед,`*U*"


            obj = Activdoc0.SelectionSets.Add("Sokol7")

            ' Mode 5 selects from the whole drawing with no points, restricted only by the filter
            ' arrays.
            obj.Select(5, , , FType0, FVal0)
            Try
                ' When no named or anonymous block is found, the set is rebuilt with only the type
                ' and layer filters, so any block reference on the layer is taken. It is deleted
                ' and re-added because the name Sokol7 is still in use.
                If obj.Count = 0 Then
                    ReDim FType0(0 To 1)
                    ReDim FVal0(0 To 1)

                    FType0(0) = 0 ' тип объекта (DXF код)
                    FVal0(0) = "insert"

                    FType0(1) = 8
                    FVal0(1) = Imaliniy

                    obj.Delete()
                    obj = Activdoc0.SelectionSets.Add("Sokol7")
                    obj.Select(5, , , FType0, FVal0)
                End If
            Catch ex As Exception

            End Try

            ToolStripProgressBar1.Visible = True
            ToolStripProgressBar1.Minimum = 0
            ' The range is twice the selection count while this loop steps once per selected
            ' object, so this method alone fills at most half of the bar.
            ToolStripProgressBar1.Maximum = obj.Count * (2)
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Step = 1

            ' These toolbar items are hidden here and not made visible again within this method.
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

            ' Clearing the rows first means each row added below is the last one, so RowCount - 1
            ' always addresses the row being filled.
            DataGridView10.RowCount = 0

            Try
                For Each item As Object In obj
                    ToolStripProgressBar1.PerformStep()
                    If item.ObjectName = "AcDbBlockReference" Then
                        obj0 = item
                        ' Attributes and dynamic properties are read by position: attr(1) holds
                        ' the name and distance text, and Config(0), Config(1), Config(13),
                        ' Config(15) and Config(23) are read below. A block whose lists are
                        ' shorter makes the affected step throw.
                        attr = obj0.GetAttributes
                        Config = obj0.GetDynamicBlockProperties
                        Insertionpoint = obj0.Insertionpoint
                        Try

                            ' entName starts as the full attribute text, format codes included.
                            entName = attr(1).TextString


                            Try
                                ' Removes each "\W" code from its start up to the first ";" after
                                ' it, or the first "}" after it if the text has no ";". If that end
                                ' is missing, the loop ends and the remaining codes stay in the
                                ' name.
                                While entName.Contains("\W")
                                    Dim startIndexI As Integer = entName.IndexOf("\W")
                                    Dim endIndexI As Integer
                                    If entName.IndexOf(";", startIndexI) >= 0 Then
                                        endIndexI = entName.IndexOf(";", startIndexI)
                                    Else
                                        endIndexI = entName.IndexOf("}", startIndexI)
                                    End If
                                    If endIndexI < 0 Then Exit While

                                    entName = entName.Remove(startIndexI, endIndexI - startIndexI + 1)

                                End While


                            Catch ex As Exception

                            End Try
                            ' Keeps only the text before the first \P paragraph break and drops
                            ' {\L codes and closing braces. If the text has no \P, IndexOf returns
                            ' -1 and Remove throws. The handler for this block then shows the
                            ' error message, and no row is added because rows are added only after
                            ' this point.
                            entName = entName.Remove(entName.IndexOf("\P"), entName.Length - entName.IndexOf("\P")).Replace("{\L", "").Replace("}", "")
                            entName = entName.Replace("%%U", "")
                            Dim str = entName
                            ' Collects each match in order, and every match starts with a run of
                            ' digits. For "А12/3" the array is {"12","3"}, and its length picks
                            ' one of the branches below.
                            Dim arrOfStr = (From M As Match In Regex.Matches(str, "[0-9]+(\[0-9]+)?").Cast(Of Object) Select M.Groups(0).Value).ToArray

                            DataGridView10.Rows.Add()
                            DataGridView10(0, DataGridView10.RowCount - 1).Value = obj0.Handle
                            DataGridView10(1, DataGridView10.RowCount - 1).Value = Config

                            ' One number: column 2 gets the text with every occurrence of that
                            ' number removed, and the sort key is the number times 100000, so 7
                            ' gives 700000.
                            If arrOfStr.Length = 1 Then


                                DataGridView10(2, DataGridView10.Rows.Count - 1).Value = str.Replace(arrOfStr(0), "") 'имение тяги
                                DataGridView10(3, DataGridView10.Rows.Count - 1).Value = arrOfStr(0) 'имя опоры
                                ' The DISTANCE column takes the raw attribute text after its first
                                ' \P, that is the second paragraph, with its format codes still in
                                ' it.
                                DataGridView10(DISTANCE, DataGridView10.Rows.Count - 1).Value = attr(1).TextString.ToString.Remove(0, attr(1).TextString.ToString.IndexOf("\P") + 2)
                                DataGridView10(38, DataGridView10.Rows.Count - 1).Value = CDbl(arrOfStr(0)) * 100000 'Значение имени опоры для сортировки
                            End If
                            ' Two numbers: column 2 gets the text before the first number and
                            ' column 3 the rest. For "ВЛ12/3" that is "ВЛ" and "12/3", and the key
                            ' is 12*100000 + 3 = 1200003.
                            If arrOfStr.Length = 2 Then

                                DataGridView10(2, DataGridView10.Rows.Count - 1).Value = str.Substring(0, str.IndexOf(arrOfStr(0))) 'имение тяги
                                ' The empty-prefix case is handled separately because
                                ' String.Replace throws on an empty search string.
                                If str.IndexOf(arrOfStr(0)) <> 0 Then
                                    DataGridView10(3, DataGridView10.Rows.Count - 1).Value = str.Replace(str.Substring(0, str.IndexOf(arrOfStr(0))), "") 'имя опоры
                                Else

                                    DataGridView10(3, DataGridView10.Rows.Count - 1).Value = str
                                End If

                                DataGridView10(DISTANCE, DataGridView10.Rows.Count - 1).Value = attr(1).TextString.ToString.Remove(0, attr(1).TextString.ToString.IndexOf("\P") + 2)
                                DataGridView10(38, DataGridView10.Rows.Count - 1).Value = CDbl(arrOfStr(0)) * 100000 + CDbl(arrOfStr(1)) 'Значение имени опоры для сортировки
                            End If
                            If arrOfStr.Length = 3 Then


                                DataGridView10(2, DataGridView10.Rows.Count - 1).Value = str.Substring(0, str.IndexOf(arrOfStr(0))) 'имение тяги
                                If str.IndexOf(arrOfStr(0)) <> 0 Then
                                    DataGridView10(3, DataGridView10.Rows.Count - 1).Value = str.Replace(str.Substring(0, str.IndexOf(arrOfStr(0))), "") 'имя опоры
                                Else

                                    DataGridView10(3, DataGridView10.Rows.Count - 1).Value = str
                                End If
                                DataGridView10(DISTANCE, DataGridView10.Rows.Count - 1).Value = attr(1).TextString.ToString.Remove(0, attr(1).TextString.ToString.IndexOf("\P") + 2)
                                ' Three numbers are weighted 100000, 1000 and 1, so "5/2/1" sorts
                                ' as 500000 + 2000 + 1 = 502001.
                                DataGridView10(38, DataGridView10.Rows.Count - 1).Value = CDbl(arrOfStr(0)) * 100000 + CDbl(arrOfStr(1)) * 1000 + CDbl(arrOfStr(2)) 'Значение имени опоры для сортировки
                            End If

                            ' No numbers or more than three: placeholders go in the name columns.
                            ' The key 900000000 places these rows after keyed rows whose first
                            ' number is below 9000.
                            If arrOfStr.Length <> 1 And arrOfStr.Length <> 2 And arrOfStr.Length <> 3 Then
                                DataGridView10(2, DataGridView10.Rows.Count - 1).Value = "-//-" 'имено тяги
                                DataGridView10(3, DataGridView10.Rows.Count - 1).Value = "-//-" 'имя опоры
                                Try
                                    DataGridView10(DISTANCE, DataGridView10.Rows.Count - 1).Value = attr(1).TextString.ToString.Remove(0, attr(1).TextString.ToString.IndexOf("\P") + 2)
                                Catch ex As Exception
                                    DataGridView10(DISTANCE, DataGridView10.Rows.Count - 1).Value = " "
                                End Try
                                DataGridView10(38, DataGridView10.Rows.Count - 1).Value = 900000000.0
                            End If

                            DataGridView10(4, DataGridView10.RowCount - 1).Value = attr(4).TextString
                            DataGridView10(5, DataGridView10.RowCount - 1).Value = Imaliniy
                            ' Config(23) also fills columns 25 and 39 below.
                            DataGridView10(6, DataGridView10.RowCount - 1).Value = Config(23).value 'Врезка


                            Try


                                ' Column 7 is set only when attribute 6 reads one of the two line
                                ' values, and only for the three listed ProgIDs; otherwise it
                                ' stays empty.
                                If progIDstr = "AutoCAD.Application" Then
                                    If attr(6).TextString = "Магистральная линия" Or attr(6).TextString = "Ответвительная линия" Then
                                        DataGridView10(7, DataGridView10.RowCount - 1).Value = attr(6).TextString
                                    End If
                                End If

                                If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                                    If attr(6).TextString = "Магистральная линия" Or attr(6).TextString = "Ответвительная линия" Then
                                        DataGridView10(7, DataGridView10.RowCount - 1).Value = attr(6).TextString
                                    End If
                                End If

                            Catch ex As Exception

                            End Try


                            DataGridView10(8, DataGridView10.RowCount - 1).Value = attr(2).TextString

                            Dim nanFVS As String = ""
                            Try
                                ' OBRVIN receives the attribute array and the third attribute's
                                ' text. Whatever nanFVS holds after the call goes to column 9, and
                                ' an exception from the call is ignored.
                                OBRVIN(attr, attr(2).TextString, nanFVS)
                            Catch ex As Exception

                            End Try


                            DataGridView10(9, DataGridView10.RowCount - 1).Value = nanFVS

                            Dim Coor(2) As Double
                            Dim Coor0(2) As Double
                            ' Coor takes the insertion point and its Z is forced to 0. Coor0 is
                            ' the point Config(0) away in the direction of Config(1), taken in
                            ' radians: insertion (10, 20) with 5 and 0 gives (15, 20).
                            Coor = Insertionpoint
                            Coor(2) = 0
                            Coor0(0) = Coor(0) + Config(0).value * Math.Cos(Config(1).value)
                            Coor0(1) = Coor(1) + Config(0).value * Math.Sin(Config(1).value)
                            Coor0(2) = 0

                            DataGridView10(11, DataGridView10.RowCount - 1).Value = Coor
                            DataGridView10(12, DataGridView10.RowCount - 1).Value = Coor0
                            DataGridView10(13, DataGridView10.RowCount - 1).Value = attr(3).TextString ' Остатки

                            Try
                                ' CStr uses the current culture, so a comma decimal separator is
                                ' expected: a property of 0.0001 gives "0,1", which is stored as
                                ' "0".
                                DataGridView10(14, DataGridView10.RowCount - 1).Value = CStr(Config(15).value * 1000)
                                If DataGridView10(14, DataGridView10.RowCount - 1).Value = "0,1" Then
                                    DataGridView10(14, DataGridView10.RowCount - 1).Value = "0"
                                End If
                                DataGridView10(15, DataGridView10.RowCount - 1).Value = CStr(Config(13).value * 1000)
                                If DataGridView10(15, DataGridView10.RowCount - 1).Value = "0,1" Then
                                    DataGridView10(15, DataGridView10.RowCount - 1).Value = "0"
                                End If
                            Catch ex As Exception

                            End Try

                            ' Column 16 shows the same length as Config(0), rounded to one decimal
                            ' place.
                            DataGridView10(16, DataGridView10.RowCount - 1).Value = Format(Config(0).value, "0.0")

                            DataGridView10(17, DataGridView10.RowCount - 1).Value = attr 'Атрибуты


                            ' Both ProgID branches fill columns 18 to 25 the same way. Attributes
                            ' 7 and 8 each go to two columns, and attribute 9 goes to columns 21
                            ' and 23 with an empty value stored as "0". Any other ProgID leaves
                            ' these columns empty.
                            If progIDstr = "AutoCAD.Application" Then
                                DataGridView10(18, DataGridView10.RowCount - 1).Value = attr(7).TextString
                                DataGridView10(20, DataGridView10.RowCount - 1).Value = attr(7).TextString
                                DataGridView10(19, DataGridView10.RowCount - 1).Value = attr(8).TextString
                                DataGridView10(22, DataGridView10.RowCount - 1).Value = attr(8).TextString

                                If attr(9).TextString = "" Then
                                    DataGridView10(21, DataGridView10.RowCount - 1).Value = "0"
                                    DataGridView10(23, DataGridView10.RowCount - 1).Value = "0"
                                Else
                                    DataGridView10(21, DataGridView10.RowCount - 1).Value = attr(9).TextString
                                    DataGridView10(23, DataGridView10.RowCount - 1).Value = attr(9).TextString
                                End If

                                ' A block lacking attr(11) throws here, leaving columns 24 and 25
                                ' empty without stopping the row.
                                Try
                                    DataGridView10(24, DataGridView10.RowCount - 1).Value = attr(11).TextString
                                    DataGridView10(25, DataGridView10.RowCount - 1).Value = Config(23).value
                                Catch ex As Exception

                                End Try


                            End If
                            If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                                DataGridView10(18, DataGridView10.RowCount - 1).Value = attr(7).TextString
                                DataGridView10(20, DataGridView10.RowCount - 1).Value = attr(7).TextString
                                DataGridView10(19, DataGridView10.RowCount - 1).Value = attr(8).TextString
                                DataGridView10(22, DataGridView10.RowCount - 1).Value = attr(8).TextString

                                If attr(9).TextString = "" Then
                                    DataGridView10(21, DataGridView10.RowCount - 1).Value = "0"
                                    DataGridView10(23, DataGridView10.RowCount - 1).Value = "0"
                                Else
                                    DataGridView10(21, DataGridView10.RowCount - 1).Value = attr(9).TextString
                                    DataGridView10(23, DataGridView10.RowCount - 1).Value = attr(9).TextString
                                End If

                                Try
                                    DataGridView10(24, DataGridView10.RowCount - 1).Value = attr(11).TextString
                                    DataGridView10(25, DataGridView10.RowCount - 1).Value = Config(23).value
                                Catch ex As Exception

                                End Try
                            End If


                            Try
                                ' Column 28 starts at "0", and column 29 holds the same Coor0
                                ' array as column 12.
                                DataGridView10(28, DataGridView10.RowCount - 1).Value = "0"
                                DataGridView10(29, DataGridView10.RowCount - 1).Value = DataGridView10(12, DataGridView10.RowCount - 1).Value

                            Catch ex As Exception

                            End Try

                            DataGridView10(39, DataGridView10.RowCount - 1).Value = Config(23).value 'Врез лесо/бетон

                            Try
                                ' A block lacking attr(14) gets an empty string in column 40.
                                DataGridView10(40, DataGridView10.RowCount - 1).Value = attr(14).TextString
                            Catch ex As Exception
                                DataGridView10(40, DataGridView10.RowCount - 1).Value = ""
                            End Try

                        Catch ex As Exception
                            ' A failure while filling a block's row shows this message once for
                            ' that block and moves on to the next one. Columns already set in an
                            ' added row keep their values.
                            MsgBox("Ошибка!")
                        End Try
                    End If

                Next

            Catch ex As Exception

            End Try
            Try
                ' Sorting by column 38 orders rows by the numeric key built above. A failure here
                ' is ignored, and SORTIROVCA still runs.
                DataGridView10.Sort(DataGridView10.Columns(38), System.ComponentModel.ListSortDirection.Ascending)
            Catch ex As Exception
            End Try
            Try
                SORTIROVCA()
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub


End Class
