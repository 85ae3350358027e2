' Form1's copy of the line properties window's wire grid: a wire chosen for the pole shown
' (kolBLOK = 1) rebuilds its branch or main-line fittings specification, as
' Корректировка_новая.DataGridView3_CellValueChanged does with its copy of this grid.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView3_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3.CellValueChanged
        If koff = 0 Then
            Try
                If kolBLOK = 1 Then
                    If e.ColumnIndex = 0 Then
                        Dim predCVL As String = "", CVL As String
                        For j As Integer = 0 To DataGridView3.RowCount - 1
                            If j = 0 Then
                                predCVL = DataGridView3(0, j).Value
                            Else
                                predCVL = predCVL + "; " + DataGridView3(0, j).Value
                            End If
                        Next
                        If predCVL = "" Then
                            predCVL = "0"
                        End If
                        CVL = ""
                        If koffBL = 5 Then
                            varAttributesBlPAM(11).TextString = predCVL
                            CVL = masBLOCK2023(kolBLOK, 40)
                            Try
                                For i = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                    If Первоначальная_База.DataGridView3.Item(11, i).Value = ComboBox3.Text Then
                                        If Первоначальная_База.DataGridView3.Item(1, i).Value = ComboBox4.Text Then
                                            If ComboBox9.Text = "Ответвительная линия" Then
                                                Try
                                                    If CVL <> "" And CVL <> "0" Then
                                                        If e.RowIndex = ComboBox16.SelectedIndex Then
                                                            Dim attPripND() As String = CVL.Split(CType("*", Char))
                                                            Dim attOTPnova() As String = Первоначальная_База.DataGridView3.Item(12, i).Value.ToString.Split("^")
                                                            Dim vyborkaDo As String = ""
                                                            If ComboBox17.Text = "3-фазное" Then
                                                                vyborkaDo = attOTPnova(2)
                                                            Else
                                                                vyborkaDo = attOTPnova(1)
                                                            End If
                                                            Dim SP As String = ""
                                                            Dim Nomer As String = DataGridView1(0, 0).Value
                                                            Dim attPrNDvich() As String = predCVL.Split(CType(";", Char))
                                                            If attPrNDvich(ComboBox16.SelectedIndex).StartsWith(" ") Then
                                                                attPrNDvich(ComboBox16.SelectedIndex) = attPrNDvich(ComboBox16.SelectedIndex).Remove(0, 1)
                                                            End If
                                                            SP = attPrNDvich(ComboBox16.SelectedIndex)
                                                            Dim attPrND() As String = attPripND(1).Split(CType(";", Char))
                                                            attPripND(1) = attPrND(0) & ";" & ComboBox16.Text
                                                            vyborkaDo = attPripND(0) & "*" & attPripND(1) & "*" & attPripND(2) & "*" & vyborkaDo
                                                            SPECotv(vyborkaDo, SP, Nomer)
                                                            varAttributesBlPAM(8).TextString = vyborkaDo
                                                            masBLOCK2023(kolBLOK, 40) = vyborkaDo
                                                        End If
                                                    End If
                                                Catch ex As Exception
                                                End Try
                                            Else
                                                If CVL <> "" And CVL <> "0" Then
                                                    Dim attOTPnove() As String = CVL.Split(CType("^", Char))
                                                    For j As Integer = 0 To attOTPnove.Length - 1
                                                        Dim attOTPnow() As String = attOTPnove(j).Split(CType("*", Char))
                                                        Dim attnomNazn() As String = attOTPnow(1).Split(CType(";", Char))
                                                        If CStr(e.RowIndex + 1) = attnomNazn(1) Then
                                                            Dim attOTPnova() As String = Первоначальная_База.DataGridView3.Item(12, i).Value.ToString.Split("^")
                                                            Dim OTPnova As String = ""
                                                            Dim ch As Integer = 0
                                                            OTPnova = attOTPnova(3)
                                                            Dim SP As String = DataGridView3(0, CInt(attnomNazn(1)) - 1).Value
                                                            Dim Nomer As String = DataGridView1(0, j).Value
                                                            OTPnova = attOTPnow(0) & "*" & attOTPnow(1) & "*" & attOTPnow(2) & "*" & OTPnova
                                                            SPECmag(OTPnova, SP, Nomer)
                                                            attOTPnove(j) = OTPnova
                                                        End If
                                                    Next
                                                    Dim nabor As String = ""
                                                    For j As Integer = 0 To attOTPnove.Length - 1
                                                        If j = 0 Then
                                                            nabor = attOTPnove(j)
                                                        Else
                                                            nabor = nabor & "^" & attOTPnove(j)
                                                        End If
                                                    Next
                                                    varAttributesBlPAM(8).TextString = nabor
                                                    masBLOCK2023(kolBLOK, 40) = nabor
                                                End If
                                            End If
                                            Exit For
                                        End If
                                    End If
                                Next
                            Catch
                            End Try
                            Try
                                If CVL <> varAttributesBlPAM(8).TextString Then
                                    NI.Text = My.Application.Info.Title
                                    NI.BalloonTipTitle = "Примечание:"
                                    NI.BalloonTipIcon = ToolTipIcon.Info
                                    NI.Icon = Me.Icon
                                    NI.BalloonTipText = "Спецификация опоры изменилась!!!"
                                    NI.Visible = True
                                    NI.ShowBalloonTip(2)
                                End If
                            Catch
                            End Try
                        End If
                        If koffBL = 50 Then
                            masBLOCK2023(kolBLOK, 37) = predCVL
                            CVL = masBLOCK2023(kolBLOK, 40)
                            Try
                                For i = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                    If Первоначальная_База.DataGridView3.Item(11, i).Value = ComboBox3.Text Then
                                        If Первоначальная_База.DataGridView3.Item(1, i).Value = ComboBox4.Text Then
                                            If ComboBox9.Text = "Ответвительная линия" Then
                                                Try
                                                    If CVL <> "" And CVL <> "0" Then
                                                        If e.RowIndex = ComboBox16.SelectedIndex Then
                                                            Dim attPripND() As String = CVL.Split(CType("*", Char))
                                                            Dim attOTPnova() As String = Первоначальная_База.DataGridView3.Item(12, i).Value.ToString.Split("^")
                                                            Dim vyborkaDo As String = ""
                                                            If ComboBox17.Text = "3-фазное" Then
                                                                vyborkaDo = attOTPnova(2)
                                                            Else
                                                                vyborkaDo = attOTPnova(1)
                                                            End If
                                                            Dim SP As String = ""
                                                            Dim Nomer As String = DataGridView1(0, 0).Value
                                                            Dim attPrNDvich() As String = predCVL.Split(CType(";", Char))
                                                            If attPrNDvich(ComboBox16.SelectedIndex).StartsWith(" ") Then
                                                                attPrNDvich(ComboBox16.SelectedIndex) = attPrNDvich(ComboBox16.SelectedIndex).Remove(0, 1)
                                                            End If
                                                            SP = attPrNDvich(ComboBox16.SelectedIndex)
                                                            Dim attPrND() As String = attPripND(1).Split(CType(";", Char))
                                                            attPripND(1) = attPrND(0) & ";" & ComboBox16.Text
                                                            vyborkaDo = attPripND(0) & "*" & attPripND(1) & "*" & attPripND(2) & "*" & vyborkaDo
                                                            SPECotv(vyborkaDo, SP, Nomer)
                                                            masBLOCK2023(kolBLOK, 40) = vyborkaDo
                                                        End If
                                                    End If
                                                Catch ex As Exception
                                                End Try
                                            Else
                                                If CVL <> "" And CVL <> "0" Then
                                                    Dim attOTPnove() As String = CVL.Split(CType("^", Char))
                                                    For j As Integer = 0 To attOTPnove.Length - 1
                                                        Dim attOTPnow() As String = attOTPnove(j).Split(CType("*", Char))
                                                        Dim attnomNazn() As String = attOTPnow(1).Split(CType(";", Char))
                                                        If CStr(e.RowIndex + 1) = attnomNazn(1) Then
                                                            Dim attOTPnova() As String = Первоначальная_База.DataGridView3.Item(12, i).Value.ToString.Split("^")
                                                            Dim OTPnova As String = ""
                                                            Dim ch As Integer = 0
                                                            OTPnova = attOTPnova(3)
                                                            Dim SP As String = DataGridView3(0, CInt(attnomNazn(1)) - 1).Value
                                                            Dim Nomer As String = DataGridView1(0, j).Value
                                                            OTPnova = attOTPnow(0) & "*" & attOTPnow(1) & "*" & attOTPnow(2) & "*" & OTPnova
                                                            SPECmag(OTPnova, SP, Nomer)
                                                            attOTPnove(j) = OTPnova
                                                        End If
                                                    Next
                                                    Dim nabor As String = ""
                                                    For j As Integer = 0 To attOTPnove.Length - 1
                                                        If j = 0 Then
                                                            nabor = attOTPnove(j)
                                                        Else
                                                            nabor = nabor & "^" & attOTPnove(j)
                                                        End If
                                                    Next
                                                    masBLOCK2023(kolBLOK, 40) = nabor
                                                End If
                                            End If
                                            Exit For
                                        End If
                                    End If
                                Next
                            Catch
                            End Try
                            SOHRAN2023(BlockPAM, kolBLOK)
                            Try
                                If CVL <> masBLOCK2023(kolBLOK, 40) Then
                                    NI.Text = My.Application.Info.Title
                                    NI.BalloonTipTitle = "Примечание:"
                                    NI.BalloonTipIcon = ToolTipIcon.Info
                                    NI.Icon = Me.Icon
                                    NI.BalloonTipText = "Спецификация опоры изменилась!!!"
                                    NI.Visible = True
                                    NI.ShowBalloonTip(2)
                                End If
                            Catch
                            End Try
                        End If
                        BlockPAM.Update()
                    End If
                Else
                End If
            Catch
            End Try
        End If
    End Sub
End Class
