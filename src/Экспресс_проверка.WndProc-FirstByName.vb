' Keeps the window snapped to the edges of the screen's working area while it is dragged (when
' Первоначальная.OKNO = 1), and lets the user act on drawing objects listed in DataGridView1
' inside a running CAD application. A click in column 2 zooms to the object and selects or
' highlights it; a click in column 3 zooms to it and deletes both the object and its row. Both
' paths run the same steps in order: attach to the running CAD over COM by Form1.progIDstr, check
' that it is idle, activate Form1.Activdoc, act on the object, bring the CAD window forward
' through FirstByName, then show a toast. Form1 holds the shared state: AcadApp, Activdoc and
' progIDstr.
Imports System.Runtime.InteropServices
Public Class Экспресс_проверка

    ''' <summary>
    ''' Snapping threshold in pixels: a window edge that comes within 10 px of the working-area edge
    ''' is pulled onto that edge.
    ''' </summary>
    Const DISTANCE As Integer = 10
    Const TopMostMsg As Integer = &H1000

    ''' <summary>
    ''' Used only for the toast; Next(2000, 2000) and Next(100, 100) always return 2000 and 100
    ''' because min equals max.
    ''' </summary>
    Private rng As Random = New Random()


    Protected Overrides Sub WndProc(ByRef m As Message)
        ' &H46 is WM_WINDOWPOSCHANGING. Changing the proposed position in LParam before the base
        ' call moves the window.
        If m.Msg = &H46 And Первоначальная.OKNO = 1 Then            'Вариант работы на 2 мониторах
            ' LParam points to a WINDOWPOS whose first two fields are window handles, so x, y, cx
            ' and cy start IntPtr.Size * 2 bytes in. They line up with Rectangle's X, Y, Width and
            ' Height.
            Dim Pair As Rectangle = DirectCast(Marshal.PtrToStructure(IntPtr.Add(m.LParam, IntPtr.Size * 2), GetType(Rectangle)), Rectangle)
            ' WorkingArea leaves out the taskbar. The screen is the one that holds most of the
            ' proposed rectangle.
            Dim R As Rectangle = Screen.FromRectangle(Pair).WorkingArea
            ' A position on no screen at all, such as the one proposed on minimize, is left as is.
            If Screen.FromRectangle(Pair).Bounds.IntersectsWith(Pair) Then
            ' Example: R.Left = 0 and Pair.X = 7, so 7 <= 10 and x is written as 0.
            If Pair.X <= R.Left + DISTANCE Then
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2, R.Left)
            End If
            ' Example: R.Right = 1920, width 400, X = 1515 gives a right edge of 1915, which is >=
            ' 1910, so x becomes 1520. This runs after the left check, so on a window nearly as
            ' wide as the area the right snap wins.
            If Pair.X + Pair.Width >= R.Right - DISTANCE Then
                'Пытаюсь разобраться с определением крайнего правого положения
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2, R.Right - Pair.Width)
            End If
            ' y sits 4 bytes after x in WINDOWPOS.
            If Pair.Y <= R.Top + DISTANCE Then
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4, R.Top)
            End If
            ' Same as the right edge: the bottom snap is written after the top one and overrides
            ' it.
            If Pair.Y + Pair.Height >= R.Bottom - DISTANCE Then
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4, R.Bottom - Pair.Height)
            End If
            End If
        End If
        ' Always called, so every message, changed or not, gets default handling.
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' Wired to CellClick, not CellContentClick. The outer Try silently swallows any error not
    ''' handled inside.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Try
            ' RowIndex >= 0 excludes the header row. Column 2 is the show action.
            If e.ColumnIndex = 2 And e.RowIndex >= 0 Then
                'Показать
                'Подключение к текущему автокаду
                If Form1.progIDstr = "AutoCAD.Application" Then
                    Try
                        ' GetActiveObject attaches only to an already running instance. If none is
                        ' running it throws, and the click ends after the message.
                        Form1.AcadApp = Marshal.GetActiveObject(Form1.progIDstr)
                        Form1.AcadApp.Visible = True
                    Catch
                        MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        Return
                    End Try

                    'Проверка, что AutoCAD не занят!
                    Try
                        ' IsQuiescent False means a command is in progress. If the state query
                        ' itself fails, the error is ignored and the click goes on.
                        If Form1.AcadApp.GetAcadState.IsQuiescent = False Then
                            MsgBox("AutoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                            Return
                        End If
                    Catch ex As Exception

                    End Try
                End If

                'Подключение к текущему NaNoCAD
                If Form1.progIDstr = "NanoCAD.Application" Then
                    Try
                        Form1.AcadApp = Marshal.GetActiveObject(Form1.progIDstr)
                    Catch
                        MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        Return
                    End Try
                    'Проверка, что NaNoCAD не занят!
                    Try
                        ' NanoCAD is queried through GetState rather than GetAcadState.
                        If Form1.AcadApp.GetState.IsQuiescent = False Then
                            MsgBox("NanoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                            Return
                        End If
                    Catch ex As Exception

                    End Try
                End If

                'Подключение к текущему BricsCAD
                If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                    Try
                        Form1.AcadApp = Marshal.GetActiveObject(Form1.progIDstr)
                    Catch
                        MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        Return
                    End Try
                    'Проверка, что BricsCAD не занят!
                    Try
                        If Form1.AcadApp.GetAcadState.IsQuiescent = False Then
                            MsgBox("BricsCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                            Return
                        End If
                    Catch ex As Exception

                    End Try
                End If
                '!!!Обязательно активируется чертеж, в котором запущена программа. Из-за многооконности AutoCADa
                Try
                    ' If the stored document can no longer be activated, the click ends silently.
                    Form1.Activdoc.Activate()
                Catch ex As Exception
                    Return
                End Try


                Try
                    If Form1.progIDstr = "NanoCAD.Application" Then
                        Try
                            'для NanoCADa
                            Form1.Activdoc.SendCommand("UnSelectAll" & vbCr)
                        Catch ex As Exception

                        End Try
                    End If
                    ' Three-element arrays; the Z coordinates stay 0.
                    Dim p(2), p2(2) As Double
                    ' The object's handle is kept in the Tag of column 0 of the clicked row.
                    Dim LineObj As Object = Form1.Activdoc.HandleToObject(DataGridView1.Item(0, e.RowIndex).Tag)
                    Dim InsertionPoint As Object = LineObj.Insertionpoint
                    ' Example: insertion point (100, 200) gives corners (70, 170) and (130, 215).
                    ' The window is 60 by 45, with the point 30 above the bottom edge and 15 below
                    ' the top.
                    p(0) = InsertionPoint(0) - 30
                    p(1) = InsertionPoint(1) - 30
                    p2(0) = p(0) + 60
                    p2(1) = p(1) + 45

                    Form1.Activdoc.Application.ZoomWindow(p, p2)

                    Try
                        Form1.AcadApp.Update()
                    Catch ex As Exception

                    End Try
                    '"._SELECT" Команда «Waiting for Autodesk Exchange information, please try again later.» может повиснуть в AutoCAD'e. Поэтому добавление точки.
                    Try
                        ' The handent expression returns the entity for the handle. Given as input
                        ' to _SELECT, it picks that object, and the trailing returns end the
                        ' selection.
                        Dim commd As String = "(handent """ & LineObj.Handle & """)" & vbCr
                        If Form1.progIDstr = "AutoCAD.Application" Then
                            Form1.Activdoc.SendCommand("_SELECT" & vbCr & commd & vbCr & vbCr)
                        End If
                        If Form1.progIDstr = "NanoCAD.Application" Then
                            ' NanoCAD highlights the object instead of selecting it. The earlier
                            ' UnSelectAll clears any previous selection.
                            LineObj.Highlight(True)
                        End If
                        If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                            'Диалоги не всегда будут наверху!!!
                            Form1.Activdoc.SendCommand(Chr(27) & Chr(27))

                            Form1.Activdoc.SendCommand("_SELECT" & vbCr & commd & vbCr & vbCr)
                        End If

                    Catch ex As Exception
                        ' A failure here ends the click before the CAD window is brought forward
                        ' and before the toast.
                        MsgBox(ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        Return
                    End Try
                    Try
                        'Активация АВТОКАДа
                        Dim ProcessLst As Process = Nothing
                        ' FirstByName throws when no such process is running, and
                        ' the Catch then skips bringing the window forward. With several
                        ' instances, the first one found is used.
                        If Form1.progIDstr = "AutoCAD.Application" Then ProcessLst = FirstByName("acad")
                        If Form1.progIDstr = "NanoCAD.Application" Then
                            Try
                                ' The NanoCAD process is looked up first as "ncad", and as "nano"
                                ' if none is found.
                                ProcessLst = FirstByName("ncad")
                            Catch ex As Exception
                                ProcessLst = FirstByName("nano")
                            End Try
                        End If
                        If Form1.progIDstr = "BricscadApp.AcadApplication" Then ProcessLst = FirstByName("bricscad")
                        ' If progIDstr matched no branch, ProcessLst is still Nothing. The call
                        ' then throws, the Catch below swallows it, and the window is not brought
                        ' forward.
                        Form1.SetForegroundWindow(ProcessLst.MainWindowHandle)  'ВЫВОД на ЭКРАН
                        ' Releases this object's process handle only; the CAD process keeps
                        ' running.
                        ProcessLst.Dispose()
                    Catch ex As Exception

                    End Try

                    Try
                        ' Both values are fixed at 2000 and 100; see rng. Errors while showing the
                        ' toast are ignored.
                        Dim form As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                        form.Height = rng.Next(100, 100)
                        form.Show()
                    Catch ex As Exception

                    End Try

                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                End Try
            End If
            ' The delete action runs the same attach, idle check, activate and zoom steps as
            ' column 2 before removing the object.
            If e.ColumnIndex = 3 And e.RowIndex >= 0 Then
                'Удалить
                If Form1.progIDstr = "AutoCAD.Application" Then
                    Try
                        Form1.AcadApp = Marshal.GetActiveObject(Form1.progIDstr)
                        Form1.AcadApp.Visible = True
                    Catch
                        MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        Return
                    End Try

                    'Проверка, что AutoCAD не занят!
                    Try
                        If Form1.AcadApp.GetAcadState.IsQuiescent = False Then
                            MsgBox("AutoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                            Return
                        End If
                    Catch ex As Exception

                    End Try
                End If

                'Подключение к текущему NaNoCAD
                If Form1.progIDstr = "NanoCAD.Application" Then
                    Try
                        Form1.AcadApp = Marshal.GetActiveObject(Form1.progIDstr)
                    Catch
                        MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        Return
                    End Try
                    'Проверка, что NaNoCAD не занят!
                    Try
                        If Form1.AcadApp.GetState.IsQuiescent = False Then
                            MsgBox("NanoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                            Return
                        End If
                    Catch ex As Exception

                    End Try
                End If

                'Подключение к текущему BricsCAD
                If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                    Try
                        Form1.AcadApp = Marshal.GetActiveObject(Form1.progIDstr)
                    Catch
                        MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        Return
                    End Try
                    'Проверка, что BricsCAD не занят!
                    Try
                        If Form1.AcadApp.GetAcadState.IsQuiescent = False Then
                            MsgBox("BricsCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                            Return
                        End If
                    Catch ex As Exception

                    End Try
                End If

                '!!!Обязательно активируется чертеж, в котором запущена программа. Из-за многооконности AutoCADa

                Try
                    Form1.Activdoc.Activate()
                Catch ex As Exception
                    Return
                End Try

                Try
                    If Form1.progIDstr = "NanoCAD.Application" Then
                        Try
                            'для NanoCADa
                            Form1.Activdoc.SendCommand("UnSelectAll" & vbCr)
                        Catch ex As Exception

                        End Try
                    End If
                    Dim p(2), p2(2) As Double
                    ' The handle is read before the row is removed, since RemoveAt below shifts
                    ' the following rows up.
                    Dim LineObj As Object = Form1.Activdoc.HandleToObject(DataGridView1.Item(0, e.RowIndex).Tag)
                    Dim InsertionPoint As Object = LineObj.Insertionpoint
                    p(0) = InsertionPoint(0) - 30
                    p(1) = InsertionPoint(1) - 30
                    p2(0) = p(0) + 60
                    p2(1) = p(1) + 45

                    Form1.Activdoc.Application.ZoomWindow(p, p2)

                    Try
                        Form1.AcadApp.Update()
                    Catch ex As Exception

                    End Try
                    Try
                        ' The object is deleted from the drawing first. If Delete throws, the grid
                        ' row is kept and the error is shown.
                        LineObj.Delete
                        ' Runs only after the object itself is deleted, so the grid never drops a
                        ' row whose object is still in the drawing.
                        DataGridView1.Rows.RemoveAt(e.RowIndex)
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        Return
                    End Try
                    Try
                        'Активация АВТОКАДа
                        Dim ProcessLst As Process = Nothing
                        ' On a delete, failures from here to the end of the block are swallowed
                        ' without a message, unlike the show path.
                        If Form1.progIDstr = "AutoCAD.Application" Then ProcessLst = FirstByName("acad")
                        If Form1.progIDstr = "NanoCAD.Application" Then
                            Try
                                ProcessLst = FirstByName("ncad")
                            Catch ex As Exception
                                ProcessLst = FirstByName("nano")
                            End Try
                        End If
                        If Form1.progIDstr = "BricscadApp.AcadApplication" Then ProcessLst = FirstByName("bricscad")
                        Form1.SetForegroundWindow(ProcessLst.MainWindowHandle)  'ВЫВОД на ЭКРАН
                        ProcessLst.Dispose()
                    Catch ex As Exception

                    End Try

                    Try
                        Dim form As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                        form.Height = rng.Next(100, 100)
                        form.Show()
                    Catch ex As Exception

                    End Try

                Catch ex As Exception

                End Try
            End If

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Returns the first running process with the given name and disposes the rest. An empty result
    ''' makes found(0) throw, which the "ncad" lookup relies on to fall back to "nano".
    ''' </summary>
    Private Shared Function FirstByName(name As String) As Process
        Dim found() As Process = Process.GetProcessesByName(name)
        ' Starts at 1 so that found(0), the returned process, is not disposed. With one match the
        ' loop does not run.
        For i As Integer = 1 To found.Length - 1
            found(i).Dispose()
        Next
        Return found(0)
    End Function
End Class
