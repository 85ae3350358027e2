' Stand-in for the CAD host: an entity of the in-memory drawing. One class serves every kind the
' program draws or reads (line, polyline, arc, ellipse, text, mtext, attribute, block reference,
' table, raster, leader, dimension); ObjectName tells the kind.
Imports System.Globalization
Imports System.Runtime.InteropServices

Namespace TELREVAN.CadStub

    Public Class CadEntity
        Private ReadOnly _doc As CadDocument
        Friend Space As CadSpace
        Friend XData As New Dictionary(Of String, Object())(StringComparer.OrdinalIgnoreCase)
        Friend Attributes As New List(Of CadEntity)
        Friend DynamicProperties As New List(Of CadDynamicProperty)
        Friend ReadOnly Cells As New Dictionary(Of String, String)
        Private _dictionary As CadDictionary
        Private _point As Double() = {0, 0, 0}
        Private _coordinates As Double() = {}

        Friend Sub New(doc As CadDocument, objectName As String)
            _doc = doc
            Me.ObjectName = objectName
        End Sub

        Public Property ObjectName As String
        Public Property Handle As String
        Private _layer As String = "0"

        ''' <summary>The entity's layer; a layer the drawing lacks is added to it. A layer without a name is refused, as the CAD refuses it.</summary>
        Public Property Layer As String
            Get
                Return _layer
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then Throw New COMException("Нет слоя без имени")
                If _doc IsNot Nothing Then _doc.Layers.Add(value)
                _layer = value
            End Set
        End Property

        Public Property Color As Integer = 256
        Public Property TrueColor As New CadColor
        Public Property Linetype As String = "ByLayer"
        Public Property Lineweight As Integer = -1
        Public Property Visible As Boolean = True
        Friend Highlighted As Boolean

        ' Texts, attributes, mtexts
        Public Property TextString As String = ""
        Public Property TagString As String = ""
        Public Property Invisible As Boolean
        Private _alignmentPoint As Double() = {0, 0, 0}
        Private _alignment, _horizontalAlignment, _verticalAlignment As Integer

        ''' <summary>A text's alignment point: 0,0,0 for a new text, as the CAD gives it.</summary>
        Public Property TextAlignmentPoint As Object
            Get
                Return _alignmentPoint.Clone
            End Get
            Set(value As Object)
                _alignmentPoint = Point3(value)
            End Set
        End Property

        Public Property Height As Double
        Public Property Width As Double
        Public Property Rotation As Double

        ''' <summary>A text aligned other than left (Alignment, HorizontalAlignment or VerticalAlignment not 0) stands at its alignment point, as the CAD places it.</summary>
        Public Property Alignment As Integer
            Get
                Return _alignment
            End Get
            Set(value As Integer)
                _alignment = Aligned(value)
            End Set
        End Property

        Public Property HorizontalAlignment As Integer
            Get
                Return _horizontalAlignment
            End Get
            Set(value As Integer)
                _horizontalAlignment = Aligned(value)
            End Set
        End Property

        Public Property VerticalAlignment As Integer
            Get
                Return _verticalAlignment
            End Get
            Set(value As Integer)
                _verticalAlignment = Aligned(value)
            End Set
        End Property

        Private Function Aligned(value As Integer) As Integer
            If value <> 0 Then _point = CType(_alignmentPoint.Clone, Double())
            Return value
        End Function
        Public Property AttachmentPoint As Integer = 1
        Public Property ScaleFactor As Double = 1
        Public Property StyleName As String = "Standard"
        Public Property MTextBoundaryWidth As Double

        ' Block references
        Public Property Name As String = ""
        ''' <summary>An external reference's drawing file (a block reference that shows another drawing).</summary>
        Public Property Path As String = ""

        ' Arcs, ellipses, polylines, dimensions, rasters, tables
        Public Property Center As Object = New Double() {0, 0, 0}
        Public Property Radius As Double
        Public Property StartAngle As Double
        Public Property EndAngle As Double
        Public Property MajorRadius As Double
        Public Property MinorRadius As Double
        Public Property Closed As Boolean
        Public Property TextOverride As String = ""
        Public Property LinearScaleFactor As Double = 1
        Public Property ImageFile As String = ""
        Public Property ImageHeight As Double
        Public Property Rows As Integer
        Public Property Columns As Integer
        Public Property RegenerateTableSuppressed As Boolean

        ''' <summary>The entity's point; a block reference's attributes go with it, as the CAD moves them.</summary>
        Public Property InsertionPoint As Object
            Get
                Return _point.Clone
            End Get
            Set(value As Object)
                Dim p = Point3(value)
                For Each a In Attributes
                    a.Move(_point, p)
                Next
                _point = p
            End Set
        End Property

        ''' <summary>A line's start is its InsertionPoint; its end is the second vertex.</summary>
        Public Property StartPoint As Object
            Get
                Return Vertex(0)
            End Get
            Set(value As Object)
                SetVertex(0, value)
            End Set
        End Property

        Public Property EndPoint As Object
            Get
                Return Vertex(1)
            End Get
            Set(value As Object)
                SetVertex(1, value)
            End Set
        End Property

        ''' <summary>Vertices: x,y pairs for a lightweight polyline, x,y,z triples otherwise.</summary>
        Public Property Coordinates As Object
            Get
                Return _coordinates.Clone
            End Get
            Set(value As Object)
                _coordinates = DirectCast(value, Array).Cast(Of Object).Select(Function(v) CDbl(v)).ToArray
            End Set
        End Property

        Public Property Coordinate(index As Integer) As Object
            Get
                Return Vertex(index)
            End Get
            Set(value As Object)
                SetVertex(index, value)
            End Set
        End Property

        Private ReadOnly Property Stride As Integer
            Get
                Return If(ObjectName = "AcDbPolyline", 2, 3)
            End Get
        End Property

        Private ReadOnly Property VertexCount As Integer
            Get
                Return _coordinates.Length \ Stride
            End Get
        End Property

        Private Function Vertex(index As Integer) As Double()
            If index < 0 OrElse index >= VertexCount Then Throw New COMException("Нет вершины " & index)
            Return _coordinates.Skip(index * Stride).Take(Stride).ToArray
        End Function

        Private Sub SetVertex(index As Integer, value As Object)
            For i = 0 To Stride - 1
                _coordinates(index * Stride + i) = CDbl(value(i))
            Next
        End Sub

        Public ReadOnly Property EffectiveName As String
            Get
                Return Name
            End Get
        End Property

        Public ReadOnly Property HasAttributes As Boolean
            Get
                Return Attributes.Count > 0
            End Get
        End Property

        Public ReadOnly Property Length As Double
            Get
                Dim total As Double
                For i = 1 To VertexCount - 1
                    total += Distance(Vertex(i - 1), Vertex(i))
                Next
                If Closed AndAlso VertexCount > 2 Then total += Distance(Vertex(VertexCount - 1), Vertex(0))
                Return total
            End Get
        End Property

        ''' <summary>A line's angle from the X axis, 0 to 2π.</summary>
        Public ReadOnly Property Angle As Double
            Get
                Return CadUtility.Direction(Vertex(0), Vertex(1))
            End Get
        End Property

        Public ReadOnly Property ArcLength As Double
            Get
                Dim sweep = EndAngle - StartAngle
                If sweep < 0 Then sweep += 2 * Math.PI
                Return Radius * sweep
            End Get
        End Property

        ''' <summary>The area a closed outline or circle-like entity bounds (shoelace formula).</summary>
        Public ReadOnly Property Area As Double
            Get
                If ObjectName = "AcDbEllipse" Then Return Math.PI * MajorRadius * MinorRadius
                Dim sum As Double
                For i = 0 To VertexCount - 1
                    Dim a = Vertex(i), b = Vertex((i + 1) Mod VertexCount)
                    sum += a(0) * b(1) - b(0) * a(1)
                Next
                Return Math.Abs(sum) / 2
            End Get
        End Property

        ''' <summary>A dimension's measured value: the distance or angle between its points.</summary>
        Public ReadOnly Property Measurement As Double
            Get
                If ObjectName = "AcDb2LineAngularDimension" Then
                    Dim c = Vertex(0)
                    Dim a = CadUtility.Direction(c, Vertex(1)) - CadUtility.Direction(c, Vertex(2))
                    Return Math.Abs(Math.IEEERemainder(a, 2 * Math.PI))
                End If
                Return Distance(Vertex(0), Vertex(1)) * LinearScaleFactor
            End Get
        End Property

        Public Function GetAttributes() As Object
            Return New CadItems(Attributes)
        End Function

        Public Function GetDynamicBlockProperties() As Object
            Return New CadItems(DynamicProperties)
        End Function

        Public Sub Update()
        End Sub

        Public Sub Highlight(highlightFlag As Boolean)
            Highlighted = highlightFlag
        End Sub

        Public Sub Delete()
            If Space IsNot Nothing Then Space.Entities.Remove(Me)
            _doc.Unregister(Me)
        End Sub

        Public Sub Move(fromPoint As Object, toPoint As Object)
            Dim d = {CDbl(toPoint(0)) - CDbl(fromPoint(0)), CDbl(toPoint(1)) - CDbl(fromPoint(1))}
            Transform(Function(p) {p(0) + d(0), p(1) + d(1)})
        End Sub

        Public Sub ScaleEntity(basePoint As Object, scaleFactor As Double)
            Dim b = {CDbl(basePoint(0)), CDbl(basePoint(1))}
            Transform(Function(p) {b(0) + (p(0) - b(0)) * scaleFactor, b(1) + (p(1) - b(1)) * scaleFactor})
            Height *= scaleFactor
            Radius *= scaleFactor
            MajorRadius *= scaleFactor
            MinorRadius *= scaleFactor
        End Sub

        Private Sub Transform(f As Func(Of Double(), Double()))
            For Each e In {Me}.Concat(Attributes)
                e._point = Moved(e._point, f)
                e.TextAlignmentPoint = Moved(Point3(e.TextAlignmentPoint), f)
                e.Center = Moved(Point3(e.Center), f)
                For i = 0 To e.VertexCount - 1
                    Dim v = f(e.Vertex(i))
                    e._coordinates(i * e.Stride) = v(0)
                    e._coordinates(i * e.Stride + 1) = v(1)
                Next
            Next
        End Sub

        Private Shared Function Moved(p As Double(), f As Func(Of Double(), Double())) As Double()
            Dim v = f(p)
            Return {v(0), v(1), p(2)}
        End Function

        ''' <summary>A copy in the same space, with a handle of its own.</summary>
        Public Function Copy() As CadEntity
            Dim c = Clone(ObjectName)
            Space.Append(c)
            Return c
        End Function

        Private Function Clone(kind As String) As CadEntity
            Dim c = DirectCast(MemberwiseClone(), CadEntity)
            c.ObjectName = kind
            c._point = CType(_point.Clone, Double())
            c._coordinates = CType(_coordinates.Clone, Double())
            c.Attributes = Attributes.Select(Function(a) a.Clone(a.ObjectName)).ToList
            c.DynamicProperties = CadDynamicProperty.Copies(DynamicProperties)
            ' A copy has its own XData and extension dictionary, with the records of the original.
            c.XData = New Dictionary(Of String, Object())(XData, StringComparer.OrdinalIgnoreCase)
            c._dictionary = Nothing
            For i = 0 To If(_dictionary Is Nothing, 0, _dictionary.Count) - 1
                Dim types As Object = Nothing, values As Object = Nothing
                _dictionary(i).GetXRecordData(types, values)
                c.GetExtensionDictionary().AddXRecord(_dictionary(i).Name).SetXRecordData(types, values)
            Next
            Return c
        End Function

        ''' <summary>
        ''' The parts, added to the same space while the entity stays: a polyline gives its segments
        ''' as lines, a block reference its attribute definitions, with the values it holds.
        ''' </summary>
        Public Function Explode() As Object
            Dim parts As New List(Of CadEntity)
            If ObjectName = "AcDbBlockReference" Then
                For Each a In Attributes
                    parts.Add(a.Clone("AcDbAttributeDefinition"))
                Next
            Else
                Dim n = VertexCount - If(Closed, 0, 1)
                For i = 0 To n - 1
                    Dim line As New CadEntity(_doc, "AcDbLine") With {.Layer = Layer, .Color = Color}
                    line._coordinates = Point3(Vertex(i)).Concat(Point3(Vertex((i + 1) Mod VertexCount))).ToArray
                    parts.Add(line)
                Next
            End If
            For Each p In parts
                Space.Append(p)
            Next
            Return parts.Cast(Of Object).ToArray
        End Function

        ''' <summary>XData is kept by application: the 1001 entry of the group codes names it.</summary>
        Public Sub SetXData(xdataType As Object, xdataValue As Object)
            Dim types = DirectCast(xdataType, Array).Cast(Of Object).ToArray
            Dim values = DirectCast(xdataValue, Array).Cast(Of Object).ToArray
            XData(CStr(values(Array.IndexOf(types.Select(Function(t) CInt(t)).ToArray, 1001)))) = {types, values}
        End Sub

        Public Sub GetXData(appName As String, ByRef xdataType As Object, ByRef xdataValue As Object)
            Dim data As Object() = Nothing
            If XData.TryGetValue(appName, data) Then
                xdataType = DirectCast(data(0), Object()).Select(Function(t) CShort(t)).ToArray
                xdataValue = CType(data(1), Object()).Clone
            Else
                xdataType = Nothing
                xdataValue = Nothing
            End If
        End Sub

        ''' <summary>The drawing the entity belongs to, which stands for its database here.</summary>
        Public ReadOnly Property Database As CadDocument
            Get
                Return _doc
            End Get
        End Property

        Public Function GetExtensionDictionary() As CadDictionary
            If _dictionary Is Nothing Then _dictionary = New CadDictionary("")
            Return _dictionary
        End Function

        ' Tables
        Public Sub SetText(row As Integer, column As Integer, text As String)
            Cells(row & "," & column) = text
        End Sub

        Public Function GetText(row As Integer, column As Integer) As String
            Dim text As String = ""
            Cells.TryGetValue(row & "," & column, text)
            Return text
        End Function

        Public Sub SetCellAlignment(row As Integer, column As Integer, cellAlignment As Integer)
        End Sub

        Public Sub SetTextRotation(row As Integer, column As Integer, textRotation As Integer)
        End Sub

        ''' <summary>Inserts rows before the given one; the cells below move down.</summary>
        Public Sub InsertRows(row As Integer, rowHeight As Double, count As Integer)
            For Each key In Cells.Keys.ToList.OrderByDescending(Function(k) CInt(k.Split(","c)(0)))
                Dim rc = key.Split(","c)
                If CInt(rc(0)) >= row Then
                    Cells((CInt(rc(0)) + count) & "," & rc(1)) = Cells(key)
                    Cells.Remove(key)
                End If
            Next
            Rows += count
        End Sub

        Public Sub InsertColumns(column As Integer, columnWidth As Double, count As Integer)
            For Each key In Cells.Keys.ToList.OrderByDescending(Function(k) CInt(k.Split(","c)(1)))
                Dim rc = key.Split(","c)
                If CInt(rc(1)) >= column Then
                    Cells(rc(0) & "," & (CInt(rc(1)) + count)) = Cells(key)
                    Cells.Remove(key)
                End If
            Next
            Columns += count
        End Sub

        Public Sub RecomputeTableBlock(forceUpdate As Boolean)
        End Sub

        Public Sub SetDoglegDirection(leaderIndex As Integer, direction As Object)
        End Sub

        ' Selection by window: the entity's points
        Friend Function Points() As IEnumerable(Of Double())
            Dim pts As New List(Of Double()) From {_point}
            For i = 0 To VertexCount - 1
                pts.Add(Vertex(i))
            Next
            If Radius > 0 OrElse MajorRadius > 0 Then pts.Add(Point3(Center))
            Return pts
        End Function

        Friend Shared Function Point3(value As Object) As Double()
            Dim a = DirectCast(value, Array).Cast(Of Object).Select(Function(v) CDbl(v)).ToList
            Do While a.Count < 3
                a.Add(0)
            Loop
            Return a.Take(3).ToArray
        End Function

        Private Shared Function Distance(a As Double(), b As Double()) As Double
            Return Math.Sqrt((b(0) - a(0)) ^ 2 + (b(1) - a(1)) ^ 2)
        End Function

        ' The listing: one ENTITY line of name=value fields (line breaks as ⏎), then ATTRIB, DYNPROP,
        ' XDATA, CELL lines and the XRECORD lines of its extension dictionary (line breaks as ⏎).
        Private Shared ReadOnly Fields As String() = {"Layer", "Color", "Linetype", "Lineweight", "Name", "TextString", "TagString",
            "InsertionPoint", "TextAlignmentPoint", "Height", "Width", "Rotation", "Alignment", "StyleName", "Coordinates",
            "Closed", "Center", "Radius", "StartAngle", "EndAngle", "MajorRadius", "MinorRadius", "ImageFile", "ImageHeight",
            "TextOverride", "Rows", "Columns", "Invisible", "Visible", "Path"}

        ' An attribute's line keeps, after its tag, text and visibility, the fields a drawing opened again needs.
        Private Shared ReadOnly AttributeFields As String() = {"Layer", "InsertionPoint", "TextAlignmentPoint", "Height", "Rotation"}

        Friend Function Listing() As List(Of String)
            Dim lines As New List(Of String)
            Dim f As New List(Of String) From {"ENTITY", Handle, ObjectName, If(Space Is Nothing, "", Space.Name)}
            lines.Add(String.Join(vbTab, f.Concat(FieldTexts(Fields))))
            For Each a In Attributes
                lines.Add(String.Join(vbTab, {"", "ATTRIB", a.TagString, a.TextString, If(a.Invisible, "invisible", "")}.Concat(a.FieldTexts(AttributeFields))))
            Next
            For Each p In DynamicProperties
                lines.Add(p.ListingLine)
            Next
            For Each x In XData
                lines.Add(vbTab & "XDATA" & vbTab & x.Key & vbTab & CadDocument.ValueText(x.Value(0)) & vbTab & CadDocument.ValueText(x.Value(1)))
            Next
            For Each c In Cells
                lines.Add(vbTab & "CELL" & vbTab & c.Key & vbTab & c.Value)
            Next
            For k = 0 To If(_dictionary Is Nothing, 0, _dictionary.Count) - 1
                Dim types As Object = Nothing, values As Object = Nothing
                _dictionary(k).GetXRecordData(types, values)
                lines.Add(vbTab & "XRECORD" & vbTab & _dictionary(k).Name & vbTab & CadDocument.ValueText(types) & vbTab &
                          String.Join(vbTab, DirectCast(values, Object()).Select(Function(v) CadDocument.ValueText(v).Replace(vbCr, "").Replace(vbLf, "⏎"))))
            Next
            Return lines
        End Function

        ' The name=value fields of the given properties: the layer, and each that differs from a new entity's.
        Private Function FieldTexts(names As String()) As List(Of String)
            Dim blank As New CadEntity(_doc, ObjectName)
            Dim f As New List(Of String)
            For Each p In names
                Dim v = CadDocument.ValueText(CallByName(Me, p, CallType.Get))
                If p = "Layer" OrElse v <> CadDocument.ValueText(CallByName(blank, p, CallType.Get)) Then f.Add(p & "=" & v.Replace(vbCrLf, "⏎").Replace(vbLf, "⏎"))
            Next
            Return f
        End Function

        Private Sub ReadFields(fields As IEnumerable(Of String))
            For Each field In fields
                Dim i = field.IndexOf("="c)
                Dim name = field.Substring(0, i), value = field.Substring(i + 1).Replace("⏎", vbCrLf)
                Select Case name
                    Case "InsertionPoint", "TextAlignmentPoint", "Center", "Coordinates"
                        CallByName(Me, name, CallType.Let, If(value = "", New Double() {}, CadDocument.Point(value)))
                    Case "Height", "Width", "Rotation", "Radius", "StartAngle", "EndAngle", "MajorRadius", "MinorRadius", "ImageHeight"
                        CallByName(Me, name, CallType.Let, Double.Parse(value, CultureInfo.InvariantCulture))
                    Case Else
                        CallByName(Me, name, CallType.Let, value)
                End Select
            Next
        End Sub

        Friend Shared Function FromListing(doc As CadDocument, f As String()) As CadEntity
            Dim ent As New CadEntity(doc, f(2))
            ent.ReadFields(f.Skip(4))
            Dim space = If(f(3) = "*Paper_Space", doc.PaperSpace, doc.ModelSpace)
            space.Entities.Add(ent)
            ent.Space = space
            doc.Register(ent, f(1))
            Return ent
        End Function

        Friend Sub ReadDetail(f As String())
            Select Case f(1)
                Case "ATTRIB"
                    Dim a As New CadEntity(_doc, "AcDbAttribute") With {.TagString = f(2), .TextString = f(3), .Invisible = f.Length > 4 AndAlso f(4) = "invisible", .Layer = Layer}
                    a.ReadFields(f.Skip(5))
                    Attributes.Add(a)
                Case "DYNPROP"
                    DynamicProperties.Add(CadDynamicProperty.FromListing(f))
                Case "XDATA"
                    XData(f(2)) = {f(3).Split(","c).Cast(Of Object).ToArray, f(4).Split(","c).Cast(Of Object).ToArray}
                Case "CELL"
                    Cells(f(2)) = f(3)
                Case "XRECORD"
                    GetExtensionDictionary().AddXRecord(f(2)).SetXRecordData(f(3).Split(","c), f.Skip(4).Select(Function(v) v.Replace("⏎", vbLf)).ToArray)
            End Select
        End Sub
    End Class

    ''' <summary>
    ''' The attributes or dynamic properties of a block reference: read by index, through Item and
    ''' Length as the program reads the array the CAD hands over.
    ''' </summary>
    Public Class CadItems
        Implements IEnumerable
        Private ReadOnly _items As Object()

        Friend Sub New(items As IEnumerable)
            _items = items.Cast(Of Object).ToArray
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As Object
            Get
                Return _items(index)
            End Get
        End Property

        Public ReadOnly Property Length As Integer
            Get
                Return _items.Length
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.GetEnumerator
        End Function
    End Class

    ''' <summary>
    ''' A dynamic block property: its name and current value. A distance property follows the X and
    ''' Y properties of its end grip (GripNames), as a CAD derives it: its value is the distance from
    ''' the insertion point to the grip, e.g. grip (60, 80) gives 100. An angle property (ANGLE after
    ''' the grip names) is the direction to the grip in radians, 0 to 2π, as a CAD's polar parameter.
    ''' A point property (POINT after the names of a length and an angle property) is the point that
    ''' length along that angle from the insertion point, e.g. length 100 at π/2 gives (0, 100, 0).
    ''' </summary>
    Public Class CadDynamicProperty
        Public ReadOnly Property PropertyName As String
        Private _value As Object
        Friend GripNames As String()
        Friend IsAngle As Boolean
        Friend IsPoint As Boolean
        Private _grips As CadDynamicProperty()

        Public Property Value As Object
            Get
                If _grips Is Nothing Then Return _value
                If IsPoint Then Return {CDbl(_grips(0).Value) * Math.Cos(CDbl(_grips(1).Value)), CDbl(_grips(0).Value) * Math.Sin(CDbl(_grips(1).Value)), 0.0}
                If IsAngle Then
                    Dim a = Math.Atan2(CDbl(_grips(1).Value), CDbl(_grips(0).Value))
                    Return If(a < 0, a + 2 * Math.PI, a)
                End If
                Return Math.Sqrt(CDbl(_grips(0).Value) ^ 2 + CDbl(_grips(1).Value) ^ 2)
            End Get
            Set(value As Object)
                _value = value
            End Set
        End Property

        Friend Sub New(name As String, value As Object)
            PropertyName = name
            Me.Value = value
        End Sub

        ''' <summary>A DYNPROP line: name, value, and a distance property's two grip names.</summary>
        Friend Shared Function FromListing(f As String()) As CadDynamicProperty
            Return New CadDynamicProperty(f(2), CadDocument.ValueOf(If(f.Length > 3, f(3), ""))) With {.GripNames = If(f.Length > 5, {f(4), f(5)}, Nothing), .IsAngle = f.Length > 6 AndAlso f(6) = "ANGLE", .IsPoint = f.Length > 6 AndAlso f(6) = "POINT"}
        End Function

        Friend Function ListingLine() As String
            Return vbTab & "DYNPROP" & vbTab & PropertyName & vbTab & CadDocument.ValueText(Value) & If(GripNames Is Nothing, "", vbTab & String.Join(vbTab, GripNames)) & If(IsAngle, vbTab & "ANGLE", "") & If(IsPoint, vbTab & "POINT", "")
        End Function

        ''' <summary>The properties of a new block reference or copy: distance properties follow the copies of their grips.</summary>
        Friend Shared Function Copies(list As List(Of CadDynamicProperty)) As List(Of CadDynamicProperty)
            Dim c = list.Select(Function(p) New CadDynamicProperty(p.PropertyName, p.Value) With {.GripNames = p.GripNames, .IsAngle = p.IsAngle, .IsPoint = p.IsPoint}).ToList
            For Each p In c.Where(Function(x) x.GripNames IsNot Nothing)
                p._grips = p.GripNames.Select(Function(n) c.First(Function(g) g.PropertyName = n)).ToArray
            Next
            Return c
        End Function
    End Class

    ''' <summary>A true colour: red, green and blue.</summary>
    Public Class CadColor
        Public Property Red As Integer
        Public Property Green As Integer
        Public Property Blue As Integer

        Public Sub SetRGB(r As Integer, g As Integer, b As Integer)
            Red = r
            Green = g
            Blue = b
        End Sub
    End Class

End Namespace
