' Resizes the supports of dynamic blocks whenever the size text box changes, writing half of the
' entered size times MASHTAB into dynamic block properties. With one block (kolBLOK = 1) it first
' refuses sizes longer than the lengths held at properties 13 and 15. It then mirrors the size
' into TextBox17 and runs GEOMETRIA(0). After that it picks target properties from ComboBox12,
' ComboBox15, NOVIYBlock and TextBox4 and finishes with a single Update. Otherwise, when KOR100 =
' 1, it walks the "^"-separated handles in Obhandle with a progress bar and updates each block,
' keeping whichever side already carried the size. The flag koff guards against re-entry, and the
' shared BlockPAM and vardynamicblockpropertiesBlPAM fields are the block and property set every
' step reads and writes.
Imports System.Security
Imports System.Security.AccessControl
Imports System.Security.Permissions
Imports System.Data.OleDb
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports System.Threading.Timer

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


#Region "Изменение размеров подкосов"
    ''' <summary>
    ''' Each support size is written as text × MASHTAB / 2 into one property of a pair, while its
    ''' partner gets 0.0001 × MASHTAB, so one side carries the size and the other is nearly zero.
    ''' For example, 0.6 with MASHTAB 100 gives 30 and 0.01.
    ''' </summary>
    Private Sub TextBox15_TextChanged(sender As Object, e As EventArgs) Handles TextBox15.TextChanged
        If koff = 0 Then
            Try
                '***************************************************
                Call CSIFRA(TextBox15)

                ' Val reads only a leading number and returns 0 for empty or non-numeric text, so
                ' empty input, letters or anything below 0.3 leave the blocks untouched. The comma
                ' is replaced first because Val only accepts a dot: "0,25" becomes 0.25 and exits,
                ' while "0,5" passes.
                Try
                    If Val(TextBox15.Text.Replace(",", ".")) < 0.3 Then
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try

                ' With kolBLOK = 1 the block already held in BlockPAM and its property array are
                ' edited in place; any other value goes to the handle-list branch further down.
                If kolBLOK = 1 Then
                    Try
                        If vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                            ' Both supports get the new size and must fit on the brace: half of
                            ' each size together may not exceed the value at index 15. For example,
                            ' size 0.5 needs at least 0.5. With 0.45 the toast shows and nothing is
                            ' changed. The text is converted implicitly here, not through Val. A
                            ' conversion failure lands in the Catch below and the resize is then
                            ' not applied.
                            If vardynamicblockpropertiesBlPAM(15).value < (TextBox15.Text / 2 + TextBox15.Text / 2) Then
                                Try
                                    ' Random.Next returns the lower bound when both bounds are
                                    ' equal, so the first argument is always 2000 and the height
                                    ' is always 100. The toast sits in its own Try so that a
                                    ' display failure cannot prevent the Exit Sub.
                                    Dim t As New ToastForm(rng.Next(2000, 2000), "Размеры опоры больше длины подкоса!!!")
                                    t.Height = rng.Next(100, 100)
                                    t.Show()
                                Catch ex As Exception

                                End Try

                                Exit Sub
                            End If
                        End If
                        ' The same fit test is applied to the length at index 13: with 0.4 there
                        ' and a size of 0.5, the toast shows and no property changes.
                        If vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                            If vardynamicblockpropertiesBlPAM(13).value < (TextBox15.Text / 2 + TextBox15.Text / 2) Then
                                Try
                                    Dim t As New ToastForm(rng.Next(2000, 2000), "Размеры опоры больше длины подкоса!!!")
                                    t.Height = rng.Next(100, 100)
                                    t.Show()
                                Catch ex As Exception

                                End Try

                                Exit Sub
                            End If
                        End If
                    Catch ex As Exception
                        ' Any failure in the two fit tests, such as text the implicit conversion
                        ' rejects, ends the handler silently, with nothing changed and no toast.
                        Exit Sub
                    End Try
                    ' TextBox17 holds the second support's size and is taken from this box on
                    ' every change; koff = 1 keeps this handler from running its body again while
                    ' that happens.
                    koff = 1
                    TextBox17.Text = TextBox15.Text
                    Call GEOMETRIA(0)
                    koff = 0
                    Try
                        ' ComboBox12 picks the property for the first support: index 0 writes 33,
                        ' index 1 writes 48 and index 2 writes 58. Any other index, such as -1,
                        ' changes no property here, yet the Update below still runs.
                        If ComboBox12.SelectedIndex = 0 Then
                            ' The label text is replaced only while its colour is black, so a
                            ' label coloured otherwise keeps its current text.
                            If Label33.ForeColor = Color.Black Then Label33.Text = "Ширина, м"

                            ComboBox15.Enabled = False
                            ' Text × MASHTAB relies on implicit string-to-number conversion under
                            ' the current culture, not on the comma-to-dot Val test above. Text
                            ' that passed that test can therefore still be read differently or
                            ' fail here, which lands in the Catch with the error toast.
                            vardynamicblockpropertiesBlPAM(33).value = TextBox15.Text * MASHTAB / 2  'Опора1D1
                            vardynamicblockpropertiesBlPAM(48).value = 0.0001 * MASHTAB 'Опора1D2
                            ' In branches 0 and 1, property 58 is cleared only when NOVIYBlock is
                            ' 1, while branch 2 writes it unconditionally.
                            If NOVIYBlock = 1 Then vardynamicblockpropertiesBlPAM(58).value = 0.0001 * MASHTAB 'Опора2D2
                            ' When ComboBox15 is hidden, 35 and 46 keep their current values and
                            ' both 31 and 44 are set near zero by the Else at the end of this
                            ' block.
                            If ComboBox15.Visible = True Then
                                ' For the second support, a length at index 15 above 0.1 lets
                                ' ComboBox15 choose: index 0 puts the TextBox17 size in 35, index
                                ' 1 puts it in 46, and any other index leaves both unchanged. A
                                ' length of 0.1 or less sets both near zero.
                                If vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                                    If ComboBox15.SelectedIndex = 0 Then
                                        vardynamicblockpropertiesBlPAM(35).value = TextBox17.Text * MASHTAB / 2  'Опора2D1
                                        vardynamicblockpropertiesBlPAM(46).value = 0.0001 * MASHTAB 'Опора2D2
                                    End If
                                    If ComboBox15.SelectedIndex = 1 Then
                                        vardynamicblockpropertiesBlPAM(46).value = TextBox17.Text * MASHTAB / 2  'Опора2D1
                                        vardynamicblockpropertiesBlPAM(35).value = 0.0001 * MASHTAB  'Опора2D2
                                    End If
                                Else
                                    vardynamicblockpropertiesBlPAM(35).value = 0.0001 * MASHTAB  'Опора2D2
                                    vardynamicblockpropertiesBlPAM(46).value = 0.0001 * MASHTAB  'Опора2D1

                                End If

                                ' The same ComboBox15 choice, between 31 and 44, is made when the
                                ' length at index 13 exceeds 0.1.
                                If vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                    If ComboBox15.SelectedIndex = 0 Then
                                        vardynamicblockpropertiesBlPAM(31).value = TextBox17.Text * MASHTAB / 2   'Опора1D2
                                        vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB 'Опора1D1
                                    End If
                                    If ComboBox15.SelectedIndex = 1 Then
                                        vardynamicblockpropertiesBlPAM(44).value = TextBox17.Text * MASHTAB / 2 'Опора1D1
                                        vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB  'Опора1D2
                                    End If
                                Else
                                    ' With NOVIYBlock = 1 the tests run in order and the first
                                    ' match wins. TextBox4 = "0" clears both. If 52 + 0.1 reaches
                                    ' twice the length at 15, both are left unchanged. If 54 + 0.1
                                    ' reaches it, both are cleared. Only then does ComboBox15
                                    ' choose.
                                    If NOVIYBlock = 1 Then
                                        If TextBox4.Text = "0" Then
                                            vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB   'Опора1D2
                                            vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB 'Опора1D1
                                            ' The GoTo jumps to the label at the end of this Else,
                                            ' skipping the remaining tests, so the order of the
                                            ' checks decides the outcome.
                                            GoTo vu
                                        End If
                                        ' Example: with a length of 0.5 at index 15 and 0.95 at
                                        ' 52, 1.05 ≥ 1.0 holds, so 31 and 44 keep whatever they
                                        ' held before.
                                        If vardynamicblockpropertiesBlPAM(52).value + 0.1 >= 2 * vardynamicblockpropertiesBlPAM(15).value Then
                                            GoTo vu
                                        End If
                                        ' Example: with 0.5 at index 15, 0.8 at 52 and 0.92 at 54,
                                        ' the first test fails (0.9 < 1.0) and this one holds
                                        ' (1.02 ≥ 1.0), so both properties are set near zero.
                                        If vardynamicblockpropertiesBlPAM(54).value + 0.1 >= 2 * vardynamicblockpropertiesBlPAM(15).value Then
                                            vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB   'Опора1D2
                                            vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB 'Опора1D1
                                            GoTo vu
                                        End If
                                        If ComboBox15.SelectedIndex = 0 Then
                                            vardynamicblockpropertiesBlPAM(31).value = TextBox17.Text * MASHTAB / 2   'Опора1D2
                                            vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB 'Опора1D1
                                        End If
                                        If ComboBox15.SelectedIndex = 1 Then
                                            vardynamicblockpropertiesBlPAM(44).value = TextBox17.Text * MASHTAB / 2  'Опора1D1
                                            vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB 'Опора1D2
                                        End If

                                    Else
                                        ' When NOVIYBlock is not 1 and the length at 13 is 0.1 or
                                        ' less, the first side gets no size at all.
                                        vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB   'Опора1D2
                                        vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB 'Опора1D1
                                    End If
' Labels must be unique within one procedure, so the repeated blocks use vu, vul and vuli.
vu:
                                End If
                            Else
                                vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB   'Опора1D2
                                vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB 'Опора1D1
                            End If


                        End If

                        ' This branch repeats the index 0 sequence with the roles of 33 and 48
                        ' swapped.
                        If ComboBox12.SelectedIndex = 1 Then
                            If Label33.ForeColor = Color.Black Then Label33.Text = "Диаметр, м"

                            ComboBox15.Enabled = False
                            vardynamicblockpropertiesBlPAM(48).value = TextBox15.Text * MASHTAB / 2  'Опора1D1
                            vardynamicblockpropertiesBlPAM(33).value = 0.0001 * MASHTAB 'Опора1D2
                            If NOVIYBlock = 1 Then vardynamicblockpropertiesBlPAM(58).value = 0.0001 * MASHTAB 'Опора2D2
                            If ComboBox15.Visible = True Then
                                If vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                                    If ComboBox15.SelectedIndex = 0 Then
                                        vardynamicblockpropertiesBlPAM(35).value = TextBox17.Text * MASHTAB / 2  'Опора2D1
                                        vardynamicblockpropertiesBlPAM(46).value = 0.0001 * MASHTAB 'Опора2D2
                                    End If
                                    If ComboBox15.SelectedIndex = 1 Then
                                        vardynamicblockpropertiesBlPAM(46).value = TextBox17.Text * MASHTAB / 2  'Опора2D1
                                        vardynamicblockpropertiesBlPAM(35).value = 0.0001 * MASHTAB  'Опора2D2
                                    End If
                                Else
                                    vardynamicblockpropertiesBlPAM(35).value = 0.0001 * MASHTAB  'Опора2D2
                                    vardynamicblockpropertiesBlPAM(46).value = 0.0001 * MASHTAB  'Опора2D1

                                End If

                                If vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                    If ComboBox15.SelectedIndex = 0 Then
                                        vardynamicblockpropertiesBlPAM(31).value = TextBox17.Text * MASHTAB / 2   'Опора1D2
                                        vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB 'Опора1D1
                                    End If
                                    If ComboBox15.SelectedIndex = 1 Then
                                        vardynamicblockpropertiesBlPAM(44).value = TextBox17.Text * MASHTAB / 2 'Опора1D1
                                        vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB  'Опора1D2
                                    End If
                                Else
                                    If NOVIYBlock = 1 Then
                                        If TextBox4.Text = "0" Then
                                            vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB   'Опора1D2
                                            vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB 'Опора1D1
                                            GoTo vul
                                        End If
                                        If vardynamicblockpropertiesBlPAM(52).value + 0.1 >= 2 * vardynamicblockpropertiesBlPAM(15).value Then
                                            GoTo vul
                                        End If
                                        If vardynamicblockpropertiesBlPAM(54).value + 0.1 >= 2 * vardynamicblockpropertiesBlPAM(15).value Then
                                            vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB   'Опора1D2
                                            vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB 'Опора1D1
                                            GoTo vul
                                        End If
                                        If ComboBox15.SelectedIndex = 0 Then
                                            vardynamicblockpropertiesBlPAM(31).value = TextBox17.Text * MASHTAB / 2   'Опора1D2
                                            vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB 'Опора1D1
                                        End If
                                        If ComboBox15.SelectedIndex = 1 Then
                                            vardynamicblockpropertiesBlPAM(44).value = TextBox17.Text * MASHTAB / 2  'Опора1D1
                                            vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB 'Опора1D2
                                        End If

                                    Else
                                        vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB   'Опора1D2
                                        vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB 'Опора1D1
                                    End If
vul:
                                End If
                            Else
                                vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB   'Опора1D2
                                vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB 'Опора1D1
                            End If


                        End If
                        ' Index 2 is the only branch that enables ComboBox15. It puts the size in
                        ' 58 and clears both 33 and 48 regardless of NOVIYBlock; the
                        ' second-support logic below repeats the other branches.
                        If ComboBox12.SelectedIndex = 2 Then
                            If Label33.ForeColor = Color.Black Then Label33.Text = "Диаметр, м"

                            ComboBox15.Enabled = True

                            vardynamicblockpropertiesBlPAM(48).value = 0.0001 * MASHTAB  'Опора1D1
                            vardynamicblockpropertiesBlPAM(33).value = 0.0001 * MASHTAB 'Опора1D2
                            vardynamicblockpropertiesBlPAM(58).value = TextBox15.Text * MASHTAB / 2 'Опора2D2

                            If ComboBox15.Visible = True Then
                                If vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                                    If ComboBox15.SelectedIndex = 0 Then
                                        vardynamicblockpropertiesBlPAM(35).value = TextBox17.Text * MASHTAB / 2  'Опора2D1
                                        vardynamicblockpropertiesBlPAM(46).value = 0.0001 * MASHTAB 'Опора2D2
                                    End If
                                    If ComboBox15.SelectedIndex = 1 Then
                                        vardynamicblockpropertiesBlPAM(46).value = TextBox17.Text * MASHTAB / 2  'Опора2D1
                                        vardynamicblockpropertiesBlPAM(35).value = 0.0001 * MASHTAB  'Опора2D2
                                    End If
                                Else
                                    vardynamicblockpropertiesBlPAM(35).value = 0.0001 * MASHTAB  'Опора2D2
                                    vardynamicblockpropertiesBlPAM(46).value = 0.0001 * MASHTAB  'Опора2D1

                                End If

                                If vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                    If ComboBox15.SelectedIndex = 0 Then
                                        vardynamicblockpropertiesBlPAM(31).value = TextBox17.Text * MASHTAB / 2   'Опора1D2
                                        vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB 'Опора1D1
                                    End If
                                    If ComboBox15.SelectedIndex = 1 Then
                                        vardynamicblockpropertiesBlPAM(44).value = TextBox17.Text * MASHTAB / 2 'Опора1D1
                                        vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB  'Опора1D2
                                    End If
                                Else
                                    If NOVIYBlock = 1 Then
                                        If TextBox4.Text = "0" Then
                                            vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB   'Опора1D2
                                            vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB 'Опора1D1
                                            GoTo vuli
                                        End If
                                        If vardynamicblockpropertiesBlPAM(52).value + 0.1 >= 2 * vardynamicblockpropertiesBlPAM(15).value Then
                                            GoTo vuli
                                        End If
                                        If vardynamicblockpropertiesBlPAM(54).value + 0.1 >= 2 * vardynamicblockpropertiesBlPAM(15).value Then
                                            vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB   'Опора1D2
                                            vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB 'Опора1D1
                                            GoTo vuli
                                        End If
                                        If ComboBox15.SelectedIndex = 0 Then
                                            vardynamicblockpropertiesBlPAM(31).value = TextBox17.Text * MASHTAB / 2   'Опора1D2
                                            vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB 'Опора1D1
                                        End If
                                        If ComboBox15.SelectedIndex = 1 Then
                                            vardynamicblockpropertiesBlPAM(44).value = TextBox17.Text * MASHTAB / 2  'Опора1D1
                                            vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB 'Опора1D2
                                        End If

                                    Else
                                        vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB   'Опора1D2
                                        vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB 'Опора1D1
                                    End If
vuli:
                                End If
                            Else
                                vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB   'Опора1D2
                                vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB 'Опора1D1
                            End If


                        End If

                        ' The new values are written back only here. A failure in any assignment
                        ' above skips this call for the selected block and shows a message.
                        BlockPAM.Update()
                    Catch ex As Exception
                        ' On any failure in the branches above, Update is skipped, so no new value
                        ' reaches the block, and the error toast shows instead.
                        Try
                            Dim t As New ToastForm(rng.Next(2000, 2000), "Ошибка при изменении размеров опоры!!!")
                            t.Height = rng.Next(100, 100)
                            t.Show()
                        Catch ex2 As Exception

                        End Try
                    End Try
                Else
                    ' KOR100 = 1 turns on the batch path; with any other value a change in
                    ' several-block mode does nothing.
                    If KOR100 = 1 Then
                        Dim hh As String()
                        ' String.Split always returns at least one element, so the length test
                        ' always passes; an empty Obhandle yields a single empty handle for the
                        ' lookup below.
                        hh = Obhandle.Split("^")
                        If hh.Length > 0 Then
                            ToolStrip4.Visible = False
                            ProgressBar1.Visible = True
                            ProgressBar1.Minimum = 0
                            ' Maximum is the count minus one while PerformStep runs once per
                            ' handle, so the bar reaches its maximum one step early and further
                            ' steps stay clamped there. For example, three handles give Maximum 2.
                            ProgressBar1.Maximum = hh.Length - 1
                            ProgressBar1.Value = 0
                            ProgressBar1.Step = 1
                            For q = 0 To hh.Length - 1
                                ProgressBar1.PerformStep()
                                ' Each pass replaces the shared BlockPAM and property array, so
                                ' after the loop both refer to the last block in the list.
                                BlockPAM = Activdoc.HandleToObject(CStr(hh(q)))
                                vardynamicblockpropertiesBlPAM = BlockPAM.GetDynamicBlockProperties
                                ' Each block keeps the side it already uses: if 31 exceeds 44, the
                                ' size goes to 31, 33 and 35 and the other three go near zero;
                                ' otherwise, equal values included, it goes the other way.
                                ' Example: 31 = 25 and 44 = 0.01 with text 0.8 and MASHTAB 100
                                ' gives 40 at 31, 33 and 35.
                                If vardynamicblockpropertiesBlPAM(44).value < vardynamicblockpropertiesBlPAM(31).value Then
                                    ' This path reads TextBox15 directly and runs neither the
                                    ' length checks against 13 and 15 nor GEOMETRIA.
                                    vardynamicblockpropertiesBlPAM(31).value = TextBox15.Text * MASHTAB / 2   'Опора1D2
                                    vardynamicblockpropertiesBlPAM(33).value = TextBox15.Text * MASHTAB / 2 'Опора1D2
                                    vardynamicblockpropertiesBlPAM(35).value = TextBox15.Text * MASHTAB / 2  'Опора2D1
                                    vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB 'Опора1D1
                                    vardynamicblockpropertiesBlPAM(46).value = 0.0001 * MASHTAB  'Опора1D1
                                    vardynamicblockpropertiesBlPAM(48).value = 0.0001 * MASHTAB  'Опора1D1

                                Else
                                    vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB   'Опора1D2
                                    vardynamicblockpropertiesBlPAM(33).value = 0.0001 * MASHTAB 'Опора1D2
                                    vardynamicblockpropertiesBlPAM(35).value = 0.0001 * MASHTAB  'Опора2D1
                                    vardynamicblockpropertiesBlPAM(44).value = TextBox15.Text * MASHTAB / 2 'Опора1D1
                                    vardynamicblockpropertiesBlPAM(46).value = TextBox15.Text * MASHTAB / 2  'Опора1D1
                                    vardynamicblockpropertiesBlPAM(48).value = TextBox15.Text * MASHTAB / 2  'Опора1D1

                                End If
                                ' Each block is updated as soon as its properties are set, so a
                                ' failure partway through leaves the earlier blocks changed and
                                ' the later ones untouched.
                                BlockPAM.Update()
                            Next
                            ProgressBar1.Value = ProgressBar1.Maximum
                            Try
                                Dim t As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                                t.Height = rng.Next(100, 100)
                                t.Show()
                            Catch ex As Exception

                            End Try

                        End If
                        ' These lines undo the toolbar and progress bar changes made before the
                        ' loop once the batch completes.
                        ProgressBar1.Visible = False
                        ToolStrip4.Visible = True
                        ProgressBar1.Value = 0
                    End If
                End If

            Catch ex As Exception
                ' Any failure that reaches this Catch, including one from GEOMETRIA or the batch
                ' loop, restores the toolbar and hides the bar without showing a message.
                ProgressBar1.Visible = False
                ToolStrip4.Visible = True
                ProgressBar1.Value = 0
            End Try
        End If
    End Sub
#End Region
End Class
