' Saves edits from the cable-route grid back into the drawing open in AutoCAD or NanoCAD, through
' two menu handlers: one processes every checked visible row, the other only those whose column 3
' cell is highlighted yellow. Each handler checks that the grid has rows, attaches to the running
' CAD program over COM, activates the editor's document and asks for confirmation before writing
' anything. It then starts a thread running Task_A, waits until F2 reports Visible, and calls
' SOHRANENIEVSE per row, stepping ToolStripProgressBar1 and summing the Znach results into k.
' Afterwards it drops black-marked rows from the grid and reports k unless the run was stopped.
' The fields koff, AcadApp, F2 and trd are shared with the rest of the class, and F2 must be
' cleared before the thread starts.
Imports System.Runtime.InteropServices
Imports System.Threading

Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Data.OleDb

Imports System.Data.SqlServerCe
Imports System.IO.IsolatedStorage 'для созд файла
Imports System.Math 'округл числа

Imports System.Drawing.Printing 'печать

Imports System.Management 'для проверки - запущен ли AutoCAD

Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html

Imports AxAcroPDFLib

Imports System.Linq

Partial Public Class Кабель_редактор
    Inherits System.Windows.Forms.Form


    '###############################################################################################
    '###############################################################################################

    '###############################################################################################
    Private Sub ToolStripMenuItem36_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem36.Click
        ' k sums the Znach value left by each SOHRANENIEVSE call, and saveStopped marks any
        ' interruption so that the final report is skipped.
        Dim k As Integer = 0
        Dim saveStopped As Boolean = False
        ' koff stays 1 for the whole handler, because every early exit jumps to m99, where it is
        ' reset to 0.
        koff = 1 'если = 1, то цикл BackgroundWorker2_DoWork запущен
        '###############################################################################################
        'проверяем загружен ли файл в DataGridView1 и если есть строки то продолжаем
        Try
            ' An empty grid leaves nothing to save, and the Try ignores any error raised by the
            ' check itself.
            If DataGridView1.Rows.Count = 0 Then
                MsgBox("Файл НЕ ЗАГРУЖЕН!!!", (MsgBoxStyle.SystemModal + MsgBoxStyle.Critical), "Ошибка")
                GoTo m99
            End If
        Catch ex As Exception
        End Try
        '###############################################################################################
        'проверяем запущен AutoCAD и если АКТИВЕН, то открываем его
        If Кабель_основная.progIDstr = "AutoCAD.Application" Then
            '<------если программа AutoCAD то..
            'открываем автокад
            Try
                ' GetActiveObject attaches to an instance that is already running under this
                ' ProgID and throws when none is running, and the Catch turns that into the "not
                ' running" message. Setting Visible brings the window up.
                AcadApp = Marshal.GetActiveObject(Кабель_основная.progIDstr)
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", (MsgBoxStyle.SystemModal + MsgBoxStyle.Critical), "Ошибка")
                GoTo m99
            End Try
            '*******************************************************************************************************************
            'проверяем запущен ли AutoCAD
            Try
                ' IsQuiescent is False while AutoCAD is busy in a command, so writing now would
                ' collide with it. An error from the check itself is ignored and the save goes on.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", (MsgBoxStyle.SystemModal + MsgBoxStyle.Critical), "Ошибка")
                    GoTo m99
                End If
            Catch exc As System.Exception
            End Try
        End If
        ' NanoCAD is only attached: it is not made visible or tested for being idle. When
        ' progIDstr matches neither name, AcadApp keeps whatever object it held before.
        If Кабель_основная.progIDstr = "NanoCAD.Application" Then
            '<------если программа NanoCAD то..
            'открываем NanoCAD
            Try
                AcadApp = Marshal.GetActiveObject(Кабель_основная.progIDstr)
            Catch
                MsgBox("Не запущен NanoCAD!!!", (MsgBoxStyle.SystemModal + MsgBoxStyle.Critical), "Ошибка")
                GoTo m99
            End Try
        End If
        '###############################################################################################
        'выделяем АКТИВЕН лист по названию файла, если его нет - ВЫХОД !!!
        Try
            ' Activate throws when the document held in Activdoc has been closed. The message then
            ' takes the file name from the form caption by stripping the editor prefix.
            Activdoc.Activate()
        Catch exc As System.Exception
            MsgBox("Файл: " & Text.Replace("Редактор трассы для файла: ", "") & " - ЗАКРЫТ!!!", (MsgBoxStyle.SystemModal + MsgBoxStyle.Critical), "Ошибка")
            GoTo m99
        End Try
        '###############################################################################################
        '========================================================================================
        Dim Message As String
        Message = "Вы уверены, что хотите сохранить" & Chr(13) & "изменения в ФАЙЛ???"
        Dim Style As MsgBoxStyle 'создаём стиль вызова MsgBox
        Style = MsgBoxStyle.YesNoCancel 'добавляем кнопки Да, Нет и Отмена
        Dim Title As String 'назание программы
        Title = "Сообщение" 'название программы
        Dim Answer As MsgBoxResult 'объявляем переменную для кнопок
        ' With YesNoCancel only Yes, No or Cancel can come back, so only Yes reaches the Else
        ' branch that saves.
        Answer = MsgBox(Message, Style + MsgBoxStyle.Question + TopMostMsg, Title) ' показываем (выводим) сообщение
        ' если нажата кнопка "Нет/No", то выходим...
        If Answer = MsgBoxResult.No Or Answer = MsgBoxResult.Cancel Or Answer = MsgBoxResult.Abort Or Answer = MsgBoxResult.Ignore Then
        Else
            '###############################################################################################
            'задаём кол-во строк в DataGridView1
            Dim Countrowcolumn As Integer = 0
            Try
                ' Counts the rows the save loop will process, using the same test (column 1
                ' checked and row visible), so one PerformStep per saved row brings the bar
                ' exactly to Maximum. For example, 10 rows with 4 checked and visible give Maximum
                ' 4.
                For row_iter As Integer = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1.Item(1, row_iter).Value = True And DataGridView1.Rows(row_iter).Visible = True Then
                        Countrowcolumn = Countrowcolumn + 1 'считаем кол-во выполнений
                    End If
                Next
            Catch eeee As Exception
            End Try
            '###############################################################################################
            ToolStripProgressBar1.Visible = True
            ToolStripProgressBar1.Minimum = 0
            ToolStripProgressBar1.Maximum = Countrowcolumn '= количество выполняемых действий
            ToolStripProgressBar1.Value = 0 'текущее значение выполнения
            ToolStripProgressBar1.Step = 1 'шаг выполнения

            ' Clearing F2 before the thread starts means the wait loop below cannot pass on an F2
            ' left over from an earlier run.
            F2 = Nothing 'обнуление значения F2 (= 0, если была нажата кнопка Отменить в форме Кабель_ОТМЕНА)

            'трэд для отображения формы Кабель_ОТМЕНА при выполнении команд
            trd = New Thread(New ThreadStart(AddressOf Task_A))
            ' As a background thread it cannot keep the process alive on exit. STA is required
            ' because Windows Forms UI must run on a single-threaded apartment thread.
            trd.IsBackground = True
            'трэд запускаем в режиме "STA - Однопоточный apartment" (только 1 поток будет соответсвовать 1-ой области)
            trd.SetApartmentState(ApartmentState.STA)
            trd.Start()
            '================================================================================

            Try
                ' Busy-waits for F2: while F2 is still Nothing, reading Visible throws and the
                ' error is ignored, so the loop keeps counting until F2 is visible or 10,000,000
                ' polls pass. After that, saving starts anyway.
                Dim zzz_prov As Integer = 0
                Do
                    'ждём пока форма Кабель_ОТМЕНА откроется
                    Try
                        If F2.Visible = True Then Exit Do
                    Catch exqq As System.Exception
                    End Try
                    zzz_prov = zzz_prov + 1
                    If zzz_prov > 10000000 Then Exit Do
                Loop
            Catch exqq As System.Exception
            End Try

            '###############################################################################################

            Try
                Dim itet As Integer 'счетчик
                For itet = 0 To DataGridView1.Rows.Count - 1
                    Try
                        ' F2.Visible turning False is treated as the user cancelling. If F2 is
                        ' still Nothing here, the read throws, the Catch swallows it, and the row
                        ' is processed as normal.
                        If F2.Visible = False Then
                            Try '<-инициализируем форму "ToastForm"
                                ' rng.Next(2000, 2000) always yields 2000 because its two bounds
                                ' are equal, and the height is likewise always 100.
                                Dim toast As New ToastForm(rng.Next(2000, 2000), "ОТМЕНЕНО!!!") With {
                                    .Height = rng.Next(100, 100)
                                }
                                'турнем колбаску
                                toast.Show()
                            Catch ex As Exception
                            End Try
                            ' Cancelling skips the final report. Rows already written to the
                            ' drawing stay written.
                            saveStopped = True
                            GoTo Cleanup
                        End If
                    Catch exsss As System.Exception
                    End Try

                    ' Uses the same filter as the counting loop, so PerformStep is called once per
                    ' counted row.
                    If DataGridView1.Item(1, itet).Value = True And DataGridView1.Rows(itet).Visible = True Then
                        'progress bar
                        ToolStripProgressBar1.PerformStep()

                        'проверяем запущен ли AutoCAD
                        If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                            '<------если программа AutoCAD то..
                            Try
                                ' The busy state is rechecked before every row because a command
                                ' can be started in AutoCAD while saving runs. Stopping here still
                                ' passes through Cleanup.
                                If AcadApp.GetAcadState.IsQuiescent = False Then
                                    MsgBox("AutoCAD занят!!!", (MsgBoxStyle.SystemModal + MsgBoxStyle.Critical), "Ошибка")
                                    saveStopped = True
                                    GoTo Cleanup
                                End If
                            Catch exc As System.Exception
                            End Try
                        End If

                        Dim Znach As Integer = 0
                        ' SOHRANENIEVSE handles the row at index itet. The Znach it leaves is
                        ' added to k, which the final message reports as the number of supports
                        ' removed from the file.
                        Call SOHRANENIEVSE(itet, Znach)

                        k += Znach
                    End If
                Next
            Catch EXCC2 As System.Exception
                ' Any exception from a row ends the remaining rows, and rows already written stay
                ' written. Cleanup still runs afterwards.
                MsgBox("Ошибка при сохранении в ФАЙЛ!!!" & Chr(13) & EXCC2.Message, (MsgBoxStyle.SystemModal + MsgBoxStyle.Critical), "Ошибка")
                saveStopped = True
            End Try
Cleanup:
            '###############################################################################################
            Try
                ' Runs after normal completion, cancellation and errors alike. Checked visible
                ' rows whose first cell is painted black are dropped from the grid, and i is
                ' stepped back so the row that slides into the freed index is examined too.
                For i As Integer = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1.Item(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then

                        If DataGridView1(0, i).Style.BackColor = Color.Black Then
                            DataGridView1.Rows.Remove(DataGridView1.Rows(i))
                            i = i - 1
                        End If

                    End If
                Next
            Catch ex As Exception
            End Try
            ' Any interruption skips the success report but not the row removal above.
            If saveStopped Then GoTo m99
            '------------------------------------------------------------------------------------------------------
            Try
                ' For example, if the Znach values add up to 0, only a short toast appears. If
                ' they add up to 3, a modal box reports 3 removed supports.
                If k = 0 Then
                    Try '<-инициализируем форму "ToastForm"
                        Dim toast As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With {
                                                .Height = rng.Next(100, 100)
                                            }
                        'турнем колбаску
                        toast.Show()
                    Catch ex As Exception
                    End Try
                Else
                    MsgBox("Команда выполнена УСПЕШНО!!!" + Chr(13) + "(Из файла было удалено опор -" & CStr(k) & "шт.)", (MsgBoxStyle.SystemModal + MsgBoxStyle.Information), "Сообщение")
                End If
            Catch exsss As Exception
            End Try
        End If
m99:
        '################################################################################
        'закрываем форму Кабель_ОТМЕНА

        Try
            ' Stops the thread started for Task_A. m99 is also reached before any thread was
            ' created in this call, and the Catch absorbs whatever error Abort raises then.
            trd.Abort() 'удаляем трэд
        Catch eee As Exception 'обработчик ошибки "System.Threading.ThreadStateException"
        End Try

        'останавливаем progressbar и ставим его начальное значение
        ToolStripProgressBar1.Visible = False
        ' Resetting the bar means the next run starts from an empty, hidden bar.
        ToolStripProgressBar1.Value = 0

        koff = 0 'если = 1, то цикл BackgroundWorker2_DoWork запущен
    End Sub
    '###############################################################################################
    'ИЗМЕНИТЬ ТОЛЬКО ПОЗ
    Private Sub ToolStripMenuItem37_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem37.Click
        ' Follows the same flow as ToolStripMenuItem36_Click but is restricted to rows whose
        ' column 3 cell is yellow. k and saveStopped play the same roles.
        Dim k As Integer = 0
        Dim saveStopped As Boolean = False
        ' koff is raised for the whole run and lowered only at m99, which every exit reaches.
        koff = 1 'если = 1, то цикл BackgroundWorker2_DoWork запущен
        '###############################################################################################
        'проверяем загружен ли файл в DataGridView1 и если есть строки то продолжаем
        Try
            If DataGridView1.Rows.Count = 0 Then
                MsgBox("Файл НЕ ЗАГРУЖЕН!!!", (MsgBoxStyle.SystemModal + MsgBoxStyle.Critical), "Ошибка")
                GoTo m99
            End If
        Catch ex As Exception
        End Try
        '###############################################################################################
        'проверяем запущен AutoCAD и если АКТИВЕН, то открываем его
        If Кабель_основная.progIDstr = "AutoCAD.Application" Then
            '<------если программа AutoCAD то..
            'открываем автокад
            Try
                ' Attaches to the running AutoCAD. A failure means no instance is registered, and
                ' the handler ends at m99.
                AcadApp = Marshal.GetActiveObject(Кабель_основная.progIDstr)
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", (MsgBoxStyle.SystemModal + MsgBoxStyle.Critical), "Ошибка")
                GoTo m99
            End Try
            '*******************************************************************************************************************
            'проверяем запущен ли AutoCAD
            Try
                ' A busy AutoCAD stops the command before anything is written.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", (MsgBoxStyle.SystemModal + MsgBoxStyle.Critical), "Ошибка")
                    GoTo m99
                End If
            Catch exc As System.Exception
            End Try
        End If
        ' NanoCAD gets no visibility or idle check.
        If Кабель_основная.progIDstr = "NanoCAD.Application" Then
            '<------если программа NanoCAD то..
            'открываем NanoCAD
            Try
                AcadApp = Marshal.GetActiveObject(Кабель_основная.progIDstr)
            Catch
                MsgBox("Не запущен NanoCAD!!!", (MsgBoxStyle.SystemModal + MsgBoxStyle.Critical), "Ошибка")
                GoTo m99
            End Try
        End If
        '###############################################################################################
        'выделяем АКТИВЕН лист по названию файла, если его нет - ВЫХОД !!!
        Try
            ' This fails when the drawing that this editor was opened for is no longer open.
            Activdoc.Activate()
        Catch exc As System.Exception
            MsgBox("Файл: " & Text.Replace("Редактор трассы для файла: ", "") & " - ЗАКРЫТ!!!", (MsgBoxStyle.SystemModal + MsgBoxStyle.Critical), "Ошибка")
            GoTo m99
        End Try
        '###############################################################################################
        '========================================================================================
        Dim Message As String
        Message = "Вы уверены, что хотите сохранить" & Chr(13) & "измененные позиции в ФАЙЛ???"
        Dim Style As MsgBoxStyle 'создаём стиль вызова MsgBox
        Style = MsgBoxStyle.YesNoCancel 'добавляем кнопки Да, Нет и Отмена
        Dim Title As String 'назание программы
        Title = "Сообщение" 'название программы
        Dim Answer As MsgBoxResult 'объявляем переменную для кнопок
        ' Only Yes continues. No and Cancel fall through to m99 with nothing written.
        Answer = MsgBox(Message, Style + MsgBoxStyle.Question + TopMostMsg, Title) ' показываем (выводим) сообщение
        ' если нажата кнопка "Нет/No", то выходим...
        If Answer = MsgBoxResult.No Or Answer = MsgBoxResult.Cancel Or Answer = MsgBoxResult.Abort Or Answer = MsgBoxResult.Ignore Then
        Else
            '###############################################################################################
            'задаём кол-во строк в DataGridView1
            Dim Countrowcolumn As Integer = 0
            Try
                For row_iter As Integer = 0 To DataGridView1.Rows.Count - 1
                    ' The yellow test on column 3 narrows the count to edited rows. Rows checked
                    ' in column 1 but not yellow are neither counted nor saved below.
                    If (DataGridView1.Item(1, row_iter).Value = True And DataGridView1.Rows(row_iter).Visible = True) And DataGridView1(3, row_iter).Style.BackColor = Color.Yellow Then
                        Countrowcolumn = Countrowcolumn + 1 'считаем кол-во выполнений
                    End If
                Next
            Catch eeee As Exception
            End Try
            '###############################################################################################
            ToolStripProgressBar1.Visible = True
            ToolStripProgressBar1.Minimum = 0
            ToolStripProgressBar1.Maximum = Countrowcolumn '= количество выполняемых действий
            ToolStripProgressBar1.Value = 0 'текущее значение выполнения
            ToolStripProgressBar1.Step = 1 'шаг выполнения

            ' F2 is cleared so that the wait loop needs F2 to be set again for this run.
            F2 = Nothing 'обнуление значения F2 (= 0, если была нажата кнопка Отменить в форме Кабель_ОТМЕНА)

            'трэд для отображения формы Кабель_ОТМЕНА при выполнении команд
            trd = New Thread(New ThreadStart(AddressOf Task_A))
            trd.IsBackground = True
            'трэд запускаем в режиме "STA - Однопоточный apartment" (только 1 поток будет соответсвовать 1-ой области)
            trd.SetApartmentState(ApartmentState.STA)
            trd.Start()
            '================================================================================

            Try
                ' This is the same bounded wait as in the full save: it exits when F2 is visible
                ' or after 10,000,000 polls.
                Dim zzz_prov As Integer = 0
                Do
                    'ждём пока форма Кабель_ОТМЕНА откроется
                    Try
                        If F2.Visible = True Then Exit Do
                    Catch exqq As System.Exception
                    End Try
                    zzz_prov = zzz_prov + 1
                    If zzz_prov > 10000000 Then Exit Do
                Loop
            Catch exqq As System.Exception
            End Try

            '###############################################################################################

            Try
                Dim itet As Integer 'счетчик
                For itet = 0 To DataGridView1.Rows.Count - 1
                    Try
                        ' A hidden F2 means the user cancelled. An unset F2 throws and is ignored,
                        ' so saving carries on.
                        If F2.Visible = False Then
                            Try '<-инициализируем форму "ToastForm"
                                Dim toast As New ToastForm(rng.Next(2000, 2000), "ОТМЕНЕНО!!!") With {
                                        .Height = rng.Next(100, 100)
                                    }
                                'турнем колбаску
                                toast.Show()
                            Catch ex As Exception
                            End Try
                            ' Cancelling skips the report. Rows already written stay written.
                            saveStopped = True
                            GoTo Cleanup
                        End If
                    Catch exsss As System.Exception
                    End Try

                    ' This must match the counting filter, or PerformStep would overrun or fall
                    ' short of Maximum. For example, 5 checked visible rows of which 2 are yellow
                    ' give Maximum 2 and exactly 2 steps.
                    If (DataGridView1.Item(1, itet).Value = True And DataGridView1.Rows(itet).Visible = True) And DataGridView1(3, itet).Style.BackColor = Color.Yellow Then
                        'progress bar
                        ToolStripProgressBar1.PerformStep()

                        'проверяем запущен ли AutoCAD
                        If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                            '<------если программа AutoCAD то..
                            Try
                                ' The check runs for each row, so a command started in AutoCAD
                                ' during the run halts the loop.
                                If AcadApp.GetAcadState.IsQuiescent = False Then
                                    MsgBox("AutoCAD занят!!!", (MsgBoxStyle.SystemModal + MsgBoxStyle.Critical), "Ошибка")
                                    saveStopped = True
                                    GoTo Cleanup
                                End If
                            Catch exc As System.Exception
                            End Try
                        End If


                        Dim Znach As Integer = 0
                        ' Yellow rows go through the same SOHRANENIEVSE as the full save, so their
                        ' Znach adds to k in the same way.
                        Call SOHRANENIEVSE(itet, Znach)

                        k += Znach
                    End If
                Next
            Catch EXCC2 As System.Exception
                MsgBox("Ошибка при сохранении в ФАЙЛ!!!" & Chr(13) & EXCC2.Message, (MsgBoxStyle.SystemModal + MsgBoxStyle.Critical), "Ошибка")
                saveStopped = True
            End Try
Cleanup:
            '###############################################################################################
            'cчетчик закончился, ставим progressbar на финал = максимум
            ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
            Try
                ' Black-marked rows are removed from all checked visible rows, not only the yellow
                ' ones. Stepping i back rechecks the row shifted into the vacated index.
                For i As Integer = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1.Item(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then

                        If DataGridView1(0, i).Style.BackColor = Color.Black Then
                            DataGridView1.Rows.Remove(DataGridView1.Rows(i))
                            i = i - 1
                        End If

                    End If
                Next
            Catch ex As Exception
            End Try
            ' Cancellation, a busy AutoCAD or an error skips the report.
            If saveStopped Then GoTo m99
            '------------------------------------------------------------------------------------------------------
            Try
                ' A k of 0 shows only a toast. Any other total is shown in a modal box as the
                ' number of removed supports.
                If k = 0 Then
                    Try '<-инициализируем форму "ToastForm"
                        Dim toast As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With {
                                    .Height = rng.Next(100, 100)
                                }
                        'турнем колбаску
                        toast.Show()
                    Catch ex As Exception
                    End Try
                Else
                    MsgBox("Команда выполнена УСПЕШНО!!!" + Chr(13) + "(Из файла было удалено опор -" & CStr(k) & "шт.)", (MsgBoxStyle.SystemModal + MsgBoxStyle.Information), "Сообщение")
                End If
            Catch exsss As Exception
            End Try
        End If
m99:
        '################################################################################
        'закрываем форму Кабель_ОТМЕНА

        Try
            ' Ends the Task_A thread. If no thread is running, the error this raises is ignored.
            trd.Abort() 'удаляем трэд
        Catch eee As Exception 'обработчик ошибки "System.Threading.ThreadStateException"
        End Try

        'останавливаем progressbar и ставим его начальное значение
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0

        ' Lowering koff here pairs with raising it at the start, since every path ends at m99.
        koff = 0 'если = 1, то цикл BackgroundWorker2_DoWork запущен
    End Sub
    '###############################################################################################
End Class
