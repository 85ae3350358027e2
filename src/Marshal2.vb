''' <summary>
''' Finds the running application of a ProgId, the CAD that the program draws in. Where COM's
''' running-object lookup is missing (Mono), CreateObject reaches the application by its ProgId.
''' </summary>
Public Class Marshal2
    Public Shared Function GetActiveObject(progID As String) As Object
        Try
            Return Global.System.Runtime.InteropServices.Marshal.GetActiveObject(progID)
        Catch ex As NotImplementedException
            Return CreateObject(progID)
        End Try
    End Function
End Class
