' Shows a details window for the trench-editor row a user clicks in column 13 of DataGridView2D.
' Column 10 of that row picks the source: the value "Кабель" searches the Кабель table, and
' anything else searches the Каталог_для_КЛ table, both held in Кабель_основная.Database1DataSet1.
' The first catalog row whose composed key equals column 1 of the clicked row is copied into
' Кабель_информация.DataGridView1 as label/value pairs. Its image file, found under the `put`
' prefix, goes into Кабель_информация.PictureBox1. Кабель_информация is then shown owned by this
' form, with its grid's current cell and selection cleared so no row appears highlighted.
Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each grid row written below is addressed by a fixed index, so it relies on the Rows.Clear
    ''' that starts each branch. Without it, rows from the previous click would sit at those indexes
    ''' and the values would be written over the wrong lines.
    ''' </summary>
    Private Sub DataGridView2D_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2D.CellClick
        ' Any exception anywhere in the handler is swallowed here with no message. If it happens
        ' partway through filling the grid, the handler ends before Кабель_информация.Show runs,
        ' so the window is not opened for that click. This covers a click on the header row, where
        ' e.RowIndex is -1 and reading a cell throws.
        Try
            ' Only column 13 acts as the "show details" trigger; clicks on every other column fall
            ' through and do nothing.
            If e.ColumnIndex = 13 Then
                ' The exact text "Кабель" in column 10 selects the cable table. Any other value,
                ' including an empty cell, goes to the Каталог_для_КЛ branch.
                If DataGridView2D.Item(10, e.RowIndex).Value = "Кабель" Then
                    Кабель_информация.DataGridView1.Rows.Clear()
                    ' Linear scan of the whole Кабель table. The loop stops at the first match, so
                    ' when duplicate keys exist, the earliest row in the table wins.
                    For n As Integer = 0 To Кабель_основная.Database1DataSet1.Кабель.Rows.Count - 1
                        ' The key is mark (Item 1) plus a single space plus manufacturer (Item 4).
                        ' For example, a grid cell "A-1 Z" matches a table row with Item(1) =
                        ' "A-1" and Item(4) = "Z". A different spacing or case in either part
                        ' means no match.
                        If DataGridView2D.Item(1, e.RowIndex).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(1) + " " + Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(4) Then
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 0).Value = "Марка кабеля"
                            Кабель_информация.DataGridView1.Item(1, 0).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(1)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 1).Value = "Наименование (спецификация)"
                            Кабель_информация.DataGridView1.Item(1, 1).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(2)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 2).Value = "Наименование (объёмы работ)"
                            Кабель_информация.DataGridView1.Item(1, 2).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(3)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 3).Value = "Завод-изготовитель"
                            Кабель_информация.DataGridView1.Item(1, 3).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(4)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 4).Value = "Номинальное напряжение, кВ"
                            Кабель_информация.DataGridView1.Item(1, 4).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(5)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 5).Value = "Сечение жилы, мм²"
                            Кабель_информация.DataGridView1.Item(1, 5).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(6)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 6).Value = "Материал жилы"
                            Кабель_информация.DataGridView1.Item(1, 6).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(7)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 7).Value = "Конструкция жилы"
                            Кабель_информация.DataGridView1.Item(1, 7).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(8)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 8).Value = "Диаметр жилы, мм"
                            Кабель_информация.DataGridView1.Item(1, 8).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(9)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 9).Value = "Сопротивление жилы постоянному току, Ом/км"
                            Кабель_информация.DataGridView1.Item(1, 9).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(10)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 10).Value = "Наружный диаметр кабеля, мм"
                            Кабель_информация.DataGridView1.Item(1, 10).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(11)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 11).Value = "Длительно допустимая температура жилы, С°"
                            Кабель_информация.DataGridView1.Item(1, 11).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(12)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 12).Value = "Сечение экрана, мм²"
                            Кабель_информация.DataGridView1.Item(1, 12).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(13)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 13).Value = "Материал экрана"
                            Кабель_информация.DataGridView1.Item(1, 13).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(14)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 14).Value = "Конструкция экрана"
                            Кабель_информация.DataGridView1.Item(1, 14).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(15)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 15).Value = "Толщина экрана, мм"
                            Кабель_информация.DataGridView1.Item(1, 15).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(16)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 16).Value = "Толщина внутреннего полимерного электропроводящего слоя, мм"
                            Кабель_информация.DataGridView1.Item(1, 16).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(17)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 17).Value = "Максимальная температура экрана, С°"
                            Кабель_информация.DataGridView1.Item(1, 17).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(18)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 18).Value = "Сечение жилы по МЭК 228, мм²"
                            Кабель_информация.DataGridView1.Item(1, 18).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(19)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 19).Value = "Ёмкость кабеля, мкФ/км"
                            Кабель_информация.DataGridView1.Item(1, 19).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(20)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 20).Value = "Толщина изоляции из СПЭ, мм"
                            Кабель_информация.DataGridView1.Item(1, 20).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(21)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 21).Value = "Толщина наружного полимерного электропроводящего слоя, мм"
                            Кабель_информация.DataGridView1.Item(1, 21).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(22)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 22).Value = "Толщина электропроводящей водонабухающей ленты поверх электропроводящего слоя, мм"
                            Кабель_информация.DataGridView1.Item(1, 22).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(23)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 23).Value = "Толщина электропроводящей водонабухающей ленты поверх экрана, мм"
                            Кабель_информация.DataGridView1.Item(1, 23).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(24)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 24).Value = "Толщина алюмополимерной герметизирующей ленты, мм"
                            Кабель_информация.DataGridView1.Item(1, 24).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(25)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 25).Value = "Удельное термическое сопротивление изоляции (СПЭ), К*м/Вт"
                            Кабель_информация.DataGridView1.Item(1, 25).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(26)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 26).Value = "Удельное термическое сопротивление наружной полимерной оболочки, К*м/Вт"
                            Кабель_информация.DataGridView1.Item(1, 26).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(27)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 27).Value = "Удельное термическое сопротивление обмоточных и влагозащищающих лент, К*м/Вт"
                            Кабель_информация.DataGridView1.Item(1, 27).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(28)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 28).Value = "Макимально допустимая температура жилы кабеля при протекании Iкз, С°"
                            Кабель_информация.DataGridView1.Item(1, 28).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(29)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 29).Value = "Макимально допустимая температура экрана кабеля при протекании Iкз, С°"
                            Кабель_информация.DataGridView1.Item(1, 29).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(30)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 30).Value = "Количество трубок оптических волокон, шт."
                            Кабель_информация.DataGridView1.Item(1, 30).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(31)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 31).Value = "Объемная удельная теплоемкость водонаб. слоя, Дж*(К*м3)"
                            Кабель_информация.DataGridView1.Item(1, 31).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(32)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 32).Value = "Объемная удельная теплоемкость полупроводящего полиэтилена, Дж*(К*м3)"
                            Кабель_информация.DataGridView1.Item(1, 32).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(33)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 33).Value = "Коэффициент диэлектрических потерь для СПЭ"
                            Кабель_информация.DataGridView1.Item(1, 33).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(34)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 34).Value = "Относительная диэлектричская проницаемость для СПЭ"
                            Кабель_информация.DataGridView1.Item(1, 34).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(35)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 35).Value = "Наличие металлической ленты поверх проволок экрана"
                            Кабель_информация.DataGridView1.Item(1, 35).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(36)

                            ' Item(37) holds an image file name that is appended directly to
                            ' `put`. An empty name hides the picture box; it does not touch the
                            ' image it holds. The picture is handled here, between grid rows 35
                            ' and 36, but this has no effect on the grid contents.
                            If Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(37) = "" Then
                                Кабель_информация.PictureBox1.Visible = False
                            Else
                                ' A bad image file makes FromFile throw. That is caught here, and
                                ' the box is hidden.
                                Try
                                    ' A file that does not exist is not an error. The box is
                                    ' simply cleared and hidden in the Else branch.
                                    If System.IO.File.Exists(put + Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(37)) Then
                                        ' The current image is kept aside and disposed only after
                                        ' the new one is assigned. This way the picture box never
                                        ' points at a disposed image while it is being replaced.
                                        Dim oldImage As Image = Кабель_информация.PictureBox1.Image
                                        ' The loaded image is copied into a new Bitmap, and the
                                        ' original is disposed by Using. Image.FromFile keeps the
                                        ' file open for as long as that image lives; the copy lets
                                        ' the file be released straight away.
                                        Using img As Image = Image.FromFile(put + Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(37))
                                            Кабель_информация.PictureBox1.Image = New Bitmap(img)
                                        End Using
                                        ' The first time a picture is shown, the box has no
                                        ' previous image, which is why the Nothing check is
                                        ' needed.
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
                            Кабель_информация.DataGridView1.Item(1, 36).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(38)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 37).Value = "Минимальный радиус изгиба кабеля, см"
                            Кабель_информация.DataGridView1.Item(1, 37).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(39)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 38).Value = "Допустимое усилие тяжения, кн"
                            Кабель_информация.DataGridView1.Item(1, 38).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(40)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 39).Value = "Количество жил, шт."
                            Кабель_информация.DataGridView1.Item(1, 39).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(42)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 40).Value = "ГОСТ"
                            Кабель_информация.DataGridView1.Item(1, 40).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(n).Item(43)
                            ' After the first match the remaining rows are not examined. Grid rows
                            ' 0–35 show Item(k+1), rows 36–38 show Item(k+2) and rows 39–40 show
                            ' Item(k+3). For example, row 39 reads Item(42) and row 40 reads
                            ' Item(43).
                            Exit For
                        End If
                    Next
                    ' An empty grid after the loop means no cable row matched the key. The window
                    ' title becomes the "not in database" message, and the picture box is hidden
                    ' so no image from an earlier click stays visible.
                    If Кабель_информация.DataGridView1.Rows.Count = 0 Then
                        Кабель_информация.Text = "Такого кабеля нет в базе!!!"
                        Кабель_информация.PictureBox1.Visible = False
                    Else
                        Кабель_информация.Text = "Информация"
                    End If
                Else
                    Кабель_информация.DataGridView1.Rows.Clear()
                    ' Same first-match linear scan, over the Каталог_для_КЛ table; here too the
                    ' earliest duplicate wins.
                    For n As Integer = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                        ' Here the key is mark (Item 1) plus a space plus manufacturer (Item 9).
                        ' For example, "P-2 Z" matches Item(1) = "P-2" and Item(9) = "Z".
                        If DataGridView2D.Item(1, e.RowIndex).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(n).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(n).Item(9) Then
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 0).Value = "Марка позиции"
                            Кабель_информация.DataGridView1.Item(1, 0).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(n).Item(1)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 1).Value = "Наименование"
                            Кабель_информация.DataGridView1.Item(1, 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(n).Item(2)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 2).Value = "Категория"
                            Кабель_информация.DataGridView1.Item(1, 2).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(n).Item(3)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 3).Value = "Тип"
                            Кабель_информация.DataGridView1.Item(1, 3).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(n).Item(4)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 4).Value = "Масса, кг"
                            ' Mass is stored in Item(5) and shown divided by 1000 with three
                            ' decimals. For example, "2500" becomes 2.5 and is shown as "2.500".
                            ' Both CDbl and Format follow the current culture for the decimal
                            ' separator. An empty value is shown as an empty cell, without trying
                            ' to convert it.
                            If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(n).Item(5) = "" Then
                                Кабель_информация.DataGridView1.Item(1, 4).Value = ""
                            Else
                                Кабель_информация.DataGridView1.Item(1, 4).Value = Format(CDbl(Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(n).Item(5)) / 1000, "0.000")
                            End If

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 5).Value = "Объём, м³"
                            Кабель_информация.DataGridView1.Item(1, 5).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(n).Item(6)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 6).Value = "Размеры"
                            Кабель_информация.DataGridView1.Item(1, 6).Value = ""
                            ' The category check reads back grid cell (1,2), which was just filled
                            ' from Item(3). "Плита" and "Лоток" expect three '^'-separated
                            ' dimensions. For any other category the row keeps the label "Размеры"
                            ' with an empty value, unless the "Труба" check below applies.
                            If Кабель_информация.DataGridView1.Item(1, 2).Value = "Плита" Or Кабель_информация.DataGridView1.Item(1, 2).Value = "Лоток" Then
                                ' This local Try keeps a bad dimensions value from reaching the
                                ' outer handler. Without it, the outer handler would abort the
                                ' whole fill and leave the window unshown.
                                Try
                                    ' Item(7) is split on '^'. For example, "1000^500^80" becomes
                                    ' "1000 , 500 , 80", and the label changes to length, width
                                    ' and height.
                                    Dim facilityTimeSplit As String() = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(n).Item(7).ToString.Split("^")
                                    ' Any other number of parts, such as two or four, leaves the
                                    ' generic label and the empty value that were set just above.
                                    If facilityTimeSplit.Length = 3 Then
                                        Кабель_информация.DataGridView1.Item(0, 6).Value = "Длина, Ширина, Высота, мм"
                                        Кабель_информация.DataGridView1.Item(1, 6).Value = facilityTimeSplit(0) + " , " + facilityTimeSplit(1) + " , " + facilityTimeSplit(2)
                                    End If
                                Catch ex As Exception
                                End Try
                            End If

                            ' Pipes use the same Item(7) field but expect exactly two parts. For
                            ' example, "110^6.3" is shown as "110 , 6.3" under the diameter and
                            ' wall-thickness label.
                            If Кабель_информация.DataGridView1.Item(1, 2).Value = "Труба" Then
                                ' Same local protection as for plates and trays: a failure here
                                ' only leaves the dimensions row at its defaults.
                                Try
                                    Dim facilityTimeSplit As String() = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(n).Item(7).ToString.Split("^")
                                    If facilityTimeSplit.Length = 2 Then
                                        Кабель_информация.DataGridView1.Item(0, 6).Value = "Диаметр, Толщина стенки, мм"
                                        Кабель_информация.DataGridView1.Item(1, 6).Value = facilityTimeSplit(0) + " , " + facilityTimeSplit(1)
                                    End If
                                Catch ex As Exception
                                End Try
                            End If

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 7).Value = "Еденица измерения"
                            Кабель_информация.DataGridView1.Item(1, 7).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(n).Item(8)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 8).Value = "Завод-изготовитель"
                            Кабель_информация.DataGridView1.Item(1, 8).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(n).Item(9)

                            ' Item(10) is the catalog item's image file name under `put`. It is
                            ' handled exactly like the cable picture above, including hiding the
                            ' box when the name is empty.
                            If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(n).Item(10) = "" Then
                                Кабель_информация.PictureBox1.Visible = False
                            Else
                                ' A failed load for this item is caught here and only hides the
                                ' picture box. The grid fill carries on with the ГОСТ and purpose
                                ' rows.
                                Try
                                    ' A name that points to a file which is not there clears and
                                    ' hides the picture, rather than raising an error.
                                    If System.IO.File.Exists(put + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(n).Item(10)) Then
                                        ' Again the previous image is held until the new one is in
                                        ' place, so it can be disposed only after replacement.
                                        Dim oldImage As Image = Кабель_информация.PictureBox1.Image
                                        ' The image is copied into a new Bitmap so the source file
                                        ' is released when the Using block disposes the loaded
                                        ' image.
                                        Using img As Image = Image.FromFile(put + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(n).Item(10))
                                            Кабель_информация.PictureBox1.Image = New Bitmap(img)
                                        End Using
                                        ' The Nothing check covers the first picture ever shown in
                                        ' the box.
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
                            Кабель_информация.DataGridView1.Item(1, 9).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(n).Item(11)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 10).Value = "Назначение"
                            Кабель_информация.DataGridView1.Item(1, 10).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(n).Item(13)


                            ' Item(14) and Item(15) hold an optional list of extra
                            ' characteristics: names in 14, values in 15, both separated by '^'.
                            ' An empty Item(14) adds no extra rows.
                            If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(n).Item(14) <> "" Then
                                ' If an extra-characteristics value cannot be read, this Try stops
                                ' adding rows at that point. The rows already added stay in the
                                ' grid.
                                Try

                                    ' Names are split from Item(14). For example, "A^B" gives two
                                    ' extra rows.
                                    Dim fch As String() = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(n).Item(14).ToString.Split("^")
                                    ' Values are split from Item(15) and paired with the names by
                                    ' position. For example, "1^2" pairs "A" with "1" and "B" with
                                    ' "2".
                                    Dim fch1 As String() = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(n).Item(15).ToString.Split("^")
                                    ' Extra rows start at grid index 11, right after the fixed
                                    ' rows 0–10. If Item(15) has fewer parts than Item(14),
                                    ' reading the missing value throws and is caught. The last row
                                    ' added then keeps its name with no value, and no further rows
                                    ' are added.
                                    For i1 As Integer = 0 To fch.Length - 1
                                        Кабель_информация.DataGridView1.Rows.Add()
                                        Кабель_информация.DataGridView1.Item(0, 11 + i1).Value = fch(i1)
                                        Кабель_информация.DataGridView1.Item(1, 11 + i1).Value = fch1(i1)
                                    Next

                                Catch ex As Exception

                                End Try
                            End If

                            ' The first matching catalog item ends the scan, the same way as in
                            ' the cable branch.
                            Exit For
                        End If
                    Next
                    ' No rows means no catalog item matched the key. The title shows the "no such
                    ' item" message and the picture box is hidden, so an image from an earlier
                    ' click does not stay visible.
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
