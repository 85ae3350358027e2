' Mirrors edits in the 2D grid back into BazaD. When a cell in grid column 2, 8 or 12 changes, the
' handler finds the grid row's record by two things: the ID in grid column 0, and the row's
' position among the adjacent rows above it that share that ID. It then patches the matching
' segment of the "^"-separated string in column 6 of BazaD.
Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any exception is shown. BazaD is written only at the end, so a failure part-way
    ''' leaves the stored string unchanged.
    ''' </summary>
    Private Sub DataGridView2D_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2D.CellValueChanged
        Try
            If e.ColumnIndex = 2 Or e.ColumnIndex = 8 Or e.ColumnIndex = 12 Then
                ' Changes are written back only while MOZHNOIZMD equals 1.
                If MOZHNOIZMD = 1 Then
                    Dim ID As Integer = CInt(DataGridView2D.Item(0, e.RowIndex).Value)
                    Dim pozz As Integer = 0
                    Dim slovo As String = ""
                    Try
                        ' Counts the rows directly above with the same ID, giving the segment
                        ' index; e.g. rows 3–5 with ID 7, editing row 5 gives pozz 2.
                        For cc As Integer = e.RowIndex - 1 To 0 Step -1
                            If DataGridView2D.Item(0, cc).Value <> CStr(ID) Then Exit For
                            pozz += 1
                        Next
                    Catch ex As Exception
                    End Try
                    Dim mass() As String = BazaD(ID - 1, 6).ToString.Split("^")
                    For a1 As Integer = 0 To mass.Length - 1
                        If a1 = pozz Then
                            ' Each segment is a "*"-separated field list that needs at least 10
                            ' fields; fields 1, 7 and 9 mirror grid columns 2, 8 and 12.
                            Dim mass2() As String = mass(a1).Split("*")
                            ' Checked boxes are stored as "1", unchecked as "0".
                            If DataGridView2D.Item(2, e.RowIndex).Value = True Then
                                mass2(1) = "1"
                            Else
                                mass2(1) = "0"
                            End If
                            If DataGridView2D.Item(8, e.RowIndex).Value = True Then
                                mass2(7) = "1"
                            Else
                                mass2(7) = "0"
                            End If
                            mass2(9) = DataGridView2D.Item(12, e.RowIndex).Value
                            Dim slovo2 As String = ""
                            For zz As Integer = 0 To mass2.Length - 1
                                If zz = 0 Then
                                    slovo2 = mass2(zz)
                                Else
                                    slovo2 &= "*" & mass2(zz)
                                End If
                            Next
                            If a1 = 0 Then
                                slovo = slovo2
                            Else
                                slovo &= "^" & slovo2
                            End If
                        Else
                            ' Every other segment is copied unchanged, so an out-of-range pozz
                            ' rebuilds the original string.
                            If a1 = 0 Then
                                slovo = mass(a1)
                            Else
                                slovo &= "^" & mass(a1)
                            End If
                        End If
                    Next
                    BazaD(ID - 1, 6) = slovo
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
