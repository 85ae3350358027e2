' Places coordinate callouts along a power-line route in a running CAD drawing (AutoCAD, NanoCAD
' or BricsCAD, chosen by progIDstr) when the menu item is clicked. The handler connects to the CAD
' instance over COM, checks the form's state and asks the user to confirm. It then works through
' each line name in Namelinii: DataGridView10 is filled with that line's supports, repeated
' support numbers are reported, and a multileader showing the X and Y values is drawn for each
' trunk-line row. Afterwards it zooms to the area covered and shows a toast. Every early exit
' jumps to loendd, which restores the toolbar and resets the progress bar.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.xml
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Text.RegularExpressions
Imports System.Text
Imports System.Data.SQLite

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripMenuItem79_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem79.Click
        ' Attach to the already running instance rather than starting one. If the active document
        ' or Visible call fails, the user is told the program is not running and the handler
        ' exits.
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo loendd
            End Try
            Try
                ' A non-quiescent state means a command is in progress, so sending objects would
                ' clash with it. If the state query itself throws, the error is swallowed and the
                ' handler carries on.
                If AcadApp.GetAcadState().IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo loendd
                End If
            Catch ex As Exception

            End Try
        End If
        If progIDstr = "NanoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo loendd
            End Try
            Try
                ' NanoCAD is queried through GetState, while AutoCAD and BricsCAD use
                ' GetAcadState.
                If AcadApp.GetState().IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo loendd
                End If
            Catch ex As Exception

            End Try
        End If
        If progIDstr = "BricscadApp.AcadApplication" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo loendd
            End Try
            Try
                If AcadApp.GetAcadState().IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo loendd
                End If
            Catch ex As Exception

            End Try
        End If
        Try
            If Линии.Visible = True Then
                MsgBox("Выберите из списка линий и нажмите ОК!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo loendd
            End If
        Catch ex As Exception

        End Try
        Try
            ' With linii = 0 (single-line mode) a line name must be chosen in ComboBox6. With
            ' linii = 1 (multi-line mode) the span-between-supports option is refused.
            If ComboBox6.Text = "" And linii = 0 Then
                MsgBox("НЕ выбрано имя линии!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo loendd
            End If
            If linii = 1 And RadioButton2.Checked = True Then
                MsgBox("Для режима с несколькими линиями нельзя выбирать - Участок между опорами!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo loendd
            End If
        Catch ex As Exception

        End Try
        Try
            ' A red status label is treated as meaning the active drawing no longer matches
            ' ActName, so the user must reactivate it or refresh first.
            If ToolStripStatusLabel1.ForeColor = Color.Red Then
                MsgBox("Вы сменили активный файл" & vbCr & "Активируйте: " & ActName & vbCr & "или обновите файл", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo loendd
            End If
        Catch ex As Exception

        End Try
        ' In span mode at least one bound is needed. Either box may be left empty, and later
        ' defaults fill the missing bound.
        If RadioButton2.Checked = True And TextBox7.Text = "" And TextBox8.Text = "" Then
            MsgBox("Введи НОМЕРА опор участка!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            GoTo loendd
        End If
        ' This check returns before the on-screen selection branch further down.
        If RadioButton4.Checked = True Then
            Try
                MsgBox("Выделить выделенное НЕЛЬЗЯ!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                GoTo loendd
            Catch ex As Exception
            End Try
        End If

        Dim massage54 As String
        massage54 = "Вы уверены, что хотите РАССТАВИТЬ координаты Х и Y по трассе???"
        Dim style54 As MsgBoxStyle
        style54 = MsgBoxStyle.YesNoCancel
        Dim title54 As String
        title54 = "Сообщение"
        Dim response54 As MsgBoxResult
        ' Only an explicit Yes continues. No, Cancel and any other result jump to cleanup.
        response54 = MsgBox(massage54, style54 + MsgBoxStyle.Question + TopMostMsg, title54)
        If response54 = MsgBoxResult.No Or response54 = MsgBoxResult.Cancel Or response54 = MsgBoxResult.Abort Or response54 = MsgBoxResult.Ignore Then
            GoTo loendd
        End If

        If progIDstr = "NanoCAD.Application" Then
            Try
                ' NanoCAD's current selection is cleared by command before new objects are added.
                Activdoc.SendCommand("UnSelectAll" & vbCr)
            Catch ex As Exception

            End Try
        End If

        ' trsl1 flags span filtering. trsl1n and trsl1v are the lower and upper bounds of the span
        ' in the same packed support-number form that column 38 is compared against.
        Dim trsl1 As Integer = 0
        Dim trsl1n As Integer = 0
        Dim trsl1v As Integer = 0

        Try
            If RadioButton2.Checked = True And linii = 0 Then
                trsl1 = 1
                Dim Poisk = ""
                If TextBox7.Text = "" Then
                    trsl1n = 0
                Else
                    Poisk = TextBox7.Text
                    Dim matches1 As String()
                    ' Digit groups are pulled from the text and packed as first*100000 + second
                    ' (two groups) or first*100000 + second*1000 + third (three groups). For
                    ' example "12/3" gives 1200003 and "12/3/4" gives 1203004. Any other group
                    ' count leaves the bound at 0.
                    matches1 = (From M As Match In RegularExpressions.Regex.Matches(Poisk, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                    If matches1.Length = 1 Then
                        trsl1n = matches1(0) * 100000
                    End If
                    If matches1.Length = 2 Then
                        trsl1n = matches1(0) * 100000 + matches1(1)
                    End If
                    If matches1.Length = 3 Then
                        trsl1n = matches1(0) * 100000 + matches1(1) * 1000 + matches1(2)
                    End If
                End If

                If TextBox8.Text = "" Then
                    ' With no upper support given, the upper bound becomes 100000000, so every
                    ' support from the lower bound onward is included.
                    trsl1v = 100000000
                Else
                    Poisk = TextBox8.Text
                    Dim matches2 As String()
                    matches2 = (From M As Match In RegularExpressions.Regex.Matches(Poisk, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                    If matches2.Length = 1 Then
                        trsl1v = matches2(0) * 100000
                    End If
                    If matches2.Length = 2 Then
                        trsl1v = matches2(0) * 100000 + matches2(1)
                    End If
                    If matches2.Length = 3 Then
                        trsl1v = matches2(0) * 100000 + matches2(1) * 1000 + matches2(2)
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

        Dim provershag As Integer = 0
        Dim proverka As String = ""
        Dim toch(2) As Double
        Dim toch2(2) As Double
        ' These bounds are declared outside the per-line loop, so they take in every drawn point
        ' of every processed line and feed the final zoom window. Despite their names, maxY/minY
        ' track CoordObj(0) and maxX/minX track CoordObj(1).
        Dim maxX As Double = -100000000
        Dim minX As Double = 1000000000
        Dim maxY As Double = -100000000
        Dim minY As Double = 1000000000
        Dim objSS As Object = Nothing
        If RadioButton4.Checked = True Then
            Try
                Dim pprocess As New Process()
                If progIDstr = "AutoCAD.Application" Then
                    pprocess = System.Diagnostics.Process.GetProcessesByName("acad")(0)
                End If
                If progIDstr = "NanoCAD.Application" Then
                    Try
                        pprocess = System.Diagnostics.Process.GetProcessesByName("ncad")(0)
                    Catch ex As Exception
                        pprocess = System.Diagnostics.Process.GetProcessesByName("nano")(0)
                    End Try
                End If
                If progIDstr = "BricscadApp.AcadApplication" Then
                    pprocess = System.Diagnostics.Process.GetProcessesByName("bricscad")(0)
                End If
                ' Bring the CAD window to the front so the user can pick objects there. Any lookup
                ' failure, such as no process with that name, is ignored.
                SetForegroundWindow(pprocess.MainWindowHandle)
            Catch ex As Exception
            End Try
            Try
                MsgBox("Выберите опоры в файле!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            Catch ex As Exception
            End Try
            Dim zelObj As Object = Nothing
            Try
                Dim selSets As Object = Activdoc.SelectionSets

                For Each objSS In selSets
                    ' Remove a leftover set of the same name first, because adding a selection set
                    ' under an existing name raises an error.
                    If objSS.Name = "Dorlalin" Then
                        objSS.Delete() : Exit For
                    End If
                Next

                Dim kods(0) As Short 'Массив кодов объектов/коды DXF
                Dim parss(0) As Object 'Массив значений для кода объекта / коды DXF
                ' DXF group code 0 filters on entity type. "insert" limits the on-screen pick to
                ' block references.
                kods(0) = 0
                parss(0) = "insert"

                objSS = Activdoc.SelectionSets.Add("Dorlalin") 'Создаем новый набор выделения
                objSS.SelectOnScreen(kods, parss)

                If objSS.Count = 0 Then
                    MsgBox("Вы не выбрали опоры на трассе!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    GoTo loendd
                End If
            Catch ex As Exception
                GoTo loendd
            End Try
        End If
        Try
            If Namelinii <> "" Then
                Dim matches2 As String()
                ' Namelinii holds one or more line names separated by "^", and each name is
                ' processed in turn.
                matches2 = Namelinii.Split("^")
                For elpamNL = 0 To matches2.Length - 1
                    Dim strNomLine As Integer = 0
                    Dim poseti As String = ""
                    Dim trassa = 0
                    Dim svinoi As String = ""
                    Try
                        'бежим по кабелям 
                        If OKOF = 0 Then
                            ' OKOF = 0 means the grid still has to be loaded for this line. The
                            ' load comes either from the on-screen selection or from the line name
                            ' alone, after which the flag is set to 1. When OKOF is already 1, the
                            ' grid loaded earlier is reused, and the progress bar and hidden
                            ' toolbar prepare for a long run.
                            If RadioButton4.Checked = True Then
                                Try
                                    MASSIVVIBPAM(matches2(elpamNL), objSS)
                                Catch ex1 As Exception
                                End Try
                            Else
                                Try
                                    MASSIVPAM(matches2(elpamNL))
                                Catch ex1 As Exception
                                End Try
                            End If
                            OKOF = 1
                        Else
                            ToolStripProgressBar1.Visible = True
                            ToolStripProgressBar1.Minimum = 0
                            ToolStripProgressBar1.Maximum = DataGridView10.RowCount
                            ToolStripProgressBar1.Value = 0
                            ToolStripProgressBar1.Step = 1

                            ToolStripButton1.Visible = False
                            ToolStripButton8.Visible = False
                            ToolStripButton11.Visible = False
                            ToolStripButton12.Visible = False
                            ToolStripSplitButton6.Visible = False
                            ToolStripButton20.Visible = False
                            ToolStripButton16.Visible = False
                            ToolStripButton26.Visible = False
                            ToolStripButton27.Visible = False
                            ToolStripButton2.Visible = False
                            ToolStripSeparator1.Visible = False
                        End If
                    Catch ex1 As Exception
                    End Try
                    'Проверяем на наличие повторяющихся опор в кабельном журнале
                    Try
                        ' Each support number in column 3 is compared with the rows after it. The
                        ' string poseti collects each duplicated number once, padded with spaces
                        ' so that Contains skips values already reported. For values 5,7,5,5 the
                        ' result is " 5 ".
                        For vi = 0 To DataGridView10.RowCount - 2
                            If Not poseti.Contains(" " & DataGridView10(3, vi).Value & " ") Then
                                For vi2 = vi + 1 To DataGridView10.RowCount - 1
                                    If DataGridView10(3, vi).Value = DataGridView10(3, vi2).Value Then
                                        poseti += " " & DataGridView10(3, vi).Value & " "
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        If poseti <> "" Then
                            poseti = "На трассе: " & matches2(elpamNL) & "-одинаковые опоры №:" & poseti
                            massage54 = poseti & vbCr & "Продолжить???"
                            title54 = "Сообщение"
                            response54 = MsgBox(massage54, style54 + MsgBoxStyle.Question + TopMostMsg, title54)
                            If response54 = MsgBoxResult.No Or response54 = MsgBoxResult.Cancel Or response54 = MsgBoxResult.Abort Or response54 = MsgBoxResult.Ignore Then
                                ' Declining skips drawing for this line but still runs the reset
                                ' at m3.
                                GoTo m3
                            End If
                        End If
                    Catch ex1 As Exception

                    End Try
                    'рисуем блоки координат на трассе
                    If DataGridView10.RowCount <> 0 Then
                        Dim ll2
                        Try
                            ' The target layer is created here so the Layer assignment below has a
                            ' destination. Any failure is ignored.
                            ll2 = Activdoc.Layers.Add("Блок_Координаты")
                        Catch ex1 As Exception

                        End Try
                        For vi = 0 To DataGridView10.RowCount - 1
                            ToolStripProgressBar1.PerformStep()
                            Dim trsl2 = 0
                            ' With span filtering, rows marked "-//-" in column 3 are excluded,
                            ' and a row is kept only when its column 38 value lies within [trsl1n,
                            ' trsl1v]. Without filtering every row is kept.
                            If trsl1 = 1 Then
                                If DataGridView10(3, vi).Value <> "-//-" Then
                                    If trsl1n <= DataGridView10(38, vi).Value And trsl1v >= DataGridView10(38, vi).Value Then
                                        trsl2 = 1
                                    End If
                                End If
                            Else
                                trsl2 = 1
                            End If

                            If trsl2 = 1 Then
                                ' Only trunk-line rows get a callout.
                                If DataGridView10(7, vi).Value = "Магистральная линия" Then
                                    Dim CoordObj As Object = Nothing
                                    CoordObj = DataGridView10(11, vi).Value
                                    If CoordObj(0) > maxY Then
                                        maxY = CoordObj(0)
                                    End If
                                    If CoordObj(0) < minY Then
                                        minY = CoordObj(0)
                                    End If
                                    If CoordObj(1) > maxX Then
                                        maxX = CoordObj(1)
                                    End If
                                    If CoordObj(1) < minX Then
                                        minX = CoordObj(1)
                                    End If
                                    'CoordObj(0) - Y
                                    'CoordObj(1) - X
                                    Dim meObj As Object = Nothing

                                    Dim pPoint As Double() = New Double(5) {}

                                    ' The drawing point uses CoordObj(0) as X and CoordObj(1) as
                                    ' Y. The label shows them the other way round, so the text
                                    ' "X:" carries CoordObj(1).
                                    pPoint(0) = CoordObj(0) 'X- координата начальной точки
                                    pPoint(1) = CoordObj(1) ' Y- координата начальной точки
                                    pPoint(2) = 0           ' Z- координата начальной точки
                                    ' The leader runs from the support point to a point DISTANCE
                                    ' across and 15 units up, giving two vertices in six doubles.
                                    pPoint(3) = CoordObj(0) + DISTANCE  ' X – координата конечной точки
                                    pPoint(4) = CoordObj(1) + 15  ' Y – координата конечной точки
                                    pPoint(5) = 0           ' Z – координата конечной точки

                                    meObj = Activdoc.ModelSpace.AddMLeader(pPoint, 0)
                                    meObj.Layer = "Блок_Координаты"
                                    meObj.TextString = "X: " & Format(CoordObj(1), "0.0000") & vbCrLf & "Y: " & Format(CoordObj(0), "0.0000")

                                    ' Marks that this line produced at least one callout. This
                                    ' decides between the not-found message and enabling the final
                                    ' zoom.
                                    trassa = 1
                                End If
                            End If
                        Next
                    End If
                    If trassa = 0 Then
                        MsgBox("НЕ обнаружена линия: " & matches2(elpamNL), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        provershag = 1
                        ' When all drawn points coincide, a 60-unit square is built around them
                        ' instead of a zero-size window. For example, a single point (100, 200)
                        ' gives the window (70, 170)–(130, 230).
                        If maxY <> minY Or maxX <> minX Then
                            toch(0) = minY
                            toch(1) = minX
                            toch2(0) = maxY
                            toch2(1) = maxX
                        Else
                            toch(0) = minY - 30
                            toch(1) = minX - 30
                            toch2(0) = toch(0) + 60
                            toch2(1) = toch(1) + 60
                        End If
                    End If
m3:
                    ' For several lines or a selection-based load, the grid is emptied and OKOF is
                    ' reset so the next line loads fresh data. A single named line keeps its grid
                    ' and OKOF = 1 for the next click.
                    If RadioButton4.Checked = True Or matches2.Length > 1 Then
                        DataGridView10.RowCount = 0
                        OKOF = 0
                    End If
                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                Next
            End If
            If provershag = 1 Then
                Try
                    ' The zoom is performed only once, after all lines are done, using the bounds
                    ' accumulated across them.
                    Activdoc.Application.ZoomWindow(toch, toch2)
                Catch ex As Exception
                End Try
                'Создаем экземляр кастомного ToastForm с инициализацией двух полей
                Try
                    ' rng.Next(2000, 2000) and rng.Next(100, 100) always return 2000 and 100,
                    ' because Next returns the lower bound when both bounds are equal.
                    Dim myToast = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {.Height = rng.Next(100, 100)}
                    'Отображаем экземпляр на экран
                    myToast.Show()
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
' All exits land here, including validation failures and the normal end. The toolbar items hidden
' during processing are shown again, and the progress bar is hidden and zeroed for the next run.
loendd:
        ToolStripButton1.Visible = True
        ToolStripButton8.Visible = True
        ToolStripButton11.Visible = True
        ToolStripButton12.Visible = True
        ToolStripSplitButton6.Visible = True
        ToolStripButton20.Visible = True
        ToolStripButton16.Visible = True
        ToolStripButton26.Visible = True
        ToolStripButton27.Visible = True
        ToolStripButton2.Visible = True
        ToolStripSeparator1.Visible = True
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
        ToolStripProgressBar1.Maximum = 0
    End Sub


End Class
