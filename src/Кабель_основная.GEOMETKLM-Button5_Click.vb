' Maps the cable-layout controls on this form onto the indexed dynamic properties of the block
' held in BlockPAM. GEOMETKLM reads which extra lines are enabled (CheckBox12, CheckBox11) and
' which lines carry fiber (CheckBox9, CheckBox10, CheckBox8). From these it picks a layout label,
' spacing values, fiber offsets and 0/1 flip flags. Each checkbox handler and Button5's click
' first adjust which dependent controls are visible. They then call GEOMETKLM followed by
' BlockPAM.Update() only when koff is 0, and finally Proverca only when SvoistvIZM is 0, each step
' in its own Try so that a failure in one does not skip the next.
Imports Newtonsoft.Json
Imports System.Environment

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

#Region "Переменные"
    ''' <summary>
    ''' Late-bound block object; GEOMETKLM only writes its properties, and the handlers call Update
    ''' on it afterwards so the changes take effect.
    ''' </summary>
    Public BlockPAM As Object
    ''' <summary>
    ''' Late-bound property collection addressed by position (8, 13, 15, 24, 26, 32, 38, 40, 41), so
    ''' each index must match the block's property order; every write goes through .value.
    ''' </summary>
    Public vardynamicblockpropertiesBlPAM As Object

#End Region

#Region "ГЕОМЕТКЛКМ"
    Private Sub GEOMETKLM()
        Try
            ' When entry 38 of svoistva is "15) Точка", no property is touched at all.
            If svoistva(38) = "15) Точка" Then
            Else
                ' Neither extra line is enabled, so only the single-line labels apply, chosen by
                ' CheckBox10 alone.
                If Not CheckBox12.Checked And Not CheckBox11.Checked Then
                    If Not CheckBox10.Checked Then
                        vardynamicblockpropertiesBlPAM(8).value = "1) 1 Линия"
                    Else
                        vardynamicblockpropertiesBlPAM(8).value = "2) 1 Линия с ВОЛС"
                        ' Flip flags invert the Tag: Tag "1" writes 0 and any other Tag writes 1;
                        ' slots 15, 40 and 41 all use this same mapping with their own button.
                        If Button5.Tag = "1" Then
                            vardynamicblockpropertiesBlPAM(15).value = CShort(0)
                        Else
                            vardynamicblockpropertiesBlPAM(15).value = CShort(1)
                        End If
                        ' Dots become commas before CDbl, which parses with the current culture,
                        ' so "12.5" is read as 12.5 only where comma is the decimal separator. A
                        ' non-numeric text throws here and the outer Catch ends the method,
                        ' leaving the label already set on index 8.
                        vardynamicblockpropertiesBlPAM(13).value = CDbl(TextBox18.Text.Replace(".", ","))
                    End If
                End If
                ' And binds tighter than Or, so this is true when exactly one of CheckBox12 and
                ' CheckBox11 is checked.
                If CheckBox12.Checked And Not CheckBox11.Checked Or Not CheckBox12.Checked And CheckBox11.Checked Then
                    If CheckBox12.Checked Then
                        ' With one extra line, both spacing slots 24 and 26 get half of that
                        ' line's value, e.g. "10" gives 5 and 5. This uses implicit string
                        ' division with no dot-to-comma step.
                        vardynamicblockpropertiesBlPAM(24).value = TextBox21.Text / 2
                        vardynamicblockpropertiesBlPAM(26).value = TextBox21.Text / 2
                    Else
                        vardynamicblockpropertiesBlPAM(24).value = TextBox20.Text / 2
                        vardynamicblockpropertiesBlPAM(26).value = TextBox20.Text / 2
                    End If
                    ' Reads as (12 and not 9) or (not 8 and 11). The "3) 2 Линии" label is
                    ' provisional: the fiber labels below overwrite it. For example, 12 on, 9 off,
                    ' 10 on first gives "3)", then "6)".
                    If CheckBox12.Checked And Not CheckBox9.Checked Or Not CheckBox8.Checked And CheckBox11.Checked Then
                        vardynamicblockpropertiesBlPAM(8).value = "3) 2 Линии"
                    End If
                    ' Slot 32/40 takes the extra line's fiber (TextBox19, Button6) when CheckBox12
                    ' is on. When CheckBox11 is on, the main line's fiber (TextBox18, Button5)
                    ' goes there instead.
                    If CheckBox9.Checked And CheckBox12.Checked Or CheckBox11.Checked And CheckBox10.Checked Then
                        If Not CheckBox11.Checked Then
                            vardynamicblockpropertiesBlPAM(32).value = CDbl(TextBox19.Text.Replace(".", ","))
                            If Button6.Tag = "1" Then
                                vardynamicblockpropertiesBlPAM(40).value = CShort(0)
                            Else
                                vardynamicblockpropertiesBlPAM(40).value = CShort(1)
                            End If
                        Else
                            vardynamicblockpropertiesBlPAM(32).value = CDbl(TextBox18.Text.Replace(".", ","))
                            If Button5.Tag = "1" Then
                                vardynamicblockpropertiesBlPAM(40).value = CShort(0)
                            Else
                                vardynamicblockpropertiesBlPAM(40).value = CShort(1)
                            End If
                        End If
                    End If
                    ' Slot 38/41 mirrors the block above: with CheckBox12 it holds the main line's
                    ' fiber, and with CheckBox11 it holds the extra line's fiber (TextBox17,
                    ' Button4).
                    If CheckBox10.Checked And CheckBox12.Checked Or CheckBox8.Checked And CheckBox11.Checked Then
                        If CheckBox12.Checked Then
                            vardynamicblockpropertiesBlPAM(38).value = CDbl(TextBox18.Text.Replace(".", ","))
                            If Button5.Tag = "1" Then
                                vardynamicblockpropertiesBlPAM(41).value = CShort(0)
                            Else
                                vardynamicblockpropertiesBlPAM(41).value = CShort(1)
                            End If
                        Else
                            vardynamicblockpropertiesBlPAM(38).value = CDbl(TextBox17.Text.Replace(".", ","))
                            If Button4.Tag = "1" Then
                                vardynamicblockpropertiesBlPAM(41).value = CShort(0)
                            Else
                                vardynamicblockpropertiesBlPAM(41).value = CShort(1)
                            End If
                        End If
                    End If
                    Try
                        ' "5)" means fiber only in slot 32, "6)" only in slot 38, and "4)" both.
                        ' The three conditions are mutually exclusive, so at most one overwrites
                        ' the provisional label.
                        If CheckBox9.Checked And Not CheckBox10.Checked And CheckBox12.Checked Or CheckBox10.Checked And Not CheckBox8.Checked And CheckBox11.Checked Then
                            vardynamicblockpropertiesBlPAM(8).value = "5) 2 Линии с ВОЛС (1 шт.в)"
                        End If
                        If Not CheckBox9.Checked And CheckBox10.Checked And CheckBox12.Checked Or Not CheckBox10.Checked And CheckBox8.Checked And CheckBox11.Checked Then
                            vardynamicblockpropertiesBlPAM(8).value = "6) 2 Линии с ВОЛС (1 шт.н)"
                        End If
                        If CheckBox9.Checked And CheckBox10.Checked And CheckBox12.Checked Or CheckBox8.Checked And CheckBox10.Checked And CheckBox11.Checked Then
                            vardynamicblockpropertiesBlPAM(8).value = "4) 2 Линии с ВОЛС (2 шт.)"
                        End If
                    Catch ex As Exception
                    End Try
                End If
                ' Both extra lines are on, so three lines are laid out and the main line's fiber
                ' goes back to slots 13/15 as in the single-line case.
                If CheckBox12.Checked And CheckBox11.Checked Then
                    ' Unlike the one-extra-line case, the full values are written without halving
                    ' and without the dot-to-comma step.
                    vardynamicblockpropertiesBlPAM(24).value = CDbl(TextBox21.Text)
                    vardynamicblockpropertiesBlPAM(26).value = CDbl(TextBox20.Text)
                    If CheckBox10.Checked = True Then
                        If Button5.Tag = "1" Then
                            vardynamicblockpropertiesBlPAM(15).value = CShort(0)
                        Else
                            vardynamicblockpropertiesBlPAM(15).value = CShort(1)
                        End If
                        vardynamicblockpropertiesBlPAM(13).value =
                            CDbl(TextBox18.Text.Replace(".", ","))
                    End If
                    If CheckBox9.Checked = True Then
                        vardynamicblockpropertiesBlPAM(32).value =
                           CDbl(TextBox19.Text.Replace(".", ","))
                        If Button6.Tag = "1" Then
                            vardynamicblockpropertiesBlPAM(40).value = CShort(0)
                        Else
                            vardynamicblockpropertiesBlPAM(40).value = CShort(1)
                        End If
                    End If
                    If CheckBox8.Checked = True Then
                        If Button4.Tag = "1" Then
                            vardynamicblockpropertiesBlPAM(41).value = CShort(0)
                        Else
                            vardynamicblockpropertiesBlPAM(41).value = CShort(1)
                        End If

                        ' Slot 38/41 here always belongs to the CheckBox11 line's fiber.
                        vardynamicblockpropertiesBlPAM(38).value =
                             CDbl(TextBox17.Text.Replace(".", ","))
                    End If
                    Try
                        ' The eight tests cover every on/off combination of CheckBox9, CheckBox10
                        ' and CheckBox8, so exactly one label from 7 to 14 is written.
                        If Not CheckBox9.Checked And Not CheckBox10.Checked And Not CheckBox8.Checked Then
                            vardynamicblockpropertiesBlPAM(8).value = "7) 3 Линии"
                        End If
                        If CheckBox9.Checked And CheckBox10.Checked And CheckBox8.Checked Then
                            vardynamicblockpropertiesBlPAM(8).value = "8) 3 Линии с ВОЛС"
                        End If
                        If CheckBox9.Checked And Not CheckBox10.Checked And Not CheckBox8.Checked Then
                            vardynamicblockpropertiesBlPAM(8).value = "9) 3 Линии с ВОЛС (1 шт. в)"
                        End If
                        If Not CheckBox9.Checked And CheckBox10.Checked And Not CheckBox8.Checked Then
                            vardynamicblockpropertiesBlPAM(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)"
                        End If
                        If Not CheckBox9.Checked And Not CheckBox10.Checked And CheckBox8.Checked Then
                            vardynamicblockpropertiesBlPAM(8).value = "11) 3 Линии с ВОЛС (1 шт. н)"
                        End If
                        If Not CheckBox9.Checked And CheckBox10.Checked And CheckBox8.Checked Then
                            vardynamicblockpropertiesBlPAM(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)"
                        End If
                        If CheckBox9.Checked And Not CheckBox10.Checked And CheckBox8.Checked Then
                            vardynamicblockpropertiesBlPAM(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)"
                        End If
                        If CheckBox9.Checked And CheckBox10.Checked And Not CheckBox8.Checked Then
                            vardynamicblockpropertiesBlPAM(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)"
                        End If
                    Catch ex As Exception
                    End Try
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Проверки"

    ''' <summary>
    ''' Shows or hides the CheckBox12 line's controls. Its fiber controls appear only when both
    ''' CheckBox12 and CheckBox9 are checked, then the block and Proverca are refreshed as in every
    ''' handler here.
    ''' </summary>
    Private Sub CheckBox12_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox12.CheckedChanged
        Try
            If CheckBox12.Checked = True Then
                CheckBox9.Visible = True
                TextBox21.Visible = True
                If CheckBox9.Checked = True Then
                    TextBox19.Visible = True
                    Button6.Visible = True
                Else
                    TextBox19.Visible = False
                    Button6.Visible = False
                End If

            Else
                CheckBox9.Visible = False
                TextBox21.Visible = False
                TextBox19.Visible = False
                Button6.Visible = False
            End If
        Catch ex As Exception

        End Try
        Try
            ' Block properties are rewritten and the block updated only while koff is 0.
            If koff = 0 Then
                GEOMETKLM()
                BlockPAM.Update()
            End If
        Catch ex As Exception

        End Try
        Try
            ' Kept in its own Try so Proverca still runs when GEOMETKLM or Update throws; it is
            ' skipped unless SvoistvIZM is 0.
            If SvoistvIZM = 0 Then
                Proverca()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as CheckBox12 for the other extra line: CheckBox8 and TextBox20 follow
    ''' CheckBox11, and TextBox17/Button4 also need CheckBox8.
    ''' </summary>
    Private Sub CheckBox11_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox11.CheckedChanged
        Try
            If CheckBox11.Checked = True Then
                CheckBox8.Visible = True
                TextBox20.Visible = True
                If CheckBox8.Checked = True Then
                    TextBox17.Visible = True
                    Button4.Visible = True
                Else
                    TextBox17.Visible = False
                    Button4.Visible = False
                End If
            Else
                CheckBox8.Visible = False
                TextBox20.Visible = False
                TextBox17.Visible = False
                Button4.Visible = False
            End If

        Catch ex As Exception

        End Try
        Try
            If koff = 0 Then
                GEOMETKLM()
                BlockPAM.Update()
            End If
        Catch ex As Exception

        End Try
        Try
            If SvoistvIZM = 0 Then
                Proverca()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' CheckBox10 controls the main line's fiber inputs, TextBox18 and Button5.
    ''' </summary>
    Private Sub CheckBox10_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox10.CheckedChanged
        Try
            If CheckBox10.Checked = True Then
                TextBox18.Visible = True
                Button5.Visible = True
            Else
                TextBox18.Visible = False
                Button5.Visible = False
            End If
        Catch ex As Exception

        End Try
        Try
            If koff = 0 Then
                GEOMETKLM()
                BlockPAM.Update()
            End If
        Catch ex As Exception

        End Try
        Try
            If SvoistvIZM = 0 Then
                Proverca()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' CheckBox9 toggles TextBox19/Button6. These can be visible here even while CheckBox12 is off,
    ''' unlike in CheckBox12's handler.
    ''' </summary>
    Private Sub CheckBox9_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox9.CheckedChanged
        Try
            If CheckBox9.Checked = True Then
                TextBox19.Visible = True
                Button6.Visible = True
            Else
                TextBox19.Visible = False
                Button6.Visible = False
            End If
        Catch ex As Exception

        End Try
        Try
            If koff = 0 Then
                GEOMETKLM()
                BlockPAM.Update()
            End If
        Catch ex As Exception

        End Try
        Try
            If SvoistvIZM = 0 Then
                Proverca()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' CheckBox8 toggles TextBox17/Button4, which GEOMETKLM reads only when CheckBox11 is checked.
    ''' </summary>
    Private Sub CheckBox8_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox8.CheckedChanged
        Try
            If CheckBox8.Checked = True Then
                TextBox17.Visible = True
                Button4.Visible = True
            Else
                TextBox17.Visible = False
                Button4.Visible = False
            End If
        Catch ex As Exception

        End Try
        Try
            If koff = 0 Then
                GEOMETKLM()
                BlockPAM.Update()
            End If
        Catch ex As Exception

        End Try
        Try
            If SvoistvIZM = 0 Then
                Proverca()
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Button5_Click"
    ''' <summary>
    ''' Toggles Button5.Tag between "0" and "1" and swaps the arrow image. Any Tag other than "0"
    ''' becomes "0", and GEOMETKLM then writes the inverse of the new Tag to the flip slot fed by
    ''' Button5.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Try
            If Button5.Tag = "0" Then
                Button5.BackgroundImage = My.Resources.Back.ToBitmap
                Button5.Tag = "1"
            Else
                Button5.BackgroundImage = My.Resources.Forward.ToBitmap
                Button5.Tag = "0"
            End If
        Catch ex As Exception

        End Try
        Try
            If koff = 0 Then
                GEOMETKLM()
                BlockPAM.Update()
            End If
        Catch ex As Exception

        End Try
        Try
            If SvoistvIZM = 0 Then
                Proverca()
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

End Class
