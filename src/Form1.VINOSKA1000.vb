' Builds two wire-marking strings on the form, VINOSKAPROVOD and VINOSKAPROVODполная, from a
' marking text and a type value. When VLN is 1, the text is parsed directly as a count followed by
' a bracketed mark. Otherwise OBRVINnov fills a semicolon-separated list, which is loaded into
' DataGridView1 with one combo cell per entry. Each entry is then looked up in
' Первоначальная_База.DataGridView5 and DataGridView1 to see whether it applies to the given type
' and whether its column 21 holds "1". KOFprovod chooses the result: "1" gives a grouped, counted
' string, and "0" copies the full per-row list. Any exception ends the method silently, keeping
' whatever was assigned so far.
Imports System.Data.OleDb
Imports System.Data.Sql
Imports System.Math
Imports System.Object
Imports System.Threading.Thread

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column index in Первоначальная_База.DataGridView5 that holds the ^-separated flags, one flag
    ''' per row of Первоначальная_База.DataGridView1; the later lookups use the literal 10 for the
    ''' same column.
    ''' </summary>
    Private Const DISTANCE As Integer = 10

    ''' <summary>
    ''' Tipovoi is matched against column 1 of Первоначальная_База.DataGridView1 to pick which flag
    ''' position counts; VLN = 1 chooses direct parsing instead of the grid path.
    ''' </summary>
    Public Sub VINOSKA1000(ByRef MarkaTekst As String, Tipovoi As Object, VLN As Integer)
        Try
            Dim po As DataGridViewComboBoxCell
         
            Dim prov As String = ""
            ' Both outputs are reset first, so a failure midway leaves empty or partial strings
            ' rather than the previous call's values.
            VINOSKAPROVOD = ""

            VINOSKAPROVODполная = ""

            If VLN = 1 Then

                ' The text before "х(" must be an integer count; if "х(" is missing, IndexOf gives
                ' -1, Substring throws, and the outer Catch leaves both outputs empty.
                Dim indexX As Integer = MarkaTekst.IndexOf("х(")
                Dim eee As Integer = CType(MarkaTekst.Substring(0, indexX), Integer)
           
                ' Every "х(" and ")" after the count is stripped, so "5х(ABC)" gives count 5 and
                ' mark "ABC".
                Dim Marka2 As String = MarkaTekst.Remove(0, indexX)
                Marka2 = Marka2.Replace("х(", "")
                Marka2 = Marka2.Replace(")", "")
            
                VINOSKAPROVOD = eee & "х(" & Marka2 & ")"

                ' Counts 2 to 4 give the bare mark; any other count, such as 5, gives the mark
                ' twice, as in "ABC; ABC".
                If eee = 2 Or eee = 3 Or eee = 4 Then
                    VINOSKAPROVODполная = Marka2

                Else
                    VINOSKAPROVODполная = Marka2 & "; " & Marka2
                End If

            Else

                ' The grid is rebuilt from scratch on each call, and its row order decides the
                ' order of entries in both outputs.
                DataGridView1.Rows.Clear()
                Dim Markacombi As String = ""
                Call OBRVINnov(MarkaTekst, Tipovoi, Markacombi)


                Dim nazn As String()  ' имеет значения массива строк'
                ' The list is read from Markacombi after OBRVINnov returns; an empty string still
                ' splits into one empty entry, so one row is added.
                nazn = Markacombi.Split(";")

                For i As Integer = 0 To nazn.Length - 1
                    ' Only one leading space is removed, which matches the "; " separator.
                    If nazn(i).StartsWith(" ") Then
                        nazn(i) = nazn(i).Remove(0, 1)
                    End If
                    DataGridView1.Rows.Add() ' Добавляет строку в таблицу '

                    ' The entry is added to the combo cell's items before it is set as the value,
                    ' because a combo cell's value must be one of its items.
                    po = CType(DataGridView1.Item(0, i), DataGridViewComboBoxCell)
                    po.Items.Add(CType(nazn.GetValue(i), Object))
                    koff = 1
                    DataGridView1.Item(0, i).Value = nazn(i)

                Next

                ' Grouped mode collects the qualifying entries, merges duplicates into counts and
                ' writes the result to VINOSKAPROVOD.
                If KOFprovod = "1" Then

                    ' Each cc row holds the mark, its column 21 value and a count; the capacity is
                    ' 101 entries, and an overflow throws inside the per-row Try, so every later
                    ' row is skipped silently.
                    Dim cc(100, 2)
                    Dim kc As Integer = 0


                    If DataGridView1.Rows.Count > 0 Then
                        For i As Integer = 0 To (DataGridView1.Rows.Count - 1)
                            po = CType(DataGridView1.Item(0, i), DataGridViewComboBoxCell)
                            prov = po.GetEditedFormattedValue(0, DataGridViewDataErrorContexts.Commit)

                            Try

                                For r = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                    ' A database row matches when its column 1 and column 2,
                                    ' joined by a space, equal the grid entry.
                                    If Первоначальная_База.DataGridView5(1, r).Value + " " + Первоначальная_База.DataGridView5(2, r).Value = prov Then

                                        For b = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1

                                            ' Only the first row of
                                            ' Первоначальная_База.DataGridView1 whose column 1
                                            ' equals Tipovoi is used; its index b picks the flag
                                            ' from the ^-separated list.
                                            If Tipovoi = Первоначальная_База.DataGridView1(1, b).Value Then
                                                Dim mn As String() = Первоначальная_База.DataGridView5(DISTANCE, r).Value.Split("^")
                                                ' An entry counts only if that flag is "1"; a flag
                                                ' list too short for b throws and abandons the rest
                                                ' of this entry's search.
                                                If mn(b) = "1" Then
                                                    cc(kc, 0) = prov
                                                    cc(kc, 1) = Первоначальная_База.DataGridView5(21, r).Value 'color
                                                    cc(kc, 2) = 1

                                                    kc = kc + 1

                                                    ' Setting r to the last index ends the outer search
                                                    ' after the first qualifying database row, so each
                                                    ' grid entry adds at most one cc row.
                                                    r = Первоначальная_База.DataGridView5.Rows.Count - 1
                                                End If
                                                Exit For

                                            End If
                                        Next

                                    End If
                                Next


                            Catch ex As Exception

                            End Try

                        Next

                        ' In the merge pass, each later duplicate of a mark adds its count to the
                        ' first occurrence and is set to zero; for example, A, B, A becomes A with
                        ' 2 and B with 1.
                        For i As Integer = 0 To (kc - 1)
                            If i <> (kc - 1) Then

                                For j As Integer = i + 1 To (kc - 1)

                                    If cc(j, 2) <> 0 Then


                                        If cc(i, 0) = cc(j, 0) Then
                                            cc(i, 2) = cc(i, 2) + 1
                                            cc(j, 2) = 0

                                        End If
                                    End If
                                Next
                            End If
                        Next

                        Dim ss As String = ""
                        For i As Integer = 0 To (kc - 1)
                            If cc(i, 2) <> 0 Then
                                ' Marks whose column 21 is "1" get triple the count, so two
                                ' occurrences of A give "6х(A)"; other marks show bare for count 1
                                ' and as "countх(mark)" otherwise.
                                If cc(i, 1) = "1" Then

                                    ss = ss + (CType((3 * cc(i, 2)), String) + "х(") + cc(i, 0) + ")" + "; "
                                Else
                                    If cc(i, 2) = 1 Then

                                        ss = ss + cc(i, 0) + "; "
                                    Else
                                        ss = ss + CType(cc(i, 2), String) + "х(" + cc(i, 0) + ")" + "; "
                                    End If

                                End If

                            End If

                        Next

                        ' Drops the trailing separator; if no entry qualified, ss stays empty and
                        ' so does VINOSKAPROVOD.
                        If ss.EndsWith("; ") Then
                            ss = ss.Substring(0, ss.Length - 2)

                        End If
                        VINOSKAPROVOD = ss
                    End If

                End If

                ' The full list holds every grid entry in order, each wrapped as "3х(mark)" when
                ' its flag for Tipovoi is "1" and its column 21 is "1", joined by "; ".
                If DataGridView1.Rows.Count > 0 Then

                    For i As Integer = 0 To DataGridView1.Rows.Count - 1

                        ' With a single row, the full string is just that entry, and this branch
                        ' runs once because the loop has one pass.
                        If DataGridView1.Rows.Count = 1 Then
                            po = CType(DataGridView1.Item(0, 0), DataGridViewComboBoxCell)
                            prov = po.GetEditedFormattedValue(0, DataGridViewDataErrorContexts.Commit)

                            Try

                                For r = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                    If Первоначальная_База.DataGridView5(1, r).Value + " " + Первоначальная_База.DataGridView5(2, r).Value = prov Then

                                        For b = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1

                                            If Tipovoi = Первоначальная_База.DataGridView1(1, b).Value Then
                                                Dim mn As String() = Первоначальная_База.DataGridView5(10, r).Value.Split("^")
                                                If mn(b) = "1" Then
                                                    If Первоначальная_База.DataGridView5(21, r).Value = "1" Then
                                                        prov = "3х(" + prov + ")"

                                                        ' The search stops once the entry is wrapped, so it
                                                        ' is not wrapped twice; an unwrapped entry keeps
                                                        ' scanning later database rows.
                                                        r = Первоначальная_База.DataGridView5.Rows.Count - 1
                                                    End If

                                                End If
                                                Exit For
                                            End If
                                        Next
                                    End If
                                Next
                            Catch ex As Exception

                            End Try

                            VINOSKAPROVODполная = prov
                        Else

                            ' Every row except the last is followed by "; ", so entries A, B, C
                            ' give "A; B; C" with no trailing separator.
                            If i <> DataGridView1.Rows.Count - 1 Then

                                po = CType(DataGridView1.Item(0, i), DataGridViewComboBoxCell)
                                prov = po.GetEditedFormattedValue(0, DataGridViewDataErrorContexts.Commit)

                                Try

                                    For r = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                        If Первоначальная_База.DataGridView5(1, r).Value + " " + Первоначальная_База.DataGridView5(2, r).Value = prov Then

                                            For b = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1

                                                If Tipovoi = Первоначальная_База.DataGridView1(1, b).Value Then
                                                    Dim mn As String() = Первоначальная_База.DataGridView5(10, r).Value.Split("^")
                                                    If mn(b) = "1" Then
                                                        If Первоначальная_База.DataGridView5(21, r).Value = "1" Then
                                                            prov = "3х(" + prov + ")"

                                                            r = Первоначальная_База.DataGridView5.Rows.Count - 1
                                                        End If

                                                    End If
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try

                                VINOSKAPROVODполная = VINOSKAPROVODполная + prov + "; "
                            Else
                                po = CType(DataGridView1.Item(0, i), DataGridViewComboBoxCell)
                                prov = po.GetEditedFormattedValue(0, DataGridViewDataErrorContexts.Commit)

                                Try

                                    For r = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                        If Первоначальная_База.DataGridView5(1, r).Value + " " + Первоначальная_База.DataGridView5(2, r).Value = prov Then
                                            For b = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1

                                                If Tipovoi = Первоначальная_База.DataGridView1(1, b).Value Then
                                                    Dim mn As String() = Первоначальная_База.DataGridView5(10, r).Value.Split("^")
                                                    If mn(b) = "1" Then
                                                        If Первоначальная_База.DataGridView5(21, r).Value = "1" Then
                                                            prov = "3х(" + prov + ")"

                                                            r = Первоначальная_База.DataGridView5.Rows.Count - 1
                                                        End If

                                                    End If
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try

                                VINOSKAPROVODполная += prov

                            End If

                        End If
            


                    Next


                End If
                ' Plain mode copies the full list; if KOFprovod is neither "0" nor "1",
                ' VINOSKAPROVOD stays empty on this path.
                If KOFprovod = "0" Then
                    VINOSKAPROVOD = VINOSKAPROVODполная
                End If


            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
