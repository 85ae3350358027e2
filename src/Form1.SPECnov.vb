' Rewrites a "*"-delimited specification in place so that each item fits the marcaOPOR value and
' the supplier list in prov, and keeps a parallel "*"-delimited Razdel list aligned with it. Item
' names are resolved to rows of Первоначальная_База.DataGridView2 by matching column 1, a space
' and column DISTANCE. Each hit is cached in the caller's massivGOT/kolGot pair, so later lookups
' in this call and in later calls skip the grid scan. Column 22 decides whether a row suits
' marcaOPOR, column 14 lists alternative names, and column 16 lists the suppliers a row covers.
' The form fields marcaOPOR and zavodOPOR are filled from the first specification seen and then
' written into positions 0 and 1 of every rebuilt one.
Imports System.Drawing.Rectangle
Imports System.Drawing.Size
Imports System.Data.OleDb
Imports System.Data.SqlServerCe
Imports AxAcroPDFLib

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' specif holds fields at positions 0 to 3, then one name*quantity*unit triple per item from
    ''' position 4; fields 2 and 3 pass through unchanged. specif and Razdel come back rewritten.
    ''' massivGOT must be a two-row array with room past index kolGot - 1 for new entries, row 0
    ''' holding names and row 1 grid row indexes. Any exception is caught and ignored, so the caller
    ''' gets no signal, and if it happens before the rebuild, specif and Razdel stay as passed.
    ''' </summary>
    Public Sub SPECnov(ByRef specif As String, prov As String, otvet As String, ByRef Razdel As String, ByRef massivGOT As Object, ByRef kolGot As Integer)
        Try
            Dim RAZ() As String = specif.ToString.Split("*")
            ' Razdel2(i + 1) belongs to item i, so Razdel carries one leading field before the
            ' per-item entries.
            Dim Razdel2() As String = Razdel.ToString.Split("*")
            ' Only a call made while marcaOPOR is empty sets both form fields; later
            ' specifications are forced to these values at the end.
            If marcaOPOR = "" Then
                marcaOPOR = RAZ(0)
                zavodOPOR = RAZ(1)
            End If
            ' The bound uses floating division, so trailing fields that do not make a full triple
            ' are ignored: with 11 fields, (11 - 4) / 3 - 1 = 1.33, so i runs 0 and 1 and covers
            ' positions 4 to 9.
            For i = 0 To (RAZ.Length - 4) / 3 - 1
                Dim Nazv As String = RAZ(i * 3 + 4)
                ' 99999 means "no row found" throughout; an item with no matching grid row is left
                ' unchanged.
                Dim POZ As Integer = 99999
                ' Cached lookups come first; a hit gives the grid row index straight from row 1 of
                ' massivGOT.
                For k = 0 To kolGot - 1
                    If massivGOT(0, k) = Nazv Then
                        POZ = massivGOT(1, k)
                        Exit For
                    End If
                Next
                ' On a cache miss the grid is scanned for a row whose column 1, a space and column
                ' DISTANCE equal the name; the hit is appended at index kolGot, which then grows
                ' by one.
                If POZ = 99999 Then
                    For k = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                        If Первоначальная_База.DataGridView2.Item(1, k).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, k).Value = Nazv Then
                            POZ = k
                            massivGOT(0, kolGot) = Nazv
                            massivGOT(1, kolGot) = POZ
                            kolGot += 1
                            Exit For
                        End If
                    Next
                End If
                If POZ <> 99999 Then
                    Try
                        ' Column 22 holds "^"-separated values, and the row is kept as it is when
                        ' one of them equals marcaOPOR exactly; a DBNull or empty column 22 also
                        ' keeps the name.
                        If Первоначальная_База.DataGridView2.Item(22, POZ).Value IsNot DBNull.Value Then
                            If Первоначальная_База.DataGridView2.Item(22, POZ).Value <> "" Then
                                Dim Naiden As Integer = 0
                                Dim masSub() As String = Первоначальная_База.DataGridView2.Item(22, POZ).Value.Split("^")
                                For p = 0 To masSub.Length - 1
                                    If masSub(p) = marcaOPOR Then
                                        Naiden = 1
                                        Exit For
                                    End If
                                Next
                                If Naiden = 0 Then
                                    ' Column 14 holds the "^"-separated alternative names for this
                                    ' row; without them no substitution is possible.
                                    Dim Kol As Boolean = Первоначальная_База.DataGridView2.Item(14, POZ).Value <> "" And Первоначальная_База.DataGridView2.Item(14, POZ).Value <> Nothing
                                    If Kol = True Then
                                        Dim mas() As String = Первоначальная_База.DataGridView2.Item(14, POZ).Value.Split("^")
                                        Try
                                            ' Each alternative goes through the same
                                            ' cache-then-scan lookup, and the first whose column
                                            ' 22 has marcaOPOR as a whole element replaces the
                                            ' item name.
                                            For j = 0 To mas.Length - 1
                                                Dim POZ2 As Integer = 99999
                                                For k = 0 To kolGot - 1
                                                    If massivGOT(0, k) = mas(j) Then
                                                        POZ2 = massivGOT(1, k)
                                                        Exit For
                                                    End If
                                                Next
                                                If POZ2 = 99999 Then
                                                    For k = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                        If Первоначальная_База.DataGridView2.Item(1, k).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, k).Value = mas(j) Then
                                                            POZ2 = k
                                                            massivGOT(0, kolGot) = mas(j)
                                                            massivGOT(1, kolGot) = POZ2
                                                            kolGot += 1
                                                            Exit For
                                                        End If
                                                    Next
                                                End If
                                                If POZ2 <> 99999 Then
                                                    If Первоначальная_База.DataGridView2.Item(22, POZ2).Value IsNot DBNull.Value Then
                                                        ' Contains is only a substring pre-check; the split
                                                        ' below demands an exact element, so a value that
                                                        ' merely includes marcaOPOR does not match.
                                                        If Первоначальная_База.DataGridView2.Item(22, POZ2).Value.Contains(marcaOPOR) = True Then

                                                            Dim maSu2() As String = Первоначальная_База.DataGridView2.Item(22, POZ2).Value.Split("^")
                                                            For H = 0 To maSu2.Length - 1
                                                                If marcaOPOR = maSu2(H) Then
                                                                    ' Only the name in the triple changes; POZ still
                                                                    ' points at the original row, so the supplier checks
                                                                    ' below read columns 14 and 16 of that row.
                                                                    RAZ(i * 3 + 4) = mas(j)
                                                                    GoTo Metka1
                                                                End If
                                                            Next
                                                        End If
                                                    End If
                                                End If
                                            Next
                                        Catch ex As Exception
                                        End Try
                                    End If
                                End If
                            End If
                        End If
                    Catch ex As Exception
                    End Try
Metka1:
                    ' Reached after a substitution and by falling through; supplier handling runs
                    ' only when column 16 of the row is neither empty nor "0", otherwise the
                    ' triple stays as it is.
                    If Первоначальная_База.DataGridView2.Item(16, POZ).Value <> "" And Первоначальная_База.DataGridView2.Item(16, POZ).Value <> "0" Then
                        Dim otvetSin As String = ""
                        ' prov is a ";"-list, and one leading space is stripped from each entry
                        ' before comparing, so "A; A" counts as a single supplier.
                        Dim spprov() As String = prov.Split(";")
                        Dim kolprov As Integer = 0
                        Dim ChekProvOld As String = ""
                        Try
                            ' kolprov becomes 1 as soon as an entry differs from the first
                            ' non-empty one, that is, when more than one distinct supplier is
                            ' listed.
                            For xcv = 0 To spprov.Length - 1
                                Dim ChekProvNew As String = spprov(xcv)
                                If ChekProvNew.StartsWith(" ") Then
                                    ChekProvNew = ChekProvNew.Remove(0, 1)
                                End If
                                If ChekProvOld = "" Then
                                    ChekProvOld = ChekProvNew
                                Else
                                    If ChekProvOld <> ChekProvNew Then
                                        kolprov = 1
                                        Exit For
                                    End If
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        ' Several suppliers: the quantity is shared out between them. Each share
                        ' goes to the current name if column 16 of the row contains that supplier,
                        ' otherwise to the first alternative whose row does.
                        If kolprov = 1 Then
                            Dim kolprov2 As Integer = 0
                            Try
                                ' kolprov2 counts suppliers that neither this row nor any
                                ' alternative covers, so the divisor spprov.Length - kolprov2
                                ' spreads the quantity only over suppliers that can receive a
                                ' share.
                                For xcv = 0 To spprov.Length - 1
                                    Dim ChekProv As String = spprov(xcv)
                                    If ChekProv.StartsWith(" ") Then
                                        ChekProv = ChekProv.Remove(0, 1)
                                    End If

                                    ' Coverage is a substring test on column 16, not an exact
                                    ' element match; suppliers this row already covers are never
                                    ' counted.
                                    If Первоначальная_База.DataGridView2.Item(16, POZ).Value.Contains(ChekProv) = False Then
                                        If Первоначальная_База.DataGridView2.Item(14, POZ).Value <> "" And Первоначальная_База.DataGridView2.Item(14, POZ).Value <> Nothing Then
                                            Dim mas() As String = Первоначальная_База.DataGridView2.Item(14, POZ).Value.Split("^")
                                            Try
                                                Dim ACB As Integer = 0
                                                For j = 0 To mas.Length - 1
                                                    For k = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                        If Первоначальная_База.DataGridView2.Item(1, k).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, k).Value = mas(j) Then
                                                            If Первоначальная_База.DataGridView2.Item(16, k).Value.Contains(ChekProv) = True Then
                                                                ' Setting j to the last index ends the loop after
                                                                ' this pass, and ACB = 1 keeps the check below from
                                                                ' counting the supplier.
                                                                j = mas.Length - 1
                                                                ACB = 1
                                                            End If
                                                            Exit For
                                                        End If
                                                    Next
                                                    ' True only on the last pass with no covering
                                                    ' alternative found, so each uncovered supplier is
                                                    ' counted once.
                                                    If j = mas.Length - 1 And ACB = 0 Then
                                                        kolprov2 += 1
                                                    End If
                                                Next
                                            Catch ex As Exception
                                            End Try
                                        Else
                                            ' No alternatives are listed, so an uncovered supplier
                                            ' is counted at once.
                                            kolprov2 += 1
                                        End If
                                    Else

                                    End If
                                Next
                            Catch ex As Exception
                            End Try

                            ' koli accumulates the quantity handed out so far, and a share is
                            ' added only while the running total stays within the item quantity.
                            Dim koli As Double = 0
                            Dim ZN As String = ""
                            ' Worked case: quantity 6 and prov "A; B; A", with A on this row and B
                            ' on an alternative, give kolprov2 = 0 and three shares of 6 / 3 = 2,
                            ' producing name*2*шт.*alt*2*шт.*name*2*шт. before merging.
                            For ii = 0 To spprov.Length - 1
                                Dim ChekProvNew As String = spprov(ii)
                                If ChekProvNew.StartsWith(" ") Then
                                    ChekProvNew = ChekProvNew.Remove(0, 1)
                                End If
                                If Первоначальная_База.DataGridView2.Item(16, POZ).Value.Contains(ChekProvNew) = False Then
                                    If Первоначальная_База.DataGridView2.Item(14, POZ).Value <> "" And Первоначальная_База.DataGridView2.Item(14, POZ).Value <> Nothing Then
                                        Dim mas() As String = Первоначальная_База.DataGridView2.Item(14, POZ).Value.Split("^")
                                        Try
                                            Dim ACB As Integer = 0
                                            For j = 0 To mas.Length - 1
                                                For k = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                    If Первоначальная_База.DataGridView2.Item(1, k).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, k).Value = mas(j) Then
                                                        If Первоначальная_База.DataGridView2.Item(16, k).Value.Contains(ChekProvNew) = True Then
                                                            If otvetSin = "" Then
                                                                If (CInt(RAZ(i * 3 + 5)) / spprov.Length) + koli <= CInt(RAZ(i * 3 + 5)) Then
                                                                    ' The share is the integer quantity divided as a
                                                                    ' Double, so 5 over 2 covered suppliers appends 2.5;
                                                                    ' the unit written here is always "шт.".
                                                                    otvetSin = otvetSin & Первоначальная_База.DataGridView2.Item(1, k).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, k).Value & "*" & CInt(RAZ(i * 3 + 5)) / (spprov.Length - kolprov2) & "*" & "шт."
                                                                    koli += (CInt(RAZ(i * 3 + 5)) / (spprov.Length - kolprov2))
                                                                End If
                                                            Else
                                                                If (CInt(RAZ(i * 3 + 5)) / spprov.Length) + koli <= CInt(RAZ(i * 3 + 5)) Then
                                                                    otvetSin = otvetSin & "*" & Первоначальная_База.DataGridView2.Item(1, k).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, k).Value & "*" & CInt(RAZ(i * 3 + 5)) / (spprov.Length - kolprov2) & "*" & "шт."
                                                                    koli += (CInt(RAZ(i * 3 + 5)) / (spprov.Length - kolprov2))
                                                                End If
                                                            End If
                                                            ' Only the first alternative covering the supplier
                                                            ' receives the share.
                                                            j = mas.Length - 1
                                                            ACB = 1
                                                            ZN = Первоначальная_База.DataGridView2.Item(1, k).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, k).Value
                                                        End If
                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                        Catch ex As Exception
                                        End Try
                                    End If
                                Else
                                    ' The supplier is covered by the row itself, so the share goes
                                    ' to the current name in the triple, which may already be a
                                    ' substituted alternative.
                                    If otvetSin = "" Then
                                        If (CInt(RAZ(i * 3 + 5)) / (spprov.Length - kolprov2)) + koli <= CInt(RAZ(i * 3 + 5)) Then
                                            otvetSin = otvetSin & (RAZ(i * 3 + 4) & "*" & CInt(RAZ(i * 3 + 5)) / (spprov.Length - kolprov2) & "*" & "шт.")
                                            koli += (CInt(RAZ(i * 3 + 5)) / (spprov.Length - kolprov2))
                                        End If
                                    Else
                                        If (CInt(RAZ(i * 3 + 5)) / (spprov.Length - kolprov2)) + koli <= CInt(RAZ(i * 3 + 5)) Then
                                            otvetSin = otvetSin & ("*" & RAZ(i * 3 + 4) & "*" & CInt(RAZ(i * 3 + 5)) / (spprov.Length - kolprov2) & "*" & "шт.")
                                            koli += (CInt(RAZ(i * 3 + 5)) / (spprov.Length - kolprov2))
                                        End If
                                    End If
                                End If
                            Next

                        Else
                            ' Single supplier: only spprov(0) is checked, and its leading space is
                            ' not stripped. If the row already covers it, otvetSin stays empty and
                            ' the triple is kept.
                            Dim CHEKpROV As String = spprov(0)
                            If Первоначальная_База.DataGridView2.Item(16, POZ).Value.Contains(CHEKpROV) = False Then
                                If Первоначальная_База.DataGridView2.Item(14, POZ).Value <> "" And Первоначальная_База.DataGridView2.Item(14, POZ).Value <> Nothing Then
                                    Dim mas() As String = Первоначальная_База.DataGridView2.Item(14, POZ).Value.Split("^")
                                    Try
                                        For j = 0 To mas.Length - 1
                                            Dim POZ2 As Integer = 99999
                                            For k = 0 To kolGot - 1
                                                If massivGOT(0, k) = mas(j) Then
                                                    POZ2 = massivGOT(1, k)
                                                    Exit For
                                                End If
                                            Next
                                            If POZ2 = 99999 Then
                                                For k = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                    If Первоначальная_База.DataGridView2.Item(1, k).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, k).Value = mas(j) Then
                                                        POZ2 = k
                                                        massivGOT(0, kolGot) = mas(j)
                                                        massivGOT(1, kolGot) = POZ2
                                                        kolGot += 1
                                                        Exit For
                                                    End If
                                                Next
                                            End If

                                            If POZ2 <> 99999 Then
                                                If Первоначальная_База.DataGridView2.Item(16, POZ2).Value.Contains(CHEKpROV) = True Then
                                                    ' The whole quantity moves to the first alternative
                                                    ' covering the supplier, so a single supplier never
                                                    ' splits an item.
                                                    otvetSin = Первоначальная_База.DataGridView2.Item(1, POZ2).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, POZ2).Value & "*" & RAZ(i * 3 + 5) & "*" & "шт."
                                                    j = mas.Length - 1
                                                End If
                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try
                                End If
                            End If
                        End If
                        ' otvetSin is a flat list of name*quantity*unit triples, and duplicates
                        ' are merged by name before it replaces the item.
                        If otvetSin <> "" Then
                            Try
                                Dim RAZ2() As String = otvetSin.Split("*")
                                ' Like the outer loop, the bound is a Double: a list of 3 triples
                                ' gives q from 0 to 2.
                                Dim kol As Double = RAZ2.Length / 3 - 1
                                For q = 0 To kol
                                    Dim kol2 As Double = RAZ2.Length / 3 - 1
                                    For w = 0 To kol2
                                        If q <> w Then
                                            ' "-0" marks a triple already folded into an earlier
                                            ' one, so it is neither compared again nor emitted.
                                            ' With name*2, alt*2, name*2 the first triple absorbs
                                            ' the third, giving name*4, and the third becomes
                                            ' -0*-0*-0.
                                            If RAZ2(q * 3) = RAZ2(w * 3) And RAZ2(w * 3) <> "-0" Then
                                                If RAZ2(q * 3 + 2) = "шт." Then
                                                    ' Quantities in шт. are summed as decimals and the sum is
                                                    ' rounded with CInt, so it becomes a whole number. Other units are
                                                    ' summed as decimals and formatted "0.00".
                                                    RAZ2(q * 3 + 1) = CInt(CDbl(RAZ2(q * 3 + 1)) + CDbl(RAZ2(w * 3 + 1)))
                                                Else
                                                    RAZ2(q * 3 + 1) = Format(CDbl(RAZ2(q * 3 + 1)) + CDbl(RAZ2(w * 3 + 1)), "0.00")
                                                End If
                                                RAZ2(w * 3) = "-0"
                                                RAZ2(w * 3 + 1) = "-0"
                                                RAZ2(w * 3 + 2) = "-0"
                                            End If
                                        End If
                                    Next
                                Next
                                ' Surviving fields are rejoined and the trailing separator
                                ' dropped, which gives name*4*шт.*alt*2*шт. for the example.
                                otvetSin = ""
                                For j = 0 To RAZ2.Length - 1
                                    If RAZ2(j) <> "-0" Then
                                        otvetSin = otvetSin & RAZ2(j) & "*"
                                    End If
                                Next
                                If otvetSin.EndsWith("*") Then
                                    otvetSin = otvetSin.Remove(otvetSin.Length - 1, 1)
                                End If
                            Catch ex As Exception
                            End Try
                            ' The whole merged list goes into the name slot. The quantity and unit
                            ' slots become "&" so the final rebuild drops them, and the item
                            ' expands into one triple per recipient.
                            RAZ(i * 3 + 4) = otvetSin
                            Try
                                ' Keeps Razdel aligned with the expanded triples by repeating item
                                ' i's entry once per triple: two triples turn r into r*r.
                                If Razdel <> "" Then
                                    Dim RAZ2() As String = otvetSin.Split("*")
                                    Dim RazdelNomer As String = ""
                                    For q = 0 To RAZ2.Length / 3 - 1
                                        If q = 0 Then
                                            RazdelNomer = Razdel2(i + 1)
                                        Else
                                            RazdelNomer = RazdelNomer & "*" & Razdel2(i + 1)
                                        End If
                                    Next
                                    Razdel2(i + 1) = RazdelNomer
                                End If
                            Catch ex As Exception

                            End Try
                            RAZ(i * 3 + 5) = "&"
                            RAZ(i * 3 + 6) = "&"
                        End If

                    End If
                End If
            Next
            ' specif is rebuilt from RAZ without the "&" placeholders. Positions 0 and 1 are
            ' overwritten with the form fields, so every specification carries the same pair.
            specif = ""
            RAZ(0) = marcaOPOR
            RAZ(1) = zavodOPOR
            For i = 0 To RAZ.Length - 1
                If RAZ(i) <> "&" Then
                    If i = RAZ.Length - 1 Then
                        specif = specif & RAZ(i)
                    Else
                        specif = specif & RAZ(i) & "*"
                    End If
                End If
            Next
            ' A trailing separator can remain when the last fields were "&" placeholders, since
            ' each earlier field was followed by "*".
            If specif.ToString.EndsWith("*") Then
                specif = specif.ToString.Remove(specif.ToString.Length - 1, 1)
            End If
            Try
                ' Razdel is rebuilt only when it was passed non-empty, joining Razdel2 with the
                ' repeated entries in item order.
                If Razdel <> "" Then
                    Razdel = ""
                    For j = 0 To Razdel2.Length - 1
                        If j = 0 Then
                            Razdel = Razdel2(j)
                        Else
                            Razdel = Razdel & "*" & Razdel2(j)
                        End If
                    Next
                End If
            Catch ex As Exception
            End Try

        Catch ex As Exception

        End Try
    End Sub
End Class
