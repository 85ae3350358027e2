' Rebuilds the project submenus of a context menu each time it opens, using the grids on the
' Первоначальная_База form. Project names come from column 1 of DataGridView1, and a name is
' listed only when ComboBox1 already holds the same value. A first pass sorts projects by a marker
' in column 7, a type in column 3 and a country in column 6. Four later passes read the
' "^"-separated flags in DataGridView5 to list the projects that use a given cable type. Every
' pass reads the grids and ComboBox1 as they stand at the moment the menu opens.
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports System.ComponentModel
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' e.Cancel is never set, so the menu still opens when filling fails partway. Submenus filled
    ''' before the failure keep their items and the rest stay empty.
    ''' </summary>
    Private Sub ContextMenuStrip5_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip5.Opening
        Try
            ' All eighteen submenus are emptied first because the passes below only ever add
            ' items. Without this, every opening would stack another copy of each name.
            ToolStripMenuItem30.DropDown.Items.Clear()
            ToolStripMenuItem31.DropDown.Items.Clear()
            ToolStripMenuItem32.DropDown.Items.Clear()
            ToolStripMenuItem33.DropDown.Items.Clear()
            ToolStripMenuItem34.DropDown.Items.Clear()
            ToolStripMenuItem35.DropDown.Items.Clear()
            ToolStripMenuItem36.DropDown.Items.Clear()
            ToolStripMenuItem37.DropDown.Items.Clear()
            ToolStripMenuItem38.DropDown.Items.Clear()
            ToolStripMenuItem39.DropDown.Items.Clear()
            ToolStripMenuItem40.DropDown.Items.Clear()
            ToolStripMenuItem41.DropDown.Items.Clear()
            ToolStripMenuItem42.DropDown.Items.Clear()
            ToolStripMenuItem49.DropDown.Items.Clear()
            ToolStripMenuItem50.DropDown.Items.Clear()
            ToolStripMenuItem52.DropDown.Items.Clear()
            ToolStripMenuItem53.DropDown.Items.Clear()
            ToolStripMenuItem85.DropDown.Items.Clear()
            ' Each project row goes through every check independently. A row can appear in the
            ' НИЛЕД submenu, one type submenu and one country submenu at once. A row whose name is
            ' not in ComboBox1 is skipped by every check.
            For i = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                ' Only this exact marker in column 7 lists the row here. Any other value or an
                ' empty cell leaves the row out of this submenu.
                If Первоначальная_База.DataGridView1.Item(7, i).Value = "НИЛЕД" Then
                    If ComboBox1.Items.Contains(Первоначальная_База.DataGridView1.Item(1, i).Value) Then ToolStripMenuItem30.DropDown.Items.Add(Первоначальная_База.DataGridView1.Item(1, i).Value)
                End If
                ' Column 3 holds a single type per row, so each row matches at most one of these
                ' type checks. That includes the cable lighting check at the end of the loop.
                If Первоначальная_База.DataGridView1.Item(3, i).Value = "ВЛ 0,4кВ" Then
                    If ComboBox1.Items.Contains(Первоначальная_База.DataGridView1.Item(1, i).Value) Then ToolStripMenuItem31.DropDown.Items.Add(Первоначальная_База.DataGridView1.Item(1, i).Value)
                End If
                If Первоначальная_База.DataGridView1.Item(3, i).Value = "ВЛН 0,4кВ" Then
                    If ComboBox1.Items.Contains(Первоначальная_База.DataGridView1.Item(1, i).Value) Then ToolStripMenuItem32.DropDown.Items.Add(Первоначальная_База.DataGridView1.Item(1, i).Value)
                End If
                If Первоначальная_База.DataGridView1.Item(3, i).Value = "ВЛ 6-20кВ" Then
                    If ComboBox1.Items.Contains(Первоначальная_База.DataGridView1.Item(1, i).Value) Then ToolStripMenuItem33.DropDown.Items.Add(Первоначальная_База.DataGridView1.Item(1, i).Value)
                End If
                If Первоначальная_База.DataGridView1.Item(3, i).Value = "ВЛ 35кВ" Then
                    If ComboBox1.Items.Contains(Первоначальная_База.DataGridView1.Item(1, i).Value) Then ToolStripMenuItem34.DropDown.Items.Add(Первоначальная_База.DataGridView1.Item(1, i).Value)
                End If
                If Первоначальная_База.DataGridView1.Item(3, i).Value = "ВЛ 110кВ" Then
                    If ComboBox1.Items.Contains(Первоначальная_База.DataGridView1.Item(1, i).Value) Then ToolStripMenuItem35.DropDown.Items.Add(Первоначальная_База.DataGridView1.Item(1, i).Value)
                End If
                If Первоначальная_База.DataGridView1.Item(3, i).Value = "ВЛ 220кВ" Then
                    If ComboBox1.Items.Contains(Первоначальная_База.DataGridView1.Item(1, i).Value) Then ToolStripMenuItem36.DropDown.Items.Add(Первоначальная_База.DataGridView1.Item(1, i).Value)
                End If
                If Первоначальная_База.DataGridView1.Item(3, i).Value = "Совместная" Then
                    If ComboBox1.Items.Contains(Первоначальная_База.DataGridView1.Item(1, i).Value) Then ToolStripMenuItem37.DropDown.Items.Add(Первоначальная_База.DataGridView1.Item(1, i).Value)
                End If
                If Первоначальная_База.DataGridView1.Item(3, i).Value = "Освещение" Then
                    If ComboBox1.Items.Contains(Первоначальная_База.DataGridView1.Item(1, i).Value) Then ToolStripMenuItem38.DropDown.Items.Add(Первоначальная_База.DataGridView1.Item(1, i).Value)
                End If

                ' Column 6 holds the country, and only these four values have submenus. A row with
                ' any other country appears in none of them.
                If Первоначальная_База.DataGridView1.Item(6, i).Value = "Казахстан" Then
                    If ComboBox1.Items.Contains(Первоначальная_База.DataGridView1.Item(1, i).Value) Then ToolStripMenuItem49.DropDown.Items.Add(Первоначальная_База.DataGridView1.Item(1, i).Value)
                End If
                If Первоначальная_База.DataGridView1.Item(6, i).Value = "Монголия" Then
                    If ComboBox1.Items.Contains(Первоначальная_База.DataGridView1.Item(1, i).Value) Then ToolStripMenuItem50.DropDown.Items.Add(Первоначальная_База.DataGridView1.Item(1, i).Value)
                End If


                If Первоначальная_База.DataGridView1.Item(6, i).Value = "Беларусь" Then
                    If ComboBox1.Items.Contains(Первоначальная_База.DataGridView1.Item(1, i).Value) Then ToolStripMenuItem52.DropDown.Items.Add(Первоначальная_База.DataGridView1.Item(1, i).Value)
                End If
                If Первоначальная_База.DataGridView1.Item(6, i).Value = "Украина" Then
                    If ComboBox1.Items.Contains(Первоначальная_База.DataGridView1.Item(1, i).Value) Then ToolStripMenuItem53.DropDown.Items.Add(Первоначальная_База.DataGridView1.Item(1, i).Value)
                End If
                ' This check also reads column 3, so it belongs with the type group even though it
                ' sits after the country checks.
                If Первоначальная_База.DataGridView1.Item(3, i).Value = "Кабельное освещение" Then
                    If ComboBox1.Items.Contains(Первоначальная_База.DataGridView1.Item(1, i).Value) Then ToolStripMenuItem85.DropDown.Items.Add(Первоначальная_База.DataGridView1.Item(1, i).Value)
                End If
            Next

            ' Each cable pass pairs every project row i with every cable row v. A project is added
            ' at most once per pass, even when several cables of that type flag it.
            Try
                For i = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                    For v = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                        ' Cable rows with these cross-sections are skipped for every cable type.
                        ' Their flags never put a project into the TELREVAN-2, TELREVAN-3, TELREVAN-4 or АС
                        ' submenus.
                        If Первоначальная_База.DataGridView5.Item(2, v).Value <> "2х16" And Первоначальная_База.DataGridView5.Item(2, v).Value <> "2х25" And Первоначальная_База.DataGridView5.Item(2, v).Value <> "2х35" And Первоначальная_База.DataGridView5.Item(2, v).Value <> "4х16" And Первоначальная_База.DataGridView5.Item(2, v).Value <> "4х25" And Первоначальная_База.DataGridView5.Item(2, v).Value <> "4х35" Then
                            ' Column DISTANCE of a cable row holds one flag per project row,
                            ' joined by "^" in the same order as the rows of DataGridView1. For
                            ' "0^1^0", sect becomes {"0","1","0"}, and only project row 1 counts
                            ' as using that cable.
                            Dim sect() As String = Первоначальная_База.DataGridView5(DISTANCE, v).Value.ToString.Split("^")
                            ' When a flag string has fewer parts than DataGridView1 has rows,
                            ' sect(i) throws. For example, with three project rows and "0^1", it
                            ' throws at i = 2. The Catch then ends this whole pass: projects from
                            ' that row onward are missing from this submenu only, and the next
                            ' pass still runs.
                            If sect(i) = "1" Then
                                If Первоначальная_База.DataGridView5.Item(1, v).Value = "TELREVAN-2" Then
                                    If ComboBox1.Items.Contains(Первоначальная_База.DataGridView1.Item(1, i).Value) Then ToolStripMenuItem39.DropDown.Items.Add(Первоначальная_База.DataGridView1.Item(1, i).Value)
                                    ' This leaves only the cable loop; the project loop moves on
                                    ' to the next row. The exit happens after the type match even
                                    ' when ComboBox1 rejected the name, which changes nothing,
                                    ' because the same name would be rejected for every later
                                    ' cable row too.
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                Next
            Catch ex As Exception

            End Try

            ' Same scan as the TELREVAN-2 block, but for cable type TELREVAN-3. Only the type in column 1 of
            ' DataGridView5 and the target submenu differ.
            Try
                ' This pass starts again from project row 0 in its own Try. An index failure in
                ' the TELREVAN-2 pass therefore does not shorten this one.
                For i = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                    For v = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                        If Первоначальная_База.DataGridView5.Item(2, v).Value <> "2х16" And Первоначальная_База.DataGridView5.Item(2, v).Value <> "2х25" And Первоначальная_База.DataGridView5.Item(2, v).Value <> "2х35" And Первоначальная_База.DataGridView5.Item(2, v).Value <> "4х16" And Первоначальная_База.DataGridView5.Item(2, v).Value <> "4х25" And Первоначальная_База.DataGridView5.Item(2, v).Value <> "4х35" Then
                            Dim sect() As String = Первоначальная_База.DataGridView5(DISTANCE, v).Value.ToString.Split("^")
                            If sect(i) = "1" Then
                                If Первоначальная_База.DataGridView5.Item(1, v).Value = "TELREVAN-3" Then
                                    If ComboBox1.Items.Contains(Первоначальная_База.DataGridView1.Item(1, i).Value) Then ToolStripMenuItem40.DropDown.Items.Add(Первоначальная_База.DataGridView1.Item(1, i).Value)
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                Next
            Catch ex As Exception

            End Try


            ' Same scan for cable type TELREVAN-4.
            Try
                For i = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                    For v = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                        If Первоначальная_База.DataGridView5.Item(2, v).Value <> "2х16" And Первоначальная_База.DataGridView5.Item(2, v).Value <> "2х25" And Первоначальная_База.DataGridView5.Item(2, v).Value <> "2х35" And Первоначальная_База.DataGridView5.Item(2, v).Value <> "4х16" And Первоначальная_База.DataGridView5.Item(2, v).Value <> "4х25" And Первоначальная_База.DataGridView5.Item(2, v).Value <> "4х35" Then
                            Dim sect() As String = Первоначальная_База.DataGridView5(DISTANCE, v).Value.ToString.Split("^")
                            If sect(i) = "1" Then
                                If Первоначальная_База.DataGridView5.Item(1, v).Value = "TELREVAN-4" Then
                                    If ComboBox1.Items.Contains(Первоначальная_База.DataGridView1.Item(1, i).Value) Then ToolStripMenuItem41.DropDown.Items.Add(Первоначальная_База.DataGridView1.Item(1, i).Value)
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                Next
            Catch ex As Exception

            End Try


            ' Same scan for cable type АС, the last pass. Its errors are caught here as well, so
            ' the outer Catch only receives errors from the clearing and from the first pass.
            Try
                For i = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                    For v = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                        If Первоначальная_База.DataGridView5.Item(2, v).Value <> "2х16" And Первоначальная_База.DataGridView5.Item(2, v).Value <> "2х25" And Первоначальная_База.DataGridView5.Item(2, v).Value <> "2х35" And Первоначальная_База.DataGridView5.Item(2, v).Value <> "4х16" And Первоначальная_База.DataGridView5.Item(2, v).Value <> "4х25" And Первоначальная_База.DataGridView5.Item(2, v).Value <> "4х35" Then
                            Dim sect() As String = Первоначальная_База.DataGridView5(DISTANCE, v).Value.ToString.Split("^")
                            If sect(i) = "1" Then
                                If Первоначальная_База.DataGridView5.Item(1, v).Value = "АС" Then
                                    If ComboBox1.Items.Contains(Первоначальная_База.DataGridView1.Item(1, i).Value) Then ToolStripMenuItem42.DropDown.Items.Add(Первоначальная_База.DataGridView1.Item(1, i).Value)
                                    ' As in the other passes, this stops at the first АС cable row
                                    ' that flags the project, which keeps each name to a single
                                    ' entry in this submenu.
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                Next
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub

End Class
