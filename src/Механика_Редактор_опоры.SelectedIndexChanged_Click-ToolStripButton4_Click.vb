' Loads one pole of the profile grid in Механика.DataGridView1P into this editor form and lets the
' user step between poles. Choosing an entry in ToolStripComboBox1 runs
' SelectedIndexChanged_Click. That handler clears the form, maps the entry to a pole column and
' fills the combo and text boxes from that column. It checks those values against
' Первоначальная_База.DataGridView3 and colours a label red where a value is not listed there. It
' then unpacks the "^"/"*"-packed strings stored in cell Tags into DataGridView50, DataGridView51
' and DataGridView51R. ToolStripButton3 and ToolStripButton4 only move the selected index, so
' every step reloads the form through the same handler, and the MOZNO flag makes a call that
' arrives during a load do nothing.
Partial Public Class Механика_Редактор_опоры
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the pole's row 2 value; that value also picks which reference-table rows feed
    ''' ComboBox2.
    ''' </summary>
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Lists reference-table column 1 values that fit the span's wire count, and shows the pole's
    ''' row 3 value.
    ''' </summary>
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Lists the "^"-separated options of the matching reference row, and shows the pole's row 14
    ''' value.
    ''' </summary>
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Holds the pole's row 6 value, which is checked against the value derived from the reference
    ''' table.
    ''' </summary>
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' Holds the header of the next pole column, two columns on; stays empty at the last pole.
    ''' </summary>
    Friend WithEvents TextBox2P As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Holds the header text of the current pole's column.
    ''' </summary>
    Friend WithEvents TextBox1P As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripComboBox1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Reset to "Пересечение №1" on each load, then overwritten by field 0 of each crossing record
    ''' read from the Tag.
    ''' </summary>
    Friend WithEvents TextBox45 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Every stage sits in its own Try with an empty Catch, so a missing column or null cell stops
    ''' only the stage it occurs in and leaves that stage's controls partly filled.
    ''' </summary>
    Private Sub SelectedIndexChanged_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        Try
            ' MOZNO is set to 1 before any control is touched, so a call arriving meanwhile skips
            ' the load.
            If Me.MOZNO = 0 Then
                Me.MOZNO = 1
                Try
                    ' Clearing first means any control not refilled below shows empty rather than
                    ' the previous pole's data.
                    ComboBox1.Text = Nothing
                    ComboBox2.Text = Nothing
                    ComboBox3.Text = Nothing
                    ComboBox4.Text = Nothing
                    ComboBox2.Items.Clear()
                    ComboBox4.Items.Clear()
                    TextBox1.Text = ""
                    TextBox2.Text = ""
                    TextBox1P.Text = ""
                    TextBox2P.Text = ""
                    Label7.Text = ""
                    DataGridView50.RowCount = 0
                    DataGridView51.RowCount = 0
                    TextBox45.Text = "Пересечение №1"
                    DataGridView51R.RowCount = 0
                    ComboBox6.Text = Nothing
                Catch ex As Exception
                End Try
                Dim i As Integer
                ' Pole columns sit at odd indices with span columns between them, so entry 0 maps
                ' to column 1, entry 2 to column 5, and i+1 is the span to the right.
                i = ToolStripComboBox1.SelectedIndex * 2 + 1
                Механика.stolbec = i
                ' The wires of the span after the pole, or before it at the last pole, as the profile editor reads them.
                Dim sp As Integer = If(i + 1 < Механика.DataGridView1P.ColumnCount, i + 1, i - 1)
                ' A value not yet listed is added so it can be shown, and Label1 turns red;
                ' otherwise the label takes the colour chosen by Первоначальная.STILLEPRPO (0, 1
                ' or 2).
                If ComboBox1.Items.Contains(Механика.DataGridView1P.Item(i, 2).Value) = False Then
                    ComboBox1.Items.Add(Механика.DataGridView1P.Item(i, 2).Value)
                    ComboBox1.Text = Механика.DataGridView1P.Item(i, 2).Value
                    Label1.BackColor = Color.Red
                Else
                    ComboBox1.Text = Механика.DataGridView1P.Item(i, 2).Value
                    If Первоначальная.STILLEPRPO = 0 Then
                        Label1.BackColor = Color.DarkGreen
                    End If
                    If Первоначальная.STILLEPRPO = 1 Then
                        Label1.BackColor = Color.FromArgb(64, 64, 64)
                    End If
                    If Первоначальная.STILLEPRPO = 2 Then
                        Label1.BackColor = Color.Maroon
                    End If
                End If
                Try
                    Dim DBXOD As String
                    ' DBXOD is a String, so the 0 is stored as text.
                    DBXOD = 0
                    Dim OTXD As Integer = 0
                    ' OTXD counts the characters of the span's row 7 text before any "+", ignoring
                    ' spaces and commas; "1, 2, 3+4" leaves "123", so OTXD is 3.
                    If Механика.DataGridView1P.Item(sp, 7).Value.ToString.Contains("+") Then
                        OTXD = Механика.DataGridView1P.Item(sp, 7).Value.ToString.Substring(0, Механика.DataGridView1P.Item(sp, 7).Value.ToString.IndexOf("+")).Replace(" ", "").Replace(",", "").Length
                    Else
                        OTXD = Механика.DataGridView1P.Item(sp, 7).Value.ToString.Replace(" ", "").Replace(",", "").Length
                    End If

                    ' A reference row qualifies when column 11 equals the pole's row 2 value and
                    ' column 3 matches OTXD as text.
                    For y As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                        If Первоначальная_База.DataGridView3.Item(11, y).Value = Механика.DataGridView1P.Item(i, 2).Value Then
                            If Convert.ToString(Первоначальная_База.DataGridView3.Item(3, y).Value).Contains("+") = True Then
                                Dim parts2() As String = Первоначальная_База.DataGridView3.Item(3, y).Value.Split("+")
                                ' Only the part of column 3 before the first "+" is compared with
                                ' OTXD.
                                If parts2(0) = CStr(OTXD) Then
                                    ComboBox2.Items.Add(Первоначальная_База.DataGridView3.Item(1, y).Value)
                                    ' For the row whose column 1 equals the pole's row 3 value,
                                    ' column 4 gives the ComboBox4 options with "*" shown as a
                                    ' space, and column 6 gives the matching values.
                                    If Механика.DataGridView1P.Item(i, 3).Value = Первоначальная_База.DataGridView3.Item(1, y).Value Then
                                        Dim parts As String() = Convert.ToString(Первоначальная_База.DataGridView3.Item(4, y).Value).Split("^")
                                        Dim partsyes As String() = Convert.ToString(Первоначальная_База.DataGridView3.Item(6, y).Value).Split("^")
                                        Dim i1 As Integer
                                        For i1 = 0 To parts.Length - 1
                                            ComboBox4.Items.Add(parts(i1).Replace("*", " "))
                                            If parts(i1).Replace("*", " ") = Механика.DataGridView1P.Item(i, 14).Value AndAlso i1 < partsyes.Length AndAlso partsyes(i1) <> "" Then
                                                ' Column 6 is a "^" list read at the same positions
                                                ' as column 4; a missing or empty entry is skipped.
                                                ' Values are divided by 1000, so "1500" gives 1.5.
                                                ' When nothing matches, DBXOD stays "0".
                                                DBXOD = partsyes(i1) / 1000
                                            End If
                                        Next i1
                                    End If
                                End If
                            Else
                                ' Without a "+", the whole of column 3 must equal OTXD.
                                If Convert.ToString(Первоначальная_База.DataGridView3.Item(3, y).Value) = CStr(OTXD) Then
                                    ComboBox2.Items.Add(Первоначальная_База.DataGridView3.Item(1, y).Value)
                                    If Механика.DataGridView1P.Item(i, 3).Value = Первоначальная_База.DataGridView3.Item(1, y).Value Then
                                        Dim parts As String() = Convert.ToString(Первоначальная_База.DataGridView3.Item(4, y).Value).Split("^")
                                        Dim partsyes As String() = Convert.ToString(Первоначальная_База.DataGridView3.Item(6, y).Value).Split("^")
                                        Dim i1 As Integer
                                        For i1 = 0 To parts.Length - 1
                                            ComboBox4.Items.Add(parts(i1).Replace("*", " "))
                                            If parts(i1).Replace("*", " ") = Механика.DataGridView1P.Item(i, 14).Value AndAlso i1 < partsyes.Length AndAlso partsyes(i1) <> "" Then
                                                DBXOD = partsyes(i1) / 1000
                                            End If
                                        Next i1
                                    End If
                                End If
                            End If
                        End If
                    Next
                    ' The same listed-or-red rule as for Label1, applied to the row 3 value and
                    ' Label2.
                    If ComboBox2.Items.Contains(Механика.DataGridView1P.Item(i, 3).Value) = False Then
                        ComboBox2.Items.Add(Механика.DataGridView1P.Item(i, 3).Value)
                        ComboBox2.Text = Механика.DataGridView1P.Item(i, 3).Value
                        Label2.BackColor = Color.Red
                    Else
                        ComboBox2.Text = Механика.DataGridView1P.Item(i, 3).Value
                        If Первоначальная.STILLEPRPO = 0 Then
                            Label2.BackColor = Color.DarkGreen
                        End If
                        If Первоначальная.STILLEPRPO = 1 Then
                            Label2.BackColor = Color.FromArgb(64, 64, 64)
                        End If
                        If Первоначальная.STILLEPRPO = 2 Then
                            Label2.BackColor = Color.Maroon
                        End If
                    End If
                    ' The same rule again for the row 14 value and Label4.
                    If ComboBox4.Items.Contains(Механика.DataGridView1P.Item(i, 14).Value) = False Then
                        ComboBox4.Items.Add(Механика.DataGridView1P.Item(i, 14).Value)
                        ComboBox4.Text = Механика.DataGridView1P.Item(i, 14).Value
                        Label4.BackColor = Color.Red
                    Else
                        ComboBox4.Text = Механика.DataGridView1P.Item(i, 14).Value
                        If Первоначальная.STILLEPRPO = 0 Then
                            Label4.BackColor = Color.DarkGreen
                        End If
                        If Первоначальная.STILLEPRPO = 1 Then
                            Label4.BackColor = Color.FromArgb(64, 64, 64)
                        End If
                        If Первоначальная.STILLEPRPO = 2 Then
                            Label4.BackColor = Color.Maroon
                        End If
                    End If
                    TextBox1.Text = Механика.DataGridView1P.Item(i, 6).Value
                    ' Label5 turns red when the pole's row 6 value differs from DBXOD.
                    If Механика.DataGridView1P.Item(i, 6).Value <> DBXOD Then
                        Label5.BackColor = Color.Red
                    Else
                        If Первоначальная.STILLEPRPO = 0 Then
                            Label5.BackColor = Color.DarkGreen
                        End If
                        If Первоначальная.STILLEPRPO = 1 Then
                            Label5.BackColor = Color.FromArgb(64, 64, 64)
                        End If
                        If Первоначальная.STILLEPRPO = 2 Then
                            Label5.BackColor = Color.Maroon
                        End If
                    End If
                Catch
                End Try
                ' Row 4 holding "А" marks an anchor pole; any other value, empty included, shows
                ' the intermediate type.
                If Механика.DataGridView1P.Item(i, 4).Value = "А" Then
                    ComboBox3.Text = "Анкерная"
                Else
                    ComboBox3.Text = "Промежуточная"
                End If
                TextBox2.Text = Механика.DataGridView1P.Item(i, 12).Value
                Try
                    TextBox1P.Text = Механика.DataGridView1P.Columns.Item(i).HeaderText
                    ' Runs only when a pole column exists two to the right; with 5 columns and i =
                    ' 3, 4 >= 5 fails, so TextBox2P and Label7 stay empty.
                    If Механика.DataGridView1P.ColumnCount - 1 >= i + 2 Then
                        TextBox2P.Text = Механика.DataGridView1P.Columns.Item(i + 2).HeaderText
                        ' The span length comes from row 8 of the span column i+1 between the two
                        ' poles.
                        Label7.Text = "L =" + Механика.DataGridView1P.Item(i + 1, 8).Value + " м"
                    End If
                Catch
                End Try
                Try
                    Механика.DataGridView81.RowCount = 0
                    ' DataGridView81 is rebuilt from the DataGridView8P wire rows whose number v+1
                    ' appears as text in the span's row 7; it then supplies the choice lists
                    ' below.
                    For v As Integer = 0 To Механика.DataGridView8P.RowCount - 1
                        If Механика.DataGridView1P.Item(sp, 7).Value.ToString.Contains(v + 1) = True Then
                            Механика.DataGridView81.Rows.Add()
                            Механика.DataGridView81.Item(1, Механика.DataGridView81.RowCount - 1).Value = Механика.DataGridView8P.Item(1, v).Value
                            Механика.DataGridView81.Item(4, Механика.DataGridView81.RowCount - 1).Value = Механика.DataGridView8P.Item(4, v).Value
                        End If
                    Next
                    ' The row 5 Tag holds two halves split by "^", the first for DataGridView50
                    ' and the second for DataGridView51; any other count of halves is ignored.
                    If Механика.DataGridView1P.Item(i, 5).Tag <> "" Then
                        Dim parts As String() = Механика.DataGridView1P.Item(i, 5).Tag.Split("^")
                        If parts.Length = 2 Then
                            If parts(0) <> "" Then
                                Dim partsics As String() = parts(0).Split("*")
                                ' Each grid row takes four "*"-separated fields, so 8 fields give
                                ' chash = 1 and fill rows 0 and 1.
                                Dim chash = partsics.Length / 4 - 1
                                For i1 As Integer = 0 To chash
                                    If i1 = 0 Then
                                        ' Row 0 is added new and later rows come from AddCopy(0);
                                        ' the choice list is filled only on row 0's cell.
                                        DataGridView50.Rows.Add()
                                    Else
                                        DataGridView50.Rows.AddCopy(0)
                                    End If
                                    DataGridView50.Item(0, i1).Value = partsics(i1 * 4)
                                    DataGridView50.Item(1, i1).Value = partsics(i1 * 4 + 1)
                                    DataGridView50.Item(2, i1).Value = partsics(i1 * 4 + 2)
                                    Dim X As DataGridViewComboBoxCell = DataGridView50.Item(3, i1)
                                    If i1 = 0 Then
                                        For j As Integer = 0 To Механика.DataGridView81.RowCount - 1
                                            X.Items.Add(Механика.DataGridView81.Item(1, j).Value + " - №" + Механика.DataGridView81.Item(4, j).Value)
                                        Next
                                    End If
                                    ' The fourth field is a 1-based position in the DataGridView81
                                    ' list, so "3" selects X.Items(2); an empty field leaves the
                                    ' cell unset.
                                    If partsics(i1 * 4 + 3) <> "" Then
                                        DataGridView50.Item(3, i1).Value = X.Items(CInt(partsics(i1 * 4 + 3)) - 1)
                                    End If
                                Next
                            End If
                            ' The second half uses the same four-field layout, but its choice cell
                            ' is column 0 and the other fields go to columns 1 to 3.
                            If parts(1) <> "" Then
                                Dim partsics As String() = parts(1).Split("*")
                                Dim chash = partsics.Length / 4 - 1
                                For i1 As Integer = 0 To chash
                                    If i1 = 0 Then
                                        DataGridView51.Rows.Add()
                                    Else
                                        DataGridView51.Rows.AddCopy(0)
                                    End If
                                    DataGridView51.Item(1, i1).Value = partsics(i1 * 4)
                                    DataGridView51.Item(2, i1).Value = partsics(i1 * 4 + 1)
                                    DataGridView51.Item(3, i1).Value = partsics(i1 * 4 + 2)
                                    Dim X As DataGridViewComboBoxCell = DataGridView51.Item(0, i1)
                                    If i1 = 0 Then
                                        For j As Integer = 0 To Механика.DataGridView81.RowCount - 1
                                            X.Items.Add(Механика.DataGridView81.Item(1, j).Value + " - №" + Механика.DataGridView81.Item(4, j).Value)
                                        Next
                                    End If
                                    If partsics(i1 * 4 + 3) <> "" Then
                                        DataGridView51.Item(0, i1).Value = X.Items(CInt(partsics(i1 * 4 + 3)) - 1)
                                    End If
                                Next
                            End If


                            ' Clearing the current cell and selection leaves no row highlighted
                            ' after loading.
                            DataGridView50.CurrentCell = Nothing
                            DataGridView50.ClearSelection()
                            DataGridView51.CurrentCell = Nothing
                            DataGridView51.ClearSelection()
                        End If
                    End If
                Catch
                End Try

                Try
                    ' The row 13 Tag holds crossing records separated by "^"; the Tag is skipped
                    ' when it is "0" or empty.
                    If (Механика.DataGridView1P.Item(i, 13).Tag <> "0") And (Механика.DataGridView1P.Item(i, 13).Tag <> "") Then
                        Dim parts As String() = Механика.DataGridView1P.Item(i, 13).Tag.ToString.Split("^")
                        For j As Integer = 0 To parts.Length - 1
                            Dim partalka() As String = parts(j).Split("*")
                            ' An 8-field record leaves columns 1 and 2 unset and derives the
                            ' column 8 code from the name in field 1; any other record carries all
                            ' columns plus its own code in field 10.
                            If partalka.Length = 8 Then
                                DataGridView51R.Rows.Add()
                                ' Each record overwrites TextBox45, so the box ends with field 0
                                ' of the last record.
                                TextBox45.Text = partalka(0)
                                DataGridView51R.Item(0, DataGridView51R.RowCount - 1).Value = partalka(1)
                                DataGridView51R.Item(3, DataGridView51R.RowCount - 1).Value = partalka(2)
                                DataGridView51R.Item(4, DataGridView51R.RowCount - 1).Value = partalka(3)
                                DataGridView51R.Item(5, DataGridView51R.RowCount - 1).Value = partalka(4)
                                DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = partalka(5)
                                DataGridView51R.Item(7, DataGridView51R.RowCount - 1).Value = partalka(6)

                                DataGridView51R.Item(9, DataGridView51R.RowCount - 1).Value = partalka(7)

                                ' "Автодорога" gives code "0", "Водное препятствие" gives "2", and
                                ' any other name gives "3" with column 5 made read-only.
                                If partalka(1) = "Автодорога" Then DataGridView51R.Item(8, DataGridView51R.RowCount - 1).Value = "0"
                                If partalka(1) = "Водное препятствие" Then DataGridView51R.Item(8, DataGridView51R.RowCount - 1).Value = "2"
                                If ((partalka(1) <> "Автодорога") And (partalka(1) <> "Водное препятствие")) Then
                                    DataGridView51R.Item(8, DataGridView51R.RowCount - 1).Value = "3"
                                    DataGridView51R.Item(5, DataGridView51R.RowCount - 1).ReadOnly = True
                                End If
                            Else
                                ' This form reads fields up to index 10, so a record with fewer
                                ' fields throws here and the Catch ends loading of the remaining
                                ' records.
                                DataGridView51R.Rows.Add()
                                TextBox45.Text = partalka(0)
                                DataGridView51R.Item(0, DataGridView51R.RowCount - 1).Value = partalka(1)
                                DataGridView51R.Item(1, DataGridView51R.RowCount - 1).Value = partalka(2)
                                DataGridView51R.Item(2, DataGridView51R.RowCount - 1).Value = partalka(3)
                                DataGridView51R.Item(3, DataGridView51R.RowCount - 1).Value = partalka(4)
                                DataGridView51R.Item(4, DataGridView51R.RowCount - 1).Value = partalka(5)
                                DataGridView51R.Item(5, DataGridView51R.RowCount - 1).Value = partalka(6)
                                DataGridView51R.Item(6, DataGridView51R.RowCount - 1).Value = partalka(7)

                                DataGridView51R.Item(7, DataGridView51R.RowCount - 1).Value = partalka(8)
                                DataGridView51R.Item(9, DataGridView51R.RowCount - 1).Value = partalka(9)
                                DataGridView51R.Item(8, DataGridView51R.RowCount - 1).Value = partalka(10)

                                ' Codes "3", "4" and "5" make column 5 read-only.
                                If partalka(10) = "3" Or partalka(10) = "4" Or partalka(10) = "5" Then
                                    DataGridView51R.Item(5, DataGridView51R.RowCount - 1).ReadOnly = True
                                End If
                            End If
                        Next
                    End If
                    ' Same deselection as for the other two grids.
                    DataGridView51R.CurrentCell = Nothing
                    DataGridView51R.ClearSelection()
                Catch
                End Try
            End If
        Catch
        End Try
        ' MOZNO is reset after every run, so the next selection change loads again.
        Me.MOZNO = 0
    End Sub

    ''' <summary>
    ''' Steps to the previous pole; assigning SelectedIndex raises SelectedIndexChanged, which
    ''' reloads the form, and at entry 0 nothing changes.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Try
            If ToolStripComboBox1.SelectedIndex <> 0 Then
                ToolStripComboBox1.SelectedIndex = ToolStripComboBox1.SelectedIndex - 1
            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Steps to the next pole the same way; at the last entry nothing changes, and with no
    ''' selection (-1) it moves to the first entry.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        Try
            If ToolStripComboBox1.SelectedIndex < ToolStripComboBox1.Items.Count - 1 Then
                ToolStripComboBox1.SelectedIndex = ToolStripComboBox1.SelectedIndex + 1
            End If
        Catch
        End Try

    End Sub

End Class
