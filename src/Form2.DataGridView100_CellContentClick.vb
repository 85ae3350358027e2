' Handles clicks in the DataGridView100 list, whose rows carry packed text in their cells, and
' acts according to the clicked column. A click on the column-0 checkbox recolours either the row
' itself or, for a yellow-marked group row, every row of that group. It then resets RAZDEL,
' RAZDELV and the sort keys and hides the secondary grids and toolbar buttons. A click on column 3
' unpacks '*'- and '^'-delimited strings from cells 4, 5, 7, 12 and 13 into DataGridView103,
' DataGridView1003 and ComboBox12, and keeps cells 5 and 7 in the public fields. A click on column
' 11 finds the CAD object whose handle is in cell 10, zooms to it and selects or highlights it.
' Each part has its own Try with an empty Catch, so an exception in one part is swallowed and the
' later parts still run.
Imports System.Data.SqlServerCe
Imports AxAcroPDFLib
Imports iTextSharp.text.pdf
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports System.Drawing.Printing
Imports System.Data.SQLite
Imports Newtonsoft
Imports Newtonsoft.Json
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Raw text of cell 5 of the last row opened through column 3. It is public, so it outlives the
    ''' click for other code of the form to read.
    ''' </summary>
    Public specif As String
    ''' <summary>
    ''' Raw Value of cell 7 of that row.
    ''' </summary>
    Public dopol As String
    ''' <summary>
    ''' Tag of cell 7 stored as a String. A Nothing tag stays Nothing, and VB's = treats Nothing as
    ''' equal to "" in the checks below.
    ''' </summary>
    Public dopliniy As String
    ''' <summary>
    ''' The checkbox part reads CurrentCell rather than e, so it acts on whatever cell the grid
    ''' reports as current.
    ''' </summary>
    Private Sub DataGridView100_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView100.CellContentClick
        Try
            If DataGridView100.CurrentCell.ColumnIndex = 0 Then
                Dim myrow4 As DataGridViewRow = DataGridView100.Rows(DataGridView100.CurrentCell.RowIndex)

                ' A yellow column 1 marks a group header row. Any other row is recoloured on its
                ' own, while a header row drives the rows beneath it.
                If DataGridView100.Item(1, myrow4.Index).Style.BackColor <> Color.Yellow Then
                    'если стоим в ячейке с чекбоксом
                    If DataGridView100.Rows(DataGridView100.CurrentCell.RowIndex).Cells(0).Value = True Then ' Выделить строку, если чек-бокс отмечен
                        'выделяем новую

                        Try
                            ' Red and yellow cells are never touched. The others take the colour
                            ' picked by Первоначальная.STILLEPRPO: 0 green, 1 gray, 2 red. With
                            ' STILLEPRPO = 2 a checked row turns red, and since red cells are
                            ' skipped on unchecking, it then stays red.
                            For t = 0 To DataGridView100.Columns.Count - 1
                                If DataGridView100.Item(t, myrow4.Index).Style.BackColor <> Color.Red And DataGridView100.Item(t, myrow4.Index).Style.BackColor <> Color.Yellow Then
                                    If Первоначальная.STILLEPRPO = 0 Then
                                        DataGridView100.Item(t, myrow4.Index).Style.BackColor = Color.Green
                                    End If
                                    If Первоначальная.STILLEPRPO = 1 Then
                                        DataGridView100.Item(t, myrow4.Index).Style.BackColor = Color.Gray
                                    End If
                                    If Первоначальная.STILLEPRPO = 2 Then
                                        DataGridView100.Item(t, myrow4.Index).Style.BackColor = Color.Red
                                    End If
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                    Else
                        Try
                            ' Unchecking paints white, again only in cells that are neither red
                            ' nor yellow.
                            For t = 0 To DataGridView100.Columns.Count - 1
                                If DataGridView100.Item(t, myrow4.Index).Style.BackColor <> Color.Red And DataGridView100.Item(t, myrow4.Index).Style.BackColor <> Color.Yellow Then
                                    DataGridView100.Item(t, myrow4.Index).Style.BackColor = Color.White
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                    End If
                Else
                    ' The walk starts at the row after the header and runs until a row whose
                    ' column 2 is yellow, or until the end of the grid. Example: a header at row 4
                    ' of a 10-row grid, with the next header at row 8, processes rows 5, 6 and 7.
                    Dim currr As Integer = DataGridView100.CurrentCell.RowIndex + 1
                    If DataGridView100.Rows(DataGridView100.CurrentCell.RowIndex).Cells(0).Value = True Then
                        'выделяем новую
                        While DataGridView100.Item(2, currr).Style.BackColor <> Color.Yellow
                            For t = 0 To DataGridView100.Columns.Count - 1
                                If DataGridView100.Item(t, currr).Style.BackColor <> Color.Red And DataGridView100.Item(t, currr).Style.BackColor <> Color.Yellow Then
                                    If Первоначальная.STILLEPRPO = 0 Then
                                        DataGridView100.Item(t, currr).Style.BackColor = Color.Green
                                    End If
                                    If Первоначальная.STILLEPRPO = 1 Then
                                        DataGridView100.Item(t, currr).Style.BackColor = Color.Gray
                                    End If
                                    If Первоначальная.STILLEPRPO = 2 Then
                                        DataGridView100.Item(t, currr).Style.BackColor = Color.Red
                                    End If
                                    ' While the header is checked, each child row is set
                                    ' unchecked. This assignment sits inside the column loop, so a
                                    ' row whose cells are all red or yellow keeps its checkbox.
                                    DataGridView100.Rows(currr).Cells(0).Value = False
                                End If
                            Next

                            currr = currr + 1

                            ' The end test comes after the increment, so the grid's last row is
                            ' still processed before the loop stops.
                            If DataGridView100.RowCount = currr Then

                                Exit While
                            End If
                        End While
                    Else
                        While DataGridView100.Item(2, currr).Style.BackColor <> Color.Yellow
                            For t = 0 To DataGridView100.Columns.Count - 1
                                If DataGridView100.Item(t, currr).Style.BackColor <> Color.Red And DataGridView100.Item(t, currr).Style.BackColor <> Color.Yellow Then
                                    DataGridView100.Item(t, currr).Style.BackColor = Color.White
                                    ' In this branch the child checkboxes are set to True, the
                                    ' reverse of the checked branch.
                                    DataGridView100.Rows(currr).Cells(0).Value = True
                                End If

                            Next

                            currr = currr + 1

                            If DataGridView100.RowCount = currr Then

                                Exit While
                            End If
                        End While
                    End If
                End If


                ' Clearing and restoring the current cell moves the grid off the clicked cell and
                ' back onto it, which ends any edit in progress on that cell.
                Dim vbb As Object = DataGridView100.CurrentCell
                DataGridView100.CurrentCell = Nothing
                DataGridView100.CurrentCell = vbb

                ' RAZDEL and RAZDELV are emptied and the sort keys reset to "0" before the
                ' dependent views are cleared.
                RAZDEL = ""
                SORT2 = "0"
                RAZDELV = ""
                SORTV2 = "0"

                Try
                    RAZDEL = ""
                    RAZDELV = ""
                    ' Grids 13, 130 and 33 are emptied and hidden, along with their toolbar
                    ' buttons. The first tab is selected and DataGridView1003 is shown, so every
                    ' checkbox click leaves the panel in this same state.
                    DataGridView13.Rows.Clear()
                    DataGridView130.Rows.Clear()
                    TabControl3.SelectedIndex = 0

                    DataGridView13.Visible = False
                    DataGridView130.Visible = False
                    ToolStripButton26.Visible = False
                    ToolStripSeparator12.Visible = False
                    ToolStripButton20.Visible = False
                    ToolStripSeparator9.Visible = False
                    ToolStripButton19.Visible = False
                    ToolStripSeparator8.Visible = False
                    ToolStripButton18.Visible = False
                    ToolStripSeparator27.Visible = False
                    ToolStripButton45.Visible = False
                    DataGridView33.Rows.Clear()
                    DataGridView33.Visible = False
                    ToolStripButton49.Visible = False
                    ToolStripSeparator30.Visible = False
                    ToolStripButton50.Visible = False
                    DataGridView1003.Visible = True
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try

        Try
            ' Cell 6 must be non-empty, and it appears in brackets in both titles. This test uses
            ' e.ColumnIndex, while the later column tests use CurrentCell.
            If e.ColumnIndex = 3 And DataGridView100.Rows(DataGridView100.CurrentRow.Index).Cells(6).Value <> "" Then

                Try
                    DataGridView103.Rows.Clear()
                    ' The titles join cells 1 and 2 with no separator, then add cell 6 in
                    ' brackets: "A", 5 and "B" give "Спецификация - A5 (B)".
                    TextBox25.Text = "Спецификация - " + DataGridView100.Rows(DataGridView100.CurrentRow.Index).Cells(1).Value + CStr(DataGridView100.Rows(DataGridView100.CurrentRow.Index).Cells(2).Value) + " (" + DataGridView100.Rows(DataGridView100.CurrentRow.Index).Cells(6).Value + ")"
                    TextBox72.Text = "Ведомость объёмов работ - " + DataGridView100.Rows(DataGridView100.CurrentRow.Index).Cells(1).Value + CStr(DataGridView100.Rows(DataGridView100.CurrentRow.Index).Cells(2).Value) + " (" + DataGridView100.Rows(DataGridView100.CurrentRow.Index).Cells(6).Value + ")"

                    Dim mmmm0 As String = DataGridView100.Rows(DataGridView100.CurrentRow.Index).Cells(4).Value
                    ' Only the first '*' of cell 4 becomes a space, merging the first two fields
                    ' into one, so "A*B*C*D" becomes "A B*C*D". With no '*' at all, IndexOf gives
                    ' -1, Substring throws, and the catch leaves DataGridView103 empty while the
                    ' titles stay set.
                    Dim mmmm As String = mmmm0.Substring(0, mmmm0.IndexOf("*")) + " " + mmmm0.Substring(mmmm0.IndexOf("*") + 1, mmmm0.Length - (mmmm0.IndexOf("*") + 1))
                    Dim mmmm01 As String = DataGridView100.Rows(DataGridView100.CurrentRow.Index).Cells(4).Value
                    Dim mass2 As String() = mmmm.Split(New Char() {"*"c})

                    Dim mass31 As String() = DataGridView100.Rows(DataGridView100.CurrentRow.Index).Cells(12).Value.ToString().Split(New Char() {"*"c})

                    ' Each row takes three consecutive fields. The Double quotient is rounded when
                    ' it is stored as a row count: 7 fields give 2 rows and 3 fields give 1.
                    DataGridView103.RowCount = mass2.Length / 3
                    DataGridView103.Refresh()
                    For mm1 As Integer = 0 To DataGridView103.RowCount - 1
                        DataGridView103.Item(0, mm1).Value = mass2(mm1 * 3 + 0)
                        DataGridView103.Item(1, mm1).Value = mass2(mm1 * 3 + 1)
                        ' The unit text "м2" and "м3" is shown with superscript digits.
                        DataGridView103.Item(2, mm1).Value = mass2(mm1 * 3 + 2).Replace("м2", "м²").Replace("м3", "м³")

                        Try
                            ' Cell 12 fills column 3 only when it holds exactly one '*'-separated
                            ' value per row; otherwise that column stays blank.
                            If mass31.Length = DataGridView103.RowCount Then
                                DataGridView103.Item(3, mm1).Value = mass31(mm1)
                            End If
                        Catch ex As Exception
                        End Try
                    Next
                Catch ex As Exception
                End Try


                Try
                    DataGridView1003.Rows.Clear()

                    ' Cell 13 is read in groups of four fields. An empty cell splits into one
                    ' empty string, and 1/4 rounds to 0 rows.
                    Dim mass30 As String() = DataGridView100.Rows(DataGridView100.CurrentRow.Index).Cells(13).Value.ToString().Split(New Char() {"*"c})

                    If mass30.Length <> 0 Then

                        DataGridView1003.RowCount = mass30.Length / 4
                        DataGridView1003.Refresh()
                        For mm1 As Integer = 0 To DataGridView1003.RowCount - 1
                            DataGridView1003.Item(0, mm1).Value = mass30(mm1 * 4 + 0)
                            DataGridView1003.Item(1, mm1).Value = mass30(mm1 * 4 + 1)
                            DataGridView1003.Item(2, mm1).Value = mass30(mm1 * 4 + 2).Replace("м2", "м²").Replace("м3", "м³")
                            DataGridView1003.Item(3, mm1).Value = mass30(mm1 * 4 + 3)
                        Next
                    End If
                Catch ex As Exception
                End Try


                Try
                    ' The three raw strings are stored in the public fields before ComboBox12 is
                    ' rebuilt from them.
                    specif = DataGridView100.Rows(DataGridView100.CurrentRow.Index).Cells(5).Value
                    dopol = DataGridView100.Rows(DataGridView100.CurrentRow.Index).Cells(7).Value
                    dopliniy = DataGridView100.Rows(DataGridView100.CurrentRow.Index).Cells(7).Tag

                    ComboBox12.Items.Clear()

                    Dim vyb21 As Integer = 0

                    ' When all three are empty or "0", the lower panel of SplitContainer9 is
                    ' collapsed and ComboBox12 stays empty. Otherwise the panel is shown,
                    ' DataGridView104 is cleared and items are added entry by entry.
                    If (specif = "0" Or specif = "") And (dopol = "0" Or dopol = "") And (dopliniy = "0" Or dopliniy = "") Then
                        SplitContainer9.Panel2Collapsed = True
                    Else
                        SplitContainer9.Panel2Collapsed = False
                        DataGridView104.Rows.Clear()

                        If specif <> "0" And specif <> "" Then
                            Dim mass21 = specif.ToString.Split(New Char() {"^"c})
                            ' With the "Абоненты]*" prefix, entry 0 is a header: its fourth '*'
                            ' field, if not empty, adds the metering-unit item. Each later entry
                            ' is '#'-separated, and its branch code is the first '*' field of its
                            ' seventh part.
                            If specif.StartsWith("Абоненты]*") Then
                                Dim mass211 As String() = mass21(0).Split(New Char() {"*"c})
                                If mass211(3) <> "" Then
                                    ComboBox12.Items.Add("Спецификация узла учёта")
                                End If
                                For i21 As Integer = 1 To mass21.Length - 1
                                    Dim mass22 = mass21(i21).Split(New Char() {"#"c})
                                    Dim mass23 = mass22(6).Split(New Char() {"*"c})
                                    ' The codes 1ф, 3ф and 3м map to the single-phase, three-phase
                                    ' and main-branch items; any other code adds nothing.
                                    If mass23(0) = "1ф" Then
                                        ComboBox12.Items.Add("Абонентское ответвление (1-фазное)")
                                    End If
                                    If mass23(0) = "3ф" Then
                                        ComboBox12.Items.Add("Абонентское ответвление (3-фазное)")
                                    End If
                                    If mass23(0) = "3м" Then
                                        ComboBox12.Items.Add("Магистральное ответвление")
                                    End If
                                Next
                            Else

                                ' Without the prefix, each '^' entry starts with the code itself,
                                ' so "3ф*..." adds the three-phase item.
                                For i21 As Integer = 0 To mass21.Length - 1

                                    Dim mass22 = mass21(i21).Split(New Char() {"*"c})

                                    If mass22(0) = "1ф" Then
                                        ComboBox12.Items.Add("Абонентское ответвление (1-фазное)")
                                    End If
                                    If mass22(0) = "3ф" Then
                                        ComboBox12.Items.Add("Абонентское ответвление (3-фазное)")
                                    End If
                                    If mass22(0) = "3м" Then
                                        ComboBox12.Items.Add("Магистральное ответвление")
                                    End If
                                Next
                            End If
                        End If
                        If dopol <> "0" And dopol <> "" Then
                            Dim mass24 = dopol.ToString.Split(New Char() {"^"c})

                            For i24 As Integer = 0 To mass24.Length - 1
                                ' An entry without '#' is used whole. An entry with '#' uses only
                                ' the text before its first '#', and is skipped when that text is
                                ' empty.
                                If Not mass24(i24).Contains("#") Then
                                    Dim mass26 = mass24(i24).Split(New Char() {"*"c})
                                    If mass26(0).Contains("]") Then
                                        ' The item name is the first '*' field with everything up
                                        ' to the first ']' removed and everything from the first
                                        ' ';' cut off, so "K]Name;x*1" gives "Name".
                                        mass26(0) = mass26(0).Remove(0, mass26(0).IndexOf("]") + 1)
                                    End If
                                    If mass26(0).Contains(";") Then
                                        Dim mass27 = mass26(0).Split(New Char() {";"c})
                                        ComboBox12.Items.Add(mass27(0))
                                    Else
                                        ComboBox12.Items.Add(mass26(0))
                                    End If
                                Else
                                    Dim mass25 = mass24(i24).Split(New Char() {"#"c})

                                    If mass25(0) <> "" Then
                                        Dim mass26 = mass25(0).Split(New Char() {"*"c})
                                        If mass26(0).Contains("]") Then
                                            mass26(0) = mass26(0).Remove(0, mass26(0).IndexOf("]") + 1)
                                        End If
                                        If mass26(0).Contains(";") Then
                                            Dim mass27 = mass26(0).Split(New Char() {";"c})
                                            ComboBox12.Items.Add(mass27(0))
                                        Else
                                            ComboBox12.Items.Add(mass26(0))
                                        End If
                                    End If
                                End If

                                ' vyb21 makes the first item the combo text only once. If no item
                                ' exists yet at this point, Items(0) throws and the catch ends the
                                ' rebuild.
                                If vyb21 = 0 Then
                                    ComboBox12.Text = ComboBox12.Items(0)
                                    vyb21 = 1
                                End If
                            Next
                        End If

                        If dopliniy <> "0" And dopliniy <> "" Then
                            Dim mass28 = dopliniy.ToString.Split(New Char() {"^"c})
                            For i28 As Integer = 0 To mass28.Length - 1
                                Dim mass29 = mass28(i28).Split(New Char() {"*"c})
                                ' Each extra line adds its first '*' field after the
                                ' "Дополнительная линия - " prefix.
                                ComboBox12.Items.Add("Дополнительная линия - " + mass29(0))
                                If vyb21 = 0 Then
                                    ComboBox12.Text = ComboBox12.Items(0)
                                    vyb21 = 1
                                End If
                            Next
                        End If
                        ' Whichever list supplied the items, the combo ends up showing its first
                        ' one.
                        If ComboBox12.Items.Count <> 0 Then
                            ComboBox12.Text = ComboBox12.Items(0)
                        End If
                    End If
                Catch ex As Exception
                End Try

                ' Selections and current cells are cleared so the refilled grids show no
                ' highlighted cell.
                DataGridView103.ClearSelection()
                DataGridView104.ClearSelection()
                DataGridView1003.ClearSelection()

                DataGridView103.CurrentCell = Nothing
                DataGridView104.CurrentCell = Nothing
                DataGridView1003.CurrentCell = Nothing
            End If

            ' Clears the spec grid and resets the titles when cell 4 is empty. It uses CurrentCell
            ' and runs even when the block above was skipped because cell 6 was empty.
            If DataGridView100.CurrentCell.ColumnIndex = 3 And DataGridView100.Rows(DataGridView100.CurrentRow.Index).Cells(4).Value = "" Then

                DataGridView103.Rows.Clear()
                TextBox25.Text = "Спецификация"
                TextBox72.Text = "Ведомость объёмов работ"
            End If
        Catch ex As Exception
        End Try


        Try
            ' Cell 10 holds a CAD object handle, and it must pass both the empty test and the
            ' Nothing test.
            If DataGridView100.CurrentCell.ColumnIndex = 11 And DataGridView100.Rows(DataGridView100.CurrentRow.Index).Cells(10).Value <> "" And DataGridView100.Rows(DataGridView100.CurrentRow.Index).Cells(10).Value <> Nothing Then

                ' Form1.progIDstr identifies the running CAD program; only NanoCAD gets its
                ' selection cleared first.
                If Form1.progIDstr = "NanoCAD.Application" Then
                    Try
                        Activdoc.SendCommand("UnSelectAll" + vbCr)
                    Catch ex As Exception
                    End Try
                End If

                Try
                    Dim Picick1(0 To 2) As Double
                    Dim Picick2(0 To 2) As Double
                    Dim HandInt As Object
                    ' HandleToObject turns the stored handle into the drawing object. If that
                    ' fails, or the object has no Insertionpoint, control jumps to the catch that
                    ' shows the "support deleted or file changed" toast.
                    HandInt = Activdoc.HandleToObject(DataGridView100.Item(10, DataGridView100.CurrentCell.RowIndex).Value)

                    Dim x2tochk = HandInt.Insertionpoint
                    ' The zoom window is a 60-by-60 square centred on the insertion point: a point
                    ' at (100, 200) gives corners (70, 170) and (130, 230). Index 2 of both
                    ' corners stays 0.
                    Picick1(0) = x2tochk(0) - 30
                    Picick1(1) = x2tochk(1) - 30
                    Picick2(0) = Picick1(0) + 60
                    Picick2(1) = Picick1(1) + 60

                    Activdoc.Application.ZoomWindow(Picick1, Picick2)
                    AcadApp.Update()

                    Try
                        ' orti is a LISP (handent "handle") expression. Given to _SELECT, it picks
                        ' the object by its handle, and the extra returns end the selection
                        ' prompt.
                        Dim orti As String = "(handent " & """" & HandInt.Handle & """" & ")" & vbCr
                        If Form1.progIDstr = "AutoCAD.Application" Then
                            Activdoc.SendCommand("_SELECT" + vbCr + orti + vbCr + vbCr)
                        End If
                        If Form1.progIDstr = "NanoCAD.Application" Then
                            ' NanoCAD highlights the object through its own method instead of
                            ' selecting it by command.
                            HandInt.Highlight(True)
                        End If
                        If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                            ' BricsCAD first gets two Escape characters, which cancel any running
                            ' command before the selection.
                            Activdoc.SendCommand(Chr(27) + Chr(27))
                            Activdoc.SendCommand("_SELECT" + vbCr + orti + vbCr + vbCr)
                        End If
                    Catch ex As Exception
                    End Try

                    Form1.FunActiv()

                    Try
                        ' rng.Next(2000, 2000) always returns 2000, because Random.Next returns
                        ' the lower bound when both bounds are equal. In the same way, the height
                        ' is always 100.
                        Dim toast As ToastForm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                        toast.Height = rng.Next(100, 100)
                        toast.Show()
                    Catch ex As Exception
                    End Try
                Catch ex1 As Exception
                    Try
                        Dim toast As ToastForm = New ToastForm(rng.Next(2000, 2000), "Опора УДАЛЕНА или файл изменился!!!")
                        toast.Height = rng.Next(100, 100)
                        toast.Show()
                    Catch ex As Exception
                    End Try
                End Try
            End If
        Catch ex2 As Exception
        End Try

    End Sub

End Class
