' Fills a context menu for TextBox6 with choices stored in a custom summary property of the active
' drawing in a running CAD application, then applies the chosen one. The mouse-down handler
' attaches over COM to the application named by progIDstr and stores it in the shared AcadApp and
' Activdoc fields, returning early if it cannot attach or the application is busy. The
' item-clicked handler writes the picked text into the fifth attribute of BlockPAM, or of every
' block whose handle is listed in Obhandle, and moves each block to the layer named in ComboBox5.
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports System.Data.SQLite

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    Private Sub TextBox6_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox6.MouseDown
        Try
            ' Clearing first keeps items from earlier openings from piling up; any later failure
            ' is swallowed and leaves the menu partly or fully empty.
            ContextMenuStrip101.Items.Clear()

            If progIDstr = "AutoCAD.Application" Then
                Try
                    ' GetActiveObject only attaches to an instance that is already running; if
                    ' there is none, the handler returns with no items.
                    AcadApp = Marshal.GetActiveObject(progIDstr)
                    Activdoc = AcadApp.ActiveDocument
                    AcadApp.Visible = True ' КОСТЫЛЬ
                Catch ex As Exception
                    Return
                End Try
                Try
                    ' A busy application is left alone and the menu stays empty; if the state
                    ' query itself throws, the check is skipped and work goes on.
                    If (AcadApp.GetAcadState.IsQuiescent = False) Then
                        Return
                    End If
                Catch ex As Exception
                End Try
            End If

            If progIDstr = "NanoCAD.Application" Then
                Try
                    AcadApp = Marshal.GetActiveObject(progIDstr)
                    Activdoc = AcadApp.ActiveDocument
                    AcadApp.Visible = True ' КОСТЫЛЬ
                Catch ex As Exception
                    Return
                End Try
                Try
                    ' NanoCAD is asked through GetState rather than GetAcadState.
                    If (AcadApp.GetState.IsQuiescent = False) Then
                        Return
                    End If
                Catch ex As Exception
                End Try
            End If
            If progIDstr = "BricscadApp.AcadApplication" Then
                Try
                    AcadApp = Marshal.GetActiveObject(progIDstr)
                    Activdoc = AcadApp.ActiveDocument

                Catch ex As Exception
                    Return
                End Try
                Try
                    If (AcadApp.GetAcadState.IsQuiescent = False) Then
                        Return
                    End If
                Catch ex As Exception
                End Try
            End If

            ' When progIDstr matches none of the three names, Activdoc keeps whatever value it was
            ' given earlier.
            Dim sOb As String
            Dim sArrOb() As String
            sOb = ""
            Activdoc.SummaryInfo.GetCustomByKey("Построение_TALRIVIO", sOb)
            ' Entries are separated by "$" and their fields by "^", and the second field becomes
            ' the menu text, so "a^Wall$b^Floor" yields Wall and Floor; an entry without "^"
            ' throws at sArr(1) and stops the loop.
            sArrOb = sOb.Split("$")
            For i As Integer = 0 To sArrOb.Length - 1
                Dim sArr() As String
                sArr = sArrOb(i).Split("^")
                ContextMenuStrip101.Items.Add(sArr(1))
            Next


        Catch ex As Exception

        End Try
    End Sub
    Private Sub ContextMenuStrip101_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuStrip101.ItemClicked

        Try
            TextBox6.Text = e.ClickedItem.Text


            ' With a single block nothing happens unless koff is 0.
            If kolBLOK = 1 Then ' Один блок
                If koff = 0 Then
                    varAttributesBlPAM(4).TextString = TextBox6.Text
                    ' Меняем слой
                    Try
                        ' The layer is added first so it exists before assignment, with commas
                        ' turned into dots; if Add fails, the assignment is tried alone and errors
                        ' are ignored.
                        Dim newLayer As Object = Activdoc.Layers.Add(ComboBox5.Text.Replace(",", "."))
                        BlockPAM.Layer = ComboBox5.Text.Replace(",", ".")
                    Catch ex1 As Exception
                        Try
                            BlockPAM.Layer = ComboBox5.Text.Replace(",", ".")
                        Catch
                        End Try
                    End Try
                    BlockPAM.Update()
                End If
            Else
                Dim hand() As String
                ' Split always returns at least one element, so this test passes even when
                ' Obhandle is empty.
                hand = Obhandle.Split("^")
                If hand.Length > 0 Then

                    ToolStrip4.Visible = False
                    ProgressBar1.Visible = True

                    ProgressBar1.Minimum = 0
                    ' PerformStep runs once per handle but stops at Maximum, so three handles give
                    ' values 1, 2, 2.
                    ProgressBar1.Maximum = hand.Length - 1
                    ProgressBar1.Value = 0
                    ProgressBar1.Step = 1

                    For i As Integer = 0 To hand.Length - 1
                        ProgressBar1.PerformStep()
                        ' The shared BlockPAM and varAttributesBlPAM are overwritten and refer to
                        ' the last block afterwards.
                        BlockPAM = Activdoc.HandleToObject(hand(i))
                        varAttributesBlPAM = BlockPAM.GetAttributes()
                        varAttributesBlPAM(4).TextString = TextBox6.Text
                        ' Меняем слой
                        Try
                            Dim newLayer As Object = Activdoc.Layers.Add(ComboBox5.Text.Replace(",", "."))
                            BlockPAM.Layer = ComboBox5.Text.Replace(",", ".")
                        Catch ex1 As Exception

                            Try
                                BlockPAM.Layer = ComboBox5.Text.Replace(",", ".")
                            Catch
                            End Try
                        End Try

                        BlockPAM.Update()
                    Next
                    ProgressBar1.Value = ProgressBar1.Maximum
                    Try
                        ' Next(2000, 2000) returns 2000 because the bounds are equal, and the same
                        ' holds for the height of 100.
                        Dim frm As ToastForm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                        frm.Height = rng.Next(100, 100)
                        frm.Show()
                    Catch ex1 As Exception
                    End Try
                End If

                ProgressBar1.Visible = False
                ToolStrip4.Visible = True
                ProgressBar1.Value = 0
            End If
        Catch ex As Exception
            ' Blocks already changed before a failure stay changed; only the UI is restored.
            ProgressBar1.Visible = False
            ToolStrip4.Visible = True
            ProgressBar1.Value = 0
            MsgBox("Команда не выполнена: " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

End Class
