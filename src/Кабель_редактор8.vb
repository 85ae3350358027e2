' Inserts a coupling block named "Муфта" into a cable route drawn in AutoCAD. It splits the route
' segment selected in the Кабель_редактор grid at a typed distance from that segment's start
' point. ComboBox1 fills the size fields and Kolmuf from the Траншея table of Кабель_основная's
' dataset, while naim and varia are public and only read here. Button2_Click checks the input and
' reaches AutoCAD and the editor's active document. It then shortens or deletes the original
' segment block, inserts and configures the coupling, and adds or rewrites the matching grid row
' through Кабель_редактор.OBNOVLENIE.
Imports System.Runtime.InteropServices

Public Class Кабель_редактор8
    ''' <summary>
    ''' Equals MsgBoxStyle.SystemModal (4096), which keeps the confirmation box above other windows;
    ''' the error boxes pass 16 + 4096, which is Critical plus the same flag.
    ''' </summary>
    Const TopMostMsg = &H1000
    Dim rng As New Random
    ''' <summary>
    ''' Late-bound AutoCAD application; it stays Nothing unless progIDstr names AutoCAD, and the
    ''' later busy check then throws and is swallowed.
    ''' </summary>
    Dim AcadApp = Nothing
    Public naim As String
    Public varia As String
    ''' <summary>
    ''' Count written into attributes 8 and 9 as "000x" &amp; Kolmuf, so the default 3 gives
    ''' "000x3"; ComboBox1 recomputes it.
    ''' </summary>
    Public Kolmuf As Integer = 3
    'Создание блока в автокад
    Public Sub InsertBlock1(ByVal Activdoc)
        ' Brings in the template drawing from the Файлы folder beside the executable so that the
        ' "Муфта" definition can be found; any error is ignored because the caller retries the
        ' insert anyway.
        Try
            InsertBlock(Application.StartupPath & "\Файлы\Шаблон_кабель.dwg", 0, Activdoc)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Inserts the drawing at blockpath at the origin at unit scale and deletes the new reference
    ''' at once, so only the definitions it brought into the document remain.
    ''' </summary>
    Public Sub InsertBlock(ByVal blockpath As String, ByVal rotation As Double, ByVal Activdoc As Object)
        Try
            Dim PointVars(2) As Double
            Dim block, obrect As Object
            Dim angleValue = rotation * 3.141592 / 180
            PointVars(0) = 0
            PointVars(1) = 0
            PointVars(2) = 0
            obrect = Activdoc.ModelSpace.InsertBlock(PointVars, blockpath, 1.0, 1.0, 1.0, 0.0)
            block = obrect
            block.delete

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Кабель_редактор8_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Gives control back to the editor form on every close of this dialog.
        Try
            Кабель_редактор.Enabled = True
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try

            ' Both coupling sizes are required, and "0" counts as missing because half of TextBox2
            ' is later subtracted from the neighbouring segment values.
            If TextBox2.Text = "" Or TextBox2.Text = "0" Or TextBox3.Text = "" Or TextBox3.Text = "0" Then
                MsgBox("Установи размеры муфты!!!", 16 + 4096, "Ошибка")
                Exit Sub
            End If
        Catch
        End Try

        If Кабель_основная.progIDstr = "AutoCAD.Application" Then
            Try ' проверка на занятость автокад
                ' Attaches to the running instance; an exception here means no AutoCAD is running.
                AcadApp = Marshal.GetActiveObject(Кабель_основная.progIDstr)
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", 16 + 4096, "Ошибка")
                Exit Sub
            End Try

            Try
                ' The insert is refused while AutoCAD reports it is not idle.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", 16 + 4096, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
        End If


        Try
            Кабель_редактор.Activdoc.Activate
        Catch ex As Exception
            ' The stored document no longer responds, so the file name is taken from this form's
            ' caption with its prefix removed.
            MsgBox("Файл: " + Text.Replace("Редактор трассы для файла: ", "") + " - ЗАКРЫТ!!!", 16 + 4096, "Ошибка")
            Exit Sub
        End Try

        Dim t2 As String = "Вы уверены, что хотите вставить" + Chr(13) + "муфту в файл???"
        Dim style2 As MsgBoxStyle
        Dim title2 As String
        Dim response2 As MsgBoxResult
        style2 = MsgBoxStyle.YesNoCancel
        title2 = "Сообщение"
        response2 = MsgBox(t2, style2 + MsgBoxStyle.Question + TopMostMsg, title2)
        ' With YesNoCancel, only Yes lets the insert go on.
        If response2 = vbNo Or response2 = vbCancel Or response2 = vbAbort Or response2 = vbIgnore Then
            Exit Sub
        End If

        If TextBox1.Text = "" Or TextBox1.Text = Nothing Then
            MsgBox("Укажите расстояние от точки!!!", 16 + 4096, "Ошибка")
            Exit Sub
        End If

        Try
            ' Rewrites inputs such as "0,0" or "00" as "0", so every later check against the
            ' string "0" treats them as a zero distance.
            If CDbl(TextBox1.Text) = 0 Then TextBox1.Text = "0"
            ' Column 8 holds the segment length, and the distance must be strictly smaller: 50 on
            ' a 50-long segment is rejected. A parse failure is swallowed and the insert goes on.
            If CDbl(TextBox1.Text) >= CDbl(Кабель_редактор.DataGridView1.Item(8, Кабель_редактор.stroka).Value) Then
                MsgBox("Расстояние от точки д.б. меньше участка трассы!!!", 16 + 4096, "Ошибка")
                Exit Sub
            End If
        Catch
        End Try
        'Удаление разделяемого участка и вставка двух
        Try
            Dim objectt2 As Object = Nothing
            Dim objectt As Object = Nothing
            Dim objectt4 As Object = Nothing
            Dim Attributes As Object
            Dim DynamicProp As Object
            Dim Point1(2) As Double
            Dim Point2(2) As Double
            Dim Pointmect(2) As Double
            Dim sgs As Integer = 0
            'Проверка на занятость автокад
            Try
                If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                    Try
                        If AcadApp.GetAcadState.IsQuiescent = False Then
                            MsgBox("AutoCAD занят!!!", 16 + 4096, "Ошибка")
                            Exit Sub
                        End If
                    Catch ex As Exception
                    End Try
                End If


                ' At zero distance the coupling replaces the segment from its start point, so the
                ' code walks back to the nearest earlier cable line or coupling row, which must
                ' also give up half the coupling length; a closed crossing met first blocks the
                ' insert.
                If TextBox1.Text = "0" Then
                    If Кабель_редактор.stroka > 0 Then
                        For i = Кабель_редактор.stroka - 1 To 0 Step -1
                            If Кабель_редактор.DataGridView1.Item(6, i).Value = "Кабельная линия" Or Кабель_редактор.DataGridView1.Item(6, i).Value = "Муфта" Then
                                objectt4 = Кабель_редактор.Activdoc.HandleToObject(Кабель_редактор.DataGridView1.Item(0, i).Value)
                                Exit For
                            ElseIf Кабель_редактор.DataGridView1.Item(6, i).Value = "Закрытый переход" Then
                                MsgBox("В данную точку (ЗП) вставить муфту нельзя!!!", 16 + 4096, "Ошибка")
                                Exit Sub
                            End If
                        Next
                    End If
                End If

                ' Column 0 stores the AutoCAD handle of the segment block for each grid row.
                objectt = Кабель_редактор.Activdoc.HandleToObject(Кабель_редактор.DataGridView1.Item(0, Кабель_редактор.stroka).Value)

            Catch ex As Exception
                MsgBox("Участок с точкой " + Кабель_редактор.DataGridView1.Item(2, Кабель_редактор.stroka).Value + Кабель_редактор.DataGridView1.Item(3, Кабель_редактор.stroka).Value + " удален!!!", 16 + 4096, "Ошибка")
                Exit Sub
            End Try

            Attributes = objectt.GetAttributes
            DynamicProp = objectt.GetDynamicBlockProperties
            ' Property 3 is the segment length and property 4 its angle in radians; properties 16,
            ' 20, 28, 9 and 34 are saved before the length is changed.
            Dim dlina As Double = DynamicProp(3).value
            Dim speed_prokl As Double = DynamicProp(16).value
            Dim speed_disp As Double = DynamicProp(20).value
            Dim speed_antz As Double = DynamicProp(28).value
            Dim WidthX As Double = DynamicProp(9).value
            Dim WidthY As Double = DynamicProp(34).value
            Pointmect = objectt.InsertionPoint
            Pointmect(2) = 0
            ' Point2 is the segment's far end: start (100,200), length 50 and angle 0 give
            ' (150,200).
            Point2(0) = Pointmect(0) + ((DynamicProp(3).value) * Math.Cos(DynamicProp(4).value))
            Point2(1) = Pointmect(1) + ((DynamicProp(3).value) * Math.Sin(DynamicProp(4).value))
            Point2(2) = 0
            If TextBox1.Text = "0" Then
                Point1(0) = Pointmect(0)
                Point1(1) = Pointmect(1)
                Point1(2) = 0
            Else
                ' Shortens the original block to the typed distance, and the split point lies at
                ' that distance along the same angle: 20 gives Point1 (120,200).
                DynamicProp(3).value = CDbl(TextBox1.Text)
                Point1(0) = Pointmect(0) + ((DynamicProp(3).value) * Math.Cos(DynamicProp(4).value))
                Point1(1) = Pointmect(1) + ((DynamicProp(3).value) * Math.Sin(DynamicProp(4).value))
                Point1(2) = 0
            End If
            ' Tries up to three times, loading the template after the first failure; if all three
            ' fail, the original length is restored.
            Try
                objectt2 = Кабель_редактор.Activdoc.ModelSpace.InsertBlock(Point1, "Муфта", 1, 1, 1, 0)
            Catch ex As Exception
                Try
                    InsertBlock1(Кабель_редактор.Activdoc)
                    objectt2 = Кабель_редактор.Activdoc.ModelSpace.InsertBlock(Point1, "Муфта", 1, 1, 1, 0)
                Catch ex2 As Exception
                    Try
                        objectt2 = Кабель_редактор.Activdoc.ModelSpace.InsertBlock(Point1, "Муфта", 1, 1, 1, 0)
                    Catch
                        DynamicProp(3).value = dlina
                        MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", 16 + 4096, "Ошибка")
                        Exit Sub
                    End Try
                End Try
            End Try
            Dim Attributes3 As Object
            Dim DynamicProp2 As Object
            Attributes3 = objectt2.GetAttributes
            DynamicProp2 = objectt2.GetDynamicBlockProperties

            ' The coupling covers the rest of the segment, Point1 to Point2: 30 in the example
            ' above, or the whole 50 at zero distance.
            DynamicProp2(3).value = Math.Sqrt(((Point1(0) - Point2(0)) * (Point1(0) - Point2(0))) + ((Point1(1) - Point2(1)) * (Point1(1) - Point2(1))))
            DynamicProp2(4).value = DynamicProp(4).value
            DynamicProp2(8).value = DynamicProp(8).value

            Try
                objectt2.Layer = objectt.Layer
                If TextBox1.Text = "0" Then
                    Attributes3(0).TextString = Кабель_редактор.DataGridView1.Item(2, Кабель_редактор.stroka).Value + Кабель_редактор.DataGridView1.Item(3, Кабель_редактор.stroka).Value
                Else
                    Dim Str As String = ""
                    Str = Кабель_редактор.DataGridView1.Item(3, Кабель_редактор.stroka).Value
                    ' Collects the digit runs of column 3. "5" yields one match and the label gets
                    ' ".1", becoming "…5.1"; "5.1" yields two matches and is used unchanged.
                    Dim myResult As String() = System.Text.RegularExpressions.Regex.Matches(Str, "[0-9]+(\[0-9]+)?").Cast(Of Object).[Select](Function(M) DirectCast(M, System.Text.RegularExpressions.Match)).[Select](Function(M) M.Groups(0).Value).ToArray()
                    If myResult.Length = 1 Then
                        Attributes3(0).TextString = Кабель_редактор.DataGridView1.Item(2, Кабель_редактор.stroka).Value + Кабель_редактор.DataGridView1.Item(3, Кабель_редактор.stroka).Value + ".1"
                    Else
                        Attributes3(0).TextString = Кабель_редактор.DataGridView1.Item(2, Кабель_редактор.stroka).Value + Кабель_редактор.DataGridView1.Item(3, Кабель_редактор.stroka).Value
                    End If
                End If
            Catch
            End Try

            Try
                ' Copies further settings of the original block; a failure part-way leaves the
                ' remaining ones at the coupling's defaults.
                DynamicProp2(13).value = DynamicProp(13).value
                DynamicProp2(15).value = DynamicProp(15).value
                DynamicProp2(32).value = DynamicProp(32).value
                DynamicProp2(40).value = DynamicProp(40).value
                DynamicProp2(38).value = DynamicProp(38).value
                DynamicProp2(41).value = DynamicProp(41).value
                DynamicProp2(24).value = DynamicProp(24).value
                DynamicProp2(26).value = DynamicProp(26).value
            Catch
            End Try

            Try
                ' SOPRB is called only for a real split, with both property sets, both start
                ' points and both blocks.
                If TextBox1.Text = "0" Then
                Else
                    Кабель_основная.SOPRB(DynamicProp2, DynamicProp, Point1, Pointmect, objectt2, objectt)
                End If
            Catch ex As Exception

            End Try

            Try
                ' The new block takes over the original's values, and the earlier block found
                ' above loses half the coupling length from each.
                If TextBox1.Text = "0" Then
                    DynamicProp2(16).value = DynamicProp(16).value
                    DynamicProp2(20).value = DynamicProp(20).value
                    DynamicProp2(28).value = DynamicProp(28).value
                    DynamicProp2(9).value = DynamicProp(9).value
                    DynamicProp2(34).value = DynamicProp(34).value
                    Try
                        Dim Attributes4 As Object
                        Dim DynamicProp3 As Object
                        Attributes4 = objectt4.GetAttributes
                        DynamicProp3 = objectt4.GetDynamicBlockProperties
                        ' TextBox2.Text / 2 converts the text implicitly, so a size of 1,5 takes
                        ' 0,75 from each value.
                        DynamicProp3(16).value = DynamicProp3(16).value - (TextBox2.Text / 2)
                        DynamicProp3(20).value = DynamicProp3(20).value - (TextBox2.Text / 2)
                        DynamicProp3(28).value = DynamicProp3(28).value - (TextBox2.Text / 2)
                        DynamicProp3(9).value = DynamicProp3(9).value - (TextBox2.Text / 2)
                        DynamicProp3(34).value = DynamicProp3(34).value - (TextBox2.Text / 2)
                    Catch ex As Exception

                    End Try
                    DynamicProp2(18).value = DynamicProp2(18).value - (TextBox2.Text / 2)
                    DynamicProp2(22).value = DynamicProp2(22).value - (TextBox2.Text / 2)
                    DynamicProp2(30).value = DynamicProp2(30).value - (TextBox2.Text / 2)
                    DynamicProp2(11).value = DynamicProp2(11).value - (TextBox2.Text / 2)
                    DynamicProp2(36).value = DynamicProp2(36).value - (TextBox2.Text / 2)
                Else
                    ' The coupling gets the saved pre-split value minus what the shortened
                    ' original now reports. Then half the coupling length is taken from the
                    ' original's values and from the coupling's opposite-side values.
                    DynamicProp2(16).value = speed_prokl - DynamicProp(16).value
                    DynamicProp2(20).value = speed_disp - DynamicProp(20).value
                    DynamicProp2(28).value = speed_antz - DynamicProp(28).value
                    DynamicProp2(9).value = WidthX - DynamicProp(9).value
                    DynamicProp2(34).value = WidthY - DynamicProp(34).value
                    DynamicProp(16).value = DynamicProp(16).value - (TextBox2.Text / 2)
                    DynamicProp(20).value = DynamicProp(20).value - (TextBox2.Text / 2)
                    DynamicProp(28).value = DynamicProp(28).value - (TextBox2.Text / 2)
                    DynamicProp(9).value = DynamicProp(9).value - (TextBox2.Text / 2)
                    DynamicProp(34).value = DynamicProp(34).value - (TextBox2.Text / 2)
                    DynamicProp2(18).value = DynamicProp2(18).value - (TextBox2.Text / 2)
                    DynamicProp2(22).value = DynamicProp2(22).value - (TextBox2.Text / 2)
                    DynamicProp2(30).value = DynamicProp2(30).value - (TextBox2.Text / 2)
                    DynamicProp2(11).value = DynamicProp2(11).value - (TextBox2.Text / 2)
                    DynamicProp2(36).value = DynamicProp2(36).value - (TextBox2.Text / 2)
                End If

            Catch ex As Exception

            End Try

            Try
                ' CheckBox15 chooses between the two fixed values of property 58, and it also
                ' decides which of the two prefixes naim carries.
                If CheckBox15.Checked Then
                    DynamicProp2(58).value = "С колодцем"
                Else
                    DynamicProp2(58).value = "Без колодца"
                End If
                DynamicProp2(65).value = "1). Вариант №1"
                Attributes3(18).TextString = ""
                Attributes3(19).TextString = ""
                Attributes3(5).TextString = TextBox4.Text
                Try
                    DynamicProp2(44).value = CDbl(TextBox2.Text)
                    DynamicProp2(42).value = CDbl(TextBox3.Text)
                Catch ex As Exception

                End Try
                Try
                    If CheckBox15.Checked Then
                        ' If naim is Nothing, Replace throws and attribute 20 keeps its previous
                        ' text.
                        naim = naim.Replace("Соед.", "Тран.")
                    Else
                        naim = naim.Replace("Тран.", "Соед.")
                    End If

                    Attributes3(20).TextString = varia + "^" + ComboBox1.Text + "#" + naim
                Catch ex As Exception

                End Try

                ' Attributes 8 and 9 both receive the same count text.
                Attributes3(8).TextString = "000x" & Kolmuf
                Attributes3(9).TextString = "000x" & Kolmuf

            Catch ex As Exception

            End Try


            ' Clears attribute 1 on the original block before it is updated or deleted.
            Attributes(1).TextString = ""

            ' At zero distance the coupling already spans the whole segment, so the original block
            ' is removed rather than kept.
            If TextBox1.Text = "0" Then
                objectt.Delete
            Else
                objectt.Update
            End If
            objectt2.Update
            ' Zooms to the full original extent, from the start point to Point2.
            Try
                Кабель_редактор.Activdoc.Application.ZoomWindow(Pointmect, Point2)
            Catch
            End Try

            Try
                ' At zero distance the existing row is rebound to the coupling's handle; otherwise
                ' a new row is inserted. Obnkof, and koff for the insert, stay 1 until both are
                ' reset below.
                If TextBox1.Text = "0" Then
                    Кабель_редактор.Obnkof = 1
                    Dim sa As Integer = Кабель_редактор.stroka
                    Кабель_редактор.DataGridView1.Item(0, sa).Value = objectt2.Handle
                    Кабель_редактор.DataGridView1.Item(1, sa).Value = True
                    Кабель_редактор.OBNOVLENIE(sa)
                    Кабель_редактор.DataGridView1.Rows(sa).Visible = True
                    Кабель_редактор.DataGridView1.CurrentCell = Кабель_редактор.DataGridView1.Item(3, sa)
                Else
                    Кабель_редактор.Obnkof = 1
                    Кабель_редактор.OBNOVLENIE(Кабель_редактор.stroka)
                    ' Rows after the segment up to the next line, crossing or coupling hold points
                    ' with "x;y" in column 12. The new row goes after each point nearer the start
                    ' than the split. With the split at 40 and points at 10 and 60, it lands
                    ' before the 60 row.
                    Dim sa As Integer = Кабель_редактор.stroka + 1
                    Dim dlnew As Double = Math.Sqrt(((Pointmect(0) - Point1(0)) * (Pointmect(0) - Point1(0))) + ((Pointmect(1) - Point1(1)) * (Pointmect(1) - Point1(1))))
                    Try
                        For i2 = Кабель_редактор.stroka + 1 To Кабель_редактор.DataGridView1.Rows.Count - 1
                            If Кабель_редактор.DataGridView1.Item(6, i2).Value = "Кабельная линия" Or Кабель_редактор.DataGridView1.Item(6, i2).Value = "Закрытый переход" Or Кабель_редактор.DataGridView1.Item(6, i2).Value = "Муфта" Then
                                sa = i2
                                Exit For
                            Else
                                Dim pointobr(2) As Double
                                Dim str1() As String = Кабель_редактор.DataGridView1.Item(12, i2).Value.ToString().Split(New Char() {";"c})
                                pointobr(0) = str1(0)
                                pointobr(1) = str1(1)
                                Dim dlold As Double = Math.Sqrt(((Pointmect(0) - pointobr(0)) * (Pointmect(0) - pointobr(0))) + ((Pointmect(1) - pointobr(1)) * (Pointmect(1) - pointobr(1))))
                                If dlnew > dlold Then
                                    sa = i2 + 1
                                Else
                                    Exit For
                                End If
                            End If
                        Next i2
                    Catch
                    End Try
                    Кабель_редактор.koff = 1
                    Кабель_редактор.DataGridView1.Rows.Insert(sa)
                    Кабель_редактор.DataGridView1.Rows(sa).Visible = False
                    Кабель_редактор.DataGridView1.Item(0, sa).Value = objectt2.Handle
                    Кабель_редактор.DataGridView1.Item(1, sa).Value = True
                    Кабель_редактор.OBNOVLENIE(sa)
                    Кабель_редактор.DataGridView1.Rows(sa).Visible = True
                    Кабель_редактор.DataGridView1.CurrentCell = Кабель_редактор.DataGridView1.Item(3, sa)
                End If
            Catch
            End Try
            Кабель_редактор.Obnkof = 0
            Кабель_редактор.koff = 0

            Try
                ' Random.Next with equal bounds returns that bound, so the toast always gets 2000
                ' and a height of 100.
                Dim toast = New ToastForm(rng.Next(2000, 2000), "Муфта вставлена!!!")
                toast.Height = rng.Next(100, 100)
                toast.Show()
            Catch
            End Try
            ' Hides rather than closes the dialog, so the FormClosing handler does not run and the
            ' editor is enabled directly.
            Me.Hide()
            Кабель_редактор.Enabled = True

        Catch
        End Try
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Clears the fields, then loads the first Траншея row whose column 1 equals the chosen
        ' text and whose column 2 is "Муфта"; with no such row, the fields stay empty.
        Try
            TextBox2.Text = ""
            TextBox3.Text = ""
            TextBox4.Text = ""
            CheckBox15.Checked = False
            For ii3 = 0 To Кабель_основная.Database1DataSet1.Траншея.Rows.Count - 1
                If Кабель_основная.Database1DataSet1.Траншея.Rows(ii3).Item(1) = ComboBox1.Text And Кабель_основная.Database1DataSet1.Траншея.Rows(ii3).Item(2) = "Муфта" Then

                    ' Column 5 holds "^"-separated values: part 0 is the length, part 1 the second
                    ' size, part 3 the flag "1", and part 4 has "1" appended. Fewer than five
                    ' parts throws and leaves the fields part-filled.
                    Dim str() As String = Кабель_основная.Database1DataSet1.Траншея.Rows(ii3).Item(5).ToString().Split(New Char() {"^"c})
                    TextBox2.Text = str(0)
                    TextBox3.Text = str(1)
                    If str(3) = "1" Then
                        CheckBox15.Checked = True
                    Else
                        CheckBox15.Checked = False
                    End If
                    TextBox4.Text = str(4) + "1"
                    Try
                        Kolmuf = 0
                        ' Column 3 holds "^"-separated items of "*"-separated fields. Field 2 is
                        ' added up whenever field 7 is "Муфта", so counts 2 and 1 give Kolmuf 3.
                        Dim _str2() As String = Кабель_основная.Database1DataSet1.Траншея.Rows(ii3).Item(3).ToString().Split(New Char() {"^"c})
                        For k As Integer = 0 To _str2.Length - 1
                            Dim _str3() As String = _str2(k).Split(New Char() {"*"c})
                            If _str3(7) = "Муфта" Then
                                Kolmuf = Kolmuf + CInt(_str3(2))
                            End If
                        Next k
                        ' No matching item falls back to 3; an item with fewer than eight fields
                        ' throws first, leaving the partial sum, possibly 0.
                        If Kolmuf = 0 Then
                            Kolmuf = 3
                        End If
                    Catch ex As Exception

                    End Try

                    Exit For
                End If

            Next ii3
        Catch
        End Try
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        ' Accepts only digits, both decimal marks and Backspace, so pasted text bypasses this
        ' filter.
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." AndAlso Not e.KeyChar = ControlChars.Back Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        Dim start As Integer
        Try
            ' Turns "." into "," and restores the caret. Replace keeps the length, so the old
            ' position stays valid, and the re-raised TextChanged finds no "." and stops.
            start = TextBox1.SelectionStart
            If TextBox1.Text.Contains(".") Then
                TextBox1.Text = TextBox1.Text.Replace(".", ",")
                TextBox1.SelectionStart = start
            End If
        Catch
        End Try
    End Sub

    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        ' Same key filter as TextBox1, applied to the coupling length.
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." AndAlso Not e.KeyChar = ControlChars.Back Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        ' Same "." to "," normalisation as TextBox1.
        Dim start As Integer
        Try
            start = TextBox2.SelectionStart
            If TextBox2.Text.Contains(".") Then
                TextBox2.Text = TextBox2.Text.Replace(".", ",")
                TextBox2.SelectionStart = start
            End If
        Catch
        End Try
    End Sub

    Private Sub TextBox3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
        ' Same key filter as TextBox1, applied to the second coupling size.
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." AndAlso Not e.KeyChar = ControlChars.Back Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
        ' Same "." to "," normalisation as TextBox1.
        Dim start As Integer
        Try
            start = TextBox3.SelectionStart
            If TextBox3.Text.Contains(".") Then
                TextBox3.Text = TextBox3.Text.Replace(".", ",")
                TextBox3.SelectionStart = start
            End If
        Catch
        End Try
    End Sub
End Class
