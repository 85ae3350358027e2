' Handles a change of ComboBox1 on the correction form. It resizes the wire grid (DataGridView1)
' to the chosen count and refills the support-mark list from Первоначальная_База.DataGridView3. It
' then rewrites callout attributes and dynamic properties of one or several drawing blocks through
' Form1's shared block fields, and rebuilds the numbering grid DataGridView4. State is shared
' through Form1 (kolBLOK, koffBL, BlockPAM, varAttributesBlPAM, vardynamicblockpropertiesBlPAM,
' VINOSKAPROVOD) and through the form's masBLOCK2023 table, which keeps per-block text in numbered
' slots and the block objects themselves in slots 51–53.
Imports System.Data.SqlServerCe
Imports System.Data.SQLite

Imports System.Windows.Forms


Partial Public Class Корректировка_новая
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Form1.kolBLOK = 1 means only the block already loaded into Form1's fields is edited. Any
    ''' other value means every block from 1 to Kolvl is reloaded from masBLOCK2023 and edited in
    ''' turn, with the progress bar showing how far it has got.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        Try
            ' koff works as a re-entry guard: the code sets it to 1 around its own grid changes,
            ' and this body runs only while it is 0.
            If koff = 0 Then


                ' The resize runs only for the "Провод/Кабель ВЛ:" mode, and only when the chosen
                ' count differs from the current number of grid rows.
                If Label1000.Text = "Провод/Кабель ВЛ:" And ComboBox1.Text <> CStr(DataGridView1.RowCount) Then
                    koff = 1
                    Try
                        ' A non-numeric ComboBox1 text makes CInt throw. The empty Catch then
                        ' skips the resize, but the support list below is still rebuilt.
                        If CInt(ComboBox1.Text) > DataGridView1.RowCount Then
                            For i = DataGridView1.RowCount To CInt(ComboBox1.Text) - 1
                                ' Growing from 2 to 4 rows runs i = 2 and 3, so two rows are
                                ' added. Each new row takes the column 0 value of the row above
                                ' it, so both get row 2's value.
                                DataGridView1.Rows.AddCopy(0)
                                DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = DataGridView1.Item(0, DataGridView1.RowCount - 2).Value
                            Next
                        Else
                            ' Rows are removed from the last index down, so the indices still to
                            ' be removed stay valid. Going from 5 to 3 rows removes index 4, then
                            ' index 3.
                            For i = DataGridView1.RowCount - 1 To CInt(ComboBox1.Text) Step -1
                                DataGridView1.Rows.RemoveAt(i)
                            Next
                        End If
                    Catch ex As Exception
                    End Try


                    Try


                        ' ii is the row count after the resize, so the support list matches the
                        ' new number of wires.
                        Dim ii As String = CStr(DataGridView1.Rows.Count)
                        Dim a = ComboBox4V.Text
                        ComboBox4V.Items.Clear()
                        ' A row of DataGridView3 is offered in ComboBox4V only if its column 11
                        ' equals ComboBox3V.Text and its column 3 count equals ii. What is added
                        ' is the row's column 1.
                        For i = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                            Dim stroka As String = Первоначальная_База.DataGridView3.Item(3, i).Value
                            ' Only the part before "+" of a count such as "3+1" is compared, so
                            ' "3+1" matches a row count of "3".
                            If stroka.Contains("+") Then stroka = stroka.Split("+")(0)
                            If Первоначальная_База.DataGridView3.Item(11, i).Value = ComboBox3V.Text And stroka = ii Then
                                ComboBox4V.Items.Add(Первоначальная_База.DataGridView3.Item(1, i).Value)
                            End If
                        Next
                        ' A new wire count clears the dependent choices and marks the support mark
                        ' as still to be picked: red label and a tooltip on ComboBox4V.
                        ComboBox18V.Text = Nothing
                        TableLayoutPanel54.Visible = False
                        ToolTip1.SetToolTip(ComboBox4V, "Выберите марку опоры!!!")
                        Label6V.ForeColor = Color.Red
                    Catch ex As Exception

                    End Try
                    ' koff returns to 0 even if either inner block failed, because both Try blocks
                    ' swallow their errors.
                    koff = 0
                End If
                ' In "Провод ВЛН:" mode, the chosen value is written into cell (1,0) instead of
                ' changing the row count.
                If Label1000.Text = "Провод ВЛН:" Then
                    stolbec2 = 1
                    DataGridView1.Item(1, 0).Value = ComboBox1.Text

                End If
                If Form1.kolBLOK = 1 Then

                    ' koffBL selects the kind of block being edited. 5 and 50 each have their own
                    ' attribute layout, and other values change no block attributes here.
                    If Form1.koffBL = 5 Then


                        Try
                            If Label1000.Text = "Провод ВЛН:" Then
                                ' For "Провод ВЛН:" the callout is built as count + "х(" + wire +
                                ' ")". With cell (1,0) "4" and cell (0,0) "A50" this gives
                                ' "4х(A50)".
                                Form1.varAttributesBlPAM(0).TextString = DataGridView1.Item(1, 0).Value + "х(" + DataGridView1.Item(0, 0).Value + ")"
                            Else
                                Form1.VINOSKAOB(DataGridView1, Form1.varAttributesBlPAM, ComboBox3V)
                            End If
                            Form1.FunDLINA(Form1.vardynamicblockpropertiesBlPAM, Form1.varAttributesBlPAM)
                        Catch ex As Exception
                        End Try
                        Try ' Выноски для Кабеля освещения, АВ и отдельной вставки блока Протяженность
                            ' With no support mark chosen, attribute 1 is rebuilt from
                            ' TextBox2V.Text, wrapped in the same "{\L...}\P" form that the
                            ' multi-block path produces.
                            If ComboBox4V.Text = Nothing Then
                                Form1.varAttributesBlPAM(1).TextString = "{\L" + TextBox2V.Text + "}" + "\P"

                            End If

                        Catch ex As System.Exception
                        End Try

                        ' The rule that sets the DataGridView4 rows is the same in all four places
                        ' it appears. When column 1 of DataGridView1 is visible, a count above 5
                        ' gives 2 rows and anything else gives 1: "7" gives 2 rows, "4" gives 1.
                        ' When column 1 is hidden, there is one row per DataGridView1 row. Rows
                        ' are then numbered "1", "2", and so on in column 0.
                        koff = 1
                        Try
                            Form1.varAttributesBlPAM(DISTANCE).TextString = ""
                            Form1.varAttributesBlPAM(12).TextString = ""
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

                            For i = 1 To DataGridView4.RowCount
                                DataGridView4.Item(0, i - 1).Value = CStr(i)
                            Next
                            ' Clearing the current cell and the selection leaves no row
                            ' highlighted in the rebuilt grid.
                            DataGridView4.CurrentCell = Nothing
                            DataGridView4.ClearSelection()


                        Catch ex As Exception


                        End Try
                        koff = 0
                    End If

                    If Form1.koffBL = 50 Then
                        ' The attribute layer is unlocked only for the edits. Because the Try
                        ' below catches every error, the relock further down is always reached.
                        Form1.Activdoc.Layers.item("Блок_атрибут").Lock = False

                        Try

                            If Label1000.Text = "Провод ВЛН:" Then
                                ' VINOSKA100 fills Form1.VINOSKAPROVOD and VINOSKAPROVODполная,
                                ' which are stored in slots 4 and 5 of this block's masBLOCK2023
                                ' row right after.
                                Form1.VINOSKA100(DataGridView1, ComboBox3V.Text, 1)
                            Else
                                Form1.VINOSKA100(DataGridView1, ComboBox3V.Text, 0)
                            End If

                            masBLOCK2023(Form1.kolBLOK, 4) = Form1.VINOSKAPROVOD
                            masBLOCK2023(Form1.kolBLOK, 5) = Form1.VINOSKAPROVODполная


                            ' With no support mark, slot 2 and attributes 0 and 5 are blanked, and
                            ' property 56 is recomputed from the text widths that remain.
                            If ComboBox4V.Text = Nothing Then
                                masBLOCK2023(Form1.kolBLOK, 2) = ""

                                Form1.varAttributesBlPAM(0).TextString = ""

                                Form1.varAttributesBlPAM(5).TextString = ""

                                Try
                                    ' Property 60 is forced to 0 while attributes 5 and 6 are
                                    ' measured. It is set back to 1 afterwards only if it was 1
                                    ' before.
                                    Dim visState As Integer = CInt(Form1.vardynamicblockpropertiesBlPAM(60).value)
                                    If visState = 1 Then Form1.vardynamicblockpropertiesBlPAM(60).value = CShort(0)


                                    ' Each width is the X distance between an attribute's
                                    ' insertion point and its alignment point. Property 56 gets
                                    ' twice the larger one: with im1 = 3.5 and im2 = 2, it becomes
                                    ' 7.
                                    Dim im1 As Double = Math.Abs(Form1.varAttributesBlPAM(5).InsertionPoint(0) - Form1.varAttributesBlPAM(5).TextAlignmentPoint(0))
                                    Dim im2 As Double = Math.Abs(Form1.varAttributesBlPAM(6).InsertionPoint(0) - Form1.varAttributesBlPAM(6).TextAlignmentPoint(0))
                                    If im1 > im2 Then Form1.vardynamicblockpropertiesBlPAM(56).value = im1 * 2 Else Form1.vardynamicblockpropertiesBlPAM(56).value = im2 * 2
                                    If visState = 1 Then Form1.vardynamicblockpropertiesBlPAM(60).value = CShort(1)
                                Catch ex As Exception

                                End Try

                            End If

                            ' Attributes 7, 2 and 3 all receive the same short callout text.
                            Form1.varAttributesBlPAM(7).TextString = Form1.VINOSKAPROVOD
                            Form1.varAttributesBlPAM(2).TextString = Form1.VINOSKAPROVOD
                            Form1.varAttributesBlPAM(3).TextString = Form1.VINOSKAPROVOD


                            ' Only blocks whose slot 26 text contains "(выноска)" get their length
                            ' recalculated by FunDLINA2023.
                            If masBLOCK2023(Form1.kolBLOK, 26).Contains("(выноска)") = True Then Form1.FunDLINA2023(Form1.vardynamicblockpropertiesBlPAM, Form1.varAttributesBlPAM)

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

                                For i = 1 To DataGridView4.RowCount
                                    DataGridView4.Item(0, i - 1).Value = CStr(i)

                                Next
                                DataGridView4.CurrentCell = Nothing
                                DataGridView4.ClearSelection()

                            Catch ex As Exception

                            End Try
                            koff = 0
                            ' SOHRAN2023 runs after slots 4, 5, 14 and 15 have their new values,
                            ' so what it receives for this block already includes this change.
                            SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)

                        Catch ex As Exception

                        End Try
                        Form1.Activdoc.Layers.item("Блок_атрибут").Lock = True
                    End If
                    ' Proverca and the block Update run in both koffBL cases, and also when koffBL
                    ' is neither 5 nor 50.
                    Proverca()
                    Form1.BlockPAM.Update()


                Else


                    ' The progress bar counts one step per block, from 0 to Kolvl.
                    ProgressBar1.Visible = True
                    ProgressBar1.Minimum = 0
                    ProgressBar1.Maximum = Kolvl
                    ProgressBar1.Value = 0
                    ProgressBar1.Step = 1
                    If Form1.koffBL = 50 Then Form1.Activdoc.Layers.item("Блок_атрибут").Lock = False
                    Try
                        For kk = 1 To Kolvl

                            ' Form1.kolBLOK follows the loop so that calls indexing by it
                            ' (SOHRAN2023, masBLOCK2023) act on block kk.
                            Form1.kolBLOK = kk
                            ProgressBar1.PerformStep()

                            ' Slots 51, 52 and 53 of each row hold the block, its attributes and
                            ' its dynamic properties. They are loaded into Form1's fields so the
                            ' shared helpers work on this block.
                            Form1.BlockPAM = masBLOCK2023(kk, 51)
                            Form1.varAttributesBlPAM = masBLOCK2023(kk, 52)
                            Form1.vardynamicblockpropertiesBlPAM = masBLOCK2023(kk, 53)

                            If Form1.koffBL = 5 Then
                                Try
                                    ' The callout text is built once, for kk = 1. Because
                                    ' Form1.VINOSKAPROVOD keeps that value, every later block
                                    ' receives the same text.
                                    If kk = 1 Then
                                        If Label1000.Text = "Провод ВЛН:" Then
                                            Form1.VINOSKA100(DataGridView1, ComboBox3V.Text, 1)
                                        Else
                                            Form1.VINOSKA100(DataGridView1, ComboBox3V.Text, 0)
                                        End If
                                    End If
                                    masBLOCK2023(Form1.kolBLOK, 4) = Form1.VINOSKAPROVOD
                                    masBLOCK2023(Form1.kolBLOK, 5) = Form1.VINOSKAPROVODполная
                                    Form1.varAttributesBlPAM(0).TextString = Form1.VINOSKAPROVOD
                                    ' In "Кабельное освещение:" mode the length is not
                                    ' recalculated.
                                    If Label1000.Text <> "Кабельное освещение:" Then Form1.FunDLINA(Form1.vardynamicblockpropertiesBlPAM, Form1.varAttributesBlPAM)
                                Catch ex As Exception
                                End Try

                                Try ' Выноски для Кабеля освещения, АВ и отдельной вставки блока Протяженность
                                    ' The inner code rebuilds attribute 1 into the "{\L...}\P"
                                    ' form. For example, "{\L\W0.8;AB}\P" loses "\W0.8;" to give
                                    ' "{\LAB}\P". It is cut before "\P" to give "{\LAB}", stripped
                                    ' of "{\L" and "}" to give "AB", and written back as
                                    ' "{\LAB}\P".
                                    Dim strg1 As String = Form1.varAttributesBlPAM(1).TextString
                                    Try
                                        Try
                                            ' This removes each "\W" width code up to the next
                                            ' ";" (or "}" if there is no ";"). For example,
                                            ' "{\W0.8;AB}" becomes "{AB}". Any error leaves strg1
                                            ' as far as it got.
                                            Do While strg1.Contains("\W")

                                                Dim ind0 As Integer = strg1.IndexOf("\W")
                                                Dim ind1 As Integer
                                                If strg1.IndexOf(";", ind0) >= 0 Then
                                                    ind1 = strg1.IndexOf(";", ind0)
                                                Else
                                                    ind1 = strg1.IndexOf("}", ind0)
                                                End If

                                                If ind1 < 0 Then Exit Do
                                                strg1 = strg1.Remove(ind0, ind1 - ind0 + 1)


                                            Loop
                                        Catch ex As Exception
                                        End Try
                                        ' If the text has no "\P", IndexOf returns -1 and
                                        ' Substring throws. strg1 then keeps only the
                                        ' width-stripped text, and it is still wrapped on the next
                                        ' line.
                                        strg1 = strg1.Substring(0, strg1.IndexOf("\P")).Replace("{\L", "").Replace("}", "").Replace("%%U", "")
                                    Catch ex As Exception
                                    End Try
                                    Form1.varAttributesBlPAM(1).TextString = "{\L" + strg1 + "}\P"

                                    masBLOCK2023(Form1.kolBLOK, 2) = ""
                                Catch ex As System.Exception
                                End Try

                                ' The numbering grid is rebuilt for every block. DataGridView1
                                ' does not change inside the loop, so each pass gives the same
                                ' rows.
                                koff = 1
                                Try
                                    masBLOCK2023(Form1.kolBLOK, 14) = ""
                                    masBLOCK2023(Form1.kolBLOK, 15) = ""
                                    Form1.varAttributesBlPAM(DISTANCE).TextString = ""
                                    Form1.varAttributesBlPAM(12).TextString = ""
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

                                    For i = 1 To DataGridView4.RowCount
                                        DataGridView4.Item(0, i - 1).Value = CStr(i)
                                    Next
                                    DataGridView4.CurrentCell = Nothing
                                    DataGridView4.ClearSelection()
                                Catch ex As Exception
                                End Try
                                koff = 0
                            End If

                            If Form1.koffBL = 50 Then
                                Try

                                    ''''''''''''''''''''''''''''''Корректировка''''''''''''''''''''''''''''''''
                                    If kk = 1 Then

                                        If Label1000.Text = "Провод ВЛН:" Then
                                            Form1.VINOSKA100(DataGridView1, ComboBox3V.Text, 1)
                                        Else
                                            Form1.VINOSKA100(DataGridView1, ComboBox3V.Text, 0)
                                        End If

                                    End If

                                    ' From here the koffBL = 50 steps repeat the single-block edit
                                    ' for block kk. The difference is that the layer was unlocked
                                    ' once before the loop rather than per block.
                                    masBLOCK2023(Form1.kolBLOK, 4) = Form1.VINOSKAPROVOD
                                    masBLOCK2023(Form1.kolBLOK, 5) = Form1.VINOSKAPROVODполная

                                    If ComboBox4V.Text = Nothing Then
                                        masBLOCK2023(Form1.kolBLOK, 2) = ""

                                        Form1.varAttributesBlPAM(0).TextString = ""

                                        Form1.varAttributesBlPAM(5).TextString = ""

                                        Try
                                            Dim visState As Integer = CInt(Form1.vardynamicblockpropertiesBlPAM(60).value)
                                            If visState = 1 Then Form1.vardynamicblockpropertiesBlPAM(60).value = CShort(0)


                                            Dim im1 As Double = Math.Abs(Form1.varAttributesBlPAM(5).InsertionPoint(0) - Form1.varAttributesBlPAM(5).TextAlignmentPoint(0))
                                            Dim im2 As Double = Math.Abs(Form1.varAttributesBlPAM(6).InsertionPoint(0) - Form1.varAttributesBlPAM(6).TextAlignmentPoint(0))
                                            If im1 > im2 Then Form1.vardynamicblockpropertiesBlPAM(56).value = im1 * 2 Else Form1.vardynamicblockpropertiesBlPAM(56).value = im2 * 2
                                            If visState = 1 Then Form1.vardynamicblockpropertiesBlPAM(60).value = CShort(1)

                                        Catch ex As Exception

                                        End Try

                                    End If

                                    Form1.varAttributesBlPAM(7).TextString = Form1.VINOSKAPROVOD
                                    Form1.varAttributesBlPAM(2).TextString = Form1.VINOSKAPROVOD
                                    Form1.varAttributesBlPAM(3).TextString = Form1.VINOSKAPROVOD

                                    If masBLOCK2023(Form1.kolBLOK, 26).Contains("(выноска)") = True Then Form1.FunDLINA2023(Form1.vardynamicblockpropertiesBlPAM, Form1.varAttributesBlPAM)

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

                                        For i = 1 To DataGridView4.RowCount
                                            DataGridView4.Item(0, i - 1).Value = CStr(i)
                                        Next
                                        DataGridView4.CurrentCell = Nothing
                                        DataGridView4.ClearSelection()


                                    Catch ex As Exception

                                    End Try
                                    koff = 0
                                    ' Each block is saved inside its own Try, so a failure on one
                                    ' block does not stop the save of the next.
                                    SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)




                                Catch ex As Exception

                                End Try
                            End If
                            ' Update runs for every block. An error here, outside the inner Try
                            ' blocks, ends the whole loop through the outer Catch.
                            Form1.BlockPAM.Update()
                        Next

                    Catch ex As Exception

                    End Try
                    ' kolBLOK is left at 2, not at Kolvl. Since only the value 1 selects the
                    ' single-block path, later calls of this handler stay on the all-blocks path.
                    Form1.kolBLOK = 2
                    ' The layer is relocked after the loop whether or not the loop finished.
                    If Form1.koffBL = 50 Then Form1.Activdoc.Layers.item("Блок_атрибут").Lock = True
                    Proverca()
                    ProgressBar1.Visible = False
                    ProgressBar1.Value = 0


                End If
            End If

        Catch ex As Exception
            ' On an unexpected error, the progress bar is hidden and reset so it does not stay on
            ' screen partly filled.
            ProgressBar1.Visible = False
            ProgressBar1.Value = 0
        End Try

    End Sub
End Class
