' Builds a print list for the open project whose folder path is held in Form10.put. The folder is
' copied to the temp directory and the network drives P: and T: are disconnected.
' Form10.Zapolnenie then scans the copy to fill DataArray, kolvo and a list of non-template files.
' Matching rows are shown in DataGridView2, and a Finally block remaps the drives and deletes the
' copy even if scanning throws. Paths in column 6 are then repointed to the project folder, which
' Form10's browser displays.
Partial Public Class Печать
    Inherits System.Windows.Forms.Form

    Dim DataArray(,) As Object
    Dim kolvo As Integer

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        If Form10.put = "" Or Form10.put = Nothing Then
            Ошибка.Show()
            Ошибка.RichTextBox1.Text = "НЕ открыт проект!!!"
        Else
            Dim dirInfo As System.IO.DirectoryInfo
            dirInfo = New System.IO.DirectoryInfo(Form10.put)
            ' The temp copy keeps the project folder's own name, so a project in a folder named A
            ' is copied to Temp\A.
            Dim tmp As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\" & dirInfo.Name

            Dim progress As ToolStripProgressBar
            progress = ToolStripProgressBar1
            System.IO.Directory.CreateDirectory(tmp)

            Dim tmp_kolvo As Integer
            Dim otklyucheny As Boolean = False
            Try
            My.Computer.FileSystem.CopyDirectory(Form10.put, tmp, True)
            Try
                Dim net As Object
                net = CreateObject("WScript.Network")
                net.RemoveNetworkDrive("P:", True)
                ' Set only after P: is removed, so a failed remap is reported below only if a
                ' disconnect actually happened.
                otklyucheny = True
                net.RemoveNetworkDrive("T:", True)
            Catch ex As Exception
            End Try

            DataGridView2.Visible = True
            DataGridView2.Rows.Clear()
            Dim masiv4, masiv5 As Object
            masiv4 = Nothing
            masiv5 = Nothing
            Dim masiv(200, 3, 1) As Object
            kolvo = 0
            Dim ne_word As String = ""
            Form10.Zapolnenie(tmp, DataArray, masiv, ne_word, progress, kolvo)
            tmp_kolvo = kolvo
            DataGridView2.Rows.Clear()
            ' One grid row is made per scanned entry, and rows whose column 4 is neither 1 nor 2
            ' stay blank.
            DataGridView2.RowCount = tmp_kolvo


            For i = 0 To tmp_kolvo - 1
                If DataArray(i, 4) = 1 Then
                    DataGridView2.Item(1, i).Value = DataArray(i, 3) + " " + DataArray(i, 0) + " (" + DataArray(i, 2) + ")"
                End If
                If DataArray(i, 4) = 2 Then
                    DataGridView2.Item(1, i).Value = DataArray(i, 3) + " " + DataArray(i, 0) + " (" + DataArray(i, 2) + ")"
                End If
            Next

            ' ne_word collects the files that Zapolnenie could not treat as templates.
            If ne_word <> "" Then
                Предупреждение.Show()
                Предупреждение.RichTextBox1.Text = "НЕ ШАБЛОНЫ:" + vbLf + ne_word + "Печатай сам!!!"
            End If

            Finally
            Try
                Dim net As Object
                net = CreateObject("WScript.Network")

                net.MapNetworkDrive("P:", "\\fileserver.example\Projekts")
                net.MapNetworkDrive("T:", "\\fileserver.example\geo500")
            Catch ex As Exception
                If otklyucheny Then Ошибка.Show() : Ошибка.RichTextBox1.Text = "Не удалось подключить сетевые диски P: и T:" + vbLf + ex.Message
            End Try

            If My.Computer.FileSystem.DirectoryExists(tmp) Then
                System.IO.Directory.Delete(tmp, True)
            End If
            End Try

            Dim imya_col, imya_row As String
            imya_col = ""
            imya_row = ""
            For k = 0 To tmp_kolvo - 1
                If DataArray(k, 6) <> Nothing Then
                    imya_col = FileIO.FileSystem.GetName(DataArray(k, 6))
                    ' Column 6 still points into the deleted temp copy, so each path is replaced
                    ' by the project-folder entry with the same file name; with no match, the temp
                    ' path is kept.
                    Dim row_mas() As Object = System.IO.Directory.GetFileSystemEntries(Form10.put)
                    For kr = 0 To row_mas.GetLength(0) - 1
                        imya_row = FileIO.FileSystem.GetName(row_mas(kr))
                        If imya_col = imya_row Then
                            DataArray(k, 6) = row_mas(kr)
                            ' Setting kr to the last index ends the loop after the first match.
                            kr = row_mas.GetLength(0) - 1
                        End If
                    Next
                End If
            Next

            Form10.WebBrowser1.Navigate(Form10.put)
        End If
    End Sub
End Class
