''' <summary>
''' Places transposition couplings along the marked, visible rows of Кабель_редактор.DataGridView1
''' one construction length apart, counted on the installed length (column 9, else the plan
''' length of column 8, plus the extra length of column 16). A coupling goes into a cable line
''' row: column 19 says so and its tooltip holds the plan distance from the start of the row,
''' which "Вставить муфту в файл" (Кабель_редактор8) reads, shorter than the row. A point that
''' falls in a crossing or a pipe, or at a row's end, moves to the start of the next cable line.
''' A row takes one coupling: where a row holds more, insert the first (it splits the row) and
''' place them again. Each line (column 4) is counted from its own start, and again from each
''' coupling row (a cable line that starts at a coupling).
''' </summary>
Public Class Кабель_редактор7
    ''' <summary>The coupling named in column 19 and in its tooltip.</summary>
    Protected Mufta As String = "транспозиции"

    Private Shared Function Chislo(v As Object) As Double
        Dim d As Double = 0
        If Double.TryParse((v & "").Replace(".", ","), d) Then Return d
        Return 0
    End Function

    Public Sub RASSTANOVKA(dlina As Double)
        Dim g As DataGridView = Кабель_редактор.DataGridView1
        Dim put As Double = 0
        Dim sled As Double = dlina
        Dim liniya As Object = Nothing
        For i = 0 To g.Rows.Count - 1
            If Not (g(1, i).Value = True And g.Rows(i).Visible) Then Continue For
            If Not Equals(g(4, i).Value, liniya) Or g(6, i).Value = "Муфта" Then
                liniya = g(4, i).Value
                put = 0
                sled = dlina
            End If
            Dim plan As Double = Chislo(g(8, i).Value)
            Dim L As Double = Chislo(g(9, i).Value)
            If L = 0 Then L = plan
            L += Chislo(g(16, i).Value)
            If g(6, i).Value = "Кабельная линия" Or g(6, i).Value = "Муфта" Then
                If g(19, i).ToolTipText.StartsWith("Муфту") Then
                    g(19, i).Value = ""
                    g(19, i).ToolTipText = ""
                End If
                If sled < put + L And L > 0 Then
                    Dim d As Double = (sled - put) * plan / L
                    g(19, i).Value = "Муфта " + Mufta
                    If Mufta = "транспозиции" Then
                        g(19, i).ToolTipText = "Муфту транспозиции ставим на расстоянии, м - " + Format(d, "0.0") + " от начала участка!"
                    Else
                        g(19, i).ToolTipText = "Муфту соединительную ставим на расстоянии, м - " + Format(d, "0.0") + " от начала участка!"
                    End If
                    While sled < put + L
                        sled += dlina
                    End While
                End If
            ElseIf sled < put + L Then
                sled = put + L
            End If
            put += L
        Next
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            If CDbl(TextBox1.Text) <= 0 Then Exit Sub
            RASSTANOVKA(CDbl(TextBox1.Text))
            Me.Close()
        Catch ex As Exception
            MsgBox("Введите длину числом!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try
    End Sub
End Class
