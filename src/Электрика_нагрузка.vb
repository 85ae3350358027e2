' Sets or removes the load of one circuit for a row of the Электрика form and carries the change
' into its tables and into the matching block in the drawing. The fields IND, NAGR and KOS are
' read but never set here, so they must already hold the target row index and that row's current
' load and cos φ lists before Button1_Click runs. Button2, or Enter in either text box, checks the
' input and passes control to Button1_Click, which saves the typed load or, when Button1 itself is
' clicked, clears it. Button1_Click then updates the row tags, copies them to DataGridView100,
' recolours the row, rewrites the block's stored values, runs Электрика.ELRASCHET and closes.
' WndProc snaps the dialog to screen edges while it moves, and the text boxes accept only decimal
' input with a comma separator.
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports System.Math

Public Class Электрика_нагрузка

    ''' <summary>
    ''' Snap distance in pixels used by WndProc: a proposed window edge within 10 px of a
    ''' working-area edge is pulled onto that edge.
    ''' </summary>
    Const DISTANCE = 10

    ''' <summary>
    ''' Used only to pick the toast's display time and height; both ranges have equal bounds, so the
    ''' values come out as 2000 and 100 every time.
    ''' </summary>
    Dim rng As New Random()

    Private Const TopMostMsg As Integer = &H1000
    ''' <summary>
    ''' Row index into DataGridView1 or DataGridView11, whichever one the selected tab of Электрика
    ''' points to; it is not range-checked, so a bad value makes Button1_Click stop at its first row
    ''' access with nothing changed.
    ''' </summary>
    Public IND As Integer = 0
    ''' <summary>
    ''' Current load list of the row, one entry per circuit joined by "^", each entry shaped like
    ''' "2,5 (3ф.);1"; when it is empty, Button1_Click builds a new list sized by ComboBox1 instead
    ''' of splitting this one.
    ''' </summary>
    Public NAGR As String = ""
    ''' <summary>
    ''' cos φ values that match NAGR position by position; they are split together with NAGR, so
    ''' this list needs at least as many "^" parts, otherwise the indexing fails and the whole
    ''' update is abandoned.
    ''' </summary>
    Public KOS As String = ""
    Public Koff As Integer = 0

    Public Sub New()
        InitializeComponent()
        ' Button2_Click has no Handles clause, so this AddHandler is what connects Button2 to it.
        AddHandler Button2.Click, AddressOf Button2_Click
    End Sub

    ''' <summary>
    ''' While Первоначальная.OKNO is 1, this handles WM_WINDOWPOSCHANGING (0x46) by editing the
    ''' proposed position in place before the base procedure applies it.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)

        If m.Msg = &H46 And Первоначальная.OKNO = 1 Then
            ' The WINDOWPOS structure starts with two window handles, so x, y, cx and cy begin at
            ' offset IntPtr.Size * 2; reading them as a Rectangle works because Rectangle stores
            ' X, Y, Width and Height as four Int32 values in that order.
            Dim bounds As Rectangle = DirectCast(Marshal.PtrToStructure(m.LParam +
                                                                        (IntPtr.Size * 2), GetType(Rectangle)),
                                                                        Rectangle)


            ' Snapping is measured against the working area, without the taskbar, of the screen
            ' that holds the largest part of the proposed rectangle.
            Dim sa As Rectangle = Screen.FromRectangle(bounds).WorkingArea
            ' A position on no screen at all, such as the one proposed on minimize, is left as is.
            If Screen.FromRectangle(bounds).Bounds.IntersectsWith(bounds) Then
            ' X sits at offset IntPtr.Size * 2. Example: working area from 0 to 1920, width 400,
            ' proposed X 7: since 7 <= 10, X becomes 0.
            If bounds.X <= sa.Left + DISTANCE Then Marshal.WriteInt32(m.LParam, IntPtr.Size * 2,
                                                                      sa.Left)
            ' The right-edge snap writes the same X field. With X 1515 and width 400 the right
            ' edge is 1915, which is >= 1910, so X becomes 1520. When the window is nearly as wide
            ' as the working area both checks fire, and this later write wins.
            If bounds.X + bounds.Width >= sa.Right - DISTANCE Then _
                Marshal.WriteInt32(m.LParam,
                                   IntPtr.Size * 2,
                                   sa.Right - bounds.Width)
            ' Y lies 4 bytes after X. With the top at 0 and a proposed Y of 4, Y becomes 0.
            If bounds.Y <= sa.Top + DISTANCE Then Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4,
                                                                     sa.Top)
            ' Bottom snap: with the bottom at 1040, height 300 and Y 735, the bottom edge is 1035,
            ' which is >= 1030, so Y becomes 740. As with the horizontal pair, this write
            ' overrides the top snap when both apply.
            If bounds.Y + bounds.Height >= sa.Bottom - DISTANCE Then _
                Marshal.WriteInt32(m.LParam,
                                   IntPtr.Size * 2 + 4,
                                   sa.Bottom - bounds.Height)
            End If
        End If

        ' Always forwarded, so the default handling receives either the edited structure or the
        ' untouched one.
        MyBase.WndProc(m)
    End Sub

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Try

            ' Colour scheme index: 1 gives dark grey and 2 gives maroon, while 0 or any other
            ' value keeps the designer colour. An exception here only leaves the default colour.
            If Первоначальная.STILLEPRPO = 0 Then
            End If
            If Первоначальная.STILLEPRPO = 1 Then
                Me.BackColor = Color.FromArgb(64, 64, 64)
            End If
            If Первоначальная.STILLEPRPO = 2 Then
                Me.BackColor = Color.Maroon
            End If

        Catch ex As System.Exception
        End Try

        Try
            ' Opens with its top-left corner at the mouse pointer. Setting Location sends the same
            ' position-changing message, so with OKNO at 1 a pointer near a screen edge puts the
            ' dialog flush against that edge.
            Me.Location = New Point(Cursor.Position.X, Cursor.Position.Y)
            Me.Label5.Text = "Cos φ"
        Catch ex As System.Exception
        End Try

    End Sub

    ''' <summary>
    ''' Lets digits, comma, period and Backspace through; any other typed character is swallowed by
    ''' setting Handled.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TextBox1.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso CStr(e.KeyChar) <> "," AndAlso CStr(e.KeyChar) <> "." Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Turns every period into a comma, so "1.5" becomes "1,5". Assigning Text raises TextChanged
    ''' again, but the second pass finds no period and stops. The caret is put back because
    ''' assigning Text moves it to the start, and since the length does not change, the old position
    ''' is still valid.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox1.TextChanged
        Try
            Dim Pos As Integer = TextBox1.SelectionStart
            If TextBox1.Text.Contains(".") Then
                TextBox1.Text = TextBox1.Text.Replace(".", ",")
                TextBox1.SelectionStart = Pos
            End If
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' The same character filter for the cos φ box, so both saved values are built from the same
    ''' limited characters.
    ''' </summary>
    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TextBox2.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso CStr(e.KeyChar) <> "," AndAlso CStr(e.KeyChar) <> "." Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Comma normalisation for TextBox2, matching TextBox1 so the two stored values use the same
    ''' decimal separator.
    ''' </summary>
    Private Sub TextBox2_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox2.TextChanged
        Try
            Dim Pos As Integer = TextBox2.SelectionStart
            If TextBox2.Text.Contains(".") Then
                TextBox2.Text = TextBox2.Text.Replace(".", ",")
                TextBox2.SelectionStart = Pos
            End If
        Catch ex As System.Exception
        End Try
    End Sub
    ''' <summary>
    ''' Enter in the load box behaves like Button2, so the same checks run before anything is saved.
    ''' </summary>
    Private Sub TextBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Button2.PerformClick()
            End If
        Catch ex As System.Exception
        End Try
    End Sub
    ''' <summary>
    ''' Enter in the cos φ box also goes through Button2 via PerformClick, so it saves rather than
    ''' removes.
    ''' </summary>
    Private Sub TextBox2_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Button2.PerformClick()
            End If
        Catch ex As System.Exception
        End Try
    End Sub
    ''' <summary>
    ''' Saves the load typed in TextBox1 (kind from ComboBox2, cos φ in TextBox2) of the circuit
    ''' chosen in ComboBox1 as "P (3ф.);n", the same as Электрика_добавить writes.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Or evaluates all three conditions. An empty load text, or no selection in either list,
        ' stops here with a system-modal error box and the form stays open. TextBox2 is not
        ' checked, so a save can carry an empty cos φ.
        If TextBox1.Text = "" Or ComboBox2.SelectedIndex < 0 Or ComboBox1.SelectedIndex < 0 Then
            MsgBox("Заполните параметры!!!", vbCritical + vbSystemModal, "Ошибка")
            Exit Sub
        End If
        ' The original sender is passed on, so Button1_Click sees Button2 and builds the load
        ' string instead of clearing it.
        Button1_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Removes the load of the circuit chosen in ComboBox1 (Button2 saves it the same way). The
    ''' load becomes stroka, empty here, and TextBox2 is cleared for cos φ. The change goes to the pole table, to
    ''' DataGridView100 and to the drawing block, then the network is recalculated. An exception
    ''' that escapes the inner Try blocks skips the recalculation and the Close.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Any exception outside the inner Try blocks ends the method here with no message shown to
        ' the user.
        Try
            Dim stroka As String = ""
            ' A saved entry is the load text, then a phase suffix chosen by ComboBox2's index,
            ' then ";" and the circuit number counted from 1: "2,5" with index 1 and circuit index
            ' 2 gives "2,5 (1ф.№1);3". On removal stroka stays empty and the cos φ box is cleared,
            ' so both lists receive empty entries. A ComboBox2 index above 3 throws and aborts
            ' everything.
            If sender Is Button2 Then stroka = TextBox1.Text + {" (3ф.)", " (1ф.№1)", " (1ф.№2)", " (1ф.№3)"}(ComboBox2.SelectedIndex) + ";" + CStr(ComboBox1.SelectedIndex + 1) Else TextBox2.Text = ""

            ' Tab 0 edits DataGridView1; any other tab runs the same sequence on DataGridView11
            ' further down. In both grids, Cells(0).Tag of the row links it to a row of
            ' DataGridView100.
            If Электрика.TabControl1.SelectedIndex = 0 Then
                ' Tag 0 means the row keeps one entry per circuit in Cells(1).Tag and
                ' Cells(2).Tag. Any other tag value means a single entry, which is stored directly
                ' in the else branch.
                If Электрика.DataGridView1.Rows(IND).Cells(8).Tag = 0 Then
                    ' With an existing list, both lists are split, the entry for the chosen
                    ' circuit is overwritten, and the lists are rejoined. For NAGR "1 (3ф.);1^^3
                    ' (3ф.);3", circuit index 1 and stroka "2 (3ф.);2", the result is "1 (3ф.);1^2
                    ' (3ф.);2^3 (3ф.);3". A circuit index past the last entry changes nothing,
                    ' because only existing positions are visited.
                    If NAGR <> "" Then
                        Dim MASNAGR() As String = NAGR.Split("^")
                        Dim MASKOS() As String = KOS.Split("^")
                        For i1 = 0 To MASNAGR.Length - 1
                            If ComboBox1.SelectedIndex = i1 Then
                                MASNAGR(i1) = stroka
                                MASKOS(i1) = TextBox2.Text
                            End If
                        Next
                        ' The rejoin with "^" gives the same text as String.Join, so empty entries
                        ' keep their places and the list length is unchanged.
                        Dim NAGRIZMENN As String = ""
                        Dim KOSIZMENN As String = ""
                        For i1 = 0 To MASNAGR.Length - 1
                            If i1 = 0 Then
                                NAGRIZMENN = MASNAGR(i1)
                                KOSIZMENN = MASKOS(i1)
                            Else
                                NAGRIZMENN = NAGRIZMENN & "^" & MASNAGR(i1)
                                KOSIZMENN = KOSIZMENN & "^" & MASKOS(i1)
                            End If
                        Next
                        Электрика.DataGridView1.Rows(IND).Cells(1).Tag = NAGRIZMENN
                        Электрика.DataGridView1.Rows(IND).Cells(2).Tag = KOSIZMENN
                    Else
                        ' With no existing list, a new one is built with a slot for each ComboBox1
                        ' item, and only the chosen slot is filled. With three items and index 1,
                        ' the loop yields "", then "^S", then "^S^", which always leaves
                        ' Items.Count - 1 carets.
                        Dim NAGRIZMENN As String = ""
                        Dim KOSIZMENN As String = ""
                        For i1 = 0 To ComboBox1.Items.Count - 1
                            If i1 = ComboBox1.SelectedIndex Then
                                If i1 = 0 Then
                                    NAGRIZMENN = stroka
                                    KOSIZMENN = TextBox2.Text
                                Else
                                    NAGRIZMENN = NAGRIZMENN & "^" & stroka
                                    KOSIZMENN = KOSIZMENN & "^" & TextBox2.Text
                                End If
                            Else
                                If i1 <> 0 Then
                                    NAGRIZMENN = NAGRIZMENN & "^"
                                    KOSIZMENN = KOSIZMENN & "^"
                                End If
                            End If
                        Next
                        Электрика.DataGridView1.Rows(IND).Cells(1).Tag = NAGRIZMENN
                        Электрика.DataGridView1.Rows(IND).Cells(2).Tag = KOSIZMENN
                    End If
                Else
                    Электрика.DataGridView1.Rows(IND).Cells(1).Tag = stroka
                    Электрика.DataGridView1.Rows(IND).Cells(2).Tag = TextBox2.Text
                End If

                Try
                    ' Cells(0).Tag is the row's index in DataGridView100, whose columns 18 and 20
                    ' receive copies of the two tags. A missing or bad index is ignored, and the
                    ' method goes on to update the display.
                    Dim ii As Integer = Электрика.DataGridView1.Rows(IND).Cells(0).Tag

                    Электрика.DataGridView100.Rows(ii).Cells(18).Value = Электрика.DataGridView1.Rows(IND).Cells(1).Tag
                    Электрика.DataGridView100.Rows(ii).Cells(20).Value = Электрика.DataGridView1.Rows(IND).Cells(2).Tag

                Catch ex As System.Exception
                End Try

                ' Rows with Tag 1 show the "--/--" placeholder. Because that text is not empty,
                ' they also get the theme colour below; every other row shows the load, or goes
                ' blank and white when it was removed.
                If Электрика.DataGridView1.Rows(IND).Cells(8).Tag = 1 Then
                    Электрика.DataGridView1.Rows(IND).Cells(1).Value = "--/--"
                    Электрика.DataGridView1.Rows(IND).Cells(2).Value = "--/--"
                Else
                    Электрика.DataGridView1.Rows(IND).Cells(1).Value = stroka.Split(";"c)(0)
                    Электрика.DataGridView1.Rows(IND).Cells(2).Value = TextBox2.Text
                End If

                Try
                    ' Colour scheme indices 0, 1 and 2 map to light green, light grey and
                    ' MistyRose. For any other index only the text colour is set, so the back
                    ' colour stays as it was.
                    If Электрика.DataGridView1.Item(1, IND).Value <> "" Then
                        For j = 0 To Электрика.DataGridView1.ColumnCount - 1
                            If Первоначальная.STILLEPRPO = 0 Then
                                Электрика.DataGridView1.Rows(IND).Cells(j).Style.BackColor = Color.FromArgb(192, 255, 192)
                            End If
                            If Первоначальная.STILLEPRPO = 1 Then
                                Электрика.DataGridView1.Rows(IND).Cells(j).Style.BackColor = Color.FromArgb(224, 224, 224)
                            End If
                            If Первоначальная.STILLEPRPO = 2 Then
                                Электрика.DataGridView1.Rows(IND).Cells(j).Style.BackColor = Color.MistyRose
                            End If
                            Электрика.DataGridView1.Rows(IND).Cells(j).Style.ForeColor = Color.Black
                        Next
                    Else
                        For j = 0 To Электрика.DataGridView1.ColumnCount - 1
                            Электрика.DataGridView1.Rows(IND).Cells(j).Style.BackColor = Color.White
                            Электрика.DataGridView1.Rows(IND).Cells(j).Style.ForeColor = Color.Black
                        Next
                    End If
                Catch ex As System.Exception
                End Try


                Электрика.DataGridView1.ClearSelection()
                Электрика.DataGridView1.CurrentCell = Nothing

                Try
                    Dim innn As Integer = 2
                    ' The second stage pushes the change into the drawing. Column 0 of the
                    ' DataGridView100 row holds the handle of the row's block, and an empty handle
                    ' skips this stage entirely.
                    Dim sss As Integer = Электрика.DataGridView1.Rows(IND).Cells(0).Tag
                    If Электрика.DataGridView100.Item(0, sss).Value <> "" Then
                        ' The object returned by HandleToObject is used late-bound, so a member it
                        ' lacks raises at run time and the Catch below ends this stage silently.
                        Dim entObj As Object = Электрика.Activdoc.HandleToObject(Электрика.DataGridView100.Item(0, sss).Value)
                        Dim eName As String = entObj.EffectiveName
                        ' Two block names are handled; for any other name only Update is called.
                        ' This block keeps its values in Form1.masBLOCK2023 row 501: InfoBLOCK2023
                        ' is called with the block and 501 before fields 14, 15 and 40 are
                        ' touched, and SOHRAN2023 is called with the same pair afterwards.
                        If eName = "Блок_ЛЭП_ПРО_Опора2023" Then
                            Form1.InfoBLOCK2023(entObj, 501)
                            Dim dynBlkProps As Object = entObj.GetDynamicBlockProperties

                            ' The ToolTipText of columns 18 and 20 holds the values last pushed to
                            ' the block, so the block's fields are rewritten only when either
                            ' column differs. Removing a load from a circuit that is already empty
                            ' compares equal and leaves the fields alone.
                            If Электрика.DataGridView100.Item(18, sss).Value <> Электрика.DataGridView100.Item(18, sss).ToolTipText Or Электрика.DataGridView100.Item(20, sss).Value <> Электрика.DataGridView100.Item(20, sss).ToolTipText Then


                                ' Column 7 decides the layout of field 40: on a main line it is a
                                ' "^"-separated list of segments, and otherwise it is a single
                                ' segment. Each segment is split on "*", with the load in part 1
                                ' and cos φ in part 2.
                                If (Электрика.DataGridView100.Item(7, sss).Value = "Магистральная линия") Then
                                    Dim LMag As String = "0"
                                    Dim CosMag As String = "0"
                                    ' Carets are removed before the emptiness test, so a list such
                                    ' as "^^" with every circuit cleared counts as no load, and
                                    ' fields 14 and 15 get "0" instead of bare separators.
                                    If Электрика.DataGridView100.Item(18, sss).Value.ToString.Replace("^", "") <> "" Then
                                        LMag = Электрика.DataGridView100.Item(18, sss).Value
                                        CosMag = Электрика.DataGridView100.Item(20, sss).Value
                                    End If

                                    Form1.masBLOCK2023(501, 14) = LMag
                                    Form1.masBLOCK2023(501, 15) = CosMag

                                    Try
                                        Dim ll1 As String = Form1.masBLOCK2023(501, 40)
                                        ' Field 40 is left alone when it is empty or "0"; only
                                        ' fields 14 and 15 change then.
                                        If ll1 <> "" And ll1 <> "0" Then
                                            Dim ll1MAS() As String = ll1.Split("^")
                                            Dim LLMAS() As String = LMag.Split("^")
                                            Dim CosMAS() As String = CosMag.Split("^")

                                            ' A load of "0" zeroes the load and cos φ parts of
                                            ' every segment, matching fields 14 and 15.
                                            If LMag = "0" Then
                                                For i = 0 To ll1MAS.Length - 1
                                                    ' Only parts 1 and 2 are reset, while part 0 and any
                                                    ' later parts survive, so "3ф*5;1*0,9*X" becomes
                                                    ' "3ф*0*0*X". A segment with fewer than three parts
                                                    ' throws, and field 40 then keeps its old value.
                                                    Dim potrebnasegment As String() = ll1MAS(i).Split("*")
                                                    potrebnasegment(1) = "0"
                                                    potrebnasegment(2) = "0"
                                                    ll1MAS(i) = String.Join("*", potrebnasegment)
                                                Next
                                                Form1.masBLOCK2023(501, 40) = String.Join("^", ll1MAS)
                                            Else
                                                ' The per-segment update runs only when the number
                                                ' of segments equals the number of circuits;
                                                ' otherwise fields 14 and 15 change but field 40
                                                ' keeps its old loads. Example: segments
                                                ' "A*x*y*B^C*p*q*D", load "5 (3ф.);1^" and cos φ
                                                ' "0,9^" give "A*5 (3ф.);1*0,9*B^C*0*0*D".
                                                If ll1MAS.Length = LLMAS.Length Then
                                                    For i = 0 To ll1MAS.Length - 1
                                                        Dim potrebnasegment As String() = ll1MAS(i).Split("*")
                                                        Dim chiselnasegment As String() = potrebnasegment(1).Split(";")
                                                        ' An empty or "0" circuit entry zeroes both parts of
                                                        ' its segment. Any other entry copies load and cos φ
                                                        ' across, which needs CosMAS to have at least as
                                                        ' many parts as LLMAS; otherwise the Try ends the
                                                        ' update and field 40 stays unchanged.
                                                        If LLMAS(i) = "0" Or LLMAS(i) = "" Then
                                                            potrebnasegment(1) = "0"
                                                            potrebnasegment(2) = "0"
                                                        Else
                                                            potrebnasegment(1) = LLMAS(i)
                                                            potrebnasegment(2) = CosMAS(i)
                                                        End If
                                                        Dim izmenennyisegment As String = ""
                                                        ' The parts are rejoined with "*", and any parts
                                                        ' after index 2 are carried over untouched.
                                                        For j = 0 To potrebnasegment.Length - 1
                                                            If j = 0 Then
                                                                izmenennyisegment = potrebnasegment(j)
                                                            Else
                                                                izmenennyisegment = izmenennyisegment & "*" & potrebnasegment(j)
                                                            End If
                                                        Next
                                                        ll1MAS(i) = izmenennyisegment
                                                    Next
                                                    Dim izmenenniyll As String = ""
                                                    ' The segments are rejoined with "^" in their
                                                    ' original order, and field 40 is written only after
                                                    ' every segment has succeeded.
                                                    For i = 0 To ll1MAS.Length - 1
                                                        If i = 0 Then
                                                            izmenenniyll = ll1MAS(i)
                                                        Else
                                                            izmenenniyll = izmenenniyll & "^" & ll1MAS(i)
                                                        End If
                                                    Next
                                                    ll1 = izmenenniyll
                                                    Form1.masBLOCK2023(501, 40) = ll1
                                                Else

                                                End If
                                            End If

                                        End If

                                    Catch ex As System.Exception

                                    End Try

                                Else

                                    ' Off the main line, field 40 holds a single segment. Unlike
                                    ' the main-line branch, the emptiness test here does not
                                    ' remove carets, so a list made only of separators is written
                                    ' to fields 14 and 15 as it is.
                                    Dim LMag As String = "0"
                                    Dim CosMag As String = "0"

                                    Dim ll1 As String = Form1.masBLOCK2023(501, 40)

                                    If Электрика.DataGridView100.Item(18, sss).Value <> "" Then
                                        LMag = Электрика.DataGridView100.Item(18, sss).Value
                                        CosMag = Электрика.DataGridView100.Item(20, sss).Value
                                    End If

                                    Form1.masBLOCK2023(501, 14) = LMag
                                    Form1.masBLOCK2023(501, 15) = CosMag

                                    Try

                                        If ll1 <> "" And ll1 <> "0" Then

                                            Dim novaya As String = ""
                                            ' Field 40 is split as one segment and needs at least
                                            ' three parts; otherwise the index error is caught,
                                            ' field 40 keeps its value, and fields 14 and 15 keep
                                            ' their new values.
                                            Dim potrebnasegment As String() = ll1.Split("*")
                                            potrebnasegment(1) = CStr(LMag)
                                            potrebnasegment(2) = CStr(CosMag)
                                            ' Part 0 is rewritten from the load's phase: "2
                                            ' (3ф.);1" gives "3ф", while a single-phase suffix, an
                                            ' empty load or "0" all give "1ф". Because "3ф" is
                                            ' searched for anywhere in the text, a list containing
                                            ' one three-phase entry also gives "3ф".
                                            If LMag.Contains("3ф") = True Then
                                                potrebnasegment(0) = "3ф"
                                            Else
                                                potrebnasegment(0) = "1ф"
                                            End If

                                            ' The parts are joined with "*". For example, 3ф, "2
                                            ' (3ф.);1", "0,9" and "X" produce "3ф*2
                                            ' (3ф.);1*0,9*X".
                                            For j = 0 To potrebnasegment.Length - 1
                                                If j = potrebnasegment.Length - 1 Then
                                                    novaya = novaya & potrebnasegment(j)
                                                Else
                                                    novaya = novaya & potrebnasegment(j) & "*"
                                                End If
                                            Next

                                            If novaya = "" Then
                                                novaya = "0"
                                            End If

                                            ll1 = novaya
                                            Form1.masBLOCK2023(501, 40) = ll1

                                        End If

                                    Catch ex As System.Exception

                                    End Try

                                End If

                                Электрика.DataGridView100.Item(18, sss).ToolTipText = Электрика.DataGridView100.Item(18, sss).Value
                                Электрика.DataGridView100.Item(20, sss).ToolTipText = Электрика.DataGridView100.Item(20, sss).Value
                            End If

                            ' This runs whenever the block name matches, even when the change
                            ' check found nothing new, so row 501 is written back on every save or
                            ' removal.
                            Form1.SOHRAN2023(entObj, 501)

                        End If
                        ' The second block type keeps the same three values in its attributes:
                        ' index 10 for the load, 12 for cos φ and 8 for the segment list. They are
                        ' edited directly, without going through row 501. This If is separate from
                        ' the one above, so a name matching neither block skips both.
                        If eName = "Блок_Опора_Нилед" Then

                            ' The fixed indices 8, 10 and 12 rely on the attribute order of this
                            ' block; an array that is too short raises, and the Catch ends the
                            ' drawing stage.
                            Dim atrB As Object = entObj.GetAttributes
                            Dim dynBlkProps As Object = entObj.GetDynamicBlockProperties


                            ' The same ToolTipText change test as for the other block type. The
                            ' tooltips are refreshed only inside it, so the next call compares
                            ' against what was last written.
                            If Электрика.DataGridView100.Item(18, sss).Value <> Электрика.DataGridView100.Item(18, sss).ToolTipText Or Электрика.DataGridView100.Item(20, sss).Value <> Электрика.DataGridView100.Item(20, sss).ToolTipText Then

                                If (Электрика.DataGridView100.Item(7, sss).Value = "Магистральная линия") Then
                                    Dim LMag As String = "0"
                                    Dim CosMag As String = "0"
                                    If Электрика.DataGridView100.Item(18, sss).Value.ToString.Replace("^", "") <> "" Then
                                        LMag = Электрика.DataGridView100.Item(18, sss).Value
                                        CosMag = Электрика.DataGridView100.Item(20, sss).Value
                                    End If

                                    ' Load and cos φ are assigned before attribute 8 is parsed, so
                                    ' they change even when the segment rewrite below fails.
                                    atrB(10).TextString = LMag
                                    atrB(12).TextString = CosMag
                                    Try
                                        Dim ll1 As String = atrB(8).TextString
                                        If ll1 <> "" And ll1 <> "0" Then
                                            Dim ll1MAS() As String = ll1.Split("^")
                                            Dim LLMAS() As String = LMag.Split("^")
                                            Dim CosMAS() As String = CosMag.Split("^")

                                            If LMag = "0" Then
                                                ' Attribute 8 is written once, after the loop, so a
                                                ' malformed segment anywhere leaves it untouched.
                                                For i = 0 To ll1MAS.Length - 1
                                                    Dim potrebnasegment As String() = ll1MAS(i).Split("*")
                                                    potrebnasegment(1) = "0"
                                                    potrebnasegment(2) = "0"
                                                    ll1MAS(i) = String.Join("*", potrebnasegment)
                                                Next
                                                atrB(8).TextString = String.Join("^", ll1MAS)
                                            Else
                                                ' The same count rule as for the other block: two
                                                ' circuits need exactly two segments in attribute 8,
                                                ' otherwise only attributes 10 and 12 change.
                                                If ll1MAS.Length = LLMAS.Length Then
                                                    For i = 0 To ll1MAS.Length - 1
                                                        Dim potrebnasegment As String() = ll1MAS(i).Split("*")
                                                        Dim chiselnasegment As String() = potrebnasegment(1).Split(";")
                                                        If LLMAS(i) = "0" Or LLMAS(i) = "" Then
                                                            potrebnasegment(1) = "0"
                                                            potrebnasegment(2) = "0"
                                                        Else
                                                            potrebnasegment(1) = LLMAS(i)
                                                            potrebnasegment(2) = CosMAS(i)
                                                        End If
                                                        Dim izmenennyisegment As String = ""
                                                        For j = 0 To potrebnasegment.Length - 1
                                                            If j = 0 Then
                                                                izmenennyisegment = potrebnasegment(j)
                                                            Else
                                                                izmenennyisegment = izmenennyisegment & "*" & potrebnasegment(j)
                                                            End If
                                                        Next
                                                        ll1MAS(i) = izmenennyisegment
                                                    Next
                                                    Dim izmenenniyll As String = ""
                                                    For i = 0 To ll1MAS.Length - 1
                                                        If i = 0 Then
                                                            izmenenniyll = ll1MAS(i)
                                                        Else
                                                            izmenenniyll = izmenenniyll & "^" & ll1MAS(i)
                                                        End If
                                                    Next
                                                    ll1 = izmenenniyll
                                                    atrB(8).TextString = ll1
                                                Else

                                                End If
                                            End If

                                        End If

                                    Catch ex As System.Exception

                                    End Try

                                Else

                                    Dim LMag As String = "0"
                                    Dim CosMag As String = "0"

                                    Dim ll1 As String = atrB(8).TextString
                                    If Электрика.DataGridView100.Item(18, sss).Value <> "" Then
                                        LMag = Электрика.DataGridView100.Item(18, sss).Value
                                        CosMag = Электрика.DataGridView100.Item(20, sss).Value
                                    End If

                                    atrB(10).TextString = LMag
                                    atrB(12).TextString = CosMag
                                    Try

                                        ' Example: attribute 8 "1ф*0*0*Y" with load "4 (3ф.);2"
                                        ' and cos φ "0,8" becomes "3ф*4 (3ф.);2*0,8*Y".
                                        If ll1 <> "" And ll1 <> "0" Then

                                            Dim novaya As String = ""
                                            Dim potrebnasegment As String() = ll1.Split("*")
                                            potrebnasegment(1) = CStr(LMag)
                                            potrebnasegment(2) = CStr(CosMag)
                                            If LMag.Contains("3ф") = True Then
                                                potrebnasegment(0) = "3ф"
                                            Else
                                                potrebnasegment(0) = "1ф"
                                            End If

                                            For j = 0 To potrebnasegment.Length - 1
                                                If j = potrebnasegment.Length - 1 Then
                                                    novaya = novaya & potrebnasegment(j)
                                                Else
                                                    novaya = novaya & potrebnasegment(j) & "*"
                                                End If
                                            Next

                                            If novaya = "" Then
                                                novaya = "0"
                                            End If

                                            ll1 = novaya
                                            atrB(8).TextString = ll1

                                        End If

                                    Catch ex As System.Exception

                                    End Try

                                End If

                                Электрика.DataGridView100.Item(18, sss).ToolTipText = Электрика.DataGridView100.Item(18, sss).Value
                                Электрика.DataGridView100.Item(20, sss).ToolTipText = Электрика.DataGridView100.Item(20, sss).Value
                            End If

                        End If

                        ' Update runs for any block found through the handle, whether or not its
                        ' name matched, and after all field or attribute writes, so the block is
                        ' refreshed once.
                        entObj.Update()

                    End If
                Catch ex As System.Exception

                End Try

            Else

                ' The same per-circuit rewrite as for DataGridView1, here on the second tab's
                ' grid, so IND must index DataGridView11 in this case.
                If Электрика.DataGridView11.Rows(IND).Cells(8).Tag = 0 Then
                    If NAGR <> "" Then
                        Dim MASNAGR() As String = NAGR.Split("^")
                        Dim MASKOS() As String = KOS.Split("^")
                        For i1 = 0 To MASNAGR.Length - 1
                            If ComboBox1.SelectedIndex = i1 Then
                                MASNAGR(i1) = stroka
                                MASKOS(i1) = TextBox2.Text
                            End If
                        Next
                        Dim NAGRIZMENN As String = ""
                        Dim KOSIZMENN As String = ""
                        For i1 = 0 To MASNAGR.Length - 1
                            If i1 = 0 Then
                                NAGRIZMENN = MASNAGR(i1)
                                KOSIZMENN = MASKOS(i1)
                            Else
                                NAGRIZMENN = NAGRIZMENN & "^" & MASNAGR(i1)
                                KOSIZMENN = KOSIZMENN & "^" & MASKOS(i1)
                            End If
                        Next
                        Электрика.DataGridView11.Rows(IND).Cells(1).Tag = NAGRIZMENN
                        Электрика.DataGridView11.Rows(IND).Cells(2).Tag = KOSIZMENN
                    Else
                        Dim NAGRIZMENN As String = ""
                        Dim KOSIZMENN As String = ""
                        ' Example of a new list with two ComboBox1 items and index 0: the loop
                        ' yields "S" and then "S^", so the cos φ list becomes "c^" with its second
                        ' slot empty.
                        For i1 = 0 To ComboBox1.Items.Count - 1
                            If i1 = ComboBox1.SelectedIndex Then
                                If i1 = 0 Then
                                    NAGRIZMENN = stroka
                                    KOSIZMENN = TextBox2.Text
                                Else
                                    NAGRIZMENN = NAGRIZMENN & "^" & stroka
                                    KOSIZMENN = KOSIZMENN & "^" & TextBox2.Text
                                End If
                            Else
                                If i1 <> 0 Then
                                    NAGRIZMENN = NAGRIZMENN & "^"
                                    KOSIZMENN = KOSIZMENN & "^"
                                End If
                            End If
                        Next
                        Электрика.DataGridView11.Rows(IND).Cells(1).Tag = NAGRIZMENN
                        Электрика.DataGridView11.Rows(IND).Cells(2).Tag = KOSIZMENN
                    End If
                Else
                    Электрика.DataGridView11.Rows(IND).Cells(1).Tag = stroka
                    Электрика.DataGridView11.Rows(IND).Cells(2).Tag = TextBox2.Text
                End If

                Try
                    ' Copies the tags into the same DataGridView100 columns as the first tab, and
                    ' the drawing stage below reads them from there.
                    Dim ii As Integer = Электрика.DataGridView11.Rows(IND).Cells(0).Tag

                    Электрика.DataGridView100.Rows(ii).Cells(18).Value = Электрика.DataGridView11.Rows(IND).Cells(1).Tag
                    Электрика.DataGridView100.Rows(ii).Cells(20).Value = Электрика.DataGridView11.Rows(IND).Cells(2).Tag

                Catch ex As System.Exception
                End Try

                ' Tag 1 rows show the placeholder on this grid too. Otherwise the circuit number
                ' after ";" is cut off, so "2 (1ф.№3);2" displays as "2 (1ф.№3)".
                If Электрика.DataGridView11.Rows(IND).Cells(8).Tag = 1 Then
                    Электрика.DataGridView11.Rows(IND).Cells(1).Value = "--/--"
                    Электрика.DataGridView11.Rows(IND).Cells(2).Value = "--/--"
                Else
                    Электрика.DataGridView11.Rows(IND).Cells(1).Value = stroka.Split(";"c)(0)
                    Электрика.DataGridView11.Rows(IND).Cells(2).Value = TextBox2.Text
                End If

                Try
                    ' The new text in column 1 decides the colour: non-empty text takes the scheme
                    ' colour, while empty text resets every cell to white with black text.
                    If Электрика.DataGridView11.Item(1, IND).Value <> "" Then
                        For j = 0 To Электрика.DataGridView11.ColumnCount - 1
                            If Первоначальная.STILLEPRPO = 0 Then
                                Электрика.DataGridView11.Rows(IND).Cells(j).Style.BackColor = Color.FromArgb(192, 255, 192)
                            End If
                            If Первоначальная.STILLEPRPO = 1 Then
                                Электрика.DataGridView11.Rows(IND).Cells(j).Style.BackColor = Color.FromArgb(224, 224, 224)
                            End If
                            If Первоначальная.STILLEPRPO = 2 Then
                                Электрика.DataGridView11.Rows(IND).Cells(j).Style.BackColor = Color.MistyRose
                            End If
                            Электрика.DataGridView11.Rows(IND).Cells(j).Style.ForeColor = Color.Black
                        Next
                    Else
                        For j = 0 To Электрика.DataGridView11.ColumnCount - 1
                            Электрика.DataGridView11.Rows(IND).Cells(j).Style.BackColor = Color.White
                            Электрика.DataGridView11.Rows(IND).Cells(j).Style.ForeColor = Color.Black
                        Next
                    End If
                Catch ex As System.Exception
                End Try


                Электрика.DataGridView11.ClearSelection()
                Электрика.DataGridView11.CurrentCell = Nothing


                Try
                    Dim innn As Integer = 2
                    ' The DataGridView100 row is found through Cells(0).Tag in the same way, so
                    ' rows of both grids that hold the same index rewrite the same block.
                    Dim sss As Integer = Электрика.DataGridView11.Rows(IND).Cells(0).Tag
                    If Электрика.DataGridView100.Item(0, sss).Value <> "" Then
                        Dim entObj As Object = Электрика.Activdoc.HandleToObject(Электрика.DataGridView100.Item(0, sss).Value)
                        Dim eName As String = entObj.EffectiveName
                        If eName = "Блок_ЛЭП_ПРО_Опора2023" Then
                            ' The same row-501 sequence as on the first tab, bracketed by
                            ' InfoBLOCK2023 here and SOHRAN2023 below.
                            Form1.InfoBLOCK2023(entObj, 501)
                            Dim dynBlkProps As Object = entObj.GetDynamicBlockProperties

                            If Электрика.DataGridView100.Item(18, sss).Value <> Электрика.DataGridView100.Item(18, sss).ToolTipText Or Электрика.DataGridView100.Item(20, sss).Value <> Электрика.DataGridView100.Item(20, sss).ToolTipText Then


                                If (Электрика.DataGridView100.Item(7, sss).Value = "Магистральная линия") Then
                                    Dim LMag As String = "0"
                                    Dim CosMag As String = "0"
                                    ' Example: a two-circuit list "^" left after removing its only
                                    ' load becomes "" once the carets are removed, so fields 14
                                    ' and 15 get "0" and the branch below zeroes every segment.
                                    If Электрика.DataGridView100.Item(18, sss).Value.ToString.Replace("^", "") <> "" Then
                                        LMag = Электрика.DataGridView100.Item(18, sss).Value
                                        CosMag = Электрика.DataGridView100.Item(20, sss).Value
                                    End If

                                    Form1.masBLOCK2023(501, 14) = LMag
                                    Form1.masBLOCK2023(501, 15) = CosMag

                                    Try
                                        Dim ll1 As String = Form1.masBLOCK2023(501, 40)
                                        If ll1 <> "" And ll1 <> "0" Then
                                            Dim ll1MAS() As String = ll1.Split("^")
                                            Dim LLMAS() As String = LMag.Split("^")
                                            Dim CosMAS() As String = CosMag.Split("^")

                                            ' LMag is exactly "0" only when the test above found
                                            ' no load or the stored list is itself "0". A list
                                            ' such as "0^0" takes the per-segment path, which
                                            ' zeroes each segment when the counts match.
                                            If LMag = "0" Then
                                                For i = 0 To ll1MAS.Length - 1
                                                    Dim potrebnasegment As String() = ll1MAS(i).Split("*")
                                                    potrebnasegment(1) = "0"
                                                    potrebnasegment(2) = "0"
                                                    ll1MAS(i) = String.Join("*", potrebnasegment)
                                                Next
                                                Form1.masBLOCK2023(501, 40) = String.Join("^", ll1MAS)
                                            Else
                                                ' Three segments with the load "1 (3ф.);1^2 (3ф.);2"
                                                ' give two entries against three segments, so field
                                                ' 40 keeps its old loads.
                                                If ll1MAS.Length = LLMAS.Length Then
                                                    For i = 0 To ll1MAS.Length - 1
                                                        Dim potrebnasegment As String() = ll1MAS(i).Split("*")
                                                        Dim chiselnasegment As String() = potrebnasegment(1).Split(";")
                                                        If LLMAS(i) = "0" Or LLMAS(i) = "" Then
                                                            potrebnasegment(1) = "0"
                                                            potrebnasegment(2) = "0"
                                                        Else
                                                            potrebnasegment(1) = LLMAS(i)
                                                            potrebnasegment(2) = CosMAS(i)
                                                        End If
                                                        Dim izmenennyisegment As String = ""
                                                        For j = 0 To potrebnasegment.Length - 1
                                                            If j = 0 Then
                                                                izmenennyisegment = potrebnasegment(j)
                                                            Else
                                                                izmenennyisegment = izmenennyisegment & "*" & potrebnasegment(j)
                                                            End If
                                                        Next
                                                        ll1MAS(i) = izmenennyisegment
                                                    Next
                                                    Dim izmenenniyll As String = ""
                                                    For i = 0 To ll1MAS.Length - 1
                                                        If i = 0 Then
                                                            izmenenniyll = ll1MAS(i)
                                                        Else
                                                            izmenenniyll = izmenenniyll & "^" & ll1MAS(i)
                                                        End If
                                                    Next
                                                    ll1 = izmenenniyll
                                                    Form1.masBLOCK2023(501, 40) = ll1
                                                Else

                                                End If
                                            End If

                                        End If

                                    Catch ex As System.Exception

                                    End Try

                                Else

                                    Dim LMag As String = "0"
                                    Dim CosMag As String = "0"

                                    Dim ll1 As String = Form1.masBLOCK2023(501, 40)

                                    ' The load list is taken as it is when non-empty, so field 14
                                    ' can hold a caret-only value such as "^" for a cleared
                                    ' two-circuit row.
                                    If Электрика.DataGridView100.Item(18, sss).Value <> "" Then
                                        LMag = Электрика.DataGridView100.Item(18, sss).Value
                                        CosMag = Электрика.DataGridView100.Item(20, sss).Value
                                    End If

                                    Form1.masBLOCK2023(501, 14) = LMag
                                    Form1.masBLOCK2023(501, 15) = CosMag

                                    Try

                                        If ll1 <> "" And ll1 <> "0" Then

                                            Dim novaya As String = ""
                                            Dim potrebnasegment As String() = ll1.Split("*")
                                            potrebnasegment(1) = CStr(LMag)
                                            potrebnasegment(2) = CStr(CosMag)
                                            ' A load of "0" contains no "3ф" and sets part 0 to
                                            ' "1ф", so removing a load also resets the phase
                                            ' marker.
                                            If LMag.Contains("3ф") = True Then
                                                potrebnasegment(0) = "3ф"
                                            Else
                                                potrebnasegment(0) = "1ф"
                                            End If

                                            For j = 0 To potrebnasegment.Length - 1
                                                If j = potrebnasegment.Length - 1 Then
                                                    novaya = novaya & potrebnasegment(j)
                                                Else
                                                    novaya = novaya & potrebnasegment(j) & "*"
                                                End If
                                            Next

                                            If novaya = "" Then
                                                novaya = "0"
                                            End If

                                            ll1 = novaya
                                            Form1.masBLOCK2023(501, 40) = ll1

                                        End If

                                    Catch ex As System.Exception

                                    End Try

                                End If

                                Электрика.DataGridView100.Item(18, sss).ToolTipText = Электрика.DataGridView100.Item(18, sss).Value
                                Электрика.DataGridView100.Item(20, sss).ToolTipText = Электрика.DataGridView100.Item(20, sss).Value
                            End If

                            ' Writes row 501 back to this block whatever the change check found,
                            ' as on the first tab.
                            Form1.SOHRAN2023(entObj, 501)

                        End If
                        If eName = "Блок_Опора_Нилед" Then

                            ' The attribute-based block on the second tab, using indices 8, 10 and
                            ' 12 as on the first tab.
                            Dim atrB As Object = entObj.GetAttributes
                            Dim dynBlkProps As Object = entObj.GetDynamicBlockProperties


                            If Электрика.DataGridView100.Item(18, sss).Value <> Электрика.DataGridView100.Item(18, sss).ToolTipText Or Электрика.DataGridView100.Item(20, sss).Value <> Электрика.DataGridView100.Item(20, sss).ToolTipText Then

                                If (Электрика.DataGridView100.Item(7, sss).Value = "Магистральная линия") Then
                                    Dim LMag As String = "0"
                                    Dim CosMag As String = "0"
                                    If Электрика.DataGridView100.Item(18, sss).Value.ToString.Replace("^", "") <> "" Then
                                        LMag = Электрика.DataGridView100.Item(18, sss).Value
                                        CosMag = Электрика.DataGridView100.Item(20, sss).Value
                                    End If

                                    ' As above, attributes 10 and 12 are set first and stay set
                                    ' even if attribute 8 cannot be rewritten.
                                    atrB(10).TextString = LMag
                                    atrB(12).TextString = CosMag
                                    Try
                                        Dim ll1 As String = atrB(8).TextString
                                        If ll1 <> "" And ll1 <> "0" Then
                                            Dim ll1MAS() As String = ll1.Split("^")
                                            Dim LLMAS() As String = LMag.Split("^")
                                            Dim CosMAS() As String = CosMag.Split("^")

                                            If LMag = "0" Then
                                                For i = 0 To ll1MAS.Length - 1
                                                    Dim potrebnasegment As String() = ll1MAS(i).Split("*")
                                                    potrebnasegment(1) = "0"
                                                    potrebnasegment(2) = "0"
                                                    ll1MAS(i) = String.Join("*", potrebnasegment)
                                                Next
                                                atrB(8).TextString = String.Join("^", ll1MAS)
                                            Else
                                                If ll1MAS.Length = LLMAS.Length Then
                                                    For i = 0 To ll1MAS.Length - 1
                                                        Dim potrebnasegment As String() = ll1MAS(i).Split("*")
                                                        Dim chiselnasegment As String() = potrebnasegment(1).Split(";")
                                                        ' Each circuit's entry is matched to the segment at
                                                        ' the same position: the first "^" part of the load
                                                        ' goes to the first segment, and so on.
                                                        If LLMAS(i) = "0" Or LLMAS(i) = "" Then
                                                            potrebnasegment(1) = "0"
                                                            potrebnasegment(2) = "0"
                                                        Else
                                                            potrebnasegment(1) = LLMAS(i)
                                                            potrebnasegment(2) = CosMAS(i)
                                                        End If
                                                        Dim izmenennyisegment As String = ""
                                                        For j = 0 To potrebnasegment.Length - 1
                                                            If j = 0 Then
                                                                izmenennyisegment = potrebnasegment(j)
                                                            Else
                                                                izmenennyisegment = izmenennyisegment & "*" & potrebnasegment(j)
                                                            End If
                                                        Next
                                                        ll1MAS(i) = izmenennyisegment
                                                    Next
                                                    Dim izmenenniyll As String = ""
                                                    For i = 0 To ll1MAS.Length - 1
                                                        If i = 0 Then
                                                            izmenenniyll = ll1MAS(i)
                                                        Else
                                                            izmenenniyll = izmenenniyll & "^" & ll1MAS(i)
                                                        End If
                                                    Next
                                                    ll1 = izmenenniyll
                                                    atrB(8).TextString = ll1
                                                Else

                                                End If
                                            End If

                                        End If

                                    Catch ex As System.Exception

                                    End Try

                                Else

                                    Dim LMag As String = "0"
                                    Dim CosMag As String = "0"

                                    Dim ll1 As String = atrB(8).TextString
                                    If Электрика.DataGridView100.Item(18, sss).Value <> "" Then
                                        LMag = Электрика.DataGridView100.Item(18, sss).Value
                                        CosMag = Электрика.DataGridView100.Item(20, sss).Value
                                    End If

                                    atrB(10).TextString = LMag
                                    atrB(12).TextString = CosMag
                                    Try

                                        ' Example: after a removal, attribute 8 "3ф*5
                                        ' (3ф.);1*0,9*Y" becomes "1ф*0*0*Y", because the emptied
                                        ' column gives LMag "0".
                                        If ll1 <> "" And ll1 <> "0" Then

                                            Dim novaya As String = ""
                                            Dim potrebnasegment As String() = ll1.Split("*")
                                            potrebnasegment(1) = CStr(LMag)
                                            potrebnasegment(2) = CStr(CosMag)
                                            If LMag.Contains("3ф") = True Then
                                                potrebnasegment(0) = "3ф"
                                            Else
                                                potrebnasegment(0) = "1ф"
                                            End If

                                            For j = 0 To potrebnasegment.Length - 1
                                                If j = potrebnasegment.Length - 1 Then
                                                    novaya = novaya & potrebnasegment(j)
                                                Else
                                                    novaya = novaya & potrebnasegment(j) & "*"
                                                End If
                                            Next

                                            If novaya = "" Then
                                                novaya = "0"
                                            End If

                                            ll1 = novaya
                                            atrB(8).TextString = ll1

                                        End If

                                    Catch ex As System.Exception

                                    End Try

                                End If

                                Электрика.DataGridView100.Item(18, sss).ToolTipText = Электрика.DataGridView100.Item(18, sss).Value
                                Электрика.DataGridView100.Item(20, sss).ToolTipText = Электрика.DataGridView100.Item(20, sss).Value
                            End If

                        End If

                        ' The final refresh of the block for the second tab, after every attribute
                        ' or field write.
                        entObj.Update()

                    End If
                Catch ex As System.Exception

                End Try


            End If

            Try
                ' Confirmation toast, shown for 2000 with a height of 100. It appears even when an
                ' inner Try above caught an error, because only the outer Catch skips it.
                Dim frmMsg As ToastForm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                frmMsg.Height = rng.Next(100, 100)
                frmMsg.Show()

            Catch ex As System.Exception

            End Try


            Электрика.ELRASCHET()

            ' Closing comes last, after ELRASCHET; if that recalculation throws, the outer Catch
            ' leaves the dialog open with the toast already shown.
            Me.Close()

        Catch ex As System.Exception
        End Try
    End Sub

End Class
