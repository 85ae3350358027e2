' Refreshes one or several blocks in the drawing of the CAD application whose ProgID is held in
' progIDstr. For a single block it works on BlockPAM and the attribute and dynamic property arrays
' already held in the form fields. For several blocks it splits Obhandle into handles and reloads
' those same fields for each block in turn. Each block gets its "L" length text rewritten, its
' text heights set from RAZopora and RAZprovod, and dynamic properties 9 and 7 sized from the
' wider of attributes 0 and 5, and then Update is called. Because the fields are shared, after a
' batch they refer to the last block loaded.
Imports System
Imports System.Data.OleDb
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports System.Management
Imports System.Net.Mail
Imports System.Math
Imports System.Windows.Forms
Imports System.Runtime.InteropServices.Marshal
Imports System.Security.Cryptography
Imports System.Threading.Thread
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Xml.Serialization
Imports System.Data.SQLite

Partial Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' kolBLOK equal to 1 selects the single-block path, and any other value takes the batch path
    ''' over Obhandle. Most steps have their own empty Catch, so one failing step does not stop the
    ''' next, and anything else ends silently in the outer Catch.
    ''' </summary>
    Private Sub ToolStripMenuItem25_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem25.Click
        Try
            If kolBLOK = 1 Then
                'если в блоке есть атрибут "L" то обновляем его текст
                Try
                    ' The length comes from dynamic property 0 divided by MASHTAB, formatted to
                    ' one decimal with a comma turned into a dot: 12340 with MASHTAB 1000 gives
                    ' 12.34, written as "L= 12.3 м". Under the NanoCAD ProgID it is always
                    ' written, under the AutoCAD ProgID only when attribute 15 holds "1", and
                    ' under any other ProgID it is left alone.
                    If progIDstr = "NanoCAD.Application" Then 'NanoCAD
                        varAttributesBlPAM(5).TextString = "L= " & Format(CDbl(vardynamicblockpropertiesBlPAM(0).value) / MASHTAB, "0.0").Replace(",", ".") & " м"

                    End If
                    If progIDstr = "AutoCAD.Application" Then 'AutoCAD
                        If (varAttributesBlPAM(15).TextString = "1") Then
                            varAttributesBlPAM(5).TextString = "L= " & Format(CDbl(vardynamicblockpropertiesBlPAM(0).value) / MASHTAB, "0.0").Replace(",", ".") & " м"
                        End If
                    End If
                Catch oEx As Exception
                End Try
                'высота основного текста командой РТ
                Try
                    ' CDbl throws on non-numeric text, and the empty Catch then leaves the
                    ' remaining heights unchanged.
                    varAttributesBlPAM(1).Height = CDbl(RAZopora)
                    varAttributesBlPAM(0).Height = CDbl(RAZprovod)
                    varAttributesBlPAM(5).Height = CDbl(RAZprovod)
                Catch oEx As Exception
                End Try
                Try
                    ' Mirrors the current height values into the toolbar boxes.
                    ToolStripTextBox2.Text = RAZopora
                    ToolStripTextBox4.Text = RAZprovod


                Catch oEx As Exception
                End Try
                'вычисляем ширину фразы
                Try
                    Dim shirFraz As Double = 0
                    Dim shirL As Double = 0
                    If progIDstr = "NanoCAD.Application" Or progIDstr = "AutoCAD.Application" Then
                        ' Each text's width is the straight distance between its insertion point
                        ' and alignment point over X and Y: insertion (0,0) and alignment (3,4)
                        ' give 5.
                        shirFraz = Math.Sqrt((varAttributesBlPAM(0).InsertionPoint(0) - varAttributesBlPAM(0).TextAlignmentPoint(0)) * (varAttributesBlPAM(0).InsertionPoint(0) - varAttributesBlPAM(0).TextAlignmentPoint(0)) + (varAttributesBlPAM(0).InsertionPoint(1) - varAttributesBlPAM(0).TextAlignmentPoint(1)) * (varAttributesBlPAM(0).InsertionPoint(1) - varAttributesBlPAM(0).TextAlignmentPoint(1)))
                        shirL = Math.Sqrt((varAttributesBlPAM(5).InsertionPoint(0) - varAttributesBlPAM(5).TextAlignmentPoint(0)) * (varAttributesBlPAM(5).InsertionPoint(0) - varAttributesBlPAM(5).TextAlignmentPoint(0)) + (varAttributesBlPAM(5).InsertionPoint(1) - varAttributesBlPAM(5).TextAlignmentPoint(1)) * (varAttributesBlPAM(5).InsertionPoint(1) - varAttributesBlPAM(5).TextAlignmentPoint(1)))
                    End If
                    ' Only the X difference is used here, so a text that is not horizontal
                    ' measures shorter than its true length.
                    If progIDstr = "BricscadApp.AcadApplication" Then
                        shirFraz = Abs(varAttributesBlPAM(0).InsertionPoint(0) - varAttributesBlPAM(0).TextAlignmentPoint(0))
                        shirL = Abs(varAttributesBlPAM(5).InsertionPoint(0) - varAttributesBlPAM(5).TextAlignmentPoint(0))

                    End If
                    'проверка на скрытие атрибута L
                    If varAttributesBlPAM(0).invisible = True And varAttributesBlPAM(5).invisible = True Then
                        ' If both texts are hidden, a fixed width of 15 is used for each, giving
                        ' property 9 = 30 and property 7 = 15. If only one is hidden, its width
                        ' becomes 0 and only the visible text counts.
                        shirFraz = 15
                        shirL = 15
                    Else
                        If varAttributesBlPAM(0).invisible = True Then
                            shirFraz = 0
                        End If
                        If varAttributesBlPAM(5).invisible = True Then
                            shirL = 0
                        End If

                    End If
                    'находим большую величину
                    If shirFraz > shirL Then
                        ' Property 9 gets twice the larger width and property 7 half of property
                        ' 9, which equals the larger width: widths 5 and 2 give 10 and 5. Equal
                        ' widths take the Else branch with the same result.
                        vardynamicblockpropertiesBlPAM(9).value = shirFraz * 2
                        vardynamicblockpropertiesBlPAM(7).value = vardynamicblockpropertiesBlPAM(9).value / 2
                    Else
                        vardynamicblockpropertiesBlPAM(9).value = shirL * 2
                        vardynamicblockpropertiesBlPAM(7).value = vardynamicblockpropertiesBlPAM(9).value / 2
                    End If
                    'меняем ширину PERPENDICULARWIDTH_X1
                    If shirFraz > shirL Then
                        vardynamicblockpropertiesBlPAM(9).value = shirFraz * 2
                        vardynamicblockpropertiesBlPAM(7).value = vardynamicblockpropertiesBlPAM(9).value / 2
                    Else
                        vardynamicblockpropertiesBlPAM(9).value = shirL * 2
                        vardynamicblockpropertiesBlPAM(7).value = vardynamicblockpropertiesBlPAM(9).value / 2
                    End If
                Catch oEx As Exception
                End Try
                ' Update sits outside the inner Try blocks, so a failure here goes to the outer
                ' Catch and no notice is shown.
                BlockPAM.Update()
                Try
                    ' A failure while building or showing the success notice is ignored.
                    Dim toast As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                    toast.Height = rng.Next(100, 100)
                    With toast
                        .Show()
                    End With
                Catch oEx As Exception
                End Try
            Else

                'запускаем массовое действие если выделено больше
                Try
                    Dim h As Integer = 0
                    Dim failed As Integer = 0
                    ' Handles are separated by "^". Split returns at least one element, so this
                    ' Length check passes even for an empty Obhandle, and the loop then runs once
                    ' with an empty handle. A Nothing Obhandle throws and lands in the Catch
                    ' below.
                    Dim Obhandleb() As String = Obhandle.Split("^")

                    If Obhandleb.Length > 0 Then
                        ' The toolbar is swapped for the progress bar during the batch. The
                        ' statements after this Try swap them back even when the batch ends early.
                        ToolStrip4.Visible = False
                        ProgressBar1.Visible = True
                        ProgressBar1.Minimum = 0
                        ' Maximum is one less than the handle count, while PerformStep runs once
                        ' per handle, so the last step is clamped at Maximum: 3 handles give
                        ' Maximum 2 and values 1, 2, 2.
                        ProgressBar1.Maximum = Obhandleb.Length - 1
                        ProgressBar1.Value = 0
                        ProgressBar1.Step = 1
                        For i = 0 To Obhandleb.Length - 1
                            ProgressBar1.PerformStep()

                            ' This lookup and the two array loads below are inside a per-block
                            ' Try. A bad handle skips only that block and is counted.
                            Try
                            ' Loading the block and its two arrays overwrites the shared form
                            ' fields, so every later step in this pass works on this block's
                            ' objects.
                            BlockPAM = Activdoc.HandleToObject(Obhandleb(i))

                            'Атрибуты блока
                            varAttributesBlPAM = BlockPAM.GetAttributes
                            'Динамические свойства блока
                            vardynamicblockpropertiesBlPAM = BlockPAM.GetDynamicBlockProperties
                            'если в блоке есть атрибут "L" то обновляем его текст
                            Try
                                ' This is the same length text rule as the single-block path,
                                ' applied to the block just loaded.
                                If progIDstr = "NanoCAD.Application" Then 'NanoCAD
                                    varAttributesBlPAM(5).TextString = "L= " & Format(CDbl(vardynamicblockpropertiesBlPAM(0).value) / MASHTAB, "0.0").Replace(",", ".") & " м"

                                End If
                                If progIDstr = "AutoCAD.Application" Then 'AutoCAD
                                    If (varAttributesBlPAM(15).TextString = "1") Then
                                        varAttributesBlPAM(5).TextString = "L= " & Format(CDbl(vardynamicblockpropertiesBlPAM(0).value) / MASHTAB, "0.0").Replace(",", ".") & " м"
                                    End If
                                End If
                            Catch oEx As Exception
                            End Try
                            'высота основного текста командой РТ
                            Try
                                ' If a height conversion throws, the remaining heights of this
                                ' block stay as they were, but the block is still updated.
                                varAttributesBlPAM(1).Height = CDbl(RAZopora)
                                varAttributesBlPAM(0).Height = CDbl(RAZprovod)
                                varAttributesBlPAM(5).Height = CDbl(RAZprovod)
                            Catch oEx As Exception
                            End Try
                            Try
                                ' h limits the toolbar update to the first block that reaches this
                                ' step. The values do not change inside the loop.
                                If h = 0 Then
                                    ToolStripTextBox2.Text = RAZopora
                                    ToolStripTextBox4.Text = RAZprovod
                                    h = 1
                                End If
                            Catch oEx As Exception
                            End Try
                            'вычисляем ширину фразы
                            Try
                                Dim shirFraz As Double = 0
                                Dim shirL As Double = 0
                                ' These are the same width rules as the single-block path. The
                                ' BricsCAD ProgID uses the X difference only, and any other ProgID
                                ' leaves both widths at 0 unless a text is hidden.
                                If progIDstr = "NanoCAD.Application" Or progIDstr = "AutoCAD.Application" Then 'NanoCAD
                                    shirFraz = Math.Sqrt((varAttributesBlPAM(0).InsertionPoint(0) - varAttributesBlPAM(0).TextAlignmentPoint(0)) * (varAttributesBlPAM(0).InsertionPoint(0) - varAttributesBlPAM(0).TextAlignmentPoint(0)) + (varAttributesBlPAM(0).InsertionPoint(1) - varAttributesBlPAM(0).TextAlignmentPoint(1)) * (varAttributesBlPAM(0).InsertionPoint(1) - varAttributesBlPAM(0).TextAlignmentPoint(1)))
                                    shirL = Math.Sqrt((varAttributesBlPAM(5).InsertionPoint(0) - varAttributesBlPAM(5).TextAlignmentPoint(0)) * (varAttributesBlPAM(5).InsertionPoint(0) - varAttributesBlPAM(5).TextAlignmentPoint(0)) + (varAttributesBlPAM(5).InsertionPoint(1) - varAttributesBlPAM(5).TextAlignmentPoint(1)) * (varAttributesBlPAM(5).InsertionPoint(1) - varAttributesBlPAM(5).TextAlignmentPoint(1)))
                                End If
                                If progIDstr = "BricscadApp.AcadApplication" Then 'BricsCAD
                                    shirFraz = Abs(varAttributesBlPAM(0).InsertionPoint(0) - varAttributesBlPAM(0).TextAlignmentPoint(0))
                                    shirL = Abs(varAttributesBlPAM(5).InsertionPoint(0) - varAttributesBlPAM(5).TextAlignmentPoint(0))

                                End If

                                'проверка на скрытие атрибута L
                                If varAttributesBlPAM(0).invisible = True And varAttributesBlPAM(5).invisible = True Then
                                    ' With both texts hidden the widths are fixed at 15, so
                                    ' property 9 becomes 30 and property 7 becomes 15.
                                    shirFraz = 15
                                    shirL = 15
                                Else
                                    If varAttributesBlPAM(0).invisible = True Then
                                        shirFraz = 0
                                    End If
                                    If varAttributesBlPAM(5).invisible = True Then
                                        shirL = 0
                                    End If

                                End If
                                'находим большую величину
                                If shirFraz > shirL Then
                                    ' Property 7 ends equal to the larger width and property 9 to
                                    ' twice it. If the property array has fewer than ten entries,
                                    ' the Catch skips the sizing, but the block is still updated.
                                    vardynamicblockpropertiesBlPAM(9).value = shirFraz * 2
                                    vardynamicblockpropertiesBlPAM(7).value = vardynamicblockpropertiesBlPAM(9).value / 2
                                Else
                                    vardynamicblockpropertiesBlPAM(9).value = shirL * 2
                                    vardynamicblockpropertiesBlPAM(7).value = vardynamicblockpropertiesBlPAM(9).value / 2
                                End If
                                'меняем ширину PERPENDICULARWIDTH_X1
                                If shirFraz > shirL Then
                                    vardynamicblockpropertiesBlPAM(9).value = shirFraz * 2
                                    vardynamicblockpropertiesBlPAM(7).value = vardynamicblockpropertiesBlPAM(9).value / 2
                                Else
                                    vardynamicblockpropertiesBlPAM(9).value = shirL * 2
                                    vardynamicblockpropertiesBlPAM(7).value = vardynamicblockpropertiesBlPAM(9).value / 2
                                End If
                            Catch oEx As Exception
                            End Try
                            ' An exception here skips only this block and is counted.
                            BlockPAM.Update()
                            Catch blockEx As Exception
                                ' failed counts blocks whose lookup, array loading or Update
                                ' threw. Errors swallowed by the inner Try blocks are not counted,
                                ' so such a block still counts as done.
                                failed += 1
                            End Try
                        Next
                        ' This sets the bar full after the loop, whatever value the stepping
                        ' reached.
                        ProgressBar1.Value = ProgressBar1.Maximum
                        ' The failure count is shown in a modal message before the success notice,
                        ' so the notice appears only after the message is closed.
                        If failed > 0 Then
                            MessageBox.Show("Не удалось обработать блоков: " & failed.ToString())
                        End If
                        Try
                            Dim toast As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                            toast.Height = rng.Next(100, 100)
                            With toast
                                .Show()
                            End With
                        Catch oEx As Exception
                        End Try
                    End If
                Catch oEx As Exception
                End Try
                ' This restores the toolbar and resets the bar. It runs after the batch's Try, so
                ' it also runs when that Try ended early.
                ProgressBar1.Visible = False
                ToolStrip4.Visible = True
                ProgressBar1.Value = 0
            End If
        Catch exx As Exception
        End Try
    End Sub


End Class
