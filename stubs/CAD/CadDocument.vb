' Stand-in for the CAD host: one drawing held in memory. Its file (Open, Save, SaveAs) is a plain
' text listing, one line a block definition, entity or setting, with tab-separated fields. A
' DYNPROP line with two more fields, the names of the X and Y properties of an end grip, declares a
' distance property (DYNPROP<tab>Параметр0<tab>0<tab>Параметр61<tab>Параметр62): its value is the
' distance from the insertion point to that grip, as a CAD derives it.
' ANGLE after the two grip names declares the angle property of the same polar parameter: the
' direction to the grip in radians. POINT after the names of a length and an angle property declares a
' point property: the point that length along that angle from the insertion point.
Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices

Namespace TELREVAN.CadStub

    Public Class CadDocument
        Friend Const Header As String = "TELREVAN CAD stand-in drawing"

        Private ReadOnly _app As CadApplication
        Private ReadOnly _handles As New Dictionary(Of String, CadEntity)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly _variables As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Private _nextHandle As Integer = &H100
        Friend ReadOnly Blocks As New Dictionary(Of String, CadBlock)(StringComparer.OrdinalIgnoreCase)
        Friend ReadOnly Commands As New List(Of String)
        Friend LastAdded As CadEntity
        Friend View As Double()

        Public ReadOnly Property ModelSpace As CadSpace
        Public ReadOnly Property PaperSpace As CadSpace
        Public ReadOnly Property Utility As CadUtility
        Public ReadOnly Property SelectionSets As CadSelectionSets
        Private ReadOnly _pickfirst As CadSelectionSet

        ''' <summary>
        ''' What the person has selected in the drawing. A picks answer "PICKFIRST handle ..." that
        ''' comes next is that selection, made when the program next looks at it.
        ''' </summary>
        Public ReadOnly Property PickfirstSelectionSet As CadSelectionSet
            Get
                Dim picked = CadUtility.Selection(AddressOf Holds)
                If picked IsNot Nothing Then
                    _pickfirst.Clear()
                    _pickfirst.AddItems(picked.Select(Function(h) HandleToObject(h)).ToArray)
                End If
                Return _pickfirst
            End Get
        End Property
        Public ReadOnly Property Layers As CadTable(Of CadLayer)
        Public ReadOnly Property TextStyles As CadTable(Of CadTextStyle)
        Public ReadOnly Property Dictionaries As CadTable(Of CadDictionary)
        Public ReadOnly Property Groups As CadTable(Of CadGroup)
        Public ReadOnly Property Layouts As CadTable(Of CadLayout)
        Public ReadOnly Property SummaryInfo As New CadSummaryInfo
        Public Property Name As String
        Public Property FullName As String = ""
        Public Property Saved As Boolean = True
        Public Property ActiveLayer As CadLayer
        Public Property ActiveLayout As CadLayout
        Public ReadOnly Property Plot As New CadPlot(Me)
        ''' <summary>1 while model space is current, 0 for paper space.</summary>
        Public Property ActiveSpace As Integer = 1

        Friend Sub New(app As CadApplication, docName As String)
            _app = app
            Name = docName
            ModelSpace = New CadSpace(Me, "*Model_Space")
            PaperSpace = New CadSpace(Me, "*Paper_Space")
            Utility = New CadUtility(Me)
            SelectionSets = New CadSelectionSets(Me)
            _pickfirst = New CadSelectionSet(Me, "PICKFIRST")
            Layers = New CadTable(Of CadLayer)(Function(n) New CadLayer(n))
            TextStyles = New CadTable(Of CadTextStyle)(Function(n) New CadTextStyle(n))
            Dictionaries = New CadTable(Of CadDictionary)(Function(n) New CadDictionary(n))
            Groups = New CadTable(Of CadGroup)(Function(n) New CadGroup(n))
            Layouts = New CadTable(Of CadLayout)(Function(n) New CadLayout(n))
            ActiveLayer = Layers.Add("0")
            TextStyles.Add("Standard")
            Layouts.Add("Model").Block = ModelSpace
            Layouts.Add("Layout1").Block = PaperSpace
        End Sub

        Public ReadOnly Property Application As CadApplication
            Get
                Return _app
            End Get
        End Property

        Public ReadOnly Property Path As String
            Get
                Return If(FullName = "", "", IO.Path.GetDirectoryName(FullName))
            End Get
        End Property

        Public Function HandleToObject(handle As String) As CadEntity
            Dim ent As CadEntity = Nothing
            If handle Is Nothing OrElse Not _handles.TryGetValue(handle, ent) Then
                Throw New COMException("Неверный дескриптор объекта: " & handle)
            End If
            Return ent
        End Function

        Friend Function Holds(handle As String) As Boolean
            Return _handles.ContainsKey(handle)
        End Function

        Friend Function Register(ent As CadEntity, Optional handle As String = Nothing) As CadEntity
            If handle Is Nothing Then
                handle = Hex(_nextHandle)
                _nextHandle += 1
            Else
                _nextHandle = Math.Max(_nextHandle, Convert.ToInt32(handle, 16) + 1)
            End If
            ent.Handle = handle
            _handles(handle) = ent
            LastAdded = ent
            Saved = False
            Return ent
        End Function

        Friend Sub Unregister(ent As CadEntity)
            _handles.Remove(ent.Handle)
            Saved = False
        End Sub

        Public Function GetVariable(name As String) As Object
            Dim value As Object = Nothing
            If _variables.TryGetValue(name, value) Then Return value
            Return CShort(0)
        End Function

        Public Sub SetVariable(name As String, value As Object)
            _variables(name) = value
        End Sub

        ''' <summary>
        ''' The stand-in runs no commands; it keeps them in the listing. A _SELECT answered with
        ''' (handent "…") entities leaves them selected (PICKFIRST), as the program reads the
        ''' selection back after it.
        ''' </summary>
        Public Sub SendCommand(command As String)
            Commands.Add(command.Replace(vbCr, "⏎").Replace(ChrW(27), "⎋"))
            If command.StartsWith("_.MEASURE", StringComparison.OrdinalIgnoreCase) Then Measure(command)
            If command.StartsWith("_REVERSE", StringComparison.OrdinalIgnoreCase) Then Reverse(command)
            If Not command.StartsWith("_SELECT", StringComparison.OrdinalIgnoreCase) Then Return
            Dim picked = Text.RegularExpressions.Regex.Matches(command, "\(handent\s+""([^""]+)""\)").Cast(Of Text.RegularExpressions.Match).Select(Function(m) HandleToObject(m.Groups(1).Value)).ToArray
            _pickfirst.Clear()
            _pickfirst.AddItems(picked)
        End Sub

        ' _.MEASURE⏎(handent "h")⏎interval, or _.measure (handent "h")⏎_Y⏎interval⏎ (an answer that is no
        ' length is asked again): a point object on the current layer at every interval along the
        ' polyline from its start, its end left out, as the CAD command does.
        Private Sub Measure(command As String)
            Dim line As CadEntity = HandleToObject(Text.RegularExpressions.Regex.Match(command, "handent\s+""([^""]+)""").Groups(1).Value)
            Dim pitch As Double
            command.Split(vbCr(0)).First(Function(f) Double.TryParse(f, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, pitch))
            Dim count = CType(line.Coordinates, Double()).Length \ If(line.ObjectName = "AcDbPolyline", 2, 3)
            Dim walked = 0.0, nextAt = pitch
            For i = 1 To count - 1
                Dim a = CType(line.Coordinate(i - 1), Double()), b = CType(line.Coordinate(i), Double())
                Dim segment = Math.Sqrt((b(0) - a(0)) ^ 2 + (b(1) - a(1)) ^ 2)
                Do While pitch > 0 AndAlso nextAt < walked + segment - 0.000001
                    Dim k = (nextAt - walked) / segment
                    ModelSpace.AddPoint(New Double() {a(0) + k * (b(0) - a(0)), a(1) + k * (b(1) - a(1)), 0})
                    nextAt += pitch
                Loop
                walked += segment
            Next
        End Sub

        ' _REVERSE⏎(handent "h"): the polyline's vertices in the reverse order, as the CAD command turns it.
        Private Sub Reverse(command As String)
            Dim line As CadEntity = HandleToObject(Text.RegularExpressions.Regex.Match(command, "handent\s+""([^""]+)""").Groups(1).Value)
            Dim count = CType(line.Coordinates, Double()).Length \ If(line.ObjectName = "AcDbPolyline", 2, 3)
            line.Coordinates = Enumerable.Range(0, count).Reverse.SelectMany(Function(i) CType(line.Coordinate(i), Double())).ToArray
        End Sub

        Public Sub Regen(which As Object)
        End Sub

        Public Sub Activate()
            _app.Documents.Active = Me
        End Sub

        ''' <summary>True while this is the active drawing.</summary>
        Public ReadOnly Property Active As Boolean
            Get
                Return _app.Documents.Active Is Me
            End Get
        End Property

        Public Sub PurgeAll()
            Dim used = New HashSet(Of String)(AllEntities.Where(Function(e) e.ObjectName = "AcDbBlockReference").Select(Function(e) e.Name), StringComparer.OrdinalIgnoreCase)
            For Each unused In Blocks.Keys.Where(Function(k) Not used.Contains(k)).ToList
                Blocks.Remove(unused)
            Next
        End Sub

        Public Sub Save()
            If FullName = "" Then FullName = IO.Path.GetFullPath(Name)
            SaveAs(FullName)
        End Sub

        Public Sub SaveAs(fileName As String, Optional fileType As Object = Nothing, Optional securityParams As Object = Nothing)
            File.WriteAllLines(fileName, Listing(), System.Text.Encoding.UTF8)
            FullName = IO.Path.GetFullPath(fileName)
            Name = IO.Path.GetFileName(fileName)
            Saved = True
        End Sub

        Public Sub Close(Optional saveChanges As Object = Nothing, Optional fileName As Object = Nothing)
            If saveChanges IsNot Nothing AndAlso CBool(saveChanges) Then
                If fileName IsNot Nothing AndAlso CStr(fileName) <> "" Then SaveAs(CStr(fileName)) Else Save()
            End If
            _app.Documents.Closed(Me)
        End Sub

        Friend Function AllEntities() As IEnumerable(Of CadEntity)
            Return ModelSpace.Entities.Concat(PaperSpace.Entities)
        End Function

        ' The file: a header, then LAYER lines, BLOCK lines (each followed by its ATTDEF and DYNPROP lines),
        ' SUMMARY, SUBJECT, VAR and COMMAND lines, and one ENTITY line an entity, followed by its ATTRIB,
        ' DYNPROP, XDATA and CELL lines.
        Friend Function Listing() As List(Of String)
            Dim lines As New List(Of String) From {Header}
            For Each l As CadLayer In Layers
                lines.Add("LAYER" & vbTab & l.Name)
            Next
            For Each b In Blocks.Values
                lines.Add("BLOCK" & vbTab & b.Name)
                For Each a In b.AttributeDefinitions
                    lines.Add(vbTab & "ATTDEF" & vbTab & a.TagString & vbTab & a.TextString & vbTab & If(a.Invisible, "invisible", ""))
                Next
                For Each p In b.DynamicProperties
                    lines.Add(p.ListingLine)
                Next
            Next
            For Each k In SummaryInfo.Custom.Keys
                lines.Add("SUMMARY" & vbTab & k & vbTab & SummaryInfo.Custom(k))
            Next
            If SummaryInfo.Subject <> "" Then lines.Add("SUBJECT" & vbTab & SummaryInfo.Subject)
            For Each k In _variables.Keys
                lines.Add("VAR" & vbTab & k & vbTab & ValueText(_variables(k)))
            Next
            For Each c In Commands
                lines.Add("COMMAND" & vbTab & c)
            Next
            For Each ent In AllEntities()
                lines.AddRange(ent.Listing())
            Next
            Return lines
        End Function

        Friend Sub Load(fileName As String)
            Dim lines = File.ReadAllLines(fileName, System.Text.Encoding.UTF8)
            If lines.Length = 0 OrElse lines(0) <> Header Then
                Throw New COMException("Не чертёж: " & fileName)
            End If
            Dim block As CadBlock = Nothing
            Dim ent As CadEntity = Nothing
            For Each line In lines.Skip(1)
                Dim f = line.Split(vbTab(0))
                Select Case f(0)
                    Case "LAYER"
                        Layers.Add(f(1))
                    Case "BLOCK"
                        block = New CadBlock(f(1))
                        Blocks(block.Name) = block
                        ent = Nothing
                    Case "SUMMARY"
                        SummaryInfo.Custom(f(1)) = f(2)
                    Case "SUBJECT"
                        SummaryInfo.Subject = f(1)
                    Case "VAR"
                        _variables(f(1)) = f(2)
                    Case "COMMAND"
                        Commands.Add(f(1))
                    Case "ENTITY"
                        ent = CadEntity.FromListing(Me, f)
                        block = Nothing
                    Case ""
                        If block IsNot Nothing Then
                            block.Read(f)
                        ElseIf ent IsNot Nothing Then
                            ent.ReadDetail(f)
                        End If
                End Select
            Next
            For Each e In AllEntities()
                e.DynamicProperties = CadDynamicProperty.Copies(e.DynamicProperties)
            Next
            Saved = True
        End Sub

        ''' <summary>Brings the layers and block definitions of a drawing file that this one lacks, and the file as a block.</summary>
        Friend Sub InsertFile(fileName As String)
            Dim other As New CadDocument(_app, IO.Path.GetFileName(fileName))
            other.Load(fileName)
            For Each l As CadLayer In other.Layers
                Layers.Add(l.Name)
            Next
            For Each b In other.Blocks.Values
                If Not Blocks.ContainsKey(b.Name) Then Blocks(b.Name) = b
            Next
            Dim name = IO.Path.GetFileNameWithoutExtension(fileName)
            If Not Blocks.ContainsKey(name) Then Blocks(name) = New CadBlock(name)
        End Sub

        Friend Shared Function ValueText(value As Object) As String
            If value Is Nothing Then Return ""
            If TypeOf value Is Array Then
                Return String.Join(",", DirectCast(value, Array).Cast(Of Object).Select(Function(v) ValueText(v)))
            End If
            If TypeOf value Is Double Then Return DirectCast(value, Double).ToString("R", CultureInfo.InvariantCulture)
            Return Convert.ToString(value, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>A value read from the file: a number where the text is one, a point where it is three numbers x,y,z, else the text.</summary>
        Friend Shared Function ValueOf(text As String) As Object
            Dim d As Double
            If Double.TryParse(text, NumberStyles.Float, CultureInfo.InvariantCulture, d) Then Return d
            If text.Split(","c).Length = 3 AndAlso text.Split(","c).All(Function(t) Double.TryParse(t, NumberStyles.Float, CultureInfo.InvariantCulture, d)) Then Return Point(text)
            Return text
        End Function

        Friend Shared Function Point(text As String) As Double()
            Return text.Split(","c).Select(Function(t) Double.Parse(t, CultureInfo.InvariantCulture)).ToArray
        End Function
    End Class

    ''' <summary>SummaryInfo of a drawing: custom properties by key, and the subject.</summary>
    Public Class CadSummaryInfo
        Friend ReadOnly Custom As New Dictionary(Of String, String)
        Public Property Subject As String = ""
        Public Property Title As String = ""

        Public Sub AddCustomInfo(key As String, value As String)
            If Custom.ContainsKey(key) Then Throw New COMException("Свойство уже есть: " & key)
            Custom(key) = value
        End Sub

        Public Sub GetCustomByKey(key As String, ByRef value As Object)
            If Not Custom.ContainsKey(key) Then Throw New COMException("Нет свойства: " & key)
            value = Custom(key)
        End Sub

        Public Sub SetCustomByKey(key As String, value As String)
            If Not Custom.ContainsKey(key) Then Throw New COMException("Нет свойства: " & key)
            Custom(key) = value
        End Sub
    End Class

End Namespace
