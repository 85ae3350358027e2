' Totals the cable and wire lengths of one drawn block into the DataGridView201 material list,
' with one row per material name. The length comes from Lust or from the block's first dynamic
' property, and four sources are merged in turn: the main wire list in Markaprov, the extra lines
' in DopLin, the Tros string and the subscriber string in Abonent. Each source uses the same
' add-or-accumulate pattern. An existing row with the same name in column 1 gets the new length
' added to column 2; otherwise a row is appended, its column 4 is filled from the catalogue in
' Первоначальная_База.DataGridView5, and its column 3 turns red when no catalogue row matches.
' Lengths are divided by Form1.MASHTAB and rounded to one decimal, except subscriber lengths,
' which are added as given.
Imports System.Data.OleDb
Imports Newtonsoft.Json.Linq
Imports System.Drawing.Printing

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nothing here clears DataGridView201, so repeated calls keep adding to the rows already
    ''' present. When VidOPOR contains "(только опора)", the main, extra-line and rope sections
    ''' leave column 2 alone, but they still add new rows with their names and catalogue values.
    ''' </summary>
    Sub Provod20(ByVal Block As Object, Lust As String, Markaprov As String, VidOPOR As String, Tproekt As String, DopLin As String, Tros As String, Abonent As String)
        ' The outer Try swallows every error. The DopLin, Tros and Abonent sections each have
        ' their own Try, but a failure in the length fallback or in the main wire loop ends the
        ' whole method silently, and the later sections are skipped.
        Try
            Dim aProvod() As String = Markaprov.Split(";")
            Dim Tprov As String = ""
            ' GetDynamicBlockProperties is called late-bound on the Object. Only the value of its
            ' first element is read, and it serves as the fallback length.
            Dim pr As Object = Block.GetDynamicBlockProperties

            Dim Len As Double = 0
            ' Lust wins when it is non-empty. If Lust cannot be converted to Double, the catch
            ' falls back to the first dynamic property.
            Try
                If Lust = "" Then
                    Len = pr(0).value
                Else
                    Len = Lust
                End If

            Catch ex As Exception
                Len = pr(0).value
            End Try
            ' A zero length ends the method before any row is touched, so none of the four
            ' sections run for this block.
            If Len = 0 Then Exit Sub
            If aProvod.Length > 0 Then
                For ik = 0 To aProvod.Length - 1
                    ' Kol multiplies the length for an entry written as a count before the
                    ' bracket. Plain entries count once.
                    Dim Kol As Double = 1
                    ' One leading space is dropped because entries are separated by "; ". An empty
                    ' entry is skipped.
                    If aProvod(ik) = "" Then Continue For
                    If aProvod(ik).Substring(0, 1) = " " Then
                        Tprov = aProvod(ik).Remove(0, 1)
                    Else
                        Tprov = aProvod(ik)
                    End If
                    ' The separator is the Cyrillic "х", so a Latin "x" is not recognised. For
                    ' example, "3х(A)" gives Kol 3 and Tprov "A". A non-numeric prefix keeps Kol
                    ' at 1.
                    If Tprov.Contains("х(") = True Then
                        Dim s As String() = Tprov.Split("х")
                        If IsNumeric(s(0)) Then Kol = s(0)
                        ' Every ")" left in the remainder is removed, not only the final one.
                        Tprov = Tprov.Remove(0, Tprov.IndexOf("х(") + 2).Replace(")", "")
                    End If
                    ' The empty grid is handled separately because the search loop below runs zero
                    ' times on an empty grid and would never reach its add branch.
                    If DataGridView201.Rows.Count = 0 Then
                        DataGridView201.Rows.Add()
                        DataGridView201.Item(0, DataGridView201.Rows.Count - 1).Value = True
                        DataGridView201.Item(1, DataGridView201.Rows.Count - 1).Value = Tprov
                        If VidOPOR.Contains("(только опора)") = False Then
                            ' For example, Len 1500, Kol 3 and Form1.MASHTAB 10 give 1500*3/10 =
                            ' 450, which is stored as the text "450.0".
                            DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Value = Format(((Len * Kol) / Form1.MASHTAB), "0.0")
                        End If
                        Try
                            ' num is the index of the project row whose column 1 equals Tproekt.
                            ' It selects which "^"-separated flag in DataGridView5 column 10
                            ' applies, and it stays 0 when no project row matches, so the first
                            ' flag is then used. Realizac holds that row's column 8 text, if it
                            ' has any.
                            Dim num As Integer = 0
                            Dim Realizac As String = ""
                            ' The project scan has its own Try, so a failure here leaves num at 0
                            ' and Realizac empty while the catalogue scan still runs.
                            Try
                                For i = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                                    If Первоначальная_База.DataGridView1(1, i).Value = Tproekt Then
                                        If Первоначальная_База.DataGridView1(8, i).Value <> "" Then
                                            Realizac = Первоначальная_База.DataGridView1(8, i).Value
                                        End If
                                        num = i
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception

                            End Try
                            ' A catalogue row matches when its columns 1 and 2, joined by a space,
                            ' equal Tprov and it is enabled for this project. It is enabled either
                            ' by a "1" at position num in column 10 or by its columns 1, 2 and 7,
                            ' space-joined, appearing inside Realizac. The first match copies
                            ' column 7 into column 4 of the newest row.
                            For i = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                Dim mas = Первоначальная_База.DataGridView5(10, i).Value.ToString.Split("^")
                                Dim vkl As Integer = 0
                                ' A failure while building the Realizac test leaves vkl at 0 for
                                ' this catalogue row and does not stop the scan.
                                Try
                                    If Realizac <> "" Then
                                        If Realizac.Contains(Первоначальная_База.DataGridView5(1, i).Value + " " + Первоначальная_База.DataGridView5(2, i).Value + " " + Первоначальная_База.DataGridView5(7, i).Value) = True Then vkl = 1
                                    End If
                                Catch ex As Exception

                                End Try
                                ' And and Or do not short-circuit, so mas(num) is read for every
                                ' catalogue row. A flag list shorter than num+1 throws, and the
                                ' catch then ends the lookup with neither a value nor a red mark.
                                If (Первоначальная_База.DataGridView5(1, i).Value + " " + Первоначальная_База.DataGridView5(2, i).Value = Tprov) And (mas(num) = "1" Or vkl = 1) Then
                                    DataGridView201.Item(4, DataGridView201.Rows.Count - 1).Value = Первоначальная_База.DataGridView5(7, i).Value
                                    Exit For
                                ElseIf (i = Первоначальная_База.DataGridView5.Rows.Count - 1) Then
                                    ' Column 3 turns red only when the scan reaches the last
                                    ' catalogue row without a match. An empty catalogue leaves the
                                    ' row unmarked.
                                    DataGridView201.Item(3, DataGridView201.Rows.Count - 1).Style.BackColor = Color.Red
                                End If

                            Next
                        Catch ex As Exception

                        End Try
                    Else
                        ' Rows.Add inside this loop does not extend it, because the For bound is
                        ' fixed when the loop starts. The new row is therefore added once, after
                        ' every existing row has been compared.
                        For i = 0 To DataGridView201.Rows.Count - 1
                            If DataGridView201.Item(1, i).Value = Tprov Then
                                If VidOPOR.Contains("(только опора)") = False Then
                                    ' The stored text is parsed back with CDbl and the new share
                                    ' is added. For example, "450.0" plus 1500*1/10 gives "600.0".
                                    DataGridView201.Item(2, i).Value = Format(CDbl(DataGridView201.Item(2, i).Value) + (CDbl(Len) * Kol / Form1.MASHTAB), "0.0")
                                End If
                                Exit For
                            ElseIf i = DataGridView201.Rows.Count - 1 Then
                                DataGridView201.Rows.Add()
                                DataGridView201.Item(0, DataGridView201.Rows.Count - 1).Value = True
                                DataGridView201.Item(1, DataGridView201.Rows.Count - 1).Value = Tprov
                                If VidOPOR.Contains("(только опора)") = False Then
                                    DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Value = Format(((Len * Kol) / Form1.MASHTAB), "0.0")
                                End If

                                ' This is the same project lookup and catalogue match as for the
                                ' first row, so any change to the matching rule must be made in
                                ' both copies.
                                Try
                                    Dim num As Integer = 0
                                    Dim Realizac As String = ""
                                    Try
                                        For j = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                                            If Первоначальная_База.DataGridView1(1, j).Value = Tproekt Then
                                                If Первоначальная_База.DataGridView1(8, j).Value <> "" Then
                                                    Realizac = Первоначальная_База.DataGridView1(8, j).Value
                                                End If
                                                num = j
                                                Exit For
                                            End If
                                        Next
                                    Catch ex As Exception

                                    End Try

                                    For j = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                        Dim mas = Первоначальная_База.DataGridView5(10, j).Value.ToString.Split("^")
                                        Dim vkl As Integer = 0
                                        Try
                                            If Realizac <> "" Then
                                                If Realizac.Contains(Первоначальная_База.DataGridView5(1, j).Value + " " + Первоначальная_База.DataGridView5(2, j).Value + " " + Первоначальная_База.DataGridView5(7, j).Value) = True Then vkl = 1
                                            End If
                                        Catch ex As Exception

                                        End Try

                                        If (Первоначальная_База.DataGridView5(1, j).Value + " " + Первоначальная_База.DataGridView5(2, j).Value = Tprov) And (mas(num) = "1" Or vkl = 1) Then
                                            DataGridView201.Item(4, DataGridView201.Rows.Count - 1).Value = Первоначальная_База.DataGridView5(7, j).Value
                                            Exit For
                                        ElseIf (j = Первоначальная_База.DataGridView5.Rows.Count - 1) Then
                                            DataGridView201.Item(3, DataGridView201.Rows.Count - 1).Style.BackColor = Color.Red
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try
                            End If
                        Next
                    End If

                Next
            End If
            Try
                ' DopLin holds "^"-separated entries, and the value "0" means there are no extra
                ' lines. Only the text before the first "*" of each entry is used as the name, and
                ' each entry adds the plain Len with no multiplier.
                If (DopLin <> "" And DopLin <> "0") Then
                    Dim DopLins() As String = DopLin.Split("^")
                    For i = 0 To DopLins.Length - 1

                        Dim DopLinss() As String = DopLins(i).Split("*")
                        Tprov = DopLinss(0)
                        If DataGridView201.Rows.Count = 0 Then
                            DataGridView201.Rows.Add()
                            DataGridView201.Item(0, DataGridView201.Rows.Count - 1).Value = True
                            DataGridView201.Item(1, DataGridView201.Rows.Count - 1).Value = Tprov
                            If VidOPOR.Contains("(только опора)") = False Then
                                DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Value = Format(((Len) / Form1.MASHTAB), "0.0")
                            End If
                            Try
                                ' Extra lines, rope and subscribers are matched on the name alone,
                                ' without the project flag or the Realizac check used for the main
                                ' wires.
                                For j = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                    Dim mas = Первоначальная_База.DataGridView5(10, j).Value.ToString.Split("^")
                                    If (Первоначальная_База.DataGridView5(1, j).Value + " " + Первоначальная_База.DataGridView5(2, j).Value = Tprov) Then
                                        DataGridView201.Item(4, DataGridView201.Rows.Count - 1).Value = Первоначальная_База.DataGridView5(7, j).Value
                                        Exit For
                                    ElseIf (j = Первоначальная_База.DataGridView5.Rows.Count - 1) And ((Первоначальная_База.DataGridView5(1, j).Value + " " + Первоначальная_База.DataGridView5(2, j).Value <> Tprov) Or (mas(proect) = "1")) Then
                                        DataGridView201.Item(3, DataGridView201.Rows.Count - 1).Style.BackColor = Color.Red
                                    End If
                                Next
                            Catch ex As Exception

                            End Try
                        Else
                            ' This is the same add-or-accumulate search as for the main wires,
                            ' with the length taken once per entry.
                            For k = 0 To DataGridView201.Rows.Count - 1
                                If DataGridView201.Item(1, k).Value = Tprov Then
                                    If VidOPOR.Contains("(только опора)") = False Then
                                        DataGridView201.Item(2, k).Value = Format(CDbl(DataGridView201.Item(2, k).Value) + (CDbl(Len) / Form1.MASHTAB), "0.0")
                                    End If
                                    Exit For
                                ElseIf k = DataGridView201.Rows.Count - 1 Then
                                    DataGridView201.Rows.Add()
                                    DataGridView201.Item(0, DataGridView201.Rows.Count - 1).Value = True
                                    DataGridView201.Item(1, DataGridView201.Rows.Count - 1).Value = Tprov
                                    If VidOPOR.Contains("(только опора)") = False Then
                                        DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Value = Format(((Len) / Form1.MASHTAB), "0.0")
                                    End If
                                    Try
                                        For j = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                            Dim mas = Первоначальная_База.DataGridView5(10, j).Value.ToString.Split("^")
                                            If (Первоначальная_База.DataGridView5(1, j).Value + " " + Первоначальная_База.DataGridView5(2, j).Value = Tprov) Then
                                                DataGridView201.Item(4, DataGridView201.Rows.Count - 1).Value = Первоначальная_База.DataGridView5(7, j).Value
                                                Exit For
                                            ElseIf (j = Первоначальная_База.DataGridView5.Rows.Count - 1) And ((Первоначальная_База.DataGridView5(1, j).Value + " " + Первоначальная_База.DataGridView5(2, j).Value <> Tprov) Or (mas(proect) = "1")) Then
                                                DataGridView201.Item(3, DataGridView201.Rows.Count - 1).Style.BackColor = Color.Red
                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try
                                End If
                            Next
                        End If
                    Next
                End If
            Catch ex As Exception
            End Try
            Try
                If (Tros <> "" And Tros <> "0") Then
                    ' Tros is split on ";". Exactly two parts double the length (kolvo 2), any
                    ' other count gives 1, and the row name is "Трос " plus the first part.
                    Dim Troses() As String = Tros.Split(";")
                    Dim kolvo As Integer = 1
                    If Troses.Length = 2 Then kolvo = 2
                    Tprov = "Трос " + Troses(0)
                    ' For example, "A;B" with Len 1500 and Form1.MASHTAB 10 puts 1500*2/10 =
                    ' "300.0" on the row named "Трос A".
                    If DataGridView201.Rows.Count = 0 Then
                        DataGridView201.Rows.Add()
                        DataGridView201.Item(0, DataGridView201.Rows.Count - 1).Value = True
                        DataGridView201.Item(1, DataGridView201.Rows.Count - 1).Value = Tprov
                        If VidOPOR.Contains("(только опора)") = False Then
                            DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Value = Format((CDbl(Len) * kolvo / Form1.MASHTAB), "0.0")
                        End If
                        Try
                            For j = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                Dim mas = Первоначальная_База.DataGridView5(10, j).Value.ToString.Split("^")
                                If (Первоначальная_База.DataGridView5(1, j).Value + " " + Первоначальная_База.DataGridView5(2, j).Value = Tprov) Then
                                    DataGridView201.Item(4, DataGridView201.Rows.Count - 1).Value = Первоначальная_База.DataGridView5(7, j).Value
                                    Exit For
                                ElseIf (j = Первоначальная_База.DataGridView5.Rows.Count - 1) And ((Первоначальная_База.DataGridView5(1, j).Value + " " + Первоначальная_База.DataGridView5(2, j).Value <> Tprov) Or (mas(proect) = "1")) Then
                                    DataGridView201.Item(3, DataGridView201.Rows.Count - 1).Style.BackColor = Color.Red
                                End If
                            Next
                        Catch ex As Exception

                        End Try
                    Else
                        ' Rope rows accumulate like the others, so blocks whose Tros begins with
                        ' the same first part share one row.
                        For k = 0 To DataGridView201.Rows.Count - 1
                            If DataGridView201.Item(1, k).Value = Tprov Then
                                If VidOPOR.Contains("(только опора)") = False Then
                                    DataGridView201.Item(2, k).Value = Format(CDbl(DataGridView201.Item(2, k).Value) + (CDbl(Len) * kolvo / Form1.MASHTAB), "0.0")
                                End If
                                Exit For
                            ElseIf k = DataGridView201.Rows.Count - 1 Then
                                DataGridView201.Rows.Add()
                                DataGridView201.Item(0, DataGridView201.Rows.Count - 1).Value = True
                                DataGridView201.Item(1, DataGridView201.Rows.Count - 1).Value = Tprov
                                If VidOPOR.Contains("(только опора)") = False Then
                                    DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Value = Format(((Len * kolvo) / Form1.MASHTAB), "0.0")
                                End If
                                Try
                                    For j = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                        Dim mas = Первоначальная_База.DataGridView5(10, j).Value.ToString.Split("^")
                                        If (Первоначальная_База.DataGridView5(1, j).Value + " " + Первоначальная_База.DataGridView5(2, j).Value = Tprov) Then
                                            DataGridView201.Item(4, DataGridView201.Rows.Count - 1).Value = Первоначальная_База.DataGridView5(7, j).Value
                                            Exit For
                                        ElseIf (j = Первоначальная_База.DataGridView5.Rows.Count - 1) And ((Первоначальная_База.DataGridView5(1, j).Value + " " + Первоначальная_База.DataGridView5(2, j).Value <> Tprov) Or (mas(proect) = "1")) Then
                                            DataGridView201.Item(3, DataGridView201.Rows.Count - 1).Style.BackColor = Color.Red
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                            End If
                        Next
                    End If
                End If
            Catch ex As Exception
            End Try

            Try
                ' Abonent must begin with "Абоненты]*", and the text before the first "^" is that
                ' header, which is skipped by starting at index 1. Each further entry is split on
                ' "#", with field 4 as the length and field 5 as the name.
                If Abonent.StartsWith("Абоненты]*") Then
                    Dim Abonents() As String = Abonent.ToString.Split("^")
                    For i = 1 To Abonents.Length - 1
                        Dim Abonentss() As String = Abonents(i).Split("#")
                        ' Entries with an empty or "0" length are skipped. An entry with a length
                        ' set but fewer than six fields throws, and the catch ends the whole
                        ' subscriber section.
                        If Abonentss(4) <> "" And Abonentss(4) <> "0" Then
                            Tprov = Abonentss(5)
                            If DataGridView201.Rows.Count = 0 Then
                                DataGridView201.Rows.Add()
                                DataGridView201.Item(0, DataGridView201.Rows.Count - 1).Value = True
                                DataGridView201.Item(1, DataGridView201.Rows.Count - 1).Value = Tprov
                                ' Subscriber lengths are copied as given. They are not divided by
                                ' Form1.MASHTAB, not formatted on first insert, and not suppressed
                                ' by "(только опора)".
                                DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Value = Abonentss(4)
                                Try
                                    For j = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                        Dim mas = Первоначальная_База.DataGridView5(10, j).Value.ToString.Split("^")
                                        If (Первоначальная_База.DataGridView5(1, j).Value + " " + Первоначальная_База.DataGridView5(2, j).Value = Tprov) Then
                                            DataGridView201.Item(4, DataGridView201.Rows.Count - 1).Value = Первоначальная_База.DataGridView5(7, j).Value
                                            Exit For
                                        ElseIf (j = Первоначальная_База.DataGridView5.Rows.Count - 1) And ((Первоначальная_База.DataGridView5(1, j).Value + " " + Первоначальная_База.DataGridView5(2, j).Value <> Tprov) Or (mas(proect) = "1")) Then
                                            DataGridView201.Item(3, DataGridView201.Rows.Count - 1).Style.BackColor = Color.Red
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try
                            Else
                                For k = 0 To DataGridView201.Rows.Count - 1
                                    If DataGridView201.Item(1, k).Value = Tprov Then
                                        ' Accumulation parses both the stored text and field 4
                                        ' with CDbl, so "12" plus "7" gives "19.0". A non-numeric
                                        ' field throws and ends the subscriber section.
                                        DataGridView201.Item(2, k).Value = Format(CDbl(DataGridView201.Item(2, k).Value) + CDbl(Abonentss(4)), "0.0")
                                        Exit For
                                    ElseIf k = DataGridView201.Rows.Count - 1 Then
                                        ' The row is appended only after every existing row has
                                        ' been compared. The fixed For bound keeps the loop from
                                        ' visiting the row it has just added.
                                        DataGridView201.Rows.Add()
                                        DataGridView201.Item(0, DataGridView201.Rows.Count - 1).Value = True
                                        DataGridView201.Item(1, DataGridView201.Rows.Count - 1).Value = Tprov
                                        DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Value = Abonentss(4)
                                        Try
                                            For j = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                Dim mas = Первоначальная_База.DataGridView5(10, j).Value.ToString.Split("^")
                                                If (Первоначальная_База.DataGridView5(1, j).Value + " " + Первоначальная_База.DataGridView5(2, j).Value = Tprov) Then
                                                    DataGridView201.Item(4, DataGridView201.Rows.Count - 1).Value = Первоначальная_База.DataGridView5(7, j).Value
                                                    Exit For
                                                ElseIf (j = Первоначальная_База.DataGridView5.Rows.Count - 1) And ((Первоначальная_База.DataGridView5(1, j).Value + " " + Первоначальная_База.DataGridView5(2, j).Value <> Tprov) Or (mas(proect) = "1")) Then
                                                    DataGridView201.Item(3, DataGridView201.Rows.Count - 1).Style.BackColor = Color.Red
                                                End If
                                            Next
                                        Catch ex As Exception
                                        End Try
                                    End If
                                Next
                            End If
                        End If
                    Next
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try


    End Sub
End Class
