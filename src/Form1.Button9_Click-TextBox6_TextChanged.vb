' Form1 handles the Button9 click, which flips the button's label between "L-ВКЛ" and "L-ВЫКЛ" and
' applies the new state to drawing blocks. It also reads the current labels of Button7 and Button8
' and writes matching visibility flags to block attributes 0, 1 and 5. It can rewrite dynamic
' property 23 between its plain and "(без выноски провода)" forms. When kolBLOK is 1, it changes
' the block already loaded in BlockPAM and its cached property and attribute arrays. Otherwise it
' loads each block whose handle appears in the '^'-separated Obhandle string and shows progress
' while it works. After each block, it calls FunDLINA and then BlockPAM.Update.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form



    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        Try

            ' A kolBLOK of 1 means the block and its arrays are already in the shared form fields,
            ' so nothing is looked up here.
            If kolBLOK = 1 Then

                If Button9.Text = "L-ВЫКЛ" Then
                    Button9.Text = "L-ВКЛ"
                Else
                    Button9.Text = "L-ВЫКЛ"
                End If

                ' для единичного выделения блоков
                If koff = 0 Then
                    Try

                        ' The four branch and existing types skip the Button7 sync, so their
                        ' attribute 1 visibility is left as it was.
                        If vardynamicblockpropertiesBlPAM(23).value = "6. Ответвление (без выноски провода)" Or
                            vardynamicblockpropertiesBlPAM(23).value = "3. Ответвление" Or
                            vardynamicblockpropertiesBlPAM(23).value = "4. От существующей" Or
                            vardynamicblockpropertiesBlPAM(23).value = "7. Существующая (без выноски провода)" Then


                        Else

                            If Button7.Text = "Опора-ВЫКЛ" Then
                                varAttributesBlPAM(1).invisible = True
                            Else
                                varAttributesBlPAM(1).invisible = False
                            End If



                        End If
                        ' This check reads the label after the toggle above. When both wire and L
                        ' are off, only the type value changes and attributes 0 and 5 keep their
                        ' visibility. For example, "1. Основной" becomes "5. Основной (без выноски
                        ' провода)", and values not listed here, such as any "2." type, stay the
                        ' same.
                        If Button8.Text = "Провод-ВЫКЛ" And Button9.Text = "L-ВЫКЛ" Then

                            If vardynamicblockpropertiesBlPAM(23).value = "1. Основной" Then vardynamicblockpropertiesBlPAM(23).value = "5. Основной (без выноски провода)"
                            If vardynamicblockpropertiesBlPAM(23).value = "3. Ответвление" Then vardynamicblockpropertiesBlPAM(23).value = "6. Ответвление (без выноски провода)"
                            If vardynamicblockpropertiesBlPAM(23).value = "4. От существующей" Then vardynamicblockpropertiesBlPAM(23).value = "7. Существующая (без выноски провода)"

                        Else

                            ' This undoes the three renames above. The checks run in sequence, but
                            ' each applies to a different source value, so a value is changed at
                            ' most once.
                            If vardynamicblockpropertiesBlPAM(23).value = "5. Основной (без выноски провода)" Then vardynamicblockpropertiesBlPAM(23).value = "1. Основной"
                            If vardynamicblockpropertiesBlPAM(23).value = "6. Ответвление (без выноски провода)" Then vardynamicblockpropertiesBlPAM(23).value = "3. Ответвление"
                            If vardynamicblockpropertiesBlPAM(23).value = "7. Существующая (без выноски провода)" Then vardynamicblockpropertiesBlPAM(23).value = "4. От существующей"


                            ' When both labels read on, both attributes are shown. Otherwise each
                            ' attribute follows its own button.
                            If Button8.Text = "Провод-ВКЛ" And Button9.Text = "L-ВКЛ" Then
                                varAttributesBlPAM(0).invisible = False
                                varAttributesBlPAM(5).invisible = False
                            Else

                                If Button8.Text = "Провод-ВЫКЛ" Then
                                    varAttributesBlPAM(0).invisible = True
                                Else
                                    varAttributesBlPAM(0).invisible = False
                                End If

                                If Button9.Text = "L-ВЫКЛ" Then
                                    varAttributesBlPAM(5).invisible = True
                                Else
                                    varAttributesBlPAM(5).invisible = False
                                End If

                            End If


                        End If

                    Catch ex As Exception

                    End Try

                    ' FunDLINA receives the arrays after the visibility and type edits, and Update
                    ' runs last so the block reflects every change.
                    FunDLINA(vardynamicblockpropertiesBlPAM, varAttributesBlPAM)
                    BlockPAM.Update()
                End If

            Else
                Dim mas() As String
                Dim oshibka As Boolean = False

                ' The "*РАЗНЫЕ*" label is set after a batch in which some blocks failed. The next
                ' click from that state always switches L on.
                If Button9.Text = "*РАЗНЫЕ*" Then
                    Button9.Text = "L-ВКЛ"
                Else
                    If Button9.Text = "L-ВЫКЛ" Then
                        Button9.Text = "L-ВКЛ"
                    Else
                        Button9.Text = "L-ВЫКЛ"
                    End If
                End If

                ' Obhandle holds block handles joined by '^'. For example, "1A^2B^3C" gives three
                ' handles.
                mas = Obhandle.Split("^"c)

                If mas.Length > 0 Then
                    ToolStrip4.Visible = False
                    Me.ProgressBar1.Visible = True ' Покажем прогресс-бар

                    ProgressBar1.Minimum = 0
                    ' PerformStep runs before each block and stops at Maximum. With three handles,
                    ' Maximum is 2, so the bar reaches its end as the last block starts.
                    ProgressBar1.Maximum = mas.Length - 1
                    ProgressBar1.Value = 0
                    ProgressBar1.Step = 1
                    For i As Integer = 0 To mas.Length - 1
                        ProgressBar1.PerformStep()

                        ' This lookup is inside the per-block Try. A handle that fails to resolve
                        ' skips only that block.
                        ' Errors on one block are recorded so the loop continues with the rest.
                        Try
                            ' BlockPAM and both arrays are shared form fields that are overwritten
                            ' for each block, so after the loop they refer to the last block
                            ' processed.
                            BlockPAM = Activdoc.HandleToObject(mas(i))
                            varAttributesBlPAM = BlockPAM.GetAttributes
                            vardynamicblockpropertiesBlPAM = BlockPAM.GetDynamicBlockProperties

                            ' These are the same visibility and rename rules as in the
                            ' single-block branch, applied to each loaded block.
                            If vardynamicblockpropertiesBlPAM(23).value = "6. Ответвление (без выноски провода)" Or
                            vardynamicblockpropertiesBlPAM(23).value = "3. Ответвление" Or
                            vardynamicblockpropertiesBlPAM(23).value = "4. От существующей" Or
                            vardynamicblockpropertiesBlPAM(23).value = "7. Существующая (без выноски провода)" Then


                            Else

                                If Button7.Text = "Опора-ВЫКЛ" Then
                                    varAttributesBlPAM(1).invisible = True
                                Else
                                    varAttributesBlPAM(1).invisible = False
                                End If

                            End If
                            If Button8.Text = "Провод-ВЫКЛ" And Button9.Text = "L-ВЫКЛ" Then

                                If vardynamicblockpropertiesBlPAM(23).value = "1. Основной" Then vardynamicblockpropertiesBlPAM(23).value = "5. Основной (без выноски провода)"
                                If vardynamicblockpropertiesBlPAM(23).value = "3. Ответвление" Then vardynamicblockpropertiesBlPAM(23).value = "6. Ответвление (без выноски провода)"
                                If vardynamicblockpropertiesBlPAM(23).value = "4. От существующей" Then vardynamicblockpropertiesBlPAM(23).value = "7. Существующая (без выноски провода)"

                            Else

                                If vardynamicblockpropertiesBlPAM(23).value = "5. Основной (без выноски провода)" Then vardynamicblockpropertiesBlPAM(23).value = "1. Основной"
                                If vardynamicblockpropertiesBlPAM(23).value = "6. Ответвление (без выноски провода)" Then vardynamicblockpropertiesBlPAM(23).value = "3. Ответвление"
                                If vardynamicblockpropertiesBlPAM(23).value = "7. Существующая (без выноски провода)" Then vardynamicblockpropertiesBlPAM(23).value = "4. От существующей"


                                If Button8.Text = "Провод-ВКЛ" And Button9.Text = "L-ВКЛ" Then
                                    varAttributesBlPAM(0).invisible = False
                                    varAttributesBlPAM(5).invisible = False
                                Else

                                    If Button8.Text = "Провод-ВЫКЛ" Then
                                        varAttributesBlPAM(0).invisible = True
                                    Else
                                        varAttributesBlPAM(0).invisible = False
                                    End If

                                    If Button9.Text = "L-ВЫКЛ" Then
                                        varAttributesBlPAM(5).invisible = True
                                    Else
                                        varAttributesBlPAM(5).invisible = False
                                    End If

                                End If

                            End If

                        Catch ex As Exception
                            oshibka = True
                            ' A failed block skips FunDLINA and Update because Continue For jumps
                            ' past them.
                            Continue For
                        End Try
                        FunDLINA(vardynamicblockpropertiesBlPAM, varAttributesBlPAM)
                        BlockPAM.Update()
                    Next


                    ' The bar is set to full explicitly, so it shows complete whatever the step
                    ' arithmetic left.
                    ProgressBar1.Value = ProgressBar1.Maximum
                    If oshibka Then
                        ' The label records a mixed result, so the next click starts from a known
                        ' on state.
                        Button9.Text = "*РАЗНЫЕ*"
                        MessageBox.Show("Не все выбранные блоки удалось изменить.")
                    End If
                    Try
                        Dim frm As ToastForm
                        ' Random.Next with equal bounds returns that bound, so the toast always
                        ' gets 2000 and a height of 100.
                        frm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                        frm.Height = rng.Next(100, 100)
                        ' The success toast appears only when every block was changed. Otherwise
                        ' the message box above is the only feedback.
                        If Not oshibka Then frm.Show()
                    Catch ex As Exception

                    End Try

                End If
                ' This resets the progress UI after the batch, including the case where the handle
                ' list gave no blocks to process.
                ProgressBar1.Visible = False
                ToolStrip4.Visible = True
                ProgressBar1.Value = 0
            End If


        Catch ex As Exception
            ' If anything throws outside the per-block handler, this hides the bar and brings the
            ' toolbar back so the form is not left showing progress.
            ProgressBar1.Visible = False
            ToolStrip4.Visible = True
            ProgressBar1.Value = 0
        End Try
    End Sub
    Private Sub TextBox6_TextChanged(sender As Object, e As EventArgs) Handles TextBox6.TextChanged
        Try
        Catch ex As Exception

        End Try
    End Sub

End Class
