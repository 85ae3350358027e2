' Copies the text typed on the form into attributes of a block in a running CAD program, whenever
' the second text box changes. The handler first attaches to the running application over COM,
' using the ProgID that matches the current Svoistva mode. If that application is missing or busy,
' it clears and disables the three text boxes and stops. Otherwise it looks up the block by the
' handle in Obhandle and writes attribute text according to the block's effective name. For some
' blocks it then widens dynamic properties so the frame fits the longer label.
Imports System.Runtime.InteropServices

Partial Public Class Быстро
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every edit of TextBox2, and also when code assigns TextBox2.Text. Every call
    ''' reattaches to the CAD application, so nothing from an earlier call is reused.
    ''' </summary>
    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged
        Try
            Dim acadApp As Object = Nothing
            Dim acadDoc As Object = Nothing
            ' Mode 2 reads the ProgID from Кабель_основная and handles only the AutoCAD ProgID.
            ' Mode 1 reads it from Form1 and handles three programs. With any other mode or
            ' ProgID, acadApp and acadDoc stay Nothing.
            If Svoistva = 2 Then
                If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                    Try
                        ' GetActiveObject attaches to an instance already registered under this
                        ' ProgID and throws when none is running. Control then goes to the Catch
                        ' below instead of starting the program.
                        acadApp = Marshal.GetActiveObject(Кабель_основная.progIDstr)
                        acadDoc = acadApp.ActiveDocument
                        acadApp.Visible = True
                    Catch
                        ' The boxes are cleared and disabled, but Obhandle is kept here. Clearing
                        ' TextBox2 raises TextChanged again, so this handler runs once more before
                        ' Exit Sub is reached.
                        Me.Text = "Не запущен AutoCAD!!!"
                        TextBox1.Text = ""
                        TextBox2.Text = ""
                        TextBox3.Text = ""
                        TextBox1.Enabled = False
                        TextBox2.Enabled = False
                        TextBox3.Enabled = False
                        TextBox2.BackColor = Color.White
                        TextBox2.ForeColor = Color.Black
                        Exit Sub
                    End Try
                    Try
                        ' A non-quiescent application is treated as busy and nothing is written.
                        ' If the state query itself throws, the empty Catch lets execution go on
                        ' to the attribute update.
                        If acadApp.GetAcadState.IsQuiescent = False Then
                            Me.Text = "AutoCAD занят!!!"
                            TextBox1.Text = ""
                            TextBox2.Text = ""
                            TextBox3.Text = ""
                            TextBox1.Enabled = False
                            TextBox2.Enabled = False
                            TextBox3.Enabled = False
                            TextBox2.BackColor = Color.White
                            TextBox2.ForeColor = Color.Black
                            ' With Obhandle emptied, later TextChanged events skip the block
                            ' update until another part of the form sets a handle again.
                            Obhandle = ""
                            Exit Sub
                        End If

                    Catch ex As Exception

                    End Try
                End If
            End If


            ' The three ProgID checks are separate Ifs, so at most one matches a given string.
            ' Each branch has the same attach, error and busy logic, differing only in the caption
            ' text and the state call.
            If Svoistva = 1 Then
                If Form1.progIDstr = "AutoCAD.Application" Then
                    Try
                        acadApp = Marshal.GetActiveObject(Form1.progIDstr)
                        acadDoc = acadApp.ActiveDocument
                    Catch
                        Me.Text = "Не запущен AutoCAD!!!"
                        TextBox1.Text = ""
                        TextBox2.Text = ""
                        TextBox3.Text = ""
                        TextBox1.Enabled = False
                        TextBox2.Enabled = False
                        TextBox3.Enabled = False
                        TextBox2.BackColor = Color.White
                        TextBox2.ForeColor = Color.Black
                        Exit Sub
                    End Try
                    Try
                        If acadApp.GetAcadState.IsQuiescent = False Then
                            Me.Text = "AutoCAD занят!!!"
                            TextBox1.Text = ""
                            TextBox2.Text = ""
                            TextBox3.Text = ""
                            TextBox1.Enabled = False
                            TextBox2.Enabled = False
                            TextBox3.Enabled = False
                            TextBox2.BackColor = Color.White
                            TextBox2.ForeColor = Color.Black
                            Obhandle = ""
                            Exit Sub
                        End If

                    Catch ex As Exception

                    End Try
                End If
                If Form1.progIDstr = "NanoCAD.Application" Then
                    Try
                        acadApp = Marshal.GetActiveObject(Form1.progIDstr)
                        acadDoc = acadApp.ActiveDocument
                    Catch
                        Me.Text = "Не запущен NanoCAD!!!"
                        TextBox1.Text = ""
                        TextBox2.Text = ""
                        TextBox3.Text = ""
                        TextBox1.Enabled = False
                        TextBox2.Enabled = False
                        TextBox3.Enabled = False
                        TextBox2.BackColor = Color.White
                        TextBox2.ForeColor = Color.Black
                        Exit Sub
                    End Try
                    Try
                        ' This branch queries GetState, while the AutoCAD and BricsCAD branches
                        ' query GetAcadState.
                        If acadApp.GetState.IsQuiescent = False Then
                            Me.Text = "NanoCAD занят!!!"

                            TextBox1.Text = ""
                            TextBox2.Text = ""
                            TextBox3.Text = ""
                            TextBox1.Enabled = False
                            TextBox2.Enabled = False
                            TextBox3.Enabled = False
                            TextBox2.BackColor = Color.White
                            TextBox2.ForeColor = Color.Black
                            Obhandle = ""
                            Exit Sub
                        End If

                    Catch ex As Exception

                    End Try
                End If
                If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                    Try
                        acadApp = Marshal.GetActiveObject(Form1.progIDstr)
                        acadDoc = acadApp.ActiveDocument
                    Catch
                        Me.Text = "Не запущен BricsCAD!!!"
                        TextBox1.Text = ""
                        TextBox2.Text = ""
                        TextBox3.Text = ""
                        TextBox1.Enabled = False
                        TextBox2.Enabled = False
                        TextBox3.Enabled = False
                        TextBox2.BackColor = Color.White
                        TextBox2.ForeColor = Color.Black
                        Exit Sub
                    End Try
                    Try
                        If acadApp.GetAcadState.IsQuiescent = False Then
                            Me.Text = "BricsCAD занят!!!"
                            TextBox1.Text = ""
                            TextBox2.Text = ""
                            TextBox3.Text = ""
                            TextBox1.Enabled = False
                            TextBox2.Enabled = False
                            TextBox3.Enabled = False
                            TextBox2.BackColor = Color.White
                            TextBox2.ForeColor = Color.Black
                            Obhandle = ""
                            Exit Sub
                        End If
                    Catch ex As Exception

                    End Try
                End If
            End If


            ' An empty handle means no block is targeted. If no branch above attached, acadDoc is
            ' Nothing and the late-bound call below throws into the Catch, so nothing changes.
            If Obhandle <> "" Then
                Try
                    ' GetAttributes and GetDynamicBlockProperties return arrays in the block
                    ' definition's order. Every ATR(n) and DYN(n) index below is therefore tied to
                    ' that order, and reordering the block definition shifts them.
                    Dim block As Object = acadDoc.HandleToObject(Obhandle)
                    Dim ATR As Object = block.GetAttributes
                    Dim DYN As Object = block.GetDynamicBlockProperties
                    ' EffectiveName gives the definition name even for dynamic block references.
                    ' The name checks are independent Ifs, so only the branch whose name matches
                    ' writes anything.
                    If block.EffectiveName = "Кабельная линия" Then
                        ATR(0).TextString = TextBox1.Text
                        block.Update()
                    End If
                    If block.EffectiveName = "Труба" Then

                        ' %%C is the AutoCAD control code that draws a diameter sign, so a typed Ø
                        ' is stored in that form.
                        ATR(3).TextString = TextBox1.Text.Replace("Ø", "%%C")
                        Try
                            ' The DYN(5) value decides which second attribute is measured: ATR(5)
                            ' normally, or ATR(7) for the variant named in the string.
                            If (DYN(5).value) <> "4) С футляром d710" Then
                                ' The X gap between the insertion point and the alignment point of
                                ' an aligned attribute measures how far its text extends. The
                                ' larger gap, doubled, becomes the width. For example, X1 = 12.5
                                ' and X2 = 8 give DYN(27) = 25 and DYN(33) = 12.5.
                                Dim X1 As Double = Math.Abs(ATR(3).InsertionPoint(0) - ATR(3).TextAlignmentPoint(0))
                                Dim X2 As Double = 0
                                ' The second attribute is measured only when
                                ' Кабель_основная.progIDstr is the AutoCAD ProgID. Otherwise X2
                                ' stays 0 and ATR(3) alone sets the width.
                                If Кабель_основная.progIDstr = "AutoCAD.Application" Then X2 = Math.Abs(ATR(5).InsertionPoint(0) - ATR(5).TextAlignmentPoint(0))
                                If X1 > X2 Then
                                    DYN(27).value = X1 * 2
                                    ' DYN(33) is computed from the value read back from DYN(27),
                                    ' not from X1 directly, so it follows whatever the block
                                    ' actually stored.
                                    DYN(33).value = DYN(27).value / 2
                                Else
                                    DYN(27).value = X2 * 2
                                    DYN(33).value = DYN(27).value / 2
                                End If
                            Else
                                Dim X1 As Double = Math.Abs(ATR(3).InsertionPoint(0) - ATR(3).TextAlignmentPoint(0))

                                Dim X2 As Double = 0
                                If Кабель_основная.progIDstr = "AutoCAD.Application" Then X2 = Math.Abs(ATR(7).InsertionPoint(0) - ATR(7).TextAlignmentPoint(0))


                                If X1 > X2 Then
                                    DYN(27).value = X1 * 2
                                    DYN(33).value = DYN(27).value / 2
                                Else
                                    DYN(27).value = X2 * 2
                                    DYN(33).value = DYN(27).value / 2
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                        ' Update sits outside the inner Try, so the new text is redrawn even when
                        ' resizing the dynamic properties fails.
                        block.Update()
                    End If
                    If block.EffectiveName = "Муфта" Then
                        ATR(5).TextString = TextBox2.Text
                        block.Update()
                    End If
                    If block.EffectiveName = "ГНБ" Then
                        ' Only this variant gets new attribute text, built from both boxes joined
                        ' by the MText paragraph break. The other variants only have their width
                        ' recalculated below.
                        If DYN(13).value = "7) Кривое ГНБ" Then
                            ATR(5).TextString = TextBox1.Text & "\P" & TextBox2.Text
                        Else
                        End If

                        Try
                            ' ATR(6) is always the first measured attribute. The variant in
                            ' DYN(13) picks the second one: ATR(8) for one pass, ATR(9) for two,
                            ' and the attribute at index DISTANCE for three. Each variant writes
                            ' DYN(60) and half of it into DYN(62).
                            If DYN(13).value = "1) ГНБ 1 прокол" Or DYN(13).value = "4) ГШБ 1 прокол" Then
                                Dim X1 As Double = Math.Abs(ATR(6).InsertionPoint(0) - ATR(6).TextAlignmentPoint(0))
                                Dim X2 As Double = Math.Abs(ATR(8).InsertionPoint(0) - ATR(8).TextAlignmentPoint(0))
                                If X1 > X2 Then
                                    DYN(60).value = X1 * 2
                                    DYN(62).value = DYN(60).value / 2
                                Else
                                    DYN(60).value = X2 * 2
                                    DYN(62).value = DYN(60).value / 2
                                End If
                            End If

                            If DYN(13).value = "2) ГНБ 2 прокола" Or DYN(13).value = "5) ГШБ 2 прокола" Then
                                Dim X1 As Double = Math.Abs(ATR(6).InsertionPoint(0) - ATR(6).TextAlignmentPoint(0))
                                Dim X2 As Double = Math.Abs(ATR(9).InsertionPoint(0) - ATR(9).TextAlignmentPoint(0))
                                If X1 > X2 Then
                                    DYN(60).value = X1 * 2
                                    DYN(62).value = DYN(60).value / 2
                                Else
                                    DYN(60).value = X2 * 2
                                    DYN(62).value = DYN(60).value / 2
                                End If
                            End If
                            If DYN(13).value = "3) ГНБ 3 прокола" Or DYN(13).value = "6) ГШБ 3 прокола" Then
                                Dim X1 As Double = Math.Abs(ATR(6).InsertionPoint(0) - ATR(6).TextAlignmentPoint(0))
                                Dim X2 As Double = Math.Abs(ATR(DISTANCE).InsertionPoint(0) - ATR(DISTANCE).TextAlignmentPoint(0))
                                If X1 > X2 Then
                                    DYN(60).value = X1 * 2
                                    DYN(62).value = DYN(60).value / 2
                                Else
                                    DYN(60).value = X2 * 2
                                    DYN(62).value = DYN(60).value / 2
                                End If
                            End If
                            ' The curved variant measures only ATR(6). For example, a gap of 5
                            ' sets DYN(60) to 10 and DYN(62) to 5.
                            If DYN(13).value = "7) Кривое ГНБ" Then
                                Dim X2 As Double = Math.Abs(ATR(6).InsertionPoint(0) - ATR(6).TextAlignmentPoint(0))
                                DYN(60).value = X2 * 2
                                DYN(62).value = DYN(60).value / 2
                            End If
                        Catch ex As Exception
                        End Try

                        block.Update()
                    End If
                    If block.EffectiveName = "Блок_Опора_Нилед" Then
                        ' {\L...} underlines the first box's text, and \P moves the second box's
                        ' text to a new line in the multiline attribute.
                        ATR(1).TextString = "{\L" & TextBox1.Text & "}\P" & TextBox2.Text
                        block.Update()
                    End If
                    If block.EffectiveName = "Опора ВЛ" Then
                        ATR(1).TextString = "{\L" & TextBox1.Text & "}\P" & TextBox2.Text
                        block.Update()
                    End If
                    If block.EffectiveName = "Кабель" Then
                        ' Only the variant whose DYN(8) value equals this string is edited. For
                        ' any other value the block is left untouched and not updated.
                        If DYN(8).value = "5). С трубой" Then
                            ATR(1).TextString = TextBox2.Text
                            Try
                                ' Width here comes from ATR(0) and the freshly written ATR(1). The
                                ' doubled maximum goes into DYN(12) and its half into DYN(30).
                                Dim X1 As Double = Math.Abs(ATR(0).InsertionPoint(0) - ATR(0).TextAlignmentPoint(0))
                                Dim X2 As Double = 0
                                X2 = Math.Abs(ATR(1).InsertionPoint(0) - ATR(1).TextAlignmentPoint(0))
                                If X1 > X2 Then
                                    DYN(12).value = X1 * 2
                                    DYN(30).value = DYN(12).value / 2
                                Else
                                    DYN(12).value = X2 * 2
                                    DYN(30).value = DYN(12).value / 2
                                End If
                            Catch ex As Exception
                            End Try
                            block.Update()
                        End If
                    End If
                    ' Same sizing scheme as the cable-with-pipe case, but the width goes into
                    ' DYN(7) and the half into DYN(17).
                    If block.EffectiveName = "Плита" Then
                        ATR(1).TextString = TextBox2.Text
                        Try
                            Dim X1 As Double = Math.Abs(ATR(0).InsertionPoint(0) - ATR(0).TextAlignmentPoint(0))
                            Dim X2 As Double = 0
                            X2 = Math.Abs(ATR(1).InsertionPoint(0) - ATR(1).TextAlignmentPoint(0))
                            If X1 > X2 Then
                                DYN(7).value = X1 * 2
                                DYN(17).value = DYN(7).value / 2
                            Else
                                DYN(7).value = X2 * 2
                                DYN(17).value = DYN(7).value / 2
                            End If
                        Catch ex As Exception
                        End Try
                        block.Update()
                    End If
                    ' This block and the next three take only TextBox2 into ATR(1), with no
                    ' resizing.
                    If block.EffectiveName = "Для точки" Then

                        ATR(1).TextString = TextBox2.Text
                        block.Update()
                    End If
                    If block.EffectiveName = "Обозначение" Then

                        ATR(1).TextString = TextBox2.Text
                        block.Update()
                    End If
                    If block.EffectiveName = "Блок_Квадрат_Нилед" Then

                        ATR(1).TextString = TextBox2.Text

                        block.Update()
                    End If
                    If block.EffectiveName = "Блок_Круг_Нилед" Then

                        ATR(1).TextString = TextBox2.Text

                        block.Update()
                    End If
                Catch ex As Exception
                End Try
            End If

        Catch ex As Exception
        End Try
    End Sub

End Class
