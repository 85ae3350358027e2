' Stand-in for the CAD host (AutoCAD, NanoCAD, BricsCAD, ZWCAD): a plain in-memory drawing that
' lets the program's late-bound calls run. Not a CAD system. One class a ProgId the program names;
' the documents of each are shared by all its objects, and a drawing is saved as a plain text
' listing (CadDocument.SaveAs).
Imports System.Runtime.InteropServices

Namespace TELREVAN.CadStub

    ''' <summary>
    ''' The application object: documents, the active one, window and state. The CAD runs once a
    ''' ProgId: every object of that ProgId (CreateObject) reaches the same documents, until one of
    ''' them quits; the next then starts it again with a new drawing.
    ''' </summary>
    Public Class CadApplication
        Private Shared ReadOnly Sessions As New Dictionary(Of Type, CadDocuments)
        Private _preferences As CadPreferences

        Private ReadOnly Property Session As CadDocuments
            Get
                SyncLock Sessions
                    Dim docs As CadDocuments = Nothing
                    If Not Sessions.TryGetValue([GetType](), docs) Then
                        docs = New CadDocuments(Me)
                        docs.Add()
                        Sessions([GetType]()) = docs
                    End If
                    Return docs
                End SyncLock
            End Get
        End Property

        Public ReadOnly Property Application As Object
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property Documents As CadDocuments
            Get
                Return Session
            End Get
        End Property

        Public Property ActiveDocument As CadDocument
            Get
                If Session.Count = 0 Then Throw New COMException("Нет открытого чертежа.")
                Return Session.Active
            End Get
            Set(value As CadDocument)
                Session.Active = value
            End Set
        End Property

        Private Shared ReadOnly Windows As New Dictionary(Of Type, CadWindow)

        ''' <summary>Made visible, the CAD shows the window of the person at the screen (CadWindow).</summary>
        Public Property Visible As Boolean
            Get
                Return True
            End Get
            Set(value As Boolean)
                If value AndAlso (Not Windows.ContainsKey([GetType]()) OrElse Windows([GetType]()).IsDisposed) Then
                    ' The CAD comes up beside the program and leaves it the keyboard, as a separate program
                    ' does: a form that can't take focus while it is shown.
                    Windows([GetType]()) = New CadWindow(Me) With {.Enabled = False}
                    Windows([GetType]()).Show()
                    Windows([GetType]()).Enabled = True
                End If
            End Set
        End Property
        ' The CAD's window fills the screen's working area.
        Public Property WindowState As Integer
        Public Property WindowLeft As Integer = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Left
        Public Property WindowTop As Integer = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Top
        Public Property Width As Integer = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width
        Public Property Height As Integer = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height

        Public ReadOnly Property Preferences As CadPreferences
            Get
                If _preferences Is Nothing Then _preferences = New CadPreferences
                Return _preferences
            End Get
        End Property

        Public Function GetAcadState() As CadState
            Return New CadState
        End Function

        Public Function GetState() As CadState
            Return New CadState
        End Function

        Public Sub ZoomWindow(lowerLeft As Object, upperRight As Object)
            ActiveDocument.View = New Double() {lowerLeft(0), lowerLeft(1), upperRight(0), upperRight(1)}
        End Sub

        Public Sub Update()
        End Sub

        Public Sub Quit()
            SyncLock Sessions
                Sessions.Remove([GetType]())
            End SyncLock
            If Windows.ContainsKey([GetType]()) Then Windows([GetType]()).Close() : Windows.Remove([GetType]())
        End Sub
    End Class

    <ProgId("AutoCAD.Application")>
    Public Class AutoCadApplication
        Inherits CadApplication
    End Class

    <ProgId("NanoCAD.Application")>
    Public Class NanoCadApplication
        Inherits CadApplication
    End Class

    <ProgId("BricscadApp.AcadApplication")>
    Public Class BricscadApplication
        Inherits CadApplication
    End Class

    <ProgId("ZWCAD.Application")>
    Public Class ZwcadApplication
        Inherits CadApplication
    End Class

    ''' <summary>The stand-in never runs a command of its own, so it is always idle.</summary>
    Public Class CadState
        Public ReadOnly Property IsQuiescent As Boolean
            Get
                Return True
            End Get
        End Property
    End Class

    ''' <summary>Preferences.Files.SupportPath: the stand-in looks for drawings in Файлы beside the program.</summary>
    Public Class CadPreferences
        Public ReadOnly Property Files As CadPreferences
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property SupportPath As String
            Get
                Return IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Файлы")
            End Get
        End Property
    End Class

    ''' <summary>The open documents; Open reads a drawing file of the stand-in.</summary>
    Public Class CadDocuments
        Implements IEnumerable

        Private ReadOnly _app As CadApplication
        Private ReadOnly _list As New List(Of CadDocument)
        Private _new As Integer
        Friend Active As CadDocument

        Friend Sub New(app As CadApplication)
            _app = app
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Object) As CadDocument
            Get
                If TypeOf index Is String Then
                    Return _list.First(Function(d) String.Equals(d.Name, index, StringComparison.OrdinalIgnoreCase))
                End If
                Return _list(CInt(index))
            End Get
        End Property

        Public Function Add(Optional template As Object = Nothing) As CadDocument
            _new += 1
            Dim doc As New CadDocument(_app, "Drawing" & _new & ".dwg")
            If template IsNot Nothing AndAlso CStr(template) <> "" Then doc.Load(CStr(template))
            Return Opened(doc)
        End Function

        Public Function Open(fileName As String, Optional openReadOnly As Object = Nothing, Optional password As Object = Nothing) As CadDocument
            Dim doc As New CadDocument(_app, IO.Path.GetFileName(fileName))
            doc.Load(fileName)
            doc.FullName = IO.Path.GetFullPath(fileName)
            Return Opened(doc)
        End Function

        Private Function Opened(doc As CadDocument) As CadDocument
            _list.Add(doc)
            Active = doc
            Return doc
        End Function

        Friend Sub Closed(doc As CadDocument)
            _list.Remove(doc)
            If Active Is doc Then Active = _list.LastOrDefault
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.ToList.GetEnumerator
        End Function
    End Class

End Namespace
