' The form moves a profile block in an open CAD drawing and keeps a linked marker block and the
' form's grid in step with it. The two toolbar buttons step the combo box selection forward and
' back. The Move button first checks the CAD session and document, then works on the BlockPAM
' block. It zooms around the block, shifts it up by the combo value divided by MASHv, and writes
' the resulting level back to TextBox5 and the grid. If OTMY is 1, it also moves or re-levels OTM,
' then re-selects the block the way each CAD ProgID needs.
Partial Public Class Механика_редактор_профиля
    Inherits System.Windows.Forms.Form

    Private Const DISTANCE As Integer = 10
    Public BlockPAM As Object
    Public Block1 As Object
    Public vardynamicblockpropertiesBlPAM As Object
    Public AcadApp As Object
    Private OTM As Object

    Private Sub ToolStripButton4_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton4.Click
        Try
            ' Advances the selection unless it is already on the last item.
            If ToolStripComboBox1.SelectedIndex < (ToolStripComboBox1.Items.Count - 1) Then
                ToolStripComboBox1.SelectedIndex = ToolStripComboBox1.SelectedIndex + 1
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton3_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton3.Click
        Try
            If Not ToolStripComboBox1.SelectedIndex = 0 Then
                ToolStripComboBox1.SelectedIndex = ToolStripComboBox1.SelectedIndex - 1
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        Try
            Dim k As Integer = 0
            ' If FunCADminus leaves k at 1, the handler stops before touching the drawing.
            Call Form1.FunCADminus(k, AcadApp)
            If k = 1 Then
                Exit Sub
            End If
            Try
                Механика.Activdoc99.Activate()
            Catch ex As Exception
                MsgBox("Профиль был закрыт!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End Try
            Try
                Dim InsertionPointS As Double() = New Double(2) {}
                Dim InsertionPointD As Double() = New Double(2) {}
                Dim InsertionPointS2 As Double() = New Double(2) {}
                Dim InsertionPointD2 As Double() = New Double(2) {}
                Dim Insertoperation = BlockPAM.InsertionPoint
                Try
                    ' The zoom window spans 10 units left and right of the block's insertion
                    ' point, and 5 units plus dynamic properties 5 and 7 below and above it. For
                    ' example, a point at (100, 50) with values 20 and 30 gives the corners (90,
                    ' 25) and (110, 85).
                    InsertionPointS2(0) = Insertoperation(0) - DISTANCE
                    InsertionPointS2(1) = Insertoperation(1) - 5 - CDbl(vardynamicblockpropertiesBlPAM(5).value)

                    InsertionPointD2(0) = Insertoperation(0) + DISTANCE
                    InsertionPointD2(1) = Insertoperation(1) + 5 + CDbl(vardynamicblockpropertiesBlPAM(7).value)

                    Механика.Activdoc99.Application.ZoomWindow(InsertionPointS2, InsertionPointD2)
                Catch ex As Exception
                End Try


                InsertionPointS(0) = Insertoperation(0)
                InsertionPointS(1) = Insertoperation(1)
                InsertionPointD(0) = InsertionPointS(0)
                ' Only Y changes, so the move shifts the block up by the combo value over MASHv. A
                ' value of 2 with MASHv at 0.1 moves it 20 units.
                InsertionPointD(1) = InsertionPointS(1) + CDbl(ToolStripComboBox2.Text) / MASHv

                BlockPAM.Move(InsertionPointS, InsertionPointD)

                BlockPAM.Update()

                Try
                    ' Converts the new Y back to a level by multiplying by MASHv and adding
                    ' TextBox18. With 100 in TextBox18, Y of 20 and MASHv of 0.1, the result is
                    ' "102.00".
                    TextBox5.Text = Format(CDbl(Механика.TextBox18.Text) + InsertionPointD(1) * MASHv, "0.00")
                    Механика.DataGridView2P(Nom, 12).Value = TextBox5.Text
                Catch ex As Exception
                End Try
                Try
                    If OTMY = 1 Then
                        Dim InsertionPointSotm As Double() = New Double(2) {}
                        ' InsertionPointS is reused for OTM's own point, so the Move call below
                        ' puts OTM's insertion point at the block's new point.
                        InsertionPointS = OTM.InsertionPoint

                        Dim vardynamicblockpropertiesOTM = OTM.GetDynamicBlockProperties
                        ' Dynamic property 4 picks the marker variant; each variant stores the new
                        ' Y in a different property.
                        If vardynamicblockpropertiesOTM(4).value = "1). Без бордюра" Then
                            OTM.Move(InsertionPointS, InsertionPointD)
                            vardynamicblockpropertiesOTM(2).value = InsertionPointD(1)
                        End If
                        If vardynamicblockpropertiesOTM(4).value = "5). С красными отметками" Then
                            vardynamicblockpropertiesOTM(18).value = InsertionPointD(1)
                        End If

                        OTM.Update()
                        Try
                            Механика.Activdoc99.ActiveSelectionSet.Select(3)
                        Catch ex As Exception
                        End Try
                        Try
                            Dim qa = OTM
                            Dim NoBut As String = "_UPDATEFIELD "
                            ' The handent expression lets _UPDATEFIELD find OTM by handle, so its
                            ' fields show the new values.
                            Dim NoBut1 As String = "(handent " + Chr(34) + qa.Handle + Chr(34) + ")"
                            NoBut = NoBut & NoBut1 & Chr(13)
                            Механика.Activdoc99.SendCommand(NoBut & Chr(13))
                        Catch ex As Exception
                        End Try

                        OTM.Update()
                    End If

                Catch ex As Exception
                End Try

                Try
                    Try
                        AcadApp.Update
                    Catch ex As Exception
                    End Try
                    Dim xxx As String
                    ' The handent expression feeds the _SELECT prompt, and the trailing returns
                    ' end that prompt.
                    xxx = "(handent " & Chr(34) & BlockPAM.Handle & Chr(34) & ")" & Chr(13)

                    ' Each CAD ProgID selects the block its own way; nanoCAD highlights it
                    ' directly instead of using a command.
                    If Form1.progIDstr = "AutoCAD.Application" Then
                        Механика.Activdoc99.SendCommand("_SELECT" & Chr(13) & xxx & vbCr)
                    End If
                    If Form1.progIDstr = "NanoCAD.Application" Then
                        BlockPAM.Highlight(True)
                    End If
                    If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                        Механика.Activdoc99.SendCommand(Chr(27) & Chr(27))
                        Механика.Activdoc99.SendCommand("_SELECT" & Chr(13) & xxx & vbCr)
                    End If
                Catch ex As Exception
                End Try


            Catch ex As Exception
                ' This message appears when any step that uses BlockPAM throws.
                MsgBox("Опора удалена!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End Try
            Try
                ' Random.Next with equal bounds always returns that bound, so the toast always
                ' gets 2000 and a height of 100.
                Dim toast As New ToastForm(rng.Next(2000, 2000), "Смотрите на профиль!!!") With {.Height = rng.Next(100, 100)}
                toast.Show()
            Catch
            End Try

        Catch ex As Exception
        End Try

    End Sub


End Class
