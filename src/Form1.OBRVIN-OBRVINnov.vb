' Turns a semicolon-separated list of "countх(name)" or plain "name" entries into a flat ";
' "-joined string where each name is repeated as many times as its derived count. Both methods
' parse the input into a local table, set each entry's repeat count from the rows of
' Первоначальная_База.DataGridView5, and then build the output. They differ only in their input:
' OBRVIN reads the text from the first element of an attribute collection, and OBRVINnov takes the
' text directly. The selector value picks a row of DataGridView1, and that row's index selects a
' position in each DataGridView5 row's "^"-separated column 10.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appends the expanded list to rezult, or sets rezult to "" when the attribute text is empty.
    ''' Every stage has its own empty Catch, so a failure stops that stage and leaves the earlier
    ''' results in place.
    ''' </summary>
    Public Sub OBRVIN(ByRef varAttributesBl As Object, ByVal ComboBox As Object, ByRef rezult As String)

        Try
            If varAttributesBl(0).TextString.ToString <> "" Then
                ' Each row is one parsed entry. Column 0 is the name, column 1 is the count parsed
                ' from the entry (0 if there is none), column 2 is how many times the name is
                ' emitted (starts at 1), and column 3 is set to 1 once a DataGridView5 row
                ' matches. With only 101 rows, a 102nd entry throws and ends parsing with er =
                ' 101.
                Dim exmpl(100, 3) As Object
                Dim er As Integer = 0
                Dim str As String = ""

                Dim separators() As String = varAttributesBl(0).TextString.ToString.Split(";")

                Try
                    If separators.Length > 0 Then
                        For i As Integer = 0 To separators.Length - 1
                            str = separators(i)
                            ' Only one leading space is removed, so "a; b" yields "b" but "a;  b"
                            ' yields " b". That value will not match any grid row.
                            If str.StartsWith(" ") Then str = str.Remove(0, 1)
                            If str = "" Then Continue For
                            ' For "3х(Болт М8)", k = 1, the name becomes "Болт М8" and the count
                            ' becomes 3. A non-numeric prefix such as "Nх(Болт)" gives count 0,
                            ' which keeps the repeat at 1.
                            If str.Contains("х(") Then
                                Dim k As Integer = str.IndexOf("х(")
                                exmpl(er, 0) = str.Remove(0, k).Replace("х(", "").Replace(")", "")
                                exmpl(er, 1) = If(IsNumeric(str.Substring(0, k)), CInt(str.Substring(0, k)), 0)
                                exmpl(er, 2) = 1
                                exmpl(er, 3) = 0
                            Else
                                exmpl(er, 0) = str
                                exmpl(er, 1) = 0
                                exmpl(er, 2) = 1
                                exmpl(er, 3) = 0
                            End If
                            ' er counts only the non-empty entries, so it is the number of used
                            ' rows in exmpl.
                            er += 1
                        Next
                    End If
                Catch ex As Exception

                End Try

                Try
                    ' Looks for the first DataGridView1 row whose column 1 equals the selector. If
                    ' no row matches, the last iteration falls into the Else branch, which matches
                    ' DataGridView5 rows without the tag filter.
                    For i As Integer = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                        If ComboBox = Первоначальная_База.DataGridView1(1, i).Value Then
                            For k = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                Try
                                    ' A missing cell, or a tag list shorter than i + 1, throws.
                                    ' The inner Catch then skips only this DataGridView5 row.
                                    Dim tag As String() = Первоначальная_База.DataGridView5.Item(10, k).Value.ToString.Split("^")
                                    For q As Integer = 0 To tag.Length - 1
                                        ' The test uses the matched DataGridView1 row index i, not
                                        ' q. If the value at i is "1", the row is applied once and
                                        ' Exit For leaves the q loop. Otherwise the same test
                                        ' repeats tag.Length times.
                                        If tag(i) = "1" Then
                                            Try
                                                For t As Integer = 0 To er - 1
                                                    ' A grid row matches an entry when column 1, a space
                                                    ' and column 2 together equal the parsed name. Every
                                                    ' matching entry is updated, so duplicate names all
                                                    ' change.
                                                    If Первоначальная_База.DataGridView5.Item(1, k).Value.ToString + " " + Первоначальная_База.DataGridView5.Item(2, k).Value.ToString = exmpl(t, 0) Then
                                                        exmpl(t, 3) = 1
                                                        If exmpl(t, 1) <> 0 Then
                                                            If Первоначальная_База.DataGridView5.Item(21, k).Value.ToString = "1" Then
                                                                ' When column 21 is "1", the repeat is count / 3,
                                                                ' which is a Double. A count of 6 gives 2, 4 gives
                                                                ' 1.333 (emitted once), and 2 gives 0.667 (emitted
                                                                ' zero times).
                                                                exmpl(t, 2) = exmpl(t, 1) / 3
                                                            Else
                                                                exmpl(t, 2) = exmpl(t, 1)
                                                            End If
                                                        End If
                                                    End If
                                                Next
                                            Catch ex As Exception

                                            End Try
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try
                            Next
                            ' Stops after the first matching DataGridView1 row, so later rows with
                            ' the same column 1 value are ignored.
                            Exit For
                        Else
                            ' This branch is reached only when the last row fails to match, which
                            ' with the Exit For above means no row matched at all.
                            If i = Первоначальная_База.DataGridView1.Rows.Count - 1 Then
                                Try
                                    For k = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                        Try
                                            Dim j As Integer
                                            For j = 0 To er - 1
                                                If Первоначальная_База.DataGridView5.Item(1, k).Value.ToString + " " + Первоначальная_База.DataGridView5.Item(2, k).Value.ToString = exmpl(j, 0) Then
                                                    exmpl(j, 3) = 1
                                                    If exmpl(j, 1) <> 0 Then
                                                        If Первоначальная_База.DataGridView5.Item(21, k).Value.ToString = "1" Then
                                                            exmpl(j, 2) = exmpl(j, 1) / 3
                                                        Else
                                                            exmpl(j, 2) = exmpl(j, 1)
                                                        End If
                                                    End If
                                                    ' Here only the first entry with this name is
                                                    ' updated for each grid row, unlike the filtered
                                                    ' branch above.
                                                    Exit For
                                                End If
                                            Next
                                        Catch ex As Exception

                                        End Try
                                    Next

                                Catch ex As Exception

                                End Try
                            End If
                        End If
                    Next
                Catch ex As Exception

                End Try
                Try
                    For i As Integer = 0 To er - 1
                        ' The loop runs from 1 while the counter is not above the repeat value, so
                        ' fractional repeats round down and repeats below 1 skip the name
                        ' entirely.
                        For si As Object = 1 To exmpl(i, 2)
                            rezult += exmpl(i, 0) + "; "
                        Next
                    Next
                    ' Removes the trailing "; ". If nothing was appended and rezult was shorter
                    ' than 2 characters, Substring throws and rezult stays as it was. Existing
                    ' rezult content is kept as a prefix because the method appends to it.
                    rezult = rezult.Substring(0, rezult.Length - 2)
                Catch ex As Exception

                End Try
            Else
                ' An empty attribute text clears rezult. A non-empty text never clears it first.
                rezult = ""
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Performs the same parsing, grid matching and expansion as OBRVIN, but takes the list text
    ''' from marka and the DataGridView1 selector from Tipovoi. For "2х(Болт М8); Гайка" with a
    ''' matching row whose column 21 is not "1", it appends "Болт М8; Болт М8; Гайка".
    ''' </summary>
    Public Sub OBRVINnov(ByRef marka As String, ByVal Tipovoi As Object, ByRef rezult As String)
        Try
            If marka <> "" Then
                Dim exmpl(100, 3) As Object
                Dim er As Integer = 0
                Dim str As String = ""

                Dim separators() As String = marka.Split(";")

                Try
                    If separators.Length > 0 Then
                        For i As Integer = 0 To separators.Length - 1
                            str = separators(i)
                            If str.StartsWith(" ") Then str = str.Remove(0, 1)
                            If str = "" Then Continue For
                            If str.Contains("х(") Then
                                Dim k As Integer = str.IndexOf("х(")
                                ' Everything before and including "х(" is dropped, and every ")"
                                ' is removed from the rest, including any inside the name.
                                exmpl(er, 0) = str.Remove(0, k).Replace("х(", "").Replace(")", "")
                                exmpl(er, 1) = If(IsNumeric(str.Substring(0, k)), CInt(str.Substring(0, k)), 0)
                                exmpl(er, 2) = 1
                                exmpl(er, 3) = 0
                            Else
                                exmpl(er, 0) = str
                                exmpl(er, 1) = 0
                                exmpl(er, 2) = 1
                                exmpl(er, 3) = 0
                            End If
                            er += 1
                        Next
                    End If
                Catch ex As Exception

                End Try

                Try
                    For i As Integer = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                        ' Tipovoi is compared late-bound against column 1, so the comparison
                        ' follows the runtime types of both values.
                        If Tipovoi = Первоначальная_База.DataGridView1(1, i).Value Then
                            For k = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                Try
                                    Dim tag As String() = Первоначальная_База.DataGridView5.Item(10, k).Value.ToString.Split("^")
                                    For q As Integer = 0 To tag.Length - 1
                                        ' As in OBRVIN, tag position i is tied to the matched
                                        ' DataGridView1 row, and an out-of-range index skips the
                                        ' DataGridView5 row through the inner Catch.
                                        If tag(i) = "1" Then
                                            Try
                                                For t As Integer = 0 To er - 1
                                                    If Первоначальная_База.DataGridView5.Item(1, k).Value.ToString + " " + Первоначальная_База.DataGridView5.Item(2, k).Value.ToString = exmpl(t, 0) Then
                                                        exmpl(t, 3) = 1
                                                        If exmpl(t, 1) <> 0 Then
                                                            If Первоначальная_База.DataGridView5.Item(21, k).Value.ToString = "1" Then
                                                                ' A column 21 value of "1" divides the count by
                                                                ' three, so a count of 9 yields 3 emissions and a
                                                                ' count of 5 yields 1.
                                                                exmpl(t, 2) = exmpl(t, 1) / 3
                                                            Else
                                                                exmpl(t, 2) = exmpl(t, 1)
                                                            End If
                                                        End If
                                                    End If
                                                Next
                                            Catch ex As Exception

                                            End Try
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try
                            Next
                            Exit For
                        Else
                            ' The unfiltered pass runs only when the last DataGridView1 row does
                            ' not match, which means Tipovoi matched no row.
                            If i = Первоначальная_База.DataGridView1.Rows.Count - 1 Then
                                Try
                                    For k = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                        Try
                                            Dim j As Integer
                                            For j = 0 To er - 1
                                                If Первоначальная_База.DataGridView5.Item(1, k).Value.ToString + " " + Первоначальная_База.DataGridView5.Item(2, k).Value.ToString = exmpl(j, 0) Then
                                                    exmpl(j, 3) = 1
                                                    If exmpl(j, 1) <> 0 Then
                                                        If Первоначальная_База.DataGridView5.Item(21, k).Value.ToString = "1" Then
                                                            exmpl(j, 2) = exmpl(j, 1) / 3
                                                        Else
                                                            exmpl(j, 2) = exmpl(j, 1)
                                                        End If
                                                    End If
                                                    ' Leaves the entry loop after the first name match
                                                    ' for this grid row, so later duplicate entries keep
                                                    ' their default repeat of 1.
                                                    Exit For
                                                End If
                                            Next
                                        Catch ex As Exception

                                        End Try
                                    Next

                                Catch ex As Exception

                                End Try
                            End If
                        End If
                    Next
                Catch ex As Exception

                End Try
                Try
                    For i As Integer = 0 To er - 1
                        ' A repeat of 0 or a fraction below 1 emits nothing for that entry, so its
                        ' name vanishes from the output.
                        For si As Object = 1 To exmpl(i, 2)
                            rezult += exmpl(i, 0) + "; "
                        Next
                    Next
                    ' Trims the final "; " separator. If nothing was appended and rezult was
                    ' shorter than 2 characters, the Catch leaves rezult unchanged.
                    rezult = rezult.Substring(0, rezult.Length - 2)

                Catch ex As Exception

                End Try
            Else
                ' An empty marka resets rezult to "", while a non-empty marka appends to whatever
                ' rezult already holds.
                rezult = ""
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
