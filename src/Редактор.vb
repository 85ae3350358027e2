' Fills DataGridView2 with one row per visible block reference on the layer named by Imaliniy
' whose effective name is "Блок_ЛЭП_ПРО_Опора2023" or "Блок_Опора_Нилед", then sorts the rows by a
' numeric key in column 38. Entities come from a selection set named "Sokol7", which is rebuilt on
' each call from Activdoc. The first block kind is read from XML stored in an XRecord of its
' extension dictionary. The second kind is read from its attributes, dynamic block properties and
' "KVL_proekt" XData. Both branches split the label into prefix and number, derive the sort key,
' and write start and end coordinates. They also use Form1.MASHTAB, set the shared NOVIYBlock
' field and advance ToolStripProgressBar1.
Imports AcadR20
Imports System.Math
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Drawing.Printing
Imports System.Collections
Imports System.Data.SqlClient
Imports System.Data.SQLite
Imports Microsoft.VisualBasic
Imports System.Text.RegularExpressions
Imports System.Diagnostics.PerformanceCounter
Imports System.Data.SqlServerCe
Imports DocumentFormat.OpenXml.Wordprocessing
Imports A = DocumentFormat.OpenXml.Drawing
Imports DW = DocumentFormat.OpenXml.Drawing.Wordprocessing
Imports Newtonsoft
Imports System.Linq
Imports System.Xml.Linq
Imports DocumentFormat.OpenXml.Drawing
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports DocumentFormat.OpenXml.Office.Word
Imports System.ComponentModel
Imports Newtonsoft.Json

Partial Public Class Редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rows are only appended, so calling this once per layer builds one combined table. Imaliniy
    ''' is both the layer filter and the value written to column 5. Pusto is set to 1 whenever a
    ''' label yields no digit run, and it is never reset here. The caller must set it to 0 before
    ''' the call to detect that case.
    ''' </summary>
    Public Sub MASSIV(ByVal Imaliniy As String, ByRef Pusto As Integer)
        Try
            Dim qr As String = ""
            Dim pr As Integer = 0

            Dim obj, p, hr, el, ssa, k
            ' A leftover set named "Sokol7" is deleted before a new one is added under the same
            ' name. The later Add call relies on that name being free.
            For Each obj In Activdoc.SelectionSets
                If obj.Name = "Sokol7" Then
                    obj.Delete()
                    Exit For
                End If
            Next


            ' The paired arrays form an AutoCAD selection filter. DXF group code 0 restricts the
            ' entity type to "insert", and group code 8 restricts the layer to Imaliniy.
            Dim filterType(1) As Short
            Dim filterValue(1) As Object

            filterType(0) = 0
            filterValue(0) = "insert"

            filterType(1) = 8
            filterValue(1) = Imaliniy

            ssa = Activdoc.SelectionSets.Add("Sokol7")

            ' Mode 5 selects from the whole drawing with no user picking, so every insert on that
            ' layer is gathered.
            ssa.Select(5, , , filterType, filterValue)

            Try
                ' When the first pass finds nothing, the same filter is rebuilt and the selection
                ' is retried under the same set name. Any error in this retry is swallowed, and
                ' ssa then still refers to the first, empty set.
                If ssa.Count = 0 Then

                    ReDim filterType(1)
                    ReDim filterValue(1)
                    filterType(0) = 0
                    filterValue(0) = "insert"
                    filterType(1) = 8
                    filterValue(1) = Imaliniy

                    ssa = Activdoc.SelectionSets.Add("Sokol7")
                    ssa.Select(5, , , filterType, filterValue)
                End If
            Catch ex As Exception

            End Try

            ' Maximum equals the number of selected entities and each entity advances one step.
            ' With an empty selection, setting Value to 1 exceeds Maximum of 0. The outer Catch
            ' then ends the method before any row is added or the sort runs.
            ToolStripProgressBar1.Visible = True
            ToolStripProgressBar1.Minimum = 0
            ToolStripProgressBar1.Maximum = ssa.Count
            ToolStripProgressBar1.Value = 1
            ToolStripProgressBar1.Step = 1

            Dim ss As Integer = 0
            Try
            ' A failure while reading one entity skips the rest of that entity only; the loop
            ' goes on with the remaining entities, and the sort below still runs.
            For Each el In ssa
                Try
                ToolStripProgressBar1.PerformStep()
                ' Only block references are processed. Hidden ones and any other entity type
                ' produce no row, although they still advance the progress bar.
                If el.ObjectName = "AcDbBlockReference" Then
                    If el.Visible = False Then
                    Else

                        ' EffectiveName gives the block definition name even for dynamic blocks
                        ' that display under an anonymous name. The comparisons below therefore
                        ' match every instance of the two block kinds.
                        Dim blo As String = el.EffectiveName
                        If blo = "Блок_ЛЭП_ПРО_Опора2023" Then
                            Dim key As Object = Nothing
                            Dim retVal As Object = Nothing
                            ' The extension dictionary entry under the fixed GUID key is an
                            ' XRecord. Its first data value is an XML string. If the entry is
                            ' missing, the call throws and this entity gets no row.
                            p = el.GetExtensionDictionary
                            hr = p.GetObject("{90CE424B-0E50-454d-80D1-103A3D746B08}")
                            hr.GetXRecordData(key, retVal)

                            ' Properties are addressed by position among the Property elements
                            ' under Instance/Dimensions. Every index used below, up to 40, depends
                            ' on the stored XML keeping that element order and count. A shorter
                            ' list throws partway through, after the row has already been added.
                            Dim bjl As Object() = TryCast(retVal, Object())
                            Dim data As Object = bjl(0)

                            Dim xDoc As XDocument = XDocument.Parse(data)
                            Dim xInstance As XElement = xDoc.Element("Instance")
                            Dim xProperties As IEnumerable(Of XElement) =
                            xInstance.Elements("Dimensions")
                            Dim xProperty As IEnumerable(Of XElement) =
                            xProperties.Elements("Property")


                            ' Column 0 first takes property 8. When that differs from the entity
                            ' handle it is replaced, so column 0 always ends up holding el.Handle.
                            ' The Tag keeps the block name so later code can tell the two kinds
                            ' apart.
                            DataGridView2.Rows.Add()
                            DataGridView2.Item(0, DataGridView2.RowCount - 1).Value = xProperty(8).Attribute("Value").Value

                            If DataGridView2.Item(0, DataGridView2.RowCount - 1).Value <> el.Handle Then
                                DataGridView2.Item(0, DataGridView2.RowCount - 1).Value = el.Handle

                            End If
                            DataGridView2.Item(0, DataGridView2.RowCount - 1).Tag = blo
                            ' The label is the concatenation of properties 0 and 1, and it feeds
                            ' both the prefix/number split and the sort key.
                            Dim tstr As String = (xProperty(0).Attribute("Value").Value) + (xProperty(1).Attribute("Value").Value)

                            ' Each digit run in the label becomes one entry of matches, in order
                            ' of appearance. The number of entries picks both the split rule and
                            ' the sort key formula below.
                            Dim matches As String() = Regex.Matches(tstr, "[0-9]+(\[0-9]+)?").Cast(Of Object) _
                                 .Select(Function(M) CType(M, Match)) _
                                 .Select(Function(M) M.Groups(0).Value) _
                                 .ToArray()


                            ' One run: "N5" gives prefix "N" and number "5". Replace removes every
                            ' copy of the run, so "5A5" gives prefix "A". With several runs,
                            ' "A12/3" gives prefix "A" (text before the first run) and number
                            ' "12/3" (the label with that prefix removed). A label such as "7-1"
                            ' that starts with a digit gives an empty prefix and the whole label
                            ' as the number.
                            If matches.Length = 1 Then
                                DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = tstr.Replace(matches(0), "")
                                DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = matches(0)
                            Else
                                If matches.Length = 0 Then
                                    Pusto = 1
                                    DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = tstr

                                Else
                                    If tstr.IndexOf(matches(0)) <> 0 Then
                                        DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = tstr.Substring(0, tstr.IndexOf(matches(0)))
                                        DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = tstr.Replace(tstr.Substring(0, tstr.IndexOf(matches(0))), "")
                                    Else
                                        DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = ""
                                        DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = tstr

                                    End If

                                End If
                            End If

                            ' For this connection type the prefix in column 2 is overwritten with
                            ' "Отв. №", whatever the split produced.
                            If (xProperty(32).Attribute("Value").Value = "Абонентское ответвление") Then
                                DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = "Отв. №"
                            End If
                            Try

                                ' The sort key weights the runs so that the first run dominates.
                                ' For ["12","3"] the key is 12*100000+3 = 1200003. For
                                ' ["5","2","7"] it is 500000+2000+7 = 502007. The fourth to sixth
                                ' runs are divided by 1000, 100000 and 10000000, so they only
                                ' order rows that agree on earlier runs.
                                If matches.Length = 1 Then

                                    DataGridView2.Item(38, DataGridView2.RowCount - 1).Value = CDbl(matches(0)) * 100000

                                End If

                                If matches.Length = 2 Then

                                    DataGridView2.Item(38, DataGridView2.RowCount - 1).Value = CDbl(matches(0)) * 100000 + CDbl(matches(1))

                                End If
                                If matches.Length = 3 Then

                                    DataGridView2.Item(38, DataGridView2.RowCount - 1).Value = CDbl(matches(0)) * 100000 + CDbl(matches(1)) * 1000 + CDbl(matches(2))

                                End If

                                If matches.Length = 4 Then

                                    DataGridView2.Item(38, DataGridView2.RowCount - 1).Value = CDbl(matches(0)) * 100000 + CDbl(matches(1)) * 1000 + CDbl(matches(2)) + CDbl(matches(3)) / 1000

                                End If
                                If matches.Length = 5 Then

                                    DataGridView2.Item(38, DataGridView2.RowCount - 1).Value = CDbl(matches(0)) * 100000 + CDbl(matches(1)) * 1000 + CDbl(matches(2)) + CDbl(matches(3)) / 1000 + CDbl(matches(4)) / 100000

                                End If

                                If matches.Length = 6 Then

                                    DataGridView2.Item(38, DataGridView2.RowCount - 1).Value = CDbl(matches(0)) * 100000 + CDbl(matches(1)) * 1000 + CDbl(matches(2)) + CDbl(matches(3)) / 1000 + CDbl(matches(4)) / 100000 + CDbl(matches(5)) / 10000000

                                End If
                                ' Labels with no digits or more than six runs all get key 1. After
                                ' the ascending sort they come before any numbered row. A
                                ' conversion error leaves the key cell empty, because the
                                ' surrounding Catch swallows it.
                                If matches.Length <> 1 And matches.Length <> 2 And matches.Length <> 3 And matches.Length <> 4 And matches.Length <> 5 And matches.Length <> 6 Then

                                    DataGridView2.Item(38, DataGridView2.RowCount - 1).Value = 1

                                End If



                            Catch ex As Exception

                            End Try

                            DataGridView2.Item(10, DataGridView2.RowCount - 1).Value = xProperty(2).Attribute("Value").Value
                            DataGridView2.Item(4, DataGridView2.RowCount - 1).Value = xProperty(10).Attribute("Value").Value
                            DataGridView2.Item(5, DataGridView2.RowCount - 1).Value = Imaliniy

                            DataGridView2.Item(6, DataGridView2.RowCount - 1).Value = xProperty(26).Attribute("Value").Value
                            DataGridView2.Item(7, DataGridView2.RowCount - 1).Value = xProperty(6).Attribute("Value").Value

                            DataGridView2.Item(8, DataGridView2.RowCount - 1).Value = xProperty(3).Attribute("Value").Value

                            ' vinovka receives whatever Form1.OBRVINnov leaves in it from
                            ' properties 4 and 3. If that call throws, column 9 is written as an
                            ' empty string.
                            Dim vinovka As String = ""

                            Try
                                Form1.OBRVINnov(xProperty(4).Attribute("Value").Value, xProperty(3).Attribute("Value").Value, vinovka)
                            Catch ex As Exception

                            End Try

                            DataGridView2.Item(9, DataGridView2.RowCount - 1).Value = vinovka

                            ' R is the insertion point and R1 is that point shifted by dynamic
                            ' properties 61 and 62. Both are written to columns 11 and 12 as "x;
                            ' y" with four decimals, and Z is forced to 0.
                            Dim R(2) As Double
                            Dim R1(2) As Double

                            R = el.Insertionpoint
                            k = el.GetDynamicBlockProperties

                            R(2) = 0
                            R1(0) = k(61).value + R(0)
                            R1(1) = k(62).value + R(1)
                            R1(2) = 0

                            DataGridView2.Item(11, DataGridView2.RowCount - 1).Value = Strings.Format(R(0), "0.0000") + "; " + Strings.Format(R(1), "0.0000")

                            DataGridView2.Item(12, DataGridView2.RowCount - 1).Value = Strings.Format(R1(0), "0.0000") + "; " + Strings.Format(R1(1), "0.0000")


                            DataGridView2.Item(13, DataGridView2.RowCount - 1).Value = xProperty(24).Attribute("Value").Value
                            DataGridView2.Item(14, DataGridView2.RowCount - 1).Value = xProperty(38).Attribute("Value").Value
                            DataGridView2.Item(15, DataGridView2.RowCount - 1).Value = xProperty(39).Attribute("Value").Value

                            ' l is the planar distance between the two points, which equals the
                            ' length of the offset (k(61), k(62)). For an offset of 30 and 40, l
                            ' is 50.
                            Dim l As Double = Math.Sqrt(((R1(0) - R(0)) * ((R1(0) - R(0)))) + (((R1(1) - R(1))) * ((R1(1) - R(1)))))

                            Try
                                ' Column 16 takes property 20 when it is neither empty nor "-1",
                                ' and the tooltip "1" marks such a stored value. Otherwise the
                                ' tooltip is "0" and the value is computed as l divided by
                                ' Form1.MASHTAB with one decimal. For a type containing "(только
                                ' опора)" the computed fallback is "0".
                                If Not DataGridView2.Item(6, DataGridView2.RowCount - 1).Value.ToString().Contains("(только опора)") Then
                                    If xProperty(20).Attribute("Value").Value <> "" And xProperty(20).Attribute("Value").Value <> "-1" Then
                                        DataGridView2.Item(16, DataGridView2.RowCount - 1).Value = xProperty(20).Attribute("Value").Value
                                        DataGridView2.Item(16, DataGridView2.RowCount - 1).ToolTipText = "1"
                                    Else
                                        DataGridView2.Item(16, DataGridView2.RowCount - 1).Value = Strings.Format(l / Form1.MASHTAB, "0.0")
                                        DataGridView2.Item(16, DataGridView2.RowCount - 1).ToolTipText = "0"
                                    End If
                                Else
                                    If xProperty(20).Attribute("Value").Value <> "" And xProperty(20).Attribute("Value").Value <> "-1" Then
                                        DataGridView2.Item(16, DataGridView2.RowCount - 1).Value = xProperty(20).Attribute("Value").Value
                                        DataGridView2.Item(16, DataGridView2.RowCount - 1).ToolTipText = "1"
                                    Else
                                        DataGridView2.Item(16, DataGridView2.RowCount - 1).Value = ("0")
                                        DataGridView2.Item(16, DataGridView2.RowCount - 1).ToolTipText = "0"
                                    End If

                                End If
                            Catch ex As Exception

                            End Try

                            ' Tags on columns 11 to 16 carry extra properties beside the displayed
                            ' values. Columns 11 and 12 share property 19, and columns 13 and 14
                            ' share property 18.
                            DataGridView2.Item(11, DataGridView2.RowCount - 1).Tag = xProperty(19).Attribute("Value").Value
                            DataGridView2.Item(12, DataGridView2.RowCount - 1).Tag = xProperty(19).Attribute("Value").Value
                            DataGridView2.Item(13, DataGridView2.RowCount - 1).Tag = xProperty(18).Attribute("Value").Value
                            DataGridView2.Item(14, DataGridView2.RowCount - 1).Tag = xProperty(18).Attribute("Value").Value
                            DataGridView2.Item(15, DataGridView2.RowCount - 1).Tag = xProperty(12).Attribute("Value").Value
                            DataGridView2.Item(16, DataGridView2.RowCount - 1).Tag = xProperty(13).Attribute("Value").Value

                            ' Column pairs 18/20, 19/22 and 21/23 start with the same value, and
                            ' columns 19 and 22 also share the same Tag.
                            DataGridView2.Item(18, DataGridView2.RowCount - 1).Value = xProperty(7).Attribute("Value").Value
                            DataGridView2.Item(20, DataGridView2.RowCount - 1).Value = xProperty(7).Attribute("Value").Value
                            DataGridView2.Item(19, DataGridView2.RowCount - 1).Value = xProperty(40).Attribute("Value").Value
                            DataGridView2.Item(22, DataGridView2.RowCount - 1).Value = xProperty(40).Attribute("Value").Value
                            DataGridView2.Item(19, DataGridView2.RowCount - 1).Tag = xProperty(17).Attribute("Value").Value
                            DataGridView2.Item(22, DataGridView2.RowCount - 1).Tag = xProperty(17).Attribute("Value").Value
                            DataGridView2.Item(21, DataGridView2.RowCount - 1).Value = xProperty(16).Attribute("Value").Value
                            DataGridView2.Item(23, DataGridView2.RowCount - 1).Value = xProperty(16).Attribute("Value").Value
                            DataGridView2.Item(24, DataGridView2.RowCount - 1).Value = xProperty(37).Attribute("Value").Value
                            DataGridView2.Item(25, DataGridView2.RowCount - 1).Value = xProperty(32).Attribute("Value").Value

                            DataGridView2.Item(28, DataGridView2.RowCount - 1).Value = "0"


                            ' Column 29 repeats the end point from column 12 and column 39 repeats
                            ' the connection type from column 25. Both are copies of the values at
                            ' load time.
                            DataGridView2.Item(29, DataGridView2.RowCount - 1).Value = DataGridView2.Item(12, DataGridView2.RowCount - 1).Value
                            DataGridView2.Item(39, DataGridView2.RowCount - 1).Value = DataGridView2.Item(25, DataGridView2.RowCount - 1).Value

                        End If
                        ' The second block kind is read by attribute position, from attc(0) to
                        ' attc(19), and by dynamic-property position, from k(0) to k(54). Any
                        ' missing index throws, and only the rest of this branch is skipped.
                        If blo = "Блок_Опора_Нилед" Then

                            Dim attc

                            Dim y7 As String

                            attc = el.GetAttributes
                            k = el.GetDynamicBlockProperties

                            ' Dynamic property 23 is the type text. It goes to column 6 and also
                            ' to column 25, where the "Только опора" check reads it.
                            Dim bk As String = k(23).value
                            Dim lopora1


                            ' Property count decides the layout of each such block: 60 or more
                            ' counts as the newer one. Because NOVIYBlock is shared, it keeps the
                            ' layout of the last such block after the method returns.
                            lopora1 = el.Insertionpoint

                            ' The layout is decided for each Nilead block: 60 or more dynamic
                            ' properties means the newer layout. NOVIYBlock keeps the value of
                            ' the last Nilead block after this method returns.
                            If k.Length >= 60 Then
                                NOVIYBlock = 1
                            Else
                                NOVIYBlock = 0

                            End If

                            If ss = 0 Then
                                ss = 1

                            End If

                            Try
                                ' y7 is reduced to a plain label below, while y8 keeps the raw
                                ' attribute text so the "\P" check for column 10 sees the original
                                ' formatting.
                                y7 = attc(1).TextString
                                Dim y8 As String = y7

                                Try

                                    ' This removes MText "\W" width codes. Each pass cuts from
                                    ' "\W" to the next ";", or to the next "}" if there is no ";".
                                    ' If neither follows, the stripping stops and the label keeps
                                    ' whatever codes are left.
                                    While y7.Contains("\W")
                                        Dim st_ind As Integer = y7.IndexOf("\W")
                                        Dim en_ind As Integer

                                        If y7.IndexOf(";", st_ind) >= 0 Then
                                            en_ind = y7.IndexOf(";", st_ind)
                                        Else
                                            en_ind = y7.IndexOf("}", st_ind)
                                        End If

                                        If en_ind < 0 Then Exit While
                                        y7 = y7.Remove(st_ind, en_ind - st_ind + 1)
                                    End While
                                Catch ex As Exception

                                End Try

                                ' "%%U" underline codes are removed both from the working label
                                ' and from the attribute itself, so this read also modifies the
                                ' drawing.
                                If y7.Contains("%%U") Then
                                    attc(1).TextString = attc(1).TextString.ToString.Replace("%%U", "")

                                End If
                                y7 = y7.Replace("%%U", "")

                                ' Only the first paragraph of the MText is kept. "{\LN5\PABC}"
                                ' becomes "{\LN5" after the cut, and then "N5" once "{\L" and "}"
                                ' are removed.
                                If y7.Contains("\P") Then

                                    y7 = y7.Remove(y7.IndexOf("\P"), y7.Length - y7.IndexOf("\P")).Replace("{\L", "").Replace("}", "")

                                End If

                                Dim tstr As String = y7

                                Dim matches As String() = Regex.Matches(tstr, "[0-9]+(\[0-9]+)?").Cast(Of Object) _
                                     .Select(Function(M) CType(M, Match)) _
                                     .Select(Function(M) M.Groups(0).Value) _
                                     .ToArray()

                                ' For this kind the row is added only after the label is cleaned.
                                ' A missing label attribute therefore produces no row at all.
                                ' Column 0 is the handle and its Tag is the block name, as in the
                                ' first branch.
                                DataGridView2.Rows.Add()
                                DataGridView2.Item(0, DataGridView2.RowCount - 1).Value = el.Handle
                                DataGridView2.Item(0, DataGridView2.RowCount - 1).Tag = blo
                                If matches.Length = 1 Then
                                    DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = tstr.Replace(matches(0), "")
                                    DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = matches(0)
                                Else
                                    If matches.Length = 0 Then
                                        Pusto = 1
                                        DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = tstr


                                    Else
                                        If tstr.IndexOf(matches(0)) <> 0 Then
                                            DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = tstr.Substring(0, tstr.IndexOf(matches(0)))
                                            DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = tstr.Replace(tstr.Substring(0, tstr.IndexOf(matches(0))), "")
                                        Else
                                            DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = ""
                                            DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = tstr
                                        End If

                                    End If
                                End If

                                ' The sort key uses the same weighting as the first branch. Here
                                ' it is not in its own Try, so a conversion error skips the
                                ' remaining columns of this row.
                                If matches.Length = 1 Then

                                    DataGridView2.Item(38, DataGridView2.RowCount - 1).Value = CDbl(matches(0)) * 100000

                                End If

                                If matches.Length = 2 Then

                                    DataGridView2.Item(38, DataGridView2.RowCount - 1).Value = CDbl(matches(0)) * 100000 + CDbl(matches(1))

                                End If
                                If matches.Length = 3 Then

                                    DataGridView2.Item(38, DataGridView2.RowCount - 1).Value = CDbl(matches(0)) * 100000 + CDbl(matches(1)) * 1000 + CDbl(matches(2))

                                End If

                                If matches.Length = 4 Then

                                    DataGridView2.Item(38, DataGridView2.RowCount - 1).Value = CDbl(matches(0)) * 100000 + CDbl(matches(1)) * 1000 + CDbl(matches(2)) + CDbl(matches(3)) / 1000

                                End If
                                If matches.Length = 5 Then

                                    DataGridView2.Item(38, DataGridView2.RowCount - 1).Value = CDbl(matches(0)) * 100000 + CDbl(matches(1)) * 1000 + CDbl(matches(2)) + CDbl(matches(3)) / 1000 + CDbl(matches(4)) / 100000

                                End If

                                If matches.Length = 6 Then

                                    DataGridView2.Item(38, DataGridView2.RowCount - 1).Value = CDbl(matches(0)) * 100000 + CDbl(matches(1)) * 1000 + CDbl(matches(2)) + CDbl(matches(3)) / 1000 + CDbl(matches(4)) / 100000 + CDbl(matches(5)) / 10000000

                                End If
                                If matches.Length <> 1 And matches.Length <> 2 And matches.Length <> 3 And matches.Length <> 4 And matches.Length <> 5 And matches.Length <> 6 Then

                                    DataGridView2.Item(38, DataGridView2.RowCount - 1).Value = 1

                                End If

                                ' Column 10 takes the text after the first "\P" of the attribute
                                ' as it now stands, keeping formatting codes. For "{\LN5\PABC}"
                                ' that is "ABC}". Without a "\P" it is empty.
                                If y8.Contains("\P") Then

                                    DataGridView2.Item(10, DataGridView2.RowCount - 1).Value = attc(1).TextString.ToString.Remove(0, attc(1).TextString.ToString.IndexOf("\P") + 2)

                                Else
                                    DataGridView2.Item(10, DataGridView2.RowCount - 1).Value = ""

                                End If

                                DataGridView2.Item(4, DataGridView2.RowCount - 1).Value = attc(4).TextString
                                DataGridView2.Item(5, DataGridView2.RowCount - 1).Value = Imaliniy

                                DataGridView2.Item(6, DataGridView2.RowCount - 1).Value = bk
                                Try

                                    ' Column 7 is filled only when attribute 6 holds one of these
                                    ' two line kinds. Any other text leaves the cell empty.
                                    If attc(6).TextString = "Магистральная линия" Or attc(6).TextString = "Ответвительная линия" Then
                                        DataGridView2.Item(7, DataGridView2.RowCount - 1).Value = attc(6).TextString
                                    End If
                                Catch ex As Exception


                                End Try

                                DataGridView2.Item(8, DataGridView2.RowCount - 1).Value = attc(2).TextString

                                Dim vinovka As String = ""

                                Try
                                    Form1.OBRVINnov(attc(0).TextString, attc(2).TextString, vinovka)
                                Catch ex As Exception

                                End Try


                                DataGridView2.Item(9, DataGridView2.RowCount - 1).Value = vinovka


                                ' The end point is found in polar form: it lies k(0) from the
                                ' insertion point at angle k(1), and Math.Cos and Math.Sin read
                                ' that angle in radians. For k(0) = 10 and k(1) = 0, the end point
                                ' is 10 units further along X.
                                Dim RUU(2) As Double
                                Dim Rirx(2) As Double

                                RUU = lopora1
                                RUU(2) = 0
                                Rirx(0) = RUU(0) + (k(0).value * Math.Cos(k(1).value))
                                Rirx(1) = RUU(1) + (k(0).value * Math.Sin(k(1).value))
                                Rirx(2) = 0


                                DataGridView2.Item(11, DataGridView2.RowCount - 1).Value = Strings.Format(RUU(0), "0.0000") + "; " + Strings.Format(RUU(1), "0.0000")

                                DataGridView2.Item(12, DataGridView2.RowCount - 1).Value = Strings.Format(Rirx(0), "0.0000") + "; " + Strings.Format(Rirx(1), "0.0000")

                                DataGridView2.Item(13, DataGridView2.RowCount - 1).Value = attc(3).TextString


                                Try
                                    ' Columns 14 and 15 show k(15) and k(13) times 1000 divided by
                                    ' MASHTAB. Multiplying back by MASHTAB gives the raw value
                                    ' times 1000, so the test zeroes any property below 0.3. For
                                    ' example, 0.25 gives 250, which is under 300, so the column
                                    ' shows "0".
                                    DataGridView2.Item(14, DataGridView2.RowCount - 1).Value = CStr(k(15).value * 1000 / Form1.MASHTAB)

                                    If CDbl(DataGridView2.Item(14, DataGridView2.RowCount - 1).Value) * Form1.MASHTAB < 300 Then
                                        DataGridView2.Item(14, DataGridView2.RowCount - 1).Value = "0"
                                    End If

                                    DataGridView2.Item(15, DataGridView2.RowCount - 1).Value = CStr(k(13).value * 1000 / Form1.MASHTAB)
                                    If CDbl(DataGridView2.Item(15, DataGridView2.RowCount - 1).Value) * Form1.MASHTAB < 300 Then
                                        DataGridView2.Item(15, DataGridView2.RowCount - 1).Value = "0"
                                    End If

                                    ' For the newer layout, a nonzero column 14 can be replaced by
                                    ' k(52). With k(15) = 0.5, k(52) = 1.0 and k(54) = 0.95, both
                                    ' sums reach 1.0, so k(52) is used. When k(54) falls short,
                                    ' k(52) is used only if column 15 is nonzero.
                                    If NOVIYBlock = 1 Then
                                        If DataGridView2.Item(14, DataGridView2.RowCount - 1).Value <> "0" Then
                                            If k(52).value + 0.1 >= 2 * k(15).value Then
                                                If k(54).value + 0.1 >= 2 * k(15).value Then
                                                    DataGridView2.Item(14, DataGridView2.RowCount - 1).Value = CStr(k(52).value * 1000 / Form1.MASHTAB)
                                                Else
                                                    If DataGridView2.Item(15, DataGridView2.RowCount - 1).Value = "0" Then
                                                        DataGridView2.Item(14, DataGridView2.RowCount - 1).Value = CStr(k(15).value * 1000 / Form1.MASHTAB)
                                                    Else
                                                        DataGridView2.Item(14, DataGridView2.RowCount - 1).Value = CStr(k(52).value * 1000 / Form1.MASHTAB)
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If

                                Catch ex As Exception

                                End Try

                                DataGridView2.Item(24, DataGridView2.RowCount - 1).Value = attc(11).TextString
                                DataGridView2.Item(25, DataGridView2.RowCount - 1).Value = bk

                                Try


                                    ' The fifth value of the "KVL_proekt" XData overrides column
                                    ' 16 unless it is "-1" or empty. If the block has no such
                                    ' XData, the error is swallowed and the computed value is
                                    ' used.
                                    Dim UK_TSA As String = ""
                                    Try
                                        Dim st1 As Object = Nothing
                                        Dim ch1 As Object = Nothing

                                        el.GetXData("KVL_proekt", ch1, st1)

                                        If st1(4) = "-1" Or st1(4) = "" Then
                                        Else
                                            UK_TSA = st1(4)
                                        End If

                                    Catch ex As Exception

                                    End Try

                                    ' This follows the same rule as the first branch. A stored
                                    ' value gets tooltip "1", and the computed k(0) divided by
                                    ' MASHTAB gets tooltip "0". When the type contains "Только
                                    ' опора", the fallback is "0". The check reads column 25,
                                    ' which holds bk.
                                    If Not DataGridView2.Item(25, DataGridView2.RowCount - 1).Value.ToString().Contains("Только опора") Then
                                        If UK_TSA <> "" And UK_TSA <> "-1" Then

                                            DataGridView2.Item(16, DataGridView2.RowCount - 1).Value = UK_TSA
                                            DataGridView2.Item(16, DataGridView2.RowCount - 1).ToolTipText = "1"
                                        Else

                                            DataGridView2.Item(16, DataGridView2.RowCount - 1).Value = Strings.Format(CDbl(k(0).value) / Form1.MASHTAB, "0.0")
                                            DataGridView2.Item(16, DataGridView2.RowCount - 1).ToolTipText = "0"
                                        End If


                                    Else
                                        If UK_TSA <> "" And UK_TSA <> "-1" Then

                                            DataGridView2.Item(16, DataGridView2.RowCount - 1).Value = UK_TSA
                                            DataGridView2.Item(16, DataGridView2.RowCount - 1).ToolTipText = "1"
                                        Else

                                            DataGridView2.Item(16, DataGridView2.RowCount - 1).Value = "0"
                                            DataGridView2.Item(16, DataGridView2.RowCount - 1).ToolTipText = "0"
                                        End If
                                    End If


                                Catch ex As Exception

                                End Try

                                ' Columns 12 and 14 copy the Tags of columns 11 and 13, so each
                                ' pair carries one attribute value.
                                DataGridView2.Item(11, DataGridView2.RowCount - 1).Tag = attc(17).TextString
                                DataGridView2.Item(12, DataGridView2.RowCount - 1).Tag = DataGridView2.Item(11, DataGridView2.RowCount - 1).Tag
                                DataGridView2.Item(13, DataGridView2.RowCount - 1).Tag = attc(16).TextString
                                DataGridView2.Item(14, DataGridView2.RowCount - 1).Tag = DataGridView2.Item(13, DataGridView2.RowCount - 1).Tag
                                ' Only the newer layout has attributes 18 and 19. The older
                                ' layout, or any failure reading them, leaves "0" in both Tags.
                                Try
                                    If NOVIYBlock = 1 Then
                                        DataGridView2.Item(15, DataGridView2.RowCount - 1).Tag = attc(18).TextString
                                        DataGridView2.Item(16, DataGridView2.RowCount - 1).Tag = attc(19).TextString

                                    Else
                                        DataGridView2.Item(15, DataGridView2.RowCount - 1).Tag = ("0")
                                        DataGridView2.Item(16, DataGridView2.RowCount - 1).Tag = ("0")

                                    End If

                                Catch ex As Exception
                                    DataGridView2.Item(15, DataGridView2.RowCount - 1).Tag = ("0")
                                    DataGridView2.Item(16, DataGridView2.RowCount - 1).Tag = ("0")
                                End Try
                                DataGridView2.Item(18, DataGridView2.RowCount - 1).Value = attc(7).TextString
                                DataGridView2.Item(20, DataGridView2.RowCount - 1).Value = DataGridView2.Item(18, DataGridView2.RowCount - 1).Value
                                DataGridView2.Item(19, DataGridView2.RowCount - 1).Value = attc(8).TextString
                                DataGridView2.Item(22, DataGridView2.RowCount - 1).Value = DataGridView2.Item(19, DataGridView2.RowCount - 1).Value
                                DataGridView2.Item(19, DataGridView2.RowCount - 1).Tag = attc(13).TextString
                                DataGridView2.Item(22, DataGridView2.RowCount - 1).Tag = DataGridView2.Item(19, DataGridView2.RowCount - 1).Tag
                                ' An empty attribute 9 is stored as "0" in both paired columns, so
                                ' those cells always hold a value.
                                If attc(9).TextString = "" Then
                                    DataGridView2.Item(21, DataGridView2.RowCount - 1).Value = "0"
                                    DataGridView2.Item(23, DataGridView2.RowCount - 1).Value = "0"
                                Else
                                    DataGridView2.Item(21, DataGridView2.RowCount - 1).Value = attc(9).TextString
                                    DataGridView2.Item(23, DataGridView2.RowCount - 1).Value = attc(9).TextString
                                End If
                                ' These trailing columns are set as in the first branch, so rows
                                ' of both kinds have the same shape before sorting.
                                DataGridView2.Item(28, DataGridView2.RowCount - 1).Value = "0"
                                DataGridView2.Item(29, DataGridView2.RowCount - 1).Value = DataGridView2.Item(12, DataGridView2.RowCount - 1).Value
                                DataGridView2.Item(39, DataGridView2.RowCount - 1).Value = DataGridView2.Item(25, DataGridView2.RowCount - 1).Value

                            Catch ex As Exception

                            End Try

                        End If
                    End If
                End If
                Catch ex As Exception

                End Try
            Next
            Catch ex As Exception

            End Try

            Try
                ' The ascending sort on column 38 orders all rows in the grid, including rows left
                ' by earlier calls. A sort failure is swallowed and the rows stay in insertion
                ' order.
                DataGridView2.Sort(DataGridView2.Columns.Item(38), System.ComponentModel.ListSortDirection.Ascending)

            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try

    End Sub

End Class
