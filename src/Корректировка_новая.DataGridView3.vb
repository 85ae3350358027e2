' Handles the first column of DataGridView3 on this form: a click opens its editor at once, a
' change is committed at once, and each committed change rebuilds a specification string for the
' current block. CellValueChanged joins all first-column values into one list. It then finds the
' matching row of Первоначальная_База.DataGridView3 by ComboBox3V and ComboBox4V, and rewrites
' field 40 of masBLOCK2023 for Form1.kolBLOK using a template from that row's column 12.
' Form1.koffBL picks the target: with 5 it also writes the block attributes in
' Form1.varAttributesBlPAM, and with 50 it stores the list in field 37 and then calls SOHRAN2023.
' The handler relies on CurrentCellDirtyStateChanged dropping the current cell, so each new value
' reaches it without the user leaving the cell.
Imports System.Windows.Forms.DataGridView

Partial Public Class Корректировка_новая
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clicking any row of column 0 puts that cell into edit mode with its content selected and
    ''' sends F4, the key that drops down a list editor, so one click is enough to choose a value. A
    ''' header click has RowIndex -1, which makes the cell indexer throw; the empty Catch absorbs
    ''' that, as it does every other error here.
    ''' </summary>
    Private Sub DataGridView3_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3.CellClick
        Try
            If e.ColumnIndex = 0 Then
                DataGridView3.CurrentCell = DataGridView3(e.ColumnIndex, e.RowIndex)
                If Not DataGridView3.CurrentCell.IsInEditMode Then
                    DataGridView3.BeginEdit(True)
                    SendKeys.Send("{F4}")
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' As soon as a column-0 cell becomes dirty, clearing the selection and setting CurrentCell to
    ''' Nothing ends the edit and commits the value. This raises CellValueChanged immediately
    ''' instead of when focus moves. If CurrentCell is already Nothing, reading ColumnIndex throws
    ''' and the error is swallowed.
    ''' </summary>
    Private Sub DataGridView3_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView3.CurrentCellDirtyStateChanged
        Try
            If DataGridView3.CurrentCell.ColumnIndex = 0 Then
                DataGridView3.ClearSelection()
                DataGridView3.CurrentCell = Nothing
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the specification only when koff is 0, Form1.kolBLOK is 1 and the changed cell is
    ''' in column 0; any other case does nothing. The whole body sits in a bare Try/Catch, so an
    ''' error outside the inner handlers can leave the data partly updated without any message.
    ''' </summary>
    Private Sub DataGridView3_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3.CellValueChanged
        If koff = 0 Then
            Try
                If Form1.kolBLOK = 1 Then

                    If e.ColumnIndex = 0 Then
                        Dim predCVL As String = "", CVL As String
                        ' Joins every column-0 value in grid order with "; ", so rows holding A
                        ' and B give "A; B". A later Split on ";" leaves a leading space on every
                        ' item after the first, which the branch-line code strips before use.
                        For j As Integer = 0 To DataGridView3.RowCount - 1
                            If j = 0 Then
                                predCVL = DataGridView3(0, j).Value

                            Else
                                predCVL = predCVL + "; " + DataGridView3(0, j).Value
                            End If
                        Next

                        ' An empty list is stored as "0", the same marker the code treats as no
                        ' data when it checks CVL.
                        If predCVL = "" Then
                            predCVL = "0"
                        End If

                        CVL = ""


                        ' Mode 5 works on the block attributes: the joined list goes to attribute
                        ' 11, and the rebuilt string goes to attribute 8 as well as to field 40 of
                        ' masBLOCK2023. CVL keeps field 40 as it was before the rebuild, for the
                        ' change check further down.
                        If Form1.koffBL = 5 Then 'проверка блока
                            Form1.varAttributesBlPAM(11).TextString = predCVL
                            CVL = masBLOCK2023(Form1.kolBLOK, 40)
                            Try
                                ' Only the first database row whose column 11 equals
                                ' ComboBox3V.Text and whose column 1 equals ComboBox4V.Text is
                                ' used. Exit For stops the search there even when nothing was
                                ' rewritten. If no row matches, field 40 stays as it was.
                                For i = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                    If Первоначальная_База.DataGridView3.Item(11, i).Value = ComboBox3V.Text Then
                                        If Первоначальная_База.DataGridView3.Item(1, i).Value = ComboBox4V.Text Then


                                            ' For a branch line CVL is a single record, and it is
                                            ' rewritten only when the edited row is the one chosen
                                            ' in ComboBox16V.
                                            If ComboBox9V.Text = "Ответвительная линия" Then
                                                Try
                                                    If CVL <> "" And CVL <> "0" Then
                                                        If e.RowIndex = ComboBox16V.SelectedIndex Then
                                                            ' Worked example: CVL "X*Y;1*Z*old",
                                                            ' ComboBox16V.Text "2" and chosen template "T" give
                                                            ' "X*Y;2*Z*T". The first and third "*" fields are
                                                            ' kept, the number after ";" in the second field is
                                                            ' replaced, and everything after the third "*"
                                                            ' becomes the template. CVL needs at least three "*"
                                                            ' fields; otherwise the index throws and the silent
                                                            ' Catch skips the update.
                                                            Dim attPripND() As String = CVL.Split(CType("*", Char))
                                                            Dim attOTPnova() As String = Первоначальная_База.DataGridView3.Item(12, i).Value.ToString.Split("^")
                                                            Dim vyborkaDo As String = ""
                                                            ' Column 12 of the database row holds templates
                                                            ' separated by "^". Index 2 is used for "3-фазное"
                                                            ' and index 1 for anything else; records that are
                                                            ' not on a branch line take index 3.
                                                            If ComboBox17V.Text = "3-фазное" Then
                                                                vyborkaDo = attOTPnova(2)
                                                            Else
                                                                vyborkaDo = attOTPnova(1)
                                                            End If
                                                            Dim SP As String = ""
                                                            ' SP is the edited row's own text (its item of the
                                                            ' joined list, with the leading space removed).
                                                            ' Nomer is always the first cell of DataGridView1.
                                                            ' Both go to SPECotv with the new record.
                                                            Dim Nomer As String = DataGridView1(0, 0).Value
                                                            Dim attPrNDvich() As String = predCVL.Split(CType(";", Char))
                                                            If attPrNDvich(ComboBox16V.SelectedIndex).StartsWith(" ") Then
                                                                attPrNDvich(ComboBox16V.SelectedIndex) = attPrNDvich(ComboBox16V.SelectedIndex).Remove(0, 1)
                                                            End If
                                                            SP = attPrNDvich(ComboBox16V.SelectedIndex)
                                                            Dim attPrND() As String = attPripND(1).Split(CType(";", Char))

                                                            attPripND(1) = attPrND(0) & ";" & ComboBox16V.Text

                                                            vyborkaDo = attPripND(0) & "*" & attPripND(1) & "*" & attPripND(2) & "*" & vyborkaDo

                                                            SPECotv(vyborkaDo, SP, Nomer)
                                                            Form1.varAttributesBlPAM(8).TextString = vyborkaDo
                                                            masBLOCK2023(Form1.kolBLOK, 40) = vyborkaDo


                                                        End If
                                                    End If
                                                Catch ex As Exception
                                                End Try

                                            Else
                                                ' Otherwise CVL is a "^"-separated list of records
                                                ' in the same "*" layout. A record is rebuilt when
                                                ' the item after ";" in its second field equals the
                                                ' edited row number counted from 1. Example: with
                                                ' CVL "a*b;1*c*d^e*f;2*g*h" and row index 1, only
                                                ' the second record matches, and it becomes
                                                ' "e*f;2*g*" followed by template index 3.
                                                If CVL <> "" And CVL <> "0" Then ' маги не пусто

                                                    Dim attOTPnove() As String = CVL.Split(CType("^", Char))
                                                    For j As Integer = 0 To attOTPnove.Length - 1
                                                        Dim attOTPnow() As String = attOTPnove(j).Split(CType("*", Char))
                                                        Dim attnomNazn() As String = attOTPnow(1).Split(CType(";", Char))
                                                        If CStr(e.RowIndex + 1) = attnomNazn(1) Then
                                                            Dim attOTPnova() As String = Первоначальная_База.DataGridView3.Item(12, i).Value.ToString.Split("^")

                                                            Dim OTPnova As String = ""
                                                            Dim ch As Integer = 0

                                                            OTPnova = attOTPnova(3)
                                                            Dim SP As String = DataGridView3(0, CInt(attnomNazn(1)) - 1).Value 'получаем номер стоки обмотки, которой соответствует значение в столбце аттибута
                                                            ' Nomer comes from DataGridView1 at the record's
                                                            ' position j, not at the edited row, so
                                                            ' DataGridView1 needs a row at index j for each
                                                            ' matching record.
                                                            Dim Nomer As String = DataGridView1(0, j).Value 'Форма1.DataGridView1.Item(0, j).Value - то значение, которое будет записываться
                                                            OTPnova = attOTPnow(0) & "*" & attOTPnow(1) & "*" & attOTPnow(2) & "*" & OTPnova
                                                            SPECmag(OTPnova, SP, Nomer)


                                                            attOTPnove(j) = OTPnova


                                                        End If
                                                    Next
                                                    ' Joining the records back with "^" restores the
                                                    ' original layout, with unmatched records unchanged.
                                                    Dim nabor As String = ""
                                                    For j As Integer = 0 To attOTPnove.Length - 1
                                                        If j = 0 Then
                                                            nabor = attOTPnove(j)
                                                        Else
                                                            nabor = nabor & "^" & attOTPnove(j)
                                                        End If
                                                    Next

                                                    Form1.varAttributesBlPAM(8).TextString = nabor
                                                    masBLOCK2023(Form1.kolBLOK, 40) = nabor
                                                End If
                                            End If
                                            Exit For

                                        End If
                                    End If
                                Next

                            Catch ex As Exception
                                ' A failure while rebuilding is reported, but the change check
                                ' below still runs.
                                MsgBox("Спецификация не обновлена: " & ex.Message, MsgBoxStyle.Exclamation)
                            End Try
                            Try

                                ' Compares the value from before the rebuild with attribute 8
                                ' after it, and runs the notice below only if the two differ.
                                If CVL <> Form1.varAttributesBlPAM(8).TextString Then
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
                        ' Mode 50 works on the stored block array instead of the attributes. The
                        ' joined list goes to field 37, and only field 40 receives the rebuilt
                        ' string; the rebuild itself follows the same steps as mode 5.
                        If Form1.koffBL = 50 Then ' проверка опоры
                            masBLOCK2023(Form1.kolBLOK, 37) = predCVL
                            CVL = masBLOCK2023(Form1.kolBLOK, 40)
                            Try
                                For i = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                    If Первоначальная_База.DataGridView3.Item(11, i).Value = ComboBox3V.Text Then
                                        If Первоначальная_База.DataGridView3.Item(1, i).Value = ComboBox4V.Text Then


                                            If ComboBox9V.Text = "Ответвительная линия" Then
                                                Try
                                                    If CVL <> "" And CVL <> "0" Then
                                                        If e.RowIndex = ComboBox16V.SelectedIndex Then
                                                            Dim attPripND() As String = CVL.Split(CType("*", Char))
                                                            Dim attOTPnova() As String = Первоначальная_База.DataGridView3.Item(12, i).Value.ToString.Split("^")
                                                            Dim vyborkaDo As String = ""
                                                            If ComboBox17V.Text = "3-фазное" Then
                                                                vyborkaDo = attOTPnova(2)
                                                            Else
                                                                vyborkaDo = attOTPnova(1)
                                                            End If
                                                            Dim SP As String = ""
                                                            Dim Nomer As String = DataGridView1(0, 0).Value
                                                            Dim attPrNDvich() As String = predCVL.Split(CType(";", Char))
                                                            If attPrNDvich(ComboBox16V.SelectedIndex).StartsWith(" ") Then
                                                                attPrNDvich(ComboBox16V.SelectedIndex) = attPrNDvich(ComboBox16V.SelectedIndex).Remove(0, 1)
                                                            End If
                                                            SP = attPrNDvich(ComboBox16V.SelectedIndex)
                                                            Dim attPrND() As String = attPripND(1).Split(CType(";", Char))

                                                            attPripND(1) = attPrND(0) & ";" & ComboBox16V.Text

                                                            vyborkaDo = attPripND(0) & "*" & attPripND(1) & "*" & attPripND(2) & "*" & vyborkaDo

                                                            SPECotv(vyborkaDo, SP, Nomer)

                                                            masBLOCK2023(Form1.kolBLOK, 40) = vyborkaDo


                                                        End If
                                                    End If
                                                Catch ex As Exception
                                                End Try

                                            Else
                                                If CVL <> "" And CVL <> "0" Then ' маги не пусто
                                                    Dim attOTPnove() As String = CVL.Split(CType("^", Char))
                                                    For j As Integer = 0 To attOTPnove.Length - 1
                                                        Dim attOTPnow() As String = attOTPnove(j).Split(CType("*", Char))
                                                        Dim attnomNazn() As String = attOTPnow(1).Split(CType(";", Char))
                                                        If CStr(e.RowIndex + 1) = attnomNazn(1) Then
                                                            Dim attOTPnova() As String = Первоначальная_База.DataGridView3.Item(12, i).Value.ToString.Split("^")

                                                            Dim OTPnova As String = ""
                                                            Dim ch As Integer = 0

                                                            OTPnova = attOTPnova(3)
                                                            Dim SP As String = DataGridView3(0, CInt(attnomNazn(1)) - 1).Value 'получаем номер стоки обмотки, которой соответствует значение в столбце аттибута
                                                            Dim Nomer As String = DataGridView1(0, j).Value 'Форма1.DataGridView1.Item(0, j).Value - то значение, которое будет записываться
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
                                                    masBLOCK2023(Form1.kolBLOK, 40) = nabor
                                                End If
                                            End If
                                            Exit For

                                        End If
                                    End If
                                Next
                            Catch ex As Exception
                                ' Unlike mode 5, a failure here leaves the handler at once, so
                                ' SOHRAN2023, the change notice and Form1.BlockPAM.Update are all
                                ' skipped.
                                MsgBox("Спецификация не обновлена: " & ex.Message, MsgBoxStyle.Exclamation)
                                Return
                            End Try
                            ' Runs only if the rebuild above completed without an error.
                            SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)
                            Try

                                ' Here the comparison is against field 40 of masBLOCK2023, the
                                ' only place mode 50 writes the new string.
                                If CVL <> masBLOCK2023(Form1.kolBLOK, 40) Then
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
                        ' Runs after either mode, and also when Form1.koffBL is neither 5 nor 50.
                        Form1.BlockPAM.Update()

                    End If
                Else
                End If
            Catch
            End Try
        End If
    End Sub

End Class
