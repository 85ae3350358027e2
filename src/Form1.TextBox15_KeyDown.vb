' On Enter, applies a size typed into TextBox15 to the dynamic blocks whose handles are listed in
' Obhandle. The text is parsed as a number, each handle is resolved through Activdoc, and the
' block's dynamic properties are read by position in the returned array. For each block, the
' largest of a group of length properties is set to half the typed size times MASHTAB, and the
' rest of that group is collapsed to 0.0001 times MASHTAB. When ComboBox15 is visible, one or two
' further pairs are then kept or collapsed. While the blocks are processed, ProgressBar1 replaces
' ToolStrip4, and a toast reports the end of the run.
Imports Newtonsoft.Json
Imports DocumentFormat.OpenXml.Office2010.Excel

Imports System.Data.OleDb
Imports DocumentFormat.OpenXml.Wordprocessing

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works only on Enter and only while koff is 0. kolBLOK must also differ from 1, and the typed
    ''' size must be at least 0.3; otherwise the handler does nothing. Property numbers in the
    ''' comments below are positions in the array from GetDynamicBlockProperties.
    ''' </summary>
    Private Sub TextBox15_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox15.KeyDown



        If e.KeyCode = Keys.Enter Then
            If koff = 0 Then
                Try
                    ' CSIFRA runs on the box before its text is read, so the parse below sees
                    ' whatever text CSIFRA leaves behind.
                    CSIFRA(TextBox15)
                    ' Commas become dots so that Val, which only takes a dot as the decimal sign,
                    ' reads "2,5" as 2.5. Val stops at the first character it cannot read and
                    ' gives 0 for text with no leading number.
                    Dim razm As Double = Val(TextBox15.Text.Replace(",", "."))
                    Try
                        ' Text with no number reads as 0, which is below 0.3, so such text ends
                        ' the handler just as a size of 0.2 would.
                        If Val(TextBox15.Text.Replace(",", ".")) < 0.3 Then
                            Exit Sub
                        End If
                    Catch ex As Exception
                        Exit Sub
                    End Try

                    ' A kolBLOK of 1 stops the handler before any block is touched or the progress
                    ' bar is shown.
                    If kolBLOK = 1 Then Exit Sub

                    ' Obhandle holds block handles joined by "^"; each piece is passed to
                    ' HandleToObject. "A^B" gives two handles.
                    Dim s() As String = Obhandle.Split("^")
                    If s.Length > 0 Then

                        ToolStrip4.Visible = False
                        ProgressBar1.Visible = True
                        ProgressBar1.Minimum = 0
                        ' The bar runs from 0 to the handle count minus one, so a single handle
                        ' gives a maximum of 0.
                        ProgressBar1.Maximum = s.Length - 1
                        ProgressBar1.Value = 0
                        ProgressBar1.Step = 1

                        For i = 0 To s.Length - 1
                            ProgressBar1.PerformStep()
                            ' An unresolved handle throws here, outside any inner Try. Control
                            ' then jumps to the outer Catch, which ends the loop for all remaining
                            ' handles and skips the toast.
                            BlockPAM = Activdoc.HandleToObject(s(i))
                            ' The property array is indexed by position below, so blocks must have
                            ' at least 59 dynamic properties in the expected order. Indexes 23, 13
                            ' and 15 are read outside the inner Try blocks, so a missing one also
                            ' ends the whole run.
                            vardynamicblockpropertiesBlPAM = BlockPAM.GetDynamicBlockProperties
                            '----------------------------------------------------------------

                            Dim gedfgdfb As Boolean = (vardynamicblockpropertiesBlPAM(23).value <> "3. Ответвление") And _
                                                  (vardynamicblockpropertiesBlPAM(23).value <> "6. Ответвление (без выноски провода)")

                            ' Blocks whose property 23 equals either of the two listed texts are
                            ' passed over without any change.
                            If gedfgdfb Then
                                ' END_Y and BAZYK stay 0 when neither property 15 nor 13 exceeds
                                ' 0.1, or when a read fails before they are set. BAZ also stays 0
                                ' in that case.
                                Dim END_X As Double = 0
                                Dim END_Y As Double = 0
                                Dim BAZ As Double = 0
                                Dim BAZYK As Double = 0

                                ' Exceptions here are swallowed, so a failed read leaves BAZ,
                                ' BAZYK and END_Y at whatever was set before the failure.
                                Try

                                    ' BAZ records which property of the group is largest: 0 for
                                    ' 33, 1 for 48 and 2 for 58. Property 58 is only considered
                                    ' when NOVIYBlock is 1, so BAZ can only be 2 then. Ties go to
                                    ' the later property. Example: with 33=5, 48=8 and 58=3, 33>48
                                    ' fails and 48>58 holds, so BAZ is 1.
                                    If NOVIYBlock = 1 Then
                                        If vardynamicblockpropertiesBlPAM(33).value > vardynamicblockpropertiesBlPAM(48).value Then
                                            If vardynamicblockpropertiesBlPAM(33).value > vardynamicblockpropertiesBlPAM(58).value Then
                                                END_X = vardynamicblockpropertiesBlPAM(33).value / MASHTAB
                                                BAZ = 0
                                            Else
                                                END_X = vardynamicblockpropertiesBlPAM(58).value / MASHTAB
                                                BAZ = 2
                                            End If
                                        Else
                                            If vardynamicblockpropertiesBlPAM(48).value > vardynamicblockpropertiesBlPAM(58).value Then
                                                END_X = vardynamicblockpropertiesBlPAM(48).value / MASHTAB
                                                BAZ = 1
                                            Else
                                                END_X = vardynamicblockpropertiesBlPAM(58).value / MASHTAB
                                                BAZ = 2
                                            End If
                                        End If
                                    Else
                                        ' With NOVIYBlock other than 1, only 33 and 48 compete.
                                        ' Equal values pick 48.
                                        If vardynamicblockpropertiesBlPAM(33).value > vardynamicblockpropertiesBlPAM(48).value Then
                                            END_X = vardynamicblockpropertiesBlPAM(33).value / MASHTAB
                                            BAZ = 0
                                        Else
                                            END_X = vardynamicblockpropertiesBlPAM(48).value / MASHTAB
                                            BAZ = 1
                                        End If
                                    End If

                                    ' BAZYK records the larger of a pair: 0 for the first, 1 for
                                    ' the second, with ties going to the second. END_Y keeps that
                                    ' larger value divided by MASHTAB. The pair is 35/46 when
                                    ' property 15 exceeds 0.1; otherwise it is 31/44 when property
                                    ' 13 exceeds 0.1.
                                    If vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                                        If vardynamicblockpropertiesBlPAM(35).value > vardynamicblockpropertiesBlPAM(46).value Then
                                            END_Y = vardynamicblockpropertiesBlPAM(35).value / MASHTAB
                                            BAZYK = 0
                                        Else
                                            END_Y = vardynamicblockpropertiesBlPAM(46).value / MASHTAB
                                            BAZYK = 1
                                        End If
                                    Else
                                        ' This pair is only reached when property 15 is 0.1 or
                                        ' less. When both 15 and 13 exceed 0.1, END_Y and BAZYK
                                        ' come from the 35/46 pair alone.
                                        If vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                            If vardynamicblockpropertiesBlPAM(31).value > vardynamicblockpropertiesBlPAM(44).value Then
                                                END_Y = vardynamicblockpropertiesBlPAM(31).value / MASHTAB
                                                BAZYK = 0
                                            Else
                                                END_Y = vardynamicblockpropertiesBlPAM(44).value / MASHTAB
                                                BAZYK = 1
                                            End If

                                        End If
                                    End If

                                Catch ex As Exception

                                End Try

                                '-----------------------------------------------------------------------

                                Try
                                    ' A block is left unchanged when property 15 or 13 (each only
                                    ' if above 0.1) is smaller than half the typed size plus
                                    ' END_Y. With size 10 and END_Y 2, the value must reach 7.
                                    ' The size is read as the Val check reads it.
                                    If vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                                        ' Continue For moves on to the next handle, so the block
                                        ' is neither written nor updated.
                                        If vardynamicblockpropertiesBlPAM(15).value < razm / 2 + END_Y Then Continue For
                                    End If

                                    If vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                        If vardynamicblockpropertiesBlPAM(13).value < razm / 2 + END_Y Then Continue For
                                    End If

                                    ' Unlike the two checks above, this one compares half the size
                                    ' with END_Y alone and allows 0.001 of slack. With size 2
                                    ' and END_Y 1.5, half the size is 1, which is below
                                    ' 1.499, so the block is skipped.
                                    If (razm / 2) < (END_Y - 0.001) Then Continue For
                                Catch ex As Exception
                                End Try

                                ' An exception in the checks above is swallowed, and the block
                                ' still goes on to be written here. Only one of the three BAZ
                                ' branches can match, since BAZ holds a single value.
                                Try

                                    If BAZ = 0 Then
                                        ' The largest property gets half the typed size, scaled
                                        ' back by MASHTAB. With size 10 and MASHTAB 100 it becomes
                                        ' 500, and the others become 0.01.
                                        vardynamicblockpropertiesBlPAM(33).value = (razm * MASHTAB / 2)
                                        vardynamicblockpropertiesBlPAM(48).value = (0.0001 * MASHTAB)
                                        If NOVIYBlock = 1 Then vardynamicblockpropertiesBlPAM(58).value = (0.0001 * MASHTAB)

                                        ' The pairs are touched only while ComboBox15 is visible;
                                        ' otherwise only the BAZ group changes.
                                        If ComboBox15.Visible Then

                                            ' The pair member that BAZYK picked gets END_Y times
                                            ' MASHTAB, which is its value as read, and the other
                                            ' member is collapsed. When property 15 is 0.1 or
                                            ' less, both are collapsed.
                                            If vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                                                If BAZYK = 0 Then
                                                    vardynamicblockpropertiesBlPAM(35).value = END_Y * MASHTAB
                                                    vardynamicblockpropertiesBlPAM(46).value = (0.0001 * MASHTAB)
                                                End If
                                                If BAZYK = 1 Then
                                                    vardynamicblockpropertiesBlPAM(46).value = END_Y * MASHTAB
                                                    vardynamicblockpropertiesBlPAM(35).value = (0.0001 * MASHTAB)
                                                End If
                                            Else
                                                vardynamicblockpropertiesBlPAM(35).value = (0.0001 * MASHTAB)
                                                vardynamicblockpropertiesBlPAM(46).value = (0.0001 * MASHTAB)
                                            End If

                                            ' When property 15 also exceeds 0.1, BAZYK and END_Y
                                            ' here come from the 35/46 pair, so 31/44 receive that
                                            ' pair's value.
                                            If vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                                If BAZYK = 0 Then
                                                    vardynamicblockpropertiesBlPAM(31).value = END_Y * MASHTAB
                                                    vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                                End If
                                                If BAZYK = 1 Then
                                                    vardynamicblockpropertiesBlPAM(44).value = END_Y * MASHTAB
                                                    vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                                End If
                                            Else

                                                ' With property 13 at 0.1 or less, the 31/44 pair is
                                                ' only kept under NOVIYBlock 1. Property 15 must
                                                ' then exceed 0.2, property 52 plus 0.1 must reach
                                                ' twice property 15, and property 54 plus 0.1 must
                                                ' fall short of it.
                                                If NOVIYBlock = 1 Then

                                                    If vardynamicblockpropertiesBlPAM(15).value > 0.2 Then
                                                        If (vardynamicblockpropertiesBlPAM(52).value + 0.1) >= (2 * vardynamicblockpropertiesBlPAM(15).value) Then
                                                            ' Example: with 15=1, 52=2 and 54=1.5, 2.1 reaches 2
                                                            ' but 1.6 does not, so the Else keeps the pair
                                                            ' member chosen by BAZYK. With 54=2 both are
                                                            ' collapsed.
                                                            If (vardynamicblockpropertiesBlPAM(54).value + 0.1) >= (2 * vardynamicblockpropertiesBlPAM(15).value) Then
                                                                vardynamicblockpropertiesBlPAM(31).value = (0.0001 * MASHTAB)
                                                                vardynamicblockpropertiesBlPAM(44).value = (0.0001 * MASHTAB)
                                                            Else
                                                                If BAZYK = 0 Then
                                                                    vardynamicblockpropertiesBlPAM(31).value = END_Y * MASHTAB
                                                                    vardynamicblockpropertiesBlPAM(44).value = (0.0001 * MASHTAB)
                                                                End If
                                                                If BAZYK = 1 Then
                                                                    vardynamicblockpropertiesBlPAM(44).value = END_Y * MASHTAB
                                                                    vardynamicblockpropertiesBlPAM(31).value = (0.0001 * MASHTAB)
                                                                End If
                                                            End If
                                                        Else
                                                            vardynamicblockpropertiesBlPAM(31).value = (0.0001 * MASHTAB)
                                                            vardynamicblockpropertiesBlPAM(44).value = (0.0001 * MASHTAB)
                                                        End If
                                                    Else
                                                        vardynamicblockpropertiesBlPAM(31).value = (0.0001 * MASHTAB)
                                                        vardynamicblockpropertiesBlPAM(44).value = (0.0001 * MASHTAB)
                                                    End If

                                                Else

                                                    vardynamicblockpropertiesBlPAM(31).value = (0.0001 * MASHTAB)
                                                    vardynamicblockpropertiesBlPAM(44).value = (0.0001 * MASHTAB)
                                                End If
                                            End If

                                        End If

                                    End If

                                    ' Same steps as the BAZ 0 branch, with 48 taking the size and
                                    ' 33 collapsed.
                                    If BAZ = 1 Then
                                        vardynamicblockpropertiesBlPAM(48).value = (razm * MASHTAB / 2)
                                        vardynamicblockpropertiesBlPAM(33).value = (0.0001 * MASHTAB)
                                        If NOVIYBlock = 1 Then vardynamicblockpropertiesBlPAM(58).value = (0.0001 * MASHTAB)

                                        If ComboBox15.Visible Then

                                            If vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                                                If BAZYK = 0 Then
                                                    vardynamicblockpropertiesBlPAM(35).value = END_Y * MASHTAB
                                                    vardynamicblockpropertiesBlPAM(46).value = (0.0001 * MASHTAB)
                                                End If
                                                If BAZYK = 1 Then
                                                    vardynamicblockpropertiesBlPAM(46).value = END_Y * MASHTAB
                                                    vardynamicblockpropertiesBlPAM(35).value = (0.0001 * MASHTAB)
                                                End If
                                            Else
                                                vardynamicblockpropertiesBlPAM(35).value = (0.0001 * MASHTAB)
                                                vardynamicblockpropertiesBlPAM(46).value = (0.0001 * MASHTAB)
                                            End If

                                            If vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                                If BAZYK = 0 Then
                                                    vardynamicblockpropertiesBlPAM(31).value = END_Y * MASHTAB
                                                    vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                                End If
                                                If BAZYK = 1 Then
                                                    vardynamicblockpropertiesBlPAM(44).value = END_Y * MASHTAB
                                                    vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                                End If
                                            Else

                                                ' Same 52/54 test as in the BAZ 0 branch.
                                                If NOVIYBlock = 1 Then

                                                    If vardynamicblockpropertiesBlPAM(15).value > 0.2 Then
                                                        If (vardynamicblockpropertiesBlPAM(52).value + 0.1) >= (2 * vardynamicblockpropertiesBlPAM(15).value) Then
                                                            If (vardynamicblockpropertiesBlPAM(54).value + 0.1) >= (2 * vardynamicblockpropertiesBlPAM(15).value) Then
                                                                vardynamicblockpropertiesBlPAM(31).value = (0.0001 * MASHTAB)
                                                                vardynamicblockpropertiesBlPAM(44).value = (0.0001 * MASHTAB)
                                                            Else
                                                                If BAZYK = 0 Then
                                                                    vardynamicblockpropertiesBlPAM(31).value = END_Y * MASHTAB
                                                                    vardynamicblockpropertiesBlPAM(44).value = (0.0001 * MASHTAB)
                                                                End If
                                                                If BAZYK = 1 Then
                                                                    vardynamicblockpropertiesBlPAM(44).value = END_Y * MASHTAB
                                                                    vardynamicblockpropertiesBlPAM(31).value = (0.0001 * MASHTAB)
                                                                End If
                                                            End If
                                                        Else
                                                            vardynamicblockpropertiesBlPAM(31).value = (0.0001 * MASHTAB)
                                                            vardynamicblockpropertiesBlPAM(44).value = (0.0001 * MASHTAB)
                                                        End If
                                                    Else
                                                        vardynamicblockpropertiesBlPAM(31).value = (0.0001 * MASHTAB)
                                                        vardynamicblockpropertiesBlPAM(44).value = (0.0001 * MASHTAB)
                                                    End If

                                                Else

                                                    vardynamicblockpropertiesBlPAM(31).value = (0.0001 * MASHTAB)
                                                    vardynamicblockpropertiesBlPAM(44).value = (0.0001 * MASHTAB)
                                                End If
                                            End If

                                        End If
                                    End If

                                    ' Property 58 takes the size, and 33 and 48 are collapsed; BAZ
                                    ' 2 only arises when NOVIYBlock is 1.
                                    If BAZ = 2 Then
                                        vardynamicblockpropertiesBlPAM(48).value = (0.0001 * MASHTAB)
                                        vardynamicblockpropertiesBlPAM(33).value = (0.0001 * MASHTAB)
                                        vardynamicblockpropertiesBlPAM(58).value = (razm * MASHTAB / 2)

                                        If ComboBox15.Visible Then

                                            If vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                                                If BAZYK = 0 Then
                                                    vardynamicblockpropertiesBlPAM(35).value = END_Y * MASHTAB
                                                    vardynamicblockpropertiesBlPAM(46).value = (0.0001 * MASHTAB)
                                                End If
                                                If BAZYK = 1 Then
                                                    vardynamicblockpropertiesBlPAM(46).value = END_Y * MASHTAB
                                                    vardynamicblockpropertiesBlPAM(35).value = (0.0001 * MASHTAB)
                                                End If
                                            Else
                                                vardynamicblockpropertiesBlPAM(35).value = (0.0001 * MASHTAB)
                                                vardynamicblockpropertiesBlPAM(46).value = (0.0001 * MASHTAB)
                                            End If

                                            If vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                                If BAZYK = 0 Then
                                                    vardynamicblockpropertiesBlPAM(31).value = END_Y * MASHTAB
                                                    vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                                End If
                                                If BAZYK = 1 Then
                                                    vardynamicblockpropertiesBlPAM(44).value = END_Y * MASHTAB
                                                    vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                                End If
                                            Else
                                                ' Unlike the other two branches, 31/44 are always
                                                ' collapsed here when property 13 is 0.1 or less,
                                                ' with no 52/54 test.
                                                vardynamicblockpropertiesBlPAM(31).value = (0.0001 * MASHTAB)
                                                vardynamicblockpropertiesBlPAM(44).value = (0.0001 * MASHTAB)
                                            End If

                                        End If
                                    End If

                                    ' Property changes are applied to the block only by this call.
                                    ' An exception earlier in this Try leaves the block partly
                                    ' written and skips the call.
                                    BlockPAM.Update()
                                Catch ex As Exception

                                End Try
                            End If

                        Next
                        ' Forces the bar full after the loop, whatever PerformStep reached.
                        ProgressBar1.Value = ProgressBar1.Maximum

                        '---------------------------------------------------------------------------

                        Try
                            ' Random.Next with equal bounds returns that bound, so both arguments
                            ' are fixed at 2000 and 100. A failure to show the toast is ignored.
                            Dim tst As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                            tst.Height = rng.Next(100, 100)
                            tst.Show()
                        Catch ex As Exception

                        End Try

                    End If
                    ' Restores the toolbar and hides the bar after a normal run.
                    ProgressBar1.Visible = False
                    ToolStrip4.Visible = True
                    ProgressBar1.Value = 0
                Catch ex As Exception
                    ' The same restore on failure, so ToolStrip4 is not left hidden when a block
                    ' or handle throws mid-loop.
                    ProgressBar1.Visible = False
                    ToolStrip4.Visible = True
                    ProgressBar1.Value = 0
                End Try
            End If
        End If
    End Sub

End Class
