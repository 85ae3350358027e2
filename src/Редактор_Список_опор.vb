' Lets the user pick, from a checked list of supports, which rows of Редактор.DataGridView1
' receive the span, wire and branch data now shown on the Спецификация form, and then writes the
' new values into the matching CAD block entities. MASOP maps each list index to a row of that
' grid. The Button1 handler first writes span strings to every checked row. Only if the editor's
' current row (Редактор.stroka) is checked does it rebuild that row's branch, wire-flag and
' IV-pole data and its block, and then copy part of that data to the other checked rows. Button2
' and Button3 check or uncheck every item, and the WndProc override snaps the form to screen edges
' while it is moved.
Imports System.Runtime.InteropServices

Public Class Редактор_Список_опор
    ''' <summary>
    ''' Snap threshold in pixels: a form edge within 10 pixels of a working-area edge is pulled onto
    ''' that edge.
    ''' </summary>
    Private Const DISTANCE As Integer = 10
    ''' <summary>
    ''' Inside WndProc a local constant of the same name (&amp;H46) shadows this one, so the message
    ''' test there compares against &amp;H46.
    ''' </summary>
    Private Const TopMostMsg As Integer = &H1000

    ''' <summary>
    ''' Intercepts WM_WINDOWPOSCHANGING (&amp;H46), whose LParam points to a WINDOWPOS structure.
    ''' Rewriting its x and y fields before the base handler runs changes where the window actually
    ''' lands. This snapping only happens while Первоначальная.OKNO is 1.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        Const TopMostMsg As Integer = &H46
        Dim workingRectangle As System.Drawing.Rectangle
        If m.Msg = TopMostMsg And Первоначальная.OKNO = 1 Then
            ' WINDOWPOS starts with two window handles, so skipping 2 * IntPtr.Size bytes reaches
            ' x, y, cx, cy, which line up with Rectangle's X, Y, Width and Height. The writes
            ' below use the same offset for X and that offset + 4 for Y.
            Dim rc = CType(Marshal.PtrToStructure(
                        IntPtr.Add(m.LParam, IntPtr.Size * 2),
                          GetType(Drawing.Rectangle)),
                              Drawing.Rectangle)
            ' Snapping targets the working area (the screen minus the taskbar) of the screen that
            ' holds most of the proposed rectangle, so it also works on a secondary monitor.
            workingRectangle = Screen.FromRectangle(rc).WorkingArea
            ' A position on no screen at all, such as the one proposed on minimize, is left as is.
            If Screen.FromRectangle(rc).Bounds.IntersectsWith(rc) Then
            ' rc is read once and never refreshed, so every test uses the proposed position. If a
            ' form is near both the left and right edges, the right-edge write comes later and
            ' wins. Example: area starting at 0 and rc.X = 7 gives 7 <= 10, so X becomes 0.
            If rc.X <= workingRectangle.Left + DISTANCE Then _
      Marshal.WriteInt32(m.LParam, IntPtr.Size * 2,
                         workingRectangle.Left)
            ' Example: working area 1920 wide starting at 0, form 322 wide, rc.X = 1595. The right
            ' edge 1917 is >= 1910, so X becomes 1920 - 322 = 1598 and the form sits flush right.
            If rc.X + rc.Width >=
      workingRectangle.Right - DISTANCE Then _
      Marshal.WriteInt32(m.LParam, IntPtr.Size * 2,
                         workingRectangle.Right - rc.Width)
            ' Same pair of tests for Y at offset + 4, and again the bottom test wins when both
            ' match. Example: working bottom 1040, form height 300, rc.Y = 735: 1035 >= 1030, so Y
            ' becomes 740.
            If rc.Y <= workingRectangle.Top + DISTANCE Then _
      Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4,
                         workingRectangle.Top)
            If rc.Y + rc.Height >=
      workingRectangle.Bottom - DISTANCE Then _
      Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4,
                         workingRectangle.Bottom - rc.Height)
            End If
        End If
        ' The base handler must still see every message, including the edited one, so that Windows
        ' applies the adjusted position.
        MyBase.WndProc(m)
    End Sub
    Private rng As New Random()
    ''' <summary>
    ''' Checks every item so that Button1 applies the data to all listed rows. Any error is ignored.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            Dim I As Integer
            For I = 0 To CheckedListBox1.Items.Count - 1
                CheckedListBox1.SetItemChecked(I, True)
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Unchecks every item. Any error is ignored.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Try
            Dim I As Integer
            For I = 0 To CheckedListBox1.Items.Count - 1
                CheckedListBox1.SetItemChecked(I, False)
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Holds, for each CheckedListBox1 index, the row number in Редактор.DataGridView1 that the
    ''' item stands for. It has 5001 entries (indices 0 to 5000). Nothing in this class writes it,
    ''' so it must be filled before Button1 is clicked.
    ''' </summary>
    Public MASOP(5000) As Integer
    ''' <summary>
    ''' Works in three stages: span data to all checked rows; branch, subscriber, wire-flag and
    ''' IV-pole data to the current row and its CAD block; then copies of part of that to other
    ''' checked rows whose type allows it. Every stage swallows its own errors, so the form still
    ''' closes at the end even when a stage fails part way.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            'перенесём то что есть с предыдущей строки
            Dim mp As String = "" 'материалы Пролёт 
            ' Collects column 3 of every Спецификация.DataGridView1 row, joined by "*". It ends up
            ' in the Tag of column 11 of each checked row.
            Dim mpg As String = "" 'материалы Пролёт 
            ' Four columns per Спецификация.DataGridView7 row, with fields and rows all joined by
            ' "*", so row boundaries are not marked. It goes into the Tag of column 13.
            Dim mvn As String = "" 'материалы Выносные настроки
            Try
                ' mp gets three fields per spec row, except that the first row's name is split
                ' into two base-grid fields. Example with three rows: row 0 matches a base row
                ' with column 1 "A" and column 11 "B", giving "A*B*x0*y0*". Then row 1 adds
                ' "n1*x1*y1*" and row 2 adds "n2*x2*y2", so there is no trailing "*".
                For he = 0 To Спецификация.DataGridView1.Rows.Count - 1
                    ' The first row always goes through the base-grid lookup, also when it is the
                    ' only row.
                    If he = Спецификация.DataGridView1.Rows.Count - 1 And he > 0 Then
                        mp = mp + Спецификация.DataGridView1.Item(0, he).Value + "*" + Спецификация.DataGridView1.Item(1, he).Value + "*" + Спецификация.DataGridView1.Item(2, he).Value
                    Else
                        If he = 0 Then
                            ' If no base row matches the first spec row, nothing is added for it,
                            ' and mp then starts with the second row's fields.
                            For she = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1
                                ' The base row matches when its column 1 and column 11, joined by
                                ' one space, equal spec column 0. Exit For keeps the first match
                                ' only.
                                If Первоначальная_База.DataGridView4.Item(1, she).Value + " " + Первоначальная_База.DataGridView4.Item(11, she).Value = Спецификация.DataGridView1.Item(0, he).Value Then
                                    ' The trailing "*" is left off when the first row is also the
                                    ' last one, so a one-row grid yields exactly four fields.
                                    mp = mp + Первоначальная_База.DataGridView4.Item(1, she).Value + "*" + Первоначальная_База.DataGridView4.Item(11, she).Value + "*" + Спецификация.DataGridView1.Item(1, he).Value + "*" + Спецификация.DataGridView1.Item(2, he).Value + If(he < Спецификация.DataGridView1.Rows.Count - 1, "*", "")
                                    Exit For
                                End If
                            Next
                        Else
                            ' Middle rows always end with "*", because the last row is handled
                            ' above without one.
                            mp = mp + Спецификация.DataGridView1.Item(0, he).Value + "*" + Спецификация.DataGridView1.Item(1, he).Value + "*" + Спецификация.DataGridView1.Item(2, he).Value + "*"
                        End If
                    End If

                    If he = 0 Then
                        ' Concatenating with "" turns an empty (Nothing) first cell into "", so
                        ' the later "+" joins work on a string.
                        mpg = Спецификация.DataGridView1.Item(3, he).Value & ""
                    Else
                        mpg = mpg + "*" + Спецификация.DataGridView1.Item(3, he).Value
                    End If
                Next
                Try
                    ' If every column 3 cell was empty, mpg holds only separators such as "**", so
                    ' it is reduced to "" and rows get no wire marks.
                    If mpg.Replace("*", "") = "" Then
                        mpg = ""
                    End If
                Catch ex As Exception
                End Try
                Try
                    For hi = 0 To Спецификация.DataGridView7.Rows.Count - 1
                        If hi = 0 Then
                            mvn = Спецификация.DataGridView7.Item(0, hi).Value + "*" + Спецификация.DataGridView7.Item(1, hi).Value + "*" + Спецификация.DataGridView7.Item(2, hi).Value + "*" + Спецификация.DataGridView7.Item(3, hi).Value
                        Else
                            mvn = mvn + "*" + Спецификация.DataGridView7.Item(0, hi).Value + "*" + Спецификация.DataGridView7.Item(1, hi).Value + "*" + Спецификация.DataGridView7.Item(2, hi).Value + "*" + Спецификация.DataGridView7.Item(3, hi).Value
                        End If
                    Next
                Catch ex As Exception
                End Try

                '++++++++++++++++++++++++++++
                Dim I As Integer
                ' Every checked item gets the same three strings, in the row that MASOP(I) names.
                ' All of this is in one Try, so an error on one row skips the rows after it but
                ' not the branch stage below.
                For I = 0 To CheckedListBox1.Items.Count - 1
                    If CheckedListBox1.GetItemChecked(I) = True Then
                        '.........................
                        Dim ras As Integer = MASOP(I)
                        Редактор.DataGridView1.Item(18, ras).Value = mp 'ЛЭП пролёт
                        Редактор.DataGridView1.Item(11, ras).Tag = mpg 'значки проволок
                        Редактор.DataGridView1.Item(13, ras).Tag = mvn 'Выносные настроки
                        '.........................
                    End If
                Next
                '++++++++++++++++++++++++++++
            Catch ex As Exception
            End Try

            '==================ПЕРЕНОС ответвлений==========================
            Try
                ' otvetv is split on "^" into one "*"-separated record per
                ' Спецификация.DataGridView2 row, and record yy is paired with grid row yy. There
                ' must be at least as many records as rows, each with at least three fields;
                ' otherwise an index error ends the whole branch stage.
                Dim otvetvot As String() = Спецификация.otvetv.ToString.Split("^")
                ' otv collects records of the three branch kinds (later column 19), oa collects
                ' all other records (column 21), and ko records that the current row was handled
                ' so the second pass runs.
                Dim otv As String = ""
                Dim oa As String = ""
                Dim ko As Integer = 0

                ' Only the checked item that points at Редактор.stroka is processed here. The
                ' other checked rows get copies in the pass after this loop.
                For i = 0 To CheckedListBox1.Items.Count - 1
                    If CheckedListBox1.GetItemChecked(i) Then
                        If MASOP(i) = Редактор.stroka Then
                            For yy = 0 To Спецификация.DataGridView2.Rows.Count - 1
                                'otvetvt
                                Dim oras As String() = otvetvot(yy).ToString.Split("*")
                                ' For the three branch kinds, fields 1 and 2 are rebuilt from the
                                ' grid. Records of any other kind go into oa unchanged.
                                If Спецификация.DataGridView2.Rows.Item(yy).Cells(0).Value = "Абонентское ответвление (1-фазное)" Or Спецификация.DataGridView2.Rows.Item(yy).Cells(0).Value = "Абонентское ответвление (3-фазное)" Or Спецификация.DataGridView2.Rows.Item(yy).Cells(0).Value = "Магистральное ответвление" Then
                                    Dim oll As String = ""
                                    ' With no phase chosen, field 1 becomes column 1 and column 4
                                    ' joined by ";" as they stand, so any phase suffix already in
                                    ' column 1 is kept.
                                    If Спецификация.ToolStripComboBox1.Text = "" Or Спецификация.ToolStripComboBox1.Text = Nothing Then
                                        oras(1) = Спецификация.DataGridView2.Item(1, yy).Value + ";" + Спецификация.DataGridView2.Item(4, yy).Value
                                    End If
                                    ' Each phase choice first strips all four known suffixes, so
                                    ' only the new one remains. Example: "X (3ф.)" with "1-фазное
                                    ' (фаза №2)" becomes "X (1ф.№2);" followed by column 4.
                                    If Спецификация.ToolStripComboBox1.Text = "1-фазное (фаза №1)" Then
                                        oras(1) = Спецификация.DataGridView2.Item(1, yy).Value.ToString.Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") + " (1ф.№1);" + Спецификация.DataGridView2.Item(4, yy).Value
                                    End If
                                    If Спецификация.ToolStripComboBox1.Text = "1-фазное (фаза №2)" Then
                                        oras(1) = Спецификация.DataGridView2.Item(1, yy).Value.ToString.Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") + " (1ф.№2);" + Спецификация.DataGridView2.Item(4, yy).Value
                                    End If
                                    If Спецификация.ToolStripComboBox1.Text = "1-фазное (фаза №3)" Then
                                        oras(1) = Спецификация.DataGridView2.Item(1, yy).Value.ToString.Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") + " (1ф.№3);" + Спецификация.DataGridView2.Item(4, yy).Value
                                    End If
                                    If Спецификация.ToolStripComboBox1.Text = "3-фазное" Then
                                        oras(1) = Спецификация.DataGridView2.Item(1, yy).Value.ToString.Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") + " (3ф.);" + Спецификация.DataGridView2.Item(4, yy).Value
                                    End If

                                    ' Field 2 is always replaced by column 2 of the grid, whatever
                                    ' phase is chosen.
                                    oras(2) = Спецификация.DataGridView2.Item(2, yy).Value

                                    ' Fields are joined again with "*", so any fields after index
                                    ' 2 are kept as they came from otvetv.
                                    For yyi = 0 To oras.Length - 1
                                        If yyi = oras.Length - 1 Then
                                            oll = oll + oras(yyi)
                                        Else
                                            oll = oll + oras(yyi) + "*"
                                        End If
                                    Next
                                    ' The "^" is left off only after the grid's last row,
                                    ' whichever list that row goes to, so the other list can end
                                    ' with "^". Example: row 0 a branch "X", row 1 a wire "Y"
                                    ' gives otv "X^" and oa "Y"; the trim below turns otv into
                                    ' "X".
                                    If yy = Спецификация.DataGridView2.Rows.Count - 1 Then
                                        otv = otv + oll
                                    Else
                                        otv = otv + oll + "^"
                                    End If
                                    'otvetvt
                                Else
                                    'otvetvg
                                    Dim oll As String = ""
                                    For yyi = 0 To oras.Length - 1
                                        If yyi = oras.Length - 1 Then
                                            oll = oll + oras(yyi)
                                        Else
                                            oll = oll + oras(yyi) + "*"
                                        End If
                                    Next
                                    If yy = Спецификация.DataGridView2.Rows.Count - 1 Then
                                        oa = oa + oll
                                    Else
                                        oa = oa + oll + "^"
                                    End If
                                    'otvetvg
                                End If
                            Next
                            ' An empty list is stored as "0". The flag code below treats "0" the
                            ' same as empty.
                            If otv = "" Then
                                otv = "0"
                            End If
                            If oa = "" Then
                                oa = "0"
                            End If
                            ' Removes the one dangling "^" described above. There can be at most
                            ' one, since only the last row omits it.
                            If otv.EndsWith("^") = True Then
                                otv = otv.Remove(otv.Length - 1, 1)
                            End If
                            If oa.EndsWith("^") = True Then
                                oa = oa.Remove(oa.Length - 1, 1)
                            End If

                            Редактор.DataGridView1.Item(19, Редактор.stroka).Value = otv
                            Редактор.DataGridView1.Item(21, Редактор.stroka).Value = oa

                            Try
                                ' When VID is 0, column 19 is overwritten in the subscriber
                                ' format, so the otv written above is replaced. The format is
                                ' "Абоненты]*", ToolStripComboBox2's index, "*",
                                ' ToolStripTextBox2, "*", ToolStripComboBox4's text, "^", then the
                                ' DataGridView5 records.
                                If Спецификация.VID = 0 Then
                                    Dim mmas As String = ""
                                    For yyr = 0 To Спецификация.DataGridView5.Rows.Count - 1
                                        If yyr = 0 Then
                                            ' Each DataGridView5 row gives seven "#"-separated
                                            ' fields: values of columns 0, 1, 6, 7, 10 and 11,
                                            ' plus the Tag of column 17. Rows are joined by "^".
                                            mmas = Спецификация.DataGridView5.Item(0, yyr).Value + "#" + Спецификация.DataGridView5.Item(1, yyr).Value + "#" + Спецификация.DataGridView5.Item(6, yyr).Value + "#" + Спецификация.DataGridView5.Item(7, yyr).Value + "#" + Спецификация.DataGridView5.Item(10, yyr).Value + "#" + Спецификация.DataGridView5.Item(11, yyr).Value + "#" + Спецификация.DataGridView5.Item(17, yyr).Tag
                                        Else
                                            mmas = mmas + "^" + Спецификация.DataGridView5.Item(0, yyr).Value + "#" + Спецификация.DataGridView5.Item(1, yyr).Value + "#" + Спецификация.DataGridView5.Item(6, yyr).Value + "#" + Спецификация.DataGridView5.Item(7, yyr).Value + "#" + Спецификация.DataGridView5.Item(10, yyr).Value + "#" + Спецификация.DataGridView5.Item(11, yyr).Value + "#" + Спецификация.DataGridView5.Item(17, yyr).Tag
                                        End If
                                    Next
                                    Редактор.DataGridView1.Item(19, Редактор.stroka).Value = "Абоненты]*" + "" + CStr(Спецификация.ToolStripComboBox2.SelectedIndex) + "*" + Спецификация.ToolStripTextBox2.Text + "*" + Спецификация.ToolStripComboBox4.Text + "^" + mmas
                                End If
                            Catch ex As Exception
                            End Try

                            '+++++++++++++++++++++++++++ПОЧИСТИТЬ ни че ЗАДЕЙСТВОВАННЫЕ
                            Редактор.koff = 0
                            ' Columns 30 to 39 are flags rebuilt from the wire string in column
                            ' 21. They are rebuilt while Редактор.koff is 0, and koff is set back
                            ' to 1 afterwards, even when this block fails.
                            Try
                                Редактор.DataGridView1.Item(30, Редактор.stroka).Value = False
                                Редактор.DataGridView1.Item(31, Редактор.stroka).Value = False
                                Редактор.DataGridView1.Item(32, Редактор.stroka).Value = False
                                Редактор.DataGridView1.Item(33, Редактор.stroka).Value = False
                                Редактор.DataGridView1.Item(34, Редактор.stroka).Value = False
                                Редактор.DataGridView1.Item(35, Редактор.stroka).Value = False
                                Редактор.DataGridView1.Item(36, Редактор.stroka).Value = False
                                Редактор.DataGridView1.Item(37, Редактор.stroka).Value = False
                                Редактор.DataGridView1.Item(38, Редактор.stroka).Value = False
                                Редактор.DataGridView1.Item(39, Редактор.stroka).Value = False
                                ' An empty or "0" wire list means no wires, so every flag stays
                                ' False.
                                If Редактор.DataGridView1.Item(21, Редактор.stroka).Value <> "" And Редактор.DataGridView1.Item(21, Редактор.stroka).Value <> "0" Then
                                    Dim li2 As String = Редактор.DataGridView1.Item(21, Редактор.stroka).Value.ToString
                                    Dim li3 As String() = li2.Split("^")
                                    For li4 = 0 To li3.Length - 1
                                        ' Matching is by substring anywhere in the piece: "1]" to
                                        ' "9]" set columns 30 to 38 and "10]" sets 39. "10]" does
                                        ' not contain "1]", but, for example, "12]" contains "2]"
                                        ' and also sets column 31.
                                        If li3(li4).Contains("1]") = True Then Редактор.DataGridView1.Item(30, Редактор.stroka).Value = True
                                        If li3(li4).Contains("2]") = True Then Редактор.DataGridView1.Item(31, Редактор.stroka).Value = True
                                        If li3(li4).Contains("3]") = True Then Редактор.DataGridView1.Item(32, Редактор.stroka).Value = True
                                        If li3(li4).Contains("4]") = True Then Редактор.DataGridView1.Item(33, Редактор.stroka).Value = True
                                        If li3(li4).Contains("5]") = True Then Редактор.DataGridView1.Item(34, Редактор.stroka).Value = True
                                        If li3(li4).Contains("6]") = True Then Редактор.DataGridView1.Item(35, Редактор.stroka).Value = True
                                        If li3(li4).Contains("7]") = True Then Редактор.DataGridView1.Item(36, Редактор.stroka).Value = True
                                        If li3(li4).Contains("8]") = True Then Редактор.DataGridView1.Item(37, Редактор.stroka).Value = True
                                        If li3(li4).Contains("9]") = True Then Редактор.DataGridView1.Item(38, Редактор.stroka).Value = True
                                        If li3(li4).Contains("10]") = True Then Редактор.DataGridView1.Item(39, Редактор.stroka).Value = True

                                        ' "20]" sets the same two columns as "6]" and "8]".
                                        If li3(li4).Contains("20]") = True Then
                                            Редактор.DataGridView1.Item(35, Редактор.stroka).Value = True
                                            Редактор.DataGridView1.Item(37, Редактор.stroka).Value = True
                                        End If
                                    Next
                                End If
                            Catch ex As Exception
                            End Try
                            Редактор.koff = 1
                            '*********************************
                            'пролёты IV-го ПОЛЮСА IV-го ПОЛЮСА
                            'пролёты IV-го
                            Try
                                Спецификация.DataGridView4.CurrentCell = Nothing
                                Спецификация.DataGridView4.ClearSelection()
                                ' Columns from index 5 on hold per-span values. Empty cells,
                                ' including unset ones (which VB compares equal to ""), become
                                ' "0", so every slot in the joined string has a value.
                                For ro3 = 5 To Спецификация.DataGridView4.ColumnCount - 1
                                    For ro2 = 0 To Спецификация.DataGridView4.RowCount - 1
                                        If Спецификация.DataGridView4.Item(ro3, ro2).Value = "" Then
                                            Спецификация.DataGridView4.Item(ro3, ro2).Value = "0"
                                        End If
                                    Next
                                Next

                                Dim pr As String = ""
                                ' Builds one "^"-separated record per column from index 5 on: the
                                ' header text, then for each row its column 0, this column's value
                                ' and column 2, all joined by "*". Example: header "П1" with rows
                                ' (A, 3, x) and (B, 0, y) gives "П1*A*3*x*B*0*y". The result goes
                                ' to the Tag of column 19 while Редактор.POSLKOF is 1. POSLKOF is
                                ' reset to 0 after the Try as well, so a failure cannot leave it
                                ' at 1.
                                For ro = 5 To Спецификация.DataGridView4.ColumnCount - 1
                                    Dim prs As String = Спецификация.DataGridView4.Columns(ro).HeaderText
                                    For ro1 = 0 To Спецификация.DataGridView4.RowCount - 1
                                        prs = prs + "*" + Спецификация.DataGridView4.Item(0, ro1).Value + "*" + Спецификация.DataGridView4.Item(ro, ro1).Value + "*" + Спецификация.DataGridView4.Item(2, ro1).Value
                                    Next
                                    If pr = "" Then
                                        pr = prs
                                    Else
                                        pr = pr + "^" + prs
                                    End If
                                Next

                                Редактор.POSLKOF = 1
                                Редактор.DataGridView1.Item(19, Редактор.stroka).Tag = pr
                                Редактор.POSLKOF = 0
                            Catch ex As Exception
                            End Try
                            Редактор.POSLKOF = 0
                            '*********************************
                            Try
                                Dim d As Object = Nothing
                                ' Column 0 of the row holds the handle of the CAD entity, and
                                ' Activdoc.HandleToObject turns that handle into the entity
                                ' object.
                                d = Редактор.Activdoc.HandleToObject(Редактор.DataGridView1.Item(0, Редактор.stroka).Value)
                                ' The Tag of column 0 names the block kind. A 2023 block goes
                                ' through slot 501 of Form1.masBLOCK2023: InfoBLOCK2023 loads the
                                ' block into the slot, selected fields are overwritten from the
                                ' row, and SOHRAN2023 writes the slot back to the block. Loading
                                ' first keeps the fields that are not set here.
                                If Редактор.DataGridView1.Item(0, Редактор.stroka).Tag = "Блок_ЛЭП_ПРО_Опора2023" Then
                                    Try
                                        Form1.InfoBLOCK2023(d, 501)
                                        Form1.masBLOCK2023(501, 7) = Редактор.DataGridView1.Item(18, Редактор.stroka).Value 'ЛЭП пролёт
                                        Form1.masBLOCK2023(501, 40) = Редактор.DataGridView1.Item(19, Редактор.stroka).Value 'ответвления
                                        Form1.masBLOCK2023(501, 18) = Редактор.DataGridView1.Item(13, Редактор.stroka).Tag 'ВыносныенастройкиОДИН
                                        Form1.masBLOCK2023(501, 16) = Редактор.DataGridView1.Item(21, Редактор.stroka).Value 'Проволоки
                                        Form1.masBLOCK2023(501, 37) = Редактор.DataGridView1.Item(24, Редактор.stroka).Value 'Материал-опоры
                                        Form1.masBLOCK2023(501, 19) = Редактор.DataGridView1.Item(11, Редактор.stroka).Tag
                                        Form1.masBLOCK2023(501, 17) = Редактор.DataGridView1.Item(19, Редактор.stroka).Tag
                                        Form1.SOHRAN2023(d, 501)
                                    Catch ex As Exception
                                    End Try
                                Else
                                    ' Other blocks are updated through their attribute array by
                                    ' index. att(17) and att(16) have their own Try, so a block
                                    ' with fewer attributes still gets the writes that follow.
                                    Dim att = d.GetAttributes
                                    Try
                                        att(17).TextString = Редактор.DataGridView1.Item(11, Редактор.stroka).Tag
                                        att(16).TextString = Редактор.DataGridView1.Item(13, Редактор.stroka).Tag
                                    Catch ex As Exception
                                    End Try
                                    ' The AutoCAD and NanoCAD/BricsCAD branches write the same
                                    ' indices: 11 from column 24, 6 from column 7, 7 from spans
                                    ' (column 18), 8 from branches (column 19), 9 from wires
                                    ' (column 21) and 13 from the IV-pole spans (Tag of column
                                    ' 19). For any other progIDstr none of these are written.
                                    If Редактор.progIDstr = "AutoCAD.Application" Then
                                        att(11).TextString = Редактор.DataGridView1.Item(24, Редактор.stroka).Value
                                        att(6).TextString = Редактор.DataGridView1.Item(7, Редактор.stroka).Value
                                        att(7).TextString = Редактор.DataGridView1.Item(18, Редактор.stroka).Value
                                        att(8).TextString = Редактор.DataGridView1.Item(19, Редактор.stroka).Value
                                        att(9).TextString = Редактор.DataGridView1.Item(21, Редактор.stroka).Value
                                        att(13).TextString = Редактор.DataGridView1.Item(19, Редактор.stroka).Tag
                                    End If
                                    If Редактор.progIDstr = "NanoCAD.Application" Or Редактор.progIDstr = "BricscadApp.AcadApplication" Then
                                        att(11).TextString = Редактор.DataGridView1.Item(24, Редактор.stroka).Value
                                        att(6).TextString = Редактор.DataGridView1.Item(7, Редактор.stroka).Value
                                        att(7).TextString = Редактор.DataGridView1.Item(18, Редактор.stroka).Value
                                        att(8).TextString = Редактор.DataGridView1.Item(19, Редактор.stroka).Value
                                        att(9).TextString = Редактор.DataGridView1.Item(21, Редактор.stroka).Value
                                        att(13).TextString = Редактор.DataGridView1.Item(19, Редактор.stroka).Tag
                                    End If

                                    Try
                                        ' Takes the first record in column 19 whose kind is "1ф",
                                        ' "3ф" or "3м" and writes its fields 1 and 2. BricsCAD
                                        ' puts field 2 in att(5) instead of att(12). In the
                                        ' subscriber format the first piece begins with
                                        ' "Абоненты]", so it never matches.
                                        Dim o1 As String = Редактор.DataGridView1.Item(19, Редактор.stroka).Value.ToString
                                        Dim o2 As String() = o1.Split("^")
                                        For o3 = 0 To o2.Length - 1
                                            Dim o4 As String() = o2(o3).ToString.Split("*")
                                            If o4(0) = "1ф" Or o4(0) = "3ф" Or o4(0) = "3м" Then
                                                If Редактор.progIDstr = "AutoCAD.Application" Or Редактор.progIDstr = "NanoCAD.Application" Then
                                                    att(10).TextString = o4(1)
                                                    att(12).TextString = o4(2)
                                                End If
                                                If Редактор.progIDstr = "BricscadApp.AcadApplication" Then
                                                    att(10).TextString = o4(1)
                                                    att(5).TextString = o4(2)
                                                End If
                                                Exit For
                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try
                                End If
                                ' Update redraws the entity with its new attributes. An error
                                ' anywhere earlier in this Try skips it.
                                d.Update()
                            Catch ex As Exception
                            End Try
                            ' Set only after the current row was processed, so the second pass can
                            ' copy its results.
                            ko = 1
                        End If
                    End If
                Next

                ' The second pass only runs when the current row was checked, because it copies oa
                ' and the current row's column 19 data to the other checked rows.
                If ko = 1 Then
                    For i = 0 To CheckedListBox1.Items.Count - 1
                        If CheckedListBox1.GetItemChecked(i) Then
                            Dim ras As Integer = MASOP(i)
                            ' The current row was already updated above, so it is skipped here.
                            If ras <> Редактор.stroka Then

                                Dim var3 As Double = 0
                                ' The rows excluded depend on the block kind of the current row,
                                ' not of the target. With a 2023 block, only targets whose column
                                ' 25 is "Основная трасса" get data. Otherwise only targets marked
                                ' "3. Ответвление" are skipped.
                                If Редактор.DataGridView1.Item(0, Редактор.stroka).Tag = "Блок_ЛЭП_ПРО_Опора2023" Then
                                    If Редактор.DataGridView1.Item(25, ras).Value <> "Основная трасса" Then
                                        var3 = 1
                                    End If
                                Else
                                    If Редактор.DataGridView1.Item(25, ras).Value = "3. Ответвление" Then
                                        var3 = 1
                                    End If
                                End If

                                ' For an accepted target, the current cell moves to column 17 of
                                ' that row and column 21 gets oa while koff is 1. Column 19's
                                ' value is copied only when the current row holds the subscriber
                                ' format, so a plain branch list stays the target's own. The Tag
                                ' of column 19 is always copied, with POSLKOF at 1.
                                If var3 = 0 Then
                                    Редактор.DataGridView1.CurrentCell = Редактор.DataGridView1.Item(17, ras)
                                    Редактор.koff = 1
                                    Редактор.DataGridView1.Item(21, ras).Value = oa
                                    If Редактор.DataGridView1.Item(19, Редактор.stroka).Value.ToString.StartsWith("Абоненты]*") = True Then
                                        Редактор.DataGridView1.Item(19, ras).Value = Редактор.DataGridView1.Item(19, Редактор.stroka).Value
                                    End If
                                    Редактор.POSLKOF = 1
                                    Редактор.DataGridView1.Item(19, ras).Tag = Редактор.DataGridView1.Item(19, Редактор.stroka).Tag
                                    Редактор.POSLKOF = 0
                                    Редактор.koff = 0
                                    '*****************************
                                    Try
                                        Редактор.DataGridView1.Item(30, ras).Value = False
                                        Редактор.DataGridView1.Item(31, ras).Value = False
                                        Редактор.DataGridView1.Item(32, ras).Value = False
                                        Редактор.DataGridView1.Item(33, ras).Value = False
                                        Редактор.DataGridView1.Item(34, ras).Value = False
                                        Редактор.DataGridView1.Item(35, ras).Value = False
                                        Редактор.DataGridView1.Item(36, ras).Value = False
                                        Редактор.DataGridView1.Item(37, ras).Value = False
                                        Редактор.DataGridView1.Item(38, ras).Value = False
                                        Редактор.DataGridView1.Item(39, ras).Value = False
                                        ' As in the current-row pass, "20]" sets columns 35 and
                                        ' 37.
                                        If Редактор.DataGridView1.Item(21, ras).Value <> "" And Редактор.DataGridView1.Item(21, ras).Value <> "0" Then
                                            ' Same flag rebuild as for the current row, applied to
                                            ' the target's newly copied wire string.
                                            Dim li2 As String = Редактор.DataGridView1.Item(21, ras).Value.ToString
                                            Dim li3 As String() = li2.Split("^")
                                            For li4 = 0 To li3.Length - 1
                                                If li3(li4).Contains("1]") = True Then Редактор.DataGridView1.Item(30, ras).Value = True
                                                If li3(li4).Contains("2]") = True Then Редактор.DataGridView1.Item(31, ras).Value = True
                                                If li3(li4).Contains("3]") = True Then Редактор.DataGridView1.Item(32, ras).Value = True
                                                If li3(li4).Contains("4]") = True Then Редактор.DataGridView1.Item(33, ras).Value = True
                                                If li3(li4).Contains("5]") = True Then Редактор.DataGridView1.Item(34, ras).Value = True
                                                If li3(li4).Contains("6]") = True Then Редактор.DataGridView1.Item(35, ras).Value = True
                                                If li3(li4).Contains("7]") = True Then Редактор.DataGridView1.Item(36, ras).Value = True
                                                If li3(li4).Contains("8]") = True Then Редактор.DataGridView1.Item(37, ras).Value = True
                                                If li3(li4).Contains("9]") = True Then Редактор.DataGridView1.Item(38, ras).Value = True
                                                If li3(li4).Contains("10]") = True Then Редактор.DataGridView1.Item(39, ras).Value = True
                                                If li3(li4).Contains("20]") = True Then
                                                    Редактор.DataGridView1.Item(35, ras).Value = True
                                                    Редактор.DataGridView1.Item(37, ras).Value = True
                                                End If
                                            Next
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    Редактор.koff = 1
                                    '*****************************
                                    Try
                                        Dim d As Object = Nothing
                                        ' Uses the target's own handle. The 2023 test on the next
                                        ' line looks at the target's Tag, unlike the var3 test
                                        ' above, which used the current row's.
                                        d = Редактор.Activdoc.HandleToObject(Редактор.DataGridView1.Item(0, ras).Value)
                                        If Редактор.DataGridView1.Item(0, ras).Tag = "Блок_ЛЭП_ПРО_Опора2023" Then
                                            Try
                                                ' Loading the target block into slot 501 first
                                                ' replaces whatever the current-row pass left in
                                                ' that slot.
                                                Form1.InfoBLOCK2023(d, 501)
                                                ' For a 2023 block, masBLOCK2023 is filled from the
                                                ' target row (ras), as the attributes below are;
                                                ' column 24 stays the target's own.
                                                Form1.masBLOCK2023(501, 7) = Редактор.DataGridView1.Item(18, ras).Value 'ЛЭП пролёт
                                                Form1.masBLOCK2023(501, 40) = Редактор.DataGridView1.Item(19, ras).Value 'ответвления
                                                Form1.masBLOCK2023(501, 18) = Редактор.DataGridView1.Item(13, ras).Tag 'ВыносныенастройкиОДИН
                                                Form1.masBLOCK2023(501, 16) = Редактор.DataGridView1.Item(21, ras).Value 'Проволоки
                                                Form1.masBLOCK2023(501, 37) = Редактор.DataGridView1.Item(24, ras).Value 'Материал-опоры
                                                Form1.masBLOCK2023(501, 19) = Редактор.DataGridView1.Item(11, ras).Tag
                                                Form1.masBLOCK2023(501, 17) = Редактор.DataGridView1.Item(19, ras).Tag
                                                Form1.SOHRAN2023(d, 501)
                                            Catch ex As Exception
                                            End Try
                                        Else
                                            ' Like the 2023 branch above, these attributes are
                                            ' read from the target row. Columns 18, 11 Tag and 13
                                            ' Tag were copied into it in the first pass; columns
                                            ' 24 and 7 stay the target's own.
                                            Dim att = d.GetAttributes
                                            Try
                                                ' att(17) and att(16) have their own Try, as in the
                                                ' first pass, so a block without them still gets the
                                                ' remaining writes.
                                                att(17).TextString = Редактор.DataGridView1.Item(11, ras).Tag
                                                att(16).TextString = Редактор.DataGridView1.Item(13, ras).Tag
                                            Catch ex As Exception
                                            End Try
                                            ' Same index mapping as for the current row, filled
                                            ' from the target row's cells.
                                            If Редактор.progIDstr = "AutoCAD.Application" Then
                                                att(11).TextString = Редактор.DataGridView1.Item(24, ras).Value
                                                att(6).TextString = Редактор.DataGridView1.Item(7, ras).Value
                                                att(7).TextString = Редактор.DataGridView1.Item(18, ras).Value
                                                att(8).TextString = Редактор.DataGridView1.Item(19, ras).Value
                                                att(9).TextString = Редактор.DataGridView1.Item(21, ras).Value
                                                att(13).TextString = Редактор.DataGridView1.Item(19, ras).Tag
                                            End If
                                            If Редактор.progIDstr = "NanoCAD.Application" Or Редактор.progIDstr = "BricscadApp.AcadApplication" Then
                                                att(11).TextString = Редактор.DataGridView1.Item(24, ras).Value
                                                att(6).TextString = Редактор.DataGridView1.Item(7, ras).Value
                                                att(7).TextString = Редактор.DataGridView1.Item(18, ras).Value
                                                att(8).TextString = Редактор.DataGridView1.Item(19, ras).Value
                                                att(9).TextString = Редактор.DataGridView1.Item(21, ras).Value
                                                att(13).TextString = Редактор.DataGridView1.Item(19, ras).Tag
                                            End If

                                            Try
                                                ' The first-branch lookup reads the target's column
                                                ' 19, which is either the target's own earlier value
                                                ' or the copied subscriber string. The subscriber
                                                ' string never matches, so att(10) is then left as
                                                ' it was.
                                                Dim o1 As String = Редактор.DataGridView1.Item(19, ras).Value.ToString
                                                Dim o2 As String() = o1.Split("^")
                                                For o3 = 0 To o2.Length - 1
                                                    Dim o4 As String() = o2(o3).ToString.Split("*")
                                                    If o4(0) = "1ф" Or o4(0) = "3ф" Or o4(0) = "3м" Then
                                                        If Редактор.progIDstr = "AutoCAD.Application" Or Редактор.progIDstr = "NanoCAD.Application" Then
                                                            att(10).TextString = o4(1)
                                                            att(12).TextString = o4(2)
                                                        End If
                                                        If Редактор.progIDstr = "BricscadApp.AcadApplication" Then
                                                            att(10).TextString = o4(1)
                                                            att(5).TextString = o4(2)
                                                        End If
                                                        Exit For
                                                    End If
                                                Next
                                            Catch ex As Exception
                                            End Try
                                        End If
                                        ' Redraws the target entity. An error while resolving or
                                        ' writing skips only this target, and the loop moves on to
                                        ' the next checked row.
                                        d.Update()
                                    Catch ex As Exception
                                    End Try
                                End If
                            End If
                        End If
                    Next
                End If
            Catch ex As Exception
            End Try
            '=================================================

            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

End Class
