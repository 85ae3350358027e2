' Fills ContextMenuStrip2 with names read from the drawing that is open in a running CAD
' application, whenever one of several text boxes is pressed. Each handler finds the running
' application over COM by the program ID in progIDstr, stops if it is busy, and reads the "ПРОЕКТ"
' custom property of the active document. That value is a "#"-separated list whose entries are
' split on "^", and the part before the first "^" becomes a menu item. The handlers share the
' AcadApp, Activdoc and MASSIVPAM fields, so each press overwrites what the previous one left
' there.
Imports System.Data.SqlServerCe
Imports System.Data.OleDb
Imports System.Data.SQLite
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing

Imports Microsoft.VisualBasic
Imports Newtonsoft

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles TextBox1M; the other handlers in this file repeat the same steps for other text
    ''' boxes.
    ''' </summary>
    Private Sub TextBox1m_MouseDown(sender As Object, e As EventArgs) Handles TextBox1M.MouseDown
        Try
            ' Clearing first means an early exit leaves the menu empty instead of showing names
            ' from an earlier press.
            ContextMenuStrip2.Items.Clear()
            ' MASSIVPAM keeps the raw property string after this handler, so resetting it means an
            ' exit before the read leaves it empty rather than holding a previous document's list.
            MASSIVPAM = ""

            If progIDstr = "AutoCAD.Application" Then
                Try
                    ' GetActiveObject only attaches to an instance that is already running; if
                    ' none is, the exception is caught and the handler quits silently.
                    AcadApp = Marshal.GetActiveObject(progIDstr)
                    Activdoc = AcadApp.ActiveDocument
                    AcadApp.Visible = True
                Catch
                    Exit Sub
                End Try
                Try
                    ' A busy application, such as one in the middle of a command, reports not
                    ' quiescent, and the handler then does nothing. If the state query itself
                    ' throws, the handler carries on.
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
            End If

            ' This branch queries state through GetState rather than GetAcadState, and it does not
            ' set Visible.
            If progIDstr = "NanoCAD.Application" Then
                Try
                    AcadApp = Marshal.GetActiveObject(progIDstr)
                    Activdoc = AcadApp.ActiveDocument

                Catch
                    Exit Sub
                End Try
                Try
                    If AcadApp.GetState.IsQuiescent = False Then
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
            End If

            If progIDstr = "BricscadApp.AcadApplication" Then
                Try
                    AcadApp = Marshal.GetActiveObject(progIDstr)
                    Activdoc = AcadApp.ActiveDocument
                Catch
                    Exit Sub
                End Try
                Try
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
            End If

            ' If progIDstr matches none of the three branches, Activdoc is whatever an earlier
            ' call left. If that is Nothing, the late-bound call below throws and the outer Catch
            ' ends the handler with an empty menu.
            Dim Name_proekt As String = ""
            ' The value comes back through the second argument passed by reference; if the key is
            ' absent and the call throws, the outer Catch ends the handler.
            Activdoc.SummaryInfo.GetCustomByKey("ПРОЕКТ", Name_proekt)
            MASSIVPAM = Name_proekt

            ' For example, "A^1^x#B^2" splits into "A^1^x" and "B^2", which gives the items "A"
            ' and "B". An empty property still yields one empty string, so the menu gets one blank
            ' item.
            Dim sss = MASSIVPAM.Split("#")
            For i As Integer = 0 To sss.Length - 1
                Dim kkk = sss(i).Split("^")
                ' Only the first "^" field is shown; duplicates are added as they come, with no
                ' filtering.
                ContextMenuStrip2.Items.Add(kkk(0))
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Handles TextBox1G with the same steps; the menu lists what the current document holds at
    ''' each press, not a stored copy.
    ''' </summary>
    Private Sub TextBox1g_MouseDown(sender As Object, e As EventArgs) Handles TextBox1G.MouseDown
        Try
            ContextMenuStrip2.Items.Clear()
            MASSIVPAM = ""
            If progIDstr = "AutoCAD.Application" Then
                Try
                    AcadApp = Marshal.GetActiveObject(progIDstr)
                    Activdoc = AcadApp.ActiveDocument
                    AcadApp.Visible = True
                Catch
                    Exit Sub
                End Try
                Try
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
            End If

            If progIDstr = "NanoCAD.Application" Then
                Try
                    AcadApp = Marshal.GetActiveObject(progIDstr)
                    Activdoc = AcadApp.ActiveDocument

                Catch
                    Exit Sub
                End Try
                Try
                    If AcadApp.GetState.IsQuiescent = False Then
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
            End If

            If progIDstr = "BricscadApp.AcadApplication" Then
                Try
                    AcadApp = Marshal.GetActiveObject(progIDstr)
                    ' Setting AcadApp here replaces any reference kept from an earlier press or
                    ' another branch.
                    Activdoc = AcadApp.ActiveDocument
                Catch
                    Exit Sub
                End Try
                Try
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
            End If

            Dim Name_proekt As String = ""
            Activdoc.SummaryInfo.GetCustomByKey("ПРОЕКТ", Name_proekt)
            MASSIVPAM = Name_proekt

            Dim sss = MASSIVPAM.Split("#")
            For i As Integer = 0 To sss.Length - 1
                Dim kkk = sss(i).Split("^")
                ' Entries are added in the order they appear in the property string.
                ContextMenuStrip2.Items.Add(kkk(0))
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Handles TextBox10; it fills the same ContextMenuStrip2 as the other handlers.
    ''' </summary>
    Private Sub TextBox10_MouseDown(sender As Object, e As EventArgs) Handles TextBox10.MouseDown
        Try
            ContextMenuStrip2.Items.Clear()
            MASSIVPAM = ""
            If progIDstr = "AutoCAD.Application" Then
                Try
                    AcadApp = Marshal.GetActiveObject(progIDstr)
                    Activdoc = AcadApp.ActiveDocument
                    AcadApp.Visible = True
                Catch
                    Exit Sub
                End Try
                Try
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
            End If

            If progIDstr = "NanoCAD.Application" Then
                Try
                    AcadApp = Marshal.GetActiveObject(progIDstr)
                    Activdoc = AcadApp.ActiveDocument

                Catch
                    Exit Sub
                End Try
                Try
                    ' A false result makes the handler stop with the menu already cleared.
                    If AcadApp.GetState.IsQuiescent = False Then
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
            End If

            If progIDstr = "BricscadApp.AcadApplication" Then
                Try
                    AcadApp = Marshal.GetActiveObject(progIDstr)
                    Activdoc = AcadApp.ActiveDocument
                Catch
                    Exit Sub
                End Try
                Try
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
            End If

            Dim Name_proekt As String = ""
            Activdoc.SummaryInfo.GetCustomByKey("ПРОЕКТ", Name_proekt)
            ' Set only after a successful read, so MASSIVPAM stays empty whenever the read fails.
            MASSIVPAM = Name_proekt

            Dim sss = MASSIVPAM.Split("#")
            For i As Integer = 0 To sss.Length - 1
                Dim kkk = sss(i).Split("^")
                ContextMenuStrip2.Items.Add(kkk(0))
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Serves both TextBox10T and TextBox1T, so both boxes get the same list.
    ''' </summary>
    Private Sub TextBox10t_MouseDown(sender As Object, e As EventArgs) Handles TextBox10T.MouseDown, TextBox1T.MouseDown
        Try
            ContextMenuStrip2.Items.Clear()
            MASSIVPAM = ""
            If progIDstr = "AutoCAD.Application" Then
                Try
                    AcadApp = Marshal.GetActiveObject(progIDstr)
                    Activdoc = AcadApp.ActiveDocument
                    AcadApp.Visible = True
                Catch
                    Exit Sub
                End Try
                Try
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
            End If

            If progIDstr = "NanoCAD.Application" Then
                Try
                    AcadApp = Marshal.GetActiveObject(progIDstr)
                    Activdoc = AcadApp.ActiveDocument

                Catch
                    Exit Sub
                End Try
                Try
                    If AcadApp.GetState.IsQuiescent = False Then
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
            End If

            If progIDstr = "BricscadApp.AcadApplication" Then
                Try
                    AcadApp = Marshal.GetActiveObject(progIDstr)
                    Activdoc = AcadApp.ActiveDocument
                Catch
                    Exit Sub
                End Try
                Try
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
            End If

            Dim Name_proekt As String = ""
            ' Reads the document that is active at the moment of the press, so switching drawings
            ' in the CAD application changes the list.
            Activdoc.SummaryInfo.GetCustomByKey("ПРОЕКТ", Name_proekt)
            MASSIVPAM = Name_proekt

            Dim sss = MASSIVPAM.Split("#")
            For i As Integer = 0 To sss.Length - 1
                Dim kkk = sss(i).Split("^")
                ' Any exception, such as one from a missing document, is swallowed by the outer
                ' Catch, so the user sees no error and the menu keeps whatever items were added
                ' before it.
                ContextMenuStrip2.Items.Add(kkk(0))
            Next
        Catch ex As Exception
        End Try
    End Sub
End Class
