' Handles clicks on the DataGridView2U grid of this trench editor form, acting on only two
' columns. A click in column 9 asks for confirmation, deletes the row, renumbers the remaining
' rows and pops up a ToastForm. A click in column 13 looks up the row's item in the dataset held
' by the Кабель_основная form and fills the two-column grid of the Кабель_информация form with
' label/value rows and an optional picture, then shows that form owned by this one. Both forms are
' reached through their Visual Basic default instances, so the same information window and picture
' box are reused on every click. Image paths are built from the shared put prefix. Failures are
' caught and ignored, so a bad click leaves the grids as they are.
Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column indexes are fixed positions: 9 deletes the row, 13 shows details, 0 holds the
    ''' position number, 1 holds the text matched against the database and 10 holds the item kind.
    ''' Any other column does nothing.
    ''' </summary>
    Private Sub DataGridView2U_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2U.CellClick
        ' The outer Try swallows every exception in the delete branch. For example, clicking the
        ' header of column 9 gives RowIndex -1, so Item(0, -1) throws and the click is silently
        ' ignored.
        Try
            If e.ColumnIndex = 9 Then
                ' The position number shown in the question is read from column 0 of the clicked
                ' row, which the renumbering below keeps equal to the row's 1-based order.
                Dim msg As String = "Вы действительно хотите удалить позицию №" + DataGridView2U.Item(0, e.RowIndex).Value + "???"
                Dim style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                Dim title As String = "Сообщение"
                ' TopMostMsg is added into the style flags together with the question icon, so it
                ' must be a MsgBoxStyle-compatible value that combines by addition.
                Dim response As MsgBoxResult = MsgBox(msg, style + MsgBoxStyle.Question + TopMostMsg, title)
                ' A YesNoCancel box can only return Yes, No or Cancel, and closing it returns
                ' Cancel. The empty Then branch therefore leaves only Yes reaching the deletion in
                ' Else.
                If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then
                Else
                    ' Removing a row shifts every later row up by one, so the numbers in column 0
                    ' become stale until the loop below rewrites them.
                    DataGridView2U.Rows.RemoveAt(e.RowIndex)
                    Try
                        ' Renumbering rewrites column 0 of every row as 1..RowCount. For example,
                        ' rows numbered 1, 2, 3, 4 with row 2 deleted become 1, 3, 4 and are
                        ' rewritten as 1, 2, 3. Errors here are swallowed so the toast still
                        ' appears.
                        For i = 0 To DataGridView2U.RowCount - 1
                            DataGridView2U.Item(0, i).Value = CStr(i + 1)
                        Next
                    Catch ex As Exception
                    End Try

                    ' The notification runs in its own Try, so a failure creating or showing the
                    ' toast cannot undo or interrupt the deletion already done.
                    Try
                        ' Random.Next with equal bounds returns that bound, so the toast always
                        ' gets 2000 as its first argument. Likewise the height on the next line is
                        ' always 100.
                        Dim toast As ToastForm = New ToastForm(rng.Next(2000, 2000), "Позиция удалена!!!")
                        toast.Height = rng.Next(100, 100)
                        toast.Show()
                    Catch ex As Exception
                    End Try
                End If
            End If
        Catch ex As Exception
        End Try
        ' The details branch has its own Try, separate from the delete branch, so a failure there
        ' cannot skip this check. Only one of the two column tests can match a given click.
        Try
            ' Column 13 opens the details window. Column 10 of the clicked row chooses the source
            ' table: "Кабель" reads the Кабель table and anything else reads the Каталог_для_КЛ
            ' table.
            If e.ColumnIndex = 13 Then
                If DataGridView2U.Item(10, e.RowIndex).Value = "Кабель" Then
                    Кабель_информация.DataGridView1.Rows.Clear()
                    ' The scan walks every row of the Кабель table in the dataset owned by the
                    ' Кабель_основная form. If that table has not been loaded, no row matches and
                    ' the window reports that the cable is missing.
                    For i = 0 To Кабель_основная.Database1DataSet1.Кабель.Rows.Count - 1
                        ' A cable matches when column 1 of the clicked row equals table column 1
                        ' and table column 4 joined by one space. For example, grid text "X Y"
                        ' matches a row whose column 1 is "X" and column 4 is "Y". The rows below
                        ' are then added in a fixed order, writing grid rows 0..40. Each Item(…,
                        ' k) index depends on the grid having been cleared first and on the rows
                        ' being added in exactly this sequence.
                        If DataGridView2U.Item(1, e.RowIndex).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(4) Then
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 0).Value = "Марка кабеля"
                            Кабель_информация.DataGridView1.Item(1, 0).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(1)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 1).Value = "Наименование (спецификация)"
                            Кабель_информация.DataGridView1.Item(1, 1).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(2)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 2).Value = "Наименование (объёмы работ)"
                            Кабель_информация.DataGridView1.Item(1, 2).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(3)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 3).Value = "Завод-изготовитель"
                            Кабель_информация.DataGridView1.Item(1, 3).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(4)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 4).Value = "Номинальное напряжение, кВ"
                            Кабель_информация.DataGridView1.Item(1, 4).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(5)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 5).Value = "Сечение жилы, мм²"
                            Кабель_информация.DataGridView1.Item(1, 5).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(6)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 6).Value = "Материал жилы"
                            Кабель_информация.DataGridView1.Item(1, 6).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(7)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 7).Value = "Конструкция жилы"
                            Кабель_информация.DataGridView1.Item(1, 7).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(8)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 8).Value = "Диаметр жилы, мм"
                            Кабель_информация.DataGridView1.Item(1, 8).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(9)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 9).Value = "Сопротивление жилы постоянному току, Ом/км"
                            Кабель_информация.DataGridView1.Item(1, 9).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(10)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 10).Value = "Наружный диаметр кабеля, мм"
                            Кабель_информация.DataGridView1.Item(1, 10).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(11)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 11).Value = "Длительно допустимая температура жилы, С°"
                            Кабель_информация.DataGridView1.Item(1, 11).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(12)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 12).Value = "Сечение экрана, мм²"
                            Кабель_информация.DataGridView1.Item(1, 12).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(13)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 13).Value = "Материал экрана"
                            Кабель_информация.DataGridView1.Item(1, 13).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(14)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 14).Value = "Конструкция экрана"
                            Кабель_информация.DataGridView1.Item(1, 14).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(15)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 15).Value = "Толщина экрана, мм"
                            Кабель_информация.DataGridView1.Item(1, 15).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(16)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 16).Value = "Толщина внутреннего полимерного электропроводящего слоя, мм"
                            Кабель_информация.DataGridView1.Item(1, 16).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(17)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 17).Value = "Максимальная температура экрана, С°"
                            Кабель_информация.DataGridView1.Item(1, 17).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(18)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 18).Value = "Сечение жилы по МЭК 228, мм²"
                            Кабель_информация.DataGridView1.Item(1, 18).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(19)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 19).Value = "Ёмкость кабеля, мкФ/км"
                            Кабель_информация.DataGridView1.Item(1, 19).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(20)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 20).Value = "Толщина изоляции из СПЭ, мм"
                            Кабель_информация.DataGridView1.Item(1, 20).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(21)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 21).Value = "Толщина наружного полимерного электропроводящего слоя, мм"
                            Кабель_информация.DataGridView1.Item(1, 21).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(22)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 22).Value = "Толщина электропроводящей водонабухающей ленты поверх электропроводящего слоя, мм"
                            Кабель_информация.DataGridView1.Item(1, 22).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(23)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 23).Value = "Толщина электропроводящей водонабухающей ленты поверх экрана, мм"
                            Кабель_информация.DataGridView1.Item(1, 23).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(24)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 24).Value = "Толщина алюмополимерной герметизирующей ленты, мм"
                            Кабель_информация.DataGridView1.Item(1, 24).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(25)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 25).Value = "Удельное термическое сопротивление изоляции (СПЭ), К*м/Вт"
                            Кабель_информация.DataGridView1.Item(1, 25).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(26)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 26).Value = "Удельное термическое сопротивление наружной полимерной оболочки, К*м/Вт"
                            Кабель_информация.DataGridView1.Item(1, 26).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(27)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 27).Value = "Удельное термическое сопротивление обмоточных и влагозащищающих лент, К*м/Вт"
                            Кабель_информация.DataGridView1.Item(1, 27).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(28)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 28).Value = "Макимально допустимая температура жилы кабеля при протекании Iкз, С°"
                            Кабель_информация.DataGridView1.Item(1, 28).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(29)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 29).Value = "Макимально допустимая температура экрана кабеля при протекании Iкз, С°"
                            Кабель_информация.DataGridView1.Item(1, 29).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(30)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 30).Value = "Количество трубок оптических волокон, шт."
                            Кабель_информация.DataGridView1.Item(1, 30).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(31)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 31).Value = "Объемная удельная теплоемкость водонаб. слоя, Дж*(К*м3)"
                            Кабель_информация.DataGridView1.Item(1, 31).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(32)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 32).Value = "Объемная удельная теплоемкость полупроводящего полиэтилена, Дж*(К*м3)"
                            Кабель_информация.DataGridView1.Item(1, 32).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(33)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 33).Value = "Коэффициент диэлектрических потерь для СПЭ"
                            Кабель_информация.DataGridView1.Item(1, 33).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(34)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 34).Value = "Относительная диэлектричская проницаемость для СПЭ"
                            Кабель_информация.DataGridView1.Item(1, 34).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(35)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 35).Value = "Наличие металлической ленты поверх проволок экрана"
                            Кабель_информация.DataGridView1.Item(1, 35).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(36)
                            ' Table column 37 holds the picture file name. It is handled between
                            ' grid rows 35 and 36 but adds no grid row, so the grid row numbering
                            ' continues unchanged after it. An empty name just hides the picture
                            ' box and keeps whatever image it held.
                            If Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(37) = "" Then
                                Кабель_информация.PictureBox1.Visible = False
                            Else
                                Try
                                    ' The file name is appended to put with no separator added, so
                                    ' the combined string must already form a full path. A missing
                                    ' file clears the image and hides the box.
                                    If System.IO.File.Exists(put + Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(37)) Then
                                        ' The previous image is kept, the new one is assigned and
                                        ' only then the old one is disposed. This way the picture
                                        ' box never holds a disposed image. Disposing also
                                        ' releases the file that Image.FromFile keeps open for the
                                        ' life of the image.
                                        Dim oldImage As Image = Кабель_информация.PictureBox1.Image
                                        Кабель_информация.PictureBox1.Image = Image.FromFile(put + Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(37))
                                        If oldImage IsNot Nothing Then oldImage.Dispose()
                                        Кабель_информация.PictureBox1.Visible = True
                                    Else
                                        Кабель_информация.PictureBox1.Image = Nothing
                                        Кабель_информация.PictureBox1.Visible = False
                                    End If
                                Catch ex As Exception
                                    Кабель_информация.PictureBox1.Visible = False
                                End Try
                            End If
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 36).Value = "Масса кабеля, кг/км"
                            Кабель_информация.DataGridView1.Item(1, 36).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(38)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 37).Value = "Минимальный радиус изгиба кабеля, см"
                            Кабель_информация.DataGridView1.Item(1, 37).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(39)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 38).Value = "Допустимое усилие тяжения, кн"
                            Кабель_информация.DataGridView1.Item(1, 38).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(40)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 39).Value = "Количество жил, шт."
                            Кабель_информация.DataGridView1.Item(1, 39).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(42)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 40).Value = "ГОСТ"
                            Кабель_информация.DataGridView1.Item(1, 40).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(43)
                            ' Only the first matching table row is shown. Later rows with the same
                            ' joined text are never read.
                            Exit For
                        End If
                    Next
                    ' The grid was cleared before the scan, so an empty grid here means no table
                    ' row matched. In that case the window title reports the missing cable and any
                    ' leftover picture is hidden.
                    If Кабель_информация.DataGridView1.Rows.Count = 0 Then
                        Кабель_информация.Text = "Такого кабеля нет в базе!!!"
                        Кабель_информация.PictureBox1.Visible = False
                    Else
                        Кабель_информация.Text = "Информация"
                    End If
                Else
                    Кабель_информация.DataGridView1.Rows.Clear()
                    ' For non-cable items the Каталог_для_КЛ table is scanned the same way. This
                    ' time column 1 and the manufacturer in column 9 are joined by one space and
                    ' compared with column 1 of the clicked row.
                    For i = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                        If DataGridView2U.Item(1, e.RowIndex).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9) Then
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 0).Value = "Марка позиции"
                            Кабель_информация.DataGridView1.Item(1, 0).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 1).Value = "Наименование"
                            Кабель_информация.DataGridView1.Item(1, 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(2)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 2).Value = "Категория"
                            Кабель_информация.DataGridView1.Item(1, 2).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(3)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 3).Value = "Тип"
                            Кабель_информация.DataGridView1.Item(1, 3).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(4)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 4).Value = "Масса, кг"
                            ' Table column 5 holds the mass in units one thousand times smaller
                            ' than kilograms. It is divided by 1000 and shown with three decimals
                            ' in the current culture's format, so "2500" is displayed as 2.500. An
                            ' empty value stays empty instead of failing CDbl.
                            If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(5) = "" Then
                                Кабель_информация.DataGridView1.Item(1, 4).Value = ""
                            Else
                                Кабель_информация.DataGridView1.Item(1, 4).Value = Format(CDbl(Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(5)) / 1000, "0.000")
                            End If
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 5).Value = "Объём, м³"
                            Кабель_информация.DataGridView1.Item(1, 5).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(6)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 6).Value = "Размеры"
                            Кабель_информация.DataGridView1.Item(1, 6).Value = ""
                            ' The category is read back from grid row 2, which was just filled
                            ' from table column 3. Row 6 is first added as "Размеры" with an empty
                            ' value, and it is relabelled only when the category's dimension
                            ' string has the expected number of parts.
                            If Кабель_информация.DataGridView1.Item(1, 2).Value = "Плита" Or Кабель_информация.DataGridView1.Item(1, 2).Value = "Лоток" Then
                                Try
                                    ' Table column 7 stores dimensions separated by '^'. A plate
                                    ' or tray needs exactly three parts: "1000^500^100" becomes
                                    ' "1000 , 500 , 100" under the length, width, height label.
                                    ' Any other part count leaves row 6 unchanged.
                                    Dim dims() As String = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(7).ToString.Split("^"c)
                                    If dims.Length = 3 Then
                                        Кабель_информация.DataGridView1.Item(0, 6).Value = "Длина, Ширина, Высота, мм"
                                        Кабель_информация.DataGridView1.Item(1, 6).Value = dims(0) & " , " & dims(1) & " , " & dims(2)
                                    End If
                                Catch ex As Exception
                                End Try
                            End If
                            ' A pipe needs exactly two '^'-separated parts, diameter and wall
                            ' thickness. For example, "110^6" is shown as "110 , 6".
                            If Кабель_информация.DataGridView1.Item(1, 2).Value = "Труба" Then
                                Try
                                    Dim dims() As String = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(7).ToString.Split("^"c)
                                    If dims.Length = 2 Then
                                        Кабель_информация.DataGridView1.Item(0, 6).Value = "Диаметр, Толщина стенки, мм"
                                        Кабель_информация.DataGridView1.Item(1, 6).Value = dims(0) & " , " & dims(1)
                                    End If
                                Catch ex As Exception
                                End Try
                            End If
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 7).Value = "Еденица измерения"
                            Кабель_информация.DataGridView1.Item(1, 7).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(8)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 8).Value = "Завод-изготовитель"
                            Кабель_информация.DataGridView1.Item(1, 8).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9)
                            ' The catalog picture name is in table column 10, between grid rows 8
                            ' and 9. It follows the same load, replace-then-dispose and hide rules
                            ' as the cable picture.
                            If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(10) = "" Then
                                Кабель_информация.PictureBox1.Visible = False
                            Else
                                Try
                                    If System.IO.File.Exists(put + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(10)) Then
                                        Dim oldImage As Image = Кабель_информация.PictureBox1.Image
                                        Кабель_информация.PictureBox1.Image = Image.FromFile(put + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(10))
                                        If oldImage IsNot Nothing Then oldImage.Dispose()
                                        Кабель_информация.PictureBox1.Visible = True
                                    Else
                                        Кабель_информация.PictureBox1.Image = Nothing
                                        Кабель_информация.PictureBox1.Visible = False
                                    End If
                                Catch ex As Exception
                                    Кабель_информация.PictureBox1.Visible = False
                                End Try
                            End If
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 9).Value = "ГОСТ"
                            Кабель_информация.DataGridView1.Item(1, 9).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(11)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 10).Value = "Назначение"
                            Кабель_информация.DataGridView1.Item(1, 10).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(13)
                            ' Table columns 14 and 15 hold parallel '^'-separated lists of
                            ' property names and values. They are appended as extra grid rows
                            ' starting at row 11, so "A^B" with "1^2" adds row 11 "A"=1 and row 12
                            ' "B"=2. If there are fewer values than names, values(j) throws after
                            ' that row's label is written. The catch then keeps the rows added so
                            ' far, including that last label with no value.
                            If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(14) <> "" Then
                                Try
                                    Dim properties() As String = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(14).ToString.Split("^"c)
                                    Dim values() As String = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(15).ToString.Split("^"c)
                                    For j = 0 To properties.Length - 1
                                        Кабель_информация.DataGridView1.Rows.Add()
                                        Кабель_информация.DataGridView1.Item(0, 11 + j).Value = properties(j)
                                        Кабель_информация.DataGridView1.Item(1, 11 + j).Value = values(j)
                                    Next
                                Catch ex As Exception
                                End Try
                            End If
                            ' As in the cable branch, only the first catalog row whose joined text
                            ' matches is displayed.
                            Exit For
                        End If
                    Next
                    ' An empty grid means no catalog match and gives a "not found" title. After
                    ' either branch the shared window is shown with this form as its owner, and
                    ' its current cell and selection are cleared so no row appears highlighted.
                    If Кабель_информация.DataGridView1.Rows.Count = 0 Then
                        Кабель_информация.Text = "Такой позиции нет в базе!!!"
                        Кабель_информация.PictureBox1.Visible = False
                    Else
                        Кабель_информация.Text = "Информация"
                    End If
                End If
                Кабель_информация.Show(Me)
                Кабель_информация.DataGridView1.CurrentCell = Nothing
                Кабель_информация.DataGridView1.ClearSelection()
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
