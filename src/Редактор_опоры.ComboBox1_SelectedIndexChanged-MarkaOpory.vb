' When the mark chosen in ComboBox1 changes, the handler finds the matching row of
' Первоначальная_База.DataGridView3 and turns it into the pole block's support lengths, wire
' shapes, specification strings and linked segment parts, then writes everything back into the
' document. State moves through shared arrays on Form1: row 500 of masBLOCK2023 holds the edited
' pole block, row 200 is reused for each linked segment block, and svoistva carries specification
' strings between the Form1.SPEC* helpers and the final copy into row 500. MarkaOpory reads the
' document's custom property to decide which of a row's "^"-separated marks applies to this line
' and mark. Only the first matching row is processed, and the attribute layer stays unlocked only
' while the block is written.
Partial Class Редактор_опоры
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every stage sits in its own empty Try/Catch, so a malformed cell only leaves that stage's
    ''' defaults in place and the later stages still run. The handler does nothing unless koff is 0.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Try
            If koff = 0 Then
                ' Rows are scanned top to bottom. The Exit Sub at the end of the matching branch
                ' means only the first row that matches both the block's type key and the selected
                ' mark is applied.
                For ik = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                    ' Column 11 must equal slot 3 of block row 500, and column 1 must equal the
                    ' mark text. Only rows of the same kind as the edited block can supply its
                    ' data.
                    If Первоначальная_База.DataGridView3.Item(11, ik).Value = Form1.masBLOCK2023(500, 3) Then

                        ' кромка для спецификации выноски
                        If Первоначальная_База.DataGridView3.Item(1, ik).Value = ComboBox1.Text Then
                            ' kromka1 takes column 22 only when the cell is neither DBNull nor an
                            ' empty string. Otherwise it stays "".
                            Dim kromka1 As String = ""
                            If Первоначальная_База.DataGridView3.Item(22, ik).Value IsNot DBNull.Value Then
                                If Первоначальная_База.DataGridView3.Item(22, ik).Value <> "" Then
                                    kromka1 = Первоначальная_База.DataGridView3.Item(22, ik).Value
                                End If

                            End If

                            ' Тип опоры
                            Dim tipopor11 As Integer = 0
                            ' tipopor11 = 1 later switches the drawing variant to the "только
                            ' опора" names. Column 23 = "2" sets it. An empty or DBNull column 23
                            ' falls back to a case-insensitive search for "концев" in column 2.
                            ' Any other column 23 value leaves it at 0.
                            Try
                                If Первоначальная_База.DataGridView3.Item(23, ik).Value IsNot DBNull.Value Then
                                    If Первоначальная_База.DataGridView3.Item(23, ik).Value = "" Then
                                        If Первоначальная_База.DataGridView3.Item(2, ik).Value.ToLower.Contains("концев") = True Then tipopor11 = 1
                                    ElseIf Первоначальная_База.DataGridView3.Item(23, ik).Value = "2" Then
                                        tipopor11 = 1
                                    End If
                                Else
                                    If Первоначальная_База.DataGridView3.Item(2, ik).Value.ToLower.Contains("концев") = True Then tipopor11 = 1
                                End If
                            Catch ex As Exception
                            End Try

                            'Форматирование кромки для спецификации выноски
                            Try
                                ' kromka2 takes the part of block slot 12 before the first ";",
                                ' unless that slot is "0" or empty. It is cleared again when
                                ' column 3 has no "+" or the number after the first "+" is 0. A
                                ' non-numeric part after "+" throws on the Integer conversion and
                                ' leaves kromka2 as it was.
                                Dim kromka2 As String = ""
                                Try
                                    If Form1.masBLOCK2023(500, 12) <> "0" And Form1.masBLOCK2023(500, 12) <> "" Then
                                        Dim blok1kromka = Form1.masBLOCK2023(500, 12).Split(";")
                                        kromka2 = blok1kromka(0)
                                    End If
                                Catch
                                End Try
                                Dim otvetvlenie11 As Integer = 0
                                If Первоначальная_База.DataGridView3.Item(3, ik).Value.Contains("+") = True Then
                                    Dim otvet1 = Первоначальная_База.DataGridView3.Item(3, ik).Value.Split("+")
                                    otvetvlenie11 = otvet1(1)
                                End If
                                If otvetvlenie11 = 0 Then
                                    kromka2 = ""
                                Else

                                End If
                            Catch
                            End Try

                            ' ПЕРЕДАЧА ЗНАЧЕНИЙ ПРОВОДОВ
                            Dim provod1 As String = "1"
                            ' The two wires start as size "1" with shape 0. These defaults survive
                            ' when column 19 is empty or cannot be read. Sizes are kept as text
                            ' and multiplied back into numbers later.
                            Dim provod2 As String = "1"
                            Dim tipoproavoda1 As Integer = 0
                            Dim tipoproavoda2 As Integer = 0
                            ' Column 19 without "*" only selects the shape: "0" gives shape 0 for
                            ' both wires, and any other value gives shape 1 for both with size 1.
                            ' With "*" it is either "shape*size", which applies to both wires, or
                            ' "shape1*size1*shape2*size2". Sizes are divided by 1000.
                            Try
                                If Первоначальная_База.DataGridView3.Item(19, ik).Value = "" Then
                                    provod1 = "1"
                                    provod2 = "1"
                                    tipoproavoda1 = 0
                                    tipoproavoda2 = 0
                                ElseIf Not Первоначальная_База.DataGridView3.Item(19, ik).Value.ToString.Contains("*") Then
                                    If Первоначальная_База.DataGridView3.Item(19, ik).Value = "0" Then
                                        provod1 = "1"
                                        provod2 = "1"
                                        tipoproavoda1 = 0
                                        tipoproavoda2 = 0
                                    Else
                                        provod1 = "1"
                                        provod2 = "1"
                                        tipoproavoda1 = 1
                                        tipoproavoda2 = 1
                                    End If
                                Else
                                    Dim provods = Первоначальная_База.DataGridView3.Item(19, ik).Value.ToString.Split("*")
                                    ' Two parts: "0*1500" gives both wires size 1.5 with shape 0,
                                    ' and "3*1500" gives size 1.5 with shape 1, because any first
                                    ' part other than "0" means shape 1.
                                    If provods.Length = 2 Then
                                        If provods(0) = "0" Then
                                            provod1 = provods(1) / 1000
                                            provod2 = provods(1) / 1000
                                            tipoproavoda1 = 0
                                            tipoproavoda2 = 0
                                        Else
                                            provod1 = provods(1) / 1000
                                            provod2 = provods(1) / 1000
                                            tipoproavoda1 = 1
                                            tipoproavoda2 = 1
                                        End If
                                    End If
                                    ' Four parts set each wire separately. The first wire accepts
                                    ' shapes 0, 1 and 2; the second accepts only 0 and 1. An
                                    ' unrecognised code leaves that wire at its default. Example:
                                    ' "0*2000*1*800" gives provod1 "2" with shape 0 and provod2
                                    ' "0.8" with shape 1.
                                    If provods.Length = 4 Then
                                        If provods(0) = "0" Then
                                            provod1 = provods(1) / 1000
                                            tipoproavoda1 = 0
                                        End If
                                        If provods(0) = "1" Then
                                            provod1 = provods(1) / 1000
                                            tipoproavoda1 = 1
                                        End If
                                        If provods(0) = "2" Then
                                            provod1 = provods(1) / 1000
                                            tipoproavoda1 = 2
                                        End If
                                        If provods(2) = "0" Then
                                            provod2 = provods(3) / 1000
                                            tipoproavoda2 = 0
                                        End If
                                        If provods(2) = "1" Then
                                            provod2 = provods(3) / 1000
                                            tipoproavoda2 = 1
                                        End If
                                    End If
                                End If
                            Catch
                            End Try

                            '              ПЕРЕДАЧА ЗНАЧЕНИЙ ОТТЯЖЕК
                            Dim otrezok1 = ""
                            ' otrezok1 holds the support code from column 18 and picks the drawing
                            ' branch further down; "" means no code was given. otrezok3 and
                            ' otrezok4 are the two lengths. otrezok5 is the extra length. otrezok2
                            ' is the spacing that only code 9 uses.
                            Dim otrezok2 As Double = 0
                            Dim otrezok3 As String = "1"
                            Dim otrezok4 As String = "1"
                            Dim otrezok5 As String = "1"
                            Try
                                ' Column 8 lists lengths per mark, split on "^". It is indexed in
                                ' parallel with the marks of column 4, so entry locor belongs to
                                ' the mark MarkaOpory picks.
                                Dim otrezok1kol = Первоначальная_База.DataGridView3.Item(8, ik).Value.ToString.Split("^")
                                Dim marka2 = Первоначальная_База.DataGridView3.Item(4, ik).Value.ToString.Split("^")
                                Dim locor As Integer = 0
                                Try
                                    Dim markaTek As String = MarkaOpory(marka2)
                                    For h = 0 To marka2.Length - 1
                                        ' The brand and factory are chosen for this row the same
                                        ' way as in the specification step below. When
                                        ' nothing matches, locor stays 0 and the first column 8
                                        ' entry is used.
                                        If markaTek = marka2(h) Then
                                            locor = h
                                            Exit For
                                        End If
                                    Next
                                Catch
                                End Try
                                ' Column 5 selects the family. "1" or any number above 3 uses the
                                ' plain codes. Because VB's Or does not short-circuit, CDbl runs
                                ' even for "1", so a non-numeric column 5 throws here and every
                                ' length keeps its default.
                                If Первоначальная_База.DataGridView3.Item(5, ik).Value = "1" Or CDbl(Первоначальная_База.DataGridView3.Item(5, ik).Value) > 3 Then
                                    ' In this family an empty column 18 sets all lengths to "0"
                                    ' and leaves otrezok1 "". A later comparison against the wire
                                    ' threshold then keeps the base variant "1. Стойка".
                                    If Первоначальная_База.DataGridView3.Item(18, ik).Value = "" Then
                                        otrezok3 = "0"
                                        otrezok4 = "0"
                                        otrezok5 = "0"
                                    Else
                                        ' Column 18 is "code*value" or a bare code. Codes 0 and 1
                                        ' take the value as the first length, code 2 as the extra
                                        ' length, and codes 4 and 5 combine the first column 8
                                        ' entry with the value. Example: "4*600" with column 8
                                        ' "3000^…" gives otrezok3 "3000" and otrezok5 "600".
                                        Dim otrezok10 = Первоначальная_База.DataGridView3.Item(18, ik).Value.Split("*")
                                        If otrezok10.Length = 2 Then
                                            If otrezok10(0) = "0" Then
                                                otrezok1 = "0"
                                                otrezok3 = otrezok10(1)
                                                otrezok4 = "0"
                                                otrezok5 = "0"
                                            End If
                                            If otrezok10(0) = "1" Then
                                                otrezok1 = "1"
                                                otrezok3 = otrezok10(1)
                                                otrezok4 = "0"
                                                otrezok5 = "0"
                                            End If
                                            If otrezok10(0) = "2" Then
                                                otrezok1 = "2"
                                                otrezok3 = "0"
                                                otrezok4 = "0"
                                                otrezok5 = otrezok10(1)
                                            End If
                                            If otrezok10(0) = "4" Then
                                                otrezok1 = "4"
                                                otrezok3 = otrezok1kol(0)
                                                otrezok4 = "0"
                                                otrezok5 = otrezok10(1)
                                            End If
                                            If otrezok10(0) = "5" Then
                                                otrezok1 = "5"
                                                otrezok3 = otrezok1kol(0)
                                                otrezok4 = otrezok1kol(0)
                                                otrezok5 = otrezok10(1)
                                            End If
                                        Else
                                            ' Only code 3 is accepted without a value. It takes
                                            ' column 8 entry 0, not entry locor, because this
                                            ' family ignores the mark choice.
                                            If otrezok10(0) = "3" Then
                                                otrezok1 = "3"
                                                otrezok3 = otrezok1kol(0)
                                                otrezok4 = "0"
                                                otrezok5 = "0"
                                            End If
                                        End If
                                    End If
                                End If
                                'выноска диаметром
                                If Первоначальная_База.DataGridView3.Item(5, ik).Value = "2" Then
                                    ' Family "2" takes lengths from column 8 entry locor. Code 8
                                    ' puts the column 18 value into the second length. Code 9
                                    ' stores it as otrezok2 and uses the same column 8 length for
                                    ' both otrezok3 and otrezok4.
                                    If Первоначальная_База.DataGridView3.Item(18, ik).Value = "" Then
                                        otrezok3 = otrezok1kol(locor)
                                        otrezok4 = "0"
                                        otrezok5 = "0"
                                    Else
                                        Dim otrezok10 = Первоначальная_База.DataGridView3.Item(18, ik).Value.Split("*")
                                        If otrezok10.Length = 2 Then
                                            If otrezok10(0) = "4" Then
                                                otrezok1 = "4"
                                                otrezok3 = otrezok1kol(locor)
                                                otrezok4 = "0"
                                                otrezok5 = otrezok10(1)
                                            End If
                                            If otrezok10(0) = "8" Then
                                                otrezok1 = "8"
                                                otrezok3 = otrezok1kol(locor)
                                                otrezok4 = otrezok10(1)
                                                otrezok5 = "0"
                                            End If
                                            If otrezok10(0) = "9" Then
                                                otrezok1 = "9"
                                                otrezok2 = otrezok10(1)
                                                otrezok3 = otrezok1kol(locor)
                                                otrezok4 = otrezok1kol(locor)
                                                otrezok5 = "0"
                                            End If
                                        Else
                                            If otrezok10(0) = "3" Then
                                                otrezok1 = "3"
                                                otrezok3 = otrezok1kol(locor)
                                                otrezok4 = "0"
                                                otrezok5 = "0"
                                            End If
                                            If otrezok10(0) = "10" Then
                                                otrezok1 = "10"
                                                otrezok3 = otrezok1kol(locor)
                                                otrezok4 = "0"
                                                otrezok5 = "0"
                                            End If
                                        End If
                                    End If
                                End If
                                'выноска диаметром с отверстием
                                If Первоначальная_База.DataGridView3.Item(5, ik).Value = "3" Then
                                    If Первоначальная_База.DataGridView3.Item(18, ik).Value = "" Then
                                        ' Family "3" lets a column 8 entry hold two lengths as
                                        ' "a*b": b becomes otrezok3 and a becomes otrezok4. A
                                        ' single number fills both. Example: "1200*2500" gives
                                        ' otrezok3 "2500" and otrezok4 "1200".
                                        If otrezok1kol(locor).Contains("*") = False Then
                                            otrezok3 = otrezok1kol(locor)
                                            otrezok4 = otrezok1kol(locor)
                                            otrezok5 = "0"
                                        Else
                                            Dim otrezok50 = otrezok1kol(locor).Split("*")
                                            otrezok3 = otrezok50(1)
                                            otrezok4 = otrezok50(0)
                                            otrezok5 = "0"
                                        End If
                                    Else
                                        ' Codes 5, 8 and 9 act as in family "2". Code 7 with a
                                        ' value and code 6 without one repeat the "a*b" split of
                                        ' the column 8 entry.
                                        Dim otrezok10 = Первоначальная_База.DataGridView3.Item(18, ik).Value.Split("*")
                                        If otrezok10.Length = 2 Then
                                            If otrezok10(0) = "5" Then
                                                otrezok1 = "5"
                                                otrezok3 = otrezok1kol(locor)
                                                otrezok4 = "0"
                                                otrezok5 = otrezok10(1)
                                            End If
                                            If otrezok10(0) = "8" Then
                                                otrezok1 = "8"
                                                otrezok3 = otrezok1kol(locor)
                                                otrezok4 = otrezok10(1)
                                                otrezok5 = "0"
                                            End If
                                            If otrezok10(0) = "9" Then
                                                otrezok1 = "9"
                                                otrezok2 = otrezok10(1)
                                                otrezok3 = otrezok1kol(locor)
                                                otrezok4 = otrezok1kol(locor)
                                                otrezok5 = "0"
                                            End If
                                            If otrezok10(0) = "7" Then
                                                otrezok1 = "7"
                                                If otrezok1kol(locor).Contains("*") = False Then
                                                    otrezok3 = otrezok1kol(locor)
                                                    otrezok4 = otrezok1kol(locor)
                                                    otrezok5 = "0"
                                                Else
                                                    Dim otrezok50 = otrezok1kol(locor).Split("*")
                                                    otrezok3 = otrezok50(1)
                                                    otrezok4 = otrezok50(0)
                                                    otrezok5 = "0"
                                                End If
                                            End If
                                        Else
                                            If otrezok10(0) = "6" Then
                                                otrezok1 = "6"
                                                If otrezok1kol(locor).Contains("*") = False Then
                                                    otrezok3 = otrezok1kol(locor)
                                                    otrezok4 = otrezok1kol(locor)
                                                    otrezok5 = "0"
                                                Else
                                                    Dim otrezok50 = otrezok1kol(locor).Split("*")
                                                    otrezok3 = otrezok50(1)
                                                    otrezok4 = otrezok50(0)
                                                    otrezok5 = "0"
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            Catch
                            End Try

                            ' ПЕРЕДАЧА ЗНАЧЕНИЙ ОТТЯЖЕК

                            Try
                                ' Property slot 25 is reset first, so a mark with no entry in the
                                ' custom property never keeps the previous mark's text.
                                Dim dopnad As String = ""
                                Form1.svoistva(25) = ""
                                Activdoc.SummaryInfo.GetCustomByKey("Построение_TALRIVIO", dopnad)
                                ' The custom property holds "$"-separated records with
                                ' "^"-separated fields. A record shorter than two fields throws,
                                ' which ends the search and leaves slot 25 empty.
                                Dim dopstroki = dopnad.Split("$")
                                For d1 = 0 To dopstroki.Length - 1
                                    Dim dopstroka = dopstroki(d1).Split("^")
                                    ' Only the first record whose field 1 equals the block's line
                                    ' value is examined. The Exit For below leaves the record loop
                                    ' whether or not an item matched.
                                    If dopstroka(1) = Form1.masBLOCK2023(500, DISTANCE) Then
                                        Dim dopnad6 = dopstroka(6)
                                        If dopnad6 <> "" Then
                                            Dim dopnad61 = dopnad6.Split("^")
                                            For d2 = 0 To dopnad61.Length - 1
                                                Dim dopnad62 = dopnad61(d2).Split("#")
                                                For d3 = 0 To dopnad62.Length - 1
                                                    Dim dopnad63 = dopnad62(d3).Split("@")
                                                    ' In the item that carries this mark, field 6 has
                                                    ' "&" turned back into "^". "^" cannot appear inside
                                                    ' a field of the "^"-split record, so "&" stands in
                                                    ' for it there.
                                                    If dopnad63(0) = ComboBox1.Text Then
                                                        Form1.svoistva(25) = dopnad63(6).Replace("&", "^")
                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                        End If
                                        Exit For
                                    End If
                                Next
                            Catch
                            End Try

                            '               СПЕЦИФИКАЦИЯ
                            Try
                                ' Column 12 holds the specification parts split on "^": part 0 is
                                ' the main text, parts 1 to 3 are wire types, part 4 goes to slot
                                ' 29 and part 5 holds segment lengths. Columns 4 and 5 supply the
                                ' mark and quantity lists.
                                Dim marka2 = Первоначальная_База.DataGridView3.Item(12, ik).Value.ToString.Split("^")
                                Dim marka3 = Первоначальная_База.DataGridView3.Item(4, ik).Value.ToString.Split("^")
                                Dim marka4 = Первоначальная_База.DataGridView3.Item(5, ik).Value.ToString.Split("^")
                                ' The default mark and factory come from the first "mark*factory"
                                ' entry of column 4. An entry without "*" throws here and skips
                                ' the rest of this specification stage.
                                Dim marka41 = marka3(0).Split("*")
                                Form1.marcaOPOR = marka41(0)
                                Form1.zavodOPOR = marka41(1)
                                Try
                                    Dim marka4nad As String = ""
                                    Activdoc.SummaryInfo.GetCustomByKey("Построение_TALRIVIO", marka4nad)
                                    ' Each "$" record is split on "^"; field 6 of the record
                                    ' of the pole's line (field 1) is searched.
                                    Dim naideno As Boolean = False
                                    ' This repeats the lookup in MarkaOpory, but here field 2 of
                                    ' the matching item is used to overwrite Form1.marcaOPOR and
                                    ' Form1.zavodOPOR from that entry of column 4. The loops stop
                                    ' at the first item that matches both the mark and the block's
                                    ' type key.
                                    For Each nadzap In marka4nad.Split("$")
                                    Dim nadi = nadzap.Split("^")
                                    If nadi.Length > 6 AndAlso nadi(1) = Form1.masBLOCK2023(500, DISTANCE) AndAlso nadi(6) <> "" Then
                                        Dim nadl = nadi(6).Split("#")
                                        For ii = 0 To nadl.Length - 1
                                            Dim nadu = nadl(ii).Split("@")
                                            If nadu(0) = ComboBox1.Text And nadu(7) = Form1.masBLOCK2023(500, 3) Then
                                                Dim nadi2 = marka3(nadu(2)).Split("*")
                                                Form1.marcaOPOR = nadi2(0)
                                                Form1.zavodOPOR = nadi2(1)
                                                naideno = True
                                                Exit For
                                            End If
                                        Next
                                    End If
                                    If naideno Then Exit For
                                    Next
                                Catch
                                End Try
                                ' The specification line always uses the first entries of columns
                                ' 4, 5 and 12, whichever mark entry was chosen above. Example:
                                ' "М1*Z" and "2" with part 0 "P" give "М1*Z*2*шт.*P".
                                Form1.svoistva(11) = marka3(0) & "*" & marka4(0) & "*шт.*" & marka2(0)

                                ' When block slot 13 is "1" (the flag that later produces the
                                ' "Существующая" names), the line has a "0" in place of the part
                                ' text and ends with "шт.".
                                If Form1.masBLOCK2023(500, 13) = "1" Then Form1.svoistva(11) = marka3(0) & "*" & marka4(0) & "*" & "0" & "*шт."
                                ' kolproloc is the expected number of "*" fields in part 5,
                                ' derived from the field count of part 0. The Double result is
                                ' rounded by banker's rounding when stored: 6 fields give 3, 4
                                ' fields give 2.33 → 2, and 5 fields give 2.67 → 3.
                                Dim kolproloc As Integer = 0
                                Try
                                    Dim kolpro = marka2(0).Split("*")
                                    kolproloc = kolpro.Length / 3 + 1
                                Catch
                                End Try
                                ' Block slot 5 is a ";" list of wire descriptions, and each entry
                                ' is reduced to the text inside its "х(…)". The same reduction is
                                ' repeated inline wherever this list is needed below.
                                Dim otrkol1 = Form1.masBLOCK2023(500, 5)
                                Try
                                    Dim otrkol As String() = otrkol1.Split(";")
                                    For h = 0 To otrkol.Length - 1
                                        If otrkol(h).Contains("х(") Then
                                            ' Drops everything before "х(", then removes "х(" and
                                            ' every ")". Example: "TELREVAN 4х(16)" becomes "16".
                                            Dim ots = otrkol(h).IndexOf("х(")
                                            otrkol(h) = otrkol(h).Remove(0, ots).Replace("х(", "").Replace(")", "")
                                        End If
                                    Next
                                    ' The list is rejoined with ";" only. Any leading spaces after
                                    ' the original separators stay in the entries, which is why
                                    ' later readers strip one leading space.
                                    otrkol1 = ""
                                    For h = 0 To otrkol.Length - 1
                                        If h = 0 Then
                                            otrkol1 = otrkol(h)
                                        Else
                                            otrkol1 = otrkol1 & ";" & otrkol(h)
                                        End If
                                    Next
                                Catch
                                End Try
                                Dim provods As String = ""
                                Dim otrezok As String = ""
                                ' Part 5 is read only when there is one.
                                If marka2.Length > 5 Then
                                    ' When part 5 does not have exactly kolproloc fields, a
                                    ' leading "*" adds one empty field. Example: kolproloc 3 and
                                    ' "10*20" give "*10*20".
                                    If marka2(5) <> "" Then
                                        Dim ffv = marka2(5).Split("*")
                                        If ffv.Length <> kolproloc Then
                                            otrezok = "*" & marka2(5)
                                        Else
                                            otrezok = marka2(5)
                                        End If
                                    End If
                                End If
                                ' provods is passed as an empty string. Slot 30 is set after the
                                ' call, so it holds whatever otrezok contains once SPEC returns.
                                Form1.SPEC(Form1.svoistva(11), otrkol1, provods, otrezok)
                                Form1.svoistva(30) = otrezok

                                Try

                                    ' The tray icon shows a balloon saying the specification
                                    ' changed. A failure here is ignored and does not stop the
                                    ' rest of the stage.
                                    NI.Text = My.Application.Info.Title
                                    NI.BalloonTipTitle = "Примечание:"
                                    NI.BalloonTipIcon = ToolTipIcon.Info
                                    NI.Icon = Me.Icon
                                    NI.BalloonTipText = "Спецификация опоры изменилась!!!"
                                    NI.Visible = True
                                    NI.ShowBalloonTip(2)
                                Catch : End Try

                                Try
                                    ' Slot 29 takes part 4 of column 12, or "" when the part is
                                    ' absent. For the slot 13 = "1" case, both 29 and 30 are
                                    ' cleared right after.
                                    If marka2.Length > 4 Then
                                        Form1.svoistva(29) = marka2(4)
                                    Else
                                        Form1.svoistva(29) = ""
                                    End If
                                Catch : End Try
                                If Form1.masBLOCK2023(500, 13) = "1" Then
                                    Form1.svoistva(30) = ""
                                    Form1.svoistva(29) = ""
                                End If
                            Catch ex As Exception
                            End Try
                            Try
                                ' Block slot 16 is a "^" list of "key;n*…" entries. Each entry
                                ' selects the row entry with the same key from columns 16 and 24
                                ' (joined as they stand) and the n-th wire of slot 5.
                                Form1.svoistva(15) = Form1.masBLOCK2023(500, 16)
                                If Form1.svoistva(15) <> "0" And Form1.svoistva(15) <> "" Then
                                    Dim spnachs = "" ' Начало части доп
                                    Dim tpodspms = Form1.svoistva(15).ToString.Split("^")
                                    For tt As Integer = 0 To tpodspms.Length - 1
                                        Dim tpodspm = tpodspms(tt).Split("*")
                                        ' tpodspmz(0) is the key and tpodspmz(1) the 1-based wire
                                        ' number. The row's concatenated lists are split again for
                                        ' every block entry.
                                        Dim tpodspmz = tpodspm(0).Split(";")
                                        Dim ftyk2222 As String = Первоначальная_База.DataGridView3.Item(16, ik).Value + Первоначальная_База.DataGridView3.Item(24, ik).Value
                                        Dim ftyk55 As String() = ftyk2222.Split("^")
                                        For kk = 0 To ftyk55.Length - 1
                                            Dim sss = ftyk55(kk).Split("*")
                                            If tpodspmz(0) = sss(0) Then
                                                Dim otr = Form1.masBLOCK2023(500, 5)
                                                Try

                                                    Dim otrkol = otr.Split(";")
                                                    For hh = 0 To otrkol.Length - 1
                                                        If otrkol(hh).Contains("х(") Then
                                                            Dim ots = otrkol(hh).IndexOf("х(")
                                                            otrkol(hh) = otrkol(hh).Remove(0, ots).Replace("х(", "").Replace(")", "")
                                                        End If
                                                    Next
                                                    otr = ""
                                                    For h = 0 To otrkol.Length - 1
                                                        If h = 0 Then
                                                            otr = otrkol(h)
                                                        Else
                                                            otr = otr & ";" & otrkol(h)
                                                        End If
                                                    Next
                                                Catch
                                                End Try
                                                Dim pspm = otr.Split(";")
                                                ' If n is larger than the wire count, the entry is
                                                ' left out of the result, but the Exit For still
                                                ' ends the search for this key. Entries with n 0 or
                                                ' below throw and end the whole stage.
                                                If CType(tpodspmz(1), Integer) <= pspm.Length Then
                                                    ' The row entry's own key field is replaced by
                                                    ' "key;n". Example: row entry "K*5*y" with n 2
                                                    ' becomes "K;2*5*y", and with slot 5 "A; B; C" the
                                                    ' wire passed is "B".
                                                    ftyk55(kk) = sss(0) & ";" & tpodspmz(1) & "*" & ftyk55(kk).Remove(0, ftyk55(kk).IndexOf("*") + 1)
                                                    Dim pspm1 = pspm(CType(tpodspmz(1), Integer) - 1)
                                                    If pspm1.StartsWith(" ") Then pspm1 = pspm1.Remove(0, 1)
                                                    Dim pspm2 As String = ""
                                                    Form1.SPECdop(ftyk55(kk), pspm1, pspm2)

                                                    If spnachs = "" Then
                                                        spnachs = ftyk55(kk)
                                                    Else
                                                        spnachs = spnachs & "^" & ftyk55(kk)
                                                    End If
                                                End If
                                                Exit For
                                            End If
                                        Next
                                    Next
                                    ' Slot 15 ends up holding only the rebuilt entries, joined
                                    ' with "^". It is "" when none matched, and it is copied into
                                    ' block slot 16 near the end.
                                    Form1.svoistva(15) = spnachs
                                End If
                            Catch
                            End Try


                            ' отрезки для спецификации выноски
                            Try
                                ' Block slot 23 lists, separated by "^", the handles of linked
                                ' segment blocks. Each one is loaded into row 200, updated for the
                                ' new mark and saved back before the next is read.
                                If Form1.masBLOCK2023(500, 23) <> "0" And Form1.masBLOCK2023(500, 23) <> "" Then
                                    Dim otr10 = TextBox1.Text
                                    Dim proloc = 0
                                    Dim prokol = 1
                                    Dim otrezki = Form1.masBLOCK2023(500, 23).Split("^")
                                    Dim otrecont As String = ""
                                    For m = 0 To otrezki.Length - 1
                                        Try
                                            ' A handle that cannot be resolved throws and is
                                            ' caught here. It is also left out of the rebuilt
                                            ' handle list below.
                                            Dim blokOtr As Object = Form1.Activdoc.HandleToObject(otrezki(m))
                                            Try
                                                Form1.InfoBLOCK2023(blokOtr, 200)
                                            Catch
                                            End Try
                                            ' Only segments whose slot 8 is filled after loading
                                            ' are processed and kept. The new mark and the pole's
                                            ' type key are written into their slots 2 and 3.
                                            If Form1.masBLOCK2023(200, 8) <> "" Then
                                                Form1.masBLOCK2023(200, 2) = ComboBox1.Text
                                                Form1.masBLOCK2023(200, 3) = Form1.masBLOCK2023(500, 3)
                                                Dim otr40 = Form1.masBLOCK2023(200, 40)
                                                Dim otr16 = Form1.masBLOCK2023(200, 16)
                                                Try
                                                    ' For subscriber branches, slot 40 holds "^" entries
                                                    ' of the form "prefix*x;n*value…". The prefix
                                                    ' chooses the wire type from column 12 ("1ф" part 1,
                                                    ' "3ф" part 2, "3м" part 3), and n chooses the wire
                                                    ' from slot 5.
                                                    If Form1.masBLOCK2023(200, 32) = "Абонентское ответвление" Then
                                                        If otr40 <> "" And otr40 <> "0" Then
                                                            Dim otrezoklos = otr40.Split("^")
                                                            For ik2 = 0 To otrezoklos.Length - 1
                                                                Dim otrezoklos2 = otrezoklos(ik2).Split("*")
                                                                Dim otrezoklos3 = otrezoklos2(1).Split(";")
                                                                'Проверяем, к какому проводу относится данный отрезок
                                                                Dim marka2 = Первоначальная_База.DataGridView3.Item(12, ik).Value.ToString.Split("^")
                                                                Dim tipprov = ""
                                                                Dim prvi As Integer = 0
                                                                ' "3м" sends the entry to SPECmag and the phase
                                                                ' prefixes to SPECotv. An entry with none of these
                                                                ' prefixes keeps an empty type and still goes to
                                                                ' SPECotv.
                                                                If otrezoklos(ik2).StartsWith("1ф") Then
                                                                    tipprov = marka2(1)
                                                                    prvi = 0
                                                                End If
                                                                If otrezoklos(ik2).StartsWith("3ф") Then
                                                                    tipprov = marka2(2)
                                                                    prvi = 0
                                                                End If
                                                                If otrezoklos(ik2).StartsWith("3м") Then
                                                                    tipprov = marka2(3)
                                                                    prvi = 1
                                                                End If
                                                                Dim otr11 = Form1.masBLOCK2023(500, 5)
                                                                Try
                                                                    Dim otrkol = otr11.Split(";")
                                                                    For h = 0 To otrkol.Length - 1
                                                                        If otrkol(h).Contains("х(") Then
                                                                            Dim ots = otrkol(h).IndexOf("х(")
                                                                            otrkol(h) = otrkol(h).Remove(0, ots).Replace("х(", "").Replace(")", "")
                                                                        End If
                                                                    Next
                                                                    otr11 = ""
                                                                    For h = 0 To otrkol.Length - 1
                                                                        If h = 0 Then
                                                                            otr11 = otrkol(h)
                                                                        Else
                                                                            otr11 = otr11 & ";" & otrkol(h)
                                                                        End If
                                                                    Next
                                                                Catch
                                                                End Try
                                                                Dim otrecont1 = otr11.Split(";")
                                                                ' A wire number past the end of the list falls back
                                                                ' to wire 1 instead of failing.
                                                                If CInt(otrezoklos3(1)) > otrecont1.Length Then otrezoklos3(1) = 1
                                                                Dim otrecont11 = otrecont1(CInt(otrezoklos3(1)) - 1)
                                                                If otrecont11.StartsWith(" ") Then otrecont11 = otrecont11.Remove(0, 1)
                                                                Dim otrezokNom = Form1.masBLOCK2023(200, 4)
                                                                ' The entry keeps only its first three fields, and
                                                                ' the current wire type is appended. Example:
                                                                ' "1ф*x;2*5*old" with part 1 "W" becomes
                                                                ' "1ф*x;2*5*W".
                                                                tipprov = otrezoklos2(0) & "*" & otrezoklos2(1) & "*" & otrezoklos2(2) & "*" & tipprov
                                                                If prvi = 0 Then
                                                                    Form1.SPECotv(tipprov, otrecont11, otrezokNom)
                                                                Else
                                                                    Form1.SPECmag(tipprov, otrecont11, otrezokNom)
                                                                End If
                                                                otrezoklos(ik2) = tipprov
                                                            Next
                                                            ' The rebuilt entries replace slot 40 in the same
                                                            ' order, so the segment now records the types of the
                                                            ' new mark.
                                                            Form1.masBLOCK2023(200, 40) = String.Join("^", otrezoklos)
                                                        End If
                                                    End If
                                                    ' Main-line branches always use wire type part 3.
                                                    ' There is no fallback for the wire number, so n
                                                    ' past the end throws and skips the rest of this
                                                    ' segment's part handling; the segment is still
                                                    ' saved.
                                                    If Form1.masBLOCK2023(200, 32) = "Магистральное ответвление" Then
                                                        If otr40 <> "" And otr40 <> "0" Then
                                                            Dim otrezoklos = otr40.Split("^")
                                                            For ik2 = 0 To otrezoklos.Length - 1
                                                                Dim otrezoklos2 = otrezoklos(ik2).Split("*")
                                                                Dim otrezoklos3 = otrezoklos2(1).Split(";")
                                                                Dim marka2 = Первоначальная_База.DataGridView3.Item(12, ik).Value.ToString.Split("^")
                                                                Dim tipprov = ""
                                                                Dim prvi As Integer = 0
                                                                tipprov = marka2(3)
                                                                Dim otr11 = Form1.masBLOCK2023(500, 5)
                                                                Try
                                                                    Dim otrkol = otr11.Split(";")
                                                                    For h = 0 To otrkol.Length - 1
                                                                        If otrkol(h).Contains("х(") Then
                                                                            Dim ots = otrkol(h).IndexOf("х(")
                                                                            otrkol(h) = otrkol(h).Remove(0, ots).Replace("х(", "").Replace(")", "")
                                                                        End If
                                                                    Next
                                                                    otr11 = ""
                                                                    For h = 0 To otrkol.Length - 1
                                                                        If h = 0 Then
                                                                            otr11 = otrkol(h)
                                                                        Else
                                                                            otr11 = otr11 & ";" & otrkol(h)
                                                                        End If
                                                                    Next
                                                                Catch
                                                                End Try
                                                                Dim otrecont1 = otr11.Split(";")
                                                                Dim otrecont11 = otrecont1(CInt(otrezoklos3(1)) - 1)
                                                                If otrecont11.StartsWith(" ") Then otrecont11 = otrecont11.Remove(0, 1)
                                                                Dim otrezokMag = Form1.masBLOCK2023(200, 5)
                                                                Dim otrezokMag1 = otrezokMag
                                                                Dim otrezok41 = otrezokMag1.Split(";")
                                                                ' The segment's own length is the entry of slot 5 at
                                                                ' the same position as the slot 40 entry, with one
                                                                ' leading space removed.
                                                                otrezokMag = otrezok41(ik2)
                                                                If otrezokMag.StartsWith(" ") Then otrezokMag = otrezokMag.Remove(0, 1)
                                                                tipprov = otrezoklos2(0) & "*" & otrezoklos2(1) & "*" & otrezoklos2(2) & "*" & tipprov
                                                                Form1.SPECmag(tipprov, otrecont11, otrezokMag)
                                                                otrezoklos(ik2) = tipprov
                                                            Next
                                                            Dim fintyk As String = ""
                                                            For m1 = 0 To otrezoklos.Length - 1
                                                                If m1 = 0 Then
                                                                    fintyk = otrezoklos(m1)
                                                                Else
                                                                    fintyk = fintyk & "^" & otrezoklos(m1)
                                                                End If
                                                            Next
                                                            Form1.masBLOCK2023(200, 40) = fintyk
                                                        End If
                                                    End If
                                                    ' Slot 16 of the segment is matched against the pole
                                                    ' row's columns 16 and 24 in the same way as the
                                                    ' block entries above. For subscriber branches,
                                                    ' SPECdop receives slot 4 of the segment instead of
                                                    ' the first wire.
                                                    If otr16 <> "" And otr16 <> "0" Then
                                                        ' "0" marks "nothing collected yet". The first match
                                                        ' replaces it, so a segment without matches ends
                                                        ' with slot 16 set to "0".
                                                        Dim otrezok2dop = "0"
                                                        Dim kromka11 = otr16.Split("^")
                                                        For ik2 = 0 To kromka11.Length - 1
                                                            Dim kromka12 = kromka11(ik2).Split("*")
                                                            Dim kromkakol = kromka12(0).Split(";")
                                                            Dim otrezokss As String = Первоначальная_База.DataGridView3.Item(16, ik).Value + Первоначальная_База.DataGridView3.Item(24, ik).Value
                                                            Dim otrkol0 = otrezokss.ToString.Split("^")
                                                            For hp = 0 To otrkol0.Length - 1
                                                                Dim otrkol1 = otrkol0(hp).Split("*")
                                                                If kromkakol(0) = otrkol1(0) Then
                                                                    otrkol0(hp) = otrkol1(0) & ";" & kromkakol(1) & "*" & otrkol0(hp).Remove(0, otrkol0(hp).IndexOf("*") + 1)
                                                                    Dim otr11 = Form1.masBLOCK2023(500, 5)
                                                                    Try
                                                                        Dim otrkol = otr11.Split(";")
                                                                        For h = 0 To otrkol.Length - 1
                                                                            If otrkol(h).Contains("х(") Then
                                                                                Dim ots = otrkol(h).IndexOf("х(")
                                                                                otrkol(h) = otrkol(h).Remove(0, ots).Replace("х(", "").Replace(")", "")
                                                                            End If
                                                                        Next
                                                                        otr11 = ""
                                                                        For h = 0 To otrkol.Length - 1
                                                                            If h = 0 Then
                                                                                otr11 = otrkol(h)
                                                                            Else
                                                                                otr11 = otr11 & ";" & otrkol(h)
                                                                            End If
                                                                        Next
                                                                    Catch
                                                                    End Try
                                                                    Dim otrecont1 = otr11.Split(";")
                                                                    Dim otrecont11 = otrecont1(0)
                                                                    If Form1.masBLOCK2023(200, 32) = "Абонентское ответвление" Then
                                                                        otrecont11 = Form1.masBLOCK2023(200, 4)
                                                                    End If
                                                                    Dim otrezokDop3 As String = ""
                                                                    Form1.SPECdop(otrkol0(hp), otrecont11, otrezokDop3)
                                                                    If otrezok2dop = "0" Then
                                                                        otrezok2dop = otrkol0(hp)
                                                                    Else
                                                                        otrezok2dop = otrezok2dop & "^" & otrkol0(hp)
                                                                    End If
                                                                    Exit For
                                                                End If
                                                            Next
                                                        Next
                                                        Form1.masBLOCK2023(200, 16) = otrezok2dop
                                                    End If
                                                Catch
                                                End Try
                                                ' The save runs even when the part handling above
                                                ' threw, so the mark and type key written into row
                                                ' 200 are always stored for a segment that is kept.
                                                Form1.SOHRAN2023(blokOtr, 200)
                                                If otrecont = "" Then
                                                    otrecont = otrezki(m)
                                                Else
                                                    otrecont = otrecont & "^" & otrezki(m)
                                                End If
                                            End If
                                        Catch
                                        End Try
                                    Next
                                    ' The handle list is rewritten only when it changed, which
                                    ' happens when a handle was dropped.
                                    If otrecont <> Form1.masBLOCK2023(500, 23) Then
                                        Form1.masBLOCK2023(500, 23) = otrecont
                                    End If
                                End If
                            Catch ex As Exception
                            End Try
                            ' koff1 is fixed at 1, so the length formulas below only divide
                            ' millimetres by 1000 or 2000.
                            Dim koff1 As Double = 1

                            ' The attribute layer must be unlocked before the block is updated.
                            ' The inner Try around the update guarantees the lock is set again at
                            ' the end.
                            Activdoc.Layers.item("Блок_атрибут").Lock = False
                            Try
                                Form1.masBLOCK2023(500, 2) = ComboBox1.Text
                                ' Attributes 0 and 5 both show the mark before VINOSKAOP runs with
                                ' the block's attributes and dynamic properties.
                                varAttributesBlPAM(0).TextString = ComboBox1.Text
                                varAttributesBlPAM(5).TextString = ComboBox1.Text
                                Form1.VINOSKAOP(varAttributesBlPAM, vardynamicblockpropertiesBlPAM)
                                ' The specification strings built above are copied into block row
                                ' 500, which SOHRAN2023 saves at the end.
                                Form1.masBLOCK2023(500, 7) = Form1.svoistva(11)
                                Form1.masBLOCK2023(500, 40) = Form1.svoistva(12)
                                Form1.masBLOCK2023(500, 16) = Form1.svoistva(15)
                                Form1.masBLOCK2023(500, 17) = Form1.svoistva(25)
                                Form1.masBLOCK2023(500, 18) = Form1.svoistva(29)
                                Form1.masBLOCK2023(500, 19) = Form1.svoistva(30)
                                ' The previous variant name is read before slot 26 is overwritten.
                                ' It decides whether the "(выноска)" names apply.
                                Dim vinoskaNAME As String = Form1.masBLOCK2023(500, 26)
                                Dim VINOSKA As String = "1. Стойка"
                                Try
                                    ' Property 52 starts as a copy of property 18. Only codes 4,
                                    ' 5, 8 and 10 give it a value of its own.
                                    vardynamicblockpropertiesBlPAM(52).value = vardynamicblockpropertiesBlPAM(18).value
                                    ' With no code, or with codes 0, 1, 3, 6 or 7, a length
                                    ' changes the drawing only if it reaches the threshold
                                    ' provod1·500 + provod2·500. With default wires that is 1000.
                                    ' Example: otrezok3 "2500" sets property 18 to 2.5 and the
                                    ' variant "2. Стойка + 1 подкос".
                                    If otrezok1 = "" Then
                                        If CDbl(otrezok3) < (provod1 * 500 + provod2 * 500) Then ' если стойка короче верхнего и нижнего вместе взятых то отрезок будет короче
                                        Else
                                            vardynamicblockpropertiesBlPAM(18).value = CDbl(otrezok3) * koff1 / 1000
                                            VINOSKA = "2. Стойка + 1 подкос"
                                        End If
                                        ' The second length is checked separately, and when long
                                        ' enough it moves the variant up to two braces.
                                        If CDbl(otrezok4) < (provod1 * 500 + provod2 * 500) Then
                                        Else
                                            vardynamicblockpropertiesBlPAM(24).value = CDbl(otrezok4) * koff1 / 1000
                                            VINOSKA = "3. Стойка + 2 подкоса"
                                        End If
                                    End If
                                    If otrezok1 = "0" Then
                                        If CDbl(otrezok3) < (provod1 * 500 + provod2 * 500) Then
                                        Else
                                            vardynamicblockpropertiesBlPAM(18).value = CDbl(otrezok3) * koff1 / 1000
                                            VINOSKA = "2. Стойка + 1 подкос"
                                        End If
                                    End If
                                    If otrezok1 = "1" Then
                                        If CDbl(otrezok3) < (provod1 * 500 + provod2 * 500) Then
                                        Else
                                            vardynamicblockpropertiesBlPAM(18).value = CDbl(otrezok3) * koff1 / 1000
                                            VINOSKA = "2. Стойка + 1 подкос"
                                        End If
                                    End If
                                    If otrezok1 = "2" Then
                                    End If
                                    If otrezok1 = "3" Then
                                        If CDbl(otrezok3) < (provod1 * 500 + provod2 * 500) Then
                                        Else
                                            vardynamicblockpropertiesBlPAM(18).value = CDbl(otrezok3) * koff1 / 1000
                                            VINOSKA = "2. Стойка + 1 подкос"
                                        End If
                                    End If
                                    If otrezok1 = "4" Then
                                        ' Code 4 halves the length into property 18 and puts the
                                        ' full length into 52. Example: "3000" gives 1.5 and 3.
                                        ' Code 5 uses the full length and twice it.
                                        vardynamicblockpropertiesBlPAM(18).value = CDbl(otrezok3) * koff1 / 2000
                                        vardynamicblockpropertiesBlPAM(52).value = CDbl(otrezok3) * koff1 / 1000
                                        VINOSKA = "2. Стойка + 1 подкос"
                                    End If
                                    If otrezok1 = "5" Then
                                        vardynamicblockpropertiesBlPAM(18).value = CDbl(otrezok3) * koff1 / 1000
                                        vardynamicblockpropertiesBlPAM(52).value = 2 * CDbl(otrezok3) * koff1 / 1000
                                        VINOSKA = "3. Стойка + 2 подкоса"
                                    End If
                                    If otrezok1 = "6" Then
                                        If CDbl(otrezok3) < (provod1 * 500 + provod2 * 500) Then
                                        Else
                                            vardynamicblockpropertiesBlPAM(18).value = CDbl(otrezok3) * koff1 / 1000
                                            VINOSKA = "2. Стойка + 1 подкос"
                                        End If
                                        If CDbl(otrezok4) < (provod1 * 500 + provod2 * 500) Then
                                        Else
                                            vardynamicblockpropertiesBlPAM(24).value = CDbl(otrezok4) * koff1 / 1000
                                            VINOSKA = "3. Стойка + 2 подкоса"
                                        End If
                                    End If
                                    If otrezok1 = "7" Then
                                        If CDbl(otrezok3) < (provod1 * 500 + provod2 * 500) Then
                                        Else
                                            vardynamicblockpropertiesBlPAM(18).value = CDbl(otrezok3) * koff1 / 1000
                                            VINOSKA = "2. Стойка + 1 подкос"
                                        End If
                                        If CDbl(otrezok4) < (provod1 * 500 + provod2 * 500) Then
                                        Else
                                            vardynamicblockpropertiesBlPAM(24).value = CDbl(otrezok4) * koff1 / 1000
                                            VINOSKA = "3. Стойка + 2 подкоса"
                                        End If
                                    End If
                                    If otrezok1 = "8" Then
                                        vardynamicblockpropertiesBlPAM(24).value = CDbl(otrezok4) * koff1 / 1000
                                        vardynamicblockpropertiesBlPAM(18).value = CDbl(otrezok3) * koff1 / 2000
                                        vardynamicblockpropertiesBlPAM(52).value = CDbl(otrezok3) * koff1 / 1000
                                        VINOSKA = "3. Стойка + 2 подкоса"
                                    End If
                                    If otrezok1 = "9" Then
                                        vardynamicblockpropertiesBlPAM(24).value = CDbl(otrezok4) * koff1 / 1000
                                        vardynamicblockpropertiesBlPAM(18).value = CDbl(otrezok3) * koff1 / 1000
                                        ' Code 9 computes the angle from half the spacing against
                                        ' property 15: 2·asin(spacing/2000 / property 15), in
                                        ' radians. Example: spacing 1000 with property 15 = 1
                                        ' gives 2·asin(0.5) ≈ 1.047. A ratio above 1 makes
                                        ' Math.Asin return NaN.
                                        Dim oprklad As Double = otrezok2 / 2000
                                        Dim uhgol11 As Double = 0
                                        uhgol11 = Math.Asin(oprklad / vardynamicblockpropertiesBlPAM(15).value)
                                        vardynamicblockpropertiesBlPAM(28).value = uhgol11 * 2
                                        VINOSKA = "3. Стойка + 2 подкоса"
                                    End If
                                    If otrezok1 = "10" Then
                                        vardynamicblockpropertiesBlPAM(18).value = CDbl(otrezok3) * koff1 / 2000
                                        vardynamicblockpropertiesBlPAM(52).value = CDbl(otrezok3) * koff1 / 1000
                                        VINOSKA = "2. Стойка + 1 подкос"
                                    End If
                                    ' The extra length is compared numerically. Below 200,
                                    ' property 41 is set to 0.0001 rather than 0; otherwise it
                                    ' gets the length divided by 1000.
                                    If otrezok5 < 200 Then
                                        vardynamicblockpropertiesBlPAM(41).value = 0.0001
                                    Else
                                        vardynamicblockpropertiesBlPAM(41).value = CDbl(otrezok5) * koff1 / 1000
                                    End If

                                Catch ex As Exception
                                End Try
                                ' The renamings run in a fixed order, and each sees the result of
                                ' the one before. "1. Стойка" on a выноска block becomes "8."
                                ' here, "5." below when the pole is an end pole, and "18." when
                                ' slot 13 is "1".
                                If vinoskaNAME.Contains("выноска") Then
                                    If VINOSKA = "1. Стойка" Then
                                        VINOSKA = "8. Стойка (выноска)"
                                    End If
                                    If VINOSKA = "2. Стойка + 1 подкос" Then
                                        VINOSKA = "9. Стойка + 1 подкос (выноска)"
                                    End If
                                    If VINOSKA = "3. Стойка + 2 подкоса" Then
                                        VINOSKA = "10. Стойка + 2 подкоса (выноска)"
                                    End If
                                End If
                                ' The "только опора" names apply when the mark label reads
                                ' "Кабельное освещение" or is empty, or when the row marked an end
                                ' pole.
                                If Me.LabelMarka2.Text = "Кабельное освещение" Or Me.LabelMarka2.Text = "" Or tipopor11 = 1 Then
                                    If VINOSKA = "1. Стойка" Or VINOSKA = "8. Стойка (выноска)" Then
                                        VINOSKA = "5. Стойка (только опора)"
                                    End If
                                    If VINOSKA = "2. Стойка + 1 подкос" Or VINOSKA = "9. Стойка + 1 подкос (выноска)" Then
                                        VINOSKA = "6. Стойка + 1 подкос (только опора)"
                                    End If
                                    If VINOSKA = "3. Стойка + 2 подкоса" Or VINOSKA = "10. Стойка + 2 подкоса (выноска)" Then
                                        VINOSKA = "7. Стойка + 2 подкоса (только опора)"
                                    End If
                                End If
                                If Form1.masBLOCK2023(500, 13) = "1" Then
                                    If VINOSKA = "1. Стойка" Then VINOSKA = "12. Существующая стойка"
                                    If VINOSKA = "2. Стойка + 1 подкос" Then VINOSKA = "13. Существующая стойка + 1 подкос"
                                    If VINOSKA = "3. Стойка + 2 подкоса" Then VINOSKA = "14. Существующая стойка + 2 подкоса"
                                    If VINOSKA = "8. Стойка (выноска)" Then VINOSKA = "15. Существующая стойка (выноска)"
                                    If VINOSKA = "9. Стойка + 1 подкос (выноска)" Then VINOSKA = "16. Существующая стойка + 1 подкос (выноска)"
                                    If VINOSKA = "10. Стойка + 2 подкоса (выноска)" Then VINOSKA = "17. Существующая стойка + 2 подкоса (выноска)"
                                    If VINOSKA = "5. Стойка (только опора)" Then VINOSKA = "18. Существующая стойка (только опора)"
                                    If VINOSKA = "6. Стойка + 1 подкос (только опора)" Then VINOSKA = "19. Существующая стойка + 1 подкос (только опора)"
                                    If VINOSKA = "7. Стойка + 2 подкоса (только опора)" Then VINOSKA = "20. Существующая стойка + 2 подкоса (только опора)"
                                End If

                                ' The final variant goes to dynamic property 5 and to slot 26,
                                ' where the next change reads it back. Slots 31, 38 and 39 keep
                                ' the raw lengths.
                                vardynamicblockpropertiesBlPAM(5).value = VINOSKA
                                Form1.masBLOCK2023(500, 26) = VINOSKA
                                Form1.masBLOCK2023(500, 31) = CStr(otrezok5)
                                Form1.masBLOCK2023(500, 38) = CStr(otrezok3)
                                Form1.masBLOCK2023(500, 39) = CStr(otrezok4)
                                Try

                                    ' The shape code chooses the visibility name and which
                                    ' property receives half the size. Example: provod1 "2" with
                                    ' shape 1 writes "Круг" and 1 to property 8. The second wire
                                    ' writes the half size to two properties per shape.
                                    If tipoproavoda1 = 0 Then
                                        Form1.vardynamicblockpropertiesBlPAM(12).value = "Прямоугольник"
                                        Form1.vardynamicblockpropertiesBlPAM(6).value = provod1 * koff1 / 2
                                        Form1.masBLOCK2023(500, 27) = "Прямоугольник"
                                    End If
                                    If tipoproavoda1 = 1 Then
                                        Form1.vardynamicblockpropertiesBlPAM(12).value = "Круг"
                                        Form1.vardynamicblockpropertiesBlPAM(8).value = provod1 * koff1 / 2
                                        Form1.masBLOCK2023(500, 27) = "Круг"
                                    End If
                                    If tipoproavoda1 = 2 Then
                                        Form1.vardynamicblockpropertiesBlPAM(12).value = "Треугольник"
                                        Form1.vardynamicblockpropertiesBlPAM(DISTANCE).value = provod1 * koff1 / 2
                                        Form1.masBLOCK2023(500, 27) = "Треугольник"
                                    End If
                                    If tipoproavoda2 = 0 Then
                                        Form1.vardynamicblockpropertiesBlPAM(17).value = "Прямоугольник"
                                        Form1.vardynamicblockpropertiesBlPAM(13).value = provod2 * koff1 / 2
                                        Form1.vardynamicblockpropertiesBlPAM(20).value = provod2 * koff1 / 2
                                        Form1.masBLOCK2023(500, 28) = "Прямоугольник"
                                    End If
                                    If tipoproavoda2 = 1 Then
                                        Form1.vardynamicblockpropertiesBlPAM(17).value = "Круг"
                                        Form1.vardynamicblockpropertiesBlPAM(15).value = provod2 * koff1 / 2
                                        Form1.vardynamicblockpropertiesBlPAM(22).value = provod2 * koff1 / 2
                                        Form1.masBLOCK2023(500, 28) = "Круг"
                                    End If

                                    ' The wire sizes are stored in slots 29 and 30 as the text
                                    ' divided by 1000.
                                    Form1.masBLOCK2023(500, 29) = provod1
                                    Form1.masBLOCK2023(500, 30) = provod2
                                Catch ex As Exception
                                End Try

                                ' Block row 500 is saved into the block, and the block is redrawn
                                ' before the layer is locked again.
                                Form1.SOHRAN2023(BlockPAM, 500)
                                BlockPAM.Update()
                            Catch ex As Exception

                            End Try
                            Activdoc.Layers.item("Блок_атрибут").Lock = True

                            ' Leaving here ensures no later row is processed, even if it also
                            ' matches.
                            Exit Sub
                        End If
                    End If
                Next
            End If
        Catch : End Try
    End Sub

    ''' <summary>
    ''' Returns the entry of marki chosen by field 2 of the custom property item that matches this
    ''' line, mark and type key. Example: marki {"A*1","B*2"} with field 2 "1" returns "B*2". Any
    ''' miss or failure, including an index out of range, falls back to marki(0).
    ''' </summary>
    Private Function MarkaOpory(ByVal marki As String()) As String
        Try
            Dim nad As String = ""
            Activdoc.SummaryInfo.GetCustomByKey("Построение_TALRIVIO", nad)
            For Each zapis In nad.Split("$")
                Dim polya = zapis.Split("^")
                ' Records with fewer than seven fields, a different line value or an empty field 6
                ' are skipped instead of throwing.
                If polya.Length > 6 AndAlso polya(1) = Form1.masBLOCK2023(500, DISTANCE) AndAlso polya(6) <> "" Then
                    For Each el In polya(6).Split("#")
                        Dim nadu = el.Split("@")
                        If nadu(0) = ComboBox1.Text And nadu(7) = Form1.masBLOCK2023(500, 3) Then Return marki(nadu(2))
                    Next
                End If
            Next
        Catch
        End Try
        ' marki always has an entry 0 for the callers here, because String.Split never returns an
        ' empty array.
        Return marki(0)
    End Function

End Class
