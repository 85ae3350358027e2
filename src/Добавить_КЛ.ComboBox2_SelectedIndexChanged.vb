' Keeps the product picker in step with its two filter combo boxes: when the manufacturer choice
' in ComboBox2 changes, the handler rebuilds ComboBox3 from rows of a dataset owned by another
' form, then clears the fields that depend on a picked product. Varint picks the dataset: Form1's
' Database1DataSet1 when it is 80, and Кабель_основная's otherwise. ComboBox1 then decides whether
' the Кабель table or the Каталог_для_КЛ table is scanned. The entry "!Все" in either combo box
' turns off that box's filter. The handler only reads those tables and never loads them, so an
' unfilled table yields an empty list.
Partial Public Class Добавить_КЛ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These four controls are the dependent fields: each successful branch below blanks their text
    ''' and Button1's background image after ComboBox3 has been rebuilt.
    ''' </summary>
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button

#Region "Выдор происхождения и изготовителя кабелной продукции и вывод его в ComboBox"
    ''' <summary>
    ''' Rebuilds the ComboBox3 product list and its autocomplete source from the category in
    ''' ComboBox1 and the manufacturer in ComboBox2. An exception, such as from a row with an empty
    ''' cell, is shown; the list keeps what was added before it, and the dependent fields are cleared.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        ' The outer Try covers every table read; on any exception control jumps to the Catch at
        ' the end, skipping the remaining rows and the branch's own reset block.
        Try
            ' When Varint is 80, Form1's dataset is read; any other value reads Кабель_основная's.
            ' The two halves of this If are otherwise identical, so a change to filtering or
            ' labels in one half must be copied to the other.
            If Varint = 80 Then
                ' Only the exact item "!Кабельная продукция" selects the Кабель table, whose label
                ' is column 1 plus column 4; every other ComboBox1 choice, including "!Все", reads
                ' Каталог_для_КЛ instead.
                If ComboBox1.SelectedItem = "!Кабельная продукция" Then
                    If ComboBox2.SelectedItem = "!Все" Then
                        ' The visible items and the autocomplete source are cleared and filled
                        ' together, so typed completions always match the listed entries.
                        ComboBox3.Items.Clear()
                        ComboBox3.AutoCompleteCustomSource.Clear()
                        Dim i = 0
                        ' The loop runs from 0 to Count - 1; with an empty table the body never
                        ' runs and ComboBox3 stays empty.
                        While i <= Form1.Database1DataSet1.Кабель.Rows.Count - 1
                            ' Items.Contains drops duplicates by the joined label, so two rows
                            ' with column 1 "A" and column 4 "B" add a single "A B" entry. The
                            ' check scans the whole list once for each row.
                            If Not ComboBox3.Items.Contains(Form1.Database1DataSet1.Кабель.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Кабель.Rows(i).Item(4)) Then
                                ComboBox3.Items.Add(Form1.Database1DataSet1.Кабель.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Кабель.Rows(i).Item(4))
                                ComboBox3.AutoCompleteCustomSource.Add(Form1.Database1DataSet1.Кабель.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Кабель.Rows(i).Item(4))
                            End If
                            i = i + 1
                        End While
                    Else
                        ComboBox3.Items.Clear()
                        ComboBox3.AutoCompleteCustomSource.Clear()
                        Dim i = 0
                        While i <= Form1.Database1DataSet1.Кабель.Rows.Count - 1
                            ' The manufacturer filter compares ComboBox2.Text with column 4, the
                            ' same column that ends the label. VB's And evaluates both sides for
                            ' every row, not only when the label is new.
                            If Not ComboBox3.Items.Contains(Form1.Database1DataSet1.Кабель.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Кабель.Rows(i).Item(4)) And ComboBox2.Text = Form1.Database1DataSet1.Кабель.Rows(i).Item(4) Then
                                ComboBox3.Items.Add(Form1.Database1DataSet1.Кабель.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Кабель.Rows(i).Item(4))
                                ComboBox3.AutoCompleteCustomSource.Add(Form1.Database1DataSet1.Кабель.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Кабель.Rows(i).Item(4))
                            End If
                            i = i + 1
                        End While
                    End If
                    ' Blanking ComboBox3.Text drops the previous product text, which may not be in
                    ' the rebuilt list.
                    ComboBox3.Text = ""
                    TextBox4.Text = ""
                    ComboBox6.Text = ""
                    ' This inner Try swallows any error from clearing the image, so the TextBox5
                    ' reset after it still runs.
                    Try
                        Button1.BackgroundImage = Nothing
                    Catch
                    End Try
                    TextBox5.Text = ""
                Else
                    ' In the catalogue branch, the label is column 1 plus column 9 and ComboBox1
                    ' filters on column 3. The four combinations of "!Все" therefore choose among
                    ' no filter, category only, manufacturer only, or both.
                    If ComboBox2.SelectedItem = "!Все" Then
                        ComboBox3.Items.Clear()
                        ComboBox3.AutoCompleteCustomSource.Clear()
                        If ComboBox1.SelectedItem = "!Все" Then
                            Dim i = 0
                            ' With both boxes on "!Все" every catalogue row contributes. For
                            ' example, rows with ("A", "B") and ("A", "C") in columns 1 and 9 give
                            ' two entries, "A B" and "A C", because the manufacturer is part of
                            ' the label.
                            While i <= Form1.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                If Not ComboBox3.Items.Contains(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9)) Then
                                    ComboBox3.Items.Add(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9))
                                    ComboBox3.AutoCompleteCustomSource.Add(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9))
                                End If
                                i = i + 1
                            End While
                        Else
                            Dim i = 0
                            While i <= Form1.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                ' Category filter only: ComboBox1.Text must equal column 3. The
                                ' manufacturer column is not checked here because ComboBox2 is
                                ' "!Все".
                                If Not ComboBox3.Items.Contains(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9)) And ComboBox1.Text = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(3) Then
                                    ComboBox3.Items.Add(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9))
                                    ComboBox3.AutoCompleteCustomSource.Add(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9))
                                End If
                                i = i + 1
                            End While
                        End If
                    Else
                        ComboBox3.Items.Clear()
                        ComboBox3.AutoCompleteCustomSource.Clear()
                        If ComboBox1.SelectedItem = "!Все" Then
                            Dim i = 0
                            While i <= Form1.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                ' Manufacturer filter only: ComboBox2.Text must equal column 9, so
                                ' every entry added here ends with the same manufacturer text.
                                If Not ComboBox3.Items.Contains(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9)) And ComboBox2.Text = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9) Then
                                    ComboBox3.Items.Add(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9))
                                    ComboBox3.AutoCompleteCustomSource.Add(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9))
                                End If
                                i = i + 1
                            End While
                        Else
                            Dim i = 0
                            While i <= Form1.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                ' Both filters apply: a row is kept only when column 3 matches
                                ' ComboBox1.Text and column 9 matches ComboBox2.Text.
                                If Not ComboBox3.Items.Contains(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9)) And ComboBox1.Text = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(3) And ComboBox2.Text = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9) Then
                                    ComboBox3.Items.Add(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9))
                                    ComboBox3.AutoCompleteCustomSource.Add(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9))
                                End If
                                i = i + 1
                            End While
                        End If
                    End If
                    ' This is the same reset as in the cable branch, and it runs after whichever
                    ' of the four catalogue loops filled the list.
                    ComboBox3.Text = ""
                    TextBox4.Text = ""
                    ComboBox6.Text = ""
                    Try
                        Button1.BackgroundImage = Nothing
                    Catch
                    End Try
                    TextBox5.Text = ""
                End If
            Else
                ' From here on, the branches repeat the ones above against
                ' Кабель_основная.Database1DataSet1, with the same columns, filters and "!Все"
                ' handling.
                If ComboBox1.SelectedItem = "!Кабельная продукция" Then
                    If ComboBox2.SelectedItem = "!Все" Then
                        ComboBox3.Items.Clear()
                        ComboBox3.AutoCompleteCustomSource.Clear()
                        Dim i = 0
                        ' Here the Кабель table comes from Кабель_основная, so the labels reflect
                        ' whatever rows that form's dataset currently holds.
                        While i <= Кабель_основная.Database1DataSet1.Кабель.Rows.Count - 1
                            If Not ComboBox3.Items.Contains(Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(4)) Then
                                ComboBox3.Items.Add(Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(4))
                                ComboBox3.AutoCompleteCustomSource.Add(Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(4))
                            End If
                            i = i + 1
                        End While
                    Else
                        ComboBox3.Items.Clear()
                        ComboBox3.AutoCompleteCustomSource.Clear()
                        Dim i = 0
                        While i <= Кабель_основная.Database1DataSet1.Кабель.Rows.Count - 1
                            ' As in the Form1 branch, column 4 is both the manufacturer filter and
                            ' the label suffix.
                            If Not ComboBox3.Items.Contains(Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(4)) And ComboBox2.Text = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(4) Then
                                ComboBox3.Items.Add(Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(4))
                                ComboBox3.AutoCompleteCustomSource.Add(Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(4))
                            End If
                            i = i + 1
                        End While
                    End If
                    ComboBox3.Text = ""
                    TextBox4.Text = ""
                    ComboBox6.Text = ""
                    Try
                        Button1.BackgroundImage = Nothing
                    Catch
                    End Try
                    TextBox5.Text = ""
                Else
                    If ComboBox2.SelectedItem = "!Все" Then
                        ComboBox3.Items.Clear()
                        ComboBox3.AutoCompleteCustomSource.Clear()
                        ' When ComboBox1 is also "!Все", no filter applies and every distinct
                        ' column 1 plus column 9 label from Кабель_основная's catalogue is listed.
                        If ComboBox1.SelectedItem = "!Все" Then
                            Dim i = 0
                            While i <= Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                If Not ComboBox3.Items.Contains(Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9)) Then
                                    ComboBox3.Items.Add(Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9))
                                    ComboBox3.AutoCompleteCustomSource.Add(Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9))
                                End If
                                i = i + 1
                            End While
                        Else
                            Dim i = 0
                            While i <= Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                If Not ComboBox3.Items.Contains(Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9)) And ComboBox1.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(3) Then
                                    ComboBox3.Items.Add(Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9))
                                    ComboBox3.AutoCompleteCustomSource.Add(Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9))
                                End If
                                i = i + 1
                            End While
                        End If
                    Else
                        ComboBox3.Items.Clear()
                        ComboBox3.AutoCompleteCustomSource.Clear()
                        If ComboBox1.SelectedItem = "!Все" Then
                            Dim i = 0
                            While i <= Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                If Not ComboBox3.Items.Contains(Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9)) And ComboBox2.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9) Then
                                    ComboBox3.Items.Add(Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9))
                                    ComboBox3.AutoCompleteCustomSource.Add(Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9))
                                End If
                                i = i + 1
                            End While
                        Else
                            Dim i = 0
                            While i <= Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                ' A row must match both ComboBox1.Text on column 3 and
                                ' ComboBox2.Text on column 9 to be added.
                                If Not ComboBox3.Items.Contains(Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9)) And ComboBox1.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(3) And ComboBox2.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9) Then
                                    ComboBox3.Items.Add(Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9))
                                    ComboBox3.AutoCompleteCustomSource.Add(Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9))
                                End If
                                i = i + 1
                            End While
                        End If
                    End If
                    ' Each branch ends with this reset, so the dependent fields never keep values
                    ' from the previous manufacturer.
                    ComboBox3.Text = ""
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
            ' The Catch resets the same text fields as a normal run but leaves Button1's
            ' background image untouched, then shows only ex.Message.
            ComboBox3.Text = ""
            TextBox4.Text = ""
            ComboBox6.Text = ""
            TextBox5.Text = ""
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

End Class
