' Toggles the support-visibility button and applies the resulting show/hide state to one or more
' drawing blocks by switching attribute visibility and the value of dynamic property 23. When
' kolBLOK is 1, it works on the block already held in BlockPAM and its cached attribute and
' property arrays, but only if koff is 0. Otherwise it resolves every handle in Obhandle through
' Activdoc, reloads the shared block fields for each, and applies the same rules while a progress
' bar stands in for ToolStrip4. The captions of Button7, Button8 and Button9 act as the on/off
' state, so they must be set before the block rules read them.
Imports System.Runtime.InteropServices
Imports Newtonsoft.Json
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports Microsoft

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Button7's caption is flipped first and then read back as the new state, so both branches
    ''' decide visibility from the caption the user just switched to.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Try
            If kolBLOK = 1 Then

                If Button7.Text = "Опора-ВЫКЛ" Then
                    Button7.Text = "Опора-ВКЛ"

                Else
                    Button7.Text = "Опора-ВЫКЛ"

                End If
                ' When koff is not 0, only the caption changes and no block is touched or updated.
                If koff = 0 Then

                    Try
                        ' The value is tested before any renaming below, so the decision uses the
                        ' block's value on entry; for the four listed values attribute 1 is left
                        ' as it is, and for any other value, such as "1. Основной" or "5. Основной
                        ' (без выноски провода)", it follows Button7.
                        If vardynamicblockpropertiesBlPAM(23).value = "6. Ответвление (без выноски провода)" _
                            Or vardynamicblockpropertiesBlPAM(23).value = "3. Ответвление" _
                            Or vardynamicblockpropertiesBlPAM(23).value = "4. От существующей" _
                            Or vardynamicblockpropertiesBlPAM(23).value = "7. Существующая (без выноски провода)" Then

                        Else
                            If Button7.Text = "Опора-ВЫКЛ" Then
                                varAttributesBlPAM(1).invisible = True
                            Else
                                varAttributesBlPAM(1).invisible = False
                            End If
                        End If
                        ' With both wire and length switched off, each "with callout" stage moves
                        ' to its "without callout" twin. The checks run one after another, but no
                        ' new value matches a later check, so one value moves at most one step;
                        ' for example, "3. Ответвление" becomes "6. Ответвление (без выноски
                        ' провода)" and stops there.
                        If Button8.Text = "Провод-ВЫКЛ" And Button9.Text = "L-ВЫКЛ" Then
                            If vardynamicblockpropertiesBlPAM(23).value = "1. Основной" Then
                                vardynamicblockpropertiesBlPAM(23).value = "5. Основной (без выноски провода)"
                            End If
                            If vardynamicblockpropertiesBlPAM(23).value = "3. Ответвление" Then
                                vardynamicblockpropertiesBlPAM(23).value = "6. Ответвление (без выноски провода)"
                            End If
                            If vardynamicblockpropertiesBlPAM(23).value = "4. От существующей" Then
                                vardynamicblockpropertiesBlPAM(23).value = "7. Существующая (без выноски провода)"
                            End If
                        Else
                            ' The reverse mapping restores the callout stage whenever the wire or
                            ' the length is on, so the two branches undo each other.
                            If vardynamicblockpropertiesBlPAM(23).value = "5. Основной (без выноски провода)" Then
                                vardynamicblockpropertiesBlPAM(23).value = "1. Основной"
                            End If
                            If vardynamicblockpropertiesBlPAM(23).value = "6. Ответвление (без выноски провода)" Then
                                vardynamicblockpropertiesBlPAM(23).value = "3. Ответвление"
                            End If
                            If vardynamicblockpropertiesBlPAM(23).value = "7. Существующая (без выноски провода)" Then
                                vardynamicblockpropertiesBlPAM(23).value = "4. От существующей"
                            End If
                            ' Attribute 0 follows Button8 and attribute 5 follows Button9; when
                            ' both are on they are shown together, and otherwise each is set from
                            ' its own button.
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

                    ' An exception in the block above is swallowed, so this update still runs and
                    ' commits whatever changes were made before the failure.
                    BlockPAM.Update

                End If
            Else

                Try
                    ' A mixed caption is treated like the off state, so the first click on a mixed
                    ' selection always switches the support on.
                    If Button7.Text = "*РАЗНЫЕ*" Then
                        Button7.Text = "Опора-ВКЛ"

                    ElseIf Button7.Text = "Опора-ВЫКЛ" Then
                        Button7.Text = "Опора-ВКЛ"

                    Else
                        Button7.Text = "Опора-ВЫКЛ"

                    End If

                    Dim vbArrayMethodName() As String

                    ' Handles are separated by "^". One handle gives an array of length 1, so the
                    ' bar runs from 0 to 0.
                    vbArrayMethodName = Obhandle.Split("^")
                    If vbArrayMethodName.Length > 0 Then
                        ToolStrip4.Visible = False
                        ProgressBar1.Visible = True
                        ProgressBar1.Minimum = 0
                        ' Maximum is one less than the handle count and every handle takes a step,
                        ' so the last step is clamped. With three handles the bar reads 1, 2 and
                        ' then stays at 2.
                        ProgressBar1.Maximum = vbArrayMethodName.Length - 1
                        ProgressBar1.Value = 0
                        ProgressBar1.Step = 1
                        For i = 0 To vbArrayMethodName.Length - 1
                            ProgressBar1.PerformStep()

                            ' After the loop, the shared block fields point at the last block in
                            ' the list that resolved.
                            Try
                                ' A handle that fails to resolve, or whose attributes or
                                ' properties cannot be read, is skipped without an update. The
                                ' shared fields may then keep the previous block's values.
                                BlockPAM = Activdoc.HandleToObject(vbArrayMethodName(i))
                                varAttributesBlPAM = BlockPAM.GetAttributes
                                vardynamicblockpropertiesBlPAM = BlockPAM.GetDynamicBlockProperties
                            Catch ex As Exception
                                Continue For
                            End Try
                            Try
                                ' The per-block rules are the same as in the single-block branch,
                                ' including the rule that the support check reads property 23
                                ' before the rename.
                                If vardynamicblockpropertiesBlPAM(23).value = "6. Ответвление (без выноски провода)" _
                                     Or vardynamicblockpropertiesBlPAM(23).value = "3. Ответвление" _
                                     Or vardynamicblockpropertiesBlPAM(23).value = "4. От существующей" _
                                     Or vardynamicblockpropertiesBlPAM(23).value = "7. Существующая (без выноски провода)" Then

                                Else
                                    If Button7.Text = "Опора-ВЫКЛ" Then
                                        varAttributesBlPAM(1).invisible = True
                                    Else
                                        varAttributesBlPAM(1).invisible = False
                                    End If
                                End If
                                ' Each block is judged against the same button captions, so every
                                ' block in the list ends up with the same visibility state and the
                                ' matching stage value.
                                If Button8.Text = "Провод-ВЫКЛ" And Button9.Text = "L-ВЫКЛ" Then
                                    If vardynamicblockpropertiesBlPAM(23).value = "1. Основной" Then
                                        vardynamicblockpropertiesBlPAM(23).value = "5. Основной (без выноски провода)"
                                    End If
                                    If vardynamicblockpropertiesBlPAM(23).value = "3. Ответвление" Then
                                        vardynamicblockpropertiesBlPAM(23).value = "6. Ответвление (без выноски провода)"
                                    End If
                                    If vardynamicblockpropertiesBlPAM(23).value = "4. От существующей" Then
                                        vardynamicblockpropertiesBlPAM(23).value = "7. Существующая (без выноски провода)"
                                    End If

                                Else
                                    If vardynamicblockpropertiesBlPAM(23).value = "5. Основной (без выноски провода)" Then
                                        vardynamicblockpropertiesBlPAM(23).value = "1. Основной"
                                    End If
                                    If vardynamicblockpropertiesBlPAM(23).value = "6. Ответвление (без выноски провода)" Then
                                        vardynamicblockpropertiesBlPAM(23).value = "3. Ответвление"
                                    End If
                                    If vardynamicblockpropertiesBlPAM(23).value = "7. Существующая (без выноски провода)" Then
                                        vardynamicblockpropertiesBlPAM(23).value = "4. От существующей"
                                    End If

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

                            ' Each update runs once per resolved block, even if the rules above
                            ' threw partway through.
                            BlockPAM.Update
                        Next


                        ' Setting the value to Maximum fills the bar even when some handles were
                        ' skipped.
                        ProgressBar1.Value = ProgressBar1.Maximum
                        Try
                            ' Random.Next with equal bounds returns that bound, so the toast gets
                            ' 2000 and a height of 100 every time; a failure to show it is
                            ' ignored.
                            Dim Toast = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                            Toast.Height = rng.Next(100, 100)
                            Toast.Show()
                        Catch ex As Exception

                        End Try
                    End If
                Catch ex As Exception

                End Try
                ' This runs after both success and a swallowed error in the list branch, so the
                ' toolbar always returns in place of the bar.
                ProgressBar1.Visible = False
                ToolStrip4.Visible = True
                ProgressBar1.Value = 0
            End If
        Catch ex As Exception
            ' The outer handler restores the same UI state if anything outside the inner handlers
            ' fails, for example while the caption is being flipped in the single-block branch.
            ProgressBar1.Visible = False
            ToolStrip4.Visible = True
            ProgressBar1.Value = 0

        End Try


    End Sub

End Class
