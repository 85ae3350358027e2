' Filters the rows of DataGridView1 from a set of combo boxes and an optional numeric range, then
' refreshes the related toolbar and grid state. ComboBox1 is the primary selector. Its handler
' raises the koff flag, resets the other filters to "!Все", re-filters on column 4, re-sorts
' through SORTIROV/SORTIROVKOR and rebuilds the line list in ToolStripComboBox1. ComboBox2 to
' ComboBox5 share one body that re-applies all five column filters plus the SORTNOM range check,
' and it does nothing while koff is 1. SORTNOM and MINMAS turn text with several digit runs into
' one Double with the same weights, so row values and the lower bound compare on one scale.
Imports System.Text.RegularExpressions

Partial Public Class Редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Controls the filter handlers read and write; WithEvents is what lets Handles clauses bind to
    ''' their events.
    ''' </summary>
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripButton20 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ContextMenuStrip11 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripComboBox1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSplitButton5 As System.Windows.Forms.ToolStripSplitButton

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' With koff at 1 the ComboBox2–5 handlers return at once. Setting their Text below can
        ' raise SelectedIndexChanged, and this keeps those resets from each running a filter pass.
        koff = 1
        Try
            ComboBox2.Text = "!Все"
            ComboBox3.Text = "!Все"
            ComboBox4.Text = "!Все"
            ComboBox5.Text = "!Все"
            ' Unchecking CheckBox1 turns the SORTNOM range filter off, and the range text in
            ' TextBox1/TextBox2 is cleared with it.
            CheckBox1.Checked = False
            TextBox1.Text = ""
            TextBox2.Text = ""
            GroupBox2.Visible = False
            ' With no primary selection the range check cannot be switched on.
            If ComboBox1.Text = "!Все" Then
                CheckBox1.Enabled = False
            Else
                CheckBox1.Enabled = True
            End If
            Dim i, k As Integer
            ' Every row is shown first because the loop below only hides rows; a row hidden by an
            ' earlier choice would otherwise stay hidden.
            For k = 0 To DataGridView1.Rows.Count - 1
                DataGridView1.Rows(k).Visible = True
            Next
            For i = 0 To DataGridView1.Rows.Count - 1
                ' Column 4 must equal the choice exactly, and "!Все" turns the test off. An
                ' exception here ends the loop, but the later Try blocks and calls still run.
                If DataGridView1.Item(4, i).Value <> ComboBox1.Text And ComboBox1.Text <> "!Все" Then
                    DataGridView1.Rows(i).Visible = False
                End If
            Next
        Catch ex As Exception
        End Try
        Try
            ' Columns 30 to 37 get ContextMenuStrip11 unless "!Все" is chosen while ComboBox1
            ' holds other than exactly two items; with two items the menu stays even for "!Все".
            If ComboBox1.Text = "!Все" And ComboBox1.Items.Count <> 2 Then
                ToolStripComboBox1.Visible = False
                DataGridView1.Columns(30).ContextMenuStrip = Nothing
                DataGridView1.Columns(31).ContextMenuStrip = Nothing
                DataGridView1.Columns(32).ContextMenuStrip = Nothing
                DataGridView1.Columns(33).ContextMenuStrip = Nothing
                DataGridView1.Columns(34).ContextMenuStrip = Nothing
                DataGridView1.Columns(35).ContextMenuStrip = Nothing
                DataGridView1.Columns(36).ContextMenuStrip = Nothing
                DataGridView1.Columns(37).ContextMenuStrip = Nothing
            Else
                DataGridView1.Columns(30).ContextMenuStrip = ContextMenuStrip11
                DataGridView1.Columns(31).ContextMenuStrip = ContextMenuStrip11
                DataGridView1.Columns(32).ContextMenuStrip = ContextMenuStrip11
                DataGridView1.Columns(33).ContextMenuStrip = ContextMenuStrip11
                DataGridView1.Columns(34).ContextMenuStrip = ContextMenuStrip11
                DataGridView1.Columns(35).ContextMenuStrip = ContextMenuStrip11
                DataGridView1.Columns(36).ContextMenuStrip = ContextMenuStrip11
                DataGridView1.Columns(37).ContextMenuStrip = ContextMenuStrip11
            End If
        Catch ex As Exception
        End Try
        ' SORTIROV runs for every choice, SORTIROVKOR only for a concrete one.
        Call SORTIROV()
        If ComboBox1.Text <> "!Все" Then
            Call SORTIROVKOR()
            Try
                If ToolStripSplitButton5.Visible = True Then
                    If ComboBox1.Text = "!Все" And ComboBox1.Items.Count <> 2 Then
                        ToolStripComboBox1.Visible = False
                    Else
                        ' The line list is rebuilt only while ToolStripButton20 has one of these
                        ' three back colours; otherwise the combo is hidden.
                        If ToolStripButton20.BackColor = Color.FromArgb(192, 255, 192) Or ToolStripButton20.BackColor = Color.FromArgb(224, 224, 224) Or ToolStripButton20.BackColor = Color.Red Then
                            ToolStripComboBox1.Visible = True
                            ToolStripComboBox1.Items.Clear()
                            Dim maxl As Integer = 0
                            ' maxl ends as the largest number of ';'-separated parts in column 9
                            ' among visible rows whose column 1 is True. Example: values "a;b;c"
                            ' and "a" give maxl 3, so the items are "Все", "Линия №1", "Линия №2",
                            ' "Линия №3".
                            For ij = 0 To DataGridView1.Rows.Count - 1
                                If DataGridView1.Rows(ij).Visible = True And DataGridView1.Item(1, ij).Value = True Then
                                    Dim dlin() As String = DataGridView1.Item(9, ij).Value.ToString.Split(";"c)
                                    If dlin.Length > maxl Then maxl = dlin.Length
                                End If
                            Next
                            If maxl > 0 Then
                                ToolStripComboBox1.Items.Add("Все")
                                For ij = 1 To maxl
                                    ToolStripComboBox1.Items.Add("Линия №" & ij)
                                Next
                            End If
                            ' When no row qualifies the list is empty, so this throws; the catch
                            ' then leaves the combo visible but empty. Otherwise "Все" becomes
                            ' selected.
                            ToolStripComboBox1.SelectedIndex = 0
                        Else
                            ToolStripComboBox1.Visible = False
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try
        End If
        Try
            ' Setting CurrentCell on the first visible row scrolls the grid to it. Clearing it and
            ' the selection afterwards leaves the view there with nothing highlighted.
            For i2 = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1.Rows(i2).Visible = True Then
                    DataGridView1.CurrentCell = DataGridView1.Item(3, i2)
                    Exit For
                End If
            Next
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
        Catch ex As Exception
        End Try
        Call DLINA()
        ' koff returns to 0 only when the calls above return normally, since SORTIROV, SORTIROVKOR
        ' and DLINA run outside any Try.
        koff = 0
    End Sub
    ''' <summary>
    ''' Rebuilds visibility from scratch on each ComboBox2 change. The ComboBox3, ComboBox4 and
    ''' ComboBox5 handlers run the same body, so a change to the rules must be made in all four.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        If koff = 0 Then
            Try
                Dim i, k As Integer
                For k = 0 To DataGridView1.Rows.Count - 1
                    DataGridView1.Rows(k).Visible = True
                Next
                ' Each test can only hide a row. A row stays visible only if columns 4, 5, 7 and 8
                ' equal ComboBox1, 2, 4 and 5 and column 9 contains ComboBox3's text as a
                ' substring; "!Все" skips the matching test.
                For i = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1.Item(4, i).Value <> ComboBox1.Text And ComboBox1.Text <> "!Все" Then
                        DataGridView1.Rows(i).Visible = False
                    End If
                    If DataGridView1.Item(5, i).Value <> ComboBox2.Text And ComboBox2.Text <> "!Все" Then
                        DataGridView1.Rows(i).Visible = False
                    End If
                    If DataGridView1.Item(7, i).Value <> ComboBox4.Text And ComboBox4.Text <> "!Все" Then
                        DataGridView1.Rows(i).Visible = False
                    End If
                    If DataGridView1.Item(8, i).Value <> ComboBox5.Text And ComboBox5.Text <> "!Все" Then
                        DataGridView1.Rows(i).Visible = False
                    End If
                    ' A Nothing in column 9 makes ToString throw, and the outer catch then ends
                    ' the loop early with DLINA skipped.
                    If Not DataGridView1.Item(9, i).Value.ToString.Contains(ComboBox3.Text) And ComboBox3.Text <> "!Все" Then
                        DataGridView1.Rows(i).Visible = False
                    End If
                    Try
                        ' SORTNOM runs after the column tests so it can only narrow them further;
                        ' its own catch keeps one bad row from stopping the loop.
                        Call SORTNOM(i)
                    Catch ex As Exception
                    End Try
                Next
                Call DLINA()
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Same filter pass as the ComboBox2 handler, run when ComboBox3 changes.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged
        If koff = 0 Then
            Try
                Dim i, k As Integer
                For k = 0 To DataGridView1.Rows.Count - 1
                    DataGridView1.Rows(k).Visible = True
                Next
                For i = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1.Item(4, i).Value <> ComboBox1.Text And ComboBox1.Text <> "!Все" Then
                        DataGridView1.Rows(i).Visible = False
                    End If
                    If DataGridView1.Item(5, i).Value <> ComboBox2.Text And ComboBox2.Text <> "!Все" Then
                        DataGridView1.Rows(i).Visible = False
                    End If
                    If DataGridView1.Item(7, i).Value <> ComboBox4.Text And ComboBox4.Text <> "!Все" Then
                        DataGridView1.Rows(i).Visible = False
                    End If
                    If DataGridView1.Item(8, i).Value <> ComboBox5.Text And ComboBox5.Text <> "!Все" Then
                        DataGridView1.Rows(i).Visible = False
                    End If
                    If Not DataGridView1.Item(9, i).Value.ToString.Contains(ComboBox3.Text) And ComboBox3.Text <> "!Все" Then
                        DataGridView1.Rows(i).Visible = False
                    End If
                    Try
                        Call SORTNOM(i)
                    Catch ex As Exception
                    End Try
                Next
                Call DLINA()
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Same filter pass as the ComboBox2 handler, run when ComboBox4 changes.
    ''' </summary>
    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4.SelectedIndexChanged
        If koff = 0 Then
            Try
                Dim i, k As Integer
                For k = 0 To DataGridView1.Rows.Count - 1
                    DataGridView1.Rows(k).Visible = True
                Next
                For i = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1.Item(4, i).Value <> ComboBox1.Text And ComboBox1.Text <> "!Все" Then
                        DataGridView1.Rows(i).Visible = False
                    End If
                    If DataGridView1.Item(5, i).Value <> ComboBox2.Text And ComboBox2.Text <> "!Все" Then
                        DataGridView1.Rows(i).Visible = False
                    End If
                    If DataGridView1.Item(7, i).Value <> ComboBox4.Text And ComboBox4.Text <> "!Все" Then
                        DataGridView1.Rows(i).Visible = False
                    End If
                    If DataGridView1.Item(8, i).Value <> ComboBox5.Text And ComboBox5.Text <> "!Все" Then
                        DataGridView1.Rows(i).Visible = False
                    End If
                    If Not DataGridView1.Item(9, i).Value.ToString.Contains(ComboBox3.Text) And ComboBox3.Text <> "!Все" Then
                        DataGridView1.Rows(i).Visible = False
                    End If
                    Try
                        Call SORTNOM(i)
                    Catch ex As Exception
                    End Try
                Next
                Call DLINA()
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Same filter pass as the ComboBox2 handler, run when ComboBox5 changes.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
        If koff = 0 Then
            Try
                Dim i, k As Integer
                For k = 0 To DataGridView1.Rows.Count - 1
                    DataGridView1.Rows(k).Visible = True
                Next
                For i = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1.Item(4, i).Value <> ComboBox1.Text And ComboBox1.Text <> "!Все" Then
                        DataGridView1.Rows(i).Visible = False
                    End If
                    If DataGridView1.Item(5, i).Value <> ComboBox2.Text And ComboBox2.Text <> "!Все" Then
                        DataGridView1.Rows(i).Visible = False
                    End If
                    If DataGridView1.Item(7, i).Value <> ComboBox4.Text And ComboBox4.Text <> "!Все" Then
                        DataGridView1.Rows(i).Visible = False
                    End If
                    If DataGridView1.Item(8, i).Value <> ComboBox5.Text And ComboBox5.Text <> "!Все" Then
                        DataGridView1.Rows(i).Visible = False
                    End If
                    If Not DataGridView1.Item(9, i).Value.ToString.Contains(ComboBox3.Text) And ComboBox3.Text <> "!Все" Then
                        DataGridView1.Rows(i).Visible = False
                    End If
                    Try
                        Call SORTNOM(i)
                    Catch ex As Exception
                    End Try
                Next
                Call DLINA()
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Hides row i when CheckBox1 is checked and the number built from its column 3 text lies
    ''' outside min100..max100, both bounds inclusive. It never makes a row visible.
    ''' </summary>
    Sub SORTNOM(ByVal i As Integer)
        Try
            If CheckBox1.Checked = True Then
                Dim nom1 As Double = 0
                ' A Nothing cell makes Regex.Matches throw, and the catch then leaves the row
                ' visible.
                Dim nom100 As String = DataGridView1.Item(3, i).Value
                ' Each run of digits becomes one part, and the characters between runs are
                ' ignored.
                Dim newstr1() As String = (From M As Match In System.Text.RegularExpressions.Regex.Matches(nom100, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                ' Weights depend on the part count. The first part is ×100000; with exactly two
                ' parts the second is added unweighted, with three or more it is ×1000 and the
                ' third is added as is; parts four to six add /1000, /100000 and /10000000.
                ' Example: "12.3.45" gives 1200000+3000+45 = 1203045, while "12.3" gives 1200003.
                If newstr1.Length = 1 Then nom1 = CDbl(newstr1(0)) * 100000
                If newstr1.Length = 2 Then nom1 = CDbl(newstr1(0)) * 100000 + CDbl(newstr1(1))
                If newstr1.Length = 3 Then nom1 = CDbl(newstr1(0)) * 100000 + CDbl(newstr1(1)) * 1000 + CDbl(newstr1(2))
                If newstr1.Length = 4 Then nom1 = CDbl(newstr1(0)) * 100000 + CDbl(newstr1(1)) * 1000 + CDbl(newstr1(2)) + CDbl(newstr1(3)) / 1000
                If newstr1.Length = 5 Then nom1 = CDbl(newstr1(0)) * 100000 + CDbl(newstr1(1)) * 1000 + CDbl(newstr1(2)) + CDbl(newstr1(3)) / 1000 + CDbl(newstr1(4)) / 100000
                If newstr1.Length = 6 Then nom1 = CDbl(newstr1(0)) * 100000 + CDbl(newstr1(1)) * 1000 + CDbl(newstr1(2)) + CDbl(newstr1(3)) / 1000 + CDbl(newstr1(4)) / 100000 + CDbl(newstr1(5)) / 10000000
                ' With no parts or more than six, nom1 stays 0, so such rows stay visible only
                ' when 0 lies within the bounds.
                If nom1 >= min100 And nom1 <= max100 Then
                Else
                    DataGridView1.Rows(i).Visible = False
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Builds a number from TextBox1 with the same weights as SORTNOM and returns it through the
    ''' ByRef argument. Empty text gives 0; text with no digits or more than six parts leaves the
    ''' argument as the caller passed it.
    ''' </summary>
    Sub MINMAS(ByRef min100 As Double)
        Try
            Dim nom100 As String = ""
            If TextBox1.Text = "" Then
                min100 = 0
            Else
                nom100 = TextBox1.Text
                Dim newstr1() As String = (From M As Match In System.Text.RegularExpressions.Regex.Matches(nom100, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                ' Example: "5" gives 500000, so a row "4.2.1" (402001) falls below it while
                ' "5.0.1" (500001) does not.
                If newstr1.Length = 1 Then min100 = CDbl(newstr1(0)) * 100000
                If newstr1.Length = 2 Then min100 = CDbl(newstr1(0)) * 100000 + CDbl(newstr1(1))
                If newstr1.Length = 3 Then min100 = CDbl(newstr1(0)) * 100000 + CDbl(newstr1(1)) * 1000 + CDbl(newstr1(2))
                If newstr1.Length = 4 Then min100 = CDbl(newstr1(0)) * 100000 + CDbl(newstr1(1)) * 1000 + CDbl(newstr1(2)) + CDbl(newstr1(3)) / 1000
                If newstr1.Length = 5 Then min100 = CDbl(newstr1(0)) * 100000 + CDbl(newstr1(1)) * 1000 + CDbl(newstr1(2)) + CDbl(newstr1(3)) / 1000 + CDbl(newstr1(4)) / 100000
                If newstr1.Length = 6 Then min100 = CDbl(newstr1(0)) * 100000 + CDbl(newstr1(1)) * 1000 + CDbl(newstr1(2)) + CDbl(newstr1(3)) / 1000 + CDbl(newstr1(4)) / 100000 + CDbl(newstr1(5)) / 10000000
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
