' Adds one wire to the form's wire grid and then rebuilds everything that depends on the wire
' count. Button26_Click checks that a wire may be added, copies the last wire as the new one, and
' calls PROVODA. PROVODA rebuilds DataGridView2 from the base rows in
' Первоначальная_База.DataGridView3 that match the project in ComboBox100 and the new wire count.
' It encodes each row's equipment as '*'-fields joined with '^' and repeated once per wire with
' '#', and passes these strings to Form1's SPEC, SPECotv, SPECmag and SPECdop routines after
' setting Form1.marcaOPOR. It then empties the result grids and the section state. The field pred
' is 1 while the handler runs and is set back to 0 on every exit path.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Private Sub Button26_Click(sender As Object, e As EventArgs) Handles Button26.Click
        'добавление провода
        pred = 1
        Try
            ' A visible ComboBox37 means the wire count is changed elsewhere, as the message says,
            ' so the handler stops here and resets pred first.
            If ComboBox37.Visible = True Then
                MsgBox("Для ВЛН меняем количество проводов!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                pred = 0
                Exit Sub
            End If


            ' SLS ends as the largest column 3 value among base rows whose column 11 equals the
            ' project in ComboBox100; for example, entries for 2, 3 and 5 wires give 5. With no
            ' matching rows SLS stays 0, and the check below then refuses every addition.
            Dim SLS As Integer = 0
            ' If reading or converting a base cell throws, the catch skips the limit check
            ' entirely and the wire is still added.
            Try
                For i As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                    If Первоначальная_База.DataGridView3.Item(11, i).Value = ComboBox100.Text Then
                        If CInt(Первоначальная_База.DataGridView3.Item(3, i).Value) > SLS Then
                            SLS = CInt(Первоначальная_База.DataGridView3.Item(3, i).Value)
                        End If
                    End If
                Next
                ' With SLS = 5, a grid holding 4 wires may grow to 5, while a grid holding 5 or
                ' more is refused.
                If DataGridView3.RowCount >= SLS Then
                    MsgBox("Для данного типового проекта нельзя больше добавить провода!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                    pred = 0
                    Exit Sub
                End If
            Catch ex As Exception

            End Try

            Try
                ' The new row is appended at the end, based on row 0. The header then shows the
                ' new total, for example 'Провод (3 шт.)'.
                DataGridView3.Rows.AddCopy(0)
                DataGridView3.Columns(0).HeaderText = "Провод (" + CStr(DataGridView3.Rows.Count) + " шт.)"
                ' The new wire gets the name held by the row that was last before it.
                DataGridView3.Item(0, DataGridView3.RowCount - 1).Value = DataGridView3.Item(0, DataGridView3.RowCount - 2).Value
            Catch ex As Exception

            End Try

            ' Called even when the add step above failed, so the dependent grids are rebuilt from
            ' whatever rows DataGridView3 holds at that moment.
            PROVODA()
        Catch

        End Try
        pred = 0
    End Sub

    ''' <summary>
    ''' Rebuilds the poles and equipment in DataGridView2 and their specifications for the wires now in
    ''' DataGridView3, then clears the specification and work-volume results (after a wire is added
    ''' or removed).
    ''' </summary>
    Public Sub PROVODA()
        Try
            ' DataGridView2 is rebuilt from scratch. Its first row names the project, and every
            ' later row comes from a matching base row.
            DataGridView2.Rows.Clear()

            'добавление опоры
            Try

                ' Columns 3 and 4 of this project row start as DBNull, and its column 2 is locked
                ' against editing.
                DataGridView2.Rows.Add()
                DataGridView2.Item(0, DataGridView2.Rows.Count - 1).Value = ComboBox100.Text
                DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = DBNull.Value 'новое устан
                DataGridView2.Item(4, DataGridView2.RowCount - 1).Value = DBNull.Value 'новое утяж
                DataGridView2.Item(2, DataGridView2.Rows.Count - 1).ReadOnly = True

                ' The loops cover only the rows present at this point, so the base rows added
                ' below keep the default style. Theme value 0 gives green, 1 gives dark gray and 2
                ' gives maroon, each with white text; any other value leaves the style unchanged.
                For i As Integer = 0 To DataGridView2.ColumnCount - 1
                    For ib As Integer = 0 To DataGridView2.RowCount - 1
                        If Первоначальная.STILLEPRPO = 0 Then
                            DataGridView2.Item(i, ib).Style.BackColor = Color.Green
                            DataGridView2.Item(i, ib).Style.ForeColor = Color.White
                            'zeleniy
                            DataGridView2.Item(i, ib).Style.SelectionBackColor = Color.Green
                            DataGridView2.Item(i, ib).Style.SelectionForeColor = Color.White
                        End If

                        If Первоначальная.STILLEPRPO = 1 Then
                            DataGridView2.Item(i, ib).Style.BackColor = Color.FromArgb(64, 64, 64)
                            DataGridView2.Item(i, ib).Style.ForeColor = Color.White
                            DataGridView2.Item(i, ib).Style.SelectionBackColor = Color.FromArgb(64, 64, 64)
                            DataGridView2.Item(i, ib).Style.SelectionForeColor = Color.White
                        End If

                        If Первоначальная.STILLEPRPO = 2 Then
                            DataGridView2.Item(i, ib).Style.BackColor = Color.Maroon
                            DataGridView2.Item(i, ib).Style.ForeColor = Color.White
                            DataGridView2.Item(i, ib).Style.SelectionBackColor = Color.Maroon
                            DataGridView2.Item(i, ib).Style.SelectionForeColor = Color.White
                        End If
                    Next
                Next
            Catch ex As Exception
            End Try

            Try

                ' A base row is used only when its column 11 is the chosen project and its column
                ' 3 equals the wire count as text, for example '3' after the third wire is added.
                For i As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                    If Первоначальная_База.DataGridView3.Item(11, i).Value = ComboBox100.Text Then
                        If Первоначальная_База.DataGridView3.Item(3, i).Value = CStr(DataGridView3.Rows.Count) Then
                            DataGridView2.Rows.Add()
                            DataGridView2.Item(0, DataGridView2.Rows.Count - 1).Value = Первоначальная_База.DataGridView3.Item(1, i).Value
                            DataGridView2.Item(0, DataGridView2.Rows.Count - 1).ToolTipText = ComboBox100.Text
                            DataGridView2.Item(1, DataGridView2.Rows.Count - 1).Value = Первоначальная_База.DataGridView3.Item(2, i).Value
                            DataGridView2.Item(2, DataGridView2.Rows.Count - 1).Value = "0"
                            Try
                                ' Base columns 4 and 12 are '^'-separated lists. Columns 16 and 24
                                ' are joined end to end before splitting, so their pieces form one
                                ' list of extra items.
                                Dim str1() As String = Первоначальная_База.DataGridView3.Item(4, i).Value.ToString.Split(New [Char]() {"^"c})
                                Dim strvl() As String = Первоначальная_База.DataGridView3.Item(12, i).Value.ToString.Split(New [Char]() {"^"c})
                                Dim stroo As String
                                stroo = Первоначальная_База.DataGridView3.Item(16, i).Value + Первоначальная_База.DataGridView3.Item(24, i).Value 'монтаж контура
                                Dim strr() As String = stroo.Split(New [Char]() {"^"c})
                                Dim stovl As String
                                Try
                                    ' Column 5 becomes a '*'-separated line: the first piece of
                                    ' base column 4, base column 5, the unit 'шт.' and the first
                                    ' piece of column 12. If column 12 has fewer than four pieces,
                                    ' reading strvl(1..3) throws and the rest of this row stays
                                    ' unset.
                                    DataGridView2.Item(5, DataGridView2.Rows.Count - 1).Value = str1(0) + "*" + Первоначальная_База.DataGridView3.Item(5, i).Value + "*шт.*" + strvl(0)
                                    DataGridView2.Item(5, DataGridView2.Rows.Count - 1).ToolTipText = str1(0) + "*" + Первоначальная_База.DataGridView3.Item(5, i).Value + "*шт.*" + strvl(0)
                                    ' Pieces 1, 2 and 3 of column 12 become the 1-phase
                                    ' subscriber, 3-phase subscriber and main branch entries, each
                                    ' written as '0*label*value' and joined with '^'. Empty pieces
                                    ' are skipped.
                                    stovl = ""
                                    If strvl(1) <> "" Then
                                        stovl = "0*Абонентское ответвление (1-фазное)*" & strvl(1)
                                    End If
                                    If strvl(2) <> "" Then
                                        If stovl = "" Then
                                            stovl = "0*Абонентское ответвление (3-фазное)*" & strvl(2)
                                        Else
                                            stovl = stovl & "^0*Абонентское ответвление (3-фазное)*" & strvl(2)
                                        End If

                                    End If
                                    If strvl(3) <> "" Then
                                        If stovl = "" Then
                                            stovl = "0*Магистральное ответвление*" & strvl(3)
                                        Else
                                            stovl = stovl & "^0*Магистральное ответвление*" & strvl(3)
                                        End If

                                    End If

                                    ' Each nonempty extra item loses everything up to and
                                    ' including its first ']' and is then added as '0*item'; for
                                    ' example, '[A]B*2' becomes '0*B*2'.
                                    For v As Integer = 0 To strr.Length - 1
                                        If strr(v) <> "" Then
                                            If strr(v).Contains("]") Then
                                                strr(v) = strr(v).Remove(0, strr(v).IndexOf("]") + 1)
                                            End If
                                            If stovl = "" Then
                                                stovl = "0*" & strr(v)
                                            Else
                                                stovl = stovl & "^0*" & strr(v)
                                            End If

                                        End If
                                    Next

                                    DataGridView2.Item(6, DataGridView2.Rows.Count - 1).Value = stovl

                                    'оборудование ВЛ
                                    Try
                                        Dim velkon As String
                                        velkon = ""

                                        ' The equipment string is repeated once per wire and
                                        ' joined with '#', so segment v belongs to wire v. For
                                        ' example, two wires and '0*X*1' give '0*X*1#0*X*1'. With
                                        ' no wires the column becomes empty.
                                        For imm As Integer = 0 To DataGridView3.RowCount - 1
                                            If imm = 0 Then
                                                velkon = DataGridView2.Item(6, DataGridView2.Rows.Count - 1).Value
                                            Else
                                                velkon = velkon + "#" + DataGridView2.Item(6, DataGridView2.Rows.Count - 1).Value
                                            End If
                                        Next
                                        DataGridView2.Item(6, DataGridView2.Rows.Count - 1).Value = velkon
                                    Catch

                                    End Try

                                    DataGridView2.Item(7, DataGridView2.Rows.Count - 1).Value = ""
                                    DataGridView2.Item(8, DataGridView2.Rows.Count - 1).Value = ""
                                    ' When column 12 has at least six pieces, piece 5 goes to
                                    ' column 7 and piece 4 to column 8. Otherwise both stay empty.
                                    If strvl.Length > 5 Then
                                        DataGridView2.Item(7, DataGridView2.Rows.Count - 1).Value = strvl(5)
                                        DataGridView2.Item(8, DataGridView2.Rows.Count - 1).Value = strvl(4)
                                    End If
                                    ' Column 9 holds base column 4 in full. Its tooltip keeps only
                                    ' the text before the first '*' of the first '^' piece, and
                                    ' each later call copies that tooltip into Form1.marcaOPOR.
                                    DataGridView2.Item(9, DataGridView2.Rows.Count - 1).Value = Первоначальная_База.DataGridView3.Item(4, i).Value.ToString
                                    Dim str2() As String = str1(0).Split(New [Char]() {"*"c})
                                    DataGridView2.Item(9, DataGridView2.Rows.Count - 1).ToolTipText = str2(0)
                                Catch
                                End Try

                            Catch
                            End Try

                        End If
                    End If
                Next
            Catch
            End Try
            Try
                Dim SMV As String
                Dim PROV As String
                SMV = ""
                PROV = ""
                ' SMV lists the wire names in grid order separated by ';', for example 'A;B' for
                ' two wires, with the trailing ';' removed. PROV and OOsopr are passed as empty
                ' strings.
                For d As Integer = 0 To DataGridView3.RowCount - 1
                    SMV = SMV + DataGridView3.Item(0, d).Value + ";"
                Next
                If SMV.EndsWith(";") Then
                    SMV = SMV.Remove(SMV.Length - 1, 1)
                End If


                ' Each row that has a spec line in column 5 is sent to Form1.SPEC, with
                ' Form1.marcaOPOR set from that row's column 9 tooltip just before the call.
                For i As Integer = 0 To DataGridView2.Rows.Count - 1
                    If DataGridView2.Item(5, i).Value <> "" Then
                        Dim OOsopr As String = ""
                        Form1.marcaOPOR = DataGridView2.Item(9, i).ToolTipText
                        Form1.SPEC(DataGridView2.Item(5, i).Value, SMV, PROV, OOsopr)
                    End If
                Next

            Catch

            End Try


            'обновляем оборудование ВЛ
            Try
                DataGridView60.Rows.Clear()
                ' ToolStripComboBox2 is refilled here from the current wires, so it already
                ' lists the wire from this addition.
                ToolStripComboBox2.Items.Clear()
                For iw As Integer = 0 To DataGridView3.RowCount - 1
                    If DataGridView3.Item(0, iw).Value <> "" Then
                        ToolStripComboBox2.Items.Add(DataGridView3.Item(0, iw).Value)
                    End If
                Next
                ' Column 6 of each row is decoded back: '#' splits it per wire, '^' per entry and
                ' '*' per field. Field 0 is the leading '0', and field 1 is the label.
                For i As Integer = 0 To DataGridView2.Rows.Count - 1
                    If DataGridView2.Item(6, i).Value <> "" Then
                        Dim str2() As String = DataGridView2.Item(6, i).Value.ToString.Split(New [Char]() {"#"c})
                        Dim stvol As String
                        stvol = ""
                        For v As Integer = 0 To str2.Length - 1
                            Dim stvol2 As String
                            stvol2 = ""
                            Dim str3() As String = str2(v).Split(New [Char]() {"^"c})
                            For vv As Integer = 0 To str3.Length - 1

                                Dim comm As String = ""
                                If str3(vv) <> "" Then
                                    Dim str4() As String
                                    ' An entry without '*' makes str4(1) throw, which ends this
                                    ' whole pass through the catch below and leaves later rows
                                    ' unprocessed.
                                    str4 = str3(vv).Split(New [Char]() {"*"c})
                                    ' comm is the entry without its first field; for example,
                                    ' '0*Магистральное ответвление*3' gives 'Магистральное
                                    ' ответвление*3'. Subscriber branches go to SPECotv with a
                                    ' fixed cable text, 2х25 for 1-phase and 4х25 for 3-phase. A
                                    ' main branch goes to SPECmag with this segment's wire as both
                                    ' wire arguments.
                                    If str4(1) = "Абонентское ответвление (1-фазное)" Then
                                        comm = str3(vv).Remove(0, str3(vv).IndexOf("*") + 1)
                                        Form1.marcaOPOR = DataGridView2.Item(9, i).ToolTipText
                                        ' The wire is taken from the drop-down by segment index,
                                        ' which lines up with the order of DataGridView3 while
                                        ' every wire name there is nonempty.
                                        Form1.SPECotv(comm, ToolStripComboBox2.Items.Item(v), "TELREVAN-4 2х25")
                                    End If
                                    If str4(1) = "Абонентское ответвление (3-фазное)" Then
                                        comm = str3(vv).Remove(0, str3(vv).IndexOf("*") + 1)
                                        Form1.marcaOPOR = DataGridView2.Item(9, i).ToolTipText
                                        Form1.SPECotv(comm, ToolStripComboBox2.Items.Item(v), "TELREVAN-4 4х25")
                                    End If
                                    If str4(1) = "Магистральное ответвление" Then
                                        comm = str3(vv).Remove(0, str3(vv).IndexOf("*") + 1)
                                        Form1.marcaOPOR = DataGridView2.Item(9, i).ToolTipText
                                        Form1.SPECmag(comm, ToolStripComboBox2.Items.Item(v), ToolStripComboBox2.Items.Item(v))
                                    End If
                                    ' An entry whose label matches none of the three keeps an
                                    ' empty comm and goes to SPECdop instead, with an empty third
                                    ' argument.
                                    If comm = "" Then
                                        comm = str3(vv).Remove(0, str3(vv).IndexOf("*") + 1)
                                        Form1.marcaOPOR = DataGridView2.Item(9, i).ToolTipText
                                        Form1.SPECdop(comm, ToolStripComboBox2.Items.Item(v), "")
                                    End If

                                    ' Each entry is rebuilt from its first field and comm and
                                    ' rejoined with '^', and the segments are rejoined with '#'.
                                    ' The result replaces column 6.
                                    str3(vv) = str4(0) & "*" & comm
                                    If vv = 0 Then
                                        stvol2 = str3(vv)
                                    Else
                                        stvol2 = stvol2 & "^" & str3(vv)
                                    End If

                                End If
                            Next

                            If v = 0 Then
                                stvol = stvol2
                            Else
                                stvol = stvol & "#" & stvol2
                            End If

                        Next
                        DataGridView2.Item(6, i).Value = stvol
                    End If
                Next

            Catch


            End Try

            Try
                ' This step runs after the SPEC calls, so the specification, extra equipment and
                ' work-volume grids end up empty and their titles return to the defaults. Grids 5,
                ' 500 and 330 are cleared and hidden only if they had rows.
                DataGridView4.Rows.Clear()
                DataGridView60.Rows.Clear()
                DataGridView40.Rows.Clear()
                DataGridView400.Rows.Clear()
                TextBox22.Text = "Спецификация"
                TextBox220.Text = "Дополнительное оборудование"
                TextBox7.Text = "Ведомость объёмов работ"
                ToolStripLabel3.Text = ""
                If DataGridView5.RowCount <> 0 Then
                    DataGridView5.Rows.Clear()
                    DataGridView5.Visible = False
                End If
                If DataGridView500.RowCount <> 0 Then
                    DataGridView500.Rows.Clear()
                    DataGridView500.Visible = False
                End If
                If DataGridView330.RowCount <> 0 Then
                    DataGridView330.Rows.Clear()
                    DataGridView330.Visible = False
                End If
                Try
                    PRAZDEL = ""
                    PRAZDELV = ""
                    PRAZDELgot = ""
                    PRAZDELVgot = ""
                    PSORT2 = "0"
                    PSORTV2 = "0"
                Catch

                End Try

            Catch

            End Try

            ' The drop-down is refilled a last time, so it ends up listing each nonempty wire name
            ' in grid order.
            ToolStripComboBox2.Items.Clear()
            Try
                For i As Integer = 0 To DataGridView3.RowCount - 1
                    If DataGridView3.Item(0, i).Value <> "" Then
                        ToolStripComboBox2.Items.Add(DataGridView3.Item(0, i).Value)
                    End If
                Next
            Catch

            End Try
        Catch

        End Try
    End Sub
End Class
