' Shows a details window for the item named in a clicked row of DataGridView2T. A click in column
' 13 looks up the row's column-1 text in one of two tables of Кабель_основная.Database1DataSet1:
' the Кабель table when column 10 reads "Кабель", otherwise the Каталог_для_КЛ table. The matching
' record is written as label/value pairs into the two-column grid of Кабель_информация, whose
' title and picture box are then set, and which is shown owned by this form. Pictures are loaded
' from put plus a stored file name and always go through ЗаменитьКартинку, which swaps the picture
' box image and disposes the previous one. The grid is cleared before each lookup, and the fixed
' row indices used while filling it depend on that clearing happening first.
Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the content of Кабель_информация from scratch on each qualifying click, so the
    ''' window reflects only the last clicked row. The only state carried between clicks is the
    ''' image left in PictureBox1.
    ''' </summary>
    Private Sub DataGridView2T_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2T.CellClick
        ' Any exception anywhere in the handler is swallowed, so a failed lookup simply ends the
        ' click. For example, a click on the column-13 header arrives with RowIndex -1, Item(10,
        ' -1) throws, and no window is shown.
        Try
            ' Only column 13 opens the details window; clicks in any other column fall straight
            ' through and do nothing.
            If e.ColumnIndex = 13 Then
                ' Column 10 selects the source table. The exact text "Кабель" uses the cable
                ' table, and any other value, including an empty one, uses the Каталог_для_КЛ
                ' catalog.
                If DataGridView2T.Item(10, e.RowIndex).Value = "Кабель" Then
                    Кабель_информация.DataGridView1.Rows.Clear()
                    ' Linear scan over all cable records. With an empty table the body never runs
                    ' and the grid stays empty, which triggers the not-found title below.
                    For y = 0 To Кабель_основная.Database1DataSet1.Кабель.Rows.Count - 1
                        ' A record matches when column 1 of the clicked row equals its Item(1) and
                        ' Item(4) joined by one space: for Item(1) "X" and Item(4) "Y", the cell
                        ' must read exactly "X Y". Rows 0–35 below then take Items 1–36 in order.
                        ' Each row is appended before its cells are addressed by a fixed index,
                        ' which works only because the grid was cleared just above.
                        If DataGridView2T.Item(1, e.RowIndex).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(1) + " " + Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(4) Then

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 0).Value = "Марка кабеля"
                            Кабель_информация.DataGridView1.Item(1, 0).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(1)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 1).Value = "Наименование (спецификация)"
                            Кабель_информация.DataGridView1.Item(1, 1).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(2)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 2).Value = "Наименование (объёмы работ)"
                            Кабель_информация.DataGridView1.Item(1, 2).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(3)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 3).Value = "Завод-изготовитель"
                            Кабель_информация.DataGridView1.Item(1, 3).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(4)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 4).Value = "Номинальное напряжение, кВ"
                            Кабель_информация.DataGridView1.Item(1, 4).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(5)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 5).Value = "Сечение жилы, мм²"
                            Кабель_информация.DataGridView1.Item(1, 5).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(6)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 6).Value = "Материал жилы"
                            Кабель_информация.DataGridView1.Item(1, 6).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(7)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 7).Value = "Конструкция жилы"
                            Кабель_информация.DataGridView1.Item(1, 7).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(8)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 8).Value = "Диаметр жилы, мм"
                            Кабель_информация.DataGridView1.Item(1, 8).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(9)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 9).Value = "Сопротивление жилы постоянному току, Ом/км"
                            Кабель_информация.DataGridView1.Item(1, 9).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(10)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 10).Value = "Наружный диаметр кабеля, мм"
                            Кабель_информация.DataGridView1.Item(1, 10).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(11)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 11).Value = "Длительно допустимая температура жилы, С°"
                            Кабель_информация.DataGridView1.Item(1, 11).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(12)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 12).Value = "Сечение экрана, мм²"
                            Кабель_информация.DataGridView1.Item(1, 12).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(13)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 13).Value = "Материал экрана"
                            Кабель_информация.DataGridView1.Item(1, 13).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(14)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 14).Value = "Конструкция экрана"
                            Кабель_информация.DataGridView1.Item(1, 14).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(15)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 15).Value = "Толщина экрана, мм"
                            Кабель_информация.DataGridView1.Item(1, 15).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(16)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 16).Value = "Толщина внутреннего полимерного электропроводящего слоя, мм"
                            Кабель_информация.DataGridView1.Item(1, 16).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(17)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 17).Value = "Максимальная температура экрана, С°"
                            Кабель_информация.DataGridView1.Item(1, 17).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(18)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 18).Value = "Сечение жилы по МЭК 228, мм²"
                            Кабель_информация.DataGridView1.Item(1, 18).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(19)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 19).Value = "Ёмкость кабеля, мкФ/км"
                            Кабель_информация.DataGridView1.Item(1, 19).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(20)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 20).Value = "Толщина изоляции из СПЭ, мм"
                            Кабель_информация.DataGridView1.Item(1, 20).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(21)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 21).Value = "Толщина наружного полимерного электропроводящего слоя, мм"
                            Кабель_информация.DataGridView1.Item(1, 21).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(22)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 22).Value = "Толщина электропроводящей водонабухающей ленты поверх электропроводящего слоя, мм"
                            Кабель_информация.DataGridView1.Item(1, 22).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(23)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 23).Value = "Толщина электропроводящей водонабухающей ленты поверх экрана, мм"
                            Кабель_информация.DataGridView1.Item(1, 23).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(24)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 24).Value = "Толщина алюмополимерной герметизирующей ленты, мм"
                            Кабель_информация.DataGridView1.Item(1, 24).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(25)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 25).Value = "Удельное термическое сопротивление изоляции (СПЭ), К*м/Вт"
                            Кабель_информация.DataGridView1.Item(1, 25).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(26)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 26).Value = "Удельное термическое сопротивление наружной полимерной оболочки, К*м/Вт"
                            Кабель_информация.DataGridView1.Item(1, 26).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(27)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 27).Value = "Удельное термическое сопротивление обмоточных и влагозащищающих лент, К*м/Вт"
                            Кабель_информация.DataGridView1.Item(1, 27).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(28)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 28).Value = "Макимально допустимая температура жилы кабеля при протекании Iкз, С°"
                            Кабель_информация.DataGridView1.Item(1, 28).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(29)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 29).Value = "Макимально допустимая температура экрана кабеля при протекании Iкз, С°"
                            Кабель_информация.DataGridView1.Item(1, 29).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(30)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 30).Value = "Количество трубок оптических волокон, шт."
                            Кабель_информация.DataGridView1.Item(1, 30).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(31)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 31).Value = "Объемная удельная теплоемкость водонаб. слоя, Дж*(К*м3)"
                            Кабель_информация.DataGridView1.Item(1, 31).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(32)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 32).Value = "Объемная удельная теплоемкость полупроводящего полиэтилена, Дж*(К*м3)"
                            Кабель_информация.DataGridView1.Item(1, 32).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(33)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 33).Value = "Коэффициент диэлектрических потерь для СПЭ"
                            Кабель_информация.DataGridView1.Item(1, 33).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(34)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 34).Value = "Относительная диэлектричская проницаемость для СПЭ"
                            Кабель_информация.DataGridView1.Item(1, 34).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(35)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 35).Value = "Наличие металлической ленты поверх проволок экрана"
                            Кабель_информация.DataGridView1.Item(1, 35).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(36)

                            ' Item(37) holds the picture file name, handled between rows 35 and
                            ' 36; rows 36–40 after it take Items 38, 39, 40, 42 and 43. When the
                            ' name is empty the box is hidden, but its current image is left in
                            ' place rather than replaced.
                            If Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(37) = "" Then
                                Кабель_информация.PictureBox1.Visible = False
                            Else
                                ' Any failure while checking or loading the file, such as invalid
                                ' path characters or a file that is not a readable image, is
                                ' caught here. It ends with an empty, hidden picture box, so the
                                ' remaining text rows are still filled.
                                Try
                                    ' The full path is put followed directly by the stored name,
                                    ' with no separator inserted between them. The image from
                                    ' Image.FromFile keeps its file locked until it is disposed,
                                    ' which happens on the next call to ЗаменитьКартинку.
                                    If System.IO.File.Exists(put + Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(37)) = True Then
                                        ЗаменитьКартинку(System.Drawing.Image.FromFile(put + Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(37)))
                                        Кабель_информация.PictureBox1.Visible = True
                                    Else
                                        ЗаменитьКартинку(Nothing)
                                        Кабель_информация.PictureBox1.Visible = False
                                    End If
                                Catch ex As Exception
                                    ЗаменитьКартинку(Nothing)
                                    Кабель_информация.PictureBox1.Visible = False
                                End Try
                            End If
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 36).Value = "Масса кабеля, кг/км"
                            Кабель_информация.DataGridView1.Item(1, 36).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(38)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 37).Value = "Минимальный радиус изгиба кабеля, см"
                            Кабель_информация.DataGridView1.Item(1, 37).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(39)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 38).Value = "Допустимое усилие тяжения, кн"
                            Кабель_информация.DataGridView1.Item(1, 38).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(40)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 39).Value = "Количество жил, шт."
                            Кабель_информация.DataGridView1.Item(1, 39).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(42)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 40).Value = "ГОСТ"
                            Кабель_информация.DataGridView1.Item(1, 40).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(y).Item(43)
                            ' Stops at the first match. If two records produce the same joined
                            ' text, only the earlier one in table order is displayed, and no
                            ' second set of rows is appended.
                            Exit For
                        End If
                    Next
                    ' Rows are added only inside a match, so zero rows means nothing matched. The
                    ' picture box is hidden as well, so an image left from an earlier lookup does
                    ' not appear under the not-found title.
                    If Кабель_информация.DataGridView1.Rows.Count = 0 Then
                        Кабель_информация.Text = "Такого кабеля нет в базе!!!"
                        Кабель_информация.PictureBox1.Visible = False
                    Else
                        Кабель_информация.Text = "Информация"
                    End If
                Else
                    Кабель_информация.DataGridView1.Rows.Clear()
                    ' Same kind of scan over the catalog table. The match key and field layout
                    ' differ here, and the number of rows written depends on the optional
                    ' characteristic list at the end.
                    For y = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                        ' The catalog key is Item(1) and Item(9) joined by a single space; Item(9)
                        ' is the field shown below as the manufacturer.
                        If DataGridView2T.Item(1, e.RowIndex).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(y).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(y).Item(9) Then
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 0).Value = "Марка позиции"
                            Кабель_информация.DataGridView1.Item(1, 0).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(y).Item(1)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 1).Value = "Наименование"
                            Кабель_информация.DataGridView1.Item(1, 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(y).Item(2)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 2).Value = "Категория"
                            Кабель_информация.DataGridView1.Item(1, 2).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(y).Item(3)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 3).Value = "Тип"
                            Кабель_информация.DataGridView1.Item(1, 3).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(y).Item(4)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 4).Value = "Масса, кг"
                            ' A non-empty Item(5) is divided by 1000 and shown with three
                            ' decimals, so "2500" becomes 2.500, using the current culture's
                            ' separator. An empty value stays blank. A non-numeric value makes
                            ' CDbl throw, the outer Catch swallows it, and the window is not
                            ' shown.
                            If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(y).Item(5) = "" Then
                                Кабель_информация.DataGridView1.Item(1, 4).Value = ""
                            Else
                                Кабель_информация.DataGridView1.Item(1, 4).Value = Format(CDbl(Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(y).Item(5)) / 1000, "0.000")
                            End If
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 5).Value = "Объём, м³"
                            Кабель_информация.DataGridView1.Item(1, 5).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(y).Item(6)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 6).Value = "Размеры"
                            Кабель_информация.DataGridView1.Item(1, 6).Value = ""
                            ' The dimension layout depends on the category already written to row
                            ' 2 from Item(3), so row 2 must be filled before this test. For plates
                            ' and trays, Item(7) holds three "^"-separated parts: "1000^500^80" is
                            ' shown as "1000 , 500 , 80" under a length/width/height label. Any
                            ' other part count keeps the generic "Размеры" label with a blank
                            ' value.
                            If Кабель_информация.DataGridView1.Item(1, 2).Value = "Плита" Or Кабель_информация.DataGridView1.Item(1, 2).Value = "Лоток" Then
                                ' Malformed data in Item(7) is caught here and leaves row 6 with
                                ' its defaults, instead of aborting the whole display.
                                Try
                                    Dim q = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(y).Item(7).ToString.Split("^")
                                    If q.Length = 3 Then
                                        Кабель_информация.DataGridView1.Item(0, 6).Value = "Длина, Ширина, Высота, мм"
                                        Кабель_информация.DataGridView1.Item(1, 6).Value = q(0) + " , " + q(1) + " , " + q(2)
                                    End If
                                Catch ex As Exception
                                End Try
                            End If
                            ' Pipes need exactly two parts, diameter and wall thickness, so
                            ' "110^6" is shown as "110 , 6". A category cannot equal both texts,
                            ' so at most one of the two dimension blocks rewrites row 6.
                            If Кабель_информация.DataGridView1.Item(1, 2).Value = "Труба" Then
                                Try
                                    Dim w = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(y).Item(7).ToString.Split("^")
                                    If w.Length = 2 Then
                                        Кабель_информация.DataGridView1.Item(0, 6).Value = "Диаметр, Толщина стенки, мм"
                                        Кабель_информация.DataGridView1.Item(1, 6).Value = w(0) + " , " + w(1)
                                    End If
                                Catch ex As Exception
                                End Try
                            End If
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 7).Value = "Еденица измерения"
                            Кабель_информация.DataGridView1.Item(1, 7).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(y).Item(8)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 8).Value = "Завод-изготовитель"
                            Кабель_информация.DataGridView1.Item(1, 8).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(y).Item(9)
                            ' Item(10) is the catalog picture name and follows the same rule as
                            ' the cable branch. An empty name hides the box without replacing its
                            ' image; a missing file or a load failure clears and hides it; an
                            ' existing file replaces the image and shows the box.
                            If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(y).Item(10) = "" Then
                                Кабель_информация.PictureBox1.Visible = False
                            Else
                                Try
                                    If System.IO.File.Exists(put + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(y).Item(10)) = True Then
                                        ЗаменитьКартинку(System.Drawing.Image.FromFile(put + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(y).Item(10)))
                                        Кабель_информация.PictureBox1.Visible = True
                                    Else
                                        ЗаменитьКартинку(Nothing)
                                        Кабель_информация.PictureBox1.Visible = False
                                    End If
                                Catch ex As Exception
                                    ЗаменитьКартинку(Nothing)
                                    Кабель_информация.PictureBox1.Visible = False
                                End Try
                            End If
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 9).Value = "ГОСТ"
                            Кабель_информация.DataGridView1.Item(1, 9).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(y).Item(11)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 10).Value = "Назначение"
                            Кабель_информация.DataGridView1.Item(1, 10).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(y).Item(13)
                            ' Items 14 and 15 are parallel "^"-separated lists of extra labels and
                            ' values, appended from row 11 on. For example, "A^B" with "1^2" adds
                            ' row 11 (A, 1) and row 12 (B, 2). Nothing is added when Item(14) is
                            ' empty.
                            If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(y).Item(14) <> "" Then
                                ' Failures here are kept apart from the outer handler, so the
                                ' window still opens with rows 0–10 and any extra rows already
                                ' added.
                                Try
                                    Dim q = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(y).Item(14).ToString.Split("^")
                                    Dim w = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(y).Item(15).ToString.Split("^")
                                    ' The loop runs by the label count. If Item(15) has fewer
                                    ' parts, w(i) throws at the first missing value: that row
                                    ' keeps its label with no value, and the rows added before it
                                    ' remain. Values beyond the label count are ignored.
                                    For i = 0 To q.Length - 1
                                        Кабель_информация.DataGridView1.Rows.Add()
                                        Кабель_информация.DataGridView1.Item(0, 11 + i).Value = q(i)
                                        Кабель_информация.DataGridView1.Item(1, 11 + i).Value = w(i)
                                    Next
                                Catch ex2 As Exception
                                End Try
                            End If
                            ' First match only, as in the cable branch.
                            Exit For
                        End If
                    Next
                    ' Same empty-grid test with the catalog wording. After either branch, the
                    ' window is shown owned by this form, and its current cell and selection are
                    ' cleared so that no row appears highlighted.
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

    ''' <summary>
    ''' Swaps the image shown in Кабель_информация.PictureBox1 and frees the previous one; passing
    ''' Nothing just clears the box. Image.FromFile keeps its source file locked until the image is
    ''' disposed, so sending every change through here releases the file of the previously shown
    ''' picture.
    ''' </summary>
    Private Sub ЗаменитьКартинку(img As System.Drawing.Image)
        ' The reference is captured before the assignment so the outgoing image can still be
        ' disposed.
        Dim old = Кабель_информация.PictureBox1.Image
        Кабель_информация.PictureBox1.Image = img
        ' Disposal comes after the assignment, so the picture box never holds a disposed image
        ' while it may repaint. The null check covers the first call, when the box is still empty.
        If old IsNot Nothing Then old.Dispose()
    End Sub

End Class
