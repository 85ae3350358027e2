' Edits one support block (BlockPAM) on a CAD profile drawing and keeps three things in step: the
' block's attributes and dynamic properties, column Nom of the Механика form's DataGridView2P
' grid, and, when OTMY is 1, the companion block OTM. Each change handler runs only while MOZNO is
' 0. It writes the new value into a grid row, then into the block, and calls Update so the drawing
' redraws. Button4 moves the block vertically, carries OTM along, and selects the block in the
' host CAD program. Most COM calls sit in empty Try blocks, so a failed step is skipped silently
' and the later steps still run.
Partial Public Class Механика_редактор_профиля
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Attribute array of BlockPAM, read by index: index 1 holds the support number caption and
    ''' index 6 holds the "value^choice" text. It must hold the block's attributes before the
    ''' handlers run, or every write to it throws and is swallowed.
    ''' </summary>
    Public varAttributesBlPAM As Object

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click 'применить изменения
        Try ' это если скомандовать с меню приложения
            ' bb goes in as 0; if FunCADminus leaves it at 1, the click stops here.
            Dim bb As Integer = 0
            Form1.FunCADminus(bb, AcadApp)
            If bb = 1 Then Exit Sub

            ' A failure to activate Activdoc99 is reported as the profile having been closed.
            Try
                Механика.Activdoc99.Activate() 'вывод на десктоп autocad`а
            Catch ex As Exception
                MsgBox("Профиль был закрыт!", vbCritical + vbSystemModal, "Ошибка")
                Exit Sub
            End Try

            Try
                ' Only X and Y are filled in below, so Z stays 0 in every point that is passed on.
                Dim p1 As Double() = New Double(2) {}
                Dim p2 As Double() = New Double(2) {}
                Dim p3 As Double() = New Double(2) {}
                Dim p4 As Double() = New Double(2) {}

                Dim varPickPointBlockPAM As Object = BlockPAM.InsertionPoint
                Try 'найдем габариты поля черчения
                    ' The zoom box spans DISTANCE either side of the insertion point, and
                    ' vertically from 5 below minus property 5 to 5 above plus property 7. With
                    ' insertion (100,50), DISTANCE 30, property 5 = 10 and property 7 = 20, the
                    ' corners are (70,35) and (130,75).
                    p3(0) = varPickPointBlockPAM(0) - DISTANCE
                    p3(1) = varPickPointBlockPAM(1) - 5 - CDbl(vardynamicblockpropertiesBlPAM(5).value)
                    p4(0) = varPickPointBlockPAM(0) + DISTANCE
                    p4(1) = varPickPointBlockPAM(1) + 5 + CDbl(vardynamicblockpropertiesBlPAM(7).value)
                    Механика.Activdoc99.Application.ZoomWindow(p3, p4)
                Catch ex As Exception

                End Try

                p1(0) = varPickPointBlockPAM(0)
                p1(1) = varPickPointBlockPAM(1)

                p2(0) = p1(0)
                ' The target keeps X and lowers Y by the ToolStripComboBox2 value divided by
                ' MASHv. With Y 100, text "500" and MASHv 10, the new Y is 50.
                p2(1) = p1(1) - CDbl(ToolStripComboBox2.Text) / MASHv
                ' Move shifts the block by p2 minus p1, which here is purely vertical.
                BlockPAM.Move(p1, p2) 'не меняет положение относительно мз

                BlockPAM.Update()

                Try
                    ' The new Y is scaled back by MASHv and added to TextBox18. With TextBox18
                    ' "12.3", Y 50 and MASHv 10, the result is "512.30", which is also copied into
                    ' grid row 12.
                    Me.TextBox5.Text = Format(CDbl(Механика.TextBox18.Text) + p2(1) * MASHv, "0.00")
                    Механика.DataGridView2P(Nom, 12).Value = TextBox5.Text
                Catch ex As Exception

                End Try

                'попробуем подправить положение остальных маркеров
                Try
                    If OTMY = 1 Then 'друга моя, подвинем мзшку, а заодно и маркеры
                        Dim varPickPointBlockPAM1 As Double() = New Double(2) {}

                        Dim NormToRel As Object
                        ' p1 is reused for OTM's own insertion point, so the Move below puts OTM's
                        ' insertion point exactly at p2, the support's new position.
                        p1 = OTM.InsertionPoint 'старая точка вставки нормы
                        NormToRel = OTM.GetDynamicBlockProperties 'старые значения атрибутов нормы

                        ' Only the "1). Без бордюра" variant is moved and gets property 2 set to
                        ' the new Y. The "5). С красными отметками" variant only stores the Y in
                        ' property 18, and other variants are left untouched.
                        If NormToRel(4).value = "1). Без бордюра" Then 'в приведении отсутствует линия бордюра
                            OTM.Move(p1, p2)
                            NormToRel(2).value = p2(1)
                        End If

                        If NormToRel(4).value = "5). С красными отметками" Then 'в приведении отсутствует линия бордюра
                            NormToRel(18).value = p2(1)
                        End If

                        OTM.Update()
                        Try
                            Механика.Activdoc99.ActiveSelectionSet.Select(3) 'выделим старые фразы с нормами
                        Catch ex As Exception

                        End Try
                        Try 'а это для 10 версии и выше, ибо 9-ой версии нет еще
                            Dim ssm0 As Object = OTM
                            Dim oneCommand As String = "_UPDATEFIELD "
                            ' The command becomes _UPDATEFIELD followed by a Lisp handent
                            ' expression for OTM's handle and two Enters, so the CAD program
                            ' refreshes the fields inside OTM.
                            Dim strCommand1 As String = "(handent " + Chr(34) + ssm0.Handle + Chr(34) + ")"
                            oneCommand = oneCommand & strCommand1 & vbCr
                            Механика.Activdoc99.SendCommand(oneCommand & vbCr)
                        Catch ex As Exception
                        End Try
                        ' Update runs again after the command so the refreshed fields are redrawn.
                        OTM.Update()
                    End If
                Catch ex As Exception

                End Try

                'выход на мзшку Autocad`а
                Try 'это если скомандовать с меню приложения
                    Try
                        AcadApp.Update()
                    Catch ex As Exception

                    End Try
                    ' TEXT3 is a Lisp expression that resolves BlockPAM's handle. AutoCAD selects
                    ' it through _SELECT, NanoCAD only highlights the block, and BricsCAD first
                    ' sends two Escapes to cancel any running command. Any other progIDstr gets no
                    ' selection.
                    Dim TEXT3 As String = "(handent " & Chr(34) & BlockPAM.Handle & Chr(34) & ")" & vbCr
                    If Form1.progIDstr = "AutoCAD.Application" Then Механика.Activdoc99.SendCommand("_SELECT" & vbCr & TEXT3 & vbCr)
                    If Form1.progIDstr = "NanoCAD.Application" Then
                        BlockPAM.Highlight(True)
                    End If
                    If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                        Механика.Activdoc99.SendCommand(Chr(27) & Chr(27))
                        Механика.Activdoc99.SendCommand("_SELECT" & vbCr & TEXT3 & vbCr)
                    End If
                Catch ex As Exception

                End Try

            Catch ex As Exception
                ' Any exception not caught by an inner Try ends up here, for example when BlockPAM
                ' can no longer be read or the ToolStripComboBox2 text is not numeric.
                MsgBox("Опора удалена!!!", vbCritical + vbSystemModal, "Ошибка")
                Exit Sub
            End Try

            Try
                ' Random.Next with equal bounds returns that bound, so the toast always gets 2000
                ' and a height of 100.
                Dim toast As New ToastForm(rng.Next(2000, 2000), "Смотрите на профиль!!!") With {.Height = rng.Next(100, 100)}
                toast.Show()
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try

    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged ' вынос свч - ошиновка
        If MOZNO = 0 Then ' только если допустимо менять атрибуты
            ' VISOTA and GLUBINA are lists split on Chr(94), "^", and matched to ComboBox3 items
            ' by index. With VISOTA "1500^2000" and index 1, TextBox3 becomes "2". The bounds
            ' check uses only the VISOTA list.
            Dim words() As String = VISOTA.Split(New Char() {Chr(94)}) 'Visota
            Dim words1() As String = GLUBINA.Split(New Char() {Chr(94)})
            If Not (Me.ComboBox3.SelectedIndex > words.Length - 1) Then
                ' Changing TextBox3 and TextBox6 fires their TextChanged handlers first, which
                ' update grid row 6, dynamic property 5 and attribute 6 before this handler
                ' continues.
                Me.TextBox3.Text = CDbl(words(Me.ComboBox3.SelectedIndex)) / 1000
                Me.TextBox6.Text = CDbl(words1(Me.ComboBox3.SelectedIndex)) / 1000
            End If

            Механика.DataGridView2P(Nom, 14).Value = ComboBox3.Text

            Try
                'методика изменения значений постоянных атрибутов
                varAttributesBlPAM(6).TextString = Me.TextBox3.Text & "^" & Me.ComboBox3.Text
                BlockPAM.Update()
            Catch ex As Exception

            End Try

        End If
    End Sub

    Private Sub TextBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox3.KeyPress
        ' Only digits, comma, point and backspace (Chr(8)) reach the box; any other key is
        ' swallowed.
        If Not Char.IsDigit(e.KeyChar) _
            AndAlso e.KeyChar <> "," _
            AndAlso e.KeyChar <> "." _
            AndAlso e.KeyChar <> Chr(8) Then
            ' обнуляем нажатую клавишу
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox3_TextChanged(sender As Object, e As EventArgs) Handles TextBox3.TextChanged ' вынос свч - ошиновка
        If MOZNO = 0 Then ' только если допустимо менять атрибуты

            Механика.DataGridView2P(Nom, 6).Value = Me.TextBox3.Text

            Try
                'методика изменения значений постоянных атрибутов
                varAttributesBlPAM(6).TextString = Me.TextBox3.Text & "^" & Me.ComboBox3.Text
                BlockPAM.Update()
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub TextBox7_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox7.KeyPress
        ' Works like the TextBox3 filter but also lets a minus sign through.
        If Not Char.IsDigit(e.KeyChar) _
       AndAlso e.KeyChar <> "," _
       AndAlso e.KeyChar <> "." _
       AndAlso e.KeyChar <> "-" _
       AndAlso e.KeyChar <> Chr(8) Then
            ' обнуляем нажатую клавишу
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox6_TextChanged(sender As Object, e As EventArgs) Handles TextBox6.TextChanged ' выносим SW
        If MOZNO = 0 Then ' только если допустимо менять атрибуты
            Try

                Механика.DataGridView2P(Nom, 14).Tag = TextBox6.Text

                Try
                    'методика изменения значений динамических атрибутов
                    vardynamicblockpropertiesBlPAM(5).value = CDbl(TextBox6.Text) / MASHv 'ОБРАТНО ПЕРЕВЕЛИ ИЗ мм В ЕДИНИЦЫ ДЛЯ АВТОКАДА, А ЗАТЕМ В ЭКРАННЫЕ ПИКСЕЛИ
                    'методика изменения значений постоянных атрибутов
                    varAttributesBlPAM(6).TextString = Me.TextBox3.Text & "^" & Me.ComboBox3.Text
                    BlockPAM.Update()
                Catch ex As Exception

                End Try
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4.SelectedIndexChanged
        If MOZNO = 0 Then ' только если допустимо менять атрибуты
            Try
                Механика.DataGridView2P(Nom, 4).Value = ComboBox4.Text

                Try
                    ' Only the exact text "А" selects the "2. Угловая" variant, colours the grid
                    ' column header, and shows Label10 and TextBox7. Any other text gives "1.
                    ' Промежуточная", a grey header, and hides them.
                    If ComboBox4.Text = "А" Then
                        vardynamicblockpropertiesBlPAM(9).value = "2. Угловая"
                        Механика.DataGridView2P.Columns(Nom).HeaderCell.Style.BackColor = Color.FromArgb(255, 192, 192) 'коричневый
                        Механика.DataGridView2P.Columns(Nom).HeaderCell.Style.ForeColor = Color.DarkRed
                    Else
                        vardynamicblockpropertiesBlPAM(9).value = "1. Промежуточная"
                        Механика.DataGridView2P.Columns(Nom).HeaderCell.Style.BackColor = Color.FromArgb(64, 64, 64) 'серый
                        Механика.DataGridView2P.Columns(Nom).HeaderCell.Style.ForeColor = Color.White
                    End If
                    Try
                        If ComboBox4.Text = "А" Then
                            Label10.Visible = True
                            TextBox7.Visible = True
                        Else
                            Label10.Visible = False
                            TextBox7.Visible = False
                        End If
                    Catch ex As Exception

                    End Try

                    BlockPAM.Update()
                Catch ex As Exception

                End Try

            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged ' Номер п\оп
        If MOZNO = 0 Then
            Try
                Механика.DataGridView2P.Columns(Nom).HeaderText = TextBox2.Text
                Try
                    ' MText codes: \L underlines the number up to the closing brace, and \P starts
                    ' a new line for the ComboBox2 text.
                    varAttributesBlPAM(1).TextString = "{\LОпора №" & TextBox2.Text & "}\P" & ComboBox2.Text
                    BlockPAM.Update()

                Catch ex As Exception

                End Try

                Try
                    'попробуем подправить атрибуты нормы
                    If OTMY = 1 Then
                        Dim varAttributesOTM As Object = Nothing
                        varAttributesOTM = OTM.GetAttributes
                        ' Attribute 0 gets "№" plus the number. Attribute 2 gets "Пр.оп.№" plus
                        ' the number, followed by ", " and the grid row 11 value only when that
                        ' cell is not empty.
                        varAttributesOTM(0).TextString = "№" & Me.TextBox2.Text

                        If Механика.DataGridView2P(Nom, 11).Value = "" Or Механика.DataGridView2P(Nom, 11).Value = Nothing Then
                            varAttributesOTM(2).TextString = "Пр.оп.№" & Me.TextBox2.Text
                        Else
                            varAttributesOTM(2).TextString = "Пр.оп.№" & Me.TextBox2.Text & ", " + Механика.DataGridView2P(Nom, 11).Value
                        End If

                        OTM.Update()
                    End If
                Catch ex As Exception

                End Try

            Catch ex As Exception

            End Try

        End If

    End Sub
End Class
