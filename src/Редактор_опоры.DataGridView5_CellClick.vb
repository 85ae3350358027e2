' Handles clicks in the DataGridView5 grid of Редактор_опоры; ImaBlocka picks one of two block
' formats. Columns 0, 1 and 11 open the clicked cell for editing. Column 14 starts from the row's
' block, follows links to each next block in the drawing, adds each one as a row of
' Редактор_опоры_дополнительно and shows that dialog. Column 13 loads the row's leader settings
' into Редактор_опры_Выноска. Column 16 deletes the row's block chain, renumbers the rows that
' remain and rewrites the parent block's list of handles. "Блок_Опора_Нилед" keeps its links in
' "KVL_proekt" extended data, and "Блок_ЛЭП_ПРО_Опора2023" keeps them in Form1.masBLOCK2023 rows
' 200, 300 and 500, which Form1.InfoBLOCK2023 fills and Form1.SOHRAN2023 writes back.
Imports System.Text.RegularExpressions


Partial Public Class Редактор_опоры
    Inherits Form

    Private Sub DataGridView5_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView5.CellClick
        ' The outer Try swallows every error. On a header click e.RowIndex is -1, so the first use
        ' of a row index throws and the handler simply ends.
        Try

            ' The test reads CurrentCell, not e.ColumnIndex. It uses Or, so all three comparisons
            ' are always evaluated.
            If DataGridView5.CurrentCell.ColumnIndex = 0 Or DataGridView5.CurrentCell.ColumnIndex = 1 Or DataGridView5.CurrentCell.ColumnIndex = 11 Then
                DataGridView5.CurrentCell = DataGridView5(e.ColumnIndex, e.RowIndex)
                ' Editing starts only if the cell is not already in edit mode, so a click inside
                ' an open editor does not send F4 again. F4 toggles a combo-box drop-down, so a
                ' first click opens the list directly.
                If DataGridView5.CurrentCell.IsInEditMode = False Then
                    DataGridView5.BeginEdit(True)
                    SendKeys.Send("{F4}")
                End If
            End If

            ' Column 14 sets koff to 1 before any dialog control is filled. Both block-format
            ' branches set it back to 0 just before ShowDialog, so it stays 1 for exactly the
            ' filling phase.
            If e.ColumnIndex = 14 Then
                Редактор_опоры_дополнительно.koff = 1

                ' The two ImaBlocka values are distinct strings, so at most one of the following
                ' branches runs per click.
                If ImaBlocka = "Блок_ЛЭП_ПРО_Опора2023" Then
                    Try
                        Редактор_опоры_дополнительно.DataGridView1.RowCount = 0
                        ' Column 2 of DataGridView5 holds the block's handle as text, and
                        ' HandleToObject turns it back into the drawing object.
                        Dim Block1 As Object = Activdoc.HandleToObject(DataGridView5.Item(2, e.RowIndex).Value)
                        Редактор_опоры_дополнительно.Block10 = Block1
                        Try
                            Редактор_опоры_дополнительно.Provod = DataGridView5.Item(11, e.RowIndex).Value
                            Редактор_опоры_дополнительно.ComboBox1.Items.Clear()
                            ' Row 500 of masBLOCK2023 must already be filled elsewhere. Its column
                            ' 3 is the key compared with column 11 of
                            ' Первоначальная_База.DataGridView3.
                            Dim FS11 As String = Form1.masBLOCK2023(500, 3)
                            ' A matching base row is offered only if its column 3, up to the first
                            ' "+", compares equal to 1. For example, "1+2" gives "1" and is added,
                            ' while "2" is skipped. A non-numeric part throws in that comparison,
                            ' and ex99 then ends the fill with only the items added so far.
                            For ii228 = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                If Первоначальная_База.DataGridView3.Item(11, ii228).Value = FS11 Then
                                    Dim Nameobor01 = ""
                                    If Первоначальная_База.DataGridView3.Item(3, ii228).Value.Contains("+") = False Then
                                        Nameobor01 = Первоначальная_База.DataGridView3.Item(3, ii228).Value
                                    Else
                                        Dim NOpoor As String() = Первоначальная_База.DataGridView3.Item(3, ii228).Value.Split("+")
                                        Nameobor01 = NOpoor(0)
                                    End If
                                    If Nameobor01 = 1 Then
                                        Редактор_опоры_дополнительно.ComboBox1.Items.Add(Первоначальная_База.DataGridView3.Item(1, ii228).Value)
                                    End If
                                End If
                            Next
                        Catch ex99 As Exception
                        End Try
                        ' Each pass works out where the next linked block should sit (P2) and
                        ' takes the handle stored for Block1. It accepts that block only if its
                        ' insertion point equals P2 to two decimals, then adds a row and moves on
                        ' from it. The first missing or misplaced link ends the walk.
                        Do

                            Dim Block2 = Nothing
                            Dim PropertiesDinBLOCK2 As Object = Block1.GetDynamicBlockProperties
                            ' P1 is replaced by the array that InsertionPoint returns, so its
                            ' declared size does not matter.
                            Dim P1(2), P2(2), P3(2), P4(2), P5(2) As Double
                            P1 = Block1.InsertionPoint
                            ' Z is zeroed because only X and Y are compared later.
                            P1(2) = 0
                            ' P2 is the insertion point shifted by dynamic properties 61 and 62.
                            ' For example, an insertion point (100, 50) with offsets 3.5 and -2
                            ' gives P2 = (103.5, 48).
                            P2(0) = PropertiesDinBLOCK2(61).value + P1(0)
                            P2(1) = PropertiesDinBLOCK2(62).value + P1(1)
                            P2(2) = 0
                            Dim GGG As Integer = 0

                            ' InfoBLOCK2023 must run before row 300 is read, because column 22 of
                            ' that row is taken as the handle of the next block.
                            Form1.InfoBLOCK2023(Block1, 300)
                            Dim IDkp As String = Form1.masBLOCK2023(300, 22)
                            ' Both an empty string and "0" mean that no next block is linked.
                            If IDkp <> "" And IDkp <> "0" Then
                                Try
                                    Block2 = Activdoc.HandleToObject(IDkp)
                                    P5 = Block2.Insertionpoint
                                    ' Positions are compared as text rounded to two decimals. For
                                    ' example, 103.501 and 103.498 both become "103.50" and count
                                    ' as equal, while 103.50 and 103.51 do not.
                                    If Format(P2(0), "0.00") = Format(P5(0), "0.00") And Format(P2(1), "0.00") = Format(P5(1), "0.00") Then
                                        GGG = 1
                                        Редактор_опоры_дополнительно.varAttributesBlPAM = Block2.GetAttributes
                                        Редактор_опоры_дополнительно.vardynamicblockpropertiesBlPAM = Block2.GetDynamicBlockProperties
                                        Редактор_опоры_дополнительно.BlockPAM = Block2
                                        ' Row 300 is refilled from Block2 so that the row added
                                        ' below shows Block2's data and not Block1's.
                                        Form1.InfoBLOCK2023(Block2, 300)
                                    End If
                                Catch nn As Exception
                                End Try
                            End If
                            Редактор_опоры_дополнительно.TextBox1.Text = DataGridView5.Item(3, e.RowIndex).Value
                            Редактор_опоры_дополнительно.Nom = DataGridView5.Item(3, e.RowIndex).Value
                            ' Column 0 gets row-300 columns 0, 1 and 43 joined, and column 1 gets
                            ' column 2. Columns 2–4 get the raw attribute, property and block
                            ' objects for the dialog to edit. CheckBox2 is reset on every pass, so
                            ' after the loop it reflects the last linked block.
                            If GGG = 1 Then
                                Редактор_опоры_дополнительно.TabControl1.SelectedIndex = 1

                                Редактор_опоры_дополнительно.DataGridView1.Rows.Add()
                                Редактор_опоры_дополнительно.DataGridView1.Item(0, Редактор_опоры_дополнительно.DataGridView1.RowCount - 1).Value = Form1.masBLOCK2023(300, 0) + Form1.masBLOCK2023(300, 1) + Form1.masBLOCK2023(300, 43)
                                Редактор_опоры_дополнительно.DataGridView1.Item(1, Редактор_опоры_дополнительно.DataGridView1.RowCount - 1).Value = Form1.masBLOCK2023(300, 2)
                                If Form1.masBLOCK2023(300, 26).Contains("только опора") = True Then
                                    Редактор_опоры_дополнительно.CheckBox2.Checked = False
                                Else
                                    Редактор_опоры_дополнительно.CheckBox2.Checked = True
                                End If
                                Редактор_опоры_дополнительно.DataGridView1.Item(2, Редактор_опоры_дополнительно.DataGridView1.RowCount - 1).Value = Редактор_опоры_дополнительно.varAttributesBlPAM
                                Редактор_опоры_дополнительно.DataGridView1.Item(3, Редактор_опоры_дополнительно.DataGridView1.RowCount - 1).Value = Редактор_опоры_дополнительно.vardynamicblockpropertiesBlPAM
                                Редактор_опоры_дополнительно.DataGridView1.Item(4, Редактор_опоры_дополнительно.DataGridView1.RowCount - 1).Value = Редактор_опоры_дополнительно.BlockPAM
                                Редактор_опоры_дополнительно.DataGridView1.Item(5, Редактор_опоры_дополнительно.DataGridView1.RowCount - 1).ToolTipText = "Удалить опору!"
                            Else
                                ' Block1 moves on only after a successful match. A failed match
                                ' leaves the loop here.
                                Exit Do
                            End If
                            Block1 = Block2
                        Loop
                        ' When no linked block was found, the dialog opens on its first tab
                        ' instead of the list tab.
                        If Редактор_опоры_дополнительно.DataGridView1.RowCount = 0 Then
                            Редактор_опоры_дополнительно.TabControl1.SelectedIndex = 0
                        End If
                        Редактор_опоры_дополнительно.koff = 0
                        Редактор_опоры_дополнительно.ShowDialog(Me)
                    Catch ex32 As Exception
                    End Try
                End If

                ' In this format the "KVL_proekt" extended data of a block keeps the previous
                ' block's handle in element 1 and the next block's handle in element 2. The
                ' link-writing code further down sets exactly these two elements.
                If ImaBlocka = "Блок_Опора_Нилед" Then
                    Try
                        Редактор_опоры_дополнительно.DataGridView1.RowCount = 0
                        Dim Block1 As Object = Activdoc.HandleToObject(DataGridView5.Item(2, e.RowIndex).Value)
                        Редактор_опоры_дополнительно.Block10 = Block1
                        Try
                            Редактор_опоры_дополнительно.Provod = DataGridView5.Item(11, e.RowIndex).Value
                            Редактор_опоры_дополнительно.ComboBox1.Items.Clear()
                            ' The key here comes from the varAttributesBlPAM field of
                            ' Редактор_опоры itself, not from the dialog's field of the same name.
                            ' Its attribute 2 is compared with column 11 of the base grid.
                            Dim FS11 As String = varAttributesBlPAM(2).TextString
                            For ii228 = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                If Первоначальная_База.DataGridView3.Item(11, ii228).Value = FS11 Then
                                    Dim Nameobor01 = ""
                                    If Первоначальная_База.DataGridView3.Item(3, ii228).Value.Contains("+") = False Then
                                        Nameobor01 = Первоначальная_База.DataGridView3.Item(3, ii228).Value
                                    Else
                                        Dim NOpoor As String() = Первоначальная_База.DataGridView3.Item(3, ii228).Value.Split("+")
                                        Nameobor01 = NOpoor(0)
                                    End If
                                    If Nameobor01 = 1 Then
                                        Редактор_опоры_дополнительно.ComboBox1.Items.Add(Первоначальная_База.DataGridView3.Item(1, ii228).Value)
                                    End If
                                End If
                            Next
                        Catch ex99 As Exception
                        End Try
                        Do

                            Dim Block2 = Nothing
                            ' Dynamic property 0 is used as a distance and property 1 as an angle
                            ' in radians, as Math.Cos and Math.Sin expect.
                            Dim PropertiesDinBLOCK2 As Object = Block1.GetDynamicBlockProperties
                            Dim varAttributesBlIZMText As Object = Block1.GetAttributes
                            Dim P1(2), P2(2), P3(2), P4(2), P5(2) As Double
                            P1 = Block1.InsertionPoint
                            P1(2) = 0
                            ' For example, insertion point (10, 20), distance 5 and angle π/2 give
                            ' P2 ≈ (10, 25).
                            P2(0) = P1(0) + (PropertiesDinBLOCK2(0).value * Math.Cos(PropertiesDinBLOCK2(1).value))
                            P2(1) = P1(1) + (PropertiesDinBLOCK2(0).value * Math.Sin(PropertiesDinBLOCK2(1).value))
                            P2(2) = 0

                            ' The view is zoomed to a 60-by-60 square centred on P2. A zoom
                            ' failure is ignored and the search goes on.
                            Try
                                P3(0) = P2(0) - 30
                                P3(1) = P2(1) - 30
                                P4(0) = P2(0) + 30
                                P4(1) = P2(1) + 30
                                Activdoc.Application.ZoomWindow(P3, P4)
                            Catch ex333 As Exception
                            End Try

                            ' If Block1 has no "KVL_proekt" data, baseObjx stays Nothing and
                            ' indexing it throws. NomerLiniiOtvetvleniya then stays "" and the
                            ' stored-link lookup is skipped.
                            Dim NomerLiniiOtvetvleniya As String = ""

                            Try
                                Dim baseObjx As Object = Nothing
                                Dim appObjx As Object = Nothing
                                Block1.GetXData("KVL_proekt", appObjx, baseObjx)
                                NomerLiniiOtvetvleniya = baseObjx(2)
                            Catch ex33 As Exception
                            End Try

                            ' Proverka1 records that a next block was found by either method.
                            ' KolBlock records that it came from the stored link, which decides
                            ' below whether links still have to be written.
                            Dim Proverka1 As Integer = 0
                            Dim KolBlock As Integer = 0

                            ' The stored link is trusted only if the block it names also sits at
                            ' P2, using the same two-decimal test.
                            If NomerLiniiOtvetvleniya <> "" And NomerLiniiOtvetvleniya <> "0" Then
                                Try
                                    Block2 = Activdoc.HandleToObject(NomerLiniiOtvetvleniya)
                                    P5 = Block2.Insertionpoint
                                    If Format(P2(0), "0.00") = Format(P5(0), "0.00") And Format(P2(1), "0.00") = Format(P5(1), "0.00") Then
                                        Proverka1 = 1
                                        KolBlock = 1
                                        Редактор_опоры_дополнительно.varAttributesBlPAM = Block2.GetAttributes
                                        Редактор_опоры_дополнительно.vardynamicblockpropertiesBlPAM = Block2.GetDynamicBlockProperties
                                        Редактор_опоры_дополнительно.BlockPAM = Block2
                                    End If
                                Catch ex22 As Exception
                                End Try
                            End If
                            ' When no valid stored link exists, the next block is searched for
                            ' near P2 in the drawing.
                            If Proverka1 = 0 Then
                                Dim ss1 As Object = Activdoc.SelectionSets
                                For Each objss1 In ss1
                                    ' A selection set with a name that already exists cannot be
                                    ' added again, so an old "Sokol750" is deleted first.
                                    If objss1.Name = "Sokol750" Then
                                        objss1.Delete()
                                        Exit For
                                    End If
                                Next
                                Dim ssBloki1 As Object
                                ' Filter group code 0 with "insert" limits the selection to block
                                ' references.
                                Dim Obrabotkka1(0) As Short
                                Dim data3(0) As Object
                                Obrabotkka1(0) = 0
                                data3(0) = "insert"
                                ssBloki1 = Activdoc.SelectionSets.Add("Sokol750")
                                ' The search box is 4 by 4 units centred on P2.
                                P3(0) = P2(0) - 2
                                P3(1) = P2(1) - 2
                                P4(0) = P2(0) + 2
                                P4(1) = P2(1) + 2
                                ssBloki1.Select(1, P3, P4, Obrabotkka1, data3)
                                If ssBloki1.Count <> 0 Then
                                    For Each obj1 In ssBloki1
                                        ' A candidate must be a "Блок_Опора_Нилед" reference, must
                                        ' not be Block1 itself and must lie on Block1's layer. Its
                                        ' dynamic property 23 must not be one of the two branch
                                        ' type values checked next.
                                        If obj1.ObjectName = "AcDbBlockReference" Then
                                            If obj1.EffectiveName = "Блок_Опора_Нилед" Then
                                                If Block1.Handle <> obj1.Handle Then
                                                    If Block1.Layer = obj1.Layer Then

                                                        Dim PPropertiesDinBLOCK2 As Object = obj1.GetDynamicBlockProperties
                                                        Dim KVL As String = PPropertiesDinBLOCK2(23).value
                                                        ' The empty Then branch skips candidates of those
                                                        ' two types.
                                                        If KVL = "3. Ответвление" Or KVL = "6. Ответвление (без выноски провода)" Then
                                                        Else


                                                            Block2 = obj1
                                                            P5 = Block2.Insertionpoint
                                                            P5(2) = 0
                                                            ' The first candidate whose insertion point equals
                                                            ' P2 to two decimals is taken, and the search stops.
                                                            If Format(P2(0), "0.00") = Format(P5(0), "0.00") And Format(P2(1), "0.00") = Format(P5(1), "0.00") Then
                                                                Proverka1 = 1
                                                                Редактор_опоры_дополнительно.varAttributesBlPAM = Block2.GetAttributes
                                                                Редактор_опоры_дополнительно.vardynamicblockpropertiesBlPAM = Block2.GetDynamicBlockProperties
                                                                Редактор_опоры_дополнительно.BlockPAM = Block2
                                                                Exit For
                                                            End If
                                                        End If

                                                    End If
                                                End If
                                            End If

                                        End If
                                    Next
                                End If
                            End If
                            Try
                                ' Only a block found by position needs linking. Writing both links
                                ' here means the next walk can find it through the stored handle.
                                If KolBlock = 0 And Proverka1 = 1 Then

                                    Try
                                        Dim baseObj4 As Object = Nothing
                                        Dim appObj4 As Object = Nothing
                                        ' Block2's record keeps elements 2 to 5 and gets Block1's
                                        ' handle as element 1, the back link.
                                        Block2.GetXData("KVL_proekt", appObj4, baseObj4)
                                        Dim args(5) As Short
                                        Dim values(5) As Object
                                        ' Group code 1001 marks the registered application name
                                        ' and 1000 a string. SetXData replaces the application's
                                        ' whole record with these six values.
                                        args(0) = 1001
                                        args(1) = 1000
                                        args(2) = 1000
                                        args(3) = 1000
                                        args(4) = 1000
                                        args(5) = 1000

                                        values(0) = "KVL_proekt"
                                        values(1) = Block1.Handle
                                        values(2) = baseObj4(2)
                                        values(3) = baseObj4(3)

                                        ' Older records may have only four elements. Reading
                                        ' elements 4 and 5 then throws, and the defaults "" and
                                        ' "0" are used.
                                        Try
                                            values(4) = baseObj4(4)
                                            values(5) = baseObj4(5)
                                        Catch ex11 As Exception
                                            values(4) = ""
                                            values(5) = "0"
                                        End Try

                                        Block2.SetXData(args, values)
                                        Block2.Update()
                                    Catch ex As Exception
                                        ' This path runs when Block2 had no record at all. A fresh
                                        ' one is written with "0" placeholders and the back link.
                                        Try

                                            Dim args(5) As Short
                                            Dim values(5) As Object
                                            args(0) = 1001
                                            args(1) = 1000
                                            args(2) = 1000
                                            args(3) = 1000
                                            args(4) = 1000
                                            args(5) = 1000

                                            values(0) = "KVL_proekt"
                                            values(1) = Block1.Handle
                                            values(2) = "0"
                                            values(3) = "0"
                                            values(4) = ""
                                            values(5) = "0"

                                            Block2.SetXData(args, values)
                                            Block2.Update()
                                        Catch
                                        End Try

                                    End Try

                                    Try
                                        Dim baseObj6 As Object = Nothing
                                        Dim appObj6 As Object = Nothing
                                        ' Block1's record keeps elements 1, 3, 4 and 5, and
                                        ' element 2 becomes Block2's handle, the forward link.
                                        Block1.GetXData("KVL_proekt", appObj6, baseObj6)

                                        Dim args(5) As Short
                                        Dim values(5) As Object
                                        args(0) = 1001
                                        args(1) = 1000
                                        args(2) = 1000
                                        args(3) = 1000
                                        args(4) = 1000
                                        args(5) = 1000

                                        values(0) = "KVL_proekt"
                                        values(1) = baseObj6(1)
                                        values(2) = Block2.Handle
                                        values(3) = baseObj6(3)

                                        Try
                                            values(4) = baseObj6(4)
                                            values(5) = baseObj6(5)
                                        Catch ex8 As Exception
                                            values(4) = ""
                                            values(5) = "0"
                                        End Try

                                        Block1.SetXData(args, values)
                                        Block1.Update()
                                    Catch ex As Exception
                                        ' Without an existing record on Block1, a new one is
                                        ' written with only the forward link set.
                                        Try


                                            Dim args(5) As Short
                                            Dim values(5) As Object
                                            args(0) = 1001
                                            args(1) = 1000
                                            args(2) = 1000
                                            args(3) = 1000
                                            args(4) = 1000
                                            args(5) = 1000

                                            values(0) = "KVL_proekt"
                                            values(1) = "0"
                                            values(2) = Block2.Handle
                                            values(3) = "0"
                                            values(4) = ""
                                            values(5) = "0"

                                            Block1.SetXData(args, values)
                                            Block1.Update()
                                        Catch
                                        End Try
                                    End Try
                                End If
                            Catch ex6 As Exception
                            End Try
                            Редактор_опоры_дополнительно.TextBox1.Text = DataGridView5.Item(3, e.RowIndex).Value
                            Редактор_опоры_дополнительно.Nom = DataGridView5.Item(3, e.RowIndex).Value
                            ' For this format the row is built from the found block's MText
                            ' attribute 1 and its dynamic property 23.
                            If Proverka1 = 1 Then


                                Редактор_опоры_дополнительно.TabControl1.SelectedIndex = 1

                                Редактор_опоры_дополнительно.DataGridView1.Rows.Add()
                                ' Column 0 gets the part before "\P" without "{\L", "}" and "%%U",
                                ' and column 1 the part after it. "{\LОтв. №5-2}\PСИП" gives "Отв.
                                ' №5-2" and "TELREVAN".
                                Try
                                    ' The label is MText. Each "\W" width code is cut out up to
                                    ' the next ";" in the text, or up to "}" when there is none.
                                    ' "{\W0.8;\LОтв.}\PСИП" becomes "{\LОтв.}\PСИП".
                                    Dim ssdss As String = Редактор_опоры_дополнительно.varAttributesBlPAM(1).TextString
                                    Try
                                        While ssdss.Contains("\W")
                                            Dim abc1111 = ssdss.IndexOf("\W")
                                            Dim abc22222 As Integer
                                            If ssdss.IndexOf(";", abc1111) >= 0 Then
                                                abc22222 = ssdss.IndexOf(";", abc1111)
                                            Else
                                                abc22222 = ssdss.IndexOf("}", abc1111)
                                            End If
                                            ' If neither ";" nor "}" follows the "\W", the text
                                            ' still contains "\W". Leaving here is what keeps the
                                            ' While from repeating forever.
                                            If abc22222 < 0 Then Exit While
                                            ssdss = ssdss.Remove(abc1111, abc22222 - abc1111 + 1)
                                        End While
                                    Catch ex888 As Exception
                                    End Try
                                    Редактор_опоры_дополнительно.DataGridView1.Item(0, Редактор_опоры_дополнительно.DataGridView1.RowCount - 1).Value = ssdss.Substring(0, ssdss.IndexOf("\P")).Replace("{\L", "").Replace("}", "").Replace("%%U", "")

                                Catch ex7 As Exception
                                End Try
                                Редактор_опоры_дополнительно.DataGridView1.Item(1, Редактор_опоры_дополнительно.DataGridView1.RowCount - 1).Value = Редактор_опоры_дополнительно.varAttributesBlPAM(1).TextString.ToString.Remove(0, Редактор_опоры_дополнительно.varAttributesBlPAM(1).TextString.ToString.IndexOf("\P") + 2)
                                ' CheckBox2 is set again for every block, so after the loop it
                                ' shows the state of the last block in the chain.
                                If Редактор_опоры_дополнительно.vardynamicblockpropertiesBlPAM(23).value = "2. Только опора" Then
                                    Редактор_опоры_дополнительно.CheckBox2.Checked = False
                                Else
                                    Редактор_опоры_дополнительно.CheckBox2.Checked = True
                                End If
                                Редактор_опоры_дополнительно.DataGridView1.Item(2, Редактор_опоры_дополнительно.DataGridView1.RowCount - 1).Value = Редактор_опоры_дополнительно.varAttributesBlPAM
                                Редактор_опоры_дополнительно.DataGridView1.Item(3, Редактор_опоры_дополнительно.DataGridView1.RowCount - 1).Value = Редактор_опоры_дополнительно.vardynamicblockpropertiesBlPAM
                                Редактор_опоры_дополнительно.DataGridView1.Item(4, Редактор_опоры_дополнительно.DataGridView1.RowCount - 1).Value = Редактор_опоры_дополнительно.BlockPAM
                                Редактор_опоры_дополнительно.DataGridView1.Item(5, Редактор_опоры_дополнительно.DataGridView1.RowCount - 1).ToolTipText = "Удалить опору!"
                            Else
                                ' Block1 becomes Block2 only after a successful match. Otherwise
                                ' the walk ends here.
                                Exit Do
                            End If
                            Block1 = Block2
                        Loop
                        ' When the chain is empty, the dialog opens on its first tab.
                        If Редактор_опоры_дополнительно.DataGridView1.RowCount = 0 Then
                            Редактор_опоры_дополнительно.TabControl1.SelectedIndex = 0
                        End If
                        Редактор_опоры_дополнительно.koff = 0
                        Редактор_опоры_дополнительно.ShowDialog(Me)
                    Catch ex33 As Exception
                    End Try
                End If
            End If

            ' Column 13 prepares the leader dialog. Its koff flag is 1 while the controls are
            ' filled and 0 before it is shown.
            If e.ColumnIndex = 13 Then
                Try
                    Dim Block1 As Object = Activdoc.HandleToObject(DataGridView5.Item(2, e.RowIndex).Value)

                    Dim PropertiesDinBLOckVin = Block1.GetDynamicBlockProperties
                    Dim varAttributesBlVINO = Block1.GetAttributes
                    Редактор_опры_Выноска.koff = 1
                    ' For this format, property 23 values marked "(без выноски провода)" clear
                    ' both check boxes. Otherwise CheckBox1 follows whether attribute 0 is
                    ' visible.
                    If ImaBlocka = "Блок_Опора_Нилед" Then
                        Dim TipOpory As String = PropertiesDinBLOckVin(23).value
                        If TipOpory = "5. Основной (без выноски провода)" Or TipOpory = "6. Ответвление (без выноски провода)" Or TipOpory = "7. Существующая (без выноски провода)" Then
                            Редактор_опры_Выноска.CheckBox1.Checked = False
                            Редактор_опры_Выноска.CheckBox2.Checked = False
                        Else
                            If varAttributesBlVINO(0).invisible = True Then
                                Редактор_опры_Выноска.CheckBox1.Checked = False
                            Else
                                Редактор_опры_Выноска.CheckBox1.Checked = True
                            End If
                            ' CheckBox2 reflects the visibility of attribute 5 only for the two
                            ' ProgIDs tested. For any other application it is disabled and forced
                            ' on.
                            If Form1.progIDstr = "AutoCAD.Application" Or Form1.progIDstr = "NanoCAD.Application" Then
                                Редактор_опры_Выноска.CheckBox2.Enabled = True
                                If varAttributesBlVINO(5).invisible = True Then
                                    Редактор_опры_Выноска.CheckBox2.Checked = False
                                Else
                                    Редактор_опры_Выноска.CheckBox2.Checked = True
                                End If
                            Else
                                Редактор_опры_Выноска.CheckBox2.Enabled = False
                                Редактор_опры_Выноска.CheckBox2.Checked = True
                            End If

                        End If
                        Редактор_опры_Выноска.TextBox1.Text = varAttributesBlVINO(0).Height
                    End If
                    ' For the 2023 format the state comes from row 300, which InfoBLOCK2023 fills
                    ' from the block. Column 26 containing "выноска" selects the "on" layout.
                    If ImaBlocka = "Блок_ЛЭП_ПРО_Опора2023" Then
                        Form1.InfoBLOCK2023(Block1, 300)
                        Dim Vinosk = Form1.masBLOCK2023(300, 26)
                        Редактор_опры_Выноска.NOPop = 300
                        If Vinosk.Contains("выноска") Then
                            Редактор_опры_Выноска.Button1.Text = "Выноска ВКЛ!"

                            ' Columns 35 and 36 hold "0" for an unchecked box. Any other value,
                            ' including empty, checks it.
                            If Form1.masBLOCK2023(300, 35) = "0" Then
                                Редактор_опры_Выноска.CheckBox1.Checked = False
                            Else
                                Редактор_опры_Выноска.CheckBox1.Checked = True
                            End If
                            If Form1.masBLOCK2023(300, 36) = "0" Then
                                Редактор_опры_Выноска.CheckBox2.Checked = False
                            Else
                                Редактор_опры_Выноска.CheckBox2.Checked = True
                            End If
                            Редактор_опры_Выноска.TextBox1.Text = varAttributesBlVINO(3).Height
                        Else
                            Редактор_опры_Выноска.Button1.Text = "Выноска ВЫКЛ!"
                            If Form1.masBLOCK2023(300, 35) = "0" Then
                                Редактор_опры_Выноска.CheckBox1.Checked = False
                            Else
                                Редактор_опры_Выноска.CheckBox1.Checked = True
                            End If

                            Редактор_опры_Выноска.CheckBox2.Enabled = False
                            Редактор_опры_Выноска.CheckBox2.Checked = True
                            Редактор_опры_Выноска.TextBox1.Text = varAttributesBlVINO(7).Height
                        End If
                    End If
                    Редактор_опры_Выноска.varAttributesBlPAM = varAttributesBlVINO
                    Редактор_опры_Выноска.vardynamicblockpropertiesBlPAM = PropertiesDinBLOckVin
                    Редактор_опры_Выноска.BlockPAM = Block1
                    Редактор_опры_Выноска.koff = 0

                    ' VID is 1 only for the first ToolStripComboBox2 entry. Any other index,
                    ' including -1 for no selection, gives 2.
                    If ToolStripComboBox2.SelectedIndex = 0 Then
                        Редактор_опры_Выноска.VID = 1
                    Else
                        Редактор_опры_Выноска.VID = 2
                    End If
                    Редактор_опры_Выноска.ShowDialog(Me)

                Catch ex As Exception
                End Try
            End If


            ' Column 16 deletes the row's block and everything linked after it, then renumbers the
            ' remaining rows and stores the updated handle list in the parent block BlockPAM.
            If e.ColumnIndex = 16 Then
                Try

                    Dim re1 As Integer = 0
                    ' FunCADprov sets re1 by reference. A value of 1 leaves the handler before
                    ' anything is touched.
                    FunCADprov(re1)
                    If re1 = 1 Then Exit Sub


                    Try
                        ' Activate fails if the drawing was closed. The user is told, and the
                        ' handler jumps to the end.
                        Activdoc.Activate()
                    Catch ex5 As Exception
                        MsgBox("Файл был закрыт! Опора недоступна!", vbCritical + vbSystemModal, "Ошибка")
                        GoTo yy1
                    End Try
                    Dim vopros1 As String
                    vopros1 = "УДАЛИТЬ абонентское ответвление №" + DataGridView5.Item(3, e.RowIndex).Value + "?"
                    Dim style1 = MsgBoxStyle.YesNoCancel
                    Dim title1 = "Сообщение"
                    ' 32 adds the question icon to the Yes/No/Cancel box. Every answer other than
                    ' Yes ends at yy1.
                    Dim response1 As MsgBoxResult = MsgBox(vopros1, style1 + 32 + TopMostMsg, title1)

                    If response1 = vbNo Or response1 = vbCancel Or response1 = vbAbort Or response1 = vbIgnore Then GoTo yy1

                    Dim Block1 As Object = Activdoc.HandleToObject(DataGridView5.Item(2, e.RowIndex).Value)
                    If ImaBlocka = "Блок_Опора_Нилед" Then
                        ' Each pass reads the block's forward handle from element 2 before
                        ' deleting the block, because the erased object cannot be queried
                        ' afterwards. The walk then moves to the next block and ends at the first
                        ' empty, "0" or unreadable link.
                        Do

                            Try
                                Dim Nomer As String = ""
                                Try
                                    Dim BaseObj As Object = Nothing
                                    Dim appObj As Object = Nothing
                                    Block1.GetXData("KVL_proekt", appObj, BaseObj)
                                    Block1.Delete()
                                    Nomer = BaseObj(2)
                                    If BaseObj(2) <> "" And BaseObj(2) <> "0" Then
                                        Dim BBBBB = Activdoc.HandleToObject(BaseObj(2))
                                        Block1 = BBBBB
                                    Else
                                        Exit Do
                                    End If
                                Catch ex22 As Exception
                                    Exit Do
                                End Try


                            Catch ex2 As Exception
                                Exit Do
                            End Try
                        Loop

                        ' When the last row was removed, the rows before it keep their numbers, so
                        ' only the other case renumbers.
                        If e.RowIndex = DataGridView5.RowCount - 1 Then
                            DataGridView5.Rows.RemoveAt(e.RowIndex)
                        Else
                            DataGridView5.Rows.RemoveAt(e.RowIndex)

                            Try
                                ' Every remaining row is renumbered from its position (ir + 1),
                                ' and the chain behind each row's block is relabelled as well.
                                For ir = 0 To DataGridView5.RowCount - 1
                                    Block1 = Activdoc.HandleToObject(DataGridView5.Item(2, ir).Value)
                                    Dim nomerol = 0
                                    Dim nomerol1 = 0
                                    Do

                                        Dim PropertiesDinBLOCK = Block1.GetAttributes
                                        ' The row's own block gets the "Отв. №" label built from
                                        ' nui, and the grid shows the same number. Blocks further
                                        ' along the chain use the full TextBox1 text plus a ".k"
                                        ' suffix.
                                        If nomerol = 0 Then
                                            Dim nui As String = ""
                                            Try
                                                If TextBox1.Text <> "" Then
                                                    Dim astr = TextBox1.Text
                                                    ' nui is the only digit run, or everything from the
                                                    ' first digit run to the end. For example, "ВЛ 12"
                                                    ' gives "12", and "Л1-5" gives "1-5". An empty
                                                    ' TextBox1 or text without digits leaves nui "".
                                                    Dim MatchCollection = Regex.Matches(astr, "[0-9]+(\[0-9]+)?").Cast(Of Match)() _
                                                .Select(Function(M) M.Groups(0).Value).ToArray()
                                                    If MatchCollection.Length = 1 Then
                                                        nui = MatchCollection(0)
                                                    Else
                                                        nui = astr.Substring(astr.IndexOf(MatchCollection(0)), astr.Length - astr.IndexOf(MatchCollection(0)))
                                                    End If
                                                End If
                                            Catch ex49 As Exception
                                            End Try
                                            ' For example, with nui "5" and ir = 1, the label
                                            ' becomes "{\LОтв. №5-2}\P" followed by the ComboBox1
                                            ' text, and column 3 becomes "5-2".
                                            PropertiesDinBLOCK(1).TextString = "{\LОтв. №" + nui + "-" + (ir + 1).ToString + "}\P" + ComboBox1.Text
                                            DataGridView5.Item(3, ir).Value = nui + "-" + (ir + 1).ToString
                                        Else
                                            ' With TextBox1 "Л5", row index 1 and the first
                                            ' follower, this gives "{\LЛ5-2.1}\P" followed by the
                                            ' ComboBox1 text.
                                            PropertiesDinBLOCK(1).TextString = "{\L" + TextBox1.Text + "-" + (ir + 1).ToString + "." + nomerol1.ToString + "}\P" + ComboBox1.Text
                                        End If
                                        ' Attribute 5 is rewritten only when the ProgID is
                                        ' "AutoCAD.Application".
                                        If Form1.progIDstr = "AutoCAD.Application" Then

                                            Try
                                                ' When Нумерация is 1, the text from "=" onward gets
                                                ' the prefix L plus the row number: "L7=12.5" at ir
                                                ' 1 becomes "L2=12.5". Otherwise a text without "L="
                                                ' becomes "L" plus its part from "=". With no "=",
                                                ' IndexOf gives -1, Remove throws and the text stays
                                                ' as it was.
                                                Dim iid1 As Integer = PropertiesDinBLOCK(5).TextString.ToString.IndexOf("=")
                                                If My.Settings.Нумерация = 1 Then

                                                    PropertiesDinBLOCK(5).TextString = "L" + (ir + 1).ToString + PropertiesDinBLOCK(5).TextString.ToString.Remove(0, iid1)
                                                Else
                                                    If PropertiesDinBLOCK(5).TextString.ToString.Contains("L=") = False Then
                                                        PropertiesDinBLOCK(5).TextString = "L" + PropertiesDinBLOCK(5).TextString.ToString.Remove(0, iid1)
                                                    End If

                                                End If
                                            Catch ex1 As Exception

                                            End Try
                                        End If
                                        ' The block is updated before the loop moves on to the
                                        ' next block in the chain.
                                        Block1.Update()

                                        Dim Nomer As String = ""
                                        Try
                                            Dim BaseObj As Object = Nothing
                                            Dim appObj As Object = Nothing

                                            Block1.GetXData("KVL_proekt", appObj, BaseObj)

                                            ' A valid forward handle sets nomerol to 1 and
                                            ' advances the counter, so later blocks get ".1", ".2"
                                            ' and so on.
                                            Nomer = BaseObj(2)
                                            If BaseObj(2) <> "" And BaseObj(2) <> "0" Then
                                                Dim BBBBB = Activdoc.HandleToObject(BaseObj(2))
                                                Block1 = BBBBB
                                                nomerol = 1
                                                nomerol1 = nomerol1 + 1
                                            Else
                                                Exit Do
                                            End If

                                        Catch ex22 As Exception
                                            Exit Do
                                        End Try
                                    Loop

                                Next

                            Catch ex2 As Exception
                            End Try
                        End If

                        ' BlockPAM's record keeps elements 1, 2, 4 and 5. Element 3 is rebuilt
                        ' from the handles in DataGridView5 and then DataGridView50.
                        Try

                            Dim args(5) As Short
                            Dim values(5) As Object
                            args(0) = 1001
                            args(1) = 1000
                            args(2) = 1000
                            args(3) = 1000
                            args(4) = 1000
                            args(5) = 1000

                            Dim baseObjP As Object = Nothing
                            Dim appObjP As Object = Nothing
                            BlockPAM.GetXData("KVL_proekt", appObjP, baseObjP)

                            values(0) = "KVL_proekt"
                            values(1) = baseObjP(1)
                            values(2) = baseObjP(2)


                            ' With both grids empty the list is "0". For example, handles "2A1"
                            ' and "2B4" in DataGridView5 and "3C0" in DataGridView50 give
                            ' "2A1^2B4^3C0".
                            If DataGridView5.RowCount = 0 And DataGridView50.RowCount = 0 Then
                                values(3) = "0"
                            Else
                                Dim strVal$ = ""
                                For i334 = 0 To DataGridView5.RowCount - 1
                                    If strVal$ = "" Then

                                        strVal$ = DataGridView5.Item(2, i334).Value
                                    Else
                                        strVal$ = strVal$ + "^" + DataGridView5.Item(2, i334).Value
                                    End If
                                Next
                                For i3345 = 0 To DataGridView50.RowCount - 1
                                    If strVal$ = "" Then
                                        strVal$ = DataGridView50.Item(2, i3345).Value
                                    Else
                                        strVal$ = strVal$ + "^" + DataGridView50.Item(2, i3345).Value
                                    End If
                                Next
                                values(3) = strVal$
                            End If

                            Try
                                values(4) = baseObjP(4)
                                values(5) = baseObjP(5)
                            Catch ex8 As Exception
                                values(4) = ""
                                values(5) = "0"
                            End Try

                            BlockPAM.SetXData(args, values)
                            BlockPAM.Update()


                        Catch ex As Exception

                        End Try
                    End If

                    ' For the 2023 format, row 200 is filled from the block before it is deleted,
                    ' because its column 22 is the only source of the next handle.
                    If ImaBlocka = "Блок_ЛЭП_ПРО_Опора2023" Then
                        Try
                            Form1.InfoBLOCK2023(Block1, 200)
                        Catch ex88 As Exception
                        End Try
                        Block1.delete()
                        DataGridView5.Rows.RemoveAt(e.RowIndex)

                        Try
                            Dim nui As Integer = 1
                            Dim Block3 = Block1
                            Dim ClearBlock2023 As String = Form1.masBLOCK2023(200, 22)
                            ' Each next block is read into row 200 before its own deletion, so the
                            ' handle after it is known. The walk stops at an empty handle, and a
                            ' failing lookup ends it through the catch.
                            Do
                                If ClearBlock2023 = "" Then
                                    Exit Do
                                End If

                                Dim BlockoBoCHKA As Object = Form1.Activdoc.HandleToObject(ClearBlock2023)
                                Block3 = BlockoBoCHKA
                                Try
                                    Form1.InfoBLOCK2023(Block3, 200)
                                Catch ex868 As Exception
                                End Try
                                ClearBlock2023 = Form1.masBLOCK2023(200, 22)
                                Block3.delete()
                            Loop
                        Catch ex20001 As Exception
                        End Try
                        ' The remaining rows are renumbered as nui-1, nui-2 and so on, where nui
                        ' comes from the parent's row-500 column 1 by the same digit rule as
                        ' above.
                        Try
                            If DataGridView5.RowCount <> 0 Then

                                Dim nomerol As Integer = 0
                                Dim nomerol1 As Integer = 1
                                Dim nui As String = ""
                                Try
                                    If Form1.masBLOCK2023(500, 1) <> "" Then

                                        Dim astr As String = Form1.masBLOCK2023(500, 1)

                                        Dim MatchCollection = Regex.Matches(astr, "[0-9]+(\[0-9]+)?").Cast(Of Match)() _
                                                .Select(Function(M) M.Groups(0).Value).ToArray()
                                        If MatchCollection.Length = 1 Then
                                            nui = MatchCollection(0)
                                        Else
                                            nui = astr.Substring(astr.IndexOf(MatchCollection(0)), astr.Length - astr.IndexOf(MatchCollection(0)))
                                        End If

                                    End If
                                Catch exre As Exception
                                End Try
                                For ir = 0 To DataGridView5.RowCount - 1

                                    Try

                                        Dim Block2011 = Form1.Activdoc.HandleToObject(DataGridView5.Item(2, ir).Value)
                                        Dim vbsdfba45 = Block2011.GetAttributes
                                        Dim vbsdfba45BL2 = Block2011.GetDynamicBlockProperties
                                        Try
                                            ' Row 200 must be filled from this block first.
                                            ' Columns 0, 1 and 25 are then overwritten and written
                                            ' back by SOHRAN2023.
                                            Form1.InfoBLOCK2023(Block2011, 200)
                                        Catch ex14 As Exception

                                        End Try
                                        Form1.masBLOCK2023(200, 0) = Form1.masBLOCK2023(500, 0)
                                        Form1.masBLOCK2023(200, 1) = nui + "-" + nomerol1.ToString
                                        Form1.masBLOCK2023(200, 25) = nomerol1.ToString
                                        ' Column 3 shows row-200 columns 0, 1 and 43 joined,
                                        ' matching the layout used when the dialog rows are built.
                                        DataGridView5.Item(3, ir).Value = Form1.masBLOCK2023(200, 0) + Form1.masBLOCK2023(200, 1) + Form1.masBLOCK2023(200, 43)
                                        ' Entry 19 of the "^"-separated settings switches the
                                        ' "аб.№" label in attribute 8 on, and entry 20 gives its
                                        ' text height.
                                        Dim NastrBLok As String() = Form1.nastrBLOCK2023.Split("^")
                                        If NastrBLok(19) = "1" Then
                                            vbsdfba45(8).TextString = "аб.№" + nomerol1.ToString
                                            vbsdfba45(8).Height = CDbl(NastrBLok(20))
                                        Else
                                            vbsdfba45(8).TextString = ""
                                        End If

                                        Form1.FunLvinoska2023(vbsdfba45, vbsdfba45BL2, Block2011, 1, nomerol1.ToString) ''Лвыноска
                                        ' nomerol1 is advanced right after use. The chain loop
                                        ' below therefore uses nomerol1 - 1 to get this row's
                                        ' number.
                                        nomerol1 = nomerol1 + 1

                                        Form1.VINOSKAOP(vbsdfba45, vbsdfba45BL2)
                                        Form1.SOHRAN2023(Block2011, 200)

                                        ' Blocks linked behind the row's block are numbered with a
                                        ' suffix. For example, nui "5" at row number 2 gives
                                        ' "5-2.1", "5-2.2" and so on, and attributes 6 and 1 show
                                        ' the joined text.
                                        Try
                                            Dim nui1 As Integer = 1
                                            Dim Block31 = Block2011
                                            Dim ClearBlock20231 As String = Form1.masBLOCK2023(200, 22)
                                            Do
                                                If ClearBlock20231 = "" Then
                                                    Exit Do
                                                End If

                                                Dim BlockoBoCHKA1 As Object = Form1.Activdoc.HandleToObject(ClearBlock20231)
                                                Block31 = BlockoBoCHKA1
                                                Try
                                                    Form1.InfoBLOCK2023(Block31, 200)
                                                Catch ex868 As Exception
                                                End Try
                                                vbsdfba45 = Block31.GetAttributes
                                                vbsdfba45BL2 = Block31.GetDynamicBlockProperties
                                                Form1.masBLOCK2023(200, 0) = Form1.masBLOCK2023(500, 0)
                                                Form1.masBLOCK2023(200, 1) = nui + "-" + (nomerol1 - 1).ToString + "." + nui1.ToString
                                                Form1.SOHRAN2023(Block31, 200)
                                                vbsdfba45(6).TextString = Form1.masBLOCK2023(200, 0) + Form1.masBLOCK2023(200, 1)
                                                vbsdfba45(1).TextString = Form1.masBLOCK2023(200, 0) + Form1.masBLOCK2023(200, 1)
                                                nui1 = nui1 + 1
                                                Form1.VINOSKAOP(vbsdfba45, vbsdfba45BL2)
                                                Form1.FunLvinoska2023(vbsdfba45, vbsdfba45BL2, Block31, 1, (nomerol1 - 1).ToString)

                                                ' Column 22 is read after SOHRAN2023, but row 200
                                                ' still describes Block31, so it gives the handle
                                                ' after Block31.
                                                ClearBlock20231 = Form1.masBLOCK2023(200, 22)
                                                Block31.Update()
                                            Loop
                                        Catch ex20001 As Exception
                                        End Try
                                    Catch ex As Exception
                                    End Try

                                Next

                            End If
                        Catch ex11111 As Exception
                        End Try
                        Try
                            ' Unlike the other format, an empty handle list is stored as "". The
                            ' parent's row 500 is then written back into BlockPAM.
                            If DataGridView5.RowCount = 0 And DataGridView50.RowCount = 0 Then
                                Form1.masBLOCK2023(500, 23) = ""
                            Else
                                Dim strVal1$ = ""
                                For ir = 0 To DataGridView5.RowCount - 1
                                    If strVal1$ = "" Then

                                        strVal1$ = DataGridView5.Item(2, ir).Value
                                    Else
                                        strVal1$ = strVal1$ + "^" + DataGridView5.Item(2, ir).Value
                                    End If
                                Next
                                For ir33 = 0 To DataGridView50.RowCount - 1
                                    If strVal1$ = "" Then
                                        strVal1$ = DataGridView50.Item(2, ir33).Value
                                    Else
                                        strVal1$ = strVal1$ + "^" + DataGridView50.Item(2, ir33).Value
                                    End If
                                Next

                                Form1.masBLOCK2023(500, 23) = strVal1$
                            End If

                            Form1.SOHRAN2023(BlockPAM, 500)
                        Catch ex44 As Exception
                        End Try


                    End If
                    ' The application is updated once, after all drawing changes.
                    AcadApp.Update()

                    Try
                        Dim toast1 As ToastForm
                        ' rng.Next with equal bounds returns that bound, so the toast always gets
                        ' 2000 and a height of 100.
                        toast1 = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With {.Height = rng.Next(100, 100)}
                        toast1.Show()
                    Catch ex11 As Exception
                    End Try

                Catch ex As Exception
                End Try
            End If


' Cancelled confirmations and a closed drawing jump here, skipping the deletion entirely.
yy1:

        Catch exx As Exception
        End Try
    End Sub
End Class
