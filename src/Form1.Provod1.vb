' Totals the conductors named in one drawing block's attributes into DataGridView201, one row per
' distinct name, summing their lengths. Three passes read three attributes: the main wire list,
' the optional explanatory cable list and the optional rope entry. Each pass either adds the
' length to an existing row with the same name or appends a new row and looks up its column 4
' value in Первоначальная_База.DataGridView5. Rows persist between calls, so calling this once per
' block builds up totals for a whole drawing.
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports Newtonsoft
Imports System.Security.Cryptography.X509Certificates

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' varAttributesBl is indexed as 0 (wire list), 2 (key into Первоначальная_База.DataGridView1),
    ''' 13 (cable list) and 18 (rope). vardynamicblockpropertiesBl is indexed as 0 (the length in
    ''' drawing units) and 23 (the mode text). Any exception in the first pass ends the whole call,
    ''' because only the outer Catch sees it; passes two and three still run after each other's
    ''' failures because each has its own Try.
    ''' </summary>
    Public Sub Provod1(ByVal varAttributesBl, ByVal vardynamicblockpropertiesBl) 'передача параметров из блока в процедуру деления блоков на веревки
        Try
            Dim erBlock() As String
            Dim PerevodBl As String = ""
            Dim TextBl = varAttributesBl(0).TextString
            erBlock = TextBl.Split("; ")

            ' Split always returns at least one element, so the real guard here is that the text
            ' is not empty. And does not short-circuit, so both sides are evaluated.
            If erBlock.Length >= 1 And TextBl <> "" Then
                For i As Integer = 0 To erBlock.Length - 1
                    Dim kat As Double = 1

                    ' Empty pieces, such as one after a trailing separator, are skipped before
                    ' Substring(0, 1) is called, because Substring(0, 1) would throw on an empty
                    ' string.
                    If erBlock(i) = "" Then Continue For
                    If erBlock(i).Substring(0, 1) = " " Then
                        PerevodBl = erBlock(i).Remove(0, 1)
                    Else
                        PerevodBl = erBlock(i)
                    End If
                    ' A piece written as count, then a Cyrillic "х", then the name in brackets
                    ' multiplies the length. For "2х(АС 50)", ttest(0) is "2" so kat becomes 2,
                    ' and PerevodBl becomes "АС 50".
                    If PerevodBl.Contains("х(") Then
                        Dim ttest = PerevodBl.Split("х")
                        ' The implicit String-to-Double conversion throws on a non-numeric prefix,
                        ' and the outer Catch then silently skips every remaining piece and both
                        ' later passes.
                        kat = ttest(0)
                        PerevodBl = PerevodBl.Remove(0, PerevodBl.IndexOf("х(") + 2).Replace(")", "")
                    End If
                    ' The first row ever added needs separate handling because the search loop
                    ' below would not run on an empty grid.
                    If DataGridView201.Rows.Count = 0 Then
                        DataGridView201.Rows.Add()
                        DataGridView201(0, DataGridView201.Rows.Count - 1).Value = True
                        DataGridView201(1, DataGridView201.Rows.Count - 1).Value = PerevodBl
                        ' In the "2. Только опора" mode the row is still created and looked up,
                        ' but column 2 gets no length.
                        If vardynamicblockpropertiesBl(23).value <> "2. Только опора" Then
                            ' The length is the block's property 0 times the multiplier, divided
                            ' by MASHTAB and stored as text with one decimal. For example, 1500 ×
                            ' 2 / 100 gives "30.0".
                            DataGridView201(2, DataGridView201.Rows.Count - 1).Value = Format(vardynamicblockpropertiesBl(0).value * kat / MASHTAB, "0.0")
                        End If
                        Try
                            ' e9 selects which "^"-separated flag in DataGridView5's DISTANCE
                            ' column applies. It stays 0 when no DataGridView1 row has column 1
                            ' equal to attribute 2.
                            Dim e9 = 0
                            Dim k As Integer = 0
                            Dim exception7 As Exception
                            Try
                                Dim num5 As Integer = Первоначальная_База.DataGridView1.Rows.Count - 1
                                Dim num1 As Integer = 0
                                While num1 <= num5
                                    If Первоначальная_База.DataGridView1(1, num1).Value = varAttributesBl(2).TextString Then
                                        e9 = num1
                                        Exit While
                                    End If
                                    num1 += 1
                                End While
                            Catch exception6 As Exception
                                exception7 = exception6
                            End Try
                            Dim num9 As Integer = Первоначальная_База.DataGridView5.Rows.Count - 1
                            While k <= num9
                                ' The DISTANCE cell holds a "^"-separated list of "1" flags, one
                                ' position per DataGridView1 row. A DataGridView5 row matches only
                                ' when columns 1 and 2, joined with a space, equal the name and
                                ' the flag at position e9 is "1".
                                Dim strArray1 As String() = Первоначальная_База.DataGridView5(DISTANCE, k).Value.ToString.Split("^")
                                ' And evaluates strArray1(e9) even when the names differ. If a
                                ' flag list is shorter than e9 + 1, the exception ends the scan,
                                ' is swallowed, and the row is left with neither column 4 nor the
                                ' red mark.
                                If Первоначальная_База.DataGridView5(1, k).Value + " " +
                                   Первоначальная_База.DataGridView5(2, k).Value = PerevodBl And strArray1(e9) = "1" Then
                                    DataGridView201(4, DataGridView201.Rows.Count - 1).Value =
                                        Первоначальная_База.DataGridView5(7, k).Value
                                    Exit While
                                Else
                                    ' This is reached only on the last DataGridView5 row without a
                                    ' match, because a match exits the loop. Column 3 turning red
                                    ' therefore means no row in the base has this name with this
                                    ' flag set.
                                    If k = Первоначальная_База.DataGridView5.Rows.Count - 1 _
                                    And (Первоначальная_База.DataGridView5(1, k).Value + " " +
                                            Первоначальная_База.DataGridView5(2, k).Value <> PerevodBl _
                                            Or strArray1(e9) <> "1") Then _
                                        DataGridView201(3, DataGridView201.Rows.Count - 1).Style.BackColor = Color.Red
                                End If
                                k += 1
                            End While
                        Catch exception As Exception
                        End Try
                    Else
                        For j As Integer = 0 To DataGridView201.Rows.Count - 1
                            If DataGridView201(1, j).Value = PerevodBl Then
                                If vardynamicblockpropertiesBl(23).value <> "2. Только опора" Then
                                    ' The stored text in column 2 is converted back with CDbl, the
                                    ' new length is added, and the result is reformatted. For
                                    ' example, "30.0" plus 1500 / 100 gives "45.0".
                                    DataGridView201(2, j).Value = Format(CDbl(DataGridView201(2, j).Value) +
                                                                         CDbl(vardynamicblockpropertiesBl(0).value * kat / MASHTAB),
                                                                         "0.0")
                                End If
                                Exit For
                            Else
                                ' A new row is added only after every existing row has been
                                ' compared and the last one also differs, so each name gets at
                                ' most one row.
                                If j = DataGridView201.Rows.Count - 1 Then
                                    DataGridView201.Rows.Add()
                                    DataGridView201(0, DataGridView201.Rows.Count - 1).Value = True
                                    DataGridView201(1, DataGridView201.Rows.Count - 1).Value = PerevodBl
                                    If vardynamicblockpropertiesBl(23).value <> "2. Только опора" Then
                                        DataGridView201(2, DataGridView201.Rows.Count - 1).Value = Format(vardynamicblockpropertiesBl(0).value * kat / MASHTAB, "0.0")
                                    End If
                                    Try
                                        Dim e9 = 0
                                        Dim k As Integer = 0
                                        Dim exception7 As Exception
                                        Try
                                            Dim num5 As Integer = Первоначальная_База.DataGridView1.Rows.Count - 1
                                            Dim num1 As Integer = 0
                                            While num1 <= num5
                                                If Первоначальная_База.DataGridView1(1, num1).Value = varAttributesBl(2).TextString Then
                                                    e9 = num1
                                                    Exit While
                                                End If
                                                num1 += 1
                                            End While
                                        Catch exception6 As Exception
                                            exception7 = exception6
                                        End Try
                                        Dim num9 As Integer = Первоначальная_База.DataGridView5.Rows.Count - 1
                                        While k <= num9
                                            Dim strArray1 As String() = Первоначальная_База.DataGridView5(DISTANCE, k).Value.ToString.Split("^")
                                            If Первоначальная_База.DataGridView5(1, k).Value + " " +
                                               Первоначальная_База.DataGridView5(2, k).Value = PerevodBl And strArray1(e9) = "1" Then
                                                DataGridView201(4, DataGridView201.Rows.Count - 1).Value =
                                                    Первоначальная_База.DataGridView5(7, k).Value
                                                Exit While
                                            Else
                                                If k = Первоначальная_База.DataGridView5.Rows.Count - 1 _
                                            And (Первоначальная_База.DataGridView5(1, k).Value + " " +
                                                    Первоначальная_База.DataGridView5(2, k).Value <> PerevodBl _
                                                    Or strArray1(e9) <> "1") Then _
                                                    DataGridView201(3, DataGridView201.Rows.Count - 1).Style.BackColor = Color.Red
                                            End If
                                            k += 1
                                        End While
                                    Catch exception As Exception
                                    End Try
                                End If
                            End If
                        Next
                    End If
                Next
            End If

            Try 'если есть пояснение провода
                ' The cable list is skipped when attribute 13 is empty or the literal "0". And
                ' does not short-circuit, so both comparisons are evaluated.
                If (varAttributesBl(13).TextString <> "" And varAttributesBl(13).TextString <> "0") Then
                    ' Entries are separated by "^". Only the text before the first "*" in each
                    ' entry is used as the row name. Here the length is not multiplied, and
                    ' DataGridView5 is matched by name alone, with no flag check and no red
                    ' marking.
                    Dim test = varAttributesBl(13).TextString.ToString.Split("^")
                    For iKabel As Integer = 0 To test.Length - 1
                        Dim test2 = test(iKabel).Split("*")
                        PerevodBl = test2(0)
                        ' This mirrors the first-row case of the wire pass, without the
                        ' multiplier.
                        If DataGridView201.Rows.Count = 0 Then
                            DataGridView201.Rows.Add()
                            DataGridView201(0, DataGridView201.Rows.Count - 1).Value = True
                            DataGridView201(1, DataGridView201.Rows.Count - 1).Value = PerevodBl
                            If vardynamicblockpropertiesBl(23).value <> "2. Только опора" Then
                                DataGridView201(2, DataGridView201.Rows.Count - 1).Value =
                            Format(vardynamicblockpropertiesBl(0).value / MASHTAB, "0.0")
                            End If
                            Try
                                For k As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                    Dim strArray As String() = Первоначальная_База.DataGridView5(DISTANCE, k).Value.ToString.Split("^")
                                    If Первоначальная_База.DataGridView5(1, k).Value + " " + Первоначальная_База.DataGridView5(2, k).Value = PerevodBl Then
                                        DataGridView201(4, DataGridView201.Rows.Count - 1).Value = Первоначальная_База.DataGridView5(7, k).Value
                                        Exit For

                                    End If
                                Next
                            Catch ex As Exception

                            End Try
                        Else
                            For j As Integer = 0 To DataGridView201.Rows.Count - 1
                                If DataGridView201(1, j).Value = PerevodBl Then
                                    If vardynamicblockpropertiesBl(23).value <> "2. Только опора" Then
                                        ' The whole of property 0 is divided by MASHTAB before
                                        ' being added to the existing total.
                                        DataGridView201(2, j).Value = Format(CDbl(DataGridView201(2, j).Value) + CDbl(vardynamicblockpropertiesBl(0).value) / MASHTAB, "0.0")
                                    End If
                                    Exit For
                                Else
                                    If j = DataGridView201.Rows.Count - 1 Then
                                        DataGridView201.Rows.Add()
                                        DataGridView201(0, DataGridView201.Rows.Count - 1).Value = True
                                        DataGridView201(1, DataGridView201.Rows.Count - 1).Value = PerevodBl
                                        If vardynamicblockpropertiesBl(23).value <> "2. Только опора" Then
                                            DataGridView201(2, DataGridView201.Rows.Count - 1).Value = Format(CDbl(vardynamicblockpropertiesBl(0).value) / MASHTAB, "0.0")
                                        End If

                                        ' The lookup fills column 4 from the first DataGridView5
                                        ' row whose joined columns 1 and 2 equal the name. A
                                        ' failure leaves the cell empty.
                                        Try
                                            For k As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                Dim strArray As String() = Первоначальная_База.DataGridView5(DISTANCE, k).Value.ToString.Split("^")
                                                If Первоначальная_База.DataGridView5(1, k).Value + " " + Первоначальная_База.DataGridView5(2, k).Value = PerevodBl Then
                                                    DataGridView201(4, DataGridView201.Rows.Count - 1).Value = Первоначальная_База.DataGridView5(7, k).Value
                                                    Exit For
                                                End If
                                            Next
                                        Catch ex As Exception

                                        End Try
                                    End If
                                End If
                            Next
                        End If
                    Next
                End If
            Catch ex As Exception

            End Try

            Try
                ' The rope pass runs only when attribute 18 is neither empty nor "0".
                If (varAttributesBl(18).TextString <> "" And varAttributesBl(18).TextString <> "0") Then 'проверяем наличие троса
                    Dim ColichestvoTrosov = varAttributesBl(18).TextString.ToString.Split(";")
                    Dim Kol As Integer = 1
                    ' Exactly two ";"-separated parts doubles the rope length. Any other count,
                    ' including three or more, leaves Kol at 1.
                    If ColichestvoTrosov.Length = 2 Then
                        Kol = 2
                    End If

                    ' The row name is "Трос " plus the first part. It must equal DataGridView5's
                    ' joined columns 1 and 2 for column 4 to be filled.
                    PerevodBl = "Трос " + ColichestvoTrosov(0)

                    If DataGridView201.Rows.Count = 0 Then
                        DataGridView201.Rows.Add()
                        DataGridView201(0, DataGridView201.Rows.Count - 1).Value = True
                        DataGridView201(1, DataGridView201.Rows.Count - 1).Value = PerevodBl
                        If vardynamicblockpropertiesBl(23).value <> "2. Только опора" Then
                            ' With two ropes, 1500 × 2 / 100 gives "30.0".
                            DataGridView201(2, DataGridView201.Rows.Count - 1).Value = Format((vardynamicblockpropertiesBl(0).value * Kol) / MASHTAB, "0.0")
                        End If
                        Try
                            For k As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                Dim strArray As String() = Первоначальная_База.DataGridView5(DISTANCE, k).Value.ToString.Split("^")
                                If Первоначальная_База.DataGridView5(1, k).Value + " " + Первоначальная_База.DataGridView5(2, k).Value = PerevodBl Then
                                    DataGridView201(4, DataGridView201.Rows.Count - 1).Value = Первоначальная_База.DataGridView5(7, k).Value
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception

                        End Try
                    Else
                        ' Same find-or-append scheme as the other passes, so rope lengths from
                        ' many blocks accumulate in one row per rope name.
                        For j As Integer = 0 To DataGridView201.Rows.Count - 1
                            If DataGridView201(1, j).Value = PerevodBl Then
                                If vardynamicblockpropertiesBl(23).value <> "2. Только опора" Then
                                    ' CDbl(property 0) × Kol / MASHTAB is added to the value
                                    ' already in column 2. The mode check means "2. Только опора"
                                    ' blocks add nothing.
                                    DataGridView201(2, j).Value = Format(CDbl(DataGridView201(2, j).Value) + CDbl(vardynamicblockpropertiesBl(0).value) * Kol / MASHTAB, "0.0")
                                End If
                                Exit For
                            Else
                                If j = DataGridView201.Rows.Count - 1 Then
                                    DataGridView201.Rows.Add()
                                    DataGridView201(0, DataGridView201.Rows.Count - 1).Value = True
                                    DataGridView201(1, DataGridView201.Rows.Count - 1).Value = PerevodBl
                                    If vardynamicblockpropertiesBl(23).value <> "2. Только опора" Then
                                        DataGridView201(2, DataGridView201.Rows.Count - 1).Value = Format(CDbl(vardynamicblockpropertiesBl(0).value) * Kol / MASHTAB, "0.0")
                                    End If

                                    ' The lookup matches by name only and ignores the DISTANCE
                                    ' flags. If no row matches, column 4 stays empty and nothing
                                    ' is marked.
                                    Try
                                        For k As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                            Dim strArray As String() = Первоначальная_База.DataGridView5(DISTANCE, k).Value.ToString.Split("^")
                                            If Первоначальная_База.DataGridView5(1, k).Value + " " + Первоначальная_База.DataGridView5(2, k).Value = PerevodBl Then
                                                DataGridView201(4, DataGridView201.Rows.Count - 1).Value = Первоначальная_База.DataGridView5(7, k).Value
                                                Exit For
                                            End If
                                        Next
                                    Catch ex As Exception

                                    End Try
                                End If
                            End If
                        Next
                    End If
                End If
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub
End Class
