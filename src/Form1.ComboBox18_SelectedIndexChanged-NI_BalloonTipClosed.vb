' Handles three form events: writing the value chosen in ComboBox18 into attribute 18 of drawing
' blocks, colouring a DataGridView1 cell after looking up a grid combo choice in tables of
' Первоначальная_База, and hiding the tray icon once its balloon tip closes. The ComboBox18
' handler either edits the already loaded BlockPAM (when kolBLOK = 1) or walks every handle in
' Obhandle. In the second case it reloads BlockPAM, vardynamicblockpropertiesBlPAM and
' varAttributesBlPAM for each block, so these shared fields hold the last block processed. The
' grid path only works after EditingControlShowing has wired ComboBox_SelectionchangeCommitted.
' The handlers act only while koff or stolbec2 is 0.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form



#Region "Привязка объекта + вставка подземки"




    Private Sub ComboBox18_SelectedIndexChanged(ByVal sender As [Object], ByVal e As EventArgs) Handles ComboBox18.SelectedIndexChanged


        ' When koff is not 0 the selection change does nothing.
        If koff = 0 Then
            Try

                ' This path uses the BlockPAM and varAttributesBlPAM already loaded; the loop only
                ' picks the format of the attribute text.
                If kolBLOK = 1 Then
                    Try
                        For z As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1

                            ' A row matches when column 11 equals ComboBox3 and column 1 equals
                            ' ComboBox4, and the loop stops at the first such row. If column 3
                            ' holds both "+1" and "+2", the "+2" form overwrites the first.
                            If Первоначальная_База.DataGridView3.Item(11, z).Value = ComboBox3.Text Then
                                If Первоначальная_База.DataGridView3.Item(1, z).Value = ComboBox4.Text Then
                                    If Первоначальная_База.DataGridView3.Item(3, z).Value.ToString.Contains("+1") Then

                                        varAttributesBlPAM(18).TextString = ComboBox18.Text
                                    End If
                                    If Первоначальная_База.DataGridView3.Item(3, z).Value.ToString.Contains("+2") Then

                                        ' For example, with ComboBox18 = "A" the attribute becomes
                                        ' "A;A".
                                        varAttributesBlPAM(18).TextString = ComboBox18.Text & ";" & ComboBox18.Text
                                    End If


                                    Exit For
                                End If
                            End If

                        Next
                        ' Runs even when no row matched, so the block is saved with its attribute
                        ' unchanged.
                        BlockPAM.Update()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try


                Else

                    ' Typed text that is not in the list is ignored. A valid choice locks the box
                    ' to list-only selection.
                    If ComboBox18.Items.Contains(ComboBox18.Text) Then
                        ComboBox18.DropDownStyle = ComboBoxStyle.DropDownList

                        Dim gg As String() = Obhandle.Split("^")

                        If gg.Length > 0 Then

                            ToolStrip4.Visible = False
                            ProgressBar1.Visible = True
                            ProgressBar1.Minimum = 0
                            ' The maximum is the handle count minus one, so with a single handle
                            ' the bar runs from 0 to 0.
                            ProgressBar1.Maximum = gg.Length - 1
                            ProgressBar1.Value = 0
                            ProgressBar1.[Step] = 1

                            For i As Integer = 0 To gg.Length - 1

                                ProgressBar1.PerformStep()
                                BlockPAM = Activdoc.HandleToObject(gg(i))
                                vardynamicblockpropertiesBlPAM = BlockPAM.GetDynamicBlockProperties()
                                varAttributesBlPAM = BlockPAM.GetAttributes()


                                ' Branch blocks marked as a branch line are skipped, so they keep
                                ' their own value.
                                If (vardynamicblockpropertiesBlPAM(23).value = "3. Ответвление" Or vardynamicblockpropertiesBlPAM(23).value = "6. Ответвление (без выноски провода)") And varAttributesBlPAM(6).TextString = "Ответвительная линия" Then
                                    Continue For
                                End If

                                ' Empty or "0" values are left alone, so only blocks that already
                                ' carry a value are updated.
                                If varAttributesBlPAM(18).TextString <> "" And varAttributesBlPAM(18).TextString <> "0" Then

                                    ' The rebuilt value keeps the same number of ";"-separated
                                    ' parts, each replaced by the new choice: "X;Y" with "A" gives
                                    ' "A;A".
                                    Dim pames As String() = varAttributesBlPAM(18).TextString.ToString.Split(";")
                                    Dim pames2 As String = ""
                                    For bb As Integer = 0 To pames.Length - 1
                                        If bb = 0 Then
                                            pames2 = ComboBox18.Text
                                        Else

                                            pames2 = pames2 & ";" & ComboBox18.Text

                                        End If

                                    Next

                                    varAttributesBlPAM(18).TextString = pames2
                                    BlockPAM.Update()

                                End If

                            Next



                            ProgressBar1.Value = ProgressBar1.Maximum

                            Try
                                ' Random.Next returns its lower bound when both bounds are equal,
                                ' so the toast always gets 2000 and a height of 100.
                                Dim tf As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")

                                tf.Height = rng.Next(100, 100)


                                tf.Show()
                            Catch ex As Exception

                            End Try


                        End If
                        ProgressBar1.Visible = False
                        ToolStrip4.Visible = True
                        ProgressBar1.Value = 0



                    End If

                End If
            Catch ex As Exception


                ' Restores the toolbar and hides the bar, so a failure partway through the block
                ' loop does not leave the progress bar on screen.
                ProgressBar1.Visible = False
                ToolStrip4.Visible = True
                ProgressBar1.Value = 0
                MessageBox.Show(ex.Message)
            End Try

        End If

    End Sub


    Private Sub DataGridView1_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView1.EditingControlShowing


        ' The grid reuses its editing control, so removing the handler before adding it keeps one
        ' subscription however often editing starts.
        If DataGridView1.CurrentCell.ColumnIndex = 0 Then

            Dim senderComboBox = DirectCast(e.Control, ComboBox)


            If (senderComboBox IsNot Nothing) Then


                RemoveHandler senderComboBox.SelectionChangeCommitted, New EventHandler(AddressOf Me.ComboBox_SelectionchangeCommitted)
                AddHandler senderComboBox.SelectionChangeCommitted, New EventHandler(AddressOf Me.ComboBox_SelectionchangeCommitted)

            End If
        End If

    End Sub


    Private Sub ComboBox_SelectionchangeCommitted(ByVal sender As Object, ByVal e As EventArgs)
        Try

            ' A grid row matches when its columns 1 and 2, joined by a space, equal the committed
            ' item. The row of DataGridView1 in Первоначальная_База whose column 1 equals
            ' ComboBox3 then gives index dd.
            If stolbec2 = 0 Then
                Dim comboBox1 As ComboBox = DirectCast(sender, ComboBox)

                If comboBox1 IsNot Nothing Then

                    Dim go As Integer = 0
                    For d As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1

                        If Первоначальная_База.DataGridView5.Item(1, d).Value.ToString + " " + Первоначальная_База.DataGridView5.Item(2, d).Value.ToString = comboBox1.SelectedItem Then


                            For dd As Integer = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                                If ComboBox3.Text = Первоначальная_База.DataGridView1.Item(1, dd).Value Then


                                    Try

                                        ' The DISTANCE cell holds "^"-separated flags. A "1" at
                                        ' position dd makes cell 2 of the current row white and
                                        ' sets go.
                                        Dim April As String() = Первоначальная_База.DataGridView5.Item(DISTANCE, d).Value.ToString.Split("^")
                                        For ty As Integer = 0 To April.Length - 1
                                            If April(dd) = "1" Then


                                                DataGridView1(2, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.White
                                                go = 1
                                                Exit For
                                            End If


                                        Next


                                    Catch ex As Exception
                                    End Try


                                    Exit For
                                End If
                            Next
                        End If
                        ' This check runs only on the last row. If nothing matched, the cell turns
                        ' red, and with no rows in DataGridView5 the colour is never set.
                        If d = Первоначальная_База.DataGridView5.Rows.Count - 1 And go = 0 Then
                            DataGridView1(2, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.Red
                        End If
                    Next

                End If
            End If

        Catch ex As Exception
        End Try

    End Sub

#End Region


#Region "Трей"

    Private Sub NI_BalloonTipClosed(sender As Object, e As EventArgs) Handles NI.BalloonTipClosed
        ' Hides the tray icon once its balloon tip is dismissed or times out.
        NI.Visible = False
    End Sub


#End Region

End Class
