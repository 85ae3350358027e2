' Reacts to edits of TextBox5 by turning its number into dynamic-block property values and by
' showing or hiding the TextBox17 group of controls. With kolBLOK = 1 it works on the single block
' already held in BlockPAM and its property array. Otherwise, when KOR100 = 1, it walks every
' handle listed in Obhandle, loads each block in turn into those same form-level fields and
' applies the same rules, showing a progress bar and then a toast. Each block is committed with
' BlockPAM.Update(). The koff flag is shared state: the handler does nothing while it is 1, and it
' raises koff around its own writes to TextBox17 and ComboBox15.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub TextBox5_TextChanged(sender As Object, e As EventArgs) Handles TextBox5.TextChanged
        ' Runs only while koff is 0, so a TextChanged raised while this handler is writing
        ' controls with koff set to 1 does nothing.
        If koff = 0 Then
            Try
                ' kolBLOK = 1 selects single-block mode, where BlockPAM and
                ' vardynamicblockpropertiesBlPAM must already refer to the chosen block; any other
                ' value goes to the multi-handle path guarded by KOR100.
                If kolBLOK = 1 Then
                    ' GEOMETRIA(0) and CSIFRA(TextBox5) run before any property is read; the
                    ' multi-block path calls only CSIFRA.
                    GEOMETRIA(0)
                    CSIFRA(TextBox5)
                    If NOVIYBlock = 1 Then
                        ' The first path is taken when property 52 is positive and, with a 0.1
                        ' tolerance, at least twice property 15. Example: 52 = 1.2 and 15 = 0.6
                        ' give 1.3 >= 1.2, so only property 13 is touched; 52 = 1.0 gives 1.1 <
                        ' 1.2 and falls to the Else path, which also manages visibility and
                        ' properties 31 and 44.
                        If (vardynamicblockpropertiesBlPAM(52).value + 0.1) >= (2 * vardynamicblockpropertiesBlPAM(15).value) And (vardynamicblockpropertiesBlPAM(52).value > 0.1) Then
                            ' The text values are converted to numbers by late binding: TextBox15
                            ' = 0.6 and TextBox17 = 0.6 give a threshold of 300 + 300 = 600, so
                            ' TextBox5 = 1200 passes and property 13 becomes 1.2 when MASHTAB is
                            ' 1. Below the threshold, property 13 keeps its old value. This test
                            ' sits outside the inner Try, so non-numeric text here ends in the
                            ' outer Catch.
                            If TextBox5.Text >= TextBox15.Text * 500 + TextBox17.Text * 500 Then
                                vardynamicblockpropertiesBlPAM(13).value = TextBox5.Text * MASHTAB / 1000
                            End If
                        Else
                            ' koff is raised before TextBox17 and ComboBox15 are written, because
                            ' those writes raise their own change events.
                            koff = 1
                            Try
                                ' An empty TextBox17 is filled from TextBox15, so the threshold
                                ' below then uses the same width twice.
                                If TextBox17.Text = "" Then TextBox17.Text = TextBox15.Text
                                ' Below the threshold, property 13 is set to 0.0001 rather than 0.
                                ' The < 0.1 and > 0.1 tests that follow treat that near-zero value
                                ' as unset.
                                If TextBox5.Text < TextBox15.Text * 500 + TextBox17.Text * 500 Then
                                    vardynamicblockpropertiesBlPAM(13).value = 0.0001
                                Else
                                    vardynamicblockpropertiesBlPAM(13).value = TextBox5.Text * MASHTAB / 1000
                                End If
                                ' The group Label34, Label37, ComboBox15 and TextBox17 is hidden
                                ' only when both property 15 and property 13 are below 0.1;
                                ' otherwise it is shown.
                                If vardynamicblockpropertiesBlPAM(15).value < 0.1 And vardynamicblockpropertiesBlPAM(13).value < 0.1 Then
                                    Label34.Visible = False
                                    Label37.Visible = False
                                    ComboBox15.Visible = False
                                    TextBox17.Visible = False
                                Else
                                    Label34.Visible = True
                                    Label37.Visible = True
                                    ComboBox15.Visible = True
                                    TextBox17.Visible = True
                                    ' ComboBox15 follows ComboBox12's selection, except when
                                    ' ComboBox12 has index 2.
                                    If ComboBox12.SelectedIndex <> 2 Then ComboBox15.SelectedIndex = ComboBox12.SelectedIndex
                                End If

                            Catch ex As Exception

                            End Try

                            ' koff is lowered even when a conversion in the Try failed, because
                            ' the empty Catch swallows the error and execution continues here.
                            koff = 0
                            ' Properties 31 and 44 form one either-or pair. ComboBox15 index 0
                            ' puts half of TextBox17, scaled by MASHTAB, into 31 and a near-zero
                            ' value into 44; index 1 swaps them. For example, TextBox17 = 0.6 with
                            ' MASHTAB = 1 gives 0.3. Any other index leaves both unchanged.
                            If vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                If ComboBox15.SelectedIndex = 0 Then
                                    vardynamicblockpropertiesBlPAM(31).value = TextBox17.Text * MASHTAB / 2
                                    vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                End If
                                If ComboBox15.SelectedIndex = 1 Then
                                    vardynamicblockpropertiesBlPAM(44).value = TextBox17.Text * MASHTAB / 2
                                    vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                End If
                            Else
                                ' When property 13 is effectively unset, both sides get the
                                ' near-zero value scaled by MASHTAB.
                                vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                            End If
                        End If
                    Else
                        ' Blocks with NOVIYBlock other than 1 always take the same steps as the
                        ' Else path above, without the test on properties 52 and 15.
                        koff = 1
                        Try
                            If TextBox17.Text = "" Then TextBox17.Text = TextBox15.Text
                            If TextBox5.Text < TextBox15.Text * 500 + TextBox17.Text * 500 Then
                                vardynamicblockpropertiesBlPAM(13).value = 0.0001
                            Else
                                vardynamicblockpropertiesBlPAM(13).value = TextBox5.Text * MASHTAB / 1000
                            End If
                            If vardynamicblockpropertiesBlPAM(15).value < 0.1 And vardynamicblockpropertiesBlPAM(13).value < 0.1 Then
                                Label34.Visible = False
                                Label37.Visible = False
                                ComboBox15.Visible = False
                                TextBox17.Visible = False
                            Else
                                Label34.Visible = True
                                Label37.Visible = True
                                ComboBox15.Visible = True
                                TextBox17.Visible = True
                                If ComboBox12.SelectedIndex <> 2 Then ComboBox15.SelectedIndex = ComboBox12.SelectedIndex
                            End If

                        Catch ex As Exception

                        End Try

                        koff = 0
                        If vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                            If ComboBox15.SelectedIndex = 0 Then
                                vardynamicblockpropertiesBlPAM(31).value = TextBox17.Text * MASHTAB / 2
                                vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                            End If
                            If ComboBox15.SelectedIndex = 1 Then
                                vardynamicblockpropertiesBlPAM(44).value = TextBox17.Text * MASHTAB / 2
                                vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                            End If
                        Else
                            vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                            vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                        End If
                    End If

                    ' Update commits the changed dynamic properties of BlockPAM; it is reached
                    ' from both NOVIYBlock paths.
                    BlockPAM.Update()
                Else


                    ' Multi-block mode acts only when KOR100 is 1; for any other value, the edit
                    ' changes nothing.
                    If KOR100 = 1 Then
                        CSIFRA(TextBox5)
                        ' Obhandle holds block handles joined by '^'. Split returns at least one
                        ' element, so the check below passes even for an empty Obhandle.
                        Dim ea() As String = Obhandle.Split("^"c)
                        If ea.Length > 0 Then
                            ToolStrip4.Visible = False
                            ProgressBar1.Visible = True
                            ProgressBar1.Minimum = 0
                            ' Maximum is the last index and PerformStep runs at the top of each
                            ' pass, so the bar reaches its end one pass early. With a single
                            ' handle, Maximum is 0 and the step is clamped.
                            ProgressBar1.Maximum = ea.Length - 1
                            ProgressBar1.Value = 0
                            ProgressBar1.Step = 1
                            For i As Integer = 0 To ea.Length - 1
                                'Дальше надо по коллекции проходить
                                ProgressBar1.PerformStep()
                                ' BlockPAM and its property array are form-level fields reused for
                                ' each handle, so after the loop they refer to the last block in
                                ' Obhandle.
                                BlockPAM = Activdoc.HandleToObject(ea(i))

                                ' The properties are read again for every block, because indices
                                ' 13, 15, 31, 44 and 52 are read and written on this array.
                                vardynamicblockpropertiesBlPAM = BlockPAM.GetDynamicBlockProperties
                                ' The per-block rules repeat the single-block ones, but NOVIYBlock
                                ' is one form-wide value, so every block in the list takes the
                                ' same branch.
                                If NOVIYBlock = 1 Then
                                    If (vardynamicblockpropertiesBlPAM(52).value + 0.1) >= (2 * vardynamicblockpropertiesBlPAM(15).value) And (vardynamicblockpropertiesBlPAM(52).value > 0.1) Then
                                        If TextBox5.Text >= TextBox15.Text * 500 + TextBox17.Text * 500 Then
                                            vardynamicblockpropertiesBlPAM(13).value = TextBox5.Text * MASHTAB / 1000
                                        End If
                                    Else
                                        koff = 1
                                        Try
                                            If TextBox17.Text = "" Then TextBox17.Text = TextBox15.Text
                                            If TextBox5.Text < TextBox15.Text * 500 + TextBox17.Text * 500 Then
                                                vardynamicblockpropertiesBlPAM(13).value = 0.0001
                                            Else
                                                vardynamicblockpropertiesBlPAM(13).value = TextBox5.Text * MASHTAB / 1000
                                            End If
                                            If vardynamicblockpropertiesBlPAM(15).value < 0.1 And vardynamicblockpropertiesBlPAM(13).value < 0.1 Then
                                                Label34.Visible = False
                                                Label37.Visible = False
                                                ComboBox15.Visible = False
                                                TextBox17.Visible = False
                                            Else
                                                Label34.Visible = True
                                                Label37.Visible = True
                                                ComboBox15.Visible = True
                                                TextBox17.Visible = True
                                                If ComboBox12.SelectedIndex <> 2 Then ComboBox15.SelectedIndex = ComboBox12.SelectedIndex
                                            End If

                                        Catch ex As Exception

                                        End Try

                                        koff = 0
                                        If vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                            If ComboBox15.SelectedIndex = 0 Then
                                                vardynamicblockpropertiesBlPAM(31).value = TextBox17.Text * MASHTAB / 2
                                                vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                            End If
                                            If ComboBox15.SelectedIndex = 1 Then
                                                vardynamicblockpropertiesBlPAM(44).value = TextBox17.Text * MASHTAB / 2
                                                vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                            End If
                                        Else
                                            vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                            vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                        End If
                                    End If
                                Else
                                    koff = 1
                                    Try
                                        If TextBox17.Text = "" Then TextBox17.Text = TextBox15.Text
                                        If TextBox5.Text < TextBox15.Text * 500 + TextBox17.Text * 500 Then
                                            vardynamicblockpropertiesBlPAM(13).value = 0.0001
                                        Else
                                            vardynamicblockpropertiesBlPAM(13).value = TextBox5.Text * MASHTAB / 1000
                                        End If

                                        If vardynamicblockpropertiesBlPAM(15).value < 0.1 And vardynamicblockpropertiesBlPAM(13).value < 0.1 Then
                                            Label34.Visible = False
                                            Label37.Visible = False
                                            ComboBox15.Visible = False
                                            TextBox17.Visible = False
                                        Else
                                            Label34.Visible = True
                                            Label37.Visible = True
                                            ComboBox15.Visible = True
                                            TextBox17.Visible = True
                                            If ComboBox12.SelectedIndex <> 2 Then ComboBox15.SelectedIndex = ComboBox12.SelectedIndex
                                        End If

                                    Catch ex As Exception

                                    End Try

                                    koff = 0
                                    If vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                        If ComboBox15.SelectedIndex = 0 Then
                                            vardynamicblockpropertiesBlPAM(31).value = TextBox17.Text * MASHTAB / 2
                                            vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                        End If
                                        If ComboBox15.SelectedIndex = 1 Then
                                            vardynamicblockpropertiesBlPAM(44).value = TextBox17.Text * MASHTAB / 2
                                            vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                        End If
                                    Else
                                        vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                        vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                    End If
                                End If

                                ' Each block is committed inside the loop. If a later handle
                                ' throws, the earlier blocks keep their new values and the outer
                                ' Catch resets the progress display.
                                BlockPAM.Update()
                            Next
                            ProgressBar1.Value = ProgressBar1.Maximum
                            Try
                                ' rng.Next with equal bounds returns that bound, so the toast
                                ' always gets 2000 and a height of 100. A failure to show it is
                                ' swallowed here and does not reach the outer Catch.
                                Dim tf As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                                tf.Height = rng.Next(100, 100)
                                tf.Show()
                            Catch ex As Exception

                            End Try

                        End If


                        ' ToolStrip4 replaces the bar again once all handles are processed.
                        ProgressBar1.Visible = False
                        ToolStrip4.Visible = True
                        ProgressBar1.Value = 0
                    End If
                End If
            Catch ex As Exception
                ' Any error not caught by an inner Try ends here, such as non-numeric text in the
                ' first NOVIYBlock test. The same reset as above keeps the toolbar from staying
                ' hidden, and block values committed before the error stay as they are.
                ProgressBar1.Visible = False
                ToolStrip4.Visible = True
                ProgressBar1.Value = 0
            End Try
        End If
    End Sub
End Class
