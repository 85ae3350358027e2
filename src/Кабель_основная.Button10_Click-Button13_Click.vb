' These handlers start a ground-level pick in a running CAD drawing and pass the result to the
' Отметка form. Button10, Button14 and Button13 each attach to AutoCAD through COM when progIDstr
' names it, and stop if it is missing or busy. When ObhandleKL holds a block handle, they store
' the block's insertion point in Отметка.T0 and zoom to it. They then hide this form, stop Timer1,
' bring the CAD window forward, take a picked point into Отметка.T1 and open Отметка for the Z
' value. They differ only in the Mykoff code left in Отметка and in whether Obhandle1 or Obhandle2
' gets the handle; Button9 reuses Button10 and then overrides both.
Imports System.Runtime.InteropServices
Imports System.Threading

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Timer1 is stopped before the point pick and restarted only when the pick or the Отметка
    ''' setup throws; after a successful pick these handlers leave it stopped.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        ' Only the AutoCAD ProgID runs the COM attach and busy check; with "NanoCAD.Application"
        ' the handler uses whatever AcadApp and Activdoc already hold.
        If progIDstr = "AutoCAD.Application" Then
            Try
                ' GetActiveObject only attaches to an instance that is already running and does
                ' not start one, so without AutoCAD this throws and the handler ends with the
                ' error message.
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End Try

            Try
                ' IsQuiescent is False while AutoCAD is busy, so the handler stops before sending
                ' zoom and point requests; a failure of the state query itself is swallowed and
                ' the handler carries on.
                If AcadApp.GetAcadState().IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch k As System.Exception
            End Try
        End If

        Отметка.Mykoff = 3   'доступ к блоку по ручке
        ' The copy is made before the handle is checked, so Obhandle2 also receives an empty
        ' handle.
        Obhandle2 = ObhandleKL
        Try
            ' With an empty handle, no zoom happens and Отметка.T0 keeps its earlier value. A
            ' handle that no longer resolves shows an error and ends the handler, after the
            ' handle copy above has already been overwritten.
            If ObhandleKL <> "" Then
                Dim attrs, propty, InsPt, objblk As Object
                Dim mypoint, mypoint2 As Double()
                ReDim mypoint(2)
                ReDim mypoint2(2)

                ' Получаем объект вставка блок если он был отвязан от XData (определяем по ручке)
                objblk = Activdoc.HandleToObject(ObhandleKL)
                attrs = objblk.GetAttributes
                propty = objblk.GetDynamicBlockProperties
                InsPt = objblk.Insertionpoint

                Отметка.T0(0) = InsPt(0)
                Отметка.T0(1) = InsPt(1)
                Отметка.T0(2) = 0
                ' The zoom window is a 60-unit square centred on the insertion point: for an
                ' insertion point at (100, 200) the corners are (70, 170) and (130, 230); the Z
                ' elements of both arrays stay 0 from ReDim.
                mypoint(0) = InsPt(0) - 30
                mypoint(1) = InsPt(1) - 30
                mypoint2(0) = mypoint(0) + 60
                mypoint2(1) = mypoint(1) + 60
                Activdoc.Application.ZoomWindow(mypoint, mypoint2)
            End If
        Catch ex As System.Exception
            MsgBox("Блок не найден в чертеже!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End Try

        ' The form is hidden before the pick and shown again only by the inner Catch below, when
        ' the pick or the Отметка setup fails.
        Me.Hide()
        ' The outer Try swallows anything the inner one does not handle, including exceptions
        ' raised inside the inner Catch.
        Try
            Timer1.Enabled = False          'останавливаем таймер
            Try
                Dim hAutoCADProcess As System.Diagnostics.Process
                Try
                    hAutoCADProcess = New Process()
                    If progIDstr = "AutoCAD.Application" Then
                        ' GetProcessesByName returns an array and (0) takes the first match; an
                        ' empty array throws here. The Catch below ignores that, so the pick still
                        ' goes ahead without bringing the window forward. If progIDstr matches
                        ' neither name, the variable keeps the unstarted New Process, and reading
                        ' its MainWindowHandle throws, which is also ignored.
                        hAutoCADProcess = System.Diagnostics.Process.GetProcessesByName("acad")(0)
                    End If

                    If progIDstr = "NanoCAD.Application" Then
                        hAutoCADProcess = System.Diagnostics.Process.GetProcessesByName("nano")(0)
                    End If

                    ' The CAD window is brought to the front so the point prompt that follows is
                    ' answered there.
                    SetForegroundWindow(hAutoCADProcess.MainWindowHandle)
                Catch ex As System.Exception
                End Try

                Отметка.T1 = Activdoc.Utility.GetPoint(, "Укажите 1-ую точку земли")

                Отметка.Show()
                Отметка.Location = New Point(System.Windows.Forms.Cursor.Position.X, System.Windows.Forms.Cursor.Position.Y)

                Отметка.kof = 1 'Заполнение Z - 1ой точки
                Отметка.Text = "Отметка земли (заполни Z - 1ой точки)"
                Отметка.TextBox1.Visible = True
                Отметка.Activate()
                Отметка.TextBox1.Select()
                Отметка.Label1.Visible = True
                Отметка.Height = 95
                Отметка.Button1.Height = 42
            Catch ex As System.Exception
                ' Reached when GetPoint or any later step throws. This form and the timer are
                ' restored, while Отметка.T0, Mykoff and the handle fields keep the values set
                ' above.
                Me.Show()
                Timer1.Enabled = True
            End Try
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' The ground mark beside TextBox15: Button10's sequence, with Mykoff = 2 and the handle kept
    ''' in Obhandle1, so Отметка returns its height to Otmetka and TextBox15.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        ' Button10_Click runs to the end first, including the blocking GetPoint call and showing
        ' Отметка, so the assignments below replace Mykoff = 3 only after Отметка is already open.
        Button10_Click(sender, e)
        Отметка.Mykoff = 2
        ' Runs even when Button10_Click stopped early (no AutoCAD, busy, or block not found), so
        ' Mykoff and Obhandle1 are set anyway; Obhandle2 has also been overwritten by
        ' Button10_Click.
        Obhandle1 = ObhandleKL
    End Sub

    ''' <summary>
    ''' Runs the same attach, zoom and pick steps as Button10, but leaves Mykoff = 4 and copies the
    ''' handle to Obhandle1 instead of Obhandle2.
    ''' </summary>
    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End Try

            Try
                If AcadApp.GetAcadState().IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch k As System.Exception
            End Try
        End If

        Отметка.Mykoff = 4   'доступ к блоку по ручке
        ' Obhandle1 gets ObhandleKL before it is checked or resolved, so it holds the value even
        ' when it is empty or the block is not found.
        Obhandle1 = ObhandleKL
        Try
            If ObhandleKL <> "" Then
                Dim attrs, propty, InsPt, objblk As Object
                Dim mypoint, mypoint2 As Double()
                ReDim mypoint(2)
                ReDim mypoint2(2)

                ' Получаем объект вставка блок если он был отвязан от XData (определяем по ручке)
                objblk = Activdoc.HandleToObject(ObhandleKL)
                attrs = objblk.GetAttributes
                propty = objblk.GetDynamicBlockProperties
                InsPt = objblk.Insertionpoint

                Отметка.T0(0) = InsPt(0)
                Отметка.T0(1) = InsPt(1)
                Отметка.T0(2) = 0
                mypoint(0) = InsPt(0) - 30
                mypoint(1) = InsPt(1) - 30
                mypoint2(0) = mypoint(0) + 60
                mypoint2(1) = mypoint(1) + 60
                ' Same 60-unit window centred on the insertion point as in Button10.
                Activdoc.Application.ZoomWindow(mypoint, mypoint2)
            End If
        Catch ex As System.Exception
            MsgBox("Блок не найден в чертеже!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End Try

        Me.Hide()
        Try
            Timer1.Enabled = False          'останавливаем таймер
            Try
                Dim hAutoCADProcess As System.Diagnostics.Process
                Dim myID
                Try
                    hAutoCADProcess = New Process()
                    If progIDstr = "AutoCAD.Application" Then
                        hAutoCADProcess = System.Diagnostics.Process.GetProcessesByName("acad")(0)
                    End If

                    If progIDstr = "NanoCAD.Application" Then
                        hAutoCADProcess = System.Diagnostics.Process.GetProcessesByName("nano")(0)
                    End If

                    myID = hAutoCADProcess.Id 'ID процесса
                    SetForegroundWindow(hAutoCADProcess.MainWindowHandle)
                Catch ex As System.Exception
                End Try

                Отметка.T1 = Activdoc.Utility.GetPoint(, "Укажите 1-ую точку земли")

                Отметка.Show()
                Отметка.Location = New Point(System.Windows.Forms.Cursor.Position.X, System.Windows.Forms.Cursor.Position.Y)

                Отметка.kof = 1 'Заполнение Z - 1ой точки
                Отметка.Text = "Отметка земли (заполни Z - 1ой точки)"
                Отметка.TextBox1.Visible = True
                Отметка.Activate()
                Отметка.TextBox1.Select()
                Отметка.Label1.Visible = True
                Отметка.Height = 95
                Отметка.Button1.Height = 42
            Catch ex As System.Exception
                ' Restores this form and the timer when the pick or the Отметка setup throws.
                Me.Show()
                Timer1.Enabled = True
            End Try
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same attach, zoom and pick steps as Button10, keeping Obhandle2 as the target but
    ''' leaving Mykoff = 5.
    ''' </summary>
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End Try

            Try
                If AcadApp.GetAcadState().IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch k As System.Exception
            End Try
        End If

        Отметка.Mykoff = 5   'доступ к блоку по ручке
        ' As in Button10, Obhandle2 is overwritten before the handle is checked, so it also takes
        ' an empty or stale handle.
        Obhandle2 = ObhandleKL
        Try
            If ObhandleKL <> "" Then
                Dim attrs, propty, InsPt, objblk As Object
                Dim mypoint, mypoint2 As Double()
                ReDim mypoint(2)
                ReDim mypoint2(2)

                ' Получаем объект вставка блок если он был отвязан от XData (определяем по ручке)
                objblk = Activdoc.HandleToObject(ObhandleKL)
                attrs = objblk.GetAttributes
                propty = objblk.GetDynamicBlockProperties
                InsPt = objblk.Insertionpoint

                Отметка.T0(0) = InsPt(0)
                Отметка.T0(1) = InsPt(1)
                Отметка.T0(2) = 0
                mypoint(0) = InsPt(0) - 30
                mypoint(1) = InsPt(1) - 30
                mypoint2(0) = mypoint(0) + 60
                mypoint2(1) = mypoint(1) + 60
                ' The window corners are the insertion point minus 30 and plus 30 on X and Y.
                Activdoc.Application.ZoomWindow(mypoint, mypoint2)
            End If
        Catch ex As System.Exception
            MsgBox("Блок не найден в чертеже!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End Try

        Me.Hide()
        Try
            Timer1.Enabled = False          'останавливаем таймер
            Try
                Dim hAutoCADProcess As System.Diagnostics.Process
                Dim myID
                Try
                    hAutoCADProcess = New Process()
                    If progIDstr = "AutoCAD.Application" Then
                        hAutoCADProcess = System.Diagnostics.Process.GetProcessesByName("acad")(0)
                    End If

                    If progIDstr = "NanoCAD.Application" Then
                        hAutoCADProcess = System.Diagnostics.Process.GetProcessesByName("nano")(0)
                    End If

                    myID = hAutoCADProcess.Id 'ID процесса
                    SetForegroundWindow(hAutoCADProcess.MainWindowHandle)
                Catch ex As System.Exception
                End Try

                Отметка.T1 = Activdoc.Utility.GetPoint(, "Укажите 1-ую точку земли")

                Отметка.Show()
                Отметка.Location = New Point(System.Windows.Forms.Cursor.Position.X, System.Windows.Forms.Cursor.Position.Y)

                Отметка.kof = 1 'Заполнение Z - 1ой точки
                Отметка.Text = "Отметка земли (заполни Z - 1ой точки)"
                Отметка.TextBox1.Visible = True
                Отметка.Activate()
                Отметка.TextBox1.Select()
                Отметка.Label1.Visible = True
                Отметка.Height = 95
                Отметка.Button1.Height = 42
            Catch ex As System.Exception
                ' Restores this form and the timer when the pick or the Отметка setup throws.
                Me.Show()
                Timer1.Enabled = True
            End Try
        Catch ex As System.Exception
        End Try
    End Sub

End Class
