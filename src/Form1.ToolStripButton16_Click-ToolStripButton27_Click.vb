' Event handlers on Form1 that open and prepare the forms Подбор_аналогов, Быстро, Пересечение and
' Каталог, show or hide option controls, and copy choices into shared fields (Razmer, Razmer1,
' Ugol15, UgolGr, KOFvinoska) that other code reads. Two combo handlers widen or narrow their
' combo box by ALink_INTEGER and use Razmer or Razmer1 to remember whether that change is already
' applied. ToolStripButton25 sets Пересечение.VID and PROEKT, fills its grid from svoistva(23),
' and only then shows it and disables Form1. Every handler except the key filters wraps its body
' in Try with an empty Catch, so an exception ends that handler silently.
Imports Newtonsoft.Json
Imports System.Data.SqlServerCe
Imports System.Management
Imports System.Data.OleDb
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports Microsoft.Win32


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripButton16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton16.Click
        Try

            ' When the window is minimized, the click only maximizes it and exits, so a form that
            ' is already open keeps the lists it has.
            If Подбор_аналогов.WindowState = FormWindowState.Minimized Then Подбор_аналогов.WindowState = FormWindowState.Maximized : Exit Sub
            ' The lists are rebuilt only while the form is hidden; a form that is visible and not
            ' minimized is left untouched.
            If Not Подбор_аналогов.Visible Then
                Подбор_аналогов.ComboBox2.Items.Clear()
                Подбор_аналогов.ToolStripComboBox1.Items.Clear()
                Подбор_аналогов.ToolStripComboBox2.Items.Clear()
                Подбор_аналогов.ToolStripComboBox7.Items.Clear()
                Подбор_аналогов.ComboBox2.Items.Add("Все производители!")
                Подбор_аналогов.ComboBox2.Items.Add("Производитель не указан!")
                ' Each DISTANCE cell of DataGridView2 is added once: ComboBox2.Contains is the
                ' duplicate check, and empty or Nothing cells are skipped. ComboBox2 already holds
                ' the two header items, so a cell equal to either header text is also skipped. The
                ' other lists get values only when ComboBox2 accepts them, so all of them keep the
                ' same order. Example: cells A, "", A, B give ComboBox2 the two headers, then A
                ' and B, and give ToolStripComboBox1 just A and B.
                For J = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                    If Not (Подбор_аналогов.ComboBox2.Items.Contains(Первоначальная_База.DataGridView2(DISTANCE, J).Value)) _
                        And (Первоначальная_База.DataGridView2(DISTANCE, J).Value <> "") _
                        And (Первоначальная_База.DataGridView2(DISTANCE, J).Value <> Nothing) Then
                        Подбор_аналогов.ComboBox2.Items.Add(Первоначальная_База.DataGridView2(DISTANCE, J).Value)
                        Подбор_аналогов.ToolStripComboBox1.Items.Add(Первоначальная_База.DataGridView2(DISTANCE, J).Value)
                        Подбор_аналогов.ToolStripComboBox7.Items.Add(Первоначальная_База.DataGridView2(DISTANCE, J).Value)
                        ' ToolStripComboBox2 receives the same values except the two literals
                        ' "НИЛЕД" and "ВК".
                        If (Первоначальная_База.DataGridView2(DISTANCE, J).Value <> "НИЛЕД") And (Первоначальная_База.DataGridView2(DISTANCE, J).Value <> "ВК") Then Подбор_аналогов.ToolStripComboBox2.Items.Add(Первоначальная_База.DataGridView2(DISTANCE, J).Value)
                    End If
                Next
                'ТОЛЬКО ДЛЯ ЗАГОЛОВКОВ
                Подбор_аналогов.Label3.Text = ""
                Подбор_аналогов.Label6.Text = ""

                Подбор_аналогов.ComboBox2.Text = "Все производители!"

                Подбор_аналогов.Show()
                Подбор_аналогов.WindowState = FormWindowState.Maximized
                Подбор_аналогов.ComboBox2.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Shows Быстро first and then sets Svoistva to 1, so a Load handler on Быстро runs before that
    ''' assignment.
    ''' </summary>
    Private Sub ToolStripMenuItem48_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem48.Click
        Try
            Быстро.Show()
            Быстро.Svoistva = 1

        Catch ex As Exception

        End Try
    End Sub

    Private Sub CheckBox9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox9.CheckedChanged
        Try
            ' While progIDstr equals "BricscadApp.AcadApplication", CheckBox9 cannot stay
            ' unchecked. Re-checking it raises CheckedChanged again, but that second pass finds
            ' Checked True and does nothing more.
            If progIDstr = "BricscadApp.AcadApplication" Then
                If CheckBox9.Checked = False Then
                    CheckBox9.Checked = True
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Razmer remembers which index was last applied (0, 1 or 2). Only index 2 widens ComboBox2 by
    ''' ALink_INTEGER, and leaving 2 for 0 or 1 narrows it back. Example: width W, choosing 2 gives
    ''' W+ALink_INTEGER and Razmer 2; choosing 2 again changes nothing; choosing 0 returns to W with
    ''' Razmer 0. The height is always reset to 23.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        Try
            If ComboBox2.SelectedIndex = 0 Then
                Label3.Text = "L="
                Label3.Visible = True
                Label24.Visible = True
                TextBox12.Visible = True
                ' Exit Sub skips nothing that could run, because the later blocks test other
                ' indexes.
                If Razmer = 2 Then ComboBox2.Size = New System.Drawing.Size(ComboBox2.Size.Width - ALink_INTEGER, 23) : Razmer = 0 : Exit Sub
                Razmer = 0

            End If
            If ComboBox2.SelectedIndex = 1 Then
                Label3.Text = "D="
                Label3.Visible = True
                Label24.Visible = True
                TextBox12.Visible = True
                If Razmer = 2 Then ComboBox2.Size = New System.Drawing.Size(ComboBox2.Size.Width - ALink_INTEGER, 23) : Razmer = 1 : Exit Sub
                Razmer = 1

            End If
            ' Index 2 hides the value label and TextBox12. Index 0 shows them with the caption
            ' "L=", and index 1 with "D=".
            If ComboBox2.SelectedIndex = 2 Then
                Label3.Visible = False
                Label24.Visible = False
                TextBox12.Visible = False
                If Razmer = 2 Then Exit Sub
                ComboBox2.Size = New System.Drawing.Size(ComboBox2.Size.Width + ALink_INTEGER, 23)
                Razmer = 2
            End If

        Catch ex As Exception

        End Try
    End Sub


    Private Sub TextBox12_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox12.KeyPress
        ' Only digits, comma, dot and Backspace get through; any other keystroke is marked handled
        ' and discarded.
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub TextBox12_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox12.TextChanged
        Try

            ' The caret position is saved first because assigning Text moves the caret. The
            ' replacement keeps the length the same, so the saved index stays valid. The
            ' assignment raises TextChanged again, but that pass finds no dot and ends. Example:
            ' "1.5" becomes "1,5" with the caret unchanged.
            Dim selectionStartNew As Integer = TextBox12.SelectionStart
            If TextBox12.Text.Contains(".") Then
                TextBox12.Text = TextBox12.Text.Replace(".", ",")
                TextBox12.SelectionStart = selectionStartNew
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Razmer1 works like Razmer in reverse: index 0 hides the span controls and widens ComboBox7
    ''' only if it was narrowed, and any higher index narrows it once.
    ''' </summary>
    Private Sub ComboBox7_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox7.SelectedIndexChanged
        Try
            If ComboBox7.SelectedIndex = 0 Then
                Label26.Visible = False
                Label27.Visible = False
                TextBox10.Visible = False
                Button10.Visible = False
                If Razmer1 <> 0 Then ComboBox7.Size = New System.Drawing.Size(ComboBox7.Size.Width + ALink_INTEGER, 23)

                Razmer1 = 0

            End If

            If ComboBox7.SelectedIndex > 0 Then
                Button10.Visible = True
                ' A nonzero DLINAPROLET(13) is shown directly as "L=<value> м". Otherwise the
                ' button reads "НЕ уст-о!" if any of entries 0 to 9 or DISTANCE is zero, and
                ' "Разные!" if none is.
                If DLINAPROLET(13) = 0 Then
                    If DLINAPROLET(0) = 0 Or DLINAPROLET(1) = 0 Or _
                        DLINAPROLET(2) = 0 Or DLINAPROLET(3) = 0 Or _
                        DLINAPROLET(4) = 0 Or DLINAPROLET(5) = 0 Or _
                        DLINAPROLET(6) = 0 Or DLINAPROLET(7) = 0 Or _
                        DLINAPROLET(8) = 0 Or DLINAPROLET(9) = 0 Or _
                        DLINAPROLET(DISTANCE) = 0 Then
                        Button10.Text = "НЕ уст-о!"
                    Else
                        Button10.Text = "Разные!"
                    End If
                Else


                    Button10.Text = "L=" & DLINAPROLET(13) & " м"
                End If

                If Razmer1 = 0 Then ComboBox7.Size = New System.Drawing.Size(ComboBox7.Size.Width - ALink_INTEGER, 23)

                Razmer1 = 1

            End If


        Catch ex As Exception

        End Try
    End Sub

    Private Sub ComboBox11_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox11.SelectedIndexChanged
        Try
            ' Index 0 disables the angle input and clears Ugol15. Any other index enables it, sets
            ' Ugol15 to 1, and copies the current text into UgolGr so the value is current without
            ' waiting for an edit.
            If ComboBox11.SelectedIndex = 0 Then
                Label28.Enabled = False
                Label29.Enabled = False
                TextBox11.Enabled = False
                Ugol15 = 0
            Else
                Label28.Enabled = True
                Label29.Enabled = True
                TextBox11.Enabled = True
                Ugol15 = 1
                UgolGr = TextBox11.Text

            End If
        Catch ex As Exception

        End Try
    End Sub


    Private Sub TextBox11_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox11.KeyPress
        ' Digits, minus and Backspace get through; the minus is accepted at any position.
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "-" Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub TextBox11_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox11.TextChanged
        Try

            ' Empty text becomes "0", so UgolGr never gets an empty string from here. The
            ' assignment raises this handler again, and that pass stores "0". UgolGr is updated
            ' whether or not Ugol15 is set.
            If TextBox11.Text = "" Then TextBox11.Text = "0"
            UgolGr = TextBox11.Text
        Catch ex As Exception

        End Try
    End Sub


    Private Sub ComboBox10_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox10.SelectedIndexChanged
        Try
            ' Indexes 0, 1 and 2 map to the strings "0", "1" and "2". Any other index, including
            ' -1, leaves KOFvinoska unchanged.
            If ComboBox10.SelectedIndex = 0 Then
                KOFvinoska = "0"

            End If
            If ComboBox10.SelectedIndex = 1 Then
                KOFvinoska = "1"

            End If

            If ComboBox10.SelectedIndex = 2 Then
                KOFvinoska = "2"

            End If

        Catch ex As Exception

        End Try
    End Sub


    Private Sub ToolStripButton25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton25.Click
        Try
            ' Only a kolBLOK value of exactly 2 blocks the dialog; it shows a system-modal error
            ' and stops before anything is changed.
            If kolBLOK = 2 Then
                MsgBox("Только для одной выделенной опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            Пересечение.VID = 1
            ' PROEKT comes from column 3 of each row whose column 1 equals ComboBox3.Text, with
            ' the eight line types mapped to 1 through 8. If several rows match, the last one with
            ' a listed type wins. If none matches, PROEKT keeps its earlier value.
            For I = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                If ComboBox3.Text = Первоначальная_База.DataGridView1(1, I).Value Then
                    If Первоначальная_База.DataGridView1(3, I).Value = "ВЛ 0,4кВ" Then Пересечение.PROEKT = 1
                    If Первоначальная_База.DataGridView1(3, I).Value = "ВЛ 6-20кВ" Then Пересечение.PROEKT = 2
                    If Первоначальная_База.DataGridView1(3, I).Value = "Совместная" Then Пересечение.PROEKT = 3
                    If Первоначальная_База.DataGridView1(3, I).Value = "ВЛ 35кВ" Then Пересечение.PROEKT = 4
                    If Первоначальная_База.DataGridView1(3, I).Value = "ВЛ 110кВ" Then Пересечение.PROEKT = 5
                    If Первоначальная_База.DataGridView1(3, I).Value = "ВЛ 220кВ" Then Пересечение.PROEKT = 6
                    If Первоначальная_База.DataGridView1(3, I).Value = "ВЛ 330кВ" Then Пересечение.PROEKT = 7
                    If Первоначальная_База.DataGridView1(3, I).Value = "ВЛ 500кВ" Then Пересечение.PROEKT = 8
                End If
            Next
            ' svoistva(23) holds records separated by "^" and fields separated by "*". Each record
            ' adds one grid row whose column 0 is its 1-based position, taken from RowCount after
            ' the add.
            If svoistva(23) <> "" Then
                Dim l36 As String() = (svoistva(23)).Split("^"c)
                For vd88 = 0 To l36.Length - 1
                    Dim datarr5 As String() = l36(vd88).Split("*"c)
                    ' An eight-field record fills columns 1, 2, 5 to 9 and DISTANCE, leaves
                    ' columns 3 and 4 blank, and derives column 11 from the type in field 1. Any
                    ' other record is read in the longer layout: fields 0 to 9 go to columns 1 to
                    ' 9 and DISTANCE, and field DISTANCE goes to column 11.
                    If datarr5.Length = 8 Then
                        Пересечение.DataGridView1.Rows.Add()
                        Пересечение.DataGridView1(0, Пересечение.DataGridView1.RowCount - 1).Value = CStr(Пересечение.DataGridView1.RowCount)
                        Пересечение.DataGridView1(1, Пересечение.DataGridView1.RowCount - 1).Value = datarr5(0) 'Номер препятствия
                        Пересечение.DataGridView1(2, Пересечение.DataGridView1.RowCount - 1).Value = datarr5(1) 'Вид препятствия
                        Пересечение.DataGridView1(5, Пересечение.DataGridView1.RowCount - 1).Value = datarr5(2)
                        Пересечение.DataGridView1(6, Пересечение.DataGridView1.RowCount - 1).Value = datarr5(3) 'Расстояние до препятствия
                        Пересечение.DataGridView1(7, Пересечение.DataGridView1.RowCount - 1).Value = datarr5(4) 'Ширина препятствия
                        Пересечение.DataGridView1(8, Пересечение.DataGridView1.RowCount - 1).Value = datarr5(5) 'Высота препятствия
                        Пересечение.DataGridView1(9, Пересечение.DataGridView1.RowCount - 1).Value = datarr5(6) 'Запас по высоте
                        Пересечение.DataGridView1(DISTANCE, Пересечение.DataGridView1.RowCount - 1).Value = datarr5(7) 'Доп запас по высоте
                        If datarr5(1) = "Автодорога" Then Пересечение.DataGridView1(11, Пересечение.DataGridView1.RowCount - 1).Value = "0" 'Запас по высоте
                        If datarr5(1) = "Водное препятствие" Then Пересечение.DataGridView1(11, Пересечение.DataGridView1.RowCount - 1).Value = "2" 'Запас по высоте
                        ' Example: a type of "Автодорога" gives "0", "Водное препятствие" gives
                        ' "2", and any other type gives "3".
                        If datarr5(1) <> "Автодорога" And datarr5(1) <> "Водное препятствие" Then Пересечение.DataGridView1(11, Пересечение.DataGridView1.RowCount - 1).Value = "3" 'Запас по высоте
                    Else
                        Пересечение.DataGridView1.Rows.Add()
                        Пересечение.DataGridView1(0, Пересечение.DataGridView1.RowCount - 1).Value = CStr(Пересечение.DataGridView1.RowCount)
                        Пересечение.DataGridView1(1, Пересечение.DataGridView1.RowCount - 1).Value = datarr5(0) 'Номер препятствия
                        Пересечение.DataGridView1(2, Пересечение.DataGridView1.RowCount - 1).Value = datarr5(1) 'Вид препятствия
                        Пересечение.DataGridView1(3, Пересечение.DataGridView1.RowCount - 1).Value = datarr5(2) 'Свойства препятствия
                        Пересечение.DataGridView1(4, Пересечение.DataGridView1.RowCount - 1).Value = datarr5(3) 'Свойства материала препятствия
                        Пересечение.DataGridView1(5, Пересечение.DataGridView1.RowCount - 1).Value = datarr5(4) 'Толщина
                        Пересечение.DataGridView1(6, Пересечение.DataGridView1.RowCount - 1).Value = datarr5(5) 'Расстояние до препятствия
                        Пересечение.DataGridView1(7, Пересечение.DataGridView1.RowCount - 1).Value = datarr5(6) 'Ширина препятствия
                        Пересечение.DataGridView1(8, Пересечение.DataGridView1.RowCount - 1).Value = datarr5(7) 'Высота препятствия
                        Пересечение.DataGridView1(9, Пересечение.DataGridView1.RowCount - 1).Value = datarr5(8) 'Запас по высоте
                        Пересечение.DataGridView1(DISTANCE, Пересечение.DataGridView1.RowCount - 1).Value = datarr5(9) 'Доп запас по высоте
                        Пересечение.DataGridView1(11, Пересечение.DataGridView1.RowCount - 1).Value = datarr5(DISTANCE) 'Запас высоты по другим проводам

                    End If
                Next
            End If

            ' The current Obhandle is kept in Obhandle1 before the dialog opens.
            Obhandle1 = Obhandle
            Пересечение.Show(Me)
            Пересечение.DataGridView1.CurrentCell = Nothing
            Пересечение.DataGridView1.ClearSelection()
            ' Show(Me) makes Form1 the owner and returns at once. Disabling Form1 blocks input to
            ' it while Пересечение is open, and nothing in this handler enables it again. The
            ' selection is cleared beforehand so no grid cell starts highlighted.
            Me.Enabled = False
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox20_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox20.KeyPress
        ' Same keystroke filter as TextBox12: digits, comma, dot and Backspace.
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub TextBox20_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox20.TextChanged
        Try

            ' Same dot-to-comma swap as TextBox12, with the caret restored; the re-raised event
            ' finds no dot and ends.
            Dim selectionStartNew As Integer = TextBox20.SelectionStart
            If TextBox20.Text.Contains(".") Then
                TextBox20.Text = TextBox20.Text.Replace(".", ",")
                TextBox20.SelectionStart = selectionStartNew

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton27.Click
        Try
            ' A minimized Каталог is restored to Normal, not maximized as in ToolStripButton16,
            ' and the click ends there.
            If Каталог.WindowState = FormWindowState.Minimized Then Каталог.WindowState = FormWindowState.Normal : Exit Sub
            If Not Каталог.Visible Then

                Каталог.Show()
                Каталог.WindowState = FormWindowState.Maximized
                Каталог.TabControl1.SelectedIndex = 2
                Me.WindowState = FormWindowState.Minimized
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
