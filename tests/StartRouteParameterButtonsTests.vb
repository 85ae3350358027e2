Imports System.ComponentModel
Imports System.Reflection

' The main window as it opens. Its "Трасса" parameters (TabPage9) show no button whose caption
' promises an action that no click answers (the install angle is read when a line is drawn).
Public Class StartRouteParameterButtonsTests
    <Fact>
    Public Sub RouteParametersShowNoCaptionWithoutAction()
        Dim clickKey As Object = GetType(Control).GetField("ClickEvent", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        Dim events As PropertyInfo = GetType(Component).GetProperty("Events", BindingFlags.Instance Or BindingFlags.NonPublic)
        Dim shown As FieldInfo = GetType(Control).GetField("is_visible", BindingFlags.Instance Or BindingFlags.NonPublic)
        Using main As New TELREVAN.Form1()
            Dim silent As New List(Of String)
            Dim controls As New Queue(Of Control)({main.TabPage9})
            While controls.Count > 0
                Dim c As Control = controls.Dequeue()
                If TypeOf c Is Button AndAlso c.Text <> "" AndAlso CBool(shown.GetValue(c)) AndAlso CType(events.GetValue(c), EventHandlerList)(clickKey) Is Nothing Then silent.Add(c.Name)
                For Each child As Control In c.Controls
                    controls.Enqueue(child)
                Next
            End While
            Assert.Empty(silent)
        End Using
    End Sub
End Class
