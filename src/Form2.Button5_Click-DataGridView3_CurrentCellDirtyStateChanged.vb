' Computes pole quantities for the selected project rows in DataGridView2 from the route length,
' average span and other form inputs, and handles two events of the wire grid DataGridView3. The
' calculation runs in one handler as a fixed chain of steps. It validates the input, asks for
' confirmation and zeroes every quantity. It then derives a count per pole type, writes each count
' to the first matching row of that type using the reference grid on Первоначальная_База, sets
' item quantities inside each row's packed cell-6 string, totals the result and clears the
' specification and work-volume grids. Most steps swallow their own exceptions, so one failing
' step leaves the grid partly updated while later steps still run.
Imports System.Math
Imports System
Imports Microsoft.Win32
Imports System.Management
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Xml.Serialization
Imports Newtonsoft
Imports System.Data.SQLite
Imports Newtonsoft.Json
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Row and column index of the last cell pressed in DataGridView3, written by its mouse-down
    ''' handler; both become -1 when a header is pressed.
    ''' </summary>
    Public rr1, colum1 As Integer

    ''' <summary>
    ''' Recalculates pole quantities in column 2 of DataGridView2 and the item quantities packed in
    ''' column 6, then empties the derived grids. Only a Yes answer changes anything.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' pred is raised for the whole run and cleared at the end of the handler; the outermost
        ' Catch absorbs every exception, so the reset is reached on every path.
        pred = 1
        Try
            ' Validation chain: each failed check shows an error and leaves the grids untouched.
            If Me.DataGridView2.RowCount = 0 Then

                MsgBox("Выберите типовой проект!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")

            Else
                ' Only an empty string or the literal "0" is rejected here; text like "0.0" or
                ' "abc" passes and fails later, in the numeric conversion.
                If Me.TextBox101.Text = "" Or Me.TextBox101.Text = "0" Then
                    MsgBox("Установите длину трассы!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")

                Else
                    If Me.TextBox102.Text = "" Or Me.TextBox102.Text = "0" Then
                        MsgBox("Установите среднюю длину пролета!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")

                    Else

                        ' Every wire row needs a brand in column 0. Exit Try leaves the outermost
                        ' Try, skipping the calculation and going straight to the pred reset.
                        For v As Integer = 0 To Me.DataGridView3.RowCount - 1
                            If Me.DataGridView3.Rows(v).Cells(0).Value = "" Or Me.DataGridView3.Rows(v).Cells(0).Value = Nothing Then

                                MsgBox("Заполните марку провода!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")

                                Exit Try

                            End If
                        Next


                        Dim msg4 As String = "Вы уверены, что хотите выполнить РАСЧЕТ???"    'текст в сообщении

                        Dim style4 As MsgBoxStyle = MsgBoxStyle.YesNoCancel                    ' отображаемые кнопки и значки
                        Dim title4 As String = "Сообщение"    ' текст в ялвяющейся строке сообщения
                        Dim response4 As MsgBoxResult = MsgBox(msg4, style4 + MsgBoxStyle.Question + TopMostMsg, title4)    ' отображение MsgBox()
                        ' Abort and Ignore cannot come from a Yes/No/Cancel box, but they are
                        ' still treated as a refusal; only Yes falls through to the calculation.
                        If response4 = MsgBoxResult.No Or response4 = MsgBoxResult.Cancel _
    Or response4 = MsgBoxResult.Abort Or response4 = MsgBoxResult.Ignore Then

                        Else

                            Try
                                Try
                                    ' Zeroes the count of every row that has a name in column 1,
                                    ' so rows not matched below keep "0". Rows with an empty name
                                    ' are skipped entirely.
                                    For ux As Integer = 0 To Me.DataGridView2.Rows.Count - 1

                                        If Me.DataGridView2.Item(1, ux).Value = "" Then

                                        Else
                                            Me.DataGridView2.Item(2, ux).Value = "0"

                                        End If
                                    Next
                                Catch ex As Exception

                                End Try
                                Try
                                    For r As Integer = 0 To Me.DataGridView2.RowCount - 1

                                        If Me.DataGridView2.Item(1, r).Value = "" Then

                                        Else
                                            ' Column 6 packs item lists as groups split by "#",
                                            ' items split by "^" and fields split by "*", with the
                                            ' quantity in the first field. For example, item
                                            ' "3*X*Y" becomes "0*X*Y".
                                            Dim line() As String = Me.DataGridView2.Rows(r).Cells(6).Value.ToString.Split("#")
                                            For o As Integer = 0 To line.Length - 1
                                                Dim line2() As String = line(o).Split("^")
                                                For q As Integer = 0 To line2.Length - 1
                                                    If line2(q) <> "" Then
                                                        Dim line3() As String = line2(q).Split("*")
                                                        ' An item with a single field has no separate
                                                        ' quantity and is rejoined unchanged.
                                                        If line3.Length > 1 Then
                                                            line3(0) = "0"
                                                            Dim rasshd As String = ""
                                                            For f As Integer = 0 To line3.Length - 1
                                                                If f = 0 Then
                                                                    rasshd = line3(f)
                                                                Else
                                                                    rasshd = rasshd & "*" & line3(f)
                                                                End If
                                                            Next
                                                            line2(q) = rasshd
                                                        End If

                                                    End If

                                                Next

                                                ' This join keeps empty entries, so the string keeps
                                                ' its exact layout apart from the zeroed quantities.
                                                Dim rasshd1 As String = ""
                                                For f As Integer = 0 To line2.Length - 1
                                                    If f = 0 Then
                                                        rasshd1 = line2(f)
                                                    Else
                                                        rasshd1 = rasshd1 & "^" & line2(f)
                                                    End If
                                                Next
                                                line(o) = rasshd1


                                            Next
                                            Dim rasshd2 As String = ""
                                            For f As Integer = 0 To line.Length - 1
                                                If f = 0 Then
                                                    rasshd2 = line(f)
                                                Else
                                                    rasshd2 = rasshd2 & "#" & line(f)
                                                End If
                                            Next
                                            ' Writes the rebuilt string back; a row whose column 6
                                            ' is Nothing throws at ToString, which ends this loop
                                            ' for the remaining rows with no message.
                                            Me.DataGridView2.Rows(r).Cells(6).Value = rasshd2


                                        End If

                                    Next

                                Catch ex As Exception

                                End Try
                            Catch ex As Exception

                            End Try

                            ' uu is the total pole count, and the rest split it by type as
                            ' assigned below: uu2 ОП, uu3 ОУП, uu4 ОА, uu5 ОУА, uu6 transitional.
                            Dim uu, uu2, uu3, uu4, uu5, uu6 As Integer
                            uu = 0
                            uu2 = 0
                            uu3 = 0
                            uu4 = 0
                            uu5 = 0
                            uu6 = 0

                            Try
                                ' Pole count is spans plus one. For example, 1030 / 40 = 25.75
                                ' truncates to 25 spans, giving 26 poles. A value that does not
                                ' convert jumps to the catch below, which reports an error and
                                ' stops the calculation, leaving every quantity at "0" from the
                                ' reset above.
                                uu = Truncate(CDbl(Me.TextBox101.Text) / CDbl(Me.TextBox102.Text)) + 1
                                ' Implicit conversion from text; non-numeric input throws and
                                ' reaches the error message below.
                                uu5 = Me.TextBox104.Text
                                ' The transitional count is twice the entered value, e.g. 3
                                ' becomes 6.
                                uu6 = CInt(Me.TextBox105.Text) * 2
                                ' Fixed at 2 regardless of route length.
                                uu4 = 2
                                ' The complexity choice takes 10, 20 or 30 percent of the poles
                                ' left after the fixed types, with Truncate rounding toward zero.
                                ' Any other text leaves uu3 at 0, so everything left goes to ОП.
                                If Me.ComboBox103.Text = "Простая" Then
                                    uu3 = CInt(Truncate((uu - (uu5 + uu6 + uu4)) * 0.1))
                                End If
                                If Me.ComboBox103.Text = "Средняя" Then
                                    uu3 = CInt(Truncate((uu - (uu5 + uu6 + uu4)) * 0.2))
                                End If
                                If Me.ComboBox103.Text = "Сложная" Then
                                    uu3 = CInt(Truncate((uu - (uu5 + uu6 + uu4)) * 0.3))
                                End If

                                ' The share is negative when the fixed poles exceed uu, e.g. uu =
                                ' 3 with 8 fixed under Сложная gives Truncate(-1.5) = -1, clamped
                                ' here to 0.
                                If uu3 < 0 Then uu3 = 0
                                ' The remainder goes to the ОП row, so the five counts add up to
                                ' uu whenever uu covers the fixed poles. Example: uu = 26,
                                ' TextBox104 = 2, TextBox105 = 1
                                ' (doubled to 2), plus 2 gives 6 fixed. Средняя then gives
                                ' Truncate(20 * 0.2) = 4 and uu2 = 26 - 10 = 16.
                                uu2 = Max(0, uu - (uu5 + uu6 + uu4 + uu3))

                                ' Each flag lets only the first row of its type receive a count;
                                ' later rows of the same type keep "0". flag5 remembers the ОП row
                                ' index so later steps can rewrite it, and flag2 and flag3 are
                                ' always set together.
                                Dim flag1 As Integer = 0
                                Dim flag2 As Integer = 0
                                Dim flag3 As Integer = 0
                                Dim flag4 As Integer = 0
                                Dim flag5 As Integer = 0
                                Dim flag6 As Integer = 0
                                Dim flag7 As Integer = 0
                                Dim flag8 As Integer = 0


                                Try
                                    For m = 0 To Me.DataGridView2.RowCount - 1
                                        If Me.DataGridView2.Item(1, m).Value = "" Then

                                        Else
                                            ' A row matches a reference entry when its column-0
                                            ' value equals reference column 1 and its tooltip
                                            ' equals reference column 11. The pole type is read
                                            ' from reference column 14, and Exit For stops at the
                                            ' first match.
                                            For i As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                                If Me.DataGridView2(0, m).Value = Первоначальная_База.DataGridView3.Item(1, i).Value And Me.DataGridView2(0, m).ToolTipText = Первоначальная_База.DataGridView3.Item(11, i).Value Then
                                                    If Первоначальная_База.DataGridView3.Item(14, i).Value = "ОП" And flag1 = 0 Then
                                                        Me.DataGridView2.Item(2, m).Value = CStr(uu2)
                                                        flag1 = 1
                                                        flag5 = m
                                                    End If
                                                    If Первоначальная_База.DataGridView3.Item(14, i).Value = "ОУП" And flag3 = 0 Then

                                                        Me.DataGridView2.Item(2, m).Value = CStr(uu3)
                                                        flag2 = 1
                                                        flag3 = 1


                                                    End If
                                                    If Первоначальная_База.DataGridView3.Item(14, i).Value = "ОА" And flag4 = 0 Then

                                                        Me.DataGridView2.Item(2, m).Value = CStr(uu4)
                                                        flag4 = 1


                                                    End If

                                                    If Первоначальная_База.DataGridView3.Item(14, i).Value = "ОУА" And flag6 = 0 Then

                                                        Me.DataGridView2.Item(2, m).Value = CStr(uu5)
                                                        flag6 = 1


                                                    End If
                                                    Exit For
                                                End If

                                            Next
                                            ' The transitional test runs after the type match and
                                            ' overwrites any count just written to the same row.
                                            ' Only the two capitalisations of the first letter are
                                            ' recognised.
                                            If (Me.DataGridView2.Item(1, m).Value.ToString.Contains("переходная") Or Me.DataGridView2.Item(1, m).Value.ToString.Contains("Переходная")) And flag7 = 0 Then

                                                Me.DataGridView2.Item(2, m).Value = CStr(uu6)
                                                flag7 = 1

                                            End If




                                        End If
                                    Next

                                    ' With no transitional row, its count is folded into the ОП
                                    ' row so the total is kept. When no ОП row matched, no row
                                    ' receives this total.
                                    If flag7 = 0 Then
                                        uu2 = uu2 + uu6
                                        uu6 = 0
                                        If flag1 = 1 Then Me.DataGridView2.Item(2, flag5).Value = CStr(uu2)
                                    End If

                                    ' Same folding for the ОУП share, done after the transitional
                                    ' fold so uu2 carries both. Example: uu2 = 16, uu6 = 2, uu3 =
                                    ' 4 with neither row present gives 22 on the ОП row.
                                    If flag2 = 0 Then
                                        uu2 = uu2 + uu3
                                        uu3 = 0
                                        If flag1 = 1 Then Me.DataGridView2.Item(2, flag5).Value = CStr(uu2)
                                    End If
                                Catch ex As Exception

                                End Try


                            Catch ex As Exception
                                MsgBox("Проверьте исходные данные!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                ' Rethrowing skips every later step and the success message; the
                                ' outermost Catch absorbs it, so the handler still clears pred.
                                Throw
                            End Try


                            Try
                                For m = 0 To Me.DataGridView2.RowCount - 1
                                    ' Second pass, only over rows that received a nonzero count.
                                    ' It sets subscriber-branch quantities by complexity: the
                                    ' 1-phase item becomes 1 only for Сложная, and the 3-phase
                                    ' item becomes 1 for Средняя and Сложная. Under any other
                                    ' complexity text they keep the "0" from the reset.
                                    If Me.DataGridView2.Item(1, m).Value <> "" And Me.DataGridView2.Item(2, m).Value <> "0" Then
                                        Dim line() As String = Me.DataGridView2.Rows(m).Cells(6).Value.ToString.Split("#")
                                        For o As Integer = 0 To line.Length - 1
                                            Dim line2() As String = line(o).Split("^")
                                            For q As Integer = 0 To line2.Length - 1
                                                If line2(q) <> "" Then
                                                    Dim line3() As String = line2(q).Split("*")
                                                    If line3.Length > 1 Then
                                                        If line3(1) = "Абонентское ответвление (1-фазное)" Or line3(1) = "Спецификация (абонент-1 ф.)" Then
                                                            If Me.ComboBox103.Text = "Простая" Then
                                                                line3(0) = "0"
                                                            End If
                                                            If Me.ComboBox103.Text = "Средняя" Then
                                                                line3(0) = "0"
                                                            End If
                                                            If Me.ComboBox103.Text = "Сложная" Then
                                                                line3(0) = "1"
                                                            End If
                                                        End If

                                                        If line3(1) = "Абонентское ответвление (3-фазное)" Or line3(1) = "Спецификация (абонент-3 ф.)" Then
                                                            If Me.ComboBox103.Text = "Простая" Then
                                                                line3(0) = "0"
                                                            End If
                                                            If Me.ComboBox103.Text = "Средняя" Then
                                                                line3(0) = "1"
                                                            End If
                                                            If Me.ComboBox103.Text = "Сложная" Then
                                                                line3(0) = "1"
                                                            End If
                                                        End If
                                                        ' The substring test on the row name marks anchor
                                                        ' and terminal poles; their loop-connection item is
                                                        ' set to 1 whatever the complexity.
                                                        If Me.DataGridView2.Item(1, m).Value.ToString.Contains("анкерная") Or Me.DataGridView2.Item(1, m).Value.ToString.Contains("концевая") Then

                                                            If line3(1) = "Спецификация (соединение в шлейфе)" Then

                                                                line3(0) = "1"

                                                            End If

                                                        End If

                                                        Dim rasshd As String = ""
                                                        For f As Integer = 0 To line3.Length - 1
                                                            If f = 0 Then
                                                                rasshd = line3(f)
                                                            Else
                                                                rasshd = rasshd & "*" & line3(f)
                                                            End If
                                                        Next
                                                        line2(q) = rasshd
                                                    End If

                                                End If

                                            Next

                                            ' Unlike the first pass, empty items are dropped when
                                            ' joining, so "a^^b" becomes "a^b" and a trailing "^"
                                            ' disappears.
                                            Dim rasshd1 As String = ""
                                            For f As Integer = 0 To line2.Length - 1
                                                If line2(f) <> "" Then
                                                    If f = 0 Then
                                                        rasshd1 = line2(f)
                                                    Else
                                                        rasshd1 = rasshd1 & "^" & line2(f)
                                                    End If
                                                End If

                                            Next
                                            line(o) = rasshd1
                                        Next
                                        Dim rasshd2 As String = ""
                                        For f As Integer = 0 To line.Length - 1
                                            If f = 0 Then
                                                rasshd2 = line(f)
                                            Else
                                                rasshd2 = rasshd2 & "#" & line(f)
                                            End If
                                        Next
                                        Me.DataGridView2.Rows(m).Cells(6).Value = rasshd2
                                    End If
                                Next
                            Catch ex As Exception

                            End Try

                            Try


                                Try


                                    ' Sums the counts in column 2, skipping empty and "0" cells.
                                    ' With every type present in the earlier example, 16 + 4 + 2 +
                                    ' 2 + 2 gives 26. A non-numeric cell makes CInt throw, and the
                                    ' header then keeps its previous text.
                                    Dim itog1 As Integer = 0
                                    For uxz As Integer = 0 To Me.DataGridView2.Rows.Count - 1
                                        If Me.DataGridView2.Rows(uxz).Cells(2).Value <> "0" And Me.DataGridView2.Rows(uxz).Cells(2).Value <> "" Then

                                            itog1 = itog1 + CInt(Me.DataGridView2.Rows(uxz).Cells(2).Value)
                                        End If

                                    Next
                                    If itog1 = 0 Then
                                        Me.TextBox14.Text = "Опоры ВЛ"
                                    Else
                                        Me.TextBox14.Text = "Опоры ВЛ (всего - " & CStr(itog1) & " шт.)"
                                    End If
                                Catch ex As Exception

                                End Try
                            Catch ex As Exception

                            End Try

                            Try
                                ' The specification and work-volume grids are built from the old
                                ' quantities, so they are emptied and their headers reset to plain
                                ' titles.
                                Me.DataGridView4.Rows.Clear() 'очищаем таблицу спецификаций
                                Me.DataGridView60.Rows.Clear() 'очищаем таблицу мат и раб
                                Me.DataGridView40.Rows.Clear() 'очищаем таблицу дополнительного оборудования
                                Me.DataGridView400.Rows.Clear() 'очищаем таблицу дополнительного оборудования материалы и работы
                                Me.TextBox22.Text = "Спецификация" 'очищаем таблицу спецификаций
                                Me.TextBox220.Text = "Дополнительное оборудование" 'очищаем таблицу дополнительного оборудования
                                Me.TextBox7.Text = "Ведомость объёмов работ" 'очищаем таблицу мат и раб
                                Me.ToolStripLabel3.Text = ""
                                Me.ToolStripComboBox2.Text = Nothing

                                ' Dropping the current cell and selection leaves no row picked in
                                ' the project grid after the recalculation.
                                DataGridView2.CurrentCell = Nothing
                                DataGridView2.ClearSelection()
                                ' These grids are cleared and hidden only when they hold rows; an
                                ' empty grid keeps its current visibility.
                                If Me.DataGridView5.RowCount <> 0 Then
                                    Me.DataGridView5.Rows.Clear()
                                    Me.DataGridView5.Visible = False

                                End If
                                If Me.DataGridView500.RowCount <> 0 Then
                                    Me.DataGridView500.Rows.Clear()
                                    Me.DataGridView500.Visible = False

                                End If
                                If Me.DataGridView330.RowCount <> 0 Then
                                    Me.DataGridView330.Rows.Clear()
                                    Me.DataGridView330.Visible = False

                                End If
                                Try



                                    ' Shared values are reset together with the cleared grids:
                                    ' four strings to empty and two counters to "0".
                                    PRAZDEL = ""
                                    PRAZDELV = ""
                                    PRAZDELgot = ""
                                    PRAZDELVgot = ""
                                    PSORT2 = "0"
                                    PSORTV2 = "0"
                                Catch ex As Exception

                                End Try
                            Catch ex As Exception

                            End Try


                            ' This is shown once the counts are computed, even if a later step
                            ' failed, because those steps swallow their errors.
                            MsgBox("Расчет выполнен!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")

                        End If

                    End If

                End If

            End If

        Catch ex As Exception

        End Try

        pred = 0
    End Sub

    ''' <summary>
    ''' Records the pressed cell and makes it current. On a header the index is -1, so the indexer
    ''' throws and is swallowed, but rr1 and colum1 have already been set to -1.
    ''' </summary>
    Private Sub DataGridView3_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView3.CellMouseDown
        Try

            rr1 = e.RowIndex
            colum1 = e.ColumnIndex
            Me.DataGridView3.CurrentCell = Me.DataGridView3(e.ColumnIndex, e.RowIndex)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' As soon as a DataGridView3 cell becomes dirty, clearing the current cell takes the grid out
    ''' of edit mode and drops the selection. Each edit therefore ends right after its first change.
    ''' </summary>
    Private Sub DataGridView3_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView3.CurrentCellDirtyStateChanged
        Try

            DataGridView3.ClearSelection()
            DataGridView3.CurrentCell = Nothing
        Catch ex As Exception

        End Try

    End Sub

End Class
