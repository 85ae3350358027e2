' Handles the track bar's scroll by redrawing at the bar's value with both view coordinates
' temporarily shifted. The shift is the smallest distance found for the first checked item of
' DataGridView8, searched in DataGridView50 and DataGridView51, divided by 1000. PODVEC reads 1
' for the duration of the handler and 0 once it returns.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passed unchanged to RISOVANIE on each scroll.
    ''' </summary>
    Public rezh As String

    Private Sub TrackBar1_Scroll(sender As Object, e As EventArgs) Handles TrackBar1.Scroll
        PODVEC = 1

        ' Saved so both coordinates get their old text back, even when the shift or redraw throws;
        ' a failed shift skips the redraw.
        Dim SmotxBUF As String = TextBox20.Text
        Dim SmotyBUF As String = TextBox28.Text


        Try
            Dim PIK As String = ""
            For j = 0 To DataGridView8.Rows.Count - 1
                ' Only the first checked row counts; with none checked, no shift is applied.
                If DataGridView8.Item(2, j).Value = True Then
                    PIK = DataGridView8.Item(3, j).Value
                    Exit For
                End If
            Next
            If PIK <> "" Then
                ' Sentinel kept as a string; only values below 1000000 can replace it, otherwise
                ' no shift happens.
                Dim MinRastRasst As String = "1000000"
                For i = 0 To DataGridView50.Rows.Count - 1
                    If PIK = DataGridView50.Item(3, i).Value Then
                        If CDbl(DataGridView50.Item(1, i).Value) < CDbl(MinRastRasst) Then
                            MinRastRasst = DataGridView50.Item(1, i).Value
                        End If
                    End If
                Next
                For i = 0 To DataGridView51.Rows.Count - 1
                    If PIK = DataGridView51.Item(0, i).Value Then
                        If CDbl(DataGridView51.Item(2, i).Value) < CDbl(MinRastRasst) Then
                            MinRastRasst = DataGridView51.Item(2, i).Value
                        End If
                    End If
                Next
                If MinRastRasst <> "1000000" Then
                    ' Example: a minimum of 2500 adds 2.5 to each coordinate.
                    TextBox20.Text = CDbl(TextBox20.Text) + (MinRastRasst / 1000)
                    TextBox28.Text = CDbl(TextBox28.Text) + (MinRastRasst / 1000)
                End If
            End If
        Catch ex As Exception
            TextBox20.Text = SmotxBUF
            TextBox28.Text = SmotyBUF
            PODVEC = 0
            Exit Sub
        End Try

        Try
            RISOVANIE(CDbl(TrackBar1.Value), rezh)
        Catch ex As Exception

        End Try

        TextBox20.Text = SmotxBUF
        TextBox28.Text = SmotyBUF
        PODVEC = 0

    End Sub

End Class
