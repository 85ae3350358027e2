' Stand-in for the CAD host: model and paper space, block definitions, and the named tables of a
' drawing (layers, text styles, dictionaries, groups, layouts).
Imports System.Runtime.InteropServices

Namespace TELREVAN.CadStub

    ''' <summary>Model or paper space: the entities, and the Add methods that draw them.</summary>
    Public Class CadSpace
        Implements IEnumerable

        Private ReadOnly _doc As CadDocument
        Friend ReadOnly Entities As New List(Of CadEntity)
        Public ReadOnly Property Name As String

        Friend Sub New(doc As CadDocument, spaceName As String)
            _doc = doc
            Name = spaceName
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Entities.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As CadEntity
            Get
                Return Entities(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Entities.ToList.GetEnumerator
        End Function

        Friend Function Append(ent As CadEntity) As CadEntity
            ent.Space = Me
            If ent.Layer = "" Then ent.Layer = _doc.ActiveLayer.Name
            Entities.Add(ent)
            Return _doc.Register(ent)
        End Function

        Private Function NewEntity(kind As String) As CadEntity
            Return New CadEntity(_doc, kind) With {.Layer = _doc.ActiveLayer.Name}
        End Function

        Public Function AddLine(startPoint As Object, endPoint As Object) As CadEntity
            Dim e = NewEntity("AcDbLine")
            e.Coordinates = CadEntity.Point3(startPoint).Concat(CadEntity.Point3(endPoint)).ToArray
            e.InsertionPoint = startPoint
            Return Append(e)
        End Function

        Public Function AddPoint(point As Object) As CadEntity
            Dim e = NewEntity("AcDbPoint")
            e.Coordinates = CadEntity.Point3(point)
            e.InsertionPoint = point
            Return Append(e)
        End Function

        Public Function AddText(textString As String, insertionPoint As Object, height As Double) As CadEntity
            Dim e = NewEntity("AcDbText")
            e.TextString = textString
            e.InsertionPoint = insertionPoint
            e.Height = height
            Return Append(e)
        End Function

        Public Function AddMText(insertionPoint As Object, width As Double, text As String) As CadEntity
            Dim e = NewEntity("AcDbMText")
            e.TextString = text
            e.InsertionPoint = insertionPoint
            e.Width = width
            Return Append(e)
        End Function

        Public Function AddArc(center As Object, radius As Double, startAngle As Double, endAngle As Double) As CadEntity
            Dim e = NewEntity("AcDbArc")
            e.Center = CadEntity.Point3(center)
            e.Radius = radius
            e.StartAngle = startAngle
            e.EndAngle = endAngle
            Return Append(e)
        End Function

        Public Function AddEllipse(center As Object, majorAxis As Object, radiusRatio As Double) As CadEntity
            Dim e = NewEntity("AcDbEllipse")
            e.Center = CadEntity.Point3(center)
            e.MajorRadius = Math.Sqrt(CDbl(majorAxis(0)) ^ 2 + CDbl(majorAxis(1)) ^ 2)
            e.MinorRadius = e.MajorRadius * radiusRatio
            Return Append(e)
        End Function

        Public Function AddPolyline(verticesList As Object) As CadEntity
            Dim e = NewEntity("AcDb2dPolyline")
            e.Coordinates = verticesList
            Return Append(e)
        End Function

        Public Function AddLightWeightPolyline(verticesList As Object) As CadEntity
            Dim e = NewEntity("AcDbPolyline")
            e.Coordinates = verticesList
            Return Append(e)
        End Function

        Public Function AddRaster(imageFileName As String, insertionPoint As Object, scaleFactor As Double, rotationAngle As Double) As CadEntity
            If Not IO.File.Exists(imageFileName) Then Throw New COMException("Нет файла " & imageFileName)
            Dim e = NewEntity("AcDbRasterImage")
            e.ImageFile = imageFileName
            e.InsertionPoint = insertionPoint
            e.ImageHeight = scaleFactor
            e.Rotation = rotationAngle
            Return Append(e)
        End Function

        Public Function AddMLeader(pointsArray As Object, ByRef leaderLineIndex As Object) As CadEntity
            Dim e = NewEntity("AcDbMLeader")
            e.Coordinates = pointsArray
            e.InsertionPoint = CadEntity.Point3(pointsArray)
            leaderLineIndex = 0
            Return Append(e)
        End Function

        Public Function AddDimRotated(extLine1Point As Object, extLine2Point As Object, dimLineLocation As Object, rotationAngle As Double) As CadEntity
            Dim e = NewEntity("AcDbRotatedDimension")
            e.Coordinates = CadEntity.Point3(extLine1Point).Concat(CadEntity.Point3(extLine2Point)).ToArray
            e.InsertionPoint = dimLineLocation
            e.Rotation = rotationAngle
            Return Append(e)
        End Function

        Public Function AddDimAngular(angleVertex As Object, firstEndPoint As Object, secondEndPoint As Object, textPoint As Object) As CadEntity
            Dim e = NewEntity("AcDb2LineAngularDimension")
            e.Coordinates = CadEntity.Point3(angleVertex).Concat(CadEntity.Point3(firstEndPoint)).Concat(CadEntity.Point3(secondEndPoint)).ToArray
            e.InsertionPoint = textPoint
            Return Append(e)
        End Function

        ''' <summary>
        ''' A reference to a block defined in the drawing; it gets the block's attributes with their
        ''' default values and its dynamic properties. A drawing file given by its path is first
        ''' defined as a block of its name, bringing its block definitions. A block the drawing lacks
        ''' is refused.
        ''' </summary>
        Public Function InsertBlock(insertionPoint As Object, name As String, xScale As Double, yScale As Double, zScale As Double, rotation As Double) As CadEntity
            Dim block As CadBlock = Nothing
            If IO.Path.GetExtension(name).ToLower = ".dwg" AndAlso IO.File.Exists(name) Then _doc.InsertFile(name)
            If Not _doc.Blocks.TryGetValue(IO.Path.GetFileNameWithoutExtension(name), block) Then
                Throw New COMException("В чертеже нет блока " & name)
            End If
            Dim e = NewEntity("AcDbBlockReference")
            e.Name = block.Name
            e.InsertionPoint = insertionPoint
            e.Rotation = rotation
            Append(e)
            For Each a In block.AttributeDefinitions
                Dim attr As New CadEntity(_doc, "AcDbAttribute") With {.TagString = a.TagString, .TextString = a.TextString, .Invisible = a.Invisible, .Layer = e.Layer}
                attr.InsertionPoint = insertionPoint
                attr.TextAlignmentPoint = insertionPoint
                e.Attributes.Add(_doc.Register(attr))
            Next
            e.DynamicProperties = CadDynamicProperty.Copies(block.DynamicProperties)
            _doc.LastAdded = e
            Return e
        End Function
    End Class

    ''' <summary>A block definition: its attribute definitions and dynamic properties, in order.</summary>
    Public Class CadBlock
        Public ReadOnly Property Name As String
        Friend ReadOnly AttributeDefinitions As New List(Of CadEntity)
        Friend ReadOnly DynamicProperties As New List(Of CadDynamicProperty)

        Friend Sub New(blockName As String)
            Name = blockName
        End Sub

        Friend Sub Read(f As String())
            If f(1) = "ATTDEF" Then
                AttributeDefinitions.Add(New CadEntity(Nothing, "AcDbAttributeDefinition") With {.TagString = f(2), .TextString = If(f.Length > 3, f(3), ""), .Invisible = f.Length > 4 AndAlso f(4) = "invisible"})
            ElseIf f(1) = "DYNPROP" Then
                DynamicProperties.Add(CadDynamicProperty.FromListing(f))
            End If
        End Sub
    End Class

    ''' <summary>A named table of a drawing: Item by index or name, Add, Count.</summary>
    Public Class CadTable(Of T As CadNamed)
        Implements IEnumerable

        Private ReadOnly _list As New List(Of T)
        Private ReadOnly _create As Func(Of String, T)

        Friend Sub New(create As Func(Of String, T))
            _create = create
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Object) As T
            Get
                If TypeOf index Is String Then
                    Dim found = _list.FirstOrDefault(Function(x) String.Equals(x.Name, CStr(index), StringComparison.OrdinalIgnoreCase))
                    If found Is Nothing Then Throw New COMException("Нет ключа " & CStr(index))
                    Return found
                End If
                Return _list(CInt(index))
            End Get
        End Property

        ''' <summary>Adds the named item, or gives the one of that name already there.</summary>
        Public Function Add(name As String) As T
            Dim found = _list.FirstOrDefault(Function(x) String.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase))
            If found IsNot Nothing Then Return found
            Dim created = _create(name)
            _list.Add(created)
            Return created
        End Function

        Public Function GetName(obj As CadNamed) As String
            Return obj.Name
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.ToList.GetEnumerator
        End Function
    End Class

    Public Class CadNamed
        Public Property Name As String

        Public Sub New(itemName As String)
            Name = itemName
        End Sub
    End Class

    Public Class CadLayer
        Inherits CadNamed
        Public Property Lock As Boolean
        Public Property LayerOn As Boolean = True
        Public Property Color As Integer = 7
        Public Property TrueColor As New CadColor
        Public Property Linetype As String = "Continuous"
        Public Property Lineweight As Integer = -3

        Public Sub New(itemName As String)
            MyBase.New(itemName)
        End Sub
    End Class

    Public Class CadTextStyle
        Inherits CadNamed
        Public Property Height As Double

        Public Sub New(itemName As String)
            MyBase.New(itemName)
        End Sub
    End Class

    Public Class CadLayout
        Inherits CadNamed
        Public Property Block As CadSpace
        Public Property ConfigName As String = "None"
        Public Property StyleSheet As String = ""
        Public Property PlotType As Integer
        Friend Window As Double()

        Public Sub SetWindowToPlot(lowerLeft As Object, upperRight As Object)
            Window = {CDbl(lowerLeft(0)), CDbl(lowerLeft(1)), CDbl(upperRight(0)), CDbl(upperRight(1))}
        End Sub

        Public Sub New(itemName As String)
            MyBase.New(itemName)
        End Sub
    End Class

    ''' <summary>A group: named entities.</summary>
    Public Class CadGroup
        Inherits CadNamed
        Friend ReadOnly Members As New List(Of CadEntity)

        Public Sub New(itemName As String)
            MyBase.New(itemName)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Members.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As CadEntity
            Get
                Return Members(index)
            End Get
        End Property
    End Class

    ''' <summary>A dictionary of extension records by name.</summary>
    Public Class CadDictionary
        Inherits CadNamed
        Private ReadOnly _records As New Dictionary(Of String, CadXRecord)(StringComparer.OrdinalIgnoreCase)

        Public Sub New(itemName As String)
            MyBase.New(itemName)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _records.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Object) As CadXRecord
            Get
                If TypeOf index Is String Then Return GetObject(CStr(index))
                Return _records.Values(CInt(index))
            End Get
        End Property

        Public Function AddXRecord(keyword As String) As CadXRecord
            Dim record As CadXRecord = Nothing
            If Not _records.TryGetValue(keyword, record) Then
                record = New CadXRecord(Me, keyword)
                _records(keyword) = record
            End If
            Return record
        End Function

        Public Function GetObject(keyword As String) As CadXRecord
            Dim record As CadXRecord = Nothing
            If Not _records.TryGetValue(keyword, record) Then Throw New COMException("Нет ключа " & keyword)
            Return record
        End Function

        Public Function GetName(obj As CadXRecord) As String
            Return obj.Name
        End Function

        Friend Sub Remove(record As CadXRecord)
            _records.Remove(record.Name)
        End Sub
    End Class

    Public Class CadXRecord
        Inherits CadNamed
        Private ReadOnly _owner As CadDictionary
        Private _types As Short() = {}
        Private _values As Object() = {}

        Friend Sub New(owner As CadDictionary, itemName As String)
            MyBase.New(itemName)
            _owner = owner
        End Sub

        Public Sub SetXRecordData(xRecordDataType As Object, xRecordData As Object)
            _types = DirectCast(xRecordDataType, Array).Cast(Of Object).Select(Function(t) CShort(t)).ToArray
            _values = DirectCast(xRecordData, Array).Cast(Of Object).ToArray
        End Sub

        Public Sub GetXRecordData(ByRef xRecordDataType As Object, ByRef xRecordData As Object)
            xRecordDataType = _types.Clone
            xRecordData = _values.Clone
        End Sub

        Public Sub Delete()
            _owner.Remove(Me)
        End Sub
    End Class

End Namespace
