''' <summary>
''' A form that sets its background colour from a shared style setting when it loads, and whose
''' sixteen buttons each show one fixed YouTube video in the WebBrowser1 control. Each button
''' handler follows the same steps. It builds a small HTML page whose iframe is sized from the
''' browser control's current size, turns the watch address into an embed address, and assigns the
''' page to DocumentText. The handlers share no state except WebBrowser1, so each click replaces the
''' page shown before. Every handler discards its exceptions, so a failure leaves the previous
''' colour or page in place.
''' </summary>
Public Class УРОКИ
    ''' <summary>
    ''' Runs once as the form loads. Первоначальная.STILLEPRPO picks the colour: 1 gives dark grey
    ''' (RGB 64,64,64) and 2 gives maroon. Any other value keeps the BackColor set in the designer.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' If reading the shared setting or setting the colour throws, the exception is swallowed
        ' and the form opens with its default colour.
        Try
            If Первоначальная.STILLEPRPO = 1 Then
                Me.BackColor = System.Drawing.Color.FromArgb(64, 64, 64)
            End If
            ' This is a separate If rather than ElseIf, but both tests compare the same value, so
            ' at most one branch can run.
            If Первоначальная.STILLEPRPO = 2 Then
                Me.BackColor = System.Drawing.Color.Maroon
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' All sixteen button handlers are built from this template; only the hard-coded address on the
    ''' url line differs. Nothing is cached, so the page is rebuilt on every click.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            ' The address must contain the exact text "watch?v=" so that the Replace call further
            ' down can turn it into an embed address.
            Dim url As String = "https://www.youtube.com/watch?v=maaga1F7k9M"
            ' Width minus 20 is an Integer that is implicitly converted to a String. For example,
            ' a control 800 pixels wide gives "780". If the control is narrower than 20 pixels,
            ' the text becomes negative, such as "-5".
            Dim w As String = WebBrowser1.Width - 20
            ' Same rule as the width: a control 450 pixels high gives an iframe height of "430".
            Dim h As String = WebBrowser1.Height - 20
            ' The X-UA-Compatible meta tag asks the WebBrowser control to render with its newest
            ' IE engine instead of an older emulation mode. Width and height are joined into the
            ' string before formatting, and only {0} is left as a format item for the embed
            ' address.
            Dim html As String = "<html><head><meta http-equiv=""X-UA-Compatible"" content=""IE=Edge""/></head><body><iframe width=" + w + " height=" + h + " src=""{0}""frameborder = ""0"" allow = ""autoplay; encrypted-media"" allowfullscreen></iframe></body></html>"
            ' Turns ".../watch?v=ID" into ".../embed/ID", the form an iframe can play. An address
            ' without "watch?v=" would pass through unchanged.
            Dim embed_url As String = url.Replace("watch?v=", "embed/")
            ' Assigning DocumentText loads the generated page into the control and replaces
            ' whatever page was there, including a video started by another button.
            WebBrowser1.DocumentText = String.Format(html, embed_url)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Identical to Button1_Click apart from the video address. Any change to the page template has
    ''' to be copied into all sixteen handlers to keep them consistent.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            Dim url As String = "https://www.youtube.com/watch?v=vMIESjKk9gU"
            ' The size is read at click time. If the form is resized after a video is shown, the
            ' open page keeps its old iframe size until a button is clicked again.
            Dim w As String = WebBrowser1.Width - 20
            Dim h As String = WebBrowser1.Height - 20
            Dim html As String = "<html><head><meta http-equiv=""X-UA-Compatible"" content=""IE=Edge""/></head><body><iframe width=" + w + " height=" + h + " src=""{0}""frameborder = ""0"" allow = ""autoplay; encrypted-media"" allowfullscreen></iframe></body></html>"
            Dim embed_url As String = url.Replace("watch?v=", "embed/")
            WebBrowser1.DocumentText = String.Format(html, embed_url)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Try
            Dim url As String = "https://www.youtube.com/watch?v=01VPvmtOCJ4"
            Dim w As String = WebBrowser1.Width - 20
            Dim h As String = WebBrowser1.Height - 20
            Dim html As String = "<html><head><meta http-equiv=""X-UA-Compatible"" content=""IE=Edge""/></head><body><iframe width=" + w + " height=" + h + " src=""{0}""frameborder = ""0"" allow = ""autoplay; encrypted-media"" allowfullscreen></iframe></body></html>"
            Dim embed_url As String = url.Replace("watch?v=", "embed/")
            WebBrowser1.DocumentText = String.Format(html, embed_url)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Try
            Dim url As String = "https://www.youtube.com/watch?v=_9Lysyh7RJ8"
            Dim w As String = WebBrowser1.Width - 20
            Dim h As String = WebBrowser1.Height - 20
            Dim html As String = "<html><head><meta http-equiv=""X-UA-Compatible"" content=""IE=Edge""/></head><body><iframe width=" + w + " height=" + h + " src=""{0}""frameborder = ""0"" allow = ""autoplay; encrypted-media"" allowfullscreen></iframe></body></html>"
            Dim embed_url As String = url.Replace("watch?v=", "embed/")
            WebBrowser1.DocumentText = String.Format(html, embed_url)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clicking the same button again rebuilds the same page and reloads it from the start.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Try
            Dim url As String = "https://www.youtube.com/watch?v=EuNal7KpbS0"
            Dim w As String = WebBrowser1.Width - 20
            Dim h As String = WebBrowser1.Height - 20
            Dim html As String = "<html><head><meta http-equiv=""X-UA-Compatible"" content=""IE=Edge""/></head><body><iframe width=" + w + " height=" + h + " src=""{0}""frameborder = ""0"" allow = ""autoplay; encrypted-media"" allowfullscreen></iframe></body></html>"
            Dim embed_url As String = url.Replace("watch?v=", "embed/")
            WebBrowser1.DocumentText = String.Format(html, embed_url)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Try
            Dim url As String = "https://www.youtube.com/watch?v=gLfW__utJDw"
            Dim w As String = WebBrowser1.Width - 20
            Dim h As String = WebBrowser1.Height - 20
            Dim html As String = "<html><head><meta http-equiv=""X-UA-Compatible"" content=""IE=Edge""/></head><body><iframe width=" + w + " height=" + h + " src=""{0}""frameborder = ""0"" allow = ""autoplay; encrypted-media"" allowfullscreen></iframe></body></html>"
            Dim embed_url As String = url.Replace("watch?v=", "embed/")
            WebBrowser1.DocumentText = String.Format(html, embed_url)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Try
            Dim url As String = "https://www.youtube.com/watch?v=achvca5tIqg"
            Dim w As String = WebBrowser1.Width - 20
            Dim h As String = WebBrowser1.Height - 20
            Dim html As String = "<html><head><meta http-equiv=""X-UA-Compatible"" content=""IE=Edge""/></head><body><iframe width=" + w + " height=" + h + " src=""{0}""frameborder = ""0"" allow = ""autoplay; encrypted-media"" allowfullscreen></iframe></body></html>"
            Dim embed_url As String = url.Replace("watch?v=", "embed/")
            WebBrowser1.DocumentText = String.Format(html, embed_url)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Try
            Dim url As String = "https://www.youtube.com/watch?v=LfTD8rWqbfg"
            Dim w As String = WebBrowser1.Width - 20
            Dim h As String = WebBrowser1.Height - 20
            Dim html As String = "<html><head><meta http-equiv=""X-UA-Compatible"" content=""IE=Edge""/></head><body><iframe width=" + w + " height=" + h + " src=""{0}""frameborder = ""0"" allow = ""autoplay; encrypted-media"" allowfullscreen></iframe></body></html>"
            Dim embed_url As String = url.Replace("watch?v=", "embed/")
            WebBrowser1.DocumentText = String.Format(html, embed_url)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Try
            Dim url As String = "https://www.youtube.com/watch?v=vTwKvprdG9w"
            Dim w As String = WebBrowser1.Width - 20
            Dim h As String = WebBrowser1.Height - 20
            Dim html As String = "<html><head><meta http-equiv=""X-UA-Compatible"" content=""IE=Edge""/></head><body><iframe width=" + w + " height=" + h + " src=""{0}""frameborder = ""0"" allow = ""autoplay; encrypted-media"" allowfullscreen></iframe></body></html>"
            Dim embed_url As String = url.Replace("watch?v=", "embed/")
            WebBrowser1.DocumentText = String.Format(html, embed_url)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Try
            ' Every literal address in these handlers contains "watch?v=", so the embed conversion
            ' applies to each of them.
            Dim url As String = "https://www.youtube.com/watch?v=K8yTACV65MI"
            Dim w As String = WebBrowser1.Width - 20
            Dim h As String = WebBrowser1.Height - 20
            Dim html As String = "<html><head><meta http-equiv=""X-UA-Compatible"" content=""IE=Edge""/></head><body><iframe width=" + w + " height=" + h + " src=""{0}""frameborder = ""0"" allow = ""autoplay; encrypted-media"" allowfullscreen></iframe></body></html>"
            Dim embed_url As String = url.Replace("watch?v=", "embed/")
            WebBrowser1.DocumentText = String.Format(html, embed_url)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Try
            Dim url As String = "https://www.youtube.com/watch?v=LtA5zQnBYk8"
            Dim w As String = WebBrowser1.Width - 20
            Dim h As String = WebBrowser1.Height - 20
            Dim html As String = "<html><head><meta http-equiv=""X-UA-Compatible"" content=""IE=Edge""/></head><body><iframe width=" + w + " height=" + h + " src=""{0}""frameborder = ""0"" allow = ""autoplay; encrypted-media"" allowfullscreen></iframe></body></html>"
            Dim embed_url As String = url.Replace("watch?v=", "embed/")
            WebBrowser1.DocumentText = String.Format(html, embed_url)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Try
            Dim url As String = "https://www.youtube.com/watch?v=1ukldw1pq1Y"
            Dim w As String = WebBrowser1.Width - 20
            Dim h As String = WebBrowser1.Height - 20
            Dim html As String = "<html><head><meta http-equiv=""X-UA-Compatible"" content=""IE=Edge""/></head><body><iframe width=" + w + " height=" + h + " src=""{0}""frameborder = ""0"" allow = ""autoplay; encrypted-media"" allowfullscreen></iframe></body></html>"
            Dim embed_url As String = url.Replace("watch?v=", "embed/")
            WebBrowser1.DocumentText = String.Format(html, embed_url)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        Try
            Dim url As String = "https://www.youtube.com/watch?v=PiMiayXY3hw"
            Dim w As String = WebBrowser1.Width - 20
            Dim h As String = WebBrowser1.Height - 20
            Dim html As String = "<html><head><meta http-equiv=""X-UA-Compatible"" content=""IE=Edge""/></head><body><iframe width=" + w + " height=" + h + " src=""{0}""frameborder = ""0"" allow = ""autoplay; encrypted-media"" allowfullscreen></iframe></body></html>"
            Dim embed_url As String = url.Replace("watch?v=", "embed/")
            WebBrowser1.DocumentText = String.Format(html, embed_url)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        Try
            Dim url As String = "https://www.youtube.com/watch?v=Mqc9SZqo-HQ"
            Dim w As String = WebBrowser1.Width - 20
            Dim h As String = WebBrowser1.Height - 20
            Dim html As String = "<html><head><meta http-equiv=""X-UA-Compatible"" content=""IE=Edge""/></head><body><iframe width=" + w + " height=" + h + " src=""{0}""frameborder = ""0"" allow = ""autoplay; encrypted-media"" allowfullscreen></iframe></body></html>"
            Dim embed_url As String = url.Replace("watch?v=", "embed/")
            WebBrowser1.DocumentText = String.Format(html, embed_url)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        Try
            ' Characters such as '-' and '_' in an address need no escaping. The address is passed
            ' to String.Format as an argument, not as part of the template, so even braces in it
            ' would not be read as format items.
            Dim url As String = "https://www.youtube.com/watch?v=tDeE3YRF-es"
            Dim w As String = WebBrowser1.Width - 20
            Dim h As String = WebBrowser1.Height - 20
            Dim html As String = "<html><head><meta http-equiv=""X-UA-Compatible"" content=""IE=Edge""/></head><body><iframe width=" + w + " height=" + h + " src=""{0}""frameborder = ""0"" allow = ""autoplay; encrypted-media"" allowfullscreen></iframe></body></html>"
            Dim embed_url As String = url.Replace("watch?v=", "embed/")
            WebBrowser1.DocumentText = String.Format(html, embed_url)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Last handler, with the same steps as the rest. Its empty Catch means that if the control
    ''' throws, the previous page stays on screen and no message is shown.
    ''' </summary>
    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        Try
            Dim url As String = "https://www.youtube.com/watch?v=uNtXs7JaLEY"
            Dim w As String = WebBrowser1.Width - 20
            Dim h As String = WebBrowser1.Height - 20
            Dim html As String = "<html><head><meta http-equiv=""X-UA-Compatible"" content=""IE=Edge""/></head><body><iframe width=" + w + " height=" + h + " src=""{0}""frameborder = ""0"" allow = ""autoplay; encrypted-media"" allowfullscreen></iframe></body></html>"
            Dim embed_url As String = url.Replace("watch?v=", "embed/")
            WebBrowser1.DocumentText = String.Format(html, embed_url)
        Catch ex As Exception
        End Try
    End Sub

End Class
