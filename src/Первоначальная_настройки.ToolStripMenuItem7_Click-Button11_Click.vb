' Adds handlers to the settings form that either download a DWG template to a user-chosen path or
' pass a web address to Process.Start, then confirm with a small ToastForm. Each handler picks
' Russian or English text from IAZIK: 0 selects Russian and 1 selects English, while any other
' value shows no toast. The two split buttons get hover handlers that open their drop-down lists
' without a click. The handlers share rng and the form's SaveFileDialog1, and nested Try blocks
' keep a failed toast from reaching the outer handler.
Partial Public Class Первоначальная_настройки
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so the MouseHover handlers below can attach through their Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents ToolStripSplitButton1 As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolStripSplitButton2 As System.Windows.Forms.ToolStripSplitButton

    ''' <summary>
    ''' The download runs only after the user answers Yes and then confirms a save path in the
    ''' dialog; any exception raised on the way, including a failed download, goes to the outer
    ''' Catch.
    ''' </summary>
    Private Sub ToolStripMenuItem7_Click(sender As Object, e As EventArgs)
        Try
            Dim s As String = "Скачать пример построения ВЛ 2023???"
            If IAZIK = 1 Then
                s = "Save route template in DWG???"
            End If

            Dim msgButton As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            Dim msgTitle As String = "Сообщение"
            If IAZIK = 1 Then
                msgTitle = "Message"
            End If
            Dim vbret As MsgBoxResult = MsgBox(s, msgButton + MsgBoxStyle.Question + TopMostMsg, msgTitle)
            ' With YesNoCancel only Yes, No or Cancel can come back, and closing the box counts as
            ' Cancel, so only Yes goes on to the save dialog.
            If vbret = MsgBoxResult.No Or vbret = MsgBoxResult.Cancel Or vbret = MsgBoxResult.Abort Or vbret = MsgBoxResult.Ignore Then
                Exit Sub
            End If

            ' The default name is set before ShowDialog so that it is preselected; after OK,
            ' FileName holds the full chosen path, which DownloadFile writes to.
            SaveFileDialog1.FileName = "Пример построения ВЛ 2023"
            SaveFileDialog1.Filter = "(*.dwg)|*.dwg|All files (*.*)|*.*"
            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then

                Dim webClient As New System.Net.WebClient
                ' DownloadFile blocks the form until the file is written; if it throws, no toast
                ' is shown.
                webClient.DownloadFile("https://files.example/northwire/route-template.dwg", SaveFileDialog1.FileName)
                If IAZIK = 0 Then
                    Try
                        ' Random.Next returns its lower bound when both bounds are equal, so the
                        ' toast gets 2000 as its first argument and a height of 100 every time.
                        Dim form = New ToastForm(rng.Next(2000, 2000), "Файл скачан успешно, смотрите папку!!!") With {
                                .Height = rng.Next(100, 100)
                            }
                        form.Show()
                    Catch ex As System.Exception
                    End Try
                End If
                If IAZIK = 1 Then
                    Try
                        Dim form = New ToastForm(rng.Next(2000, 2000), "Command completed successfully!!!") With {
                                .Height = rng.Next(100, 100)
                            }
                        form.Show()
                    Catch ex As System.Exception
                    End Try
                End If

            End If

        Catch ex As System.Exception
            ' IAZIK is tested separately for each language, so with any other value the exception
            ' ends here without a message.
            If IAZIK = 0 Then MsgBox("Нет доступа к интернету!!!", vbCritical + MsgBoxStyle.SystemModal, "Ошибка")
            If IAZIK = 1 Then MsgBox("No access to the Internet!!!", vbCritical + MsgBoxStyle.SystemModal, "Error")

        End Try
    End Sub

    ''' <summary>
    ''' Showing the drop-down on hover lets the user see the list without clicking; an exception
    ''' while opening it is ignored.
    ''' </summary>
    Private Sub ToolStripSplitButton1_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripSplitButton1.MouseHover
        Try
            ToolStripSplitButton1.ShowDropDown()
        Catch ex As System.Exception
        End Try


    End Sub

    ''' <summary>
    ''' Same hover behaviour as the first split button, applied to the second.
    ''' </summary>
    Private Sub ToolStripSplitButton2_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripSplitButton2.MouseHover
        Try
            ToolStripSplitButton2.ShowDropDown()
        Catch ex As System.Exception
        End Try


    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs)
        Try

            ' If Process.Start throws, the toast is skipped and the outer Catch swallows the error
            ' silently.
            Process.Start("https://chat.example/northwire")


            If IAZIK = 0 Then
                Try
                    Dim form = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With {
                            .Height = rng.Next(100, 100)
                        }
                    form.Show()
                Catch ex As System.Exception
                End Try
            End If
            If IAZIK = 1 Then
                Try
                    Dim form = New ToastForm(rng.Next(2000, 2000), "Command completed successfully!!!") With {
                            .Height = rng.Next(100, 100)
                        }
                    form.Show()
                Catch ex As System.Exception
                End Try
            End If

        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub Button12_Click(sender As Object, e As EventArgs)
        Try

            ' The address is passed to Process.Start as it stands, with the space already encoded
            ' as %20.
            Process.Start("https://www.northwire.example/index%20download.html")

            If IAZIK = 0 Then
                Try
                    Dim form = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With {
                            .Height = rng.Next(100, 100)
                        }
                    form.Show()
                Catch ex As System.Exception
                End Try
            End If
            If IAZIK = 1 Then
                Try
                    Dim form = New ToastForm(rng.Next(2000, 2000), "Command completed successfully!!!") With {
                            .Height = rng.Next(100, 100)
                        }
                    form.Show()
                Catch ex As System.Exception
                End Try
            End If

        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub Button11_Click(sender As Object, e As EventArgs)
        Try

            ' The toast appears only after Process.Start returns without an exception; a failure
            ' skips it and ends silently in the outer Catch.
            Process.Start("https://video.example/channel/northwire")

            If IAZIK = 0 Then
                Try
                    Dim form = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With {
                            .Height = rng.Next(100, 100)
                        }
                    form.Show()
                Catch ex As System.Exception
                End Try
            End If
            If IAZIK = 1 Then
                Try
                    Dim form = New ToastForm(rng.Next(2000, 2000), "Command completed successfully!!!") With {
                            .Height = rng.Next(100, 100)
                        }
                    form.Show()
                Catch ex As System.Exception
                End Try
            End If

        Catch ex As System.Exception
        End Try
    End Sub
End Class
