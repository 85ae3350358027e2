' Polls the running AutoCAD session on every timer tick and keeps the form's property page in step
' with the one block the user has selected, then marks in red each field the user has changed
' since that block was read. When a different block with one of the four handled names is picked,
' its attributes and dynamic properties are copied into the page's controls, and the shown values
' are then copied into the shared snapshot array svoistva. koffBL records which kind was loaded: 1
' for "Кабельная линия", 2 for "Муфта", 3 for "ГНБ" and 4 for "Труба". On later ticks, while the
' block stays loaded, the first phase compares each control with its snapshot slot and colours
' labels, boxes and buttons. ObhandleKL holds the handle of the loaded object, and clearing it
' together with koffBL on deselection stops the comparison and forces a fresh read. Slot numbers
' in svoistva mean different things for each kind, so any change to a load mapping needs the
' matching change in the comparison.
Imports System.Runtime.InteropServices
Imports System.Management
Imports System.Data.SqlServerCe
Imports System.Data.OleDb
Imports AxAcroPDFLib
Imports System.IO.Ports
Imports Newtonsoft.Json
Imports System.Data.SQLite
Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles Timer1.Tick and works in two phases in a fixed order. The first phase compares the
    ''' controls against svoistva for the block already loaded. The second phase polls AutoCAD and
    ''' may load a different block. Because the comparison runs first, a block loaded on this tick
    ''' is first checked on the next tick, once the snapshot exists. Exceptions are caught at
    ''' several nested levels and discarded, so a failure ends only the work of the Try that
    ''' encloses it.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Try
            ' The page at index 1 of TabControl1 hosts the controls this method reads and colours.
            ' On any other page the tick does nothing at all, and that includes the AutoCAD poll.
            If TabControl1.SelectedIndex = 1 Then
                ' An empty ObhandleKL means no block is loaded, so there is nothing to compare.
                ' The poll below sets it when an object is picked and clears it whenever there is
                ' no single selection.
                If ObhandleKL <> "" Then
                    ' Every comparison sits inside this Try. A missing slot or a control that
                    ' throws ends the colouring for this tick, but the poll that follows still
                    ' runs.
                    Try
                        ' Kinds 1 and 2 share the cable-line controls, and the joint-only checks
                        ' follow further down under kind 2. Each check recomputes the colour from
                        ' scratch on every tick. When the user changes a value back to what was
                        ' read, its mark disappears on the next tick.
                        If koffBL = 1 Or koffBL = 2 Then
                            ' Slots 0, 1, 3, 4 and 5 hold the layer, attribute 0, attribute 1 and
                            ' the two values shown in TextBox15 and TextBox16, as they were
                            ' displayed at load time. Slot 2, the formatted dynamic property 3 in
                            ' TextBox13, is stored at load but never checked here.
                            If TextBox10.Text <> svoistva(0) Then
                                ' For these five fields a change is marked on the caption label's
                                ' text, and the box keeps its own colours.
                                Label9.ForeColor = Color.Red
                            Else
                                Label9.ForeColor = Color.Black
                            End If
                            If TextBox12.Text <> svoistva(1) Then
                                Label10.ForeColor = Color.Red
                            Else
                                Label10.ForeColor = Color.Black
                            End If
                            If TextBox14.Text <> svoistva(3) Then
                                Label12.ForeColor = Color.Red
                            Else
                                Label12.ForeColor = Color.Black
                            End If
                            If TextBox15.Text <> svoistva(4) Then
                                Label13.ForeColor = Color.Red
                            Else
                                Label13.ForeColor = Color.Black
                            End If
                            If TextBox16.Text <> svoistva(5) Then
                                Label14.ForeColor = Color.Red
                            Else
                                Label14.ForeColor = Color.Black
                            End If

                            ' The snapshot stores each check box as "1" or "0". A box turns red
                            ' only when its state contradicts that value: checked against "0", or
                            ' unchecked against "1". A slot that was cleared to an empty string
                            ' matches neither case, so the box then stays light green whatever its
                            ' state.
                            If (CheckBox12.Checked = True And svoistva(6) = "0") Or (CheckBox12.Checked = False And svoistva(6) = "1") Then
                                CheckBox12.BackColor = Color.Red
                            Else
                                ' Light green, RGB 192, 255, 192, is the unchanged state for these
                                ' check boxes, and red replaces it only while the state
                                ' contradicts the snapshot.
                                CheckBox12.BackColor = Color.FromArgb(192, 255, 192)
                            End If

                            If (CheckBox11.Checked = True And svoistva(7) = "0") Or (CheckBox11.Checked = False And svoistva(7) = "1") Then
                                CheckBox11.BackColor = Color.Red
                            Else
                                CheckBox11.BackColor = Color.FromArgb(192, 255, 192)
                            End If

                            If (CheckBox8.Checked = True And svoistva(8) = "0") Or (CheckBox8.Checked = False And svoistva(8) = "1") Then
                                CheckBox8.BackColor = Color.Red
                            Else
                                CheckBox8.BackColor = Color.FromArgb(192, 255, 192)
                            End If

                            If (CheckBox9.Checked = True And svoistva(9) = "0") Or (CheckBox9.Checked = False And svoistva(9) = "1") Then
                                CheckBox9.BackColor = Color.Red
                            Else
                                CheckBox9.BackColor = Color.FromArgb(192, 255, 192)
                            End If

                            If (CheckBox10.Checked = True And svoistva(10) = "0") Or (CheckBox10.Checked = False And svoistva(10) = "1") Then
                                CheckBox10.BackColor = Color.Red
                            Else
                                CheckBox10.BackColor = Color.FromArgb(192, 255, 192)
                            End If

                            ' TextBox21, 20, 17, 18 and 19 colour their own background rather than
                            ' a label: green when equal to slots 11 to 15, red otherwise. The
                            ' match is an exact string comparison, so "0,5" and "0,50" count as
                            ' different values.
                            If svoistva(11) = TextBox21.Text Then
                                TextBox21.BackColor = Color.Green
                            Else
                                TextBox21.BackColor = Color.Red
                            End If

                            If svoistva(12) = TextBox20.Text Then
                                TextBox20.BackColor = Color.Green
                            Else
                                TextBox20.BackColor = Color.Red
                            End If

                            If svoistva(13) = TextBox17.Text Then
                                TextBox17.BackColor = Color.Green
                            Else
                                TextBox17.BackColor = Color.Red
                            End If

                            If svoistva(14) = TextBox18.Text Then
                                TextBox18.BackColor = Color.Green
                            Else
                                TextBox18.BackColor = Color.Red
                            End If

                            If svoistva(15) = TextBox19.Text Then
                                TextBox19.BackColor = Color.Green
                            Else
                                TextBox19.BackColor = Color.Red
                            End If

                            ' Button tags hold "0" or "1" as set at load from the direction
                            ' properties. A property value of 1 gives tag "0", and anything else
                            ' gives "1". The check reads only the Tag, so code that turns a button
                            ' around must also update its Tag for the change to show here. White
                            ' marks an unchanged button.
                            If svoistva(16) = Button4.Tag Then
                                Button4.BackColor = Color.White
                            Else
                                Button4.BackColor = Color.Red
                            End If

                            If svoistva(17) = Button5.Tag Then
                                Button5.BackColor = Color.White
                            Else
                                Button5.BackColor = Color.Red
                            End If

                            If svoistva(18) = Button6.Tag Then
                                Button6.BackColor = Color.White
                            Else
                                Button6.BackColor = Color.Red
                            End If

                            ' For a cable line, the name list is rebuilt from the grid in the
                            ' format it was read in: rows joined by "^", each row as name and
                            ' value joined by "*". Rows with an empty name are skipped. kik
                            ' switches from 0 to 1 at the first non-empty row, which starts the
                            ' string without a leading "^".
                            If koffBL = 1 Then
                                Try
                                    Dim nazvaniebl = ""
                                    Dim kik = 0
                                    ' Column 2 is shown whenever the grid has rows. Column 3 stays
                                    ' hidden because a cable-line entry has only two fields.
                                    If DataGridView100.RowCount > 0 Then
                                        DataGridView100.Columns(2).Visible = True
                                        DataGridView100.Columns(3).Visible = False
                                        For i = 0 To DataGridView100.RowCount - 1
                                            ' An empty value cell is turned into an empty string
                                            ' before concatenation. A row that holds only a name
                                            ' is therefore rebuilt as "name*".
                                            If DataGridView100(2, i).Value = Nothing Then DataGridView100(2, i).Value = ""
                                            ' Example: rows ("A", "2.5") and ("B", "10") give
                                            ' "A*2,5^B*10". The point is turned into a comma so
                                            ' that a value typed with a point compares equal to
                                            ' one held with a comma.
                                            If kik = 1 Then If DataGridView100(1, i).Value <> "" Then nazvaniebl = nazvaniebl & "^" & DataGridView100(1, i).Value & "*" & CStr(DataGridView100(2, i).Value).Replace(".", ",")
                                            If kik = 0 Then
                                                If DataGridView100(1, i).Value <> "" Then
                                                    nazvaniebl = DataGridView100(1, i).Value & "*" & CStr(DataGridView100(2, i).Value).Replace(".", ",")
                                                    kik = 1
                                                End If
                                            End If
                                        Next
                                    Else
                                        ' With no rows, both value columns are hidden and the
                                        ' rebuilt list stays empty. That matches a snapshot whose
                                        ' list was also empty.
                                        DataGridView100.Columns(2).Visible = False
                                        DataGridView100.Columns(3).Visible = False
                                    End If
                                    ' The group box turns red when the rebuilt list differs from
                                    ' slot 36, or when the route variant in ComboBox7 differs from
                                    ' slot 37. Both slots were cut from the same attribute at load
                                    ' time.
                                    If nazvaniebl <> svoistva(36) Or ComboBox7.Text <> svoistva(37) Then
                                        GroupBox13.BackColor = Color.Red
                                    Else
                                        GroupBox13.BackColor = Color.FromArgb(192, 255, 192)
                                    End If
                                Catch ex As Exception

                                End Try
                            End If
                            ' For a joint, each entry has a third field. A row is rebuilt as
                            ' name*value* followed by column 3 when it holds text, so an empty
                            ' third column still leaves a trailing "*". Example: ("A", "1.5", "")
                            ' and ("B", "2", "x") give "A*1,5*^B*2*x". This matches how the load
                            ' splits "A*1,5*" into three fields and leaves column 3 empty.
                            If koffBL = 2 Then
                                Try
                                    Dim nazvaniebl = ""
                                    Dim kik = 0
                                    If DataGridView100.RowCount > 0 Then
                                        ' Both value columns are shown for a joint because its
                                        ' entries can carry the third field.
                                        DataGridView100.Columns(2).Visible = True
                                        DataGridView100.Columns(3).Visible = True
                                        For i = 0 To DataGridView100.RowCount - 1
                                            If DataGridView100(2, i).Value = Nothing Then DataGridView100(2, i).Value = ""
                                            ' The Else in this single-line If belongs to the
                                            ' innermost test. It runs when column 3 holds text and
                                            ' appends that text after the trailing "*".
                                            If kik = 1 Then If DataGridView100(1, i).Value <> "" Then If DataGridView100(3, i).Value = "" Or DataGridView100(3, i).Value = Nothing Then nazvaniebl = nazvaniebl & "^" & DataGridView100(1, i).Value & "*" & CStr(DataGridView100(2, i).Value).Replace(".", ",") & "*" Else nazvaniebl = (nazvaniebl & "^" & DataGridView100(1, i).Value & "*" & CStr(DataGridView100(2, i).Value).Replace(".", ",") & "*") + DataGridView100(3, i).Value
                                            If kik = 0 Then
                                                If DataGridView100(1, i).Value <> "" Then
                                                    ' The same rule applies to the first non-empty row,
                                                    ' which starts the string without a leading "^".
                                                    If DataGridView100(3, i).Value = "" Or DataGridView100(3, i).Value = Nothing Then nazvaniebl = DataGridView100(1, i).Value & "*" & CStr(DataGridView100(2, i).Value).Replace(".", ",") & "*" Else nazvaniebl = (DataGridView100(1, i).Value & "*" & CStr(DataGridView100(2, i).Value).Replace(".", ",") & "*") + DataGridView100(3, i).Value
                                                    kik = 1
                                                End If
                                            End If
                                        Next
                                    Else
                                        DataGridView100.Columns(2).Visible = False
                                        DataGridView100.Columns(3).Visible = False
                                    End If
                                    ' For a joint, slot 36 holds the list read from attribute 20.
                                    ' Slot 37 holds the route variant split off before the "^".
                                    If nazvaniebl <> svoistva(36) Or ComboBox7.Text <> svoistva(37) Then
                                        GroupBox13.BackColor = Color.Red
                                    Else
                                        GroupBox13.BackColor = Color.FromArgb(192, 255, 192)
                                    End If
                                Catch ex As Exception

                                End Try
                                ' Joint-only fields are each compared with a slot of their own.
                                ' Slots 19, 21 and 23 colour labels. Slot 22 colours the text of
                                ' the check box that mirrors the "С колодцем" option. Slots 24 to
                                ' 35 and 39 to 42 cover the left and right size boxes. Slot 20 is
                                ' never used. This Try is separate from the list check above, so a
                                ' failure there does not stop these checks.
                                Try

                                    If svoistva(19) = TextBox26.Text Then
                                        Label18.ForeColor = Color.Black
                                    Else
                                        Label18.ForeColor = Color.Red
                                    End If

                                    If svoistva(21) = TextBox27.Text Then
                                        Label28.ForeColor = Color.Black
                                    Else
                                        Label28.ForeColor = Color.Red
                                    End If

                                    ' CheckBox15 shows a change through its text colour and uses
                                    ' the same contradiction rule as the line check boxes.
                                    If (CheckBox15.Checked = True And svoistva(22) = "0") Or (CheckBox15.Checked = False And svoistva(22) = "1") Then
                                        CheckBox15.ForeColor = Color.Red
                                    Else
                                        CheckBox15.ForeColor = Color.Black
                                    End If
                                    If svoistva(23) = TextBox31.Text Then
                                        Label30.ForeColor = Color.Black
                                    Else
                                        Label30.ForeColor = Color.Red
                                    End If

                                    ' L and P boxes are matched with slots in the order of the
                                    ' text boxes, not the attribute numbers. The load may have
                                    ' swapped left and right attributes, and the snapshot is
                                    ' copied from the boxes afterwards, so this order stays
                                    ' consistent.
                                    If svoistva(24) = TextBox28L1.Text Then
                                        TextBox28L1.BackColor = Color.Green
                                    Else
                                        TextBox28L1.BackColor = Color.Red
                                    End If

                                    If svoistva(25) = TextBox28P1.Text Then
                                        TextBox28P1.BackColor = Color.Green
                                    Else
                                        TextBox28P1.BackColor = Color.Red
                                    End If

                                    If svoistva(26) = TextBox28L11.Text Then
                                        TextBox28L11.BackColor = Color.Green
                                    Else
                                        TextBox28L11.BackColor = Color.Red
                                    End If

                                    If svoistva(27) = TextBox28P11.Text Then
                                        TextBox28P11.BackColor = Color.Green
                                    Else
                                        TextBox28P11.BackColor = Color.Red
                                    End If

                                    ' The ...12 and ...22 boxes use a darker green, RGB 0, 192, 0,
                                    ' for the unchanged state, but the rule is the same.
                                    If svoistva(28) = TextBox28L12.Text Then
                                        TextBox28L12.BackColor = Color.FromArgb(0, 192, 0)
                                    Else
                                        TextBox28L12.BackColor = Color.Red
                                    End If

                                    If svoistva(29) = TextBox28P12.Text Then
                                        TextBox28P12.BackColor = Color.FromArgb(0, 192, 0)
                                    Else
                                        TextBox28P12.BackColor = Color.Red
                                    End If

                                    If svoistva(30) = TextBox28L2.Text Then
                                        TextBox28L2.BackColor = Color.Green
                                    Else
                                        TextBox28L2.BackColor = Color.Red
                                    End If

                                    If svoistva(31) = TextBox28P2.Text Then
                                        TextBox28P2.BackColor = Color.Green
                                    Else
                                        TextBox28P2.BackColor = Color.Red
                                    End If

                                    If svoistva(32) = TextBox28L21.Text Then
                                        TextBox28L21.BackColor = Color.Green
                                    Else
                                        TextBox28L21.BackColor = Color.Red
                                    End If

                                    If svoistva(33) = TextBox28P21.Text Then
                                        TextBox28P21.BackColor = Color.Green
                                    Else
                                        TextBox28P21.BackColor = Color.Red
                                    End If

                                    If svoistva(34) = TextBox28L22.Text Then
                                        TextBox28L22.BackColor = Color.FromArgb(0, 192, 0)
                                    Else
                                        TextBox28L22.BackColor = Color.Red
                                    End If

                                    If svoistva(35) = TextBox28P22.Text Then
                                        TextBox28P22.BackColor = Color.FromArgb(0, 192, 0)
                                    Else
                                        TextBox28P22.BackColor = Color.Red
                                    End If

                                    ' Slots 39 to 42 hold the part after the size separator for
                                    ' the four split attributes. Their partners before the
                                    ' separator are slots 26, 27, 32 and 33.
                                    If svoistva(39) = TextBox28L111.Text Then
                                        TextBox28L111.BackColor = Color.Green
                                    Else
                                        TextBox28L111.BackColor = Color.Red
                                    End If

                                    If svoistva(40) = TextBox28P111.Text Then
                                        TextBox28P111.BackColor = Color.Green
                                    Else
                                        TextBox28P111.BackColor = Color.Red
                                    End If

                                    If svoistva(41) = TextBox28L211.Text Then
                                        TextBox28L211.BackColor = Color.Green
                                    Else
                                        TextBox28L211.BackColor = Color.Red
                                    End If

                                    If svoistva(42) = TextBox28P211.Text Then
                                        TextBox28P211.BackColor = Color.Green
                                    Else
                                        TextBox28P211.BackColor = Color.Red
                                    End If
                                Catch ex As Exception

                                End Try
                            End If


                        End If
                        ' Kind 3 ("ГНБ") reuses the low slot numbers with meanings of its own.
                        ' Slots 0 to 5 are as above but for the G-suffixed controls. Slot 6 is
                        ' TextBox44, slots 7 to 9 are the GS check boxes and slots 10 to 14 the GS
                        ' text boxes. Slot 16 is the second line of the curved variant and slot 17
                        ' is the name list.
                        If koffBL = 3 Then


                            ' The G-suffixed boxes and labels belong to this kind's page and
                            ' follow the same label-colouring rule as kinds 1 and 2.
                            If TextBox10G.Text <> svoistva(0) Then
                                Label9G.ForeColor = Color.Red
                            Else
                                Label9G.ForeColor = Color.Black
                            End If
                            If TextBox12G.Text <> svoistva(1) Then
                                Label10G.ForeColor = Color.Red
                            Else
                                Label10G.ForeColor = Color.Black
                            End If
                            If TextBox14G.Text <> svoistva(3) Then
                                Label12G.ForeColor = Color.Red
                            Else
                                Label12G.ForeColor = Color.Black
                            End If
                            If TextBox15G.Text <> svoistva(4) Then
                                Label13G.ForeColor = Color.Red
                            Else
                                Label13G.ForeColor = Color.Black
                            End If
                            If TextBox16G.Text <> svoistva(5) Then
                                Label14G.ForeColor = Color.Red
                            Else
                                Label14G.ForeColor = Color.Black
                            End If

                            ' TextBox28 is visible only for the curved variant, where the
                            ' description is split over two boxes. Then either part differing from
                            ' its slot, 6 or 16, turns Label55 red. Otherwise only slot 6 is
                            ' checked.
                            If TextBox28.Visible = False Then
                                If TextBox44.Text <> svoistva(6) Then
                                    Label55.ForeColor = Color.Red
                                Else
                                    Label55.ForeColor = Color.Black
                                End If
                            Else
                                If TextBox44.Text <> svoistva(6) Or TextBox28.Text <> svoistva(16) Then
                                    Label55.ForeColor = Color.Red
                                Else
                                    Label55.ForeColor = Color.Black
                                End If

                            End If

                            ' The three GS check boxes map to slots 7, 8 and 9 in that order. Slot
                            ' 15, set at load from the variant name, is not compared.
                            If (CheckBox1GS.Checked = True And svoistva(7) = "0") Or (CheckBox1GS.Checked = False And svoistva(7) = "1") Then
                                CheckBox1GS.BackColor = Color.Red
                            Else
                                CheckBox1GS.BackColor = Color.FromArgb(192, 255, 192)
                            End If

                            If (CheckBox2GS.Checked = True And svoistva(8) = "0") Or (CheckBox2GS.Checked = False And svoistva(8) = "1") Then
                                CheckBox2GS.BackColor = Color.Red
                            Else
                                CheckBox2GS.BackColor = Color.FromArgb(192, 255, 192)
                            End If

                            If (CheckBox3GS.Checked = True And svoistva(9) = "0") Or (CheckBox3GS.Checked = False And svoistva(9) = "1") Then
                                CheckBox3GS.BackColor = Color.Red
                            Else
                                CheckBox3GS.BackColor = Color.FromArgb(192, 255, 192)
                            End If

                            ' These boxes colour their own background: red on a difference from
                            ' slots 10 to 14, green otherwise.
                            If TextBox4GS.Text <> svoistva(10) Then
                                TextBox4GS.BackColor = Color.Red
                            Else
                                TextBox4GS.BackColor = Color.Green
                            End If

                            If TextBox5GS.Text <> svoistva(11) Then
                                TextBox5GS.BackColor = Color.Red
                            Else
                                TextBox5GS.BackColor = Color.Green
                            End If

                            If TextBox6GS.Text <> svoistva(12) Then
                                TextBox6GS.BackColor = Color.Red
                            Else
                                TextBox6GS.BackColor = Color.Green
                            End If

                            If TextBox7GS.Text <> svoistva(13) Then
                                TextBox7GS.BackColor = Color.Red
                            Else
                                TextBox7GS.BackColor = Color.Green
                            End If

                            If TextBox8GS.Text <> svoistva(14) Then
                                TextBox8GS.BackColor = Color.Red
                            Else
                                TextBox8GS.BackColor = Color.Green
                            End If
                            ' The name list is rebuilt the same way as for a cable line, with two
                            ' fields per row, but this branch does not change the grid's column
                            ' visibility.
                            Try
                                Dim nazvaniebl = ""
                                Dim kik = 0
                                If DataGridView100.RowCount > 0 Then
                                    For i = 0 To DataGridView100.RowCount - 1
                                        If DataGridView100(2, i).Value = Nothing Then DataGridView100(2, i).Value = ""
                                        If kik = 1 Then If DataGridView100(1, i).Value <> "" Then nazvaniebl = nazvaniebl & "^" & DataGridView100(1, i).Value & "*" & CStr(DataGridView100(2, i).Value).Replace(".", ",")
                                        If kik = 0 Then
                                            If DataGridView100(1, i).Value <> "" Then
                                                nazvaniebl = DataGridView100(1, i).Value & "*" & CStr(DataGridView100(2, i).Value).Replace(".", ",")
                                                kik = 1
                                            End If
                                        End If
                                    Next
                                End If
                                ' Slot 17 is where the load stored this kind's list. Slot 36 is
                                ' not used for it.
                                If nazvaniebl <> svoistva(17) Or ComboBox7.Text <> svoistva(37) Then
                                    GroupBox13.BackColor = Color.Red
                                Else
                                    GroupBox13.BackColor = Color.FromArgb(192, 255, 192)
                                End If
                            Catch ex As Exception

                            End Try
                        End If
                        ' Kind 4 ("Труба") has its own slot meanings. Slots 0, 1 and 3 hold the
                        ' layer and two attributes, and slots 4 and 5 the line-count check boxes.
                        ' Slots 6 to 8 hold three property values multiplied by 1000. Slots 9 and
                        ' 10 hold two attribute texts, slots 11 and 12 the "С футляром" and "Под
                        ' дорогой" check boxes, and slot 13 is TextBox48.
                        If koffBL = 4 Then
                            If TextBox10T.Text <> svoistva(0) Then
                                Label9T.ForeColor = Color.Red
                            Else
                                Label9T.ForeColor = Color.Black
                            End If
                            If TextBox12T.Text <> svoistva(1) Then
                                Label10T.ForeColor = Color.Red
                            Else
                                Label10T.ForeColor = Color.Black
                            End If
                            If TextBox14T.Text <> svoistva(3) Then
                                Label12T.ForeColor = Color.Red
                            Else
                                Label12T.ForeColor = Color.Black
                            End If

                            ' CheckBox23 and CheckBox22 use slots 4 and 5 and change their
                            ' background, like the cable-line check boxes.
                            If (CheckBox23.Checked = True And svoistva(4) = "0") Or (CheckBox23.Checked = False And svoistva(4) = "1") Then
                                CheckBox23.BackColor = Color.Red
                            Else
                                CheckBox23.BackColor = Color.FromArgb(192, 255, 192)
                            End If
                            If (CheckBox22.Checked = True And svoistva(5) = "0") Or (CheckBox22.Checked = False And svoistva(5) = "1") Then
                                CheckBox22.BackColor = Color.Red
                            Else
                                CheckBox22.BackColor = Color.FromArgb(192, 255, 192)
                            End If
                            ' TextBox40, 45 and 43 hold property values scaled at load and are
                            ' compared as text with slots 6 to 8.
                            If TextBox40.Text <> svoistva(6) Then
                                TextBox40.BackColor = Color.Red
                            Else
                                TextBox40.BackColor = Color.Green
                            End If
                            If TextBox45.Text <> svoistva(7) Then
                                TextBox45.BackColor = Color.Red
                            Else
                                TextBox45.BackColor = Color.Green
                            End If

                            If TextBox43.Text <> svoistva(8) Then
                                TextBox43.BackColor = Color.Red
                            Else
                                TextBox43.BackColor = Color.Green
                            End If
                            ' TextBox46 and TextBox42 hold attribute texts, and a mismatch colours
                            ' labels 63 and 62 rather than the boxes.
                            If TextBox46.Text <> svoistva(9) Then
                                Label63.ForeColor = Color.Red
                            Else
                                Label63.ForeColor = Color.Black
                            End If
                            If TextBox42.Text <> svoistva(10) Then
                                Label62.ForeColor = Color.Red
                            Else
                                Label62.ForeColor = Color.Black
                            End If


                            ' These two check boxes show a mismatch with red text instead of a red
                            ' background.
                            If (CheckBox25.Checked = True And svoistva(11) = "0") Or (CheckBox25.Checked = False And svoistva(11) = "1") Then
                                CheckBox25.ForeColor = Color.Red
                            Else
                                CheckBox25.ForeColor = Color.Black
                            End If
                            If (CheckBox26.Checked = True And svoistva(12) = "0") Or (CheckBox26.Checked = False And svoistva(12) = "1") Then
                                CheckBox26.ForeColor = Color.Red
                            Else
                                CheckBox26.ForeColor = Color.Black
                            End If

                            ' TextBox48 marks a mismatch through its own text colour, unlike the
                            ' other pipe boxes, which change their background.
                            If TextBox48.Text <> svoistva(13) Then
                                TextBox48.ForeColor = Color.Red
                            Else
                                TextBox48.ForeColor = Color.Black
                            End If
                            ' The pipe list is rebuilt as for a cable line, with two fields per
                            ' row.
                            Try
                                Dim nazvaniebl = ""
                                Dim kik = 0
                                If DataGridView100.RowCount > 0 Then
                                    For i = 0 To DataGridView100.RowCount - 1
                                        If DataGridView100(2, i).Value = Nothing Then DataGridView100(2, i).Value = ""
                                        If kik = 1 Then If DataGridView100(1, i).Value <> "" Then nazvaniebl = nazvaniebl & "^" & DataGridView100(1, i).Value & "*" & CStr(DataGridView100(2, i).Value).Replace(".", ",")
                                        If kik = 0 Then
                                            If DataGridView100(1, i).Value <> "" Then
                                                nazvaniebl = DataGridView100(1, i).Value & "*" & CStr(DataGridView100(2, i).Value).Replace(".", ",")
                                                kik = 1
                                            End If
                                        End If
                                    Next
                                End If
                                ' Asterisks are removed from both sides before comparing. "A*" and
                                ' "A" count as equal, and so do "A*5" and "A5". This absorbs the
                                ' "*" the rebuild adds to a row with an empty value.
                                If nazvaniebl.Replace("*", "") <> svoistva(14).Replace("*", "") Or ComboBox7.Text <> svoistva(37) Then
                                    GroupBox13.BackColor = Color.Red
                                Else
                                    GroupBox13.BackColor = Color.FromArgb(192, 255, 192)
                                End If
                            Catch ex As Exception

                            End Try
                        End If
                    Catch ex As Exception
                    End Try
                End If

                ' Second phase: find out what is selected in AutoCAD now. koff is set to 1 for
                ' this phase and set back to 0 at the end of the tick. The three Object locals
                ' hold the selected entity and its attribute and dynamic property arrays for the
                ' load below.
                Try
                    koff = 1
                    Dim blockSel, varAttributesBl, vardynamicblockpropertiesBl As Object
                    ' Only when the stored ProgID is "AutoCAD.Application" is the running instance
                    ' fetched again with Marshal.GetActiveObject. That call throws when no such
                    ' instance is registered, and the throw lands in the catch at the end of this
                    ' phase. With any other ProgID, AcadApp and Activdoc are used as they already
                    ' stand.
                    If progIDstr = "AutoCAD.Application" Then
                        AcadApp = Marshal.GetActiveObject(progIDstr)
                        Activdoc = AcadApp.ActiveDocument
                        Try
                            ' IsQuiescent is false while AutoCAD is busy, for example in the
                            ' middle of a command. The tick returns at once so the drawing is not
                            ' read while it may be changing. If the state query itself fails, that
                            ' failure is ignored and the tick carries on.
                            If AcadApp.GetAcadState.IsQuiescent = False Then Exit Sub
                        Catch ex As Exception

                        End Try
                    End If

                    ' PickfirstSelectionSet is the set of objects selected in the drawing outside
                    ' a command. Exactly one object is required. Counts of zero and of more than
                    ' one go to the Else branch at the end, which unloads the current block.
                    If Activdoc.PickfirstSelectionSet.Count = 1 Then
                        ' Loading happens only when the handle differs from ObhandleKL. While the
                        ' same object stays selected, the controls are not overwritten and the
                        ' user's edits survive from tick to tick.
                        If Activdoc.PickfirstSelectionSet.Item(0).Handle <> ObhandleKL Then
                            ' The object is kept in BlockPAM, a form-level field, and its handle
                            ' becomes ObhandleKL before anything else is read. Even an object that
                            ' turns out to be unsupported is therefore not re-examined on the
                            ' following ticks.
                            blockSel = Activdoc.PickfirstSelectionSet.Item(0)
                            BlockPAM = blockSel
                            ObhandleKL = blockSel.Handle
                            ' koff1 = 1 arms the one-time clear-down that runs once the selection
                            ' goes away.
                            koff1 = 1
                            ' sohr is reset to 0 whenever a different object is taken up.
                            sohr = 0

                            ' Only block references are examined; any other object hides the
                            ' property tabs and asks for a cable element. EffectiveName gives a
                            ' dynamic block's definition name even when the reference points to an
                            ' anonymous block.
                            If blockSel.ObjectName = "AcDbBlockReference" Then
                                ' Cable lines and joints share one branch and one set of controls,
                                ' and koffBL tells them apart for the rest of the code.
                                If blockSel.EffectiveName = "Кабельная линия" Or blockSel.EffectiveName = "Муфта" Then
                                    ' SvoistvIZM is 1 while the controls are filled from the
                                    ' block. It goes back to 0 after the snapshot has been taken.
                                    SvoistvIZM = 1
                                    If blockSel.EffectiveName = "Кабельная линия" Then
                                        koffBL = 1
                                        ' All five pages are first passed to TabShow with True and
                                        ' a position. The pages this kind does not use are then
                                        ' passed with False. Titles are set afterwards by index,
                                        ' so they land on whichever pages sit at positions 0 and 1
                                        ' after those calls.
                                        Try
                                            TabShow(TabControl3, TabPage8, True, 0)
                                            TabShow(TabControl3, TabPage9, True, 1)
                                            TabShow(TabControl3, TabPage10, True, 2)
                                            TabShow(TabControl3, TabPage11, True, 3)
                                            TabShow(TabControl3, TabPage12, True, 4)
                                            TabShow(TabControl3, TabPage9, False, 0)
                                            TabShow(TabControl3, TabPage10, False, 0)
                                            TabShow(TabControl3, TabPage11, False, 0)

                                            TabControl3.TabPages(0).Text = "Свойства участка КЛ"
                                            TabControl3.TabPages(1).Text = "Наименование"
                                        Catch ex As Exception
                                        End Try
                                    Else
                                        ' A joint keeps one more page than a cable line, because
                                        ' page 10 is not passed with False. Three titles are
                                        ' therefore set, with "Муфта" on the middle one.
                                        koffBL = 2
                                        Try
                                            TabShow(TabControl3, TabPage8, True, 0)
                                            TabShow(TabControl3, TabPage9, True, 1)
                                            TabShow(TabControl3, TabPage10, True, 2)
                                            TabShow(TabControl3, TabPage11, True, 3)
                                            TabShow(TabControl3, TabPage12, True, 4)
                                            TabShow(TabControl3, TabPage9, False, 0)
                                            TabShow(TabControl3, TabPage11, False, 0)
                                            TabControl3.TabPages(0).Text = "Свойства участка КЛ"
                                            TabControl3.TabPages(1).Text = "Муфта"
                                            TabControl3.TabPages(2).Text = "Наименование"
                                        Catch ex As Exception
                                        End Try
                                    End If
                                    ' The arrays are read twice. The local copies serve this fill,
                                    ' while the PAM fields hold their own copies after the tick
                                    ' ends. The attribute and property numbers used below are
                                    ' positions in these arrays, so they depend on the order in
                                    ' which the block definition lists them.
                                    varAttributesBl = blockSel.GetAttributes()
                                    vardynamicblockpropertiesBl = blockSel.GetDynamicBlockProperties()
                                    varAttributesBlPAM = blockSel.GetAttributes()
                                    vardynamicblockpropertiesBlPAM = blockSel.GetDynamicBlockProperties()

                                    TextBox10.Text = blockSel.Layer
                                    Try
                                        ' The grid is emptied first so that the loops below can
                                        ' address the rows they add by their position i. Rows left
                                        ' over from an earlier block would shift every index.
                                        DataGridView100.Rows.Clear()
                                        Dim nazvaniebl = ""
                                        Dim variantTRASS = ""
                                        Dim varMFT = ""
                                        If blockSel.EffectiveName = "Кабельная линия" Then
                                            ' For a cable line, slot 38 keeps dynamic property 8,
                                            ' the layout option text that is also evaluated
                                            ' further down. The name list comes from attribute 5.
                                            svoistva(38) = vardynamicblockpropertiesBl(8).value
                                            nazvaniebl = varAttributesBl(5).TextString
                                            ' The name attribute has the form "variant#list".
                                            ' Remove(0, IndexOf("#") + 1) drops the variant and
                                            ' the "#", leaving the list. Example: "V1#A*2,5^B*3"
                                            ' gives list "A*2,5^B*3" and variant "V1". With no
                                            ' "#", IndexOf returns -1, nothing is removed and the
                                            ' whole text becomes the list, while the variant stays
                                            ' empty.
                                            nazvaniebl = nazvaniebl.Remove(0, nazvaniebl.IndexOf("#") + 1)
                                            ' The variant is cut from the original attribute text,
                                            ' not from nazvaniebl, which has already lost it.
                                            If varAttributesBl(5).TextString.ToString.Contains("#") Then
                                                variantTRASS = varAttributesBl(5).TextString.Substring(0, varAttributesBl(5).TextString.IndexOf("#"))
                                            Else
                                                variantTRASS = ""
                                            End If
                                            ' Slots 36 and 37 are set here, before the list is
                                            ' shown. The snapshot copy further down does not touch
                                            ' them, so they keep the raw text from the attribute.
                                            svoistva(36) = nazvaniebl
                                            svoistva(37) = variantTRASS
                                        Else
                                            Try
                                                ' ComboBox10 is filled only while it is empty. Its
                                                ' items come from the rows of the Траншея table
                                                ' whose third column is "Муфта", taking each row's
                                                ' second column. Later joints reuse those items,
                                                ' plus any variant added below.
                                                If ComboBox10.Items.Count = 0 Then

                                                    For i = 0 To Database1DataSet1.Траншея.Rows.Count - 1
                                                        If Database1DataSet1.Траншея.Rows(i)(2) = "Муфта" Then ComboBox10.Items.Add(Database1DataSet1.Траншея.Rows(i)(1))
                                                    Next
                                                End If
                                            Catch ex As Exception

                                            End Try
                                            ' A joint carries its list in attribute 20, and the
                                            ' part before "#" is split further below.
                                            nazvaniebl = varAttributesBl(20).TextString
                                            nazvaniebl = nazvaniebl.Remove(0, nazvaniebl.IndexOf("#") + 1)
                                            If varAttributesBl(20).TextString.ToString.Contains("#") Then
                                                variantTRASS = varAttributesBl(20).TextString.Substring(0, varAttributesBl(20).TextString.IndexOf("#"))
                                            Else
                                                variantTRASS = ""
                                            End If
                                            ' For a joint, the part before "#" holds the route
                                            ' variant and the joint variant joined by "^".
                                            ' Example: "A^M#..." gives "A" and "M". Without a "^",
                                            ' the joint variant stays empty.
                                            Dim mftParts() As String = variantTRASS.Split("^")
                                            variantTRASS = mftParts(0)
                                            If mftParts.Length > 1 Then varMFT = mftParts(1) Else varMFT = ""
                                            svoistva(36) = nazvaniebl
                                            svoistva(37) = variantTRASS
                                            svoistva(38) = varMFT
                                        End If
                                        ' The list is spread over the grid. Splitting on "^" gives
                                        ' the rows, and splitting each entry on "*" fills column 1
                                        ' with the name and column 2 with the value. When an entry
                                        ' has exactly three fields, column 3 gets the third one if
                                        ' it is non-empty. Example: "A*1,5*x^B" gives rows ("A",
                                        ' "1,5", "x") and ("B"). An entry with four or more fields
                                        ' keeps only its first two.
                                        If nazvaniebl <> "" Then
                                            DataGridView100.Columns(2).Visible = True
                                            ' Column 3 is shown only for a joint, whose entries
                                            ' can hold the extra field.
                                            If blockSel.EffectiveName = "Кабельная линия" Then DataGridView100.Columns(3).Visible = False Else DataGridView100.Columns(3).Visible = True
                                            Dim mass1() As String = nazvaniebl.Split("^")
                                            For i = 0 To mass1.Length - 1
                                                DataGridView100.Rows.Add()
                                                Dim mass2() As String = mass1(i).Split("*")
                                                If mass2.Length = 1 Then
                                                    DataGridView100(1, i).Value = mass2(0)
                                                Else
                                                    DataGridView100(1, i).Value = mass2(0)
                                                    DataGridView100(2, i).Value = mass2(1)
                                                    If mass2.Length = 3 Then
                                                        If mass2(2) <> "" Then DataGridView100(3, i).Value = mass2(2)
                                                    End If
                                                End If
                                            Next
                                            ' Resetting the current cell and the selection leaves
                                            ' no row highlighted after the fill.
                                            DataGridView100.CurrentCell = Nothing
                                            DataGridView100.ClearSelection()
                                        Else
                                            DataGridView100.Columns(2).Visible = False
                                            DataGridView100.Columns(3).Visible = False
                                        End If

                                        ' The route variant is shown in ComboBox7. A variant that
                                        ' is not yet in the list is added so it can be displayed,
                                        ' and the group caption warns that the project has no such
                                        ' variant. An empty variant clears the selection, and the
                                        ' caption reports a missing project name.
                                        If variantTRASS <> "" Then
                                            If ComboBox7.Items.Contains(variantTRASS) Then
                                                ComboBox7.Text = variantTRASS
                                                GroupBox13.Text = "Вариант трассы:"
                                            Else
                                                ComboBox7.Items.Add(variantTRASS)
                                                ComboBox7.Text = variantTRASS
                                                GroupBox13.Text = "Такого варианта нет в проекте!!!"
                                            End If
                                        Else
                                            GroupBox13.Text = "Нет названия проекта!!!"
                                            ComboBox7.SelectedItem = Nothing
                                        End If
                                        ' The joint variant in ComboBox10 follows the same
                                        ' pattern. For a cable line varMFT is always empty here,
                                        ' so GroupBox21 reports that no variant is chosen and
                                        ' ComboBox10 is deselected.
                                        If varMFT <> "" Then
                                            If ComboBox10.Items.Contains(varMFT) Then
                                                ComboBox10.Text = varMFT
                                                GroupBox21.Text = "Вариант исполнения муфты:"
                                            Else
                                                ComboBox10.Items.Add(varMFT)
                                                ComboBox10.Text = varMFT
                                                GroupBox21.Text = "Такого варианта нет в базе!!!"
                                            End If
                                        Else
                                            GroupBox21.Text = "Не выбран вариант!!!"
                                            ComboBox10.SelectedItem = Nothing
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    Try
                                        ' TextBox13 shows dynamic property 3 with two decimals and
                                        ' a comma; for example, 12.3 becomes "12,30". Format uses
                                        ' the current culture's separator, and the Replace turns a
                                        ' point into a comma so the result has a comma either way.
                                        TextBox12.Text = varAttributesBl(0).TextString
                                        TextBox13.Text = Format(vardynamicblockpropertiesBl(3).value, "0.00").Replace(".", ",")
                                        TextBox14.Text = varAttributesBl(1).TextString
                                        ' Otmetka2 and Otmetka, when non-empty, take precedence
                                        ' over attributes 4 and 3 for TextBox16 and TextBox15.
                                        ' Each is emptied straight after use, so it applies to one
                                        ' load only. An attribute holding just "Z" is shown as an
                                        ' empty box. The snapshot is copied from these boxes
                                        ' later, so an override becomes the baseline and is not
                                        ' marked as a change.
                                        If Otmetka2 = "" Then
                                            If varAttributesBl(4).TextString = "Z" Then
                                                TextBox16.Text = ""
                                            Else
                                                TextBox16.Text = varAttributesBl(4).TextString
                                            End If
                                        Else
                                            TextBox16.Text = Otmetka2
                                            Otmetka2 = ""
                                        End If
                                        If Otmetka = "" Then
                                            If varAttributesBl(3).TextString = "Z" Then
                                                TextBox15.Text = ""
                                            Else
                                                TextBox15.Text = varAttributesBl(3).TextString
                                            End If
                                        Else
                                            TextBox15.Text = Otmetka
                                            Otmetka = ""
                                        End If

                                        If koffBL = 2 Then

                                            Try
                                                ' For a joint, TextBox26 and TextBox27 show dynamic
                                                ' properties 44 and 42 with a decimal comma.
                                                ' CheckBox15 is ticked only when property 58 reads
                                                ' exactly "С колодцем".
                                                TextBox26.Text = CStr(vardynamicblockpropertiesBl(44).value).Replace(".", ",")
                                                TextBox27.Text = CStr(vardynamicblockpropertiesBl(42).value).Replace(".", ",")
                                                ' The "99999"/"0000" test catches floating-point
                                                ' noise in a converted value. A text such as
                                                ' "349,99999999999994" contains "99999", so it is
                                                ' rounded to one decimal and becomes 350. The test
                                                ' looks at the text, so a clean value containing
                                                ' "0000", such as 10000, also passes through
                                                ' Math.Round, which leaves it unchanged. CDbl reads
                                                ' the comma form correctly under a culture whose
                                                ' decimal separator is a comma.
                                                If TextBox26.Text.Contains("99999") Or TextBox26.Text.Contains("0000") Then TextBox26.Text = Math.Round(CDbl(TextBox26.Text), 1)
                                                If TextBox27.Text.Contains("99999") Or TextBox27.Text.Contains("0000") Then TextBox27.Text = Math.Round(CDbl(TextBox27.Text), 1)
                                                If vardynamicblockpropertiesBl(58).value = "С колодцем" Then CheckBox15.Checked = True Else CheckBox15.Checked = False

                                                ' TextBox31 takes attribute 5 as it is. For a joint
                                                ' the name list lives in attribute 20, so attribute
                                                ' 5 is a separate field here.
                                                TextBox31.Text = varAttributesBl(5).TextString

                                                ' Property 76 selects the side order. At 0 the
                                                ' attributes map directly: 6 and 7 to L1 and P1, 8
                                                ' and 9 to the split L11/L111 and P11/P111 pairs, 10
                                                ' to 13 to L12, P12, L2 and P2, 14 and 15 to the L21
                                                ' and P21 pairs, and 16 and 17 to L22 and P22. Any
                                                ' other value swaps each left/right pair, handled in
                                                ' the Else branch.
                                                If vardynamicblockpropertiesBl(76).value = 0 Then

                                                    TextBox28L1.Text = varAttributesBl(6).TextString
                                                    TextBox28P1.Text = varAttributesBl(7).TextString

                                                    Try
                                                        ' A size attribute is split at its separator into
                                                        ' two parts. Four spellings are tried in turn:
                                                        ' Cyrillic "х" and "Х", then Latin "x" and "X".
                                                        ' Example: "120х40" puts "120" in TextBox28L11 and
                                                        ' "40" in TextBox28L111. When none occurs, both
                                                        ' boxes keep their earlier text. When several occur,
                                                        ' the last matching test wins. Parts after a second
                                                        ' separator are dropped.
                                                        If varAttributesBl(8).TextString.ToString.Contains("х") Then
                                                            Dim mass() As String = varAttributesBl(8).TextString.ToString.Split("х")
                                                            TextBox28L11.Text = mass(0)
                                                            TextBox28L111.Text = mass(1)
                                                        End If
                                                        If varAttributesBl(8).TextString.ToString.Contains("Х") Then
                                                            Dim mass() As String = varAttributesBl(8).TextString.ToString.Split("Х")
                                                            TextBox28L11.Text = mass(0)
                                                            TextBox28L111.Text = mass(1)
                                                        End If
                                                        If varAttributesBl(8).TextString.ToString.Contains("x") Then
                                                            Dim mass() As String = varAttributesBl(8).TextString.ToString.Split("x")
                                                            TextBox28L11.Text = mass(0)
                                                            TextBox28L111.Text = mass(1)
                                                        End If

                                                        If varAttributesBl(8).TextString.ToString.Contains("X") Then
                                                            Dim mass() As String = varAttributesBl(8).TextString.ToString.Split("X")
                                                            TextBox28L11.Text = mass(0)
                                                            TextBox28L111.Text = mass(1)
                                                        End If

                                                        ' Attribute 9 is split the same way into the
                                                        ' right-hand pair P11 and P111.
                                                        If varAttributesBl(9).TextString.ToString.Contains("х") Then
                                                            Dim mass() As String = varAttributesBl(9).TextString.ToString.Split("х")
                                                            TextBox28P11.Text = mass(0)
                                                            TextBox28P111.Text = mass(1)
                                                        End If
                                                        If varAttributesBl(9).TextString.ToString.Contains("Х") Then
                                                            Dim mass() As String = varAttributesBl(9).TextString.ToString.Split("Х")
                                                            TextBox28P11.Text = mass(0)
                                                            TextBox28P111.Text = mass(1)
                                                        End If
                                                        If varAttributesBl(9).TextString.ToString.Contains("x") Then
                                                            Dim mass() As String = varAttributesBl(9).TextString.ToString.Split("x")
                                                            TextBox28P11.Text = mass(0)
                                                            TextBox28P111.Text = mass(1)
                                                        End If

                                                        If varAttributesBl(9).TextString.ToString.Contains("X") Then
                                                            Dim mass() As String = varAttributesBl(9).TextString.ToString.Split("X")
                                                            TextBox28P11.Text = mass(0)
                                                            TextBox28P111.Text = mass(1)
                                                        End If

                                                    Catch ex As Exception

                                                    End Try
                                                    ' Attributes 10 to 13 are copied whole, without
                                                    ' splitting.
                                                    TextBox28L12.Text = varAttributesBl(10).TextString
                                                    TextBox28P12.Text = varAttributesBl(11).TextString
                                                    TextBox28L2.Text = varAttributesBl(12).TextString
                                                    TextBox28P2.Text = varAttributesBl(13).TextString

                                                    Try
                                                        ' Attributes 14 and 15 are split like 8 and 9, into
                                                        ' the L21/L211 and P21/P211 pairs.
                                                        If varAttributesBl(14).TextString.ToString.Contains("х") Then
                                                            Dim mass() As String = varAttributesBl(14).TextString.ToString.Split("х")
                                                            TextBox28L21.Text = mass(0)
                                                            TextBox28L211.Text = mass(1)
                                                        End If
                                                        If varAttributesBl(14).TextString.ToString.Contains("Х") Then
                                                            Dim mass() As String = varAttributesBl(14).TextString.ToString.Split("Х")
                                                            TextBox28L21.Text = mass(0)
                                                            TextBox28L211.Text = mass(1)
                                                        End If
                                                        If varAttributesBl(14).TextString.ToString.Contains("x") Then
                                                            Dim mass() As String = varAttributesBl(14).TextString.ToString.Split("x")
                                                            TextBox28L21.Text = mass(0)
                                                            TextBox28L211.Text = mass(1)
                                                        End If
                                                        If varAttributesBl(14).TextString.ToString.Contains("X") Then
                                                            Dim mass() As String = varAttributesBl(14).TextString.ToString.Split("X")
                                                            TextBox28L21.Text = mass(0)
                                                            TextBox28L211.Text = mass(1)
                                                        End If

                                                        If varAttributesBl(15).TextString.ToString.Contains("х") Then
                                                            Dim mass() As String = varAttributesBl(15).TextString.ToString.Split("х")
                                                            TextBox28P21.Text = mass(0)
                                                            TextBox28P211.Text = mass(1)
                                                        End If
                                                        If varAttributesBl(15).TextString.ToString.Contains("Х") Then
                                                            Dim mass() As String = varAttributesBl(15).TextString.ToString.Split("Х")
                                                            TextBox28P21.Text = mass(0)
                                                            TextBox28P211.Text = mass(1)
                                                        End If
                                                        If varAttributesBl(15).TextString.ToString.Contains("x") Then
                                                            Dim mass() As String = varAttributesBl(15).TextString.ToString.Split("x")
                                                            TextBox28P21.Text = mass(0)
                                                            TextBox28P211.Text = mass(1)
                                                        End If
                                                        If varAttributesBl(15).TextString.ToString.Contains("X") Then
                                                            Dim mass() As String = varAttributesBl(15).TextString.ToString.Split("X")
                                                            TextBox28P21.Text = mass(0)
                                                            TextBox28P211.Text = mass(1)
                                                        End If

                                                    Catch ex As Exception

                                                    End Try

                                                    TextBox28L22.Text = varAttributesBl(16).TextString
                                                    TextBox28P22.Text = varAttributesBl(17).TextString

                                                Else
                                                    ' In the swapped order, each L box takes the
                                                    ' odd-numbered attribute of its pair and each P box
                                                    ' the even one. For example, attribute 7 goes to L1,
                                                    ' attribute 6 to P1, attribute 9 is split into
                                                    ' L11/L111 and attribute 8 into P11/P111.
                                                    TextBox28L1.Text = varAttributesBl(7).TextString
                                                    TextBox28P1.Text = varAttributesBl(6).TextString

                                                    Try
                                                        If varAttributesBl(9).TextString.ToString.Contains("х") Then
                                                            Dim mass() As String = varAttributesBl(9).TextString.ToString.Split("х")
                                                            TextBox28L11.Text = mass(0)
                                                            TextBox28L111.Text = mass(1)
                                                        End If
                                                        If varAttributesBl(9).TextString.ToString.Contains("Х") Then
                                                            Dim mass() As String = varAttributesBl(9).TextString.ToString.Split("Х")
                                                            TextBox28L11.Text = mass(0)
                                                            TextBox28L111.Text = mass(1)
                                                        End If
                                                        If varAttributesBl(9).TextString.ToString.Contains("x") Then
                                                            Dim mass() As String = varAttributesBl(9).TextString.ToString.Split("x")
                                                            TextBox28L11.Text = mass(0)
                                                            TextBox28L111.Text = mass(1)
                                                        End If
                                                        If varAttributesBl(9).TextString.ToString.Contains("X") Then
                                                            Dim mass() As String = varAttributesBl(9).TextString.ToString.Split("X")
                                                            TextBox28L11.Text = mass(0)
                                                            TextBox28L111.Text = mass(1)
                                                        End If

                                                        If varAttributesBl(8).TextString.ToString.Contains("х") Then
                                                            Dim mass() As String = varAttributesBl(8).TextString.ToString.Split("х")
                                                            TextBox28P11.Text = mass(0)
                                                            TextBox28P111.Text = mass(1)
                                                        End If
                                                        If varAttributesBl(8).TextString.ToString.Contains("Х") Then
                                                            Dim mass() As String = varAttributesBl(8).TextString.ToString.Split("Х")
                                                            TextBox28P11.Text = mass(0)
                                                            TextBox28P111.Text = mass(1)
                                                        End If
                                                        If varAttributesBl(8).TextString.ToString.Contains("x") Then
                                                            Dim mass() As String = varAttributesBl(8).TextString.ToString.Split("x")
                                                            TextBox28P11.Text = mass(0)
                                                            TextBox28P111.Text = mass(1)
                                                        End If

                                                        If varAttributesBl(8).TextString.ToString.Contains("X") Then
                                                            Dim mass() As String = varAttributesBl(8).TextString.ToString.Split("X")
                                                            TextBox28P11.Text = mass(0)
                                                            TextBox28P111.Text = mass(1)
                                                        End If

                                                    Catch ex As Exception

                                                    End Try
                                                    TextBox28L12.Text = varAttributesBl(11).TextString
                                                    TextBox28P12.Text = varAttributesBl(10).TextString
                                                    TextBox28L2.Text = varAttributesBl(13).TextString
                                                    TextBox28P2.Text = varAttributesBl(12).TextString

                                                    Try
                                                        If varAttributesBl(15).TextString.ToString.Contains("х") Then
                                                            Dim mass() As String = varAttributesBl(15).TextString.ToString.Split("х")
                                                            TextBox28L21.Text = mass(0)
                                                            TextBox28L211.Text = mass(1)
                                                        End If
                                                        If varAttributesBl(15).TextString.ToString.Contains("Х") Then
                                                            Dim mass() As String = varAttributesBl(15).TextString.ToString.Split("Х")
                                                            TextBox28L21.Text = mass(0)
                                                            TextBox28L211.Text = mass(1)
                                                        End If
                                                        If varAttributesBl(15).TextString.ToString.Contains("x") Then
                                                            Dim mass() As String = varAttributesBl(15).TextString.ToString.Split("x")
                                                            TextBox28L21.Text = mass(0)
                                                            TextBox28L211.Text = mass(1)
                                                        End If
                                                        If varAttributesBl(15).TextString.ToString.Contains("X") Then
                                                            Dim mass() As String = varAttributesBl(15).TextString.ToString.Split("X")
                                                            TextBox28L21.Text = mass(0)
                                                            TextBox28L211.Text = mass(1)
                                                        End If

                                                        If varAttributesBl(14).TextString.ToString.Contains("х") Then
                                                            Dim mass() As String = varAttributesBl(14).TextString.ToString.Split("х")
                                                            TextBox28P21.Text = mass(0)
                                                            TextBox28P211.Text = mass(1)
                                                        End If
                                                        If varAttributesBl(14).TextString.ToString.Contains("Х") Then
                                                            Dim mass() As String = varAttributesBl(14).TextString.ToString.Split("Х")
                                                            TextBox28P21.Text = mass(0)
                                                            TextBox28P211.Text = mass(1)
                                                        End If
                                                        If varAttributesBl(14).TextString.ToString.Contains("x") Then
                                                            Dim mass() As String = varAttributesBl(14).TextString.ToString.Split("x")
                                                            TextBox28P21.Text = mass(0)
                                                            TextBox28P211.Text = mass(1)
                                                        End If
                                                        If varAttributesBl(14).TextString.ToString.Contains("X") Then
                                                            Dim mass() As String = varAttributesBl(14).TextString.ToString.Split("X")
                                                            TextBox28P21.Text = mass(0)
                                                            TextBox28P211.Text = mass(1)
                                                        End If

                                                    Catch ex As Exception

                                                    End Try


                                                    TextBox28L22.Text = varAttributesBl(17).TextString
                                                    TextBox28P22.Text = varAttributesBl(16).TextString

                                                End If
                                            Catch ex As Exception

                                            End Try

                                            ' ProvercaM runs after every joint field is filled and
                                            ' before the snapshot is taken below. Whatever it
                                            ' leaves in the controls becomes part of the baseline
                                            ' the comparison phase checks against.
                                            ProvercaM()
                                        End If


                                        Try

                                            ' All five line check boxes are cleared first and then
                                            ' set from the option text, so a box stays ticked only
                                            ' when the current option lists it. The text boxes are
                                            ' not cleared. A box whose option is not listed keeps
                                            ' the text it showed before, and that text goes into
                                            ' the snapshot.
                                            CheckBox12.Checked = False
                                            CheckBox11.Checked = False
                                            CheckBox10.Checked = False
                                            CheckBox9.Checked = False
                                            CheckBox8.Checked = False

                                            ' Property 8 holds the layout option text and is
                                            ' compared literally, including spacing such as "1 шт.
                                            ' ср" versus "1 шт.в". An option text not listed
                                            ' leaves all five boxes off. The lists overlap: option
                                            ' 8 turns on all five boxes. Properties 38/41 feed
                                            ' TextBox18/Button5 for options 4 and 6, but
                                            ' TextBox17/Button4 for options 8, 11, 12 and 13.
                                            If vardynamicblockpropertiesBl(8).value = "2) 1 Линия с ВОЛС" Or vardynamicblockpropertiesBl(8).value = "8) 3 Линии с ВОЛС" Or vardynamicblockpropertiesBl(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)" Or vardynamicblockpropertiesBl(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or vardynamicblockpropertiesBl(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then
                                                CheckBox10.Checked = True
                                                ' Options 2, 8, 10, 12 and 14 take TextBox18 from
                                                ' property 13 and set Button5 from property 15. A
                                                ' property value of 1 shows the Forward image with
                                                ' tag "0"; anything else shows the Back image with
                                                ' tag "1".
                                                TextBox18.Text = CStr(vardynamicblockpropertiesBl(13).value).Replace(".", ",")
                                                If TextBox18.Text.Contains("99999") Or TextBox18.Text.Contains("0000") Then TextBox18.Text = Math.Round(CDbl(TextBox18.Text), 1)
                                                If vardynamicblockpropertiesBl(15).value = 1 Then
                                                    Button5.BackgroundImage = My.Resources.Forward.ToBitmap
                                                    Button5.Tag = "0"
                                                Else
                                                    Button5.BackgroundImage = My.Resources.Back.ToBitmap
                                                    Button5.Tag = "1"
                                                End If
                                            End If
                                            If vardynamicblockpropertiesBl(8).value = "3) 2 Линии" Or vardynamicblockpropertiesBl(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or vardynamicblockpropertiesBl(8).value = "5) 2 Линии с ВОЛС (1 шт.в)" Or vardynamicblockpropertiesBl(8).value = "6) 2 Линии с ВОЛС (1 шт.н)" Then
                                                CheckBox12.Checked = True
                                                ' For the two-line options, TextBox21 holds the sum
                                                ' of properties 24 and 26; for example, 0.25 and 0.5
                                                ' give "0,75". TextBox20 is not set for these
                                                ' options, and the two-line and three-line lists
                                                ' share no option.
                                                TextBox21.Text = CStr(vardynamicblockpropertiesBl(24).value + vardynamicblockpropertiesBl(26).value).Replace(".", ",")
                                                If TextBox21.Text.Contains("99999") Or TextBox21.Text.Contains("0000") Then TextBox21.Text = Math.Round(CDbl(TextBox21.Text), 1)
                                            End If
                                            If vardynamicblockpropertiesBl(8).value = "7) 3 Линии" Or vardynamicblockpropertiesBl(8).value = "8) 3 Линии с ВОЛС" Or vardynamicblockpropertiesBl(8).value = "9) 3 Линии с ВОЛС (1 шт. в)" Or vardynamicblockpropertiesBl(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)" Or vardynamicblockpropertiesBl(8).value = "11) 3 Линии с ВОЛС (1 шт. н)" Or vardynamicblockpropertiesBl(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or vardynamicblockpropertiesBl(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or vardynamicblockpropertiesBl(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then
                                                CheckBox12.Checked = True
                                                CheckBox11.Checked = True
                                                ' For the three-line options, the same two
                                                ' properties are shown separately: 24 in TextBox21
                                                ' and 26 in TextBox20. Each is then rounded if it
                                                ' shows floating-point noise.
                                                TextBox21.Text = CStr(vardynamicblockpropertiesBl(24).value).Replace(".", ",")
                                                TextBox20.Text = CStr(vardynamicblockpropertiesBl(26).value).Replace(".", ",")
                                                If TextBox21.Text.Contains("99999") Or TextBox21.Text.Contains("0000") Then TextBox21.Text = Math.Round(CDbl(TextBox21.Text), 1)
                                                If TextBox20.Text.Contains("99999") Or TextBox20.Text.Contains("0000") Then TextBox20.Text = Math.Round(CDbl(TextBox20.Text), 1)
                                            End If

                                            ' Options 4 and 5 tick CheckBox9, take TextBox19 from
                                            ' property 32 and set Button6 from property 40, using
                                            ' the same tag rule.
                                            If vardynamicblockpropertiesBl(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or vardynamicblockpropertiesBl(8).value = "5) 2 Линии с ВОЛС (1 шт.в)" Then
                                                CheckBox9.Checked = True
                                                TextBox19.Text = CStr(vardynamicblockpropertiesBl(32).value).Replace(".", ",")
                                                If TextBox19.Text.Contains("99999") Or TextBox19.Text.Contains("0000") Then TextBox19.Text = Math.Round(CDbl(TextBox19.Text), 1)
                                                If vardynamicblockpropertiesBl(40).value = 1 Then
                                                    Button6.BackgroundImage = My.Resources.Forward.ToBitmap
                                                    Button6.Tag = "0"
                                                Else
                                                    Button6.BackgroundImage = My.Resources.Back.ToBitmap
                                                    Button6.Tag = "1"
                                                End If

                                            End If
                                            ' Option 4 passes both this test and the one above, so
                                            ' it ends with CheckBox9 and CheckBox10 ticked as well
                                            ' as CheckBox12.
                                            If vardynamicblockpropertiesBl(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or vardynamicblockpropertiesBl(8).value = "6) 2 Линии с ВОЛС (1 шт.н)" Then
                                                CheckBox10.Checked = True
                                                TextBox18.Text = CStr(vardynamicblockpropertiesBl(38).value).Replace(".", ",")
                                                If TextBox18.Text.Contains("99999") Or TextBox18.Text.Contains("0000") Then TextBox18.Text = Math.Round(CDbl(TextBox18.Text), 1)
                                                If vardynamicblockpropertiesBl(41).value = 1 Then
                                                    Button5.BackgroundImage = My.Resources.Forward.ToBitmap
                                                    Button5.Tag = "0"
                                                Else
                                                    Button5.BackgroundImage = My.Resources.Back.ToBitmap
                                                    Button5.Tag = "1"
                                                End If
                                            End If

                                            ' The three-line options 8, 9, 13 and 14 fill the
                                            ' CheckBox9 group exactly as options 4 and 5 do.
                                            If vardynamicblockpropertiesBl(8).value = "8) 3 Линии с ВОЛС" Or vardynamicblockpropertiesBl(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or vardynamicblockpropertiesBl(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" Or vardynamicblockpropertiesBl(8).value = "9) 3 Линии с ВОЛС (1 шт. в)" Then
                                                CheckBox9.Checked = True
                                                TextBox19.Text = CStr(vardynamicblockpropertiesBl(32).value).Replace(".", ",")
                                                If TextBox19.Text.Contains("99999") Or TextBox19.Text.Contains("0000") Then TextBox19.Text = Math.Round(CDbl(TextBox19.Text), 1)
                                                If vardynamicblockpropertiesBl(40).value = 1 Then
                                                    Button6.BackgroundImage = My.Resources.Forward.ToBitmap
                                                    Button6.Tag = "0"
                                                Else
                                                    Button6.BackgroundImage = My.Resources.Back.ToBitmap
                                                    Button6.Tag = "1"
                                                End If
                                            End If
                                            ' Options 8, 11, 12 and 13 tick CheckBox8. Option 12
                                            ' therefore ends with four boxes on: CheckBox10 from
                                            ' the first test, both line boxes, and CheckBox8.
                                            If vardynamicblockpropertiesBl(8).value = "8) 3 Линии с ВОЛС" Or vardynamicblockpropertiesBl(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or vardynamicblockpropertiesBl(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or vardynamicblockpropertiesBl(8).value = "11) 3 Линии с ВОЛС (1 шт. н)" Then
                                                CheckBox8.Checked = True
                                                TextBox17.Text = CStr(vardynamicblockpropertiesBl(38).value).Replace(".", ",")
                                                If TextBox17.Text.Contains("99999") Or TextBox17.Text.Contains("0000") Then TextBox17.Text = Math.Round(CDbl(TextBox17.Text), 1)
                                                If vardynamicblockpropertiesBl(41).value = 1 Then
                                                    Button4.BackgroundImage = My.Resources.Forward.ToBitmap
                                                    Button4.Tag = "0"
                                                Else
                                                    Button4.BackgroundImage = My.Resources.Back.ToBitmap
                                                    Button4.Tag = "1"
                                                End If
                                            End If


                                        Catch ex As Exception

                                        End Try
                                        ' Proverca runs before the snapshot, so what it leaves in
                                        ' the controls is the baseline. The snapshot is copied
                                        ' from the controls, not from the block, so every slot
                                        ' holds exactly the text the comparison phase will read.
                                        ' Check boxes become "1" or "0", and buttons contribute
                                        ' their tags.
                                        Proverca()
                                        svoistva(0) = TextBox10.Text
                                        svoistva(1) = TextBox12.Text
                                        svoistva(2) = TextBox13.Text
                                        svoistva(3) = TextBox14.Text
                                        svoistva(4) = TextBox15.Text
                                        svoistva(5) = TextBox16.Text
                                        If CheckBox12.Checked = True Then svoistva(6) = "1" Else svoistva(6) = "0"
                                        If CheckBox11.Checked = True Then svoistva(7) = "1" Else svoistva(7) = "0"
                                        If CheckBox8.Checked = True Then svoistva(8) = "1" Else svoistva(8) = "0"
                                        If CheckBox9.Checked = True Then svoistva(9) = "1" Else svoistva(9) = "0"
                                        If CheckBox10.Checked = True Then svoistva(10) = "1" Else svoistva(10) = "0"
                                        svoistva(11) = TextBox21.Text
                                        svoistva(12) = TextBox20.Text
                                        svoistva(13) = TextBox17.Text
                                        svoistva(14) = TextBox18.Text
                                        svoistva(15) = TextBox19.Text
                                        ' Button tags are Objects. The "0"/"1" text given to them
                                        ' above is what lands in slots 16 to 18.
                                        svoistva(16) = Button4.Tag
                                        svoistva(17) = Button5.Tag
                                        svoistva(18) = Button6.Tag
                                        ' The joint slots are filled only for kind 2. For a cable
                                        ' line they keep whatever they held before, and the
                                        ' comparison for kind 1 does not read them.
                                        If koffBL = 2 Then
                                            Try
                                                svoistva(19) = TextBox26.Text
                                                svoistva(21) = TextBox27.Text
                                                If CheckBox15.Checked Then svoistva(22) = "1" Else svoistva(22) = "0"
                                                svoistva(23) = TextBox31.Text

                                                svoistva(24) = TextBox28L1.Text
                                                svoistva(25) = TextBox28P1.Text
                                                svoistva(26) = TextBox28L11.Text
                                                svoistva(27) = TextBox28P11.Text
                                                svoistva(39) = TextBox28L111.Text
                                                svoistva(40) = TextBox28P111.Text

                                                svoistva(28) = TextBox28L12.Text
                                                svoistva(29) = TextBox28P12.Text
                                                svoistva(30) = TextBox28L2.Text
                                                svoistva(31) = TextBox28P2.Text
                                                svoistva(32) = TextBox28L21.Text
                                                svoistva(33) = TextBox28P21.Text
                                                svoistva(41) = TextBox28L211.Text
                                                svoistva(42) = TextBox28P211.Text
                                                svoistva(34) = TextBox28L22.Text
                                                svoistva(35) = TextBox28P22.Text
                                            Catch ex As Exception

                                            End Try

                                        End If
                                    Catch ex As Exception

                                    End Try
                                    ' SvoistvIZM is lowered even when a caught error cut the fill
                                    ' short.
                                    SvoistvIZM = 0

                                End If


                                ' A "ГНБ" block becomes kind 3. The fill follows the same order as
                                ' for a cable line: tab pages, arrays, controls, then the snapshot
                                ' copied from the controls.
                                If blockSel.EffectiveName = "ГНБ" Then
                                    SvoistvIZM = 1
                                    Try

                                        TabShow(TabControl3, TabPage8, True, 0)
                                        TabShow(TabControl3, TabPage9, True, 1)
                                        TabShow(TabControl3, TabPage10, True, 2)
                                        TabShow(TabControl3, TabPage11, True, 3)
                                        TabShow(TabControl3, TabPage12, True, 4)
                                        TabShow(TabControl3, TabPage8, False, 0)
                                        TabShow(TabControl3, TabPage9, False, 0)
                                        TabShow(TabControl3, TabPage10, False, 0)

                                        TabControl3.TabPages(0).Text = "Свойства закрытого перехода"
                                        TabControl3.TabPages(1).Text = "Наименование"
                                    Catch ex As Exception

                                    End Try
                                    koffBL = 3
                                    ' As for cable lines, the local arrays serve this fill and the
                                    ' PAM fields keep copies. The attribute and property numbers
                                    ' below refer to this block's own order.
                                    varAttributesBl = blockSel.GetAttributes()
                                    vardynamicblockpropertiesBl = blockSel.GetDynamicBlockProperties()
                                    varAttributesBlPAM = blockSel.GetAttributes()
                                    vardynamicblockpropertiesBlPAM = blockSel.GetDynamicBlockProperties()
                                    Try
                                        TextBox10G.Text = blockSel.Layer
                                        TextBox12G.Text = varAttributesBl(0).TextString
                                        ' TextBox13G shows property 4, where a cable line uses
                                        ' property 3, formatted with two decimals and a comma.
                                        TextBox13G.Text = Format(vardynamicblockpropertiesBl(4).value, "0.00").Replace(".", ",")
                                        TextBox14G.Text = varAttributesBl(1).TextString
                                        ' The same one-shot override by Otmetka2 and Otmetka, and
                                        ' the same "Z" rule, apply to the G boxes.
                                        If Otmetka2 = "" Then
                                            If varAttributesBl(4).TextString = "Z" Then
                                                TextBox16G.Text = ""
                                            Else
                                                TextBox16G.Text = varAttributesBl(4).TextString
                                            End If
                                        Else
                                            TextBox16G.Text = Otmetka2
                                            Otmetka2 = ""
                                        End If
                                        If Otmetka = "" Then
                                            If varAttributesBl(3).TextString = "Z" Then
                                                TextBox15G.Text = ""
                                            Else
                                                TextBox15G.Text = varAttributesBl(3).TextString
                                            End If
                                        Else
                                            TextBox15G.Text = Otmetka
                                            Otmetka = ""
                                        End If
                                        Try
                                            ' In the curved variant, attribute 5 is multi-line
                                            ' MText. Only the exact width code \W0.8000; is
                                            ' removed. The text before the first \P paragraph
                                            ' break goes to TextBox44, and the rest, with \P
                                            ' removed, goes to TextBox28. Example: "a\Pb" gives
                                            ' "a" and "b". Without a \P, the whole text goes to
                                            ' TextBox44 and TextBox28 is left empty.
                                            If vardynamicblockpropertiesBl(13).value = "7) Кривое ГНБ" Then
                                                Dim VariantTRASS = varAttributesBl(5).TextString.ToString.Replace("\W0.8000;", "")
                                                Dim lengt = VariantTRASS.IndexOf("\P")
                                                If lengt < 0 Then lengt = VariantTRASS.Length
                                                TextBox44.Text = VariantTRASS.Substring(0, lengt)
                                                TextBox28.Text = VariantTRASS.Replace(TextBox44.Text, "").Replace("\P", "")
                                                TextBox28.Visible = True
                                            Else
                                                ' Straight variants take the description from
                                                ' attribute 6 and hide TextBox28. While TextBox28 is
                                                ' hidden, the comparison phase does not read slot
                                                ' 16.
                                                TextBox44.Text = varAttributesBl(6).TextString
                                                TextBox28.Visible = False
                                            End If


                                        Catch ex As Exception

                                        End Try

                                        ' This kind's list is attribute 7. Column 3 is hidden, but
                                        ' an entry with exactly three fields still writes its
                                        ' third field into that hidden column.
                                        Try
                                            DataGridView100.Rows.Clear()
                                            DataGridView100.Columns(3).Visible = False
                                            Dim nazvaniebl = ""
                                            Dim variantTRASS = ""

                                            nazvaniebl = varAttributesBl(7).TextString
                                            ' The "variant#list" split is the same as for cable
                                            ' lines, applied to attribute 7.
                                            nazvaniebl = nazvaniebl.Remove(0, nazvaniebl.IndexOf("#") + 1)
                                            If varAttributesBl(7).TextString.ToString.Contains("#") Then
                                                variantTRASS = varAttributesBl(7).TextString.Substring(0, varAttributesBl(7).TextString.IndexOf("#"))
                                            Else
                                                variantTRASS = ""
                                            End If
                                            ' Slot 17 rather than 36 holds the list for this kind,
                                            ' matching the comparison above.
                                            svoistva(17) = nazvaniebl
                                            svoistva(37) = variantTRASS
                                            If nazvaniebl <> "" Then
                                                DataGridView100.Columns(2).Visible = True
                                                Dim mass As String() = nazvaniebl.Split("^")
                                                For i = 0 To mass.Length - 1
                                                    DataGridView100.Rows.Add()
                                                    Dim mass2() As String = mass(i).Split("*")
                                                    If mass2.Length = 1 Then
                                                        DataGridView100(1, i).Value = mass2(0)
                                                    Else
                                                        DataGridView100(1, i).Value = mass2(0)
                                                        DataGridView100(2, i).Value = mass2(1)
                                                        If mass2.Length = 3 Then
                                                            If mass2(2) <> "" Then DataGridView100(3, i).Value = mass2(2)
                                                        End If
                                                    End If
                                                Next
                                                DataGridView100.CurrentCell = Nothing
                                                DataGridView100.ClearSelection()
                                            Else
                                                DataGridView100.Columns(2).Visible = False
                                            End If
                                            If variantTRASS <> "" Then
                                                If ComboBox7.Items.Contains(variantTRASS) Then
                                                    ComboBox7.Text = variantTRASS
                                                    GroupBox13.Text = "Вариант трассы:"
                                                Else
                                                    ComboBox7.Items.Add(variantTRASS)
                                                    ComboBox7.Text = variantTRASS
                                                    GroupBox13.Text = "Такого варианта нет в проекте!!!"

                                                End If
                                            Else
                                                GroupBox13.Text = "Нет названия проекта!!!"
                                                ComboBox7.SelectedItem = Nothing
                                            End If

                                        Catch ex As Exception

                                        End Try
                                        Try
                                            ' GroupBox12 is made visible first and hidden again
                                            ' below only for the curved variant. It therefore
                                            ' reappears when a curved block is followed by another
                                            ' variant.
                                            GroupBox12.Visible = True
                                            ' Property 13 names the variant. The single "прокол"
                                            ' variants turn CheckBox1GS and CheckBox3GS off and
                                            ' set TextBox7GS to property 28 times 1000, rounded to
                                            ' a whole number; for example, 0.35 gives 350.
                                            If vardynamicblockpropertiesBl(13).value = "1) ГНБ 1 прокол" Or vardynamicblockpropertiesBl(13).value = "4) ГШБ 1 прокол" Then
                                                CheckBox1GS.Checked = False
                                                CheckBox3GS.Checked = False
                                                TextBox7GS.Text = Math.Round((vardynamicblockpropertiesBl(28).value) * 1000)
                                            End If
                                            ' The two-"прокола" variants turn on CheckBox1GS only.
                                            ' TextBox4GS gets the unscaled sum of properties 32
                                            ' and 34. TextBox6GS and TextBox7GS get properties 26
                                            ' and 30 times 1000, rounded.
                                            If vardynamicblockpropertiesBl(13).value = "2) ГНБ 2 прокола" Or vardynamicblockpropertiesBl(13).value = "5) ГШБ 2 прокола" Then
                                                CheckBox1GS.Checked = True
                                                CheckBox3GS.Checked = False
                                                TextBox4GS.Text = vardynamicblockpropertiesBl(32).value + vardynamicblockpropertiesBl(34).value
                                                TextBox6GS.Text = Math.Round((vardynamicblockpropertiesBl(26).value) * 1000)
                                                TextBox7GS.Text = Math.Round((vardynamicblockpropertiesBl(30).value) * 1000)
                                            End If
                                            ' The three-"прокола" variants turn on both flags.
                                            ' They show properties 32 and 34 separately and scale
                                            ' properties 26, 28 and 30 by 1000 into TextBox6GS to
                                            ' TextBox8GS. Boxes not named for a variant keep their
                                            ' earlier text, and CheckBox2GS is never set in this
                                            ' fill, yet all of them go into the snapshot.
                                            If vardynamicblockpropertiesBl(13).value = "3) ГНБ 3 прокола" Or vardynamicblockpropertiesBl(13).value = "6) ГШБ 3 прокола" Then
                                                CheckBox1GS.Checked = True
                                                CheckBox3GS.Checked = True
                                                TextBox4GS.Text = vardynamicblockpropertiesBl(32).value
                                                TextBox5GS.Text = vardynamicblockpropertiesBl(34).value
                                                TextBox6GS.Text = Math.Round((vardynamicblockpropertiesBl(26).value) * 1000)
                                                TextBox7GS.Text = Math.Round((vardynamicblockpropertiesBl(28).value) * 1000)
                                                TextBox8GS.Text = Math.Round((vardynamicblockpropertiesBl(30).value) * 1000)
                                            End If
                                            ' The curved variant hides GroupBox12 and sets none of
                                            ' the GS boxes.
                                            If vardynamicblockpropertiesBl(13).value = "7) Кривое ГНБ" Then
                                                GroupBox12.Visible = False
                                            End If
                                        Catch ex As Exception

                                        End Try


                                        ' The kind 3 snapshot is again copied from the controls,
                                        ' after all of them have been filled.
                                        svoistva(0) = TextBox10G.Text
                                        svoistva(1) = TextBox12G.Text
                                        svoistva(2) = TextBox13G.Text
                                        svoistva(3) = TextBox14G.Text
                                        svoistva(4) = TextBox15G.Text
                                        svoistva(5) = TextBox16G.Text
                                        ' Slot 16 is refreshed only for the curved variant.
                                        ' Otherwise it keeps its earlier content, which the
                                        ' comparison does not read while TextBox28 is hidden.
                                        If vardynamicblockpropertiesBl(13).value = "7) Кривое ГНБ" Then
                                            svoistva(6) = TextBox44.Text
                                            svoistva(16) = TextBox28.Text
                                        Else
                                            svoistva(6) = TextBox44.Text
                                        End If
                                        If CheckBox1GS.Checked = True Then svoistva(7) = "1" Else svoistva(7) = "0"
                                        If CheckBox2GS.Checked = True Then svoistva(8) = "1" Else svoistva(8) = "0"
                                        If CheckBox3GS.Checked = True Then svoistva(9) = "1" Else svoistva(9) = "0"
                                        svoistva(10) = TextBox4GS.Text
                                        svoistva(11) = TextBox5GS.Text
                                        svoistva(12) = TextBox6GS.Text
                                        svoistva(13) = TextBox7GS.Text
                                        svoistva(14) = TextBox8GS.Text
                                        ' Slot 15 records "0" for the three "ГНБ" variants and "1"
                                        ' for every other variant, including the "ГШБ" ones and
                                        ' the curved one. The comparison phase never checks this
                                        ' slot.
                                        If vardynamicblockpropertiesBl(13).value = "1) ГНБ 1 прокол" Or vardynamicblockpropertiesBl(13).value = "2) ГНБ 2 прокола" Or vardynamicblockpropertiesBl(13).value = "3) ГНБ 3 прокола" Then
                                            svoistva(15) = "0"
                                        Else
                                            svoistva(15) = "1"
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    SvoistvIZM = 0
                                End If
                                ' A "Труба" block becomes kind 4, with its own page and slot
                                ' layout. Its name list is attribute 6, attribute 3 fills
                                ' TextBox12T and attribute 0 fills TextBox14T.
                                If blockSel.EffectiveName = "Труба" Then
                                    SvoistvIZM = 1
                                    Try
                                        TabShow(TabControl3, TabPage8, True, 0)
                                        TabShow(TabControl3, TabPage9, True, 1)
                                        TabShow(TabControl3, TabPage10, True, 2)
                                        TabShow(TabControl3, TabPage11, True, 3)
                                        TabShow(TabControl3, TabPage12, True, 4)
                                        TabShow(TabControl3, TabPage8, False, 0)
                                        TabShow(TabControl3, TabPage10, False, 0)
                                        TabShow(TabControl3, TabPage11, False, 0)
                                        TabControl3.TabPages(0).Text = "Свойства трубного блока"
                                        TabControl3.TabPages(1).Text = "Наименование"
                                    Catch ex As Exception

                                    End Try
                                    koffBL = 4

                                    varAttributesBl = blockSel.GetAttributes()
                                    vardynamicblockpropertiesBl = blockSel.GetDynamicBlockProperties()
                                    varAttributesBlPAM = blockSel.GetAttributes()
                                    vardynamicblockpropertiesBlPAM = blockSel.GetDynamicBlockProperties()
                                    Try
                                        TextBox10T.Text = blockSel.Layer
                                        ' %%C is AutoCAD's text code for the diameter sign and is
                                        ' shown as "Ø". The snapshot keeps the replaced form, so
                                        ' the box matches its slot for as long as it is not
                                        ' edited.
                                        TextBox12T.Text = varAttributesBl(3).TextString.ToString.Replace("%%C", "Ø")
                                        TextBox13T.Text = Format(vardynamicblockpropertiesBl(0).value, "0.00").Replace(".", ",")
                                        TextBox14T.Text = varAttributesBl(0).TextString
                                        Try
                                            DataGridView100.Rows.Clear()
                                            DataGridView100.Columns(3).Visible = False
                                            Dim nazvaniebl = ""
                                            Dim variantTRASS = ""
                                            nazvaniebl = varAttributesBl(6).TextString
                                            nazvaniebl = nazvaniebl.Remove(0, nazvaniebl.IndexOf("#") + 1)

                                            If varAttributesBl(6).TextString.ToString.Contains("#") Then
                                                variantTRASS = varAttributesBl(6).TextString.Substring(0, varAttributesBl(6).TextString.IndexOf("#"))
                                            Else
                                                variantTRASS = ""
                                            End If
                                            ' Slot 14 holds the list for this kind, as the
                                            ' comparison above expects.
                                            svoistva(14) = nazvaniebl
                                            svoistva(37) = variantTRASS
                                            ' Unlike the other kinds, a list made only of "*"
                                            ' characters, for example "*", counts as empty here
                                            ' and hides column 2.
                                            If nazvaniebl.Replace("*", "") <> "" Then
                                                DataGridView100.Columns(2).Visible = True
                                                Dim mass As String() = nazvaniebl.Split("^")
                                                For i = 0 To mass.Length - 1
                                                    DataGridView100.Rows.Add()
                                                    Dim mass2() As String = mass(i).Split("*")
                                                    If mass2.Length = 1 Then
                                                        DataGridView100(1, i).Value = mass2(0)
                                                    Else
                                                        DataGridView100(1, i).Value = mass2(0)
                                                        DataGridView100(2, i).Value = mass2(1)
                                                        If mass2.Length = 3 Then
                                                            If mass2(2) <> "" Then DataGridView100(3, i).Value = mass2(2)
                                                        End If
                                                    End If
                                                Next
                                                DataGridView100.CurrentCell = Nothing
                                                DataGridView100.ClearSelection()
                                            Else
                                                DataGridView100.Columns(2).Visible = False
                                            End If

                                            If variantTRASS <> "" Then
                                                If ComboBox7.Items.Contains(variantTRASS) Then
                                                    ComboBox7.Text = variantTRASS
                                                    GroupBox13.Text = "Вариант трассы:"
                                                Else
                                                    ComboBox7.Items.Add(variantTRASS)
                                                    ComboBox7.Text = variantTRASS
                                                    GroupBox13.Text = "Такого варианта нет в проекте!!!"
                                                End If
                                            Else
                                                GroupBox13.Text = "Нет названия проекта!!!"
                                                ComboBox7.SelectedItem = Nothing
                                            End If
                                        Catch ex As Exception

                                        End Try

                                        Try
                                            ' CheckBox25 and CheckBox26 start off and are set by
                                            ' the option. CheckBox23 and CheckBox22 are set only
                                            ' by the options below. For a variant outside these
                                            ' groups they keep their previous state, and that
                                            ' state is snapshotted.
                                            CheckBox25.Checked = False
                                            CheckBox26.Checked = False

                                            ' Property 5 names the variant. For one line, with or
                                            ' without the road version, both line flags go off and
                                            ' TextBox40 gets property 15 times 1000; for example,
                                            ' 0.5 gives 500. The road version also ticks
                                            ' CheckBox26 and shows property 29 and attribute 4.
                                            If vardynamicblockpropertiesBl(5).value = "1) На 1 ЛИНИЮ" Or vardynamicblockpropertiesBl(5).value = "6) Под дорогой 1 Линия" Then
                                                CheckBox23.Checked = False
                                                CheckBox22.Checked = False
                                                ' The product is converted to text by the current
                                                ' culture, without the point-to-comma Replace used
                                                ' elsewhere.
                                                TextBox40.Text = (vardynamicblockpropertiesBl(15).value * 1000)
                                                If TextBox40.Text.Contains("99999") Or TextBox40.Text.Contains("0000") Then TextBox40.Text = Math.Round(CDbl(TextBox40.Text), 1)
                                                If vardynamicblockpropertiesBl(5).value = "6) Под дорогой 1 Линия" Then
                                                    CheckBox26.Checked = True
                                                    TextBox47.Text = Format(vardynamicblockpropertiesBl(29).value, "0.00").Replace(".", ",")
                                                    TextBox46.Text = varAttributesBl(4).TextString
                                                Else
                                                    CheckBox26.Checked = False
                                                End If
                                            End If

                                            ' For two lines, CheckBox23 goes on, and properties 15
                                            ' and 19 times 1000 go into TextBox40 and TextBox45.
                                            If vardynamicblockpropertiesBl(5).value = "2) На 2 ЛИНИИ" Or vardynamicblockpropertiesBl(5).value = "7) Под дорогой 2 Линии" Then
                                                CheckBox23.Checked = True
                                                CheckBox22.Checked = False
                                                TextBox40.Text = (vardynamicblockpropertiesBl(15).value * 1000)
                                                If TextBox40.Text.Contains("99999") Or TextBox40.Text.Contains("0000") Then TextBox40.Text = Math.Round(CDbl(TextBox40.Text), 1)
                                                TextBox45.Text = (vardynamicblockpropertiesBl(19).value * 1000)
                                                If TextBox45.Text.Contains("99999") Or TextBox45.Text.Contains("0000") Then TextBox45.Text = Math.Round(CDbl(TextBox45.Text), 1)
                                                If vardynamicblockpropertiesBl(5).value = "7) Под дорогой 2 Линии" Then
                                                    CheckBox26.Checked = True
                                                    TextBox47.Text = Format(vardynamicblockpropertiesBl(29).value, "0.00").Replace(".", ",")
                                                    TextBox46.Text = varAttributesBl(4).TextString
                                                Else
                                                    CheckBox26.Checked = False
                                                End If
                                            End If

                                            ' For three lines, both flags go on. TextBox43 is the
                                            ' difference of properties 21 and 19 times 1000; for
                                            ' example, 0.6 and 0.25 give 350. A result with
                                            ' floating-point noise is rounded to one decimal by
                                            ' the "99999"/"0000" test.
                                            If vardynamicblockpropertiesBl(5).value = "3) На 3 ЛИНИИ" Or vardynamicblockpropertiesBl(5).value = "8) Под дорогой 3 Линии" Then
                                                CheckBox23.Checked = True
                                                CheckBox22.Checked = True
                                                TextBox40.Text = (vardynamicblockpropertiesBl(15).value * 1000)
                                                If TextBox40.Text.Contains("99999") Or TextBox40.Text.Contains("0000") Then TextBox40.Text = Math.Round(CDbl(TextBox40.Text), 1)

                                                TextBox45.Text = (vardynamicblockpropertiesBl(19).value * 1000)
                                                If TextBox45.Text.Contains("99999") Or TextBox45.Text.Contains("0000") Then TextBox45.Text = Math.Round(CDbl(TextBox45.Text), 1)

                                                TextBox43.Text = ((vardynamicblockpropertiesBl(21).value - vardynamicblockpropertiesBl(19).value) * 1000)
                                                If TextBox43.Text.Contains("99999") Or TextBox43.Text.Contains("0000") Then TextBox43.Text = Math.Round(CDbl(TextBox43.Text), 1)

                                                If vardynamicblockpropertiesBl(5).value = "8) Под дорогой 3 Линии" Then
                                                    CheckBox26.Checked = True
                                                    TextBox47.Text = Format(vardynamicblockpropertiesBl(29).value, "0.00").Replace(".", ",")
                                                    TextBox46.Text = varAttributesBl(4).TextString
                                                Else
                                                    CheckBox26.Checked = False
                                                End If

                                            End If

                                            ' The "С футляром d710" variant clears both line flags
                                            ' and ticks CheckBox25. It sets TextBox48 to the sum
                                            ' of properties 23 and 25 times 1000, TextBox41 to
                                            ' property 6 formatted with a comma, and TextBox42 to
                                            ' attribute 1. TextBox48 gets no rounding test.
                                            If vardynamicblockpropertiesBl(5).value = "4) С футляром d710" Then
                                                CheckBox23.Checked = False
                                                CheckBox22.Checked = False
                                                CheckBox25.Checked = True
                                                TextBox48.Text = ((vardynamicblockpropertiesBl(23).value + vardynamicblockpropertiesBl(25).value) * 1000)
                                                TextBox41.Text = Format(vardynamicblockpropertiesBl(6).value, "0.00").Replace(".", ",")
                                                TextBox42.Text = varAttributesBl(1).TextString
                                            End If
                                        Catch ex As Exception

                                        End Try
                                        ' As for the other kinds, Proverca runs before the
                                        ' snapshot, so what it leaves in the controls is the
                                        ' baseline.
                                        Proverca()
                                        ' Kind 4 snapshot. TextBox13T goes to slot 2, which is not
                                        ' compared. TextBox41 and TextBox47 are filled but have no
                                        ' slot. Slot 14, the list, was set earlier from the
                                        ' attribute.
                                        svoistva(0) = TextBox10T.Text
                                        svoistva(1) = TextBox12T.Text
                                        svoistva(2) = TextBox13T.Text
                                        svoistva(3) = TextBox14T.Text
                                        If CheckBox23.Checked = True Then svoistva(4) = "1" Else svoistva(4) = "0"
                                        If CheckBox22.Checked = True Then svoistva(5) = "1" Else svoistva(5) = "0"
                                        svoistva(6) = TextBox40.Text
                                        svoistva(7) = TextBox45.Text
                                        svoistva(8) = TextBox43.Text
                                        svoistva(9) = TextBox46.Text
                                        svoistva(10) = TextBox42.Text

                                        If CheckBox25.Checked = True Then svoistva(11) = "1" Else svoistva(11) = "0"
                                        If CheckBox26.Checked = True Then svoistva(12) = "1" Else svoistva(12) = "0"

                                        svoistva(13) = TextBox48.Text
                                    Catch ex As Exception

                                    End Try
                                    SvoistvIZM = 0
                                End If


                                ' The property tabs are shown only for the four handled block
                                ' names, and any other block reference hides them. ObhandleKL
                                ' already holds its handle, so the same reference is not examined
                                ' again while it stays selected.
                                If blockSel.EffectiveName <> "Кабельная линия" And blockSel.EffectiveName <> "Труба" And blockSel.EffectiveName <> "Муфта" And blockSel.EffectiveName <> "ГНБ" Then
                                    TabControl3.Visible = False
                                Else
                                    TabControl3.Visible = True
                                End If
                            Else
                                ' An object that is not a block reference hides the tabs and asks
                                ' for a cable element to be picked. koff1 = 1 makes the clear-down
                                ' run once the selection changes to nothing or to several objects.
                                TabControl3.Visible = False
                                Label15.Text = "ВЫБЕРИ НА ТРАССЕ ЭЛЕМЕНТ КЛ!!!"
                                koff1 = 1
                            End If

                        End If
                    Else
                        ' Reached when nothing or several objects are selected. An empty selection
                        ' shows the request to pick an element and raises koff1.
                        If Activdoc.PickfirstSelectionSet.Count = 0 Then
                            Label15.Text = "ВЫБЕРИ НА ТРАССЕ ЭЛЕМЕНТ КЛ!!!"

                            koff1 = 1
                        End If
                        ' Several selected objects hide the tabs but leave koff1 alone. The
                        ' clear-down below therefore runs only if koff1 was raised earlier by a
                        ' load or by an earlier prompt.
                        If Activdoc.PickfirstSelectionSet.Count > 1 Then
                            Label15.Text = "Выбрано НЕСКОЛЬКО объектов!!!"
                            TabControl3.Visible = False
                        End If

                        ' One-time clear-down. The tabs are hidden, the shared text boxes and
                        ' ComboBox7 are emptied, and every snapshot slot except slot 20 becomes an
                        ' empty string. koff1 then drops to 0, so later ticks with the same
                        ' selection skip this work. TextBox10T is the only pipe box cleared, and
                        ' the joint boxes, GS boxes and grid are left as they are.
                        If koff1 = 1 Then
                            TabControl3.Visible = False
                            TextBox10.Text = ""
                            TextBox10T.Text = ""
                            TextBox12.Text = ""
                            TextBox13.Text = ""
                            TextBox14.Text = ""
                            TextBox15.Text = ""
                            TextBox16.Text = ""
                            TextBox10G.Text = ""
                            TextBox12G.Text = ""
                            TextBox13G.Text = ""
                            TextBox14G.Text = ""
                            TextBox15G.Text = ""
                            TextBox16G.Text = ""
                            TextBox44.Text = ""
                            ComboBox7.Items.Clear()
                            ComboBox7.SelectedItem = Nothing
                            svoistva(0) = ""
                            svoistva(1) = ""
                            svoistva(2) = ""
                            svoistva(3) = ""
                            svoistva(4) = ""
                            svoistva(5) = ""
                            svoistva(6) = ""
                            svoistva(7) = ""
                            svoistva(8) = ""
                            svoistva(9) = ""
                            svoistva(10) = ""
                            svoistva(11) = ""
                            svoistva(12) = ""
                            svoistva(13) = ""
                            svoistva(14) = ""
                            svoistva(15) = ""
                            svoistva(16) = ""
                            svoistva(17) = ""
                            svoistva(18) = ""
                            svoistva(19) = ""
                            svoistva(21) = ""
                            svoistva(22) = ""
                            svoistva(23) = ""
                            svoistva(24) = ""
                            svoistva(25) = ""
                            svoistva(26) = ""
                            svoistva(27) = ""
                            svoistva(28) = ""
                            svoistva(29) = ""
                            svoistva(30) = ""
                            svoistva(31) = ""
                            svoistva(32) = ""
                            svoistva(33) = ""
                            svoistva(34) = ""
                            svoistva(35) = ""
                            svoistva(36) = ""
                            svoistva(37) = ""
                            svoistva(38) = ""
                            svoistva(39) = ""
                            svoistva(40) = ""
                            svoistva(41) = ""
                            svoistva(42) = ""
                            koff1 = 0
                        End If
                        ' On every tick without a single selection, ObhandleKL and koffBL are
                        ' reset. This stops the comparison phase. It also means that selecting the
                        ' same block again reads it afresh, replacing whatever the controls
                        ' showed.
                        ObhandleKL = ""
                        koffBL = 0
                    End If

                Catch ex As Exception
                End Try

                ' koff goes back to 0 once the poll has ended, either normally or through the
                ' catch above.
                koff = 0
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
