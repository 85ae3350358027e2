' On load, sends one native message to the progress bar whose wParam depends on
' Первоначальная.STILLEPRPO; exceptions are swallowed so the form still opens.
Imports System.Runtime.InteropServices


Public Class Form4

    ''' <summary>
    ''' Maps user32 SendMessage with Integer wParam and lParam.
    ''' </summary>
    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    End Function

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            '-------------------уменьшение красной полоски
            Dim result = 0
            ' Value 1 sends wParam 3 and value 2 sends wParam 2; any other value sends nothing.
            If Первоначальная.STILLEPRPO = 1 Then
                result = SendMessage(ProgressBar1.Handle, &H410, 3, 0)
            End If
            If Первоначальная.STILLEPRPO = 2 Then
                result = SendMessage(ProgressBar1.Handle, &H410, 2, 0)
            End If
            '-----------------------------

        Catch ex As Exception
        End Try

    End Sub
End Class
