' Cable menu shown over a CAD session, whose five rows continue the cable line, finish it, finish
' it with an end point, build a coupling or build a horizontal directional drilling crossing.
' WndProc snaps the form to the screen's working area while it is dragged, and only when
' Первоначальная.OKNO is 1. The click handler first attaches to a running AutoCAD through COM when
' Кабель_основная.progIDstr names it. It then acts on the row index of the current cell. Each
' drawing row rebuilds the free end of Кабель_основная.starBlock, brings the CAD window to the
' front, hides this menu while Кабель_основная draws, and shows the menu again at the cursor.
Imports System.Runtime.InteropServices

Public Class Кабель_меню
    ''' <summary>
    ''' Late-bound AutoCAD application object, filled by GetActiveObject in the click handler; its
    ''' members are resolved at run time.
    ''' </summary>
    Dim AcadApp
    ''' <summary>
    ''' Snap threshold in pixels: an edge proposed within this distance of a working-area edge is
    ''' moved onto that edge.
    ''' </summary>
    Const DISTANCE As Integer = 10
    ''' <summary>
    ''' Used to bring the CAD main window to the front before drawing, so that the drawing step
    ''' happens in that window rather than behind this menu.
    ''' </summary>
    Private Declare Function SetForegroundWindow Lib "user32.dll" _
                    Alias "SetForegroundWindow" _
                   (ByVal hWnd As IntPtr) As Boolean

    Private Const TopMostMsg As Integer = &H1000&   'Для того чтоб форма не выходила за пределы экрана
    ''' <summary>
    ''' 0x46 is WM_WINDOWPOSCHANGING, whose LParam points to a WINDOWPOS: two handles, then x, y,
    ''' cx, cy as 32-bit ints. Reading at offset 2*IntPtr.Size as a Rectangle maps these to X, Y,
    ''' Width, Height, and writing there changes the position Windows will apply.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If (m.Msg = &H46) And (Первоначальная.OKNO = 1) Then

            ' Rectangle's layout (X, Y, Width, Height) matches x, y, cx, cy, so one PtrToStructure
            ' reads all four values.
            Dim wp = DirectCast(Marshal.PtrToStructure(IntPtr.Add(m.LParam, IntPtr.Size * 2), GetType(Rectangle)), Rectangle)

            ' The working area leaves out the taskbar, so the form snaps against it and not
            ' against the full screen edge.
            Dim r As Rectangle = System.Windows.Forms.Screen.FromRectangle(wp).WorkingArea
            ' A position on no screen at all, such as the one proposed on minimize, is left as is.
            If System.Windows.Forms.Screen.FromRectangle(wp).Bounds.IntersectsWith(wp) Then
            ' With DISTANCE 10 and a left edge at 0, a proposed X of 7 gives 7 <= 10, so X is
            ' written as 0.
            If wp.X <= r.Left + DISTANCE Then
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2, r.Left)
            End If
            ' With the right edge at 1920, width 400 and X 1515, the right side is 1915 >= 1910,
            ' so X becomes 1520. If the form is wider than the area, both tests hold and this
            ' later write wins.
            If wp.X + wp.Width >= r.Right - DISTANCE Then
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2, r.Right - wp.Width)
            End If
            ' Y sits 4 bytes after X in WINDOWPOS, hence the +4 offset.
            If wp.Y <= r.Top + DISTANCE Then
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4, r.Top)
            End If
            If wp.Y + wp.Height >= r.Bottom - DISTANCE Then
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4, r.Bottom - wp.Height)
            End If
            End If
        End If
        ' The possibly edited message must still go to the base handler, or the form would not
        ' move at all.
        MyBase.WndProc(m)
    End Sub
    ''' <summary>
    ''' Closing the menu hands control back to the main cable form; any failure to show it is
    ''' ignored.
    ''' </summary>
    Private Sub Меню_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            Кабель_основная.Show()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Fills the grid with the five fixed actions. Their row order, 0 to 4, is what the click
    ''' handler tests against CurrentCell.RowIndex.
    ''' </summary>
    Private Sub Меню_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Dim NIB As Integer = 0
            DataGridView1.Rows.Clear()
            DataGridView1.RowCount = 5
            DataGridView1.Item(0, 0).Value = "Продолжить КЛ"

            DataGridView1.Item(0, 1).Value = "Завершить"
            DataGridView1.Item(0, 2).Value = "Завершить КЛ точкой"
            DataGridView1.Item(0, 3).Value = "Построить муфту"
            DataGridView1.Item(0, 4).Value = "Построить ГНБ"
            DataGridView1.Refresh()
            ' With no current cell, no row looks selected when the menu opens.
            DataGridView1.CurrentCell = Nothing


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Dispatch uses DataGridView1.CurrentCell.RowIndex, not e.RowIndex. Each block runs in its own
    ''' Try, and errors are swallowed, so a failure in one step does not stop the handler.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        'Начало кода!
        Try
            ' Close does not leave the handler, so the AutoCAD check and the row tests below still
            ' run after this.
            If DataGridView1.CurrentCell.RowIndex = 1 Then
                Me.Close()
                Кабель_основная.Show()
            End If
        Catch ex As Exception

        End Try
        ' The attach-and-busy check is done only for AutoCAD. For NanoCAD, Activdoc is used as
        ' Кабель_основная already holds it.
        If Кабель_основная.progIDstr = "AutoCAD.Application" Then
            Try
                ' Attaches to the already running instance registered under the ProgID; it throws
                ' when none is running, and that case is reported below.
                AcadApp = Marshal.GetActiveObject(Кабель_основная.progIDstr)
                Кабель_основная.Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                ' The handler stops here, so no row action runs without a live AutoCAD document.
                Exit Sub
            End Try
            Try
                ' A non-quiescent AutoCAD is busy with a command, so drawing is refused. An
                ' exception from this check is swallowed and the handler goes on.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
        End If
        Try
            ' Row 0, continuing the cable line from the current end of starBlock.
            If DataGridView1.CurrentCell.RowIndex = 0 Then
                Try
                    Dim Atributes
                    Dim DynamicProperties
                    Dim mmm
                    Try
                        ' If starBlock can no longer be read, the menu hides and the main form's
                        ' ToolStripButton5 is clicked in place of drawing.
                        Atributes = Кабель_основная.starBlock.GetAttributes
                        DynamicProperties = Кабель_основная.starBlock.GetDynamicBlockProperties
                        mmm = Кабель_основная.starBlock.Insertionpoint
                    Catch ex As Exception
                        Me.Hide()
                        Кабель_основная.ToolStripButton5.PerformClick()
                        Exit Sub
                    End Try
                    Try
                        ' Insertionformat(2) holds three doubles, so Z stays 0.
                        Dim Insertionformat(2) As Double
                        ' The free end is the insertion point plus a run of length dynamic
                        ' property 3 at angle property 4, which Math.Cos and Math.Sin take as
                        ' radians. For example, an insertion at (100, 50) with length 20 and angle
                        ' 0 gives (120, 50).
                        Insertionformat(0) = mmm(0) + DynamicProperties(3).value * Math.Cos(DynamicProperties(4).value)
                        Insertionformat(1) = mmm(1) + DynamicProperties(3).value * Math.Sin(DynamicProperties(4).value)
                        ' TN is overwritten when X or Y differs.
                        If Кабель_основная.TN(0) <> Insertionformat(0) Or Кабель_основная.TN(1) <> Insertionformat(1) Then
                            Кабель_основная.TN(0) = Insertionformat(0)
                            Кабель_основная.TN(1) = Insertionformat(1)
                        End If
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                End Try
                'Определение задержки
                Try
                    ' The first process found by name is used. An empty result makes the index
                    ' throw, and that is swallowed, so the form only loses the foreground switch.
                    Dim pname1 As Diagnostics.Process = New Diagnostics.Process()
                    If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                        pname1 = Diagnostics.Process.GetProcessesByName("acad")(0)
                    End If
                    If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                        pname1 = Diagnostics.Process.GetProcessesByName("nano")(0)
                    End If
                    SetForegroundWindow(pname1.MainWindowHandle)
                Catch ex As Exception
                End Try
                ' The menu stays hidden while drawing runs and reappears under the cursor
                ' afterwards.
                Me.Hide()
                If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                    ' Drawing runs only for AutoCAD; for NanoCAD the menu just hides and shows
                    ' again.
                    Dim Layer = "1"

                    Кабель_основная.RISOVANIE(Кабель_основная.Activdoc, Кабель_основная.TN, Кабель_основная.UGOL, Layer, Кабель_основная.starBlock)
                End If
                Me.Show()
                Me.Location = New System.Drawing.Point(Cursor.Position.X, Cursor.Position.Y)

                'Завершение кода
            End If
        Catch ex As Exception
        End Try
        Try
            ' Row 2 ends the line by inserting a point block at the computed end, without updating
            ' TN.
            If DataGridView1.CurrentCell.RowIndex = 2 Then

                Try
                    Dim Atributes
                    Dim DynamicProperties
                    Dim mmm
                    Try
                        Atributes = Кабель_основная.starBlock.GetAttributes
                        DynamicProperties = Кабель_основная.starBlock.GetDynamicBlockProperties
                        mmm = Кабель_основная.starBlock.Insertionpoint
                    Catch ex As Exception
                        Me.Hide()
                        Кабель_основная.ToolStripButton5.PerformClick()
                        Exit Sub
                    End Try
                    Dim Insertionformat(2) As Double
                    Insertionformat(0) = mmm(0) + DynamicProperties(3).value * Math.Cos(DynamicProperties(4).value)
                    Insertionformat(1) = mmm(1) + DynamicProperties(3).value * Math.Sin(DynamicProperties(4).value)
                    Dim blockObj = Nothing
                    ' The end block goes into model space at scale 1 and rotation 0, on the same
                    ' layer as starBlock.
                    blockObj = Кабель_основная.Activdoc.ModelSpace.InsertBlock(Insertionformat, "Кабельная линия", 1, 1, 1, 0)
                    Dim Atributes1 = blockObj.GetAttributes
                    Dim DynamicProperties1 = blockObj.GetDynamicBlockProperties
                    blockObj.Layer = Кабель_основная.starBlock.Layer
                    ' Attribute 0 joins the two main-form text boxes with no separator.
                    Atributes1(0).TextString = Кабель_основная.TextBox2.Text & Кабель_основная.TextBox3.Text
                    Try
                        If Кабель_основная.DataGridView1.RowCount > 0 Then
                            Dim Kod = ""
                            ' Each main-grid row adds its column-1 value followed by "*", and rows
                            ' are separated by "^". Rows "A" and "B" give "A*^B*", stored in
                            ' attribute 5 after the ComboBox4 text and "#".
                            For I = 0 To Кабель_основная.DataGridView1.RowCount - 1
                                If I = 0 Then
                                    Kod = Кабель_основная.DataGridView1.Item(1, I).Value & "*"
                                Else : Kod += "^" & Кабель_основная.DataGridView1.Item(1, I).Value & "*"
                                End If

                            Next
                            Atributes1(5).TextString = Кабель_основная.ComboBox4.Text & "#" & Kod
                        End If
                    Catch ex As Exception
                    End Try
                    ' Dynamic property 8 is set to this exact text, so the inserted block takes
                    ' the point form.
                    DynamicProperties1(8).value = "15) Точка"
                    ' Update makes the attribute and property changes appear in the drawing before
                    ' the menu closes.
                    blockObj.Update
                    Me.Close()
                    Кабель_основная.Show()
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
        Try
            ' Row 3 builds a coupling and then continues the line.
            If DataGridView1.CurrentCell.RowIndex = 3 Then
                'Проверки
                Try
                    ' This is a text comparison only, so an empty field or exactly "0" blocks
                    ' drawing, while other zero spellings pass.
                    If Кабель_основная.TextBox24.Text = "" Or Кабель_основная.TextBox24.Text = "0" Or Кабель_основная.TextBox25.Text = "" Or Кабель_основная.TextBox25.Text = "0" Then
                        MsgBox("Установи размеры муфты!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
                'Рисование
                Try
                    Dim Atributes
                    Dim DynamicProperties
                    Dim mmm
                    Try
                        Atributes = Кабель_основная.starBlock.GetAttributes
                        DynamicProperties = Кабель_основная.starBlock.GetDynamicBlockProperties
                        mmm = Кабель_основная.starBlock.Insertionpoint
                    Catch ex As Exception
                        Me.Hide()
                        Кабель_основная.ToolStripButton5.PerformClick()
                        Exit Sub
                    End Try
                    Try
                        Dim Insertionformat(2) As Double
                        Insertionformat(0) = mmm(0) + DynamicProperties(3).value * Math.Cos(DynamicProperties(4).value)
                        Insertionformat(1) = mmm(1) + DynamicProperties(3).value * Math.Sin(DynamicProperties(4).value)
                        If Кабель_основная.TN(0) <> Insertionformat(0) Or Кабель_основная.TN(1) <> Insertionformat(1) Then
                            Кабель_основная.TN(0) = Insertionformat(0)
                            Кабель_основная.TN(1) = Insertionformat(1)
                        End If
                    Catch ex As Exception
                    End Try
                Catch ex As Exception

                End Try
                'Определение задержки
                Try
                    Dim pname1 As Diagnostics.Process = New Diagnostics.Process()
                    If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                        pname1 = Diagnostics.Process.GetProcessesByName("acad")(0)
                    End If
                    If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                        pname1 = Diagnostics.Process.GetProcessesByName("nano")(0)
                    End If
                    SetForegroundWindow(pname1.MainWindowHandle)
                Catch ex As Exception
                End Try
                Me.Hide()
                ' The main form's current cable fields, buttons and grid are copied into their M
                ' counterparts, so the coupling is drawn from the same data the line uses.
                Try
                    Try
                        Кабель_основная.TextBox1M.Text = Кабель_основная.TextBox1.Text
                        Кабель_основная.TextBox2M.Text = Кабель_основная.TextBox2.Text
                        Кабель_основная.TextBox3M.Text = Кабель_основная.TextBox3.Text
                        Кабель_основная.TextBox4M.Text = Кабель_основная.TextBox4.Text
                        Кабель_основная.TextBox5M.Text = Кабель_основная.TextBox5.Text
                        Кабель_основная.TextBox6M.Text = Кабель_основная.TextBox6.Text
                        Кабель_основная.TextBox7M.Text = Кабель_основная.TextBox7.Text
                        Кабель_основная.TextBox8M.Text = Кабель_основная.TextBox8.Text
                        Кабель_основная.CheckBox1M.Checked = Кабель_основная.CheckBox1.Checked
                        Кабель_основная.CheckBox3M.Checked = Кабель_основная.CheckBox3.Checked
                        Кабель_основная.CheckBox4M.Checked = Кабель_основная.CheckBox4.Checked
                        Кабель_основная.CheckBox5M.Checked = Кабель_основная.CheckBox5.Checked
                        Кабель_основная.CheckBox6M.Checked = Кабель_основная.CheckBox6.Checked
                        Кабель_основная.Button1M.Tag = Кабель_основная.Button1.Tag
                        Кабель_основная.Button2M.Tag = Кабель_основная.Button2.Tag
                        Кабель_основная.Button3M.Tag = Кабель_основная.Button3.Tag
                        Кабель_основная.Button1M.BackgroundImage = Кабель_основная.Button1.BackgroundImage
                        Кабель_основная.Button2M.BackgroundImage = Кабель_основная.Button2.BackgroundImage
                        Кабель_основная.Button3M.BackgroundImage = Кабель_основная.Button3.BackgroundImage
                        Try
                            Кабель_основная.DataGridView3.Rows.Clear()
                            Кабель_основная.DataGridView3.RowCount = Кабель_основная.DataGridView1.RowCount
                            ' Only column 1 is copied, one row per main-grid row; the target grid
                            ' is cleared first so no old rows remain.
                            For I = 0 To Кабель_основная.DataGridView1.RowCount - 1
                                Кабель_основная.DataGridView3.Item(1, I).Value = Кабель_основная.DataGridView1.Item(1, I).Value
                            Next
                            Кабель_основная.DataGridView3.CurrentCell = Nothing
                            Кабель_основная.DataGridView3.ClearSelection()
                        Catch ex As Exception

                        End Try
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                End Try
                ' The coupling is drawn first with RISOVANIEM. RIS is then set to 0 before
                ' RISOVANIE runs with the same TN, UGOL and starBlock.
                If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                    Dim Layer = "1"

                    Кабель_основная.RISOVANIEM(Кабель_основная.Activdoc, Кабель_основная.TN, Кабель_основная.UGOL, Layer, Кабель_основная.starBlock)
                    Layer = "1"
                    Кабель_основная.RIS = 0
                    Кабель_основная.RISOVANIE(Кабель_основная.Activdoc, Кабель_основная.TN, Кабель_основная.UGOL, Layer, Кабель_основная.starBlock)
                End If
                Me.Show()
                Me.Location = New System.Drawing.Point(Cursor.Position.X, Cursor.Position.Y)

            End If
        Catch ex As Exception
        End Try
        Try
            ' Row 4 builds a horizontal directional drilling crossing in the same way as row 3,
            ' copying into the G controls and DataGridView4.
            If DataGridView1.CurrentCell.RowIndex = 4 Then
                'Рисование
                Try
                    Dim Atributes
                    Dim DynamicProperties
                    Dim mmm
                    Try
                        Atributes = Кабель_основная.starBlock.GetAttributes
                        DynamicProperties = Кабель_основная.starBlock.GetDynamicBlockProperties
                        mmm = Кабель_основная.starBlock.Insertionpoint
                    Catch ex As Exception
                        Me.Hide()
                        Кабель_основная.ToolStripButton5.PerformClick()
                        Exit Sub
                    End Try
                    Try
                        Dim Insertionformat(2) As Double
                        Insertionformat(0) = mmm(0) + DynamicProperties(3).value * Math.Cos(DynamicProperties(4).value)
                        Insertionformat(1) = mmm(1) + DynamicProperties(3).value * Math.Sin(DynamicProperties(4).value)
                        If Кабель_основная.TN(0) <> Insertionformat(0) Or Кабель_основная.TN(1) <> Insertionformat(1) Then
                            Кабель_основная.TN(0) = Insertionformat(0)
                            Кабель_основная.TN(1) = Insertionformat(1)
                        End If
                    Catch ex As Exception
                    End Try
                Catch ex As Exception

                End Try
                'Определение задержки
                Try
                    Dim pname1 As Diagnostics.Process = New Diagnostics.Process()
                    If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                        pname1 = Diagnostics.Process.GetProcessesByName("acad")(0)
                    End If
                    If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                        pname1 = Diagnostics.Process.GetProcessesByName("nano")(0)
                    End If
                    SetForegroundWindow(pname1.MainWindowHandle)
                Catch ex As Exception
                End Try
                Me.Hide()
                Try
                    Кабель_основная.TextBox1G.Text = Кабель_основная.TextBox1.Text
                    Кабель_основная.TextBox2G.Text = Кабель_основная.TextBox2.Text
                    Кабель_основная.TextBox3G.Text = Кабель_основная.TextBox3.Text

                    Try
                        Кабель_основная.DataGridView4.Rows.Clear()
                        Кабель_основная.DataGridView4.RowCount = Кабель_основная.DataGridView1.RowCount
                        For I = 0 To Кабель_основная.DataGridView1.RowCount - 1
                            Кабель_основная.DataGridView4.Item(1, I).Value = Кабель_основная.DataGridView1.Item(1, I).Value
                        Next
                        Кабель_основная.DataGridView4.CurrentCell = Nothing
                        Кабель_основная.DataGridView4.ClearSelection()
                    Catch ex As Exception

                    End Try
                Catch ex As Exception
                End Try

                ' RISOVANIEG runs first and RISOVANIE second, with RIS set to 0 between the two
                ' calls, as in the coupling row.
                If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                    Dim Layer = "1"
                    Layer = "1"
                    Кабель_основная.RISOVANIEG(Кабель_основная.Activdoc, Кабель_основная.TN, Кабель_основная.UGOL, Layer, Кабель_основная.starBlock)
                    Layer = "1"
                    Кабель_основная.RIS = 0
                    Кабель_основная.RISOVANIE(Кабель_основная.Activdoc, Кабель_основная.TN, Кабель_основная.UGOL, Layer, Кабель_основная.starBlock)
                End If
                Me.Show()
                Me.Location = New System.Drawing.Point(Cursor.Position.X, Cursor.Position.Y)

            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
