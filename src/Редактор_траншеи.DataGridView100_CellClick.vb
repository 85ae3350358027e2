' Handles clicks in the position grid of the trench editor, and only two columns react. A click in
' column 13 asks for confirmation, deletes that row and renumbers the remaining rows. A click in
' column 14 looks the clicked position up in one of two tables of
' Кабель_основная.Database1DataSet1, copies its fields as label/value rows into the two-column
' grid of the reused Кабель_информация form, loads a picture from a file under put, and shows that
' form owned by this one. The lookup key is the text in grid column 1, compared with a table's
' brand and manufacturer joined by a space. Each branch has its own Try block, so an error in one
' never reaches the other, and every error is dropped silently.
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports System.Math
Imports System.IO
Imports Telrevan.Сантехника

Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs for every cell click. Column 13 and column 14 are tested in separate Try blocks, and a
    ''' click in any other column does nothing. A click on the header row gives a RowIndex of -1, so
    ''' the first Item lookup throws and the empty Catch absorbs it.
    ''' </summary>
    Private Sub DataGridView100_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView100.CellClick
        'Удаление строки
        Try
            ' Column 13 is the delete column. Nothing is removed until the user answers Yes in the
            ' dialog below.
            If e.ColumnIndex = 13 Then
                Dim stroka_repit As String
                ' Column 0 of the clicked row holds the position number, which is put into the
                ' confirmation text so the user can see which row will go.
                stroka_repit = "Вы действительно хотите удалить позицию №" + DataGridView100.Item(0, e.RowIndex).Value + "???"
                Dim txt1, txt2 As String
                Dim otvet1 As MsgBoxResult
                Dim b As MsgBoxStyle
                b = MsgBoxStyle.YesNoCancel
                txt2 = "Сообщение"
                ' The style value combines the Yes/No/Cancel buttons, the question icon and
                ' TopMostMsg into one flags argument.
                otvet1 = MsgBox(stroka_repit, b + vbQuestion + TopMostMsg, txt2)
                ' A YesNoCancel box can only return Yes, No or Cancel, so this line lets only Yes
                ' continue to the removal.
                If otvet1 = vbNo Or otvet1 = vbCancel Or otvet1 = vbAbort Or otvet1 = vbIgnore Then Exit Sub
                ' Removal happens before renumbering, because the loop below must see the row
                ' count after the delete.
                DataGridView100.Rows.RemoveAt(e.RowIndex)
                Try
                    ' Renumbers column 0 from 1 to RowCount as strings, so the numbering stays
                    ' continuous. For example, rows 1, 2, 3, 4 with row 2 deleted become 1, 2, 3.
                    ' An error here is dropped, and the row is still removed.
                    For rr = 0 To DataGridView100.RowCount - 1 Step 1
                        DataGridView100.Item(0, rr).Value = CStr(rr + 1)
                    Next
                Catch ex As Exception
                End Try
                Try
                    ' Random.Next with equal lower and upper bounds always returns that bound, so
                    ' the toast always gets 2000 as its first argument, and its Height below is
                    ' always 100.
                    Dim toast As New ToastForm(rng.Next(2000, 2000), "Позиция удалена!!!")
                    toast.Height = rng.Next(100, 100)
                    toast.Show()
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception

        End Try
        Try
            ' Column 14 opens the information window. The grid there is cleared before it is
            ' filled, so each click shows only the clicked position. Any exception in this block
            ' skips the Show call at the end, so the window does not open for that click.
            If e.ColumnIndex = 14 Then
                ' Column 10 holds the position type. The exact text "Кабель" selects the cable
                ' table, and every other value, blank included, selects the catalogue table
                ' Каталог_для_КЛ.
                If DataGridView100.Item(10, e.RowIndex).Value = "Кабель" Then
                    Кабель_информация.DataGridView1.Rows.Clear()
                    ' Scans the cable table in order. The first row whose key matches fills the
                    ' grid and ends the loop, so a later duplicate key is never shown.
                    For rr = 0 To Кабель_основная.Database1DataSet1.Кабель.Rows.Count - 1 Step 1
                        ' The key is table column 1 (brand) plus a space plus column 4
                        ' (manufacturer). For example, brand "A" from maker "B" matches only the
                        ' grid text "A B". A different spacing or spelling finds nothing.
                        If DataGridView100.Item(1, e.RowIndex).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(1) + " " + Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(4) Then
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 0).Value = "Марка кабеля"
                            Кабель_информация.DataGridView1.Item(1, 0).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(1)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 1).Value = "Наименование (спецификация)"
                            Кабель_информация.DataGridView1.Item(1, 1).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(2)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 2).Value = "Наименование (объёмы работ)"
                            Кабель_информация.DataGridView1.Item(1, 2).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(3)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 3).Value = "Завод-изготовитель"
                            Кабель_информация.DataGridView1.Item(1, 3).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(4)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 4).Value = "Номинальное напряжение, кВ"
                            Кабель_информация.DataGridView1.Item(1, 4).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(5)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 5).Value = "Сечение жилы, мм²"
                            Кабель_информация.DataGridView1.Item(1, 5).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(6)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 6).Value = "Материал жилы"
                            Кабель_информация.DataGridView1.Item(1, 6).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(7)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 7).Value = "Конструкция жилы"
                            Кабель_информация.DataGridView1.Item(1, 7).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(8)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 8).Value = "Диаметр жилы, мм"
                            Кабель_информация.DataGridView1.Item(1, 8).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(9)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 9).Value = "Сопротивление жилы постоянному току, Ом/км"
                            Кабель_информация.DataGridView1.Item(1, 9).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(10)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 10).Value = "Наружный диаметр кабеля, мм"
                            Кабель_информация.DataGridView1.Item(1, 10).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(11)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 11).Value = "Длительно допустимая температура жилы, С°"
                            Кабель_информация.DataGridView1.Item(1, 11).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(12)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 12).Value = "Сечение экрана, мм²"
                            Кабель_информация.DataGridView1.Item(1, 12).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(13)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 13).Value = "Материал экрана"
                            Кабель_информация.DataGridView1.Item(1, 13).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(14)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 14).Value = "Конструкция экрана"
                            Кабель_информация.DataGridView1.Item(1, 14).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(15)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 15).Value = "Толщина экрана, мм"
                            Кабель_информация.DataGridView1.Item(1, 15).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(16)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 16).Value = "Толщина внутреннего полимерного электропроводящего слоя, мм"
                            Кабель_информация.DataGridView1.Item(1, 16).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(17)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 17).Value = "Максимальная температура экрана, С°"
                            Кабель_информация.DataGridView1.Item(1, 17).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(18)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 18).Value = "Сечение жилы по МЭК 228, мм²"
                            Кабель_информация.DataGridView1.Item(1, 18).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(19)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 19).Value = "Ёмкость кабеля, мкФ/км"
                            Кабель_информация.DataGridView1.Item(1, 19).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(20)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 20).Value = "Толщина изоляции из СПЭ, мм"
                            Кабель_информация.DataGridView1.Item(1, 20).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(21)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 21).Value = "Толщина наружного полимерного электропроводящего слоя, мм"
                            Кабель_информация.DataGridView1.Item(1, 21).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(22)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 22).Value = "Толщина электропроводящей водонабухающей ленты поверх электропроводящего слоя, мм"
                            Кабель_информация.DataGridView1.Item(1, 22).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(23)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 23).Value = "Толщина электропроводящей водонабухающей ленты поверх экрана, мм"
                            Кабель_информация.DataGridView1.Item(1, 23).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(24)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 24).Value = "Толщина алюмополимерной герметизирующей ленты, мм"
                            Кабель_информация.DataGridView1.Item(1, 24).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(25)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 25).Value = "Удельное термическое сопротивление изоляции (СПЭ), К*м/Вт"
                            Кабель_информация.DataGridView1.Item(1, 25).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(26)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 26).Value = "Удельное термическое сопротивление наружной полимерной оболочки, К*м/Вт"
                            Кабель_информация.DataGridView1.Item(1, 26).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(27)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 27).Value = "Удельное термическое сопротивление обмоточных и влагозащищающих лент, К*м/Вт"
                            Кабель_информация.DataGridView1.Item(1, 27).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(28)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 28).Value = "Макимально допустимая температура жилы кабеля при протекании Iкз, С°"
                            Кабель_информация.DataGridView1.Item(1, 28).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(29)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 29).Value = "Макимально допустимая температура экрана кабеля при протекании Iкз, С°"
                            Кабель_информация.DataGridView1.Item(1, 29).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(30)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 30).Value = "Количество трубок оптических волокон, шт."
                            Кабель_информация.DataGridView1.Item(1, 30).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(31)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 31).Value = "Объемная удельная теплоемкость водонаб. слоя, Дж*(К*м3)"
                            Кабель_информация.DataGridView1.Item(1, 31).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(32)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 32).Value = "Объемная удельная теплоемкость полупроводящего полиэтилена, Дж*(К*м3)"
                            Кабель_информация.DataGridView1.Item(1, 32).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(33)
                            Кабель_информация.DataGridView1.Rows.Add()

                            Кабель_информация.DataGridView1.Item(0, 33).Value = "Коэффициент диэлектрических потерь для СПЭ"
                            Кабель_информация.DataGridView1.Item(1, 33).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(34)
                            Кабель_информация.DataGridView1.Rows.Add()

                            Кабель_информация.DataGridView1.Item(0, 34).Value = "Относительная диэлектричская проницаемость для СПЭ"
                            Кабель_информация.DataGridView1.Item(1, 34).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(35)
                            Кабель_информация.DataGridView1.Rows.Add()

                            Кабель_информация.DataGridView1.Item(0, 35).Value = "Наличие металлической ленты поверх проволок экрана"
                            Кабель_информация.DataGridView1.Item(1, 35).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(36)


                            ' From here the mapping shifts. Grid rows 0 to 35 show table columns 1
                            ' to 36, and column 37 holds the picture file name, not a grid row.
                            ' Rows 36 to 38 show columns 38 to 40, column 41 is skipped, and rows
                            ' 39 and 40 show columns 42 and 43, which gives 41 rows in all. An
                            ' empty file name only hides the box and keeps any earlier image in
                            ' it.
                            If Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(37) = "" Then
                                Кабель_информация.PictureBox1.Visible = False
                            Else
                                ' A missing file hides the picture. Errors while loading, such as
                                ' a corrupt image, hide it too.
                                Try
                                    ' The full path is put followed by the stored file name, with
                                    ' no separator added, so put must already end in one for the
                                    ' path to resolve.
                                    If File.Exists(put + Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(37)) Then
                                        ' The current image is kept so that it can be disposed
                                        ' after the box shows the new one. Disposing it first
                                        ' would leave the box holding a disposed image if FromFile
                                        ' then fails. Image.FromFile keeps its source file open
                                        ' until the image is disposed.
                                        Dim oldImage As Image = Кабель_информация.PictureBox1.Image
                                        Кабель_информация.PictureBox1.Image = Image.FromFile(put + Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(37))
                                        ' Disposing the replaced image releases its file and its
                                        ' GDI+ resources, which would otherwise pile up with each
                                        ' click.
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
                            Кабель_информация.DataGridView1.Item(1, 36).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(38)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 37).Value = "Минимальный радиус изгиба кабеля, см"
                            Кабель_информация.DataGridView1.Item(1, 37).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(39)


                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 38).Value = "Допустимое усилие тяжения, кн"
                            Кабель_информация.DataGridView1.Item(1, 38).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(40)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 39).Value = "Количество жил, шт."
                            Кабель_информация.DataGridView1.Item(1, 39).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(42)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 40).Value = "ГОСТ"
                            Кабель_информация.DataGridView1.Item(1, 40).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(rr).Item(43)
                            ' Stops at the first match, so the picture and rows come from one
                            ' table row only.
                            Exit For
                        End If
                    Next
                    ' The grid was cleared before the scan, so an empty grid here means no row
                    ' matched. The caption then tells the user, and the picture box is hidden so
                    ' that an image from an earlier click does not stay on screen.
                    If Кабель_информация.DataGridView1.Rows.Count = 0 Then
                        Кабель_информация.Text = "Такого кабеля нет в базе!!!"
                        Кабель_информация.PictureBox1.Visible = False
                    Else
                        Кабель_информация.Text = "Информация"
                    End If
                Else
                    Кабель_информация.DataGridView1.Rows.Clear()
                    ' The same first-match scan runs on the catalogue table, and every grid row is
                    ' built from that single matching row.
                    For rr = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1 Step 1
                        ' Here the key is catalogue column 1 (mark) plus a space plus column 9
                        ' (manufacturer), and column 9 is also shown below as the maker.
                        If DataGridView100.Item(1, e.RowIndex).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(rr).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(rr).Item(9) Then
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 0).Value = "Марка позиции"
                            Кабель_информация.DataGridView1.Item(1, 0).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(rr).Item(1)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 1).Value = "Наименование"
                            Кабель_информация.DataGridView1.Item(1, 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(rr).Item(2)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 2).Value = "Категория"
                            Кабель_информация.DataGridView1.Item(1, 2).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(rr).Item(3)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 3).Value = "Тип"
                            Кабель_информация.DataGridView1.Item(1, 3).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(rr).Item(4)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 4).Value = "Масса, кг"
                            ' Column 5 is divided by 1000 and formatted to three decimals. For
                            ' example, "2500" gives 2.5, shown as 2.500 with the current culture's
                            ' decimal separator. A blank value gives a blank cell. A non-numeric
                            ' value makes CDbl throw, which the outer Catch absorbs, so the window
                            ' is not shown.
                            If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(rr).Item(5) = "" Then
                                Кабель_информация.DataGridView1.Item(1, 4).Value = ""
                            Else
                                Кабель_информация.DataGridView1.Item(1, 4).Value = Format((CDbl(Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(rr).Item(5)) / 1000), "0.000")
                            End If
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 5).Value = "Объём, м³"
                            Кабель_информация.DataGridView1.Item(1, 5).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(rr).Item(6)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 6).Value = "Размеры"
                            Кабель_информация.DataGridView1.Item(1, 6).Value = ""
                            ' The category is read back from grid row 2, which holds catalogue
                            ' column 3. Plates and trays store their size in column 7 as three
                            ' parts separated by "^".
                            If Кабель_информация.DataGridView1.Item(1, 2).Value = "Плита" Or Кабель_информация.DataGridView1.Item(1, 2).Value = "Лоток" Then
                                Try
                                    ' For example, "1000^500^80" splits into three parts and is
                                    ' shown as "1000 , 500 , 80" under the label for length, width
                                    ' and height. Any other part count leaves the row labelled
                                    ' "Размеры" with an empty value.
                                    Dim mass() As String = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(rr).Item(7).ToString.Split("^")
                                    If mass.Length = 3 Then
                                        Кабель_информация.DataGridView1.Item(0, 6).Value = "Длина, Ширина, Высота, мм"
                                        Кабель_информация.DataGridView1.Item(1, 6).Value = mass(0) + " , " + mass(1) + " , " + mass(2)
                                    End If
                                Catch ex As Exception

                                End Try
                            End If
                            ' Pipes store two parts in column 7, the diameter and the wall
                            ' thickness. Categories other than plate, tray or pipe keep the blank
                            ' "Размеры" row.
                            If Кабель_информация.DataGridView1.Item(1, 2).Value = "Труба" Then
                                Try
                                    Dim mass() As String = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(rr).Item(7).ToString.Split("^")
                                    ' For example, "110^6.3" becomes "110 , 6.3". A value with no
                                    ' "^" or with extra parts gives a different count and leaves
                                    ' the row blank.
                                    If mass.Length = 2 Then
                                        Кабель_информация.DataGridView1.Item(0, 6).Value = "Диаметр, Толщина стенки, мм"
                                        Кабель_информация.DataGridView1.Item(1, 6).Value = mass(0) + " , " + mass(1)
                                    End If
                                Catch ex As Exception

                                End Try
                            End If

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 7).Value = "Еденица измерения"
                            Кабель_информация.DataGridView1.Item(1, 7).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(rr).Item(8)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 8).Value = "Завод-изготовитель"
                            Кабель_информация.DataGridView1.Item(1, 8).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(rr).Item(9)
                            ' Column 10 holds the catalogue picture file name. The handling
                            ' matches the cable branch: empty hides the box, a missing file clears
                            ' and hides it, and a load error hides it.
                            If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(rr).Item(10) = "" Then
                                Кабель_информация.PictureBox1.Visible = False
                            Else
                                Try
                                    If File.Exists(put + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(rr).Item(10)) Then
                                        Dim oldImage As Image = Кабель_информация.PictureBox1.Image
                                        Кабель_информация.PictureBox1.Image = Image.FromFile(put + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(rr).Item(10))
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
                            Кабель_информация.DataGridView1.Item(1, 9).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(rr).Item(11)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 10).Value = "Назначение"
                            Кабель_информация.DataGridView1.Item(1, 10).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(rr).Item(13)
                            ' Columns 14 and 15 hold extra properties as parallel lists separated
                            ' by "^". Column 14 holds the labels and column 15 the values at the
                            ' same positions. The block is skipped when column 14 is empty.
                            If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(rr).Item(14) <> "" Then
                                Try
                                    ' The labels fix how many rows are added, starting at grid row
                                    ' 11 after the ten fixed rows 0 to 10.
                                    Dim mass() As String = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(rr).Item(14).ToString.Split("^")
                                    ' The values are matched by index only. Values beyond the
                                    ' number of labels are ignored.
                                    Dim mass2() As String = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(rr).Item(15).ToString.Split("^")
                                    ' For example, labels "X^Y" with values "1^2" add row 11 as
                                    ' X|1 and row 12 as Y|2. If the values are fewer, Rows.Add has
                                    ' already run when mass2(v) throws. The last added row then
                                    ' keeps its label with no value, and the inner Catch stops the
                                    ' loop there.
                                    For v = 0 To mass.Length - 1 Step 1
                                        Кабель_информация.DataGridView1.Rows.Add()
                                        Кабель_информация.DataGridView1.Item(0, 11 + v).Value = mass(v)
                                        Кабель_информация.DataGridView1.Item(1, 11 + v).Value = mass2(v)
                                    Next

                                Catch ex As Exception

                                End Try
                            End If
                            ' As in the cable branch, only the first matching catalogue row is
                            ' used.
                            Exit For
                        End If
                    Next
                    ' An empty grid again means no match, and the caption reports a missing
                    ' position. After either branch the window is shown owned by this form, and
                    ' its current cell and selection are cleared so that no cell starts
                    ' highlighted.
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
