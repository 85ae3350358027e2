' Stand-in for the CAD host: selection sets of the in-memory drawing, with the filters the program
' uses (group codes 0 type, 2 block name, 8 layer, 1001/1000 xdata, -4 OR grouping; values with
' the wildcards * ? , and the ` escape).
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Namespace TELREVAN.CadStub

    Public Class CadSelectionSets
        Implements IEnumerable

        Private ReadOnly _doc As CadDocument
        Friend ReadOnly Sets As New List(Of CadSelectionSet)

        Friend Sub New(doc As CadDocument)
            _doc = doc
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Sets.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Object) As CadSelectionSet
            Get
                If TypeOf index Is String Then
                    Dim found = Sets.FirstOrDefault(Function(s) String.Equals(s.Name, CStr(index), StringComparison.OrdinalIgnoreCase))
                    If found Is Nothing Then Throw New COMException("Нет набора " & CStr(index))
                    Return found
                End If
                Return Sets(CInt(index))
            End Get
        End Property

        ''' <summary>A new set; a name already in use is refused.</summary>
        Public Function Add(name As String) As CadSelectionSet
            If Sets.Any(Function(s) String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase)) Then
                Throw New COMException("Набор уже есть: " & name)
            End If
            Dim ss As New CadSelectionSet(_doc, name)
            Sets.Add(ss)
            Return ss
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Sets.ToList.GetEnumerator
        End Function
    End Class

    Public Class CadSelectionSet
        Implements IEnumerable

        Private ReadOnly _doc As CadDocument
        Private ReadOnly _items As New List(Of CadEntity)
        Public ReadOnly Property Name As String
        Private Shared _previous As New List(Of CadEntity)

        Friend Sub New(doc As CadDocument, setName As String)
            _doc = doc
            Name = setName
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As CadEntity
            Get
                Return _items(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.ToList.GetEnumerator
        End Function

        ''' <summary>
        ''' Mode 0: inside the window of the two points, in the active space; 1: inside or crossing
        ''' it; 3: the previous selection; 4: the last entity drawn; 5: the whole drawing. The filter
        ''' applies to each.
        ''' </summary>
        Public Sub [Select](mode As Integer, Optional point1 As Object = Nothing, Optional point2 As Object = Nothing,
                            Optional filterType As Object = Nothing, Optional filterData As Object = Nothing)
            Dim found As IEnumerable(Of CadEntity)
            Select Case mode
                Case 0, 1
                    Dim lo = {Math.Min(CDbl(point1(0)), CDbl(point2(0))), Math.Min(CDbl(point1(1)), CDbl(point2(1)))}
                    Dim hi = {Math.Max(CDbl(point1(0)), CDbl(point2(0))), Math.Max(CDbl(point1(1)), CDbl(point2(1)))}
                    Dim inside = Function(p As Double()) p(0) >= lo(0) AndAlso p(0) <= hi(0) AndAlso p(1) >= lo(1) AndAlso p(1) <= hi(1)
                    Dim space = If(_doc.ActiveSpace = 1, _doc.ModelSpace, _doc.PaperSpace)
                    found = space.Entities.Where(Function(e) If(mode = 0, e.Points.All(inside), e.Points.Any(inside)))
                Case 3
                    found = _previous.Where(Function(e) e.Space IsNot Nothing)
                Case 4
                    found = If(_doc.LastAdded Is Nothing OrElse _doc.LastAdded.Space Is Nothing, {}, {_doc.LastAdded})
                Case Else
                    found = _doc.AllEntities
            End Select
            Take(found, filterType, filterData)
        End Sub

        ''' <summary>
        ''' The entities a person picks: handles, from the picks file or a dialog. A handle that the
        ''' drawing doesn't hold is a pick that selects nothing, as in the CAD.
        ''' </summary>
        Public Sub SelectOnScreen(Optional filterType As Object = Nothing, Optional filterData As Object = Nothing)
            Dim answer = CadUtility.Answer("Выберите объекты (дескрипторы через пробел)")
            Dim picked As New List(Of CadEntity)
            If answer IsNot Nothing Then
                For Each h In answer.Split({" "c, ","c, ";"c}, StringSplitOptions.RemoveEmptyEntries)
                    If _doc.Holds(h) Then picked.Add(_doc.HandleToObject(h))
                Next
            End If
            Take(picked, filterType, filterData)
        End Sub

        Private Sub Take(found As IEnumerable(Of CadEntity), filterType As Object, filterData As Object)
            Dim codes = If(filterType Is Nothing, {}, DirectCast(filterType, Array).Cast(Of Object).Select(Function(t) CInt(t)).ToArray)
            Dim values = If(filterData Is Nothing, {}, DirectCast(filterData, Array).Cast(Of Object).ToArray)
            For Each e In found.ToList
                If Matches(e, codes, values) AndAlso Not _items.Contains(e) Then _items.Add(e)
            Next
            _previous = _items.ToList
        End Sub

        Public Sub AddItems(items As Object)
            For Each e As CadEntity In DirectCast(items, Array)
                If Not _items.Contains(e) Then _items.Add(e)
            Next
        End Sub

        Public Sub Clear()
            _items.Clear()
        End Sub

        Public Sub Delete()
            _items.Clear()
            _doc.SelectionSets.Sets.Remove(Me)
        End Sub

        Public Sub Highlight(highlightFlag As Boolean)
            For Each e In _items
                e.Highlight(highlightFlag)
            Next
        End Sub

        ' All conditions must hold; between -4 "<OR" and "OR>" any one of them.
        Private Shared Function Matches(e As CadEntity, codes As Integer(), values As Object()) As Boolean
            Dim i = 0
            Return Group(e, codes, values, i, False)
        End Function

        Private Shared Function Group(e As CadEntity, codes As Integer(), values As Object(), ByRef i As Integer, anyOf As Boolean) As Boolean
            Dim results As New List(Of Boolean)
            Dim app As String = Nothing
            Do While i < codes.Length
                Dim code = codes(i), value = Convert.ToString(values(i))
                i += 1
                If code = -4 Then
                    If value.StartsWith("<") Then
                        results.Add(Group(e, codes, values, i, value.ToUpper.Contains("OR")))
                    Else
                        Exit Do
                    End If
                ElseIf code = 1001 Then
                    app = value
                    results.Add(e.XData.ContainsKey(value))
                ElseIf code = 1000 Then
                    Dim data = XValues(e, app)
                    results.Add(data.Any(Function(v) Wildcard(Convert.ToString(v), value)))
                Else
                    results.Add(Wildcard(Field(e, code), value))
                End If
            Loop
            If results.Count = 0 Then Return True
            Return If(anyOf, results.Any(Function(r) r), results.All(Function(r) r))
        End Function

        Private Shared Function XValues(e As CadEntity, app As String) As IEnumerable(Of Object)
            Dim sets = If(app Is Nothing, e.XData.Values, e.XData.Where(Function(x) x.Key = app).Select(Function(x) x.Value))
            Return sets.SelectMany(Function(d) DirectCast(d(1), Object()))
        End Function

        Private Shared Function Field(e As CadEntity, code As Integer) As String
            Select Case code
                Case 0 : Return DxfName(e.ObjectName)
                Case 2 : Return e.Name
                Case 8 : Return e.Layer
                Case 1 : Return e.TextString
                Case 62 : Return CStr(e.Color)
                Case Else : Return ""
            End Select
        End Function

        ''' <summary>The entity type name a type filter (code 0) names.</summary>
        Private Shared Function DxfName(objectName As String) As String
            Select Case objectName
                Case "AcDbBlockReference" : Return "INSERT"
                Case "AcDbPolyline" : Return "LWPOLYLINE"
                Case "AcDb2dPolyline" : Return "POLYLINE"
                Case "AcDbRasterImage" : Return "IMAGE"
                Case "AcDbMLeader" : Return "MULTILEADER"
                Case "AcDbRotatedDimension", "AcDb2LineAngularDimension" : Return "DIMENSION"
                Case "AcDbAttributeDefinition" : Return "ATTDEF"
                Case Else : Return objectName.Substring(4).ToUpper
            End Select
        End Function

        Friend Shared Function Wildcard(text As String, pattern As String) As Boolean
            For Each alternative In Regex.Split(pattern, "(?<!`),")
                Dim rx = "^" & Regex.Replace(alternative, "`.|[*?#@.]|[^*?#@.`]+",
                    Function(m)
                        Select Case m.Value
                            Case "*" : Return ".*"
                            Case "?" : Return "."
                            Case "#" : Return "[0-9]"
                            Case "@" : Return "[^\W\d_]"
                            Case "." : Return "[^\w]"
                            Case Else : Return Regex.Escape(If(m.Value.StartsWith("`"), m.Value.Substring(1), m.Value))
                        End Select
                    End Function) & "$"
                If Regex.IsMatch(If(text, ""), rx, RegexOptions.IgnoreCase) Then Return True
            Next
            Return False
        End Function
    End Class

End Namespace

' The selection modes that the program names (AcSelect of the CAD's type library).
Public Enum AcSelect
    acSelectionSetWindow = 0
    acSelectionSetCrossing = 1
    acSelectionSetPrevious = 3
    acSelectionSetLast = 4
    acSelectionSetAll = 5
End Enum
