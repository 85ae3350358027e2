' Handles the form's confirm button in one of two modes, chosen by whether GNBHandle is empty.
' With no handle, it attaches to or starts AutoCAD over COM and opens the closed-crossing profile
' template read-only. It writes project data into the drawing's custom properties and into the
' Профиль form, reshapes the template's blocks and ground line to the entered values, saves a copy
' under a new name and shows Профиль. With a handle, it builds an input table on the Профиль_земля
' form from the same text boxes and shows that form instead. Both modes take ground elevations
' from TextBox4 and TextBox7, the crossing length from TextBox8 and the point numbers from
' TextBox2 and TextBox3.
Imports System.Runtime.InteropServices
Imports System.IO
Partial Public Class ПрофильГНБ_корректировка
    Inherits System.Windows.Forms.Form

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' An empty handle selects the drawing-creation mode; any other value selects the
        ' Профиль_земля table mode in the Else branch.
        If GNBHandle = "" Then
            Dim myString1 = "Вы уверены, что хотите создать ПРОФИЛЬ закрытого перехода???"
            Dim myButtons1 As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            Dim myTitle1 = "Сообщение"
            Dim myResult1 As MsgBoxResult = MsgBox(myString1, myButtons1 + MsgBoxStyle.Question + TopMostMsg, myTitle1)
            ' Only Yes continues; every other answer ends the handler before AutoCAD is touched.
            If myResult1 = MsgBoxResult.No Or myResult1 = MsgBoxResult.Cancel Or myResult1 = MsgBoxResult.Abort Or myResult1 = MsgBoxResult.Ignore Then Exit Sub
            Try
                ' Both elevations and the length are required, because the profile geometry below
                ' is computed from them; the point numbers are not checked in this mode.
                If TextBox4.Text = "" Or TextBox7.Text = "" Or TextBox8.Text = "" Then
                    MsgBox("Заполните значения отметок земли и длину ЗП!!!!!!", +MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
            ' Set to 1 only when this handler had to start a new AutoCAD, so the existing-file
            ' path quits only an instance it created itself.
            Dim idfacad As Integer = 0
            Try
                ' Tries a running instance by the configured ProgID, then by the fixed version
                ' ProgID, and only then starts a new one. A new instance is looked up again by the
                ' configured ProgID; if that lookup throws, the created instance is kept.
                AcadApp = Marshal.GetActiveObject(Кабель_основная.progIDstr)
            Catch
                Try
                    AcadApp = Marshal.GetActiveObject("AutoCAD.Application.18.1")
                Catch
                    Try
                        Dim acType As Type = Type.GetTypeFromProgID("AutoCAD.Application")
                        AcadApp = Activator.CreateInstance(acType, True)
                        Try
                            AcadApp = Marshal.GetActiveObject(Кабель_основная.progIDstr)
                        Catch
                        End Try
                        Профиль.Activdoc10 = AcadApp.ActiveDocument
                        ' A freshly started instance gets its active document stored here; the
                        ' template opened later replaces it.
                        idfacad = 1
                    Catch
                        MsgBox("Не получется запустить AutoCAD!!!!!!", +MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End Try
                End Try
            End Try
            ' The save dialog only supplies the target name; the template is saved to it with
            ' SaveAs further down.
            SaveFileDialog1.FileName = "Профиль закрытого перехода"
            SaveFileDialog1.Filter = "(*.dwg)|*.dwg|All files (*.*)|*.*"
            If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' An existing file is never overwritten: the handler reports it and does nothing
                ' more apart from quitting a self-started AutoCAD.
                If IO.File.Exists(SaveFileDialog1.FileName) Then
                    MsgBox("Файл с таким именем уже существует!!!", +MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    If idfacad = 1 Then
                        AcadApp.Quit()
                    End If
                Else
                    ' The second argument of Documents.Open opens the template read-only, so
                    ' SaveAs to the chosen name leaves the template file unchanged.
                    Try
                        Профиль.Activdoc10 = AcadApp.Documents.Open(Application.StartupPath & "\Файлы\Профиль ГНБ.dwg", True)
                    Catch ex As Exception
                        MsgBox("Нет доступа к ШАБЛОНАМ!!!!!!", +MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End Try
                    ' addSAG is the vertical offset subtracted from both elevations to place the
                    ' points on the drawing, and nachalo_profilya is the top of the profile area,
                    ' which later drives the grid, sheet border and zoom. Without valid elevations
                    ' they keep 0 and 26, the template's own layout.
                    Dim addSAG As Integer = 0

                    Dim nachalo_profilya As Integer = 26
                    Try
                        Dim variant_GNB As String = ""
                        Try
                            Try
                                ' Example: start 120 and end 115 give addSAG 100 (the difference 5
                                ' is not over 10) and nachalo_profilya 120 - 100 + 6 = 26. Start
                                ' 130 and end 110 give addSAG 110, but the difference 20 exceeds
                                ' 10, so it becomes 110 - 10 = 100 and nachalo_profilya becomes
                                ' 36.
                                If CDbl(TextBox4.Text) > CDbl(TextBox7.Text) Then
                                    ' The text is converted implicitly. The higher end sets the
                                    ' offset, except when the gap exceeds 10, in which case the
                                    ' lower end minus 10 is used so that both points fit above the
                                    ' base.
                                    addSAG = TextBox4.Text - 20
                                    If CInt(TextBox4.Text) - CInt(TextBox7.Text) > 10 Then
                                        addSAG = CInt(TextBox7.Text) - 10
                                    End If
                                    nachalo_profilya = CInt(TextBox4.Text) - addSAG + 6
                                Else
                                    addSAG = TextBox7.Text - 20
                                    If CInt(TextBox7.Text) - CInt(TextBox4.Text) > 10 Then
                                        addSAG = CInt(TextBox4.Text) - 10
                                    End If
                                    nachalo_profilya = CInt(TextBox7.Text) - addSAG + 6
                                End If
                            Catch ex As Exception

                            End Try
                            ' Both scale combo boxes are set to 1:100 to match the template, and
                            ' each set is guarded separately so one failure does not skip the
                            ' others.
                            Try
                                Профиль.ComboBox12.Text = "1:100"
                            Catch ex As Exception

                            End Try
                            Try
                                Профиль.ComboBox11.Text = "1:100"
                            Catch ex As Exception

                            End Try
                            ' The project code goes into both the drawing's custom property and
                            ' the Профиль form; the next block records the offset and the chosen
                            ' well variant in the drawing the same way.
                            Try
                                Профиль.Activdoc10.SummaryInfo.SetCustomByKey("Шифр проекта", TextBox6.Text)
                                Профиль.TextBox28.Text = (TextBox6.Text)

                            Catch ex As Exception

                            End Try
                            'ТОЧКА ОТСЧЕТА по ШАБЛОНУ
                            Try
                                Профиль.Activdoc10.SummaryInfo.SetCustomByKey("Точка отсчета", Str(addSAG))
                                Профиль.Activdoc10.SummaryInfo.SetCustomByKey("Вариант скважины", ComboBox3.Text)
                            Catch ex As Exception

                            End Try

                            ' The well count is read from the template's custom property into
                            ' KolWells, with "1" as the fallback value. Any failure between here
                            ' and the end of the grid fill reaches the catch that reports a
                            ' changed file structure.
                            Dim KolWells As String = "1"
                            Профиль.Activdoc10.SummaryInfo.GetCustomByKey("Количество скважин", KolWells)
                            Профиль.TextBox29.Text = KolWells

                            'ДЛИНЫ cкважин
                            Dim Wells1_line As String = "0"
                            Dim Wells2_line As String = "0"
                            Dim WellsTube1 As String = "0"
                            Dim WellsTube2 As String = "0"
                            Dim WellsCnt1 As String = "0"
                            ' The grid is emptied first, and then exactly three rows are created.
                            ' All of them show "0" until the well lengths are computed elsewhere.
                            Dim WellsCnt2 As String = "0"

                            Профиль.DataGridView2.RowCount = 0
                            Профиль.DataGridView2.RowCount = 3
                            Профиль.DataGridView2.Item(0, 0).Value = "Строительство скв.№1"
                            Профиль.DataGridView2.Item(1, 0).Value = Wells1_line
                            Профиль.DataGridView2.Item(0, 1).Value = "Длина по обрезку скв.№1"
                            Профиль.DataGridView2.Item(1, 1).Value = WellsCnt1
                            Профиль.DataGridView2.Item(0, 2).Value = "Длина труб скв.№1"
                            Профиль.DataGridView2.Item(1, 2).Value = WellsTube1

                            Профиль.DataGridView2.CurrentCell = Nothing
                            Профиль.DataGridView2.ClearSelection()
                        Catch ex As Exception
                            Профиль.Label42.Text = "Вы изменили структуру файла"
                        End Try
                        Try
                            ' Collects from the Траншея table every row whose type column reads
                            ' "Закрытый переход", so Профиль.ComboBox9 offers only closed
                            ' crossings; its text is then set to this form's ComboBox3 choice.
                            Dim shetch As Integer = Кабель_основная.Database1DataSet1.Траншея.Rows.Count - 1
                            For i As Integer = 0 To shetch
                                If Кабель_основная.Database1DataSet1.Траншея.Rows(i).Item(2) = "Закрытый переход" Then
                                    Профиль.ComboBox9.Items.Add(Кабель_основная.Database1DataSet1.Траншея.Rows(i).Item(1))
                                End If
                            Next
                            Профиль.ComboBox9.Text = ComboBox3.Text
                        Catch ex As Exception

                        End Try
                    Catch ex As Exception

                    End Try

                    Try
                        Dim DynamicBlockProps As Object
                        Dim point_1(2) As Double
                        Dim point_2(2) As Double
                        Dim point_0(2) As Double
                        ' When all five inputs equal the template's own values (120, 120, 50, 1,
                        ' 1), the drawing already matches them and the whole editing step is
                        ' skipped.
                        If TextBox4.Text <> "120" Or TextBox7.Text <> "120" Or TextBox8.Text <> "50" Or TextBox2.Text <> "1" Or TextBox3.Text <> "1" Then
                            Dim ent As Object = Профиль.Activdoc10.ModelSpace
                            ' point_1 and point_2 are filled only here; if the template lacks the
                            ' point blocks, they stay at zero and everything placed from them
                            ' collapses onto the origin.
                            For i = 0 To (ent.Count - 1)

                                If ent.Item(i).ObjectName = "AcDbBlockReference" Then
                                    If ent.Item(i).EffectiveName = "точка ГНБ" Then
                                        Dim GNB As Object = ent.Item(i)
                                        Dim attributes As Object = GNB.GetAttributes
                                        DynamicBlockProps = GNB.GetDynamicBlockProperties
                                        Dim Insertionpoint As Object = GNB.Insertionpoint
                                        ' The two "точка ГНБ" blocks are told apart by position:
                                        ' the one with x between 0 and 16 is the start point and
                                        ' is moved to x 15. Its first dynamic property takes the
                                        ' new height, and its first attribute takes the start
                                        ' point number.
                                        If Insertionpoint(0) > 0 And Insertionpoint(0) < 16 Then
                                            point_1(0) = 15
                                            point_1(1) = TextBox4.Text - addSAG
                                            GNB.Move(Insertionpoint, point_1)
                                            DynamicBlockProps(0).value = point_1(1)
                                            attributes(0).Textstring = TextBox2.Text
                                        End If
                                        ' The end point moves to 15 plus the crossing length at
                                        ' its own relative height. Example: length 50 and
                                        ' elevations 120 and 115 with offset 100 give point_1 (15,
                                        ' 20) and point_2 (65, 15).
                                        If Insertionpoint(0) > 16 Then
                                            point_2(0) = 15 + TextBox8.Text
                                            point_2(1) = TextBox7.Text - addSAG
                                            GNB.Move(Insertionpoint, point_2)
                                            DynamicBlockProps(0).value = point_2(1)
                                            attributes(0).Textstring = TextBox3.Text
                                        End If
                                    End If
                                End If
                            Next

                            ' The template's machine block is removed so that a fresh one fitted
                            ' to the new geometry can be inserted later.
                            For i = 0 To (ent.Count - 1)
                                If ent.Item(i).ObjectName = "AcDbBlockReference" Then
                                    If ent.Item(i).EffectiveName = "Машина ГНБ" Then
                                        ' Leaving after one deletion avoids running on with
                                        ' indexes that the removal has shifted; the next loop
                                        ' rereads Count.
                                        ent.Item(i).delete
                                        Exit For
                                    End If
                                End If
                            Next

                            ' Holds the grid width set below, which the sheet border loop reuses;
                            ' with the example point_2 x of 65 it becomes 73.
                            Dim hirengoid As Integer = 0
                            For i = 0 To (ent.Count - 1)
                                If ent.Item(i).ObjectName = "AcDbLine" Then
                                    If ent.Item(i).Layer = "Профиль_Черные отметки" Then
                                        Dim point_start(2) As Double
                                        Dim point_end(2) As Double
                                        point_start = ent.Item(i).Startpoint
                                        point_end = ent.Item(i).Endpoint
                                        ' Only a ground line starting right of the origin is
                                        ' redrawn, from the new start point to the new end point;
                                        ' lines starting at x 0 or less are kept.
                                        If point_start(0) > 0 Then
                                            ent.Item(i).Startpoint = point_1
                                            ent.Item(i).Endpoint = point_2
                                        End If
                                    End If
                                End If
                                If ent.Item(i).ObjectName = "AcDbBlockReference" Then
                                    ' The template's entry rod, from which the bore is laid, starts
                                    ' where the ground starts: at the moved start point.
                                    If ent.Item(i).EffectiveName = "Скважина ГНБ" Then ent.Item(i).Insertionpoint = point_1
                                    If ent.Item(i).EffectiveName = "Сетка ГНБ" Then
                                        Dim [SET] As Object = ent.Item(i)
                                        DynamicBlockProps = [SET].GetDynamicBlockProperties
                                        ' The grid runs 8 units past the end point and is raised
                                        ' to nachalo_profilya, so it always covers the full
                                        ' crossing and both heights.
                                        DynamicBlockProps(0).value = point_2(0) + 8
                                        hirengoid = DynamicBlockProps(0).value
                                        DynamicBlockProps(2).value = CDbl(nachalo_profilya)
                                    End If
                                    If ent.Item(i).EffectiveName = "ШКАЛА" Then
                                        Try

                                            Dim SHK As Object = ent.Item(i)
                                            DynamicBlockProps = SHK.getdynamicblockproperties
                                            ' The scale is sized the same way: properties 8 and 10
                                            ' get half the grid width and property 6 the full
                                            ' width (36.5 and 73 in the example). A failure on a
                                            ' template without these properties is contained here.
                                            DynamicBlockProps(8).value = (point_2(0) + 8) / 2
                                            DynamicBlockProps(10).value = (point_2(0) + 8) / 2
                                            DynamicBlockProps(6).value = point_2(0) + 8
                                            ' When CheckBox3 is ticked, property 5 is switched to
                                            ' the variant named by this string.
                                            If CheckBox3.Checked = True Then
                                                DynamicBlockProps(5).value = "ШКАЛА (друг под другом)"
                                            End If
                                        Catch ex As Exception

                                        End Try
                                    End If
                                    If ent.Item(i).EffectiveName = "Граница листа" Then
                                        Dim pod As Object = ent.Item(i)
                                        DynamicBlockProps = pod.GetDynamicBlockProperties
                                        Dim GRIF As Object = ent.Item(i)
                                        Dim InsertionpointGRIF As Object = GRIF.Insertionpoint
                                        ' A border block near the origin only has its height
                                        ' adjusted. Any other border also gets a width of grid
                                        ' width minus 70, which is 3 in the example, and its
                                        ' height adjustment is nachalo_profilya - 26 (0 for 26, 10
                                        ' for 36).
                                        If InsertionpointGRIF(0) < 1 Then
                                            DynamicBlockProps(2).value = CDbl(nachalo_profilya - 26)
                                        Else
                                            DynamicBlockProps(1).value = CDbl(hirengoid - 70)
                                            DynamicBlockProps(2).value = CDbl(nachalo_profilya - 26)
                                        End If
                                    End If
                                End If
                            Next

                            Try
                                Dim GNB As Object = Профиль.Activdoc10.ModelSpace.InsertBlock(point_1, "Машина ГНБ", 1, 1, 1, 0)
                                DynamicBlockProps = GNB.GetDynamicBlockProperties
                                ' The new machine block at the start point gets the horizontal
                                ' span (50 in the example) in property 11 and half of it in
                                ' properties 5 and 7. Property 36 or properties 9, 38 and 36 are
                                ' filled depending on whether the end is lower than the start.
                                DynamicBlockProps(11).value = Math.Abs(point_2(0) - point_1(0))
                                ' Example: an end at 15 below a start at 20 gives property 36 the
                                ' value 5 + 9 = 14. Otherwise properties 9 and 38 get the height
                                ' difference plus 9 and plus 10, and property 36 is fixed at 9.
                                If point_2(1) < point_1(1) Then
                                    DynamicBlockProps(36).value = Math.Abs(point_2(1) - point_1(1)) + 9
                                Else
                                    DynamicBlockProps(9).value = Math.Abs(point_2(1) - point_1(1)) + 9
                                    DynamicBlockProps(38).value = Math.Abs(point_2(1) - point_1(1)) + 10
                                    DynamicBlockProps(36).value = 9.0
                                End If
                                DynamicBlockProps(5).value = Math.Abs(point_2(0) - point_1(0)) / 2
                                DynamicBlockProps(7).value = Math.Abs(point_2(0) - point_1(0)) / 2
                                GNB.Update()

                                Try
                                    Dim doc As Object = GNB
                                    Dim chmLine As String = "_UPDATEFIELD "
                                    ' The command passes the new block to UPDATEFIELD through a
                                    ' handent expression built from its handle; the extra carriage
                                    ' return ends object selection. A failure here is ignored
                                    ' because the geometry is already in place.
                                    Dim chmLine2 As String = "(handent """ + doc.Handle + """" + ")"
                                    chmLine = chmLine & chmLine2 + vbCr
                                    Профиль.Activdoc10.SendCommand(chmLine + vbCr)
                                Catch ex As Exception

                                End Try
                            Catch ex As Exception

                            End Try
                            ' Regenerates the drawing so that the moved and resized blocks are
                            ' displayed before the view is zoomed.
                            Dim z As String = "_REGEN"
                            Профиль.Activdoc10.SendCommand(z + vbCr)

                            Dim trmin_1(2) As Double
                            Dim trmax_1(2) As Double
                            trmin_1(0) = 0
                            trmin_1(1) = 0
                            ' The zoom window runs from the origin to the grid's right edge and
                            ' the top of the profile: (0,0) to (73,26) in the example.
                            trmax_1(0) = point_2(0) + 8
                            trmax_1(1) = nachalo_profilya
                            Профиль.Activdoc10.Application.ZoomWindow(trmin_1, trmax_1)
                        End If
                    Catch ex As Exception
                        ' Any uncaught error while editing stops the handler before saving, so the
                        ' chosen file is never created and the template copy stays open in
                        ' AutoCAD.
                        MsgBox("Не удалось изменить профиль по введенным значениям!!!!!!", +MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End Try

                    ' A save error is reported and ends the handler before the success message
                    ' below.
                    Try
                        Профиль.Activdoc10.Activate()
                        Профиль.Activdoc10.SaveAs(SaveFileDialog1.FileName)
                        Профиль.Label42.Text = "Активный файл: " + Профиль.Activdoc10.Name

                    Catch ex As Exception
                        MsgBox("Не удалось сохранить файл!!!!!!", +MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End Try

                    ' This form is hidden before the success message and closed after it, and only
                    ' then is Профиль, already filled above, shown.
                    Me.Hide()
                    MsgBox("Команда выполнена УСПЕШНО!!!", +MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Me.Close()
                    Профиль.Show()

                End If
            End If
        Else

            ' In this mode no drawing is created: the crossing's data goes into a table on the
            ' Профиль_земля form, which takes over from here.
            Try
                If TextBox2.Text = "" Or TextBox3.Text = "" Then
                    MsgBox("Заполните номера точек закрытого перехода!!!!!!", +MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
            ' The table gets six rows, of which only the first three are shown later, with labels
            ' for route type, section length and ground elevation. Column 1 is headed with the
            ' start point number.
            Me.Hide()
            Профиль_земля.VID = 1
            Профиль_земля.DataGridView3.RowCount = 6
            Профиль_земля.DataGridView3.Item(0, 0).Value = "Тип трассы"
            Профиль_земля.DataGridView3.Item(0, 1).Value = "Длина участка, м"
            Профиль_земля.DataGridView3.Item(0, 2).Value = "Черная отметка земли"
            Профиль_земля.DataGridView3.Columns(1).HeaderText = TextBox2.Text
            ' Column 0 is made read-only green label cells, and column 1 is given a blue style to
            ' match the end column added below.
            For i = 0 To Профиль_земля.DataGridView3.RowCount - 1
                Профиль_земля.DataGridView3.Rows(i).Height = 25
                Профиль_земля.DataGridView3.Item(0, i).ReadOnly = True
                Профиль_земля.DataGridView3.Item(0, i).Style.BackColor = Color.Green
                Профиль_земля.DataGridView3.Item(0, i).Style.SelectionBackColor = Color.Green
                Профиль_земля.DataGridView3.Item(0, i).Style.ForeColor = Color.White
                Профиль_земля.DataGridView3.Item(1, i).Style.BackColor = Color.Blue
                Профиль_земля.DataGridView3.Item(1, i).Style.ForeColor = Color.White
            Next
            ' The end point column is built to look like column 1 and is not sortable, so the
            ' column order always stays label, start, end.
            Dim column As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn
            With column
                .HeaderText = TextBox3.Text
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .Width = 150
                .DividerWidth = 5
                .DefaultCellStyle.BackColor = Color.Blue
                .DefaultCellStyle.ForeColor = Color.White
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With
            ' A table still open from an earlier crossing keeps only its start column before the end's is added.
            Профиль_земля.DataGridView3.ColumnCount = 2
            Профиль_земля.DataGridView3.Columns.Add(column)

            ' Rows 3 to 5 stay allocated but hidden, so the user sees only the three labelled
            ' rows.
            For i = 3 To 5
                Профиль_земля.DataGridView3.Rows(i).Visible = False
            Next
            Try
                Dim acadObj As Object = Nothing
                ' The object behind GNBHandle decides the route type: a block reference is entered
                ' as "ЗП", anything else as "Полилиния". If the handle cannot be resolved, the
                ' catch leaves those cells empty.
                acadObj = Activdoc0.HandleToObject(GNBHandle)
                ' In both cases the length goes only under the start column, while the start and
                ' end elevations go into their own columns.
                If acadObj.ObjectName = "AcDbBlockReference" Then
                    Dim attributes As Object = acadObj.GetAttributes
                    Dim attributesProps As Object = acadObj.GetDynamicBlockProperties
                    Профиль_земля.DataGridView3.Item(1, 0).Value = "ЗП"
                    Профиль_земля.DataGridView3.Item(2, 0).Value = "ЗП"

                    Профиль_земля.DataGridView3.Item(1, 1).Value = TextBox8.Text
                    Профиль_земля.DataGridView3.Item(2, 1).Value = ""
                    Профиль_земля.DataGridView3.Item(1, 2).Value = TextBox4.Text
                    Профиль_земля.DataGridView3.Item(2, 2).Value = TextBox7.Text
                Else
                    Профиль_земля.DataGridView3.Item(1, 0).Value = "Полилиния"
                    Профиль_земля.DataGridView3.Item(2, 0).Value = "Полилиния"

                    Профиль_земля.DataGridView3.Item(1, 1).Value = TextBox8.Text
                    Профиль_земля.DataGridView3.Item(2, 1).Value = ""
                    Профиль_земля.DataGridView3.Item(1, 2).Value = TextBox4.Text
                    Профиль_земля.DataGridView3.Item(2, 2).Value = TextBox7.Text

                    Профиль_земля.ToolStripButton3.Visible = False
                End If
            Catch ex As Exception

            End Try

            Профиль_земля.DataGridView3.Item(1, 0).ReadOnly = True
            Профиль_земля.DataGridView3.Item(2, 0).ReadOnly = True
            Профиль_земля.DataGridView3.Item(1, 1).ReadOnly = True
            Профиль_земля.DataGridView3.Item(2, 1).ReadOnly = True
            Профиль_земля.ToolStripLabel2.Visible = False
            Профиль_земля.ToolStripButton3.Visible = False
            Профиль_земля.ToolStripSplitButton1.Visible = False
            Профиль_земля.Text = "Создание профиля закрытого перехода"
            Профиль_земля.Height = 300
            Профиль_земля.Show()
        End If

    End Sub
End Class
