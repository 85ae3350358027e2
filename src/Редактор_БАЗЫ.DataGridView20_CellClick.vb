' Handles clicks in a wire-list grid (DataGridView20) of the database editor form, and acts on two
' button columns. A click in column 30 fills the Редактор_БАЗЫ_Info form with the 25 properties of
' the clicked wire. If a wire with the same type, brand and maker text exists in DataGridView2,
' that wire's properties are shown beside it, and each property that differs gets an image and red
' text. A click in column 31 on a row whose status tag is "2" asks for confirmation, builds a new
' Провода_Zalnonix row from the clicked row, remaps its project flags to DataGridView1's project
' order, saves through the table adapter and then restores DataGridView2's status markers. Project
' flags are '^'-separated "1"/"0" strings, one per project row, and project tags list wire keys as
' type#brand#maker joined by '^'. Every path ends at label 1, which puts the toolbar back.
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Data.SqlServerCe
Partial Public Class Редактор_БАЗЫ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Columns 30 and 31 are handled independently; a click on any other column changes nothing
    ''' except the toolbar restore at label 1. Any exception inside is swallowed by the outer Catch,
    ''' so a failure part-way can leave the Info form or the grids partly filled.
    ''' </summary>
    Private Sub DataGridView20_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView20.CellClick
        ' For column 30, the info grids are emptied by setting RowCount to 0 and then rebuilt with
        ' 25 fresh rows. This drops the values, tooltips and red text left by an earlier click.
        ' The layout is then reset to one 600-wide panel with the comparison image column hidden,
        ' and it widens only if a match is found below. In Info's DataGridView2, column 1 holds
        ' the label and column 0 the value. Columns 7 and 10 of the clicked row are not shown, and
        ' column 11 feeds only a tooltip.
        Try
            '''''подробнее о проводе----НАЧАЛО
            If e.ColumnIndex = 30 Then
                '''''''удаляем все строки
                Редактор_БАЗЫ_Info.DataGridView1.RowCount = 0
                Редактор_БАЗЫ_Info.DataGridView2.RowCount = 0

                Редактор_БАЗЫ_Info.DataGridView1.RowCount = 25
                Редактор_БАЗЫ_Info.DataGridView2.RowCount = 25

                Редактор_БАЗЫ_Info.DataGridView1.Columns(2).Visible = False
                Редактор_БАЗЫ_Info.SplitContainer1.Panel1Collapsed = True
                Редактор_БАЗЫ_Info.Width = 600
                Редактор_БАЗЫ_Info.Height = 618

                '''''''ТАБЛИЦА с выбранным элементом 	"Тип провода", "Марка провода", "Наружный диаметр провода, мм", "Масса провода, кг/км", "Описание", "Завод-изготовитель", "Прочность при растяжении, кН", "Типовые проекты", "Сечение жилы, мм²", "Удельное активное сопротивление, Ом/км", "Удельное реактивное сопротивление, Ом/км", "Допустимый ток, А", "Сечение несущей жилы, мм²", "ГОСТ", "Допустимый ток КЗ, кА", "Минимальная температура эксплуатации, гр.С", "Максимальная температура эксплуатации, гр.С", "Минимальная температура монтажа, гр.С",  "Количество фазных жил, шт.", "Количество несущих/нулевых жил, шт.", "Модуль упругости, Н/мм²", "Температурный коэффициент линейного расширения, гр.-1", "Удельное активное сопротивление нулевого провода, Ом/км", "Удельное реактивное сопротивление  нулевого провода, Ом/км", "Прочее..."

                Редактор_БАЗЫ_Info.DataGridView2(1, 0).Value = "Тип провода"
                Редактор_БАЗЫ_Info.DataGridView2(0, 0).Value = DataGridView20(2, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2(1, 1).Value = "Марка провода"
                Редактор_БАЗЫ_Info.DataGridView2(0, 1).Value = DataGridView20(3, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2(1, 2).Value = "Наружный диаметр провода, мм"
                Редактор_БАЗЫ_Info.DataGridView2(0, 2).Value = DataGridView20(4, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2(1, 3).Value = "Масса провода, кг/км"
                Редактор_БАЗЫ_Info.DataGridView2(0, 3).Value = DataGridView20(5, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2(1, 4).Value = "Описание"
                Редактор_БАЗЫ_Info.DataGridView2(0, 4).Value = DataGridView20(6, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2(1, 5).Value = "Завод-изготовитель"
                Редактор_БАЗЫ_Info.DataGridView2(0, 5).Value = DataGridView20(8, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2(1, 6).Value = "Прочность при растяжении, кН"
                Редактор_БАЗЫ_Info.DataGridView2(0, 6).Value = DataGridView20(9, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2(1, 7).Value = "Типовые проекты"

                Редактор_БАЗЫ_Info.DataGridView2(0, 7).Value = "наведите на ячейку мышь..."

                ' The project list goes into the tooltip of the placeholder cell, not its value.
                ' The inner Try keeps a missing or malformed flag string from stopping the
                ' remaining property rows.
                Try
                    Dim vs As String = "" 'новий рядок
                    ' Column 11 holds one flag per project, e.g. "1^0^1"; a null value makes
                    ' ToString throw, which leaves the tooltip unset.
                    Dim z3 As String() = DataGridView20(11, e.RowIndex).Value.ToString.Split("^")

                    ' Flags are matched to DataGridView10 rows by position, so they are used only
                    ' when their count equals that grid's row count; otherwise vs stays empty and
                    ' the tooltip reports no projects. Example: "1^0^1" with three project rows
                    ' gives the column 2 names of rows 0 and 2, separated by a carriage return.
                    If z3.Length = DataGridView10.RowCount Then
                        For adfgh = 0 To z3.Length - 1 'пробігаємо по кількості проектів
                            If z3(adfgh) = "1" Then
                                If vs = "" Then
                                    vs = DataGridView10(2, adfgh).Value
                                Else
                                    vs = vs + Chr(13) + DataGridView10(2, adfgh).Value
                                End If
                            End If
                        Next

                    End If
                    If vs = "" Then
                        Редактор_БАЗЫ_Info.DataGridView2(0, 7).ToolTipText = "Типовых проектов с таким проводом НЕТ!"
                    Else
                        Редактор_БАЗЫ_Info.DataGridView2(0, 7).ToolTipText = vs
                    End If
                Catch ex As Exception
                End Try

                Редактор_БАЗЫ_Info.DataGridView2(1, 8).Value = "Сечение жилы, мм²"
                Редактор_БАЗЫ_Info.DataGridView2(0, 8).Value = DataGridView20(12, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2(1, 9).Value = "Удельное активное сопротивление, Ом/км"
                Редактор_БАЗЫ_Info.DataGridView2(0, 9).Value = DataGridView20(13, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2(1, 10).Value = "Удельное реактивное сопротивление, Ом/км"
                Редактор_БАЗЫ_Info.DataGridView2(0, 10).Value = DataGridView20(14, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2(1, 11).Value = "Допустимый ток, А"
                Редактор_БАЗЫ_Info.DataGridView2(0, 11).Value = DataGridView20(15, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2(1, 12).Value = "Сечение несущей жилы, мм²"
                Редактор_БАЗЫ_Info.DataGridView2(0, 12).Value = DataGridView20(16, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2(1, 13).Value = "ГОСТ"
                Редактор_БАЗЫ_Info.DataGridView2(0, 13).Value = DataGridView20(17, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2(1, 14).Value = "Допустимый ток КЗ, кА"
                Редактор_БАЗЫ_Info.DataGridView2(0, 14).Value = DataGridView20(18, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2(1, 15).Value = "Минимальная температура эксплуатации, гр.С"
                Редактор_БАЗЫ_Info.DataGridView2(0, 15).Value = DataGridView20(19, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2(1, 16).Value = "Максимальная температура эксплуатации, гр.С"
                Редактор_БАЗЫ_Info.DataGridView2(0, 16).Value = DataGridView20(20, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2(1, 17).Value = "Минимальная температура монтажа, гр.С"
                Редактор_БАЗЫ_Info.DataGridView2(0, 17).Value = DataGridView20(21, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2(1, 18).Value = "Количество фазных жил, шт."
                Редактор_БАЗЫ_Info.DataGridView2(0, 18).Value = DataGridView20(22, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2(1, 19).Value = "Количество несущих/нулевых жил, шт."
                Редактор_БАЗЫ_Info.DataGridView2(0, 19).Value = DataGridView20(23, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2(1, 20).Value = "Модуль упругости, Н/мм²"
                Редактор_БАЗЫ_Info.DataGridView2(0, 20).Value = DataGridView20(24, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2(1, 21).Value = "Температурный коэффициент линейного расширения, гр.-1"
                Редактор_БАЗЫ_Info.DataGridView2(0, 21).Value = DataGridView20(25, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2(1, 22).Value = "Удельное активное сопротивление нулевого провода, Ом/км"
                Редактор_БАЗЫ_Info.DataGridView2(0, 22).Value = DataGridView20(26, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2(1, 23).Value = "Удельное реактивное сопротивление  нулевого провода, Ом/км"
                Редактор_БАЗЫ_Info.DataGridView2(0, 23).Value = DataGridView20(27, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2(1, 24).Value = "Прочее..."
                Редактор_БАЗЫ_Info.DataGridView2(0, 24).Value = DataGridView20(28, e.RowIndex).Value

                ' Looks in this form's DataGridView2 for the same wire, so that it can be shown
                ' side by side with the clicked one.
                If Not DataGridView20.RowCount = 0 Then


                    For sd = 0 To DataGridView2.RowCount - 1
                        ' A row matches when the text of its columns 2, 3 and 8 joined together
                        ' equals the same join for the clicked row. Only the first match is used.
                        If (DataGridView20(2, e.RowIndex).Value + DataGridView20(3, e.RowIndex).Value + DataGridView20(8, e.RowIndex).Value) = (DataGridView2(2, sd).Value + DataGridView2(3, sd).Value + DataGridView2(8, sd).Value) Then


                            Редактор_БАЗЫ_Info.DataGridView1(0, 0).Value = "Тип провода"
                            Редактор_БАЗЫ_Info.DataGridView1(1, 0).Value = DataGridView2(2, sd).Value
                            Редактор_БАЗЫ_Info.DataGridView1(0, 1).Value = "Марка провода"
                            Редактор_БАЗЫ_Info.DataGridView1(1, 1).Value = DataGridView2(3, sd).Value
                            Редактор_БАЗЫ_Info.DataGridView1(0, 2).Value = "Наружный диаметр провода, мм"
                            Редактор_БАЗЫ_Info.DataGridView1(1, 2).Value = DataGridView2(4, sd).Value
                            Редактор_БАЗЫ_Info.DataGridView1(0, 3).Value = "Масса провода, кг/км"
                            Редактор_БАЗЫ_Info.DataGridView1(1, 3).Value = DataGridView2(5, sd).Value
                            Редактор_БАЗЫ_Info.DataGridView1(0, 4).Value = "Описание"
                            Редактор_БАЗЫ_Info.DataGridView1(1, 4).Value = DataGridView2(6, sd).Value
                            Редактор_БАЗЫ_Info.DataGridView1(0, 5).Value = "Завод-изготовитель"
                            Редактор_БАЗЫ_Info.DataGridView1(1, 5).Value = DataGridView2(8, sd).Value
                            Редактор_БАЗЫ_Info.DataGridView1(0, 6).Value = "Прочность при растяжении, кН"
                            Редактор_БАЗЫ_Info.DataGridView1(1, 6).Value = DataGridView2(9, sd).Value
                            Редактор_БАЗЫ_Info.DataGridView1(0, 7).Value = "Типовые проекты"

                            Редактор_БАЗЫ_Info.DataGridView1(1, 7).Value = "наведите на ячейку мышь..."

                            ' Same tooltip build as above, but the flags come from the matched
                            ' DataGridView2 row and the names from column 2 of DataGridView1,
                            ' whose row count must equal the flag count.
                            Try
                                Dim vs As String = "" 'новий рядок
                                Dim z3 As String() = DataGridView2(11, sd).Value.ToString.Split("^")

                                If z3.Length = DataGridView1.RowCount Then
                                    For adfgh = 0 To z3.Length - 1 'пробігаємо по кількості проектів
                                        If z3(adfgh) = "1" Then
                                            If vs = "" Then
                                                vs = DataGridView1(2, adfgh).Value
                                            Else
                                                vs = vs + Chr(13) + DataGridView1(2, adfgh).Value
                                            End If
                                        End If
                                    Next

                                End If
                                If vs = "" Then
                                    Редактор_БАЗЫ_Info.DataGridView1(1, 7).ToolTipText = "Типовых проектов с таким проводом НЕТ!"
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1(1, 7).ToolTipText = vs
                                End If
                            Catch ex As Exception
                            End Try


                            Редактор_БАЗЫ_Info.DataGridView1(0, 8).Value = "Сечение жилы, мм²"
                            Редактор_БАЗЫ_Info.DataGridView1(1, 8).Value = DataGridView2(12, sd).Value
                            Редактор_БАЗЫ_Info.DataGridView1(0, 9).Value = "Удельное активное сопротивление, Ом/км"
                            Редактор_БАЗЫ_Info.DataGridView1(1, 9).Value = DataGridView2(13, sd).Value
                            Редактор_БАЗЫ_Info.DataGridView1(0, 10).Value = "Удельное реактивное сопротивление, Ом/км"
                            Редактор_БАЗЫ_Info.DataGridView1(1, 10).Value = DataGridView2(14, sd).Value
                            Редактор_БАЗЫ_Info.DataGridView1(0, 11).Value = "Допустимый ток, А"
                            Редактор_БАЗЫ_Info.DataGridView1(1, 11).Value = DataGridView2(15, sd).Value
                            Редактор_БАЗЫ_Info.DataGridView1(0, 12).Value = "Сечение несущей жилы, мм²"
                            Редактор_БАЗЫ_Info.DataGridView1(1, 12).Value = DataGridView2(16, sd).Value
                            Редактор_БАЗЫ_Info.DataGridView1(0, 13).Value = "ГОСТ"
                            Редактор_БАЗЫ_Info.DataGridView1(1, 13).Value = DataGridView2(17, sd).Value
                            Редактор_БАЗЫ_Info.DataGridView1(0, 14).Value = "Допустимый ток КЗ, кА"
                            Редактор_БАЗЫ_Info.DataGridView1(1, 14).Value = DataGridView2(18, sd).Value
                            Редактор_БАЗЫ_Info.DataGridView1(0, 15).Value = "Минимальная температура эксплуатации, гр.С"
                            Редактор_БАЗЫ_Info.DataGridView1(1, 15).Value = DataGridView2(19, sd).Value
                            Редактор_БАЗЫ_Info.DataGridView1(0, 16).Value = "Максимальная температура эксплуатации, гр.С"
                            Редактор_БАЗЫ_Info.DataGridView1(1, 16).Value = DataGridView2(20, sd).Value
                            Редактор_БАЗЫ_Info.DataGridView1(0, 17).Value = "Минимальная температура монтажа, гр.С"
                            Редактор_БАЗЫ_Info.DataGridView1(1, 17).Value = DataGridView2(21, sd).Value
                            Редактор_БАЗЫ_Info.DataGridView1(0, 18).Value = "Количество фазных жил, шт."
                            Редактор_БАЗЫ_Info.DataGridView1(1, 18).Value = DataGridView2(22, sd).Value
                            Редактор_БАЗЫ_Info.DataGridView1(0, 19).Value = "Количество несущих/нулевых жил, шт."
                            Редактор_БАЗЫ_Info.DataGridView1(1, 19).Value = DataGridView2(23, sd).Value
                            Редактор_БАЗЫ_Info.DataGridView1(0, 20).Value = "Модуль упругости, Н/мм²"
                            Редактор_БАЗЫ_Info.DataGridView1(1, 20).Value = DataGridView2(24, sd).Value
                            Редактор_БАЗЫ_Info.DataGridView1(0, 21).Value = "Температурный коэффициент линейного расширения, гр.-1"
                            Редактор_БАЗЫ_Info.DataGridView1(1, 21).Value = DataGridView2(25, sd).Value
                            Редактор_БАЗЫ_Info.DataGridView1(0, 22).Value = "Удельное активное сопротивление нулевого провода, Ом/км"
                            Редактор_БАЗЫ_Info.DataGridView1(1, 22).Value = DataGridView2(26, sd).Value
                            Редактор_БАЗЫ_Info.DataGridView1(0, 23).Value = "Удельное реактивное сопротивление  нулевого провода, Ом/км"
                            Редактор_БАЗЫ_Info.DataGridView1(1, 23).Value = DataGridView2(27, sd).Value
                            Редактор_БАЗЫ_Info.DataGridView1(0, 24).Value = "Прочее..."
                            Редактор_БАЗЫ_Info.DataGridView1(1, 24).Value = DataGridView2(28, sd).Value
                            ' Compares the 25 pairs row by row: column 1 of Info's DataGridView1
                            ' against column 0 of Info's DataGridView2. Column 2 gets the equal or
                            ' unequal image, and both values turn red when they differ.
                            Try
                                For gg = 0 To 24
                                    Dim gv1 As Object = Редактор_БАЗЫ_Info.DataGridView1(1, gg).Value
                                    Dim gv2 As Object = Редактор_БАЗЫ_Info.DataGridView2(0, gg).Value
                                    ' DBNull is turned into Nothing so that an empty database
                                    ' field compares like an empty grid cell; under VB's
                                    ' comparison, Nothing equals Nothing and also equals an empty
                                    ' string.
                                    If IsDBNull(gv1) Then gv1 = Nothing
                                    If IsDBNull(gv2) Then gv2 = Nothing
                                    If gv1 = gv2 Then
                                        Редактор_БАЗЫ_Info.DataGridView1(2, gg).Value = My.Resources.Resources.равно
                                    Else
                                        Редактор_БАЗЫ_Info.DataGridView1(2, gg).Value = My.Resources.Resources.Неравно
                                        Редактор_БАЗЫ_Info.DataGridView1(1, gg).Style.ForeColor = Color.Red
                                        Редактор_БАЗЫ_Info.DataGridView2(0, gg).Style.ForeColor = Color.Red
                                    End If
                                Next
                                ' Row 7 holds the same placeholder text on both sides, so the
                                ' value check above passes there. The tooltips carrying the
                                ' project lists are compared instead, and the result overrides the
                                ' image set in the loop.
                                If Редактор_БАЗЫ_Info.DataGridView1(1, 7).ToolTipText = Редактор_БАЗЫ_Info.DataGridView2(0, 7).ToolTipText Then
                                    Редактор_БАЗЫ_Info.DataGridView1(2, 7).Value = My.Resources.Resources.равно
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1(2, 7).Value = My.Resources.Resources.Неравно
                                    Редактор_БАЗЫ_Info.DataGridView1(1, 7).Style.ForeColor = Color.Red
                                    Редактор_БАЗЫ_Info.DataGridView2(0, 7).Style.ForeColor = Color.Red
                                End If
                            Catch ex As Exception

                            End Try
                            Редактор_БАЗЫ_Info.DataGridView1.Columns(2).Visible = True
                            Редактор_БАЗЫ_Info.SplitContainer1.Panel1Collapsed = False
                            Редактор_БАЗЫ_Info.Width = 1200

                            ' Stops at the first match so that a later row with the same joined
                            ' key cannot overwrite the comparison; the two-panel, 1200-wide layout
                            ' just above is set only for a matched wire.
                            Exit For
                        End If
                    Next

                End If

                Редактор_БАЗЫ_Info.Text = "Информация по проводу"
                ' Show(Me) makes this form the owner on first display; if the form is already open
                ' it is only brought forward, since it was refilled in place. Clearing CurrentCell
                ' and the selection afterwards leaves no highlighted cell over the compared
                ' values.
                If Редактор_БАЗЫ_Info.Visible Then
                    Редактор_БАЗЫ_Info.Activate()
                Else
                    Редактор_БАЗЫ_Info.Show(Me)
                End If
                Редактор_БАЗЫ_Info.DataGridView1.CurrentCell = Nothing
                Редактор_БАЗЫ_Info.DataGridView1.ClearSelection()

                Редактор_БАЗЫ_Info.DataGridView2.CurrentCell = Nothing
                Редактор_БАЗЫ_Info.DataGridView2.ClearSelection()
            End If
            ' Column 31 adds the clicked wire to the Провода_Zalnonix table. Only a row whose
            ' column 29 tag is "2" qualifies; "2" is the new-wire status, which the failure path
            ' below sets back together with the "Новый провод!!!" tooltip.
            If e.ColumnIndex = 31 Then
                If DataGridView20(29, e.RowIndex).Tag = "2" Then

                    Dim strwm1 As String
                    Dim strwm As String
                    ' The prompt names the wire by type, brand and maker, the same three columns
                    ' that form its key elsewhere in this method.
                    strwm = "Вы уверены, что хотите добавить провод" + Chr(13) + DataGridView20(2, e.RowIndex).Value + " " + DataGridView20(3, e.RowIndex).Value + " " + DataGridView20(8, e.RowIndex).Value + " ???"

                    strwm1 = "Сообщение"
                    Dim Result As MsgBoxResult
                    Result = MsgBox(strwm, MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel + TopMostMsg, strwm1)
                    ' Any answer other than Yes jumps to label 1 and leaves the data untouched.
                    If Result = MsgBoxResult.No Or Result = MsgBoxResult.Cancel Or Result = MsgBoxResult.Abort Or Result = MsgBoxResult.Ignore Then
                        GoTo 1
                    End If

                    If Not ComboBox22.SelectedIndex = 0 Then ComboBox22.SelectedIndex = 0
                    ' ToolStripTextBox1 replaces the other toolbar items while the save runs.
                    ' Me.Update repaints at once so the swap shows before the blocking work, and
                    ' label 1 swaps the items back.
                    ToolStripTextBox1.Visible = True
                    ToolStripLabel1.Visible = False
                    ToolStripButton14.Visible = False
                    ToolStripSplitButton1.Visible = False
                    Me.Update()
                    ' For each DataGridView2 row, mas66 stores the column 1 value and the column
                    ' 29 status tag, so that the markers can be put back after the save. Its size
                    ' is fixed from the row count before the new row is added.
                    Dim mas66(DataGridView2.RowCount - 1, 2) As String
                    ' tyty55 becomes 1 once a new id has been computed, which is the condition for
                    ' saving; tyty56 holds that id.
                    Dim tyty55 As Integer = 0 'Для нумерации нового провода
                    Dim tyty56 As Integer = 0 'Для нумерации нового провода
                    With Me
                        ' tyty57 is the last index of the snapshot and bounds the restore loop
                        ' after the save.
                        Dim tyty57 As Integer = DataGridView2.RowCount - 1
                        Try
                            ' Clearing the current cell and ending edits commits any pending cell
                            ' edit in DataGridView2 before the grid is read into the snapshot.
                            .DataGridView2.CurrentCell = Nothing
                            .DataGridView2.EndEdit()
                            Dim f1 As Integer = e.RowIndex
                            If Not ComboBox22.SelectedIndex = 0 Then ComboBox22.SelectedIndex = 0
                            If tyty55 = 0 Then
                                For ghj = 0 To DataGridView2.RowCount - 1
                                    mas66(ghj, 0) = DataGridView2(1, ghj).Value
                                    mas66(ghj, 1) = DataGridView2(29, ghj).Tag
                                Next
                                Try
                                    ' The new id is the largest column 0 value in the table plus
                                    ' one: ids 3, 7 and 5 give 8, and an empty table gives 1. If a
                                    ' value cannot be compared, the scan stops and the largest
                                    ' value seen so far is used.
                                    For gfd = 0 To .Database1DataSet1.Провода_Zalnonix.Rows.Count - 1
                                        If .Database1DataSet1.Провода_Zalnonix.Rows(gfd).Item(0) > tyty56 Then tyty56 = .Database1DataSet1.Провода_Zalnonix.Rows(gfd).Item(0)
                                    Next
                                Catch ex As Exception
                                End Try
                                tyty56 = tyty56 + 1
                                tyty55 = 1
                            Else
                                tyty56 = tyty56 + 1
                            End If


                            ' NewRow creates a detached row with the table's schema; it joins the
                            ' table only at Rows.Add below. Fields are copied from the clicked
                            ' row, with grid column n+1 going to item n; items 6 and 9 are not set
                            ' here.
                            Dim row2 As DataRow = .Database1DataSet1.Провода_Zalnonix.NewRow
                            With row2
                                .Item(0) = tyty56
                                .Item(1) = DataGridView20(2, f1).Value
                                .Item(2) = DataGridView20(3, f1).Value
                                .Item(3) = DataGridView20(4, f1).Value
                                .Item(4) = DataGridView20(5, f1).Value
                                .Item(5) = DataGridView20(6, f1).Value
                                .Item(7) = DataGridView20(8, f1).Value
                                .Item(8) = DataGridView20(9, f1).Value

                                ' Item 10 first takes the raw flag string, which stays in place if
                                ' the remapping below throws.
                                .Item(10) = DataGridView20(11, f1).Value

                                '+++++++++++изменение таблицы соответствия проводов по их проектам
                                Try
                                    ' The flags follow DataGridView10's project order, but the
                                    ' stored string follows DataGridView1's order. Each
                                    ' DataGridView1 project is looked up in DataGridView10 by its
                                    ' column 2 value and takes that project's flag, and projects
                                    ' not found get "0". Example: DataGridView10 projects A, B
                                    ' with flags "0^1" and DataGridView1 projects B, A, X give
                                    ' "1^0^0".
                                    Dim z3() As String = DataGridView20(11, f1).Value.ToString.Split("^")
                                    Dim vs As String = "" 'новий рядок
                                    For ad = 0 To DataGridView1.RowCount - 1 'пробігаємо по кількості проектів
                                        Dim tyty57g As Integer = 0
                                        For adf = 0 To DataGridView10.RowCount - 1 'пробігаємо в пошуку відповідного проекта 
                                            If DataGridView10(2, adf).Value = DataGridView1(2, ad).Value Then
                                                tyty57g = 1

                                                If vs = "" Then
                                                    vs = z3(adf)
                                                Else
                                                    vs = vs + "^" + z3(adf)
                                                End If


                                                ' When the wire is flagged "1" for this project and
                                                ' this is not DataGridView1's last row, this wire's
                                                ' key is removed from the DataGridView10 tag, either
                                                ' as "^key" or as "key^", and the result is compared
                                                ' with the DataGridView1 tag. For example,
                                                ' "A#1#X^B#2#Y" minus "^B#2#Y" gives "A#1#X". If the
                                                ' two are equal, DataGridView1 takes the full
                                                ' DataGridView10 tag.
                                                Try
                                                    If z3(adf) = "1" And Not ad = DataGridView1.RowCount - 1 Then 'шукаємо відповідний провід
                                                        If DataGridView10(0, adf).Tag.ToString.Replace("^" + DataGridView20(2, f1).Value + "#" + DataGridView20(3, f1).Value + "#" + DataGridView20(8, f1).Value, "") = DataGridView1(0, ad).Tag Or DataGridView10(0, adf).Tag.ToString.Replace(DataGridView20(2, f1).Value + "#" + DataGridView20(3, f1).Value + "#" + DataGridView20(8, f1).Value + "^", "") = DataGridView1(0, ad).Tag Then
                                                            DataGridView1(0, ad).Tag = DataGridView10(0, adf).Tag
                                                            Try
                                                                ' With the tags in line, the two project rows are
                                                                ' compared on the tags of columns 0 and 1 and the
                                                                ' values of columns 3 to 5. Column 9 gets tag "1"
                                                                ' and the equal image when all of them match, or tag
                                                                ' "0", the unequal image and red text otherwise.
                                                                If DataGridView10(0, adf).Tag = DataGridView1(0, ad).Tag And DataGridView10(1, adf).Tag = DataGridView1(1, ad).Tag And DataGridView10(3, adf).Value = DataGridView1(3, ad).Value And DataGridView10(4, adf).Value = DataGridView1(4, ad).Value And DataGridView10(5, adf).Value = DataGridView1(5, ad).Value Then
                                                                    DataGridView1(9, ad).Tag = "1"
                                                                    DataGridView1(9, ad).Tag = "1"
                                                                    DataGridView1(9, ad).Value = My.Resources.Resources.равно
                                                                    DataGridView1(9, ad).ToolTipText = "Проекты СООТВЕТСТВУЮТ!!!"
                                                                    DataGridView1(2, ad).Style.ForeColor = Color.Black
                                                                    DataGridView1(0, ad).Style.ForeColor = Color.Black
                                                                    DataGridView1(4, ad).Style.ForeColor = Color.Black


                                                                    DataGridView10(9, adf).Tag = "1"

                                                                    DataGridView10(9, adf).Value = My.Resources.Resources.равно
                                                                    DataGridView10(9, adf).ToolTipText = "Проекты СООТВЕТСТВУЮТ!!!"

                                                                    ' On a match, the DataGridView10 row also loses its
                                                                    ' column 11 image and tooltip.
                                                                    DataGridView10(11, adf).Value = DBNull.Value
                                                                    DataGridView10(11, adf).ToolTipText = ""
                                                                    DataGridView10(2, adf).Style.ForeColor = Color.Black
                                                                    DataGridView10(0, adf).Style.ForeColor = Color.Black
                                                                    DataGridView10(4, adf).Style.ForeColor = Color.Black
                                                                Else
                                                                    DataGridView1(9, ad).Tag = "0"
                                                                    DataGridView1(9, ad).Value = My.Resources.Resources.Неравно

                                                                    DataGridView1(9, ad).ToolTipText = "Проекты НЕ соответствуют!!!"

                                                                    DataGridView1(2, ad).Style.ForeColor = Color.Red
                                                                    DataGridView1(0, ad).Style.ForeColor = Color.Red
                                                                    DataGridView1(4, ad).Style.ForeColor = Color.Red


                                                                    DataGridView10(9, adf).Tag = "0"

                                                                    DataGridView10(9, adf).Value = My.Resources.Resources.Неравно
                                                                    DataGridView10(9, adf).ToolTipText = "Проекты НЕ соответствуют!!!"
                                                                    DataGridView10(2, adf).Style.ForeColor = Color.Red
                                                                    DataGridView10(0, adf).Style.ForeColor = Color.Red
                                                                    DataGridView10(4, adf).Style.ForeColor = Color.Red
                                                                End If
                                                            Catch
                                                            End Try
                                                        End If
                                                    Else

                                                        ' In the remaining case, the key is added to
                                                        ' DataGridView1's tag, with '^' as separator when
                                                        ' the tag already holds keys. A Nothing tag counts
                                                        ' as empty, because VB compares Nothing as equal to
                                                        ' an empty string.
                                                        If DataGridView1(0, ad).Tag = "" Then
                                                            DataGridView1(0, ad).Tag = _
                                                                DataGridView20(2, f1).Value + "#" + DataGridView20(3, f1).Value + "#" + DataGridView20(8, f1).Value
                                                        Else
                                                            DataGridView1(0, ad).Tag = DataGridView1(0, ad).Tag + "^" + _
                                                                DataGridView20(2, f1).Value + "#" + DataGridView20(3, f1).Value + "#" + DataGridView20(8, f1).Value
                                                        End If
                                                    End If
                                                Catch
                                                End Try
                                                ' The first DataGridView10 row with the same project
                                                ' name is used, and the rest are not checked.
                                                Exit For
                                            End If
                                        Next
                                        ' Adds "0" for a project missing from DataGridView10, so
                                        ' the flag count still equals DataGridView1's row count.
                                        If tyty57g = 0 Then
                                            If vs = "" Then
                                                vs = "0"
                                            Else
                                                vs = vs + "^" + "0"
                                            End If
                                        End If
                                    Next
                                    ' Reached only when the remapping finishes without an
                                    ' exception; otherwise item 10 keeps the raw flags.
                                    .Item(10) = vs
                                Catch
                                End Try


                                .Item(11) = DataGridView20(12, f1).Value
                                .Item(12) = DataGridView20(13, f1).Value
                                .Item(13) = DataGridView20(14, f1).Value
                                .Item(14) = DataGridView20(15, f1).Value
                                .Item(15) = DataGridView20(16, f1).Value
                                .Item(16) = DataGridView20(17, f1).Value
                                .Item(17) = DataGridView20(18, f1).Value
                                .Item(18) = DataGridView20(19, f1).Value
                                .Item(19) = DataGridView20(20, f1).Value

                                .Item(20) = DataGridView20(21, f1).Value
                                .Item(21) = DataGridView20(22, f1).Value
                                .Item(22) = DataGridView20(23, f1).Value

                                .Item(23) = DataGridView20(24, f1).Value

                                .Item(24) = DataGridView20(25, f1).Value
                                .Item(25) = DataGridView20(26, f1).Value
                                .Item(26) = DataGridView20(27, f1).Value

                                .Item(27) = DataGridView20(28, f1).Value

                            End With

                            ' Adding the row gives it the Added state, which the table adapter
                            ' later turns into an insert.
                            .Database1DataSet1.Провода_Zalnonix.Rows.Add(row2)

                            ' The source row is marked as matching, and its column 31 image is
                            ' cleared before the save; a failed save sets column 29 back to the
                            ' new-wire state.
                            DataGridView20(29, f1).Tag = "1"
                            DataGridView20(29, f1).Value = My.Resources.Resources.равно
                            DataGridView20(29, f1).ToolTipText = "Провода СООТВЕТСТВУЮТ!!!"
                            DataGridView20(31, f1).Value = DBNull.Value
                            DataGridView20(2, f1).Style.ForeColor = Color.Black
                            DataGridView20(0, f1).Style.ForeColor = Color.Black
                            DataGridView20(3, f1).Style.ForeColor = Color.Black
                            DataGridView20(8, f1).Style.ForeColor = Color.Black

                        Catch

                        End Try
                        ' tyty55 is 1 only when the id step ran.
                        If tyty55 = 1 Then
                            .DataGridView2.Update()
                            ' The table adapter writes the table's pending changes to the
                            ' database.
                            Try
                                Провода_ZalnonixTableAdapter.Update(.Database1DataSet1.Провода_Zalnonix)
                            Catch ex As Exception
                                ' On failure, the added row with the new id is rolled back.
                                ' RejectChanges on an Added row removes it from the table, so the
                                ' loop runs backwards to keep indexes valid. The source row then
                                ' gets its new-wire marker back, and control jumps to label 1
                                ' without showing the toast.
                                For gfd = .Database1DataSet1.Провода_Zalnonix.Rows.Count - 1 To 0 Step -1
                                    If .Database1DataSet1.Провода_Zalnonix.Rows(gfd).RowState = DataRowState.Added AndAlso .Database1DataSet1.Провода_Zalnonix.Rows(gfd).Item(0) = tyty56 Then .Database1DataSet1.Провода_Zalnonix.Rows(gfd).RejectChanges()
                                Next
                                DataGridView20(29, e.RowIndex).Tag = "2"
                                DataGridView20(29, e.RowIndex).Value = My.Resources.Resources.Плюс
                                DataGridView20(29, e.RowIndex).ToolTipText = "Новый провод!!!"
                                MsgBox(ex.Message, MsgBoxStyle.Critical + TopMostMsg, strwm1)
                                GoTo 1
                            End Try
                            ' AcceptChanges marks the saved rows as unchanged, so a later Update
                            ' does not insert them again.
                            .Database1DataSet1.Провода_Zalnonix.AcceptChanges()
                            ' Column 0 is renumbered 1..N. Each row's status is restored from the
                            ' snapshot by its column 1 value: "0" gives the unequal image and red
                            ' text, "1" the equal image and black text, and "2" the plus image and
                            ' red text.
                            For gd = 0 To .DataGridView2.RowCount - 1
                                .DataGridView2(0, gd).Value = CStr(gd + 1)
                                For dd = 0 To tyty57
                                    If .DataGridView2(1, gd).Value = mas66(dd, 0) Then
                                        .DataGridView2(29, gd).Tag = mas66(dd, 1)

                                        If mas66(dd, 1) = "0" Then
                                            .DataGridView2(29, gd).Value = My.Resources.Resources.Неравно
                                            .DataGridView2(29, gd).ToolTipText = "Провода НЕ соответствуют!!!"
                                            .DataGridView2(2, gd).Style.ForeColor = Color.Red
                                            .DataGridView2(0, gd).Style.ForeColor = Color.Red
                                            .DataGridView2(3, gd).Style.ForeColor = Color.Red
                                            .DataGridView2(8, gd).Style.ForeColor = Color.Red
                                        End If

                                        If mas66(dd, 1) = "1" Then
                                            .DataGridView2(29, gd).Value = My.Resources.Resources.равно
                                            .DataGridView2(29, gd).ToolTipText = "Провода СООТВЕТСТВУЮТ!!!"
                                            .DataGridView2(2, gd).Style.ForeColor = Color.Black
                                            .DataGridView2(0, gd).Style.ForeColor = Color.Black
                                            .DataGridView2(3, gd).Style.ForeColor = Color.Black
                                            .DataGridView2(8, gd).Style.ForeColor = Color.Black
                                        End If
                                        If mas66(dd, 1) = "2" Then
                                            .DataGridView2(29, gd).Value = My.Resources.Resources.Плюс
                                            .DataGridView2(29, gd).ToolTipText = "Новый провод!!!"
                                            .DataGridView2(2, gd).Style.ForeColor = Color.Red
                                            .DataGridView2(0, gd).Style.ForeColor = Color.Red
                                            .DataGridView2(3, gd).Style.ForeColor = Color.Red
                                            .DataGridView2(8, gd).Style.ForeColor = Color.Red
                                        End If
                                        Exit For
                                    End If
                                Next
                            Next
                            ' A row whose column 1 value was not in the snapshot still has an
                            ' empty tag and is marked as matching. For example, 5 rows before the
                            ' save and 6 after leave one such row.
                            For hhg = 0 To .DataGridView2.RowCount - 1
                                If .DataGridView2(29, hhg).Tag = "" Or .DataGridView2(29, hhg).Tag = Nothing Then
                                    .DataGridView2(29, hhg).Tag = "1"
                                    .DataGridView2(29, hhg).Value = My.Resources.Resources.равно
                                    .DataGridView2(29, hhg).ToolTipText = "Провода СООТВЕТСТВУЮТ!!!"
                                    .DataGridView2(2, hhg).Style.ForeColor = Color.Black
                                    .DataGridView2(0, hhg).Style.ForeColor = Color.Black
                                    .DataGridView2(3, hhg).Style.ForeColor = Color.Black
                                    .DataGridView2(8, hhg).Style.ForeColor = Color.Black
                                End If
                            Next

                        End If

                    End With
                    Try
                        ' Random.Next with equal bounds returns that bound, so the toast gets 2000
                        ' as its first argument and a height of 100. Toast errors are ignored.
                        Dim myToast As ToastForm = New ToastForm(rng.Next(2000, 2000), "Провод добавлен!!!")
                        myToast.Height = rng.Next(100, 100)
                        myToast.Show()
                    Catch
                    End Try
                End If
            End If
            '''''подробнее о проводе----КОНЕЦ

        Catch

        End Try
1:
        ' Label 1 is reached on normal exit, after a cancelled prompt, after a failed save and
        ' after the outer Catch. It shows the toolbar items hidden during the save and hides the
        ' text box again.
        ToolStripTextBox1.Visible = False
        ToolStripLabel1.Visible = True
        ToolStripButton14.Visible = True
        ToolStripSplitButton1.Visible = True
    End Sub

End Class
