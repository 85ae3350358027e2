' Two toolbar handlers each validate one tab of drawing settings, attach to a running CAD session,
' hide the form, ask the user to pick a start point in the drawing, and then hand off to drawing
' routines and the Кабель_меню form. ToolStripButton2 reads the controls suffixed M, and
' ToolStripButton7 reads those suffixed G. Both also run the shared CheckBox7/TextBox11 and
' ComboBox1/TextBox9 checks. Both depend on progIDstr being set before a click, and they refresh
' AcadApp and Activdoc only when it equals "AutoCAD.Application". Every early exit jumps to the
' pfh label, where the local flag fool decides whether the form is shown again.
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Compared with "AutoCAD.Application" and "NanoCAD.Application" to choose the COM attach,
    ''' which process window to bring forward, and whether the drawing calls run at all.
    ''' </summary>
    Public progIDstr As String
    ''' <summary>
    ''' Late-bound COM object taken from the running instance, so every member call on it is
    ''' resolved at run time.
    ''' </summary>
    Private AcadApp As Object
    Public Activdoc As Object
    ''' <summary>
    ''' Both handlers pass this unchanged into the drawing routines, and nothing in this file
    ''' assigns it.
    ''' </summary>
    Public UGOL As Double
    Public starBlock As Object

    ''' <summary>
    ''' These unsuffixed controls receive copies of the active tab's values just before the form is
    ''' hidden.
    ''' </summary>
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents TextBox8 As TextBox
    Friend WithEvents TextBox7 As TextBox
    Friend WithEvents TextBox6 As TextBox
    Friend WithEvents CheckBox6 As CheckBox
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents CheckBox5 As CheckBox
    Friend WithEvents CheckBox4 As CheckBox
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents CheckBox3 As CheckBox
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents Button3 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents TextBox11 As TextBox
    Friend WithEvents CheckBox7 As CheckBox
    Friend WithEvents TextBox9 As TextBox
    Friend WithEvents ComboBox1 As ComboBox

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click

        ' fool becomes 1 only when the point pick fails, and that is the only exit reached after
        ' Me.Hide. Every earlier jump leaves the form visible, so pfh re-shows it only in that
        ' case.
        Dim fool As Integer = 0
        Dim KOL As String = ""

        If progIDstr = "AutoCAD.Application" Then
            Try
                ' GetActiveObject attaches only to an instance that is already running. It throws
                ' when none is registered, which lands in the Catch below.
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                ' 16 + 4096 is MsgBoxStyle Critical plus SystemModal, which keeps the error above
                ' other windows.
                MsgBox("Не запущен AutoCAD!!!", 16 + 4096, "Ошибка")
                GoTo pfh
            End Try
            Try
                ' A non-quiescent AutoCAD makes the click stop here. An exception from the state
                ' query itself is swallowed, and the handler carries on.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", 16 + 4096, "Ошибка")
                    GoTo pfh
                End If
            Catch ex As Exception
            End Try
        End If

        If TextBox1M.Text = "" Then
            MsgBox("Заполни ИМЯ линии/трассы!!!", 16 + 4096, "Ошибка")
        Else
            Try
                ' Only the exact texts "" and "0" are rejected and nothing is parsed, so "0,0" or
                ' " " pass. Any failed check jumps straight to pfh while the form is still
                ' visible.
                If CheckBox1M.Checked = True And (TextBox4M.Text = "" Or TextBox4M.Text = "0") Then
                    MsgBox("Заполни расстояние между линиями!!!", 16 + 4096, "Ошибка")
                    GoTo pfh
                End If
                If CheckBox3M.Checked = True And (TextBox5M.Text = "" Or TextBox5M.Text = "0") Then
                    MsgBox("Заполни расстояние между линиями!!!", 16 + 4096, "Ошибка")
                    GoTo pfh
                End If
                If CheckBox4M.Checked = True And (TextBox7M.Text = "" Or TextBox7M.Text = "0") Then
                    MsgBox("Заполни расстояние между КЛ и ВОЛС!!!", 16 + 4096, "Ошибка")
                    GoTo pfh
                End If
                If CheckBox5M.Checked = True And (TextBox6M.Text = "" Or TextBox6M.Text = "0") Then
                    MsgBox("Заполни расстояние между КЛ и ВОЛС!!!", 16 + 4096, "Ошибка")
                    GoTo pfh
                End If
                If CheckBox6M.Checked = True And (TextBox8M.Text = "" Or TextBox8M.Text = "0") Then
                    MsgBox("Заполни расстояние между КЛ и ВОЛС!!!", 16 + 4096, "Ошибка")
                    GoTo pfh
                End If
            Catch ex As Exception
            End Try

            Try
                If CheckBox7.Checked = True And (TextBox11.Text = "" Or TextBox11.Text = "0") Then
                    MsgBox("Установи максимальную длину участка КЛ!!!", 16 + 4096, "Ошибка")
                    GoTo pfh
                End If
            Catch ex As Exception
            End Try

            Try
                ' SelectedIndex -1, meaning nothing is selected, is also not 0, so an empty combo
                ' still demands a radius.
                If ComboBox1.SelectedIndex <> 0 And (TextBox9.Text = "" Or TextBox9.Text = "0") Then
                    MsgBox("Установи радиус КЛ!!!", 16 + 4096, "Ошибка")
                    GoTo pfh
                End If
            Catch ex As Exception
            End Try

            Try
                ' Coupling dimensions are required no matter which checkboxes are ticked.
                If TextBox24.Text = "" Or TextBox24.Text = "0" Or TextBox25.Text = "" Or TextBox25.Text = "0" Then
                    MsgBox("Установи размеры муфты!!!", 16 + 4096, "Ошибка")
                    GoTo pfh
                End If
            Catch ex As Exception
            End Try

            Try
                Try
                    If DataGridView3.RowCount > 0 Then
                        ' Walks from the last row down so each RemoveAt shifts only rows already
                        ' visited. With 5 rows where rows 1 and 3 have an empty or Nothing value
                        ' in column 1, row 3 goes first and then row 1, and rows 0, 2 and 4
                        ' survive. An exception stops the cleanup silently.
                        For S As Integer = DataGridView3.RowCount - 1 To 0 Step -1
                            If DataGridView3.Item(1, S).Value = "" Or DataGridView3.Item(1, S).Value = Nothing Then
                                DataGridView3.Rows.RemoveAt(S)
                            End If
                        Next
                        ' Clearing the current cell and selection after the removals leaves no row
                        ' highlighted.
                        DataGridView3.CurrentCell = Nothing
                        DataGridView3.ClearSelection()
                    End If
                Catch ex As Exception
                End Try
            Catch ex As Exception
            End Try


            Try
                Dim objProcess As New Process
                If progIDstr = "AutoCAD.Application" Then
                    ' The (0) index throws when no process of that name exists. For any other
                    ' progIDstr the new Process has no handle, so reading MainWindowHandle throws.
                    ' Either way the Catch skips the focus change.
                    objProcess = Process.GetProcessesByName("acad")(0)
                End If
                If progIDstr = "NanoCAD.Application" Then
                    objProcess = Process.GetProcessesByName("nano")(0)
                End If
                SetForegroundWindow(objProcess.MainWindowHandle)
            Catch ex As Exception
            End Try
            'прячем форму 
            Try
                ' Copies the M tab's texts, checkbox states, button tags and images into the
                ' unsuffixed controls.
                TextBox1.Text = TextBox1M.Text
                TextBox2.Text = TextBox2M.Text
                TextBox3.Text = TextBox3M.Text
                TextBox4.Text = TextBox4M.Text
                TextBox5.Text = TextBox5M.Text
                TextBox6.Text = TextBox6M.Text
                TextBox7.Text = TextBox7M.Text
                TextBox8.Text = TextBox8M.Text
                CheckBox1.Checked = CheckBox1M.Checked
                CheckBox3.Checked = CheckBox3M.Checked
                CheckBox4.Checked = CheckBox4M.Checked
                CheckBox5.Checked = CheckBox5M.Checked
                CheckBox6.Checked = CheckBox6M.Checked
                Button1.Tag = Button1M.Tag
                Button2.Tag = Button2M.Tag
                Button3.Tag = Button3M.Tag
                Button1.BackgroundImage = Button1M.BackgroundImage
                Button2.BackgroundImage = Button2M.BackgroundImage
                Button3.BackgroundImage = Button3M.BackgroundImage
            Catch ex As Exception
            End Try
            ' Hiding the form frees the drawing for the pick. From here on a failure must set fool
            ' so that pfh shows the form again.
            Me.Hide()
            Try
                ' TN receives the picked point, and any exception from the pick is treated as an
                ' abandoned run.
                TN = Activdoc.Utility.GetPoint(, "Укажите начальную точку КЛ")
                ' The Z coordinate is forced to 0, so the start point always lies in the XY plane.
                TN(2) = 0
            Catch ex As Exception
                fool = 1
                GoTo pfh
            End Try

            ' Drawing runs only for AutoCAD. For NanoCAD the point is picked and the menu is
            ' shown, but nothing is drawn here.
            If progIDstr = "AutoCAD.Application" Then
                ' The tab-specific routine runs first with KOL empty. After that, KOL is set to
                ' "1" and RIS to 0 before the general RISOVANIE call, so the order of these four
                ' statements matters.
                RISOVANIEM(Activdoc, TN, UGOL, KOL, starBlock)
                KOL = "1"
                RIS = 0
                RISOVANIE(Activdoc, TN, UGOL, KOL, starBlock)
            End If

            Try
                Кабель_меню.Show()
                Кабель_меню.Location = New Point(Cursor.Position.X, Cursor.Position.Y)
            Catch ex As Exception
            End Try
        End If
' Every exit converges here, and only a failed pick sets fool.
pfh:
        If fool = 1 Then Me.Show()
    End Sub

    ''' <summary>
    ''' Follows the same flow as ToolStripButton2 but for the G tab, with no grid cleanup or
    ''' coupling check, and it copies only three text fields.
    ''' </summary>
    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs) Handles ToolStripButton7.Click
        Dim fool As Integer = 0
        Dim KOL As String = ""
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", 16 + 4096, "Ошибка")
                GoTo pfh
            End Try
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", 16 + 4096, "Ошибка")
                    GoTo pfh
                End If
            Catch ex As Exception
            End Try
        End If

        If TextBox1G.Text = "" Then
            MsgBox("Заполни ИМЯ линии/трассы!!!", 16 + 4096, "Ошибка")
        Else
            Try
                ' Each enabled checkbox needs both its distance and its diameter field, while
                ' TextBox7G is required unconditionally.
                If CheckBox1G.Checked = True And (TextBox4G.Text = "" Or TextBox4G.Text = "0" Or TextBox6G.Text = "" Or TextBox6G.Text = "0") Then
                    MsgBox("Заполни расстояние между проколами и диаметр ГНБ!!!", 16 + 4096, "Ошибка")
                    GoTo pfh
                End If
                If CheckBox3G.Checked = True And (TextBox5G.Text = "" Or TextBox5G.Text = "0" Or TextBox8G.Text = "" Or TextBox8G.Text = "0") Then
                    MsgBox("Заполни расстояние между проколами и диаметр ГНБ!!!", 16 + 4096, "Ошибка")
                    GoTo pfh
                End If
                If TextBox7G.Text = "" Or TextBox7G.Text = "0" Then
                    MsgBox("Заполни диаметр ГНБ!!!", 16 + 4096, "Ошибка")
                    GoTo pfh
                End If
            Catch ex As Exception
            End Try

            Try
                If CheckBox7.Checked = True And (TextBox11.Text = "" Or TextBox11.Text = "0") Then
                    MsgBox("Установи максимальную длину участка КЛ!!!", 16 + 4096, "Ошибка")
                    GoTo pfh
                End If
            Catch ex As Exception
            End Try

            Try
                If ComboBox1.SelectedIndex <> 0 And (TextBox9.Text = "" Or TextBox9.Text = "0") Then
                    MsgBox("Установи радиус КЛ!!!", 16 + 4096, "Ошибка")
                    GoTo pfh
                End If
            Catch ex As Exception
            End Try

            Try
                ' The chamber sizes are checked only when CheckBox16 is ticked.
                If CheckBox16.Checked = True Then
                    If TextBox36.Text = "" Or TextBox36.Text = "0" Or TextBox37.Text = "" Or TextBox37.Text = "0" Then
                        MsgBox("Установи размеры камеры для ГШБ!!!", 16 + 4096, "Ошибка")
                        GoTo pfh
                    End If
                End If
            Catch ex As Exception
            End Try


            Try
                Dim objProcess As New Process
                If progIDstr = "AutoCAD.Application" Then
                    objProcess = Process.GetProcessesByName("acad")(0)
                End If
                If progIDstr = "NanoCAD.Application" Then
                    objProcess = Process.GetProcessesByName("nano")(0)
                End If
                SetForegroundWindow(objProcess.MainWindowHandle)
            Catch ex As Exception
            End Try
            'прячем форму 
            Try
                ' Only three text boxes are copied, so the unsuffixed checkboxes and button tags
                ' keep whatever values were set earlier.
                TextBox1.Text = TextBox1G.Text
                TextBox2.Text = TextBox2G.Text
                TextBox3.Text = TextBox3G.Text
            Catch ex As Exception
            End Try
            Me.Hide()

            Try
                TN = Activdoc.Utility.GetPoint(, "Укажите начальную точку закрытого перехода")
                TN(2) = 0
            Catch ex As Exception
                ' Same recovery as the cable handler: the form is already hidden, so fool makes
                ' pfh show it again.
                fool = 1
                GoTo pfh
            End Try


            If progIDstr = "AutoCAD.Application" Then
                ' RISOVANIEG takes the place of RISOVANIEM, and the following RISOVANIE call gets
                ' the same KOL "1" and RIS 0 setup.
                RISOVANIEG(Activdoc, TN, UGOL, KOL, starBlock)
                KOL = "1"
                RIS = 0
                RISOVANIE(Activdoc, TN, UGOL, KOL, starBlock)
            End If

            Try
                Кабель_меню.Show()
                Кабель_меню.Location = New Point(Cursor.Position.X, Cursor.Position.Y)
            Catch ex As Exception
            End Try
        End If

pfh:

        ' Reached with fool 0 after a validation failure or a successful draw, so the form then
        ' stays as it is.
        If fool = 1 Then Me.Show()

    End Sub

End Class
