' Stand-in for the CAD host: the picks a person makes at the screen. In a run they are answered by
' the lines of the file that the environment variable TELREVAN_CAD_PICKS names, one answer a line
' (a point "x,y[,z]"; an entity "handle [x,y]"; a selection "handle handle ..."; an empty line is
' Esc; "PICKFIRST handle ..." the objects the person selects in the drawing), and a run that has
' used them all is cancelled. Without the variable a dialog asks.
Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices

Namespace TELREVAN.CadStub

    Public Class CadUtility
        Public Const PicksVariable As String = "TELREVAN_CAD_PICKS"
        Private Shared _picksFile As String
        Private Shared _picks As Queue(Of String)
        Private ReadOnly _doc As CadDocument

        Friend Sub New(doc As CadDocument)
            _doc = doc
        End Sub

        ''' <summary>The next answer; Nothing when the person cancels.</summary>
        Friend Shared Function Answer(prompt As String) As String
            Dim file = Environment.GetEnvironmentVariable(PicksVariable)
            If String.IsNullOrEmpty(file) Then
                Dim typed = InputBox(prompt, "CAD")
                Return If(typed = "", Nothing, typed)
            End If
            If file <> _picksFile Then
                _picksFile = file
                _picks = New Queue(Of String)(IO.File.ReadAllLines(file))
            End If
            If _picks.Count = 0 Then Return Nothing
            Dim line = _picks.Dequeue.Trim
            Return If(line = "", Nothing, line)
        End Function

        ''' <summary>The handles of a "PICKFIRST" answer when it is the next one and names objects of the drawing; Nothing otherwise.</summary>
        Friend Shared Function Selection(known As Func(Of String, Boolean)) As String()
            Dim file = Environment.GetEnvironmentVariable(PicksVariable)
            If String.IsNullOrEmpty(file) Then Return Nothing
            If file <> _picksFile Then
                _picksFile = file
                _picks = New Queue(Of String)(IO.File.ReadAllLines(file))
            End If
            If _picks.Count = 0 OrElse Not _picks.Peek.StartsWith("PICKFIRST") Then Return Nothing
            Dim picked = _picks.Peek.Split({" "c}, StringSplitOptions.RemoveEmptyEntries).Skip(1).ToArray
            If Not picked.All(known) Then Return Nothing
            _picks.Dequeue()
            Return picked
        End Function

        Private Shared Function Cancelled() As Exception
            Return New COMException("Выбор отменён.", &H80004005)
        End Function

        Public Function GetPoint(Optional basePoint As Object = Nothing, Optional prompt As Object = Nothing) As Object
            Dim text = Answer(If(prompt, "Укажите точку") & " (x,y)")
            If text Is Nothing Then Throw Cancelled()
            Return CadEntity.Point3(CadDocument.Point(text))
        End Function

        Public Sub GetEntity(ByRef pickedObject As Object, ByRef pickedPoint As Object, Optional prompt As Object = Nothing)
            Dim text = Answer(If(prompt, "Выберите объект") & " (дескриптор [x,y])")
            If text Is Nothing Then Throw Cancelled()
            Dim parts = text.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
            Dim ent = _doc.HandleToObject(parts(0))
            ' The object is picked where it stands, so its space (a frame on the layout) becomes the current one.
            If ent IsNot Nothing AndAlso ent.Space IsNot Nothing Then _doc.ActiveSpace = If(ent.Space Is _doc.PaperSpace, 0, 1)
            pickedObject = ent
            pickedPoint = If(parts.Length > 1, CadEntity.Point3(CadDocument.Point(parts(1))), ent.InsertionPoint)
        End Sub

        Public Function AngleFromXAxis(point1 As Object, point2 As Object) As Double
            Return Direction(CadEntity.Point3(point1), CadEntity.Point3(point2))
        End Function

        Friend Shared Function Direction(a As Double(), b As Double()) As Double
            Dim angle = Math.Atan2(b(1) - a(1), b(0) - a(0))
            Return If(angle < 0, angle + 2 * Math.PI, angle)
        End Function
    End Class

End Namespace
