' Writes the results of an electrical calculation into a running CAD drawing as multileader labels
' beside the poles ticked in DataGridView1. On load, the form applies a colour theme, turns on
' double buffering for the grid and picks a default label placement. The context menu ticks or
' unticks every row in the first column. Button2 asks for confirmation and checks that a pole and
' a result type are chosen. It then attaches to the CAD application named by Электрика.progIDstr
' and, for each ticked row, finds the pole by its handle, reuses or creates a leader on a
' dedicated layer and fills in its text. Separately, WndProc keeps the form inside the screen's
' working area whenever Первоначальная.OKNO is 1.
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports System.Reflection

Public Class Электрика_Результаты
    ''' <summary>
    ''' Used in two units: as a pixel margin when WndProc clamps the window, and in drawing units
    ''' for the half-size of the zoom window and the horizontal offset of a new leader's landing.
    ''' </summary>
    Const DISTANCE As Integer = 10
    ''' <summary>
    ''' Used only for the toast at the end, where both calls have equal bounds and so return fixed
    ''' values.
    ''' </summary>
    Private rng As New Random()

#Region "НАСТРОЙКА РАЗМЕЩЕНИЯ ФОРМЫ ПО ЦЕНТРУ ПРИ ДВОЙНОМ КЛИКЕ НА GridView"
    ''' <summary>
    ''' Has the same bit value as MsgBoxStyle.SystemModal. It is added to the confirmation dialog's
    ''' style so the dialog stays above other windows, like the vbSystemModal error boxes.
    ''' </summary>
    Private Const TopMostMsg As Integer = &H1000
    Dim Tt As New ToolTip

    ' ****************************************************************************
    ' подправляем координаты ToolTip'а, чтобы он попадал в рабочую область экрана
    ' ****************************************************************************
    Protected Overrides Sub WndProc(ByRef m As Message)
        ' &H46 is WM_WINDOWPOSCHANGING. LParam points to a WINDOWPOS, whose two handle fields are
        ' followed by the int fields x, y, cx and cy, which is the same layout as Rectangle.
        ' Reading and writing at offset 2·IntPtr.Size therefore edits the proposed position before
        ' Windows applies it.
        If (m.Msg = &H46 And Первоначальная.OKNO = 1) Then
            Dim tooltipBounds As System.Drawing.Rectangle = _
                CType(Marshal.PtrToStructure(m.LParam + IntPtr.Size * 2, _
                                        GetType(Rectangle)), System.Drawing.Rectangle)

            ' This is the working area of the screen that Screen.FromRectangle picks for the
            ' proposed bounds, so the taskbar is excluded.
            Dim workingArea As System.Drawing.Rectangle = Screen.FromRectangle(tooltipBounds).WorkingArea
            ' A position on no screen at all, such as the one proposed on minimize, is left as is.
            If Screen.FromRectangle(tooltipBounds).Bounds.IntersectsWith(tooltipBounds) Then
            ' поправляем координаты по X
            If tooltipBounds.X <= workingArea.Left + DISTANCE Then
                ' A window that comes within DISTANCE of the left edge snaps flush to it.
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2, workingArea.Left)
            End If
            ' This test uses the original X, so if both tests fire, the right-edge write wins.
            ' Example: Right 1920, X 1800, width 200 gives 2000 ≥ 1910, so X becomes 1720.
            If tooltipBounds.X + tooltipBounds.Width >= workingArea.Right - DISTANCE Then
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2, workingArea.Right - tooltipBounds.Width)
            End If

            ' поправляем координаты по Y
            If tooltipBounds.Y <= workingArea.Top + DISTANCE Then
                ' Y is the int field that follows X, hence the extra 4 bytes.
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4, workingArea.Top)
            End If
            ' As with X, the bottom-edge write overrides the top-edge one when both tests apply.
            If tooltipBounds.Y + tooltipBounds.Height >= workingArea.Bottom - DISTANCE Then
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4, workingArea.Bottom - tooltipBounds.Height)
            End If
            End If
        End If

        ' Every message, changed or not, is passed on to the base handler.
        MyBase.WndProc(m)
    End Sub
#End Region

#Region "УСКОРЕНИЕ РАБОТЫ DataGridView1"
    ''' <summary>
    ''' DoubleBuffered is a protected property, so it is set through reflection with NonPublic
    ''' binding. This works on any Control passed in.
    ''' </summary>
    Public Shared Sub SetDoubleBuffered(control As Control)
        GetType(Control).InvokeMember(Name:="DoubleBuffered",
        invokeAttr:=BindingFlags.SetProperty Or BindingFlags.Instance Or BindingFlags.NonPublic,
        Binder:=Nothing, target:=control, args:=New Object() {True})
    End Sub
#End Region

#Region "НАСТРОЙКА ЦВЕТА ФОРМЫ ЭЛЕКТРИЧЕСКОГО РАСЧЁТА"
    ''' <summary>
    ''' Applies the theme chosen in Первоначальная.STILLEPRPO. Each step has its own Try so that a
    ''' failure in one does not skip the others.
    ''' </summary>
    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        'НАСТРОЙКА ЦВЕТА ФОРМЫ И DataGridView1 ПО НАЖАТИЮ НА КНОПКУ ЗАГРУЗКИ НАСТРОЕК ПРИ ЗАПУСКЕ
        Try
            ' Value 0 keeps the designer colours; 1 gives dark grey (64,64,64); 2 gives maroon.
            ' Any other value also leaves the colours unchanged.
            If Первоначальная.STILLEPRPO = 0 Then 'ПЛЮМБАГО
            End If
            If Первоначальная.STILLEPRPO = 1 Then

                BackColor = Color.FromArgb(64, 64, 64)
                GroupBox1.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
            End If
            If Первоначальная.STILLEPRPO = 2 Then 'КЕРАМБИТ

                BackColor = Color.Maroon
                GroupBox1.BackColor = Color.Maroon
                DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.Maroon
            End If

        Catch ex As Exception

        End Try

        Try
            SetDoubleBuffered(DataGridView1)
        Catch ex As Exception

        End Try

        Try
            ' Index 1 corresponds to the right-and-up leader placement in Button2_Click.
            If ComboBox1.SelectedIndex = -1 Then
                ComboBox1.SelectedIndex = 1
            End If
        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "КОНТЕКСТНОЕ МЕНЮ ДЛЯ DataGridView1"
    Private Sub ToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem1.Click
        'ВЫДЕЛИТЬ ВСЮ ЛИНИЮ
        Try
            ' Column 0 holds the tick that Button2_Click reads to decide which poles get labels.
            For I = 0 To DataGridView1.RowCount - 1
                DataGridView1.Item(0, I).Value = True
            Next
            ' Clearing the current cell and the selection leaves the ticks as the only visible
            ' mark on the rows.
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem2.Click
        'СНЯТЬ ВЫДЕЛЕНИЕ ЛИНИИ
        Try
            For I = 0 To DataGridView1.RowCount - 1
                DataGridView1.Item(0, I).Value = False
            Next
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A right click on the tick column opens its menu (all poles / none); the grid under Mono
    ''' doesn't show a column's menu itself.
    ''' </summary>
    Private Sub DataGridView1_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseClick
        ' With Or, all three conditions are evaluated. The handler exits for any button other than
        ' right, for the row-header column (index −1) and whenever the program is not running on
        ' Mono.
        If e.Button <> MouseButtons.Right Or e.ColumnIndex < 0 Or Type.GetType("Mono.Runtime") Is Nothing Then Exit Sub
        DataGridView1.Columns(e.ColumnIndex).ContextMenuStrip?.Show(Cursor.Position)
    End Sub
#End Region

#Region "РАССТАНОВКА ТЕКСТА ПО ТРАССЕ"
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click


        Try
            Dim MSG, NAZV As String
            MSG = "Вы уверены, что хотите выделить всю линию???"
            Dim Style As MsgBoxStyle = vbYesNoCancel
            NAZV = "Сообщение"
            ' Only Yes continues. Closing the dialog returns Cancel, which also stops.
            Dim Answer As MsgBoxResult = MsgBox(MSG, Style + vbQuestion + TopMostMsg, NAZV)
            If Answer = vbNo Or Answer = vbCancel Or Answer = vbAbort Or Answer = vbIgnore Then
                Return
            End If

            Try
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()

                ' Acts as a flag that becomes 1 as soon as any row in column 0 is ticked.
                Dim STmn As Integer = 0
                For I As Integer = 0 To DataGridView1.RowCount - 1
                    If DataGridView1.Item(0, I).Value = True Then
                        STmn = 1
                    End If
                Next

                If STmn = 0 Then
                    MsgBox("Не выбраны опоры!!!", vbCritical + vbSystemModal, Title:="Ошибка")
                    Return
                End If

                ' The four checkboxes select, in order, the dU, U, Iр and Iкз lines of the label
                ' text.
                If CheckBox1.Checked = False And CheckBox2.Checked = False And CheckBox3.Checked = False And CheckBox4.Checked = False Then
                    MsgBox("Выберите результаты, которые Вы хотите расставить по трассе!!!", vbCritical + vbSystemModal, Title:="Ошибка")
                    Return
                End If

            Catch ex As Exception
            End Try

            ' Attaches to the already running instance named by progIDstr. NanoCAD reports its
            ' busy state through GetState, while the other two use GetAcadState. A busy
            ' application stops the command, but an error while querying the state is ignored. If
            ' progIDstr matches none of the three names, the AcadApp already stored is used.
            If Электрика.progIDstr = "AutoCAD.Application" Then
                Try
                    Электрика.AcadApp = Marshal.GetActiveObject(Электрика.progIDstr)
                    Электрика.AcadApp.Visible = True
                Catch ex As Exception
                    MsgBox("Не запущен AutoCAD!!!", vbCritical + vbSystemModal, Title:="Ошибка")
                    Return
                End Try
                Try
                    If Электрика.AcadApp.GetAcadState.IsQuiescent = False Then
                        MsgBox("AutoCAD занят!!!", vbCritical + vbSystemModal, Title:="Ошибка")
                        Return
                    End If
                Catch ex As Exception
                End Try
            End If
            If Электрика.progIDstr = "NanoCAD.Application" Then
                Try
                    Электрика.AcadApp = Marshal.GetActiveObject(Электрика.progIDstr)
                Catch ex As Exception
                    MsgBox("Не запущен NanoCAD!!!", vbCritical + vbSystemModal, Title:="Ошибка")
                    Return
                End Try
                Try
                    If Электрика.AcadApp.GetState.IsQuiescent = False Then
                        MsgBox("NanoCAD занят!!!", vbCritical + vbSystemModal, Title:="Ошибка")
                        Return
                    End If
                Catch ex As Exception
                End Try
            End If
            If Электрика.progIDstr = "BricscadApp.AcadApplication" Then
                Try
                    Электрика.AcadApp = Marshal.GetActiveObject(Электрика.progIDstr)
                Catch ex As Exception
                    MsgBox("Не запущен BricsCAD!!!", vbCritical + vbSystemModal, Title:="Ошибка")
                    Return
                End Try
                Try
                    If Электрика.AcadApp.GetAcadState.IsQuiescent = False Then
                        MsgBox("BricsCAD занят!!!", vbCritical + vbSystemModal, Title:="Ошибка")
                        Return
                    End If
                Catch ex As Exception
                End Try
            End If

            ' Activate throws when the document has been closed. The file name for the message is
            ' recovered by stripping the prefix from the form's title.
            Try
                Электрика.Activdoc.Activate()
            Catch ex As Exception
                MsgBox("Файл: " & Me.Text.Replace("Электрический расчёт для файла: ", "") & " - ЗАКРЫТ!!!", vbCritical + vbSystemModal, Title:="Ошибка")
                Return
            End Try

            ' Sends NanoCAD's UnSelectAll command so that no previously selected objects remain
            ' selected in the drawing before the labels are placed.
            If Электрика.progIDstr = "NanoCAD.Application" Then
                Try
                    Электрика.Activdoc.SendCommand("UnSelectAll" & vbCr)
                Catch ex As Exception
                End Try
            End If

            Try
                Dim nameUnKludgeBlock As Object = Электрика.Activdoc.Layers.Add("Блок_Электрический расчёт")
            Catch ex As Exception
            End Try

            ' These are sentinel extremes. The first pole's coordinates replace them, and the
            ' bounds drive the final zoom.
            Dim minx As Double = 1000000000
            Dim maxx As Double = -100000000

            Dim miny As Double = 1000000000
            Dim maxy As Double = -100000000

            For I As Integer = 0 To DataGridView1.RowCount - 1
                If DataGridView1.Item(0, I).Value = True Then
                    DataGridView1.ClearSelection()
                    DataGridView1.Rows(I).Selected = True
                    ' Column 2 holds the pole's entity handle. The row is selected first so the
                    ' grid shows which pole is being processed.
                    Dim oleo As Object = Электрика.Activdoc.HandleToObject(DataGridView1(2, I).Value)

                    Dim insPT As Object = oleo.Insertionpoint

                    If insPT(0) > maxx Then maxx = insPT(0)
                    If insPT(0) < minx Then minx = insPT(0)

                    If insPT(1) > maxy Then maxy = insPT(1)
                    If insPT(1) < miny Then miny = insPT(1)

                    Dim as_Leader As Object = Nothing
                    Dim find_Leader As Integer = 0

                    Try
                        Dim pointsFrom(2) As Double
                        Dim selBuff7(2) As Double

                        Dim selBuff77(2) As Double
                        Dim selBuff777(2) As Double

                        ' A selection set name can be added only once, so any earlier "Solnetia"
                        ' set is removed before it is recreated.
                        Dim VV7 As Object = Электрика.Activdoc.SelectionSets
                        For Each ss7 As Object In VV7
                            If ss7.Name = "Solnetia" Then
                                ss7.Delete()
                                Exit For
                            End If
                        Next

                        Dim FiltrType7(0) As Short
                        Dim FiltrData7(0) As Object
                        ' DXF group code 8 is the layer name, so only objects on the results layer
                        ' are collected.
                        FiltrType7(0) = 8
                        FiltrData7(0) = "Блок_Электрический расчёт"

                        Dim ss1 As Object = Электрика.Activdoc.SelectionSets.Add("Solnetia")

                        ' The two corners span a 4×4 square centred on the pole's insertion point.
                        pointsFrom(0) = insPT(0) - 2
                        pointsFrom(1) = insPT(1) - 2
                        pointsFrom(2) = 0

                        selBuff7(0) = insPT(0) + 2
                        selBuff7(1) = insPT(1) + 2
                        selBuff7(2) = 0

                        Try
                            ' The view is zoomed to a 20×20 window around the pole before
                            ' selecting, so the small pick window lies on screen.
                            selBuff77(0) = insPT(0) - DISTANCE
                            selBuff77(1) = insPT(1) - DISTANCE
                            selBuff77(2) = 0.0

                            selBuff777(0) = insPT(0) + DISTANCE
                            selBuff777(1) = insPT(1) + DISTANCE
                            selBuff777(2) = 0.0

                            Электрика.Activdoc.Application.ZoomWindow(selBuff77, selBuff777)
                        Catch ex As Exception
                        End Try

                        ' Mode 1 is a crossing selection, which catches a leader that only touches
                        ' the square around the pole.
                        ss1.Select(1, pointsFrom, selBuff7, FiltrType7, FiltrData7)

                        Dim ent As Object

                        ' If several leaders are found, the last one wins. Because a found leader
                        ' is reused, rerunning the command rewrites its text instead of adding
                        ' another leader.
                        For Each ent In ss1
                            If ent.ObjectName = "AcDbMLeader" Then
                                as_Leader = ent
                                find_Leader = 1
                            End If
                        Next

                    Catch ex As Exception
                    End Try

                    If find_Leader = 0 Then
                        ' A new leader needs two points: the arrow at the pole and the landing,
                        ' which is offset according to ComboBox1.
                        Dim ptsa2(5) As Double
                        ptsa2(0) = insPT(0)
                        ptsa2(1) = insPT(1)
                        ptsa2(2) = 0

                        ' Index 0 places the landing left and up, 1 right and up, 2 left and down,
                        ' 3 right and down. Example: a pole at (100, 50) with index 2 gives a
                        ' landing at (90, 35). Any other index leaves the landing at (0, 0, 0).
                        If ComboBox1.SelectedIndex = 0 Then
                            ptsa2(3) = insPT(0) - DISTANCE
                            ptsa2(4) = insPT(1) + 20
                            ptsa2(5) = 0
                        End If

                        If ComboBox1.SelectedIndex = 1 Then
                            ptsa2(3) = insPT(0) + DISTANCE
                            ptsa2(4) = insPT(1) + 20
                            ptsa2(5) = 0
                        End If

                        If ComboBox1.SelectedIndex = 2 Then
                            ptsa2(3) = insPT(0) - DISTANCE
                            ptsa2(4) = insPT(1) - 15
                            ptsa2(5) = 0
                        End If

                        If ComboBox1.SelectedIndex = 3 Then
                            ptsa2(3) = insPT(0) + DISTANCE
                            ptsa2(4) = insPT(1) - 15
                            ptsa2(5) = 0
                        End If

                        as_Leader = Электрика.Activdoc.ModelSpace.AddMLeader(ptsa2, 0)

                        ' Placing the leader on the results layer lets the layer filter find it on
                        ' a later run.
                        as_Leader.Layer = "Блок_Электрический расчёт"
                    End If

                    Try

                        ' Lines are added in the fixed order dU, U, Iр, Iкз and joined with
                        ' vbNewLine. Column 3 is appended unchanged right after each symbol.
                        Dim texte As String = ""
                        If CheckBox1.Checked Then
                            If texte = "" Then
                                texte = "dU" + DataGridView1(3, I).Value + DataGridView1(5, I).Value + " %"
                            Else
                                texte = texte + vbNewLine + "dU" + DataGridView1(3, I).Value + DataGridView1(5, I).Value + " %"
                            End If
                        End If
                        If CheckBox2.Checked Then
                            ' U at the pole = U − dU·U/100. For example, U "400" and dU "= 2.5"
                            ' give 400 − 2.5·400/100 = 390.0. Commas become dots, and "=" and
                            ' spaces are stripped from dU, before the values are parsed with the
                            ' invariant culture.
                            Dim SSS As String = Format(Double.Parse(DataGridView1(7, I).Value.ToString.Replace(",", "."), Globalization.CultureInfo.InvariantCulture) - Double.Parse(DataGridView1(5, I).Value.ToString.Replace(",", ".").Replace("=", "").Replace(" ", ""), Globalization.CultureInfo.InvariantCulture) * Double.Parse(DataGridView1(7, I).Value.ToString.Replace(",", "."), Globalization.CultureInfo.InvariantCulture) / 100, "0.0")
                            If texte = "" Then
                                texte = "U" + DataGridView1(3, I).Value + "= " + SSS + " В"
                            Else
                                texte = texte + vbNewLine + "U" + DataGridView1(3, I).Value + "= " + SSS + " В"
                            End If
                        End If
                        If CheckBox3.Checked Then
                            If texte = "" Then
                                ' Column 4 supplies the value for the Iр line.
                                texte = "Iр" + DataGridView1(3, I).Value + DataGridView1(4, I).Value + " А"
                            Else
                                texte = texte + vbNewLine + "Iр" + DataGridView1(3, I).Value + DataGridView1(4, I).Value + " А"
                            End If
                        End If
                        If CheckBox4.Checked Then
                            If texte = "" Then
                                ' Column 6 supplies the value for the Iкз line.
                                texte = "Iкз" + DataGridView1(3, I).Value + DataGridView1(6, I).Value + " кА"
                            Else
                                texte = texte + vbNewLine + "Iкз" + DataGridView1(3, I).Value + DataGridView1(6, I).Value + " кА"
                            End If
                        End If

                        ' This replaces the leader's whole text, including text left by an earlier
                        ' run.
                        as_Leader.TextString = texte

                    Catch ex As Exception
                        ' An error here is reported for this pole only, and the loop moves on to
                        ' the next ticked row.
                        MsgBox(ex.Message, vbCritical + vbSystemModal, Title:="Ошибка")
                    End Try
                    Try
                        ' For the left-side placements (0 and 2), the dogleg is pointed along −X
                        ' to match the landing offset. Right-side placements keep the leader's
                        ' existing dogleg direction.
                        If ComboBox1.SelectedIndex = 0 Or ComboBox1.SelectedIndex = 2 Then
                            Dim nhdhd As Double() = New Double(2) {}
                            nhdhd(0) = -1.0#
                            as_Leader.SetDoglegDirection(0, nhdhd)
                        End If
                    Catch ex As Exception
                    End Try

                End If
            Next

            Try
                Dim selPTs1 As Double() = New Double(2) {}
                Dim selPTs2 As Double() = New Double(2) {}

                ' The view is zoomed to the box around all labelled poles. If they share one
                ' point, a 60×60 window centred on it is used instead. Example: a single pole at
                ' (100, 50) gives the window (70, 20)–(130, 80).
                If minx <> maxx Or miny <> maxy Then
                    selPTs1(0) = minx
                    selPTs1(1) = miny

                    selPTs2(0) = maxx
                    selPTs2(1) = maxy
                Else
                    selPTs1(0) = minx - 30
                    selPTs1(1) = miny - 30

                    selPTs2(0) = selPTs1(0) + 60
                    selPTs2(1) = selPTs1(1) + 60
                End If

                Электрика.Activdoc.Application.ZoomWindow(selPTs1, selPTs2)
            Catch ex As Exception
            End Try

            Электрика.AcadApp.Update()

            Try
                ' Random.Next returns its lower bound when both bounds are equal, so these calls
                ' always give 2000 and 100.
                Dim toastForm As ToastForm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {.Height = rng.Next(100, 100)}
                toastForm.Show()
            Catch ex As Exception

            End Try

        Catch ex As Exception
            ' Catches anything not handled inside, such as a failed handle lookup or a missing
            ' insertion point, and ends the whole command with the error text.
            MsgBox(ex.Message, vbCritical + vbSystemModal, Title:="Ошибка")
        End Try

    End Sub
#End Region

End Class
