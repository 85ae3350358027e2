' Handles a new choice in ComboBox3V by finding it in Первоначальная_База.DataGridView1,
' rebuilding the wire grid DataGridView1 and the count list ComboBox1 from
' Первоначальная_База.DataGridView3 and DataGridView5, and refilling ComboBox4V with the
' DataGridView3 entries whose count matches. The text written to Label1000 during the rebuild
' ("Провод ВЛН:", "Кабельное освещение:" or "Провод/Кабель ВЛ:") then steers every later branch.
' Results go into the drawing blocks held in Form1 and into rows of masBLOCK2023: straight into
' attributes when Form1.koffBL is 5, and through masBLOCK2023 and SOHRAN2023 when it is 50. With
' Form1.kolBLOK = 1 only the loaded block changes; otherwise blocks 1 to Kolvl are loaded from
' masBLOCK2023 columns 51 to 53 and updated one by one under a progress bar. The shared flag koff
' must be 0 on entry and is held at 1 while controls are refilled.
Imports Microsoft.Office.Interop.Word

Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Math
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop


Imports System
Imports System.Collections.Generic
Imports BricscadApp
Imports BricscadDb
Imports BricscadGe
Partial Public Class Корректировка_новая
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every selected-index change of ComboBox3V, including ones made from code. Each stage
    ''' sits in its own Try with an empty Catch, so a failure in one stage keeps what earlier stages
    ''' changed and lets later stages run.
    ''' </summary>
    Private Sub ComboBox3V_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3V.SelectedIndexChanged
        Try
            ' koff works as a busy flag: the whole body runs only when it is 0. The code below
            ' sets it to 1 while it refills grids and lists and back to 0 afterwards, so a run of
            ' this handler raised during that time returns at once.
            If koff = 0 Then

                Try
                    ' Finds the first row of Первоначальная_База.DataGridView1 whose column 1
                    ' equals the selected text; its column 3 picks the layout below, and Exit For
                    ' ends the search after it. When no row matches, the grid and ComboBox1 stay
                    ' as they were, but ComboBox4V is still refilled further down.
                    For i = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                        If ComboBox3V.Text = Первоначальная_База.DataGridView1.Item(1, i).Value Then
                            ' A match turns Label5V black and shows column 2 of the matched row as
                            ' the tooltip of ComboBox3V.
                            Label5V.ForeColor = Color.Black
                            ToolTip1.SetToolTip(ComboBox3V, Первоначальная_База.DataGridView1.Item(2, i).Value)
                            ' The wire names now in column 0 are saved before the grid is cleared,
                            ' so each rebuilt row can get its old wire back if the new list still
                            ' offers it. The array has slots 0 to 100.
                            Dim masProvod(100) As String
                            ' The old row count is kept too and is tried below as the new
                            ' conductor count, so with 4 rows before and "4" still listed the grid
                            ' keeps 4 rows.
                            Dim kolProvod As Integer = DataGridView1.RowCount
                            For j = 0 To DataGridView1.RowCount - 1
                                masProvod(j) = DataGridView1.Item(0, j).Value
                            Next
                            Dim varFid As String = ""
                            If TableLayoutPanel54.Visible Then
                                If ComboBox18V.Text <> Nothing Then
                                    varFid = ComboBox18V.Text
                                End If
                            End If
                            ' koff is 1 while the grid is rebuilt and goes back to 0 right after
                            ' the layout branch.
                            koff = 1
                            Try
                                DataGridView1.Visible = True
                                ' Column 3 of the matched row picks one of three layouts: "ВЛН
                                ' 0,4кВ" gives one row holding a count and a wire, "Кабельное
                                ' освещение" hides the grid, and any other value gives one row per
                                ' conductor. Label1000's text is set to match, and the later mode
                                ' tests read that text, not column 3.
                                If Первоначальная_База.DataGridView1.Item(3, i).Value = "ВЛН 0,4кВ" Then
                                    Label1000.Text = "Провод ВЛН:"
                                    Me.ComboBox1.Visible = True
                                    DataGridView1.Rows.Clear()

                                    ' This layout has exactly one row: the column 1 cell holds the
                                    ' conductor count and the column 0 cell holds the wire name,
                                    ' both as combo cells.
                                    DataGridView1.RowCount = 1
                                    DataGridView1.Columns(2).Visible = True
                                    Dim prov As DataGridViewComboBoxCell = DataGridView1.Item(1, 0)
                                    Try
                                        ComboBox1.Items.Clear()
                                        ' Collects counts from column 3 of
                                        ' Первоначальная_База.DataGridView3 rows whose column 11
                                        ' equals the selection. A plain value such as "4" goes to
                                        ' both ComboBox1 and the count cell. A value such as "4+1"
                                        ' adds only "4", and only to ComboBox1. The Contains
                                        ' checks keep each value once.
                                        For ii = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                            If Первоначальная_База.DataGridView3.Item(11, ii).Value = ComboBox3V.Text Then
                                                If Первоначальная_База.DataGridView3.Item(3, ii).Value.Contains("+") = False Then
                                                    If ComboBox1.Items.Contains(Первоначальная_База.DataGridView3.Item(3, ii).Value) = False Then
                                                        ComboBox1.Items.Add(Первоначальная_База.DataGridView3.Item(3, ii).Value)
                                                    End If
                                                    If prov.Items.Contains(Первоначальная_База.DataGridView3.Item(3, ii).Value) = False Then
                                                        prov.Items.Add(Первоначальная_База.DataGridView3.Item(3, ii).Value)
                                                    End If
                                                Else
                                                    Dim fid() As String = Первоначальная_База.DataGridView3.Item(3, ii).Value.Split("+")
                                                    If ComboBox1.Items.Contains(fid(0)) = False Then
                                                        ComboBox1.Items.Add(fid(0))
                                                    End If

                                                End If
                                            End If
                                        Next

                                    Catch ex As Exception

                                    End Try
                                    Try
                                        ' Keeps the old row count when it is still listed,
                                        ' otherwise takes the first listed count, and copies the
                                        ' choice into the count cell. With an empty list,
                                        ' SelectedIndex = 0 throws, the Catch swallows it, and the
                                        ' cell stays empty.
                                        If ComboBox1.Items.Contains(CStr(kolProvod)) Then
                                            ComboBox1.Text = CStr(kolProvod)
                                            DataGridView1.Item(1, 0).Value = CStr(kolProvod)
                                        Else
                                            ComboBox1.SelectedIndex = 0
                                            DataGridView1.Item(1, 0).Value = ComboBox1.Text
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    Try
                                        ' Fills the wire cell from
                                        ' Первоначальная_База.DataGridView5. A row is offered as
                                        ' column 1 and column 2 joined by a space when the
                                        ' "^"-separated field of its DISTANCE column, chosen by
                                        ' the outer index i, equals "1". Exit For stops the inner
                                        ' loop at the first hit, so each row is added at most
                                        ' once.
                                        Dim com As DataGridViewComboBoxCell = DataGridView1.Item(0, 0)
                                        For ip = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                            Dim varMas() As String = Первоначальная_База.DataGridView5.Item(DISTANCE, ip).Value.Split("^")
                                            For iz = 0 To varMas.Length - 1
                                                If varMas(i) = "1" Then
                                                    com.Items.Add(Первоначальная_База.DataGridView5.Item(1, ip).Value + " " + Первоначальная_База.DataGridView5.Item(2, ip).Value)
                                                    Exit For
                                                End If
                                            Next
                                        Next


                                        ' Only the first saved wire is restored, because this
                                        ' layout has one row, and only when the rebuilt cell lists
                                        ' it.
                                        If masProvod(0) <> "" Then
                                            If com.Items.Contains(masProvod(0)) Then
                                                DataGridView1.Item(0, 0).Value = masProvod(0)
                                            End If

                                        End If

                                    Catch ex As Exception

                                    End Try

                                Else
                                    ' Cable lighting uses no wire grid, so the rows are cleared
                                    ' and the grid and ComboBox1 are hidden. ComboBox1 keeps its
                                    ' old items.
                                    If Первоначальная_База.DataGridView1.Item(3, i).Value = "Кабельное освещение" Then
                                        ComboBox1.Visible = False
                                        Label1000.Text = "Кабельное освещение:"

                                        DataGridView1.Rows.Clear()
                                        DataGridView1.Visible = False

                                    Else
                                        ComboBox1.Visible = True
                                        Label1000.Text = "Провод/Кабель ВЛ:"
                                        DataGridView1.Visible = True
                                        DataGridView1.Rows.Clear()

                                        ' Starts from a single row; the loop below adds one row
                                        ' per conductor once the count in ComboBox1 is known.
                                        DataGridView1.RowCount = 1
                                        DataGridView1.Columns(2).Visible = True
                                        Try
                                            ComboBox1.Items.Clear()
                                            ' Same count collection as in the ВЛН layout, except
                                            ' that only ComboBox1 is filled, because here the
                                            ' count sets the number of rows rather than a cell
                                            ' value.
                                            For ii = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                                If Первоначальная_База.DataGridView3.Item(11, ii).Value = ComboBox3V.Text Then
                                                    If Первоначальная_База.DataGridView3.Item(3, ii).Value.Contains("+") = False Then
                                                        If ComboBox1.Items.Contains(Первоначальная_База.DataGridView3.Item(3, ii).Value) = False Then
                                                            ComboBox1.Items.Add(Первоначальная_База.DataGridView3.Item(3, ii).Value)
                                                        End If

                                                    Else
                                                        Dim fid() As String = Первоначальная_База.DataGridView3.Item(3, ii).Value.Split("+")
                                                        If ComboBox1.Items.Contains(fid(0)) = False Then
                                                            ComboBox1.Items.Add(fid(0))
                                                        End If
                                                    End If
                                                End If
                                            Next
                                        Catch ex As Exception

                                        End Try
                                        Try
                                            ' Same count choice as above: the old row count when
                                            ' it is listed, otherwise the first item, with an
                                            ' empty list leaving ComboBox1 unset.
                                            If ComboBox1.Items.Contains(CStr(kolProvod)) Then
                                                ComboBox1.Text = CStr(kolProvod)
                                            Else
                                                ComboBox1.SelectedIndex = 0
                                            End If
                                        Catch ex As Exception

                                        End Try
                                        Try
                                            ' Builds CInt(ComboBox1.Text) rows. If the text is
                                            ' empty or not a number, CInt throws, the Catch skips
                                            ' the loop, and the grid keeps its one blank row with
                                            ' ComboBox18V unchanged. Example: "4" gives rows 0 to
                                            ' 3, each checked against its saved wire in masProvod.
                                            For i2 = 0 To CInt(ComboBox1.Text) - 1
                                                Dim prov As DataGridViewComboBoxCell
                                                If i2 = 0 Then
                                                    ' Row 0's wire cell is filled first, and ComboBox18V
                                                    ' is rebuilt in the same pass. DataGridView5 rows
                                                    ' whose column 1 is "Трос" add their column 2 to
                                                    ' ComboBox18V, and rows passing the "^" field test
                                                    ' add column 1, a space and column 2 to the cell.
                                                    prov = DataGridView1.Item(0, i2)
                                                    ComboBox18V.Items.Clear()
                                                    For ib = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                        If Первоначальная_База.DataGridView5.Item(1, ib).Value = "Трос" Then
                                                            ComboBox18V.Items.Add(Первоначальная_База.DataGridView5.Item(2, ib).Value)
                                                        End If
                                                        Dim varMas() As String = Первоначальная_База.DataGridView5.Item(DISTANCE, ib).Value.Split("^")
                                                        For iz = 0 To varMas.Length - 1
                                                            If varMas(i) = "1" Then
                                                                prov.Items.Add(Первоначальная_База.DataGridView5.Item(1, ib).Value + " " + Первоначальная_База.DataGridView5.Item(2, ib).Value)
                                                                Exit For
                                                            End If
                                                        Next
                                                    Next

                                                Else
                                                    ' Each later row is added with AddCopy(0) after row
                                                    ' 0's cell has been filled, and that new row's own
                                                    ' cell is used for the restore check below.
                                                    Me.DataGridView1.Rows.AddCopy(0)

                                                    prov = DataGridView1.Item(0, i2)
                                                End If
                                                ' A saved wire is put back in row i2 only if that
                                                ' row's cell lists it. Rows beyond the old count
                                                ' find an unset masProvod slot, which equals "" in
                                                ' this comparison, so they stay blank.
                                                If masProvod(i2) <> "" Then
                                                    If prov.Items.Contains(masProvod(i2)) Then
                                                        DataGridView1.Item(0, i2).Value = masProvod(i2)
                                                    End If
                                                End If
                                            Next
                                        Catch ex As Exception

                                        End Try
                                    End If
                                End If
                            Catch ex As Exception

                            End Try
                            ' koff returns to 0 even when the rebuild inside the Try failed, and
                            ' Exit For ends the search at the first match.
                            koff = 0

                            Exit For

                        End If
                    Next

                Catch ex As Exception

                End Try
                ' koff stays 1 while ComboBox4V is refilled and the related controls are reset.
                koff = 1
                Try
                    ' The number of wire rows (or, for "Провод ВЛН:", the count in column 1), as
                    ' text, is compared with the count part of column 3 of DataGridView3.
                    Dim kolPro As String = DataGridView1.Rows.Count
                    If Label1000.Text = "Провод ВЛН:" Then kolPro = DataGridView1.Item(1, 0).Value
                    Dim ttt As String = ComboBox4V.Text
                    ComboBox4V.Items.Clear()
                    ' ComboBox4V is rebuilt from column 1 of DataGridView3. In cable-lighting
                    ' mode, every row whose column 11 equals the selection qualifies, with no
                    ' count check. In the wire layouts, kolPro must match as well, so kolPro "4"
                    ' accepts both "4" and "4+1".
                    For ii = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1


                        If Label1000.Text = "Кабельное освещение:" Then
                            If Первоначальная_База.DataGridView3.Item(11, ii).Value = ComboBox3V.Text Then
                                ComboBox4V.Items.Add(Первоначальная_База.DataGridView3.Item(1, ii).Value)
                            End If
                        Else
                            Dim vari As String = Первоначальная_База.DataGridView3.Item(3, ii).Value
                            If vari.Contains("+") Then
                                ' Only the part before "+" is kept, so "4+1" becomes "4" and is
                                ' compared with kolPro.
                                vari = vari.Split("+")(0)
                            End If
                            If Первоначальная_База.DataGridView3.Item(11, ii).Value = ComboBox3V.Text And vari = kolPro Then
                                ComboBox4V.Items.Add(Первоначальная_База.DataGridView3.Item(1, ii).Value)
                            End If

                        End If
                    Next
                    ' These resets run after the refill whether or not ComboBox4V got any items.
                    ' ComboBox18V's text is cleared, TableLayoutPanel54 is hidden, ComboBox4V gets
                    ' the warning tooltip, and Label6V turns red.
                    ComboBox18V.Text = Nothing
                    TableLayoutPanel54.Visible = False
                    ToolTip1.SetToolTip(ComboBox4V, "НЕТ такой опоры в типовом!!!")
                    Label6V.ForeColor = Color.Red

                Catch ex As Exception

                End Try

                koff = 0
                ' With Form1.kolBLOK = 1, only the block currently loaded into Form1.BlockPAM,
                ' varAttributesBlPAM and vardynamicblockpropertiesBlPAM is changed. Any other
                ' value takes the Else branch, which walks blocks 1 to Kolvl.
                If Form1.kolBLOK = 1 Then

                    Try
                        If koff = 0 Then


                            ' Form1.koffBL picks the write path. 5 writes into the block's
                            ' attributes and dynamic properties. 50 also records values in row
                            ' Form1.kolBLOK of masBLOCK2023 and passes the block to SOHRAN2023.
                            ' Any other value changes no block, but Proverca and Update still run.
                            If Form1.koffBL = 5 Then
                                ' Attribute 2 takes the selection and attribute 18 is emptied.
                                Form1.varAttributesBlPAM.Item(2).TextString = ComboBox3V.Text
                                Form1.varAttributesBlPAM.Item(18).TextString = ""
                                Try
                                    ' Cable lighting sets dynamic property 23 to "8.
                                    ' Дополнительно", clears attribute 0, and hides the grid and
                                    ' GroupBox1. Leaving cable lighting resets property 23 to "1.
                                    ' Основной" only when it still reads "8. Дополнительно"; any
                                    ' other value is kept.
                                    If Label1000.Text = "Кабельное освещение:" Then
                                        Form1.vardynamicblockpropertiesBlPAM.Item(23).value = "8. Дополнительно"
                                        DataGridView1.Visible = False

                                        Form1.varAttributesBlPAM.Item(0).TextString = ""
                                        GroupBox1.Visible = False

                                    Else
                                        If Form1.vardynamicblockpropertiesBlPAM.Item(23).value = "8. Дополнительно" Then
                                            Form1.vardynamicblockpropertiesBlPAM.Item(23).value = "1. Основной"
                                            DataGridView1.Visible = True
                                            GroupBox1.Visible = True
                                        End If
                                    End If

                                Catch ex As Exception

                                End Try
                                Try
                                    ' Attribute 0 holds the wire label. In the ВЛН layout it is
                                    ' built from the single row as count, "х(", wire and ")", so
                                    ' "4" and "A" give "4х(A)". The other layouts pass the grid to
                                    ' Form1.VINOSKAOB instead. FunDLINA runs only after the label
                                    ' is set.
                                    If Label1000.Text = "Провод ВЛН:" Then
                                        Form1.varAttributesBlPAM.Item(0).TextString = DataGridView1.Item(1, 0).Value + "х(" + DataGridView1.Item(0, 0).Value + ")"
                                    Else
                                        Form1.VINOSKAOB(DataGridView1, Form1.varAttributesBlPAM, ComboBox3V)
                                    End If

                                    Form1.FunDLINA(Form1.vardynamicblockpropertiesBlPAM, Form1.varAttributesBlPAM)
                                Catch ex As Exception

                                End Try
                                Try
                                    ' When ComboBox4V has no text, attribute 1 falls back to
                                    ' TextBox2V's text, wrapped in the same {\L and }\P codes that
                                    ' the batch path rebuilds.
                                    If ComboBox4V.Text = Nothing Then
                                        Form1.varAttributesBlPAM.Item(1).TextString = "{\L" + TextBox2V.Text + "}\P"
                                    End If
                                Catch ex As Exception

                                End Try
                                koff = 1
                                Try
                                    ' Attributes DISTANCE and 12 are emptied, then DataGridView4
                                    ' is rebuilt while koff is 1.
                                    Form1.varAttributesBlPAM.Item(DISTANCE).TextString = ""

                                    Form1.varAttributesBlPAM.Item(12).TextString = ""

                                    DataGridView4.RowCount = 0
                                    ' When column 1 of DataGridView1 is visible, DataGridView4
                                    ' gets 2 rows for a count above 5 and 1 row otherwise: "6"
                                    ' gives 2 and "4" gives 1. A blank or non-numeric count makes
                                    ' CInt throw, which leaves DataGridView4 empty. When column 1
                                    ' is hidden, DataGridView4 gets one row per wire row.
                                    If DataGridView1.Columns(1).Visible = True Then
                                        If CInt(DataGridView1.Item(1, 0).Value) > 5 Then
                                            DataGridView4.RowCount = 2
                                        Else
                                            DataGridView4.RowCount = 1
                                        End If

                                    Else

                                        DataGridView4.RowCount = DataGridView1.RowCount
                                    End If
                                    ' Rows are numbered "1", "2", … in column 0. The current cell
                                    ' and the selection are then cleared so that no row shows as
                                    ' chosen.
                                    For i2 = 1 To DataGridView4.RowCount
                                        DataGridView4.Item(0, i2 - 1).Value = CStr(i2)
                                    Next
                                    DataGridView4.CurrentCell = Nothing
                                    DataGridView4.ClearSelection()
                                Catch ex As Exception

                                End Try
                                koff = 0
                            End If

                            ' The "Блок_атрибут" layer is unlocked for the writes and relocked at
                            ' the end. Because the writes sit in their own Try, the relock still
                            ' runs when one of them throws.
                            If Form1.koffBL = 50 Then
                                Form1.Activdoc.Layers.item("Блок_атрибут").Lock = False
                                Try
                                    ' Column 3 of this block's masBLOCK2023 row takes the
                                    ' selection and column 12 is emptied. Column 26 holds the
                                    ' stand variant, which is adjusted below.
                                    masBLOCK2023(Form1.kolBLOK, 3) = ComboBox3V.Text
                                    masBLOCK2023(Form1.kolBLOK, 12) = ""
                                    Dim voex As String = masBLOCK2023(Form1.kolBLOK, 26)
                                    ' Entering cable lighting maps each stand variant, plain or
                                    ' "(выноска)", to its "(только опора)" form. For example, "9.
                                    ' Стойка + 1 подкос (выноска)" becomes "6. Стойка + 1 подкос
                                    ' (только опора)". Variants 12–17 map to 18–20 in the same
                                    ' way, and unlisted values are kept.
                                    If Label1000.Text = "Кабельное освещение:" Then

                                        If voex = "1. Стойка" Or voex = "8. Стойка (выноска)" Then voex = "5. Стойка (только опора)"
                                        If voex = "2. Стойка + 1 подкос" Or voex = "9. Стойка + 1 подкос (выноска)" Then voex = "6. Стойка + 1 подкос (только опора)"
                                        If voex = "3. Стойка + 2 подкоса" Or voex = "10. Стойка + 2 подкоса (выноска)" Then voex = "7. Стойка + 2 подкоса (только опора)"

                                        If voex = "12. Существующая стойка" Or voex = "15. Существующая стойка (выноска)" Then voex = "18. Существующая стойка (только опора)"
                                        If voex = "13. Существующая стойка + 1 подкос" Or voex = "16. Существующая стойка + 1 подкос (выноска)" Then voex = "19. Существующая стойка + 1 подкос (только опора)"
                                        If voex = "14. Существующая стойка + 2 подкоса" Or voex = "17. Существующая стойка + 2 подкоса (выноска)" Then voex = "20. Существующая стойка + 2 подкоса (только опора)"

                                        DataGridView1.Visible = False
                                        Form1.VINOSKAPROVOD = ""
                                        GroupBox1.Visible = False

                                    Else
                                        ' When column 32 still records cable lighting, leaving it
                                        ' maps the "(только опора)" forms back to the plain ones,
                                        ' e.g. "6. Стойка + 1 подкос (только опора)" to "2. Стойка
                                        ' + 1 подкос". A former "(выноска)" variant is not
                                        ' restored.
                                        DataGridView1.Visible = True
                                        GroupBox1.Visible = True
                                        If masBLOCK2023(Form1.kolBLOK, 32) = "Кабельное освещение" Then
                                            If voex = "5. Стойка (только опора)" Then voex = "1. Стойка"
                                            If voex = "6. Стойка + 1 подкос (только опора)" Then voex = "2. Стойка + 1 подкос"
                                            If voex = "7. Стойка + 2 подкоса (только опора)" Then voex = "3. Стойка + 2 подкоса"

                                            If voex = "18. Существующая стойка (только опора)" Then voex = "12. Существующая стойка"
                                            If voex = "19. Существующая стойка + 1 подкос (только опора)" Then voex = "13. Существующая стойка + 1 подкос"
                                            If voex = "20. Существующая стойка + 2 подкоса (только опора)" Then voex = "14. Существующая стойка + 2 подкоса"

                                        End If

                                    End If

                                    ' The adjusted variant goes to dynamic property 5 and, a few
                                    ' lines later, back into column 26.
                                    Form1.vardynamicblockpropertiesBlPAM.Item(5).value = voex

                                    ' Column 32 records the mode that the next change compares
                                    ' against. For the wire layouts, Form1.VINOSKA100 gets the
                                    ' grid, the selection, and 1 for ВЛН or 0 otherwise. The lines
                                    ' after it read Form1.VINOSKAPROVOD and VINOSKAPROVODполная
                                    ' into columns 4 and 5, so the call must come first. In cable
                                    ' lighting, VINOSKAPROVOD was set to "" above.
                                    If Label1000.Text = "Кабельное освещение:" Then

                                        masBLOCK2023(Form1.kolBLOK, 32) = "Кабельное освещение"
                                    Else
                                        masBLOCK2023(Form1.kolBLOK, 32) = "Основная трасса"
                                        If Label1000.Text = "Провод ВЛН:" Then
                                            Form1.VINOSKA100(DataGridView1, ComboBox3V.Text, 1)
                                        Else
                                            Form1.VINOSKA100(DataGridView1, ComboBox3V.Text, 0)
                                        End If

                                    End If
                                    masBLOCK2023(Form1.kolBLOK, 26) = voex
                                    masBLOCK2023(Form1.kolBLOK, 4) = Form1.VINOSKAPROVOD
                                    masBLOCK2023(Form1.kolBLOK, 5) = Form1.VINOSKAPROVODполная

                                    Try

                                        ' With no ComboBox4V text, column 2 and attribute 5 are
                                        ' emptied.
                                        If ComboBox4V.Text = Nothing Then
                                            masBLOCK2023(Form1.kolBLOK, 2) = ""
                                            Form1.varAttributesBlPAM.Item(5).TextString = ""

                                        End If
                                    Catch ex As Exception

                                    End Try
                                    koff = 1
                                    Try
                                        ' Columns 14 and 15 are emptied, and DataGridView4 is
                                        ' rebuilt by the same row rule as in the koffBL = 5 path.
                                        masBLOCK2023(Form1.kolBLOK, 14) = ""
                                        masBLOCK2023(Form1.kolBLOK, 15) = ""
                                        DataGridView4.RowCount = 0
                                        If DataGridView1.Columns(1).Visible = True Then
                                            If CInt(DataGridView1.Item(1, 0).Value) > 5 Then
                                                DataGridView4.RowCount = 2
                                            Else
                                                DataGridView4.RowCount = 1
                                            End If

                                        Else

                                            DataGridView4.RowCount = DataGridView1.RowCount
                                        End If
                                        For i2 = 1 To DataGridView4.RowCount
                                            DataGridView4.Item(0, i2 - 1).Value = CStr(i2)
                                        Next
                                        DataGridView4.CurrentCell = Nothing
                                        DataGridView4.ClearSelection()
                                    Catch ex As Exception

                                    End Try
                                    koff = 0
                                    ' SOHRAN2023 gets the block and its row number only after
                                    ' every column of that row has been set. Attributes 7, 2 and 3
                                    ' then all take VINOSKAPROVOD. FunDLINA2023 runs only when
                                    ' column 26 holds a "(выноска)" variant.
                                    SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)

                                    Form1.varAttributesBlPAM.Item(7).TextString = Form1.VINOSKAPROVOD
                                    Form1.varAttributesBlPAM.Item(2).TextString = Form1.VINOSKAPROVOD
                                    Form1.varAttributesBlPAM.Item(3).TextString = Form1.VINOSKAPROVOD
                                    If masBLOCK2023(Form1.kolBLOK, 26).Contains("(выноска)") = True Then
                                        Form1.FunDLINA2023(Form1.vardynamicblockpropertiesBlPAM, Form1.varAttributesBlPAM)
                                    End If

                                Catch ex As Exception

                                End Try
                                Form1.Activdoc.Layers.item("Блок_атрибут").Lock = True
                            End If
                            ' Proverca and Form1.BlockPAM.Update run for every koffBL value in the
                            ' single-block path.
                            Proverca()

                            Form1.BlockPAM.Update()
                        End If
                        Exit Sub
                    Catch ex As Exception

                    End Try
                Else


                    Try
                        If koff = 0 Then
                            ' The progress bar counts blocks 1 to Kolvl, one step per block.
                            ProgressBar1.Visible = True
                            ProgressBar1.Minimum = 0
                            ProgressBar1.Maximum = Kolvl
                            ProgressBar1.Value = 0
                            ProgressBar1.Step = 1
                            ' In the koffBL = 50 mode, the layer is unlocked once for the whole
                            ' batch and relocked after the loop, not toggled per block.
                            If Form1.koffBL = 50 Then Form1.Activdoc.Layers.item("Блок_атрибут").Lock = False
                            Try
                                For i = 1 To Kolvl

                                    ' Form1.kolBLOK is set to the loop index, and the block, its
                                    ' attributes and its dynamic properties are loaded from
                                    ' columns 51, 52 and 53 of that masBLOCK2023 row. Every use of
                                    ' Form1.kolBLOK and these three Form1 fields below therefore
                                    ' refers to this block.
                                    Form1.kolBLOK = i
                                    ProgressBar1.PerformStep()
                                    Form1.BlockPAM = masBLOCK2023(i, 51)
                                    Form1.varAttributesBlPAM = masBLOCK2023(i, 52)
                                    Form1.vardynamicblockpropertiesBlPAM = masBLOCK2023(i, 53)
                                    ' In the batch, koffBL = 5 also writes columns 3 and 12 of the
                                    ' masBLOCK2023 row, which the single-block path for 5 does not
                                    ' do.
                                    If Form1.koffBL = 5 Then
                                        Form1.varAttributesBlPAM.Item(2).TextString = ComboBox3V.Text
                                        Form1.varAttributesBlPAM.Item(18).TextString = ""
                                        masBLOCK2023(Form1.kolBLOK, 3) = ComboBox3V.Text
                                        masBLOCK2023(Form1.kolBLOK, 12) = ""
                                        Try
                                            If Label1000.Text = "Кабельное освещение:" Then
                                                Form1.vardynamicblockpropertiesBlPAM.Item(23).value = "8. Дополнительно"
                                                DataGridView1.Visible = False
                                                Form1.varAttributesBlPAM.Item(0).TextString = ""
                                                GroupBox1.Visible = False

                                            Else
                                                If Form1.vardynamicblockpropertiesBlPAM.Item(23).value = "8. Дополнительно" Then
                                                    Form1.vardynamicblockpropertiesBlPAM.Item(23).value = "1. Основной"
                                                    DataGridView1.Visible = True
                                                    GroupBox1.Visible = True
                                                End If
                                            End If

                                        Catch ex As Exception

                                        End Try
                                        Try
                                            ' Cable lighting empties columns 4 and 5. Otherwise
                                            ' VINOSKA100 is called as in the single path, and its
                                            ' results fill columns 4 and 5 and attribute 0 before
                                            ' FunDLINA runs. VINOSKAOB is not used in the batch.
                                            If Label1000.Text = "Кабельное освещение:" Then

                                                masBLOCK2023(Form1.kolBLOK, 32) = "Кабельное освещение"
                                                masBLOCK2023(Form1.kolBLOK, 4) = ""
                                                masBLOCK2023(Form1.kolBLOK, 5) = ""

                                            Else
                                                masBLOCK2023(Form1.kolBLOK, 32) = "Основная трасса"
                                                If Label1000.Text = "Провод ВЛН:" Then
                                                    Form1.VINOSKA100(DataGridView1, ComboBox3V.Text, 1)

                                                Else
                                                    Form1.VINOSKA100(DataGridView1, ComboBox3V.Text, 0)
                                                End If
                                                masBLOCK2023(Form1.kolBLOK, 4) = Form1.VINOSKAPROVOD
                                                masBLOCK2023(Form1.kolBLOK, 5) = Form1.VINOSKAPROVODполная
                                                Form1.varAttributesBlPAM.Item(0).TextString = Form1.VINOSKAPROVOD

                                                Form1.FunDLINA(Form1.vardynamicblockpropertiesBlPAM, Form1.varAttributesBlPAM)

                                            End If
                                        Catch ex As Exception

                                        End Try
                                        Try

                                            If ComboBox4V.Text = Nothing Then
                                                ' With ComboBox4V empty, attribute 1 is rebuilt from
                                                ' its own current text rather than from TextBox2V:
                                                ' its "\W" codes are stripped, then it is cut down
                                                ' to plain content and rewrapped.
                                                Dim iik As String = Form1.varAttributesBlPAM.Item(1).TextString
                                                Try
                                                    Try
                                                        ' Each "\W" code is removed from the "\W" through
                                                        ' the next ";" in the string, or through the next
                                                        ' "}" when there is no ";". Example:
                                                        ' "{\W0.8;\LA1}\P" becomes "{\LA1}\P".
                                                        While iik.Contains("\W")
                                                            Dim j1 As Integer = iik.IndexOf("\W")
                                                            Dim j2 As Integer
                                                            If iik.IndexOf(";", j1) >= 0 Then
                                                                j2 = iik.IndexOf(";", j1)
                                                            Else
                                                                j2 = iik.IndexOf("}", j1)
                                                            End If
                                                            ' Leaves the loop when neither ";" nor "}" follows
                                                            ' the "\W"; otherwise nothing would be removed and
                                                            ' the While would never end.
                                                            If j2 < 0 Then Exit While
                                                            iik = iik.Remove(j1, j2 - j1 + 1)

                                                        End While
                                                    Catch ex As Exception

                                                    End Try


                                                    ' Keeps the part before the first "\P" and removes
                                                    ' "{\L", "}" and "%%U". Example: "{\L%%U12}\P" gives
                                                    ' "12", which is written back below as "{\L12}\P".
                                                    ' Without a "\P", IndexOf returns -1, Substring
                                                    ' throws, and iik stays as it was after the "\W"
                                                    ' pass.
                                                    iik = iik.Substring(0, iik.IndexOf("\P")).Replace("{\L", "").Replace("}", "").Replace("%%U", "")
                                                Catch ex As Exception

                                                End Try
                                                Form1.varAttributesBlPAM.Item(1).TextString = "{\L" + iik + "}\P"
                                                masBLOCK2023(Form1.kolBLOK, 2) = ""
                                            End If
                                        Catch ex As Exception

                                        End Try
                                        ' Attributes DISTANCE and 12 and columns 14 and 15 are
                                        ' cleared. DataGridView4 is then rebuilt for this block by
                                        ' the same row rule as in the single path, with koff at 1.
                                        koff = 1
                                        Try
                                            Form1.varAttributesBlPAM.Item(DISTANCE).TextString = ""

                                            Form1.varAttributesBlPAM.Item(12).TextString = ""
                                            masBLOCK2023(Form1.kolBLOK, 14) = ""
                                            masBLOCK2023(Form1.kolBLOK, 15) = ""
                                            DataGridView4.RowCount = 0
                                            If DataGridView1.Columns(1).Visible = True Then
                                                If CInt(DataGridView1.Item(1, 0).Value) > 5 Then
                                                    DataGridView4.RowCount = 2
                                                Else
                                                    DataGridView4.RowCount = 1
                                                End If

                                            Else

                                                DataGridView4.RowCount = DataGridView1.RowCount
                                            End If
                                            For i2 = 1 To DataGridView4.RowCount
                                                DataGridView4.Item(0, i2 - 1).Value = CStr(i2)
                                            Next
                                            DataGridView4.CurrentCell = Nothing
                                            DataGridView4.ClearSelection()
                                        Catch ex As Exception

                                        End Try
                                        koff = 0
                                    End If

                                    ' The koffBL = 50 steps match the single-block path, apart
                                    ' from the layer lock being handled around the whole loop.
                                    If Form1.koffBL = 50 Then
                                        Try
                                            masBLOCK2023(Form1.kolBLOK, 3) = ComboBox3V.Text
                                            masBLOCK2023(Form1.kolBLOK, 12) = ""
                                            Dim voex As String = masBLOCK2023(Form1.kolBLOK, 26)
                                            If Label1000.Text = "Кабельное освещение:" Then
                                                If voex = "1. Стойка" Or voex = "8. Стойка (выноска)" Then voex = "5. Стойка (только опора)"
                                                If voex = "2. Стойка + 1 подкос" Or voex = "9. Стойка + 1 подкос (выноска)" Then voex = "6. Стойка + 1 подкос (только опора)"
                                                If voex = "3. Стойка + 2 подкоса" Or voex = "10. Стойка + 2 подкоса (выноска)" Then voex = "7. Стойка + 2 подкоса (только опора)"

                                                If voex = "12. Существующая стойка" Or voex = "15. Существующая стойка (выноска)" Then voex = "18. Существующая стойка (только опора)"
                                                If voex = "13. Существующая стойка + 1 подкос" Or voex = "16. Существующая стойка + 1 подкос (выноска)" Then voex = "19. Существующая стойка + 1 подкос (только опора)"
                                                If voex = "14. Существующая стойка + 2 подкоса" Or voex = "17. Существующая стойка + 2 подкоса (выноска)" Then voex = "20. Существующая стойка + 2 подкоса (только опора)"

                                                DataGridView1.Visible = False
                                                Form1.VINOSKAPROVOD = ""
                                                GroupBox1.Visible = False

                                            Else
                                                DataGridView1.Visible = True
                                                GroupBox1.Visible = True

                                                If masBLOCK2023(Form1.kolBLOK, 32) = "Кабельное освещение" Then
                                                    If voex = "5. Стойка (только опора)" Then voex = "1. Стойка"
                                                    If voex = "6. Стойка + 1 подкос (только опора)" Then voex = "2. Стойка + 1 подкос"
                                                    If voex = "7. Стойка + 2 подкоса (только опора)" Then voex = "3. Стойка + 2 подкоса"

                                                    If voex = "18. Существующая стойка (только опора)" Then voex = "12. Существующая стойка"
                                                    If voex = "19. Существующая стойка + 1 подкос (только опора)" Then voex = "13. Существующая стойка + 1 подкос"
                                                    If voex = "20. Существующая стойка + 2 подкоса (только опора)" Then voex = "14. Существующая стойка + 2 подкоса"

                                                End If

                                            End If

                                            Form1.vardynamicblockpropertiesBlPAM.Item(5).value = voex
                                            If Label1000.Text = "Кабельное освещение:" Then
                                                masBLOCK2023(Form1.kolBLOK, 32) = "Кабельное освещение"
                                            Else
                                                masBLOCK2023(Form1.kolBLOK, 32) = "Основная трасса"
                                                If Label1000.Text = "Провод ВЛН:" Then
                                                    Form1.VINOSKA100(DataGridView1, ComboBox3V.Text, 1)

                                                Else
                                                    Form1.VINOSKA100(DataGridView1, ComboBox3V.Text, 0)

                                                End If
                                            End If

                                            masBLOCK2023(Form1.kolBLOK, 26) = voex
                                            masBLOCK2023(Form1.kolBLOK, 4) = Form1.VINOSKAPROVOD
                                            masBLOCK2023(Form1.kolBLOK, 5) = Form1.VINOSKAPROVODполная
                                            Try

                                                If ComboBox4V.Text = Nothing Then
                                                    masBLOCK2023(Form1.kolBLOK, 2) = ""
                                                    Form1.varAttributesBlPAM.Item(5).TextString = ""
                                                End If
                                            Catch ex As Exception

                                            End Try
                                            koff = 1
                                            Try
                                                masBLOCK2023(Form1.kolBLOK, 14) = ""
                                                masBLOCK2023(Form1.kolBLOK, 15) = ""
                                                DataGridView4.RowCount = 0
                                                If DataGridView1.Columns(1).Visible = True Then
                                                    If CInt(DataGridView1.Item(1, 0).Value) > 5 Then
                                                        DataGridView4.RowCount = 2
                                                    Else
                                                        DataGridView4.RowCount = 1
                                                    End If

                                                Else

                                                    DataGridView4.RowCount = DataGridView1.RowCount
                                                End If
                                                For i2 = 1 To DataGridView4.RowCount
                                                    DataGridView4.Item(0, i2 - 1).Value = CStr(i2)
                                                Next
                                                DataGridView4.CurrentCell = Nothing
                                                DataGridView4.ClearSelection()
                                            Catch ex As Exception

                                            End Try
                                            koff = 0
                                            SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)

                                            Form1.varAttributesBlPAM.Item(7).TextString = Form1.VINOSKAPROVOD
                                            Form1.varAttributesBlPAM.Item(2).TextString = Form1.VINOSKAPROVOD
                                            Form1.varAttributesBlPAM.Item(3).TextString = Form1.VINOSKAPROVOD
                                            If masBLOCK2023(Form1.kolBLOK, 26).Contains("(выноска)") = True Then
                                                Form1.FunDLINA2023(Form1.vardynamicblockpropertiesBlPAM, Form1.varAttributesBlPAM)
                                            End If

                                        Catch ex As Exception

                                        End Try


                                    End If

                                    ' Each block is updated in the drawing right after its values
                                    ' are written, before the next block is loaded.
                                    Form1.BlockPAM.Update()
                                Next
                            Catch ex As Exception

                            End Try

                            ' After the batch, Form1.kolBLOK is set to 2, not to the last index,
                            ' and the layer is relocked.
                            Form1.kolBLOK = 2
                            If Form1.koffBL = 50 Then Form1.Activdoc.Layers.item("Блок_атрибут").Lock = True
                            Try
                                ' After the loop has written the chosen value to the blocks, the
                                ' first "*РАЗНЫЕ*" entry is removed from ComboBox3V. Exit For
                                ' right after RemoveAt stops the loop before shifted indexes are
                                ' read.
                                For i = 0 To ComboBox3V.Items.Count - 1
                                    If ComboBox3V.Items(i) = "*РАЗНЫЕ*" Then
                                        ComboBox3V.Items.RemoveAt(i)
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception

                            End Try

                            ' Proverca runs once after the batch, then the progress bar is hidden
                            ' and reset.
                            Proverca()
                            ProgressBar1.Visible = False
                            ProgressBar1.Value = 0
                        End If

                        Exit Sub

                    Catch ex As Exception

                    End Try
                End If


            End If

        Catch ex As Exception
            ' An exception that escapes the inner handlers still hides and resets the progress
            ' bar, so an interrupted batch does not leave it on screen.
            ProgressBar1.Visible = False
            ProgressBar1.Value = 0
        End Try

    End Sub
End Class
