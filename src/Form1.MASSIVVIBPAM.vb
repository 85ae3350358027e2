' Builds the support table in DataGridView10 from a CAD drawing's selection set, reading each
' object through late-bound COM calls. Only block references whose effective name is
' "Блок_Опора_Нилед" and whose layer equals Imaliniy become rows. Each row takes its cells from
' the block's attributes, its dynamic block properties and its insertion point. Column 38 gets a
' numeric key built from the digits in attribute 1, and after the loop the grid is sorted on that
' key and SORTIROVCA runs. The form-level values progIDstr, DISTANCE and NOVIYBlock are shared
' with the rest of Form1, and most errors are swallowed so one bad object does not stop the run.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe

Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Text.RegularExpressions
Imports System.ComponentModel
Imports System.Management
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Text


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Imaliniy is the layer name to match, and objSelSet is any late-bound collection with Count
    ''' and For Each support. Each call rebuilds DataGridView10 from scratch and then reorders it.
    ''' </summary>
    Sub MASSIVVIBPAM(ByVal Imaliniy As String, ByVal objSelSet As Object)

        ' Any failure that escapes the inner handlers ends here silently. The toolbar items hidden
        ' below are not shown again anywhere in this method.
        Try


            ' Declared without types, so they are Object and every member access on them is
            ' resolved at run time against the CAD COM objects.
            Dim AcBlkRef, Attributes, DynBlockPropertiesColl, BufPoint
            Dim TextString As String = ""


            ToolStripProgressBar1.Visible = True
            ToolStripProgressBar1.Minimum = 0
            ' The maximum is twice the object count, but PerformStep runs only once per object.
            ' With 10 selected objects the maximum is 20 and the bar stops at 10.
            ToolStripProgressBar1.Maximum = (objSelSet.Count) * 2
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Step = 1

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

            ' Dropping all rows first means rows left from an earlier call never mix with the new
            ' selection.
            DataGridView10.RowCount = 0


            Try
                ' Reading ObjectName, EffectiveName, Layer, the attributes, the dynamic properties
                ' and the insertion point all happens outside the per-block Try. If any of these
                ' throws, control goes to the outer Catch, the rest of the selection is skipped,
                ' and the grid is still sorted below.
                For Each obj In objSelSet

                    ToolStripProgressBar1.PerformStep()

                    If obj.ObjectName = "AcDbBlockReference" Then

                        If obj.EffectiveName = "Блок_Опора_Нилед" Then

                            If obj.Layer = Imaliniy Then

                                AcBlkRef = obj

                                Attributes = AcBlkRef.GetAttributes

                                DynBlockPropertiesColl = AcBlkRef.GetDynamicBlockProperties

                                BufPoint = AcBlkRef.Insertionpoint

                                ' A block with 60 or more dynamic properties sets the form-level
                                ' NOVIYBlock to 1, otherwise 0. When several blocks match, the
                                ' last one processed decides the value.
                                If DynBlockPropertiesColl.Length >= 60 Then
                                    NOVIYBlock = 1
                                Else NOVIYBlock = 0
                                End If

                                    Try
                                        ' Attribute 1 holds the support label, possibly with MText
                                        ' format codes. sss keeps the untouched text so the part
                                        ' after the first "\P" can still be read for the DISTANCE
                                        ' column after TextString has been cut down.
                                        TextString = Attributes(1).TextString
                                        Dim sss As String = TextString
                                        Try
                                            ' Cuts each \W format code from "\W" through the first
                                            ' ";" after it (or "}" if there is no such ";"). If
                                            ' there is no terminator after "\W", the loop ends
                                            ' with the code still in place.
                                            While TextString.Contains("\W")
                                                Dim l1 = TextString.IndexOf("\W")
                                                Dim l2 As Integer

                                                If TextString.IndexOf(";", l1) >= 0 Then
                                                    l2 = TextString.IndexOf(";", l1)
                                                Else
                                                    l2 = TextString.IndexOf("}", l1)
                                                End If
                                                If l2 < 0 Then Exit While

                                                TextString = TextString.Remove(l1, (l2 - l1) + 1)
                                            End While
                                        Catch ex As Exception

                                        End Try

                                        ' A label that is empty, or empty after the \W codes are
                                        ' removed, produces no row for this block.
                                        If TextString <> "" Then
                                            ' This writes back into the drawing: the %%U underline
                                            ' code is removed from the attribute itself, not only
                                            ' from the local copy.
                                            If TextString.Contains("%%U") Then Attributes(1).TextString = (Attributes(1).TextString.ToString.Replace("%%U", ""))
                                            TextString = TextString.Replace("%%U", "")

                                            ' Only the text before the first "\P" paragraph break
                                            ' is kept, and then "{\L" and every "}" are stripped.
                                            ' For example "{\LA12}\P35" becomes "{\LA12}" and then
                                            ' "A12".
                                            If TextString.Contains("\P") Then TextString = TextString.Remove(TextString.IndexOf("\P"), (TextString.Length - TextString.IndexOf("\P"))).Replace("{\L", "").Replace("}", "")

                                            Dim str As String = TextString

                                            ' In practice each maximal run of digits is one match,
                                            ' because the optional group needs a literal "["
                                            ' character. For "A12/3" the array f is {"12", "3"}.
                                            Dim pattern = "[0-9]+(\[0-9]+)?"
                                            Dim f As String() = (From M As Match In System.Text.RegularExpressions.Regex.Matches(str, pattern)
                                                                Select M.Groups(0).Value).ToArray()


                                            ' The row is added before any cell is filled. If a
                                            ' later step throws into the per-block Catch, the
                                            ' partly filled row stays in the grid.
                                            DataGridView10.Rows.Add()
                                            DataGridView10.Item(0, DataGridView10.RowCount - 1).Value = AcBlkRef.Handle
                                            ' The whole dynamic property collection is stored in
                                            ' the cell, not a single value from it.
                                            DataGridView10.Item(1, DataGridView10.RowCount - 1).Value = DynBlockPropertiesColl
                                        ' With one number, column 2 is the label with that digit
                                        ' text removed everywhere, and column 3 is the number. The
                                        ' key is the number times 100000, so "A12" gives "A", "12"
                                        ' and 1200000.
                                        If f.Length = 1 Then
                                            DataGridView10.Item(2, DataGridView10.Rows.Count - 1).Value = str.Replace(f(0), "")
                                            DataGridView10.Item(3, DataGridView10.Rows.Count - 1).Value = f(0)
                                            Try
                                                If sss.Contains("\P") Then
                                                    ' DISTANCE receives everything in the raw label
                                                    ' after the first "\P", including any format codes
                                                    ' that follow it.
                                                    DataGridView10.Item(DISTANCE, DataGridView10.Rows.Count - 1).Value = sss.Remove(0, sss.IndexOf("\P") + 2)
                                                Else
                                                    DataGridView10.Item(DISTANCE, DataGridView10.Rows.Count - 1).Value = ""
                                                End If
                                            Catch ex As Exception
                                                DataGridView10.Item(DISTANCE, DataGridView10.Rows.Count - 1).Value = ""
                                            End Try
                                            DataGridView10.Item(38, DataGridView10.Rows.Count - 1).Value = CDbl(f(0)) * 100000
                                        End If

                                        ' With two numbers, column 2 is the text before the first
                                        ' number and column 3 is the rest. The key is a*100000 +
                                        ' b, so "A12/3" gives "A", "12/3" and 1200003.
                                        If f.Length = 2 Then
                                            DataGridView10.Item(2, DataGridView10.Rows.Count - 1).Value = str.Substring(0, str.IndexOf(f(0)))
                                            ' When the label starts with a digit, the prefix is
                                            ' empty, and String.Replace throws on an empty search
                                            ' string. That is why the whole label goes to column 3
                                            ' in that case.
                                            If str.IndexOf(f(0)) <> 0 Then
                                                DataGridView10.Item(3, DataGridView10.Rows.Count - 1).Value = str.Replace(str.Substring(0, str.IndexOf(f(0))), "")
                                            Else
                                                DataGridView10.Item(3, DataGridView10.Rows.Count - 1).Value = str
                                            End If
                                            Try
                                                If sss.Contains("\P") Then
                                                    DataGridView10.Item(DISTANCE, DataGridView10.Rows.Count - 1).Value = sss.Remove(0, sss.IndexOf("\P") + 2)
                                                Else
                                                    DataGridView10.Item(DISTANCE, DataGridView10.Rows.Count - 1).Value = ""
                                                End If
                                            Catch ex As Exception
                                                DataGridView10.Item(DISTANCE, DataGridView10.Rows.Count - 1).Value = ""
                                            End Try
                                            DataGridView10.Item(38, DataGridView10.Rows.Count - 1).Value = (CDbl(f(0)) * 100000) + CDbl(f(1))
                                        End If

                                        ' With three numbers, the key is a*100000 + b*1000 + c.
                                        ' For "12/3/4" that is 1200000 + 3000 + 4 = 1203004. The
                                        ' keys keep label order only while b stays below 100 and c
                                        ' below 1000.
                                        If f.Length = 3 Then
                                            DataGridView10.Item(2, DataGridView10.Rows.Count - 1).Value = str.Substring(0, str.IndexOf(f(0)))
                                            If str.IndexOf(f(0)) <> 0 Then
                                                DataGridView10.Item(3, DataGridView10.Rows.Count - 1).Value = str.Replace(str.Substring(0, str.IndexOf(f(0))), "")
                                            Else
                                                DataGridView10.Item(3, DataGridView10.Rows.Count - 1).Value = str
                                            End If
                                            Try
                                                If sss.Contains("\P") Then
                                                    DataGridView10.Item(DISTANCE, DataGridView10.Rows.Count - 1).Value = sss.Remove(0, sss.IndexOf("\P") + 2)
                                                Else
                                                    DataGridView10.Item(DISTANCE, DataGridView10.Rows.Count - 1).Value = ""
                                                End If
                                            Catch ex As Exception
                                                DataGridView10.Item(DISTANCE, DataGridView10.Rows.Count - 1).Value = ""
                                            End Try
                                            DataGridView10.Item(38, DataGridView10.Rows.Count - 1).Value = (CDbl(f(0)) * 100000) + (CDbl(f(1)) * 1000) + CDbl(f(2))

                                        End If
                                        ' With no digits, or more than three numbers, both text
                                        ' columns get "-//-" and the key is 900000000. Such rows
                                        ' sort after numbered ones as long as the first number
                                        ' stays below 9000.
                                        If f.Length <> 1 And f.Length <> 2 And f.Length <> 3 Then
                                            DataGridView10.Item(2, DataGridView10.Rows.Count - 1).Value = "-//-"
                                            DataGridView10.Item(3, DataGridView10.Rows.Count - 1).Value = "-//-"
                                            Try
                                                If sss.Contains("\P") Then
                                                    DataGridView10.Item(DISTANCE, DataGridView10.Rows.Count - 1).Value = sss.Remove(0, sss.IndexOf("\P") + 2)
                                                Else
                                                    DataGridView10.Item(DISTANCE, DataGridView10.Rows.Count - 1).Value = ""
                                                End If
                                            Catch ex As Exception
                                                ' Unlike the other three branches, a failure here
                                                ' writes a single space rather than an empty string.
                                                DataGridView10.Item(DISTANCE, DataGridView10.Rows.Count - 1).Value = " "
                                            End Try
                                            DataGridView10.Item(38, DataGridView10.Rows.Count - 1).Value = 900000000.0
                                        End If

                                        ' Attributes are read by position, so the block definition
                                        ' must keep its attribute order. Attribute 4 goes to
                                        ' column 4, the matched layer name to column 5, and
                                        ' dynamic property 23 to column 6.
                                        DataGridView10.Item(4, DataGridView10.RowCount - 1).Value = Attributes(4).TextString
                                            DataGridView10.Item(5, DataGridView10.RowCount - 1).Value = Imaliniy
                                            DataGridView10.Item(6, DataGridView10.RowCount - 1).Value = DynBlockPropertiesColl(23).value

                                            Try
                                                ' Column 7 is filled only when attribute 6 is one of
                                                ' the two listed line kinds; otherwise it stays
                                                ' empty. Both host checks apply the same rule, and
                                                ' any other progIDstr leaves column 7 empty.
                                                If progIDstr = "AutoCAD.Application" Then
                                                    If Attributes(6).TextString = "Магистральная линия" Or Attributes(6).TextString = "Ответвительная линия" Then DataGridView10.Item(7, DataGridView10.RowCount - 1).Value = Attributes(6).TextString
                                                End If
                                                If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                                                    If Attributes(6).TextString = "Магистральная линия" Or Attributes(6).TextString = "Ответвительная линия" Then DataGridView10.Item(7, DataGridView10.RowCount - 1).Value = Attributes(6).TextString
                                                End If

                                            Catch ex As Exception
                                            End Try

                                            DataGridView10.Item(8, DataGridView10.RowCount - 1).Value = Attributes(2).TextString ' ТИП TELREVAN-2

                                            Dim str1 As String = ""
                                            Try
                                                ' str1 starts empty. Column 9 shows it as it stands
                                                ' after OBRVIN, and any error from OBRVIN is
                                                ' ignored.
                                                OBRVIN(Attributes, Attributes(2).TextString, str1)
                                            Catch ex As Exception

                                            End Try

                                            DataGridView10.Item(9, DataGridView10.RowCount - 1).Value = str1
                                            'ФОРМИРОВАНИЕ КООРДИНАТЫ ВСТАВКИ А(лево) B (право)
                                            Dim pntPnt1(), pntPnt2() As Double
                                            ReDim pntPnt1(2), pntPnt2(2)
                                            ' The point arrays come from the insertion point, and
                                            ' Z is then forced to 0 so both stored points are
                                            ' flat.
                                            pntPnt1 = BufPoint
                                            pntPnt1(2) = 0

                                            ' The end point is the start point plus property 0
                                            ' along the angle in property 1; Math.Cos and Math.Sin
                                            ' take radians. A start of (10,5) with length 20 and
                                            ' angle 0 gives (30,5).
                                            pntPnt2(0) = pntPnt1(0) + (DynBlockPropertiesColl(0).value * Math.Cos(DynBlockPropertiesColl(1).value)) 'ДЛЯ ПРОШЛЫХ БЛОКОВ
                                            pntPnt2(1) = pntPnt1(1) + (DynBlockPropertiesColl(0).value * Math.Sin(DynBlockPropertiesColl(1).value)) 'ДЛЯ ПРОШЛЫХ БЛОКОВ

                                            pntPnt2(2) = 0

                                        ' Columns 11 and 12 hold the start and end point arrays
                                        ' themselves, not text.
                                        DataGridView10.Item(11, DataGridView10.RowCount - 1).Value = pntPnt1
                                            DataGridView10.Item(12, DataGridView10.RowCount - 1).Value = pntPnt2
                                            DataGridView10.Item(13, DataGridView10.RowCount - 1).Value = Attributes(3).TextString


                                            Try
                                                ' Properties 15 and 13 are scaled by 1000 and stored
                                                ' as text. A product that formats as "0,1" is shown
                                                ' as "0". The match depends on a comma decimal
                                                ' separator; under a period culture the text would
                                                ' be "0.1" and stay as it is.
                                                DataGridView10.Item(14, DataGridView10.RowCount - 1).Value = CStr(DynBlockPropertiesColl(15).value * 1000)
                                            If DataGridView10.Item(14, DataGridView10.RowCount - 1).Value = "0,1" Then DataGridView10.Item(14, DataGridView10.RowCount - 1).Value = "0"

                                            DataGridView10.Item(15, DataGridView10.RowCount - 1).Value = CStr(DynBlockPropertiesColl(13).value * 1000)
                                            If DataGridView10.Item(15, DataGridView10.RowCount - 1).Value = "0,1" Then DataGridView10.Item(15, DataGridView10.RowCount - 1).Value = "0"

                                            Catch ex As Exception
                                            End Try

                                            ' Property 0, the same length used for the end point,
                                            ' is shown with one decimal.
                                            DataGridView10.Item(16, DataGridView10.RowCount - 1).Value = Format(DynBlockPropertiesColl(0).value, "0.0")


                                            ' The whole attribute collection is kept in the cell
                                            ' alongside the text values taken from it.
                                            DataGridView10.Item(17, DataGridView10.RowCount - 1).Value = Attributes

                                            ' Columns 18 and 20 both get attribute 7, and columns
                                            ' 19 and 22 both get attribute 8. Columns 21 and 23
                                            ' both get attribute 9, with "0" when it is empty. If
                                            ' the block has fewer attributes, the error ends this
                                            ' block in the per-block Catch and the row stays
                                            ' partly filled.
                                            If progIDstr = "AutoCAD.Application" Then
                                                DataGridView10.Item(18, DataGridView10.RowCount - 1).Value = Attributes(7).TextString 'Опоры

                                                DataGridView10.Item(20, DataGridView10.RowCount - 1).Value = Attributes(7).TextString 'Опоры

                                                DataGridView10.Item(19, DataGridView10.RowCount - 1).Value = Attributes(8).TextString 'Тип анкерной опоры

                                                DataGridView10.Item(22, DataGridView10.RowCount - 1).Value = Attributes(8).TextString 'Тип анкерной опоры

                                                If Attributes(9).TextString = "" Then
                                                    DataGridView10.Item(21, DataGridView10.RowCount - 1).Value = "0" 'Индикация максимальной стрелы прогиба SAG

                                                    DataGridView10.Item(23, DataGridView10.RowCount - 1).Value = "0" 'Индикация максимальной стрелы прогиба SAG
                                                Else
                                                    DataGridView10.Item(21, DataGridView10.RowCount - 1).Value = Attributes(9).TextString 'Индикация максимальной стрелы прогиба SAG

                                                    DataGridView10.Item(23, DataGridView10.RowCount - 1).Value = Attributes(9).TextString 'Индикация максимальной стрелы прогиба SAG
                                                End If


                                            ' Attribute 11 and property 23 are optional here: a
                                            ' failure leaves columns 24 and 25 empty and
                                            ' processing continues.
                                            Try
                                                DataGridView10.Item(24, DataGridView10.RowCount - 1).Value = Attributes(11).TextString

                                                DataGridView10.Item(25, DataGridView10.RowCount - 1).Value = DynBlockPropertiesColl(23).value 'Рекомендуемая опора
                                            Catch ex As Exception
                                            End Try

                                        End If

                                            ' Runs the same assignments as the AutoCAD branch for
                                            ' the NanoCAD and BricsCAD hosts, so a change to one
                                            ' branch must be copied to the other.
                                            If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                                                DataGridView10.Item(18, DataGridView10.RowCount - 1).Value = Attributes(7).TextString 'Опоры

                                                DataGridView10.Item(20, DataGridView10.RowCount - 1).Value = Attributes(7).TextString 'Опоры

                                                DataGridView10.Item(19, DataGridView10.RowCount - 1).Value = Attributes(8).TextString 'Тип анкерной опоры

                                                DataGridView10.Item(22, DataGridView10.RowCount - 1).Value = Attributes(8).TextString 'Тип анкерной опоры

                                                If Attributes(9).TextString = "" Then
                                                    DataGridView10.Item(21, DataGridView10.RowCount - 1).Value = "0" 'Индикация максимальной стрелы прогиба SAG

                                                    DataGridView10.Item(23, DataGridView10.RowCount - 1).Value = "0" 'Индикация максимальной стрелы прогиба SAG
                                                Else
                                                    DataGridView10.Item(21, DataGridView10.RowCount - 1).Value = Attributes(9).TextString 'Индикация максимальной стрелы прогиба SAG

                                                    DataGridView10.Item(23, DataGridView10.RowCount - 1).Value = Attributes(9).TextString 'Индикация максимальной стрелы прогиба SAG
                                                End If


                                            Try
                                                DataGridView10.Item(24, DataGridView10.RowCount - 1).Value = Attributes(11).TextString

                                                DataGridView10.Item(25, DataGridView10.RowCount - 1).Value = DynBlockPropertiesColl(23).value 'Рекомендуемая опора
                                            Catch ex As Exception
                                            End Try

                                        End If


                                        Try


                                                ' Column 28 is "0" for every row, and column 29
                                                ' repeats the end point already stored in column 12.
                                                DataGridView10.Item(28, DataGridView10.RowCount - 1).Value = "0" ' CДЕЛАЕМ ДЛЯ ВСЕХ МОНТАЖ В ПРОЕКТЕ
                                                DataGridView10.Item(29, DataGridView10.RowCount - 1).Value = DataGridView10.Item(12, DataGridView10.RowCount - 1).Value

                                        Catch ex As Exception
                                        End Try

                                            ' Property 23 is written a third time, here outside
                                            ' any Try. It was already read without protection for
                                            ' column 6, so a failure would have ended this block
                                            ' before reaching this point.
                                            DataGridView10.Item(39, DataGridView10.RowCount - 1).Value = DynBlockPropertiesColl(23).value


                                            Try
                                                ' Attribute 14 is optional: a block without it gets
                                                ' an empty column 40.
                                                DataGridView10.Item(40, DataGridView10.RowCount - 1).Value = Attributes(14).TextString

                                            Catch ex As Exception
                                                    DataGridView10.Item(40, DataGridView10.RowCount - 1).Value = ""
                                                End Try
                                    End If

                                    Catch ex As Exception
                                    End Try
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try

            Try
                ' Sorts on the numeric keys from column 38, so "A2" (200000) comes before "A10"
                ' (1000000). If the sort throws, the rows keep selection order and SORTIROVCA
                ' still runs.
                DataGridView10.Sort(DataGridView10.Columns(38), System.ComponentModel.ListSortDirection.Ascending)
            Catch ex As Exception

            End Try
            Try
                ' Runs on the freshly sorted grid. Its errors are ignored, so the method ends
                ' normally even if it fails.
                SORTIROVCA()
            Catch ex As Exception

            End Try

        Catch ex As Exception
        End Try


    End Sub

End Class
