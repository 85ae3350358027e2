''' <summary>
''' Draws offset polylines and one closed zone outline into the active CAD document, working from
''' three grids. DataGridView1 check boxes show or hide the matching distance columns of
''' DataGridView2, which holds per-row distances from column 3 on. DataGridView3 lists the poles:
''' column 1 is the DataGridView2 row to read, columns 2 and 3 are x and y, and columns 4 and 5 are
''' two angles. TextBox1 holds the zone width, filled from ComboBox1 and kept numeric by CSIFRA,
''' while typed DataGridView2 cells are filtered to digits and minus. ToolStripButton28_Click
''' validates the input, asks for confirmation, ensures the layers exist, offsets each pole point to
''' build the wire polylines and the two zone sides, then joins the sides into one closed outline,
''' optionally capped at both ends. Most handlers swallow exceptions, so a failed step is silently
''' skipped.
''' </summary>
Public Class Охранная_зона
    ''' <summary>
    ''' Same bit as MsgBoxStyle.SystemModal, which the other message boxes here pass by name; it is
    ''' added to the confirmation prompt's style.
    ''' </summary>
    Const TopMostMsg As Integer = &H1000
    ''' <summary>
    ''' Used only for the success toast; Random.Next with equal bounds returns that bound, so the
    ''' toast always gets 2000 and a height of 100.
    ''' </summary>
    Dim rng As New Random()
    ''' <summary>
    ''' One ToolTip reused by CellEditing2 for its input warning; inside CSIFRA a local TT hides
    ''' this field, because VB names ignore case.
    ''' </summary>
    Dim Tt As New ToolTip()
    ''' <summary>
    ''' Applies the colour scheme chosen by Первоначальная.STILLEPRPO: 1 gives dark grey headers and
    ''' toolbar with grey panels, 2 gives maroon with red panels, and 0 or any other value keeps the
    ''' designer colours. Errors are swallowed.
    ''' </summary>
    Private Sub Спецификация_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            Select Case Первоначальная.STILLEPRPO
                Case 0

                Case 1
                    Me.BackColor = Color.FromArgb(64, 64, 64)
                    Me.DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                    Me.DataGridView2.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                    Me.DataGridView3.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                    Me.ToolStrip8.BackColor = Color.FromArgb(64, 64, 64)
                    Me.SplitContainer1.Panel1.BackColor = Color.Gray
                    Me.SplitContainer1.Panel2.BackColor = Color.Gray
                Case 2
                    Me.BackColor = Color.Maroon
                    Me.DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.Maroon
                    Me.DataGridView2.ColumnHeadersDefaultCellStyle.BackColor = Color.Maroon
                    Me.DataGridView3.ColumnHeadersDefaultCellStyle.BackColor = Color.Maroon
                    Me.ToolStrip8.BackColor = Color.Maroon
                    Me.SplitContainer1.Panel1.BackColor = Color.Red
                    Me.SplitContainer1.Panel2.BackColor = Color.Red
            End Select
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Normalises a text box to one signed decimal number written with a comma, restoring the caret
    ''' after every rewrite. It is called from TextBox1_TextChanged, so each Text assignment here
    ''' that changes the text raises TextChanged and re-enters this method, which applies the rules
    ''' again to the new text. Example: "-1.2.3" becomes "-1,2,3" and then "-1,23"; "4-5" becomes
    ''' "45". The parameter is untyped, so all member access is late bound.
    ''' </summary>
    Public Sub CSIFRA(ByRef TEXTBOXX)
        ' The caret index is taken once, before any change, and every step restores this same
        ' index even after characters in front of it were removed. So "5,,3" with the caret before
        ' "3" ends as "5,3" with the caret after "3".
        Dim Posit
        Try
            Posit = TEXTBOXX.SelectionStart
            ' A dot is accepted as the decimal separator and turned into a comma, so both keyboard
            ' layouts end with the same text.
            If TEXTBOXX.Text.Contains(".") = True Then
                TEXTBOXX.Text = TEXTBOXX.Text.Replace(".", ",")
                TEXTBOXX.SelectionStart = Posit
            End If
            ' A minus anywhere but first is stripped, all occurrences at once. When the text
            ' starts with a minus this step is skipped, and the minus pass below removes the extra
            ' signs instead.
            If TEXTBOXX.Text.Contains("-") = True And TEXTBOXX.Text.StartsWith("-") = False Then
                TEXTBOXX.Text = TEXTBOXX.Text.Replace("-", "")
                TEXTBOXX.SelectionStart = Posit
            End If
            ' Only one leading comma is removed per step. For ",,5" this gives ",5", and the
            ' nested call raised by the assignment removes the next comma, leaving "5".
            If TEXTBOXX.Text.StartsWith(",") = True Then
                TEXTBOXX.Text = TEXTBOXX.Text.Remove(0, 1)
                TEXTBOXX.SelectionStart = Posit
            End If
            Try
                Dim Znach As String = ""
                ' TT marks that the first comma has been kept; every later comma is dropped, so
                ' "1,2,3" becomes "1,23".
                Dim TT = 0
                For i = 0 To TEXTBOXX.Text.Length - 1
                    If TEXTBOXX.Text.Substring(i, 1) = "," And TT = 0 Then
                        If Znach = "" Then
                            Znach = TEXTBOXX.Text.Substring(i, 1)
                        Else
                            Znach += TEXTBOXX.Text.Substring(i, 1)
                        End If
                        TT = 1
                    Else
                        If TEXTBOXX.Text.Substring(i, 1) <> "," Then
                            Znach += TEXTBOXX.Text.Substring(i, 1)
                        End If
                    End If
                Next
                TEXTBOXX.Text = Znach
                TEXTBOXX.SelectionStart = Posit
            Catch ex As Exception
            End Try
            ' The same keep-the-first pass for minus. After the earlier step, any minus that
            ' remains follows a leading one, so this keeps only the sign at index 0: "--5" becomes
            ' "-5".
            Try
                Dim Znach As String = ""
                Dim TT = 0
                For i = 0 To TEXTBOXX.Text.Length - 1
                    If TEXTBOXX.Text.Substring(i, 1) = "-" And TT = 0 Then
                        If Znach = "" Then
                            Znach = TEXTBOXX.Text.Substring(i, 1)
                        Else
                            Znach += TEXTBOXX.Text.Substring(i, 1)
                        End If
                        TT = 1
                    Else
                        If TEXTBOXX.Text.Substring(i, 1) <> "-" Then
                            Znach += TEXTBOXX.Text.Substring(i, 1)
                        End If
                    End If
                Next
                TEXTBOXX.Text = Znach
                TEXTBOXX.SelectionStart = Posit
            Catch ex As Exception
            End Try

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Every change to TextBox1, including the presets written by ComboBox1_SelectedIndexChanged,
    ''' goes through CSIFRA.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        Try
            CSIFRA(TextBox1)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Writes a width preset into TextBox1 for the chosen index: 0 gives 2, 3 gives 15, 4 and 5
    ''' give 20, and 6 and 7 give 30. Any other index, including -1, leaves the text as it is.
    ''' ToolStripButton28_Click later multiplies this text by Form1.MASHTAB to get the zone width.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        Try
            If Me.ComboBox1.SelectedIndex = 0 Then
                TextBox1.Text = "2"
            End If
            ' Indices 1 and 2 are "ВЛ 6-20кВ" and "Совместная". Their width depends on whether the
            ' name in the first row of DataGridView1 contains "TELREVAN". With no rows, or an empty
            ' first cell, the error is swallowed and TextBox1 keeps its old value.
            If Me.ComboBox1.SelectedIndex = 1 Or Me.ComboBox1.SelectedIndex = 2 Then
                ' String.Contains is case-sensitive, so only this exact upper-case text selects 5.
                If DataGridView1.Item(1, 0).Value.ToString.Contains("TELREVAN") = True Then
                    TextBox1.Text = "5"
                Else
                    TextBox1.Text = "10"
                End If
            End If
            If Me.ComboBox1.SelectedIndex = 3 Then
                TextBox1.Text = "15"
            End If
            If Me.ComboBox1.SelectedIndex = 4 Then
                TextBox1.Text = "20"
            End If
            If Me.ComboBox1.SelectedIndex = 5 Then
                TextBox1.Text = "20"
            End If
            If Me.ComboBox1.SelectedIndex = 6 Then
                TextBox1.Text = "30"
            End If
            If Me.ComboBox1.SelectedIndex = 7 Then
                TextBox1.Text = "30"
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Delete and Ctrl+V act on every selected cell at once but skip columns 0 to 2, the same
    ''' columns the edit filter leaves alone.
    ''' </summary>
    Private Sub DataGridView2_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView2.KeyDown
        Try
            If e.KeyCode = Keys.Delete Then
                Dim i As Integer
                For i = 0 To Me.DataGridView2.SelectedCells.Count - 1
                    If DataGridView2.SelectedCells.Item(i).ColumnIndex > 2 Then
                        ' The empty string written here fails the check in ToolStripButton28_Click
                        ' for any visible column, so a cleared cell must be refilled or set to
                        ' "-//-" before building.
                        Me.DataGridView2.SelectedCells.Item(i).Value = ""
                    End If
                Next
            End If
            ' A paste bypasses CellEditing2, so a pasted cell can hold a decimal separator that
            ' typing would reject.
            If e.KeyCode = Keys.V And e.Control = True Then
                Dim i As Integer
                For i = 0 To Me.DataGridView2.SelectedCells.Count - 1
                    If DataGridView2.SelectedCells.Item(i).ColumnIndex > 2 Then
                        ' Val reads only the leading number and takes a dot as the separator, so
                        ' "12.5 m" pastes as 12.5, "3,5" as 3 and "abc" as 0. CStr then formats
                        ' the number in the current culture.
                        Me.DataGridView2.SelectedCells.Item(i).Value = CStr(Val(Clipboard.GetText()))
                    End If
                Next
            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs each time an editing control appears. For columns from 3 on, it attaches CellEditing2
    ''' to the control's TextChanged, and removing the handler first keeps a single subscription
    ''' when the grid shows the same control again. The handler stays attached while columns 0 to 2
    ''' are edited, which is why CellEditing2 checks the column again.
    ''' </summary>
    Sub EditStart2(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView2.EditingControlShowing
        Try
            If DataGridView2.CurrentCell.ColumnIndex > 2 Then
                RemoveHandler DataGridView2.EditingControl.TextChanged, AddressOf CellEditing2
                AddHandler DataGridView2.EditingControl.TextChanged, AddressOf CellEditing2
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Filters typed text to digits and minus: any other character is removed and a warning tooltip
    ''' appears at the form's centre for three seconds. Example: "12a3" with the caret at index 3,
    ''' after "a", has one removed character before the caret, so the text becomes "123" with the
    ''' caret at 2. Decimal separators are rejected as well, so typed distances are whole numbers.
    ''' </summary>
    Sub CellEditing2(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If DataGridView2.CurrentCell.ColumnIndex > 2 Then
                ' DirectCast throws if the editing control is not a text box editor, and the Catch
                ' then ignores the edit.
                Dim tb As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)
                Dim pattern As String = "[^0-9-]"
                If System.Text.RegularExpressions.Regex.IsMatch(tb.Text, pattern) Then
                    Dim ssts As Integer = tb.SelectionStart
                    Dim removed As Integer = System.Text.RegularExpressions.Regex.Matches(tb.Text.Substring(0, ssts), pattern).Count
                    tb.Text = System.Text.RegularExpressions.Regex.Replace(tb.Text, pattern, "")
                    ' Moves the caret back by the number of characters removed before it.
                    tb.SelectionStart = ssts - removed
                    ' Tooltip coordinates are relative to the form, so half its height and width
                    ' put the warning in the middle of it.
                    Dim V = CInt(Me.Height / 2)
                    Dim G = CInt(Me.Width / 2)
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Drawing.Color.DarkRed
                    Tt.Show("Введите число!!!", Me, G, V, 3000)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Reacts to the check box in DataGridView1 column 0. For a row whose column 1 is filled, it
    ''' shows or hides the matching distance columns of DataGridView2, so only checked rows take
    ''' part in validation and drawing in ToolStripButton28_Click. It runs at once because
    ''' DataGridView1_CurrentCellDirtyStateChanged commits the check box edit.
    ''' </summary>
    Private Sub DataGridView1_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged
        Try
            If e.RowIndex <> -1 Then
                If e.ColumnIndex = 0 Then
                    ' Rows with an empty column 1 are ignored entirely, including the "Трос" match
                    ' below.
                    If DataGridView1.Item(1, e.RowIndex).Value <> Nothing And DataGridView1.Item(1, e.RowIndex).Value <> "" Then
                        ' In the Like pattern, "[,(]" must match exactly one comma or opening
                        ' bracket and "*" matches the rest. For wire 1, headers "S1,5" and "S1(a)"
                        ' match, while "S12" and a bare "S1" do not.
                        For i = 3 To DataGridView2.ColumnCount - 1
                            ' A header that carries the wire number from column 2 right after
                            ' its "S" is switched.
                            If DataGridView2.Columns.Item(i).HeaderText Like "S" + DataGridView1.Item(2, e.RowIndex).Value + "[,(]*" Then
                                If DataGridView1.Item(0, e.RowIndex).Value = True Then
                                    DataGridView2.Columns.Item(i).Visible = True
                                Else
                                    DataGridView2.Columns.Item(i).Visible = False
                                End If
                            Else
                                ' "Трос" columns are matched by their exact header text instead,
                                ' and only for a row whose name is exactly "Трос"; every such row
                                ' toggles the same columns.
                                If DataGridView2.Columns.Item(i).HeaderText = "Трос" And DataGridView1.Item(1, e.RowIndex).Value = "Трос" Then
                                    If DataGridView1.Item(0, e.RowIndex).Value = True Then
                                        DataGridView2.Columns.Item(i).Visible = True
                                    Else
                                        DataGridView2.Columns.Item(i).Visible = False
                                    End If
                                End If
                            End If
                        Next
                    End If
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' A check box change stays pending until the cell is committed. Clearing CurrentCell ends the
    ''' edit and commits it, so CellValueChanged fires right away, and the grid is left with no
    ''' current cell after each click in column 0.
    ''' </summary>
    Private Sub DataGridView1_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView1.CurrentCellDirtyStateChanged
        'Вместо ошибки
        Try
            If DataGridView1.CurrentCell.ColumnIndex = 0 Then
                If DataGridView1.IsCurrentCellDirty Then
                    DataGridView1.CurrentCell = Nothing
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Builds the drawing in stages: the CAD readiness check, validation of every visible distance
    ''' cell, a Yes/No/Cancel prompt, layer setup, the wire polylines when CheckBox1 is set, and the
    ''' closed zone outline when CheckBox2 is set. CheckBox4 mirrors every offset to the other side,
    ''' and CheckBox3 drops the zone's end caps. On success it shows a toast and closes the form; a
    ''' validation failure or a failed zone build leaves the form open.
    ''' </summary>
    Private Sub ToolStripButton28_Click(sender As Object, e As EventArgs) Handles ToolStripButton28.Click
        Try
            Dim proverkaaaa = 0
            ' The flag is read back after the call; a value of 1 ends the command before anything
            ' is checked or drawn.
            Form1.FunCADminus(proverkaaaa, Form1.AcadApp)
            If proverkaaaa = 1 Then
                Exit Sub
            End If
            ' Clearing the current cell commits an edit still open in DataGridView2, so the checks
            ' below see its value.
            Me.DataGridView2.CurrentCell = Nothing
            Dim Soob1 As String
            Dim Soob2 As String
            Dim Head1 As Microsoft.VisualBasic.MsgBoxStyle
            Dim Proverka1 As Microsoft.VisualBasic.MsgBoxResult
            Try
                ' At least one output must be chosen: CheckBox1 for the wire polylines, CheckBox2
                ' for the zone outline.
                If CheckBox1.Checked = False And CheckBox2.Checked = False Then
                    MsgBox("Выберите провода или охранную зону для построения", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    Exit Sub
                End If
                ' Every row of each visible column from 3 on must hold "-//-" or a number. The
                ' CDbl result is thrown away and only tests the parse; a failure lands in the
                ' Catch below.
                For i = 3 To DataGridView2.ColumnCount - 1
                    If DataGridView2.Columns.Item(i).Visible = True Then
                        For j = 0 To DataGridView2.RowCount - 1
                            If DataGridView2.Item(i, j).Value = "" Then
                                MsgBox("Заполните расстояние между проводом и осью опоры!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                Exit Sub
                            Else
                                If DataGridView2.Item(i, j).Value <> "-//-" Then
                                    Dim l1 = CDbl(DataGridView2.Item(i, j).Value) * Form1.MASHTAB / 1000
                                End If
                            End If
                        Next
                    End If
                Next
            Catch ex As Exception
                ' Any exception during the check, such as a cell CDbl cannot parse, gives the same
                ' message as an empty cell and stops the command.
                MsgBox("Заполните расстояние между проводом и осью опоры!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                Exit Sub
            End Try
            Soob1 = "Вы уверены, что хотите ПОСТРОИТЬ...???"
            Head1 = MsgBoxStyle.YesNoCancel
            Soob2 = "Сообщение"
            ' Only Yes continues; No, Cancel or closing the box ends the command with nothing
            ' drawn.
            Proverka1 = MsgBox(Soob1, Head1 + MsgBoxStyle.Question + TopMostMsg, Soob2)
            If Proverka1 = MsgBoxResult.No Or Proverka1 = MsgBoxResult.Cancel Or Proverka1 = MsgBoxResult.Abort Or Proverka1 = MsgBoxResult.Ignore Then
                Exit Sub
            End If
            ' Each layer is looked up and created with its colour index only when the lookup
            ' throws. A failed creation is ignored, and the later Layer assignments, also inside
            ' Try blocks, then leave the polyline's layer unchanged.
            Dim Layer1, Layer2
            If CheckBox1.Checked = True Then
                Try
                    Layer1 = Form1.Activdoc.Layers.Item("ВЛ_Провода")
                Catch ex As Exception
                    Try
                        Layer1 = Form1.Activdoc.Layers.Add("ВЛ_Провода")
                        Layer1.Color = 1
                    Catch ex1 As Exception
                    End Try
                End Try
                ' The cable layer is prepared only when a checked row is named "Трос"; with
                ' several such rows the lookup simply repeats.
                For i = 0 To DataGridView1.RowCount - 1
                    If DataGridView1.Item(0, i).Value = True And DataGridView1.Item(1, i).Value = "Трос" Then
                        Try
                            Layer2 = Form1.Activdoc.Layers.Item("ВЛ_Трос")
                        Catch ex As Exception
                            Try
                                Layer2 = Form1.Activdoc.Layers.Add("ВЛ_Трос")
                                Layer2.Color = 11
                            Catch ex1 As Exception
                            End Try
                        End Try
                    End If
                Next
            End If
            ' The zone layer is prepared only when the outline will be built.
            If CheckBox2.Checked = True Then
                Try
                    Layer1 = Form1.Activdoc.Layers.Item("ВЛ_Охранная зона")
                Catch ex As Exception
                    Try
                        Layer1 = Form1.Activdoc.Layers.Add("ВЛ_Охранная зона")
                        Layer1.Color = 6
                    Catch ex1 As Exception
                    End Try
                End Try
            End If
            ' Draws one polyline per visible distance column through the poles of DataGridView3,
            ' skipping any pole whose cell holds "-//-". Column 1 of DataGridView3 supplies the
            ' DataGridView2 row for each pole, so the two grids need not line up row for row.
            If CheckBox1.Checked = True Then
                Try
                    For i = 3 To DataGridView2.ColumnCount - 1
                        If DataGridView2.Columns.Item(i).Visible = True Then
                            ' Holds x, y, z triples: 10001 slots fit 3333 points, and koll11 is
                            ' the next free slot.
                            Dim chertez1(10000) As Double
                            Dim koll11 = 0
                            Dim polik11 = Nothing
                            For k = 0 To DataGridView3.RowCount - 1
                                If DataGridView2.Item(i, DataGridView3.Item(1, k).Value).Value <> "-//-" Then
                                    Dim tochkacentra1(2) As Double
                                    Dim coordinatoporaxy1(2) As Double
                                    coordinatoporaxy1(0) = DataGridView3.Item(2, k).Value
                                    coordinatoporaxy1(1) = DataGridView3.Item(3, k).Value
                                    ' The cell value times Form1.MASHTAB / 1000 gives the offset
                                    ' in drawing units; with MASHTAB 1000, a cell of 3 moves the
                                    ' point by 3. CheckBox4 negates it to put the point on the
                                    ' opposite side.
                                    Dim dist1 = CDbl(DataGridView2.Item(i, DataGridView3.Item(1, k).Value).Value) * Form1.MASHTAB / 1000
                                    If CheckBox4.Checked = True Then
                                        dist1 = -dist1
                                    End If
                                    Dim ugol11 As Double = DataGridView3.Item(4, k).Value
                                    Dim ugol22 As Double = DataGridView3.Item(5, k).Value
                                    ' For NanoCAD, negative angles are brought into 0 to 2π by
                                    ' adding 2π, so -π/2 becomes 3π/2.
                                    If Form1.progIDstr = "NanoCAD.Application" Then
                                        If ugol11 < 0 Then
                                            ugol11 = 2 * Math.PI - Math.Abs(ugol11)
                                        End If
                                        If ugol22 < 0 Then
                                            ugol22 = 2 * Math.PI - Math.Abs(ugol22)
                                        End If
                                    End If
                                    Dim ux(2), uy(2), u1y(2), u2y(2), u3y(2) As Double
                                    ' Chooses the offset direction from the two pole angles.
                                    ' Angles within 0.001 of each other get π/2 added to ugol11
                                    ' and nothing more. Otherwise, angles π or 2π apart (within
                                    ' 0.01) also get π/2, and then the flip test runs with the
                                    ' updated ugol11. Since And binds tighter than Or, it reads
                                    ' ((difference above π Or ugol11 < ugol22) And ugol22 ≤ 3π/2)
                                    ' Or (ugol22 > 3π/2 And π ≤ ugol11 ≤ 3π/2), and a pass turns
                                    ' the direction by π. Example: ugol11 0.1 and ugol22 0.2 give
                                    ' 0.1 − π.
                                    If Math.Abs(ugol11 - ugol22) < 0.001 Then
                                        ugol11 = ugol11 + Math.PI / 2
                                    Else
                                        If Math.Abs(Math.Abs(ugol11 - ugol22) - Math.PI) < 0.01 Then
                                            ugol11 = ugol11 + Math.PI / 2
                                        End If
                                        If Math.Abs(Math.Abs(ugol11 - ugol22) - 2 * Math.PI) < 0.01 Then
                                            ugol11 = ugol11 + Math.PI / 2
                                        End If
                                        If (Math.Abs(ugol11 - ugol22) > Math.PI Or ugol11 < ugol22) And ugol22 <= 3 * Math.PI / 2 Or ugol22 > 3 * Math.PI / 2 And ugol11 >= Math.PI And ugol11 <= 3 * Math.PI / 2 Then
                                            ugol11 = ugol11 - Math.PI
                                        End If
                                    End If
                                    tochkacentra1(0) = coordinatoporaxy1(0) + dist1 * Math.Cos(ugol11)
                                    tochkacentra1(1) = coordinatoporaxy1(1) + dist1 * Math.Sin(ugol11)
                                    uy(0) = coordinatoporaxy1(0) + (tochkacentra1(1) - coordinatoporaxy1(1))
                                    uy(1) = coordinatoporaxy1(1) - (tochkacentra1(0) - coordinatoporaxy1(0))
                                    u1y(0) = uy(0) + dist1 * Math.Cos(ugol11)
                                    u1y(1) = uy(1) + dist1 * Math.Sin(ugol11)
                                    uy(0) = coordinatoporaxy1(0) - (tochkacentra1(1) - coordinatoporaxy1(1))
                                    uy(1) = coordinatoporaxy1(1) + (tochkacentra1(0) - coordinatoporaxy1(0))
                                    uy(2) = 0
                                    uy(0) = uy(0) + dist1 * Math.Cos(ugol11)
                                    uy(1) = uy(1) + dist1 * Math.Sin(ugol11)
                                    u2y(0) = uy(0) + 2 * dist1 * Math.Cos(ugol11 + Math.PI)
                                    u2y(1) = uy(1) + 2 * dist1 * Math.Sin(ugol11 + Math.PI)
                                    u3y(0) = u1y(0) + 2 * dist1 * Math.Cos(ugol11 + Math.PI)
                                    u3y(1) = u1y(1) + 2 * dist1 * Math.Sin(ugol11 + Math.PI)
                                    ' uy and u1y lie symmetrically about tochkacentra1, so their
                                    ' midpoint, written back to coordinatoporaxy1, is the pole
                                    ' point plus dist1 times (cos ugol11, sin ugol11). Example:
                                    ' pole (100, 200), ugol11 π/2 and dist1 5 give (100, 205), up
                                    ' to rounding.
                                    coordinatoporaxy1(0) = u1y(0) - (u1y(0) - uy(0)) / 2
                                    coordinatoporaxy1(1) = u1y(1) - (u1y(1) - uy(1)) / 2
                                    ' Stores the point as a triple with z 0 and advances koll11 by
                                    ' 3.
                                    chertez1(koll11) = coordinatoporaxy1(0)
                                    chertez1(koll11 + 1) = coordinatoporaxy1(1)
                                    chertez1(koll11 + 2) = 0
                                    koll11 = koll11 + 3
                                End If
                            Next
                            ' Trims the buffer to the points written. Any exception for a column
                            ' is caught by the outer Try, which also ends the loop for the columns
                            ' after it.
                            ReDim Preserve chertez1(koll11 - 1)
                            polik11 = Form1.Activdoc.ModelSpace.AddPolyline(chertez1)
                            Try
                                ' Cable columns go on ВЛ_Трос and all others on ВЛ_Провода.
                                If DataGridView2.Columns.Item(i).HeaderText = "Трос" Then
                                    polik11.Layer = "ВЛ_Трос"
                                Else
                                    polik11.Layer = "ВЛ_Провода"
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                    Next
                Catch ex As Exception
                End Try
            End If
            ' Builds the zone around the outermost wires. For each pole, the largest and smallest
            ' offsets among the visible columns give one point on each side; each side is then
            ' widened by the TextBox1 width, and the two sides are joined into one closed outline.
            If CheckBox2.Checked = True Then
                Try
                    Dim chertez1(10000) As Double
                    Dim chertez2(10000) As Double
                    Dim chertez11(10000) As Double
                    Dim chertez22(10000) As Double
                    Dim koll11 = 0
                    Dim koll22 = 0
                    Dim polik11 = Nothing
                    For k = 0 To DataGridView3.RowCount - 1
                        ' Sentinels for the maximum and minimum: -100000 and 100000 mean no value
                        ' yet. Example: offsets 3, -2 and 4 give rasstoyanie1 4 and rasstoyanie11
                        ' -2. A pole whose visible cells all hold "-//-" leaves prov11 at 0 and
                        ' adds no point.
                        Dim rasstoyanie1 As Double = -100000
                        Dim rasstoyanie11 As Double = 100000
                        Dim prov11 = 0
                        For i = 3 To DataGridView2.ColumnCount - 1
                            If DataGridView2.Columns.Item(i).Visible = True Then
                                If DataGridView2.Item(i, DataGridView3.Item(1, k).Value).Value <> "-//-" Then
                                    Dim dist1 = CDbl(DataGridView2.Item(i, DataGridView3.Item(1, k).Value).Value) * Form1.MASHTAB / 1000
                                    If rasstoyanie1 = -100000 Then
                                        rasstoyanie1 = dist1
                                    Else
                                        If rasstoyanie1 < dist1 Then
                                            rasstoyanie1 = dist1
                                        End If
                                    End If
                                    If rasstoyanie11 = 100000 Then
                                        rasstoyanie11 = dist1
                                    Else
                                        If rasstoyanie11 > dist1 Then
                                            rasstoyanie11 = dist1
                                        End If
                                    End If
                                    prov11 = 1
                                End If
                            End If
                        Next
                        ' Runs the same offset construction as the wire loop twice: once with the
                        ' largest offset into chertez1 and chertez2, and once with the smallest
                        ' into chertez11 and chertez22. The arrays in each pair start equal; later
                        ' chertez2 and chertez22 receive the widened points, while chertez1 and
                        ' chertez11 keep the originals for the angle lookups.
                        If prov11 = 1 Then
                            Try
                                Dim tochkacentra1(2) As Double
                                Dim coordinatoporaxy1(2) As Double
                                coordinatoporaxy1(0) = DataGridView3.Item(2, k).Value
                                coordinatoporaxy1(1) = DataGridView3.Item(3, k).Value
                                Dim dist2 = rasstoyanie1
                                If CheckBox4.Checked = True Then
                                    dist2 = -dist2
                                End If
                                Dim ugol1 As Double = DataGridView3.Item(4, k).Value
                                Dim ugol2 As Double = DataGridView3.Item(5, k).Value
                                ' The same NanoCAD angle normalisation and direction choice as for
                                ' the wires, so the zone sides pass through the same side of each
                                ' pole as the wire offsets.
                                If Form1.progIDstr = "NanoCAD.Application" Then
                                    If ugol1 < 0 Then
                                        ugol1 = 2 * Math.PI - Math.Abs(ugol1)
                                    End If
                                    If ugol2 < 0 Then
                                        ugol2 = 2 * Math.PI - Math.Abs(ugol2)
                                    End If
                                End If
                                Dim ux(2), uy(2), u1y(2), u2y(2), u3y(2) As Double
                                If Math.Abs(ugol1 - ugol2) < 0.001 Then
                                    ugol1 = ugol1 + Math.PI / 2
                                Else
                                    If Math.Abs(Math.Abs(ugol1 - ugol2) - Math.PI) < 0.01 Then
                                        ugol1 = ugol1 + Math.PI / 2
                                    End If
                                    If Math.Abs(Math.Abs(ugol1 - ugol2) - 2 * Math.PI) < 0.01 Then
                                        ugol1 = ugol1 + Math.PI / 2
                                    End If
                                    If (Math.Abs(ugol1 - ugol2) > Math.PI Or ugol1 < ugol2) And ugol2 <= 3 * Math.PI / 2 Or ugol2 > 3 * Math.PI / 2 And ugol1 >= Math.PI And ugol1 <= 3 * Math.PI / 2 Then
                                        ugol1 = ugol1 - Math.PI
                                    End If
                                End If
                                tochkacentra1(0) = coordinatoporaxy1(0) + dist2 * Math.Cos(ugol1)
                                tochkacentra1(1) = coordinatoporaxy1(1) + dist2 * Math.Sin(ugol1)
                                uy(0) = coordinatoporaxy1(0) + (tochkacentra1(1) - coordinatoporaxy1(1))
                                uy(1) = coordinatoporaxy1(1) - (tochkacentra1(0) - coordinatoporaxy1(0))
                                u1y(0) = uy(0) + dist2 * Math.Cos(ugol1)
                                u1y(1) = uy(1) + dist2 * Math.Sin(ugol1)
                                uy(0) = coordinatoporaxy1(0) - (tochkacentra1(1) - coordinatoporaxy1(1))
                                uy(1) = coordinatoporaxy1(1) + (tochkacentra1(0) - coordinatoporaxy1(0))
                                uy(2) = 0
                                uy(0) = uy(0) + dist2 * Math.Cos(ugol1)
                                uy(1) = uy(1) + dist2 * Math.Sin(ugol1)
                                u2y(0) = uy(0) + 2 * dist2 * Math.Cos(ugol1 + Math.PI)
                                u2y(1) = uy(1) + 2 * dist2 * Math.Sin(ugol1 + Math.PI)
                                u3y(0) = u1y(0) + 2 * dist2 * Math.Cos(ugol1 + Math.PI)
                                u3y(1) = u1y(1) + 2 * dist2 * Math.Sin(ugol1 + Math.PI)
                                coordinatoporaxy1(0) = u1y(0) - (u1y(0) - uy(0)) / 2
                                coordinatoporaxy1(1) = u1y(1) - (u1y(1) - uy(1)) / 2
                                chertez2(koll11) = coordinatoporaxy1(0)
                                chertez2(koll11 + 1) = coordinatoporaxy1(1)
                                chertez2(koll11 + 2) = 0
                                chertez1(koll11) = coordinatoporaxy1(0)
                                chertez1(koll11 + 1) = coordinatoporaxy1(1)
                                chertez1(koll11 + 2) = 0
                                ' koll11 and koll22 advance together as long as neither Try fails,
                                ' and the code after the loop relies on both sides holding equal
                                ' counts.
                                koll11 = koll11 + 3
                            Catch ex As Exception
                            End Try
                            ' The second pass uses the smallest offset; as before, the
                            ' construction ends at the pole plus dist2 along ugol1.
                            Try
                                Dim tochkacentra1(2) As Double
                                Dim coordinatoporaxy1(2) As Double
                                coordinatoporaxy1(0) = DataGridView3.Item(2, k).Value
                                coordinatoporaxy1(1) = DataGridView3.Item(3, k).Value
                                Dim dist2 = rasstoyanie11
                                If CheckBox4.Checked = True Then
                                    dist2 = -dist2
                                End If
                                Dim ugol1 As Double = DataGridView3.Item(4, k).Value
                                Dim ugol2 As Double = DataGridView3.Item(5, k).Value
                                If Form1.progIDstr = "NanoCAD.Application" Then
                                    If ugol1 < 0 Then
                                        ugol1 = 2 * Math.PI - Math.Abs(ugol1)
                                    End If
                                    If ugol2 < 0 Then
                                        ugol2 = 2 * Math.PI - Math.Abs(ugol2)
                                    End If
                                End If
                                Dim ux(2), uy(2), u1y(2), u2y(2), u3y(2) As Double
                                If Math.Abs(ugol1 - ugol2) < 0.001 Then
                                    ugol1 = ugol1 + Math.PI / 2
                                Else
                                    If Math.Abs(Math.Abs(ugol1 - ugol2) - Math.PI) < 0.01 Then
                                        ugol1 = ugol1 + Math.PI / 2
                                    End If
                                    If Math.Abs(Math.Abs(ugol1 - ugol2) - 2 * Math.PI) < 0.01 Then
                                        ugol1 = ugol1 + Math.PI / 2
                                    End If
                                    If (Math.Abs(ugol1 - ugol2) > Math.PI Or ugol1 < ugol2) And ugol2 <= 3 * Math.PI / 2 Or ugol2 > 3 * Math.PI / 2 And ugol1 >= Math.PI And ugol1 <= 3 * Math.PI / 2 Then
                                        ugol1 = ugol1 - Math.PI
                                    End If
                                End If
                                tochkacentra1(0) = coordinatoporaxy1(0) + dist2 * Math.Cos(ugol1)
                                tochkacentra1(1) = coordinatoporaxy1(1) + dist2 * Math.Sin(ugol1)
                                uy(0) = coordinatoporaxy1(0) + (tochkacentra1(1) - coordinatoporaxy1(1))
                                uy(1) = coordinatoporaxy1(1) - (tochkacentra1(0) - coordinatoporaxy1(0))
                                u1y(0) = uy(0) + dist2 * Math.Cos(ugol1)
                                u1y(1) = uy(1) + dist2 * Math.Sin(ugol1)
                                uy(0) = coordinatoporaxy1(0) - (tochkacentra1(1) - coordinatoporaxy1(1))
                                uy(1) = coordinatoporaxy1(1) + (tochkacentra1(0) - coordinatoporaxy1(0))
                                uy(2) = 0
                                uy(0) = uy(0) + dist2 * Math.Cos(ugol1)
                                uy(1) = uy(1) + dist2 * Math.Sin(ugol1)
                                u2y(0) = uy(0) + 2 * dist2 * Math.Cos(ugol1 + Math.PI)
                                u2y(1) = uy(1) + 2 * dist2 * Math.Sin(ugol1 + Math.PI)
                                u3y(0) = u1y(0) + 2 * dist2 * Math.Cos(ugol1 + Math.PI)
                                u3y(1) = u1y(1) + 2 * dist2 * Math.Sin(ugol1 + Math.PI)
                                coordinatoporaxy1(0) = u1y(0) - (u1y(0) - uy(0)) / 2
                                coordinatoporaxy1(1) = u1y(1) - (u1y(1) - uy(1)) / 2
                                chertez22(koll22) = coordinatoporaxy1(0)
                                chertez22(koll22 + 1) = coordinatoporaxy1(1)
                                chertez22(koll22 + 2) = 0
                                chertez11(koll22) = coordinatoporaxy1(0)
                                chertez11(koll22 + 1) = coordinatoporaxy1(1)
                                chertez11(koll22 + 2) = 0
                                koll22 = koll22 + 3
                            Catch ex As Exception
                            End Try

                        End If
                    Next
                    ' Trims all four buffers: chertez1 and chertez2 hold koll11 values, and
                    ' chertez11 and chertez22 hold koll22.
                    ReDim Preserve chertez1(koll11 - 1)
                    ReDim Preserve chertez2(koll11 - 1)
                    ReDim Preserve chertez11(koll22 - 1)
                    ReDim Preserve chertez22(koll22 - 1)
                    ' Widens the largest-offset side. Each vertex of chertez1 moves by the zone
                    ' width in a direction taken from its neighbours and is written to chertez2 at
                    ' the same index. Reading the neighbours from chertez1 keeps the angles based
                    ' on the unmoved points. With a single pole, reading the next vertex throws,
                    ' and the Catch leaves chertez2 unwidened.
                    Try
                        Dim kol_opor1 As Integer
                        ' koll11 is always a multiple of 3, so this is the exact vertex count.
                        kol_opor1 = koll11 / 3
                        For p = 0 To kol_opor1 - 1
                            Dim tochka1(2) As Double
                            Dim tochka2(2) As Double
                            Dim tochka22(2) As Double
                            Dim tochka11(2) As Double
                            ' The zone width is the TextBox1 text converted to Double and
                            ' multiplied by Form1.MASHTAB. An empty or non-numeric text throws
                            ' here and abandons the widening of this side.
                            Dim stvet1 As Double = TextBox1.Text * Form1.MASHTAB
                            Dim ugol1 As Double = 0
                            Dim ugol2 As Double = 0
                            Dim ugol11 As Double = 0
                            Dim ugol22 As Double = 0
                            tochka11(0) = chertez1(p * 3)
                            tochka11(1) = chertez1(p * 3 + 1)
                            tochka11(2) = 0
                            If p = 0 Then
                                tochka1(0) = chertez1(p * 3 + 3)
                                tochka1(1) = chertez1(p * 3 + 4)
                                tochka1(2) = 0
                                ' At the first vertex, the direction is that of the segment to the
                                ' next vertex, taken from the CAD Utility object. For NanoCAD it
                                ' is replaced by the Angle of a temporary line that is deleted at
                                ' once.
                                ugol1 = Form1.Activdoc.Utility.AngleFromXAxis(tochka11, tochka1)
                                Try
                                    If Form1.progIDstr = "NanoCAD.Application" Then
                                        Dim ob = Form1.Activdoc.ModelSpace.AddLine(tochka11, tochka1)
                                        ugol1 = ob.Angle
                                        ob.delete()
                                    End If
                                Catch ex As Exception
                                End Try
                                ugol2 = ugol1
                                ' End vertices are offset at a right angle: the direction plus
                                ' π/2, or minus π/2 when the sum would reach 2π. Example:
                                ' direction 0 gives π/2, so the vertex moves by the width along
                                ' +y.
                                If (ugol1 + ugol2) / 2 + Math.PI / 2 < 2 * Math.PI Then
                                    ugol22 = (ugol1 + ugol2) / 2 + Math.PI / 2
                                Else
                                    ugol22 = (ugol1 + ugol2) / 2 - Math.PI / 2
                                End If
                                ugol11 = ugol1
                            End If
                            ' koll11 / 3 − 1 is the last vertex index. With two poles, vertex 0
                            ' takes the first-vertex case and vertex 1 this one.
                            If p = (koll11 / 3 - 1) Then
                                tochka2(0) = chertez1(p * 3 - 3)
                                tochka2(1) = chertez1(p * 3 - 2)
                                tochka2(2) = 0
                                ' At the last vertex, the direction is that of the incoming
                                ' segment from the previous vertex, and it serves as both angles.
                                ugol2 = Form1.Activdoc.Utility.AngleFromXAxis(tochka2, tochka11)
                                Try
                                    If Form1.progIDstr = "NanoCAD.Application" Then
                                        Dim ob = Form1.Activdoc.ModelSpace.AddLine(tochka2, tochka11)
                                        ugol2 = ob.Angle
                                        ob.delete()
                                    End If
                                Catch ex As Exception
                                End Try
                                ugol1 = ugol2
                                If (ugol1 + ugol2) / 2 + Math.PI / 2 < 2 * Math.PI Then
                                    ugol22 = (ugol1 + ugol2) / 2 + Math.PI / 2
                                Else
                                    ugol22 = (ugol1 + ugol2) / 2 - Math.PI / 2
                                End If
                                ugol11 = ugol2
                            End If
                            ' At an inner vertex, ugol1 is the outgoing direction and ugol2 the
                            ' incoming one.
                            If p <> 0 And p <> (koll11 / 3 - 1) Then
                                tochka1(0) = chertez1(p * 3 + 3)
                                tochka1(1) = chertez1(p * 3 + 4)
                                tochka1(2) = 0
                                tochka2(0) = chertez1(p * 3 - 3)
                                tochka2(1) = chertez1(p * 3 - 2)
                                tochka2(2) = 0
                                ugol1 = Form1.Activdoc.Utility.AngleFromXAxis(tochka11, tochka1)
                                ugol2 = Form1.Activdoc.Utility.AngleFromXAxis(tochka2, tochka11)
                                Try
                                    If Form1.progIDstr = "NanoCAD.Application" Then
                                        Dim ob = Form1.Activdoc.ModelSpace.AddLine(tochka11, tochka1)
                                        ugol1 = ob.Angle
                                        ob.delete()
                                    End If
                                Catch ex As Exception
                                End Try
                                Try
                                    If Form1.progIDstr = "NanoCAD.Application" Then
                                        Dim ob1 = Form1.Activdoc.ModelSpace.AddLine(tochka2, tochka11)
                                        ugol2 = ob1.Angle
                                        ob1.delete()
                                    End If
                                Catch ex As Exception
                                End Try
                                ' Miter width: dividing by sin(π/2 − (ugol1 − ugol2)/2), which is
                                ' the cosine of half the turn, keeps the outline at full width
                                ' along both adjoining segments. Example: a 60° turn gives cos 30°
                                ' ≈ 0.866, so a width of 10 becomes about 11.55. Abs keeps the
                                ' result positive when the half-turn passes π/2.
                                stvet1 = stvet1 / Math.Sin(Math.PI / 2 - (ugol1 - ugol2) / 2)
                                stvet1 = Math.Abs(stvet1)
                                ' Picks the normal to the bisector, the mean of the two directions
                                ' plus π/2, with separate branches for pairs that straddle 0 or
                                ' 2π. Example: ugol1 0.2 and ugol2 0 fall to the plain case and
                                ' give 0.1 + π/2.
                                If (ugol1 + ugol2) / 2 + Math.PI / 2 < 2 * Math.PI Then
                                    If ugol1 >= 3 * Math.PI / 2 + 0.1 Then
                                        If ugol2 > 0.1 And ugol2 <= Math.PI / 2 + 0.1 Then
                                            ugol22 = (2 * Math.PI - ugol1 + ugol2) / 2 + ugol1 - 2 * Math.PI + Math.PI / 2
                                        Else
                                            If ugol2 <= Math.PI + 0.1 Or ugol1 > 3 * Math.PI / 2 Then
                                                ugol22 = (ugol1 + ugol2) / 2 + Math.PI / 2
                                            Else
                                                ugol22 = 2 * Math.PI - ((ugol1 + ugol2) / 2 + Math.PI / 2)
                                            End If
                                        End If
                                    Else
                                        ugol22 = (ugol1 + ugol2) / 2 + Math.PI / 2
                                    End If
                                Else
                                    If (ugol1 + ugol2) / 2 > 3 * Math.PI / 2 Then
                                        ugol22 = Math.PI / 2 - (2 * Math.PI - (ugol1 + ugol2) / 2)
                                    Else
                                        ugol22 = 2 * Math.PI - (ugol1 + ugol2) / 2 + Math.PI / 2
                                    End If
                                End If
                                ugol11 = ugol1
                            End If
                            ' CheckBox4 mirrors the widening to the other side, matching the
                            ' mirrored wire offsets.
                            If CheckBox4.Checked = True Then
                                stvet1 = -stvet1
                            End If
                            Dim u0x(2), u0y(2), u1y(2), u2y(2), u3y(2) As Double
                            ' The same guards as for the wire offsets, applied to ugol22 against
                            ' ugol11. Here they are separate Ifs, so more than one can add π/2,
                            ' and the flip test always runs. It reads ((difference above π Or
                            ' ugol22 < ugol11) And ugol11 ≤ 3π/2 And ugol22 > π) Or (ugol11 +
                            ' 0.001 > 3π/2 And π ≤ ugol22 ≤ 3π/2 + 0.1).
                            If Math.Abs(ugol22 - ugol11) < 0.001 Then
                                ugol22 = ugol22 + Math.PI / 2
                            End If
                            If Math.Abs(Math.Abs(ugol22 - ugol11) - Math.PI) < 0.01 Then
                                ugol22 = ugol22 + Math.PI / 2
                            End If
                            If Math.Abs(Math.Abs(ugol22 - ugol11) - 2 * Math.PI) < 0.01 Then
                                ugol22 = ugol22 + Math.PI / 2
                            End If
                            If (Math.Abs(ugol22 - ugol11) > Math.PI Or ugol22 < ugol11) And ugol11 <= 3 * Math.PI / 2 And ugol22 > Math.PI Or ugol11 + 0.001 > 3 * Math.PI / 2 And ugol22 >= Math.PI And ugol22 <= 3 * Math.PI / 2 + 0.1 Then
                                ugol22 = ugol22 - Math.PI
                            End If
                            tochka22(0) = tochka11(0) + stvet1 * Math.Cos(ugol22)
                            tochka22(1) = tochka11(1) + stvet1 * Math.Sin(ugol22)
                            u0y(0) = tochka11(0) + (tochka22(1) - tochka11(1))
                            u0y(1) = tochka11(1) - (tochka22(0) - tochka11(0))
                            u1y(0) = u0y(0) + stvet1 * Math.Cos(ugol22)
                            u1y(1) = u0y(1) + stvet1 * Math.Sin(ugol22)
                            u0y(0) = tochka11(0) - (tochka22(1) - tochka11(1))
                            u0y(1) = tochka11(1) + (tochka22(0) - tochka11(0))
                            u0y(2) = 0
                            u0y(0) = u0y(0) + stvet1 * Math.Cos(ugol22)
                            u0y(1) = u0y(1) + stvet1 * Math.Sin(ugol22)
                            u3y(0) = u0y(0) + 2 * stvet1 * Math.Cos(ugol22 + Math.PI)
                            u3y(1) = u0y(1) + 2 * stvet1 * Math.Sin(ugol22 + Math.PI)
                            u2y(0) = u1y(0) + 2 * stvet1 * Math.Cos(ugol22 + Math.PI)
                            u2y(1) = u1y(1) + 2 * stvet1 * Math.Sin(ugol22 + Math.PI)
                            ' As in the wire loop, the midpoint of u1y and u0y equals tochka11
                            ' plus stvet1 along ugol22, and this point replaces the vertex in
                            ' chertez2.
                            tochka11(0) = u1y(0) - (u1y(0) - u0y(0)) / 2
                            tochka11(1) = u1y(1) - (u1y(1) - u0y(1)) / 2
                            chertez2(p * 3) = tochka11(0)
                            chertez2(p * 3 + 1) = tochka11(1)
                            chertez2(p * 3 + 2) = 0
                        Next
                    Catch ex As Exception
                    End Try
                    ' Widens the smallest-offset side the same way, reading chertez11 and writing
                    ' chertez22.
                    Try
                        Dim kol_opor1 As Integer
                        kol_opor1 = koll22 / 3
                        For p = 0 To kol_opor1 - 1
                            Dim tochka1(2) As Double
                            Dim tochka2(2) As Double
                            Dim tochka22(2) As Double
                            Dim tochka11(2) As Double
                            ' The width is read again for each vertex because the miter division
                            ' at inner vertices changes stvet1.
                            Dim stvet1 As Double = TextBox1.Text * Form1.MASHTAB
                            Dim ugol1 As Double = 0
                            Dim ugol2 As Double = 0
                            Dim ugol11 As Double = 0
                            Dim ugol22 As Double = 0
                            tochka11(0) = chertez11(p * 3)
                            tochka11(1) = chertez11(p * 3 + 1)
                            tochka11(2) = 0
                            If p = 0 Then
                                tochka1(0) = chertez11(p * 3 + 3)
                                tochka1(1) = chertez11(p * 3 + 4)
                                tochka1(2) = 0
                                ugol1 = Form1.Activdoc.Utility.AngleFromXAxis(tochka11, tochka1)
                                Try
                                    If Form1.progIDstr = "NanoCAD.Application" Then
                                        Dim ob = Form1.Activdoc.ModelSpace.AddLine(tochka11, tochka1)
                                        ugol1 = ob.Angle
                                        ob.delete()
                                    End If
                                Catch ex As Exception
                                End Try
                                ugol2 = ugol1
                                If (ugol1 + ugol2) / 2 + Math.PI / 2 < 2 * Math.PI Then
                                    ugol22 = (ugol1 + ugol2) / 2 + Math.PI / 2
                                Else
                                    ugol22 = (ugol1 + ugol2) / 2 - Math.PI / 2
                                End If
                                ugol11 = ugol1
                            End If
                            If p = (koll22 / 3 - 1) Then

                                tochka2(0) = chertez11(p * 3 - 3)
                                tochka2(1) = chertez11(p * 3 - 2)
                                tochka2(2) = 0
                                ugol2 = Form1.Activdoc.Utility.AngleFromXAxis(tochka2, tochka11)
                                Try
                                    If Form1.progIDstr = "NanoCAD.Application" Then
                                        Dim ob = Form1.Activdoc.ModelSpace.AddLine(tochka2, tochka11)
                                        ugol2 = ob.Angle
                                        ob.delete()
                                    End If
                                Catch ex As Exception
                                End Try
                                ugol1 = ugol2
                                If (ugol1 + ugol2) / 2 + Math.PI / 2 < 2 * Math.PI Then
                                    ugol22 = (ugol1 + ugol2) / 2 + Math.PI / 2
                                Else
                                    ugol22 = (ugol1 + ugol2) / 2 - Math.PI / 2
                                End If
                                ugol11 = ugol2
                            End If
                            If p <> 0 And p <> (koll22 / 3 - 1) Then
                                tochka1(0) = chertez11(p * 3 + 3)
                                tochka1(1) = chertez11(p * 3 + 4)
                                tochka1(2) = 0
                                tochka2(0) = chertez11(p * 3 - 3)
                                tochka2(1) = chertez11(p * 3 - 2)
                                tochka2(2) = 0
                                ugol1 = Form1.Activdoc.Utility.AngleFromXAxis(tochka11, tochka1)
                                ugol2 = Form1.Activdoc.Utility.AngleFromXAxis(tochka2, tochka11)
                                Try
                                    If Form1.progIDstr = "NanoCAD.Application" Then
                                        Dim ob = Form1.Activdoc.ModelSpace.AddLine(tochka11, tochka1)
                                        ugol1 = ob.Angle
                                        ob.delete()
                                    End If
                                Catch ex As Exception
                                End Try
                                Try
                                    If Form1.progIDstr = "NanoCAD.Application" Then
                                        Dim ob1 = Form1.Activdoc.ModelSpace.AddLine(tochka2, tochka11)
                                        ugol2 = ob1.Angle
                                        ob1.delete()
                                    End If
                                Catch ex As Exception
                                End Try
                                stvet1 = stvet1 / Math.Sin(Math.PI / 2 - (ugol1 - ugol2) / 2)
                                stvet1 = Math.Abs(stvet1)
                                If (ugol1 + ugol2) / 2 + Math.PI / 2 < 2 * Math.PI Then
                                    If ugol1 >= 3 * Math.PI / 2 + 0.1 Then
                                        If ugol2 > 0.1 And ugol2 <= Math.PI / 2 + 0.1 Then
                                            ugol22 = (2 * Math.PI - ugol1 + ugol2) / 2 + ugol1 - 2 * Math.PI + Math.PI / 2
                                        Else
                                            If ugol2 <= Math.PI + 0.1 Or ugol1 > 3 * Math.PI / 2 Then
                                                ugol22 = (ugol1 + ugol2) / 2 + Math.PI / 2
                                            Else
                                                ugol22 = 2 * Math.PI - ((ugol1 + ugol2) / 2 + Math.PI / 2)
                                            End If
                                        End If
                                    Else
                                        ugol22 = (ugol1 + ugol2) / 2 + Math.PI / 2
                                    End If
                                Else
                                    If (ugol1 + ugol2) / 2 > 3 * Math.PI / 2 Then
                                        ugol22 = Math.PI / 2 - (2 * Math.PI - (ugol1 + ugol2) / 2)
                                    Else
                                        ugol22 = 2 * Math.PI - (ugol1 + ugol2) / 2 + Math.PI / 2
                                    End If
                                End If
                                ugol11 = ugol1
                            End If
                            ' The width is negated so this side moves opposite to chertez2, and
                            ' CheckBox4 negates it back. Example: direction 0 and width 10 move
                            ' the vertex by 10 along -y.
                            stvet1 = -stvet1
                            If CheckBox4.Checked = True Then
                                stvet1 = -stvet1
                            End If
                            Dim u0x(2), u0y(2), u1y(2), u2y(2), u3y(2) As Double
                            If Math.Abs(ugol22 - ugol11) < 0.001 Then
                                ugol22 = ugol22 + Math.PI / 2
                            End If
                            If Math.Abs(Math.Abs(ugol22 - ugol11) - Math.PI) < 0.01 Then
                                ugol22 = ugol22 + Math.PI / 2
                            End If
                            If Math.Abs(Math.Abs(ugol22 - ugol11) - 2 * Math.PI) < 0.01 Then
                                ugol22 = ugol22 + Math.PI / 2
                            End If
                            If (Math.Abs(ugol22 - ugol11) > Math.PI Or ugol22 < ugol11) And ugol11 <= 3 * Math.PI / 2 And ugol22 > Math.PI Or ugol11 + 0.001 > 3 * Math.PI / 2 And ugol22 >= Math.PI And ugol22 <= 3 * Math.PI / 2 + 0.1 Then
                                ugol22 = ugol22 - Math.PI
                            End If
                            tochka22(0) = tochka11(0) + stvet1 * Math.Cos(ugol22)
                            tochka22(1) = tochka11(1) + stvet1 * Math.Sin(ugol22)
                            u0y(0) = tochka11(0) + (tochka22(1) - tochka11(1))
                            u0y(1) = tochka11(1) - (tochka22(0) - tochka11(0))
                            u1y(0) = u0y(0) + stvet1 * Math.Cos(ugol22)
                            u1y(1) = u0y(1) + stvet1 * Math.Sin(ugol22)
                            u0y(0) = tochka11(0) - (tochka22(1) - tochka11(1))
                            u0y(1) = tochka11(1) + (tochka22(0) - tochka11(0))
                            u0y(2) = 0
                            u0y(0) = u0y(0) + stvet1 * Math.Cos(ugol22)
                            u0y(1) = u0y(1) + stvet1 * Math.Sin(ugol22)
                            u3y(0) = u0y(0) + 2 * stvet1 * Math.Cos(ugol22 + Math.PI)
                            u3y(1) = u0y(1) + 2 * stvet1 * Math.Sin(ugol22 + Math.PI)
                            u2y(0) = u1y(0) + 2 * stvet1 * Math.Cos(ugol22 + Math.PI)
                            u2y(1) = u1y(1) + 2 * stvet1 * Math.Sin(ugol22 + Math.PI)
                            tochka11(0) = u1y(0) - (u1y(0) - u0y(0)) / 2
                            tochka11(1) = u1y(1) - (u1y(1) - u0y(1)) / 2
                            chertez22(p * 3) = tochka11(0)
                            chertez22(p * 3 + 1) = tochka11(1)
                            chertez22(p * 3 + 2) = 0
                        Next
                    Catch ex As Exception
                    End Try
                    ' Buffer for the closed outline; at 3 doubles per vertex it has the same
                    ' capacity as the side buffers.
                    Dim chertez1111(10000) As Double
                    ' With CheckBox3 clear, the outline gets end caps: one point beyond the first
                    ' pole and one beyond the last, on each side, four in all.
                    If CheckBox3.Checked = False Then
                        Dim tochka1(2) As Double
                        Dim tochka2(2) As Double
                        Dim tochka11(2) As Double
                        Dim tochka22(2) As Double
                        Dim stvet1 As Double = TextBox1.Text * Form1.MASHTAB
                        Dim px1 As Double = 0
                        Dim py1 As Double = 0
                        Dim px11 As Double = 0
                        Dim py11 As Double = 0
                        Dim dlina1 As Double = 0
                        Try
                            ' First-end cap on the widened side. The line through chertez2's first
                            ' vertex parallel to the first span is crossed with the horizontal
                            ' through the second pole, and the cap point is then set back along
                            ' that line. Example: poles (0,0) and (10,0), vertex (0,5), width 5:
                            ' the span is horizontal, so the crossing is (10,5), rass11 is 10 and
                            ' ee is 0, and the cap is (0,5) − (10 + 0 + 5 − 10)·(1,0) = (-5,5).
                            px1 = DataGridView3.Item(2, 0).Value
                            py1 = DataGridView3.Item(3, 0).Value
                            px11 = DataGridView3.Item(2, 1).Value
                            py11 = DataGridView3.Item(3, 1).Value
                            dlina1 = Math.Sqrt((px1 - px11) * (px1 - px11) + (py1 - py11) * (py1 - py11))
                            ' tochka1 first holds a point one width beyond the first pole, away
                            ' from the second; it serves only as a direction for the parallel
                            ' line.
                            tochka1(0) = px1 - stvet1 * (px11 - px1) / dlina1
                            tochka1(1) = py1 - stvet1 * (py11 - py1) / dlina1
                            Dim x1c As Double = chertez2(0)
                            Dim y1c As Double = chertez2(1)
                            Dim x11c As Double
                            Dim y11c As Double
                            ' A horizontal first span would divide by zero here, so the crossing
                            ' is then taken directly at the second pole's x.
                            If tochka1(1) - py11 <> 0 Then
                                x11c = x1c - (tochka1(0) - px11) * (y1c - py11) / (tochka1(1) - py11)
                                y11c = py11
                            Else
                                x11c = px11
                                y11c = y1c
                            End If
                            ' rass11 is the distance from the vertex to the crossing and turns the
                            ' offset into a unit vector. ee corrects by the crossing's x distance
                            ' to the second pole. A zero rass11 gives non-finite coordinates
                            ' rather than an exception, because Double division does not throw.
                            Dim rass11 As Double = Math.Sqrt((x1c - x11c) * (x1c - x11c) + (y1c - y11c) * (y1c - y11c))
                            Dim ee As Double = (x11c - x1c) * (x11c - px11) / rass11
                            tochka1(0) = x1c - (dlina1 + ee + stvet1 - rass11) * (x11c - x1c) / rass11
                            tochka1(1) = y1c - (dlina1 + ee + stvet1 - rass11) * (y11c - y1c) / rass11
                        Catch ex As Exception
                        End Try
                        Try
                            ' Last-end cap on the widened side, mirrored: it uses the last and
                            ' second-to-last poles and chertez2's last vertex.
                            px1 = DataGridView3.Item(2, DataGridView3.RowCount - 1).Value
                            py1 = DataGridView3.Item(3, DataGridView3.RowCount - 1).Value
                            px11 = DataGridView3.Item(2, DataGridView3.RowCount - 2).Value
                            py11 = DataGridView3.Item(3, DataGridView3.RowCount - 2).Value
                            dlina1 = Math.Sqrt((px1 - px11) * (px1 - px11) + (py1 - py11) * (py1 - py11))
                            tochka2(0) = px1 - stvet1 * (px11 - px1) / dlina1
                            tochka2(1) = py1 - stvet1 * (py11 - py1) / dlina1
                            ' koll11 − 3 indexes the last vertex stored in chertez2.
                            Dim x1c As Double = chertez2(koll11 - 3)
                            Dim y1c As Double = chertez2(koll11 - 2)
                            Dim x11c As Double
                            Dim y11c As Double
                            If tochka2(1) - py11 <> 0 Then
                                x11c = x1c - (tochka2(0) - px11) * (y1c - py11) / (tochka2(1) - py11)
                                y11c = py11
                            Else
                                x11c = px11
                                y11c = y1c
                            End If
                            Dim rass11 As Double = Math.Sqrt((x1c - x11c) * (x1c - x11c) + (y1c - y11c) * (y1c - y11c))
                            Dim ee As Double = (x11c - x1c) * (x11c - px11) / rass11
                            tochka2(0) = x1c - (dlina1 + ee + stvet1 - rass11) * (x11c - x1c) / rass11
                            tochka2(1) = y1c - (dlina1 + ee + stvet1 - rass11) * (y11c - y1c) / rass11
                        Catch ex As Exception
                        End Try
                        ' First-end cap on the other side, built from chertez22's first vertex.
                        Try
                            px1 = DataGridView3.Item(2, 0).Value
                            py1 = DataGridView3.Item(3, 0).Value
                            px11 = DataGridView3.Item(2, 1).Value
                            py11 = DataGridView3.Item(3, 1).Value
                            dlina1 = Math.Sqrt((px1 - px11) * (px1 - px11) + (py1 - py11) * (py1 - py11))
                            tochka11(0) = px1 - stvet1 * (px11 - px1) / dlina1
                            tochka11(1) = py1 - stvet1 * (py11 - py1) / dlina1
                            Dim x1c As Double = chertez22(0)
                            Dim y1c As Double = chertez22(1)
                            Dim x11c As Double
                            Dim y11c As Double
                            If tochka11(1) - py11 <> 0 Then
                                x11c = x1c - (tochka11(0) - px11) * (y1c - py11) / (tochka11(1) - py11)
                                y11c = py11
                            Else
                                x11c = px11
                                y11c = y1c
                            End If
                            Dim rass11 As Double = Math.Sqrt((x1c - x11c) * (x1c - x11c) + (y1c - y11c) * (y1c - y11c))
                            Dim ee As Double = (x11c - x1c) * (x11c - px11) / rass11
                            tochka11(0) = x1c - (dlina1 + ee + stvet1 - rass11) * (x11c - x1c) / rass11
                            tochka11(1) = y1c - (dlina1 + ee + stvet1 - rass11) * (y11c - y1c) / rass11
                        Catch ex As Exception
                        End Try
                        ' Last-end cap on the other side. It indexes chertez22 with koll11, so it
                        ' assumes both sides hold the same number of vertices.
                        Try
                            px1 = DataGridView3.Item(2, DataGridView3.RowCount - 1).Value
                            py1 = DataGridView3.Item(3, DataGridView3.RowCount - 1).Value
                            px11 = DataGridView3.Item(2, DataGridView3.RowCount - 2).Value
                            py11 = DataGridView3.Item(3, DataGridView3.RowCount - 2).Value
                            dlina1 = Math.Sqrt((px1 - px11) * (px1 - px11) + (py1 - py11) * (py1 - py11))
                            tochka22(0) = px1 - stvet1 * (px11 - px1) / dlina1
                            tochka22(1) = py1 - stvet1 * (py11 - py1) / dlina1
                            Dim x1c As Double = chertez22(koll11 - 3)
                            Dim y1c As Double = chertez22(koll11 - 2)
                            Dim x11c As Double
                            Dim y11c As Double
                            If tochka22(1) - py11 <> 0 Then
                                x11c = x1c - (tochka22(0) - px11) * (y1c - py11) / (tochka22(1) - py11)
                                y11c = py11
                            Else
                                x11c = px11
                                y11c = y1c
                            End If
                            Dim rass11 As Double = Math.Sqrt((x1c - x11c) * (x1c - x11c) + (y1c - y11c) * (y1c - y11c))
                            Dim ee As Double = (x11c - x1c) * (x11c - px11) / rass11
                            tochka22(0) = x1c - (dlina1 + ee + stvet1 - rass11) * (x11c - x1c) / rass11
                            tochka22(1) = y1c - (dlina1 + ee + stvet1 - rass11) * (y11c - y1c) / rass11
                        Catch ex As Exception
                        End Try
                        ' Outline order with caps: first cap, widened side forwards, its last cap,
                        ' the other side's last cap, the other side backwards, and the other
                        ' side's first cap. That gives 2n + 4 vertices for n poles; for example, 3
                        ' poles give koll11 9 and 30 doubles.
                        chertez1111(0) = tochka1(0)
                        chertez1111(1) = tochka1(1)
                        chertez1111(2) = 0
                        Dim kol_opor1 As Integer
                        kol_opor1 = koll11 / 3
                        For i = 0 To kol_opor1 - 1
                            chertez1111((i + 1) * 3) = chertez2(i * 3)
                            chertez1111((i + 1) * 3 + 1) = chertez2(i * 3 + 1)
                            chertez1111((i + 1) * 3 + 2) = 0
                        Next
                        chertez1111(koll11 + 3) = tochka2(0)
                        chertez1111(koll11 + 4) = tochka2(1)
                        chertez1111(koll11 + 5) = 0
                        chertez1111(koll11 + 6) = tochka22(0)
                        chertez1111(koll11 + 7) = tochka22(1)
                        chertez1111(koll11 + 8) = 0
                        For i = 0 To kol_opor1 - 1
                            ' Reverse copy: i = 0 takes chertez22's last vertex. The block starts
                            ' at koll22 + 9, which falls right after tochka22 only when koll22
                            ' equals koll11.
                            chertez1111(koll22 + 9 + i * 3) = chertez22(koll22 - i * 3 - 3)
                            chertez1111(koll22 + 9 + i * 3 + 1) = chertez22(koll22 - i * 3 - 2)
                            chertez1111(koll22 + 9 + i * 3 + 2) = 0
                        Next
                        ' tochka11 takes the slot after the reversed side, and the array is
                        ' trimmed to 2·koll11 + 12 values.
                        chertez1111(2 * koll11 + 9) = tochka11(0)
                        chertez1111(2 * koll11 + 10) = tochka11(1)
                        chertez1111(2 * koll11 + 11) = 0
                        ReDim Preserve chertez1111(2 * koll11 - 1 + 12)
                    Else
                        ' Without caps, the outline is the widened side forwards and then the
                        ' other side backwards, 2n vertices. The reversed block starts at koll22,
                        ' which again assumes koll22 equals koll11.
                        Dim kol_opor1 As Integer
                        kol_opor1 = koll11 / 3
                        For i = 0 To kol_opor1 - 1
                            chertez1111(i * 3) = chertez2(i * 3)
                            chertez1111(i * 3 + 1) = chertez2(i * 3 + 1)
                            chertez1111(i * 3 + 2) = 0
                        Next
                        For i = 0 To kol_opor1 - 1
                            chertez1111(koll22 + i * 3) = chertez22(koll22 - i * 3 - 3)
                            chertez1111(koll22 + i * 3 + 1) = chertez22(koll22 - i * 3 - 2)
                            chertez1111(koll22 + i * 3 + 2) = 0
                        Next
                        ReDim Preserve chertez1111(2 * koll11 - 1)
                    End If
                    polik11 = Form1.Activdoc.ModelSpace.AddPolyline(chertez1111)
                    Try
                        polik11.Layer = "ВЛ_Охранная зона"
                    Catch ex As Exception
                    End Try
                    ' Closed joins the last vertex back to the first, completing the outline
                    ' around both sides.
                    polik11.Closed = True
                Catch ex As Exception
                    ' Any failure in the zone block reports the exception message and exits with
                    ' the form still open, after any wire polylines have already been drawn.
                    MsgBox("Не удалось ПОСТРОИТЬ охранную зону: " + ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    Exit Sub
                End Try
            End If
            Try
                ' The toast has its own Try, so a failure there still lets the form close.
                Dim Form7 = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                Form7.Height = rng.Next(100, 100)
                Form7.Show()
            Catch
            End Try
            ' The form closes only here; every early Exit Sub above leaves it open for
            ' corrections, while a swallowed failure in the wire loop still reaches this point.
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

End Class
