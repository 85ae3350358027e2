' Applies the value typed in TextBox13 to dynamic block property 50 of drawing blocks, scaled by
' MASHTAB and divided by 1000. TextChanged handles a single block when kolBLOK is 1, and
' otherwise, when KOR100 is 1, every block whose handle is listed in Obhandle. KeyDown, on Enter,
' repeats the multi-block pass but skips blocks of two kinds. Both handlers do nothing while koff
' is nonzero. During a multi-block pass ToolStrip4 is swapped for ProgressBar1, and both the
' normal path and the Catch put them back.
Imports System.Data.Common
Imports System.Security.Permissions
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports DocumentFormat.OpenXml
Imports System.Xml.Serialization
Imports System.Drawing.Printing
Imports System.Data.SQLite
Imports System.Security.Cryptography

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A conversion or drawing error anywhere below ends in the outer Catch instead of propagating
    ''' out of the event.
    ''' </summary>
    Private Sub TextBox13_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox13.TextChanged

        If koff = 0 Then
            Try
                If kolBLOK = 1 Then
                    Call GEOMETRIA(0)
                    Call CSIFRA(TextBox13)
                    ' In the single-block path a value below TextBox15 forces the unscaled floor
                    ' 0.0001. For example, with MASHTAB 2, text 500 and TextBox15 at 200, the
                    ' result is 500*2/1000 = 1.
                    If CDbl(TextBox13.Text) < CDbl(TextBox15.Text) Then
                        vardynamicblockpropertiesBlPAM(50).value = 0.0001
                    Else
                        ' Relies on VB converting the text implicitly to a number before
                        ' multiplying, so non-numeric text throws here.
                        vardynamicblockpropertiesBlPAM(50).value = (TextBox13.Text * MASHTAB) / 1000
                    End If
                    BlockPAM.Update
                Else
                    If KOR100 = 1 Then
                        ' Handles are joined with ^, so "A1^B2" yields two handles, each resolved
                        ' through Activdoc.HandleToObject.
                        Dim partshandle() As String = Obhandle.Split(CType("^", Char))
                        If partshandle.Length > 0 Then
                            ToolStrip4.Visible = False
                            ProgressBar1.Visible = True
                            ProgressBar1.Minimum = 0
                            ' With n handles Maximum is n-1 and PerformStep runs before each
                            ' block, so the last step is clamped at Maximum; the later assignment
                            ' of Maximum keeps the bar full either way.
                            ProgressBar1.Maximum = partshandle.Length - 1
                            ProgressBar1.Value = 0
                            ProgressBar1.Step = 1
                            For i = 0 To partshandle.Length - 1
                                ProgressBar1.PerformStep()
                                BlockPAM = Activdoc.HandleToObject(partshandle(i))
                                vardynamicblockpropertiesBlPAM = BlockPAM.GetDynamicBlockProperties()

                                ' This compares the unscaled text with 200, as KeyDown does.
                                If CType(TextBox13.Text, Double) < 200 Then
                                    ' Unlike the single-block path, this floor is multiplied by
                                    ' MASHTAB, so MASHTAB 2 gives 0.0002.
                                    vardynamicblockpropertiesBlPAM(50).value = 0.0001 * MASHTAB
                                Else
                                    vardynamicblockpropertiesBlPAM(50).value = (TextBox13.Text * MASHTAB) / 1000
                                End If
                                BlockPAM.Update
                            Next i
                            ProgressBar1.Value = ProgressBar1.Maximum
                            ' The toast has its own Try so that a failure showing it still lets
                            ' the lines below restore the toolbar.
                            Try
                                ' rng.Next with equal bounds returns that bound, so the duration
                                ' is 2000 and the height below is 100.
                                Dim toast As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                                toast.Height = rng.Next(100, 100)
                                toast.Show()
                            Catch ex As Exception
                            End Try
                        End If
                        ' Runs after each multi-block pass, hiding the bar and resetting it for
                        ' the next run.
                        ProgressBar1.Visible = False
                        ToolStrip4.Visible = True
                        ProgressBar1.Value = 0
                    End If

                End If
            Catch ex As Exception
                ' On failure the toolbar comes back, but blocks updated before the failing one
                ' keep their new value.
                ProgressBar1.Visible = False
                ToolStrip4.Visible = True
                ProgressBar1.Value = 0
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Only Enter acts, and unlike TextChanged this handler does not check KOR100.
    ''' </summary>
    Private Sub TextBox13_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox13.KeyDown
        If e.KeyCode = Keys.Enter Then
            If koff = 0 Then
                Try
                    ' A single selected block gets nothing from Enter; only the multi-block pass
                    ' runs.
                    If kolBLOK = 1 Then
                    Else
                        Call CSIFRA(TextBox13)

                        Dim partshandle() As String = Obhandle.Split(CType("^", Char))
                        If partshandle.Length > 0 Then
                            ToolStrip4.Visible = False
                            ProgressBar1.Visible = True
                            ProgressBar1.Minimum = 0
                            ProgressBar1.Maximum = partshandle.Length - 1
                            ProgressBar1.Value = 0
                            ProgressBar1.Step = 1
                            For i = 0 To partshandle.Length - 1
                                ProgressBar1.PerformStep()
                                BlockPAM = Activdoc.HandleToObject(partshandle(i))
                                vardynamicblockpropertiesBlPAM = BlockPAM.GetDynamicBlockProperties()

                                ' A block whose property 23 holds either of these two values keeps
                                ' its old property 50 and is not updated.
                                If vardynamicblockpropertiesBlPAM(23).value <> "3. Ответвление" And vardynamicblockpropertiesBlPAM(23).value <> "6. Ответвление (без выноски провода)" Then
                                    ' Relies on VB's implicit conversion of the text to Double for
                                    ' the comparison.
                                    If TextBox13.Text < 200 Then
                                        vardynamicblockpropertiesBlPAM(50).value = 0.0001 * MASHTAB
                                    Else
                                        vardynamicblockpropertiesBlPAM(50).value = (TextBox13.Text * MASHTAB) / 1000
                                    End If
                                    BlockPAM.Update
                                End If
                            Next i
                            ProgressBar1.Value = ProgressBar1.Maximum
                            Try
                                Dim toast As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                                toast.Height = rng.Next(100, 100)
                                toast.Show()
                            Catch ex As Exception
                            End Try
                        End If
                        ProgressBar1.Visible = False
                        ToolStrip4.Visible = True
                        ProgressBar1.Value = 0
                    End If

                Catch ex As Exception
                    ProgressBar1.Visible = False
                    ToolStrip4.Visible = True
                    ProgressBar1.Value = 0
                End Try
            End If
        End If
    End Sub
End Class
