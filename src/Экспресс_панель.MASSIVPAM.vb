' Fills the grid DataGridView10 with one row per pole block reference found on one layer of the
' AutoCAD document held in Form1.Activdoc. A named selection set collects the block references. If
' the name filter finds nothing, it falls back to every insert on the layer. Each visible
' reference of one of two block families is then read, either from XML stored in an
' extension-dictionary XRecord or from its attributes and dynamic properties. For both families
' the label is split into a text prefix and a number part, and its digit runs are packed into a
' numeric key in column 38, by which the grid is finally sorted. Hidden references are erased from
' the drawing, and a few attribute edits are written back to it.
Imports System.Security.Cryptography
Imports System.Data.SqlServerCe
Imports System.ComponentModel
Imports DocumentFormat.OpenXml
Imports System.Xml.Linq
Imports System.Text.RegularExpressions
Imports DocumentFormat.OpenXml.Office2010.ExcelAc

Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Imaliniy is the layer name used as the selection filter, and it is copied into column 5 of
    ''' every row. Most errors are swallowed by nested Try blocks. An entity that fails part-way
    ''' therefore yields either no row or a partly filled row, and the loop moves on.
    ''' </summary>
    Sub MASSIVPAM(ByVal Imaliniy As String)
        ' These are declared As Object so that the AutoCAD COM members (Count, ObjectName,
        ' EffectiveName, GetAttributes and so on) are resolved by late binding at run time.
        Dim results As Object
        Dim ent As Object
        Dim mtext As Object
        Dim Line As Object
        Dim Property1 As Object
        Dim Property2 As Object

        Dim familiy As String
        Dim Text As String

        ' The outer Try swallows any failure, including a failed selection, so the caller gets no
        ' exception and the grid may be left empty or partly filled.
        Try
            Line = Nothing
            Text = ""

            ' AutoCAD refuses to add a selection set whose name already exists. Any set named
            ' "Sokol7" left over from an earlier run is deleted first, so that the Add call below
            ' succeeds.
            For Each tempObj In Form1.Activdoc.SelectionSets


                If tempObj.Name = "Sokol7" Then
                    tempObj.Delete()
                    Exit For

                End If
            Next tempObj
            ' Создание необходимого для фильтрации массива типов объектов и значений их параметров
            Dim FilterType(2) As Short
            ' The two-element version of this pair is only used by the fallback selection. It is
            ' re-dimensioned there.
            Dim FilterData(2) As Object

            '
            '  Создание необходимого для фильтрации массива типов объектов и значений их параметров
            Dim FilterType3(2) As Short
            Dim FilterData3(2) As Object


            ' These are DXF group codes: 0 is the entity type, 8 the layer and 2 the block name.
            ' All three conditions must hold for an entity to be selected.
            FilterType3(0) = 0
            FilterData3(0) = "insert"
            FilterType3(1) = 8
            FilterData3(1) = Imaliniy      ' Код слоя
            FilterType3(2) = 2
            ' The comma makes a list of alternatives. The back-quote escapes the first asterisk,
            ' so "`*U*" matches anonymous block names such as "*U12". Those are the names under
            ' which dynamic block references are stored, and their real family name is read later
            ' through EffectiveName.
            FilterData3(2) = "Блок_Опора_Нилед," + Chr(96) + "*U*"
            results = Form1.Activdoc.SelectionSets.Add("Sokol7")
            ' acSelectionSetAll scans the whole drawing, not only what the user has picked. The
            ' two omitted arguments are the corner points that this mode does not use.
            results.Select(AcSelect.acSelectionSetAll, , , FilterType3, FilterData3)
            Try
                ' When no reference matches the name filter, the set is deleted and recreated
                ' under the same name. It then selects every insert on the layer, and the family
                ' check inside the loop does the filtering instead.
                If results.count = 0 Then
                    ' ReDim with upper bound 1 gives two elements, matching the two group-code
                    ' pairs that are set next.
                    ReDim FilterType(1)
                    ReDim FilterData(1)
                    FilterType(0) = 0
                    FilterData(0) = "insert"
                    FilterType(1) = 8
                    FilterData(1) = Imaliniy      ' Код слоя
                    results.Delete()
                    results = Form1.Activdoc.SelectionSets.Add("Sokol7")
                    results.Select(AcSelect.acSelectionSetAll, , , FilterType, FilterData)
                End If
            Catch ex As Exception
            End Try

            Form4.Show()
            Form4.ProgressBar1.Minimum = 0
            Form4.ProgressBar1.Value = 0
            Form4.ProgressBar1.Step = 1
            ' Определяем максимальное значение, присвоив его свойству Maximum.
            Form4.ProgressBar1.Maximum = results.count * 2
            ' Both grids are emptied, but only DataGridView10 is refilled here.
            DataGridView10.RowCount = 0
            Form1.DataGridView201.RowCount = 0
            ' l is a flag that ensures NOVIYBlock on Form1 is decided only from the first
            ' "Блок_Опора_Нилед" reference met in this call.
            Dim l As Integer = 0
            Try
                For Each ent In results
                    Form4.ProgressBar1.PerformStep()
                    ' Only block references are handled. Other objects in the set just advance the
                    ' progress bar.
                    If ent.ObjectName = "AcDbBlockReference" Then
                        Line = ent
                        ' Invisible references are erased from the drawing and produce no row. A
                        ' failed erase is ignored.
                        If Line.Visible = False Then
                            Try

                                Line.Delete()
                            Catch ex As Exception

                            End Try

                        Else
                            ' EffectiveName gives the defining block name even for an anonymous
                            ' "*U" reference. This is what lets both families be recognised after
                            ' the broad filter above.
                            familiy = Line.EffectiveName
                            If familiy = "Блок_ЛЭП_ПРО_Опора2023" Then
                                Try
                                    ' Any failure in this branch ends the entity's processing. A
                                    ' missing dictionary or XRecord, or unparsable XML, fails
                                    ' before Rows.Add and so leaves no row. A missing Property
                                    ' element later on fails after Rows.Add and leaves a partly
                                    ' filled row.
                                    Dim XrecDict = Line.GetExtensionDictionary()
                                    Dim XR = XrecDict.GetObject("{90CE424B-0E50-454d-80D1-103A3D746B08}")
                                    Dim val1, val2
                                    ' GetXRecordData returns two parallel arrays: val1 holds the
                                    ' group codes and val2 holds the values. Only the first value
                                    ' is used, and it is expected to be an XML string.
                                    XR.GetXRecordData(val1, val2)
                                    Dim c_xrec As Object() = TryCast(val2, Object())
                                    Dim str = c_xrec(0)
                                    Dim document As XDocument = XDocument.Parse(str)
                                    Dim elements As XElement = document.Element("Instance")
                                    Dim elements1 As IEnumerable(Of XElement) = elements.Elements("Dimensions")
                                    ' The data is read purely by position: the Nth Property child
                                    ' of Instance/Dimensions, taking its Value attribute.
                                    ' Reordering those elements in the stored XML would shift
                                    ' every column filled below.
                                    Dim elements2 As IEnumerable(Of XElement) = elements1.Elements("Property")
                                    DataGridView10.Rows.Add()
                                    DataGridView10(0, DataGridView10.RowCount - 1).Value = Line.Handle
                                    ' The family name is kept in the tag of column 0, so a row can
                                    ' later be told apart by block type. Column 1 and column 17
                                    ' hold the COM arrays themselves, not text.
                                    DataGridView10(0, DataGridView10.RowCount - 1).Tag = familiy
                                    DataGridView10(38, DataGridView10.Rows.Count - 1).Tag = elements2.ElementAt(1).Attribute("Value").Value
                                    DataGridView10(DISTANCE, DataGridView10.Rows.Count - 1).Value = elements2.ElementAt(2).Attribute("Value").Value
                                    DataGridView10(7, DataGridView10.RowCount - 1).Value = elements2.ElementAt(6).Attribute("Value").Value
                                    ' The label to split is property 0 followed directly by
                                    ' property 1. Property 1 alone is also kept raw in the tag of
                                    ' column 38.
                                    Dim diametr As String = elements2.ElementAt(0).Attribute("Value").Value + elements2.ElementAt(1).Attribute("Value").Value
                                    ' Each match is a run of decimal digits. The digit runs, in
                                    ' order of appearance, drive both the text split and the sort
                                    ' key.
                                    Dim any As IEnumerable(Of Match) = From M As Match In Regex.Matches(diametr, "[0-9]+(\[0-9]+)?") Select M
                                    Dim elements77() As String = (From M As Match In any Select M.Groups(0).Value).ToArray
                                    If elements77.Length = 1 Then
                                        ' With one digit run, column 2 gets the label with that
                                        ' run removed and column 3 gets the run. For example,
                                        ' "A12" gives "A" and "12". Replace removes every
                                        ' occurrence of the run, so "12A12" gives "A".
                                        DataGridView10(2, DataGridView10.Rows.Count - 1).Value = diametr.Replace(elements77(0), "")
                                        DataGridView10(3, DataGridView10.Rows.Count - 1).Value = elements77(0)
                                    Else
                                        If elements77.Length = 0 Then
                                            ' With no digits the whole label goes to column 2. The
                                            ' check at the end of the key block later overwrites
                                            ' it with "-//-", because zero runs is outside the
                                            ' handled range of 1 to 6.
                                            DataGridView10(2, DataGridView10.Rows.Count - 1).Value = diametr
                                        Else
                                            ' With several runs, a label not starting with a digit
                                            ' is split before the first run. For example, "A12/3"
                                            ' gives "A" in column 2 and "12/3" in column 3.
                                            ' Replace strips every occurrence of that prefix, not
                                            ' only the leading one. A label starting with a digit
                                            ' goes whole into column 3.
                                            If diametr.IndexOf(elements77(0)) <> 0 Then
                                                DataGridView10(2, DataGridView10.Rows.Count - 1).Value = diametr.Substring(0, diametr.IndexOf(elements77(0)))
                                                DataGridView10(3, DataGridView10.Rows.Count - 1).Value = diametr.Replace(diametr.Substring(0, diametr.IndexOf(elements77(0))), "")
                                            Else
                                                DataGridView10(2, DataGridView10.Rows.Count - 1).Value = ""
                                                DataGridView10(3, DataGridView10.Rows.Count - 1).Value = diametr
                                            End If
                                        End If
                                    End If
                                    ' For this one value of property 32, column 2 is replaced by
                                    ' the fixed prefix "Отв. №". Column 3 keeps the number part.
                                    If elements2.ElementAt(32).Attribute("Value").Value = "Абонентское ответвление" Then DataGridView10(2, DataGridView10.Rows.Count - 1).Value = "Отв. №"
                                    DataGridView10(2, DataGridView10.Rows.Count - 1).Tag = ""
                                    Try
                                        ' Property 43 does not exist in all stored XML, so its
                                        ' lookup is guarded. The tag of column 2 then stays the
                                        ' empty string set just above.
                                        If elements2.ElementAt(43).Attribute("Value").Value <> "" Then DataGridView10(2, DataGridView10.Rows.Count - 1).Tag = elements2.ElementAt(43).Attribute("Value").Value
                                    Catch ex As Exception

                                    End Try
                                    Try
                                        ' This builds the sort key in column 38. Under late
                                        ' binding the digit strings are converted to Double, so
                                        ' "12" * 100000 gives 1200000. The first run is weighted
                                        ' by 100000, the second by 1000 for three or more runs,
                                        ' the third is added as is, and later runs become
                                        ' fractions. For example, runs 12, 3 and 4 give 1203004,
                                        ' and 1, 2, 3, 4 give 102003.004. With exactly two runs
                                        ' the second is added unweighted, so "12/3" gives 1200003.
                                        If elements77.Length = 1 Then DataGridView10(38, DataGridView10.Rows.Count - 1).Value = elements77(0) * 100000
                                        If elements77.Length = 2 Then DataGridView10(38, DataGridView10.Rows.Count - 1).Value = elements77(0) * 100000 + elements77(1)
                                        If elements77.Length = 3 Then DataGridView10(38, DataGridView10.Rows.Count - 1).Value = elements77(0) * 100000 + elements77(1) * 1000 + elements77(2)
                                        If elements77.Length = 4 Then DataGridView10(38, DataGridView10.Rows.Count - 1).Value = elements77(0) * 100000 + elements77(1) * 1000 + elements77(2) + elements77(3) / 1000
                                        If elements77.Length = 5 Then DataGridView10(38, DataGridView10.Rows.Count - 1).Value = elements77(0) * 100000 + elements77(1) * 1000 + elements77(2) + elements77(3) / 1000 + elements77(4) / 100000
                                        If elements77.Length = 6 Then DataGridView10(38, DataGridView10.Rows.Count - 1).Value = elements77(0) * 100000 + elements77(1) * 1000 + elements77(2) + elements77(3) / 1000 + elements77(4) / 100000 + elements77(5) / 10000000
                                        ' Zero runs or more than six runs mark the row with "-//-"
                                        ' and the key 900000000. That puts such rows after every
                                        ' label with up to six runs of ordinary size when the grid
                                        ' is sorted.
                                        If elements77.Length <> 1 And elements77.Length <> 2 And elements77.Length <> 3 And elements77.Length <> 4 And elements77.Length <> 5 And elements77.Length <> 6 Then
                                            DataGridView10(2, DataGridView10.Rows.Count - 1).Value = "-//-"
                                            DataGridView10(3, DataGridView10.Rows.Count - 1).Value = "-//-"

                                            DataGridView10(38, DataGridView10.Rows.Count - 1).Value = 900000000.0
                                        End If

                                    Catch ex As Exception
                                    End Try

                                    ' DISTANCE serves both as a grid column index and as the
                                    ' position of a Property element. Both uses depend on the same
                                    ' value.
                                    DataGridView10(4, DataGridView10.RowCount - 1).Value = elements2.ElementAt(DISTANCE).Attribute("Value").Value
                                    DataGridView10(5, DataGridView10.RowCount - 1).Value = Imaliniy
                                    DataGridView10(8, DataGridView10.RowCount - 1).Value = elements2.ElementAt(3).Attribute("Value").Value
                                    DataGridView10(6, DataGridView10.RowCount - 1).Value = elements2.ElementAt(32).Attribute("Value").Value
                                    DataGridView10(9, DataGridView10.RowCount - 1).Value = elements2.ElementAt(5).Attribute("Value").Value


                                    DataGridView10(9, DataGridView10.RowCount - 1).ToolTipText = elements2.ElementAt(4).Attribute("Value").Value
                                    DataGridView10(9, DataGridView10.RowCount - 1).Tag = elements2.ElementAt(12).Attribute("Value").Value

                                    ' The starting point is the block's insertion point with Z
                                    ' forced to 0. The end point adds dynamic properties 61 and 62
                                    ' to X and Y. This path requires at least 63 dynamic
                                    ' properties, or the lookup throws and leaves the row partly
                                    ' filled.
                                    Dim point(2), point2(2) As Double

                                    point = Line.Insertionpoint
                                    Property1 = Line.GetDynamicBlockProperties
                                    Property2 = Line.GetAttributes
                                    DataGridView10(1, DataGridView10.RowCount - 1).Value = Property1
                                    point(2) = 0
                                    point2(0) = Property1(61).value + point(0)
                                    point2(1) = Property1(62).value + point(1)
                                    point2(2) = 0
                                    DataGridView10(11, DataGridView10.RowCount - 1).Value = point
                                    DataGridView10(12, DataGridView10.RowCount - 1).Value = point2
                                    DataGridView10(13, DataGridView10.RowCount - 1).Value = elements2.ElementAt(24).Attribute("Value").Value
                                    ' Column 16 is the planar distance between the two points,
                                    ' formatted to one decimal place. For example, insertion (100,
                                    ' 200) with offsets 30 and 40 gives end point (130, 240) and
                                    ' "50.0".
                                    Dim dlina As Double = System.Math.Sqrt(((point2(0) - point(0)) * (point2(0) - point(0))) + ((point2(1) - point(1)) * (point2(1) - point(1))))
                                    DataGridView10(16, DataGridView10.RowCount - 1).Value = Format(dlina, "0.0")

                                    DataGridView10(17, DataGridView10.RowCount - 1).Value = Property2
                                    DataGridView10(18, DataGridView10.RowCount - 1).Value = elements2.ElementAt(7).Attribute("Value").Value
                                    ' Columns 20, 22 and 23 start as copies of columns 18, 19 and
                                    ' 21. Column 28 starts at "0", and column 29 starts as a copy
                                    ' of the end point in column 12.
                                    DataGridView10(20, DataGridView10.RowCount - 1).Value = DataGridView10(18, DataGridView10.RowCount - 1).Value
                                    DataGridView10(19, DataGridView10.RowCount - 1).Value = elements2.ElementAt(40).Attribute("Value").Value
                                    DataGridView10(22, DataGridView10.RowCount - 1).Value = DataGridView10(19, DataGridView10.RowCount - 1).Value
                                    DataGridView10(21, DataGridView10.RowCount - 1).Value = elements2.ElementAt(16).Attribute("Value").Value
                                    DataGridView10(23, DataGridView10.RowCount - 1).Value = elements2.ElementAt(16).Attribute("Value").Value
                                    DataGridView10(21, DataGridView10.RowCount - 1).Tag = elements2.ElementAt(17).Attribute("Value").Value

                                    DataGridView10(24, DataGridView10.RowCount - 1).Value = elements2.ElementAt(37).Attribute("Value").Value
                                    DataGridView10(25, DataGridView10.RowCount - 1).Value = elements2.ElementAt(32).Attribute("Value").Value
                                    DataGridView10(28, DataGridView10.RowCount - 1).Value = "0"
                                    DataGridView10(29, DataGridView10.RowCount - 1).Value = DataGridView10(12, DataGridView10.RowCount - 1).Value
                                    DataGridView10(39, DataGridView10.RowCount - 1).Value = elements2.ElementAt(26).Attribute("Value").Value


                                    DataGridView10(40, DataGridView10.RowCount - 1).Value = elements2.ElementAt(41).Attribute("Value").Value
                                    DataGridView10(40, DataGridView10.RowCount - 1).ToolTipText = elements2.ElementAt(13).Attribute("Value").Value
                                    DataGridView10(40, DataGridView10.RowCount - 1).Tag = elements2.ElementAt(14).Attribute("Value").Value

                                Catch ex As Exception
                                End Try

                            End If
                            ' This is the attribute-based family. Its data comes from the
                            ' attribute array and the dynamic property array, read by position,
                            ' instead of from XML.
                            If familiy = "Блок_Опора_Нилед" Then
                                Property2 = Line.GetAttributes
                                Property1 = Line.GetDynamicBlockProperties
                                mtext = Line.Insertionpoint
                                ' Only the first reference of this family decides NOVIYBlock: 1
                                ' when it has at least 60 dynamic properties, otherwise 0.
                                If l = 0 Then
                                    If Property1.Length >= 60 Then
                                        Form1.NOVIYBlock = 1
                                    Else
                                        Form1.NOVIYBlock = 0
                                    End If
                                    l = 1
                                End If
                                Try
                                    Dim VarNewText As String
                                    ' Attribute 1 holds the label as MText-style text. s keeps the
                                    ' untouched original, because the part after the first "\P" is
                                    ' read from it later.
                                    VarNewText = Property2(1).TextString
                                    Dim s As String = VarNewText
                                    Try
                                        ' Strips "\W" formatting codes from attribute 1. Each code
                                        ' ends at the first ";" after it, or else at the first "}"
                                        ' after it. When neither follows, the loop stops and keeps
                                        ' the text stripped so far.
                                        Do While VarNewText.Contains("\W")
                                            Dim ii As Integer = VarNewText.IndexOf("\W")
                                            Dim jj As Integer
                                            If VarNewText.IndexOf(";", ii) >= 0 Then jj = VarNewText.IndexOf(";", ii) Else jj = VarNewText.IndexOf("}", ii)
                                            If jj < ii Then Exit Do
                                            VarNewText = VarNewText.Remove(ii, jj - ii + 1)
                                        Loop
                                    Catch ex As Exception
                                    End Try

                                    If VarNewText <> "" Then
                                        ' "%%U" is removed both from the local copy and from
                                        ' attribute 1 in the drawing itself. The drawing's text is
                                        ' therefore changed by this read.
                                        If VarNewText.Contains("%%U") Then Property2(1).TextString = Property2(1).TextString.ToString.Replace("%%U", "")
                                        VarNewText = VarNewText.Replace("%%U", "")
                                        ' Only the text before the first "\P" paragraph break is
                                        ' kept, with "{\L" and every "}" dropped. For example,
                                        ' "{\LA12}\P150" becomes "A12".
                                        If VarNewText.Contains("\P") Then VarNewText = VarNewText.Remove(VarNewText.IndexOf("\P"), VarNewText.Length - VarNewText.IndexOf("\P")).Replace("{\L", "").Replace("}", "")
                                        Dim diametr1 As String = VarNewText

                                        Dim any1 As IEnumerable(Of Match) = From M As Match In Regex.Matches(diametr1, "[0-9]+(\[0-9]+)?") Select M
                                        Dim elements77() As String = (From M As Match In any1 Select M.Groups(0).Value).ToArray

                                        DataGridView10.Rows.Add()
                                        DataGridView10(0, DataGridView10.RowCount - 1).Value = Line.Handle
                                        DataGridView10(0, DataGridView10.RowCount - 1).Tag = familiy
                                        DataGridView10(1, DataGridView10.RowCount - 1).Value = Property1
                                        ' The cleaned label is kept raw in the tag of column 38,
                                        ' as in the XML branch.
                                        DataGridView10(38, DataGridView10.Rows.Count - 1).Tag = diametr1
                                        Try
                                            ' The DISTANCE column gets whatever follows the first
                                            ' "\P" in the original text. For the example above
                                            ' this is "150"; without a break it is empty.
                                            If s.Contains("\P") Then DataGridView10(DISTANCE, DataGridView10.Rows.Count - 1).Value = s.Remove(0, s.IndexOf("\P") + 2) Else DataGridView10(DISTANCE, DataGridView10.Rows.Count - 1).Value = ""
                                        Catch ex As Exception
                                            DataGridView10(DISTANCE, DataGridView10.Rows.Count - 1).Value = ""
                                        End Try
                                        Try
                                            ' An empty attribute 6 is filled with "Магистральная
                                            ' линия" in the drawing as well as in column 7. The
                                            ' next read of the same block therefore sees that
                                            ' text.
                                            If Property2(6).TextString = "" Then
                                                Property2(6).TextString = "Магистральная линия"
                                                DataGridView10(7, DataGridView10.RowCount - 1).Value = "Магистральная линия"
                                            Else
                                                DataGridView10(7, DataGridView10.RowCount - 1).Value = Property2(6).TextString
                                            End If
                                        Catch ex As Exception
                                        End Try
                                        DataGridView10(2, DataGridView10.Rows.Count - 1).Tag = ""
                                        ' The split matches the XML branch for one run. For two to
                                        ' six runs, column 2 is the text before the first run,
                                        ' which is empty when the label starts with a digit.
                                        ' Column 3 is the label with that prefix removed, or the
                                        ' whole label when the prefix is empty.
                                        If elements77.Length = 1 Then
                                            DataGridView10(2, DataGridView10.Rows.Count - 1).Value = diametr1.Replace(elements77(0), "")
                                            DataGridView10(3, DataGridView10.Rows.Count - 1).Value = elements77(0)
                                            ' The sort key uses the same weights as the XML
                                            ' branch. For example, "A12" gives 1200000 and
                                            ' "A12/3/4" gives 1203004.
                                            DataGridView10(38, DataGridView10.Rows.Count - 1).Value = elements77(0) * 100000
                                        End If
                                        If elements77.Length = 2 Then
                                            DataGridView10(2, DataGridView10.Rows.Count - 1).Value = diametr1.Substring(0, diametr1.IndexOf(elements77(0)))
                                            If diametr1.IndexOf(elements77(0)) <> 0 Then DataGridView10(3, DataGridView10.Rows.Count - 1).Value = diametr1.Replace(diametr1.Substring(0, diametr1.IndexOf(elements77(0))), "") Else DataGridView10(3, DataGridView10.Rows.Count - 1).Value = diametr1
                                            DataGridView10(38, DataGridView10.Rows.Count - 1).Value = elements77(0) * 100000 + elements77(1)
                                        End If
                                        If elements77.Length = 3 Then
                                            DataGridView10(2, DataGridView10.Rows.Count - 1).Value = diametr1.Substring(0, diametr1.IndexOf(elements77(0)))
                                            If diametr1.IndexOf(elements77(0)) <> 0 Then DataGridView10(3, DataGridView10.Rows.Count - 1).Value = diametr1.Replace(diametr1.Substring(0, diametr1.IndexOf(elements77(0))), "") Else DataGridView10(3, DataGridView10.Rows.Count - 1).Value = diametr1
                                            DataGridView10(38, DataGridView10.Rows.Count - 1).Value = elements77(0) * 100000 + elements77(1) * 1000 + elements77(2)
                                        End If
                                        If elements77.Length = 4 Then
                                            DataGridView10(2, DataGridView10.Rows.Count - 1).Value = diametr1.Substring(0, diametr1.IndexOf(elements77(0)))
                                            If diametr1.IndexOf(elements77(0)) <> 0 Then DataGridView10(3, DataGridView10.Rows.Count - 1).Value = diametr1.Replace(diametr1.Substring(0, diametr1.IndexOf(elements77(0))), "") Else DataGridView10(3, DataGridView10.Rows.Count - 1).Value = diametr1
                                            DataGridView10(38, DataGridView10.Rows.Count - 1).Value = elements77(0) * 100000 + elements77(1) * 1000 + elements77(2) + elements77(3) / 1000
                                        End If
                                        If elements77.Length = 5 Then

                                            DataGridView10(2, DataGridView10.Rows.Count - 1).Value = diametr1.Substring(0, diametr1.IndexOf(elements77(0)))
                                            If diametr1.IndexOf(elements77(0)) <> 0 Then DataGridView10(3, DataGridView10.Rows.Count - 1).Value = diametr1.Replace(diametr1.Substring(0, diametr1.IndexOf(elements77(0))), "") Else DataGridView10(3, DataGridView10.Rows.Count - 1).Value = diametr1
                                            DataGridView10(38, DataGridView10.Rows.Count - 1).Value = elements77(0) * 100000 + elements77(1) * 1000 + elements77(2) + elements77(3) / 1000 + elements77(4) / 100000
                                        End If
                                        If elements77.Length = 6 Then
                                            DataGridView10(2, DataGridView10.Rows.Count - 1).Value = diametr1.Substring(0, diametr1.IndexOf(elements77(0)))
                                            If diametr1.IndexOf(elements77(0)) <> 0 Then DataGridView10(3, DataGridView10.Rows.Count - 1).Value = diametr1.Replace(diametr1.Substring(0, diametr1.IndexOf(elements77(0))), "") Else DataGridView10(3, DataGridView10.Rows.Count - 1).Value = diametr1
                                            DataGridView10(38, DataGridView10.Rows.Count - 1).Value = elements77(0) * 100000 + elements77(1) * 1000 + elements77(2) + elements77(3) / 1000 + elements77(4) / 100000 + elements77(5) / 10000000
                                        End If
                                        ' No digit runs or more than six runs give "-//-" in
                                        ' columns 2 and 3 and the key 900000000. The DISTANCE
                                        ' column is set again here, to a single space if reading
                                        ' it fails.
                                        If elements77.Length <> 1 And elements77.Length <> 2 And elements77.Length <> 3 And elements77.Length <> 4 And elements77.Length <> 5 And elements77.Length <> 6 Then
                                            DataGridView10(2, DataGridView10.Rows.Count - 1).Value = "-//-"
                                            DataGridView10(3, DataGridView10.Rows.Count - 1).Value = "-//-"
                                            Try
                                                If s.Contains("\P") Then DataGridView10(DISTANCE, DataGridView10.Rows.Count - 1).Value = s.Remove(0, s.IndexOf("\P") + 2) Else DataGridView10(DISTANCE, DataGridView10.Rows.Count - 1).Value = ""
                                            Catch ex As Exception
                                                DataGridView10(DISTANCE, DataGridView10.Rows.Count - 1).Value = " "
                                            End Try
                                            DataGridView10(38, DataGridView10.Rows.Count - 1).Value = 900000000.0
                                        End If
                                    Else
                                        ' An empty cleaned label still gets a row, marked "-//-".
                                        ' It has no family tag in column 0 and no sort key in
                                        ' column 38, and the code below fills the rest of it.
                                        DataGridView10.Rows.Add()
                                        DataGridView10(0, DataGridView10.RowCount - 1).Value = Line.Handle
                                        DataGridView10(1, DataGridView10.RowCount - 1).Value = Property1
                                        DataGridView10(2, DataGridView10.Rows.Count - 1).Value = "-//-"
                                        DataGridView10(3, DataGridView10.Rows.Count - 1).Value = "-//-"
                                        DataGridView10(DISTANCE, DataGridView10.Rows.Count - 1).Value = ""

                                    End If

                                    ' From here on, both paths through this family fill the row
                                    ' from attributes by fixed position. A missing attribute ends
                                    ' the entity through the enclosing Try, except where a
                                    ' narrower Try supplies a default.
                                    DataGridView10(4, DataGridView10.RowCount - 1).Value = Property2(4).TextString

                                    DataGridView10(5, DataGridView10.RowCount - 1).Value = Imaliniy
                                    ' Dynamic property 23 is copied into three columns: 6, 25 and
                                    ' 39.
                                    Dim ugol As String = Property1(23).Value

                                    DataGridView10(6, DataGridView10.RowCount - 1).Value = ugol
                                    DataGridView10(8, DataGridView10.RowCount - 1).Value = Property2(2).TextString
                                    Dim ii1 As String = ""
                                    Dim jj1 As String = Property2(0).TextString
                                    Try
                                        ' ii1 starts empty and is read into column 9 after the
                                        ' call, so a call that fails before changing it leaves
                                        ' column 9 empty. The tooltip of column 9 holds attribute
                                        ' 0, taken before the call.
                                        Call Form1.OBRVIN(Property2, DataGridView10(8, DataGridView10.RowCount - 1).Value, ii1)
                                    Catch ex As Exception
                                    End Try
                                    DataGridView10(9, DataGridView10.RowCount - 1).Value = ii1
                                    DataGridView10(9, DataGridView10.RowCount - 1).ToolTipText = jj1
                                    DataGridView10(9, DataGridView10.RowCount - 1).Tag = Property2(18).TextString

                                    ' Here the end point is polar from the insertion point. The
                                    ' length is dynamic property 0 and the angle is dynamic
                                    ' property 1, in radians as Math.Cos and Math.Sin expect. For
                                    ' example, length 10 and angle 0 from (5, 5) give (15, 5), and
                                    ' column 16 shows "10.0".
                                    Dim point(2), point2(2) As Double
                                    point = mtext
                                    point(2) = 0
                                    point2(0) = point(0) + Property1(0).value * System.Math.Cos(Property1(1).value)
                                    point2(1) = point(1) + Property1(0).value * System.Math.Sin(Property1(1).value)
                                    point2(2) = 0
                                    DataGridView10(11, DataGridView10.RowCount - 1).Value = point
                                    DataGridView10(12, DataGridView10.RowCount - 1).Value = point2
                                    DataGridView10(13, DataGridView10.RowCount - 1).Value = Property2(3).TextString
                                    DataGridView10(16, DataGridView10.RowCount - 1).Value = Format(Property1(0).value, "0.0")
                                    DataGridView10(17, DataGridView10.RowCount - 1).Value = Property2
                                    DataGridView10(18, DataGridView10.RowCount - 1).Value = Property2(7).TextString
                                    DataGridView10(20, DataGridView10.RowCount - 1).Value = DataGridView10(18, DataGridView10.RowCount - 1).Value
                                    DataGridView10(19, DataGridView10.RowCount - 1).Value = Property2(8).TextString
                                    DataGridView10(22, DataGridView10.RowCount - 1).Value = DataGridView10(19, DataGridView10.RowCount - 1).Value
                                    ' An empty attribute 9 becomes "0" in both column 21 and
                                    ' column 23. Otherwise column 23 copies the value of column
                                    ' 21.
                                    If Property2(9).TextString = "" Then
                                        DataGridView10(21, DataGridView10.RowCount - 1).Value = "0"
                                        DataGridView10(23, DataGridView10.RowCount - 1).Value = "0"
                                    Else
                                        DataGridView10(21, DataGridView10.RowCount - 1).Value = Property2(9).TextString
                                        DataGridView10(23, DataGridView10.RowCount - 1).Value = DataGridView10(21, DataGridView10.RowCount - 1).Value
                                    End If
                                    Try
                                        DataGridView10(21, DataGridView10.RowCount - 1).Tag = Property2(13).TextString
                                    Catch ex As Exception

                                    End Try
                                    Try
                                        DataGridView10(24, DataGridView10.RowCount - 1).Value = Property2(11).TextString
                                        DataGridView10(25, DataGridView10.RowCount - 1).Value = ugol
                                    Catch ex As Exception
                                    End Try
                                    Try
                                        DataGridView10(28, DataGridView10.RowCount - 1).Value = "0"
                                        DataGridView10(29, DataGridView10.RowCount - 1).Value = DataGridView10(12, DataGridView10.RowCount - 1).Value
                                    Catch
                                    End Try
                                    DataGridView10(39, DataGridView10.RowCount - 1).Value = ugol
                                    Try
                                        ' A missing attribute 14 leaves column 40 empty instead of
                                        ' ending the row. The tag of column 40 then takes the
                                        ' attribute at index DISTANCE.
                                        DataGridView10(40, DataGridView10.RowCount - 1).Value = Property2(14).TextString
                                    Catch
                                        DataGridView10(40, DataGridView10.RowCount - 1).Value = ""
                                    End Try
                                    DataGridView10(40, DataGridView10.RowCount - 1).Tag = Property2(DISTANCE).TextString
                                Catch
                                End Try
                            End If
                        End If
                    End If
                Next

            Catch ex As Exception
            End Try

            Try
                ' The rows are ordered by the numeric key in column 38. If sorting throws, the
                ' grid keeps the order in which the selection set yielded the entities.
                DataGridView10.Sort(DataGridView10.Columns(38), System.ComponentModel.ListSortDirection.Ascending)
            Catch ex As Exception
            End Try


        Catch ex As Exception
        End Try
    End Sub
End Class
