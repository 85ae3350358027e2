' Filters the catalogue rows held in Первоначальная_База's grids into this form's display grids,
' using the search box, the value combo box, and on the third tab the category, subcategory and
' PROIZVOD choices. FILTR runs each source row through a chain of conditions, and every row that
' passes all of them is copied into the target grid. The first two tabs copy three cells
' themselves, while the third tab hands the row index to FILTRIZM. The fourth tab also reads a
' flag column to mark rows edited or added by the user. Once the grid is filled it is sorted, left
' with no selection, and KOLICHESTVO is called.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.Data.SqlServerCe

Partial Public Class Каталог
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds only the grid on the selected tab. Tabs 0 to 2 read
    ''' Первоначальная_База.DataGridView2 and tab 3 reads Первоначальная_База.DataGridView4. Grids
    ''' on the other tabs keep their previous rows until their tab is filtered. Any exception ends
    ''' the filling at that point; the open tab's grid is then shown, counted and the error reported.
    ''' </summary>
    Sub FILTR()
        ' Only one of the four SelectedIndex blocks runs, because each tests a different index. An
        ' index outside 0 to 3 rebuilds nothing and only reaches the KOLICHESTVO call.
        Try
            ' Tab 0 keeps only source rows whose column 10 holds "НИЛЕД". Tab 1 below has the same
            ' structure but tests for "ВК".
            If TabControl1.SelectedIndex = 0 Then
                ' Setting RowCount to 0 removes the rows from the previous filtering, so the grid
                ' shows only the rows added by this pass.
                DataGridView1.RowCount = 0
                ' The grid stays hidden while rows are added one at a time and is shown again
                ' after sorting, so it is not repainted on every addition.
                DataGridView1.Visible = False
                ' Source rows are read by position from Первоначальная_База.DataGridView2, so the
                ' column indexes used here (1, 2, 4, 10, 15) must match that grid's column layout.
                For i = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                    ' The search is case-insensitive because both sides are lower-cased. It
                    ' matches on column 1 or column 2. An empty search box lets every row through,
                    ' because every string contains the empty string, and the explicit "" test
                    ' says the same thing.
                    If Первоначальная_База.DataGridView2.Item(10, i).Value = "НИЛЕД" And (Первоначальная_База.DataGridView2.Item(1, i).Value.ToLower.Contains(ToolStripTextBox1.Text.ToLower) = True Or Первоначальная_База.DataGridView2.Item(2, i).Value.ToLower.Contains(ToolStripTextBox1.Text.ToLower) = True Or ToolStripTextBox1.Text = "") Then
                        ' An empty value combo box turns off the value test, so every row that
                        ' passed the manufacturer and search tests is copied.
                        If ToolStripComboBox1.Text = "" Then
                            DataGridView1.Rows.Add()
                            DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = Первоначальная_База.DataGridView2.Item(1, i).Value
                            DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = Первоначальная_База.DataGridView2.Item(2, i).Value
                            DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = Первоначальная_База.DataGridView2.Item(4, i).Value
                        Else
                            ' Column 15 holds either a single value or a range written "low-high".
                            ' A range matches when the chosen value falls inside it, ends
                            ' included, and a single value must equal the combo text exactly as a
                            ' string.
                            If Первоначальная_База.DataGridView2.Item(15, i).Value.Contains("-") = True Then
                                Dim templist() As String
                                ' Split on "-" cuts the range into its ends. For example, "10-20"
                                ' becomes "10" and "20", and a combo value of 15 passes because 10
                                ' <= 15 and 20 >= 15.
                                templist = Первоначальная_База.DataGridView2.Item(15, i).Value.Split("-")
                                ' Only a value with exactly one hyphen is treated as a range.
                                ' "10-20-30" splits into three parts and the row is skipped
                                ' without an error.
                                If templist.Length = 2 Then
                                    ' CDbl converts with the current culture's number format. Text
                                    ' that does not convert, in the column or in the combo box,
                                    ' throws, and the outer Catch then stops the whole filling at
                                    ' this row.
                                    If CDbl(templist(0)) <= CDbl(ToolStripComboBox1.Text) And CDbl(templist(1)) >= CDbl(ToolStripComboBox1.Text) Then
                                        DataGridView1.Rows.Add()
                                        DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = Первоначальная_База.DataGridView2.Item(1, i).Value
                                        DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = Первоначальная_База.DataGridView2.Item(2, i).Value
                                        DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = Первоначальная_База.DataGridView2.Item(4, i).Value
                                    End If
                                End If
                            Else
                                ' In the single-value case the comparison is a plain string match,
                                ' so "15" and "15.0" count as different values.
                                If Первоначальная_База.DataGridView2.Item(15, i).Value = ToolStripComboBox1.Text Then
                                    DataGridView1.Rows.Add()
                                    DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = Первоначальная_База.DataGridView2.Item(1, i).Value
                                    DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = Первоначальная_База.DataGridView2.Item(2, i).Value
                                    DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = Первоначальная_База.DataGridView2.Item(4, i).Value
                                End If
                            End If
                        End If
                    End If
                Next
                ' Tabs 0 and 1 sort by display column 1, which holds source column 2, so the order
                ' is not the order of the source grid.
                DataGridView1.Sort(DataGridView1.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                ' Clearing CurrentCell together with the selection leaves no highlighted row after
                ' the rebuild.
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()
                DataGridView1.Visible = True
            End If
            ' Same steps as tab 0: rows whose manufacturer column holds "ВК" are copied, with the
            ' same search and value rules, into DataGridView2.
            If TabControl1.SelectedIndex = 1 Then
                DataGridView2.Visible = False
                DataGridView2.RowCount = 0
                For i = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                    ' Only the literal in the manufacturer test differs from tab 0. The rest of
                    ' the condition, the range check and the copied columns 1, 2 and 4 are the
                    ' same.
                    If Первоначальная_База.DataGridView2.Item(10, i).Value = "ВК" And (Первоначальная_База.DataGridView2.Item(1, i).Value.ToLower.Contains(ToolStripTextBox1.Text.ToLower) = True Or Первоначальная_База.DataGridView2.Item(2, i).Value.ToLower.Contains(ToolStripTextBox1.Text.ToLower) = True Or ToolStripTextBox1.Text = "") Then
                        If ToolStripComboBox1.Text = "" Then
                            DataGridView2.Rows.Add()
                            DataGridView2.Item(0, DataGridView2.RowCount - 1).Value = Первоначальная_База.DataGridView2.Item(1, i).Value
                            DataGridView2.Item(1, DataGridView2.RowCount - 1).Value = Первоначальная_База.DataGridView2.Item(2, i).Value
                            DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = Первоначальная_База.DataGridView2.Item(4, i).Value
                        Else
                            ' The same hyphen range check as tab 0 is applied, so "5-8" accepts
                            ' combo values from 5 to 8 inclusive.
                            If Первоначальная_База.DataGridView2.Item(15, i).Value.Contains("-") = True Then
                                Dim templist() As String
                                templist = Первоначальная_База.DataGridView2.Item(15, i).Value.Split("-")
                                If templist.Length = 2 Then
                                    If CDbl(templist(0)) <= CDbl(ToolStripComboBox1.Text) And CDbl(templist(1)) >= CDbl(ToolStripComboBox1.Text) Then
                                        DataGridView2.Rows.Add()
                                        DataGridView2.Item(0, DataGridView2.RowCount - 1).Value = Первоначальная_База.DataGridView2.Item(1, i).Value
                                        DataGridView2.Item(1, DataGridView2.RowCount - 1).Value = Первоначальная_База.DataGridView2.Item(2, i).Value
                                        DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = Первоначальная_База.DataGridView2.Item(4, i).Value
                                    End If
                                End If
                            Else
                                If Первоначальная_База.DataGridView2.Item(15, i).Value = ToolStripComboBox1.Text Then
                                    DataGridView2.Rows.Add()
                                    DataGridView2.Item(0, DataGridView2.RowCount - 1).Value = Первоначальная_База.DataGridView2.Item(1, i).Value
                                    DataGridView2.Item(1, DataGridView2.RowCount - 1).Value = Первоначальная_База.DataGridView2.Item(2, i).Value
                                    DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = Первоначальная_База.DataGridView2.Item(4, i).Value
                                End If
                            End If
                        End If
                    End If
                Next
                ' The tab 1 grid is sorted by its column 1, the same as tab 0.
                DataGridView2.Sort(DataGridView2.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                DataGridView2.CurrentCell = Nothing
                DataGridView2.ClearSelection()
                DataGridView2.Visible = True
            End If
            ' Tab 2 collects the rows that do not belong to the first two tabs' fixed
            ' manufacturers, or that belong to one chosen manufacturer. It adds a category filter
            ' on column 6 and a subcategory filter on column 23. Each accepted row is passed to
            ' FILTRIZM by index instead of being copied here.
            If TabControl1.SelectedIndex = 2 Then
                DataGridView3.Visible = False
                DataGridView3.RowCount = 0
                Dim vidjik As Integer = 0
                ' "!Все категории" switches off the category test. The Else branch below keeps the
                ' same logic but first requires column 6 to equal the chosen category.
                If ToolStripComboBox3.Text = "!Все категории" Then
                    For i = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                        ' vidj is reset for each row and becomes 1 only when the subcategory
                        ' filter accepts the row. Every later test is nested under it.
                        Dim vidj As Integer = 0
                        ' "!Все подкатегории" accepts every subcategory. Any other text must equal
                        ' column 23 exactly.
                        If ToolStripComboBox4.Text = "!Все подкатегории" Then
                            vidj = 1
                        Else
                            If Первоначальная_База.DataGridView2.Item(23, i).Value = ToolStripComboBox4.Text Then
                                vidj = 1
                            End If
                        End If
                        If vidj = 1 Then
                            ' The three PROIZVOD branches exclude each other: the special
                            ' "missing" text, then "!Все" or empty, then any other value. So a row
                            ' can reach FILTRIZM at most once per pass.
                            If PROIZVOD = "!Производитель отсутствует" Then
                                ' With "!Производитель отсутствует" only rows whose manufacturer
                                ' column 10 is empty qualify, and the search test is the same as
                                ' on the other tabs.
                                If Первоначальная_База.DataGridView2.Item(10, i).Value = "" And (Первоначальная_База.DataGridView2.Item(1, i).Value.ToLower.Contains(ToolStripTextBox1.Text.ToLower) = True Or Первоначальная_База.DataGridView2.Item(2, i).Value.ToLower.Contains(ToolStripTextBox1.Text.ToLower) = True Or ToolStripTextBox1.Text = "") Then
                                    If ToolStripComboBox1.Text = "" Then
                                        ' FILTRIZM receives the source row index i and must add
                                        ' that row to DataGridView3 itself, because this method
                                        ' copies no cells on this tab.
                                        FILTRIZM(i)
                                    Else
                                        ' The value filter and range parsing here and in the
                                        ' branches below repeat the tab 0 rules. A failed CDbl
                                        ' ends the whole tab's filling through the outer Catch.
                                        If Первоначальная_База.DataGridView2.Item(15, i).Value.Contains("-") = True Then
                                            Dim templist() As String
                                            templist = Первоначальная_База.DataGridView2.Item(15, i).Value.Split("-")
                                            If templist.Length = 2 Then
                                                If CDbl(templist(0)) <= CDbl(ToolStripComboBox1.Text) And CDbl(templist(1)) >= CDbl(ToolStripComboBox1.Text) Then
                                                    FILTRIZM(i)
                                                End If
                                            End If
                                        Else
                                            If Первоначальная_База.DataGridView2.Item(15, i).Value = ToolStripComboBox1.Text Then
                                                FILTRIZM(i)
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                            ' "!Все" or an empty PROIZVOD means every manufacturer except "НИЛЕД"
                            ' and "ВК", because those rows are shown on tabs 0 and 1.
                            If PROIZVOD = "!Все" Or PROIZVOD = "" Then
                                ' Rows with an empty manufacturer column also pass here, since the
                                ' empty string differs from both excluded names.
                                If Первоначальная_База.DataGridView2.Item(10, i).Value <> "НИЛЕД" And Первоначальная_База.DataGridView2.Item(10, i).Value <> "ВК" And (Первоначальная_База.DataGridView2.Item(1, i).Value.ToLower.Contains(ToolStripTextBox1.Text.ToLower) = True Or Первоначальная_База.DataGridView2.Item(2, i).Value.ToLower.Contains(ToolStripTextBox1.Text.ToLower) = True Or ToolStripTextBox1.Text = "") Then
                                    If ToolStripComboBox1.Text = "" Then
                                        FILTRIZM(i)
                                    Else
                                        If Первоначальная_База.DataGridView2.Item(15, i).Value.Contains("-") = True Then
                                            Dim templist() As String
                                            templist = Первоначальная_База.DataGridView2.Item(15, i).Value.Split("-")
                                            If templist.Length = 2 Then
                                                If CDbl(templist(0)) <= CDbl(ToolStripComboBox1.Text) And CDbl(templist(1)) >= CDbl(ToolStripComboBox1.Text) Then
                                                    FILTRIZM(i)
                                                End If
                                            End If
                                        Else
                                            If Первоначальная_База.DataGridView2.Item(15, i).Value = ToolStripComboBox1.Text Then
                                                FILTRIZM(i)
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                            ' Any other PROIZVOD text is treated as one manufacturer name, and
                            ' column 10 must equal it exactly.
                            If PROIZVOD <> "!Производитель отсутствует" And PROIZVOD <> "!Все" And PROIZVOD <> "" Then
                                ' Choosing "НИЛЕД" or "ВК" as PROIZVOD here also lists those rows
                                ' on this tab, because only the "!Все" branch excludes them.
                                If Первоначальная_База.DataGridView2.Item(10, i).Value = PROIZVOD And (Первоначальная_База.DataGridView2.Item(1, i).Value.ToLower.Contains(ToolStripTextBox1.Text.ToLower) = True Or Первоначальная_База.DataGridView2.Item(2, i).Value.ToLower.Contains(ToolStripTextBox1.Text.ToLower) = True Or ToolStripTextBox1.Text = "") Then
                                    If ToolStripComboBox1.Text = "" Then
                                        FILTRIZM(i)
                                    Else
                                        If Первоначальная_База.DataGridView2.Item(15, i).Value.Contains("-") = True Then
                                            Dim templist() As String
                                            templist = Первоначальная_База.DataGridView2.Item(15, i).Value.Split("-")
                                            If templist.Length = 2 Then
                                                If CDbl(templist(0)) <= CDbl(ToolStripComboBox1.Text) And CDbl(templist(1)) >= CDbl(ToolStripComboBox1.Text) Then
                                                    FILTRIZM(i)
                                                End If
                                            End If
                                        Else
                                            If Первоначальная_База.DataGridView2.Item(15, i).Value = ToolStripComboBox1.Text Then
                                                FILTRIZM(i)
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next
                Else
                    ' With a specific category chosen, the loop repeats the same subcategory and
                    ' manufacturer logic, but only for rows whose column 6 equals
                    ' ToolStripComboBox3.Text.
                    For i = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                        ' The category match is an exact comparison against the combo text, so
                        ' that text must equal the stored column 6 value.
                        If Первоначальная_База.DataGridView2.Item(6, i).Value = ToolStripComboBox3.Text Then
                            Dim vidj As Integer = 0
                            If ToolStripComboBox4.Text = "!Все подкатегории" Then
                                vidj = 1
                            Else
                                If Первоначальная_База.DataGridView2.Item(23, i).Value = ToolStripComboBox4.Text Then
                                    vidj = 1
                                End If
                            End If
                            If vidj = 1 Then
                                ' These three PROIZVOD branches mirror the ones in the
                                ' all-categories loop above and also exclude each other.
                                If PROIZVOD = "!Производитель отсутствует" Then
                                    If Первоначальная_База.DataGridView2.Item(10, i).Value = "" And (Первоначальная_База.DataGridView2.Item(1, i).Value.ToLower.Contains(ToolStripTextBox1.Text.ToLower) = True Or Первоначальная_База.DataGridView2.Item(2, i).Value.ToLower.Contains(ToolStripTextBox1.Text.ToLower) = True Or ToolStripTextBox1.Text = "") Then
                                        If ToolStripComboBox1.Text = "" Then
                                            FILTRIZM(i)
                                        Else
                                            If Первоначальная_База.DataGridView2.Item(15, i).Value.Contains("-") = True Then
                                                Dim templist() As String
                                                templist = Первоначальная_База.DataGridView2.Item(15, i).Value.Split("-")
                                                If templist.Length = 2 Then
                                                    If CDbl(templist(0)) <= CDbl(ToolStripComboBox1.Text) And CDbl(templist(1)) >= CDbl(ToolStripComboBox1.Text) Then
                                                        FILTRIZM(i)
                                                    End If
                                                End If
                                            Else
                                                If Первоначальная_База.DataGridView2.Item(15, i).Value = ToolStripComboBox1.Text Then
                                                    FILTRIZM(i)
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                                ' As above, "!Все" or empty lets through every manufacturer except
                                ' "НИЛЕД" and "ВК".
                                If PROIZVOD = "!Все" Or PROIZVOD = "" Then
                                    If Первоначальная_База.DataGridView2.Item(10, i).Value <> "НИЛЕД" And Первоначальная_База.DataGridView2.Item(10, i).Value <> "ВК" And (Первоначальная_База.DataGridView2.Item(1, i).Value.ToLower.Contains(ToolStripTextBox1.Text.ToLower) = True Or Первоначальная_База.DataGridView2.Item(2, i).Value.ToLower.Contains(ToolStripTextBox1.Text.ToLower) = True Or ToolStripTextBox1.Text = "") Then
                                        If ToolStripComboBox1.Text = "" Then
                                            FILTRIZM(i)
                                        Else
                                            If Первоначальная_База.DataGridView2.Item(15, i).Value.Contains("-") = True Then
                                                Dim templist() As String
                                                ' ToString before Split gives the same parts as the
                                                ' other branches, so "3-7" still yields "3" and "7".
                                                templist = Первоначальная_База.DataGridView2.Item(15, i).Value.ToString.Split("-")
                                                If templist.Length = 2 Then
                                                    If CDbl(templist(0)) <= CDbl(ToolStripComboBox1.Text) And CDbl(templist(1)) >= CDbl(ToolStripComboBox1.Text) Then
                                                        FILTRIZM(i)
                                                    End If
                                                End If
                                            Else
                                                If Первоначальная_База.DataGridView2.Item(15, i).Value = ToolStripComboBox1.Text Then
                                                    FILTRIZM(i)
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                                ' A named manufacturer must match column 10 exactly, as in the
                                ' all-categories loop.
                                If PROIZVOD <> "!Производитель отсутствует" And PROIZVOD <> "!Все" And PROIZVOD <> "" Then
                                    If Первоначальная_База.DataGridView2.Item(10, i).Value = PROIZVOD And (Первоначальная_База.DataGridView2.Item(1, i).Value.ToLower.Contains(ToolStripTextBox1.Text.ToLower) = True Or Первоначальная_База.DataGridView2.Item(2, i).Value.ToLower.Contains(ToolStripTextBox1.Text.ToLower) = True Or ToolStripTextBox1.Text = "") Then
                                        If ToolStripComboBox1.Text = "" Then
                                            FILTRIZM(i)
                                        Else
                                            If Первоначальная_База.DataGridView2.Item(15, i).Value.Contains("-") = True Then
                                                Dim templist() As String
                                                templist = Первоначальная_База.DataGridView2.Item(15, i).Value.Split("-")
                                                If templist.Length = 2 Then
                                                    If CDbl(templist(0)) <= CDbl(ToolStripComboBox1.Text) And CDbl(templist(1)) >= CDbl(ToolStripComboBox1.Text) Then
                                                        FILTRIZM(i)
                                                    End If
                                                End If
                                            Else
                                                If Первоначальная_База.DataGridView2.Item(15, i).Value = ToolStripComboBox1.Text Then
                                                    FILTRIZM(i)
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If

                    Next
                End If
                ' Unlike tabs 0 and 1, tab 2 sorts by display column 0. It is filled by FILTRIZM,
                ' whose column layout this sort relies on.
                DataGridView3.Sort(DataGridView3.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
                DataGridView3.CurrentCell = Nothing
                DataGridView3.ClearSelection()
                DataGridView3.Visible = True
            End If
            ' Tab 3 reads Первоначальная_База.DataGridView4 instead. It applies only the search
            ' filter, not manufacturer, category or value filters. Column 8 of each row marks
            ' whether the user edited or added the position.
            If TabControl1.SelectedIndex = 3 Then
                DataGridView4.Visible = False
                DataGridView4.RowCount = 0
                ' Rows copied here take source columns 1, 2 and 11 into display columns 0, 1 and
                ' 2. Display column 5 gets an icon when the row carries a flag.
                For i = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1
                    ' The search rule is the same as on the other tabs, case-insensitive on source
                    ' columns 1 and 2, and it passes every row when the box is empty.
                    If (Первоначальная_База.DataGridView4.Item(1, i).Value.ToLower.Contains(ToolStripTextBox1.Text.ToLower) = True Or Первоначальная_База.DataGridView4.Item(2, i).Value.ToLower.Contains(ToolStripTextBox1.Text.ToLower) = True Or ToolStripTextBox1.Text = "") Then
                        ' vidjik holds the flag for the current row: 0 for none, 1 for edited, 2
                        ' for added. It is reset for each row.
                        Dim vidjik As Integer = 0
                        ' The inner Try keeps a column 8 value that cannot be compared from ending
                        ' the whole filling. That row is then treated as unflagged, with vidjik
                        ' staying 0.
                        Try
                            ' A DBNull value is skipped before any string comparison, so an empty
                            ' database cell counts as unflagged.
                            If Первоначальная_База.DataGridView4.Item(8, i).Value IsNot System.DBNull.Value Then
                                If Первоначальная_База.DataGridView4.Item(8, i).Value <> "" Then
                                    ' Only the exact texts "1" and "2" set a flag. Any other
                                    ' content, for example "3", leaves vidjik at 0.
                                    If Первоначальная_База.DataGridView4.Item(8, i).Value = "1" Then
                                        vidjik = 1
                                    End If
                                    If Первоначальная_База.DataGridView4.Item(8, i).Value = "2" Then
                                        vidjik = 2
                                    End If
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                        ' When ToolStripMenuItem1 is checked, only flagged rows are added and
                        ' unflagged rows are dropped. When it is unchecked, every row that passes
                        ' the search is added and flagged ones get an icon.
                        If ToolStripMenuItem1.Checked = True Then
                            If vidjik = 1 Then
                                DataGridView4.Rows.Add()
                                DataGridView4.Item(0, DataGridView4.RowCount - 1).Value = Первоначальная_База.DataGridView4.Item(1, i).Value
                                DataGridView4.Item(1, DataGridView4.RowCount - 1).Value = Первоначальная_База.DataGridView4.Item(2, i).Value
                                DataGridView4.Item(2, DataGridView4.RowCount - 1).Value = Первоначальная_База.DataGridView4.Item(11, i).Value
                                ' The Неравно icon together with its tooltip marks a position
                                ' edited by the user (flag 1). The Плюс icon below marks a
                                ' position the user added (flag 2).
                                DataGridView4.Item(5, DataGridView4.RowCount - 1).Value = My.Resources.Неравно
                                DataGridView4.Item(5, DataGridView4.RowCount - 1).ToolTipText = "Позиция отредактирована пользователем!"
                            End If
                            If vidjik = 2 Then
                                DataGridView4.Rows.Add()
                                DataGridView4.Item(0, DataGridView4.RowCount - 1).Value = Первоначальная_База.DataGridView4.Item(1, i).Value
                                DataGridView4.Item(1, DataGridView4.RowCount - 1).Value = Первоначальная_База.DataGridView4.Item(2, i).Value
                                DataGridView4.Item(2, DataGridView4.RowCount - 1).Value = Первоначальная_База.DataGridView4.Item(11, i).Value
                                DataGridView4.Item(5, DataGridView4.RowCount - 1).Value = My.Resources.Плюс
                                DataGridView4.Item(5, DataGridView4.RowCount - 1).ToolTipText = "Позиция добавлена пользователем!"
                            End If
                        Else
                            ' In the unfiltered mode the row is added before the flag is checked,
                            ' so rows with vidjik 0 keep column 5 empty.
                            DataGridView4.Rows.Add()
                            DataGridView4.Item(0, DataGridView4.RowCount - 1).Value = Первоначальная_База.DataGridView4.Item(1, i).Value
                            DataGridView4.Item(1, DataGridView4.RowCount - 1).Value = Первоначальная_База.DataGridView4.Item(2, i).Value
                            DataGridView4.Item(2, DataGridView4.RowCount - 1).Value = Первоначальная_База.DataGridView4.Item(11, i).Value
                            ' The icon and tooltip are written to the row that was just added,
                            ' found as RowCount - 1.
                            If vidjik = 1 Then
                                DataGridView4.Item(5, DataGridView4.RowCount - 1).Value = My.Resources.Неравно
                                DataGridView4.Item(5, DataGridView4.RowCount - 1).ToolTipText = "Позиция отредактирована пользователем!"
                            End If
                            If vidjik = 2 Then
                                DataGridView4.Item(5, DataGridView4.RowCount - 1).Value = My.Resources.Плюс
                                DataGridView4.Item(5, DataGridView4.RowCount - 1).ToolTipText = "Позиция добавлена пользователем!"
                            End If
                        End If
                    End If
                Next
                ' Tab 3 sorts by display column 0, which holds source column 1.
                DataGridView4.Sort(DataGridView4.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
                DataGridView4.CurrentCell = Nothing
                DataGridView4.ClearSelection()
                DataGridView4.Visible = True
            End If
            ' The count runs once, after whichever tab was rebuilt. After an exception the
            ' grid is shown with the rows added so far, counted, and the user is told.
            KOLICHESTVO()
        Catch ex As Exception
            DGV.Visible = True
            KOLICHESTVO()
            ' The message includes ex.Message, so the cause is shown to the user, for example a
            ' value that CDbl could not convert. SystemModal keeps the box in front until it is
            ' dismissed.
            MsgBox("Не удалось отобрать позиции: " + ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try
    End Sub
End Class
