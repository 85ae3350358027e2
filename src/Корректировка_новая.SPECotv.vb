' Rewrites a "*"-delimited specification in place. Each position whose name matches a row of
' Первоначальная_База.DataGridView2 can be expanded into one or more positions, driven by the
' variant lists passed in prov and otvet. The grid row is found by a key made of column 1, a
' space, then column DISTANCE. That row is first checked against Form1.marcaOPOR, which may swap
' the position name for an alternative listed in column 14. Columns 16 and 17 of the same row then
' decide whether prov, otvet or both are tested, and each matching variant gets an equal share of
' the quantity. Shares with the same name are merged, the result replaces the position, and specif
' is rebuilt without the placeholder fields.
Imports System.Drawing.Text
Imports System.Security.Permissions
Partial Public Class Корректировка_новая
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' specif is read as fields split on "*": three leading fields passed through unchanged, then
    ''' triples of name, quantity and unit. prov and otvet are ";"-separated variant texts. The
    ''' rebuilt string is written back through the ByRef parameter. specif is only reassigned after
    ''' every position is processed, so an exception caught by the outer Catch before that point
    ''' leaves the caller's value as it was.
    ''' </summary>
    Public Sub SPECotv(ByRef specif As Object, ByVal prov As String, ByVal otvet As String)
        Try
            Dim specifMass() As String = specif.ToString.Split(CChar("*"))
            ' Upper index of the triples. With 9 fields, (9 - 3) / 3 - 1 = 1, so positions 0 and 1
            ' are processed, at indices 3-5 and 6-8. Fewer than 6 fields gives a negative bound,
            ' and nothing is processed.
            Dim kolichPoz As Double = (specifMass.Length - 3) / 3 - 1
            For i = 0 To kolichPoz
                Dim znac = specifMass(i * 3 + 3)
                For POSTObh = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                    If Первоначальная_База.DataGridView2.Item(1, POSTObh).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, POSTObh).Value = znac Then
                        'НЕ ПРОВЕРЯЕМ ЗАМЕНЫ ЕСЛИ ОНИ ПРИМЕНИМЫ К ИЗДЕЛИЯМ: МАРКИ ОПОР И НАИМЕНОВАНИЯ ПЕРСОНАЛ
                        If Form1.marcaOPOR <> "" Then
                            ' A failure anywhere in the substitution check is caught here, so the
                            ' name stays unchanged and processing continues at MM.
                            Try
                                ' Column 22 holds the "^"-separated support marks the item applies
                                ' to. If it is DBNull or empty, the name is kept.
                                If Первоначальная_База.DataGridView2.Item(22, POSTObh).Value IsNot DBNull.Value Then
                                    If Первоначальная_База.DataGridView2.Item(22, POSTObh).Value <> "" Then
                                        Dim kolich As Integer = 0
                                        Dim marMass() As String = Первоначальная_База.DataGridView2.Item(22, POSTObh).Value.ToString.Split(CChar("^"))
                                        ' Exact token comparison. When the current mark is listed,
                                        ' kolich becomes 1 and no substitution is looked for.
                                        For j = 0 To marMass.Length - 1
                                            If marMass(j) = Form1.marcaOPOR Then
                                                kolich = 1
                                                Exit For
                                            End If
                                        Next
                                        ' The mark is not listed for this item, so an alternative
                                        ' is searched for in column 14. That column holds
                                        ' "^"-separated keys of other rows, and the alternative
                                        ' must list the mark in its own column 22.
                                        If kolich = 0 Then
                                            If Первоначальная_База.DataGridView2.Item(14, POSTObh).Value <> "" And Первоначальная_База.DataGridView2.Item(14, POSTObh).Value <> Nothing Then
                                                Dim personalMass() As String = Первоначальная_База.DataGridView2.Item(14, POSTObh).Value.ToString.Split(CChar("^"))
                                                Try
                                                    For k = 0 To personalMass.Length - 1
                                                        For POSTObh2 = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                            If Первоначальная_База.DataGridView2.Item(1, POSTObh2).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, POSTObh2).Value = personalMass(k) Then
                                                                If Первоначальная_База.DataGridView2.Item(22, POSTObh2).Value IsNot DBNull.Value Then
                                                                    ' Contains is only a substring pre-check. The split
                                                                    ' and exact comparison below keep a mark such as
                                                                    ' "A1" from matching a list that holds only "A12".
                                                                    If Первоначальная_База.DataGridView2.Item(22, POSTObh2).Value.ToString.Contains(Form1.marcaOPOR) Then
                                                                        Dim marMass2() As String = Первоначальная_База.DataGridView2.Item(22, POSTObh2).Value.ToString.Split(CChar("^"))
                                                                        For j2 = 0 To marMass2.Length - 1
                                                                            If Form1.marcaOPOR = marMass2(j2) Then
                                                                                ' The first qualifying alternative replaces the name
                                                                                ' in specifMass, while quantity and unit stay. GoTo
                                                                                ' MM leaves all nested loops and Try blocks at once.
                                                                                ' The column 16/17 checks below still read row
                                                                                ' POSTObh, not the alternative's row.
                                                                                specifMass(i * 3 + 3) = personalMass(k)
                                                                                GoTo MM
                                                                            End If
                                                                        Next
                                                                    End If
                                                                End If
                                                                Exit For
                                                            End If
                                                        Next
                                                    Next
                                                Catch ex As Exception
                                                End Try
                                            End If
                                        End If
                                    End If
                                End If
                            Catch ex As Exception

                            End Try
                        End If
MM:
                        ' spec collects output triples (name*quantity*unit) for this position. If
                        ' it is still empty at the end, the position is left exactly as it was.
                        Dim spec As String = ""
                        '-----------------------------------------------------------------------------------

                        If Первоначальная_База.DataGridView2.Item(16, POSTObh).Value <> "" And Первоначальная_База.DataGridView2.Item(16, POSTObh).Value <> "0" And
                            (Первоначальная_База.DataGridView2.Item(17, POSTObh).Value = "" Or Первоначальная_База.DataGridView2.Item(17, POSTObh).Value = "0") Then
                            ' Case where only column 16 has content, meaning not empty and not
                            ' "0". Each prov variant is tested against that column.
                            Dim ProvMass() As String = prov.Split(CChar(";"))
                            ' Every variant gets quantity divided by the number of variants, and a
                            ' variant matched by neither the row nor any alternative adds nothing.
                            ' For example, quantity 6 with prov "A; B; C" gives 2 per variant; if
                            ' only A and B match, 4 is written.
                            For t = 0 To ProvMass.Length - 1
                                Dim rez As String = ProvMass(t)
                                ' Only one leading space is removed, so "A; B" yields "A" and "B".
                                ' Contains is a substring test, so an empty variant matches any
                                ' column text.
                                If rez.StartsWith(" ") Then rez = rez.Remove(0, 1)
                                If Первоначальная_База.DataGridView2.Item(16, POSTObh).Value.ToString.Contains(rez) Then
                                    If spec = "" Then
                                        ' CInt turns the quantity into an Integer first, and "/"
                                        ' then yields a Double. So 5 split over three variants
                                        ' becomes 1.666…, written in the current culture's number
                                        ' format. Every generated triple uses the unit "шт.".
                                        spec += specifMass(i * 3 + 3) & "*" _
                                    & CInt(specifMass(i * 3 + 4)) / ProvMass.Length & "*шт."
                                    Else
                                        spec += "*" & specifMass(i * 3 + 3) & "*" _
                                    & CInt(specifMass(i * 3 + 4)) / ProvMass.Length & "*шт."
                                    End If
                                Else
                                    ' The variant is not in this row, so the column 14
                                    ' alternatives are tried. The first alternative whose own
                                    ' column 16 contains the variant is added under that
                                    ' alternative's key.
                                    If Первоначальная_База.DataGridView2.Item(14, POSTObh).Value <> "" And Первоначальная_База.DataGridView2.Item(14, POSTObh).Value <> Nothing Then
                                        Dim personalMass() As String = Первоначальная_База.DataGridView2.Item(14, POSTObh).Value.ToString.Split(CChar("^"))
                                        Try
                                            For k = 0 To personalMass.Length - 1
                                                For POSTObh2 = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                    If Первоначальная_База.DataGridView2.Item(1, POSTObh2).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, POSTObh2).Value = personalMass(k) Then
                                                        If Первоначальная_База.DataGridView2.Item(16, POSTObh2).Value.ToString.Contains(rez) Then
                                                            If spec = "" Then
                                                                spec += Первоначальная_База.DataGridView2.Item(1, POSTObh2).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, POSTObh2).Value + "*" _
                                                        + CStr(CInt(specifMass(i * 3 + 4)) / ProvMass.Length) & "*шт."
                                                            Else

                                                                spec += "*" + Первоначальная_База.DataGridView2.Item(1, POSTObh2).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, POSTObh2).Value + "*" _
                                                        + CStr(CInt(specifMass(i * 3 + 4)) / ProvMass.Length) & "*шт."
                                                            End If
                                                            ' Setting k to its last value makes the outer loop
                                                            ' end after this pass, so at most one alternative is
                                                            ' taken per variant.
                                                            k = personalMass.Length - 1
                                                        End If
                                                        ' Only the first row carrying the alternative's key
                                                        ' is examined.
                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                        Catch ex As Exception

                                        End Try
                                    End If
                                End If
                            Next
                        End If

                        '------------------------------------------------------
                        If Первоначальная_База.DataGridView2.Item(17, POSTObh).Value <> "" And Первоначальная_База.DataGridView2.Item(17, POSTObh).Value <> "0" And
                            (Первоначальная_База.DataGridView2.Item(16, POSTObh).Value = "" Or Первоначальная_База.DataGridView2.Item(16, POSTObh).Value = "0") Then
                            ' Mirror of the prov case for rows where only column 17 has content.
                            ' The otvet variants are tested against column 17, and the quantity is
                            ' split by the number of otvet entries.
                            Dim OtvMass() As String = otvet.Split(CChar(";"))
                            For t = 0 To OtvMass.Length - 1
                                Dim rez As String = OtvMass(t)

                                If rez.StartsWith(" ") Then rez = rez.Remove(0, 1)
                                ' Same substring rule as for prov: the variant qualifies if column
                                ' 17 of the row contains it anywhere.
                                If Первоначальная_База.DataGridView2.Item(17, POSTObh).Value.ToString.Contains(rez) Then
                                    If spec = "" Then
                                        spec += specifMass(i * 3 + 3) & "*" _
                                    & CInt(specifMass(i * 3 + 4)) / OtvMass.Length & "*шт."
                                    Else
                                        spec += "*" & specifMass(i * 3 + 3) & "*" _
                                           & CInt(specifMass(i * 3 + 4)) / OtvMass.Length & "*шт."
                                    End If
                                Else
                                    ' Alternatives are judged by their own column 17 here.
                                    If Первоначальная_База.DataGridView2.Item(14, POSTObh).Value <> "" And Первоначальная_База.DataGridView2.Item(14, POSTObh).Value <> Nothing Then
                                        Dim personalMass() As String = Первоначальная_База.DataGridView2.Item(14, POSTObh).Value.ToString.Split(CChar("^"))
                                        Try
                                            For k = 0 To personalMass.Length - 1
                                                For POSTObh2 = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                    If Первоначальная_База.DataGridView2.Item(1, POSTObh2).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, POSTObh2).Value = personalMass(k) Then
                                                        If Первоначальная_База.DataGridView2.Item(17, POSTObh2).Value.ToString.Contains(rez) Then
                                                            If spec = "" Then
                                                                spec += Первоначальная_База.DataGridView2.Item(1, POSTObh2).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, POSTObh2).Value + "*" _
                                                        + CStr(CInt(specifMass(i * 3 + 4)) / OtvMass.Length) & "*шт."
                                                            Else
                                                                spec += "*" & Первоначальная_База.DataGridView2.Item(1, POSTObh2).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, POSTObh2).Value + "*" _
                                                           & CStr(CInt(specifMass(i * 3 + 4)) / OtvMass.Length) & "*шт."
                                                            End If
                                                            ' Stops the alternative loop after the first hit for
                                                            ' this variant.
                                                            k = personalMass.Length - 1
                                                        End If
                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                        Catch ex As Exception

                                        End Try
                                    End If
                                End If
                            Next
                        End If


                        ' Both columns are filled, so variants are paired by position. A row or
                        ' alternative qualifies only if column 16 contains the prov variant and
                        ' column 17 the otvet variant. The quantity is divided by the number of
                        ' prov entries, and otvet entries beyond that count are never used.
                        If Первоначальная_База.DataGridView2.Item(17, POSTObh).Value <> "" And Первоначальная_База.DataGridView2.Item(17, POSTObh).Value <> "0" And Первоначальная_База.DataGridView2.Item(16, POSTObh).Value <> "" And Первоначальная_База.DataGridView2.Item(16, POSTObh).Value <> "0" Then
                            Dim ProvMass() As String = prov.Split(CChar(";"))
                            Dim OtvMass() As String = otvet.Split(CChar(";"))
                            For t = 0 To ProvMass.Length - 1
                                Dim rez As String = ProvMass(t)
                                ' Main and branch variants are paired by position. When otvet has
                                ' fewer entries than prov, the unpaired main variants carry no
                                ' branch condition. Both variants have their leading space removed.
                                Dim rez2 As String = If(t < OtvMass.Length, OtvMass(t), "")
                                If rez.StartsWith(" ") Then rez = rez.Remove(0, 1)
                                If rez2.StartsWith(" ") Then rez2 = rez2.Remove(0, 1)
                                ' With And both sides are always evaluated. An empty rez2 always
                                ' passes the column 17 test.
                                If Первоначальная_База.DataGridView2.Item(16, POSTObh).Value.ToString.Contains(rez) And Первоначальная_База.DataGridView2.Item(17, POSTObh).Value.ToString.Contains(rez2) Then
                                    If spec = "" Then
                                        spec += specifMass(i * 3 + 3) & "*" _
                                    & CInt(specifMass(i * 3 + 4)) / ProvMass.Length & "*шт."
                                    Else
                                        spec += "*" & specifMass(i * 3 + 3) & "*" _
                                           & CInt(specifMass(i * 3 + 4)) / ProvMass.Length & "*шт."
                                    End If
                                Else
                                    If Первоначальная_База.DataGridView2.Item(14, POSTObh).Value <> "" And Первоначальная_База.DataGridView2.Item(14, POSTObh).Value <> Nothing Then
                                        Dim personalMass() As String = Первоначальная_База.DataGridView2.Item(14, POSTObh).Value.ToString.Split(CChar("^"))
                                        Try
                                            For k = 0 To personalMass.Length - 1
                                                For POSTObh2 = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                    If Первоначальная_База.DataGridView2.Item(1, POSTObh2).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, POSTObh2).Value = personalMass(k) Then
                                                        ' The alternative must satisfy both conditions in
                                                        ' its own columns 16 and 17.
                                                        If Первоначальная_База.DataGridView2.Item(16, POSTObh2).Value.ToString.Contains(rez) And Первоначальная_База.DataGridView2.Item(17, POSTObh2).Value.ToString.Contains(rez2) Then
                                                            If spec = "" Then
                                                                spec += Первоначальная_База.DataGridView2.Item(1, POSTObh2).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, POSTObh2).Value + "*" _
                                                        + CStr(CInt(specifMass(i * 3 + 4)) / ProvMass.Length) & "*шт."
                                                            Else
                                                                spec += "*" & Первоначальная_База.DataGridView2.Item(1, POSTObh2).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, POSTObh2).Value + "*" _
                                                           + CStr(CInt(specifMass(i * 3 + 4)) / ProvMass.Length) & "*шт."
                                                            End If
                                                            k = personalMass.Length - 1
                                                        End If
                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                        Catch ex As Exception
                                        End Try
                                    End If
                                End If
                            Next

                        End If

                        '--------------------------------------------------------------------------------
                        If spec <> "" Then
                            ' When columns 16 and 17 both hold "" or "0", none of the three cases
                            ' runs and this merge is skipped. The merge combines triples that
                            ' share a name, so "X*2*шт.*X*2*шт." becomes "X*4*шт.".
                            Try
                                ' Mass is read in groups of three. For each triple u, every other
                                ' triple with the same name is added into u and then blanked with
                                ' "-0".
                                Dim Mass() As String = spec.Split(CChar("*"))
                                'объедение строк
                                For u = 0 To Mass.Length / 3 - 1
                                    ' Both orders of each pair are visited, but a triple already
                                    ' blanked has the name "-0" and fails the equality test. Each
                                    ' quantity is therefore counted once.
                                    For u2 = 0 To Mass.Length / 3 - 1
                                        If u = u2 Then
                                            Continue For
                                        Else
                                            If Mass(u * 3) = Mass(u2 * 3) And Mass(u2 * 3) <> "-0" Then
                                                If Mass(u * 3 + 2) = "шт." Then
                                                    ' Piece counts are summed as Double, so fractional
                                                    ' shares keep their value: two shares of 1.67 merge
                                                    ' to 3.33, and whole sums are written without
                                                    ' decimals. Other units are summed as Double and
                                                    ' written with two decimals.
                                                    Mass(u * 3 + 1) = Format(CDbl(Mass(u * 3 + 1)) + CDbl(Mass(u2 * 3 + 1)), "0.##")
                                                Else
                                                    Mass(u * 3 + 1) = Format(CDbl(Mass(u * 3 + 1)) + CDbl(Mass(u2 * 3 + 1)), "0.00")
                                                End If
                                                ' Blanking all three fields removes the absorbed
                                                ' triple from the rebuilt string while keeping the
                                                ' indices of the other triples aligned.
                                                Mass(u2 * 3) = "-0"
                                                Mass(u2 * 3 + 1) = "-0"
                                                Mass(u2 * 3 + 2) = "-0"
                                            End If
                                        End If
                                    Next
                                Next
                                ' spec is rebuilt from the fields that are not blanked, joined
                                ' with "*". The trailing separator is then removed.
                                spec = ""
                                For u = 0 To Mass.Length - 1
                                    If Mass(u) <> "-0" Then
                                        spec += Mass(u) + "*"
                                    End If
                                Next
                                If spec.EndsWith("*") Then
                                    spec = spec.Remove(spec.Length - 1, 1)
                                End If
                            Catch ex As Exception
                            End Try
                            ' The whole merged list, including its own "*" separators, goes into
                            ' the name slot, and the quantity and unit slots become "&". On
                            ' reassembly it expands into separate fields, and the "&" entries are
                            ' dropped. If the merge threw, the unmerged list is written instead.
                            specifMass(i * 3 + 3) = spec
                            specifMass(i * 3 + 4) = "&"
                            specifMass(i * 3 + 5) = "&"

                        End If
                        ' Only the first row with the matching key is used. A position with no
                        ' matching row keeps its original triple.
                        Exit For
                    End If
                Next
            Next

            ' specif is reassembled from specifMass. Fields equal to "&" are skipped, and the
            ' header fields and unchanged positions pass through as they are.
            specif = "" 'очищаем спецификацию
            For iii = 0 To specifMass.Length - 1
                If specifMass(iii) <> "&" Then
                    If iii = specifMass.Length - 1 Then
                        specif += specifMass(iii)
                    Else
                        specif += specifMass(iii) + "*"
                    End If

                End If
            Next
            If specif.ToString.EndsWith("*") Then
                specif = specif.ToString.Remove(specif.ToString.Length - 1, 1)
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
