' Works with the trench editor's grids DataGridView1T and DataGridView1D. Two context-menu
' handlers add or remove the "/тр.бл." suffix on a grid row. BAZAIZMD writes the rows of
' DataGridView1D into column 6 of BazaD for the selected ComboBox2D entry and then calls CPECIZMD,
' which re-parses column 6 of every entry into DataGridView2D. MOZHNOIZMD is the flag the two
' share: CPECIZMD holds it at 0 while it rebuilds, and BAZAIZMD does nothing unless it is 1.
' PLOSHADD computes the section area and fills in the remainder row.
Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    ''''''''''''''' РАСКОПКА '''''''''''''''''

    '''''' Если секция "В тр.бл." контекстменю
    '''''' Если секция "В тр.бл." контекстменю
    Private Sub ToolStripMenuItem2_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem2.Click, ToolStripMenuItem4.Click
        ' Меню участка дороги (ToolStripMenuItem4, 5) - то же для ее сетки.
        Dim g As DataGridView = If(sender Is ToolStripMenuItem2 Or sender Is ToolStripMenuItem3, DataGridView1T, DataGridView1D)
        ' Items 2 and 3 act on DataGridView1T, and any other sender acts on DataGridView1D. The
        ' row index is whatever stroka10T or stroka10D currently holds. An out-of-range index or a
        ' null cell throws, and the empty Catch ignores it.
        Dim r As Integer = If(g Is DataGridView1T, stroka10T, stroka10D)
        Try
            If g(4, r).Value.ToString.Contains("/тр.бл.") = True Then
                ' Removing the suffix undoes ToolStripMenuItem3_Click and makes column 5 editable
                ' again, since that handler clears and locks it.
                g(4, r).Value = g(4, r).Value.ToString.Replace("/тр.бл.", "")
                g(5, r).ReadOnly = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds the suffix to the same grid and row that ToolStripMenuItem2_Click would pick.
    ''' </summary>
    Private Sub ToolStripMenuItem3_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem3.Click, ToolStripMenuItem5.Click
        ' Меню участка дороги (ToolStripMenuItem4, 5) - то же для ее сетки.
        Dim g As DataGridView = If(sender Is ToolStripMenuItem2 Or sender Is ToolStripMenuItem3, DataGridView1T, DataGridView1D)
        Dim r As Integer = If(g Is DataGridView1T, stroka10T, stroka10D)
        Try
            'МЕНЯТЬ НЕЛЬЗЯ В НАЧАЛЕ!!!
            If g(4, r).Value = "м²" Or (g(8, r).Value = "Кабель" And g(4, r).Value = "шт.") Or (g(8, r).Value = "Труба" And g(4, r).Value = "шт.") Then
                MsgBox("Для площади/кабеля/трубы изменить нельзя!!!", vbSystemModal + vbCritical, "Ошибка")
                Exit Sub
            End If
            ' The Contains check stops the suffix from being added twice, so repeated clicks leave
            ' the row unchanged. While the suffix is present, column 5 stays empty and read-only.
            If g(4, r).Value.ToString.Contains("/тр.бл.") = False Then
                g(4, r).Value = g(4, r).Value + "/тр.бл."
                g(5, r).Value = ""
                g(5, r).ReadOnly = True
            End If
        Catch ex As Exception

        End Try
    End Sub


    Private Sub CPECIZMD()
        ' Holding the flag at 0 stops BAZAIZMD from writing back while the grid is refilled. It is
        ' set to 1 at the end even if the rebuild failed.
        MOZHNOIZMD = 0
        Try
            DataGridView2D.Rows.Clear()
            For ii2 As Integer = 0 To ComboBox2D.Items.Count - 1
                Try

                    If BazaD(ii2, 6) <> "" Then
                        ' Records are separated by "^" and their fields by "*". A record with
                        ' fewer than ten fields throws an index error here. That error abandons
                        ' this entry's remaining records and leaves the last added row partly
                        ' filled.
                        Dim rass() As String = BazaD(ii2, 6).ToString.Split("^")
                        For i5 As Integer = 0 To rass.Length - 1
                            Dim raz() As String = rass(i5).Split("*")
                            DataGridView2D.Rows.Add()
                            ' Column 0 gets the entry number counted from 1, so rows from entry 0
                            ' show "1".
                            DataGridView2D(0, DataGridView2D.RowCount - 1).Value = CStr(ii2 + 1)
                            DataGridView2D(1, DataGridView2D.RowCount - 1).Value = raz(0)
                            DataGridView2D(1, DataGridView2D.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            ' A field of "0" becomes an unchecked box, and any other text becomes
                            ' a checked one.
                            If raz(1) = "0" Then
                                DataGridView2D(2, DataGridView2D.RowCount - 1).Value = False
                            Else
                                DataGridView2D(2, DataGridView2D.RowCount - 1).Value = True
                            End If
                            DataGridView2D(3, DataGridView2D.RowCount - 1).Value = raz(2)
                            DataGridView2D(4, DataGridView2D.RowCount - 1).Value = raz(3)
                            ' The units "м2" and "м3" are shown with superscript characters, and
                            ' any other unit is copied as it is.
                            If raz(4) = "м2" Then
                                DataGridView2D(5, DataGridView2D.RowCount - 1).Value = "м²"
                            End If
                            If raz(4) = "м3" Then
                                DataGridView2D(5, DataGridView2D.RowCount - 1).Value = "м³"
                            End If
                            If raz(4) <> "м2" And raz(4) <> "м3" Then
                                DataGridView2D(5, DataGridView2D.RowCount - 1).Value = raz(4)
                            End If
                            DataGridView2D(6, DataGridView2D.RowCount - 1).Value = raz(5)

                            DataGridView2D(7, DataGridView2D.RowCount - 1).Value = raz(6)
                            DataGridView2D(7, DataGridView2D.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            If raz(7) = "0" Then
                                DataGridView2D(8, DataGridView2D.RowCount - 1).Value = False
                            Else
                                DataGridView2D(8, DataGridView2D.RowCount - 1).Value = True
                            End If

                            ' Columns 9 and 11 are never filled from the record.
                            DataGridView2D(10, DataGridView2D.RowCount - 1).Value = raz(8)
                            DataGridView2D(12, DataGridView2D.RowCount - 1).Value = raz(9)

                        Next
                    End If
                Catch ex As Exception

                End Try
                DataGridView2D.CurrentCell = Nothing
                DataGridView2D.ClearSelection()
            Next
        Catch ex As Exception

        End Try
        MOZHNOIZMD = 1
    End Sub

    Private Sub BAZAIZMD(ByRef ind As Integer)
        If MOZHNOIZMD = 1 Then
            Try
                Dim sb10 As String = ""
                Dim rass() As String = BazaD(ComboBox2D.SelectedIndex, 6).ToString.Split("^")
                ' stroka is the index of the stored record whose fields raz(1), raz(7) and raz(9)
                ' carry over to the current grid row. From row ind onward it runs one ahead of the
                ' row index.
                Dim stroka As Integer = 0
                For i2 As Integer = 0 To DataGridView1D.RowCount - 1
                    ' When nothing is stored yet, each row gets "1" in both flag fields and an
                    ' empty last field.
                    If BazaD(ComboBox2D.SelectedIndex, 6) = "" Then
                        If i2 = 0 Then
                            sb10 = DataGridView1D(1, i2).Value + "*" + "1" + "*" + DataGridView1D(2, i2).Value + "*" + DataGridView1D(3, i2).Value + "*" + DataGridView1D(4, i2).Value + "*" + DataGridView1D(5, i2).Value + "*" + DataGridView1D(6, i2).Value + "*" + "1" + "*" + DataGridView1D(8, i2).Value + "*"
                        Else
                            sb10 = sb10 + "^" + DataGridView1D(1, i2).Value + "*" + "1" + "*" + DataGridView1D(2, i2).Value + "*" + DataGridView1D(3, i2).Value + "*" + DataGridView1D(4, i2).Value + "*" + DataGridView1D(5, i2).Value + "*" + DataGridView1D(6, i2).Value + "*" + "1" + "*" + DataGridView1D(8, i2).Value + "*"
                        End If

                    Else
                        If i2 <= rass.Length - 1 Then
                            ' Reaching row ind skips one stored record. Example: with stored
                            ' records A, B, C and ind = 1, grid row 0 keeps A's flags and grid row
                            ' 1 keeps C's. This matches a grid from which B was removed.
                            If i2 = ind Then
                                stroka = stroka + 1
                            End If
                            Dim raz() As String = rass(stroka).Split("*")
                            If i2 = 0 Then
                                sb10 = DataGridView1D(1, i2).Value + "*" + raz(1) + "*" + DataGridView1D(2, i2).Value + "*" + DataGridView1D(3, i2).Value + "*" + DataGridView1D(4, i2).Value + "*" + DataGridView1D(5, i2).Value + "*" + DataGridView1D(6, i2).Value + "*" + raz(7) + "*" + DataGridView1D(8, i2).Value + "*" + raz(9)
                            Else
                                sb10 = sb10 + "^" + DataGridView1D(1, i2).Value + "*" + raz(1) + "*" + DataGridView1D(2, i2).Value + "*" + DataGridView1D(3, i2).Value + "*" + DataGridView1D(4, i2).Value + "*" + DataGridView1D(5, i2).Value + "*" + DataGridView1D(6, i2).Value + "*" + raz(7) + "*" + DataGridView1D(8, i2).Value + "*" + raz(9)
                            End If

                        Else
                            ' Grid rows beyond the number of stored records get the default flags.
                            If i2 = 0 Then
                                sb10 = DataGridView1D(1, i2).Value + "*" + "1" + "*" + DataGridView1D(2, i2).Value + "*" + DataGridView1D(3, i2).Value + "*" + DataGridView1D(4, i2).Value + "*" + DataGridView1D(5, i2).Value + "*" + DataGridView1D(6, i2).Value + "*" + "1" + "*" + DataGridView1D(8, i2).Value + "*"

                            Else
                                sb10 = sb10 + "^" + DataGridView1D(1, i2).Value + "*" + "1" + "*" + DataGridView1D(2, i2).Value + "*" + DataGridView1D(3, i2).Value + "*" + DataGridView1D(4, i2).Value + "*" + DataGridView1D(5, i2).Value + "*" + DataGridView1D(6, i2).Value + "*" + "1" + "*" + DataGridView1D(8, i2).Value + "*"

                            End If
                        End If
                    End If
                    stroka += 1
                Next
                ' The stored string is replaced only after every row has been built. An exception
                ' before this point leaves BazaD unchanged and shows the message below.
                BazaD(ComboBox2D.SelectedIndex, 6) = sb10
                CPECIZMD()

            Catch ex As Exception
                MsgBox("Изменения не сохранены: " + ex.Message, vbSystemModal + vbCritical, "Ошибка")
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Computes the section area, shows it in Label2D, and sets column 2 of the row whose tooltip
    ''' is "Остаток" to that area minus the column-2 values of all other rows.
    ''' </summary>
    Private Sub PLOSHADD()
        Try
            ' A non-numeric size in the text boxes throws and skips everything that follows, so
            ' the label and the remainder stay as they were.
            Try
                Dim item_ind As Integer = -1
                Dim ploshd1 As Double = 0
                Dim ploshd2 As Double = 0
                ' Index 0 means a rectangle, length times width. Index 1 means a trapezoid, length
                ' times the mean of two widths, so 10 with widths 2 and 4 gives 10 * 6 / 2 = 30.
                ' Any other index leaves the area at 0.
                If ComboBox3D.SelectedIndex = 0 Then
                    ploshd1 = CDbl(TextBox1D.Text) * CDbl(TextBox2D.Text)
                End If
                If ComboBox3D.SelectedIndex = 1 Then
                    ploshd1 = CDbl(TextBox1D.Text) * (CDbl(TextBox2D.Text) + CDbl(TextBox3D.Text)) / 2
                End If
                Label2D.Text = "Вид участка: " + "(S=" + CStr(ploshd1) + " м²" + ")"
                ' If several rows carry the tooltip, the last one wins. If none does, only the
                ' label changes.
                For i23 As Integer = 0 To DataGridView1D.RowCount - 1
                    If DataGridView1D(1, i23).ToolTipText = "Остаток" Then
                        item_ind = i23
                    End If
                Next
                If item_ind >= 0 Then
                    For i23 As Integer = 0 To DataGridView1D.RowCount - 1
                        If DataGridView1D(1, i23).ToolTipText <> "Остаток" Then

                            ' Empty cells are skipped, and text that does not convert to a number
                            ' adds nothing to the sum.
                            If DataGridView1D(1, i23).ToolTipText <> "Остаток" And DataGridView1D(2, i23).Value <> "" Then
                                Try
                                    ploshd2 = ploshd2 + CDbl(DataGridView1D(2, i23).Value)
                                Catch ex As Exception

                                End Try

                            End If

                        End If

                    Next
                    ' A negative remainder is set to "0" and a toast warns the user. Random.Next
                    ' with equal bounds returns that bound, so the duration is always 2000 and the
                    ' height is always 100.
                    If ploshd1 - ploshd2 < 0 Then
                        DataGridView1D(2, item_ind).Value = "0"
                        Try
                            Dim tair As New ToastForm(rng.Next(2000, 2000), "Площадь остатка < 0!!!") With {.Height = rng.Next(100, 100)}
                            tair.Show()
                        Catch ex As Exception

                        End Try
                    Else
                        ' Format rounds to four decimals, and the CDbl/CStr round trip drops
                        ' trailing zeros. For example, 30 minus 12.5 and 7 gives "10.5000", which
                        ' is stored as "10.5" in the current culture's notation.
                        DataGridView1D(2, item_ind).Value = CStr(CDbl(Format(ploshd1 - ploshd2, "0.0000")))
                    End If


                End If


            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try

    End Sub

End Class
