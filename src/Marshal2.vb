''' <summary>
''' Finds the running application of a ProgId, the CAD that the program draws in. Where COM's
''' running-object lookup is missing (Mono), the application is started with CreateObject on the
''' first call and handed back to every later one, until it quits.
''' </summary>
Public Class Marshal2
    Private Shared ReadOnly Running As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

    Public Shared Function GetActiveObject(progID As String) As Object
        Try
            Return Global.System.Runtime.InteropServices.Marshal.GetActiveObject(progID)
        Catch ex As NotImplementedException
        End Try
        Dim app As Object = Nothing
        If Running.TryGetValue(progID, app) AndAlso Not app.HasQuit Then Return app
        app = CreateObject(progID)
        Running(progID) = app
        Return app
    End Function
End Class
