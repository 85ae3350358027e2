' Copies edits from three columns of the trench grid back into a packed description string held in
' BazaT. Column 0 of the row gives the record number. The number of rows directly above with the
' same record number picks which "^"-separated block of that record's column 6 string is changed.
' Fields 1, 7 and 9 of that block are replaced.
Option Explicit On
Imports System.Data.SqlServerCe

Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView2T_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2T.CellValueChanged
        Try
            ' Only these three columns map to stored fields; edits in any other column are
            ' ignored.
            If e.ColumnIndex = 2 Or e.ColumnIndex = 8 Or e.ColumnIndex = 12 Then
                ' When MOZHNOIZMT is anything but 1, grid changes are not written back.
                If MOZHNOIZMT = 1 Then
                    Dim NumRZ As Integer = DataGridView2T.Item(0, e.RowIndex).Value
                    Dim NumBlokF As Integer = 0 'номер блока фундамента

                    Dim Name11 As String = ""
                    Try
                        ' Counting upward, each adjacent row with the same record number adds one:
                        ' rows 4, 5 and 6 all holding 3 give row 6 block index 2. Column 0 is
                        ' compared as text, and an error just ends the count.
                        For SchetF = e.RowIndex - 1 To 0 Step -1
                            If DataGridView2T.Item(0, SchetF).Value <> CStr(NumRZ) Then
                                Exit For
                            End If
                            NumBlokF = NumBlokF + 1
                        Next
                    Catch ex As Exception
                    End Try

                    ' BazaT rows are zero-based while record numbers start at 1.
                    Dim OpisMas = BazaT(NumRZ - 1, 6).ToString.Split("^")

                    For u = 0 To OpisMas.Length - 1
                        ' If NumBlokF is past the last block, no block matches and the string is
                        ' rebuilt unchanged.
                        If u = NumBlokF Then
                            Dim opisbloka = OpisMas(u).Split("*")
                            If DataGridView2T.Item(2, e.RowIndex).Value = True Then
                                opisbloka(1) = "1"
                            Else
                                opisbloka(1) = "0"
                            End If
                            If DataGridView2T.Item(8, e.RowIndex).Value = True Then
                                opisbloka(7) = "1"
                            Else
                                opisbloka(7) = "0"
                            End If
                            ' A block with fewer than ten "*" fields makes these assignments
                            ' throw, and the outer handler reports it.
                            opisbloka(9) = DataGridView2T.Item(12, e.RowIndex).Value
                            Dim opisOneBloka = ""
                            For b = 0 To opisbloka.Length - 1
                                If b = 0 Then
                                    opisOneBloka = opisbloka(b)
                                Else
                                    opisOneBloka = opisOneBloka & "*" & opisbloka(b)
                                End If
                            Next

                            If u = 0 Then
                                Name11 = opisOneBloka
                            Else
                                Name11 = Name11 & "^" & opisOneBloka
                            End If
                        Else
                            If u = 0 Then
                                Name11 = OpisMas(u)
                            Else
                                Name11 = Name11 & "^" & OpisMas(u)
                            End If

                        End If
                    Next

                    BazaT(NumRZ - 1, 6) = Name11

                End If

            End If
        Catch ex As Exception
            ' Any failure before the final assignment leaves BazaT unmodified.
            MessageBox.Show(ex.Message)
        End Try


    End Sub

End Class
