' Brings the cable-route block references (cable line, coupling, ГНБ) to the front of the active
' AutoCAD drawing's draw order, then reorders pipe blocks against them. It does this by collecting
' entity handles through a reusable selection set and sending a localized draw-order command. It
' uses the class's Activdoc and AcadApp fields. Two further handlers show or hide the cable-line
' radius input and keep CheckBox27 in step with the value entered.
Imports System.Runtime.InteropServices

Imports Newtonsoft
Imports Newtonsoft.Json
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports System.Data.OleDb
Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports System.Math


Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ' AutoCAD переменные


#Region "СОКОЛ"

    Private Sub ToolStripMenuItem17_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem17.Click
        ' The status label doubles as a state flag: this exact text means no AutoCAD session, and
        ' red text (checked next) means the active drawing differs from ActName.
        If ToolStripStatusLabel1.Text = "Не запущен AutoCAD!!!" Then
            MsgBox("Не запущен AutoCAD!!!", vbSystemModal + vbCritical, "Ошибка")
            Return
        End If
        Try
            If ToolStripStatusLabel1.ForeColor = Color.Red Then
                MsgBox("Вы сменили активный файл" + Chr(13) + "Активируйте: " + ActName + Chr(13) + "или обновите файл", vbSystemModal + vbCritical, "Ошибка")
                Return
            End If
        Catch ex As Exception
        End Try

        Dim CommandForm As String = "Вы уверены, что хотите перемемтить ТРАССУ на передний план???"
        Dim MyStyle_ As MsgBoxStyle = MsgBoxStyle.YesNoCancel
        Dim Text_ As String = "Сообщение"
        Dim Result_ As MsgBoxResult
        'Результат нажатия кнопки

        Result_ = MsgBox(CommandForm, MyStyle_ + MsgBoxStyle.Question + TopMostMsg, Text_) 'Отображает сообщение
        ' YesNoCancel can only return Yes, No or Cancel, so the command proceeds only on Yes.
        If Result_ = MsgBoxResult.No Or Result_ = MsgBoxResult.Cancel Or Result_ = MsgBoxResult.Abort Or Result_ = MsgBoxResult.Ignore Then
            Exit Sub
        End If


        ' Declared outside the first Try so the second pass can reuse the cable handles; if the
        ' first pass fails it may be empty or partial.
        Dim Handl1 As String = ""

        Try
            ' AutoCAD rejects adding a selection set whose name already exists, so any leftover
            ' "Sokol73" is deleted first.
            For Each ssetI In Activdoc.SelectionSets
                If ssetI.Name = "Sokol73" Then
                    ssetI.Delete()
                    Exit For
                End If
            Next

            ' DXF filter: group 0 limits the selection to block inserts and -4 brackets an OR.
            ' Group 2 matches the named block or anonymous "*U" names, with the backquote escaping
            ' the leading asterisk, because dynamic block references carry anonymous names.
            Dim gpDim1(5) As Short
            Dim gvDim1(5) As Object
            gpDim1(0) = 0 : gvDim1(0) = "insert"
            gpDim1(1) = -4 : gvDim1(1) = "<OR"
            gpDim1(2) = 2 : gvDim1(2) = "Кабельная линия,`*U*"
            gpDim1(3) = 2 : gvDim1(3) = "Муфта,`*U*"
            gpDim1(4) = 2 : gvDim1(4) = "ГНБ,`*U*"
            gpDim1(5) = -4 : gvDim1(5) = "OR>"


            Dim ss1 = Activdoc.SelectionSets.Add("Sokol73")
            ss1.Select(5,,, gpDim1, gvDim1)
            For Each item In ss1
                ' The anonymous-name match also catches unrelated dynamic blocks, so EffectiveName
                ' narrows the result to the three real block types.
                If item.ObjectName = "AcDbBlockReference" AndAlso (item.EffectiveName = "Кабельная линия" OrElse item.EffectiveName = "Муфта" OrElse item.EffectiveName = "ГНБ") Then
                    Handl1 = Handl1 & "(handent " & Chr(34) & item.Handle & Chr(34) & ")" & vbCr
                End If
            Next
            ' Each handle is passed as a (handent "...") expression so the command line resolves
            ' it to an entity; the empty line ends object picking before the "Е" option is
            ' answered.
            Activdoc.SendCommand("ПОРЯДОК" + Chr(13) + Handl1 + Chr(13) + "Е" + Chr(13))
            AcadApp.Update()

        Catch ex As Exception
        End Try

        Try
            For Each ssetI In Activdoc.SelectionSets
                If ssetI.Name = "Sokol73" Then
                    ssetI.Delete()
                    Exit For
                End If
            Next
            Dim gpDim1(1) As Short
            Dim gvDim1(1) As Object
            gpDim1(0) = 0 : gvDim1(0) = "insert"
            gpDim1(1) = 2 : gvDim1(1) = "Труба,`*U*"

            Dim ss1 = Activdoc.SelectionSets.Add("Sokol73")
            ss1.Select(5,,, gpDim1, gvDim1)
            Dim HnT As String = ""
            For Each item In ss1
                If item.ObjectName = "AcDbBlockReference" Then
                    If item.EffectiveName = "Труба" Then
                        HnT = HnT & "(handent " & Chr(34) & item.Handle & Chr(34) & ")" & vbCr
                    End If
                End If
            Next
            ' Pipes are ordered with the "П" option relative to the cable objects collected in
            ' Handl1.
            Activdoc.SendCommand("ПОРЯДОК" + Chr(13) + HnT + Chr(13) + "П" + Chr(13) + Handl1 + Chr(13))
            AcadApp.Update()

            ' Regenerates the drawing so the new draw order shows on screen.
            Activdoc.Regen(1)
            Try
                ' Next with equal bounds returns that bound, so the toast always gets 2000 and a
                ' height of 100.
                Dim ToastForm1 As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With {.Height = rng.Next(100, 100)}
                ToastForm1.Show()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

#End Region '-------------------------------СОКОЛ

    Private Sub CheckBox29_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox29.CheckedChanged
        Try
            If CheckBox29.Checked Then
                CheckBox29.Text = "Сопряжение КЛ, R="
                TextBox51.Visible = True
                Label68.Visible = True
                ' An empty value or the literal "0" counts as no radius, while "0,0" would still
                ' show CheckBox27.
                If TextBox51.Text = "" Or TextBox51.Text = "0" Then
                    CheckBox27.Visible = False
                Else
                    CheckBox27.Visible = True
                End If
            Else
                CheckBox29.Text = "Сопряжение КЛ"
                TextBox51.Visible = False
                Label68.Visible = False
                CheckBox27.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub


    Private Sub TextBox51_TextChanged(sender As Object, e As EventArgs) Handles TextBox51.TextChanged
        Try
            Dim cursorPos As Integer = TextBox51.SelectionStart
            If TextBox51.Text.Contains(".") Then
                ' Assigning Text raises TextChanged again, but that pass finds no dot and stops.
                ' The caret is restored because the assignment resets it.
                TextBox51.Text = TextBox51.Text.Replace(".", ",")
                TextBox51.SelectionStart = cursorPos
            End If
        Catch ex As Exception
        End Try

        Try
            ' Same visibility rule as in CheckBox29_CheckedChanged, applied again on each edit.
            If TextBox51.Text = "" Or TextBox51.Text = "0" Then
                CheckBox27.Visible = False
            Else
                CheckBox27.Visible = True

            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
