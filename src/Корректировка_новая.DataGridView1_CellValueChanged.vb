' Handles edits in the wire grid DataGridView1 and carries the new wire marks into drawing blocks
' and the masBLOCK2023 table. The koff flag guards against re-entry: each step that writes grid
' cells sets it to 1 first, so the CellValueChanged events those writes raise do nothing, and then
' sets it back to 0. When Form1.kolBLOK is 1, only the block already loaded into Form1 is updated.
' Otherwise every segment from 1 to Kolvl is loaded from masBLOCK2023 columns 51–53 and updated in
' turn. In both cases Form1.koffBL 5 writes block attributes through Form1.varAttributesBlPAM,
' while 50 updates masBLOCK2023 rows and saves them with SOHRAN2023; catalog data comes from the
' grids of Первоначальная_База.
Imports System.Management
Imports System.Windows.Forms.VisualStyles
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Data.SQLite
Imports System.Data.OleDb
Imports System.IO.Stream
Imports System.IO.BufferedStream
Imports System.Math

Partial Public Class Корректировка_новая
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' stolbec2 chooses the pass. At 1, the support marks offered in ComboBox4V are rebuilt and the
    ''' stored mark is selected again. At 0, specifications, pipe and rope lists, linked branch
    ''' blocks and wire labels are recomputed from the catalog row that matches ComboBox3V and
    ''' ComboBox4V. The two tests run one after the other, so any other stolbec2 value changes
    ''' nothing. e.RowIndex, the edited row, decides which list entries are rebuilt.
    ''' </summary>
    Private Sub DataGridView1_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged
        Try
            ' Each write to a DataGridView1 cell raises CellValueChanged again. Code below sets
            ' koff to 1 around such writes, so these nested calls skip the whole body, and then
            ' puts it back to 0.
            If koff = 0 Then

                ' Form1.kolBLOK equal to 1 selects the single-block path, which works on the block
                ' already held in Form1.BlockPAM, Form1.varAttributesBlPAM and
                ' Form1.vardynamicblockpropertiesBlPAM. Any other value runs the segment loop in
                ' the Else branch, which reloads those three fields for each segment.
                If Form1.kolBLOK = 1 Then
                    ' Support-mark refresh: ComboBox4V is filled with column 1 of every catalog
                    ' row in Первоначальная_База.DataGridView3 whose column 11 equals
                    ' ComboBox3V.Text and whose column 3 fits the current grid. The mark stored
                    ' for the block is then selected if it is still in the list.
                    If stolbec2 = 1 Then
                        'ОПОРА............................................................................................ПРОВОД
                        'ОПОРА_______________________________ОПОРА__________________________________ОПОРА
                        ComboBox4V.Items.Clear()
                        For n = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1 Step 1
                            ' Column 11 of the catalog row is compared with ComboBox3V.Text as a
                            ' late-bound equality between the cell object and the string, so only
                            ' rows of the chosen line type get through.
                            If Первоначальная_База.DataGridView3.Item(11, n).Value = ComboBox3V.Text Then
                                If Label1000.Text = "Провод ВЛН:" Then
                                    ' When Label1000 reads "Провод ВЛН:", column 3 must equal the
                                    ' value in column 1 of the first grid row. Both sides are cell
                                    ' objects compared late-bound.
                                    If Первоначальная_База.DataGridView3.Item(3, n).Value = DataGridView1.Item(1, 0).Value Then
                                        ComboBox4V.Items.Add(Первоначальная_База.DataGridView3.Item(1, n).Value)
                                    End If
                                Else
                                    'Проверка изменения стойкости
                                    Dim st As String = ""
                                    'Проверка изменения фазности
                                    If Первоначальная_База.DataGridView3.Item(3, n).Value.ToString.Contains("+") = False Then
                                        st = Первоначальная_База.DataGridView3.Item(3, n).Value
                                    Else
                                        ' Column 3 may carry a "+" part, and only the text before
                                        ' the first "+" is compared. For example, "2+1" gives st =
                                        ' "2", and "3" is used whole.
                                        Dim masSTOYKA() As String = Первоначальная_База.DataGridView3.Item(3, n).Value.ToString.Split("+")
                                        st = masSTOYKA(0)
                                    End If

                                    ' st is a String and RowCount an Integer, so the comparison is
                                    ' numeric: st "2" matches a grid with two rows. A non-numeric
                                    ' st throws, and the outer Catch then ends the whole handler.
                                    If st = DataGridView1.RowCount Then
                                        ComboBox4V.Items.Add(Первоначальная_База.DataGridView3.Item(1, n).Value)
                                    End If

                                End If
                            End If
                        Next
                        ' oporaGRUP receives the support mark currently recorded for the block. It
                        ' is looked up in the rebuilt list below.
                        Dim oporaGRUP As String = ""
                        If Form1.koffBL = 5 Then
                            Try
                                ' Attribute 1 holds text with a "\P" break, and everything after
                                ' the break is taken. For "A\PB", IndexOf gives 1 and Remove(0, 3)
                                ' leaves "B". Without "\P", IndexOf gives -1, so only the first
                                ' character is removed. Any exception leaves oporaGRUP as it was.
                                oporaGRUP = Form1.varAttributesBlPAM(1).TextString.ToString.Remove(0, Form1.varAttributesBlPAM(1).TextString.ToString.IndexOf("\P") + 2)
                            Catch ex As Exception
                            End Try
                        End If
                        If Form1.koffBL = 50 Then
                            ' With koffBL 50, the recorded mark comes from column 2 of the block's
                            ' masBLOCK2023 row instead of from an attribute.
                            oporaGRUP = masBLOCK2023(Form1.kolBLOK, 2)
                        End If
                        ' When Label5V is red, the list built above is kept as it is. Otherwise
                        ' the list is cleared and filled again with the same filter before the
                        ' stored mark is looked up.
                        If Label5V.ForeColor = Color.Red Then
                        Else
                            ' The rebuild repeats the filter above row for row: column 11 against
                            ' ComboBox3V.Text, then column 3 against cell (1,0) or against the row
                            ' count.
                            ComboBox4V.Items.Clear()
                            For n = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1 Step 1
                                If Первоначальная_База.DataGridView3.Item(11, n).Value = ComboBox3V.Text Then
                                    If Label1000.Text = "Провод ВЛН:" Then
                                        If Первоначальная_База.DataGridView3.Item(3, n).Value = DataGridView1.Item(1, 0).Value Then
                                            ComboBox4V.Items.Add(Первоначальная_База.DataGridView3.Item(1, n).Value)
                                        End If
                                    Else
                                        'Проверка изменения стойкости
                                        Dim st As String = ""
                                        'Проверка изменения фазности
                                        If Первоначальная_База.DataGridView3.Item(3, n).Value.ToString.Contains("+") = False Then
                                            st = Первоначальная_База.DataGridView3.Item(3, n).Value
                                        Else
                                            Dim masSTOYKA() As String = Первоначальная_База.DataGridView3.Item(3, n).Value.ToString.Split("+")
                                            st = masSTOYKA(0)
                                        End If

                                        If st = DataGridView1.RowCount Then
                                            ComboBox4V.Items.Add(Первоначальная_База.DataGridView3.Item(1, n).Value)
                                        End If

                                    End If
                                End If
                            Next
                        End If

                        ' If the stored mark is missing from the list, Label6V turns red,
                        ' ComboBox4V gets a tooltip asking for a mark, and its text is left
                        ' unchanged. Otherwise the label turns black, the tooltip is cleared and
                        ' the mark is put into ComboBox4V.
                        If Not ComboBox4V.Items.Contains(oporaGRUP) Then
                            ToolTip1.SetToolTip(ComboBox4V, "Выберите марку опоры!!!")
                            Label6V.ForeColor = Color.Red
                        Else
                            Label6V.ForeColor = Color.Black
                            ToolTip1.SetToolTip(ComboBox4V, "")
                            ComboBox4V.Text = oporaGRUP
                        End If

                    End If

                    ' Recalculation pass. Each koffBL case splits again on ComboBox4V.Text. With
                    ' no support mark, only the wire label is rewritten. With a mark, the first
                    ' catalog row matching both combo boxes drives the specification updates.
                    If stolbec2 = 0 Then


                        ' koffBL 5 writes straight into block attributes through
                        ' Form1.varAttributesBlPAM and keeps copies in the masBLOCK2023 row
                        ' Form1.kolBLOK.
                        If Form1.koffBL = 5 Then
                            ' VB treats an empty string as equal to Nothing, so this branch also
                            ' runs when ComboBox4V shows empty text. Only the wire label text and
                            ' its length are refreshed here; no specification is touched.
                            If ComboBox4V.Text = Nothing Then
                                Try
                                    ' With PEREKL at 0, both wire fields take the first row's mark
                                    ' as it is. Otherwise VINOSKA100 gets the grid,
                                    ' ComboBox3V.Text and a flag: 1 for "Провод ВЛН:" and 0 for
                                    ' any other label. The two Form1 fields are read after the
                                    ' call.
                                    If Form1.PEREKL = 0 Then
                                        Form1.VINOSKAPROVOD = DataGridView1.Item(0, 0).Value
                                        Form1.VINOSKAPROVODполная = DataGridView1.Item(0, 0).Value
                                    Else
                                        If Label1000.Text = "Провод ВЛН:" Then
                                            Form1.VINOSKA100(DataGridView1, ComboBox3V.Text, 1)
                                        Else

                                            Form1.VINOSKA100(DataGridView1, ComboBox3V.Text, 0)
                                        End If
                                    End If

                                    ' Columns 4 and 5 keep the short and full wire texts, so later
                                    ' reads of the row agree with attribute 0, which receives the
                                    ' short one.
                                    masBLOCK2023(Form1.kolBLOK, 4) = Form1.VINOSKAPROVOD
                                    masBLOCK2023(Form1.kolBLOK, 5) = Form1.VINOSKAPROVODполная
                                    Form1.varAttributesBlPAM(0).TextString = Form1.VINOSKAPROVOD
                                    ' The FunDLINA length step is skipped when Label1000 reads
                                    ' "Кабельное освещение:". A failure anywhere in this Try
                                    ' leaves the later steps of the Try undone, but Proverca and
                                    ' the redraw still run.
                                    If Label1000.Text <> "Кабельное освещение:" Then
                                        Form1.FunDLINA(Form1.vardynamicblockpropertiesBlPAM, Form1.varAttributesBlPAM)

                                    End If
                                Catch ex As Exception

                                End Try
                                ' Proverca runs after the label update whether or not the Try
                                ' succeeded, and then the block is refreshed.
                                Proverca()
                                ' Update refreshes Form1.BlockPAM in the drawing so the new
                                ' attribute texts show.
                                Form1.BlockPAM.Update()
                            Else
                                ' Only the first catalog row whose column 11 matches
                                ' ComboBox3V.Text and whose column 1 matches ComboBox4V.Text is
                                ' processed; the Exit For at the end of the If stops the search.
                                ' If no row matches, nothing below runs and the block is not
                                ' refreshed.
                                For n = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1 Step 1
                                    If Первоначальная_База.DataGridView3.Item(11, n).Value = ComboBox3V.Text AndAlso Первоначальная_База.DataGridView3.Item(1, n).Value = ComboBox4V.Text Then

                                        ' reg_poisk becomes 1 when any recomputed specification,
                                        ' pipe or rope string differs from the stored one; the
                                        ' change note further down depends on it.
                                        Dim reg_poisk As Integer = 0
                                        ' Dynamic property 23 selects the path. Any value other
                                        ' than the two "Ответвление" entries runs the support
                                        ' specification, pipe and linked-block steps. Those two
                                        ' values take the Else path, which rebuilds the rope list
                                        ' kept in column 40.
                                        Form1.svoistva(17) = Form1.vardynamicblockpropertiesBlPAM(23).value
                                        If Form1.svoistva(17) <> "3. Ответвление" And
                                           Form1.svoistva(17) <> "6. Ответвление (без выноски провода)" Then
                                            ' koff is raised while rows 1 and up are overwritten,
                                            ' so the CellValueChanged events those writes fire
                                            ' return at once.
                                            koff = 1
                                            Try
                                                ' When stroka2 is 0, the first row's mark is copied
                                                ' into every other row: rows "A","B","C" become
                                                ' "A","A","A". Later steps that join all row marks
                                                ' then see one mark.
                                                If stroka2 = 0 Then
                                                    For k = 1 To DataGridView1.Rows.Count - 1 Step 1
                                                        DataGridView1.Item(0, k).Value = DataGridView1.Item(0, 0).Value
                                                    Next
                                                End If

                                            Catch ex As Exception

                                            End Try
                                            ' koff goes back to 0 before the specification steps;
                                            ' none of them writes grid cells.
                                            koff = 0
                                            'СОХРАНЯЕМ ДАННЫЕ
                                            Try
                                                Dim specmarka As String = ""
                                                Dim masSPEC() As String = Первоначальная_База.DataGridView3.Item(12, n).Value.ToString.Split("^")
                                                Dim masColich() As String = Первоначальная_База.DataGridView3.Item(4, n).Value.ToString.Split("^")
                                                Dim masVES() As String = Первоначальная_База.DataGridView3.Item(5, n).Value.ToString.Split("^")
                                                ' The specification key joins the first '^' items of
                                                ' columns 4, 5 and 12 with fixed separators. For
                                                ' columns 4 "2^…", 5 "15^…" and 12 "M^…", it is
                                                ' "2*15*шт.*M". A missing column value throws, and
                                                ' the key steps are skipped.
                                                specmarka = masColich(0) & "*" & masVES(0) & "*шт.*" & masSPEC(0)
                                                Dim oboz_provoda As String = ""
                                                Dim oboz_osoba_komm As String = ""
                                                ' oboz_provoda lists every row's mark separated by
                                                ' ';', with the trailing ';' cut off: rows "A" and
                                                ' "B" give "A;B". oboz_osoba_komm stays empty for
                                                ' SPEC.
                                                For h = 0 To DataGridView1.RowCount - 1 Step 1
                                                    oboz_provoda = oboz_provoda + DataGridView1.Item(0, h).Value + ";"
                                                Next
                                                If oboz_provoda.EndsWith(";") Then
                                                    oboz_provoda = oboz_provoda.Remove(oboz_provoda.Length - 1, 1)
                                                End If
                                                Dim oboz_mont As String = ""
                                                ' Items 4 and 5 of column 12 are read only when
                                                ' present.
                                                If masSPEC.Length > 5 Then
                                                    If masSPEC(5) <> "" Then
                                                        ' The stored mounting text keeps its leading '*', so
                                                        ' column 19 and attribute 17 hold '*' followed by
                                                        ' item 5, or an empty string when item 5 is absent
                                                        ' or empty.
                                                        oboz_mont = "*" & masSPEC(5)
                                                    End If
                                                End If
                                                ' SPEC receives the new key, the joined marks, an
                                                ' empty second text and the mounting text. The test
                                                ' against column 7 must come before column 7 is
                                                ' overwritten below, or the change would never be
                                                ' seen.
                                                SPEC(specmarka, oboz_provoda, oboz_osoba_komm, oboz_mont)
                                                If masBLOCK2023(Form1.kolBLOK, 7) <> specmarka Then
                                                    reg_poisk = 1
                                                End If
                                                ' svoistva(29) is reset first, so a column 12 list
                                                ' with fewer than five items clears the previous
                                                ' value instead of carrying it over.
                                                Form1.svoistva(29) = ""
                                                If masSPEC.Length > 4 Then
                                                    If (masSPEC(4)) <> "" Then
                                                        Form1.svoistva(29) = (masSPEC(4))
                                                    End If
                                                End If
                                                ' Attributes 7, 17 and 16 and columns 7, 19 and 18
                                                ' take the same three values, so the block and its
                                                ' table row stay in step.
                                                Form1.varAttributesBlPAM(7).TextString = specmarka
                                                Form1.varAttributesBlPAM(17).TextString = oboz_mont
                                                Form1.varAttributesBlPAM(16).TextString = Form1.svoistva(29)

                                                masBLOCK2023(Form1.kolBLOK, 7) = specmarka
                                                masBLOCK2023(Form1.kolBLOK, 19) = oboz_mont
                                                masBLOCK2023(Form1.kolBLOK, 18) = Form1.svoistva(29)
                                            Catch ex As Exception

                                            End Try
                                            'ЗАЩИТНЫЕ ТРУБЫ________________________________________________________________________
                                            Try
                                                ' The pipe list comes from column 16: '^'-separated
                                                ' items shaped like key;row*rest, where row is the
                                                ' 1-based grid row. "" or "0" means no pipes, and
                                                ' the step is skipped.
                                                Form1.svoistva(15) = masBLOCK2023(Form1.kolBLOK, 16)
                                                If Form1.svoistva(15) <> "" And Form1.svoistva(15) <> "0" Then
                                                    Dim obshstat As String = ""
                                                    Dim masTRUB() As String = Form1.svoistva(15).Split("^")
                                                    For j = 0 To masTRUB.Length - 1

                                                        Dim masTRUB2() As String = masTRUB(j).Split("*")
                                                        Dim massTRUB() As String = masTRUB2(0).Split(";")
                                                        ' Only items tied to the edited row are rebuilt.
                                                        ' Editing the grid row with index 2 matches items
                                                        ' whose row part is "3"; items for other rows are
                                                        ' carried over unchanged in the Else.
                                                        If massTRUB(1) = CStr(e.RowIndex + 1) Then

                                                            ' The catalog pipe data is column 16 followed
                                                            ' directly by column 24. It is split on '^' into
                                                            ' items whose first '*' field is the pipe key.
                                                            Dim BufstatF As String = Первоначальная_База.DataGridView3.Item(16, n).Value + Первоначальная_База.DataGridView3.Item(24, n).Value

                                                            Dim massSTAT() As String = BufstatF.Split("^")
                                                            For k = 0 To massSTAT.Length - 1
                                                                Dim mastab() As String = massSTAT(k).Split("*")
                                                                If massTRUB(0) = mastab(0) Then
                                                                    ' The catalog item keeps its data but takes the row
                                                                    ' number of the stored item. Stored "K;3*old" with
                                                                    ' catalog "K*2*м*x" becomes "K;3*2*м*x".
                                                                    massSTAT(k) = mastab(0) & ";" & massTRUB(1) & "*" & massSTAT(k).Remove(0, massSTAT(k).IndexOf("*") + 1)
                                                                    Dim oboz_provoda As String = DataGridView1.Item(0, e.RowIndex).Value
                                                                    Dim oboz_osoba_komm As String = ""
                                                                    ' SPECdop gets the rebuilt item and the mark of the
                                                                    ' edited row. Only the first catalog item with the
                                                                    ' same key is used. If no key matches, the stored
                                                                    ' item for that row is not carried into obshstat.
                                                                    SPECdop(massSTAT(k), oboz_provoda, oboz_osoba_komm)
                                                                    If obshstat = "" Then
                                                                        obshstat = massSTAT(k)
                                                                    Else
                                                                        obshstat = obshstat & "^" & massSTAT(k)
                                                                    End If
                                                                    Exit For
                                                                End If
                                                            Next

                                                        Else
                                                            ' Items for other rows keep their text and their
                                                            ' place in the '^' order.
                                                            If obshstat = "" Then
                                                                obshstat = masTRUB(j)

                                                            Else
                                                                obshstat = obshstat & "^" & masTRUB(j)

                                                            End If

                                                        End If
                                                    Next
                                                    ' Comparing the rebuilt list with the stored one
                                                    ' sets reg_poisk. The new list then goes to
                                                    ' attribute 9 and column 16 even when nothing
                                                    ' changed.
                                                    If Form1.svoistva(15) <> obshstat Then
                                                        reg_poisk = 1
                                                    End If
                                                    Form1.varAttributesBlPAM(9).TextString = obshstat
                                                    masBLOCK2023(Form1.kolBLOK, 16) = obshstat
                                                End If
                                            Catch ex As Exception
                                            End Try
                                            'stoiki___________
                                            Try
                                                ' Spisotv holds the '^'-separated drawing handles of
                                                ' linked branch blocks; "" or "0" means none. Each
                                                ' handle is resolved and its texts are rebuilt from
                                                ' the edited grid. A handle whose processing throws
                                                ' is left out of Spisotv1, which then replaces the
                                                ' list.
                                                If Spisotv <> "0" And Spisotv <> "" Then
                                                    Dim reg As Integer = 0
                                                    Dim N1 As Integer = 1

                                                    Dim mSpisotv() As String = Spisotv.Split("^")
                                                    Dim Spisotv1 As String = ""
                                                    For i = 0 To mSpisotv.Length - 1
                                                        Try
                                                            ' HandleToObject resolves the handle in
                                                            ' Form1.Activdoc. The local varAttributesBlPAM holds
                                                            ' that linked block's attributes, separate from
                                                            ' Form1.varAttributesBlPAM.
                                                            Dim ObjBlock1 As Object = Form1.Activdoc.HandleToObject(mSpisotv(i))
                                                            Dim varAttributesBlPAM = ObjBlock1.GetAttributes
                                                            ' Attribute 6 "Ответвительная линия" together with
                                                            ' "Отв. №" in attribute 1 takes the single-entry
                                                            ' path. If attribute 6 matches but attribute 1 lacks
                                                            ' "Отв. №", nothing is rewritten and the handle is
                                                            ' still kept. Any other attribute 6 takes the
                                                            ' multi-entry path in the Else.
                                                            If varAttributesBlPAM(6).TextString = "Ответвительная линия" Then
                                                                If varAttributesBlPAM(1).TextString.ToString.Contains("Отв. №") Then
                                                                    Dim oboz_osoba_komm As String = ""
                                                                    ' The marks of all rows are joined with "; ", so
                                                                    ' rows "A","B" give "A; B". An all-empty grid yields
                                                                    ' "0", which attribute 11 then receives.
                                                                    For k = 0 To DataGridView1.RowCount - 1 Step 1
                                                                        If k = 0 Then
                                                                            oboz_osoba_komm = DataGridView1.Item(0, k).Value
                                                                        Else

                                                                            oboz_osoba_komm = oboz_osoba_komm + "; " + DataGridView1.Item(0, k).Value

                                                                        End If
                                                                    Next
                                                                    If oboz_osoba_komm = "" Then
                                                                        oboz_osoba_komm = "0"
                                                                    End If
                                                                    varAttributesBlPAM(11).TextString = oboz_osoba_komm

                                                                    ' Attribute 8 holds one entry shaped
                                                                    ' phase*name;row*field*spec. "" or "0" means there
                                                                    ' is no entry, and only attribute 11 has been
                                                                    ' updated.
                                                                    Dim podpis As String = varAttributesBlPAM(8).TextString
                                                                    Try
                                                                        If podpis <> "" And podpis <> "0" Then
                                                                            '   TELREVAN-4 4х16
                                                                            Dim masSPEC() As String = podpis.Split("*")
                                                                            Dim specmarka() As String = Первоначальная_База.DataGridView3.Item(12, n).Value.ToString.Split("^")
                                                                            Dim massPODST() As String = masSPEC(1).Split(";")
                                                                            ' The row part after ';' is 1-based, so nomerodstrok
                                                                            ' is zero-based: "3ф*A;2*B*old" gives masSPEC(1) =
                                                                            ' "A;2" and nomerodstrok = 1.
                                                                            Dim nomerodstrok As Integer = CInt(massPODST(1)) - 1
                                                                            Dim zamenspec As String = ""

                                                                            '1ф,3м,3ф
                                                                            If masSPEC(0) = "3ф" Then
                                                                                ' A "3ф" entry takes item 2 of column 12 of the
                                                                                ' catalog row. Every other prefix, "1ф" and "3м"
                                                                                ' included, takes item 1.
                                                                                zamenspec = specmarka(2)
                                                                            Else
                                                                                zamenspec = specmarka(1)
                                                                            End If
                                                                            Dim zamenspecOBRAB As String = ""
                                                                            Dim oboz_otv As String = varAttributesBlPAM(0).TextString
                                                                            Dim masoboz() As String = oboz_osoba_komm.Split(";")
                                                                            ' Splitting the joined marks on ';' leaves a leading
                                                                            ' space on every entry after the first, so it is
                                                                            ' trimmed: "A; B" at index 1 gives "B". A row number
                                                                            ' beyond the grid throws and leaves attribute 8 as
                                                                            ' it was.
                                                                            If masoboz(nomerodstrok).StartsWith(" ") Then
                                                                                masoboz(nomerodstrok) = masoboz(nomerodstrok).Remove(0, 1)
                                                                            End If
                                                                            zamenspecOBRAB = masoboz(nomerodstrok)


                                                                            Dim masstr() As String = masSPEC(1).Split(";")
                                                                            ' In VB '+' binds tighter than '&', so nomerodstrok
                                                                            ' + 1 is added before concatenation and "A;2" comes
                                                                            ' back, not "A;11". Only the first three '*' fields
                                                                            ' survive, followed by the new catalog item.
                                                                            masSPEC(1) = masstr(0) & ";" & nomerodstrok + 1
                                                                            zamenspec = masSPEC(0) & "*" & masSPEC(1) & "*" & masSPEC(2) & "*" & zamenspec

                                                                            ' SPECotv receives the rebuilt entry, the mark of
                                                                            ' the entry's row and attribute 0 of the linked
                                                                            ' block. The same entry then goes into that block's
                                                                            ' attribute 8.
                                                                            SPECotv(zamenspec, zamenspecOBRAB, oboz_otv)
                                                                            varAttributesBlPAM(8).TextString = zamenspec
                                                                        End If
                                                                    Catch ex As Exception
                                                                    End Try
                                                                End If

                                                            Else
                                                                ' Other linked blocks carry several '^'-separated
                                                                ' entries in attribute 8, each shaped
                                                                ' phase*name;row*field*spec. Attribute 11 gets the
                                                                ' joined marks in the same way as above.
                                                                Dim oboz_osoba_komm As String = ""
                                                                For k = 0 To DataGridView1.RowCount - 1 Step 1
                                                                    If k = 0 Then
                                                                        oboz_osoba_komm = DataGridView1.Item(0, k).Value
                                                                    Else

                                                                        oboz_osoba_komm = oboz_osoba_komm + "; " + DataGridView1.Item(0, k).Value

                                                                    End If
                                                                Next
                                                                If oboz_osoba_komm = "" Then
                                                                    oboz_osoba_komm = "0"
                                                                End If
                                                                varAttributesBlPAM(11).TextString = oboz_osoba_komm

                                                                Dim podpis As String = varAttributesBlPAM(8).TextString
                                                                ' With "" or "0" in attribute 8, only attribute 11
                                                                ' is rewritten and the handle is kept.
                                                                If podpis <> "" And podpis <> "0" Then
                                                                    Dim masSPEC() As String = podpis.Split("^")
                                                                    For j = 0 To masSPEC.Length - 1
                                                                        Dim masSPECSEG() As String = masSPEC(j).Split("*")
                                                                        Dim masNOMERstr() As String = masSPECSEG(1).Split(";")
                                                                        ' Only entries whose row part equals the edited row
                                                                        ' number are replaced. The others keep their text
                                                                        ' when the list is joined again.
                                                                        If CStr(e.RowIndex + 1) = masNOMERstr(1) Then
                                                                            Dim specmarka() As String = Первоначальная_База.DataGridView3.Item(12, n).Value.ToString.Split("^")
                                                                            Dim zamenspec As String = ""
                                                                            Dim masshet As Integer = 0
                                                                            ' Item 3 of column 12 is the replacement for every
                                                                            ' entry on this path, whatever its phase prefix.
                                                                            zamenspec = specmarka(3)
                                                                            ' Because the row part equals e.RowIndex + 1,
                                                                            ' oboz_otv is the mark of the edited row itself.
                                                                            Dim oboz_otv As String = DataGridView1.Item(0, CInt(masNOMERstr(1)) - 1).Value
                                                                            Dim oboz_conductor As String = ""
                                                                            ' OBRVIN is called with the linked block's
                                                                            ' attributes and attribute 2. oboz_conductor is then
                                                                            ' split on ';' and item j is taken, so the entry's
                                                                            ' position in the '^' list, not its row number,
                                                                            ' picks the conductor. Too few items throws, and the
                                                                            ' handle is dropped.
                                                                            OBRVIN(varAttributesBlPAM, varAttributesBlPAM(2).TextString, oboz_conductor)
                                                                            Dim masMAR() As String = oboz_conductor.Split(";")
                                                                            If masMAR(j).StartsWith(" ") Then
                                                                                masMAR(j) = masMAR(j).Remove(0, 1)
                                                                            End If
                                                                            oboz_conductor = masMAR(j)
                                                                            zamenspec = masSPECSEG(0) & "*" & masSPECSEG(1) & "*" & masSPECSEG(2) & "*" & zamenspec

                                                                            SPECmag(zamenspec, oboz_otv, oboz_conductor)
                                                                            ' The replaced entry goes back into its own slot, so
                                                                            ' the order and count of entries stay the same.
                                                                            masSPEC(j) = zamenspec
                                                                        End If
                                                                    Next
                                                                    Dim mastext As String = ""
                                                                    ' The entries are joined again with '^' in their
                                                                    ' original order and written to attribute 8 of the
                                                                    ' linked block.
                                                                    For j = 0 To masSPEC.Length - 1
                                                                        If j = 0 Then
                                                                            mastext = masSPEC(j)
                                                                        Else
                                                                            mastext = mastext & "^" & masSPEC(j)
                                                                        End If
                                                                    Next
                                                                    varAttributesBlPAM(8).TextString = mastext

                                                                End If

                                                            End If
                                                            ' Reaching this point means the handle resolved and
                                                            ' went through without an exception, so it is kept.
                                                            ' For handles "H1^H2^H3" where H2 throws, Spisotv1
                                                            ' becomes "H1^H3".
                                                            If Spisotv1 = "" Then
                                                                Spisotv1 = mSpisotv(i)
                                                            Else
                                                                Spisotv1 = Spisotv1 & "^" & mSpisotv(i)
                                                            End If
                                                        Catch ex As Exception

                                                        End Try
                                                    Next

                                                    ' The shorter list is written back only when some
                                                    ' handle was dropped. The block's "KVL_proekt"
                                                    ' extended data is read, entry 3 is replaced and the
                                                    ' other entries are copied, so the stored handle
                                                    ' list matches Spisotv.
                                                    If Spisotv1 <> Spisotv Then
                                                        Spisotv = Spisotv1

                                                        Try

                                                            Dim data18(5) As Short
                                                            Dim data19(5) As Object
                                                            ' In extended data, group code 1001 marks the
                                                            ' application name and 1000 marks a string, so
                                                            ' data19 must hold the name followed by five strings
                                                            ' in that order.
                                                            data18 = New Short() {1001, 1000, 1000, 1000, 1000, 1000}

                                                            'задаем обязательный тип параметра
                                                            Dim retData As Object = Nothing
                                                            Dim pb As Object = Nothing

                                                            'Поиск в списке расширенных данныx определенного примитива 

                                                            Form1.BlockPAM.GetXData("KVL_proekt", pb, retData)


                                                            'pb - параметры, установленные на блоке 
                                                            'retData - расширенные данные таких параметров

                                                            data19(0) = "KVL_proekt"
                                                            ' Entries 1 and 2 are copied from the data GetXData
                                                            ' returned. If the block has no "KVL_proekt" data,
                                                            ' retData stays Nothing, indexing throws and nothing
                                                            ' is written, although Spisotv already holds the
                                                            ' shortened list.
                                                            data19(1) = retData(1)
                                                            data19(2) = retData(2)
                                                            ' An emptied list is stored as "0", the same value
                                                            ' the test above treats as "no linked blocks".
                                                            If Spisotv = "" Then
                                                                data19(3) = "0"
                                                            Else
                                                                data19(3) = Spisotv
                                                            End If

                                                            ' If entries 4 and 5 are missing from the returned
                                                            ' data, "" and "0" are written in their place, so
                                                            ' SetXData always receives six values.
                                                            Try
                                                                data19(4) = retData(4)
                                                                data19(5) = retData(5)
                                                            Catch ex As Exception
                                                                data19(4) = ""
                                                                data19(5) = "0"
                                                            End Try

                                                            'устанавливаем

                                                            Form1.BlockPAM.SetXData(data18, data19)

                                                            ' Update pushes the new extended data of
                                                            ' Form1.BlockPAM into the drawing.
                                                            Form1.BlockPAM.Update()

                                                        Catch ex As Exception

                                                        End Try

                                                    End If
                                                End If
                                            Catch ex As Exception

                                            End Try

                                        Else
                                            'ТРало

                                            Try
                                                ' Rope path: the block keeps its rope list in column
                                                ' 40 as '^'-separated items shaped
                                                ' phase*name;row*field*spec. "" or "0" skips the
                                                ' rebuild.
                                                Form1.svoistva(12) = masBLOCK2023(Form1.kolBLOK, 40)

                                                If Form1.svoistva(12) <> "" And Form1.svoistva(12) <> "0" Then
                                                    Dim exist As String = Form1.svoistva(12)
                                                    Dim masTros() As String = Form1.svoistva(12).Split("^")
                                                    ' exist keeps the old list for the change test, and
                                                    ' svoistva(12) is cleared and filled again item by
                                                    ' item.
                                                    Form1.svoistva(12) = ""
                                                    For j = 0 To masTros.Length - 1

                                                        Dim btr As String = ""
                                                        Dim masTros2() As String = masTros(j).Split("*")
                                                        ' The row number is taken from the second '*' field:
                                                        ' "3м*A;2*B*old" gives massTros(1) = "2".
                                                        Dim massTros() As String = masTros2(1).Split(";")
                                                        Dim spectros() As String = Первоначальная_База.DataGridView3.Item(12, n).Value.ToString.Split("^")
                                                        Dim bufspectros As String = ""
                                                        Dim ThreeOMode As Integer = 0
                                                        ' The phase prefix picks the item of column 12: "1ф"
                                                        ' item 1, "3ф" item 2, "3м" item 3. "3м" also sends
                                                        ' the call below to SPECmag, and the other prefixes
                                                        ' use SPECotv. An item with none of these prefixes
                                                        ' gets an empty spec.
                                                        If masTros(j).StartsWith("1ф") Then
                                                            bufspectros = spectros(1)
                                                            ThreeOMode = 0
                                                        End If
                                                        If masTros(j).StartsWith("3ф") Then
                                                            bufspectros = spectros(2)
                                                            ThreeOMode = 0
                                                        End If
                                                        If masTros(j).StartsWith("3м") Then
                                                            bufspectros = spectros(3)
                                                            ThreeOMode = 1
                                                        End If

                                                        Dim PodstTek As String = ""
                                                        ' Column 37 holds the '; '-joined marks. The item at
                                                        ' position row number − 1 is taken with its leading
                                                        ' space trimmed, so "A; B" with row "2" gives
                                                        ' PodstTek = "B".
                                                        Form1.svoistva(18) = masBLOCK2023(Form1.kolBLOK, 37)
                                                        Dim massopros() As String = Form1.svoistva(18).Split(";")
                                                        If massopros(CInt(massTros(1)) - 1).StartsWith(" ") Then
                                                            massopros(CInt(massTros(1)) - 1) = massopros(CInt(massTros(1)) - 1).Remove(0, 1)
                                                        End If
                                                        PodstTek = massopros(CInt(massTros(1)) - 1)

                                                        Dim masTros1 As String = DataGridView1.Item(0, e.RowIndex).Value

                                                        ' The rebuilt item keeps the first three '*' fields
                                                        ' and ends with the chosen catalog item.
                                                        bufspectros = masTros2(0) & "*" & masTros2(1) & "*" & masTros2(2) & "*" & bufspectros
                                                        ' j is the item's position in the list and is
                                                        ' compared with the edited row index. When the grid
                                                        ' has a single row, every item is rebuilt. Items
                                                        ' that are not rebuilt are carried over unchanged as
                                                        ' btr.
                                                        If j = e.RowIndex Or DataGridView1.RowCount = 1 Then
                                                            If ThreeOMode = 0 Then
                                                                SPECotv(bufspectros, PodstTek, masTros1)
                                                            Else
                                                                SPECmag(bufspectros, PodstTek, masTros1)
                                                            End If
                                                            btr = bufspectros
                                                        Else
                                                            btr = masTros(j)

                                                        End If


                                                        If Form1.svoistva(12) = "" Then
                                                            Form1.svoistva(12) = btr
                                                        Else
                                                            Form1.svoistva(12) = Form1.svoistva(12) & "^" & btr
                                                        End If

                                                    Next

                                                    ' A changed rope list sets reg_poisk. The list is
                                                    ' then stored in attribute 8 and column 40 whether
                                                    ' or not it changed.
                                                    If Form1.svoistva(12) <> exist Then
                                                        reg_poisk = 1
                                                    End If
                                                    Form1.varAttributesBlPAM(8).TextString = Form1.svoistva(12)
                                                    masBLOCK2023(Form1.kolBLOK, 40) = Form1.svoistva(12)
                                                End If
                                            Catch ex As Exception

                                            End Try

                                            'защитные трубы
                                            Try
                                                ' On the rope path, every pipe item is rebuilt
                                                ' whatever its row part. Each takes the first
                                                ' catalog item with the same key and the edited
                                                ' row's mark. An item whose key is not in the
                                                ' catalog is left out of obshstat.
                                                Form1.svoistva(15) = masBLOCK2023(Form1.kolBLOK, 16)
                                                If Form1.svoistva(15) <> "" And Form1.svoistva(15) <> "0" Then
                                                    Dim obshstat As String = ""
                                                    Dim masTRUB() As String = Form1.svoistva(15).Split("^")
                                                    For j = 0 To masTRUB.Length - 1

                                                        Dim masTRUB2() As String = masTRUB(j).Split("*")
                                                        Dim massTRUB() As String = masTRUB2(0).Split(";")
                                                        Dim BufstatF As String = Первоначальная_База.DataGridView3.Item(16, n).Value + Первоначальная_База.DataGridView3.Item(24, n).Value

                                                        Dim massSTAT() As String = BufstatF.Split("^")
                                                        For k = 0 To massSTAT.Length - 1
                                                            Dim mastab() As String = massSTAT(k).Split("*")
                                                            If massTRUB(0) = mastab(0) Then
                                                                massSTAT(k) = mastab(0) & ";" & massTRUB(1) & "*" & massSTAT(k).Remove(0, massSTAT(k).IndexOf("*") + 1)
                                                                Dim oboz_provoda As String = DataGridView1.Item(0, e.RowIndex).Value
                                                                Dim oboz_osoba_komm As String = ""
                                                                SPECdop(massSTAT(k), oboz_provoda, oboz_osoba_komm)
                                                                If obshstat = "" Then
                                                                    obshstat = massSTAT(k)
                                                                Else
                                                                    obshstat = obshstat & "^" & massSTAT(k)
                                                                End If
                                                                Exit For
                                                            End If
                                                        Next

                                                    Next
                                                    If Form1.svoistva(15) <> obshstat Then
                                                        reg_poisk = 1
                                                    End If
                                                    Form1.varAttributesBlPAM(9).TextString = obshstat
                                                    masBLOCK2023(Form1.kolBLOK, 16) = obshstat
                                                End If
                                            Catch ex As Exception
                                            End Try
                                        End If

                                        'Если ввели изменения в основной стволовой
                                        Try

                                            ' The note is raised once, after all parts, when any
                                            ' of the specification, pipe or rope lists changed. NI
                                            ' takes the application title, a heading, the form
                                            ' icon and the text "Спецификация опоры
                                            ' изменилась!!!".
                                            If reg_poisk = 1 Then
                                                NI.Text = My.Application.Info.Title
                                                NI.BalloonTipTitle = "Примечание:"
                                                NI.BalloonTipIcon = ToolTipIcon.Info
                                                NI.Icon = Me.Icon
                                                NI.BalloonTipText = "Спецификация опоры изменилась!!!"
                                                NI.Visible = True
                                                NI.ShowBalloonTip(2)
                                            End If
                                        Catch ex As Exception

                                        End Try
                                        Try
                                            'Если ввели изменения в ТРом. меняем значения ТРОСОВ в спецификациях участков
                                            If Form1.svoistva(12) <> "" And Form1.svoistva(12) <> "0" Then

                                                ' The first rope item whose prefix is "1ф", "3ф" or
                                                ' "3м" supplies its second and third '*' fields to
                                                ' attributes DISTANCE and 12 and to columns 14 and
                                                ' 15. svoistva(12) is read as it stands: rebuilt on
                                                ' the rope path, or holding its earlier value on the
                                                ' main path.
                                                Dim masTros() As String = Form1.svoistva(12).Split("^")
                                                For j = 0 To masTros.Length - 1
                                                    Dim masprovtros() As String = masTros(j).ToString.Split("*")
                                                    If masprovtros(0) = "1ф" Or masprovtros(0) = "3ф" Or masprovtros(0) = "3м" Then
                                                        Form1.varAttributesBlPAM(DISTANCE).TextString = masprovtros(1)
                                                        Form1.varAttributesBlPAM(12).TextString = masprovtros(2)
                                                        masBLOCK2023(Form1.kolBLOK, 14) = masprovtros(1)
                                                        masBLOCK2023(Form1.kolBLOK, 15) = masprovtros(2)
                                                        Exit For
                                                    End If
                                                Next

                                            End If


                                        Catch ex As Exception

                                        End Try

                                        Try
                                            ' The wire label is refreshed after the
                                            ' specifications, in the same way as when no support
                                            ' mark is chosen: PEREKL picks between the first row's
                                            ' mark and VINOSKA100.
                                            If Form1.PEREKL = 0 Then
                                                Form1.VINOSKAPROVOD = DataGridView1.Item(0, 0).Value
                                                Form1.VINOSKAPROVODполная = DataGridView1.Item(0, 0).Value
                                            Else
                                                If Label1000.Text = "Провод ВЛН:" Then
                                                    Form1.VINOSKA100(DataGridView1, ComboBox3V.Text, 1)
                                                Else

                                                    Form1.VINOSKA100(DataGridView1, ComboBox3V.Text, 0)
                                                End If
                                            End If

                                            masBLOCK2023(Form1.kolBLOK, 4) = Form1.VINOSKAPROVOD
                                            masBLOCK2023(Form1.kolBLOK, 5) = Form1.VINOSKAPROVODполная
                                            Form1.varAttributesBlPAM(0).TextString = Form1.VINOSKAPROVOD
                                            If Label1000.Text <> "Кабельное освещение:" Then
                                                Form1.FunDLINA(Form1.vardynamicblockpropertiesBlPAM, Form1.varAttributesBlPAM)

                                            End If
                                        Catch ex As Exception

                                        End Try
                                        ' With PEREKL at 0, the choices in the first row's wire
                                        ' cell are rebuilt from the catalog. Otherwise Proverca
                                        ' runs only when ComboBox9V reads "Магистральная линия".
                                        If Form1.PEREKL = 0 Then


                                            ' koff guards the writes to cell (0,0) below, each of
                                            ' which would otherwise run this handler again.
                                            koff = 1
                                            Try
                                                Dim oldval As String = DataGridView1.Item(0, 0).Value
                                                Dim octmp As DataGridViewComboBoxCell = DataGridView1.Item(0, 0)
                                                ' The value is cleared before the item list, so the
                                                ' combo cell never holds a value missing from its
                                                ' emptied list. oldval is put back at the end.
                                                DataGridView1.Item(0, 0).Value = Nothing
                                                octmp.Items.Clear()

                                                ' The first base row whose column 1 equals
                                                ' ComboBox3V.Text decides the list, and Exit For
                                                ' stops after it. With no such row, the list stays
                                                ' empty and only oldval is added below.
                                                For p = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1 Step 1
                                                    If Первоначальная_База.DataGridView1.Item(1, p).Value = ComboBox3V.Text Then
                                                        ' An empty column 8 offers three fixed defaults: the
                                                        ' 4х marks when ComboBox17V reads "3-фазное", and
                                                        ' the 2х marks otherwise.
                                                        If Первоначальная_База.DataGridView1.Item(8, p).Value = "" Then
                                                            If ComboBox17V.Text = "3-фазное" Then
                                                                octmp.Items.Add("TELREVAN-4 4х16")
                                                                octmp.Items.Add("TELREVAN-4 4х25")
                                                                octmp.Items.Add("TELREVAN-4 4х35")
                                                            Else
                                                                octmp.Items.Add("TELREVAN-4 2х16")
                                                                octmp.Items.Add("TELREVAN-4 2х25")
                                                                octmp.Items.Add("TELREVAN-4 2х35")
                                                            End If
                                                        Else
                                                            ' Column 8 holds two '^' lists separated by '#'.
                                                            ' Part 1 is used for "3-фазное" and part 0 for any
                                                            ' other ComboBox17V text. An empty part falls back
                                                            ' to the same defaults.
                                                            Dim MasVL() As String = Первоначальная_База.DataGridView1.Item(8, p).Value.ToString.Split("#")
                                                            If ComboBox17V.Text = "3-фазное" Then
                                                                If MasVL(1) = "" Then
                                                                    octmp.Items.Add("TELREVAN-4 4х16")
                                                                    octmp.Items.Add("TELREVAN-4 4х25")
                                                                    octmp.Items.Add("TELREVAN-4 4х35")
                                                                Else

                                                                    Dim masraz() As String = MasVL(1).Split("^")
                                                                    For t = 0 To masraz.Length - 1 Step 1
                                                                        For r = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1 Step 1

                                                                            ' Each allowed entry is matched against
                                                                            ' DataGridView5 columns 1, 2 and 7 joined by spaces,
                                                                            ' and the first match adds columns 1 and 2 only.
                                                                            ' Entry "AB 25 x" matching a row "AB","25","x" adds
                                                                            ' "AB 25". An entry with no match adds nothing.
                                                                            If Первоначальная_База.DataGridView5.Item(1, r).Value + " " + Первоначальная_База.DataGridView5.Item(2, r).Value + " " + Первоначальная_База.DataGridView5.Item(7, r).Value = masraz(t) Then
                                                                                octmp.Items.Add(Первоначальная_База.DataGridView5.Item(1, r).Value + " " + Первоначальная_База.DataGridView5.Item(2, r).Value)
                                                                                Exit For
                                                                            End If
                                                                        Next
                                                                    Next
                                                                End If
                                                            Else
                                                                If MasVL(0) = "" Then
                                                                    octmp.Items.Add("TELREVAN-4 2х16")
                                                                    octmp.Items.Add("TELREVAN-4 2х25")
                                                                    octmp.Items.Add("TELREVAN-4 2х35")
                                                                Else

                                                                    Dim masraz() As String = MasVL(0).Split("^")
                                                                    For t = 0 To masraz.Length - 1 Step 1
                                                                        For r = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1 Step 1

                                                                            If Первоначальная_База.DataGridView5.Item(1, r).Value + " " + Первоначальная_База.DataGridView5.Item(2, r).Value + " " + Первоначальная_База.DataGridView5.Item(7, r).Value = masraz(t) Then
                                                                                octmp.Items.Add(Первоначальная_База.DataGridView5.Item(1, r).Value + " " + Первоначальная_База.DataGridView5.Item(2, r).Value)
                                                                                Exit For
                                                                            End If
                                                                        Next
                                                                    Next
                                                                End If
                                                            End If
                                                        End If

                                                        ' Only the first base row with the matching line
                                                        ' type is read; later rows with the same text are
                                                        ' ignored.
                                                        Exit For
                                                    End If
                                                Next

                                                ' A mark outside the rebuilt list is still added so
                                                ' the cell can keep it, and cell (2,0) turns red
                                                ' with the tooltip "Провод не соответствует
                                                ' нагрузке!". A mark found in the list turns that
                                                ' cell white.
                                                If Not octmp.Items.Contains(oldval) Then
                                                    octmp.Items.Add(oldval)
                                                    DataGridView1.Item(2, 0).Style.BackColor = Color.Red
                                                    DataGridView1.Item(2, 0).ToolTipText = "Провод не соответствует нагрузке!"
                                                Else
                                                    DataGridView1.Item(2, 0).Style.BackColor = Color.White
                                                End If
                                                ' Putting oldval back raises CellValueChanged, which
                                                ' returns at once because koff is still 1.
                                                DataGridView1.Item(0, 0).Value = oldval
                                            Catch ex As Exception

                                            End Try
                                            koff = 0
                                        Else
                                            ' When PEREKL is not 0, the wire list is left alone
                                            ' and only Proverca may run.
                                            If ComboBox9V.Text = "Магистральная линия" Then
                                                Proverca()
                                            End If
                                        End If
                                        ' The block is refreshed once, and Exit For ends the
                                        ' catalog search after the first matching row.
                                        Form1.BlockPAM.Update()
                                        Exit For

                                    End If
                                Next
                            End If
                        End If

                        'ВВОДЫ...........................................................................................................
                        'ВВОДЫ____________________________ВВОДЫ_______________ВВОДЫ_________________ВВОДЫ
                        'ВВОДЫ____________________________ВВОДЫ_______________ВВОДЫ_________________ВВОДЫ
                        If Form1.koffBL = 50 Then
                            If ComboBox4V.Text = Nothing Then
                                ' For koffBL 50, the layer "Блок_атрибут" is unlocked while
                                ' attributes are written. It is locked again after the Try whether
                                ' or not a step failed.
                                Form1.Activdoc.Layers.item("Блок_атрибут").Lock = False


                                Try
                                    If Form1.PEREKL = 0 Then
                                        Form1.VINOSKAPROVOD = DataGridView1.Item(0, 0).Value
                                        Form1.VINOSKAPROVODполная = DataGridView1.Item(0, 0).Value
                                    Else
                                        If Label1000.Text = "Провод ВЛН:" Then
                                            Form1.VINOSKA100(DataGridView1, ComboBox3V.Text, 1)
                                        Else

                                            Form1.VINOSKA100(DataGridView1, ComboBox3V.Text, 0)
                                        End If
                                    End If

                                    masBLOCK2023(Form1.kolBLOK, 4) = Form1.VINOSKAPROVOD
                                    masBLOCK2023(Form1.kolBLOK, 5) = Form1.VINOSKAPROVODполная
                                    ' SOHRAN2023 saves the block's masBLOCK2023 row, including the
                                    ' new columns 4 and 5, before the same short wire text goes
                                    ' into attributes 7, 2 and 3.
                                    SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)
                                    Form1.varAttributesBlPAM(7).TextString = Form1.VINOSKAPROVOD
                                    Form1.varAttributesBlPAM(2).TextString = Form1.VINOSKAPROVOD
                                    Form1.varAttributesBlPAM(3).TextString = Form1.VINOSKAPROVOD
                                    ' The FunDLINA2023 length step runs only when column 26
                                    ' contains "(выноска)".
                                    If masBLOCK2023(Form1.kolBLOK, 26).Contains("(выноска)") = True Then
                                        Form1.FunDLINA2023(Form1.vardynamicblockpropertiesBlPAM, Form1.varAttributesBlPAM)
                                    End If
                                Catch ex As Exception

                                End Try

                                Form1.Activdoc.Layers.item("Блок_атрибут").Lock = True
                                ' Proverca and the refresh follow, as in the koffBL 5 case, after
                                ' the layer is locked again.
                                Proverca()
                                Form1.BlockPAM.Update()

                            Else
                                For n = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1 Step 1
                                    If Первоначальная_База.DataGridView3.Item(11, n).Value = ComboBox3V.Text AndAlso Первоначальная_База.DataGridView3.Item(1, n).Value = ComboBox4V.Text Then

                                        Dim reg_poisk As Integer = 0


                                        ' Here column 32 equal to "Основная трасса" selects the
                                        ' main path. Every other value takes the rope path in the
                                        ' Else.
                                        If masBLOCK2023(Form1.kolBLOK, 32) = "Основная трасса" Then
                                            ' koff is raised while the first row's mark is copied
                                            ' down, so the handler does not re-enter.
                                            koff = 1
                                            Try
                                                If stroka2 = 0 Then
                                                    For k = 1 To DataGridView1.Rows.Count - 1 Step 1
                                                        DataGridView1.Item(0, k).Value = DataGridView1.Item(0, 0).Value
                                                    Next
                                                End If

                                            Catch ex As Exception

                                            End Try
                                            koff = 0

                                            'СОХРАНЯЕМ ДАННЫЕ
                                            Try
                                                ' The specification key is built as in the koffBL 5
                                                ' path. No attribute is written here; the row is
                                                ' saved by SOHRAN2023 in the wire-label step further
                                                ' down.
                                                Dim specmarka As String = ""
                                                Dim masSPEC() As String = Первоначальная_База.DataGridView3.Item(12, n).Value.ToString.Split("^")
                                                Dim masColich() As String = Первоначальная_База.DataGridView3.Item(4, n).Value.ToString.Split("^")
                                                Dim masVES() As String = Первоначальная_База.DataGridView3.Item(5, n).Value.ToString.Split("^")
                                                'СОХРАНЯЕМ ДАННЫЕ
                                                specmarka = masColich(0) & "*" & masVES(0) & "*шт.*" & masSPEC(0)
                                                Dim oboz_provoda As String = ""
                                                Dim oboz_osoba_komm As String = ""
                                                For h = 0 To DataGridView1.RowCount - 1 Step 1
                                                    oboz_provoda = oboz_provoda + DataGridView1.Item(0, h).Value + ";"
                                                Next
                                                If oboz_provoda.EndsWith(";") Then
                                                    oboz_provoda = oboz_provoda.Remove(oboz_provoda.Length - 1, 1)
                                                End If
                                                Dim oboz_mont As String = ""
                                                ' The same rule applies: items 4 and 5 are read only
                                                ' when present.
                                                If masSPEC.Length > 5 Then
                                                    If masSPEC(5) <> "" Then
                                                        oboz_mont = "*" & masSPEC(5)
                                                    End If
                                                End If
                                                SPEC(specmarka, oboz_provoda, oboz_osoba_komm, oboz_mont)
                                                ' The test against column 7 sets reg_poisk before
                                                ' column 7 is overwritten a few steps below.
                                                If masBLOCK2023(Form1.kolBLOK, 7) <> specmarka Then
                                                    reg_poisk = 1
                                                End If
                                                Form1.svoistva(29) = ""
                                                If masSPEC.Length > 4 Then
                                                    If (masSPEC(4)) <> "" Then
                                                        Form1.svoistva(29) = (masSPEC(4))
                                                    End If
                                                End If
                                                ' Columns 7, 19 and 18 take the new key, the
                                                ' mounting text and item 4 of column 12.
                                                masBLOCK2023(Form1.kolBLOK, 7) = specmarka
                                                masBLOCK2023(Form1.kolBLOK, 19) = oboz_mont
                                                masBLOCK2023(Form1.kolBLOK, 18) = Form1.svoistva(29)
                                            Catch ex As Exception

                                            End Try
                                            'ЗАЩИТНЫЕ ТРУБЫ________________________________________________________________________
                                            Try
                                                ' Pipe items for the edited row are rebuilt as in
                                                ' the koffBL 5 main path, and the result is kept
                                                ' only in column 16.
                                                Form1.svoistva(15) = masBLOCK2023(Form1.kolBLOK, 16)
                                                If Form1.svoistva(15) <> "" And Form1.svoistva(15) <> "0" Then
                                                    Dim obshstat As String = ""
                                                    Dim masTRUB() As String = Form1.svoistva(15).Split("^")
                                                    For j = 0 To masTRUB.Length - 1

                                                        Dim masTRUB2() As String = masTRUB(j).Split("*")
                                                        Dim massTRUB() As String = masTRUB2(0).Split(";")
                                                        If massTRUB(1) = CStr(e.RowIndex + 1) Then

                                                            Dim BufstatF As String = Первоначальная_База.DataGridView3.Item(16, n).Value + Первоначальная_База.DataGridView3.Item(24, n).Value

                                                            Dim massSTAT() As String = BufstatF.Split("^")
                                                            For k = 0 To massSTAT.Length - 1
                                                                Dim mastab() As String = massSTAT(k).Split("*")
                                                                If massTRUB(0) = mastab(0) Then
                                                                    massSTAT(k) = mastab(0) & ";" & massTRUB(1) & "*" & massSTAT(k).Remove(0, massSTAT(k).IndexOf("*") + 1)
                                                                    Dim oboz_provoda As String = DataGridView1.Item(0, e.RowIndex).Value
                                                                    Dim oboz_osoba_komm As String = ""
                                                                    SPECdop(massSTAT(k), oboz_provoda, oboz_osoba_komm)
                                                                    If obshstat = "" Then
                                                                        obshstat = massSTAT(k)
                                                                    Else
                                                                        obshstat = obshstat & "^" & massSTAT(k)
                                                                    End If
                                                                    Exit For
                                                                End If
                                                            Next

                                                        Else
                                                            If obshstat = "" Then
                                                                obshstat = masTRUB(j)

                                                            Else
                                                                obshstat = obshstat & "^" & masTRUB(j)

                                                            End If

                                                        End If
                                                    Next
                                                    If Form1.svoistva(15) <> obshstat Then
                                                        reg_poisk = 1
                                                    End If

                                                    masBLOCK2023(Form1.kolBLOK, 16) = obshstat
                                                End If
                                            Catch ex As Exception
                                            End Try
                                            'stoiki___________
                                            Try
                                                ' Each linked block is read into masBLOCK2023 row
                                                ' 200, changed there and saved back with SOHRAN2023,
                                                ' instead of being changed through its attributes.
                                                If Spisotv <> "0" And Spisotv <> "" Then
                                                    Dim reg As Integer = 0
                                                    Dim N1 As Integer = 1

                                                    Dim mSpisotv() As String = Spisotv.Split("^")
                                                    Dim Spisotv1 As String = ""
                                                    For i = 0 To mSpisotv.Length - 1
                                                        Try
                                                            Dim ObjBlock1 As Object = Form1.Activdoc.HandleToObject(mSpisotv(i))

                                                            Try
                                                                ' InfoBLOCK2023 is given the linked block and row
                                                                ' 200. If it throws, the error is ignored and row
                                                                ' 200 is read with whatever it already held.
                                                                InfoBLOCK2023(ObjBlock1, 200)
                                                            Catch ex As Exception

                                                            End Try

                                                            ' An empty column 8 in row 200 skips the block. It
                                                            ' is neither saved nor kept, so its handle drops out
                                                            ' of Spisotv.
                                                            If masBLOCK2023(200, 8) <> "" Then

                                                                ' Column 32 "Абонентское ответвление" takes the
                                                                ' single-entry path on column 40, with the joined
                                                                ' marks stored in column 37 and the branch name read
                                                                ' from column 4.
                                                                If masBLOCK2023(200, 32) = "Абонентское ответвление" Then
                                                                    Dim oboz_osoba_komm As String = ""
                                                                    For k = 0 To DataGridView1.RowCount - 1 Step 1
                                                                        If k = 0 Then
                                                                            oboz_osoba_komm = DataGridView1.Item(0, k).Value
                                                                        Else

                                                                            oboz_osoba_komm = oboz_osoba_komm + "; " + DataGridView1.Item(0, k).Value

                                                                        End If
                                                                    Next
                                                                    If oboz_osoba_komm = "" Then
                                                                        oboz_osoba_komm = "0"
                                                                    End If
                                                                    ' The "; "-joined marks, or "0" for an all-empty
                                                                    ' grid, replace column 37 of row 200 even when
                                                                    ' column 40 is empty.
                                                                    masBLOCK2023(200, 37) = oboz_osoba_komm

                                                                    Dim podpis As String = masBLOCK2023(200, 40)
                                                                    Try
                                                                        If podpis <> "" And podpis <> "0" Then
                                                                            '   TELREVAN-4 4х16
                                                                            Dim masSPEC() As String = podpis.Split("*")
                                                                            Dim specmarka() As String = Первоначальная_База.DataGridView3.Item(12, n).Value.ToString.Split("^")
                                                                            Dim massPODST() As String = masSPEC(1).Split(";")
                                                                            ' nomerodstrok is the zero-based grid row of the
                                                                            ' entry: a row part of "2" gives 1, which picks the
                                                                            ' second mark of the joined list.
                                                                            Dim nomerodstrok As Integer = CInt(massPODST(1)) - 1
                                                                            Dim zamenspec As String = ""

                                                                            '1ф,3м,3ф
                                                                            If masSPEC(0) = "3ф" Then
                                                                                zamenspec = specmarka(2)
                                                                            Else
                                                                                zamenspec = specmarka(1)
                                                                            End If
                                                                            Dim zamenspecOBRAB As String = ""
                                                                            ' On this path the branch name for SPECotv comes
                                                                            ' from column 4 of row 200 instead of from attribute
                                                                            ' 0.
                                                                            Dim oboz_otv As String = masBLOCK2023(200, 4)
                                                                            Dim masoboz() As String = oboz_osoba_komm.Split(";")
                                                                            If masoboz(nomerodstrok).StartsWith(" ") Then
                                                                                masoboz(nomerodstrok) = masoboz(nomerodstrok).Remove(0, 1)
                                                                            End If
                                                                            zamenspecOBRAB = masoboz(nomerodstrok)

                                                                            Dim masstr() As String = masSPEC(1).Split(";")
                                                                            masSPEC(1) = masstr(0) & ";" & nomerodstrok + 1
                                                                            zamenspec = masSPEC(0) & "*" & masSPEC(1) & "*" & masSPEC(2) & "*" & zamenspec

                                                                            SPECotv(zamenspec, zamenspecOBRAB, oboz_otv)
                                                                            ' The rebuilt entry replaces column 40 of row 200
                                                                            ' and reaches the block only through SOHRAN2023
                                                                            ' below.
                                                                            masBLOCK2023(200, 40) = zamenspec

                                                                        End If
                                                                    Catch ex As Exception
                                                                    End Try
                                                                End If
                                                                ' Column 32 "Магистральное ответвление" takes the
                                                                ' multi-entry path. Both tests run, so a value
                                                                ' matching neither leaves the row as it was read,
                                                                ' and it is saved back unchanged.
                                                                If masBLOCK2023(200, 32) = "Магистральное ответвление" Then
                                                                    Dim oboz_osoba_komm As String = ""
                                                                    For k = 0 To DataGridView1.RowCount - 1 Step 1
                                                                        If k = 0 Then
                                                                            oboz_osoba_komm = DataGridView1.Item(0, k).Value
                                                                        Else

                                                                            oboz_osoba_komm = oboz_osoba_komm + "; " + DataGridView1.Item(0, k).Value

                                                                        End If
                                                                    Next
                                                                    If oboz_osoba_komm = "" Then
                                                                        oboz_osoba_komm = "0"
                                                                    End If
                                                                    masBLOCK2023(200, 37) = oboz_osoba_komm

                                                                    Dim podpis As String = masBLOCK2023(200, 40)
                                                                    If podpis <> "" And podpis <> "0" Then
                                                                        Dim masSPEC() As String = podpis.Split("^")
                                                                        For j = 0 To masSPEC.Length - 1
                                                                            Dim masSPECSEG() As String = masSPEC(j).Split("*")
                                                                            Dim masNOMERstr() As String = masSPECSEG(1).Split(";")
                                                                            If CStr(e.RowIndex + 1) = masNOMERstr(1) Then
                                                                                Dim specmarka() As String = Первоначальная_База.DataGridView3.Item(12, n).Value.ToString.Split("^")
                                                                                Dim zamenspec As String = ""
                                                                                Dim masshet As Integer = 0
                                                                                zamenspec = specmarka(3)
                                                                                Dim oboz_otv As String = DataGridView1.Item(0, CInt(masNOMERstr(1)) - 1).Value
                                                                                ' The conductor list comes from column 5 of row 200
                                                                                ' instead of from OBRVIN. Item j is taken with its
                                                                                ' leading space trimmed.
                                                                                Dim oboz_conductor As String = masBLOCK2023(200, 5)

                                                                                Dim masMAR() As String = oboz_conductor.Split(";")
                                                                                If masMAR(j).StartsWith(" ") Then
                                                                                    masMAR(j) = masMAR(j).Remove(0, 1)
                                                                                End If
                                                                                oboz_conductor = masMAR(j)
                                                                                zamenspec = masSPECSEG(0) & "*" & masSPECSEG(1) & "*" & masSPECSEG(2) & "*" & zamenspec

                                                                                SPECmag(zamenspec, oboz_otv, oboz_conductor)
                                                                                masSPEC(j) = zamenspec
                                                                            End If
                                                                        Next
                                                                        Dim mastext As String = ""
                                                                        For j = 0 To masSPEC.Length - 1
                                                                            If j = 0 Then
                                                                                mastext = masSPEC(j)
                                                                            Else
                                                                                mastext = mastext & "^" & masSPEC(j)
                                                                            End If
                                                                        Next
                                                                        masBLOCK2023(200, 40) = mastext

                                                                    End If

                                                                End If

                                                                ' SOHRAN2023 writes row 200 back to the linked
                                                                ' block, and the handle is kept in Spisotv1.
                                                                SOHRAN2023(ObjBlock1, 200)
                                                                If Spisotv1 = "" Then
                                                                    Spisotv1 = mSpisotv(i)
                                                                Else
                                                                    Spisotv1 = Spisotv1 & "^" & mSpisotv(i)
                                                                End If

                                                            End If
                                                        Catch ex As Exception
                                                        End Try
                                                    Next
                                                    ' A shortened handle list goes to column 23 of the
                                                    ' current block instead of into extended data.
                                                    If Spisotv1 <> Spisotv Then
                                                        Spisotv = Spisotv1
                                                        masBLOCK2023(Form1.kolBLOK, 23) = Spisotv
                                                    End If

                                                End If
                                            Catch ex As Exception

                                            End Try
                                        Else
                                            'ТРало

                                            Try
                                                ' The rope rebuild works as in the koffBL 5 rope
                                                ' path, with the result kept only in column 40.
                                                Form1.svoistva(12) = masBLOCK2023(Form1.kolBLOK, 40)

                                                If Form1.svoistva(12) <> "" And Form1.svoistva(12) <> "0" Then
                                                    Dim exist As String = Form1.svoistva(12)
                                                    Dim masTros() As String = Form1.svoistva(12).Split("^")
                                                    Form1.svoistva(12) = ""
                                                    For j = 0 To masTros.Length - 1

                                                        Dim btr As String = ""
                                                        Dim masTros2() As String = masTros(j).Split("*")
                                                        Dim massTros() As String = masTros2(1).Split(";")
                                                        Dim spectros() As String = Первоначальная_База.DataGridView3.Item(12, n).Value.ToString.Split("^")
                                                        Dim bufspectros As String = ""
                                                        Dim ThreeOMode As Integer = 0
                                                        If masTros(j).StartsWith("1ф") Then
                                                            bufspectros = spectros(1)
                                                            ThreeOMode = 0
                                                        End If
                                                        If masTros(j).StartsWith("3ф") Then
                                                            bufspectros = spectros(2)
                                                            ThreeOMode = 0
                                                        End If
                                                        If masTros(j).StartsWith("3м") Then
                                                            bufspectros = spectros(3)
                                                            ThreeOMode = 1
                                                        End If
                                                        Dim PodstTek As String = ""
                                                        Form1.svoistva(18) = masBLOCK2023(Form1.kolBLOK, 37)
                                                        Dim massopros() As String = Form1.svoistva(18).Split(";")
                                                        If massopros(CInt(massTros(1)) - 1).StartsWith(" ") Then
                                                            massopros(CInt(massTros(1)) - 1) = massopros(CInt(massTros(1)) - 1).Remove(0, 1)
                                                        End If
                                                        PodstTek = massopros(CInt(massTros(1)) - 1)

                                                        Dim masTros1 As String = DataGridView1.Item(0, e.RowIndex).Value

                                                        bufspectros = masTros2(0) & "*" & masTros2(1) & "*" & masTros2(2) & "*" & bufspectros
                                                        ' As before, the item whose position equals the
                                                        ' edited row index, or every item when the grid has
                                                        ' one row, is rebuilt and passed to SPECotv or
                                                        ' SPECmag.
                                                        If j = e.RowIndex Or DataGridView1.RowCount = 1 Then
                                                            If ThreeOMode = 0 Then
                                                                SPECotv(bufspectros, PodstTek, masTros1)
                                                            Else
                                                                SPECmag(bufspectros, PodstTek, masTros1)
                                                            End If
                                                            btr = bufspectros
                                                        Else
                                                            btr = masTros(j)

                                                        End If


                                                        If Form1.svoistva(12) = "" Then
                                                            Form1.svoistva(12) = btr
                                                        Else
                                                            Form1.svoistva(12) = Form1.svoistva(12) & "^" & btr
                                                        End If

                                                    Next

                                                    If Form1.svoistva(12) <> exist Then
                                                        reg_poisk = 1
                                                    End If
                                                    ' The rebuilt rope list is stored in column 40
                                                    ' whether or not it changed; reg_poisk has already
                                                    ' recorded any change.
                                                    masBLOCK2023(Form1.kolBLOK, 40) = Form1.svoistva(12)
                                                End If
                                            Catch ex As Exception

                                            End Try

                                            'защитные трубы
                                            Try
                                                ' Every pipe item is rebuilt as in the koffBL 5 rope
                                                ' path, and the result is kept in column 16.
                                                Form1.svoistva(15) = masBLOCK2023(Form1.kolBLOK, 16)
                                                If Form1.svoistva(15) <> "" And Form1.svoistva(15) <> "0" Then
                                                    Dim obshstat As String = ""
                                                    Dim masTRUB() As String = Form1.svoistva(15).Split("^")
                                                    For j = 0 To masTRUB.Length - 1

                                                        Dim masTRUB2() As String = masTRUB(j).Split("*")
                                                        Dim massTRUB() As String = masTRUB2(0).Split(";")
                                                        Dim BufstatF As String = Первоначальная_База.DataGridView3.Item(16, n).Value + Первоначальная_База.DataGridView3.Item(24, n).Value

                                                        Dim massSTAT() As String = BufstatF.Split("^")
                                                        For k = 0 To massSTAT.Length - 1
                                                            Dim mastab() As String = massSTAT(k).Split("*")
                                                            If massTRUB(0) = mastab(0) Then
                                                                massSTAT(k) = mastab(0) & ";" & massTRUB(1) & "*" & massSTAT(k).Remove(0, massSTAT(k).IndexOf("*") + 1)
                                                                Dim oboz_provoda As String = DataGridView1.Item(0, e.RowIndex).Value
                                                                Dim oboz_osoba_komm As String = ""
                                                                SPECdop(massSTAT(k), oboz_provoda, oboz_osoba_komm)
                                                                If obshstat = "" Then
                                                                    obshstat = massSTAT(k)
                                                                Else
                                                                    obshstat = obshstat & "^" & massSTAT(k)
                                                                End If
                                                                Exit For
                                                            End If
                                                        Next

                                                    Next
                                                    If Form1.svoistva(15) <> obshstat Then
                                                        reg_poisk = 1
                                                    End If

                                                    masBLOCK2023(Form1.kolBLOK, 16) = obshstat
                                                End If
                                            Catch ex As Exception
                                            End Try
                                        End If

                                        'Если ввели изменения в основной стволовой
                                        Try

                                            ' A changed specification, pipe or rope list raises
                                            ' the same note as in the koffBL 5 path.
                                            If reg_poisk = 1 Then
                                                NI.Text = My.Application.Info.Title
                                                NI.BalloonTipTitle = "Примечание:"
                                                NI.BalloonTipIcon = ToolTipIcon.Info
                                                NI.Icon = Me.Icon
                                                NI.BalloonTipText = "Спецификация опоры изменилась!!!"
                                                NI.Visible = True
                                                NI.ShowBalloonTip(2)
                                            End If
                                        Catch ex As Exception

                                        End Try


                                        Try
                                            'Если ввели изменения в ТРом. меняем значения ТРОСОВ в спецификациях участков
                                            If Form1.svoistva(12) <> "" And Form1.svoistva(12) <> "0" Then

                                                ' The first rope item with a known phase prefix
                                                ' fills columns 14 and 15 only. No attribute is
                                                ' written here.
                                                Dim masTros() As String = Form1.svoistva(12).Split("^")
                                                For j = 0 To masTros.Length - 1
                                                    Dim masprovtros() As String = masTros(j).ToString.Split("*")
                                                    If masprovtros(0) = "1ф" Or masprovtros(0) = "3ф" Or masprovtros(0) = "3м" Then
                                                        masBLOCK2023(Form1.kolBLOK, 14) = masprovtros(1)
                                                        masBLOCK2023(Form1.kolBLOK, 15) = masprovtros(2)

                                                        Exit For
                                                    End If
                                                Next

                                            End If
                                        Catch ex As Exception

                                        End Try

                                        ' The layer "Блок_атрибут" is unlocked for the wire-label
                                        ' writes and locked again after them.
                                        Form1.Activdoc.Layers.item("Блок_атрибут").Lock = False

                                        Try
                                            If Form1.PEREKL = 0 Then
                                                Form1.VINOSKAPROVOD = DataGridView1.Item(0, 0).Value
                                                Form1.VINOSKAPROVODполная = DataGridView1.Item(0, 0).Value
                                            Else
                                                If Label1000.Text = "Провод ВЛН:" Then
                                                    Form1.VINOSKA100(DataGridView1, ComboBox3V.Text, 1)
                                                Else

                                                    Form1.VINOSKA100(DataGridView1, ComboBox3V.Text, 0)
                                                End If
                                            End If

                                            masBLOCK2023(Form1.kolBLOK, 4) = Form1.VINOSKAPROVOD
                                            masBLOCK2023(Form1.kolBLOK, 5) = Form1.VINOSKAPROVODполная
                                            ' SOHRAN2023 saves every column changed above. Then
                                            ' attributes 7, 2 and 3 receive the short wire text.
                                            SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)
                                            Form1.varAttributesBlPAM(7).TextString = Form1.VINOSKAPROVOD
                                            Form1.varAttributesBlPAM(2).TextString = Form1.VINOSKAPROVOD
                                            Form1.varAttributesBlPAM(3).TextString = Form1.VINOSKAPROVOD
                                            ' The length is recalculated when Button100 shows
                                            ' "ВКЛ", not by the column 26 test used when no
                                            ' support mark is chosen.
                                            If Button100.Text = "ВКЛ" Then
                                                Form1.FunDLINA2023(Form1.vardynamicblockpropertiesBlPAM, Form1.varAttributesBlPAM)
                                            End If
                                        Catch ex As Exception

                                        End Try

                                        ' The layer is locked again even when the Try above failed
                                        ' part way.
                                        Form1.Activdoc.Layers.item("Блок_атрибут").Lock = True

                                        ' The first row's wire list is rebuilt as in the koffBL 5
                                        ' path, with koff guarding the cell writes.
                                        If Form1.PEREKL = 0 Then


                                            koff = 1
                                            Try
                                                Dim oldval As String = DataGridView1.Item(0, 0).Value
                                                Dim octmp As DataGridViewComboBoxCell = DataGridView1.Item(0, 0)
                                                DataGridView1.Item(0, 0).Value = Nothing
                                                octmp.Items.Clear()

                                                For p = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1 Step 1
                                                    If Первоначальная_База.DataGridView1.Item(1, p).Value = ComboBox3V.Text Then
                                                        If Первоначальная_База.DataGridView1.Item(8, p).Value = "" Then
                                                            If ComboBox17V.Text = "3-фазное" Then
                                                                octmp.Items.Add("TELREVAN-4 4х16")
                                                                octmp.Items.Add("TELREVAN-4 4х25")
                                                                octmp.Items.Add("TELREVAN-4 4х35")
                                                            Else
                                                                octmp.Items.Add("TELREVAN-4 2х16")
                                                                octmp.Items.Add("TELREVAN-4 2х25")
                                                                octmp.Items.Add("TELREVAN-4 2х35")
                                                            End If
                                                        Else
                                                            Dim MasVL() As String = Первоначальная_База.DataGridView1.Item(8, p).Value.ToString.Split("#")
                                                            If ComboBox17V.Text = "3-фазное" Then
                                                                If MasVL(1) = "" Then
                                                                    octmp.Items.Add("TELREVAN-4 4х16")
                                                                    octmp.Items.Add("TELREVAN-4 4х25")
                                                                    octmp.Items.Add("TELREVAN-4 4х35")
                                                                Else

                                                                    Dim masraz() As String = MasVL(1).Split("^")
                                                                    For t = 0 To masraz.Length - 1 Step 1
                                                                        For r = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1 Step 1

                                                                            If Первоначальная_База.DataGridView5.Item(1, r).Value + " " + Первоначальная_База.DataGridView5.Item(2, r).Value + " " + Первоначальная_База.DataGridView5.Item(7, r).Value = masraz(t) Then
                                                                                octmp.Items.Add(Первоначальная_База.DataGridView5.Item(1, r).Value + " " + Первоначальная_База.DataGridView5.Item(2, r).Value)
                                                                                Exit For
                                                                            End If
                                                                        Next
                                                                    Next
                                                                End If
                                                            Else
                                                                If MasVL(0) = "" Then
                                                                    octmp.Items.Add("TELREVAN-4 2х16")
                                                                    octmp.Items.Add("TELREVAN-4 2х25")
                                                                    octmp.Items.Add("TELREVAN-4 2х35")
                                                                Else

                                                                    Dim masraz() As String = MasVL(0).Split("^")
                                                                    For t = 0 To masraz.Length - 1 Step 1
                                                                        For r = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1 Step 1

                                                                            If Первоначальная_База.DataGridView5.Item(1, r).Value + " " + Первоначальная_База.DataGridView5.Item(2, r).Value + " " + Первоначальная_База.DataGridView5.Item(7, r).Value = masraz(t) Then
                                                                                octmp.Items.Add(Первоначальная_База.DataGridView5.Item(1, r).Value + " " + Первоначальная_База.DataGridView5.Item(2, r).Value)
                                                                                Exit For
                                                                            End If
                                                                        Next
                                                                    Next
                                                                End If
                                                            End If
                                                        End If

                                                        Exit For
                                                    End If
                                                Next

                                                If Not octmp.Items.Contains(oldval) Then
                                                    octmp.Items.Add(oldval)
                                                    DataGridView1.Item(2, 0).Style.BackColor = Color.Red
                                                    DataGridView1.Item(2, 0).ToolTipText = "Провод не соответствует нагрузке!"
                                                Else
                                                    DataGridView1.Item(2, 0).Style.BackColor = Color.White
                                                End If
                                                DataGridView1.Item(0, 0).Value = oldval
                                            Catch ex As Exception

                                            End Try
                                            koff = 0
                                        Else
                                            If ComboBox9V.Text = "Магистральная линия" Then
                                                Proverca()
                                            End If
                                        End If

                                        ' The block is refreshed, and the search stops after the
                                        ' first matching catalog row.
                                        Form1.BlockPAM.Update()
                                        Exit For

                                    End If
                                Next
                            End If
                        End If

                    End If
                Else
                    'УЧАСТКИ

                    If stolbec2 = 1 Then
                        'ОПОРА............................................................................................ПРОВОД
                        'ОПОРА_______________________________ОПОРА__________________________________ОПОРА
                        ComboBox4V.Items.Clear()
                        ' Segment path with stolbec2 = 1: the support-mark list is built as for a
                        ' single block. The stored mark is taken from Form1.varAttributesBlPAM or
                        ' from row Form1.kolBLOK as they stand when the handler runs.
                        For n = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1 Step 1
                            If Первоначальная_База.DataGridView3.Item(11, n).Value = ComboBox3V.Text Then
                                If Label1000.Text = "Провод ВЛН:" Then
                                    If Первоначальная_База.DataGridView3.Item(3, n).Value = DataGridView1.Item(1, 0).Value Then
                                        ComboBox4V.Items.Add(Первоначальная_База.DataGridView3.Item(1, n).Value)
                                    End If
                                Else
                                    'Проверка изменения стойкости
                                    Dim st As String = ""
                                    'Проверка изменения фазности
                                    If Первоначальная_База.DataGridView3.Item(3, n).Value.ToString.Contains("+") = False Then
                                        st = Первоначальная_База.DataGridView3.Item(3, n).Value
                                    Else
                                        Dim masSTOYKA() As String = Первоначальная_База.DataGridView3.Item(3, n).Value.ToString.Split("+")
                                        st = masSTOYKA(0)
                                    End If

                                    If st = DataGridView1.RowCount Then
                                        ComboBox4V.Items.Add(Первоначальная_База.DataGridView3.Item(1, n).Value)
                                    End If

                                End If
                            End If
                        Next
                        ' oporaGRUP is read from the block currently loaded in Form1: attribute 1
                        ' after "\P" for koffBL 5, column 2 for koffBL 50.
                        Dim oporaGRUP As String = ""
                        If Form1.koffBL = 5 Then
                            Try
                                oporaGRUP = Form1.varAttributesBlPAM(1).TextString.ToString.Remove(0, Form1.varAttributesBlPAM(1).TextString.ToString.IndexOf("\P") + 2)
                            Catch ex As Exception
                            End Try
                        End If
                        If Form1.koffBL = 50 Then
                            oporaGRUP = masBLOCK2023(Form1.kolBLOK, 2)
                        End If
                        ' A red Label5V keeps the list just built. Otherwise the same filter runs
                        ' again over the catalog.
                        If Label5V.ForeColor = Color.Red Then
                        Else
                            ComboBox4V.Items.Clear()
                            For n = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1 Step 1
                                If Первоначальная_База.DataGridView3.Item(11, n).Value = ComboBox3V.Text Then
                                    If Label1000.Text = "Провод ВЛН:" Then
                                        If Первоначальная_База.DataGridView3.Item(3, n).Value = DataGridView1.Item(1, 0).Value Then
                                            ComboBox4V.Items.Add(Первоначальная_База.DataGridView3.Item(1, n).Value)
                                        End If
                                    Else
                                        'Проверка изменения стойкости
                                        Dim st As String = ""
                                        'Проверка изменения фазности
                                        If Первоначальная_База.DataGridView3.Item(3, n).Value.ToString.Contains("+") = False Then
                                            st = Первоначальная_База.DataGridView3.Item(3, n).Value
                                        Else
                                            Dim masSTOYKA() As String = Первоначальная_База.DataGridView3.Item(3, n).Value.ToString.Split("+")
                                            st = masSTOYKA(0)
                                        End If

                                        If st = DataGridView1.RowCount Then
                                            ComboBox4V.Items.Add(Первоначальная_База.DataGridView3.Item(1, n).Value)
                                        End If

                                    End If
                                End If
                            Next
                        End If
                        ' The result is the same as for a single block: a red label and a tooltip
                        ' when the mark is missing, otherwise the mark is selected.
                        If Not ComboBox4V.Items.Contains(oporaGRUP) Then
                            ToolTip1.SetToolTip(ComboBox4V, "Выберите марку опоры!!!")
                            Label6V.ForeColor = Color.Red
                        Else
                            Label6V.ForeColor = Color.Black
                            ToolTip1.SetToolTip(ComboBox4V, "")
                            ComboBox4V.Text = oporaGRUP
                        End If

                    End If
                    ' Segment recalculation: the progress bar runs from 0 to Kolvl and advances
                    ' one step for each segment.
                    If stolbec2 = 0 Then
                        ProgressBar1.Visible = True
                        ProgressBar1.Minimum = 0
                        ProgressBar1.Maximum = Kolvl
                        ProgressBar1.Value = 0
                        ProgressBar1.Step = 1
                        ' koff stays 1 through the three grid passes below and returns to 0 before
                        ' the segment loop.
                        koff = 1
                        Try
                            ' With stroka2 at 0, every row takes the first row's mark before the
                            ' "*РАЗНЫЕ*" passes run.
                            If stroka2 = 0 Then
                                For k = 1 To DataGridView1.Rows.Count - 1 Step 1
                                    DataGridView1.Item(0, k).Value = DataGridView1.Item(0, 0).Value
                                Next
                            End If

                        Catch ex As Exception

                        End Try
                        'проверим есть ли в столбце *РАЗНЫЕ*в ячейке, если есть заполняем ячейку ходовым значением
                        Try
                            ' Cells showing "*РАЗНЫЕ*" take the mark of row stroka2. With stroka2
                            ' = 1 and rows "*РАЗНЫЕ*","B", both rows become "B".
                            For k = 0 To DataGridView1.Rows.Count - 1 Step 1
                                If DataGridView1.Item(0, k).Value = "*РАЗНЫЕ*" Then
                                    DataGridView1.Item(0, k).Value = DataGridView1.Item(0, stroka2).Value
                                End If
                            Next
                        Catch ex As Exception

                        End Try
                        'удаляем фт *РАЗНЫЕ* если сменили провод
                        Try
                            ' After that pass, "*РАЗНЫЕ*" is removed from the item list of every
                            ' cell whose value is something else. Only its first occurrence in
                            ' each list is removed.
                            For k = 0 To DataGridView1.Rows.Count - 1 Step 1
                                Dim r As DataGridViewComboBoxCell
                                r = DataGridView1.Item(0, k)
                                If DataGridView1.Item(0, k).Value <> "*РАЗНЫЕ*" Then
                                    If r.Items.Contains("*РАЗНЫЕ*") Then
                                        For i = 0 To r.Items.Count - 1 Step 1
                                            If r.Items(i) = "*РАЗНЫЕ*" Then
                                                r.Items.RemoveAt(i)
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If

                            Next
                        Catch ex As Exception

                        End Try
                        ' koff returns to 0. The segment loop writes no grid cells.
                        koff = 0

                        ' For koffBL 50, the layer is unlocked once for the whole loop and locked
                        ' again after it.
                        If Form1.koffBL = 50 Then
                            Form1.Activdoc.Layers.item("Блок_атрибут").Lock = False
                        End If
                        ' v1 is the catalog row index used by the segment code below. v2 becomes 1
                        ' if any segment's specification, pipe or rope list changed, and it is
                        ' never reset inside the loop.
                        Dim v1 As Integer = 0
                        Dim v2 As Integer = 0
                        'Учасники............................................................................................Участок
                        'Участок______________________Участок..................________________________
                        Try
                            ' Each pass loads segment n's block, attributes and dynamic properties
                            ' from columns 51, 52 and 53 and its handle list from column 23. It
                            ' sets Form1.kolBLOK to n, so every masBLOCK2023(Form1.kolBLOK, …)
                            ' below refers to segment n.
                            For n = 1 To Kolvl
                                ProgressBar1.PerformStep()
                                Form1.BlockPAM = masBLOCK2023(n, 51)
                                Form1.varAttributesBlPAM = masBLOCK2023(n, 52)
                                Form1.vardynamicblockpropertiesBlPAM = masBLOCK2023(n, 53)
                                Spisotv = masBLOCK2023(n, 23)
                                Form1.kolBLOK = n
                                ' With one mark chosen, the reference row is looked up once on
                                ' segment 1 and reused for every segment. With "*РАЗНЫЕ*", each
                                ' segment uses its own type in column 3 and its own mark in column
                                ' 2. If no row matches, v1 is -1 and the segment's specification
                                ' is left as it is.
                                If (ComboBox4V.Text <> Nothing And ComboBox4V.Text <> "*РАЗНЫЕ*" And n = 1) Or ComboBox4V.Text = "*РАЗНЫЕ*" Then
                                    v1 = -1
                                    For k = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1 Step 1
                                        If Первоначальная_База.DataGridView3.Item(11, k).Value = masBLOCK2023(n, 3) AndAlso Первоначальная_База.DataGridView3.Item(1, k).Value = masBLOCK2023(n, 2) Then
                                            v1 = k
                                            Exit For
                                        End If
                                    Next
                                End If


                                ' Columns 54 and 55 of segment n go into Form1.marcaOPOR and
                                ' Form1.zavodOPOR before the segment is processed.
                                Form1.marcaOPOR = masBLOCK2023(Form1.kolBLOK, 54)
                                Form1.zavodOPOR = masBLOCK2023(Form1.kolBLOK, 55)
                                ' koffBL 5 segments are updated through their attributes, as in
                                ' the single-block path.
                                If Form1.koffBL = 5 Then
                                    If ComboBox4V.Text = Nothing Then
                                        Try
                                            ' VINOSKA100 runs only for the first segment, with no
                                            ' PEREKL test on this path. Later segments reuse
                                            ' whatever Form1.VINOSKAPROVOD and VINOSKAPROVODполная
                                            ' hold.
                                            If n = 1 Then


                                                If Label1000.Text = "Провод ВЛН:" Then
                                                    Form1.VINOSKA100(DataGridView1, ComboBox3V.Text, 1)
                                                Else

                                                    Form1.VINOSKA100(DataGridView1, ComboBox3V.Text, 0)
                                                End If
                                            End If

                                            masBLOCK2023(Form1.kolBLOK, 4) = Form1.VINOSKAPROVOD
                                            masBLOCK2023(Form1.kolBLOK, 5) = Form1.VINOSKAPROVODполная

                                            Form1.varAttributesBlPAM(0).TextString = Form1.VINOSKAPROVOD
                                            If Label1000.Text <> "Кабельное освещение:" Then

                                                Form1.FunDLINA(Form1.vardynamicblockpropertiesBlPAM, Form1.varAttributesBlPAM)
                                            End If

                                        Catch ex As Exception
                                        End Try
                                    Else
                                        '   ВКЛ И ОПРЕД РЕГИСТР НАЙДЕННОЙ ОПОРЫ
                                        Form1.svoistva(17) = Form1.vardynamicblockpropertiesBlPAM(23).value

                                        If v1 >= 0 Then
                                        ' Dynamic property 23 of segment n chooses between the
                                        ' main path and the rope path, as for a single block.
                                        ' Catalog row v1 is used instead of a loop match.
                                        If Form1.svoistva(17) <> "3. Ответвление" And
                                            Form1.svoistva(17) <> "6. Ответвление (без выноски провода)" Then

                                            Try
                                                Dim specmarka As String = ""
                                                ' The key is built from columns 4, 5 and 12 of row
                                                ' v1. With a single mark, all segments therefore get
                                                ' the same key.
                                                Dim masSPEC() As String = Первоначальная_База.DataGridView3.Item(12, v1).Value.ToString.Split("^")
                                                Dim masColich() As String = Первоначальная_База.DataGridView3.Item(4, v1).Value.ToString.Split("^")
                                                Dim masVES() As String = Первоначальная_База.DataGridView3.Item(5, v1).Value.ToString.Split("^")
                                                'СОХРАНЯЕМ ДАННЫЕ
                                                specmarka = masColich(0) & "*" & masVES(0) & "*шт.*" & masSPEC(0)
                                                Dim oboz_provoda As String = ""
                                                Dim oboz_osoba_komm As String = ""
                                                For h = 0 To DataGridView1.RowCount - 1 Step 1
                                                    oboz_provoda = oboz_provoda + DataGridView1.Item(0, h).Value + ";"
                                                Next
                                                If oboz_provoda.EndsWith(";") Then
                                                    oboz_provoda = oboz_provoda.Remove(oboz_provoda.Length - 1, 1)
                                                End If
                                                Dim oboz_mont As String = ""
                                                If masSPEC.Length > 5 Then
                                                    If masSPEC(5) <> "" Then
                                                        oboz_mont = "*" & masSPEC(5)
                                                    End If
                                                End If
                                                SPEC(specmarka, oboz_provoda, oboz_osoba_komm, oboz_mont)
                                                If masBLOCK2023(Form1.kolBLOK, 7) <> specmarka Then
                                                    ' The change is collected in v2 across all segments
                                                    ' rather than per block.
                                                    v2 = 1
                                                End If
                                                Form1.svoistva(29) = ""
                                                If masSPEC.Length > 4 Then
                                                    If (masSPEC(4)) <> "" Then
                                                        Form1.svoistva(29) = (masSPEC(4))
                                                    End If
                                                End If
                                                Form1.varAttributesBlPAM(7).TextString = specmarka
                                                Form1.varAttributesBlPAM(17).TextString = oboz_mont
                                                Form1.varAttributesBlPAM(16).TextString = Form1.svoistva(29)

                                                masBLOCK2023(Form1.kolBLOK, 7) = specmarka
                                                masBLOCK2023(Form1.kolBLOK, 19) = oboz_mont
                                                masBLOCK2023(Form1.kolBLOK, 18) = Form1.svoistva(29)
                                            Catch ex As Exception

                                            End Try
                                            'ЗАЩИТНЫЕ ТРУБЫ________________________________________________________________________
                                            Try
                                                Form1.svoistva(15) = masBLOCK2023(Form1.kolBLOK, 16)
                                                If Form1.svoistva(15) <> "" And Form1.svoistva(15) <> "0" Then
                                                    Dim obshstat As String = ""
                                                    Dim masTRUB() As String = Form1.svoistva(15).Split("^")
                                                    For j = 0 To masTRUB.Length - 1

                                                        Dim masTRUB2() As String = masTRUB(j).Split("*")
                                                        Dim massTRUB() As String = masTRUB2(0).Split(";")
                                                        ' The edited row number e.RowIndex + 1 is applied to
                                                        ' each segment's pipe list in turn.
                                                        If massTRUB(1) = CStr(e.RowIndex + 1) Then

                                                            Dim BufstatF As String = Первоначальная_База.DataGridView3.Item(16, v1).Value + Первоначальная_База.DataGridView3.Item(24, v1).Value

                                                            Dim massSTAT() As String = BufstatF.Split("^")
                                                            For k = 0 To massSTAT.Length - 1
                                                                Dim mastab() As String = massSTAT(k).Split("*")
                                                                If massTRUB(0) = mastab(0) Then
                                                                    massSTAT(k) = mastab(0) & ";" & massTRUB(1) & "*" & massSTAT(k).Remove(0, massSTAT(k).IndexOf("*") + 1)
                                                                    Dim oboz_provoda As String = DataGridView1.Item(0, e.RowIndex).Value
                                                                    Dim oboz_osoba_komm As String = ""
                                                                    SPECdop(massSTAT(k), oboz_provoda, oboz_osoba_komm)
                                                                    If obshstat = "" Then
                                                                        obshstat = massSTAT(k)
                                                                    Else
                                                                        obshstat = obshstat & "^" & massSTAT(k)
                                                                    End If
                                                                    Exit For
                                                                End If
                                                            Next

                                                        Else
                                                            If obshstat = "" Then
                                                                obshstat = masTRUB(j)

                                                            Else
                                                                obshstat = obshstat & "^" & masTRUB(j)

                                                            End If

                                                        End If
                                                    Next
                                                    If Form1.svoistva(15) <> obshstat Then
                                                        v2 = 1
                                                    End If
                                                    Form1.varAttributesBlPAM(9).TextString = obshstat
                                                    masBLOCK2023(Form1.kolBLOK, 16) = obshstat
                                                End If
                                            Catch ex As Exception
                                            End Try
                                            'stoiki___________
                                            Try
                                                ' Linked blocks of segment n are processed as for a
                                                ' single block, with row v1 of the catalog. A
                                                ' shortened list is written into segment n's
                                                ' extended data.
                                                If Spisotv <> "0" And Spisotv <> "" Then
                                                    Dim reg As Integer = 0
                                                    Dim N1 As Integer = 1

                                                    Dim mSpisotv() As String = Spisotv.Split("^")
                                                    Dim Spisotv1 As String = ""
                                                    For i = 0 To mSpisotv.Length - 1
                                                        Try
                                                            Dim ObjBlock1 As Object = Form1.Activdoc.HandleToObject(mSpisotv(i))
                                                            ' The linked block's attributes are read into a
                                                            ' local, separate from the segment's own attributes
                                                            ' held in Form1.varAttributesBlPAM.
                                                            Dim varAttributesBlPAM = ObjBlock1.GetAttributes
                                                            If varAttributesBlPAM(6).TextString = "Ответвительная линия" Then
                                                                If varAttributesBlPAM(1).TextString.ToString.Contains("Отв. №") Then
                                                                    Dim oboz_osoba_komm As String = ""
                                                                    For k = 0 To DataGridView1.RowCount - 1 Step 1
                                                                        If k = 0 Then
                                                                            oboz_osoba_komm = DataGridView1.Item(0, k).Value
                                                                        Else

                                                                            oboz_osoba_komm = oboz_osoba_komm + "; " + DataGridView1.Item(0, k).Value

                                                                        End If
                                                                    Next
                                                                    If oboz_osoba_komm = "" Then
                                                                        oboz_osoba_komm = "0"
                                                                    End If
                                                                    varAttributesBlPAM(11).TextString = oboz_osoba_komm

                                                                    Dim podpis As String = varAttributesBlPAM(8).TextString
                                                                    Try
                                                                        If podpis <> "" And podpis <> "0" Then
                                                                            '   TELREVAN-4 4х16
                                                                            Dim masSPEC() As String = podpis.Split("*")
                                                                            ' Catalog row v1 supplies the replacement item for
                                                                            ' linked branch entries in every segment.
                                                                            Dim specmarka() As String = Первоначальная_База.DataGridView3.Item(12, v1).Value.ToString.Split("^")
                                                                            Dim massPODST() As String = masSPEC(1).Split(";")
                                                                            Dim nomerodstrok As Integer = CInt(massPODST(1)) - 1
                                                                            Dim zamenspec As String = ""

                                                                            '1ф,3м,3ф
                                                                            If masSPEC(0) = "3ф" Then
                                                                                zamenspec = specmarka(2)
                                                                            Else
                                                                                zamenspec = specmarka(1)
                                                                            End If
                                                                            Dim zamenspecOBRAB As String = ""
                                                                            Dim oboz_otv As String = varAttributesBlPAM(0).TextString
                                                                            Dim masoboz() As String = oboz_osoba_komm.Split(";")
                                                                            If masoboz(nomerodstrok).StartsWith(" ") Then
                                                                                masoboz(nomerodstrok) = masoboz(nomerodstrok).Remove(0, 1)
                                                                            End If
                                                                            zamenspecOBRAB = masoboz(nomerodstrok)

                                                                            Dim masstr() As String = masSPEC(1).Split(";")
                                                                            masSPEC(1) = masstr(0) & ";" & nomerodstrok + 1
                                                                            zamenspec = masSPEC(0) & "*" & masSPEC(1) & "*" & masSPEC(2) & "*" & zamenspec

                                                                            SPECotv(zamenspec, zamenspecOBRAB, oboz_otv)
                                                                            varAttributesBlPAM(8).TextString = zamenspec
                                                                        End If
                                                                    Catch ex As Exception
                                                                    End Try
                                                                End If

                                                            Else
                                                                Dim oboz_osoba_komm As String = ""
                                                                For k = 0 To DataGridView1.RowCount - 1 Step 1
                                                                    If k = 0 Then
                                                                        oboz_osoba_komm = DataGridView1.Item(0, k).Value
                                                                    Else

                                                                        oboz_osoba_komm = oboz_osoba_komm + "; " + DataGridView1.Item(0, k).Value

                                                                    End If
                                                                Next
                                                                If oboz_osoba_komm = "" Then
                                                                    oboz_osoba_komm = "0"
                                                                End If
                                                                varAttributesBlPAM(11).TextString = oboz_osoba_komm

                                                                Dim podpis As String = varAttributesBlPAM(8).TextString
                                                                If podpis <> "" And podpis <> "0" Then
                                                                    Dim masSPEC() As String = podpis.Split("^")
                                                                    For j = 0 To masSPEC.Length - 1
                                                                        Dim masSPECSEG() As String = masSPEC(j).Split("*")
                                                                        Dim masNOMERstr() As String = masSPECSEG(1).Split(";")
                                                                        If CStr(e.RowIndex + 1) = masNOMERstr(1) Then
                                                                            Dim specmarka() As String = Первоначальная_База.DataGridView3.Item(12, v1).Value.ToString.Split("^")
                                                                            Dim zamenspec As String = ""
                                                                            Dim masshet As Integer = 0
                                                                            zamenspec = specmarka(3)
                                                                            Dim oboz_otv As String = DataGridView1.Item(0, CInt(masNOMERstr(1)) - 1).Value
                                                                            Dim oboz_conductor As String = ""
                                                                            OBRVIN(varAttributesBlPAM, varAttributesBlPAM(2).TextString, oboz_conductor)
                                                                            Dim masMAR() As String = oboz_conductor.Split(";")
                                                                            If masMAR(j).StartsWith(" ") Then
                                                                                masMAR(j) = masMAR(j).Remove(0, 1)
                                                                            End If
                                                                            oboz_conductor = masMAR(j)
                                                                            zamenspec = masSPECSEG(0) & "*" & masSPECSEG(1) & "*" & masSPECSEG(2) & "*" & zamenspec

                                                                            SPECmag(zamenspec, oboz_otv, oboz_conductor)
                                                                            masSPEC(j) = zamenspec
                                                                        End If
                                                                    Next
                                                                    Dim mastext As String = ""
                                                                    For j = 0 To masSPEC.Length - 1
                                                                        If j = 0 Then
                                                                            mastext = masSPEC(j)
                                                                        Else
                                                                            mastext = mastext & "^" & masSPEC(j)
                                                                        End If
                                                                    Next
                                                                    varAttributesBlPAM(8).TextString = mastext

                                                                End If

                                                            End If
                                                            If Spisotv1 = "" Then
                                                                Spisotv1 = mSpisotv(i)
                                                            Else
                                                                Spisotv1 = Spisotv1 & "^" & mSpisotv(i)
                                                            End If
                                                        Catch ex As Exception

                                                        End Try
                                                    Next

                                                    ' A dropped handle shortens Spisotv, which goes into
                                                    ' the "KVL_proekt" data of segment n's block only.
                                                    ' Column 23 is not updated on this path.
                                                    If Spisotv1 <> Spisotv Then
                                                        Spisotv = Spisotv1


                                                        Try

                                                            Dim data18(5) As Short
                                                            Dim data19(5) As Object
                                                            data18 = New Short() {1001, 1000, 1000, 1000, 1000, 1000}

                                                            'задаем обязательный тип параметра
                                                            Dim retData As Object = Nothing
                                                            Dim pb As Object = Nothing

                                                            'Поиск в списке расширенных данныx определенного примитива 

                                                            Form1.BlockPAM.GetXData("KVL_proekt", pb, retData)


                                                            'pb - параметры, установленные на блоке 
                                                            'retData - расширенные данные таких параметров

                                                            data19(0) = "KVL_proekt"
                                                            data19(1) = retData(1)
                                                            data19(2) = retData(2)
                                                            If Spisotv = "" Then
                                                                data19(3) = "0"
                                                            Else
                                                                data19(3) = Spisotv
                                                            End If

                                                            Try
                                                                data19(4) = retData(4)
                                                                data19(5) = retData(5)
                                                            Catch ex As Exception
                                                                data19(4) = ""
                                                                data19(5) = "0"
                                                            End Try

                                                            'устанавливаем

                                                            Form1.BlockPAM.SetXData(data18, data19)

                                                            Form1.BlockPAM.Update()

                                                        Catch ex As Exception

                                                        End Try

                                                    End If
                                                End If
                                            Catch ex As Exception

                                            End Try
                                        Else
                                            'ТРало

                                            Try
                                                ' The rope list of segment n is rebuilt from catalog
                                                ' row v1. The item at position e.RowIndex is rebuilt
                                                ' in each segment.
                                                Form1.svoistva(12) = masBLOCK2023(Form1.kolBLOK, 40)

                                                If Form1.svoistva(12) <> "" And Form1.svoistva(12) <> "0" Then
                                                    Dim exist As String = Form1.svoistva(12)
                                                    Dim masTros() As String = Form1.svoistva(12).Split("^")
                                                    Form1.svoistva(12) = ""
                                                    For j = 0 To masTros.Length - 1

                                                        Dim btr As String = ""
                                                        Dim masTros2() As String = masTros(j).Split("*")
                                                        Dim massTros() As String = masTros2(1).Split(";")
                                                        ' The column 12 items of row v1 are split again for
                                                        ' each rope item; the phase prefix then picks item
                                                        ' 1, 2 or 3.
                                                        Dim spectros() As String = Первоначальная_База.DataGridView3.Item(12, v1).Value.ToString.Split("^")
                                                        Dim bufspectros As String = ""
                                                        Dim ThreeOMode As Integer = 0
                                                        If masTros(j).StartsWith("1ф") Then
                                                            bufspectros = spectros(1)
                                                            ThreeOMode = 0
                                                        End If
                                                        If masTros(j).StartsWith("3ф") Then
                                                            bufspectros = spectros(2)
                                                            ThreeOMode = 0
                                                        End If
                                                        If masTros(j).StartsWith("3м") Then
                                                            bufspectros = spectros(3)
                                                            ThreeOMode = 1
                                                        End If
                                                        Dim PodstTek As String = ""
                                                        Form1.svoistva(18) = masBLOCK2023(Form1.kolBLOK, 37)
                                                        Dim massopros() As String = Form1.svoistva(18).Split(";")
                                                        If massopros(CInt(massTros(1)) - 1).StartsWith(" ") Then
                                                            massopros(CInt(massTros(1)) - 1) = massopros(CInt(massTros(1)) - 1).Remove(0, 1)
                                                        End If
                                                        PodstTek = massopros(CInt(massTros(1)) - 1)

                                                        Dim masTros1 As String = DataGridView1.Item(0, e.RowIndex).Value

                                                        bufspectros = masTros2(0) & "*" & masTros2(1) & "*" & masTros2(2) & "*" & bufspectros
                                                        If j = e.RowIndex Or DataGridView1.RowCount = 1 Then
                                                            If ThreeOMode = 0 Then
                                                                SPECotv(bufspectros, PodstTek, masTros1)
                                                            Else
                                                                SPECmag(bufspectros, PodstTek, masTros1)
                                                            End If
                                                            btr = bufspectros
                                                        Else
                                                            btr = masTros(j)

                                                        End If


                                                        If Form1.svoistva(12) = "" Then
                                                            Form1.svoistva(12) = btr
                                                        Else
                                                            Form1.svoistva(12) = Form1.svoistva(12) & "^" & btr
                                                        End If

                                                    Next

                                                    If Form1.svoistva(12) <> exist Then
                                                        v2 = 1
                                                    End If
                                                    Form1.varAttributesBlPAM(8).TextString = Form1.svoistva(12)
                                                    masBLOCK2023(Form1.kolBLOK, 40) = Form1.svoistva(12)
                                                End If
                                            Catch ex As Exception

                                            End Try

                                            'защитные трубы
                                            Try
                                                ' Every pipe item of segment n is rebuilt from
                                                ' catalog row v1. Keys missing from the catalog drop
                                                ' out of the list.
                                                Form1.svoistva(15) = masBLOCK2023(Form1.kolBLOK, 16)
                                                If Form1.svoistva(15) <> "" And Form1.svoistva(15) <> "0" Then
                                                    Dim obshstat As String = ""
                                                    Dim masTRUB() As String = Form1.svoistva(15).Split("^")
                                                    For j = 0 To masTRUB.Length - 1

                                                        Dim masTRUB2() As String = masTRUB(j).Split("*")
                                                        Dim massTRUB() As String = masTRUB2(0).Split(";")
                                                        Dim BufstatF As String = Первоначальная_База.DataGridView3.Item(16, v1).Value + Первоначальная_База.DataGridView3.Item(24, v1).Value

                                                        Dim massSTAT() As String = BufstatF.Split("^")
                                                        For k = 0 To massSTAT.Length - 1
                                                            Dim mastab() As String = massSTAT(k).Split("*")
                                                            If massTRUB(0) = mastab(0) Then
                                                                massSTAT(k) = mastab(0) & ";" & massTRUB(1) & "*" & massSTAT(k).Remove(0, massSTAT(k).IndexOf("*") + 1)
                                                                Dim oboz_provoda As String = DataGridView1.Item(0, e.RowIndex).Value
                                                                Dim oboz_osoba_komm As String = ""
                                                                SPECdop(massSTAT(k), oboz_provoda, oboz_osoba_komm)
                                                                If obshstat = "" Then
                                                                    obshstat = massSTAT(k)
                                                                Else
                                                                    obshstat = obshstat & "^" & massSTAT(k)
                                                                End If
                                                                Exit For
                                                            End If
                                                        Next

                                                    Next
                                                    If Form1.svoistva(15) <> obshstat Then
                                                        v2 = 1
                                                    End If
                                                    Form1.varAttributesBlPAM(9).TextString = obshstat
                                                    masBLOCK2023(Form1.kolBLOK, 16) = obshstat
                                                End If
                                            Catch ex As Exception
                                            End Try
                                        End If
                                        End If

                                        ' Unlike the single-block path, svoistva(12) is read again
                                        ' from segment n's column 40 before the rope values go to
                                        ' attributes DISTANCE and 12 and to columns 14 and 15.
                                        Try
                                            'Если ввели изменения в ТРом. меняем значения ТРОСОВ в спецификациях участков
                                            Form1.svoistva(12) = masBLOCK2023(Form1.kolBLOK, 40)
                                            If Form1.svoistva(12) <> "" And Form1.svoistva(12) <> "0" Then

                                                Dim masTros() As String = Form1.svoistva(12).Split("^")
                                                For j = 0 To masTros.Length - 1
                                                    Dim masprovtros() As String = masTros(j).ToString.Split("*")
                                                    If masprovtros(0) = "1ф" Or masprovtros(0) = "3ф" Or masprovtros(0) = "3м" Then
                                                        Form1.varAttributesBlPAM(DISTANCE).TextString = masprovtros(1)
                                                        Form1.varAttributesBlPAM(12).TextString = masprovtros(2)
                                                        masBLOCK2023(Form1.kolBLOK, 14) = masprovtros(1)
                                                        masBLOCK2023(Form1.kolBLOK, 15) = masprovtros(2)
                                                        Exit For
                                                    End If
                                                Next

                                            End If
                                        Catch ex As Exception

                                        End Try

                                        Try
                                            ' The wire-label step runs for every segment that has
                                            ' a support mark. VINOSKA100 runs only when n is 1.
                                            If n = 1 Then


                                                If Label1000.Text = "Провод ВЛН:" Then
                                                    Form1.VINOSKA100(DataGridView1, ComboBox3V.Text, 1)
                                                Else

                                                    Form1.VINOSKA100(DataGridView1, ComboBox3V.Text, 0)
                                                End If
                                            End If

                                            ' Columns 4 and 5 and attribute 0 of each segment
                                            ' receive the same wire texts.
                                            masBLOCK2023(Form1.kolBLOK, 4) = Form1.VINOSKAPROVOD
                                            masBLOCK2023(Form1.kolBLOK, 5) = Form1.VINOSKAPROVODполная
                                            Form1.varAttributesBlPAM(0).TextString = Form1.VINOSKAPROVOD
                                            If Label1000.Text <> "Кабельное освещение:" Then

                                                Form1.FunDLINA(Form1.vardynamicblockpropertiesBlPAM, Form1.varAttributesBlPAM)
                                            End If
                                        Catch ex As Exception

                                        End Try

                                    End If

                                End If

                                ' koffBL 50 segments keep everything in masBLOCK2023 and save it
                                ' with SOHRAN2023.
                                If Form1.koffBL = 50 Then

                                    ' With no support mark, only the wire texts and the length are
                                    ' refreshed for segment n.
                                    If ComboBox4V.Text = Nothing Then

                                        Try
                                            ' For n = 1 the wire texts come from the first row or
                                            ' from VINOSKA100, depending on PEREKL, as in the
                                            ' single-block case. Later segments reuse them.
                                            If n = 1 Then


                                                If Form1.PEREKL = 0 Then
                                                    Form1.VINOSKAPROVOD = DataGridView1.Item(0, 0).Value
                                                    Form1.VINOSKAPROVODполная = DataGridView1.Item(0, 0).Value
                                                Else
                                                    If Label1000.Text = "Провод ВЛН:" Then
                                                        Form1.VINOSKA100(DataGridView1, ComboBox3V.Text, 1)
                                                    Else

                                                        Form1.VINOSKA100(DataGridView1, ComboBox3V.Text, 0)
                                                    End If
                                                End If
                                            End If
                                            masBLOCK2023(Form1.kolBLOK, 4) = Form1.VINOSKAPROVOD
                                            masBLOCK2023(Form1.kolBLOK, 5) = Form1.VINOSKAPROVODполная
                                            ' SOHRAN2023 saves segment n's row before attributes
                                            ' 7, 2 and 3 receive the short wire text.
                                            SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)
                                            Form1.varAttributesBlPAM(7).TextString = Form1.VINOSKAPROVOD
                                            Form1.varAttributesBlPAM(2).TextString = Form1.VINOSKAPROVOD
                                            Form1.varAttributesBlPAM(3).TextString = Form1.VINOSKAPROVOD
                                            ' The length is recalculated only when column 26 of
                                            ' segment n contains "(выноска)".
                                            If masBLOCK2023(Form1.kolBLOK, 26).Contains("(выноска)") = True Then
                                                Form1.FunDLINA2023(Form1.vardynamicblockpropertiesBlPAM, Form1.varAttributesBlPAM)
                                            End If
                                        Catch ex As Exception

                                        End Try
                                    Else

                                        If v1 >= 0 Then
                                        ' Column 32 "Основная трасса" picks the main path, which
                                        ' uses catalog row v1.
                                        If masBLOCK2023(Form1.kolBLOK, 32) = "Основная трасса" Then
                                            Try

                                                Dim specmarka As String = ""
                                                Dim masSPEC() As String = Первоначальная_База.DataGridView3.Item(12, v1).Value.ToString.Split("^")
                                                Dim masColich() As String = Первоначальная_База.DataGridView3.Item(4, v1).Value.ToString.Split("^")
                                                Dim masVES() As String = Первоначальная_База.DataGridView3.Item(5, v1).Value.ToString.Split("^")
                                                'СОХРАНЯЕМ ДАННЫЕ
                                                specmarka = masColich(0) & "*" & masVES(0) & "*шт.*" & masSPEC(0)
                                                Dim oboz_provoda As String = ""
                                                Dim oboz_osoba_komm As String = ""
                                                For h = 0 To DataGridView1.RowCount - 1 Step 1
                                                    oboz_provoda = oboz_provoda + DataGridView1.Item(0, h).Value + ";"
                                                Next
                                                If oboz_provoda.EndsWith(";") Then
                                                    oboz_provoda = oboz_provoda.Remove(oboz_provoda.Length - 1, 1)
                                                End If
                                                Dim oboz_mont As String = ""
                                                If masSPEC.Length > 5 Then
                                                    If masSPEC(5) <> "" Then
                                                        oboz_mont = "*" & masSPEC(5)
                                                    End If
                                                End If
                                                SPEC(specmarka, oboz_provoda, oboz_osoba_komm, oboz_mont)
                                                ' v2 records that segment n's key differs from its
                                                ' column 7 before column 7 is overwritten.
                                                If masBLOCK2023(Form1.kolBLOK, 7) <> specmarka Then
                                                    v2 = 1
                                                End If
                                                Form1.svoistva(29) = ""
                                                If masSPEC.Length > 4 Then
                                                    If (masSPEC(4)) <> "" Then
                                                        Form1.svoistva(29) = (masSPEC(4))
                                                    End If
                                                End If
                                                masBLOCK2023(Form1.kolBLOK, 7) = specmarka
                                                masBLOCK2023(Form1.kolBLOK, 19) = oboz_mont
                                                masBLOCK2023(Form1.kolBLOK, 18) = Form1.svoistva(29)
                                            Catch ex As Exception

                                            End Try
                                            'ЗАЩИТНЫЕ ТРУБЫ________________________________________________________________________
                                            Try
                                                ' The pipe items of segment n that belong to the
                                                ' edited row are rebuilt from row v1 and kept in
                                                ' column 16.
                                                Form1.svoistva(15) = masBLOCK2023(Form1.kolBLOK, 16)
                                                If Form1.svoistva(15) <> "" And Form1.svoistva(15) <> "0" Then
                                                    Dim obshstat As String = ""
                                                    Dim masTRUB() As String = Form1.svoistva(15).Split("^")
                                                    For j = 0 To masTRUB.Length - 1

                                                        Dim masTRUB2() As String = masTRUB(j).Split("*")
                                                        Dim massTRUB() As String = masTRUB2(0).Split(";")
                                                        If massTRUB(1) = CStr(e.RowIndex + 1) Then

                                                            Dim BufstatF As String = Первоначальная_База.DataGridView3.Item(16, v1).Value + Первоначальная_База.DataGridView3.Item(24, v1).Value

                                                            Dim massSTAT() As String = BufstatF.Split("^")
                                                            For k = 0 To massSTAT.Length - 1
                                                                Dim mastab() As String = massSTAT(k).Split("*")
                                                                If massTRUB(0) = mastab(0) Then
                                                                    massSTAT(k) = mastab(0) & ";" & massTRUB(1) & "*" & massSTAT(k).Remove(0, massSTAT(k).IndexOf("*") + 1)
                                                                    Dim oboz_provoda As String = DataGridView1.Item(0, e.RowIndex).Value
                                                                    Dim oboz_osoba_komm As String = ""
                                                                    SPECdop(massSTAT(k), oboz_provoda, oboz_osoba_komm)
                                                                    If obshstat = "" Then
                                                                        obshstat = massSTAT(k)
                                                                    Else
                                                                        obshstat = obshstat & "^" & massSTAT(k)
                                                                    End If
                                                                    Exit For
                                                                End If
                                                            Next

                                                        Else
                                                            If obshstat = "" Then
                                                                obshstat = masTRUB(j)

                                                            Else
                                                                obshstat = obshstat & "^" & masTRUB(j)

                                                            End If

                                                        End If
                                                    Next
                                                    If Form1.svoistva(15) <> obshstat Then
                                                        v2 = 1
                                                    End If

                                                    masBLOCK2023(Form1.kolBLOK, 16) = obshstat
                                                End If
                                            Catch ex As Exception
                                            End Try
                                            'stoiki___________
                                            Try
                                                ' Linked blocks of segment n go through masBLOCK2023
                                                ' as for a single koffBL 50 block.
                                                If Spisotv <> "0" And Spisotv <> "" Then
                                                    Dim reg As Integer = 0
                                                    Dim N1 As Integer = 1

                                                    Dim mSpisotv() As String = Spisotv.Split("^")
                                                    Dim Spisotv1 As String = ""
                                                    For i = 0 To mSpisotv.Length - 1
                                                        Try
                                                            Dim ObjBlock1 As Object = Form1.Activdoc.HandleToObject(mSpisotv(i))

                                                            Try
                                                                ' Segments read linked blocks into row 501 instead
                                                                ' of row 200, then process them and save them back
                                                                ' the same way.
                                                                InfoBLOCK2023(ObjBlock1, 501)
                                                            Catch ex As Exception

                                                            End Try

                                                            ' An empty column 8 in row 501 skips the block and
                                                            ' drops its handle from the list.
                                                            If masBLOCK2023(501, 8) <> "" Then

                                                                If masBLOCK2023(501, 32) = "Абонентское ответвление" Then
                                                                    Dim oboz_osoba_komm As String = ""
                                                                    For k = 0 To DataGridView1.RowCount - 1 Step 1
                                                                        If k = 0 Then
                                                                            oboz_osoba_komm = DataGridView1.Item(0, k).Value
                                                                        Else

                                                                            oboz_osoba_komm = oboz_osoba_komm + "; " + DataGridView1.Item(0, k).Value

                                                                        End If
                                                                    Next
                                                                    If oboz_osoba_komm = "" Then
                                                                        oboz_osoba_komm = "0"
                                                                    End If
                                                                    masBLOCK2023(501, 37) = oboz_osoba_komm

                                                                    Dim podpis As String = masBLOCK2023(501, 40)
                                                                    Try
                                                                        If podpis <> "" And podpis <> "0" Then
                                                                            '   TELREVAN-4 4х16
                                                                            Dim masSPEC() As String = podpis.Split("*")
                                                                            Dim specmarka() As String = Первоначальная_База.DataGridView3.Item(12, v1).Value.ToString.Split("^")
                                                                            Dim massPODST() As String = masSPEC(1).Split(";")
                                                                            Dim nomerodstrok As Integer = CInt(massPODST(1)) - 1
                                                                            Dim zamenspec As String = ""

                                                                            '1ф,3м,3ф
                                                                            If masSPEC(0) = "3ф" Then
                                                                                zamenspec = specmarka(2)
                                                                            Else
                                                                                zamenspec = specmarka(1)
                                                                            End If
                                                                            Dim zamenspecOBRAB As String = ""
                                                                            Dim oboz_otv As String = masBLOCK2023(501, 4)
                                                                            Dim masoboz() As String = oboz_osoba_komm.Split(";")
                                                                            If masoboz(nomerodstrok).StartsWith(" ") Then
                                                                                masoboz(nomerodstrok) = masoboz(nomerodstrok).Remove(0, 1)
                                                                            End If
                                                                            zamenspecOBRAB = masoboz(nomerodstrok)

                                                                            Dim masstr() As String = masSPEC(1).Split(";")
                                                                            masSPEC(1) = masstr(0) & ";" & nomerodstrok + 1
                                                                            zamenspec = masSPEC(0) & "*" & masSPEC(1) & "*" & masSPEC(2) & "*" & zamenspec

                                                                            SPECotv(zamenspec, zamenspecOBRAB, oboz_otv)
                                                                            masBLOCK2023(501, 40) = zamenspec

                                                                        End If
                                                                    Catch ex As Exception
                                                                    End Try
                                                                End If
                                                                If masBLOCK2023(501, 32) = "Магистральное ответвление" Then
                                                                    Dim oboz_osoba_komm As String = ""
                                                                    For k = 0 To DataGridView1.RowCount - 1 Step 1
                                                                        If k = 0 Then
                                                                            oboz_osoba_komm = DataGridView1.Item(0, k).Value
                                                                        Else

                                                                            oboz_osoba_komm = oboz_osoba_komm + "; " + DataGridView1.Item(0, k).Value

                                                                        End If
                                                                    Next
                                                                    If oboz_osoba_komm = "" Then
                                                                        oboz_osoba_komm = "0"
                                                                    End If
                                                                    masBLOCK2023(501, 37) = oboz_osoba_komm

                                                                    Dim podpis As String = masBLOCK2023(501, 40)
                                                                    If podpis <> "" And podpis <> "0" Then
                                                                        Dim masSPEC() As String = podpis.Split("^")
                                                                        For j = 0 To masSPEC.Length - 1
                                                                            Dim masSPECSEG() As String = masSPEC(j).Split("*")
                                                                            Dim masNOMERstr() As String = masSPECSEG(1).Split(";")
                                                                            If CStr(e.RowIndex + 1) = masNOMERstr(1) Then
                                                                                Dim specmarka() As String = Первоначальная_База.DataGridView3.Item(12, v1).Value.ToString.Split("^")
                                                                                Dim zamenspec As String = ""
                                                                                Dim masshet As Integer = 0
                                                                                zamenspec = specmarka(3)
                                                                                Dim oboz_otv As String = DataGridView1.Item(0, CInt(masNOMERstr(1)) - 1).Value
                                                                                Dim oboz_conductor As String = masBLOCK2023(501, 5)

                                                                                Dim masMAR() As String = oboz_conductor.Split(";")
                                                                                If masMAR(j).StartsWith(" ") Then
                                                                                    masMAR(j) = masMAR(j).Remove(0, 1)
                                                                                End If
                                                                                oboz_conductor = masMAR(j)
                                                                                zamenspec = masSPECSEG(0) & "*" & masSPECSEG(1) & "*" & masSPECSEG(2) & "*" & zamenspec

                                                                                SPECmag(zamenspec, oboz_otv, oboz_conductor)
                                                                                masSPEC(j) = zamenspec
                                                                            End If
                                                                        Next
                                                                        Dim mastext As String = ""
                                                                        For j = 0 To masSPEC.Length - 1
                                                                            If j = 0 Then
                                                                                mastext = masSPEC(j)
                                                                            Else
                                                                                mastext = mastext & "^" & masSPEC(j)
                                                                            End If
                                                                        Next
                                                                        masBLOCK2023(501, 40) = mastext

                                                                    End If

                                                                End If

                                                                ' SOHRAN2023 writes row 501 back to the linked block
                                                                ' before the handle is kept.
                                                                SOHRAN2023(ObjBlock1, 501)
                                                                If Spisotv1 = "" Then
                                                                    Spisotv1 = mSpisotv(i)
                                                                Else
                                                                    Spisotv1 = Spisotv1 & "^" & mSpisotv(i)
                                                                End If

                                                            End If
                                                        Catch ex As Exception
                                                        End Try
                                                    Next
                                                    ' A shortened handle list is kept in column 23 of
                                                    ' segment n.
                                                    If Spisotv1 <> Spisotv Then
                                                        Spisotv = Spisotv1
                                                        masBLOCK2023(Form1.kolBLOK, 23) = Spisotv
                                                    End If

                                                End If
                                            Catch ex As Exception

                                            End Try
                                        Else
                                            'ТРало

                                            Try
                                                ' The rope list in column 40 of segment n is rebuilt
                                                ' from row v1, as on the koffBL 5 segment path.
                                                Form1.svoistva(12) = masBLOCK2023(Form1.kolBLOK, 40)

                                                If Form1.svoistva(12) <> "" And Form1.svoistva(12) <> "0" Then
                                                    Dim exist As String = Form1.svoistva(12)
                                                    Dim masTros() As String = Form1.svoistva(12).Split("^")
                                                    Form1.svoistva(12) = ""
                                                    For j = 0 To masTros.Length - 1

                                                        Dim btr As String = ""
                                                        Dim masTros2() As String = masTros(j).Split("*")
                                                        Dim massTros() As String = masTros2(1).Split(";")
                                                        Dim spectros() As String = Первоначальная_База.DataGridView3.Item(12, v1).Value.ToString.Split("^")
                                                        Dim bufspectros As String = ""
                                                        Dim ThreeOMode As Integer = 0
                                                        If masTros(j).StartsWith("1ф") Then
                                                            bufspectros = spectros(1)
                                                            ThreeOMode = 0
                                                        End If
                                                        If masTros(j).StartsWith("3ф") Then
                                                            bufspectros = spectros(2)
                                                            ThreeOMode = 0
                                                        End If
                                                        If masTros(j).StartsWith("3м") Then
                                                            bufspectros = spectros(3)
                                                            ThreeOMode = 1
                                                        End If
                                                        Dim PodstTek As String = ""
                                                        Form1.svoistva(18) = masBLOCK2023(Form1.kolBLOK, 37)
                                                        Dim massopros() As String = Form1.svoistva(18).Split(";")
                                                        If massopros(CInt(massTros(1)) - 1).StartsWith(" ") Then
                                                            massopros(CInt(massTros(1)) - 1) = massopros(CInt(massTros(1)) - 1).Remove(0, 1)
                                                        End If
                                                        PodstTek = massopros(CInt(massTros(1)) - 1)

                                                        Dim masTros1 As String = DataGridView1.Item(0, e.RowIndex).Value

                                                        bufspectros = masTros2(0) & "*" & masTros2(1) & "*" & masTros2(2) & "*" & bufspectros
                                                        ' The item at position e.RowIndex, or every item
                                                        ' when the grid has one row, is rebuilt and passed
                                                        ' to SPECotv or SPECmag.
                                                        If j = e.RowIndex Or DataGridView1.RowCount = 1 Then
                                                            If ThreeOMode = 0 Then
                                                                SPECotv(bufspectros, PodstTek, masTros1)
                                                            Else
                                                                SPECmag(bufspectros, PodstTek, masTros1)
                                                            End If
                                                            btr = bufspectros
                                                        Else
                                                            btr = masTros(j)

                                                        End If


                                                        If Form1.svoistva(12) = "" Then
                                                            Form1.svoistva(12) = btr
                                                        Else
                                                            Form1.svoistva(12) = Form1.svoistva(12) & "^" & btr
                                                        End If

                                                    Next

                                                    If Form1.svoistva(12) <> exist Then
                                                        v2 = 1
                                                    End If
                                                    masBLOCK2023(Form1.kolBLOK, 40) = Form1.svoistva(12)
                                                End If
                                            Catch ex As Exception

                                            End Try

                                            'защитные трубы
                                            Try
                                                ' Every pipe item of segment n is rebuilt from
                                                ' catalog row v1; unmatched keys drop out.
                                                Form1.svoistva(15) = masBLOCK2023(Form1.kolBLOK, 16)
                                                If Form1.svoistva(15) <> "" And Form1.svoistva(15) <> "0" Then
                                                    Dim obshstat As String = ""
                                                    Dim masTRUB() As String = Form1.svoistva(15).Split("^")
                                                    For j = 0 To masTRUB.Length - 1

                                                        Dim masTRUB2() As String = masTRUB(j).Split("*")
                                                        Dim massTRUB() As String = masTRUB2(0).Split(";")
                                                        Dim BufstatF As String = Первоначальная_База.DataGridView3.Item(16, v1).Value + Первоначальная_База.DataGridView3.Item(24, v1).Value

                                                        Dim massSTAT() As String = BufstatF.Split("^")
                                                        For k = 0 To massSTAT.Length - 1
                                                            Dim mastab() As String = massSTAT(k).Split("*")
                                                            If massTRUB(0) = mastab(0) Then
                                                                massSTAT(k) = mastab(0) & ";" & massTRUB(1) & "*" & massSTAT(k).Remove(0, massSTAT(k).IndexOf("*") + 1)
                                                                Dim oboz_provoda As String = DataGridView1.Item(0, e.RowIndex).Value
                                                                Dim oboz_osoba_komm As String = ""
                                                                SPECdop(massSTAT(k), oboz_provoda, oboz_osoba_komm)
                                                                If obshstat = "" Then
                                                                    obshstat = massSTAT(k)
                                                                Else
                                                                    obshstat = obshstat & "^" & massSTAT(k)
                                                                End If
                                                                Exit For
                                                            End If
                                                        Next

                                                    Next
                                                    If Form1.svoistva(15) <> obshstat Then
                                                        v2 = 1
                                                    End If

                                                    masBLOCK2023(Form1.kolBLOK, 16) = obshstat
                                                End If
                                            Catch ex As Exception
                                            End Try
                                        End If
                                        End If

                                        ' The rope values for columns 14 and 15 are read again
                                        ' from column 40 of segment n.
                                        Try
                                            'Если ввели изменения в ТРом. меняем значения ТРОСОВ в спецификациях участков
                                            Form1.svoistva(12) = masBLOCK2023(Form1.kolBLOK, 40)
                                            If Form1.svoistva(12) <> "" And Form1.svoistva(12) <> "0" Then

                                                Dim masTros() As String = Form1.svoistva(12).Split("^")
                                                For j = 0 To masTros.Length - 1
                                                    Dim masprovtros() As String = masTros(j).ToString.Split("*")
                                                    If masprovtros(0) = "1ф" Or masprovtros(0) = "3ф" Or masprovtros(0) = "3м" Then
                                                        masBLOCK2023(Form1.kolBLOK, 14) = masprovtros(1)
                                                        masBLOCK2023(Form1.kolBLOK, 15) = masprovtros(2)
                                                        Exit For
                                                    End If
                                                Next

                                            End If
                                        Catch ex As Exception

                                        End Try

                                        Try
                                            ' For n = 1 the wire texts are set by PEREKL or
                                            ' VINOSKA100, and every segment then stores and saves
                                            ' them.
                                            If n = 1 Then


                                                If Form1.PEREKL = 0 Then
                                                    Form1.VINOSKAPROVOD = DataGridView1.Item(0, 0).Value
                                                    Form1.VINOSKAPROVODполная = DataGridView1.Item(0, 0).Value
                                                Else
                                                    If Label1000.Text = "Провод ВЛН:" Then
                                                        Form1.VINOSKA100(DataGridView1, ComboBox3V.Text, 1)
                                                    Else

                                                        Form1.VINOSKA100(DataGridView1, ComboBox3V.Text, 0)
                                                    End If
                                                End If
                                            End If
                                            masBLOCK2023(Form1.kolBLOK, 4) = Form1.VINOSKAPROVOD
                                            masBLOCK2023(Form1.kolBLOK, 5) = Form1.VINOSKAPROVODполная
                                            ' SOHRAN2023 saves segment n's row, and then
                                            ' attributes 7, 2 and 3 take the short wire text.
                                            SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)
                                            Form1.varAttributesBlPAM(7).TextString = Form1.VINOSKAPROVOD
                                            Form1.varAttributesBlPAM(2).TextString = Form1.VINOSKAPROVOD
                                            Form1.varAttributesBlPAM(3).TextString = Form1.VINOSKAPROVOD
                                            Dim bufCh As String = masBLOCK2023(Form1.kolBLOK, 26)
                                            ' This test looks for "выноска" without parentheses,
                                            ' so it also matches text that the "(выноска)" test
                                            ' elsewhere would not.
                                            If bufCh.Contains("выноска") Then
                                                Form1.FunDLINA2023(Form1.vardynamicblockpropertiesBlPAM, Form1.varAttributesBlPAM)
                                            End If
                                        Catch ex As Exception

                                        End Try

                                    End If

                                End If
                                ' Each segment's block is refreshed at the end of its pass, even
                                ' when no support mark is chosen.
                                Form1.BlockPAM.Update()
                            Next
                        Catch ex As Exception

                        End Try

                        ' The layer unlocked before the loop is locked again, even if the loop
                        ' ended early through its Catch.
                        If Form1.koffBL = 50 Then
                            Form1.Activdoc.Layers.item("Блок_атрибут").Lock = True
                        End If

                        ' The progress bar is hidden and reset once all segments are done.
                        ProgressBar1.Visible = False
                        ProgressBar1.Value = 0
                        ' After the loop, Form1.kolBLOK is set to 2. Form1.BlockPAM and its
                        ' attribute and property fields still hold the segment the loop ended on.
                        Form1.kolBLOK = 2
                        ' The wire list for the first row is rebuilt once after all segments, in
                        ' the same way as on the single-block path.
                        If Form1.PEREKL = 0 Then

                            'найдем новый провод
                            koff = 1
                            Try
                                ' oldval is saved and the cell emptied, then the item list is
                                ' rebuilt and oldval is put back, all under koff = 1.
                                Dim oldval As String = DataGridView1.Item(0, 0).Value
                                Dim octmp As DataGridViewComboBoxCell = DataGridView1.Item(0, 0)
                                DataGridView1.Item(0, 0).Value = Nothing
                                octmp.Items.Clear()
                                ' The first base row with the current line type decides the
                                ' allowed wire marks; Exit For stops after it.
                                For n = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1 Step 1
                                    If Первоначальная_База.DataGridView1.Item(1, n).Value = ComboBox3V.Text Then
                                        If Первоначальная_База.DataGridView1.Item(8, n).Value = "" Then
                                            If ComboBox17V.Text = "3-фазное" Then
                                                octmp.Items.Add("TELREVAN-4 4х16")
                                                octmp.Items.Add("TELREVAN-4 4х25")
                                                octmp.Items.Add("TELREVAN-4 4х35")
                                            Else
                                                octmp.Items.Add("TELREVAN-4 2х16")
                                                octmp.Items.Add("TELREVAN-4 2х25")
                                                octmp.Items.Add("TELREVAN-4 2х35")
                                            End If
                                        Else
                                            Dim MasVL() As String = Первоначальная_База.DataGridView1.Item(8, n).Value.ToString.Split("#")
                                            If ComboBox17V.Text = "3-фазное" Then
                                                If MasVL(1) = "" Then
                                                    octmp.Items.Add("TELREVAN-4 4х16")
                                                    octmp.Items.Add("TELREVAN-4 4х25")
                                                    octmp.Items.Add("TELREVAN-4 4х35")
                                                Else

                                                    Dim masraz() As String = MasVL(1).Split("^")
                                                    For t = 0 To masraz.Length - 1 Step 1
                                                        For r = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1 Step 1

                                                            ' The allowed entry is matched against DataGridView5
                                                            ' columns 1, 2 and 7 joined by spaces, and columns 1
                                                            ' and 2 are added for the first matching row.
                                                            If Первоначальная_База.DataGridView5.Item(1, r).Value + " " +
                                                                Первоначальная_База.DataGridView5.Item(2, r).Value + " " +
                                                                Первоначальная_База.DataGridView5.Item(7, r).Value =
                                                                masraz(t) Then
                                                                octmp.Items.Add(Первоначальная_База.DataGridView5.Item(1, r).Value + " " + Первоначальная_База.DataGridView5.Item(2, r).Value)
                                                                Exit For
                                                            End If
                                                        Next
                                                    Next
                                                End If
                                            Else
                                                If MasVL(0) = "" Then
                                                    octmp.Items.Add("TELREVAN-4 2х16")
                                                    octmp.Items.Add("TELREVAN-4 2х25")
                                                    octmp.Items.Add("TELREVAN-4 2х35")
                                                Else

                                                    Dim masraz() As String = MasVL(0).Split("^")
                                                    For t = 0 To masraz.Length - 1 Step 1
                                                        For r = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1 Step 1

                                                            If Первоначальная_База.DataGridView5.Item(1, r).Value + " " +
                                                                Первоначальная_База.DataGridView5.Item(2, r).Value + " " +
                                                                Первоначальная_База.DataGridView5.Item(7, r).Value =
                                                                masraz(t) Then
                                                                octmp.Items.Add(Первоначальная_База.DataGridView5.Item(1, r).Value + " " + Первоначальная_База.DataGridView5.Item(2, r).Value)
                                                                Exit For
                                                            End If
                                                        Next
                                                    Next
                                                End If
                                            End If

                                        End If


                                        Exit For
                                    End If
                                Next

                                ' A mark outside the list is kept and cell (2,0) turns red with
                                ' the tooltip; a listed mark turns it white.
                                If Not octmp.Items.Contains(oldval) Then
                                    octmp.Items.Add(oldval)
                                    DataGridView1.Item(2, 0).Style.BackColor = Color.Red
                                    DataGridView1.Item(2, 0).ToolTipText = "Провод не соответствует нагрузке!"
                                Else
                                    DataGridView1.Item(2, 0).Style.BackColor = Color.White
                                End If
                                DataGridView1.Item(0, 0).Value = oldval
                            Catch ex As Exception

                            End Try
                            ' koff returns to 0 after the cell is restored.
                            koff = 0
                        Else
                            ' When PEREKL is not 0, Proverca runs only for "Магистральная линия".
                            If ComboBox9V.Text = "Магистральная линия" Then
                                Proverca()
                            End If
                        End If
                        Try

                            ' One note is raised for the whole loop when v2 is 1.
                            If v2 = 1 Then
                                NI.Text = My.Application.Info.Title
                                NI.BalloonTipTitle = "Примечание:"
                                NI.BalloonTipIcon = ToolTipIcon.Info
                                NI.Icon = Me.Icon
                                NI.BalloonTipText = "Спецификация опоры изменилась!!!"
                                NI.Visible = True
                                NI.ShowBalloonTip(2)
                            End If
                        Catch ex As Exception

                        End Try

                    End If

                End If

            End If

        Catch ex As Exception
            ' An exception that escapes the inner Catch blocks ends the handler. The progress bar
            ' is hidden and reset so it does not stay on screen.
            ProgressBar1.Visible = False
            ProgressBar1.Value = 0
        End Try
    End Sub


End Class
