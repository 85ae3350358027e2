' Attaches to an already running AutoCAD or NanoCAD through COM using the program ID in progIDstr,
' stops if the CAD is busy, then checks the form's input before starting a cable route. After the
' checks pass, it brings the CAD window to the front, makes sure OSNAPZ is non-zero, hides the
' form and asks the user for a start point. A picked point is flattened to Z = 0 and passed to
' RISOVANIE, and Кабель_меню is then shown at the cursor. If the pick fails, the form is shown
' again. AcadApp, Activdoc, TN, RIS, UGOL and starBlock are not declared in this method and carry
' state to and from RISOVANIE and the menu.
Imports System.Runtime.InteropServices
Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    'Определение функций, сообщений и классов

    'Объявление переменных

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        ' point_inset is a flag: 0 means a start point was obtained, and 1 means GetPoint threw
        ' and the form must be shown again at the end.
        Dim point_inset As Integer, layer_name As String
        point_inset = 0
        layer_name = ""
        'Проверка: открыт в Автокаде?
        If progIDstr = "AutoCAD.Application" Then
            Try
                ' GetActiveObject throws when no running instance is registered for the program
                ' ID, so the catch reports it and leaves the handler.
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True

            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                Exit Sub
            End Try

            'Проверка того, чтобы в Акаде не была запущена команда
            Try
                ' An exception from the busy check itself is swallowed, so the handler carries on
                ' as if the CAD were idle.
                If (AcadApp.GetAcadState.IsQuiescent = False) Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    Exit Sub
                End If
            Catch ex As System.Exception
            End Try

        End If

        'Проверка: открыт в Нанокаде?
        If progIDstr = "NanoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True

            Catch
                MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                Exit Sub
            End Try

            'Проверка того, чтобы в Нанокаде не была запущена команда
            Try
                ' NanoCAD's state is read through GetState rather than GetAcadState.
                If (AcadApp.GetState.IsQuiescent = False) Then
                    MsgBox("NanoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    Exit Sub
                End If
            Catch ex As System.Exception
            End Try

        End If
        'ПРОВЕРКА №1: Проверка заполнения исходных данных
        If TextBox1.Text = "" Then
            MsgBox("Заполните ИМЯ линии/трассы!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
            Exit Sub
        Else
            'Проверка заполнения поля "Расстояние между КЛ TELREVAN и ВОЛС"
            Try
                ' Each distance check fires only when its checkbox is ticked and the text is empty
                ' or exactly "0". For example, CheckBox1 ticked with TextBox4 = "0" stops the
                ' handler, while "0.0" or non-numeric text passes.
                If CheckBox1.Checked = True And (TextBox4.Text = "" Or TextBox4.Text = "0") Then
                    MsgBox("Заполните расстояние между линиями!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    Exit Sub
                End If
                'Проверка заполнения поля "Расстояние между КЛ TELREVAN и КЛ выкл"
                If CheckBox3.Checked = True And (TextBox5.Text = "" Or TextBox5.Text = "0") Then
                    MsgBox("Заполните расстояние между линиями!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    Exit Sub
                End If
                'Проверка заполнения поля "Расстояние между КЛ TELREVAN и ВОЛС"
                If CheckBox4.Checked = True And (TextBox7.Text = "" Or TextBox7.Text = "0") Then
                    MsgBox("Заполните расстояние между КЛ и ВОЛС!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    Exit Sub
                End If
                'Проверка заполнения поля "Расстояние между КЛ выкл и ВОЛС"
                If CheckBox5.Checked = True And (TextBox6.Text = "" Or TextBox6.Text = "0") Then
                    MsgBox("Заполните расстояние между КЛ и ВОЛС!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    Exit Sub
                End If
                'Проверка заполнения поля "Расстояние между КЛ TELREVAN и другой трассой"
                If CheckBox6.Checked = True And (TextBox8.Text = "" Or TextBox8.Text = "0") Then
                    MsgBox("Заполни расстояние между КЛ и ВОЛС!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    Exit Sub
                End If
            Catch ex As System.Exception
            End Try

            'Проверка заполнения поля "Максимальная длина участка КЛ"
            Try
                If CheckBox7.Checked = True And (TextBox11.Text = "" Or TextBox11.Text = "0") Then
                    MsgBox("Установите максимальную длину участка КЛ!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    Exit Sub
                End If
            Catch ex As System.Exception
            End Try
            'Проверка заполнения поля "РАДИУС НА ПОВОРОТЕ"
            Try
                ' Selection index 0 needs no radius, so TextBox9 is only required for any other
                ' choice in ComboBox1.
                If ComboBox1.SelectedIndex <> 0 And (TextBox9.Text = "" Or TextBox9.Text = "0") Then
                    MsgBox("Установите радиус КЛ!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    Exit Sub
                End If
            Catch ex As System.Exception
            End Try

            'Назначение окну Автокада фокуса
            Try
                ' If progIDstr matches none of the names, pProcess stays an unstarted Process and
                ' reading MainWindowHandle throws. A missing process makes index (0) throw as
                ' well. Either way the exception is swallowed and focus is not changed.
                Dim pProcess As New Diagnostics.Process
                If progIDstr = "AutoCAD.Application" Then
                    pProcess = Diagnostics.Process.GetProcessesByName("acad")(0)
                End If
                If progIDstr = "NanoCAD.Application" Then
                    Try
                        ' If no "ncad" process exists, indexing the empty array throws and the
                        ' name "nano" is tried instead.
                        pProcess = Diagnostics.Process.GetProcessesByName("ncad")(0)
                    Catch ex As System.Exception
                        pProcess = Diagnostics.Process.GetProcessesByName("nano")(0)
                    End Try
                End If
                If progIDstr = "BricscadApp.AcadApplication" Then
                    pProcess = Diagnostics.Process.GetProcessesByName("bricscad")(0)
                End If
                SetForegroundWindow(pProcess.MainWindowHandle)
            Catch ex As System.Exception
            End Try

            'Проверка: включен ли глобальный привязчик?
            Try
                ' OSNAPZ is only changed when it is 0. Any other value is left as it is.
                If Activdoc.GetVariable("OSNAPZ") = CShort(0) Then
                    Activdoc.SetVariable("OSNAPZ", CShort(1))
                End If
            Catch ex As System.Exception
            End Try

            ' The form is hidden so the user can pick in the CAD window. It is shown again only on
            ' the failure path at the end.
            Me.Hide()

            'Выбор начальной точки трассы
            Try
                ' Any exception from GetPoint, including a cancelled prompt, ends up here and
                ' marks the pick as failed.
                TN = Activdoc.Utility.GetPoint(, "Укажите начальную точку КЛ")
                ' Z is forced to 0 so the route starts in the XY plane even if the picked point
                ' has a height.
                TN(2) = 0
            Catch ex As System.Exception
                point_inset = 1
            End Try

            If point_inset = 0 Then
                If progIDstr = "AutoCAD.Application" Or progIDstr = "NanoCAD.Application" Then
                    ' RIS is reset to 0 before each drawing run, and layer_name is passed as an
                    ' empty string.
                    RIS = 0
                    RISOVANIE(Activdoc, TN, UGOL, layer_name, starBlock)
                End If

                ' The menu is placed at the current cursor position, in screen coordinates.
                Try
                    Кабель_меню.Show()
                    Кабель_меню.Location = New Point(Cursor.Position.X, Cursor.Position.Y)
                Catch ex As System.Exception
                End Try
            End If

        End If
        ' Validation failures exit before Me.Hide, so only a failed pick needs the form shown
        ' again.
        If point_inset = 1 Then
            Show()
        End If
    End Sub
End Class
