' Edits a trench made of numbered sections, keeping each section's values in rows of the shared
' Baza array and showing the selected section in the form's controls. Adding a section appends a
' list entry, selects it and writes a default Baza row. Selecting a section reloads its fields and
' rebuilds DataGridView1 from the packed record string in Baza column 6. Deleting a section
' renumbers the list and shifts later Baza rows up by one. Choosing a plate stores its dimension
' string in Plita, and ComboBox7 then picks which two dimensions form the cross-section.
Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox8 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ComboBox7 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' DataGridView1 lists the items of the selected section and is rebuilt each time ComboBox2
    ''' changes; DataGridView2 is only cleared in this code, when the last section is deleted.
    ''' </summary>
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView

    ''' <summary>
    ''' Adds a new section to the trench chosen in ComboBox1, gives it zeroed fields, and loads the
    ''' catalog lists the first time they are needed.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Try

            If ComboBox1.Text = "" Then MsgBox("Выберите траншею!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub

            ' The label number is the count before adding plus one, so with two sections present
            ' this adds "Участок №3" and the next line selects index 2.
            ComboBox2.Items.Add("Участок №" & ComboBox2.Items.Count + 1)
            ComboBox2.SelectedIndex = ComboBox2.Items.Count - 1

            ComboBox3.SelectedIndex = 0
            TextBox1.Text = "0"
            TextBox2.Text = "0"
            TextBox3.Text = "0"
            Label2.Text = "Вид участка:"

            ' Baza row layout used throughout: 0 section index, 1 ComboBox3 index, 2 to 4 the
            ' three text box values, 5 left empty here, and 6 the "^"-separated item records that
            ' ComboBox2_SelectedIndexChanged parses.
            Baza(ComboBox2.SelectedIndex, 0) = CStr(ComboBox2.SelectedIndex)
            Baza(ComboBox2.SelectedIndex, 1) = CStr(ComboBox3.SelectedIndex)
            Baza(ComboBox2.SelectedIndex, 2) = TextBox1.Text
            Baza(ComboBox2.SelectedIndex, 3) = TextBox2.Text
            Baza(ComboBox2.SelectedIndex, 4) = TextBox3.Text

            Baza(ComboBox2.SelectedIndex, 5) = ""
            Baza(ComboBox2.SelectedIndex, 6) = ""



            Try
                TextBox4.Text = ""
                ' Plita is cleared before ComboBox7 is reset, so the ComboBox7 handler fired by
                ' that reset sees an empty Plita and hides Label13.
                Plita = ""
                ComboBox6.SelectedItem = Nothing
                ComboBox7.SelectedItem = Nothing
                TextBox6.Text = ""
                TextBox7.Text = ""
                ComboBox5.SelectedItem = Nothing
                TextBox5.Text = ""
                ComboBox4.SelectedItem = Nothing
                TextBox4.Text = ""
                ComboBox8.SelectedItem = Nothing
            Catch ex As Exception

            End Try

            Try

                ' The lists are filled only while ComboBox6 is empty, which makes this a one-time
                ' load; later sections reuse the same items.
                If ComboBox6.Items.Count = 0 Then
                    ComboBox4.Items.Clear()
                    ComboBox6.Items.Clear()
                    ComboBox5.Items.Clear()
                    ComboBox8.Items.Clear()

                    For i = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                        ' Item(3) holds the catalog row's kind. "Плита" rows feed the plate list,
                        ' and "Слой" rows feed both layer lists, ComboBox5 and ComboBox8.
                        If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(3) = "Плита" Then
                            ' The display text Item(1) plus a space plus Item(9) is the same key
                            ' that stored records are matched against when a section is reloaded.
                            ComboBox6.Items.Add(Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9))
                        End If
                        If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(3) = "Слой" Then
                            ComboBox5.Items.Add(Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9))
                            ComboBox8.Items.Add(Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9))
                        End If
                    Next

                    For i = 0 To Кабель_основная.Database1DataSet1.Кабель.Rows.Count - 1
                        ' Cable entries use Item(1) plus a space plus Item(4) from the Кабель
                        ' table, matching the lookup for "Кабель" records.
                        ComboBox4.Items.Add(Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(4))
                    Next
                End If
            Catch ex As Exception

            End Try

            ' The total is the list count after the new entry, for example "(всего 3)" after the
            ' third section is added.
            GroupBox1.Text = "Участок траншеи:" & " (всего " & ComboBox2.Items.Count & ")"
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads the selected section from Baza into the controls and rebuilds DataGridView1 from its
    ''' record string. MOZHNOIZM is 0 for the whole reload and set back to 1 at the end.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        MOZHNOIZM = 0

        Try
            Plita = ""
            ComboBox6.SelectedItem = Nothing
            ComboBox7.SelectedItem = Nothing
            TextBox6.Text = ""
            TextBox7.Text = ""
            ComboBox5.SelectedItem = Nothing
            ComboBox4.SelectedItem = Nothing
            TextBox5.Text = ""
            TextBox4.Text = ""
            ComboBox8.SelectedItem = Nothing
            DataGridView1.Rows.Clear()

        Catch ex As Exception

        End Try

        Try
            ' Baza stores the ComboBox3 index as text, and it is converted to Integer implicitly
            ' on assignment.
            ComboBox3.SelectedIndex = Baza(ComboBox2.SelectedIndex, 1)
            TextBox1.Text = Baza(ComboBox2.SelectedIndex, 2)
            TextBox2.Text = Baza(ComboBox2.SelectedIndex, 3)
            TextBox3.Text = Baza(ComboBox2.SelectedIndex, 4)

            Try
                If Baza(ComboBox2.SelectedIndex, 6) <> "" Then
                    ' Records are split on "^" and fields on "*"; each record needs at least nine
                    ' fields, because field 8 is its kind. A shorter record throws, and the catch
                    ' below ends the rest of the load.
                    Dim CommandMas() As String = Baza(ComboBox2.SelectedIndex, 6).ToString.Split("^")
                    For ko = 0 To CommandMas.Length - 1
                        Dim CommandMas2() As String = CommandMas(ko).Split("*")


                        If CommandMas2(8) = "Плита" Then

                            DataGridView1.Rows.Add()
                            ' Column 0 numbers rows from 1, because RowCount already includes the
                            ' row just added.
                            DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = CStr(DataGridView1.RowCount)
                            DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = CommandMas2(0)
                            DataGridView1.Item(1, DataGridView1.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            Try
                                For h = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1 'каталог для редактирования
                                    ' The first catalog row whose name key matches supplies the
                                    ' tooltip (Item(2)) and column 9 (Item(12)). With no match,
                                    ' both stay empty.
                                    If CommandMas2(0) = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(h).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(h).Item(9) Then
                                        DataGridView1.Item(1, DataGridView1.RowCount - 1).ToolTipText = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(h).Item(2)
                                        DataGridView1.Item(9, DataGridView1.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(h).Item(12).ToString
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception

                            End Try


                            DataGridView1.Item(6, DataGridView1.RowCount - 1).Value = CommandMas2(6)
                            DataGridView1.Item(6, DataGridView1.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft

                            DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = CommandMas2(2)
                            DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = CommandMas2(3)
                            DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = CommandMas2(4)
                            DataGridView1.Item(5, DataGridView1.RowCount - 1).Value = CommandMas2(5)
                            DataGridView1.Item(8, DataGridView1.RowCount - 1).Value = "Плита"

                        End If


                        If CommandMas2(8) = "Слой" Then

                            DataGridView1.Rows.Add()
                            DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = CStr(DataGridView1.RowCount)
                            DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = CommandMas2(0)
                            DataGridView1.Item(1, DataGridView1.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft

                            DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = CommandMas2(2)
                            ' Layer rows have no value in column 3 and cannot edit it or column 5.
                            DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = ""
                            DataGridView1.Item(3, DataGridView1.RowCount - 1).ReadOnly = True

                            ' Units "м2" and "м3" are shown with superscripts; any other unit is
                            ' copied unchanged.
                            If CommandMas2(4) = "м2" Then DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = "м²"
                            If CommandMas2(4) = "м3" Then DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = "м³"
                            If CommandMas2(4) <> "м2" And CommandMas2(4) <> "м3" Then DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = CommandMas2(4)

                            DataGridView1.Item(5, DataGridView1.RowCount - 1).Value = CommandMas2(5)
                            DataGridView1.Item(5, DataGridView1.RowCount - 1).ReadOnly = True

                            DataGridView1.Item(6, DataGridView1.RowCount - 1).Value = CommandMas2(6)
                            DataGridView1.Item(6, DataGridView1.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            Try
                                For h = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1 'каталог для редактирования
                                    If CommandMas2(0) = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(h).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(h).Item(9) Then
                                        DataGridView1.Item(9, DataGridView1.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(h).Item(12).ToString
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception

                            End Try
                            DataGridView1.Item(8, DataGridView1.RowCount - 1).Value = "Слой"

                        End If

                        If CommandMas2(8) = "Кабель" Then
                            DataGridView1.Rows.Add()
                            DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = CStr(DataGridView1.RowCount)
                            DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = CommandMas2(0)
                            DataGridView1.Item(1, DataGridView1.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = CommandMas2(2)
                            DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = CommandMas2(3)
                            DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = CommandMas2(4)
                            DataGridView1.Item(4, DataGridView1.RowCount - 1).ReadOnly = True
                            DataGridView1.Item(5, DataGridView1.RowCount - 1).Value = CommandMas2(5)
                            ' A cable counted in "шт." keeps column 5 read-only, while other units
                            ' leave it editable.
                            If CommandMas2(4) = "шт." Then
                                DataGridView1.Item(5, DataGridView1.RowCount - 1).ReadOnly = True
                            Else
                                DataGridView1.Item(5, DataGridView1.RowCount - 1).ReadOnly = False
                            End If
                            DataGridView1.Item(6, DataGridView1.RowCount - 1).Value = CommandMas2(6)
                            DataGridView1.Item(6, DataGridView1.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            Try
                                For k = 0 To Кабель_основная.Database1DataSet1.Кабель.Rows.Count - 1
                                    ' Cables are looked up in the Кабель table instead of the
                                    ' catalog, and column 9 takes Item(3).
                                    If CommandMas2(0) = Кабель_основная.Database1DataSet1.Кабель.Rows(k).Item(1) + " " + Кабель_основная.Database1DataSet1.Кабель.Rows(k).Item(4) Then
                                        DataGridView1.Item(9, DataGridView1.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(k).Item(3).ToString
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception

                            End Try
                            DataGridView1.Item(8, DataGridView1.RowCount - 1).Value = "Кабель"
                        End If


                        ' Extra items are filled like plates, including the tooltip, but with the
                        ' same unit conversion as layers, and column 4 is locked.
                        If CommandMas2(8) = "Дополнительно!" Then
                            DataGridView1.Rows.Add()
                            DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = CStr(DataGridView1.RowCount)
                            DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = CommandMas2(0)
                            DataGridView1.Item(1, DataGridView1.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            Try
                                For h = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1 'каталог для редактирования
                                    If CommandMas2(0) = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(h).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(h).Item(9) Then
                                        DataGridView1.Item(1, DataGridView1.RowCount - 1).ToolTipText = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(h).Item(2)
                                        DataGridView1.Item(9, DataGridView1.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(h).Item(12).ToString
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception

                            End Try
                            DataGridView1.Item(6, DataGridView1.RowCount - 1).Value = CommandMas2(6)
                            DataGridView1.Item(6, DataGridView1.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft

                            DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = CommandMas2(2)
                            DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = CommandMas2(3)

                            If CommandMas2(4) = "м2" Then DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = "м²"
                            If CommandMas2(4) = "м3" Then DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = "м³"
                            If CommandMas2(4) <> "м2" And CommandMas2(4) <> "м3" Then DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = CommandMas2(4)

                            DataGridView1.Item(4, DataGridView1.RowCount - 1).ReadOnly = True
                            DataGridView1.Item(5, DataGridView1.RowCount - 1).Value = CommandMas2(5)
                            DataGridView1.Item(8, DataGridView1.RowCount - 1).Value = "Дополнительно!"

                        End If

                        ' A "Остаток" record adds no row. It sets ComboBox8's text and writes
                        ' columns 2 and 6 into the last row added so far. If no row exists yet,
                        ' index -1 throws and the catch ends the load.
                        If CommandMas2(8) = "Остаток" Then
                            ComboBox8.Text = CommandMas2(0)
                            DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = CommandMas2(2)
                            DataGridView1.Item(6, DataGridView1.RowCount - 1).Value = CommandMas2(6)
                        End If

                    Next
                    ' Clearing the current cell and selection leaves no row highlighted after the
                    ' rebuild.
                    DataGridView1.CurrentCell = Nothing
                    DataGridView1.ClearSelection()

                End If
            Catch ex As Exception

            End Try
        Catch ex As Exception
        End Try

        MOZHNOIZM = 1

    End Sub


    ''' <summary>
    ''' Deletes the selected section, renumbers the remaining list entries from 1, and closes the
    ''' gap in Baza.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Try
            If ComboBox1.Text = "" Then MsgBox("Выберите траншею!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
            Dim indexTekyshee As Integer = ComboBox2.SelectedIndex
            ' IndexKoichestvo is the number of sections left after deletion. For example, deleting
            ' one of three leaves 2, and the list is rebuilt as "Участок №1" and "Участок №2".
            Dim IndexKoichestvo As Integer = ComboBox2.Items.Count - 1
            If IndexKoichestvo > 0 Then GroupBox1.Text = "Участок траншеи:" & " (всего " & ComboBox2.Items.Count - 1 & ")" Else GroupBox1.Text = "Участок траншеи:"
            ComboBox2.Items.Clear()
            If IndexKoichestvo > 0 Then
                For ko = 1 To IndexKoichestvo
                    ComboBox2.Items.Add("Участок №" & ComboBox2.Items.Count + 1)
                Next
            Else
                ' When no sections remain, the grids and fields are reset to the same defaults a
                ' new section gets.
                DataGridView1.Rows.Clear()
                DataGridView2.Rows.Clear()
                ComboBox8.SelectedItem = Nothing
                TextBox1.Text = "0"
                TextBox2.Text = "0"
                TextBox3.Text = "0"
                ComboBox3.SelectedIndex = 0
                Label2.Text = "Вид участка:"
            End If

            Try
                ' Each row from the deleted index onward takes the values of the row below it.
                ' Deleting index 1 copies row 2 into 1, row 3 into 2, and so on. The loop reads up
                ' to row 200; if Baza is smaller, the exception stops the shift there without
                ' reporting it.
                For gh = 0 To 199 Step 1
                    If gh >= indexTekyshee Then
                        Baza(gh, 0) = Baza(gh + 1, 0)
                        Baza(gh, 1) = Baza(gh + 1, 1)
                        Baza(gh, 2) = Baza(gh + 1, 2)
                        Baza(gh, 3) = Baza(gh + 1, 3)
                        Baza(gh, 4) = Baza(gh + 1, 4)
                        Baza(gh, 5) = Baza(gh + 1, 5)
                        Baza(gh, 6) = Baza(gh + 1, 6)
                    End If
                Next
            Catch ex As Exception
            End Try
            ' The list was cleared, so selecting index 0 always fires
            ' ComboBox2_SelectedIndexChanged and reloads the first section. With an empty list
            ' this line throws, the outer catch takes it, and CPECIZM is skipped.
            ComboBox2.SelectedIndex = 0
            CPECIZM()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Finds the plate chosen in ComboBox6 among the catalog's "Плита" rows and stores its
    ''' dimension string, Item(7), in Plita.
    ''' </summary>
    Private Sub ComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6.SelectedIndexChanged
        Try
            For i = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(3) = "Плита" Then
                    If ComboBox6.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9) Then
                        Plita = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(7)
                        ' Setting index 1 and then 0 makes ComboBox7 raise SelectedIndexChanged
                        ' even if it was already at 0, so the size display is recomputed for the
                        ' new plate. ComboBox7 needs at least two items, or the setter throws and
                        ' the catch skips the update.
                        ComboBox7.SelectedIndex = 1
                        ComboBox7.SelectedIndex = 0
                        Exit For
                    End If
                End If
            Next
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Shows the plate's cross-section and length for the orientation chosen in ComboBox7, and puts
    ''' the cross-section area in m² into TextBox7.
    ''' </summary>
    Private Sub ComboBox7_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox7.SelectedIndexChanged
        Try
            If Plita <> "" Then
                Dim RazmerArray() As String
                RazmerArray = Plita.Split("^")
                ' Plita must split into exactly three sizes in millimetres. Any other count leaves
                ' Label13 and TextBox7 unchanged.
                If RazmerArray.Length = 3 Then
                    Label13.Visible = True
                    If ComboBox7.SelectedIndex = 0 Then
                        Label13.Text = RazmerArray(0) & "x" & RazmerArray(1) & ", L=" & RazmerArray(2) & "мм"
                        ' The strings are multiplied through implicit numeric conversion, and
                        ' dividing by 1,000,000 turns mm² into m². For "500^200^1000", index 0
                        ' shows "500x200, L=1000мм" and 0.1; index 1 shows 0.5; index 2 shows 0.2.
                        TextBox7.Text = (RazmerArray(0) * RazmerArray(1)) / 1000000
                    End If
                    If ComboBox7.SelectedIndex = 1 Then
                        Label13.Text = RazmerArray(0) & "x" & RazmerArray(2) & ", L=" & RazmerArray(1) & "мм"
                        TextBox7.Text = (RazmerArray(0) * RazmerArray(2)) / 1000000

                    End If

                    If ComboBox7.SelectedIndex = 2 Then
                        Label13.Text = RazmerArray(1) & "x" & RazmerArray(2) & ", L=" & RazmerArray(0) & "мм"
                        TextBox7.Text = (RazmerArray(1) * RazmerArray(2)) / 1000000
                    End If
                End If
            Else
                ' An empty Plita, as set when a section is added or reloaded, hides the size label
                ' and clears the area.
                Label13.Visible = False
                TextBox7.Text = ""
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
