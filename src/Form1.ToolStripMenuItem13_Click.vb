' Builds a lightweight polyline along each chosen line route in the running AutoCAD, NanoCAD or
' BricsCAD, using support coordinates held in DataGridView10. The handler first attaches to the
' CAD application through COM. It then runs a chain of form-state checks and a confirmation. The
' route can be limited to a span of support numbers from TextBox7/TextBox8, or to supports picked
' on screen. For each name in the '^'-separated Namelinii it fills the grid through MASSIVPAM or
' MASSIVVIBPAM when OKOF is 0, gathers the points of "Магистральная линия" rows and adds one
' polyline. It then selects the new polylines and zooms to their extents, and the Finish label
' restores the toolbar on every exit.
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic
Imports System.Data.SqlServerCe
Imports System.Security.Cryptography
Imports System.Math
Imports System.Drawing.Printing
Imports System.Text.RegularExpressions
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Management


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every early exit is a GoTo Finish, so the restore code at the end runs whether the command
    ''' succeeds or not.
    ''' </summary>
    Private Sub ToolStripMenuItem13_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem13.Click
        ' A value of 1 in Первоначальная.MOZHNO99 blocks the command before any CAD access.
        If Первоначальная.MOZHNO99 = 1 Then
            GoTo Finish
        End If
        ' GetActiveObject binds to an already running instance registered under progIDstr and
        ' throws if there is none, which the Catch reports as not running. AcadApp and Activdoc
        ' are form fields that every later CAD call uses.
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument

                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo Finish
            End Try
            Try
                ' A non-quiescent application is inside a command and would reject the automation
                ' calls below. An exception from the state query itself is ignored, and the
                ' command proceeds.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo Finish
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
                MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo Finish
            End Try
            Try
                ' NanoCAD reports its state through GetState, where AutoCAD and BricsCAD use
                ' GetAcadState.
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo Finish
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
                MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo Finish
            End Try
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo Finish
                End If
            Catch ex As Exception
            End Try
        End If
        ' Each check below shows an error and aborts. An exception while reading the controls is
        ' swallowed, so that check counts as passed.
        Try
            If Линии.Visible = True Then
                MsgBox("Выберите из списка линий и нажмите ОК!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo Finish
            End If
        Catch ex As Exception
        End Try

        Try
            ' In single-line mode (linii = 0) a line name must be chosen. The
            ' span-between-supports mode (RadioButton2) is refused when several lines are
            ' processed.
            If ComboBox6.Text = "" And linii = 0 Then
                MsgBox("НЕ выбрано имя линии!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo Finish
            End If

            If linii = 1 And RadioButton2.Checked = True Then
                MsgBox("Для режима с несколькими линиями нельзя выбирать - Участок между опорами!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo Finish
            End If
        Catch ex As Exception
        End Try
        Try
            ' A red status label marks that the active drawing no longer matches ActName, so the
            ' grid data would belong to another file.
            If ToolStripStatusLabel1.ForeColor = Color.Red Then
                MsgBox("Вы сменили активный файл" + Chr(13) + "Активируйте: " + ActName + Chr(13) + "или обновите файл", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo Finish
            End If
        Catch ex As Exception
        End Try

        ' Span mode needs at least one bound. A single empty box is accepted and treated below as
        ' an open end.
        If RadioButton2.Checked = True And (TextBox7.Text = "" And TextBox8.Text = "") Then
            MsgBox("Введи НОМЕРА опор участка!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
            GoTo Finish
        End If

        Dim MyString, MyTitle As String
        Dim MyStyle As MsgBoxStyle, MyResponse As MsgBoxResult
        MyString = "Вы уверены, что хотите построить полилинию по оси трассы???" ' Определение сообщения.
        ' Adding 32 shows the question icon. Only a Yes answer lets the command continue.
        MyStyle = MsgBoxStyle.YesNoCancel + 32 + TopMostMsg ' Определение кнопок.
        MyTitle = "Сообщение" ' Определение заголовка окна сообщения.
        ' Вывод окна сообщения и назначение переменной MyResponse возвращаемого значения.
        MyResponse = MsgBox(MyString, MyStyle, MyTitle)
        If MyResponse = MsgBoxResult.No Or MyResponse = MsgBoxResult.Cancel Or MyResponse = MsgBoxResult.Abort Or MyResponse = MsgBoxResult.Ignore Then
            GoTo Finish
        End If
        ' CHECUKED = 1 turns on the span filter. OPO4505 and OPO4510 are its inclusive lower and
        ' upper bounds, compared later with column 38 of DataGridView10.
        Dim CHECUKED As Integer = 0
        Dim OPO4505 As Integer = 0
        Dim OPO4510 As Integer = 0
        Try
            If RadioButton2.Checked = True And linii = 0 Then
                Dim razb3 As String
                CHECUKED = 1
                razb3 = ""
                If TextBox7.Text = "" Then
                    OPO4505 = 0
                Else
                    razb3 = TextBox7.Text
                    ' Each digit run becomes one group. One group gives n*100000, two give
                    ' a*100000 + b, three give a*100000 + b*1000 + c. For example "12" gives
                    ' 1200000 and "12/3/5" gives 1203005. With four or more groups the bound stays
                    ' 0.
                    Dim baw As String() = (From M As Match In Regex.Matches(razb3, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                    If baw.Length = 1 Then
                        OPO4505 = CDbl(baw(0)) * 100000
                    End If
                    If baw.Length = 2 Then
                        OPO4505 = CDbl(baw(0)) * 100000 + CDbl(baw(1))
                    End If
                    If baw.Length = 3 Then
                        OPO4505 = CDbl(baw(0)) * 100000 + CDbl(baw(1)) * 1000 + CDbl(baw(2))
                    End If
                End If
                If TextBox8.Text = "" Then
                    ' An empty upper box becomes 100000000, leaving the span open at the top, just
                    ' as an empty lower box gives 0.
                    OPO4510 = 100000000
                Else
                    razb3 = TextBox8.Text
                    Dim baw As String() = (From M As Match In Regex.Matches(razb3, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                    If baw.Length = 1 Then
                        OPO4510 = CDbl(baw(0)) * 100000
                    End If
                    If baw.Length = 2 Then
                        OPO4510 = CDbl(baw(0)) * 100000 + CDbl(baw(1))
                    End If
                    If baw.Length = 3 Then
                        OPO4510 = CDbl(baw(0)) * 100000 + CDbl(baw(1)) * 1000 + CDbl(baw(2))
                    End If
                End If
            End If

        Catch ex As Exception
        End Try
        Dim PROV4 As Integer = 0
        Dim MasEnt As String = ""
        Dim anglpt2(2) As Double, anglpt3(2) As Double
        ' The extents start at extreme values so the first included point replaces them. They are
        ' never reset per line, so the final zoom covers every line built in this run.
        Dim XMIN As Double = 1000000000
        Dim XMAX As Double = -100000000
        Dim YMIN As Double = 1000000000
        Dim YMAX As Double = -100000000
        Dim sset, objSSet0, PL1 As Object
        ' RadioButton4 switches to picking supports in the drawing. The CAD window is brought to
        ' the front so the user can pick right after the prompt.
        If RadioButton4.Checked = True Then
            If progIDstr = "NanoCAD.Application" Then
                Try
                    Activdoc.SendCommand("UnSelectAll" + Chr(13))
                Catch ex As Exception
                End Try
            End If
            Try
                Dim proc As New Process
                If progIDstr = "AutoCAD.Application" Then
                    ' GetProcessesByName(...)(0) throws when no such process exists, and the outer
                    ' Catch then skips the focus change. NanoCAD is looked up under "ncad" first
                    ' and then "nano".
                    proc = System.Diagnostics.Process.GetProcessesByName("acad")(0)
                End If
                If progIDstr = "NanoCAD.Application" Then
                    Try
                        proc = System.Diagnostics.Process.GetProcessesByName("ncad")(0)
                    Catch ex As Exception
                        proc = System.Diagnostics.Process.GetProcessesByName("nano")(0)
                    End Try
                End If
                If progIDstr = "BricscadApp.AcadApplication" Then
                    proc = System.Diagnostics.Process.GetProcessesByName("bricscad")(0)
                End If
                SetForegroundWindow(proc.MainWindowHandle)
            Catch ex As Exception
            End Try
            Try
                MsgBox("Выберите опоры в файле!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
            Catch ex As Exception
            End Try
            objSSet0 = Nothing
            Try
                sset = Activdoc.SelectionSets
                ' An old "Dorlalin" set is deleted because SelectionSets.Add fails when the name is
                ' already in use.
                For Each ss In sset
                    If ss.Name = "Dorlalin" Then
                        ss.Delete()
                        Exit For
                    End If
                Next
                ' The filter pairs DXF group code 0 (entity type) with "insert", so SelectOnScreen
                ' accepts only block references. An empty pick or any COM error ends the command.
                Dim myFilterType1(0) As Short, myFilterData1(0) As Object
                myFilterType1(0) = 0 : myFilterData1(0) = "insert"

                objSSet0 = Activdoc.SelectionSets.Add("Dorlalin")
                objSSet0.SelectOnScreen(myFilterType1, myFilterData1)
                If objSSet0.Count = 0 Then
                    MsgBox("Вы не выбрали опоры на трассе!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                    GoTo Finish
                End If

            Catch ex As Exception
                GoTo Finish
            End Try
        End If
        ' Any exception escaping this block ends processing silently, without the success message.
        Try
            If Namelinii <> "" Then
                ' Each '^'-separated name is processed on its own and gets its own polyline.
                Dim ze As String() = Namelinii.Split(New Char() {"^"c})
                For ii = 0 To ze.Length - 1
                    Dim ppii As Integer = 0
                    Dim ppiiname As String = ""
                    Dim npm As Integer = 0
                    Dim nameiiline As String = ""


                    ' anglpt3pl is a flat X,Y buffer in the form AddLightweightPolyline takes,
                    ' with room for 25000 points. i is the next free index and so always equals
                    ' twice the stored point count.
                    Dim anglpt3pl(50000) As Double
                    Dim i = 0

                    Try
                        ' When OKOF is 0 the grid is filled for this line, from the picked blocks
                        ' in pick mode and by MASSIVPAM otherwise. OKOF is then set to 1. Failures
                        ' inside these calls are ignored, leaving whatever rows the grid already
                        ' has.
                        If OKOF = 0 Then
                            If RadioButton4.Checked = True Then
                                Try
                                    MASSIVVIBPAM(ze(ii), objSSet0)
                                Catch ex As Exception
                                End Try
                            Else
                                Try
                                    MASSIVPAM(ze(ii))

                                Catch ex As Exception
                                End Try
                            End If
                            OKOF = 1
                        Else
                            ' The progress bar over the grid rows is set up, and the toolbar
                            ' buttons hidden, only when the grid was already filled. Finish shows
                            ' them again.
                            ToolStripProgressBar1.Visible = True
                            ToolStripProgressBar1.Minimum = 0
                            ToolStripProgressBar1.Maximum = DataGridView10.RowCount
                            ToolStripProgressBar1.Value = 0
                            ToolStripProgressBar1.Step = 1
                            ToolStripButton1.Visible = False
                            ToolStripButton8.Visible = False
                            ToolStripButton11.Visible = False
                            ToolStripButton12.Visible = False
                            ToolStripButton20.Visible = False
                            ToolStripButton16.Visible = False
                            ToolStripSplitButton6.Visible = False
                            ToolStripButton26.Visible = False
                            ToolStripButton27.Visible = False
                            ToolStripButton2.Visible = False
                            ToolStripSeparator1.Visible = False
                        End If

                    Catch ex As Exception
                    End Try

                    Try
                        ' Each repeated support number in column 3 is recorded once. A number
                        ' already in nameiiline is skipped; otherwise later rows are scanned for a
                        ' match. Wrapping each number in spaces keeps "5" from matching inside "
                        ' 15 ".
                        For kk = 0 To DataGridView10.RowCount - 2
                            'проверяем нет ли в трассе одинаковых опор
                            If nameiiline.Contains(" " + DataGridView10.Item(3, kk).Value + " ") = False Then
                                For k1 = kk + 1 To DataGridView10.RowCount - 1
                                    If DataGridView10.Item(3, kk).Value = DataGridView10.Item(3, k1).Value Then
                                        nameiiline = nameiiline + " " + DataGridView10.Item(3, kk).Value + " "
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        If nameiiline <> "" Then 'вывод сообщения

                            nameiiline = "На трассе: " + ze(ii) + "-одинаковые опоры №:" + nameiiline
                            MyString = nameiiline + Chr(13) + "Продолжить???" ' Определение сообщения.
                            MyStyle = MsgBoxStyle.YesNoCancel + 32 + TopMostMsg ' Определение кнопок.
                            MyTitle = "Сообщение" ' Определение заголовка окна сообщения.
                            ' Вывод окна сообщения и назначение переменной MyResponse возвращаемого значения.
                            MyResponse = MsgBox(MyString, MyStyle, MyTitle)
                            ' Declining jumps to NextLine, so no polyline is built for this line,
                            ' but the remaining lines still run.
                            If MyResponse = MsgBoxResult.No Or MyResponse = MsgBoxResult.Cancel Or MyResponse = MsgBoxResult.Abort Or MyResponse = MsgBoxResult.Ignore Then
                                GoTo NextLine
                            End If
                        End If
                    Catch ex As Exception
                    End Try

                    If Not DataGridView10.RowCount = 0 Then
                        For Mnp1 = 0 To DataGridView10.RowCount - 1
                            ToolStripProgressBar1.PerformStep()
                            Dim KODiskl As Integer = 0
                            ' In span mode a row counts only if its column 3 is not "-//-" and its
                            ' column 38 value lies within OPO4505..OPO4510 inclusive. Otherwise
                            ' every row counts.
                            If CHECUKED = 1 Then
                                If DataGridView10.Item(3, Mnp1).Value <> "-//-" Then
                                    If OPO4505 <= DataGridView10.Item(38, Mnp1).Value And OPO4510 >= DataGridView10.Item(38, Mnp1).Value Then
                                        KODiskl = 1
                                    End If
                                End If
                            Else
                                KODiskl = 1
                            End If
                            If KODiskl = 1 Then
                                ' Only rows typed "Магистральная линия" in column 7 contribute.
                                ' Column 11 holds the point as an array whose first two items are
                                ' X and Y.
                                If DataGridView10.Item(7, Mnp1).Value = "Магистральная линия" Then
                                    Dim anglpt4 As Object = Nothing
                                    anglpt4 = DataGridView10.Item(11, Mnp1).Value
                                    If anglpt4(0) > XMAX Then
                                        XMAX = anglpt4(0)
                                    End If
                                    If anglpt4(0) < XMIN Then
                                        XMIN = anglpt4(0)
                                    End If
                                    If anglpt4(1) > YMAX Then
                                        YMAX = anglpt4(1)
                                    End If
                                    If anglpt4(1) < YMIN Then
                                        YMIN = anglpt4(1)
                                    End If
                                    If i <> 0 Then
                                        ' A point equal to the one stored just before it is
                                        ' skipped, so consecutive duplicates add no zero-length
                                        ' segment. The same coordinates appearing later in the
                                        ' route are still added.
                                        If (anglpt3pl(i - 2) <> anglpt4(0) Or anglpt3pl(i - 1) <> anglpt4(1)) Then
                                            anglpt3pl(i) = anglpt4(0)
                                            anglpt3pl(i + 1) = anglpt4(1)
                                            i = i + 2
                                        End If
                                    Else
                                        anglpt3pl(i) = anglpt4(0)
                                        anglpt3pl(i + 1) = anglpt4(1)
                                        i = i + 2
                                    End If
                                    ' ppii separates the "line not found" case from the "too few
                                    ' points" case.
                                    ppii = 1
                                End If
                            End If
                        Next
                    End If
                    If ppii = 0 Then
                        MsgBox("НЕ обнаружена линия: " + ze(ii), MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                    Else

                        ' Trimming to i elements drops the unused tail of the buffer. Fewer than 4
                        ' values means fewer than two distinct points, which cannot form a
                        ' polyline.
                        ReDim Preserve anglpt3pl(i - 1)
                        If anglpt3pl.Length < 4 Then
                            MsgBox("Менее двух точек на линии: " + ze(ii), MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                        Else
                            ' PROV4 = 1 marks that at least one polyline exists, enabling the
                            ' final selection, zoom and success message.
                            PROV4 = 1
                            PL1 = Activdoc.ModelSpace.AddLightweightPolyline(anglpt3pl)
                            PL1.Layer = "0"
                            If progIDstr = "AutoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                                Try
                                    ' For AutoCAD and BricsCAD each handle becomes a (handent
                                    ' "...") expression followed by Enter. These are fed to SELECT
                                    ' afterwards so all new polylines end up selected. NanoCAD
                                    ' highlights each polyline directly instead.
                                    MasEnt = MasEnt & "(handent " & Chr(34) & PL1.Handle & Chr(34) & ")" & Chr(13)

                                Catch ex As Exception
                                End Try
                            End If
                            Try
                                If progIDstr = "NanoCAD.Application" Then
                                    PL1.Highlight(True)
                                End If
                            Catch ex As Exception
                            End Try
                            ' A zero-size extent is padded to a 60 by 60 window around the point.
                            ' A point at (100, 200) gives the corners (70, 170) and (130, 230).
                            If XMAX <> XMIN Or YMAX <> YMIN Then
                                anglpt2(0) = XMIN
                                anglpt2(1) = YMIN
                                anglpt3(0) = XMAX
                                anglpt3(1) = YMAX
                            Else
                                anglpt2(0) = XMIN - 30
                                anglpt2(1) = YMIN - 30
                                anglpt3(0) = anglpt2(0) + 60
                                anglpt3(1) = anglpt2(1) + 60
                            End If
                        End If
                    End If
NextLine:
                    ' In pick mode, or with several lines, the grid is cleared and OKOF reset, so
                    ' the next line's rows are rebuilt rather than reused.
                    If RadioButton4.Checked = True Or ze.Length > 1 Then
                        DataGridView10.RowCount = 0
                        OKOF = 0
                    End If
                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                Next

            End If
            If PROV4 = 1 Then
                If progIDstr = "AutoCAD.Application" Then
                    Try
                        Try
                            ' PICKADD 2 makes each pick add to the current selection and keeps the
                            ' result selected after SELECT ends, so every handent entry
                            ' accumulates.
                            Dim pp = Activdoc.GetVariable("PICKADD")
                            If pp <> 2S Then
                                Activdoc.SetVariable("PICKADD", 2S)
                            End If
                        Catch ex As Exception
                        End Try
                        Activdoc.SendCommand("_SELECT" + Chr(13) + MasEnt + Chr(13))
                    Catch ex As Exception
                    End Try
                End If
                If progIDstr = "BricscadApp.AcadApplication" Then
                    ' Two Escape characters cancel any running command first. The extra Enter then
                    ' closes SELECT's object prompt.
                    Activdoc.SendCommand(Chr(27) + Chr(27))
                    Activdoc.SendCommand("_SELECT" + Chr(13) + MasEnt + Chr(13) + Chr(13))
                End If
                Try
                    ' Zooms to the extents gathered from every line; a failure here is ignored.
                    Activdoc.Application.ZoomWindow(anglpt2, anglpt3)
                Catch ex As Exception
                End Try

                MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
            End If
        Catch ex As Exception
        End Try

' Every exit path arrives here, including the early checks. The toolbar buttons hidden during
' processing are therefore always shown again and the progress bar is reset.
Finish:
        ToolStripButton1.Visible = True
        ToolStripButton8.Visible = True
        ToolStripButton11.Visible = True
        ToolStripButton12.Visible = True
        ToolStripButton20.Visible = True
        ToolStripButton16.Visible = True
        ToolStripSplitButton6.Visible = True
        ToolStripButton26.Visible = True
        ToolStripButton27.Visible = True
        ToolStripButton2.Visible = True
        ToolStripSeparator1.Visible = True
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
        ToolStripProgressBar1.Maximum = 0
    End Sub

End Class
