' Code for a trench editor form. On load it sets the form's labels, unit menu and category lists,
' keeps each section's layer records in step between the grids and the string store Baza, and
' computes the trench area. Each section's records are held in Baza(section, 6) as '^'-separated
' records of ten '*'-separated fields. BAZAIZM writes DataGridView1 back into that string for the
' section selected in ComboBox2, then calls CPECIZM, which rebuilds DataGridView2 from every
' section. MOZHNOIZM is the flag the two share: CPECIZM holds it at 0 while rebuilding, and
' BAZAIZM does nothing unless it is 1. PLOSHAD gives the remainder row whatever area the other
' rows leave over.
Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    Private Sub Разрезтраншеи_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Label9.Text = "S, м² :"
            Label14.Text = "S 1-ой, м² :"
            Label9T.Text = "S, м² :"
            Label14T.Text = "S 1-ой, м² :"
            Label9D.Text = "S, м² :"
            Label14D.Text = "S 1-ой, м² :"
            Label9U.Text = "V, м³ :"
            Label9G.Text = "S, м² :"

            DataGridView1.Columns(2).HeaderText = "Sрасч, м²"
            DataGridView2.Columns(3).HeaderText = "Sрасч, м²"
            DataGridView2U.Columns(3).HeaderText = "Sрасч, м²"

            DataGridView1T.Columns(2).HeaderText = "Sрасч, м²"
            DataGridView2T.Columns(3).HeaderText = "Sрасч, м²"
            DataGridView2U.Columns(3).HeaderText = "Sрасч, м²"

            DataGridView1D.Columns(2).HeaderText = "Sрасч, м²"
            DataGridView2D.Columns(3).HeaderText = "Sрасч, м²"
            DataGridView2U.Columns(3).HeaderText = "Sрасч, м²"

            ToolStripMenuItem6.Text = "Добавить - Ø"
            ToolStripMenuItem1.Text = "Добавить - Ø"

            ContextMenuStrip15.Items.Add("шт.")
            ContextMenuStrip15.Items.Add("м")
            ContextMenuStrip15.Items.Add("м²")
            ContextMenuStrip15.Items.Add("м³")
            ContextMenuStrip15.Items.Add("кг")
            ContextMenuStrip15.Items.Add("компл.")
        Catch ex As Exception

        End Try
        ' This is a separate Try, so an exception while setting captions or menus does not stop
        ' the category lists from loading.
        Try
            ComboBox1.Items.Clear()
            ComboBox1T.Items.Clear()
            ComboBox1D.Items.Clear()
            ComboBox1U.Items.Clear()
            ComboBox1G.Items.Clear()
            ComboBox100.Items.Clear()
            ' Each Траншея row goes to one of six lists according to the text in column 2, and its
            ' column 1 value is added as the item. Rows with any other category go to no list. The
            ' lists are cleared first so that loading again does not duplicate items.
            For i = 0 To Кабель_основная.Database1DataSet1.Траншея.Rows.Count - 1
                If Кабель_основная.Database1DataSet1.Траншея.Rows(i).Item(2) = "Открытая траншея" Then ComboBox1.Items.Add(Кабель_основная.Database1DataSet1.Траншея.Rows(i).Item(1))
                If Кабель_основная.Database1DataSet1.Траншея.Rows(i).Item(2) = "Коммуникация" Then ComboBox1T.Items.Add(Кабель_основная.Database1DataSet1.Траншея.Rows(i).Item(1))
                If Кабель_основная.Database1DataSet1.Траншея.Rows(i).Item(2) = "Дорога" Then ComboBox1D.Items.Add(Кабель_основная.Database1DataSet1.Траншея.Rows(i).Item(1))
                If Кабель_основная.Database1DataSet1.Траншея.Rows(i).Item(2) = "Муфта" Then ComboBox1U.Items.Add(Кабель_основная.Database1DataSet1.Траншея.Rows(i).Item(1))
                If Кабель_основная.Database1DataSet1.Траншея.Rows(i).Item(2) = "Закрытый переход" Then ComboBox1G.Items.Add(Кабель_основная.Database1DataSet1.Траншея.Rows(i).Item(1))
                If Кабель_основная.Database1DataSet1.Траншея.Rows(i).Item(2) = "Дополнительный узел" Then
                    ComboBox100.Items.Add(Кабель_основная.Database1DataSet1.Траншея.Rows(i).Item(1))
                End If

            Next i
        Catch ex As Exception

        End Try

    End Sub
    Private Sub CPECIZM()
        Dim i, i1 As Integer
        ' MOZHNOIZM stays 0 while the grid is rebuilt, which keeps BAZAIZM inert during that time.
        ' It is set back to 1 at the end, even after a caught exception.
        MOZHNOIZM = 0
        Try
            DataGridView2.Rows.Clear()

            ' The loop runs over the ComboBox2 item count, so Baza needs at least that many rows.
            ' Column 0 shows the 1-based section number, so section index 2 displays "3".
            For i = 0 To ComboBox2.Items.Count - 1
                ' A record with fewer than ten fields throws here. That ends the rest of this
                ' section only, and rows already added stay, including the partly filled one.
                Try
                    If Baza(i, 6) <> "" Then
                        Dim PODRAZDEL() As String
                        PODRAZDEL = Baza(i, 6).ToString.Split("^")
                        For i1 = 0 To PODRAZDEL.Length - 1
                            Dim ZAPIS() As String
                            ZAPIS = PODRAZDEL(i1).Split("*")
                            DataGridView2.Rows.Add()

                            DataGridView2(0, DataGridView2.RowCount - 1).Value = CStr(i + 1)
                            DataGridView2(1, DataGridView2.RowCount - 1).Value = ZAPIS(0)
                            DataGridView2(1, DataGridView2.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            ' Fields 1 and 7 are flags: "0" gives an unchecked cell and any other
                            ' text a checked one.
                            If ZAPIS(1) = "0" Then DataGridView2(2, DataGridView2.RowCount - 1).Value = False Else DataGridView2(2, DataGridView2.RowCount - 1).Value = True
                            DataGridView2(3, DataGridView2.RowCount - 1).Value = ZAPIS(2)
                            DataGridView2(4, DataGridView2.RowCount - 1).Value = ZAPIS(3)
                            ' Units stored as "м2" and "м3" are shown with superscripts. Any other
                            ' unit text is copied unchanged.
                            If ZAPIS(4) = "м2" Then
                                DataGridView2(5, DataGridView2.RowCount - 1).Value = "м²"
                            End If
                            If ZAPIS(4) = "м3" Then
                                DataGridView2(5, DataGridView2.RowCount - 1).Value = "м³"
                            End If
                            If ZAPIS(4) <> "м2" And ZAPIS(4) <> "м3" Then
                                DataGridView2(5, DataGridView2.RowCount - 1).Value = ZAPIS(4)
                            End If
                            DataGridView2(6, DataGridView2.RowCount - 1).Value = ZAPIS(5)
                            DataGridView2(7, DataGridView2.RowCount - 1).Value = ZAPIS(6)
                            DataGridView2(7, DataGridView2.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            If ZAPIS(7) = "0" Then DataGridView2(8, DataGridView2.RowCount - 1).Value = False Else DataGridView2(8, DataGridView2.RowCount - 1).Value = True
                            ' Columns 9 and 11 are left unset, while fields 8 and 9 go to columns
                            ' 10 and 12.
                            DataGridView2(10, DataGridView2.RowCount - 1).Value = ZAPIS(8)

                            DataGridView2(12, DataGridView2.RowCount - 1).Value = ZAPIS(9)
                        Next i1

                    End If
                Catch ex As Exception
                End Try

                DataGridView2.CurrentCell = Nothing
                DataGridView2.ClearSelection()
            Next i

        Catch ex As Exception

        End Try
        MOZHNOIZM = 1
    End Sub


    Private Sub BAZAIZM(ByRef ind As Integer)
        Dim i As Integer
        If MOZHNOIZM = 1 Then
            Try
                Dim MEGASTRING As String = ""
                Dim PODRAZDEL() As String
                PODRAZDEL = Baza(ComboBox2.SelectedIndex, 6).ToString.Split("^")
                Dim SCET As Integer = 0
                For i = 0 To DataGridView1.RowCount - 1
                    ' With an empty store, every row is written with both flags set to "1" and an
                    ' empty tenth field, matching the ten-field layout that CPECIZM reads.
                    If Baza(ComboBox2.SelectedIndex, 6) = "" Then
                        If i = 0 Then
                            MEGASTRING = DataGridView1(1, i).Value + "*1*" + DataGridView1(2, i).Value + "*" + DataGridView1(3, i).Value + "*" + DataGridView1(4, i).Value + "*" + DataGridView1(5, i).Value + "*" + DataGridView1(6, i).Value + "*1*" + DataGridView1(8, i).Value + "*"
                        Else
                            MEGASTRING = MEGASTRING + "^" + DataGridView1(1, i).Value + "*1*" + DataGridView1(2, i).Value + "*" + DataGridView1(3, i).Value + "*" + DataGridView1(4, i).Value + "*" + DataGridView1(5, i).Value + "*" + DataGridView1(6, i).Value + "*1*" + DataGridView1(8, i).Value + "*"
                        End If
                    Else

                        ' The old flags and tenth field are reused from record SCET. SCET normally
                        ' equals i, but it jumps one ahead at row ind, so that old record is
                        ' dropped. For example, with old records A,B,C, ind=1 and two grid rows,
                        ' row 0 keeps A's flags and row 1 takes C's. Rows beyond the old record
                        ' count get default flags.
                        If i <= PODRAZDEL.Length - 1 Then
                            If i = ind Then
                                SCET = SCET + 1

                            End If
                            Dim ZAPIS() As String
                            ZAPIS = PODRAZDEL(SCET).Split("*")
                            If i = 0 Then
                                MEGASTRING = DataGridView1(1, i).Value + "*" + ZAPIS(1) + "*" + DataGridView1(2, i).Value + "*" + DataGridView1(3, i).Value + "*" + DataGridView1(4, i).Value + "*" + DataGridView1(5, i).Value + "*" + DataGridView1(6, i).Value + "*" + ZAPIS(7) + "*" + DataGridView1(8, i).Value + "*" + ZAPIS(9)
                            Else
                                MEGASTRING = MEGASTRING + "^" + DataGridView1(1, i).Value + "*" + ZAPIS(1) + "*" + DataGridView1(2, i).Value + "*" + DataGridView1(3, i).Value + "*" + DataGridView1(4, i).Value + "*" + DataGridView1(5, i).Value + "*" + DataGridView1(6, i).Value + "*" + ZAPIS(7) + "*" + DataGridView1(8, i).Value + "*" + ZAPIS(9)
                            End If

                        Else
                            If i = 0 Then
                                MEGASTRING = DataGridView1(1, i).Value + "*1*" + DataGridView1(2, i).Value + "*" + DataGridView1(3, i).Value + "*" + DataGridView1(4, i).Value + "*" + DataGridView1(5, i).Value + "*" + DataGridView1(6, i).Value + "*1*" + DataGridView1(8, i).Value + "*"
                            Else
                                MEGASTRING = MEGASTRING + "^" + DataGridView1(1, i).Value + "*1*" + DataGridView1(2, i).Value + "*" + DataGridView1(3, i).Value + "*" + DataGridView1(4, i).Value + "*" + DataGridView1(5, i).Value + "*" + DataGridView1(6, i).Value + "*1*" + DataGridView1(8, i).Value + "*"
                            End If

                        End If

                    End If
                    SCET = SCET + 1

                Next i
                ' Only the selected section is replaced. CPECIZM then redraws DataGridView2 for
                ' all sections from the updated store.
                Baza(ComboBox2.SelectedIndex, 6) = MEGASTRING

                CPECIZM()
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub PLOSHAD()
        Try
            Try
                Dim INDEXZ As Integer = -1
                Dim S1 As Double = 0
                Dim Sverhzem As Double = 0
                ' Index 0 gives a rectangle, TextBox1×TextBox2. Index 1 gives a trapezoid,
                ' TextBox1×(TextBox2+TextBox3)/2, for example 1.5×(0.6+1.0)/2 = 1.2. Any other
                ' index leaves S1 at 0. Non-numeric text throws and exits the method before
                ' anything is updated.
                If ComboBox3.SelectedIndex = 0 Then S1 = CDbl(TextBox1.Text) * CDbl(TextBox2.Text)
                If ComboBox3.SelectedIndex = 1 Then S1 = CDbl(TextBox1.Text) * (CDbl(TextBox2.Text) + CDbl(TextBox3.Text)) / 2
                Label2.Text = "Вид участка: " & "(S=" & CStr(S1) & " м²)"

                ' The remainder row is the one whose column 1 tooltip is "Остаток". If several
                ' rows match, the last one wins. If none match, only the label changes.
                For i = 0 To DataGridView1.RowCount - 1
                    If DataGridView1(1, i).ToolTipText = "Остаток" Then INDEXZ = i
                Next i
                If (INDEXZ >= 0) Then
                    For i = 0 To DataGridView1.RowCount - 1
                        If DataGridView1(1, i).ToolTipText <> "Остаток" Then
                            ' Empty cells are skipped, and values that fail to parse are ignored
                            ' silently rather than stopping the sum.
                            If DataGridView1(2, i).Value <> "" Then
                                Try
                                    Sverhzem = Sverhzem + CDbl(DataGridView1(2, i).Value)
                                Catch ex As Exception
                                End Try
                            End If
                        End If
                    Next i
                    ' A negative remainder is clamped to "0", and a notice is shown instead of
                    ' storing the negative value.
                    If S1 - Sverhzem < 0 Then
                        DataGridView1(2, INDEXZ).Value = "0"
                        Try
                            ' rng.Next with equal bounds returns that bound, so the first argument
                            ' is always 2000 and the height is always 100.
                            Dim MTostForm As New ToastForm(rng.Next(2000, 2000), "Площадь остатка < 0!!!")
                            MTostForm.Height = rng.Next(100, 100)
                            MTostForm.Show()
                        Catch ex As Exception
                        End Try

                    Else
                        ' The value is rounded to four decimals and then passed through CDbl,
                        ' which drops trailing zeros. For example, S1 1.2 minus 0.35 and 0.2 gives
                        ' "0.65".
                        DataGridView1(2, INDEXZ).Value = CStr(CDbl(Format$(CDbl(S1 - Sverhzem), ("0.0000"))))
                    End If
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub
End Class
