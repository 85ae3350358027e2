''' <summary>
''' Help window. The original showed the help PDF in a viewer control of another maker, which
''' can't be had here; AxAcroPDF1 is its plainest working form: it names the file and opens it in
''' the system's PDF viewer, or says that the file is missing.
''' </summary>
Public Class Справка1
    Inherits System.Windows.Forms.Form

    Friend WithEvents AxAcroPDF1 As New ПросмотрPDF With {.Dock = DockStyle.Fill}

    Public Sub New()
        Text = "Справка"
        ClientSize = New Size(600, 120)
        Font = New Font("Times New Roman", 12.0!)
        Controls.Add(AxAcroPDF1)
    End Sub

    ''' <summary>Shows a PDF file by its path and opens it with the program the system gives PDF files.</summary>
    Public Class ПросмотрPDF
        Inherits LinkLabel
        Public Property Файл As String = ""

        Public Function LoadFile(fileName As String) As Boolean
            Файл = fileName
            If Not IO.File.Exists(fileName) Then
                Text = "Файл справки не найден: " + fileName
                Return False
            End If
            Text = "Открыть справку: " + fileName
            Try
                Process.Start(fileName)
            Catch ex As Exception
            End Try
            Return True
        End Function

        Private Sub ПросмотрPDF_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Me.LinkClicked
            Try
                If IO.File.Exists(Файл) Then Process.Start(Файл)
            Catch ex As Exception
            End Try
        End Sub
    End Class
End Class
