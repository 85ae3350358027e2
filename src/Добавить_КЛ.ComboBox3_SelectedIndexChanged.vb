' Fills the price, quantity and unit fields of the form from the catalogue row whose display text
' matches the entry chosen in ComboBox3. The handler picks one of two datasets by Varint and one
' of two tables by the category in ComboBox1. It then scans that table row by row, comparing
' ComboBox3's text with two columns joined by a space. On a match it copies column 2 into
' TextBox4, sets TextBox5 to 1, records the row index in NomPoz and rebuilds the unit list in
' ComboBox6. When nothing matches, or the text is empty, it clears those fields and disables
' ComboBox6.
Partial Public Class Добавить_КЛ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index of the last matched row in whichever table was searched. It is written only on a
    ''' match, so after a failed lookup it still holds the earlier row's index. It means something
    ''' only against the same dataset and table the handler chose.
    ''' </summary>
    Dim NomPoz As Integer
    Dim rng As New Random()

    ''' <summary>
    ''' Runs on every selection change in ComboBox3, so each pick repeats the whole table scan and
    ''' rebuilds ComboBox6 from scratch.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged
        ' Any exception in the lookup is caught here, and the price, quantity and unit fields
        ' are then cleared as when no row matches.
        Try
            ' Varint equal to 80 reads Form1's dataset; any other value reads Кабель_основная's
            ' dataset, through otherwise identical branches.
            If Varint = 80 Then
                ' The category "!Кабельная продукция" searches the Кабель table; any other
                ' category searches Каталог_для_КЛ, which uses a different key column and
                ' different unit rules.
                If ComboBox1.SelectedItem = "!Кабельная продукция" Then
                    If ComboBox3.Text <> "" Then
                        ' The list is emptied before the scan so units from the previously chosen
                        ' item never linger; the match branch then adds only its own units.
                        ComboBox6.Items.Clear()
                        For k As Integer = 0 To Form1.Database1DataSet1.Кабель.Rows.Count - 1
                            ' The key is column 1 and column 4 joined by one space, so a row
                            ' holding "A" and "B" matches the text "A B" exactly, with no trimming
                            ' or case folding.
                            If ComboBox3.Text = Form1.Database1DataSet1.Кабель.Rows(k).Item(1) + " " + Form1.Database1DataSet1.Кабель.Rows(k).Item(4) Then
                                TextBox4.Text = Form1.Database1DataSet1.Кабель.Rows(k).Item(2)
                                ' Quantity is reset to 1 on every new match, overwriting whatever
                                ' the user had typed.
                                TextBox5.Text = "1"
                                NomPoz = k
                                Try
                                    ' Cable items always offer metres and pieces, and setting Text
                                    ' to "шт." selects pieces as the default.
                                    ComboBox6.Enabled = True
                                    ComboBox6.Items.Add("м")
                                    ComboBox6.Items.Add("шт.")
                                    ComboBox6.Text = "шт."
                                    ComboBox6.Enabled = True
                                Catch ex As Exception

                                End Try
                                ' Stops at the first matching row, so a later row with the same
                                ' key is never reached.
                                Exit For
                            Else
                                ' Fields are cleared only after the last row has been compared
                                ' without a match. With an empty table the loop body never runs,
                                ' so TextBox4 and TextBox5 keep their earlier values while
                                ' ComboBox6 has already been emptied.
                                If k = Form1.Database1DataSet1.Кабель.Rows.Count - 1 Then
                                    TextBox4.Text = ""
                                    TextBox5.Text = ""
                                    ComboBox6.SelectedItem = Nothing
                                    ComboBox6.Enabled = False
                                End If
                            End If
                        Next
                    Else
                        ' Empty text skips the scan entirely and resets all dependent fields.
                        ComboBox6.Items.Clear()
                        TextBox4.Text = ""
                        TextBox5.Text = ""
                        ComboBox6.SelectedItem = Nothing
                        ComboBox6.Enabled = False
                    End If
                Else
                    If ComboBox3.Text <> "" Then
                        ComboBox6.Items.Clear()
                        For k As Integer = 0 To Form1.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                            ' Catalogue rows are keyed on column 1 plus column 9, not column 4 as
                            ' in the cable table.
                            If ComboBox3.Text = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(k).Item(1) + " " + Form1.Database1DataSet1.Каталог_для_КЛ.Rows(k).Item(9) Then
                                TextBox4.Text = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(k).Item(2)
                                TextBox5.Text = "1"
                                NomPoz = k
                                Try
                                    ' For a "Слой" row the unit stays selectable between м2 and
                                    ' the row's own unit from column 8.
                                    If Form1.Database1DataSet1.Каталог_для_КЛ.Rows(k).Item(3) = "Слой" Then
                                        ComboBox6.Enabled = True
                                        ComboBox6.Items.Add("м2")
                                        ' The Contains check keeps the list free of duplicates: if
                                        ' column 8 is itself "м2", the list ends up with a single
                                        ' entry.
                                        If Not ComboBox6.Items.Contains(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(k).Item(8)) Then
                                            ComboBox6.Items.Add(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(k).Item(8))
                                        End If
                                        ' Preselects the row's own unit rather than м2.
                                        ComboBox6.Text = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(k).Item(8)
                                    Else
                                        ' Any other catalogue row gets exactly one unit, taken
                                        ' from column 8.
                                        If Not ComboBox6.Items.Contains(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(k).Item(8)) Then
                                            ComboBox6.Items.Add(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(k).Item(8))
                                        End If
                                        ComboBox6.Text = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(k).Item(8)
                                        ' The box is disabled, so the user cannot change that
                                        ' fixed unit.
                                        ComboBox6.Enabled = False
                                    End If
                                Catch ex As Exception

                                End Try
                                Exit For
                            Else
                                ' Same end-of-scan reset as in the cable branch, reached only when
                                ' the final catalogue row also fails to match.
                                If k = Form1.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1 Then
                                    TextBox4.Text = ""
                                    TextBox5.Text = ""
                                    ComboBox6.SelectedItem = Nothing
                                    ComboBox6.Enabled = False
                                End If
                            End If
                        Next
                    Else
                        ComboBox6.Items.Clear()
                        TextBox4.Text = ""
                        TextBox5.Text = ""
                        ComboBox6.SelectedItem = Nothing
                        ComboBox6.Enabled = False
                    End If
                End If
            Else
                ' Mirrors the Form1 branches above, reading Кабель_основная's dataset instead. A
                ' change to one branch has to be repeated in its twin to keep both lookups
                ' consistent.
                If ComboBox1.SelectedItem = "!Кабельная продукция" Then
                    If ComboBox3.Text <> "" Then
                        ComboBox6.Items.Clear()
                        For k As Integer = 0 To Кабель_основная.Database1DataSet1.Кабель.Rows.Count - 1
                            If ComboBox3.Text = Кабель_основная.Database1DataSet1.Кабель.Rows(k).Item(1) + " " + Кабель_основная.Database1DataSet1.Кабель.Rows(k).Item(4) Then
                                TextBox4.Text = Кабель_основная.Database1DataSet1.Кабель.Rows(k).Item(2)
                                TextBox5.Text = "1"
                                ' NomPoz here indexes Кабель_основная's Кабель table, not Form1's.
                                NomPoz = k
                                Try
                                    ComboBox6.Enabled = True
                                    ComboBox6.Items.Add("м")
                                    ComboBox6.Items.Add("шт.")
                                    ComboBox6.Text = "шт."
                                    ComboBox6.Enabled = True
                                Catch ex As Exception

                                End Try
                                Exit For
                            Else
                                If k = Кабель_основная.Database1DataSet1.Кабель.Rows.Count - 1 Then
                                    TextBox4.Text = ""
                                    TextBox5.Text = ""
                                    ComboBox6.SelectedItem = Nothing
                                    ComboBox6.Enabled = False
                                End If
                            End If
                        Next
                    Else
                        ComboBox6.Items.Clear()
                        TextBox4.Text = ""
                        TextBox5.Text = ""
                        ComboBox6.SelectedItem = Nothing
                        ComboBox6.Enabled = False
                    End If
                Else
                    If ComboBox3.Text <> "" Then
                        ComboBox6.Items.Clear()
                        For k As Integer = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                            If ComboBox3.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(k).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(k).Item(9) Then
                                TextBox4.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(k).Item(2)
                                TextBox5.Text = "1"
                                ' NomPoz here indexes Кабель_основная's Каталог_для_КЛ table.
                                NomPoz = k
                                Try
                                    ' Same "Слой" rule as the Form1 catalogue branch: a selectable
                                    ' м2 plus column 8 for "Слой" rows, otherwise a single locked
                                    ' unit.
                                    If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(k).Item(3) = "Слой" Then
                                        ComboBox6.Enabled = True
                                        ComboBox6.Items.Add("м2")
                                        If Not ComboBox6.Items.Contains(Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(k).Item(8)) Then
                                            ComboBox6.Items.Add(Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(k).Item(8))
                                        End If
                                        ComboBox6.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(k).Item(8)
                                    Else
                                        If Not ComboBox6.Items.Contains(Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(k).Item(8)) Then
                                            ComboBox6.Items.Add(Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(k).Item(8))
                                        End If
                                        ComboBox6.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(k).Item(8)
                                        ComboBox6.Enabled = False
                                    End If
                                Catch ex As Exception

                                End Try
                                Exit For
                            Else
                                ' Reached only when no catalogue row matched, leaving NomPoz at
                                ' its previous value.
                                If k = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1 Then
                                    TextBox4.Text = ""
                                    TextBox5.Text = ""
                                    ComboBox6.SelectedItem = Nothing
                                    ComboBox6.Enabled = False
                                End If
                            End If
                        Next
                    Else
                        ComboBox6.Items.Clear()
                        TextBox4.Text = ""
                        TextBox5.Text = ""
                        ComboBox6.SelectedItem = Nothing
                        ComboBox6.Enabled = False
                    End If
                End If
            End If
        Catch ex As Exception
            ' Emptying the items here also discards any units already added before the failure, so
            ' a half-built list is never shown.
            ComboBox6.Items.Clear()
            TextBox4.Text = ""
            TextBox5.Text = ""
            ComboBox6.SelectedItem = Nothing
            ComboBox6.Enabled = False
        End Try
    End Sub

End Class
