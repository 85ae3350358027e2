' Handles clicks on cells of DataGridView1 and acts only on columns 5, 7, 20, 21 and 22 of the row
' that holds the current cell. Column 5 fills Кабель_редактор1 from the '^'/'*'-delimited list in
' cell 18 and checks that list against the matching record in MASSIVPAM. Column 7 reads the
' '^'-delimited parameters in cell 17 and fills Кабель_редактор2, Кабель_редактор3 or
' Кабель_редактор4, depending on the kind of segment in cell 6. Columns 20, 21 and 22 call
' SOHRANENIE, call OBNOVLENIE or click ToolStripButton7. Every action needs cell 1 of the row to
' be True, and each editor that opens is owned by this form, placed at the cursor, and leaves this
' form disabled.
Partial Class Кабель_редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each column has its own Try with an empty Catch, so a missing field or a bad cast ends only
    ''' that block without any message. The row is always taken from CurrentCell.RowIndex, not from
    ''' e.RowIndex.
    ''' </summary>
    Private Sub DataGridView1_Click(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Try
            ' Кабель_редактор1.Koffic is 1 while the editor's grid and ComboBox1 are filled and
            ' goes back to 0 afterwards. If an exception is thrown in between, the Catch skips the
            ' reset and Koffic stays 1.
            If e.ColumnIndex = 5 Then
                Кабель_редактор1.Koffic = 1
                Dim ax As DataGridViewRow
                ax = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex)
                ' Cell 1 marks an active row. When it is active, DataGridView100 is cleared first,
                ' so the rows added below start at index 0 and line up with the loop counter _j.
                If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value = True Then
                    Кабель_редактор1.DataGridView100.Rows.Clear()
                    Dim strStr As String = ""
                    ' Cell 18 holds entries separated by '^', and each entry has up to three
                    ' fields separated by '*'. For example, "A*1^B*2*X" gives row 0 with A and 1,
                    ' and row 1 with B, 2 and X.
                    strStr = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(18).Value
                    ' When the list is empty, no rows are added and columns 2 and 3 are hidden,
                    ' but the project check below still runs against the empty grid.
                    If strStr <> "" Then
                        Кабель_редактор1.DataGridView100.Columns(2).Visible = True
                        ' The third field is written whenever it is present and not empty. Column
                        ' 3 is shown only when cell 6 is exactly "Муфта", so for other kinds the
                        ' value is there but hidden.
                        If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Value = "Муфта" Then
                            Кабель_редактор1.DataGridView100.Columns(3).Visible = True
                        Else
                            Кабель_редактор1.DataGridView100.Columns(3).Visible = False
                        End If
                        Dim _str1() As String = strStr.Split(CChar(CStr("^")))
                        Dim _j As Integer
                        For _j = 0 To _str1.Length - 1
                            Кабель_редактор1.DataGridView100.Rows.Add()
                            ' An entry without '*' fills only column 1. Any fields after the third
                            ' are ignored.
                            Dim _str2() As String = _str1(_j).Split(CChar(CStr("*")))
                            If _str2.Length = 1 Then
                                Кабель_редактор1.DataGridView100.Item(1, _j).Value = _str2(0)
                            Else
                                Кабель_редактор1.DataGridView100.Item(1, _j).Value = _str2(0)
                                Кабель_редактор1.DataGridView100.Item(2, _j).Value = _str2(1)
                                ' An entry with exactly two fields, or with an empty third field,
                                ' leaves column 3 of that row blank.
                                If _str2.Length = 3 Then
                                    If _str2(2) <> "" Then
                                        Кабель_редактор1.DataGridView100.Item(3, _j).Value = _str2(2)
                                    End If
                                End If
                            End If
                        Next
                        Кабель_редактор1.DataGridView100.CurrentCell = Nothing
                        Кабель_редактор1.DataGridView100.ClearSelection()

                    Else
                        Кабель_редактор1.DataGridView100.Columns(2).Visible = False
                        Кабель_редактор1.DataGridView100.Columns(3).Visible = False
                    End If
                    ' MASSIVPAM holds records separated by '#'. Inside a record, fields are
                    ' separated by '^': field 0 is a key compared with cell 4, field 1 is a '*'
                    ' list in groups of six, and field 2 is a '*' flag table read in the second
                    ' pass below.
                    If MASSIVPAM <> "" Then
                        Dim __str1() As String = MASSIVPAM.Split(CChar(CStr("#")))
                        Dim __j As Integer
                        For __j = 0 To __str1.Length - 1
                            Dim __str2() As String = __str1(__j).Split(CChar(CStr("^")))
                            ' Every record whose key equals cell 4 adds its variant names, so two
                            ' records with the same key both contribute to ComboBox1.
                            If __str2(0) = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(4).Value Then
                                Dim __str3() As String = __str2(1).Split(CChar(CStr("*")))
                                Dim __i1 As Double
                                ' The first item of each group of six is a variant name. With 12
                                ' items the upper bound is 12/6-1 = 1, so items 0 and 6 are added.
                                ' A partial last group is left out, for example 13 items give an
                                ' upper bound of about 1.17 and still only two names.
                                For __i1 = 0 To __str3.Length / 6 - 1
                                    Кабель_редактор1.ComboBox1.Items.Add(__str3(__i1 * 6))

                                Next
                            End If
                        Next
                        ' Cell 24 holds the row's chosen variant. If it is not among the variants
                        ' read from the project, it is still added and shown, so the editor
                        ' displays it, but the group box turns red.
                        If Кабель_редактор1.ComboBox1.Items.Contains(DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(24).Value) = True Then
                            Кабель_редактор1.ComboBox1.Text = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(24).Value
                            Кабель_редактор1.GroupBox1.Text = "Вариант трассы:"
                            Кабель_редактор1.GroupBox1.ForeColor = Color.Black
                        Else
                            Кабель_редактор1.ComboBox1.Items.Add(DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(24).Value)
                            Кабель_редактор1.ComboBox1.Text = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(24).Value
                            Кабель_редактор1.GroupBox1.Text = "Такой вариант трассы отсутствует в проекте!!!"
                            Кабель_редактор1.GroupBox1.ForeColor = Color.Red
                        End If

                        ' This second pass checks the names now in DataGridView100 against the
                        ' project table for the variant selected in ComboBox1. It only ever turns
                        ' the group box red and never clears an earlier red message.
                        For __j = 0 To __str1.Length - 1
                            Dim __str2() As String = __str1(__j).Split(CChar(CStr("^")))
                            If __str2(0) = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(4).Value Then
                                Dim __str3() As String = __str2(1).Split(CChar(CStr("*")))
                                ' A record with no field 2, or a table index out of range, throws
                                ' here. The inner Catch skips the check for that record and moves
                                ' on to the next one.
                                Try
                                    Dim _str6 As Integer
                                    _str6 = 0
                                    If __str2(2) <> "" Then
                                        Dim __str4() As String = __str2(2).Split(CChar(CStr("*")))
                                        Dim __jj As Integer
                                        ' The table has one row per name, and each row is a name
                                        ' followed by one "0"/"1" flag per variant, so a row is
                                        ' _nn fields wide. With 2 variants _nn is 3, and
                                        ' "A*1*0*B*0*1*C*1*1" gives __jj = 9/3 = 3 rows. A length
                                        ' that does not divide evenly is rounded when stored in
                                        ' the Integer.
                                        __jj = __str4.Length / (__str3.Length / 6 + 1)
                                        Dim _nn As Integer
                                        _nn = __str3.Length / 6 + 1
                                        Dim __j1 As Integer
                                        For __j1 = 0 To __jj - 1
                                            Dim __i1 As Double
                                            For __i1 = 0 To __str3.Length / 6 - 1
                                                ' Only the flag column whose position equals
                                                ' ComboBox1.SelectedIndex is read. An index past the
                                                ' last variant, such as a value appended above,
                                                ' reads no flag, so nothing is reported.
                                                If Кабель_редактор1.ComboBox1.SelectedIndex = __i1 Then
                                                    ' __j1*_nn points at the row's name, and the offset
                                                    ' 1+__i1 points at that row's flag for variant __i1.
                                                    ' In the example above, variant 0 flags A and C, so
                                                    ' the grid must list A and then C, in that order.
                                                    If __str4(__j1 * _nn + 1 + __i1) = "1" Then
                                                        ' _str6 counts the expected names matched so far and
                                                        ' is also the grid row compared next. If the project
                                                        ' expects more names than the grid has rows, the
                                                        ' group box turns red. Grid rows beyond the last
                                                        ' expected name are not compared.
                                                        If _str6 > Кабель_редактор1.DataGridView100.RowCount - 1 Then
                                                            Кабель_редактор1.GroupBox1.Text = "Не соответствует проекту!!!"
                                                            Кабель_редактор1.GroupBox1.ForeColor = Color.Red
                                                            Exit For
                                                        Else
                                                            ' The comparison is exact and depends on order. Exit
                                                            ' For leaves only the inner variant loop, so the
                                                            ' outer loop goes on with the next table row and can
                                                            ' set the red message again.
                                                            If Кабель_редактор1.DataGridView100.Item(1, _str6).Value = __str4(__j1 * _nn) Then
                                                                _str6 = _str6 + 1
                                                            Else
                                                                Кабель_редактор1.GroupBox1.Text = "Не соответствует проекту!!!"
                                                                Кабель_редактор1.GroupBox1.ForeColor = Color.Red
                                                                Exit For
                                                            End If

                                                        End If

                                                    End If

                                                End If

                                            Next
                                        Next
                                    End If
                                Catch ex As Exception

                                End Try


                            End If
                        Next
                    Else
                        Кабель_редактор1.ComboBox1.Items.Add(DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(24).Value)
                        Кабель_редактор1.ComboBox1.Text = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(24).Value
                        Кабель_редактор1.GroupBox1.Text = "Проект не заполнен!!!"
                        Кабель_редактор1.GroupBox1.ForeColor = Color.Red
                    End If
                    Кабель_редактор1.Show(Me)
                    Кабель_редактор1.Location = New Point(Cursor.Position.X, Cursor.Position.Y)
                    ' The title includes cell 3 only when it is not empty. Otherwise the editor
                    ' keeps the title it already had.
                    If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(3).Value <> "" Then Кабель_редактор1.Text = "Наименование линий/цепей (т." + DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(3).Value + ")"
                    ' This handler leaves the grid form disabled while the owned editor is open.
                    Me.Enabled = False

                Else
                    ' An inactive row gets only this message. Koffic is still reset to 0
                    ' afterwards.
                    MsgBox("Только для активной строки!!!", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "Сообщение")

                End If
                Кабель_редактор1.Koffic = 0
            End If
        Catch
        End Try

        Try
            ' Column 7 edits the segment parameters. Cell 6 decides which editor opens, and if it
            ' matches none of the listed kinds the click does nothing.
            If e.ColumnIndex = 7 Then
                Dim row1 As DataGridViewRow
                row1 = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex)
                If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value = True Then
                    If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Value = "Кабельная линия" Or DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Value = "Муфта" Then
                        ' Cell 17 is a '^' list. Field 0 is a type label compared exactly,
                        ' including its number, spaces and dots, and later fields are widths and
                        ' direction flags. A label that needs a higher index than the list
                        ' provides throws, which ends this block silently.
                        Dim str As String() = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(17).Value.ToString.Split(CChar(CStr("^")))
                        ' This label opens no editor, and Exit Sub also skips the blocks for
                        ' columns 20 to 22, which cannot match this click anyway. The five
                        ' checkboxes are cleared next so that only the blocks below that match the
                        ' label turn them back on.
                        If str(0) = "15) Точка" Then
                            MsgBox("Данный участок трассы можно изменить только вручную!!!", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "Сообщение")
                            Exit Sub
                        End If
                        Кабель_редактор2.CheckBox12.Checked = False
                        Кабель_редактор2.CheckBox11.Checked = False
                        Кабель_редактор2.CheckBox10.Checked = False
                        Кабель_редактор2.CheckBox9.Checked = False
                        Кабель_редактор2.CheckBox8.Checked = False
                        ' Several labels match more than one of the If blocks that follow, and
                        ' each match adds its own checkboxes and fields. For example, "8) 3 Линии
                        ' с ВОЛС" fills TextBox18, TextBox21, TextBox20, TextBox19 and TextBox17
                        ' from fields 4, 1, 2, 3 and 5.
                        If str(0) = "2) 1 Линия с ВОЛС" Or str(0) = "8) 3 Линии с ВОЛС" Or str(0) = "10) 3 Линии с ВОЛС (1 шт. ср)" Or str(0) = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or str(0) = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then
                            Кабель_редактор2.CheckBox10.Checked = True
                            Кабель_редактор2.TextBox18.Text = str(4)
                            ' A direction flag of "1" shows the Forward image and stores Tag "0",
                            ' and any other value shows Back with Tag "1", so the Tag always holds
                            ' the opposite of the flag.
                            If str(7) = "1" Then
                                Кабель_редактор2.Button5.BackgroundImage = My.Resources.Forward.ToBitmap
                                Кабель_редактор2.Button5.Tag = "0"
                            Else
                                Кабель_редактор2.Button5.BackgroundImage = My.Resources.Back.ToBitmap
                                Кабель_редактор2.Button5.Tag = "1"
                            End If
                        End If
                        ' Two-line types put the sum of fields 1 and 2 into one box, for example
                        ' "1.5" and "2.5" give 4. CDbl parses with the current culture, so the
                        ' decimal separator must match it.
                        If str(0) = "3) 2 Линии" Or str(0) = "4) 2 Линии с ВОЛС (2 шт.)" Or str(0) = "5) 2 Линии с ВОЛС (1 шт.в)" Or str(0) = "6) 2 Линии с ВОЛС (1 шт.н)" Then
                            Кабель_редактор2.CheckBox12.Checked = True
                            Кабель_редактор2.TextBox21.Text = CDbl(str(1)) + CDbl(str(2))
                        End If
                        ' Three-line types keep fields 1 and 2 in separate boxes.
                        If str(0) = "7) 3 Линии" Or str(0) = "8) 3 Линии с ВОЛС" Or str(0) = "9) 3 Линии с ВОЛС (1 шт. в)" Or str(0) = "10) 3 Линии с ВОЛС (1 шт. ср)" Or str(0) = "11) 3 Линии с ВОЛС (1 шт. н)" Or str(0) = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or str(0) = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or str(0) = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then
                            Кабель_редактор2.CheckBox12.Checked = True
                            Кабель_редактор2.CheckBox11.Checked = True
                            Кабель_редактор2.TextBox21.Text = str(1)
                            Кабель_редактор2.TextBox20.Text = str(2)
                        End If
                        ' For these labels Button6 takes its direction from field 6, matching
                        ' TextBox19's field 3.
                        If str(0) = "4) 2 Линии с ВОЛС (2 шт.)" Or str(0) = "5) 2 Линии с ВОЛС (1 шт.в)" Then
                            Кабель_редактор2.CheckBox9.Checked = True
                            Кабель_редактор2.TextBox19.Text = str(3)
                            If str(6) = "1" Then
                                Кабель_редактор2.Button6.BackgroundImage = My.Resources.Forward.ToBitmap
                                Кабель_редактор2.Button6.Tag = "0"
                            Else
                                Кабель_редактор2.Button6.BackgroundImage = My.Resources.Back.ToBitmap
                                Кабель_редактор2.Button6.Tag = "1"
                            End If
                        End If
                        ' These two-line labels take TextBox18 from field 5 and Button5's
                        ' direction from field 8, while the group above uses fields 4 and 7.
                        If str(0) = "4) 2 Линии с ВОЛС (2 шт.)" Or str(0) = "6) 2 Линии с ВОЛС (1 шт.н)" Then
                            Кабель_редактор2.CheckBox10.Checked = True
                            Кабель_редактор2.TextBox18.Text = str(5)
                            If str(8) = "1" Then
                                Кабель_редактор2.Button5.BackgroundImage = My.Resources.Forward.ToBitmap
                                Кабель_редактор2.Button5.Tag = "0"
                            Else
                                Кабель_редактор2.Button5.BackgroundImage = My.Resources.Back.ToBitmap
                                Кабель_редактор2.Button5.Tag = "1"
                            End If
                        End If
                        ' Two labels listed here, 13 and 14, use field 3 for TextBox19 and field 6
                        ' for Button6's direction.
                        If str(0) = "8) 3 Линии с ВОЛС" Or str(0) = "9) 3 Линии с ВОЛС (1 шт. в)" Or str(0) = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or str(0) = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then
                            Кабель_редактор2.CheckBox9.Checked = True
                            Кабель_редактор2.TextBox19.Text = str(3)
                            If str(6) = "1" Then
                                Кабель_редактор2.Button6.BackgroundImage = My.Resources.Forward.ToBitmap
                                Кабель_редактор2.Button6.Tag = "0"
                            Else
                                Кабель_редактор2.Button6.BackgroundImage = My.Resources.Back.ToBitmap
                                Кабель_редактор2.Button6.Tag = "1"
                            End If
                        End If
                        ' This group fills TextBox17 and Button4 from fields 5 and 8. It includes
                        ' label 13, which is not in the three-line group above.
                        If str(0) = "8) 3 Линии с ВОЛС" Or str(0) = "11) 3 Линии с ВОЛС (1 шт. н)" Or str(0) = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or str(0) = "12) 3 Линии с ВОЛС (2 шт.нет в)" Then
                            Кабель_редактор2.CheckBox8.Checked = True
                            Кабель_редактор2.TextBox17.Text = str(5)
                            If str(8) = "1" Then
                                Кабель_редактор2.Button4.BackgroundImage = My.Resources.Forward.ToBitmap
                                Кабель_редактор2.Button4.Tag = "0"
                            Else
                                Кабель_редактор2.Button4.BackgroundImage = My.Resources.Back.ToBitmap
                                Кабель_редактор2.Button4.Tag = "1"
                            End If
                        End If

                        Кабель_редактор2.Show(Me)
                        Кабель_редактор2.Location = New Point(Cursor.Position.X, Cursor.Position.Y)
                        If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(3).Value <> "" Then Кабель_редактор2.Text = "Параметры трассы (т." + DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(3).Value + ")"
                        Me.Enabled = False
                    End If
                    ' This handles a closed crossing. Cell 17 uses its own set of labels, and the
                    ' label for a curved crossing opens no editor.
                    If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Value = "Закрытый переход" Then
                        Dim str As String() = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(17).Value.ToString.Split(CChar(CStr("^")))
                        If str(0) = "7) Кривое ГНБ" Then
                            MsgBox("Данный закрытый переход можно изменить только вручную!!!", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "Сообщение")
                            Exit Sub
                        End If
                        ' One-puncture types switch off both extra checkboxes and fill only
                        ' TextBox7GS, taking it from field 4.
                        If str(0) = "1) ГНБ 1 прокол" Or str(0) = "4) ГШБ 1 прокол" Then
                            Кабель_редактор3.CheckBox1GS.Checked = False
                            Кабель_редактор3.CheckBox3GS.Checked = False
                            Кабель_редактор3.TextBox7GS.Text = str(4)
                        End If
                        ' Two-puncture types sum fields 1 and 2 into TextBox4GS in the same way as
                        ' the two-line cable case above, and take TextBox7GS from field 5.
                        If str(0) = "2) ГНБ 2 прокола" Or str(0) = "5) ГШБ 2 прокола" Then
                            Кабель_редактор3.CheckBox1GS.Checked = True
                            Кабель_редактор3.CheckBox3GS.Checked = False
                            Кабель_редактор3.TextBox4GS.Text = CDbl(str(1)) + CDbl(str(2))
                            Кабель_редактор3.TextBox6GS.Text = str(3)
                            Кабель_редактор3.TextBox7GS.Text = str(5)
                        End If
                        ' Three-puncture types fill five boxes straight from fields 1 to 5.
                        If str(0) = "3) ГНБ 3 прокола" Or str(0) = "6) ГШБ 3 прокола" Then
                            Кабель_редактор3.CheckBox1GS.Checked = True
                            Кабель_редактор3.CheckBox3GS.Checked = True
                            Кабель_редактор3.TextBox4GS.Text = str(1)
                            Кабель_редактор3.TextBox5GS.Text = str(2)
                            Кабель_редактор3.TextBox6GS.Text = str(3)
                            Кабель_редактор3.TextBox7GS.Text = str(4)
                            Кабель_редактор3.TextBox8GS.Text = str(5)
                        End If
                        ' Kamera is set from whether the label contains "ГШБ", so it applies to
                        ' all three ГШБ variants. The text is compared as stored.
                        If str(0).Contains("ГШБ") Then Кабель_редактор3.Kamera = "1" Else Кабель_редактор3.Kamera = "0"
                        Кабель_редактор3.Show(Me)
                        Кабель_редактор3.Location = New Point(Cursor.Position.X, Cursor.Position.Y)
                        If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(3).Value <> "" Then Кабель_редактор3.Text = "Параметры трассы (т." + DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(3).Value + ")"
                        Me.Enabled = False
                    End If
                    ' The three pipe kinds share one editor, and ComboBox1 is set to index 0, 1 or
                    ' 2 according to the kind.
                    If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Value = "Трубный блок" Or DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Value = "Труба под дорогой" Or DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Value = "Труба с футляром" Then
                        Dim str As String() = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(17).Value.ToString.Split(CChar(CStr("^")))
                        ' TextBox43 gets the difference of fields 3 and 2, for example 5 and 2
                        ' give 3. Fields 1 to 8 must all be present, or the block stops before the
                        ' editor is shown.
                        If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Value = "Трубный блок" Then Кабель_редактор4.ComboBox1.SelectedIndex = 0
                        If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Value = "Труба под дорогой" Then Кабель_редактор4.ComboBox1.SelectedIndex = 1
                        If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Value = "Труба с футляром" Then Кабель_редактор4.ComboBox1.SelectedIndex = 2
                        ' Labels for one, two and three lines switch on zero, one or both extra
                        ' checkboxes. A label not listed leaves them as they were.
                        If str(0) = "1) На 1 ЛИНИЮ" Or str(0) = "6) Под дорогой 1 Линия" Then
                            Кабель_редактор4.CheckBox23.Checked = False
                            Кабель_редактор4.CheckBox22.Checked = False
                        End If
                        If str(0) = "2) На 2 ЛИНИИ" Or str(0) = "7) Под дорогой 2 Линии" Then
                            Кабель_редактор4.CheckBox23.Checked = True
                            Кабель_редактор4.CheckBox22.Checked = False
                        End If
                        If str(0) = "3) На 3 ЛИНИИ" Or str(0) = "8) Под дорогой 3 Линии" Then
                            Кабель_редактор4.CheckBox23.Checked = True
                            Кабель_редактор4.CheckBox22.Checked = True
                        End If
                        Кабель_редактор4.TextBox40.Text = str(1)
                        Кабель_редактор4.TextBox45.Text = str(2)
                        Кабель_редактор4.TextBox43.Text = CDbl(str(3)) - CDbl(str(2))
                        Кабель_редактор4.TextBox47.Text = str(4)
                        Кабель_редактор4.TextBox46.Text = str(5)
                        Кабель_редактор4.TextBox48.Text = str(8)
                        Кабель_редактор4.TextBox41.Text = str(6)
                        Кабель_редактор4.TextBox42.Text = str(7)

                        Кабель_редактор4.Show(Me)
                        Кабель_редактор4.Location = New Point(Cursor.Position.X, Cursor.Position.Y)
                        Кабель_редактор4.vid = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Value
                        ' Here vid is assigned after Show, while the other editors are filled
                        ' before they are shown.
                        Me.Enabled = False
                    End If
                Else
                    MsgBox("Только для активной строки!!!", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "Сообщение")

                End If
            End If
        Catch
        End Try
        Try
            ' Column 20 passes the index of the current row to SOHRANENIE, and only when the row
            ' is active.
            If e.ColumnIndex = 20 Then
                Dim row1 As DataGridViewRow
                row1 = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex)
                If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value = True Then
                    Dim indx As Integer
                    indx = row1.Index
                    ' row1 was taken from CurrentCell.RowIndex, so indx is that same row index.
                    Call SOHRANENIE(indx)

                Else
                    MsgBox("Только для активной строки!!!", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "Сообщение")

                End If

            End If
        Catch
        End Try

        Try
            ' Column 21 works like column 20 but calls OBNOVLENIE with the row index.
            If e.ColumnIndex = 21 Then
                Dim row1 As DataGridViewRow
                row1 = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex)
                If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value = True Then
                    Dim indx As Integer
                    indx = row1.Index
                    Call OBNOVLENIE(indx)

                Else
                    MsgBox("Только для активной строки!!!", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "Сообщение")

                End If

            End If
        Catch
        End Try

        Try

            ' Column 22 does not pass the row on. It runs ToolStripButton7's click as though the
            ' user had pressed it, only for an active row.
            If e.ColumnIndex = 22 Then
                Dim row1 As DataGridViewRow
                row1 = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex)

                If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value = True Then
                    Dim indx As Integer
                    indx = row1.Index
                    ToolStripButton7.PerformClick()

                Else
                    MsgBox("Только для активной строки!!!", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "Сообщение")

                End If

            End If
        Catch
        End Try
    End Sub

End Class
