' Handles clicks on the wire-callout toggle button and applies the new on/off state to one drawing
' block or to every selected block in the open CAD document. The button's Tag holds the state, and
' its image and tooltip are swapped to match. Form1 holds the shared state: kolBLOK picks the
' single-block path (1) or the batch path, koffBL picks the block family (5 or 50), and BlockPAM,
' varAttributesBlPAM and vardynamicblockpropertiesBlPAM are the current block, its attributes and
' its dynamic properties. For family 5 the state rewrites dynamic property 23 between paired
' variants and sets attribute visibility before FunDLINA runs. For family 50 it writes column 35
' of masBLOCK2023, calls SOHRAN2023, and toggles attributes while the "Блок_атрибут" layer is
' unlocked.
Imports System.Drawing.Imaging
Imports System.Math
Imports System.String

Partial Public Class Корректировка_новая
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any exception not caught by an inner Try lands in the outer Catch, which only hides and
    ''' resets the progress bar and shows no message.
    ''' </summary>
    Private Sub Button8V_Click(sender As Object, e As EventArgs) Handles Button8V.Click
        Try
            ' A value of 1 selects the single-block path; any other value selects the batch loop,
            ' which reuses kolBLOK as the current row index.
            If Form1.kolBLOK = 1 Then

                If Form1.koffBL = 5 Then
                    ' A Tag of 0 becomes 1 and any other value becomes 0, so the button always
                    ' ends in one of two states.
                    If Button8V.Tag = 0 Then
                        Button8V.Tag = 1
                        Button8V.BackgroundImage = My.Resources.onebit_31_6168.ToBitmap
                        ToolTip1.SetToolTip(Button8V, "Выноска провода ВКЛ!!!")
                    Else
                        Button8V.Tag = 0
                        Button8V.BackgroundImage = My.Resources.onebit_32_9157.ToBitmap
                        ToolTip1.SetToolTip(Button8V, "Выноска провода ВЫКЛ!!!")
                    End If

                    Try
                        ' vv is read once, before any rewriting, so every comparison below uses
                        ' the value as it was at the click. If item 23 does not exist, the call
                        ' throws and the empty Catch skips all visibility work, but FunDLINA still
                        ' runs.
                        Dim vv = Form1.vardynamicblockpropertiesBlPAM.item(23).value
                        ' For variants 3, 4, 6 and 7, attribute 1 is left untouched. For any other
                        ' value, its visibility follows Button7V: Tag 0 hides it and anything else
                        ' shows it.
                        If vv = "6. Ответвление (без выноски провода)" Or vv = "3. Ответвление" Or
                            vv = "4. От существующей" Or vv = "7. Существующая (без выноски провода)" Then
                        Else
                            If Button7V.Tag = 0 Then
                                Form1.varAttributesBlPAM.item(1).invisible = True
                            Else
                                Form1.varAttributesBlPAM.item(1).invisible = False
                            End If
                        End If
                        ' Only when both this button and Button9V are at 0 are variants 1, 3 and 4
                        ' switched to 5, 6 and 7; for example "3. Ответвление" becomes "6.
                        ' Ответвление (без выноски провода)". Every other combination, including a
                        ' Button9V Tag of 2, switches 5, 6 and 7 back to 1, 3 and 4.
                        If Button8V.Tag = 0 And Button9V.Tag = 0 Then
                            If vv = "1. Основной" Then
                                Form1.vardynamicblockpropertiesBlPAM.item(23).value = "5. Основной (без выноски провода)"
                            End If
                            If vv = "3. Ответвление" Then
                                Form1.vardynamicblockpropertiesBlPAM.item(23).value = "6. Ответвление (без выноски провода)"
                            End If
                            If vv = "4. От существующей" Then
                                Form1.vardynamicblockpropertiesBlPAM.item(23).value = "7. Существующая (без выноски провода)"
                            End If
                        Else
                            If vv = "5. Основной (без выноски провода)" Then
                                Form1.vardynamicblockpropertiesBlPAM.item(23).value = "1. Основной"
                            End If
                            If vv = "6. Ответвление (без выноски провода)" Then
                                Form1.vardynamicblockpropertiesBlPAM.item(23).value = "3. Ответвление"
                            End If
                            If vv = "7. Существующая (без выноски провода)" Then
                                Form1.vardynamicblockpropertiesBlPAM.item(23).value = "4. От существующей"
                            End If

                            ' When both are 1, attribute 0 is shown, and attribute 5 is shown only
                            ' if progIDstr is the AutoCAD or NanoCAD ProgID; otherwise attribute 5
                            ' keeps its current visibility. In every other case each attribute
                            ' follows its own button. For example, this Tag at 1 with Button9V.Tag
                            ' at 2 shows both attributes.
                            If Button8V.Tag = 1 And Button9V.Tag = 1 Then
                                Form1.varAttributesBlPAM.item(0).invisible = False
                                If Form1.progIDstr = "AutoCAD.Application" Or Form1.progIDstr = "NanoCAD.Application" Then
                                    Form1.varAttributesBlPAM.item(5).invisible = False
                                End If
                            Else
                                If Button8V.Tag = 0 Then
                                    Form1.varAttributesBlPAM.item(0).invisible = True
                                Else
                                    Form1.varAttributesBlPAM.item(0).invisible = False
                                End If
                                If Button9V.Tag = 0 Then
                                    Form1.varAttributesBlPAM.item(5).invisible = True
                                Else
                                    Form1.varAttributesBlPAM.item(5).invisible = False
                                End If
                            End If


                        End If

                    Catch ex As Exception

                    End Try
                    ' This runs after whatever writes succeeded above, even if the Try stopped
                    ' partway.
                    Form1.FunDLINA(Form1.vardynamicblockpropertiesBlPAM, Form1.varAttributesBlPAM)
                End If


                ' Family 50 keeps the state per block in masBLOCK2023 instead of in dynamic
                ' property 23.
                If Form1.koffBL = 50 Then
                    If Button8V.Tag = 0 Then
                        Button8V.Tag = 1
                        Button8V.BackgroundImage = My.Resources.onebit_31_6168.ToBitmap
                        ToolTip1.SetToolTip(Button8V, "Выноска провода ВКЛ!!!")
                        ' Column 35 of the current row receives "1" before SOHRAN2023 is called
                        ' with the block and its row index, so SOHRAN2023 sees the new value.
                        masBLOCK2023(Form1.kolBLOK, 35) = "1"
                        SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)
                        ' The attribute layer is unlocked only for the attribute edits and is
                        ' relocked after the inner Try. An exception inside that Try still reaches
                        ' the relock.
                        Form1.Activdoc.Layers.item("Блок_атрибут").Lock = False
                        Try
                            Dim massAtributAv4() As String
                            ' nastrBLOCK2023 is split on "^", and field 13 decides whether
                            ' attribute 2 or attribute 7 is shown. If there are fewer than 14
                            ' fields, indexing throws, the Catch swallows it, and no attribute
                            ' changes.
                            massAtributAv4 = Form1.nastrBLOCK2023.Split("^")
                            ' When Button100 reads "ВКЛ", only attribute 3 is toggled and
                            ' FunDLINA2023 is called. Otherwise the pair of attributes 7 and 2 is
                            ' switched according to field 13.
                            If Button100.Text = "ВКЛ" Then
                                Form1.varAttributesBlPAM.item(3).invisible = False
                                Form1.FunDLINA2023(Form1.vardynamicblockpropertiesBlPAM, Form1.varAttributesBlPAM)
                            Else
                                If massAtributAv4(13) = "1" Then
                                    Form1.varAttributesBlPAM.item(7).invisible = True
                                    Form1.varAttributesBlPAM.item(2).invisible = False

                                Else
                                    Form1.varAttributesBlPAM.item(7).invisible = False
                                    Form1.varAttributesBlPAM.item(2).invisible = True


                                End If
                            End If


                        Catch ex As Exception

                        End Try

                        Form1.Activdoc.Layers.item("Блок_атрибут").Lock = True

                    Else
                        Button8V.Tag = 0
                        Button8V.BackgroundImage = My.Resources.onebit_32_9157.ToBitmap
                        ToolTip1.SetToolTip(Button8V, "Выноска провода ВЫКЛ!!!")
                        masBLOCK2023(Form1.kolBLOK, 35) = "0"
                        SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)
                        Form1.Activdoc.Layers.item("Блок_атрибут").Lock = False
                        Try
                            Dim massAtributAv4() As String
                            massAtributAv4 = Form1.nastrBLOCK2023.Split("^")
                            If Button100.Text = "ВКЛ" Then
                                Form1.varAttributesBlPAM.item(3).invisible = True
                                Form1.FunDLINA2023(Form1.vardynamicblockpropertiesBlPAM, Form1.varAttributesBlPAM)
                            Else
                                ' Switching off hides both 7 and 2 whatever field 13 holds. The
                                ' split is still done but its result is not read on this path.
                                Form1.varAttributesBlPAM.item(7).invisible = True
                                Form1.varAttributesBlPAM.item(2).invisible = True

                            End If
                        Catch ex As Exception

                        End Try


                        Form1.Activdoc.Layers.item("Блок_атрибут").Lock = True

                    End If
                End If
                ' Update runs for any koffBL value, so the block is refreshed even when neither
                ' family branch matched.
                Form1.BlockPAM.Update()
            Else
                ' The bar advances one step per row. Kolvl is the row count, and rows are indexed
                ' from 1.
                ProgressBar1.Visible = True
                ProgressBar1.Minimum = 0
                ProgressBar1.Maximum = Kolvl
                ProgressBar1.Value = 0
                ProgressBar1.Step = 1


                ' The toggle happens once, before the loop, so every block in the batch receives
                ' the same new state rather than each flipping its own.
                If Button8V.Tag = 0 Then
                    Button8V.Tag = 1
                    Button8V.BackgroundImage = My.Resources.onebit_31_6168.ToBitmap
                    ToolTip1.SetToolTip(Button8V, "Выноска провода ВКЛ!!!")
                Else
                    Button8V.Tag = 0
                    Button8V.BackgroundImage = My.Resources.onebit_32_9157.ToBitmap
                    ToolTip1.SetToolTip(Button8V, "Выноска провода ВЫКЛ!!!")
                End If

                If Form1.koffBL = 5 Then

                    ' A Button9V Tag of 2 is raised to 1 here, which makes the both-on branch
                    ' reachable for this batch. That branch is never reached while the Tag is 2.
                    If Button9V.Tag = 2 Then
                        Button9V.Tag = 1
                        Button9V.BackgroundImage = My.Resources.onebit_31_6168.ToBitmap
                        ToolTip1.SetToolTip(Button9V, "Выноска длины ВКЛ!!!")
                    End If
                End If

                Try
                    ' One Try wraps the whole loop. An exception escaping the body stops the batch
                    ' at that row and leaves later rows unchanged, but cleanup after the loop
                    ' still runs.
                    For add As Integer = 1 To Kolvl 'масив выбранных блоков
                        ' kolBLOK is overwritten with the row index so that SOHRAN2023 and the
                        ' masBLOCK2023 lookups below address this row.
                        Form1.kolBLOK = add 'текуший блок дает массиву строку
                        ProgressBar1.PerformStep()
                        ' Columns 51, 52 and 53 hold the block object, its attributes and its
                        ' dynamic properties. They are loaded into Form1 so that the shared code
                        ' below acts on this block.
                        Form1.BlockPAM = masBLOCK2023(add, 51)  'текущий блок дает блок на чертеже
                        Form1.varAttributesBlPAM = masBLOCK2023(add, 52)  'и атрибуты с блока 
                        Form1.vardynamicblockpropertiesBlPAM = masBLOCK2023(add, 53) 'и динамические знач блока

                        If Form1.koffBL = 5 Then

                            Try
                                ' This is the same mapping as the single-block path, except that
                                ' the Button7V rule for attribute 1 is not applied in the batch.
                                Dim vv = Form1.vardynamicblockpropertiesBlPAM.item(23).value
                                If Button8V.Tag = 0 And Button9V.Tag = 0 Then
                                    If vv = "1. Основной" Then
                                        Form1.vardynamicblockpropertiesBlPAM.item(23).value = "5. Основной (без выноски провода)"
                                    End If
                                    If vv = "3. Ответвление" Then
                                        Form1.vardynamicblockpropertiesBlPAM.item(23).value = "6. Ответвление (без выноски провода)"
                                    End If
                                    If vv = "4. От существующей" Then
                                        Form1.vardynamicblockpropertiesBlPAM.item(23).value = "7. Существующая (без выноски провода)"
                                    End If
                                Else
                                    If vv = "5. Основной (без выноски провода)" Then
                                        Form1.vardynamicblockpropertiesBlPAM.item(23).value = "1. Основной"
                                    End If
                                    If vv = "6. Ответвление (без выноски провода)" Then
                                        Form1.vardynamicblockpropertiesBlPAM.item(23).value = "3. Ответвление"
                                    End If
                                    If vv = "7. Существующая (без выноски провода)" Then
                                        Form1.vardynamicblockpropertiesBlPAM.item(23).value = "4. От существующей"
                                    End If

                                    If Button8V.Tag = 1 And Button9V.Tag = 1 Then
                                        Form1.varAttributesBlPAM.item(0).invisible = False
                                        If Form1.progIDstr = "AutoCAD.Application" Or Form1.progIDstr = "NanoCAD.Application" Then
                                            Form1.varAttributesBlPAM.item(5).invisible = False
                                        End If
                                    Else
                                        If Button8V.Tag = 0 Then
                                            Form1.varAttributesBlPAM.item(0).invisible = True
                                        Else
                                            Form1.varAttributesBlPAM.item(0).invisible = False
                                        End If
                                        If Button9V.Tag = 0 Then
                                            Form1.varAttributesBlPAM.item(5).invisible = True
                                        Else
                                            Form1.varAttributesBlPAM.item(5).invisible = False
                                        End If
                                    End If

                                End If


                            Catch ex As Exception

                            End Try
                            Form1.FunDLINA(Form1.vardynamicblockpropertiesBlPAM, Form1.varAttributesBlPAM)
                        End If

                        If Form1.koffBL = 50 Then
                            ' Column 26 decides per block whether attribute 3 or the 7/2 pair is
                            ' toggled; the single-block path uses Button100's text for this
                            ' instead. If Nazn is Nothing, Contains throws inside the inner Try,
                            ' so that block gets no attribute change but is still saved and its
                            ' layer relocked.
                            Dim Nazn As String = masBLOCK2023(Form1.kolBLOK, 26)
                            If Button8V.Tag = 1 Then
                                masBLOCK2023(Form1.kolBLOK, 35) = "1"
                                SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)
                                Form1.Activdoc.Layers.item("Блок_атрибут").Lock = False
                                Try
                                    Dim massAtributAv4() As String
                                    massAtributAv4 = Form1.nastrBLOCK2023.Split("^")
                                    If Nazn.Contains("выноска") Then
                                        Form1.varAttributesBlPAM.item(3).invisible = False
                                        Form1.FunDLINA2023(Form1.vardynamicblockpropertiesBlPAM, Form1.varAttributesBlPAM)
                                    Else

                                        If massAtributAv4(13) = "1" Then
                                            Form1.varAttributesBlPAM.item(7).invisible = True
                                            Form1.varAttributesBlPAM.item(2).invisible = False

                                        Else
                                            Form1.varAttributesBlPAM.item(7).invisible = False
                                            Form1.varAttributesBlPAM.item(2).invisible = True


                                        End If
                                    End If


                                Catch ex As Exception

                                End Try
                                Form1.Activdoc.Layers.item("Блок_атрибут").Lock = True

                            Else
                                ' Column 35 receives "0" and is saved through SOHRAN2023 before
                                ' the attributes are hidden, mirroring the "1" branch above.
                                masBLOCK2023(Form1.kolBLOK, 35) = "0"
                                SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)
                                Form1.Activdoc.Layers.item("Блок_атрибут").Lock = False
                                Try
                                    Dim massAtributAv4() As String
                                    massAtributAv4 = Form1.nastrBLOCK2023.Split("^")
                                    If Nazn.Contains("выноска") Then
                                        Form1.varAttributesBlPAM.item(3).invisible = True
                                        Form1.FunDLINA2023(Form1.vardynamicblockpropertiesBlPAM, Form1.varAttributesBlPAM)
                                    Else
                                        Form1.varAttributesBlPAM.item(7).invisible = True
                                        Form1.varAttributesBlPAM.item(2).invisible = True

                                    End If
                                Catch ex As Exception

                                End Try


                                Form1.Activdoc.Layers.item("Блок_атрибут").Lock = True

                            End If
                        End If
                        ' Each block is updated inside the loop, after its own edits and relock,
                        ' so every row is refreshed as it is processed.
                        Form1.BlockPAM.Update()
                    Next
                Catch ex As Exception

                End Try


                ProgressBar1.Visible = False
                ProgressBar1.Value = 0
                ' kolBLOK is set to 2 rather than left at the last row index, so the next click
                ' takes the batch path again. The outer Catch does not reset it.
                Form1.kolBLOK = 2

            End If

        Catch ex As Exception
            ' Only the progress bar is reset here; tags, array values and attributes already
            ' written stay as they are.
            ProgressBar1.Visible = False
            ProgressBar1.Value = 0
        End Try
    End Sub

End Class
