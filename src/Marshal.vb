''' <summary>
''' Inside namespace TELREVAN this module comes before the imported
''' System.Runtime.InteropServices.Marshal, so the program's calls Marshal.GetActiveObject and
''' GetActiveObject reach Marshal2, which finds the CAD under Mono too. The other Marshal members
''' that the program calls pass straight on.
''' </summary>
Friend Module Marshal
    Function GetActiveObject(progID As String) As Object
        Return Marshal2.GetActiveObject(progID)
    End Function

    Function PtrToStructure(ptr As IntPtr, structureType As Type) As Object
        Return Global.System.Runtime.InteropServices.Marshal.PtrToStructure(ptr, structureType)
    End Function

    Sub WriteInt32(ptr As IntPtr, ofs As Integer, val As Integer)
        Global.System.Runtime.InteropServices.Marshal.WriteInt32(ptr, ofs, val)
    End Sub

    Sub WriteInt32(ptr As IntPtr, val As Integer)
        Global.System.Runtime.InteropServices.Marshal.WriteInt32(ptr, val)
    End Sub
End Module
