' Rebuilds ComboBox2's item list whenever ComboBox1's selection changes, using distinct non-empty
' cell values read from grids on the Первоначальная_База form. The public dobavit field chooses
' the source grids: some codes merge DataGridView2 and DataGridView4, others read only one of
' them, and one ComboBox1 entry in the first group reads DataGridView5 instead. ComboBox1's text
' either lets every row through ("!Все") or keeps only the rows whose match column equals it.
' After refilling, the dependent inputs (ComboBox3, TextBox4, TextBox5, ComboBox6 and Button1's
' image) are cleared, and ComboBox2 is enabled and set to "!Все".
Imports System.Data.SqlServerCe

Partial Public Class Добавить
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read only here in this class, to choose which grids feed ComboBox2; a value outside every
    ''' listed code still clears the lists but adds nothing.
    ''' </summary>
    Public dobavit As Integer
    ''' <summary>
    ''' Column index 10, used as the value column for DataGridView2 and as the match column for
    ''' DataGridView4.
    ''' </summary>
    Private Const DISTANCE As Integer = 10

    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Each step sits inside a Try with an empty handler, so an exception only ends the enclosing
    ''' block and leaves whatever items were already added.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        Try
            ' VB's Or evaluates every comparison, and these four codes are the only ones that take
            ' the merged-grid path below.
            If dobavit = 2 Or dobavit = 20 Or dobavit = 130 Or dobavit = 500 Then
                ComboBox2.Items.Clear()
                ComboBox3.Items.Clear()
                ComboBox3.AutoCompleteCustomSource.Clear()
                ' The two fixed entries are added first, so they always head the list ahead of any
                ' values from the grids.
                ComboBox2.Items.Add("!Все")
                ComboBox2.Items.Add("!Производитель отсутствует")
                ' For this exact ComboBox1 text, only column 7 of DataGridView5 is read, with no
                ' per-row match against ComboBox1.
                If ComboBox1.Text = "Кабельно-проводниковая продукция" Then
                    Try
                        For b = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                            ' The Contains test keeps ComboBox2 free of duplicates, and the
                            ' empty-string test skips blank cells.
                            If ComboBox2.Items.Contains(Первоначальная_База.DataGridView5.Item(7, b).Value) = False And _
                                Первоначальная_База.DataGridView5.Item(7, b).Value <> "" And Первоначальная_База.DataGridView5.Item(7, b).Value <> Nothing Then
                                ComboBox2.Items.Add(Первоначальная_База.DataGridView5.Item(7, b).Value)
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                Else
                    Try
                        ' "!Все" turns off row filtering, so every row of both grids contributes
                        ' its value.
                        If ComboBox1.Text = "!Все" Then
                            For c = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                ' With no filter, DataGridView2 column 10 holding "A","A","" and
                                ' DataGridView4 column 11 holding "A","B" give "!Все",
                                ' "!Производитель отсутствует", "A", "B", because the shared
                                ' Contains check also removes duplicates across the two grids.
                                If ComboBox2.Items.Contains(Первоначальная_База.DataGridView2.Item(DISTANCE, c).Value) = False And _
                                    Первоначальная_База.DataGridView2.Item(DISTANCE, c).Value <> "" And Первоначальная_База.DataGridView2.Item(DISTANCE, c).Value <> Nothing Then
                                    ComboBox2.Items.Add(Первоначальная_База.DataGridView2.Item(DISTANCE, c).Value)
                                End If
                            Next
                            ' DataGridView4 is scanned second, so its new values follow those from
                            ' DataGridView2.
                            For c = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1
                                If ComboBox2.Items.Contains(Первоначальная_База.DataGridView4.Item(11, c).Value) = False And _
                                    Первоначальная_База.DataGridView4.Item(11, c).Value <> "" And Первоначальная_База.DataGridView4.Item(11, c).Value <> Nothing Then
                                    ComboBox2.Items.Add(Первоначальная_База.DataGridView4.Item(11, c).Value)
                                End If
                            Next
                        Else
                            For c = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                ' DataGridView2 is matched on column 6, while its value still
                                ' comes from column DISTANCE.
                                If ComboBox1.Text = Первоначальная_База.DataGridView2.Item(6, c).Value Then
                                    If ComboBox2.Items.Contains(Первоначальная_База.DataGridView2.Item(DISTANCE, c).Value) = False And _
                                   Первоначальная_База.DataGridView2.Item(DISTANCE, c).Value <> "" And Первоначальная_База.DataGridView2.Item(DISTANCE, c).Value <> Nothing Then
                                        ComboBox2.Items.Add(Первоначальная_База.DataGridView2.Item(DISTANCE, c).Value)
                                    End If
                                End If
                            Next
                            For c = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1
                                ' For DataGridView4, the match uses column DISTANCE and the value
                                ' comes from column 11, which is not the same column pairing as
                                ' DataGridView2.
                                If ComboBox1.Text = Первоначальная_База.DataGridView4.Item(DISTANCE, c).Value Then
                                    If ComboBox2.Items.Contains(Первоначальная_База.DataGridView4.Item(11, c).Value) = False And _
                                   Первоначальная_База.DataGridView4.Item(11, c).Value <> "" And Первоначальная_База.DataGridView4.Item(11, c).Value <> Nothing Then
                                        ComboBox2.Items.Add(Первоначальная_База.DataGridView4.Item(11, c).Value)
                                    End If
                                End If
                            Next
                        End If
                    Catch ex As Exception
                    End Try
                End If
                ' In this branch, the dependent inputs are cleared before ComboBox2's text is set.
                ' The other branch does it in the reverse order.
                ComboBox3.Text = ""
                TextBox4.Text = ""
                ComboBox6.Text = ""
                Try
                    Button1.BackgroundImage = Nothing
                Catch
                End Try
                TextBox5.Text = ""
                ' Setting the text to "!Все" selects the first fixed entry that was added above.
                Try
                    ComboBox2.Enabled = True
                    ComboBox2.Text = "!Все"
                Catch ex As Exception
                End Try
            Else
                ' For every code outside the first group, all three lists are emptied here, even
                ' when no code test below matches.
                Try
                    ComboBox2.Items.Clear()
                    ComboBox3.Items.Clear()
                    ComboBox3.AutoCompleteCustomSource.Clear()
                    ' These codes read only DataGridView2, so DataGridView4 values never appear
                    ' for them.
                    If dobavit = 1 Or dobavit = 100 Or dobavit = 101 Or dobavit = 4 Or dobavit = 44 Or dobavit = 5 Or dobavit = 10 Or dobavit = 21 Or dobavit = 210 Or dobavit = 22 Then
                        ComboBox2.Items.Add("!Все")
                        ComboBox2.Items.Add("!Производитель отсутствует")
                        If ComboBox1.Text = "!Все" Then
                            For c = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                If ComboBox2.Items.Contains(Первоначальная_База.DataGridView2.Item(DISTANCE, c).Value) = False And _
                                    Первоначальная_База.DataGridView2.Item(DISTANCE, c).Value <> "" And Первоначальная_База.DataGridView2.Item(DISTANCE, c).Value <> Nothing Then
                                    ComboBox2.Items.Add(Первоначальная_База.DataGridView2.Item(DISTANCE, c).Value)
                                End If
                            Next
                        Else
                            ' A row passes only when its column 6 equals ComboBox1's text exactly,
                            ' so a partial match adds nothing.
                            For c = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                If ComboBox1.Text = Первоначальная_База.DataGridView2.Item(6, c).Value Then
                                    If ComboBox2.Items.Contains(Первоначальная_База.DataGridView2.Item(DISTANCE, c).Value) = False And _
                                   Первоначальная_База.DataGridView2.Item(DISTANCE, c).Value <> "" And Первоначальная_База.DataGridView2.Item(DISTANCE, c).Value <> Nothing Then
                                        ComboBox2.Items.Add(Первоначальная_База.DataGridView2.Item(DISTANCE, c).Value)
                                    End If
                                End If
                            Next
                        End If
                    End If
                    ' Code 3 is the only one here that reads DataGridView4 alone. Because the two
                    ' If blocks are independent, a single dobavit value can run at most one of
                    ' them.
                    If dobavit = 3 Then
                        ComboBox2.Items.Add("!Все")
                        ComboBox2.Items.Add("!Производитель отсутствует")
                        If ComboBox1.Text = "!Все" Then
                            For c = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1
                                If ComboBox2.Items.Contains(Первоначальная_База.DataGridView4.Item(11, c).Value) = False And _
                                    Первоначальная_База.DataGridView4.Item(11, c).Value <> "" And Первоначальная_База.DataGridView4.Item(11, c).Value <> Nothing Then
                                    ComboBox2.Items.Add(Первоначальная_База.DataGridView4.Item(11, c).Value)
                                End If
                            Next
                        Else
                            ' The match for DataGridView4 uses column DISTANCE, the same pairing
                            ' as in the merged path above.
                            For c = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1
                                If ComboBox1.Text = Первоначальная_База.DataGridView4.Item(DISTANCE, c).Value Then
                                    If ComboBox2.Items.Contains(Первоначальная_База.DataGridView4.Item(11, c).Value) = False And _
                                   Первоначальная_База.DataGridView4.Item(11, c).Value <> "" And Первоначальная_База.DataGridView4.Item(11, c).Value <> Nothing Then
                                        ComboBox2.Items.Add(Первоначальная_База.DataGridView4.Item(11, c).Value)
                                    End If
                                End If
                            Next
                        End If
                    End If
                    ' This runs even when dobavit matched no code, so ComboBox2 is then enabled
                    ' and holds the text "!Все" with an empty item list.
                    Try
                        ComboBox2.Enabled = True
                        ComboBox2.Text = "!Все"
                    Catch ex As Exception
                    End Try
                    ' These dependent inputs are cleared for every code, which keeps them from
                    ' showing data left over from the previous ComboBox1 choice.
                    ComboBox3.Text = ""
                    TextBox4.Text = ""
                    ComboBox6.Text = ""
                    Try
                        Button1.BackgroundImage = Nothing
                    Catch
                    End Try
                    TextBox5.Text = ""
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
