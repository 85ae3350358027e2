' Loads the item picked in ToolStripComboBox1 into the editor form. The selection index maps to a
' column of Механика.DataGridView2P. Odd columns hold the items, and the even columns between them
' hold values for the interval to each neighbour. Cells from these columns fill the combo boxes,
' filtered against Первоначальная_База.DataGridView3. The item's block and its neighbours' blocks
' are then resolved in the drawing through handles kept in cell tags. Spans and elevation are
' measured from their insertion points and written back to the grid, and ground-mark blocks are
' located for this item and the next. Button1's click handler runs last, reading the shared fields
' set here.
Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports System.Security.Cryptography
Imports System.Math
Imports System.Data.OleDb
Imports System.Management
Partial Public Class Механика_редактор_профиля
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nearly every step sits in its own empty Catch, so a failure in one block leaves the controls
    ''' or fields it would have set holding their earlier values, and the remaining blocks still
    ''' run.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        ' MOZNO stays 1 for the whole handler, including during Button1.PerformClick. The outer
        ' Try swallows every exception, so the reset at the end always runs.
        MOZNO = 1
        Try
            ' Maps the list index to the item's grid column. Index 2 gives column 5, its interval
            ' columns are 4 and 6, and its neighbours' columns are 3 and 7.
            Nom = ToolStripComboBox1.SelectedIndex * 2 + 1
            Try
                ' The first and last entries always hide both buttons. Otherwise the buttons show
                ' only when row 11 of the item column is empty. Under late-bound VB comparison, a
                ' Nothing cell also counts as empty.
                If ToolStripComboBox1.SelectedIndex = 0 Or ToolStripComboBox1.SelectedIndex = ToolStripComboBox1.Items.Count - 1 Then
                    Button5.Visible = False
                    Button2.Visible = False
                Else
                    If Механика.DataGridView2P.Item(Nom, 11).Value <> "" Then
                        Button5.Visible = False
                        Button2.Visible = False
                    Else
                        Button5.Visible = True
                        Button2.Visible = True
                    End If
                End If
            Catch ex As Exception
            End Try
            ' ComboBox2 and ComboBox3 are rebuilt on every selection. ComboBox1 is not cleared, so
            ' values added to it accumulate across selections.
            ComboBox2.Items.Clear()
            ComboBox3.Items.Clear()
            ' Adds the cell value to the list when it is missing, so that assigning Text always
            ' shows the stored value.
            If ComboBox1.Items.Contains(Механика.DataGridView2P.Item(Nom, 2).Value) Then ComboBox1.Text = Механика.DataGridView2P.Item(Nom, 2).Value Else ComboBox1.Items.Add(Механика.DataGridView2P.Item(Nom, 2).Value) : ComboBox1.Text = Механика.DataGridView2P.Item(Nom, 2).Value
            ' An exception anywhere in this block, such as ToString on an empty cell, skips
            ' everything up to its Catch, including the ComboBox2–4 updates.
            Try
                ' KOLPR counts the characters before any "+" in row 7 of an interval column, after
                ' spaces and commas are removed. "1, 2, 3+4" gives "123", so KOLPR is 3. The first
                ' item has no left interval, so it reads the right one; all others read the left
                ' one.
                If Nom = 1 Then
                    If Механика.DataGridView2P.Item(Nom + 1, 7).Value.ToString.Contains("+") Then
                        KOLPR = Механика.DataGridView2P.Item(Nom + 1, 7).Value.ToString.Substring(0, Механика.DataGridView2P.Item(Nom + 1, 7).Value.ToString.IndexOf("+")).Replace(" ", "").Replace(",", "").Length
                    Else
                        KOLPR = Механика.DataGridView2P.Item(Nom + 1, 7).Value.ToString.Replace(" ", "").Replace(",", "").Length
                    End If
                Else
                    If Механика.DataGridView2P.Item(Nom - 1, 7).Value.ToString.Contains("+") Then
                        KOLPR = Механика.DataGridView2P.Item(Nom - 1, 7).Value.ToString.Substring(0, Механика.DataGridView2P.Item(Nom - 1, 7).Value.ToString.IndexOf("+")).Replace(" ", "").Replace(",", "").Length
                    Else
                        KOLPR = Механика.DataGridView2P.Item(Nom - 1, 7).Value.ToString.Replace(" ", "").Replace(",", "").Length
                    End If
                End If
                ' Catalogue rows qualify when column 11 equals the row 2 value and the count in
                ' column 3 equals KOLPR. Each match adds its column 1 name to ComboBox2.
                For i As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                    If Первоначальная_База.DataGridView3.Item(11, i).Value = Механика.DataGridView2P.Item(Nom, 2).Value Then
                        ' For "3+1", only the part before "+" is compared, so it matches KOLPR 3.
                        ' Without a "+", the whole cell must equal the count.
                        If Первоначальная_База.DataGridView3.Item(3, i).Value.Contains("+") = True Then
                            Dim otv() As String
                            otv = Первоначальная_База.DataGridView3.Item(3, i).Value.Split("+")
                            If otv(0) = CStr(KOLPR) Then
                                ComboBox2.Items.Add(Первоначальная_База.DataGridView3.Item(1, i).Value)
                                ' Only for the catalogue row named in row 3 of the item column are
                                ' VISOTA and GLUBINA set and ComboBox3 filled. Column 4 is split
                                ' on "^", and "*" becomes a space in each entry. If several rows
                                ' match, the last one sets VISOTA and GLUBINA.
                                If Механика.DataGridView2P.Item(Nom, 3).Value = Первоначальная_База.DataGridView3.Item(1, i).Value Then
                                    Dim masvih() As String
                                    masvih = Первоначальная_База.DataGridView3.Item(4, i).Value.Split("^")
                                    VISOTA = Первоначальная_База.DataGridView3.Item(6, i).Value
                                    GLUBINA = Первоначальная_База.DataGridView3.Item(7, i).Value
                                    For ii = 0 To masvih.Length - 1 Step 1
                                        ComboBox3.Items.Add(masvih(ii).Replace("*", " "))
                                    Next
                                End If
                            End If
                        Else
                            If Первоначальная_База.DataGridView3.Item(3, i).Value = CStr(KOLPR) Then
                                ComboBox2.Items.Add(Первоначальная_База.DataGridView3.Item(1, i).Value)
                                If Механика.DataGridView2P.Item(Nom, 3).Value = Первоначальная_База.DataGridView3.Item(1, i).Value Then
                                    Dim masvih() As String
                                    masvih = Первоначальная_База.DataGridView3.Item(4, i).Value.Split("^")
                                    VISOTA = Первоначальная_База.DataGridView3.Item(6, i).Value
                                    GLUBINA = Первоначальная_База.DataGridView3.Item(7, i).Value
                                    For ii = 0 To masvih.Length - 1 Step 1
                                        ComboBox3.Items.Add(masvih(ii).Replace("*", " "))
                                    Next
                                End If
                            End If
                        End If

                    End If
                Next
                ' As with ComboBox1, the stored values in rows 3 and 14 are added when the
                ' filtered lists lack them, so the fields always show what the grid holds.
                If ComboBox2.Items.Contains(Механика.DataGridView2P.Item(Nom, 3).Value) Then ComboBox2.Text = Механика.DataGridView2P.Item(Nom, 3).Value Else ComboBox2.Items.Add(Механика.DataGridView2P.Item(Nom, 3).Value) : ComboBox2.Text = Механика.DataGridView2P.Item(Nom, 3).Value
                If ComboBox3.Items.Contains(Механика.DataGridView2P.Item(Nom, 14).Value) Then ComboBox3.Text = Механика.DataGridView2P.Item(Nom, 14).Value Else ComboBox3.Items.Add(Механика.DataGridView2P.Item(Nom, 14).Value) : ComboBox3.Text = Механика.DataGridView2P.Item(Nom, 14).Value
                ComboBox4.Text = Механика.DataGridView2P.Item(Nom, 4).Value
                Try
                    ' Label10 and TextBox7 are visible only when row 4 is exactly "А".
                    If ComboBox4.Text = "А" Then Label10.Visible = True : TextBox7.Visible = True Else Label10.Visible = False : TextBox7.Visible = False
                Catch ex As Exception
                End Try
            Catch ex As Exception
            End Try
            TextBox2.Text = ToolStripComboBox1.Text
            TextBox3.Text = Механика.DataGridView2P.Item(Nom, 6).Value
            ' The Tag of row 0 in an item column holds that item's drawing handle. Block1,
            ' BlockPAM and the other objects used here are not declared in this method, so a
            ' failure leaves them as an earlier call set them.
            Try
                'Получаем блок ПАМ
                BlockPAM = Механика.Activdoc99.HandleToObject(Механика.DataGridView2P.Item(Nom, 0).Tag)
                varAttributesBlPAM = BlockPAM.GetAttributes()
                Try
                    ' An empty attribute 11 shows as "0". If the block has fewer attributes,
                    ' TextBox7 keeps its previous text.
                    If varAttributesBlPAM(11).TextString = "" Then
                        TextBox7.Text = "0"
                    Else
                        TextBox7.Text = varAttributesBlPAM(11).TextString
                    End If
                Catch ex As Exception
                End Try
                vardynamicblockpropertiesBlPAM = BlockPAM.GetDynamicBlockProperties
                InsertionPointPAM = BlockPAM.InsertionPoint
                ' The first item has only a right neighbour and the last only a left one.
                ' Neighbour blocks sit two columns away, in the next item columns.
                If ToolStripComboBox1.SelectedIndex = 0 Then
                    Block2 = Механика.Activdoc99.HandleToObject(Механика.DataGridView2P.Item(Nom + 2, 0).Tag)
                End If
                If ToolStripComboBox1.SelectedIndex = ToolStripComboBox1.Items.Count - 1 Then
                    Block1 = Механика.Activdoc99.HandleToObject(Механика.DataGridView2P.Item(Nom - 2, 0).Tag)
                End If
                If ToolStripComboBox1.SelectedIndex <> 0 And ToolStripComboBox1.SelectedIndex <> ToolStripComboBox1.Items.Count - 1 Then
                    Block1 = Механика.Activdoc99.HandleToObject(Механика.DataGridView2P.Item(Nom - 2, 0).Tag)
                    Block2 = Механика.Activdoc99.HandleToObject(Механика.DataGridView2P.Item(Nom + 2, 0).Tag)
                End If
            Catch ex As Exception
            End Try
            ' The grid writes sit inside each Try. If reading a neighbour's coordinates fails,
            ' the span and elevation cells keep their values.
            If ToolStripComboBox1.SelectedIndex = 0 Then
                Try
                    Dim InsertionPointBl2(2) As Double
                    Dim INSRT2(2) As Double
                    'Блок ОТМ2
                    InsertionPointBl2 = Block2.InsertionPoint

                    ' The first item has no left span, so TextBox1 is blanked.
                    TextBox1.Text = ""
                    ' The horizontal distance in drawing units is scaled by MASHg. With x values
                    ' 120 and 150 and MASHg 2, this gives "60.00". The result is written to row 8
                    ' of the interval column it belongs to.
                    TextBox4.Text = Format((InsertionPointBl2(0) - InsertionPointPAM(0)) * MASHg, "0.00")
                    ' Elevation adds the item's Y, scaled by MASHv, to the base value in
                    ' Механика.TextBox18. With a base of 100, Y of 5 and MASHv 0.5, this gives
                    ' "102.50". It goes to row 12 of the item column.
                    TextBox5.Text = Format(CDbl(Механика.TextBox18.Text) + CDbl(InsertionPointPAM(1) * MASHv), "0.00")
                    Механика.DataGridView2P.Item(Nom + 1, 8).Value = TextBox4.Text
                    Механика.DataGridView2P.Item(Nom, 12).Value = TextBox5.Text
                Catch ex As Exception
                End Try

                ' The slider is not computed for the end entries: the first entry sets it to
                ' DISTANCE and the last to 0.
                TrackBar1.Value = DISTANCE
            End If
            If ToolStripComboBox1.SelectedIndex = ToolStripComboBox1.Items.Count - 1 Then
                Try
                    Dim InsertionPointBl1(2) As Double
                    Dim INSRT1(2) As Double
                    InsertionPointBl1 = Block1.InsertionPoint
                    TextBox1.Text = Format((InsertionPointPAM(0) - InsertionPointBl1(0)) * MASHg, "0.00")
                    TextBox4.Text = ""
                    TextBox5.Text = Format(CDbl(Механика.TextBox18.Text) + CDbl(InsertionPointPAM(1) * MASHv), "0.00")
                    Механика.DataGridView2P.Item(Nom - 1, 8).Value = TextBox1.Text
                    Механика.DataGridView2P.Item(Nom, 12).Value = TextBox5.Text
                Catch ex As Exception
                End Try
                TrackBar1.Value = 0
            End If
            If ToolStripComboBox1.SelectedIndex <> 0 And ToolStripComboBox1.SelectedIndex <> ToolStripComboBox1.Items.Count - 1 Then
                Try
                    Dim InsertionPointBl1(2) As Double
                    Dim InsertionPointBl2(2) As Double
                    InsertionPointBl1 = Block1.InsertionPoint
                    InsertionPointBl2 = Block2.InsertionPoint
                    TextBox1.Text = Format((InsertionPointPAM(0) - InsertionPointBl1(0)) * MASHg, "0.00")
                    TextBox4.Text = Format((InsertionPointBl2(0) - InsertionPointPAM(0)) * MASHg, "0.00")
                    TextBox5.Text = Format(CDbl(Механика.TextBox18.Text) + CDbl(InsertionPointPAM(1) * MASHv), "0.00")
                    Механика.DataGridView2P.Item(Nom - 1, 8).Value = TextBox1.Text
                    Механика.DataGridView2P.Item(Nom + 1, 8).Value = TextBox4.Text
                    Механика.DataGridView2P.Item(Nom, 12).Value = TextBox5.Text
                    ' The slider shows where this support sits between its neighbours on a 0–10 scale.
                    ' With spans of 60 and 40 it shows 6. With both spans 0 the ratio is NaN and CInt
                    ' throws; this Try catches it, so the ground mark search still runs.
                    TrackBar1.Value = CInt(10 * CDbl(TextBox1.Text) / (CDbl(TextBox1.Text) + CDbl(TextBox4.Text)))
                Catch ex As Exception
                End Try
                ' Lpriv reads row 9 of the left interval column outside any inner Try. If this
                ' throws, the outer Catch skips everything after it, including the Button1 click.
                Lpriv = Механика.DataGridView2P.Item(Nom - 1, 9).Value
            End If
            Try
                ' The sixth dynamic property, scaled by MASHv, is shown unformatted. If the
                ' property list is shorter, TextBox6 keeps its text.
                TextBox6.Text = CDbl(vardynamicblockpropertiesBlPAM(5).value) * MASHv
            Catch ex As Exception
            End Try
            'Сбрасываем счетчик того, отмечена ли уже земля
            OTMY = 0
            Try
                ' The attribute at position DISTANCE should hold the handle of this item's ground
                ' mark. The mark counts as found only if it is an "Отметка земли" block whose X
                ' lies within 0.2 drawing units of the item's X; Y is not checked. For an item at
                ' x 100, 100.15 matches and 100.25 does not. A block of any other name leaves OTMY
                ' at 0 without a search.
                OTM = Механика.Activdoc99.HandleToObject(varAttributesBlPAM(DISTANCE).TextString)
                If OTM.EffectiveName = "Отметка земли" Then
                    Dim INSRT(2) As Double
                    INSRT = OTM.InsertionPoint
                    If InsertionPointPAM(0) - 0.2 <= INSRT(0) And InsertionPointPAM(0) + 0.2 >= INSRT(0) Then
                        OTMY = 1
                    Else
                        Dim objModelSpaceJMR = Механика.Activdoc99.ModelSpace
                        ' The search covers every block reference in model space and has no early
                        ' exit. Each match rewrites the stored handle, so the last match in
                        ' model-space order is kept, and later calls find it directly.
                        For i = 0 To objModelSpaceJMR.Count - 1 Step 1
                            If objModelSpaceJMR.Item(i).ObjectName = "AcDbBlockReference" Then
                                If objModelSpaceJMR.Item(i).EffectiveName = "Отметка земли" Then
                                    INSRT = objModelSpaceJMR.Item(i).InsertionPoint
                                    If InsertionPointPAM(0) - 0.2 <= INSRT(0) And InsertionPointPAM(0) + 0.2 >= INSRT(0) Then
                                        OTMY = 1
                                        OTM = objModelSpaceJMR.Item(i)
                                        varAttributesBlPAM(DISTANCE).TextString = OTM.Handle
                                    End If
                                End If
                            End If
                        Next
                    End If

                End If
            Catch ex As Exception
                ' This path runs when the stored handle does not resolve, for example when it is
                ' empty or the block was erased. It performs the same model-space search and
                ' repair as above.
                Dim objModelSpaceJMR = Механика.Activdoc99.ModelSpace
                For i = 0 To objModelSpaceJMR.Count - 1 Step 1
                    If objModelSpaceJMR.Item(i).ObjectName = "AcDbBlockReference" Then
                        If objModelSpaceJMR.Item(i).EffectiveName = "Отметка земли" Then
                            Dim INSRT11(2) As Double
                            INSRT11 = objModelSpaceJMR.Item(i).InsertionPoint
                            If InsertionPointPAM(0) - 0.2 <= INSRT11(0) And InsertionPointPAM(0) + 0.2 >= INSRT11(0) Then
                                OTMY = 1
                                OTM = objModelSpaceJMR.Item(i)
                                varAttributesBlPAM(DISTANCE).TextString = OTM.Handle
                            End If
                        End If
                    End If
                Next
            End Try
            ' The same ground-mark check is repeated for the next item, two columns to the right,
            ' with the result in OTMY1. For the last entry there is no next item, so OTMY1 stays
            ' 0.
            OTMY1 = 0
            ' These are local Objects starting as Nothing, which lets the Catch tell whether the
            ' next block's insertion point was reached before the failure.
            Dim BlockPAM1 As Object
            Dim varAttributesBlPAM1 As Object
            Dim InsertionPointPAM1 As Object
            Try
                If ToolStripComboBox1.SelectedIndex <> ToolStripComboBox1.Items.Count - 1 Then
                    'Получаем блок ПАМ
                    BlockPAM1 = Механика.Activdoc99.HandleToObject(Механика.DataGridView2P.Item(Nom + 2, 0).Tag)
                    varAttributesBlPAM1 = BlockPAM1.GetAttributes
                    InsertionPointPAM1 = BlockPAM1.InsertionPoint
                    OTM1 = Механика.Activdoc99.HandleToObject(varAttributesBlPAM1(DISTANCE).TextString)
                    If OTM1.EffectiveName = "Отметка земли" Then
                        Dim INSRT1(2) As Double
                        INSRT1 = OTM1.InsertionPoint
                        If InsertionPointPAM1(0) - 0.2 <= INSRT1(0) And InsertionPointPAM1(0) + 0.2 >= INSRT1(0) Then
                            OTMY1 = 1
                        Else
                            Dim objModelSpaceJMR = Механика.Activdoc99.ModelSpace
                            For i = 0 To objModelSpaceJMR.Count - 1 Step 1
                                If objModelSpaceJMR.Item(i).ObjectName = "AcDbBlockReference" Then
                                    If objModelSpaceJMR.Item(i).EffectiveName = "Отметка земли" Then
                                        INSRT1 = objModelSpaceJMR.Item(i).InsertionPoint
                                        If InsertionPointPAM1(0) - 0.2 <= INSRT1(0) And InsertionPointPAM1(0) + 0.2 >= INSRT1(0) Then
                                            OTMY1 = 1
                                            OTM1 = objModelSpaceJMR.Item(i)
                                            varAttributesBlPAM1(DISTANCE).TextString = OTM1.Handle
                                        End If
                                    End If
                                End If
                            Next

                        End If
                    End If
                End If
            Catch ex As Exception
                ' If the failure happened before InsertionPointPAM1 was set, the scan is skipped.
                If InsertionPointPAM1 Is Nothing Then Exit Try
                Dim objModelSpaceJMR = Механика.Activdoc99.ModelSpace
                For i = 0 To objModelSpaceJMR.Count - 1 Step 1
                    If objModelSpaceJMR.Item(i).ObjectName = "AcDbBlockReference" Then
                        If objModelSpaceJMR.Item(i).EffectiveName = "Отметка земли" Then
                            Dim INSRT12(2) As Double
                            INSRT12 = objModelSpaceJMR.Item(i).InsertionPoint
                            If InsertionPointPAM1(0) - 0.2 <= INSRT12(0) And InsertionPointPAM1(0) + 0.2 >= INSRT12(0) Then
                                OTMY1 = 1
                                OTM1 = objModelSpaceJMR.Item(i)
                                varAttributesBlPAM1(DISTANCE).TextString = OTM1.Handle
                            End If
                        End If
                    End If
                Next
            End Try
            ' Button1's click handler runs synchronously here, after the grid, text boxes and the
            ' OTMY, OTMY1, VISOTA and GLUBINA fields have been set, and while MOZNO is still 1.
            Button1.PerformClick()
        Catch ex As Exception
        End Try
        MOZNO = 0
    End Sub
End Class
