' Reads a numeric value from drawing annotations around the point T1 in an AutoCAD document driven
' through late-bound COM, and writes it into column i of DataGridView3. It zooms to a square
' window centred on T1. It then rebuilds the selection set named Gardara with a crossing
' selection, filtered by the layers in massloy and, depending on Filtr, by entity type, and scans
' that set. With TriTochki = "0" it takes the numeric text or block attribute whose insertion
' point lies nearest T1; with TriTochki = "1" it searches for three labelled points forming a
' triangle around T1 and passes the closest such triple to Raschet. Form-level fields TriTochki,
' Filtr, YAcheyka, VNssilka, F2 and rng steer the run, and every error is swallowed, so a failure
' before the grid write leaves the cell unchanged.
Imports System.Data.SqlServerCe
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing
Imports Excel = Microsoft.Office.Interop.Excel
Imports DocText = Microsoft.Office.Interop.Word
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports System.Data
Imports System.Data.SQLite
Partial Public Class Профиль_земля
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The loop makes at most two passes. i picks the grid column, Activdoc1 owns the selection
    ''' sets and may be closed on cancel, massloy holds the layer names for the filter, and T1 is
    ''' the target point, read through indexes 0 and 1 as X and Y.
    ''' </summary>
    Sub OTMETKA(i As Integer, Activdoc1 As Object, massloy As Object, T1 As Object)
        Try

            Dim vb = 0
            Dim Tochka(2), T2(2), T3(2) As Double
            ' uu is the half-width of the search square. It starts at 15 and is widened to 25
            ' after an empty result, while the nearest-label mode sets it to 25 straight away.
            Dim uu As Integer = 15
            Do While 1 < 2
                If TriTochki = "0" Then
                    uu = 25

                    ' T2 and T3 are opposite corners of a square centred on T1. For T1 = (100,
                    ' 200) and uu = 15 they are (115, 185) and (85, 215). The third coordinate is
                    ' 0 because the corners are passed as 3D points.
                    T2(0) = T1(0) + 25
                    T2(1) = T1(1) - 25
                    T2(2) = 0

                    T3(0) = T1(0) - 25
                    T3(1) = T1(1) + 25
                    T3(2) = 0
                Else

                    T2(0) = T1(0) + uu
                    T2(1) = T1(1) - uu
                    T2(2) = 0

                    T3(0) = T1(0) - uu
                    T3(1) = T1(1) + uu
                    T3(2) = 0
                End If

            ' AutoCAD window and crossing selections only see what is on screen, so the view is
            ' zoomed to the square before selecting.
            My.Forms.Профиль.Activdoc.Application.ZoomWindow(T2, T3)

            Dim SelectionSet As Object = Nothing
            ' Adding a selection set under a name that already exists fails, so any previous
            ' "Gardara" set is removed first.
            For Each SelectionSet In Activdoc1.SelectionSets
                If SelectionSet.Name = "Gardara" Then
                    SelectionSet.Delete()
                    Exit For
                End If
            Next SelectionSet
            ' The filter is a pair of parallel arrays of DXF group codes and values: -4 opens or
            ' closes an OR group, 8 matches a layer name and 0 an entity type. Mode "2" keeps any
            ' object on the listed layers.
            If Filtr = "2" Then
                    ' In VB, Dim a(n) gives n+1 elements, so an upper bound of Length + 1 leaves
                    ' room for every layer plus "<OR" and "OR>".
                    Dim new_massloy(massloy.Length + 1) As Short
                    Dim new_mass(massloy.Length + 1) As Object

                    new_massloy(0) = -4
                    new_mass(0) = "<OR"

                    For j = 1 To massloy.Length
                        new_massloy(j) = 8
                        new_mass(j) = massloy(j - 1)
                    Next

                    new_massloy(massloy.Length + 1) = -4
                    new_mass(massloy.Length + 1) = "OR>"

                    SelectionSet = Activdoc1.SelectionSets.Add("Gardara")
                    ' Mode 1 is a crossing selection, so objects that merely touch the square are
                    ' taken as well.
                    SelectionSet.Select(1, T2, T3, new_massloy, new_mass)
                End If
            ' Consecutive groups are ANDed, so mode "0" keeps only TEXT or MTEXT on the listed
            ' layers. With massloy = {"A", "B"} the codes are -4, 8, 8, -4, -4, 0, 0, -4.
            If Filtr = "0" Then

                Dim new_massloy(massloy.Length + 5) As Short
                Dim new_mass(massloy.Length + 5) As Object

                new_massloy(0) = -4
                new_mass(0) = "<OR"

                For j = 1 To massloy.Length
                    new_massloy(j) = 8
                    new_mass(j) = massloy(j - 1)
                Next

                new_massloy(massloy.Length + 1) = -4
                new_mass(massloy.Length + 1) = "OR>"
                new_massloy(massloy.Length + 2) = -4
                new_mass(massloy.Length + 2) = "<OR"
                new_massloy(massloy.Length + 3) = 0
                new_mass(massloy.Length + 3) = "MTEXT"
                new_massloy(massloy.Length + 4) = 0
                new_mass(massloy.Length + 4) = "TEXT"
                new_massloy(massloy.Length + 5) = -4
                new_mass(massloy.Length + 5) = "OR>"

                SelectionSet = Activdoc1.SelectionSets.Add("Gardara")
                SelectionSet.Select(1, T2, T3, new_massloy, new_mass)
                End If
            ' Mode "1" keeps only block references ("insert") on the listed layers.
            If Filtr = "1" Then

                Dim new_massloy(massloy.Length + 2) As Short
                Dim new_mass(massloy.Length + 2) As Object

                new_massloy(0) = -4
                new_mass(0) = "<OR"

                For j = 1 To massloy.Length
                    new_massloy(j) = 8
                    new_mass(j) = massloy(j - 1)
                Next

                new_massloy(massloy.Length + 1) = -4
                new_mass(massloy.Length + 1) = "OR>"
                new_massloy(massloy.Length + 2) = 0
                new_mass(massloy.Length + 2) = "insert"

                SelectionSet = Activdoc1.SelectionSets.Add("Gardara")
                SelectionSet.Select(1, T2, T3, new_massloy, new_mass)
            End If
            ' min starts above any distance that can occur inside the square, so the first numeric
            ' label found always replaces it.
            Dim min As Double = 10000
            Dim min_text As String = ""
            Dim tekst As String
            Dim Z1 As Double
            ' Nearest-label mode: each block reference or text yields a candidate value, and the
            ' one whose insertion point is closest to T1 wins. On a tie, the earlier object in the
            ' set is kept.
            If TriTochki = "0" Then


                For Each acadObject In SelectionSet
                    tekst = ""
                    ' For a block, the value is the first attribute whose text converts to a
                    ' number. Blocks with no attributes, or with no numeric one, jump to label 1,
                    ' which sits on the loop's Next.
                    If acadObject.ObjectName = "AcDbBlockReference" Then
                        Try
                            Tochka = acadObject.Insertionpoint
                            Dim Attributes As Object = acadObject.GetAttributes
                            If Attributes.Length = 0 Then GoTo 1
                            Dim k As Object
                            For k = 0 To Attributes.Length - 1
                                Try
                                    ' Dots become commas before CDbl, so parsing depends on the
                                    ' current culture reading a comma as the decimal separator.
                                    ' The conversion is only a test, and V is discarded.
                                    Dim V As Double = CDbl(Attributes(k).Textstring.Replace(".", ","))
                                    tekst = Attributes(k).Textstring.Replace(".", ",")
                                    Exit For
                                Catch ex As Exception
                                End Try
                            Next
                            If tekst = "" Then GoTo 1
                            ' Distance is measured in plan only, with Z ignored: T1 = (0, 0) and a
                            ' label at (3, 4) give 5.
                            Dim Z2 As Double = Math.Sqrt(Math.Pow(T1(0) - Tochka(0), 2) + Math.Pow(T1(1) - Tochka(1), 2))
                            If Z2 < min Then
                                min_text = tekst
                                min = Z2
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                    ' A text that fails to convert is skipped. The stored text keeps its comma
                    ' form, and that form is what reaches the grid.
                    If acadObject.ObjectName = "AcDbMText" Or acadObject.ObjectName = "AcDbText" Then
                        Tochka = acadObject.Insertionpoint
                        tekst = acadObject.Textstring.Replace(".", ",")
                        Try
                            Z1 = CDbl(tekst)
                        Catch ex As Exception
                            GoTo 1
                        End Try
                        Dim Z2 As Double = Math.Sqrt(Math.Pow(T1(0) - Tochka(0), 2) + Math.Pow(T1(1) - Tochka(1), 2))
                        If Z2 < min Then
                            min_text = acadObject.Textstring.Replace(".", ",")
                            min = Z2
                        End If
                    End If
1:
                Next

                ' YAcheyka chooses between rows 2 and 3 of column i. An empty min_text is written
                ' as well when nothing qualified.
                If YAcheyka = "0" Then
                    DataGridView3.Item(i, 2).Value = min_text
                Else
                    DataGridView3.Item(i, 3).Value = min_text
                End If



            End If
            ' Triangle mode tests every unordered triple of text, MText or block objects, which is
            ' roughly n³/6 checks for n selected objects.
            If TriTochki = "1" Then

                Dim min_tochka_len As Double = 1000000
                Dim qwerty As String = ""
                For ii = 0 To SelectionSet.Count - 1
                    Try
                        ' F2 being hidden acts as the cancel signal. A toast is shown, Activdoc1
                        ' is closed unsaved when VNssilka is "1", and the sub returns without
                        ' writing to the grid. The same check is repeated in the innermost loop so
                        ' that long scans can be stopped.
                        If F2.Visible = False Then
                            Try
                                ' Random.Next with equal bounds returns that bound, so the toast
                                ' always gets 2000 and a height of 100.
                                Dim toast = New ToastForm(rng.Next(2000, 2000), "ОТМЕНЕНО!!!") With {.Height = rng.Next(100, 100)}
                                toast.Show()
                            Catch ex As Exception
                            End Try
                            Try
                                If VNssilka = "1" Then
                                    Activdoc1.Close(SaveChanges:=False)
                                End If
                            Catch ex As Exception
                            End Try
                            Exit Sub
                        End If
                    Catch ex As Exception

                    End Try

                    Dim acadObject1 = SelectionSet.item(ii)
                    If acadObject1.ObjectName = "AcDbMText" Or acadObject1.ObjectName = "AcDbText" Or acadObject1.ObjectName = "AcDbBlockReference" Then
                        ' Each inner index starts after the one above it, so every triple is
                        ' visited once, in ascending index order.
                        For ii1 = ii + 1 To SelectionSet.Count - 1
                            Dim acadObject2 = SelectionSet.item(ii1)
                            If acadObject2.ObjectName = "AcDbMText" Or acadObject2.ObjectName = "AcDbText" Or acadObject2.ObjectName = "AcDbBlockReference" Then
                                For ii2 = ii1 + 1 To SelectionSet.Count - 1
                                    Try
                                        If F2.Visible = False Then
                                            Try
                                                Dim toast = New ToastForm(rng.Next(2000, 2000), "ОТМЕНЕНО!!!") With {.Height = rng.Next(100, 100)}
                                                toast.Show()
                                            Catch ex As Exception
                                            End Try
                                            Try
                                                If VNssilka = "1" Then
                                                    Activdoc1.Close(SaveChanges:=False)
                                                End If
                                            Catch ex As Exception
                                            End Try
                                            Exit Sub
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    Dim acadObject3 = SelectionSet.item(ii2)
                                    If acadObject3.ObjectName = "AcDbMText" Or acadObject3.ObjectName = "AcDbText" Or acadObject3.ObjectName = "AcDbBlockReference" Then
                                        If ii <> ii1 And ii <> ii2 And ii1 <> ii2 Then


                                            Dim Tochka1(2), Tochka2(2), Tochka3(2) As Double
                                            Dim tekst1, tekst2, tekst3 As String
                                            tekst1 = ""
                                            tekst2 = ""
                                            tekst3 = ""
                                            Tochka1 = acadObject1.Insertionpoint
                                            Tochka2 = acadObject2.Insertionpoint
                                            Tochka3 = acadObject3.Insertionpoint
                                            ' Continue For here moves on to the next ii2, dropping
                                            ' this triple when a block has no numeric attribute.
                                            ' Text and MText objects use their whole string
                                            ' instead.
                                            If acadObject1.ObjectName = "AcDbBlockReference" Then
                                                Dim Attributes As Object = acadObject1.GetAttributes
                                                If Attributes.Length = 0 Then Continue For
                                                Dim k As Object
                                                For k = 0 To Attributes.Length - 1
                                                    Try
                                                        Dim V As Double = CDbl(Attributes(k).Textstring.Replace(".", ","))
                                                        tekst1 = Attributes(k).Textstring.Replace(".", ",")
                                                        Exit For
                                                    Catch ex As Exception
                                                    End Try
                                                Next
                                                If tekst1 = "" Then Continue For
                                            Else
                                                tekst1 = acadObject1.Textstring.Replace(".", ",")
                                            End If
                                            If acadObject2.ObjectName = "AcDbBlockReference" Then
                                                Dim Attributes As Object = acadObject2.GetAttributes
                                                If Attributes.Length = 0 Then Continue For
                                                Dim k As Object
                                                For k = 0 To Attributes.Length - 1
                                                    Try
                                                        Dim V As Double = CDbl(Attributes(k).Textstring.Replace(".", ","))
                                                        tekst2 = Attributes(k).Textstring.Replace(".", ",")
                                                        Exit For
                                                    Catch ex As Exception
                                                    End Try
                                                Next
                                                If tekst2 = "" Then Continue For
                                            Else
                                                tekst2 = acadObject2.Textstring.Replace(".", ",")
                                            End If
                                            If acadObject3.ObjectName = "AcDbBlockReference" Then
                                                Dim Attributes As Object = acadObject3.GetAttributes
                                                If Attributes.Length = 0 Then Continue For
                                                Dim k As Object
                                                For k = 0 To Attributes.Length - 1
                                                    Try
                                                        Dim V As Double = CDbl(Attributes(k).Textstring.Replace(".", ","))
                                                        tekst3 = Attributes(k).Textstring.Replace(".", ",")
                                                        Exit For
                                                    Catch ex As Exception
                                                    End Try
                                                Next
                                                If tekst3 = "" Then Continue For
                                            Else
                                                tekst3 = acadObject3.Textstring.Replace(".", ",")
                                            End If
                                            ' All three values must convert to numbers; otherwise
                                            ' the triple is skipped.
                                            Try
                                                Dim b1 As Double = CDbl(tekst1)
                                                b1 = CDbl(tekst2)
                                                b1 = CDbl(tekst3)
                                            Catch ex As Exception
                                                Continue For
                                            End Try

                                            Try
                                                ' IsPointInABC decides whether T1 lies in the
                                                ' triangle formed by the three insertion points.
                                                ' Among the triples that contain it, the one with
                                                ' the smallest summed distance from T1 to its
                                                ' corners is kept, so a tight triangle around the
                                                ' point beats a large one.
                                                If Me.IsPointInABC(Tochka1, Tochka2, Tochka3, T1) Then
                                                    Dim Dlina As Double = 0
                                                    Dlina = Math.Sqrt(Math.Pow(T1(0) - Tochka1(0), 2) + Math.Pow(T1(1) - Tochka1(1), 2)) + Math.Sqrt(Math.Pow(T1(0) - Tochka2(0), 2) + Math.Pow(T1(1) - Tochka2(1), 2)) + Math.Sqrt(Math.Pow(T1(0) - Tochka3(0), 2) + Math.Pow(T1(1) - Tochka3(1), 2))
                                                    If Dlina < min_tochka_len Then

                                                        ' Raschet receives the three points, their texts, T1
                                                        ' and min_text. The min_text written to the grid
                                                        ' after the loops can only come from these calls,
                                                        ' since nothing else in this branch assigns it.
                                                        ' min_tochka_len is updated only after Raschet
                                                        ' returns, so a triple whose Raschet call throws is
                                                        ' not recorded.
                                                        Raschet(Tochka1, Tochka2, Tochka3, T1, tekst1, tekst2, tekst3, min_text)
                                                        min_tochka_len = Dlina
                                                    End If
                                                End If
                                            Catch ex As Exception

                                            End Try
                                        End If

                                    End If
                                Next
                            End If
                        Next
                    End If
                Next ii
                ' The grid is written on every pass, so an empty first pass writes an empty string
                ' before the retry runs.
                If YAcheyka = "0" Then
                    DataGridView3.Item(i, 2).Value = min_text
                Else
                    DataGridView3.Item(i, 3).Value = min_text
                End If
            End If
            ' An empty result at uu = 15 widens the square to 25 and runs the whole search again.
            ' Any other outcome ends the loop, so there are at most two passes. With TriTochki =
            ' "0" uu is already 25, so that mode makes a single pass.
            If min_text = "" And uu = 15 Then
                uu = 25
            Else
                If min_text = "" And uu = 25 Then
                    vb = 1
                End If


                Exit Do
            End If
            Loop
        Catch ex As Exception
        End Try
    End Sub
End Class
