' Fills in the length label of a leader block. It writes attribute 5 from dynamic property 0
' divided by MASHTAB, using the precision mode from settings and an optional number shown as
' "L<Nomer>=". OBNOV = 0 builds the label from scratch. Any other OBNOV value edits the existing
' label and keeps the text before "=" unless a number is being added or removed. In mode 0 the
' label is not written directly: a field update is sent for the block handle instead. A toolbar
' mouse-enter handler also pulls focus back to the form.
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Math


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "ОФОРМЛЕНИЕ"
    ''' <summary>
    ''' The three Object arguments are late-bound: index 5 of the attribute array and index 0 of the
    ''' dynamic property array are the only entries touched, and Block is used only for its Handle.
    ''' </summary>
    Public Sub FunLvinoska(ByRef varAttributesBlPAM As Object, ByRef vardynamicblockpropertiesBlPAM As Object, ByRef Block As Object, OBNOV As Integer, Nomer As String)
        ' Any exception in the body is swallowed, so bad input leaves the label unchanged and
        ' gives no message.
        Try
            ' The setting is a String compared with the numbers 0 to 4 through implicit
            ' conversion. 0 means field update, 1 to 3 mean 0, 1 or 2 decimals, and 4 means whole
            ' metres rounded up; any other value writes nothing.
            Dim ДлиннаВыноски As String = My.Settings.Выноскадлины
            If OBNOV = 0 Then
                ' An empty number, or numbering switched off in settings, gives the plain "L="
                ' form when the label is first filled.
                If Nomer = "" Or My.Settings.Нумерация = 0 Then
                    ' In mode 0 the text is left to the field itself. It is refreshed only when
                    ' CheckBox13 is clear and CheckBox1 is checked, and a failed command is
                    ' ignored.
                    If ДлиннаВыноски = 0 Then
                        If CheckBox13.Checked = False Then
                            Try
                                If CheckBox1.Checked = True Then
                                    Dim obj = Block
                                    Dim str As String = "_UPDATEFIELD "
                                    ' The handle is wrapped in a (handent "...") expression so the
                                    ' command acts on this exact block entity.
                                    Dim str1 As String = "(handent " + """" + obj.Handle + """" + ")"
                                    str = str & str1 & vbCr
                                    ' The command string already ends in vbCr and another is
                                    ' added, so two carriage returns are sent.
                                    Activdoc.SendCommand(str & vbCr)
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                    ' Commas are replaced so the decimal separator is always a dot. Example: 2437
                    ' / 100 = 24.37 gives "L= 24 м" here, "L= 24.4 м" in mode 2 and "L= 24.37 м"
                    ' in mode 3.
                    If ДлиннаВыноски = 1 Then varAttributesBlPAM(5).TextString = "L= " & Format(vardynamicblockpropertiesBlPAM(0).value / MASHTAB, "0.").Replace(",", ".") & " м"
                    If ДлиннаВыноски = 2 Then varAttributesBlPAM(5).TextString = "L= " & Format(vardynamicblockpropertiesBlPAM(0).value / MASHTAB, "0.0").Replace(",", ".") & " м"
                    If ДлиннаВыноски = 3 Then varAttributesBlPAM(5).TextString = "L= " & Format(vardynamicblockpropertiesBlPAM(0).value / MASHTAB, "0.00").Replace(",", ".") & " м"
                    If ДлиннаВыноски = 4 Then
                        ' Mode 4 rounds up once the fraction reaches 0.1, so 12.05 stays 12 while
                        ' 12.1 becomes 13. A negative value such as -3.5 truncates to -3 and is
                        ' not rounded up.
                        Dim КолРазмер As Double = vardynamicblockpropertiesBlPAM(0).value / MASHTAB
                        Dim К As Integer = CInt(Fix(КолРазмер))
                        Dim dd As Double = КолРазмер - К
                        ' Rounding the fraction to 9 places absorbs binary error: 12.1 - 12 is
                        ' about 0.0999999999999996, which would otherwise fail the 0.1 test.
                        If Math.Round(dd, 9) >= 0.1 Then
                            К = К + 1
                        End If
                        varAttributesBlPAM(5).TextString = "L= " & К & " м"
                    End If
                Else
                    ' The label is split at its first "=" so that only the part before it changes
                    ' when a number is inserted.
                    Dim АТ As String = varAttributesBlPAM(5).TextString
                    Dim индекс As Integer = АТ.ToString.IndexOf("=")
                    If ДлиннаВыноски = 0 Then
                        If CheckBox13.Checked = False Then
                            Try
                                If CheckBox1.Checked = True Then
                                    Dim obj = Block
                                    Dim str As String = "_UPDATEFIELD "
                                    Dim str1 As String = "(handent " + """" + obj.Handle + """" + ")"
                                    str = str & str1 & vbCr
                                    Activdoc.SendCommand(str & vbCr)
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                        ' Remove keeps the text from "=" on, so "L= 24 м" with number 3 becomes
                        ' "L3= 24 м". If the label has no "=", the index is -1, Remove throws and
                        ' the outer Catch ends the method.
                        varAttributesBlPAM(5).TextString = "L" + Nomer + varAttributesBlPAM(5).TextString.Remove(0, индекс)
                    End If
                    If ДлиннаВыноски = 1 Then varAttributesBlPAM(5).TextString = "L" & Nomer & "= " & Format(vardynamicblockpropertiesBlPAM(0).value / MASHTAB, "0.").Replace(",", ".") & " м"
                    If ДлиннаВыноски = 2 Then varAttributesBlPAM(5).TextString = "L" & Nomer & "= " & Format(vardynamicblockpropertiesBlPAM(0).value / MASHTAB, "0.0").Replace(",", ".") & " м"
                    If ДлиннаВыноски = 3 Then varAttributesBlPAM(5).TextString = "L" & Nomer & "= " & Format(vardynamicblockpropertiesBlPAM(0).value / MASHTAB, "0.00").Replace(",", ".") & " м"
                    If ДлиннаВыноски = 4 Then
                        Dim КолРазмер As Double = vardynamicblockpropertiesBlPAM(0).value / MASHTAB
                        Dim К As Integer = CInt(Fix(КолРазмер))
                        Dim dd As Double = КолРазмер - К
                        If Math.Round(dd, 9) >= 0.1 Then
                            К = К + 1
                        End If
                        ' In the numbered form the rounded integer goes through "0.00", so 13
                        ' shows as "L3= 13.00 м", while the unnumbered branch shows "L= 13 м".
                        varAttributesBlPAM(5).TextString = "L" & Nomer & "= " & Format(К, "0.00").Replace(",", ".") & " м"
                    End If
                End If
            Else
                ' On update with no number, the field is refreshed in mode 0 without checking
                ' CheckBox13. Modes 1 to 4 rewrite only the value after "=".
                If Nomer = "" Then
                    If ДлиннаВыноски = 0 Then
                        Try
                            If CheckBox1.Checked = True Then
                                Dim obj = Block
                                Dim str As String = "_UPDATEFIELD "
                                Dim str1 As String = "(handent " + """" + obj.Handle + """" + ")"
                                str = str & str1 & vbCr
                                Activdoc.SendCommand(str & vbCr)
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                    If ДлиннаВыноски = 1 Then
                        Dim АТ As String = varAttributesBlPAM(5).TextString
                        Dim индекс As Integer = АТ.IndexOf("=")
                        ' Everything up to and including "=" is kept. "L3= 5 м" therefore stays
                        ' prefixed "L3=" with the new value appended. With no "=", Substring(0, 0)
                        ' drops the prefix entirely.
                        varAttributesBlPAM(5).TextString = АТ.Substring(0, индекс + 1) & " " & Format(vardynamicblockpropertiesBlPAM(0).value / MASHTAB, "0.").Replace(",", ".") & " м"
                    End If
                    If ДлиннаВыноски = 2 Then
                        Dim АТ As String = varAttributesBlPAM(5).TextString
                        Dim индекс As Integer = АТ.IndexOf("=")
                        varAttributesBlPAM(5).TextString = АТ.Substring(0, индекс + 1) & " " & Format(vardynamicblockpropertiesBlPAM(0).value / MASHTAB, "0.0").Replace(",", ".") & " м"
                    End If
                    If ДлиннаВыноски = 3 Then
                        Dim АТ As String = varAttributesBlPAM(5).TextString
                        Dim индекс As Integer = АТ.IndexOf("=")
                        varAttributesBlPAM(5).TextString = АТ.Substring(0, индекс + 1) & " " & Format(vardynamicblockpropertiesBlPAM(0).value / MASHTAB, "0.00").Replace(",", ".") & " м"
                    End If
                    If ДлиннаВыноски = 4 Then
                        Dim АТ As String = varAttributesBlPAM(5).TextString
                        Dim индекс As Integer = АТ.IndexOf("=")
                        Dim КолРазмер As Double = vardynamicblockpropertiesBlPAM(0).value / MASHTAB
                        Dim К As Integer = CInt(Fix(КолРазмер))
                        Dim dd As Double = КолРазмер - К
                        If Math.Round(dd, 9) >= 0.1 Then
                            К = К + 1
                        End If
                        ' Unlike the numbered branches, the integer is written without "0.00", for
                        ' example "L3= 13 м".
                        varAttributesBlPAM(5).TextString = АТ.Substring(0, индекс + 1) & " " & К & " м"
                    End If
                Else
                    Dim АТ As String = varAttributesBlPAM(5).TextString
                    Dim индекс As Integer = АТ.ToString.IndexOf("=")
                    ' Numbering on: the label is rebuilt with the new number, replacing whatever
                    ' prefix it had.
                    If My.Settings.Нумерация = 1 Then
                        If ДлиннаВыноски = 0 Then varAttributesBlPAM(5).TextString = "L" & Nomer & АТ.Remove(0, индекс)
                        If ДлиннаВыноски = 1 Then varAttributesBlPAM(5).TextString = "L" & Nomer & "= " & Format(vardynamicblockpropertiesBlPAM(0).value / MASHTAB, "0.").Replace(",", ".") & " м"
                        If ДлиннаВыноски = 2 Then varAttributesBlPAM(5).TextString = "L" & Nomer & "= " & Format(vardynamicblockpropertiesBlPAM(0).value / MASHTAB, "0.0").Replace(",", ".") & " м"
                        If ДлиннаВыноски = 3 Then varAttributesBlPAM(5).TextString = "L" & Nomer & "= " & Format(vardynamicblockpropertiesBlPAM(0).value / MASHTAB, "0.00").Replace(",", ".") & " м"
                        If ДлиннаВыноски = 4 Then
                            Dim КолРазмер As Double = vardynamicblockpropertiesBlPAM(0).value / MASHTAB
                            Dim К As Integer = CInt(Fix(КолРазмер))
                            Dim dd As Double = КолРазмер - К
                            If Math.Round(dd, 9) >= 0.1 Then
                                К = К + 1
                            End If
                            varAttributesBlPAM(5).TextString = "L" & Nomer & "= " & Format(К, "0.00").Replace(",", ".") & " м"
                        End If
                    Else
                        ' Numbering off: a label that already reads "L=" is left alone, while "L3=
                        ' 24 м" has its number removed and becomes "L= 24 м".
                        If ДлиннаВыноски = 0 Then If АТ.Contains("L=") = False Then varAttributesBlPAM(5).TextString = "L" & АТ.Remove(0, индекс)
                        If ДлиннаВыноски = 1 Then varAttributesBlPAM(5).TextString = "L= " & Format(vardynamicblockpropertiesBlPAM(0).value / MASHTAB, "0.").Replace(",", ".") & " м"
                        If ДлиннаВыноски = 2 Then varAttributesBlPAM(5).TextString = "L= " & Format(vardynamicblockpropertiesBlPAM(0).value / MASHTAB, "0.0").Replace(",", ".") & " м"
                        If ДлиннаВыноски = 3 Then varAttributesBlPAM(5).TextString = "L= " & Format(vardynamicblockpropertiesBlPAM(0).value / MASHTAB, "0.00").Replace(",", ".") & " м"
                        If ДлиннаВыноски = 4 Then
                            Dim КолРазмер As Double = vardynamicblockpropertiesBlPAM(0).value / MASHTAB
                            Dim К As Integer = CInt(Fix(КолРазмер))
                            Dim dd As Double = КолРазмер - К
                            If Math.Round(dd, 9) >= 0.1 Then
                                К = К + 1
                            End If
                            ' The same "0.00" formatting applies here, so a length rounded up to
                            ' 13 reads "L= 13.00 м".
                            varAttributesBlPAM(5).TextString = "L= " & Format(К, "0.00").Replace(",", ".") & " м"
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "передаем нажатие на слою"
    ''' <summary>
    ''' Focusing and selecting the form as the pointer reaches the button lets its first click act
    ''' on the button instead of being spent activating the window.
    ''' </summary>
    Private Sub ToolStripButton4_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripButton4.MouseEnter
        Try
            ' A failure to take focus is ignored, so moving the pointer over the button never
            ' raises an error.
            Me.Focus()
            Me.Select()
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
