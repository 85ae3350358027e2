''' <summary>
''' Lets the user tick lines in a checklist and pushes that choice into whichever of Form1 and
''' Кабель_основная is visible, or into both. Each target receives the checked names joined by "^"
''' in Namelinii, a linii flag (0 for none or one line, 1 for several), a selected ComboBox6 item
''' and a label. For Кабель_основная, a multi-line choice also refills ComboBox3 from its
''' VSEIMALINII table. Menu items tick or clear every entry, and the form is hidden rather than
''' closed, so the ticks persist until the next time it is shown.
''' </summary>
Public Class Линии
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' STILLEPRPO 0 keeps the designer colours, 1 and 2 switch to grey or MistyRose, and
            ' other values change nothing.
            If Первоначальная.STILLEPRPO = 0 Then
            End If
            If Первоначальная.STILLEPRPO = 1 Then
                Me.BackColor = System.Drawing.SystemColors.Control
                ToolStripMenuItem1.BackColor = Color.FromArgb(224, 224, 224)
            End If
            If Первоначальная.STILLEPRPO = 2 Then
                Me.BackColor = System.Drawing.Color.MistyRose
                ToolStripMenuItem1.BackColor = System.Drawing.Color.MistyRose
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        If Form1.Visible = True Then
            Try
                Form1.Namelinii = ""
                ' u counts checked items and decides whether "^" goes before the next name, so
                ' ticking "A" and "C" yields "A^C" with u = 2.
                Dim u = 0
                For i = 0 To CheckedListBox1.Items.Count - 1
                    If CheckedListBox1.GetItemChecked(i) = True Then
                        If u = 0 Then
                            Form1.Namelinii = Form1.Namelinii + CheckedListBox1.Items(i)
                        Else
                            Form1.Namelinii = Form1.Namelinii + "^" + CheckedListBox1.Items(i)
                        End If
                        u = u + 1
                    End If
                Next
                If u = 0 Then
                    Form1.ComboBox6.SelectedItem = Nothing
                    Form1.Label14.Text = "Имя линии (выбор одной линии):"
                    Form1.linii = 0
                Else
                    ' A single name is selected in ComboBox6 as is, while several names cannot
                    ' match one item, so the selection is cleared and linii becomes 1.
                    If u = 1 Then
                        Form1.ComboBox6.SelectedItem = Form1.Namelinii
                        Form1.Label14.Text = "Имя линии (выбор одной линии):"
                        Form1.linii = 0
                    Else
                        Form1.ComboBox6.SelectedItem = Nothing
                        Form1.Label14.Text = "Имя линии (выбор нескольких линий):"
                        Form1.linii = 1
                    End If
                End If
                If u = 0 Then
                    Form1.ToolTip1.SetToolTip(Form1.ComboBox6, "Выбор линий!")
                Else
                    ' Each "^" becomes a carriage return, so "A^C" shows one line name per row in
                    ' the tooltip.
                    Form1.ToolTip1.SetToolTip(Form1.ComboBox6, "Выбранная линия:" + vbCr + Form1.Namelinii.Replace("^", vbCr))
                End If
            Catch ex As Exception
                ' On any failure the stored names are dropped and every box is unticked, so the
                ' checklist and Namelinii stay consistent.
                Form1.Namelinii = ""
                Form1.ToolTip1.SetToolTip(Form1.ComboBox6, "Выбор линий!")
                For i = 0 To CheckedListBox1.Items.Count - 1
                    CheckedListBox1.SetItemChecked(i, False)
                Next
            End Try
        End If
        If Кабель_основная.Visible = True Then
            ' Same aggregation as for Form1, but Кабель_основная uses Label65 and also manages
            ' ComboBox3.
            Try
                Кабель_основная.Namelinii = ""
                Dim u = 0
                For i = 0 To CheckedListBox1.Items.Count - 1
                    If CheckedListBox1.GetItemChecked(i) = True Then
                        If u = 0 Then
                            Кабель_основная.Namelinii = Кабель_основная.Namelinii + CheckedListBox1.Items(i)
                        Else
                            Кабель_основная.Namelinii = Кабель_основная.Namelinii + "^" + CheckedListBox1.Items(i)
                        End If
                        u = u + 1
                    End If
                Next
                ' ComboBox3 is refilled with only "!Все" for no selection and for a multi-line
                ' selection, but it is left untouched when exactly one line is ticked.
                If u = 0 Then
                    Кабель_основная.ComboBox6.SelectedItem = Nothing
                    Кабель_основная.Label65.Text = "Имя линии (выбор одной линии):"
                    Кабель_основная.linii = 0
                    Кабель_основная.ComboBox3.Items.Clear()
                    Кабель_основная.ComboBox3.Items.Add("!Все")
                Else
                    If u = 1 Then
                        Кабель_основная.ComboBox6.SelectedItem = Кабель_основная.Namelinii
                        Кабель_основная.Label65.Text = "Имя линии (выбор одной линии):"
                        Кабель_основная.linii = 0
                    Else
                        Кабель_основная.ComboBox6.SelectedItem = Nothing
                        Кабель_основная.Label65.Text = "Имя линии (выбор нескольких линий):"
                        Кабель_основная.linii = 1
                        Кабель_основная.ComboBox3.Items.Clear()
                        Кабель_основная.ComboBox3.Items.Add("!Все")

                        ' For each ticked line, rows 0 to 1000 of VSEIMALINII are scanned, and
                        ' column 1 is added to ComboBox3 whenever column 0 equals that line name,
                        ' skipping values already present. For example, rows ("A","x"), ("C","x")
                        ' and ("C","y") with A and C ticked give "!Все", "x", "y".
                        For i = 0 To CheckedListBox1.Items.Count - 1
                            If CheckedListBox1.GetItemChecked(i) = True Then
                                Dim a = 0
                                Do
                                    If Кабель_основная.VSEIMALINII(a, 0) = CheckedListBox1.Items(i) Then
                                        If Кабель_основная.ComboBox3.Items.Contains(Кабель_основная.VSEIMALINII(a, 1)) = False Then
                                            Кабель_основная.ComboBox3.Items.Add(Кабель_основная.VSEIMALINII(a, 1))
                                        End If
                                    End If
                                    ' The loop runs until a exceeds 1000, so 1001 rows are read
                                    ' per ticked line; the table must have at least that many
                                    ' rows, or the catch resets the selection.
                                    a = a + 1
                                Loop Until a > 1000
                                Кабель_основная.ComboBox3.SelectedIndex = 0
                            End If
                        Next
                    End If
                End If
            Catch ex As Exception
                Кабель_основная.Namelinii = ""
                For i = 0 To CheckedListBox1.Items.Count - 1
                    CheckedListBox1.SetItemChecked(i, False)
                Next
            End Try
        End If
        ' Hiding instead of closing keeps the form instance and its ticks for reuse by the
        ' callers.
        Me.Hide()
    End Sub
    Private Sub ToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem1.Click
        Try
            ' Ticks every line; the user still has to press Button1 to apply the choice.
            For i = 0 To CheckedListBox1.Items.Count - 1
                CheckedListBox1.SetItemChecked(i, True)
            Next
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ToolStripMenuItem2_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem2.Click
        Try
            ' Clears every tick; the target forms keep their previous choice until Button1 is
            ' pressed.
            For i = 0 To CheckedListBox1.Items.Count - 1
                CheckedListBox1.SetItemChecked(i, False)
            Next
        Catch ex As Exception
        End Try
    End Sub
End Class
