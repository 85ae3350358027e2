' Two toolbar handlers of the cable editor form find block references in a running AutoCAD or
' NanoCAD drawing by the handles kept in column 0 of DataGridView1, zoom the model view onto them
' and leave them selected. Both attach through COM with the ProgID in Кабель_основная.progIDstr
' and share the AcadApp and Activdoc objects. Before touching the drawing, each checks that the
' application is running, that AutoCAD is idle, that Activdoc can still be activated and that the
' grid has rows. ToolStripButton8 handles every ticked, visible row and zooms to their common
' extent. ToolStripButton7 handles only the row of the current cell. Each then brings the CAD
' window forward and shows a ToastForm message.
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices
Imports DocumentFormat.OpenXml.Wordprocessing
Imports DocumentFormat.OpenXml.Spreadsheet
Imports System.Linq

Partial Public Class Кабель_редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any error not caught by an inner block ends in the outer Catch, so this handler fails
    ''' silently.
    ''' </summary>
    Private Sub ToolStripButton8_Click(sender As Object, e As EventArgs) Handles ToolStripButton8.Click
        Try
            If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                Try
                    ' GetActiveObject only attaches to an instance that is already running; if
                    ' none is found, the error is reported and the handler stops.
                    AcadApp = Marshal.GetActiveObject(Кабель_основная.progIDstr)
                    AcadApp.Visible = True
                Catch
                    MsgBox("Не запущен AutoCAD!!!", vbSystemModal + vbCritical, "Ошибка")
                    Exit Sub
                End Try
                Try
                    ' A busy AutoCAD stops the handler before any command is sent; if the state
                    ' query itself throws, the check is skipped and work goes on.
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        MsgBox("AutoCAD занят!!!", vbSystemModal + vbCritical, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
            End If
            '---------------------- если платформа NanoCAD ---------------------
            If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                Try
                    ' For NanoCAD, only the attach is tested; there is no Visible or idle check.
                    AcadApp = Marshal.GetActiveObject(Кабель_основная.progIDstr)
                Catch
                    MsgBox("Не запущен NanoCAD!!!", vbSystemModal + vbCritical, "Ошибка")
                    Exit Sub
                End Try
            End If
            '--------------------- если был закрыт документ - то Activdoc error ---------------------
            Try
                ' Activate throws once the drawing behind Activdoc has been closed, so it serves
                ' as the test that the loaded file is still open.
                Activdoc.Activate()
            Catch ex As Exception
                MsgBox("Не запущен AutoCAD или закрыт загруженный файл!!!", vbSystemModal + vbCritical, "Ошибка")
                Exit Sub
            End Try
            '------------------- если была очищена таблица и не загружен файл - то ошибка DataGridView1 --------------------
            Try
                If Me.DataGridView1.Rows.Count = 0 Then
                    MsgBox("Файл НЕ ЗАГРУЖЕН!!!", vbSystemModal + vbCritical, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
            '-------------- выбранные опоры выделяются и центрируются по ним в пространстве модели ---------------------
            Try
                Dim vrtMin(2) As Double
                Dim vrtMax(2) As Double
                Dim attributes
                Dim GetDynamicBlockProperties
                Dim Insertionpoint
                Dim xmin As Double = 1000000000
                Dim ymax As Double = -100000000
                Dim xmax As Double = -100000000
                Dim ymin As Double = 1000000000
                Dim listHandles As String
                Dim count As Integer
                '---------- Фокус на Автокад ---------
                Try
                    ' The CAD window is found by process name ("acad" or "nano") and the first
                    ' match is brought to the front; if there is no such process, the step is
                    ' skipped.
                    Dim proc As Process = New Process()
                    If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                        proc = Process.GetProcessesByName("acad")(0)
                    End If
                    If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                        proc = Process.GetProcessesByName("nano")(0)
                    End If
                    SetForegroundWindow(proc.MainWindowHandle)
                Catch ex As Exception
                End Try

                '------------------- выбираем все выделенные опоры в dgv1 ---------------
                Try
                    ' Moving the current cell away ends any cell edit in progress, so a checkbox
                    ' ticked just before the click is committed before column 1 is read.
                    DataGridView1.CurrentCell = Nothing
                    AcadApp.Update()
                Catch ex As Exception
                End Try
                listHandles = ""
                count = 0
                ' Column 1 holds the tick and column 0 the block handle; a row that is ticked but
                ' hidden is skipped.
                For I = 0 To Me.DataGridView1.Rows.Count - 1
                    If DataGridView1.Item(1, I).Value = True And DataGridView1.Rows(I).Visible = True Then
                        '-------- собираем списке handles выделенных опор -------------
                        Dim Obj = Activdoc.HandleToObject(DataGridView1.Item(0, I).Value)

                        attributes = Obj.GetAttributes
                        GetDynamicBlockProperties = Obj.GetDynamicBlockProperties
                        ' The extent is the bounding box of the insertion points (X and Y only),
                        ' not of the block geometry; points (10,5) and (40,25) give the window
                        ' (10,5)-(40,25).
                        Insertionpoint = Obj.Insertionpoint
                        '-------------- габарит по всем выбранным опорам ------------------------
                        If Insertionpoint(0) > xmax Then xmax = Insertionpoint(0)
                        If Insertionpoint(0) < xmin Then xmin = Insertionpoint(0)
                        If Insertionpoint(1) > ymax Then ymax = Insertionpoint(1)
                        If Insertionpoint(1) < ymin Then ymin = Insertionpoint(1)
                        '------------ имена блоков выбраных опор через разделитель блоков ----------
                        listHandles = listHandles & "(handent " & Chr(34) & Obj.Handle & Chr(34) & ")" & vbCr
                        ' Each handle becomes a LISP (handent "h") line ending in a carriage
                        ' return, so the SELECT prompt gets one entity per line; count works only
                        ' as a flag.
                        count = 1
                    End If
                Next
                If count = 0 Then
                    MsgBox("Нет выделенных опор!!!", vbSystemModal + vbInformation, "Сообщение")
                    Exit Sub
                End If
                '---------------- масштабируем по выделенным блокам ---------
                If xmax <> xmin Or ymax <> ymin Then
                    ' The window is the exact bounding box whenever the points differ in X or Y;
                    ' the Z element of both arrays stays 0.
                    vrtMin(0) = xmin
                    vrtMin(1) = ymin
                    vrtMax(0) = xmax
                    vrtMax(1) = ymax
                    '------------------ периметр выбранных опор ----------------
                    Activdoc.Application.ZoomWindow(vrtMin, vrtMax)
                Else
                    ' When all chosen insertion points coincide, the zero-size box is replaced by
                    ' a 60×60 square around them; point (100,200) gives the window
                    ' (70,170)-(130,230).
                    vrtMin(0) = xmin - 30
                    vrtMin(1) = ymin - 30
                    vrtMax(0) = vrtMin(0) + 60
                    vrtMax(1) = vrtMin(1) + 60
                    Activdoc.Application.ZoomWindow(vrtMin, vrtMax)
                End If
                ' The underscore prefix is the locale-independent command name; the two trailing
                ' returns end the object prompt and leave the listed blocks selected.
                Activdoc.SendCommand("_SELECT" & vbCr & listHandles & vbCr & vbCr)
                '------------ выводим надпись -----------
                Try
                    ' Random.Next with equal bounds returns that bound, so the toast always gets
                    ' 2000 and a height of 100.
                    Dim form As ToastForm = New ToastForm(rng.Next(2000, 2000), "Элементы КЛ выбраны!!!") With {
                            .Height = rng.Next(100, 100)
                        }
                    form.Show()
                Catch ex As Exception
                End Try
            Catch ex As Exception
            End Try
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Runs the same start-up checks, but tests the grid before activating the document, and then
    ''' works only on the row of the focused cell.
    ''' </summary>
    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs) Handles ToolStripButton7.Click
        '---------------------- если платформа Autocad -----------------
        If Кабель_основная.progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(Кабель_основная.progIDstr)
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", vbSystemModal + vbCritical, "Ошибка")
                Exit Sub
            End Try
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", vbSystemModal + vbCritical, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
        End If
        '---------------------- если платформа NanoCAD ---------------------
        If Кабель_основная.progIDstr = "NanoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(Кабель_основная.progIDstr)
            Catch
                MsgBox("Не запущен NanoCAD!!!", vbSystemModal + vbCritical, "Ошибка")
                Exit Sub
            End Try
        End If
        '------------------- если была очищена таблица и не загружен файл - то ошибка DataGridView1 --------------------
        Try
            If Me.DataGridView1.Rows.Count = 0 Then
                MsgBox("Файл НЕ ЗАГРУЖЕН!!!", vbSystemModal + vbCritical, "Ошибка")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        '--------------------- если был закрыт документ - то Activdoc error ---------------------
        Try
            Activdoc.Activate()
        Catch ex As Exception
            ' The file name is recovered from the form title by removing its fixed prefix.
            MsgBox("Файл: " & Text.Replace("Редактор трассы для файла: ", "") & " - ЗАКРЫТ!!!", vbSystemModal + vbCritical, "Ошибка")
            Exit Sub
        End Try
        Try
            ' With no current cell, CurrentCell is Nothing and reading RowIndex throws; the outer
            ' Catch then shows this same prompt.
            If Me.DataGridView1.CurrentCell.RowIndex < 0 Then
                MsgBox("Выдели строку с нужной опорой (фокус)!!!", vbSystemModal + vbInformation, "Сообщение")
                Exit Sub
            End If
            Dim attributes
            Dim GetDynamicBlockProperties
            Dim Insertionpoint
            Dim vrtMin(2) As Double
            Dim vrtMax(2) As Double
            ' The handle comes from the focused row whatever its tick or visibility.
            Dim Obj = Activdoc.HandleToObject(DataGridView1.Item(0, DataGridView1.CurrentCell.RowIndex).Value)
            attributes = Obj.GetAttributes
            GetDynamicBlockProperties = Obj.GetDynamicBlockProperties
            Insertionpoint = Obj.Insertionpoint

            ' A fixed 60×60 window is centred on the insertion point; point (500,300) gives
            ' (470,270)-(530,330).
            vrtMin(0) = Insertionpoint(0) - 30
            vrtMin(1) = Insertionpoint(1) - 30
            vrtMax(0) = vrtMin(0) + 60
            vrtMax(1) = vrtMin(1) + 60
            Activdoc.Application.ZoomWindow(vrtMin, vrtMax)
            Try
                ' The view is refreshed after the zoom; a failure here does not stop the
                ' selection.
                AcadApp.Update()
            Catch ex As Exception
            End Try
            Try
                ' This is the same handent format as the multi-block handler, with a single entry.
                Dim listHandles As String = "(handent " & Chr(34) & Obj.Handle & Chr(34) & ")" & vbCr
                Activdoc.SendCommand("_SELECT" & vbCr & listHandles & vbCr & vbCr)
            Catch ex As Exception
            End Try
            Try
                ' Unlike ToolStripButton8, the CAD window is brought forward after the zoom and
                ' selection rather than before.
                Dim proc As Process = New Process()
                If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                    proc = Process.GetProcessesByName("acad")(0)
                End If
                If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                    proc = Process.GetProcessesByName("nano")(0)
                End If
                SetForegroundWindow(proc.MainWindowHandle)
            Catch ex As Exception
            End Try
            '-------------------------- выводим надпись -----------------------
            Try
                Dim form As ToastForm = New ToastForm(rng.Next(2000, 2000), "Смотри в центре экрана!!!") With {
                            .Height = rng.Next(100, 100)
                        }
                form.Show()
            Catch ex As Exception
            End Try
        Catch ex As Exception
            ' Any failure above, including a handle that HandleToObject cannot resolve, ends in
            ' this prompt to focus a row.
            MsgBox("Выдели строку с нужной опорой (фокус)!!!", vbSystemModal + vbInformation, "Сообщение")
        End Try
    End Sub
End Class
