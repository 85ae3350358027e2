' Loads the route editor grid from the active CAD drawing when ToolStripButton1 is clicked. It
' connects through Form1.FunCAD and places an undo mark. It then picks the layers to read: either
' those stored in the drawing's custom property and chosen in Редактор10, or every layer holding
' one of three pole block definitions found by a whole-drawing selection. Each chosen layer is
' passed to MASSIV, and the rows found in DataGridView2 afterwards are copied into DataGridView1
' with tooltips, styles, flag columns and filter-list entries, then checked by PROVERCA. The flags
' koff and POSLKOF are 1 while this runs; the GoTo exits and the normal end all reach label 1,
' which lowers them and hides the progress bar.
Imports System.ComponentModel
Imports System.Runtime.InteropServices

Partial Public Class Редактор
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        'ЗАГРУЗКА ВСЕХ СЛОЕВ В ТАБЛИЦУ И ПОИСК БЛОКОВ В ОБЩЕЙ МАССЕ И НА СЛОЯХ
        If Первоначальная.MOZHNO99 = 1 Then
            GoTo 1
        End If

        'ЗАПУСКАЕМ ФЛАГ ЧТО ПОШЛА ОЧЕНЬ ДОЛГАЯ ВЫБОРКА И НИЧЕГО БОЛЬШЕ НЕ ДЕЛАЕМ ИЗБЕГАЕМ ЗАВИСАНИЙ
        koff = 1
        ' Double buffering is best-effort: a failure here is ignored and loading continues.
        Try
            SetDoubleBuffered(DataGridView1)
            SetDoubleBuffered(DataGridView2)
        Catch ex As Exception

        End Try

        ' POSLKOF is raised together with koff and both are lowered only at label 1.
        POSLKOF = 1
        Dim Na As Integer = 0
        ' Na starts at 0 and is checked after Form1.FunCAD has been given it along with AcadApp
        ' and Activdoc; if it reads 1 afterwards, the method jumps to cleanup before any grid or
        ' list is touched.
        Form1.FunCAD(Na, AcadApp, Activdoc)
        If Na = 1 Then
            GoTo 1
        End If

        Try
            ' Reading Activdoc.Name goes through COM and can fail; the title then keeps its old
            ' text and loading goes on.
            Me.Text = "Идет обработка и проверка файла: " + Activdoc.Name + " ..."
        Catch ex As Exception

        End Try

        Form1.FunMASHTAB(Activdoc)

        ' The ProgID string held by Form1 decides further down whether an undo mark is placed in
        ' the drawing.
        progIDstr = Form1.progIDstr
        Try
            ' The grid is hidden while it is rebuilt and made visible again when the dialog is
            ' left without a choice, when layer collection fails, and after a successful fill.
            ' Each filter list restarts with the single entry !Все, which the layer loop below
            ' skips.
            DataGridView1.Visible = False
            CheckBox1.Checked = False
            DataGridView1.Rows.Clear()
            DataGridView1.RowCount = 0
            DataGridView1.Refresh()
            ComboBox1.Items.Clear()
            ComboBox1.Items.Add("!Все")

            ComboBox2.Items.Clear()
            ComboBox2.Items.Add("!Все")
            ComboBox2.Text = "!Все"

            ComboBox4.Items.Clear()
            ComboBox4.Items.Add("!Все")
            ComboBox4.Text = "!Все"


            ComboBox5.Items.Clear()
            ComboBox5.Items.Add("!Все")
            ComboBox5.Text = "!Все"


            ComboBox3.Items.Clear()
            ComboBox3.Items.Add("!Все")
            ComboBox3.Text = "!Все"

            ' Privazka is set to 1 only if every clear above succeeded, since it sits inside the
            ' same Try.
            Privazka = 1
        Catch ex As Exception

        End Try
        Try
            ' Columns 2 and 3 are shown in italic Times New Roman 10 for every row, before any row
            ' is added.
            DataGridView1.Columns(2).DefaultCellStyle.Font = New Drawing.Font("Times New Roman", 10, FontStyle.Italic)
            DataGridView1.Columns(3).DefaultCellStyle.Font = New Drawing.Font("Times New Roman", 10, FontStyle.Italic)
        Catch ex As Exception

        End Try
        Try
            ' These columns size themselves to their content while rows are added; after the fill,
            ' each width is captured and the mode is switched off, so the fitted widths are kept.
            DataGridView1.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells

            DataGridView1.Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(5).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells

            DataGridView1.Columns(8).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(9).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(10).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells

            DataGridView1.Columns(13).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(14).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(15).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(16).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells

            DataGridView1.Columns(30).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(31).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(32).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(33).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(34).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(35).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(36).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(37).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(38).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(39).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(40).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Catch ex As Exception

        End Try
        Try
            ' Only under the AutoCAD or BricsCAD ProgID is an UNDO Mark sent, so the drawing can
            ' be undone back to this point in one step; OTM = 1 records that the mark was placed.
            If progIDstr = "AutoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                Activdoc.SendCommand("_UNDO" + vbCr + "_M" + vbCr)
                OTM = 1
            End If
        Catch ex As Exception

        End Try

        ' DELAY is cleared before Редактор10 can be shown, so a value still 0 after the dialog
        ' closes means no choice was confirmed. Редактор10 is closed first and its CheckBox1 is
        ' checked, so a whole-drawing scan is the default when the dialog never appears.
        DELAY = 0
        Редактор10.Close()
        Try
            Редактор10.CheckBox1.Checked = True

            Dim TT As String = ""
            Dim TEXT9() As String
            ' The custom drawing property Построение_TALRIVIO holds records separated by '$'; each
            ' record is split on '^' and field 1 is taken as a layer name. For 'x^A$y^B' the
            ' dialog gets two checked rows, A and B. Any exception ends the loop silently and
            ' keeps the rows already added.
            Activdoc.SummaryInfo.GetCustomByKey("Построение_TALRIVIO", TT)
            TEXT9 = TT.Split("$")
            For ii = 0 To TEXT9.Length - 1
                Dim TEXT2() As String = TEXT9(ii).Split("^")
                Редактор10.DataGridView100.Rows.Add()
                Редактор10.DataGridView100(0, Редактор10.DataGridView100.RowCount - 1).Value = True
                Редактор10.DataGridView100(1, Редактор10.DataGridView100.RowCount - 1).Value = TEXT2(1)
            Next
            Редактор10.DataGridView100.CurrentCell = Nothing
            Редактор10.DataGridView100.ClearSelection()
        Catch e7 As Exception

        End Try
        ' The dialog is shown only when the property produced rows; otherwise DELAY stays 0 and
        ' CheckBox1 stays checked, which leads to the whole-drawing scan below.
        If Редактор10.DataGridView100.RowCount > 0 Then

            Редактор10.ShowDialog(Me)
            If DELAY = 0 Then
                'НЕ ВЫБРАЛИ НИЧЕГО НАДО ЗАКРЫВАТЬ
                DataGridView1.Visible = True
                GoTo 1
            End If

        End If

        Try

            ' ent3 is declared without a type, so Name, Delete, Select and Count are late-bound
            ' COM calls resolved at run time.
            Dim ent3
            ' The drawing is scanned when CheckBox1 stayed checked or no dialog was shown;
            ' otherwise the layers ticked in DataGridView100 are used as given, without reading
            ' the drawing.
            If Редактор10.CheckBox1.Checked = True Or DELAY = 0 Then

                ' SelectionSets.Add raises an error if the name already exists, so any earlier
                ' "Synerio" set is deleted first. Only the first match is deleted, since names are
                ' unique.
                For Each ent3 In Activdoc.SelectionSets
                    If ent3.Name = "Synerio" Then
                        ent3.Delete()
                        Exit For
                    End If
                Next

                ' The filter pairs DXF group code 0 (entity type) with the value insert, so only
                ' block references are selected. Mode 5 passed to Select takes them from the whole
                ' drawing rather than from a window or a point.
                Dim fType8(0) As Short
                Dim fData8(0)
                fType8(0) = 0 ' Код объекта
                fData8(0) = "insert"

                ent3 = Activdoc.SelectionSets.Add("Synerio")
                ent3.Select(5, , , fType8, fData8)

                Try

                    ' If the first selection came back empty, the same filter is applied once more
                    ' with newly built arrays. Errors in this retry are ignored, and the loop
                    ' below sees whatever the set then holds.
                    If ent3.Count = 0 Then

                        fType8 = New Short(0) {}
                        fData8 = New Object(0) {}
                        fType8(0) = 0 ' Код объекта
                        fData8(0) = "insert"

                        ent3.Select(5, , , fType8, fData8)
                    End If
                Catch ex As Exception

                End Try

                ' BROBRO counts the matching pole references over all layers, and it is
                ' incremented before the layer is read.
                Dim BROBRO As Integer
                For Each ent As Object In ent3  'Собираем все примитивы
                    If ent.ObjectName = "AcDbBlockReference" Then
                        ' EffectiveName is compared rather than Name, so dynamic block references
                        ' with anonymous names still match. The older pole, which the program
                        ' inserts as Блок_Опора_Нилед, and the 2023 pole count as poles.
                        If ent.EffectiveName = "Блок_Опора_Talrivio" Or ent.EffectiveName = "Блок_Опора_Нилед" Or ent.EffectiveName = "Блок_ЛЭП_ПРО_Опора2023" Then
                            Try
                                BROBRO += 1
                                ' Layers whose name contains '#' are never offered, and each layer
                                ' is added at most once. ComboBox2 therefore ends up as !Все plus
                                ' one entry per distinct pole layer. A reference whose layer
                                ' cannot be read is passed over by the empty Catch.
                                If ent.layer.ToString.Contains("#") = False Then
                                    If Not ComboBox2.Items.Contains(ent.layer) Then
                                        ComboBox2.Items.Add(ent.layer)

                                    End If

                                End If
                            Catch es As Exception

                            End Try

                        End If
                    End If
                Next
            Else
                ' Only rows whose checkbox in column 0 is True contribute, with the layer name
                ' taken from column 1.
                For frs = 0 To Редактор10.DataGridView100.RowCount - 1
                    If Редактор10.DataGridView100(0, frs).Value = True Then
                        ComboBox2.Items.Add(Редактор10.DataGridView100(1, frs).Value)
                    End If
                Next
            End If


        Catch eg As Exception
            ' A failure anywhere in layer collection shows the exception text in a modal box,
            ' makes the grid visible again and skips the whole fill.
            DataGridView1.Visible = True
            MsgBox(eg.Message, vbCritical + vbSystemModal, "Сообщение")
            GoTo 1
        End Try

        Dim MASS(2) As Double
        Dim MASS2(2) As Double

        ' The same kol variable is passed to MASSIV for every layer in turn and is not reset
        ' between layers.
        Dim kol As Integer = 0

        Try


            ' Each layer except !Все is processed on its own: DataGridView2 is emptied, MASSIV is
            ' called with the layer name, and whatever rows DataGridView2 then holds are appended
            ' to DataGridView1. If MASSIV throws, the rows it left behind are still copied.
            For ii3 = 0 To ComboBox2.Items.Count - 1
                If ComboBox2.Items(ii3) <> "!Все" Then

                    DataGridView2.Rows.Clear()
                    Try
                        MASSIV(ComboBox2.Items(ii3), kol)


                    Catch ex As Exception

                    End Try
                    For ii2 = 0 To DataGridView2.RowCount - 1

                        DataGridView1.Rows.Add()
                        ' Column 0 takes both the value and the Tag from DataGridView2, while
                        ' column 1 starts checked with an empty Tag.
                        DataGridView1(0, DataGridView1.RowCount - 1).Value = DataGridView2(0, ii2).Value
                        DataGridView1(0, DataGridView1.RowCount - 1).Tag = DataGridView2(0, ii2).Tag

                        DataGridView1(1, DataGridView1.RowCount - 1).Tag = ""


                        ' The row header of each loaded row opens ContextMenuStrip1.
                        DataGridView1.Rows(DataGridView1.RowCount - 1).HeaderCell.ContextMenuStrip = ContextMenuStrip1

                        DataGridView1(1, DataGridView1.RowCount - 1).Value = True
                        DataGridView1(2, DataGridView1.RowCount - 1).Value = DataGridView2(2, ii2).Value
                        ' Most copied cells get a tooltip 'На трассе: ' followed by the value as
                        ' it was loaded from DataGridView2.
                        DataGridView1(2, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1(2, DataGridView1.RowCount - 1).Value

                        ' A row whose column 2 reads 'Отв. №' has column 2 locked here, and
                        ' further down column 13 is locked and shows '-//-' in place of the copied
                        ' value.
                        If DataGridView1(2, DataGridView1.RowCount - 1).Value = "Отв. №" Then
                            DataGridView1(2, DataGridView1.RowCount - 1).ReadOnly = True
                        End If
                        DataGridView1(3, DataGridView1.RowCount - 1).Value = DataGridView2(3, ii2).Value
                        ' An empty column 3 is marked with a dark red background and white text so
                        ' missing values stand out.
                        If DataGridView1(3, DataGridView1.RowCount - 1).Value = "" Then
                            DataGridView1(3, DataGridView1.RowCount - 1).Style.BackColor = Color.DarkRed
                            DataGridView1(3, DataGridView1.RowCount - 1).Style.ForeColor = Color.White
                        End If
                        DataGridView1(3, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1(3, DataGridView1.RowCount - 1).Value

                        DataGridView1(4, DataGridView1.RowCount - 1).Value = DataGridView2(4, ii2).Value
                        DataGridView1(4, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1(4, DataGridView1.RowCount - 1).Value

                        DataGridView1(5, DataGridView1.RowCount - 1).Value = DataGridView2(5, ii2).Value
                        DataGridView1(5, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1(5, DataGridView1.RowCount - 1).Value

                        DataGridView1(6, DataGridView1.RowCount - 1).Value = DataGridView2(6, ii2).Value
                        DataGridView1(6, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1(6, DataGridView1.RowCount - 1).Value

                        DataGridView1(7, DataGridView1.RowCount - 1).Value = DataGridView2(7, ii2).Value

                        DataGridView1(7, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1(7, DataGridView1.RowCount - 1).Value

                        DataGridView1(8, DataGridView1.RowCount - 1).Value = DataGridView2(8, ii2).Value

                        DataGridView1(8, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1(8, DataGridView1.RowCount - 1).Value

                        DataGridView1(9, DataGridView1.RowCount - 1).Value = DataGridView2(9, ii2).Value
                        DataGridView1(9, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1(9, DataGridView1.RowCount - 1).Value

                        DataGridView1(10, DataGridView1.RowCount - 1).Value = DataGridView2(10, ii2).Value
                        DataGridView1(10, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1(10, DataGridView1.RowCount - 1).Value
                        DataGridView1(11, DataGridView1.RowCount - 1).Value = DataGridView2(11, ii2).Value
                        DataGridView1(11, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1(11, DataGridView1.RowCount - 1).Value

                        DataGridView1(12, DataGridView1.RowCount - 1).Value = DataGridView2(12, ii2).Value
                        DataGridView1(12, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1(12, DataGridView1.RowCount - 1).Value


                        If DataGridView1(2, DataGridView1.RowCount - 1).Value = "Отв. №" Then

                            DataGridView1(13, DataGridView1.RowCount - 1).ReadOnly = True
                            DataGridView1(13, DataGridView1.RowCount - 1).Value = "-//-"

                            DataGridView1(13, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1(13, DataGridView1.RowCount - 1).Value


                        Else
                            'Выбор для таблицы TELREVAN

                            DataGridView1(13, DataGridView1.RowCount - 1).Value = DataGridView2(13, ii2).Value
                            DataGridView1(13, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1(13, DataGridView1.RowCount - 1).Value
                        End If


                        DataGridView1(14, DataGridView1.RowCount - 1).Value = DataGridView2(14, ii2).Value

                        DataGridView1(14, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1(14, DataGridView1.RowCount - 1).Value


                        DataGridView1(15, DataGridView1.RowCount - 1).Value = DataGridView2(15, ii2).Value
                        DataGridView1(15, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1(15, DataGridView1.RowCount - 1).Value

                        DataGridView1(16, DataGridView1.RowCount - 1).Value = DataGridView2(16, ii2).Value
                        DataGridView1(16, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1(16, DataGridView1.RowCount - 1).Value

                        ' DataGridView2 marks emphasis for column 16 through its tooltip text: '1'
                        ' gives bold 14 pt, and any other text gives regular 12 pt.
                        If DataGridView2(16, ii2).ToolTipText = "1" Then
                            DataGridView1(16, DataGridView1.RowCount - 1).Style.Font = New Drawing.Font("Times New Roman", 14, FontStyle.Bold)
                        Else
                            DataGridView1(16, DataGridView1.RowCount - 1).Style.Font = New Drawing.Font("Times New Roman", 12, FontStyle.Regular)
                        End If
                        'Комментарий блок
                        DataGridView1(18, DataGridView1.RowCount - 1).Value = DataGridView2(18, ii2).Value
                        'Oбщ длина (м)
                        DataGridView1(20, DataGridView1.RowCount - 1).Value = DataGridView2(20, ii2).Value
                        ' Columns 18, 20, 19 and 22 are copied without tooltips.
                        DataGridView1(19, DataGridView1.RowCount - 1).Value = DataGridView2(19, ii2).Value

                        'Проводов
                        DataGridView1(22, DataGridView1.RowCount - 1).Value = DataGridView2(22, ii2).Value

                        ' A Tag of '0' in column 19 or 22 of DataGridView2 becomes an empty string
                        ' in DataGridView1; any other Tag is carried over as it is.
                        If DataGridView2(19, ii2).Tag = "0" Then
                            DataGridView1(19, DataGridView1.RowCount - 1).Tag = ""
                        Else
                            DataGridView1(19, DataGridView1.RowCount - 1).Tag = DataGridView2(19, ii2).Tag

                        End If
                        If DataGridView2(22, ii2).Tag = "0" Then
                            DataGridView1(22, DataGridView1.RowCount - 1).Tag = ""
                        Else
                            DataGridView1(22, DataGridView1.RowCount - 1).Tag = DataGridView2(22, ii2).Tag

                        End If


                        DataGridView1(21, DataGridView1.RowCount - 1).Value = DataGridView2(21, ii2).Value

                        DataGridView1(23, DataGridView1.RowCount - 1).Value = DataGridView2(23, ii2).Value
                        DataGridView1(24, DataGridView1.RowCount - 1).Value = DataGridView2(24, ii2).Value
                        DataGridView1(24, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1(24, DataGridView1.RowCount - 1).Value
                        DataGridView1(25, DataGridView1.RowCount - 1).Value = DataGridView2(25, ii2).Value
                        Try
                            ' Columns 30 to 39 are cleared first so each row starts without flags,
                            ' and they stay cleared when column 21 is empty or '0'. An error
                            ' during parsing keeps the flags set so far.
                            DataGridView1(30, DataGridView1.RowCount - 1).Value = False
                            DataGridView1(31, DataGridView1.RowCount - 1).Value = False
                            DataGridView1(32, DataGridView1.RowCount - 1).Value = False
                            DataGridView1(33, DataGridView1.RowCount - 1).Value = False
                            DataGridView1(34, DataGridView1.RowCount - 1).Value = False
                            DataGridView1(35, DataGridView1.RowCount - 1).Value = False
                            DataGridView1(36, DataGridView1.RowCount - 1).Value = False
                            DataGridView1(37, DataGridView1.RowCount - 1).Value = False
                            DataGridView1(38, DataGridView1.RowCount - 1).Value = False
                            DataGridView1(39, DataGridView1.RowCount - 1).Value = False
                            If DataGridView1(21, DataGridView1.RowCount - 1).Value <> "" And DataGridView1(21, DataGridView1.RowCount - 1).Value <> "0" Then
                                ' Column 21 is split on '^', and each piece is tested for the
                                ' markers '1]' to '10]', which set columns 30 to 39. '20]' sets
                                ' columns 35 and 37, the same as '6]' and '8]'. For '3]^20]',
                                ' columns 32, 35 and 37 become True and the rest stay False. The
                                ' tests use Contains, so a marker counts anywhere within a piece.
                                Dim b4() As String = DataGridView1(21, DataGridView1.RowCount - 1).Value.ToString.Split("^")
                                For b5 = 0 To b4.Length - 1
                                    If b4(b5).Contains("1]") Then
                                        DataGridView1(30, DataGridView1.RowCount - 1).Value = True
                                    End If
                                    If b4(b5).Contains("2]") Then
                                        DataGridView1(31, DataGridView1.RowCount - 1).Value = True
                                    End If
                                    If b4(b5).Contains("3]") Then
                                        DataGridView1(32, DataGridView1.RowCount - 1).Value = True
                                    End If
                                    If b4(b5).Contains("4]") Then
                                        DataGridView1(33, DataGridView1.RowCount - 1).Value = True
                                    End If
                                    If b4(b5).Contains("5]") Then
                                        DataGridView1(34, DataGridView1.RowCount - 1).Value = True
                                    End If
                                    If b4(b5).Contains("6]") Then
                                        DataGridView1(35, DataGridView1.RowCount - 1).Value = True
                                    End If
                                    If b4(b5).Contains("7]") Then
                                        DataGridView1(36, DataGridView1.RowCount - 1).Value = True
                                    End If
                                    If b4(b5).Contains("8]") Then
                                        DataGridView1(37, DataGridView1.RowCount - 1).Value = True
                                    End If
                                    If b4(b5).Contains("9]") Then
                                        DataGridView1(38, DataGridView1.RowCount - 1).Value = True
                                    End If
                                    If b4(b5).Contains("10]") Then
                                        DataGridView1(39, DataGridView1.RowCount - 1).Value = True
                                    End If
                                    If b4(b5).Contains("20]") Then
                                        DataGridView1(35, DataGridView1.RowCount - 1).Value = True
                                        DataGridView1(37, DataGridView1.RowCount - 1).Value = True
                                    End If
                                Next
                            End If

                        Catch e11 As Exception

                        End Try
                        ' The Tags of columns 11 to 16 are carried over after the values, so
                        ' column 13 of an 'Отв. №' row shows '-//-' but still gets the Tag from
                        ' DataGridView2.
                        DataGridView1(29, DataGridView1.RowCount - 1).Value = DataGridView2(29, ii2).Value
                        DataGridView1(11, DataGridView1.RowCount - 1).Tag = DataGridView2(11, ii2).Tag
                        DataGridView1(12, DataGridView1.RowCount - 1).Tag = DataGridView2(12, ii2).Tag
                        DataGridView1(13, DataGridView1.RowCount - 1).Tag = DataGridView2(13, ii2).Tag
                        DataGridView1(14, DataGridView1.RowCount - 1).Tag = DataGridView2(14, ii2).Tag
                        DataGridView1(15, DataGridView1.RowCount - 1).Tag = DataGridView2(15, ii2).Tag
                        DataGridView1(16, DataGridView1.RowCount - 1).Tag = DataGridView2(16, ii2).Tag
                        Try
                            ' ComboBox1, ComboBox4 and ComboBox5 collect the distinct values of
                            ' columns 4, 7 and 8 as rows arrive, each after its !Все entry.
                            If ComboBox1.Items.Contains(DataGridView1(4, DataGridView1.RowCount - 1).Value) = False Then
                                ComboBox1.Items.Add(DataGridView1(4, DataGridView1.RowCount - 1).Value)
                            End If
                            If ComboBox4.Items.Contains(DataGridView1(7, DataGridView1.RowCount - 1).Value) = False Then
                                ComboBox4.Items.Add(DataGridView1(7, DataGridView1.RowCount - 1).Value)
                            End If
                            If ComboBox5.Items.Contains(DataGridView1(8, DataGridView1.RowCount - 1).Value) = False Then
                                ComboBox5.Items.Add(DataGridView1(8, DataGridView1.RowCount - 1).Value)
                            End If

                            ' Column 9 may hold several values separated by ';', and one leading
                            ' space is removed from each. 'A; B' adds 'A' and 'B' to ComboBox3,
                            ' while 'A;  B' adds 'A' and ' B'.
                            Dim da As String() = DataGridView1(9, DataGridView1.RowCount - 1).Value.ToString.Split(";")
                            For i11 = 0 To da.Length - 1
                                Dim j11 As String = da(i11)
                                If j11.StartsWith(" ") = True Then
                                    j11 = j11.Remove(0, 1)
                                End If
                                If ComboBox3.Items.Contains(j11) = False Then
                                    ComboBox3.Items.Add(j11)

                                End If
                            Next

                            Try
                                ' PROVERCA gets the index of the row just added and the column 25
                                ' value from DataGridView2. Its errors are ignored so that one row
                                ' cannot stop the copy, and an error in the filter-list code above
                                ' skips PROVERCA for that row.
                                PROVERCA(DataGridView1.RowCount - 1, DataGridView2(25, ii2).Value)
                            Catch es2 As Exception

                            End Try
                        Catch es7 As Exception

                        End Try

                        ' Column 17 of every loaded row gets the tooltip 'Открыть!!!'.
                        DataGridView1(17, DataGridView1.RowCount - 1).ToolTipText = "Открыть!!!"
                    Next
                End If
            Next
            ' Each width is read while AllCells is still active, so it is the fitted width. The
            ' mode is then set to None and that width is written back, which keeps the column at
            ' its fitted size and stops it resizing automatically as cells change.
            Dim WWW As Integer
            Try
                WWW = 0

                WWW = DataGridView1.Columns(2).Width
                DataGridView1.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                DataGridView1.Columns(2).Width = WWW

                WWW = DataGridView1.Columns(3).Width
                DataGridView1.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                DataGridView1.Columns(3).Width = WWW


                WWW = DataGridView1.Columns(4).Width
                DataGridView1.Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                DataGridView1.Columns(4).Width = WWW

                WWW = DataGridView1.Columns(5).Width
                DataGridView1.Columns(5).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                DataGridView1.Columns(5).Width = WWW

                WWW = DataGridView1.Columns(8).Width
                DataGridView1.Columns(8).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                DataGridView1.Columns(8).Width = WWW


                WWW = DataGridView1.Columns(9).Width
                DataGridView1.Columns(9).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                DataGridView1.Columns(9).Width = WWW

                WWW = DataGridView1.Columns(10).Width
                DataGridView1.Columns(10).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                DataGridView1.Columns(10).Width = WWW

                WWW = DataGridView1.Columns(13).Width
                DataGridView1.Columns(13).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                DataGridView1.Columns(13).Width = WWW

                WWW = DataGridView1.Columns(14).Width
                DataGridView1.Columns(14).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                DataGridView1.Columns(14).Width = WWW


                WWW = DataGridView1.Columns(15).Width
                DataGridView1.Columns(15).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                DataGridView1.Columns(15).Width = WWW

                WWW = DataGridView1.Columns(16).Width
                DataGridView1.Columns(16).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                DataGridView1.Columns(16).Width = WWW


                WWW = DataGridView1.Columns(30).Width
                DataGridView1.Columns(30).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                DataGridView1.Columns(30).Width = WWW

                WWW = DataGridView1.Columns(31).Width
                DataGridView1.Columns(31).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                DataGridView1.Columns(31).Width = WWW


                WWW = DataGridView1.Columns(32).Width
                DataGridView1.Columns(32).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                DataGridView1.Columns(32).Width = WWW


                WWW = DataGridView1.Columns(33).Width
                DataGridView1.Columns(33).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                DataGridView1.Columns(33).Width = WWW


                WWW = DataGridView1.Columns(34).Width
                DataGridView1.Columns(34).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                DataGridView1.Columns(34).Width = WWW


                WWW = DataGridView1.Columns(35).Width
                DataGridView1.Columns(35).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                DataGridView1.Columns(35).Width = WWW


                WWW = DataGridView1.Columns(36).Width
                DataGridView1.Columns(36).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                DataGridView1.Columns(36).Width = WWW


                WWW = DataGridView1.Columns(37).Width
                DataGridView1.Columns(37).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                DataGridView1.Columns(37).Width = WWW


                WWW = DataGridView1.Columns(38).Width
                DataGridView1.Columns(38).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                DataGridView1.Columns(38).Width = WWW


                WWW = DataGridView1.Columns(39).Width
                DataGridView1.Columns(39).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                DataGridView1.Columns(39).Width = WWW


                WWW = DataGridView1.Columns(40).Width
                DataGridView1.Columns(40).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                DataGridView1.Columns(40).Width = WWW
            Catch ex As Exception

            End Try

            Try
                ' With the text set to !Все, ToolStripComboBox1 is shown only when ComboBox1 holds
                ' exactly one value besides !Все and ToolStripButton20 has the light green
                ' background (192, 255, 192). With no values or with two or more, it is hidden.
                ComboBox1.Text = "!Все"
                If ComboBox1.Text = "!Все" And ComboBox1.Items.Count <> 2 Then
                    ToolStripComboBox1.Visible = False

                Else
                    If ToolStripButton20.BackColor = Drawing.Color.FromArgb(192, 255, 192) Then
                        ToolStripComboBox1.Visible = True
                    Else
                        ToolStripComboBox1.Visible = False
                    End If
                End If
            Catch ex As Exception

            End Try
            ' When there is a single value, it is selected so the list shows that value instead of
            ' !Все.
            If ComboBox1.Items.Count = 2 Then
                ComboBox1.SelectedIndex = 1
            End If
            DataGridView1.Visible = True
            DataGridView1.CurrentCell = Nothing
            ' The progress bar is stepped and filled to Maximum, and the host application is
            ' refreshed through AcadApp.Update before the success message appears.
            For rr = 0 To 300
                ToolStripProgressBar1.PerformStep()
            Next
            ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
            AcadApp.Update()
            For rr = 0 To 200
                ToolStripProgressBar1.PerformStep()
            Next
            MsgBox("Команда выполнена УСПЕШНО!!!", vbInformation + vbSystemModal, "Сообщение")

            ' The title switches from the processing text to the editor text, and
            ' ToolStripSplitButton3 becomes visible only after a fill that reached this point.
            Me.Text = "Редактор трассы для файла: " + Activdoc.Name
            ToolStripSplitButton3.Visible = True
        Catch ex As Exception

        End Try
1:
        ' Every GoTo and the normal end meet here; the progress bar is hidden and set back to 1
        ' whether or not loading succeeded.
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 1
        'ЗАПУСКАЕМ ФЛАГ ЧТО ЗАКОНЧЕНА ОЧЕНЬ ДОЛГАЯ ВЫБОРКА
        koff = 0
        POSLKOF = 0
    End Sub

End Class
