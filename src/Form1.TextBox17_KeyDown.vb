' Handles Enter in TextBox17 by applying the typed size to each dynamic block whose handle is
' listed in Obhandle. Each block's current extents are read from its dynamic properties, blocks
' that cannot fit half the new size are skipped, and the rest get their size properties rewritten
' and updated. Shared form state (koff, kolBLOK, NOVIYBlock, MASHTAB, Activdoc, Obhandle) decides
' whether and how the work runs. A progress bar replaces ToolStrip4 while the loop runs, and the
' user then sees either an error message or a success toast.
Imports System
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.CompilerServices
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports System.Windows.Threading
Imports System.Threading.Tasks.TaskExtensions
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Data.SqlServerCe
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports DocumentFormat.OpenXml.Office2010.ExcelAc
Imports DocumentFormat.OpenXml.Spreadsheet

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs only on Enter. Nothing happens at all unless koff is 0.
    ''' </summary>
    Private Sub TextBox17_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox17.KeyDown
        If e.KeyCode = Keys.Enter Then
            If koff = 0 Then
                Try
                    Call CSIFRA(TextBox17)
                    ' Commas are turned into dots so that Val reads "2,5" as 2.5. Val stops at the
                    ' first character it cannot parse, and empty text yields 0.
                    Dim razm As Double = Val(TextBox17.Text.Replace(",", "."))
                    Try
                        ' Sizes below 0.3, including empty or non-numeric text (Val gives 0), end
                        ' the handler before any block is touched or the progress bar is shown.
                        If Val(TextBox17.Text.Replace(",", ".")) < 0.3 Then
                            Exit Sub
                        End If
                    Catch f As Exception
                        Exit Sub
                    End Try
                    ' When kolBLOK is 1, nothing is changed and the toolbar and progress bar are
                    ' left as they are.
                    If kolBLOK = 1 Then
                    Else
                        ' Obhandle holds block handles joined by "^". Split always returns at
                        ' least one element, so the length check is always true.
                        Dim MyArr() = Obhandle.Split("^")
                        If MyArr.Length > 0 Then
                            ToolStrip4.Visible = False
                            ProgressBar1.Visible = True
                            ProgressBar1.Minimum = 0
                            ProgressBar1.Maximum = MyArr.Length - 1
                            ProgressBar1.Value = 0
                            ProgressBar1.Step = 1
                            Dim oshibka As Boolean = False
                            For g = 0 To MyArr.Length - 1
                                ProgressBar1.PerformStep()
                                ' Each handle is resolved to a block in the active document. A
                                ' failure here is outside the inner Try blocks and falls to the
                                ' outer Catch, which restores the toolbar and abandons the
                                ' remaining blocks.
                                BlockPAM = Activdoc.HandleToObject(MyArr(g))
                                vardynamicblockpropertiesBlPAM = BlockPAM.GetDynamicBlockProperties()
                                ' Blocks whose property 23 is either of the two branch types are
                                ' left untouched.
                                If (vardynamicblockpropertiesBlPAM(23).value <> "3. Ответвление" And vardynamicblockpropertiesBlPAM(23).value <> "6. Ответвление (без выноски провода)") Then
                                    Dim p3 As Double = 0
                                    Dim p4 As Double = 0
                                    Dim p2 As Double = 0
                                    Dim p0 As Double = 0
                                    Try
                                        ' p3 becomes the largest of properties 33 and 48, plus 58
                                        ' when NOVIYBlock is 1, divided by MASHTAB. p0 records
                                        ' which of the paired properties (35/46 or 31/44) is
                                        ' currently larger: 0 for the first, 1 for the second. If
                                        ' reading fails, both stay 0.
                                        If NOVIYBlock = 1 Then
                                            If vardynamicblockpropertiesBlPAM(33).value > vardynamicblockpropertiesBlPAM(48).value Then
                                                If vardynamicblockpropertiesBlPAM(33).value > vardynamicblockpropertiesBlPAM(58).value Then
                                                    p3 = vardynamicblockpropertiesBlPAM(33).value / MASHTAB
                                                    p2 = 0
                                                Else
                                                    p3 = vardynamicblockpropertiesBlPAM(58).value / MASHTAB
                                                    p2 = 2
                                                End If
                                            Else
                                                If vardynamicblockpropertiesBlPAM(48).value > vardynamicblockpropertiesBlPAM(58).value Then
                                                    p3 = vardynamicblockpropertiesBlPAM(48).value / MASHTAB
                                                    p2 = 1
                                                Else
                                                    p3 = vardynamicblockpropertiesBlPAM(58).value / MASHTAB
                                                    p2 = 2
                                                End If
                                            End If
                                        Else
                                            If vardynamicblockpropertiesBlPAM(33).value > vardynamicblockpropertiesBlPAM(48).value Then
                                                p3 = vardynamicblockpropertiesBlPAM(33).value / MASHTAB
                                                p2 = 0
                                            Else
                                                p3 = vardynamicblockpropertiesBlPAM(48).value / MASHTAB
                                                p2 = 1
                                            End If
                                        End If
                                        ' Property 15 takes priority. The 31/44 pair is compared
                                        ' only when 15 is not above 0.1 and 13 is.
                                        If vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                                            If vardynamicblockpropertiesBlPAM(35).value > vardynamicblockpropertiesBlPAM(46).value Then
                                                p4 = vardynamicblockpropertiesBlPAM(35).value / MASHTAB
                                                p0 = 0
                                            Else
                                                p4 = vardynamicblockpropertiesBlPAM(46).value / MASHTAB
                                                p0 = 1
                                            End If
                                        Else
                                            If vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                                If vardynamicblockpropertiesBlPAM(31).value > vardynamicblockpropertiesBlPAM(44).value Then
                                                    p4 = vardynamicblockpropertiesBlPAM(31).value / MASHTAB
                                                    p0 = 0
                                                Else
                                                    p4 = vardynamicblockpropertiesBlPAM(44).value / MASHTAB
                                                    p0 = 1
                                                End If
                                            End If
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    Try
                                        ' Skips a block if half the new size would not fit.
                                        ' Example: with razm 2.5 and p3 1.5, a property 15 of 2.0
                                        ' is below 1.25 + 1.5 = 2.75, so the block is skipped.
                                        If vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                                            If vardynamicblockpropertiesBlPAM(15).value < (razm / 2 + p3) Then
                                                Continue For
                                            End If
                                        End If
                                        If vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                            If vardynamicblockpropertiesBlPAM(13).value < (razm / 2 + p3) Then
                                                Continue For
                                            End If
                                        End If
                                        ' Also skips when the block's largest extent is smaller
                                        ' than half the size. With razm 2.5, a p3 of 1.0 gives
                                        ' 1.001 < 1.25, so the block is skipped, while a p3 of
                                        ' exactly 1.25 passes thanks to the 0.001 tolerance.
                                        If p3 + 0.001 < razm / 2 Then
                                            Continue For
                                        End If
                                    Catch ex As Exception
                                        ' Any failure while checking a block just skips it and
                                        ' does not count as an error.
                                        Continue For
                                    End Try
                                    Try
                                        ' The larger side of the pair receives half the new size
                                        ' in block units (razm * MASHTAB / 2). The other side is
                                        ' set to 0.0001 * MASHTAB rather than zero. If property 15
                                        ' is not above 0.1, both get the tiny value.
                                        If vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                                            If p0 = 0 Then
                                                vardynamicblockpropertiesBlPAM(35).value = razm * MASHTAB / 2
                                                vardynamicblockpropertiesBlPAM(46).value = 0.0001 * MASHTAB
                                            End If
                                            If p0 = 1 Then
                                                vardynamicblockpropertiesBlPAM(46).value = razm * MASHTAB / 2
                                                vardynamicblockpropertiesBlPAM(35).value = 0.0001 * MASHTAB
                                            End If
                                        Else
                                            vardynamicblockpropertiesBlPAM(35).value = 0.0001 * MASHTAB
                                            vardynamicblockpropertiesBlPAM(46).value = 0.0001 * MASHTAB
                                        End If
                                        ' Uses the same p0 as above. When both 15 and 13 are above
                                        ' 0.1, the choice of side here follows the 35/46
                                        ' comparison, not 31/44.
                                        If vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                            If p0 = 0 Then
                                                vardynamicblockpropertiesBlPAM(31).value = razm * MASHTAB / 2
                                                vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                            End If
                                            If p0 = 1 Then
                                                vardynamicblockpropertiesBlPAM(44).value = razm * MASHTAB / 2
                                                vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                            End If
                                        Else
                                            vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                            vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                        End If
                                        ' The property changes are applied to the block only
                                        ' through Update. A failure in any assignment or in Update
                                        ' marks the run as partly failed, and the loop goes on to
                                        ' the next block.
                                        BlockPAM.Update()
                                    Catch w As Exception
                                        oshibka = True

                                    End Try

                                End If

                            Next
                            ' Fills the bar in case the loop skipped blocks.
                            ProgressBar1.Value = ProgressBar1.Maximum
                            Try
                                If oshibka Then
                                    MessageBox.Show("Не все блоки удалось изменить")
                                Else
                                    ' Random.Next with equal bounds returns that bound, so the
                                    ' toast always gets 2000 and a height of 100.
                                    Dim t = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                                    t.Height = rng.Next(100, 100)
                                    t.Show()
                                End If
                            Catch xx As Exception

                            End Try
                        End If
                        ProgressBar1.Visible = False
                        ToolStrip4.Visible = True
                        ProgressBar1.Value = 0
                    End If
                Catch ex As Exception
                    ' Any unhandled failure still hides the progress bar and restores the toolbar,
                    ' so the form is not left in its busy state.
                    ProgressBar1.Visible = False
                    ToolStrip4.Visible = True
                    ProgressBar1.Value = 0
                End Try
            End If
        End If
    End Sub
End Class
