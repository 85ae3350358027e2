' Rewrites the shape-related dynamic properties of one or several blocks when the shape choice in
' ComboBox6 changes. The handler works on state shared through Form1 and on the row table
' masBLOCK2023 of Корректировка_новая. Form1 supplies the current block, its property array, the
' scale MASHTAB and the kolBLOK counter. When kolBLOK is 1 it edits only the current block, using
' the size typed in TextBox7. Otherwise it walks every table row, loads each row's block and
' properties into Form1, and takes the size from column 30. Kind-50 blocks are saved back through
' SOHRAN2023, and PROVERKA runs after the edits in both modes.
Partial Public Class Корректировка_новая_геометрия
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index 0 and the text "Квадратный" select the rectangle variant, and index 1 and "Круглый"
    ''' select the round one; the single-block path tests the index, while the multi-block path
    ''' tests the text.
    ''' </summary>
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Holds the size for the single-block path only; it is multiplied by MASHTAB through
    ''' late-bound conversion, so non-numeric text raises an exception that reaches the outer
    ''' handler.
    ''' </summary>
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox

    Private Sub ComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6.SelectedIndexChanged
        ' Remembered so the error handler knows whether kolBLOK was in single-block mode, since
        ' the loop below overwrites kolBLOK with row numbers.
        Dim startKol = Form1.kolBLOK
        Try

            ' Edits run only while Mozhno is 0; any other value makes the handler do nothing.
            If Mozhno = 0 Then


                ' A value of 1 means a single block is being edited; any other value selects the
                ' loop over all Kolvl rows.
                If Form1.kolBLOK = 1 Then
                    If Form1.koffBL = 5 Then
                        ' A property 15 above 0.1 marks this pair as in use. The chosen variant
                        ' gets half the scaled size, and its partner gets 0.0001 times MASHTAB
                        ' rather than zero. For example, TextBox7 "40" with MASHTAB 1 gives 20 and
                        ' 0.0001. A selected index other than 0 or 1 leaves both values unchanged.
                        If Form1.vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                            If ComboBox6.SelectedIndex = 0 Then
                                Form1.vardynamicblockpropertiesBlPAM(35).value = (TextBox7.Text * Form1.MASHTAB) / 2
                                Form1.vardynamicblockpropertiesBlPAM(46).value = (0.0001 * Form1.MASHTAB)
                            End If
                            If ComboBox6.SelectedIndex = 1 Then
                                Form1.vardynamicblockpropertiesBlPAM(46).value = (TextBox7.Text * Form1.MASHTAB) / 2
                                Form1.vardynamicblockpropertiesBlPAM(35).value = (0.0001 * Form1.MASHTAB)
                            End If
                        Else
                            ' When the pair is not in use, both members are collapsed to the tiny
                            ' value.
                            Form1.vardynamicblockpropertiesBlPAM(35).value = (0.0001 * Form1.MASHTAB)
                            Form1.vardynamicblockpropertiesBlPAM(46).value = (0.0001 * Form1.MASHTAB)
                        End If
                        ' The same rule applies to the second pair, with property 13 as the gate
                        ' and 31 and 44 as the targets.
                        If Form1.vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                            If ComboBox6.SelectedIndex = 0 Then
                                Form1.vardynamicblockpropertiesBlPAM(31).value = (TextBox7.Text * Form1.MASHTAB) / 2
                                Form1.vardynamicblockpropertiesBlPAM(44).value = (0.0001 * Form1.MASHTAB)
                            End If
                            If ComboBox6.SelectedIndex = 1 Then
                                Form1.vardynamicblockpropertiesBlPAM(44).value = (TextBox7.Text * Form1.MASHTAB) / 2
                                Form1.vardynamicblockpropertiesBlPAM(31).value = (0.0001 * Form1.MASHTAB)
                            End If
                        Else
                            Form1.vardynamicblockpropertiesBlPAM(31).value = (0.0001 * Form1.MASHTAB)
                            Form1.vardynamicblockpropertiesBlPAM(44).value = (0.0001 * Form1.MASHTAB)
                        End If
                    End If
                    If Form1.koffBL = 50 Then
                        Dim tt As String = ""
                        Dim hh As Double = 1
                        ' If the text does not convert, the error is passed on and nothing is changed.
                        Try
                            hh = TextBox7.Text
                        Catch ex As Exception
                            Throw
                        End Try
                        ' tt stays empty when neither item is selected, and that empty name is
                        ' still written to property 17 and to column 28.
                        If ComboBox6.SelectedIndex = 0 Then tt = "Прямоугольник"
                        If ComboBox6.SelectedIndex = 1 Then tt = "Круг"
                        Form1.vardynamicblockpropertiesBlPAM(17).value = tt
                        If ComboBox6.SelectedIndex = 0 Then
                            ' Rectangle writes half the scaled size to 13 and 20, and round writes
                            ' it to 15 and 22. With hh 30 and MASHTAB 2, each gets 30. The pair
                            ' not chosen keeps its old values.
                            Form1.vardynamicblockpropertiesBlPAM(13).value = ((hh * Form1.MASHTAB) / 2)
                            Form1.vardynamicblockpropertiesBlPAM(20).value = ((hh * Form1.MASHTAB) / 2)
                        End If
                        If ComboBox6.SelectedIndex = 1 Then
                            Form1.vardynamicblockpropertiesBlPAM(15).value = ((hh * Form1.MASHTAB) / 2)
                            Form1.vardynamicblockpropertiesBlPAM(22).value = ((hh * Form1.MASHTAB) / 2)
                        End If
                        Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 28) = tt
                        Корректировка_новая.SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)
                    End If
                    ' PROVERKA is called after either kind of edit and before Update pushes the
                    ' block change.
                    PROVERKA()
                    Form1.BlockPAM.Update()
                Else
                    Корректировка_новая.ProgressBar1.Visible = True
                    Корректировка_новая.ProgressBar1.Minimum = 0
                    Корректировка_новая.ProgressBar1.Maximum = Корректировка_новая.Kolvl
                    Корректировка_новая.ProgressBar1.Value = 0
                    Корректировка_новая.ProgressBar1.Step = 1
                    ' The progress bar steps once per row, from 1 to Kolvl.
                    For ii = 1 To Корректировка_новая.Kolvl
                        ' kolBLOK doubles as the row index here, so the table writes and
                        ' SOHRAN2023 address the row being processed.
                        Form1.kolBLOK = ii
                        Корректировка_новая.ProgressBar1.PerformStep()
                        ' Columns 51 and 53 hold the block object and its property array; loading
                        ' them into Form1 makes the code below act on this row.
                        Form1.BlockPAM = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 51)
                        Form1.vardynamicblockpropertiesBlPAM = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 53)
                        Dim typ As String = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 38)
                        Dim vid As String = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 39)
                        Dim dlin As String = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 31)
                        Dim razmY As String = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 27)
                        Dim razmX As String = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 29)
                        Dim razm As String = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 28)
                        ' Column 30 supplies the size for every row in place of TextBox7.
                        Dim razshir As String = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 30)

                        ' Kind 5 follows the same pair rules as the single-block path. Of the
                        ' columns written back afterwards, only column 28 can change; the others
                        ' are stored as they were read.
                        If Form1.koffBL = 5 Then
                            If Form1.vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                                If ComboBox6.Text = "Квадратный" Then
                                    Form1.vardynamicblockpropertiesBlPAM(35).value = (razshir * Form1.MASHTAB) / 2
                                    Form1.vardynamicblockpropertiesBlPAM(46).value = (0.0001 * Form1.MASHTAB)
                                End If
                                If ComboBox6.Text = "Круглый" Then
                                    Form1.vardynamicblockpropertiesBlPAM(46).value = (razshir * Form1.MASHTAB) / 2
                                    Form1.vardynamicblockpropertiesBlPAM(35).value = (0.0001 * Form1.MASHTAB)
                                End If
                            Else
                                Form1.vardynamicblockpropertiesBlPAM(35).value = (0.0001 * Form1.MASHTAB)
                                Form1.vardynamicblockpropertiesBlPAM(46).value = (0.0001 * Form1.MASHTAB)
                            End If
                            If Form1.vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                If ComboBox6.Text = "Квадратный" Then
                                    Form1.vardynamicblockpropertiesBlPAM(31).value = (razshir * Form1.MASHTAB) / 2
                                    Form1.vardynamicblockpropertiesBlPAM(44).value = (0.0001 * Form1.MASHTAB)
                                End If
                                If ComboBox6.Text = "Круглый" Then
                                    Form1.vardynamicblockpropertiesBlPAM(44).value = (razshir * Form1.MASHTAB) / 2
                                    Form1.vardynamicblockpropertiesBlPAM(31).value = (0.0001 * Form1.MASHTAB)
                                End If
                            Else
                                Form1.vardynamicblockpropertiesBlPAM(31).value = (0.0001 * Form1.MASHTAB)
                                Form1.vardynamicblockpropertiesBlPAM(44).value = (0.0001 * Form1.MASHTAB)
                            End If
                            ' razm keeps the row's old column 28 value if the text matches neither
                            ' variant.
                            If ComboBox6.Text = "Квадратный" Then razm = "Прямоугольник"
                            If ComboBox6.Text = "Круглый" Then razm = "Круг"
                            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 38) = typ
                            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 39) = vid
                            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 31) = dlin
                            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 27) = razmY
                            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 29) = razmX
                            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 28) = razm
                            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 30) = razshir
                        End If
                        If Form1.koffBL = 50 Then
                            Dim tt As String = ""
                            Dim hh As Double = 1
                            Try
                                ' A column 30 value that does not convert is passed on and stops the loop.
                                hh = razshir
                            Catch ex As Exception
                                Throw
                            End Try
                            ' As in the single-block path, tt stays empty when the text matches
                            ' neither variant.
                            If ComboBox6.Text = "Квадратный" Then tt = "Прямоугольник"
                            If ComboBox6.Text = "Круглый" Then tt = "Круг"
                            Form1.vardynamicblockpropertiesBlPAM(17).value = tt
                            If ComboBox6.Text = "Квадратный" Then
                                Form1.vardynamicblockpropertiesBlPAM(13).value = ((hh * Form1.MASHTAB) / 2)
                                Form1.vardynamicblockpropertiesBlPAM(20).value = ((hh * Form1.MASHTAB) / 2)
                            End If
                            If ComboBox6.Text = "Круглый" Then
                                Form1.vardynamicblockpropertiesBlPAM(15).value = ((hh * Form1.MASHTAB) / 2)
                                Form1.vardynamicblockpropertiesBlPAM(22).value = ((hh * Form1.MASHTAB) / 2)
                            End If
                            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 28) = tt
                            Корректировка_новая.SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)
                        End If
                        ' Each row's block is updated inside the loop, so rows already processed
                        ' keep their changes if a later row throws.
                        Form1.BlockPAM.Update()
                    Next
                    Try
                        ' Only the first "*РАЗНЫЕ*" item is removed; Exit For leaves before the
                        ' shifted indices are read again, and any error here is ignored.
                        For kj = 0 To ComboBox6.Items.Count - 1
                            If ComboBox6.Items(kj) = "*РАЗНЫЕ*" Then
                                ComboBox6.Items.RemoveAt(kj)
                                Exit For
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                    PROVERKA()

                    ' kolBLOK is set back to 2 because the loop left it at the last row number.
                    Form1.kolBLOK = 2
                    Корректировка_новая.ProgressBar1.Visible = False
                    Корректировка_новая.ProgressBar1.Value = 0
                End If

            End If

        Catch ex As Exception
            ' If the loop was running, kolBLOK may hold a row number, so it is reset to 2; a
            ' single-block edit leaves it at 1.
            If startKol <> 1 Then Form1.kolBLOK = 2
            Корректировка_новая.ProgressBar1.Visible = False
            Корректировка_новая.ProgressBar1.Value = 0
            ' Conversion failures from TextBox7 or column 30 end up here as a message; changes
            ' made before the failure are not undone.
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
