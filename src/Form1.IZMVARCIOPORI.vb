' Reads a CAD block's attributes (varAttributesBlPAM) and dynamic properties
' (vardynamicblockpropertiesBlPAM) into the form, applies the matching row of the reference grids
' on Первоначальная_База, and writes attributes and sizes back to the block. The first phase sets
' NOVIYBlock, PEREKL, the wire grid DataGridView1 and svoistva. The second finds the DataGridView3
' row for ComboBox3 and ComboBox4, picks variant NN by stoica, fills the size boxes and
' tipstropil, then scales TextBox values by MASHTAB into properties and calls BlockPAM.Update.
' Each step sits in an empty Try/Catch, so a failure ends only that step.
Imports System.Management
Imports System.Runtime.InteropServices.Marshal
Imports System.Data.OleDb
Imports System.Math
Imports itspdf = iTextSharp.text.pdf
Imports itstext = iTextSharp.text
Imports System.Data.SqlClient
Imports System.Data.OleDb.OleDbException
Imports System.Data.SqlServerCe
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml

Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' stoica is matched against the "*"-separated variants in column 4 of the chosen DataGridView3
    ''' row, with "*" read as a space; it is passed ByRef but only read. The work runs in two
    ''' phases: the first reads the block into the form and svoistva, the second applies the
    ''' reference row and writes the block. The second runs even when the first fails part way.
    ''' </summary>
    Public Sub IZMVARCIOPORI(ByRef stoica As String)
        Try
            '-------
            Try
                ' Sixty dynamic properties means indexes up to 59 exist, which later steps need
                ' for properties 52 to 58; NOVIYBlock keeps this result for the whole call. The
                ' item-count checks keep "Треугольная" from being added twice and keep RemoveAt(2)
                ' from running when there is no third item.
                If vardynamicblockpropertiesBlPAM.Length = 60 Then
                    NOVIYBlock = 1
                    If ComboBox12.Items.Count = 2 Then ComboBox12.Items.Add("Треугольная")
                Else
                    NOVIYBlock = 0
                    If ComboBox12.Items.Count = 3 Then ComboBox12.Items.RemoveAt(2)
                End If
            Catch ex As Exception
            End Try
            '-------
            Try
                Try
                    ' adr is a working copy of attribute 1's MText. The cleaning and stripping
                    ' below change only the copy, and the attribute itself is rebuilt from
                    ' TextBox2 and ComboBox4 when the block is written back. A block with fewer
                    ' than two attributes throws here, and the catch skips the whole mode
                    ' selection.
                    Dim adr As String = varAttributesBlPAM(1).TextString
                    Try
                        ' MText "\W" codes are removed from the start of "\W" to the first ";"
                        ' after it, or to the first "}" after it when there is no such ";". With
                        ' neither, only "\W" itself is removed. Example:
                        ' "{\W0.8;Отв. №3}\PX" becomes "{Отв. №3}\PX".
                        Do While adr.Contains("\W")
                            Dim istartvorot As Integer = adr.IndexOf("\W")
                            Dim iendvorot As Integer = adr.IndexOf(";", istartvorot)
                            If iendvorot < 0 Then iendvorot = adr.IndexOf("}", istartvorot)
                            If iendvorot < 0 Then iendvorot = istartvorot + 1
                            adr = adr.Remove(istartvorot, iendvorot - istartvorot + 1)
                        Loop
                    Catch ex As Exception
                    End Try
                    ' PEREKL is chosen from property 23 and the label text: 0 for the two
                    ' "Ответвление" values when adr contains "Отв.", 1 for those values without
                    ' it, 3 for "4. От существующей" and "7. Существующая (без выноски провода)",
                    ' and 2 for any other value. Mode 0 also disables ComboBox4, switches
                    ' TabControl2 to its third page and removes the grid's context menu; the other
                    ' modes enable both. And evaluates both sides, so a missing property 23 throws
                    ' even when adr has no "Отв.".
                    If (adr.Contains("Отв.") And (vardynamicblockpropertiesBlPAM(23).value = "3. Ответвление" Or vardynamicblockpropertiesBlPAM(23).value = "6. Ответвление (без выноски провода)")) Then
                        ComboBox4.Enabled = False
                        TabControl2.SelectedIndex = 2
                        PEREKL = 0
                        DataGridView1.ContextMenuStrip = Nothing
                        ' The label before the first "\P" goes into TextBox2 with "{\L", "}",
                        ' "%%U" and "Отв. №" removed. Example: "{\LОтв. №3}\PX" gives "3". Without
                        ' "\P", IndexOf returns -1 and Substring throws; the catch then leaves
                        ' TextBox2 unchanged, while PEREKL and the controls above are already set.
                        TextBox2.Text = adr.Substring(0, adr.IndexOf("\P")).Replace("{\L", "").Replace("}", "").Replace("%%U", "").Replace("Отв. №", "")
                    ElseIf vardynamicblockpropertiesBlPAM(23).value = "3. Ответвление" Or vardynamicblockpropertiesBlPAM(23).value = "6. Ответвление (без выноски провода)" Then
                        ComboBox4.Enabled = True
                        PEREKL = 1
                        DataGridView1.ContextMenuStrip = ContextMenuStrip1
                        ' In this branch adr has no "Отв.", so only the MText codes are stripped
                        ' and the whole label text goes into TextBox2. The write-back then adds no
                        ' "Отв. №" prefix, because PEREKL is not 0.
                        TextBox2.Text = adr.Substring(0, adr.IndexOf("\P")).Replace("{\L", "").Replace("}", "").Replace("%%U", "")
                    ElseIf vardynamicblockpropertiesBlPAM(23).value = "4. От существующей" Or vardynamicblockpropertiesBlPAM(23).value = "7. Существующая (без выноски провода)" Then
                        PEREKL = 3
                        ComboBox4.Enabled = True
                        DataGridView1.ContextMenuStrip = ContextMenuStrip1
                        TextBox2.Text = adr.Substring(0, adr.IndexOf("\P")).Replace("{\L", "").Replace("}", "").Replace("%%U", "")
                    Else
                        PEREKL = 2
                        ComboBox4.Enabled = True
                        DataGridView1.ContextMenuStrip = ContextMenuStrip1
                        TextBox2.Text = adr.Substring(0, adr.IndexOf("\P")).Replace("{\L", "").Replace("}", "").Replace("%%U", "")
                    End If
                Catch ex As Exception
                End Try
                '-------------
                Try
                    Try
                        ' The grid is reset to one empty row before it is rebuilt from attribute
                        ' 0. Column 1 starts hidden and is shown only for the "ВЛН 0,4кВ" case.
                        ' Column 2 is shown; it is the cell that turns red for values not found in
                        ' the item lists.
                        DataGridView1.Rows.Clear()
                        DataGridView1.RowCount = 1
                        DataGridView1.Refresh()
                        DataGridView1.Columns(1).Visible = False
                        DataGridView1.Columns(2).Visible = True
                    Catch ex As Exception
                    End Try

                    '-----
                    If varAttributesBlPAM(0).TextString.ToString <> "" Then
                        ' VIVOD holds one row per wire entry: 0 the wire text, 1 the count written
                        ' before "х(", 2 how many grid rows the entry becomes (1 unless the
                        ' DataGridView5 match changes it), 3 a flag set to 1 when a DataGridView5
                        ' row matches. Bounds (100, 3) give 101 rows; a 102nd entry throws, and
                        ' the catch ends parsing with the first 101 kept. el counts the filled
                        ' rows.
                        Dim VIVOD(100, 3)
                        Dim el As Integer = 0
                        Dim VIVOD1 As String = ""
                        Dim mas1() = varAttributesBlPAM(0).TextString.ToString.Split(";")
                        Try
                            If mas1.Length > 0 Then
                                For g = 0 To mas1.Length - 1
                                    VIVOD1 = mas1(g)
                                    ' Only one leading space is removed, the one after "; ". An
                                    ' empty entry, such as one after a trailing ";", is skipped.
                                    If VIVOD1 = "" Then Continue For
                                    If VIVOD1.Substring(0, 1) = " " Then VIVOD1 = VIVOD1.Remove(0, 1)
                                    ' An entry "Nх(text)" splits into count and text. The "х" here
                                    ' is the Cyrillic letter, so a Latin x is not recognised and
                                    ' the whole entry is kept as text. Example: "3х(Q)" gives ind
                                    ' 1, Remove(0, 1) leaves "х(Q)", the replacements give "Q",
                                    ' and CInt("3") gives 3.
                                    If VIVOD1.Contains("х(") Then
                                        Dim ind As Integer = VIVOD1.IndexOf("х(")
                                        VIVOD(el, 0) = VIVOD1.Remove(0, ind).Replace("х(", "").Replace(")", "")
                                        ' A prefix that CInt cannot convert throws. The catch then
                                        ' ends the loop, so later entries are lost, while those
                                        ' already stored in VIVOD and counted in el remain.
                                        VIVOD(el, 1) = CInt(VIVOD1.Substring(0, ind))
                                        VIVOD(el, 2) = 1
                                        VIVOD(el, 3) = 0
                                    Else
                                        ' Entries without a count get 0 in column 1, so the match
                                        ' step leaves their row count at 1 and each takes one grid
                                        ' row.
                                        VIVOD(el, 0) = VIVOD1
                                        VIVOD(el, 1) = 0
                                        VIVOD(el, 2) = 1
                                        VIVOD(el, 3) = 0
                                    End If
                                    el = el + 1
                                Next
                            End If
                        Catch ex As Exception
                        End Try
                        Try
                            ' Finds the row of Первоначальная_База.DataGridView1 whose column 1
                            ' equals ComboBox3.Text. Its position i1 also selects the entry in
                            ' each DataGridView5 row's "^"-separated DISTANCE list.
                            For i1 = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                                If ComboBox3.Text = Первоначальная_База.DataGridView1.Item(1, i1).Value Then
                                    ' For a "ВЛН 0,4кВ" row with ComboBox4 enabled, the count
                                    ' column 1 is shown and its combo is filled. Counts are not
                                    ' turned into row numbers in this branch, so every wire entry
                                    ' keeps one grid row and its count goes to column 1.
                                    If Первоначальная_База.DataGridView1.Item(3, i1).Value = "ВЛН 0,4кВ" And ComboBox4.Enabled = True Then
                                        DataGridView1.Columns(1).Visible = True
                                        For i2 = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                            Try
                                                ' Each DataGridView5 row's DISTANCE cell is a
                                                ' "^"-separated flag list. When the entry at
                                                ' position i1 is "1", that row's columns 1 and 2,
                                                ' joined by a space, become an item of a combo cell
                                                ' in grid row 0. A row with an empty cell, or with a
                                                ' list shorter than i1 + 1, throws, and the per-row
                                                ' catch skips just that row.
                                                Dim mas5() = Первоначальная_База.DataGridView5(DISTANCE, i2).Value.ToString.Split(New Char() {"^"c})
                                                For l1 = 0 To mas5.Length - 1
                                                    If mas5(i1) = "1" Then
                                                        Dim DGVC As DataGridViewComboBoxCell = DirectCast(DataGridView1(l1, 0), DataGridViewComboBoxCell)
                                                        DGVC.Items.Add(Первоначальная_База.DataGridView5(1, i2).Value.ToString + " " + Первоначальная_База.DataGridView5(2, i2).Value.ToString)
                                                        Exit For
                                                    End If
                                                Next
                                            Catch ex As Exception
                                            End Try

                                        Next
                                        ' Column 1's combo lists each distinct column-3 value of
                                        ' the DataGridView3 rows whose column 11 equals
                                        ' ComboBox3.Text; the Contains check stops duplicates.
                                        Dim DGVC0 As DataGridViewComboBoxCell = DirectCast(DataGridView1(1, 0), DataGridViewComboBoxCell)
                                        For i3 = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                            If Первоначальная_База.DataGridView3.Item(11, i3).Value = ComboBox3.Text Then
                                                If DGVC0.Items.Contains(Первоначальная_База.DataGridView3.Item(3, i3).Value) = False Then
                                                    DGVC0.Items.Add(Первоначальная_База.DataGridView3.Item(3, i3).Value)
                                                End If
                                            End If
                                        Next
                                    Else


                                        ' Any other line type: ComboBox18 is cleared and refilled
                                        ' with column 2 of every DataGridView5 row whose column 1
                                        ' is "Трос". This runs in its own Try for each row,
                                        ' regardless of the DISTANCE flags.
                                        ComboBox18.Items.Clear()
                                        For i2 = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                            Try
                                                If Первоначальная_База.DataGridView5(1, i2).Value.ToString = "Трос" Then
                                                    ComboBox18.Items.Add(Первоначальная_База.DataGridView5(2, i2).Value)
                                                End If
                                            Catch ex As Exception
                                            End Try


                                            Try
                                                ' Same DISTANCE flag test as in the other branch,
                                                ' but every item added here is also compared with
                                                ' the parsed wire entries, to mark them and set
                                                ' their row counts.
                                                Dim mas5() = Первоначальная_База.DataGridView5(DISTANCE, i2).Value.ToString.Split(New Char() {"^"c})
                                                For l1 = 0 To mas5.Length - 1
                                                    If mas5(i1) = "1" Then
                                                        Dim DGVC As DataGridViewComboBoxCell = DirectCast(DataGridView1(l1, 0), DataGridViewComboBoxCell)
                                                        DGVC.Items.Add(Первоначальная_База.DataGridView5(1, i2).Value.ToString + " " + Первоначальная_База.DataGridView5(2, i2).Value.ToString)
                                                        Try
                                                            For i10 = 0 To el - 1
                                                                ' A wire entry matches when DataGridView5's columns
                                                                ' 1 and 2, joined by a space, equal its text, and
                                                                ' flag 3 is set. An entry with a count then takes
                                                                ' count / 3 grid rows when column 21 is "1", or
                                                                ' count rows otherwise. Example: "3х(Q)" matching a
                                                                ' row with column 21 "1" becomes 1 row; with any
                                                                ' other column 21 it becomes 3 rows.
                                                                If Первоначальная_База.DataGridView5(1, i2).Value.ToString + " " + Первоначальная_База.DataGridView5(2, i2).Value.ToString = VIVOD(i10, 0) Then
                                                                    VIVOD(i10, 3) = 1
                                                                    If VIVOD(i10, 1) <> 0 Then
                                                                        If Первоначальная_База.DataGridView5(21, i2).Value.ToString = "1" Then
                                                                            VIVOD(i10, 2) = VIVOD(i10, 1) / 3
                                                                        Else
                                                                            VIVOD(i10, 2) = VIVOD(i10, 1)
                                                                        End If
                                                                    End If
                                                                End If
                                                            Next
                                                        Catch ex As Exception
                                                        End Try


                                                        Exit For
                                                    End If
                                                Next
                                            Catch ex As Exception
                                            End Try
                                        Next
                                    End If
                                    ' Exit For stops at the first matching row, so the ElseIf
                                    ' below runs only when the last row is reached and it does not
                                    ' match either.
                                    Exit For
                                ElseIf i1 = Первоначальная_База.DataGridView1.Rows.Count - 1 Then

                                    ' No row matches ComboBox3.Text: no combo items are loaded,
                                    ' but the wire entries are still matched against every
                                    ' DataGridView5 row, without the DISTANCE test, to set flags
                                    ' and row counts the same way. Exit For ends the search for
                                    ' each DataGridView5 row at the first wire entry it matches.
                                    Try
                                        '----------
                                        For i2 = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                            Try
                                                For i10 = 0 To el - 1
                                                    If Первоначальная_База.DataGridView5(1, i2).Value.ToString + " " + Первоначальная_База.DataGridView5(2, i2).Value.ToString = VIVOD(i10, 0) Then
                                                        VIVOD(i10, 3) = 1
                                                        If VIVOD(i10, 1) <> 0 Then
                                                            If Первоначальная_База.DataGridView5(21, i2).Value.ToString = "1" Then
                                                                VIVOD(i10, 2) = VIVOD(i10, 1) / 3
                                                            Else
                                                                VIVOD(i10, 2) = VIVOD(i10, 1)
                                                            End If
                                                        End If
                                                        Exit For
                                                    End If
                                                Next
                                            Catch ex As Exception
                                            End Try
                                        Next
                                    Catch ex As Exception
                                    End Try
                                End If

                            Next


                        Catch ex As Exception
                        End Try
                        Try
                            ' ik1 is the grid row being filled, and each VIVOD entry produces
                            ' VIVOD(i, 2) rows in order. Row 0 already exists after the reset, and
                            ' every later row is appended with AddCopy(0). Example: entries with
                            ' row counts 1 and 3 fill four rows, the second entry's text repeated
                            ' in three of them.
                            Dim ik1 As Integer = 0
                            For i = 0 To el - 1
                                For k = 1 To VIVOD(i, 2)
                                    If ik1 = 0 Then
                                        Dim DGVC As DataGridViewComboBoxCell = DirectCast(DataGridView1(0, ik1), DataGridViewComboBoxCell)
                                        ' A value not in the combo cell's item list is added so
                                        ' the cell can display it, and column 2 of that row turns
                                        ' red to mark the unknown value. A known value is just
                                        ' selected.
                                        If DGVC.Items.Contains(VIVOD(i, 0)) = True Then
                                            DataGridView1.Item(0, ik1).Value = VIVOD(i, 0)
                                        Else
                                            DGVC.Items.Add(VIVOD(i, 0))
                                            DataGridView1.Item(0, ik1).Value = VIVOD(i, 0)
                                            DataGridView1.Item(2, ik1).Style.BackColor = Color.Red
                                        End If
                                        ' Only the first row gets a value in column 1, and only
                                        ' while column 1 is visible (the "ВЛН 0,4кВ" case). The
                                        ' count goes in as a string through CStr, in the same form
                                        ' as the items, and an unknown count is added and marked
                                        ' red like an unknown wire.
                                        If DataGridView1.Columns(1).Visible = True Then
                                            Dim DGVC1 As DataGridViewComboBoxCell = DirectCast(DataGridView1(1, ik1), DataGridViewComboBoxCell)
                                            If DGVC1.Items.Contains(CStr(VIVOD(i, 1))) = True Then
                                                DataGridView1.Item(1, ik1).Value = CStr(VIVOD(i, 1))
                                            Else
                                                DGVC1.Items.Add(CStr(VIVOD(i, 1)))
                                                DataGridView1.Item(1, ik1).Value = CStr(VIVOD(i, 1))
                                                DataGridView1.Item(2, ik1).Style.BackColor = Color.Red
                                            End If
                                        End If
                                    Else
                                        ' AddCopy(0) appends a new row based on row 0. Only column
                                        ' 0 of row ik1 is then set, with the same add-and-mark
                                        ' rule as for the first row.
                                        DataGridView1.Rows.AddCopy(0)
                                        Dim DGVC As DataGridViewComboBoxCell = DirectCast(DataGridView1(0, ik1), DataGridViewComboBoxCell)
                                        If DGVC.Items.Contains(VIVOD(i, 0)) = True Then
                                            DataGridView1.Item(0, ik1).Value = VIVOD(i, 0)
                                        Else
                                            DGVC.Items.Add(VIVOD(i, 0))
                                            DataGridView1.Item(0, ik1).Value = VIVOD(i, 0)
                                            DataGridView1.Item(2, ik1).Style.BackColor = Color.Red
                                        End If
                                    End If
                                    ik1 = ik1 + 1
                                Next
                            Next
                        Catch ex As Exception
                        End Try
                    Else
                        ' Empty wire list: the grid is reset, and only the combo item lists are
                        ' loaded for the matching row, using the same DISTANCE flag test.
                        Try
                            DataGridView1.Rows.Clear()
                            DataGridView1.RowCount = 1
                            DataGridView1.Refresh()
                            DataGridView1.Columns(2).Visible = True
                        Catch ex As Exception
                        End Try
                        Try
                            For i1 = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                                If ComboBox3.Text = Первоначальная_База.DataGridView1.Item(1, i1).Value Then
                                    For i2 = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                        Try
                                            Dim mas5() = Первоначальная_База.DataGridView5(DISTANCE, i2).Value.ToString.Split(New Char() {"^"c})
                                            For l1 = 0 To mas5.Length - 1
                                                If mas5(i1) = "1" Then
                                                    Dim DGVC As DataGridViewComboBoxCell = DirectCast(DataGridView1(l1, 0), DataGridViewComboBoxCell)
                                                    DGVC.Items.Add(Первоначальная_База.DataGridView5(1, i2).Value.ToString + " " + Первоначальная_База.DataGridView5(2, i2).Value.ToString)
                                                    Exit For
                                                End If
                                            Next
                                        Catch ex As Exception
                                        End Try
                                    Next
                                    Exit For
                                ElseIf i1 = Первоначальная_База.DataGridView1.Rows.Count - 1 Then
                                    ' No row matched ComboBox3.Text: the grid is reset again and
                                    ' column 2 is hidden, so no cell is left for red marks.
                                    Try
                                        DataGridView1.Rows.Clear()
                                        DataGridView1.RowCount = 1
                                        DataGridView1.Refresh()
                                        DataGridView1.Columns(2).Visible = False
                                    Catch ex As Exception
                                    End Try
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                    End If
                    '--------
                    If DataGridView1.Columns(1).Visible = True Then
                        ' With column 1 visible, the header reads "Марка провода:"; otherwise it
                        ' shows the row count. Example: three rows give "Провод/Кабель (3 шт.)".
                        DataGridView1.Columns(0).HeaderText = "Марка провода:"
                    Else
                        DataGridView1.Columns(0).HeaderText = "Провод/Кабель (" & DataGridView1.Rows.Count & " шт.)"
                    End If
                Catch ex As Exception
                End Try
                '--------
                If progIDstr = "AutoCAD.Application" Or progIDstr = "NanoCAD.Application" Then

                    svoistva(11) = varAttributesBlPAM(7).TextString
                    svoistva(12) = varAttributesBlPAM(8).TextString
                    svoistva(13) = varAttributesBlPAM(7).TextString
                    svoistva(14) = varAttributesBlPAM(8).TextString
                    svoistva(15) = varAttributesBlPAM(9).TextString
                    svoistva(16) = varAttributesBlPAM(9).TextString
                    svoistva(17) = vardynamicblockpropertiesBlPAM(23).value
                    svoistva(18) = varAttributesBlPAM(11).TextString
                    svoistva(37) = svoistva(18)
                    svoistva(25) = varAttributesBlPAM(13).TextString
                    svoistva(26) = varAttributesBlPAM(13).TextString
                    Try
                        svoistva(29) = varAttributesBlPAM(16).TextString
                        svoistva(30) = varAttributesBlPAM(17).TextString
                        svoistva(31) = svoistva(29)
                        svoistva(32) = svoistva(30)
                        svoistva(33) = varAttributesBlPAM(DISTANCE).TextString
                        svoistva(34) = varAttributesBlPAM(12).TextString
                        svoistva(35) = varAttributesBlPAM(DISTANCE).TextString
                        svoistva(36) = varAttributesBlPAM(12).TextString
                    Catch ex As Exception
                    End Try
                End If
                ' For BricsCAD, slots 11 to 18 and 37 are filled the same way, but attribute 13
                ' and the 16/17 pair are not read. Slots 25, 26, 29 and 30 are emptied, and 34 and
                ' 36 come from attribute 5 instead of 12. The write-back also leaves attribute 13
                ' alone for this application.
                If progIDstr = "BricscadApp.AcadApplication" Then
                    svoistva(11) = varAttributesBlPAM(7).TextString
                    svoistva(12) = varAttributesBlPAM(8).TextString
                    svoistva(13) = varAttributesBlPAM(7).TextString
                    svoistva(14) = varAttributesBlPAM(8).TextString
                    svoistva(15) = varAttributesBlPAM(9).TextString
                    svoistva(16) = varAttributesBlPAM(9).TextString
                    svoistva(17) = vardynamicblockpropertiesBlPAM(23).value
                    svoistva(18) = varAttributesBlPAM(11).TextString
                    svoistva(37) = svoistva(18)
                    svoistva(25) = ""
                    svoistva(26) = ""
                    svoistva(29) = ""
                    svoistva(30) = ""
                    svoistva(33) = varAttributesBlPAM(DISTANCE).TextString
                    svoistva(34) = varAttributesBlPAM(5).TextString
                    svoistva(35) = varAttributesBlPAM(DISTANCE).TextString
                    svoistva(36) = varAttributesBlPAM(5).TextString
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try

        '--------------------------------------------------------------------
        Try
            ' Second phase: the DataGridView3 row whose column 11 equals ComboBox3.Text and whose
            ' column 1 equals ComboBox4.Text drives the size fields and the block geometry. Only
            ' the first such row is used; with no match nothing below runs and the block is not
            ' written.
            For i1 = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                If Первоначальная_База.DataGridView3.Item(11, i1).Value = ComboBox3.Text Then
                    If Первоначальная_База.DataGridView3.Item(1, i1).Value = ComboBox4.Text Then
                        Dim NN As Integer = 0
                        Try
                            ' Column 4 lists variants separated by "^", each written
                            ' "marca*zavod". The variant whose text, with "*" read as a space,
                            ' equals stoica gives NN, marcaOPOR and zavodOPOR. Example: "A*B^C*D"
                            ' with stoica "C D" gives NN 1, "C" and "D". With no match, NN stays
                            ' 0, so the first entries of the per-variant lists are used, and the
                            ' two fields keep their old values.
                            Dim z1 = Первоначальная_База.DataGridView3.Item(4, i1).Value.ToString.Split(New Char() {"^"c})
                            For i_ = 0 To z1.Length - 1
                                If z1(i_).Replace("*", " ") = stoica Then
                                    NN = i_
                                    Try
                                        ' A variant without "*" sets marcaOPOR and then throws on
                                        ' z(1), leaving zavodOPOR unchanged; the loop still stops
                                        ' at this variant.
                                        Dim z = z1(i_).Split("*")
                                        marcaOPOR = z(0)
                                        zavodOPOR = z(1)
                                    Catch ex As Exception
                                    End Try
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception
                        End Try

                        ' Label6 shows column 2. TextBox5 and Label10 are made visible on every
                        ' call here; the check after the first Update may hide them again.
                        Label6.Text = Первоначальная_База.DataGridView3.Item(2, i1).Value
                        Label6.ForeColor = Color.Black
                        TextBox5.Visible = True
                        Label10.Visible = True
                        ' For the 60-property block, makes sure index 2 exists before 588 may
                        ' select it. 1528 can remove it again later in the same call.
                        If NOVIYBlock = 1 And ComboBox12.Items.Count = 2 Then ComboBox12.Items.Add("Треугольная")
                        koff = 1
                        Try
                            ' Column 19 gives the support and strut shape and size. An empty value
                            ' means index 0 in ComboBox12 and ComboBox15, with 1 m in TextBox15
                            ' and TextBox17.
                            If Первоначальная_База.DataGridView3.Item(19, i1).Value = "" Then
                                TextBox15.Text = "1"
                                ComboBox12.SelectedIndex = 0
                                TextBox17.Text = "1"
                                ComboBox15.SelectedIndex = 0
                                ' Each label is checked right after its control is set. The hint
                                ' therefore turns red with "Д.Б. …" or "д.б. 1 м" only when the
                                ' control did not keep the value.
                                If ComboBox12.SelectedIndex = 0 Then
                                    Label32.Text = "Вид опоры:"
                                    Label32.ForeColor = Color.Black
                                Else
                                    Label32.Text = "Д.Б. квадратной..."
                                    Label32.ForeColor = Color.Red
                                End If
                                If TextBox15.Text = "1" Then
                                    Label33.Text = "Ширина, м"
                                    Label33.ForeColor = Color.Black
                                Else
                                    Label33.Text = "д.б. 1 м"
                                    Label33.ForeColor = Color.Red
                                End If
                                If ComboBox15.SelectedIndex = 0 Then
                                    Label34.Text = "Вид подкоса:"
                                    Label34.ForeColor = Color.Black
                                Else
                                    Label34.Text = "Д.Б. квадратной..."
                                    Label34.ForeColor = Color.Red
                                End If
                                If TextBox17.Text = "1" Then
                                    Label37.Text = "Ширина, м"
                                    Label37.ForeColor = Color.Black
                                Else
                                    Label37.Text = "д.б. 1 м"
                                    Label37.ForeColor = Color.Red
                                End If
                            Else
                                ' A value without "*": "0" gives the same index 0 defaults as an
                                ' empty value. Any other value selects index 1 for both combos
                                ' with 1 m, and the size labels read "Диаметр, м".
                                If Not Первоначальная_База.DataGridView3.Item(19, i1).Value.ToString.Contains("*") Then
                                    If Первоначальная_База.DataGridView3.Item(19, i1).Value = "0" Then
                                        TextBox15.Text = "1"
                                        ComboBox12.SelectedIndex = 0
                                        TextBox17.Text = "1"
                                        ComboBox15.SelectedIndex = 0
                                        If ComboBox12.SelectedIndex = 0 Then
                                            Label32.Text = "Вид опоры:"
                                            Label32.ForeColor = Color.Black
                                        Else
                                            Label32.Text = "Д.Б. квадратной..."
                                            Label32.ForeColor = Color.Red
                                        End If
                                        If TextBox15.Text = "1" Then
                                            Label33.Text = "Ширина, м"
                                            Label33.ForeColor = Color.Black
                                        Else
                                            Label33.Text = "д.б. 1 м"
                                            Label33.ForeColor = Color.Red
                                        End If
                                        If ComboBox15.SelectedIndex = 0 Then
                                            Label34.Text = "Вид подкоса:"
                                            Label34.ForeColor = Color.Black
                                        Else
                                            Label34.Text = "Д.Б. квадратной..."
                                            Label34.ForeColor = Color.Red
                                        End If
                                        If TextBox17.Text = "1" Then
                                            Label37.Text = "Ширина, м"
                                            Label37.ForeColor = Color.Black
                                        Else
                                            Label37.Text = "д.б. 1 м"
                                            Label37.ForeColor = Color.Red
                                        End If
                                    Else
                                        TextBox15.Text = "1"
                                        ' Index 1 goes with the "Диаметр, м" labels and the "Д.Б.
                                        ' круглой..." hint; index 0 goes with "Ширина, м" and
                                        ' "Д.Б. квадратной...".
                                        ComboBox12.SelectedIndex = 1
                                        TextBox17.Text = "1"
                                        ComboBox15.SelectedIndex = 1
                                        If ComboBox12.SelectedIndex = 1 Then
                                            Label32.Text = "Вид опоры:"
                                            Label32.ForeColor = Color.Black
                                        Else
                                            Label32.Text = "Д.Б. круглой..."
                                            Label32.ForeColor = Color.Red
                                        End If
                                        If TextBox15.Text = "1" Then
                                            Label33.Text = "Диаметр, м"
                                            Label33.ForeColor = Color.Black
                                        Else
                                            Label33.Text = "д.б. 1 м"
                                            Label33.ForeColor = Color.Red
                                        End If
                                        If ComboBox15.SelectedIndex = 1 Then
                                            Label34.Text = "Вид подкоса:"
                                            Label34.ForeColor = Color.Black
                                        Else
                                            Label34.Text = "Д.Б. круглой..."
                                            Label34.ForeColor = Color.Red
                                        End If
                                        If TextBox17.Text = "1" Then
                                            Label37.Text = "Диаметр, м"
                                            Label37.ForeColor = Color.Black
                                        Else
                                            Label37.Text = "д.б. 1 м"
                                            Label37.ForeColor = Color.Red
                                        End If
                                    End If
                                Else
                                    ' With "*", the value is shape*size or
                                    ' shape*size*strutShape*strutSize, with sizes in mm shown in
                                    ' metres. Example: "0*600" selects index 0 for both combos and
                                    ' puts 0.6 in both boxes, formatted by the current culture.
                                    Dim masasd = Первоначальная_База.DataGridView3.Item(19, i1).Value.ToString.Split(New Char() {"*"c})
                                    If masasd.Length = 2 Then
                                        ' Two parts: shape "0" selects index 0 and any other shape
                                        ' index 1, for the support and the strut alike, with the
                                        ' same size in both boxes.
                                        If masasd(0) = "0" Then
                                            ComboBox12.SelectedIndex = 0
                                            TextBox15.Text = masasd(1) / 1000
                                            ComboBox15.SelectedIndex = 0
                                            TextBox17.Text = masasd(1) / 1000
                                            If ComboBox12.SelectedIndex = 0 Then
                                                Label32.Text = "Вид опоры:"
                                                Label32.ForeColor = Color.Black
                                            Else
                                                Label32.Text = "Д.Б. квадратной..."
                                                Label32.ForeColor = Color.Red
                                            End If
                                            If TextBox15.Text = CStr(masasd(1) / 1000) Then
                                                Label33.Text = "Ширина, м"
                                                Label33.ForeColor = Color.Black
                                            Else
                                                Label33.Text = "д.б. " & (masasd(1) / 1000) & " м"
                                                Label33.ForeColor = Color.Red
                                            End If
                                            If ComboBox15.SelectedIndex = 0 Then
                                                Label34.Text = "Вид подкоса:"
                                                Label34.ForeColor = Color.Black
                                            Else
                                                Label34.Text = "Д.Б. квадратной..."
                                                Label34.ForeColor = Color.Red
                                            End If
                                            If TextBox17.Text = CStr(masasd(1) / 1000) Then
                                                Label37.Text = "Ширина, м"
                                                Label37.ForeColor = Color.Black
                                            Else
                                                Label37.Text = "д.б. " & (masasd(1) / 1000) & " м"
                                                Label37.ForeColor = Color.Red
                                            End If
                                        Else
                                            ComboBox12.SelectedIndex = 1
                                            TextBox15.Text = masasd(1) / 1000
                                            ComboBox15.SelectedIndex = 1
                                            TextBox17.Text = masasd(1) / 1000
                                            If ComboBox12.SelectedIndex = 1 Then
                                                Label32.Text = "Вид опоры:"
                                                Label32.ForeColor = Color.Black
                                            Else
                                                Label32.Text = "Д.Б. круглой..."
                                                Label32.ForeColor = Color.Red
                                            End If
                                            If TextBox15.Text = CStr(masasd(1) / 1000) Then
                                                Label33.Text = "Диаметр, м"
                                                Label33.ForeColor = Color.Black
                                            Else
                                                Label33.Text = "д.б. " & (masasd(1) / 1000) & " м"
                                                Label33.ForeColor = Color.Red
                                            End If
                                            If ComboBox15.SelectedIndex = 1 Then
                                                Label34.Text = "Вид подкоса:"
                                                Label34.ForeColor = Color.Black
                                            Else
                                                Label34.Text = "Д.Б. круглой..."
                                                Label34.ForeColor = Color.Red
                                            End If
                                            If TextBox17.Text = CStr(masasd(1) / 1000) Then
                                                Label37.Text = "Диаметр, м"
                                                Label37.ForeColor = Color.Black
                                            Else
                                                Label37.Text = "д.б. " & (masasd(1) / 1000) & " м"
                                                Label37.ForeColor = Color.Red
                                            End If
                                        End If
                                    End If
                                    ' Four parts: part 0 is the support shape ("0", "1" or "2")
                                    ' and part 1 its size; part 2 is the strut shape ("0" or "1")
                                    ' and part 3 its size. Example: "1*400*0*300" selects
                                    ' ComboBox12 index 1 with 0.4 and ComboBox15 index 0 with 0.3.
                                    ' A shape value outside these leaves that combo and box as
                                    ' they were.
                                    If masasd.Length = 4 Then
                                        If masasd(0) = "0" Then
                                            ComboBox12.SelectedIndex = 0
                                            TextBox15.Text = masasd(1) / 1000
                                            If ComboBox12.SelectedIndex = 0 Then
                                                Label32.Text = "Вид опоры:"
                                                Label32.ForeColor = Color.Black
                                            Else
                                                Label32.Text = "Д.Б. квадратной..."
                                                Label32.ForeColor = Color.Red
                                            End If
                                            If TextBox15.Text = CStr(masasd(1) / 1000) Then
                                                Label33.Text = "Ширина, м"
                                                Label33.ForeColor = Color.Black
                                            Else
                                                Label33.Text = "д.б. " & (masasd(1) / 1000) & " м"
                                                Label33.ForeColor = Color.Red
                                            End If
                                        End If
                                        If masasd(0) = "1" Then
                                            ComboBox12.SelectedIndex = 1
                                            TextBox15.Text = masasd(1) / 1000
                                            If ComboBox12.SelectedIndex = 1 Then
                                                Label32.Text = "Вид опоры:"
                                                Label32.ForeColor = Color.Black
                                            Else
                                                Label32.Text = "Д.Б. круглой..."
                                                Label32.ForeColor = Color.Red
                                            End If
                                            If TextBox15.Text = CStr(masasd(1) / 1000) Then
                                                Label33.Text = "Диаметр, м"
                                                Label33.ForeColor = Color.Black
                                            Else
                                                Label33.Text = "д.б. " & (masasd(1) / 1000) & " м"
                                                Label33.ForeColor = Color.Red
                                            End If
                                        End If
                                        If masasd(0) = "2" Then
                                            ' Without the third entry (older block) the red hint
                                            ' below shows instead.
                                            If ComboBox12.Items.Count > 2 Then ComboBox12.SelectedIndex = 2
                                            TextBox15.Text = masasd(1) / 1000
                                            If ComboBox12.SelectedIndex = 2 Then
                                                Label32.Text = "Вид опоры:"
                                                Label32.ForeColor = Color.Black
                                            Else
                                                Label32.Text = "Д.Б. треугольная..."
                                                Label32.ForeColor = Color.Red
                                            End If
                                            If TextBox15.Text = CStr(masasd(1) / 1000) Then
                                                Label33.Text = "Диаметр, м"
                                                Label33.ForeColor = Color.Black
                                            Else
                                                Label33.Text = "д.б. " & (masasd(1) / 1000) & " м"
                                                Label33.ForeColor = Color.Red
                                            End If
                                        End If
                                        ' The strut half is handled on its own, so the support and
                                        ' strut shapes can differ. TextBox17 gets part 3 divided
                                        ' by 1000.
                                        If masasd(2) = "0" Then
                                            ComboBox15.SelectedIndex = 0
                                            TextBox17.Text = masasd(3) / 1000
                                            If ComboBox15.SelectedIndex = 0 Then
                                                Label34.Text = "Вид подкоса:"
                                                Label34.ForeColor = Color.Black
                                            Else
                                                Label34.Text = "Д.Б. квадратной..."
                                                Label34.ForeColor = Color.Red
                                            End If
                                            If TextBox17.Text = CStr(masasd(3) / 1000) Then
                                                Label37.Text = "Ширина, м"
                                                Label37.ForeColor = Color.Black
                                            Else
                                                Label37.Text = "д.б. " & masasd(3) / 1000 & " м"
                                                Label37.ForeColor = Color.Red
                                            End If
                                        End If
                                        If masasd(2) = "1" Then
                                            ComboBox15.SelectedIndex = 1
                                            TextBox17.Text = masasd(3) / 1000
                                            If ComboBox15.SelectedIndex = 1 Then
                                                Label34.Text = "Вид подкоса:"
                                                Label34.ForeColor = Color.Black
                                            Else
                                                Label34.Text = "Д.Б. круглой..."
                                                Label34.ForeColor = Color.Red
                                            End If
                                            If TextBox17.Text = CStr(masasd(3) / 1000) Then
                                                Label37.Text = "Диаметр, м"
                                                Label37.ForeColor = Color.Black
                                            Else
                                                Label37.Text = "д.б. " & masasd(3) / 1000 & " м"
                                                Label37.ForeColor = Color.Red
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        Catch ex As Exception
                        End Try

                        '************************************************************
                        Try
                            ' Column 15 in the form count*x shows "<count> шт." in TextBox14. An
                            ' empty value, or one with any other number of parts, shows "нет".
                            ' Example: "2*150" shows "2 шт.".
                            If Первоначальная_База.DataGridView3.Item(15, i1).Value <> "" Then
                                Dim TYT() As String = Первоначальная_База.DataGridView3.Item(15, i1).Value.Split("*")
                                If TYT.Length = 2 Then
                                    TextBox14.Text = TYT(0) + " шт."
                                Else
                                    TextBox14.Text = "нет"
                                End If
                            Else
                                TextBox14.Text = "нет"
                            End If
                        Catch ex As Exception
                        End Try
                        ' tipstropil records the column 18 code that was recognised ("" when
                        ' none), and razmerstropil records the size for code 9 only; both drive
                        ' the sizing after the attributes are written. TextBox17 is enabled on
                        ' every call here and disabled again by codes 4, 5, 8 and 10.
                        Dim tipstropil = ""
                        Dim razmerstropil As Double = 0
                        TextBox17.Enabled = True
                        Try
                            ' Column 8 lists per-variant lengths in mm separated by "^", and
                            ' imas(NN) picks the one for the variant chosen by stoica. A list
                            ' shorter than NN + 1 throws where imas(NN) is first read, and the
                            ' catch skips the rest of the strut fields.
                            Dim imas() = Первоначальная_База.DataGridView3.Item(8, i1).Value.ToString.Split(New Char() {"^"c})
                            ' Column 5 picks the layout group: "1" or a number above 3, "2", or
                            ' "3". Or evaluates both sides, so a non-numeric column 5 makes CDbl
                            ' throw and every strut field keeps its previous value.
                            If Первоначальная_База.DataGridView3.Item(5, i1).Value = "1" Or CDbl(Первоначальная_База.DataGridView3.Item(5, i1).Value) > 3 Then
                                ' No column 18 value in this group: TextBox4, TextBox5 and
                                ' TextBox13 are zeroed, the labels show the "Нет …" texts in
                                ' black, and tipstropil stays empty. The sizing therefore handles
                                ' both struts through their lengths of 0.
                                If Первоначальная_База.DataGridView3.Item(18, i1).Value = "" Then
                                    TextBox4.Text = "0"
                                    TextBox5.Text = "0"
                                    TextBox13.Text = "0"
                                    Label9.Text = "Нет подкоса..."
                                    Label10.Text = "Нет подкоса..."
                                    If TextBox4.Text = "0" Then
                                        Label9.ForeColor = Color.Black
                                    Else
                                        Label9.ForeColor = Color.Red
                                    End If
                                    If TextBox5.Text = "0" Then
                                        Label10.ForeColor = Color.Black
                                    Else
                                        Label10.ForeColor = Color.Red
                                    End If
                                    Label11.Text = "Нет траверсы"
                                    If TextBox13.Text = "0" Then
                                        Label11.ForeColor = Color.Black
                                    Else
                                        Label11.ForeColor = Color.Red
                                    End If
                                Else
                                    ' Column 18 is code*size or a bare code. With a size, the
                                    ' codes in this group are: 0 strut length in TextBox4; 1
                                    ' console length in TextBox4; 2 crossarm length in TextBox13;
                                    ' 4 distance between posts from imas(NN) plus the crossarm
                                    ' size; 5 that distance in TextBox4 and TextBox5 plus the
                                    ' crossarm. Example: "2*1500" puts 0, 0 and 1500 in TextBox4,
                                    ' TextBox5 and TextBox13.
                                    Dim asdsde() As String = Первоначальная_База.DataGridView3.Item(18, i1).Value.Split("*")
                                    If asdsde.Length = 2 Then
                                        If asdsde(0) = "0" Then
                                            tipstropil = "0"
                                            TextBox4.Text = asdsde(1)
                                            TextBox5.Text = "0"
                                            TextBox13.Text = "0"
                                            ' The label is compared with the value just written.
                                            ' The red "д.б. … мм" text, showing the expected size,
                                            ' appears only if the box does not keep it.
                                            If TextBox4.Text = asdsde(1) Then
                                                Label9.Text = "Подкос, мм"
                                                Label9.ForeColor = Color.Black
                                            Else
                                                Label9.Text = "д.б. " + asdsde(1) + " мм"
                                                Label9.ForeColor = Color.Red
                                            End If
                                            Label10.Text = "Нет подкоса..."
                                            If TextBox5.Text = "0" Then
                                                Label10.ForeColor = Color.Black
                                            Else
                                                Label10.ForeColor = Color.Red
                                            End If
                                            Label11.Text = "Нет траверсы"
                                            If TextBox13.Text = "0" Then
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If
                                        ' Code 1 fills the boxes like code 0 and differs only in
                                        ' the label "Консоль, мм"; tipstropil "1" is also sized
                                        ' the same way later.
                                        If asdsde(0) = "1" Then
                                            tipstropil = "1"
                                            TextBox4.Text = asdsde(1)
                                            TextBox5.Text = "0"
                                            TextBox13.Text = "0"
                                            If TextBox4.Text = asdsde(1) Then
                                                Label9.Text = "Консоль, мм"
                                                Label9.ForeColor = Color.Black
                                            Else
                                                Label9.Text = "д.б. " + asdsde(1) + " мм"
                                                Label9.ForeColor = Color.Red
                                            End If
                                            Label10.Text = "Нет подкоса..."
                                            If TextBox5.Text = "0" Then
                                                Label10.ForeColor = Color.Black
                                            Else
                                                Label10.ForeColor = Color.Red
                                            End If
                                            Label11.Text = "Нет траверсы"
                                            If TextBox13.Text = "0" Then
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If
                                        ' Code 2: only the crossarm box TextBox13 gets the size,
                                        ' so both strut properties collapse and only property 50
                                        ' reflects it in the sizing.
                                        If asdsde(0) = "2" Then
                                            tipstropil = "2"
                                            TextBox4.Text = "0"
                                            TextBox5.Text = "0"
                                            TextBox13.Text = asdsde(1)

                                            Label9.Text = "Нет подкоса..."
                                            Label10.Text = "Нет подкоса..."
                                            If TextBox4.Text = "0" Then
                                                Label9.ForeColor = Color.Black
                                            Else
                                                Label9.ForeColor = Color.Red
                                            End If
                                            If TextBox5.Text = "0" Then
                                                Label10.ForeColor = Color.Black
                                            Else
                                                Label10.ForeColor = Color.Red
                                            End If

                                            If TextBox13.Text = asdsde(1) Then
                                                Label11.Text = "Траверса, мм"
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.Text = "д.б. " + asdsde(1) + " мм"
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If
                                        ' Code 4: TextBox4 takes the distance for this variant
                                        ' from imas(NN), TextBox13 takes the crossarm size, and
                                        ' TextBox17 is locked.
                                        If asdsde(0) = "4" Then
                                            tipstropil = "4"
                                            TextBox4.Text = imas(NN)
                                            TextBox5.Text = "0"
                                            TextBox13.Text = asdsde(1)
                                            TextBox17.Enabled = False
                                            If TextBox4.Text = imas(NN) Then
                                                Label9.Text = "L между стойками, мм"
                                                Label9.ForeColor = Color.Black
                                            Else
                                                Label9.Text = "д.б. " + imas(NN) + " мм"
                                                Label9.ForeColor = Color.Red
                                            End If
                                            Label10.Text = "Нет подкоса..."
                                            If TextBox5.Text = "0" Then
                                                Label10.ForeColor = Color.Black
                                            Else
                                                Label10.ForeColor = Color.Red
                                            End If
                                            ' Label11 is first set to "Нет траверсы" and then
                                            ' replaced by the check below, which ends as
                                            ' "Траверса, мм" when TextBox13 kept the size.
                                            Label11.Text = "Нет траверсы"
                                            If TextBox13.Text = "0" Then
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.ForeColor = Color.Red
                                            End If
                                            If TextBox13.Text = asdsde(1) Then
                                                Label11.Text = "Траверса, мм"
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.Text = "д.б. " + asdsde(1) + " мм"
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If
                                        ' Code 5 in this group writes imas(NN) into both TextBox4
                                        ' and TextBox5, together with the crossarm size.
                                        If asdsde(0) = "5" Then
                                            tipstropil = "5"
                                            TextBox4.Text = imas(NN)
                                            TextBox5.Text = imas(NN)
                                            TextBox13.Text = asdsde(1)
                                            TextBox17.Enabled = False
                                            If TextBox4.Text = imas(NN) Then
                                                Label9.Text = "L между стойками, мм"
                                                Label9.ForeColor = Color.Black
                                            Else
                                                Label9.Text = "д.б. " + imas(NN) + " мм"
                                                Label9.ForeColor = Color.Red
                                            End If
                                            If TextBox5.Text = imas(NN) Then
                                                Label10.Text = "Подкос, мм"
                                                Label10.ForeColor = Color.Black
                                            Else
                                                Label10.Text = "д.б. " + imas(NN) + " мм"
                                                Label10.ForeColor = Color.Red
                                            End If
                                            If TextBox13.Text = asdsde(1) Then
                                                Label11.Text = "Траверса, мм"
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.Text = "д.б. " + asdsde(1) + " мм"
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If
                                    Else


                                        ' Only a bare "3" is recognised here: TextBox4 gets the
                                        ' strut length from imas(NN) and the other two boxes are
                                        ' zeroed. Any other bare code leaves all three boxes as
                                        ' they were.
                                        If asdsde(0) = "3" Then
                                            tipstropil = "3"
                                            TextBox4.Text = imas(NN)
                                            TextBox5.Text = "0"
                                            TextBox13.Text = "0"
                                            If TextBox4.Text = imas(NN) Then
                                                Label9.Text = "Подкос, мм"
                                                Label9.ForeColor = Color.Black
                                            Else
                                                Label9.Text = "д.б. " + imas(NN) + " мм"
                                                Label9.ForeColor = Color.Red
                                            End If
                                            Label10.Text = "Нет подкоса..."
                                            If TextBox5.Text = "0" Then
                                                Label10.ForeColor = Color.Black
                                            Else
                                                Label10.ForeColor = Color.Red
                                            End If
                                            Label11.Text = "Нет траверсы"
                                            If TextBox13.Text = "0" Then
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If

                                    End If
                                End If
                            End If
                            ' Column 5 "2": an empty column 18 gives one strut with length
                            ' imas(NN), and tipstropil stays empty. Codes 4, 8 and 9 carry a size;
                            ' bare codes 3 and 10 do not.
                            If Первоначальная_База.DataGridView3.Item(5, i1).Value = "2" Then
                                If Первоначальная_База.DataGridView3.Item(18, i1).Value = "" Then
                                    TextBox4.Text = imas(NN)
                                    TextBox5.Text = "0"
                                    TextBox13.Text = "0"
                                    If TextBox4.Text = imas(NN) Then
                                        Label9.Text = "Подкос, мм"
                                        Label9.ForeColor = Color.Black
                                    Else
                                        Label9.Text = "д.б. " + imas(NN) + " мм"
                                        Label9.ForeColor = Color.Red
                                    End If
                                    Label10.Text = "Нет подкоса..."
                                    If TextBox5.Text = "0" Then
                                        Label10.ForeColor = Color.Black
                                    Else
                                        Label10.ForeColor = Color.Red
                                    End If
                                    Label11.Text = "Нет траверсы"
                                    If TextBox13.Text = "0" Then
                                        Label11.ForeColor = Color.Black
                                    Else
                                        Label11.ForeColor = Color.Red
                                    End If
                                Else
                                    Dim aaaa() As String = Первоначальная_База.DataGridView3.Item(18, i1).Value.Split("*")
                                    If aaaa.Length = 2 Then
                                        If aaaa(0) = "4" Then
                                            tipstropil = "4"

                                            TextBox4.Text = imas(NN)
                                            TextBox5.Text = "0"
                                            TextBox13.Text = aaaa(1)
                                            TextBox17.Enabled = False
                                            If TextBox4.Text = imas(NN) Then
                                                Label9.Text = "L между стойками, мм"
                                                Label9.ForeColor = Color.Black
                                            Else
                                                Label9.Text = "д.б. " + imas(NN) + " мм"
                                                Label9.ForeColor = Color.Red
                                            End If
                                            Label10.Text = "Нет подкоса..."
                                            If TextBox5.Text = "0" Then
                                                Label10.ForeColor = Color.Black
                                            Else
                                                Label10.ForeColor = Color.Red
                                            End If

                                            If TextBox13.Text = aaaa(1) Then
                                                Label11.Text = "Траверса, мм"
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.Text = "д.б. " + aaaa(1) + " мм"
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If
                                        ' Code 8: TextBox4 gets the distance from imas(NN),
                                        ' TextBox5 gets the size from column 18, TextBox13 is
                                        ' zeroed, and TextBox17 is locked.
                                        If aaaa(0) = "8" Then
                                            tipstropil = "8"
                                            TextBox4.Text = imas(NN)
                                            TextBox5.Text = aaaa(1)
                                            TextBox13.Text = "0"
                                            TextBox17.Enabled = False
                                            If TextBox4.Text = imas(NN) Then
                                                Label9.Text = "L между стойками, мм"
                                                Label9.ForeColor = Color.Black
                                            Else
                                                Label9.Text = "д.б. " + imas(NN) + " мм"
                                                Label9.ForeColor = Color.Red
                                            End If
                                            If TextBox5.Text = aaaa(1) Then
                                                Label10.Text = "Подкос, мм"
                                                Label10.ForeColor = Color.Black
                                            Else
                                                Label10.Text = "д.б. " + aaaa(1) + " мм"
                                                Label10.ForeColor = Color.Red
                                            End If
                                            Label11.Text = "Нет траверсы"
                                            If TextBox13.Text = "0" Then
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If
                                        If aaaa(0) = "9" Then
                                            tipstropil = "9"
                                            ' razmerstropil keeps the code 9 size in mm, which the
                                            ' sizing turns into the angle written to property 56.
                                            ' The size after "*" must be numeric here, or the
                                            ' assignment throws and the strut fields stop.
                                            razmerstropil = aaaa(1)
                                            TextBox4.Text = imas(NN)
                                            TextBox5.Text = imas(NN)
                                            TextBox13.Text = "0"
                                            If TextBox4.Text = imas(NN) Then
                                                Label9.Text = "Подкос №1, мм"
                                                Label9.ForeColor = Color.Black
                                            Else
                                                Label9.Text = "д.б. " + imas(NN) + " мм"
                                                Label9.ForeColor = Color.Red
                                            End If
                                            If TextBox5.Text = imas(NN) Then
                                                Label10.Text = "Подкос №2, мм"
                                                Label10.ForeColor = Color.Black
                                            Else
                                                Label10.Text = "д.б. " + imas(NN) + " мм"
                                                Label10.ForeColor = Color.Red
                                            End If
                                            Label11.Text = "Нет траверсы"
                                            If TextBox13.Text = "0" Then
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If

                                    Else
                                        If aaaa(0) = "3" Then
                                            tipstropil = "3"
                                            TextBox4.Text = imas(NN)
                                            TextBox5.Text = "0"
                                            TextBox13.Text = "0"
                                            If TextBox4.Text = imas(NN) Then
                                                Label9.Text = "Подкос, мм"
                                                Label9.ForeColor = Color.Black
                                            Else
                                                Label9.Text = "д.б. " + imas(NN) + " мм"
                                                Label9.ForeColor = Color.Red
                                            End If
                                            Label10.Text = "Нет подкоса..."
                                            If TextBox5.Text = "0" Then
                                                Label10.ForeColor = Color.Black
                                            Else
                                                Label10.ForeColor = Color.Red
                                            End If
                                            Label11.Text = "Нет траверсы"
                                            If TextBox13.Text = "0" Then
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If
                                        ' Bare code 10: TextBox4 gets the distance from imas(NN),
                                        ' the other boxes are zeroed, and TextBox17 is locked.
                                        If aaaa(0) = "10" Then
                                            tipstropil = "10"
                                            TextBox4.Text = imas(NN)
                                            TextBox5.Text = "0"
                                            TextBox13.Text = "0"
                                            TextBox17.Enabled = False
                                            If TextBox4.Text = imas(NN) Then
                                                Label9.Text = "L между стойками, мм"
                                                Label9.ForeColor = Color.Black
                                            Else
                                                Label9.Text = "д.б. " + imas(NN) + " мм"
                                                Label9.ForeColor = Color.Red
                                            End If
                                            Label10.Text = "Нет подкоса..."
                                            If TextBox5.Text = "0" Then
                                                Label10.ForeColor = Color.Black
                                            Else
                                                Label10.ForeColor = Color.Red
                                            End If
                                            Label11.Text = "Нет траверсы"
                                            If TextBox13.Text = "0" Then
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                            ' Column 5 "3": two struts. An empty column 18 puts imas(NN) into both
                            ' boxes or, when imas(NN) has the form "a*b", TextBox4 gets b and
                            ' TextBox5 gets a. Example: "1200*900" gives TextBox4 1200 and
                            ' TextBox5 900. tipstropil stays empty here.
                            If Первоначальная_База.DataGridView3.Item(5, i1).Value = "3" Then
                                If Первоначальная_База.DataGridView3.Item(18, i1).Value = "" Then
                                    If Not imas(NN).Contains("*") Then
                                        TextBox4.Text = imas(NN)
                                        TextBox5.Text = imas(NN)
                                        TextBox13.Text = "0"
                                        If TextBox4.Text = imas(NN) Then
                                            Label9.Text = "Подкос №1, мм"
                                            Label9.ForeColor = Color.Black
                                        Else
                                            Label9.Text = "д.б. " + imas(NN) + " мм"
                                            Label9.ForeColor = Color.Red
                                        End If
                                        If TextBox5.Text = imas(NN) Then
                                            Label10.Text = "Подкос №2, мм"
                                            Label10.ForeColor = Color.Black
                                        Else
                                            Label10.Text = "д.б. " + imas(NN) + " мм"
                                            Label10.ForeColor = Color.Red
                                        End If
                                        Label11.Text = "Нет траверсы"
                                        If TextBox13.Text = "0" Then
                                            Label11.ForeColor = Color.Black
                                        Else
                                            Label11.ForeColor = Color.Red
                                        End If
                                    Else
                                        ' The first part goes to "Подкос №2" (TextBox5) and the
                                        ' second to "Подкос №1" (TextBox4).
                                        Dim masimas = imas(NN).Split(New Char() {"*"c})
                                        TextBox4.Text = masimas(1)
                                        TextBox5.Text = masimas(0)
                                        TextBox13.Text = "0"
                                        If TextBox4.Text = masimas(1) Then
                                            Label9.Text = "Подкос №1, мм"
                                            Label9.ForeColor = Color.Black
                                        Else
                                            Label9.Text = "д.б. " + masimas(1) + " мм"
                                            Label9.ForeColor = Color.Red
                                        End If
                                        If TextBox5.Text = masimas(0) Then
                                            Label10.Text = "Подкос №2, мм"
                                            Label10.ForeColor = Color.Black
                                        Else
                                            Label10.Text = "д.б. " + masimas(0) + " мм"
                                            Label10.ForeColor = Color.Red
                                        End If
                                        Label11.Text = "Нет траверсы"
                                        If TextBox13.Text = "0" Then
                                            Label11.ForeColor = Color.Black
                                        Else
                                            Label11.ForeColor = Color.Red
                                        End If
                                    End If
                                Else
                                    Dim aaaaas() As String = Первоначальная_База.DataGridView3.Item(18, i1).Value.Split("*")
                                    If aaaaas.Length = 2 Then
                                        ' Code 5 in this group fills TextBox4 and the crossarm but
                                        ' leaves TextBox5 at 0, unlike code 5 for column 5 "1" or
                                        ' above 3, which fills both strut boxes.
                                        If aaaaas(0) = "5" Then
                                            tipstropil = "5"
                                            TextBox4.Text = imas(NN)
                                            TextBox5.Text = "0"
                                            TextBox13.Text = aaaaas(1)
                                            TextBox17.Enabled = False
                                            If TextBox4.Text = imas(NN) Then
                                                Label9.Text = "L между стойками, мм"
                                                Label9.ForeColor = Color.Black
                                            Else
                                                Label9.Text = "д.б. " + imas(NN) + " мм"
                                                Label9.ForeColor = Color.Red
                                            End If
                                            Label10.Text = "Нет подкоса..."
                                            If TextBox5.Text = "0" Then
                                                Label10.ForeColor = Color.Black
                                            Else
                                                Label10.ForeColor = Color.Red
                                            End If
                                            If TextBox13.Text = aaaaas(1) Then
                                                Label11.Text = "Траверса, мм"
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.Text = "д.б. " + aaaaas(1) + " мм"
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If
                                        ' Code 8 here fills the same boxes as code 8 for column 5
                                        ' "2".
                                        If aaaaas(0) = "8" Then
                                            tipstropil = "8"
                                            TextBox4.Text = imas(NN)
                                            TextBox5.Text = aaaaas(1)
                                            TextBox13.Text = "0"
                                            TextBox17.Enabled = False
                                            If TextBox4.Text = imas(NN) Then
                                                Label9.Text = "L между стойками, мм"
                                                Label9.ForeColor = Color.Black
                                            Else
                                                Label9.Text = "д.б. " + imas(NN) + " мм"
                                                Label9.ForeColor = Color.Red
                                            End If
                                            If TextBox5.Text = aaaaas(1) Then
                                                Label10.Text = "Подкос, мм"
                                                Label10.ForeColor = Color.Black
                                            Else
                                                Label10.Text = "д.б. " + aaaaas(1) + " мм"
                                                Label10.ForeColor = Color.Red
                                            End If
                                            Label11.Text = "Нет траверсы"
                                            If TextBox13.Text = "0" Then
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If
                                        ' Code 9 here matches code 9 for column 5 "2": both boxes
                                        ' come from imas(NN), and razmerstropil comes from the
                                        ' size.
                                        If aaaaas(0) = "9" Then
                                            tipstropil = "9"
                                            razmerstropil = aaaaas(1)
                                            TextBox4.Text = imas(NN)
                                            TextBox5.Text = imas(NN)
                                            TextBox13.Text = "0"
                                            If TextBox4.Text = imas(NN) Then
                                                Label9.Text = "Подкос №1, мм"
                                                Label9.ForeColor = Color.Black
                                            Else
                                                Label9.Text = "д.б. " + imas(NN) + " мм"
                                                Label9.ForeColor = Color.Red
                                            End If
                                            If TextBox5.Text = imas(NN) Then
                                                Label10.Text = "Подкос №2, мм"
                                                Label10.ForeColor = Color.Black
                                            Else
                                                Label10.Text = "д.б. " + imas(NN) + " мм"
                                                Label10.ForeColor = Color.Red
                                            End If
                                            Label11.Text = "Нет траверсы"
                                            If TextBox13.Text = "0" Then
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If
                                        ' Code 7 with a size reads imas(NN) like the empty case,
                                        ' including the "a*b" split; the size after "*" is not
                                        ' used.
                                        If aaaaas(0) = "7" Then
                                            tipstropil = "7"
                                            If Not imas(NN).Contains("*") Then
                                                TextBox4.Text = imas(NN)
                                                TextBox5.Text = imas(NN)
                                                TextBox13.Text = "0"
                                                If TextBox4.Text = imas(NN) Then
                                                    Label9.Text = "Подкос №1, мм"
                                                    Label9.ForeColor = Color.Black
                                                Else
                                                    Label9.Text = "д.б. " + imas(NN) + " мм"
                                                    Label9.ForeColor = Color.Red
                                                End If
                                                If TextBox5.Text = imas(NN) Then
                                                    Label10.Text = "Подкос №2, мм"
                                                    Label10.ForeColor = Color.Black
                                                Else
                                                    Label10.Text = "д.б. " + imas(NN) + " мм"
                                                    Label10.ForeColor = Color.Red
                                                End If
                                            Else
                                                Dim masimas = imas(NN).Split(New Char() {"*"c})
                                                TextBox4.Text = masimas(1)
                                                TextBox5.Text = masimas(0)
                                                TextBox13.Text = "0"
                                                If TextBox4.Text = masimas(1) Then
                                                    Label9.Text = "Подкос №1, мм"
                                                    Label9.ForeColor = Color.Black
                                                Else
                                                    Label9.Text = "д.б. " + masimas(1) + " мм"
                                                    Label9.ForeColor = Color.Red
                                                End If
                                                If TextBox5.Text = masimas(0) Then
                                                    Label10.Text = "Подкос №2, мм"
                                                    Label10.ForeColor = Color.Black
                                                Else
                                                    Label10.Text = "д.б. " + masimas(0) + " мм"
                                                    Label10.ForeColor = Color.Red
                                                End If
                                            End If
                                            Label11.Text = "Нет траверсы"
                                            If TextBox13.Text = "0" Then
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If
                                    Else


                                        ' Bare code 6 is the only one-part code recognised in this
                                        ' group, and it fills the boxes exactly like code 7.
                                        If aaaaas(0) = "6" Then
                                            tipstropil = "6"
                                            If Not imas(NN).Contains("*") Then
                                                TextBox4.Text = imas(NN)
                                                TextBox5.Text = imas(NN)
                                                TextBox13.Text = "0"
                                                If TextBox4.Text = imas(NN) Then
                                                    Label9.Text = "Подкос №1, мм"
                                                    Label9.ForeColor = Color.Black
                                                Else
                                                    Label9.Text = "д.б. " + imas(NN) + " мм"
                                                    Label9.ForeColor = Color.Red
                                                End If
                                                If TextBox5.Text = imas(NN) Then
                                                    Label10.Text = "Подкос №2, мм"
                                                    Label10.ForeColor = Color.Black
                                                Else
                                                    Label10.Text = "д.б. " + imas(NN) + " мм"
                                                    Label10.ForeColor = Color.Red
                                                End If
                                            Else
                                                Dim masimas = imas(NN).Split(New Char() {"*"c})
                                                TextBox4.Text = masimas(1)
                                                TextBox5.Text = masimas(0)
                                                TextBox13.Text = "0"
                                                If TextBox4.Text = masimas(1) Then
                                                    Label9.Text = "Подкос №1, мм"
                                                    Label9.ForeColor = Color.Black
                                                Else
                                                    Label9.Text = "д.б. " + masimas(1) + " мм"
                                                    Label9.ForeColor = Color.Red
                                                End If
                                                If TextBox5.Text = masimas(0) Then
                                                    Label10.Text = "Подкос №2, мм"
                                                    Label10.ForeColor = Color.Black
                                                Else
                                                    Label10.Text = "д.б. " + masimas(0) + " мм"
                                                    Label10.ForeColor = Color.Red
                                                End If
                                            End If
                                            Label11.Text = "Нет траверсы"
                                            If TextBox13.Text = "0" Then
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If


                                    End If
                                End If
                            End If
                        Catch ex As Exception
                        End Try


                        Try
                            ' The specification string is rebuilt only for blocks whose property
                            ' 23 is not one of the two "Ответвление" values. Otherwise
                            ' svoistva(11), (29) and (30) keep what was read from the block.
                            If svoistva(17) <> "3. Ответвление" And svoistva(17) <> "6. Ответвление (без выноски провода)" Then
                                Dim imas3() = Первоначальная_База.DataGridView3.Item(12, i1).Value.ToString.Split(New Char() {"^"c})
                                Dim imas2() = Первоначальная_База.DataGridView3.Item(4, i1).Value.ToString.Split(New Char() {"^"c})
                                Dim imas1() = Первоначальная_База.DataGridView3.Item(5, i1).Value.ToString.Split(New Char() {"^"c})
                                ' svoistva(11) joins, with "*", the variant text at NN from column
                                ' 4, the first "^" part of column 5, "шт." and the first "^" part
                                ' of column 12. Example: variant "A*B", column 5 "2" and column 12
                                ' "x*y*z^…" give "A*B*2*шт.*x*y*z". It is later written to
                                ' attribute 7.
                                svoistva(11) = imas2(NN) + "*" + imas1(0) + "*" + "шт." + "*" + imas3(0)
                                Dim kolintility As Integer = 0
                                Dim nazvanie As String
                                Try
                                    Dim masnazvanie = imas3(0).Split(New Char() {"*"c})
                                    ' kolintility is the "*"-part count of imas3(0) divided by 3,
                                    ' plus 1, rounded to an Integer on assignment (to even on a
                                    ' tie). Example: 6 parts give 3, and 4 parts give 2.33,
                                    ' rounded to 2.
                                    kolintility = masnazvanie.Length / 3 + 1
                                Catch ex As Exception
                                End Try
                                DataGridView1.ClearSelection()
                                DataGridView1.CurrentCell = Nothing
                                Dim VIDPROVODA As String = ""
                                Dim VIDPROVODA1 As String = ""
                                ' VIDPROVODA joins the column 0 value of every grid row with ";",
                                ' and the trailing separator is removed. Example: rows "A" and "B"
                                ' give "A;B". VIDPROVODA1 stays empty and is passed as is.
                                For ik = 0 To DataGridView1.RowCount - 1
                                    VIDPROVODA = VIDPROVODA + DataGridView1.Item(0, ik).Value + ";"
                                Next
                                If VIDPROVODA.EndsWith(";") Then VIDPROVODA = VIDPROVODA.Remove(VIDPROVODA.Length - 1, 1)
                                nazvanie = ""
                                ' With fewer than six parts there is no name list, so nazvanie
                                ' stays empty, and with fewer than five svoistva(29) is emptied.
                                If imas3.Length > 5 Then
                                    ' When the "*"-part count of part 5 differs from kolintility,
                                    ' a "*" is put in front. Example: kolintility 3 and "n1*n2"
                                    ' give "*n1*n2", while "n1*n2*n3" is kept as is.
                                    If imas3(5) <> "" Then
                                        Dim masnazvanie = imas3(5).Split(New Char() {"*"c})
                                        If masnazvanie.Length <> kolintility Then
                                            nazvanie = "*" + imas3(5)
                                        Else
                                            nazvanie = imas3(5)
                                        End If
                                    End If
                                End If
                                ' SPEC gets the specification string, the wire list and the name
                                ' list. svoistva(30) and svoistva(29) are set after the call, and
                                ' together with svoistva(11) they reach attributes 17, 16 and 7 on
                                ' write-back.
                                SPEC(svoistva(11), VIDPROVODA, VIDPROVODA1, nazvanie)
                                svoistva(30) = nazvanie
                                Try
                                    If imas3.Length > 4 Then
                                        svoistva(29) = imas3(4)
                                    Else
                                        svoistva(29) = ""
                                    End If
                                Catch ex As Exception
                                End Try
                            End If
                        Catch ex As Exception
                        End Try

                        Try
                            ' svoistva(15), from attribute 9, lists "^"-separated entries whose
                            ' first "*" part is "name;row". Each name is looked up in the
                            ' "^"-separated list formed by column 16 followed by column 24. A
                            ' table entry whose first "*" part equals the name is rebuilt as
                            ' "name;row" plus its text after the first "*". Entries with no match
                            ' are dropped, so the result can be shorter or empty. "0" or an empty
                            ' value skips the step.
                            If svoistva(15) <> "0" And svoistva(15) <> "" Then

                                Dim FINTEXT As String = ""
                                Dim zzz = svoistva(15).ToString.Split(New Char() {"^"c})
                                For i2 = 0 To zzz.Length - 1
                                    Dim tekst As String = zzz(i2)
                                    Dim zzz01 = tekst.Split(New Char() {"*"c})
                                    Dim text_002 = zzz01(0).Split(New Char() {";"c})

                                    ' text_009 and s0908 are rebuilt from the table for each
                                    ' entry, so the rewrite made for one entry is not seen by the
                                    ' next.
                                    Dim text_009 As String = Первоначальная_База.DataGridView3.Item(16, i1).Value + Первоначальная_База.DataGridView3.Item(24, i1).Value
                                    Dim s0908 = text_009.Split(New Char() {"^"c})
                                    For i3 = 0 To s0908.Length - 1
                                        Dim s0909 = s0908(i3).Split(New Char() {"*"c})
                                        If text_002(0) = s0909(0) Then

                                            ' Example: entry "K;2*old" and table entry "K*a*b"
                                            ' give "K;2*a*b", and the column 0 text of grid row 2
                                            ' (index 1) goes to SPECdop with it.
                                            s0908(i3) = s0909(0) + ";" + text_002(1) + "*" + s0908(i3).Remove(0, s0908(i3).IndexOf("*") + 1)

                                            ' text_002(1) is a 1-based grid row number. A missing,
                                            ' non-numeric or out-of-range number throws, and the
                                            ' catch skips the assignment after the loop, so
                                            ' svoistva(15) keeps the value read from the block.
                                            Dim mstext As String = DataGridView1.Item(0, CInt(text_002(1)) - 1).Value
                                            Dim mstext1 As String = ""
                                            SPECdop(s0908(i3), mstext, mstext1)
                                            If FINTEXT = "" Then
                                                FINTEXT = s0908(i3)
                                            Else
                                                FINTEXT = FINTEXT + "^" + s0908(i3)
                                            End If
                                            Exit For
                                        End If
                                    Next
                                Next
                                ' The rebuilt list replaces svoistva(15) and is written to
                                ' attribute 9 on write-back.
                                svoistva(15) = FINTEXT
                            End If
                        Catch ex As Exception
                        End Try
                        ' The document's custom property "Построение_TALRIVIO" holds records
                        ' separated by "$", with fields separated by "^". The record whose field 1
                        ' equals TextBox6.Text is read. In its field 6, "#"-separated items with
                        ' "@"-separated fields are searched for ComboBox4.Text in field 0.
                        Try
                            Dim TABL As String = ""
                            ' GetCustomByKey returns the value through its second argument. Any
                            ' failure, such as a record with fewer fields than are read, ends the
                            ' step, and svoistva(25) keeps the value from attribute 13.
                            Activdoc.SummaryInfo.GetCustomByKey("Построение_TALRIVIO", TABL)
                            Dim TABFILE() As String = TABL.Split("$")
                            For i1_ = 0 To TABFILE.Length - 1
                                Dim MASTABL() = TABFILE(i1_).Split("^")
                                If MASTABL(1) = TextBox6.Text Then
                                    Dim TEXTOPOR As String = MASTABL(6)
                                    If TEXTOPOR <> "" Then
                                        Dim MASOPOR() = TEXTOPOR.Split("^")
                                        ' The matching item's field 6, with "&" turned into "^",
                                        ' becomes svoistva(25), which goes to attribute 13 on
                                        ' write-back for AutoCAD and NanoCAD.
                                        For i1_1 = 0 To MASOPOR.Length - 1
                                            Dim MSOPOR1() = MASOPOR(i1_1).Split("#")
                                            For i1_2 = 0 To MSOPOR1.Length - 1
                                                Dim MSOPOR2() = MSOPOR1(i1_2).Split("@")
                                                If MSOPOR2(0) = ComboBox4.Text Then
                                                    svoistva(25) = MSOPOR2(6).Replace("&", "^")
                                                    Exit For
                                                End If
                                            Next
                                        Next

                                    End If
                                    ' Only the first record whose field 1 equals TextBox6.Text is
                                    ' read.
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        '************************************************************

                        koff = 0
                        Try
                            If koff = 0 Then

                                ' Attribute 1 is rebuilt as "{\L", the "Отв. №" prefix when PEREKL
                                ' is 0, TextBox2, "}\P" and ComboBox4. Example: PEREKL 0, TextBox2
                                ' "3" and ComboBox4 "X" give "{\LОтв. №3}\PX", which the reading
                                ' step turns back into "3".
                                varAttributesBlPAM(1).TextString = "{\L" + If(PEREKL = 0, "Отв. №", "") + TextBox2.Text + "}" + "\P" + ComboBox4.Text
                                ' AutoCAD and NanoCAD also get attribute 13 from svoistva(25);
                                ' BricsCAD leaves it untouched, as in the reading step.
                                If progIDstr = "NanoCAD.Application" Or progIDstr = "AutoCAD.Application" Then
                                    varAttributesBlPAM(7).TextString = svoistva(11)
                                    varAttributesBlPAM(8).TextString = svoistva(12)
                                    varAttributesBlPAM(11).TextString = svoistva(18)
                                    varAttributesBlPAM(9).TextString = svoistva(15)
                                    varAttributesBlPAM(13).TextString = svoistva(25)
                                End If
                                If progIDstr = "BricscadApp.AcadApplication" Then
                                    varAttributesBlPAM(7).TextString = svoistva(11)
                                    varAttributesBlPAM(8).TextString = svoistva(12)
                                    varAttributesBlPAM(11).TextString = svoistva(18)
                                    varAttributesBlPAM(9).TextString = svoistva(15)
                                End If
                                ' Attributes 16 and 17 are written for every application,
                                ' including BricsCAD, where the reading step emptied svoistva(29)
                                ' and svoistva(30) and only the specification step may set them.
                                varAttributesBlPAM(16).TextString = svoistva(29)
                                varAttributesBlPAM(17).TextString = svoistva(30)

                                Try
                                    ' Properties 52 and 54 first take the current value of
                                    ' property 15, before it is resized, and property 56 takes
                                    ' π/2. Codes 4, 5, 8, 9 and 10 on the 60-property block
                                    ' overwrite some of them.
                                    vardynamicblockpropertiesBlPAM(52).value = vardynamicblockpropertiesBlPAM(15).value
                                    vardynamicblockpropertiesBlPAM(54).value = vardynamicblockpropertiesBlPAM(15).value
                                    vardynamicblockpropertiesBlPAM(56).value = PI / 2
                                    ' No code: TextBox4 sizes property 15 and TextBox5 sizes
                                    ' property 13, each collapsing to 0.0001 when shorter than the
                                    ' threshold.
                                    If tipstropil = "" Then
                                        ' VB converts the text for the comparison and the
                                        ' arithmetic. The threshold is half of each width in
                                        ' metres, turned into mm and summed. Example: widths 1 and
                                        ' 1 give 1000; TextBox4 800 gives 0.0001, and 1500 with
                                        ' MASHTAB 1 gives 1.5. A non-numeric box throws, and the
                                        ' catch skips the rest of the sizing, including the
                                        ' Update.
                                        If TextBox4.Text < (TextBox15.Text * 500 + TextBox17.Text * 500) Then
                                            vardynamicblockpropertiesBlPAM(15).value = (0.0001)
                                        Else
                                            vardynamicblockpropertiesBlPAM(15).value = (TextBox4.Text * MASHTAB / 1000)
                                        End If

                                        If TextBox5.Text < (TextBox15.Text * 500 + TextBox17.Text * 500) Then
                                            vardynamicblockpropertiesBlPAM(13).value = (0.0001)
                                        Else
                                            vardynamicblockpropertiesBlPAM(13).value = (TextBox5.Text * MASHTAB / 1000)
                                        End If

                                    End If
                                    '*************************************

                                    If tipstropil = "0" Then
                                        If TextBox4.Text < (TextBox15.Text * 500 + TextBox17.Text * 500) Then
                                            vardynamicblockpropertiesBlPAM(15).value = (0.0001)
                                        Else
                                            vardynamicblockpropertiesBlPAM(15).value = (TextBox4.Text * MASHTAB / 1000)
                                        End If
                                        vardynamicblockpropertiesBlPAM(13).value = (0.0001)
                                    End If

                                    If tipstropil = "1" Then
                                        If TextBox4.Text < (TextBox15.Text * 500 + TextBox17.Text * 500) Then
                                            vardynamicblockpropertiesBlPAM(15).value = (0.0001)
                                        Else
                                            vardynamicblockpropertiesBlPAM(15).value = (TextBox4.Text * MASHTAB / 1000)
                                        End If
                                        vardynamicblockpropertiesBlPAM(13).value = (0.0001)
                                    End If

                                    ' Code 2 collapses both strut properties; its size reaches
                                    ' only property 50, through TextBox13.
                                    If tipstropil = "2" Then
                                        vardynamicblockpropertiesBlPAM(15).value = (0.0001)
                                        vardynamicblockpropertiesBlPAM(13).value = (0.0001)
                                    End If
                                    If tipstropil = "3" Then
                                        If TextBox4.Text < (TextBox15.Text * 500 + TextBox17.Text * 500) Then
                                            vardynamicblockpropertiesBlPAM(15).value = (0.0001)
                                        Else
                                            vardynamicblockpropertiesBlPAM(15).value = (TextBox4.Text * MASHTAB / 1000)
                                        End If
                                        vardynamicblockpropertiesBlPAM(13).value = (0.0001)
                                    End If

                                    ' Codes 4, 5, 8, 9 and 10 are sized only on the 60-property
                                    ' block. On the other block, properties 13 and 15 keep their
                                    ' current values for these codes.
                                    If tipstropil = "4" And NOVIYBlock = 1 Then
                                        vardynamicblockpropertiesBlPAM(13).value = (0.0001)
                                        ' Code 4: property 15 is half the distance, and properties
                                        ' 52 and 54 are the whole of it. Example: TextBox4 2000
                                        ' with MASHTAB 1 gives 15 = 1 and 52 = 54 = 2. The check
                                        ' after the Update then finds 52 + 0.1 ≥ 2 × 15, removes
                                        ' the third shape and hides TextBox5.
                                        vardynamicblockpropertiesBlPAM(15).value = (TextBox4.Text * MASHTAB / 2000)
                                        vardynamicblockpropertiesBlPAM(52).value = (TextBox4.Text * MASHTAB / 1000)
                                        vardynamicblockpropertiesBlPAM(54).value = (TextBox4.Text * MASHTAB / 1000)
                                    End If

                                    If tipstropil = "5" And NOVIYBlock = 1 Then
                                        vardynamicblockpropertiesBlPAM(13).value = (0.0001)
                                        vardynamicblockpropertiesBlPAM(15).value = (TextBox4.Text * MASHTAB / 1000)
                                        ' Code 5: property 52 is twice property 15, and property
                                        ' 54 keeps the earlier value of 15. Example: TextBox4 1500
                                        ' with MASHTAB 1 gives 15 = 1.5 and 52 = 3.
                                        vardynamicblockpropertiesBlPAM(52).value = (2 * TextBox4.Text * MASHTAB / 1000)
                                    End If

                                    ' Codes 6 and 7 size both struts like the no-code case.
                                    If tipstropil = "6" Then
                                        If TextBox4.Text < (TextBox15.Text * 500 + TextBox17.Text * 500) Then
                                            vardynamicblockpropertiesBlPAM(15).value = (0.0001)
                                        Else
                                            vardynamicblockpropertiesBlPAM(15).value = (TextBox4.Text * MASHTAB / 1000)
                                        End If

                                        If TextBox5.Text < (TextBox15.Text * 500 + TextBox17.Text * 500) Then
                                            vardynamicblockpropertiesBlPAM(13).value = (0.0001)
                                        Else
                                            vardynamicblockpropertiesBlPAM(13).value = (TextBox5.Text * MASHTAB / 1000)
                                        End If
                                    End If

                                    If tipstropil = "7" Then
                                        If TextBox4.Text < (TextBox15.Text * 500 + TextBox17.Text * 500) Then
                                            vardynamicblockpropertiesBlPAM(15).value = (0.0001)
                                        Else
                                            vardynamicblockpropertiesBlPAM(15).value = (TextBox4.Text * MASHTAB / 1000)
                                        End If

                                        If TextBox5.Text < (TextBox15.Text * 500 + TextBox17.Text * 500) Then
                                            vardynamicblockpropertiesBlPAM(13).value = (0.0001)
                                        Else
                                            vardynamicblockpropertiesBlPAM(13).value = (TextBox5.Text * MASHTAB / 1000)
                                        End If

                                    End If
                                    If tipstropil = "8" And NOVIYBlock = 1 Then
                                        ' Code 8: TextBox5 sizes property 13 without a threshold,
                                        ' property 15 is half of TextBox4, and property 52 is the
                                        ' whole of it.
                                        vardynamicblockpropertiesBlPAM(13).value = (TextBox5.Text * MASHTAB / 1000)
                                        vardynamicblockpropertiesBlPAM(15).value = (TextBox4.Text * MASHTAB / 2000)
                                        vardynamicblockpropertiesBlPAM(52).value = (TextBox4.Text * MASHTAB / 1000)
                                    End If

                                    If tipstropil = "9" And NOVIYBlock = 1 Then
                                        ' Code 9: property 56 is twice the arcsine of half the
                                        ' razmerstropil size, in metres, over property 15.
                                        ' Example: razmerstropil 1000 with property 15 at 1 gives
                                        ' a = 0.5, Asin 0.5236, and 56 = 1.0472 (π/3). Math.Asin
                                        ' returns NaN when the ratio exceeds 1.
                                        vardynamicblockpropertiesBlPAM(13).value = (TextBox5.Text * MASHTAB / 1000)
                                        vardynamicblockpropertiesBlPAM(15).value = (TextBox4.Text * MASHTAB / 1000)
                                        Dim a As Double = razmerstropil / 2000
                                        Dim Ato As Double = 0
                                        Ato = Asin(a / vardynamicblockpropertiesBlPAM(15).value)
                                        vardynamicblockpropertiesBlPAM(56).value = Ato * 2
                                    End If

                                    ' Code 10 sets the same properties as code 4, from TextBox4
                                    ' alone.
                                    If tipstropil = "10" And NOVIYBlock = 1 Then
                                        vardynamicblockpropertiesBlPAM(13).value = (0.0001)
                                        vardynamicblockpropertiesBlPAM(15).value = (TextBox4.Text * MASHTAB / 2000)
                                        vardynamicblockpropertiesBlPAM(52).value = (TextBox4.Text * MASHTAB / 1000)
                                        vardynamicblockpropertiesBlPAM(54).value = (TextBox4.Text * MASHTAB / 1000)
                                    End If

                                    ' A crossarm length below 200 mm collapses property 50;
                                    ' otherwise it is scaled like the others, so 1500 with MASHTAB
                                    ' 1 gives 1.5. The Update comes before the checks that read
                                    ' properties 15, 52 and 54 back.
                                    If TextBox13.Text < 200 Then
                                        vardynamicblockpropertiesBlPAM(50).value = (0.0001)
                                    Else
                                        vardynamicblockpropertiesBlPAM(50).value = (TextBox13.Text * MASHTAB / 1000)
                                    End If
                                    BlockPAM.Update()

                                Catch ex As Exception
                                End Try

                                Try

                                    ' On the 60-property block with a non-zero TextBox4, property
                                    ' 52 at least twice property 15 (allowing 0.1) removes the
                                    ' third shape from ComboBox12. TextBox5 and Label10 are then
                                    ' hidden when property 54 passes the same test or TextBox5 is
                                    ' "0".
                                    If NOVIYBlock = 1 Then
                                        If TextBox4.Text <> "0" Then
                                            If (vardynamicblockpropertiesBlPAM(52).value + 0.1) >= 2 * vardynamicblockpropertiesBlPAM(15).value Then
                                                If ComboBox12.Items.Count = 3 Then ComboBox12.Items.RemoveAt(2)
                                                If (vardynamicblockpropertiesBlPAM(54).value + 0.1) >= 2 * vardynamicblockpropertiesBlPAM(15).value Then
                                                    TextBox5.Visible = False
                                                    Label10.Visible = False
                                                Else
                                                    If TextBox5.Text = "0" Then
                                                        TextBox5.Visible = False
                                                        Label10.Visible = False
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                Catch ex As Exception
                                End Try

                                Try
                                    ' Shape index 0: property 33 is half of TextBox15 times
                                    ' MASHTAB, while 48 and, on the 60-property block, 58
                                    ' collapse. Example: 0.6 with MASHTAB 1 gives 0.3. ComboBox15
                                    ' is disabled, and its index is set from ComboBox12 at the
                                    ' end.
                                    If ComboBox12.SelectedIndex = 0 Then
                                        ComboBox15.Enabled = False
                                        vardynamicblockpropertiesBlPAM(33).value = (TextBox15.Text * MASHTAB / 2)
                                        vardynamicblockpropertiesBlPAM(48).value = (0.0001 * MASHTAB)
                                        If NOVIYBlock = 1 Then
                                            vardynamicblockpropertiesBlPAM(58).value = (0.0001 * MASHTAB)
                                        End If
                                        ' Property 15 above 0.1 means the first strut is drawn:
                                        ' ComboBox15 index 0 sizes property 35 and collapses 46,
                                        ' and index 1 does the reverse. Otherwise both collapse.
                                        If vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                                            If ComboBox15.SelectedIndex = 0 Then
                                                vardynamicblockpropertiesBlPAM(35).value = (TextBox17.Text * MASHTAB / 2)
                                                vardynamicblockpropertiesBlPAM(46).value = (0.0001 * MASHTAB)
                                            End If
                                            If ComboBox15.SelectedIndex = 1 Then
                                                vardynamicblockpropertiesBlPAM(46).value = (TextBox17.Text * MASHTAB / 2)
                                                vardynamicblockpropertiesBlPAM(35).value = (0.0001 * MASHTAB)
                                            End If
                                        Else
                                            vardynamicblockpropertiesBlPAM(35).value = (0.0001 * MASHTAB)
                                            vardynamicblockpropertiesBlPAM(46).value = (0.0001 * MASHTAB)
                                        End If

                                        ' Property 13 does the same for properties 31 and 44. When
                                        ' it is collapsed on the 60-property block, 31 and 44
                                        ' still get the strut size if property 52 passes the
                                        ' spread test and 54 does not; every other case collapses
                                        ' both.
                                        If vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                            If ComboBox15.SelectedIndex = 0 Then
                                                vardynamicblockpropertiesBlPAM(31).value = (TextBox17.Text * MASHTAB / 2)
                                                vardynamicblockpropertiesBlPAM(44).value = (0.0001 * MASHTAB)
                                            End If
                                            If ComboBox15.SelectedIndex = 1 Then
                                                vardynamicblockpropertiesBlPAM(44).value = (TextBox17.Text * MASHTAB / 2)
                                                vardynamicblockpropertiesBlPAM(31).value = (0.0001 * MASHTAB)
                                            End If
                                        Else
                                            If NOVIYBlock = 1 Then
                                                If TextBox4.Text <> "0" Then
                                                    If (vardynamicblockpropertiesBlPAM(52).value + 0.1) >= 2 * vardynamicblockpropertiesBlPAM(15).value Then
                                                        If (vardynamicblockpropertiesBlPAM(54).value + 0.1) >= 2 * vardynamicblockpropertiesBlPAM(15).value Then
                                                            vardynamicblockpropertiesBlPAM(31).value = (0.0001 * MASHTAB)
                                                            vardynamicblockpropertiesBlPAM(44).value = (0.0001 * MASHTAB)
                                                        Else
                                                            If ComboBox15.SelectedIndex = 0 Then
                                                                vardynamicblockpropertiesBlPAM(31).value = (TextBox17.Text * MASHTAB / 2)
                                                                vardynamicblockpropertiesBlPAM(44).value = (0.0001 * MASHTAB)
                                                            End If
                                                            If ComboBox15.SelectedIndex = 1 Then
                                                                vardynamicblockpropertiesBlPAM(44).value = (TextBox17.Text * MASHTAB / 2)
                                                                vardynamicblockpropertiesBlPAM(31).value = (0.0001 * MASHTAB)
                                                            End If
                                                        End If
                                                    Else
                                                        vardynamicblockpropertiesBlPAM(31).value = (0.0001 * MASHTAB)
                                                        vardynamicblockpropertiesBlPAM(44).value = (0.0001 * MASHTAB)
                                                    End If
                                                Else
                                                    vardynamicblockpropertiesBlPAM(31).value = (0.0001 * MASHTAB)
                                                    vardynamicblockpropertiesBlPAM(44).value = (0.0001 * MASHTAB)
                                                End If
                                            Else
                                                vardynamicblockpropertiesBlPAM(31).value = (0.0001 * MASHTAB)
                                                vardynamicblockpropertiesBlPAM(44).value = (0.0001 * MASHTAB)
                                            End If
                                        End If
                                    End If

                                    ' Shape index 1 matches the index 0 case, with properties 48
                                    ' and 33 swapped.
                                    If ComboBox12.SelectedIndex = 1 Then
                                        ComboBox15.Enabled = False
                                        vardynamicblockpropertiesBlPAM(48).value = (TextBox15.Text * MASHTAB / 2)
                                        vardynamicblockpropertiesBlPAM(33).value = (0.0001 * MASHTAB)
                                        If NOVIYBlock = 1 Then
                                            vardynamicblockpropertiesBlPAM(58).value = (0.0001 * MASHTAB)
                                        End If
                                        If vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                                            If ComboBox15.SelectedIndex = 0 Then
                                                vardynamicblockpropertiesBlPAM(35).value = (TextBox17.Text * MASHTAB / 2)
                                                vardynamicblockpropertiesBlPAM(46).value = (0.0001 * MASHTAB)
                                            End If
                                            If ComboBox15.SelectedIndex = 1 Then
                                                vardynamicblockpropertiesBlPAM(46).value = (TextBox17.Text * MASHTAB / 2)
                                                vardynamicblockpropertiesBlPAM(35).value = (0.0001 * MASHTAB)
                                            End If
                                        Else
                                            vardynamicblockpropertiesBlPAM(35).value = (0.0001 * MASHTAB)
                                            vardynamicblockpropertiesBlPAM(46).value = (0.0001 * MASHTAB)
                                        End If

                                        If vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                            If ComboBox15.SelectedIndex = 0 Then
                                                vardynamicblockpropertiesBlPAM(31).value = (TextBox17.Text * MASHTAB / 2)
                                                vardynamicblockpropertiesBlPAM(44).value = (0.0001 * MASHTAB)
                                            End If
                                            If ComboBox15.SelectedIndex = 1 Then
                                                vardynamicblockpropertiesBlPAM(44).value = (TextBox17.Text * MASHTAB / 2)
                                                vardynamicblockpropertiesBlPAM(31).value = (0.0001 * MASHTAB)
                                            End If
                                        Else
                                            If NOVIYBlock = 1 Then
                                                If TextBox4.Text <> "0" Then
                                                    If (vardynamicblockpropertiesBlPAM(52).value + 0.1) >= 2 * vardynamicblockpropertiesBlPAM(15).value Then
                                                        If (vardynamicblockpropertiesBlPAM(54).value + 0.1) >= 2 * vardynamicblockpropertiesBlPAM(15).value Then
                                                            vardynamicblockpropertiesBlPAM(31).value = (0.0001 * MASHTAB)
                                                            vardynamicblockpropertiesBlPAM(44).value = (0.0001 * MASHTAB)
                                                        Else
                                                            If ComboBox15.SelectedIndex = 0 Then
                                                                vardynamicblockpropertiesBlPAM(31).value = (TextBox17.Text * MASHTAB / 2)
                                                                vardynamicblockpropertiesBlPAM(44).value = (0.0001 * MASHTAB)
                                                            End If
                                                            If ComboBox15.SelectedIndex = 1 Then
                                                                vardynamicblockpropertiesBlPAM(44).value = (TextBox17.Text * MASHTAB / 2)
                                                                vardynamicblockpropertiesBlPAM(31).value = (0.0001 * MASHTAB)
                                                            End If
                                                        End If
                                                    Else
                                                        vardynamicblockpropertiesBlPAM(31).value = (0.0001 * MASHTAB)
                                                        vardynamicblockpropertiesBlPAM(44).value = (0.0001 * MASHTAB)
                                                    End If
                                                Else
                                                    vardynamicblockpropertiesBlPAM(31).value = (0.0001 * MASHTAB)
                                                    vardynamicblockpropertiesBlPAM(44).value = (0.0001 * MASHTAB)
                                                End If
                                            Else
                                                vardynamicblockpropertiesBlPAM(31).value = (0.0001 * MASHTAB)
                                                vardynamicblockpropertiesBlPAM(44).value = (0.0001 * MASHTAB)
                                            End If
                                        End If

                                    End If

                                    ' Shape index 2 exists only on the 60-property block: property
                                    ' 58 takes half of TextBox15, and 33 and 48 collapse.
                                    ' ComboBox15 stays enabled and is not overwritten at the end.
                                    ' A collapsed second strut collapses 31 and 44 without the
                                    ' spread test.
                                    If ComboBox12.SelectedIndex = 2 Then
                                        ComboBox15.Enabled = True
                                        vardynamicblockpropertiesBlPAM(48).value = (0.0001 * MASHTAB)
                                        vardynamicblockpropertiesBlPAM(33).value = (0.0001 * MASHTAB)
                                        vardynamicblockpropertiesBlPAM(58).value = (TextBox15.Text * MASHTAB / 2)
                                        If vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                                            If ComboBox15.SelectedIndex = 0 Then
                                                vardynamicblockpropertiesBlPAM(35).value = (TextBox17.Text * MASHTAB / 2)
                                                vardynamicblockpropertiesBlPAM(46).value = (0.0001 * MASHTAB)
                                            End If
                                            If ComboBox15.SelectedIndex = 1 Then
                                                vardynamicblockpropertiesBlPAM(46).value = (TextBox17.Text * MASHTAB / 2)
                                                vardynamicblockpropertiesBlPAM(35).value = (0.0001 * MASHTAB)
                                            End If
                                        Else
                                            vardynamicblockpropertiesBlPAM(35).value = (0.0001 * MASHTAB)
                                            vardynamicblockpropertiesBlPAM(46).value = (0.0001 * MASHTAB)
                                        End If

                                        If vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                            If ComboBox15.SelectedIndex = 0 Then
                                                vardynamicblockpropertiesBlPAM(31).value = (TextBox17.Text * MASHTAB / 2)
                                                vardynamicblockpropertiesBlPAM(44).value = (0.0001 * MASHTAB)
                                            End If
                                            If ComboBox15.SelectedIndex = 1 Then
                                                vardynamicblockpropertiesBlPAM(44).value = (TextBox17.Text * MASHTAB / 2)
                                                vardynamicblockpropertiesBlPAM(31).value = (0.0001 * MASHTAB)
                                            End If
                                        Else
                                            vardynamicblockpropertiesBlPAM(31).value = (0.0001 * MASHTAB)
                                            vardynamicblockpropertiesBlPAM(44).value = (0.0001 * MASHTAB)
                                        End If

                                    End If


                                Catch ex As Exception
                                End Try
                                '**************************************************************************

                                Try
                                    ' When both strut properties are below 0.1, the strut shape
                                    ' and width controls are hidden; otherwise they are shown.
                                    If vardynamicblockpropertiesBlPAM(15).value < 0.1 And vardynamicblockpropertiesBlPAM(13).value < 0.1 Then
                                        Label34.Visible = False
                                        Label37.Visible = False
                                        ComboBox15.Visible = False
                                        TextBox17.Visible = False
                                    Else
                                        Label34.Visible = True
                                        Label37.Visible = True
                                        ComboBox15.Visible = True
                                        TextBox17.Visible = True
                                        ' Outside shape index 2, the strut shape follows the
                                        ' support shape, replacing what column 19 set for
                                        ' ComboBox15.
                                        If ComboBox12.SelectedIndex <> 2 Then ComboBox15.SelectedIndex = ComboBox12.SelectedIndex
                                    End If
                                Catch ex As Exception
                                End Try
                                ' The second Update applies the shape sizes set after the first
                                ' one.
                                BlockPAM.Update()
                            End If
                        Catch ex As Exception
                        End Try
                        ' Only the first matching DataGridView3 row is applied.
                        Exit For
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

End Class
