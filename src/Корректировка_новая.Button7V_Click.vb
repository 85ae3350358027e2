' Toggles a support display option on drawing blocks, using Button7V's Tag (0 off, 1 on) with its
' icon and tooltip as the visible state. When Form1.kolBLOK is 1, mode 5 (Form1.koffBL) switches
' the wire leader: it shows or hides attribute 1 and moves dynamic property 23 between paired
' variants with and without a leader. Mode 50 swaps text between attribute pairs 1/6 and 0/5,
' stores the state in column 42 of masBLOCK2023, saves the row with SOHRAN2023 and calls
' Form1.VINOSKAOP. For any other kolBLOK, mode 50 applies that swap to rows 1 to Kolvl with a
' progress bar.
Imports System.Data.Sql
Imports System.Data.Sqlite
Imports Newtonsoft
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.IO.Ports
Imports System.Data.SqlClient
Imports System.Math
Imports System.Threading

Partial Public Class Корректировка_новая
    Inherits System.Windows.Forms.Form


    '**************************************ВЫНОСКА ОПОРЫ_Tag=23*********************************

    Private Sub Button7V_Click(sender As Object, e As EventArgs) Handles Button7V.Click
        ' Errors outside the inner Try blocks are shown to the user, and a failure leaves the form
        ' and drawing as far as they got. The inner Try blocks let the layer be relocked and the block updated even when an
        ' attribute index is missing.
        Try

            ' Only this branch reads the block already held in Form1.BlockPAM and its attribute
            ' and property arrays; the other branch reloads them from masBLOCK2023 row by row.
            If Form1.kolBLOK = 1 Then  'только в первом блоке


                ' Mode 5 changes only the block in memory: no row is saved and the attribute layer
                ' is not unlocked here.
                If Form1.koffBL = 5 Then

                    ' The Tag is flipped before it is read below, so the visibility and property
                    ' choices use the new state, not the one before the click.
                    If Button7V.Tag = 0 Then
                        Button7V.Tag = 1

                        Button7V.BackgroundImage = My.Resources.onebit_31_6168.ToBitmap
                        Me.ToolTip1.SetToolTip(Me.Button7V, "Выноска опоры ВКЛ!!!")

                    Else
                        Button7V.Tag = 0

                        Button7V.BackgroundImage = My.Resources.onebit_32_9157.ToBitmap
                        Me.ToolTip1.SetToolTip(Me.Button7V, "Выноска опоры ВЫКЛ!!!")

                    End If
                    ' An empty Catch lets a missing property 23 or attribute index end this step
                    ' silently, so the update at the end still runs.
                    Try
                        ' The current value is read once, so the mappings below compare against it
                        ' and at most one of them fires.
                        Dim put = Form1.vardynamicblockpropertiesBlPAM(23).value
                        ' Attribute 1 is left as it is for the branch and existing types and their
                        ' no-leader variants; it follows the leader button only for the other
                        ' values.
                        If put = "6. Ответвление (без выноски провода)" Or put = "3. Ответвление" Or put = "4. От существующей" Or put = "7. Существующая (без выноски провода)" Then

                        Else
                            If Button7V.Tag = 0 Then
                                Form1.varAttributesBlPAM(1).invisible = True
                            Else
                                Form1.varAttributesBlPAM(1).invisible = False
                            End If

                        End If

                        ' With Button8V and Button9V both off, the type moves to its no-leader
                        ' variant: with "1. Основной" it becomes "5. Основной (без выноски
                        ' провода)". Values that are already variants, or have none, are not
                        ' changed.
                        If Button8V.Tag = 0 And Button9V.Tag = 0 Then
                            If put = "1. Основной" Then Form1.vardynamicblockpropertiesBlPAM(23).value = "5. Основной (без выноски провода)"
                            If put = "3. Ответвление" Then Form1.vardynamicblockpropertiesBlPAM(23).value = "6. Ответвление (без выноски провода)"
                            If put = "4. От существующей" Then Form1.vardynamicblockpropertiesBlPAM(23).value = "7. Существующая (без выноски провода)"
                        Else
                            ' When either of the other buttons is on, each no-leader variant goes
                            ' back to its base type, so 5 maps to 1, 6 to 3 and 7 to 4.
                            If put = "5. Основной (без выноски провода)" Then Form1.vardynamicblockpropertiesBlPAM(23).value = "1. Основной"
                            If put = "6. Ответвление (без выноски провода)" Then Form1.vardynamicblockpropertiesBlPAM(23).value = "3. Ответвление"
                            If put = "7. Существующая (без выноски провода)" Then Form1.vardynamicblockpropertiesBlPAM(23).value = "4. От существующей"
                            ' Attribute 0 follows Button8V and attribute 5 follows Button9V; when
                            ' both are on they end up visible either way.
                            If Button8V.Tag = 1 And Button9V.Tag = 1 Then
                                Form1.varAttributesBlPAM(0).invisible = False
                                Form1.varAttributesBlPAM(5).invisible = False
                            Else
                                If Button8V.Tag = 0 Then
                                    Form1.varAttributesBlPAM(0).invisible = True
                                Else
                                    Form1.varAttributesBlPAM(0).invisible = False
                                End If
                                If Button9V.Tag = 0 Then
                                    Form1.varAttributesBlPAM(5).invisible = True
                                Else
                                    Form1.varAttributesBlPAM(5).invisible = False
                                End If

                            End If

                        End If

                    Catch ex As Exception

                    End Try

                End If

                'ЗАДНИЙ ФОН ОПОРЫ
                If Form1.koffBL = 50 Then
                    ' The background toggle affects only rows whose column 32 holds one of these
                    ' two route types; for other rows the button state and the drawing stay the
                    ' same.
                    If masBLOCK2023(Form1.kolBLOK, 32) = "Основная трасса" Or masBLOCK2023(Form1.kolBLOK, 32) = "Кабельное освещение" Then


                        ' A Tag of 1 means the background was on, so this click turns it off and
                        ' moves the text onto attributes 6 and 5.
                        If Button7V.Tag = 1 Then
                            Button7V.Tag = 0
                            Button7V.BackgroundImage = My.Resources.onebit_32_9157.ToBitmap
                            Me.ToolTip1.SetToolTip(Me.Button7V, "Задний фон опоры ВЫКЛ!!!")

                            ' Column 42 is stored before SOHRAN2023 so the saved row already holds
                            ' the new state.
                            masBLOCK2023(Form1.kolBLOK, 42) = "0"
                            SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)
                            ' The attribute layer must be unlocked while attributes change, and
                            ' the inner Try makes sure it is locked again even if an index is
                            ' missing.
                            Form1.Activdoc.Layers.item("Блок_атрибут").Lock = False
                            Try
                                Form1.varAttributesBlPAM(6).invisible = False
                                Form1.varAttributesBlPAM(1).invisible = True
                                ' With the label reading "Опора:(+)", the second text shows in
                                ' attribute 5; otherwise both attributes of that pair stay hidden.
                                If Label6V.Text = "Опора:(+)" Then
                                    Form1.varAttributesBlPAM(5).invisible = False
                                    Form1.varAttributesBlPAM(0).invisible = True
                                Else
                                    Form1.varAttributesBlPAM(5).invisible = True
                                    Form1.varAttributesBlPAM(0).invisible = True
                                End If
                                ' The text joins columns 0, 1 and 43; when these cells hold
                                ' strings "12", "/" and "a", the attribute shows "12/a".
                                Form1.varAttributesBlPAM(6).TextString = masBLOCK2023(Form1.kolBLOK, 0) + masBLOCK2023(Form1.kolBLOK, 1) + masBLOCK2023(Form1.kolBLOK, 43)
                                ' Height comes from the attribute being hidden, so the text keeps
                                ' the same size after it moves.
                                Form1.varAttributesBlPAM(6).Height = Form1.varAttributesBlPAM(1).Height
                                Form1.varAttributesBlPAM(5).TextString = masBLOCK2023(Form1.kolBLOK, 2)
                                Form1.varAttributesBlPAM(5).Height = Form1.varAttributesBlPAM(0).Height
                            Catch ex As Exception

                            End Try
                            Form1.Activdoc.Layers.item("Блок_атрибут").Lock = True
                        Else
                            ' Turning it on is the mirror case: the text moves back to attributes
                            ' 1 and 0, and 6 and 5 are hidden.
                            Button7V.Tag = 1
                            Button7V.BackgroundImage = My.Resources.onebit_31_6168.ToBitmap
                            Me.ToolTip1.SetToolTip(Me.Button7V, "Задний фон опоры ВКЛ!!!")
                            masBLOCK2023(Form1.kolBLOK, 42) = "1"
                            SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)
                            Form1.Activdoc.Layers.item("Блок_атрибут").Lock = False
                            Try
                                Form1.varAttributesBlPAM(6).invisible = True
                                Form1.varAttributesBlPAM(1).invisible = False
                                If Label6V.Text = "Опора:(+)" Then
                                    Form1.varAttributesBlPAM(5).invisible = True
                                    Form1.varAttributesBlPAM(0).invisible = False
                                Else
                                    Form1.varAttributesBlPAM(5).invisible = True
                                    Form1.varAttributesBlPAM(0).invisible = True
                                End If

                                ' The same concatenation and height copy as above, in the other
                                ' direction, so repeated clicks carry text and size back and forth
                                ' between the pairs.
                                Form1.varAttributesBlPAM(1).TextString = masBLOCK2023(Form1.kolBLOK, 0) + masBLOCK2023(Form1.kolBLOK, 1) + masBLOCK2023(Form1.kolBLOK, 43)
                                Form1.varAttributesBlPAM(1).Height = Form1.varAttributesBlPAM(6).Height
                                Form1.varAttributesBlPAM(0).TextString = masBLOCK2023(Form1.kolBLOK, 2)
                                Form1.varAttributesBlPAM(0).Height = Form1.varAttributesBlPAM(5).Height


                            Catch ex As Exception

                            End Try
                            Form1.Activdoc.Layers.item("Блок_атрибут").Lock = True
                        End If


                        ' VINOSKAOP gets the updated attribute and property arrays after the layer
                        ' is locked again, for either direction of the toggle.
                        Call Form1.VINOSKAOP(Form1.varAttributesBlPAM, Form1.vardynamicblockpropertiesBlPAM)
                    End If

                End If

                ' This is reached for any koffBL, so the current block is refreshed even when
                ' neither mode matched.
                Form1.BlockPAM.Update()

            Else

                If Form1.koffBL = 50 Then

                    ' The layer stays unlocked for the whole batch and is locked after the Catch,
                    ' so an error partway still relocks it.
                    Form1.Activdoc.Layers.item("Блок_атрибут").Lock = False
                    Try
                        ' nn keeps the new state for the loop: 0 means the background was just
                        ' turned off, 1 means it was turned on.
                        Dim nn = 0
                        If Button7V.Tag = 1 Then
                            Button7V.Tag = 0
                            Button7V.BackgroundImage = My.Resources.onebit_32_9157.ToBitmap
                            Me.ToolTip1.SetToolTip(Me.Button7V, "Задний фон опоры ВЫКЛ!!!")

                        Else
                            Button7V.Tag = 1
                            Button7V.BackgroundImage = My.Resources.onebit_31_6168.ToBitmap
                            Me.ToolTip1.SetToolTip(Me.Button7V, "Задний фон опоры ВКЛ!!!")
                            nn = 1
                        End If
                        ProgressBar1.Visible = True 'индикатор выполнения
                        ProgressBar1.Minimum = 0
                        ' One step per row: with Kolvl of 3, the bar moves 1, 2, 3 and ends full.
                        ' With Kolvl of 0, the loop body does not run at all.
                        ProgressBar1.Maximum = Kolvl
                        ProgressBar1.Value = 0
                        ProgressBar1.Step = 1
                        For b = 1 To Kolvl

                            ProgressBar1.PerformStep()
                            ' Columns 51 to 53 hold each row's block, attributes and properties.
                            ' They overwrite Form1's shared fields, which still point at the last
                            ' row after the loop.
                            Form1.BlockPAM = masBLOCK2023(b, 51)
                            Form1.varAttributesBlPAM = masBLOCK2023(b, 52)
                            Form1.vardynamicblockpropertiesBlPAM = masBLOCK2023(b, 53)

                            ' Rows of other route types still move the progress bar but get no
                            ' save, no attribute change and no update.
                            If masBLOCK2023(b, 32) = "Основная трасса" Or masBLOCK2023(b, 32) = "Кабельное освещение" Then

                                If nn = 0 Then

                                    masBLOCK2023(b, 42) = "0" 'показываем

                                    ' Every matching row is saved with the same new state,
                                    ' whatever state it had before.
                                    SOHRAN2023(Form1.BlockPAM, b)
                                    Try
                                        Form1.varAttributesBlPAM(6).invisible = False
                                        Form1.varAttributesBlPAM(1).invisible = True
                                        ' In batch mode, column 33 of each row decides the second
                                        ' attribute pair, in place of the form label used for a
                                        ' single block.
                                        If masBLOCK2023(b, 33) = "1" Then
                                            Form1.varAttributesBlPAM(5).invisible = False
                                            Form1.varAttributesBlPAM(0).invisible = True
                                        Else
                                            Form1.varAttributesBlPAM(5).invisible = True
                                            Form1.varAttributesBlPAM(0).invisible = True
                                        End If
                                        Form1.varAttributesBlPAM(6).TextString = masBLOCK2023(b, 0) + masBLOCK2023(b, 1) + masBLOCK2023(b, 43)
                                        Form1.varAttributesBlPAM(6).Height = Form1.varAttributesBlPAM(1).Height
                                        Form1.varAttributesBlPAM(5).TextString = masBLOCK2023(b, 2)
                                        Form1.varAttributesBlPAM(5).Height = Form1.varAttributesBlPAM(0).Height
                                    Catch ex As Exception

                                    End Try


                                Else


                                    masBLOCK2023(b, 42) = "1" 'показываем

                                    SOHRAN2023(Form1.BlockPAM, b)
                                    Try
                                        Form1.varAttributesBlPAM(6).invisible = True
                                        Form1.varAttributesBlPAM(1).invisible = False
                                        If masBLOCK2023(b, 33) = "1" Then
                                            Form1.varAttributesBlPAM(5).invisible = True
                                            Form1.varAttributesBlPAM(0).invisible = False
                                        Else
                                            Form1.varAttributesBlPAM(5).invisible = True
                                            Form1.varAttributesBlPAM(0).invisible = True
                                        End If
                                        ' This mirrors the single-block case: the text moves to
                                        ' attributes 1 and 0, each taking the height of its hidden
                                        ' partner.
                                        Form1.varAttributesBlPAM(1).TextString = masBLOCK2023(b, 0) + masBLOCK2023(b, 1) + masBLOCK2023(b, 43)
                                        Form1.varAttributesBlPAM(1).Height = Form1.varAttributesBlPAM(6).Height
                                        Form1.varAttributesBlPAM(0).TextString = masBLOCK2023(b, 2)
                                        Form1.varAttributesBlPAM(0).Height = Form1.varAttributesBlPAM(5).Height
                                    Catch ex As Exception

                                    End Try

                                End If
                                ' VINOSKAOP and Update run for each matching row, so each block is
                                ' redrawn as soon as its attributes change.
                                Call Form1.VINOSKAOP(Form1.varAttributesBlPAM, Form1.vardynamicblockpropertiesBlPAM)
                                Form1.BlockPAM.Update()
                            End If
                        Next


                    Catch ex As Exception
                        ' An error stops the remaining rows; rows already done keep their saved
                        ' state and drawing.
                        MsgBox(ex.Message)
                    End Try
                    Form1.Activdoc.Layers.item("Блок_атрибут").Lock = True


                End If
                ' The bar is hidden and reset even when koffBL is not 50 and the bar was never
                ' shown.
                ProgressBar1.Visible = False
                ProgressBar1.Value = 0
            End If

        Catch ex As Exception
            ' Errors not caught inside, such as a missing layer name, are shown here. Changes made
            ' before the error stay in place.
            MsgBox(ex.Message)
        End Try


    End Sub


End Class
