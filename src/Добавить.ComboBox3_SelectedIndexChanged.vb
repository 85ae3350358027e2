' Fills the item fields of the add form when an entry is picked in ComboBox3, by finding the grid
' row on Первоначальная_База whose joined column text equals the picked text. The value of dobavit
' decides which grids are searched, and for modes 2, 20, 130 and 500 the category in ComboBox1
' also decides it. A match writes a code or name to TextBox4, a quantity to TextBox5, a unit to
' ComboBox6 and a picture to Button1; no match clears those fields. With Option Strict Off, the
' Object cell values are joined with + and assigned to Text properties without casts, and the
' nested Try blocks swallow every failure.
Option Strict Off
Imports System.Data.SqlServerCe


Partial Public Class Добавить
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs on each selection change; if a step throws, the outer Try keeps whatever fields were
    ''' already written.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged
        Try
            ' Match flag: it stays 0 until a grid row matches, then becomes 1, which skips the
            ' later searches and the clearing step.
            Dim C3 As Integer = 0
            ' Modes 2, 20, 130 and 500 search by category. In the Else branch, only the listed
            ' modes and mode 3 search; other modes just clear TextBox4 and the picture.
            If dobavit = 2 Or dobavit = 20 Or dobavit = 130 Or dobavit = 500 Then

                ' Cable products are looked up only in DataGridView5, with a fixed unit and
                ' pictures from embedded resources rather than files.
                If ComboBox1.Text = "Кабельно-проводниковая продукция" Then
                    Try
                        Try
                            TextBox4.Text = ""
                            Button1.BackgroundImage = Nothing
                        Catch
                        End Try
                        ' Item takes the column first and the row second. The loop stops at the
                        ' first match, so with duplicate keys the earliest row wins.
                        For i As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                            ' The key joins columns 1, 2 and 7 with single spaces, so a row
                            ' holding "TELREVAN-1", "A" and "B" matches only the text "TELREVAN-1
                            ' A B".
                            If ComboBox3.Text = Первоначальная_База.DataGridView5.Item(1, i).Value + " " + Первоначальная_База.DataGridView5.Item(2, i).Value + " " + Первоначальная_База.DataGridView5.Item(7, i).Value Then
                                TextBox4.Text = Первоначальная_База.DataGridView5.Item(1, i).Value
                                TextBox5.Text = "1"
                                ' Only the five TELREVAN codes have a built-in picture; any other
                                ' code leaves the button blank.
                                If Первоначальная_База.DataGridView5.Item(1, i).Value.ToString = "TELREVAN-1" Then
                                    Button1.BackgroundImage = My.Resources.TELREVAN_1
                                ElseIf Первоначальная_База.DataGridView5.Item(1, i).Value.ToString = "TELREVAN-2" Then
                                    Button1.BackgroundImage = My.Resources.TELREVAN_2
                                ElseIf Первоначальная_База.DataGridView5.Item(1, i).Value.ToString = "TELREVAN-3" Then
                                    Button1.BackgroundImage = My.Resources.TELREVAN_3
                                ElseIf Первоначальная_База.DataGridView5.Item(1, i).Value.ToString = "TELREVAN-4" Then
                                    Button1.BackgroundImage = My.Resources.TELREVAN_4
                                ElseIf Первоначальная_База.DataGridView5.Item(1, i).Value.ToString = "TELREVAN-5" Then
                                    Button1.BackgroundImage = My.Resources.TELREVAN_5
                                Else
                                    Try
                                        Button1.BackgroundImage = Nothing
                                    Catch
                                    End Try
                                End If

                                ' The unit is always set to "м" here, whatever the row holds.
                                ComboBox6.Text = "м"
                                C3 = 1
                                Exit For
                            End If
                        Next
                        ' No row matched, so every field a match would fill is reset to empty.
                        If C3 = 0 Then

                            TextBox4.Text = ""
                            ComboBox6.Text = ""
                            Try
                                Button1.BackgroundImage = Nothing
                            Catch

                            End Try
                            TextBox5.Text = ""

                        End If
                    Catch ex As Exception
                    End Try
                Else
                    Try
                        Try
                            TextBox4.Text = ""
                            ' The old picture is disposed before it is dropped, because the next
                            ' one may come from Image.FromFile, which keeps its file locked until
                            ' the image is disposed.
                            If Button1.BackgroundImage IsNot Nothing Then Button1.BackgroundImage.Dispose()
                            Button1.BackgroundImage = Nothing
                        Catch

                        End Try
                        ' Outside the cable category, DataGridView2 is searched first, keyed on
                        ' column 1 plus the column at index DISTANCE.
                        For i As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                            If ComboBox3.Text = Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value Then

                                ' TextBox4 takes column 2 here, not the key column 1 as in the
                                ' cable lookup.
                                TextBox4.Text = Первоначальная_База.DataGridView2.Item(2, i).Value
                                TextBox5.Text = "1"

                                Try
                                    ' Column 11 holds a path that is appended to База_данных.put.
                                    ' If the file is missing or unreadable, the button is left
                                    ' without a picture instead of the lookup failing.
                                    Button1.BackgroundImage = Image.FromFile(База_данных.put + Первоначальная_База.DataGridView2.Item(11, i).Value)
                                Catch ex As Exception
                                    Try
                                        Button1.BackgroundImage = Nothing

                                    Catch

                                    End Try
                                End Try

                                ' The unit comes from column 13 of the matching row.
                                ComboBox6.Text = Первоначальная_База.DataGridView2.Item(13, i).Value
                                C3 = 1

                                Exit For

                            End If

                        Next


                        ' DataGridView4 is tried only when DataGridView2 gave no match, keyed on
                        ' columns 1 and 11.
                        If C3 = 0 Then
                            For i As Integer = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1
                                If ComboBox3.Text = Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value Then

                                    TextBox4.Text = Первоначальная_База.DataGridView4.Item(2, i).Value
                                    TextBox5.Text = "1"
                                    Try
                                        Button1.BackgroundImage = Nothing
                                    Catch

                                    End Try
                                    ' The unit becomes "шт." only if the list offers it; otherwise
                                    ' ComboBox6 keeps its previous text.
                                    If ComboBox6.Items.Contains("шт.") Then ComboBox6.Text = "шт."
                                    C3 = 1
                                    Exit For
                                End If
                            Next
                        End If

                        ' Neither grid matched, so the fields are cleared.
                        If C3 = 0 Then
                            TextBox4.Text = ""
                            ComboBox6.Text = ""
                            Try
                                Button1.BackgroundImage = Nothing
                            Catch
                            End Try
                            TextBox5.Text = ""


                        End If
                    Catch ex As Exception

                    End Try
                End If

            Else
                Try
                    Try
                        TextBox4.Text = ""
                        If Button1.BackgroundImage IsNot Nothing Then Button1.BackgroundImage.Dispose()
                        Button1.BackgroundImage = Nothing
                    Catch

                    End Try
                    ' These modes use the same DataGridView2 lookup as above, but with no
                    ' DataGridView4 fallback.
                    If dobavit = 1 Or dobavit = 100 Or dobavit = 101 Or dobavit = 4 Or dobavit = 44 Or dobavit = 5 Or dobavit = 10 Or dobavit = 21 Or dobavit = 210 Or dobavit = 22 Then
                        For i As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                            If ComboBox3.Text = Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value Then

                                TextBox4.Text = Первоначальная_База.DataGridView2.Item(2, i).Value
                                TextBox5.Text = "1"

                                Try
                                    Button1.BackgroundImage = Image.FromFile(База_данных.put + Первоначальная_База.DataGridView2.Item(11, i).Value)
                                Catch ex As Exception
                                    Try
                                        Button1.BackgroundImage = Nothing
                                    Catch
                                    End Try
                                End Try
                                Dim d = Первоначальная_База.DataGridView2.Item(13, i).Value
                                ComboBox6.Text = Первоначальная_База.DataGridView2.Item(13, i).Value
                                C3 = 1
                                Exit For
                            End If
                        Next
                        ' This clearing step covers only the listed modes; mode 3 has its own
                        ' below.
                        If C3 = 0 Then
                            TextBox4.Text = ""
                            ComboBox6.Text = ""
                            Try
                                Button1.BackgroundImage = Nothing
                            Catch
                            End Try
                            TextBox5.Text = ""
                        End If
                    End If
                    ' Mode 3 searches only DataGridView4, with the same key of columns 1 and 11.
                    If dobavit = 3 Then
                        For i As Integer = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1
                            If ComboBox3.Text = Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value Then
                                TextBox4.Text = Первоначальная_База.DataGridView4.Item(2, i).Value
                                ' The quantity defaults to 1, and an error while reading
                                ' База_данных keeps that default.
                                TextBox5.Text = "1"
                                Try
                                    ' When at least one row exists, the quantity is read from
                                    ' the first row.
                                    If База_данных.DataGridView4.RowCount > 0 Then TextBox5.Text = База_данных.DataGridView4.Item(0, 0).Value
                                Catch ex As Exception
                                End Try

                                Try
                                    Button1.BackgroundImage = Nothing
                                Catch
                                End Try
                                ' The unit is chosen the same conditional way as in the category
                                ' branch.
                                If ComboBox6.Items.Contains("шт.") Then ComboBox6.Text = "шт."
                                C3 = 1
                                Exit For
                            End If
                        Next
                        ' No DataGridView4 row matched, so the code, unit, picture and quantity
                        ' are emptied.
                        If C3 = 0 Then
                            TextBox4.Text = ""
                            ComboBox6.Text = ""
                            Try
                                Button1.BackgroundImage = Nothing
                            Catch
                            End Try
                            TextBox5.Text = ""
                        End If
                    End If

                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
