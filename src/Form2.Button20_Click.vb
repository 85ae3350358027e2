' Lets the user trace a ground line interactively in a running AutoCAD, NanoCAD or BricsCAD
' drawing, choosing the program by the COM ProgID held in Form1.progIDstr. The handler attaches to
' the program, stops if it is busy or if the drawing's subject is not the line-profile marker,
' then brings the CAD window to the front and hides this form. It asks for a start point, then
' keeps asking for further points, drawing a segment on the profile layer for each one. Each
' picked point is written into the shared Построение.TN. Optional elevation blocks are placed when
' Построение.CheckBox1 is checked, and the loop ends only when point input raises an error.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Win32 import used to give the CAD main window focus before this form hides, so the point
    ''' prompts receive user input.
    ''' </summary>
    Private Declare Function SetForegroundWindow Lib "user32.dll" (ByVal hWnd As IntPtr) As Boolean
#Region "Шаг2 Построение земли"
    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        ''''''''''Начало Автокад'''''''''''''
        Dim oDoc = Nothing
        Dim blk, AttributeValue, CustomProperties

        ' Only the branch whose ProgID equals Form1.progIDstr runs; the three branches differ in
        ' product name and in the busy-check call.
        If Form1.progIDstr = "AutoCAD.Application" Then
            Try
                ' GetActiveObject attaches only to an instance that is already running; if none is
                ' registered it throws, and the handler shows a message and exits.
                AcadApp = Marshal.GetActiveObject(Form1.progIDstr)
                oDoc = AcadApp.ActiveDocument 'выбор активного доумента в приложении
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                Exit Sub
            End Try
            Try 'проверка на занятость
                ' IsQuiescent is False while a command is in progress; errors from this check are
                ' ignored and building continues.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
        End If
        If Form1.progIDstr = "NanoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(Form1.progIDstr)
                oDoc = AcadApp.ActiveDocument 'выбор активного доумента в приложении
            Catch
                MsgBox("Не запущен NanoCAD!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                Exit Sub
            End Try
            Try 'проверка на занятость
                ' NanoCAD's state object is obtained through GetState rather than GetAcadState.
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
        End If
        If Form1.progIDstr = "BricscadApp.AcadApplication" Then
            Try
                AcadApp = Marshal.GetActiveObject(Form1.progIDstr)
                oDoc = AcadApp.ActiveDocument 'выбор активного доумента в приложении
            Catch
                MsgBox("Не запущен BricsCAD!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                Exit Sub
            End Try
            Try 'проверка на занятость
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
        End If
        ''''''проверка на строительство в профиле ВЛ
        Try
            ' The drawing's SummaryInfo.Subject marks it as a line profile; if reading it fails,
            ' the check is skipped.
            If oDoc.SummaryInfo.Subject <> ("Профиль ВЛ") Then
                MsgBox("Землю можно построить только в профиле ВЛ!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                Exit Sub
            End If
        Catch ex As Exception
        End Try

        ''''''''Конец проверки наличия автокада'''''''''
        ''''''''Начало построения земли'''''''
        Try
            Dim bProcessCAD As New Process
            If Form1.progIDstr = "AutoCAD.Application" Then
                ' Index (0) takes the first process with this name; if there is none it throws,
                ' and the whole focus step is skipped.
                bProcessCAD = Process.GetProcessesByName("acad")(0)
            End If
            If Form1.progIDstr = "NanoCAD.Application" Then
                Try
                    ' The NanoCAD process is looked up as "ncad" first, then as "nano".
                    bProcessCAD = Process.GetProcessesByName("ncad")(0)
                Catch bex2 As Exception
                    bProcessCAD = Process.GetProcessesByName("nano")(0)
                End Try

            End If
            If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                bProcessCAD = Process.GetProcessesByName("bricscad")(0)
            End If
            SetForegroundWindow(bProcessCAD.MainWindowHandle)
        Catch ex As Exception
        End Try
        ' The form comes back only through Построение.Show in the final Catch.
        Me.Hide()
        Try
            Dim TN1(2), TN2(2) As Double
            Построение.Activdoc1 = oDoc

            'Начало выбора точки для построения Земли
            Построение.kof = 0
            ' Построение.kof is 0 during this prompt and becomes 1 only after a start point has
            ' been obtained.
            TN1 = oDoc.Utility.GetPoint(, "Укажите начальную точку земли") ' выбор стартовой точки
            ' Z is forced to 0, so every segment starts in the XY plane.
            TN1(2) = 0
            Построение.TN(0) = TN1(0) ' координата Х начальной точки Земли
            Построение.TN(1) = TN1(1)
            Построение.TN(2) = TN1(2)
            Построение.kof = 1
            '' Конец выбора точки
            ''Отрисвока отметки для первой точки
            If Построение.CheckBox1.Checked = True Then
                Try
                    ' Inserts the block at scale 1 and rotation 0, clears attribute 1 and sets
                    ' dynamic property 2 to the Y coordinate; a pick at (120, 35.4) stores 35.4.
                    ' Any failure, such as a missing block definition, is ignored.
                    blk = oDoc.ModelSpace.InsertBlock(TN1, "Отметка земли", 1, 1, 1, 0)
                    AttributeValue = blk.GetAttributes
                    CustomProperties = blk.GetDynamicBlockProperties
                    AttributeValue(1).TextString = ""
                    CustomProperties(2).value = TN1(1)
                Catch ex As Exception

                End Try
            End If
            'конец отрисовки отметки для первой точки
            '''''Построение Земли
            Do
                ' Passing TN1 as the base point shows a rubber band from the previous point. The
                ' loop has no exit test; cancelling the prompt raises an error that jumps to the
                ' Catch.
                TN2 = oDoc.Utility.GetPoint(TN1, "Укажите следующую точку") ' выбор сзедующей точки

                Dim myline As Object
                Dim vColor(0 To 14) As Double
                Dim CurLayer As Object
                ' Layers.Add runs on every pass and returns the layer, whose color, linetype and
                ' lineweight are set again each time.
                CurLayer = oDoc.Layers.Add("Профиль ВЛ_Черные отметки") 'определяем текущий слой
                CurLayer.color = 3
                CurLayer.Linetype = "Continuous"
                CurLayer.Lineweight = 40

                myline = oDoc.ModelSpace.AddLine(TN1, TN2) 'рисуем линию между 2 точкаами
                myline.layer = "Профиль ВЛ_Черные отметки"
                If Построение.CheckBox1.Checked = True Then
                    'Отрисовка отметки земли
                    Try
                        blk = oDoc.ModelSpace.InsertBlock(TN2, "Отметка земли", 1, 1, 1, 0)
                        AttributeValue = blk.GetAttributes
                        CustomProperties = blk.GetDynamicBlockProperties
                        AttributeValue(1).TextString = ""
                        CustomProperties(2).value = TN2(1)
                    Catch ex As Exception

                    End Try
                End If

                ' The copy is made element by element, so the next segment starts where this one
                ' ended and Построение.TN always holds the last point.
                TN1(0) = TN2(0)
                TN1(1) = TN2(1)
                TN1(2) = TN2(2)
                Построение.TN(0) = TN1(0)
                Построение.TN(1) = TN1(1)
                Построение.TN(2) = TN1(2)

            Loop
            '''''конец построения земли
        Catch
            Построение.Show()
        End Try
''''''конец построения земли
    End Sub


#End Region

End Class
