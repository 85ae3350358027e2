Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports Newtonsoft.Json
Imports System.Runtime.InteropServices
Partial Public Class Редактор
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripMenuItem34_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem34.Click
        ' Для групповой очистки условных обозначений и ячеек спецификации!!!
        koff = 1
        Try
            For q = 0 To DataGridView1.Rows.Count - 1
                ' Для групповой очистки спецификации!!!
                'Показывать только видимые строки и только строки с проставленными галочками и только строки, которые уже не очищены от ячеек спецификации!
                If DataGridView1.Rows(q).Visible = True And DataGridView1(1, q).Value = True And DataGridView1(stroka1, q).Tag <> 1 Then
                    'Удаление ТЕКУЩЕЙ(не очищенной от записи) ячейки(и) данных, расположенной в выделенной таблице!!!!
                    DataGridView1(stroka1, q).Value = False
                    ' Стираем записи спецификации в графической части!!! 
                    Try
                        'Подключаем классы!!!
                        If SPE = 1 Then
                            ' Columns 30 to 39 map to suffixes "1]" to "10]", the column minus 29,
                            ' so column 35 passes "6]". Any other stroka1 value clears the grid
                            ' cell but leaves the drawing unchanged.
                            If stroka1 = 30 Then OBORUD1(30, "1]", q)
                            If stroka1 = 31 Then OBORUD1(31, "2]", q)
                            If stroka1 = 32 Then OBORUD1(32, "3]", q)
                            If stroka1 = 33 Then OBORUD1(33, "4]", q)
                            If stroka1 = 34 Then OBORUD1(34, "5]", q)
                            If stroka1 = 35 Then OBORUD1(35, "6]", q)
                            If stroka1 = 36 Then OBORUD1(36, "7]", q)
                            If stroka1 = 37 Then OBORUD1(37, "8]", q)
                            If stroka1 = 38 Then OBORUD1(38, "9]", q)
                            If stroka1 = 39 Then OBORUD1(39, "10]", q)
                            koff = 1
                        End If
                    Catch bel As Exception
                        MsgBox("Не удалось удалить спецификацию в строке " & (q + 1) & ": " & bel.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")

                    End Try
                End If


            Next

            If SPE = 1 Then
                ' Вызываем уведомление после выполнения !!!! 
                Try
                    ' Random.Next with equal bounds returns that bound, so the notice always lasts
                    ' 2000 and is always 100 high. Any failure here is swallowed, and the rest
                    ' still runs.
                    Dim form5 As New ToastForm(rng.Next(2000, 2000), "Спецификация удалена!!!") With {.Height = rng.Next(100, 100)}
                    form5.Show()
                Catch ben As Exception

                End Try
            End If


            DataGridView1.ClearSelection()
            ' Сбрасываем текущую ячейку выделения строки!!!
            DataGridView1.CurrentCell = Nothing
        Catch bem As Exception
            MsgBox("Очистка спецификации прервана: " & bem.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")

        End Try
        ' The symbol step runs even when the specification step failed, because that failure is
        ' caught above without stopping anything.
        If ZNA = 1 Then
            Try
                ' Для групповой очистки условных обозначений!!!
                'добавляем проверку бибилиотеки!!!
                If progIDstr = "AutoCAD.Application" Then
                    ' Получаем работающий AutoCAD если установлен
                    Try
                        AcadApp = Marshal.GetActiveObject(progIDstr)
                        'Делаем автокад видимым
                        AcadApp.Visible = True
                    Catch
                        MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo Finish
                    End Try
                    ' И проверяем его состояние на занятость!
                    Try
                        ' AutoCAD and BricsCAD expose GetAcadState, while NanoCAD uses GetState.
                        ' If the state query throws, the busy check is skipped and work goes on.
                        If AcadApp.GetAcadState().IsQuiescent = False Then
                            MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo Finish
                        End If
                    Catch err As Exception
                    End Try
                End If
                ' If progIDstr matches none of the three names, no application is fetched, and
                ' AcadApp and Activdoc keep whatever they held before.
                If progIDstr = "NanoCAD.Application" Then
                    ' Получаем работающий NanoCAD если установлен
                    Try
                        AcadApp = Marshal.GetActiveObject(progIDstr)
                    Catch
                        MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo Finish
                    End Try
                    ' И проверяем его состояние на занятость!
                    Try
                        If AcadApp.GetState().IsQuiescent = False Then
                            MsgBox("NanoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo Finish
                        End If
                    Catch err As Exception
                    End Try
                End If
                If progIDstr = "BricscadApp.AcadApplication" Then
                    ' Получаем работающий BricsCAD если установлен
                    Try
                        AcadApp = Marshal.GetActiveObject(progIDstr)
                    Catch
                        MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo Finish
                    End Try
                    ' И проверяем его состояние на занятость!
                    Try
                        If AcadApp.GetAcadState().IsQuiescent = False Then
                            MsgBox("BricsCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo Finish
                        End If
                    Catch err As Exception
                    End Try
                End If

                'Делаем документ активным
                Try
                    ' Activdoc must already be set. If activation fails, no symbols are cleared
                    ' and no notice is shown.
                    Activdoc.Activate()
                Catch rr As Exception
                    GoTo Finish
                End Try
                '-------------------------------------------------------------------------------------
                'Очищаем выбранные блоки условных обозначений!!!!
                For q = 0 To DataGridView1.Rows.Count - 1
                    ' Для групповой очистки Знаков!!!
                    'Показывать только видимые строки и только строки с проставленными галочками и только строки, которые отредактированы!
                    If DataGridView1.Rows(q).Visible = True And DataGridView1(1, q).Value = True And DataGridView1(2, q).ReadOnly = False Then
                        ' Стираем записи условных обозначений в графической части!!! 
                        If stroka1 < 40 Then ZNACKI1(stroka1, q)
                    End If
                Next

                ' Вызываем уведомление после выполнения !!!! 
                Try
                    Dim form5 As New ToastForm(rng.Next(2000, 2000), "Условные обозначения удалены!!!") With {.Height = rng.Next(100, 100)}
                    form5.Show()
                Catch bek As Exception

                End Try

            Catch bej As Exception
                MsgBox("Очистка условных обозначений прервана: " & bej.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")

            End Try
        End If
' Every early exit jumps here, so koff is always reset to 0. It stays 1 only while this handler
' runs.
Finish:
        koff = 0
    End Sub

End Class
