' Keeps the form focused when the pointer moves onto its buttons, and refills a text box's context
' menu with entries read from the drawing open in a running CAD application. The MouseEnter
' handlers share one pattern: they focus and select the form and ignore any error. The TextBox1
' handler uses shared form state: progIDstr chooses the COM application, AcadApp and Activdoc hold
' the attached application and its active document, and ContextMenuStrip100 receives the parsed
' entries. It must attach to the application and find it idle before it reads the drawing's custom
' property.
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Imports System.IO.Ports
Imports System.Data.SQLite
Imports System.Data.SqlServerCe
Imports System.Runtime.InteropServices
Imports System.Net.Mail
Imports System.Net.WebRequestMethods
Imports System.Drawing.Drawing2D
Imports Newtonsoft.Json
Imports System.Management
Imports Microsoft.Win32

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gives keyboard focus to the form and activates it whenever the pointer enters this button;
    ''' an exception from Focus or Select is discarded so a hover never raises an error.
    ''' </summary>
    Private Sub ToolStripButton2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton2.MouseEnter
        Try

            Me.Focus()
            Me.Select()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripButton5_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton5.MouseEnter
        Try

            Me.Focus()
            Me.Select()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripButton13_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton13.MouseEnter
        Try

            Me.Focus()
            Me.Select()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The body matches the other hover handlers, but this declaration has no Handles clause, so
    ''' the declaration alone binds it to no event.
    ''' </summary>
    Private Sub ToolStripButton14_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        Try

            Me.Focus()
            Me.Select()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripButton1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton1.MouseEnter
        Try

            Me.Focus()
            Me.Select()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripButton8_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton8.MouseEnter
        Try

            Me.Focus()
            Me.Select()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripButton10_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton10.MouseEnter
        Try

            Me.Focus()
            Me.Select()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripButton11_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton11.MouseEnter
        Try

            Me.Focus()
            Me.Select()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripButton16_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton16.MouseEnter
        Try

            Me.Focus()
            Me.Select()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripButton12_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton12.MouseEnter
        Try

            Me.Focus()
            Me.Select()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Button4_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.MouseEnter
        Try

            Me.Focus()
            Me.Select()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Button2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.MouseEnter
        Try

            Me.Focus()
            Me.Select()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Button3_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.MouseEnter
        Try

            Me.Focus()
            Me.Select()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Button5_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.MouseEnter
        Try

            Me.Focus()
            Me.Select()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripButton17_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton17.MouseEnter
        Try

            Me.Focus()
            Me.Select()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripButton18_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton18.MouseEnter
        Try

            Me.Focus()
            Me.Select()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripButton23_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton23.MouseEnter
        Try

            Me.Focus()
            Me.Select()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripButton24_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton24.MouseEnter
        Try

            Me.Focus()
            Me.Select()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripButton25_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton25.MouseEnter
        Try

            Me.Focus()
            Me.Select()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the menu on every mouse press: it attaches to the CAD application named by
    ''' progIDstr, checks that it is idle, reads one custom drawing property and adds one menu item
    ''' per record; any failure leaves the menu with whatever items were added before the failure.
    ''' </summary>
    Private Sub TextBox1_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.MouseDown
        Try


            ' The menu is cleared before any early exit, so it stays empty when the application is
            ' missing or busy.
            ContextMenuStrip100.Items.Clear()
            If progIDstr = "AutoCAD.Application" Then
                Try

                    ' GetActiveObject only attaches to an instance that is already running; if
                    ' none is registered, the Catch exits with the menu empty.
                    AcadApp = Marshal.GetActiveObject(progIDstr)
                    Activdoc = AcadApp.ActiveDocument
                    AcadApp.Visible = True
                Catch
                    Exit Sub
                End Try
                Try
                    ' When the application reports it is not quiescent (busy, for example in the
                    ' middle of a command), the handler stops instead of reading the document; if
                    ' the state query itself throws, reading goes ahead anyway.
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
                    ' This application's state is read through GetState, not GetAcadState as in
                    ' the other two branches.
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

            ' If progIDstr matched none of the three branches, Activdoc keeps its earlier value;
            ' if that is Nothing, the call below throws and the outer Catch leaves the menu empty.
            Dim ss As String = ""
            ' The property value comes back through the second argument, ss, not as a return
            ' value.
            Activdoc.SummaryInfo.GetCustomByKey("Построение_TALRIVIO", ss)
            ' Records are separated by "$". If ss is empty, Split yields one empty record, which
            ' has no second field, so the first indexing throws and no items are added.
            Dim sp() As String = ss.Split("$"c)
            'Seek Point.1.1^106;20^-21,21828.0;78.013^
            For n As Integer = 0 To sp.Length - 1
                ' Fields within a record are separated by "^" and only the second one is shown.
                ' For the sample record, "Seek Point.1.1^106;20^-21,21828.0;78.013^" splits into
                ' "Seek Point.1.1", "106;20", "-21,21828.0;78.013" and "", so the item text is
                ' "106;20". A record with no "^" throws here, and items added before it remain in
                ' the menu.
                Dim tsp() As String = sp(n).Split("^"c)
                ContextMenuStrip100.Items.Add(tsp(1))
            Next
        Catch ex As Exception

        End Try
    End Sub
End Class
