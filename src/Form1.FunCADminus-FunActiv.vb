' Connects this form to a CAD application over COM late binding, choosing the product by the
' shared progIDstr field, and can bring that application's window to the front. FunCADminus only
' attaches to an instance that is already running, while FunCADplus also tries to start one. Both
' return the COM object through AcadApp, and set ITOG to 1 after showing an error box when the
' application is missing or busy. They never set ITOG back to 0, so the caller must clear it
' first. FunActiv finds the matching process by executable name and focuses its main window.
Imports System.Net.Mail
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Threading
Imports Microsoft.Win32

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "FunCADminus"
    ''' <summary>
    ''' Attach-only variant. On success AcadApp holds the running instance, made visible, and ITOG
    ''' is left untouched. The outer Try swallows any other error, so an unrecognised progIDstr
    ''' returns with AcadApp unchanged and no message.
    ''' </summary>
    Sub FunCADminus(ByRef ITOG As Int32, ByRef AcadApp As Object)
        Try
            If progIDstr = "AutoCAD.Application" Then
                Try
                    AcadApp = Marshal.GetActiveObject(progIDstr)
                    AcadApp.Visible = True
                Catch ex As Exception
                    MsgBox("Не запущен AutoCAD!!!", vbDefaultButton1 + vbCritical + vbSystemModal, "Ошибка")
                    ITOG = 1
                    Exit Sub
                End Try
                Try
                    ' IsQuiescent being False means the application is busy, for example in the
                    ' middle of a command, and the caller is stopped. If querying the state
                    ' throws, the empty Catch lets the method go on as if the application were
                    ' idle.
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        MsgBox("AutoCAD занят!!!", vbDefaultButton1 + vbCritical + vbSystemModal, "Ошибка")
                        ITOG = 1
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
            End If
            If progIDstr = "NanoCAD.Application" Then
                Try
                    ' The first lookup uses progIDstr as given. If it fails, Marshal2 is asked for
                    ' the lowercase "nanoCAD.Application" name, and only when both fail is the
                    ' not-running message shown.
                    Try
                        AcadApp = Marshal.GetActiveObject(progIDstr)
                    Catch ex As Exception
                        AcadApp = Marshal2.GetActiveObject("nanoCAD.Application")
                    End Try
                    AcadApp.Visible = True
                Catch ex As Exception
                    MsgBox("Не запущен NanoCAD!!!", vbDefaultButton1 + vbCritical + vbSystemModal, "Ошибка")
                    ITOG = 1
                    Exit Sub
                End Try
                Try
                    ' NanoCAD's state object is reached through GetState, not GetAcadState as in
                    ' the other branches.
                    If AcadApp.GetState.IsQuiescent = False Then
                        MsgBox("NanoCAD занят!!!", vbDefaultButton1 + vbCritical + vbSystemModal, "Ошибка")
                        ITOG = 1
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
            End If
            If progIDstr = "BricscadApp.AcadApplication" Then
                Try
                    AcadApp = Marshal.GetActiveObject(progIDstr)
                    AcadApp.Visible = True
                Catch ex As Exception
                    MsgBox("Не запущен BricsCAD!!!", vbDefaultButton1 + vbCritical + vbSystemModal, "Ошибка")
                    ITOG = 1
                    Exit Sub
                End Try
                Try
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        MsgBox("BricsCAD занят!!!", vbDefaultButton1 + vbCritical + vbSystemModal, "Ошибка")
                        ITOG = 1
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
            End If
            If progIDstr = "ZWCAD.Application" Then
                Try
                    AcadApp = Marshal.GetActiveObject(progIDstr)
                    AcadApp.Visible = True
                Catch ex As Exception
                    MsgBox("Не запущен AutoCAD!!!", vbDefaultButton1 + vbCritical + vbSystemModal, "Ошибка")
                    ITOG = 1
                    Exit Sub
                End Try
                Try
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        MsgBox("AutoCAD занят!!!", vbDefaultButton1 + vbCritical + vbSystemModal, "Ошибка")
                        ITOG = 1
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "FunCADplus"
    ''' <summary>
    ''' Attach-or-launch variant. It covers AutoCAD, NanoCAD and BricsCAD only, so for any other
    ''' progIDstr it does nothing. Activdoc is filled only on the launch paths for AutoCAD and
    ''' BricsCAD. koh is set to 1 only when AutoCAD had to be started here, which tells the caller
    ''' that this method launched it.
    ''' </summary>
    Sub FunCADplus(ByRef ITOG As Int32, ByRef AcadApp As Object, ByRef Activdoc As Object, ByRef koh As Int32)
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
            Catch ex As Exception
                Try
                    ' Second attempt with a version-specific ProgID before falling back to
                    ' starting a new instance.
                    AcadApp = Marshal.GetActiveObject("AutoCAD.Application.18.1")
                Catch
                    Try
                        Dim oType As Type = Type.GetTypeFromProgID("AutoCAD.Application")
                        AcadApp = Activator.CreateInstance(oType, True)
                        ' After the new instance is created, the reference is taken again from the
                        ' running-object lookup, and the active document is read from that object.
                        AcadApp = Marshal.GetActiveObject(progIDstr)
                        Activdoc = AcadApp.ActiveDocument
                        koh = 1
                    Catch
                        MsgBox("Не получется запустить AutoCAD!!!!!!", vbDefaultButton1 + vbCritical + vbSystemModal, "Ошибка")
                        ITOG = 1
                        Exit Sub
                    End Try
                End Try
            End Try
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", vbDefaultButton1 + vbCritical + vbSystemModal, "Ошибка")
                    ITOG = 1
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
        End If
        If progIDstr = "NanoCAD.Application" Then
            Try
                Try
                    AcadApp = Marshal.GetActiveObject(progIDstr)
                Catch ex As Exception
                    AcadApp = Marshal2.GetActiveObject("nanoCAD.Application")
                End Try
            Catch
                ' Reached only when both lookups fail. No document is read and no visibility is
                ' set on this path.
                Try
                    Dim oType As Type = Type.GetTypeFromProgID("NanoCAD.Application")
                    AcadApp = Activator.CreateInstance(oType, True)
                Catch
                    MsgBox("Не получется запустить NanoCAD!!!!!!", vbDefaultButton1 + vbCritical + vbSystemModal, "Ошибка")
                    ITOG = 1
                    Exit Sub
                End Try
            End Try
            Try
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", vbDefaultButton1 + vbCritical + vbSystemModal, "Ошибка")
                    ITOG = 1
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
        End If
        If progIDstr = "BricscadApp.AcadApplication" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
            Catch
                Try
                    Dim oType As Type = Type.GetTypeFromProgID("BricscadApp.AcadApplication")
                    AcadApp = Activator.CreateInstance(oType, True)
                    Activdoc = AcadApp.ActiveDocument
                    ' Waits 5000 ms after launch before setting Visible. Activdoc has already been
                    ' read at this point.
                    Thread.Sleep(5000)
                    AcadApp.Visible = True
                Catch
                    MsgBox("Не получется запустить BricsCAD!!!!!!", vbDefaultButton1 + vbCritical + vbSystemModal, "Ошибка")
                    ITOG = 1
                    Exit Sub
                End Try
            End Try
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", vbDefaultButton1 + vbCritical + vbSystemModal, "Ошибка")
                    ITOG = 1
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub
#End Region

#Region "переключение на AutoCAD"
    ''' <summary>
    ''' Any failure, such as no matching process (indexing an empty array throws) or an unrecognised
    ''' progIDstr, is swallowed, so the call silently does nothing.
    ''' </summary>
    Sub FunActiv()
        Try
            Dim pId = New Process
            If progIDstr = "AutoCAD.Application" Then
                ' Only the first process with the name is used. With several instances running,
                ' the focused window may not be the one AcadApp refers to.
                pId = Process.GetProcessesByName("acad")(0)
            End If
            If progIDstr = "NanoCAD.Application" Then
                Try
                    ' NanoCAD's executable is looked up as "ncad" first, then "nano" if the first
                    ' lookup throws.
                    pId = Process.GetProcessesByName("ncad")(0)
                Catch ex As Exception
                    pId = Process.GetProcessesByName("nano")(0)
                End Try
            End If
            If progIDstr = "BricscadApp.AcadApplication" Then
                pId = Process.GetProcessesByName("bricscad")(0)
            End If
            If progIDstr = "ZWCAD.Application" Then
                pId = Process.GetProcessesByName("zwcad")(0)
            End If
            ' Uses the main window handle of the found process. If the process has no visible main
            ' window, the handle is zero and no window is activated.
            SetForegroundWindow(pId.MainWindowHandle)
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
