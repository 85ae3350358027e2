' Handles clicks on the trench editor's position grid and acts on two columns. A click in column 9
' asks for confirmation, deletes that position and renumbers the rest; a click in column 13 looks
' the position up in the dataset held by Кабель_основная and fills the Кабель_информация window
' with its properties. The lookup key is the text in grid column 1, compared with a table's brand
' column joined by a space to its manufacturer column. Column 10 of the clicked row decides
' whether the Кабель table or the Каталог_для_КЛ table is searched, and matched columns are copied
' into fixed label/value rows, with an optional picture loaded from a file whose stored name is
' appended to put. Both actions sit in Try blocks that discard every exception, so a failure stops
' the work where it happened and shows no message.
Imports System.IO
Imports System.Data.OleDb


Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs for every cell click, including header clicks where e.RowIndex is -1. In that case the
    ''' first grid access with that row index throws, and the surrounding Catch quietly ends the
    ''' branch, so a header click never deletes a row or opens the window.
    ''' </summary>
    Private Sub DataGridView2G_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2G.CellClick
        Try
            ' Column 9 acts as the delete button for its row.
            If e.ColumnIndex = 9 Then
                Dim reply As String
                ' The prompt quotes the position number stored in column 0, so for the third row
                ' it reads "…позицию №3???".
                reply = ("Вы действительно хотите удалить позицию №" + DataGridView2G(0, e.RowIndex).Value) + "???"
                Dim style As MsgBoxStyle
                Dim response As MsgBoxResult
                style = MsgBoxStyle.YesNoCancel
                Dim title As String
                title = "Сообщение"
                ' TopMostMsg is added into the style flags alongside YesNoCancel and Question, so
                ' its bits must not overlap theirs or the sum would change the buttons or icon.
                response = MsgBox(reply, style + MsgBoxStyle.Question + TopMostMsg, title)
                ' With YesNoCancel the box can only return Yes, No or Cancel, so only Yes reaches
                ' the deletion; closing the box counts as Cancel and leaves the grid unchanged.
                If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then
                    Exit Sub
                Else
                    ' The row is removed before renumbering so that RowCount in the loop below
                    ' already reflects the shorter grid.
                    DataGridView2G.Rows.RemoveAt(e.RowIndex)
                    Try

                        ' Rewrites column 0 as "1".."N" in display order. Deleting index 2 of five
                        ' rows leaves numbers 1, 2, 3, 4, with the former positions 4 and 5
                        ' shifted down by one. An error here is discarded, which can leave the
                        ' numbering only partly updated.
                        For b = 0 To (DataGridView2G.RowCount - 1)
                            DataGridView2G.Item(0, b).Value = CStr(b + 1)
                        Next
                    Catch ex As Exception
                    End Try
                    ' The confirmation toast is only a notice; if it cannot be created or shown,
                    ' the deletion still stands.
                    Try
                        Dim thread2 As ToastForm = New ToastForm(rng.Next(2000, 2000), "Позиция удалена!!!")
                        thread2.Height = rng.Next(100, 100)
                        thread2.Show()
                    Catch ex As Exception
                    End Try
                End If
            End If
        Catch
        End Try
        ' Kept in its own Try so a failure in the delete branch cannot stop this one. A click has
        ' a single column index, so at most one of the two branches acts per click.
        Try
            ' Column 13 opens the information window for the clicked position.
            If e.ColumnIndex = 13 Then
                ' Column 10 holds the position's kind. Only the exact text "Кабель" uses the cable
                ' table; every other value, including an empty cell, goes to the catalogue search
                ' below.
                If DataGridView2G(10, e.RowIndex).Value = "Кабель" Then
                    Кабель_информация.DataGridView1.Rows.Clear()
                    ' Linear search over the Кабель table. The key is column 1, a space, then
                    ' column 4, so a row with brand "M1" and manufacturer "F1" matches grid text
                    ' "M1 F1". The grid was cleared just before, so each Rows.Add lands at indices
                    ' 0, 1, 2… in turn, which the fixed Item(x, k) addresses below depend on.
                    For i = 0 To Кабель_основная.Database1DataSet1.Кабель.Rows.Count - 1
                        If DataGridView2G(1, e.RowIndex).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(4) Then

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
                            ' Table columns map to display rows with an offset of one. Rows 0–35
                            ' show columns 1–36, and column 37 holds the picture file name rather
                            ' than a row. Rows 36–38 then show columns 38–40, and rows 39–40 show
                            ' columns 42–43, so column 41 is never displayed.
                            If Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(37) = "" Then
                                Кабель_информация.PictureBox1.Visible = False
                            Else
                                Try
                                    ' The stored name is appended to put as is, so put must
                                    ' already end with whatever separator the stored names need. A
                                    ' name with no existing file clears and hides the picture, and
                                    ' a file that cannot be loaded as an image only hides it.
                                    If File.Exists(put + Кабель_основная.Database1DataSet1.Кабель.Rows(i).Item(37)) = True Then
                                        ' The previous picture is held so it can be disposed after
                                        ' the new one is assigned. Image.FromFile keeps its file
                                        ' open until the image is disposed. Disposing only after
                                        ' the replacement means the PictureBox never points at a
                                        ' disposed image.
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

                            ' The first matching row is the one shown. Stopping here means a later
                            ' row with the same key cannot add more rows and overwrite the values
                            ' already filled in.
                            Exit For
                        Else

                        End If
                    Next
                    ' An empty grid after the loop means nothing matched, because a match always
                    ' adds rows. The window title then reports the missing cable, and any picture
                    ' left from an earlier lookup is hidden.
                    If Кабель_информация.DataGridView1.Rows.Count = 0 Then
                        Кабель_информация.Text = "Такого кабеля нет в базе!!!"
                        Кабель_информация.PictureBox1.Visible = False
                    Else
                        Кабель_информация.Text = "Информация"
                    End If
                Else
                    Кабель_информация.DataGridView1.Rows.Clear()

                    ' Same search pattern on Каталог_для_КЛ, keyed by column 1, a space and column
                    ' 9, for example "M2 F2". Rows are again filled at fixed indices, starting
                    ' from the grid cleared just above.
                    For l = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                        If DataGridView2G(1, e.RowIndex).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(l).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(l).Item(9) Then
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 0).Value = "Марка позиции"
                            Кабель_информация.DataGridView1.Item(1, 0).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(l).Item(1)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 1).Value = "Наименование"
                            Кабель_информация.DataGridView1.Item(1, 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(l).Item(2)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 2).Value = "Категория"
                            Кабель_информация.DataGridView1.Item(1, 2).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(l).Item(3)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 3).Value = "Тип"
                            Кабель_информация.DataGridView1.Item(1, 3).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(l).Item(4)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 4).Value = "Масса, кг"
                            ' Column 5 is divided by 1000 and shown with three decimals, so a
                            ' stored "2500" becomes 2.5 and is displayed as 2.500. The decimal
                            ' separator follows the current culture, which CDbl also uses when
                            ' parsing. A value CDbl cannot parse throws, and the outer Catch then
                            ' ends the lookup before the window is shown.
                            If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(l).Item(5) = "" Then
                                Кабель_информация.DataGridView1.Item(1, 4).Value = ""
                            Else
                                Кабель_информация.DataGridView1.Item(1, 4).Value = Format((CDbl(Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(l).Item(5)) / 1000), "0.000")
                            End If
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 5).Value = "Объём, м³"
                            Кабель_информация.DataGridView1.Item(1, 5).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(l).Item(6)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 6).Value = "Размеры"
                            Кабель_информация.DataGridView1.Item(1, 6).Value = ""
                            ' The category is read back from display row 2, which was just filled
                            ' from column 3. For "Плита" and "Лоток", column 7 holds three
                            ' '^'-separated sizes, so "1000^500^80" is shown as "1000 , 500 , 80"
                            ' under a length/width/height label. Any other part count leaves the
                            ' generic "Размеры" label with an empty value.
                            If Кабель_информация.DataGridView1.Item(1, 2).Value = "Плита" Or Кабель_информация.DataGridView1.Item(1, 2).Value = "Лоток" Then
                                Try
                                    ' ToString of an empty or null column gives one empty part,
                                    ' which fails the length test and keeps the generic row.
                                    Dim allModels() As String = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(l).Item(7).ToString.Split("^"c)
                                    If allModels.Length = 3 Then
                                        Кабель_информация.DataGridView1.Item(0, 6).Value = "Длина, Ширина, Высота, мм"
                                        Кабель_информация.DataGridView1.Item(1, 6).Value = allModels(0) + " , " + allModels(1) + " , " + allModels(2)
                                    End If
                                Catch ex As Exception
                                End Try
                            End If

                            ' For "Труба" the same column holds two parts, diameter and wall
                            ' thickness, so "110^6.3" becomes "110 , 6.3". Any other count leaves
                            ' row 6 as set above.
                            If Кабель_информация.DataGridView1.Item(1, 2).Value = "Труба" Then
                                Try
                                    Dim allModels1() As String = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(l).Item(7).ToString.Split("^"c)
                                    If allModels1.Length = 2 Then
                                        Кабель_информация.DataGridView1.Item(0, 6).Value = "Диаметр, Толщина стенки, мм"
                                        Кабель_информация.DataGridView1.Item(1, 6).Value = allModels1(0) + " , " + allModels1(1)
                                    End If
                                Catch ex As Exception
                                End Try

                            End If
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 7).Value = "Еденица измерения"
                            Кабель_информация.DataGridView1.Item(1, 7).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(l).Item(8)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 8).Value = "Завод-изготовитель"
                            Кабель_информация.DataGridView1.Item(1, 8).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(l).Item(9)
                            ' Column 10 holds the picture file name. It is loaded the same way as
                            ' for cables: the new image replaces and then disposes any picture
                            ' still shown from a previous lookup.
                            If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(l).Item(10) = "" Then
                                Кабель_информация.PictureBox1.Visible = False
                            Else
                                Try
                                    If File.Exists(put + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(l).Item(10)) = True Then
                                        Dim oldImage As Image = Кабель_информация.PictureBox1.Image
                                        Кабель_информация.PictureBox1.Image = Image.FromFile(put + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(l).Item(10))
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
                            Кабель_информация.DataGridView1.Item(1, 9).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(l).Item(11)
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 10).Value = "Назначение"
                            Кабель_информация.DataGridView1.Item(1, 10).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(l).Item(13)

                            ' Columns 14 and 15 hold matching '^'-separated lists of extra
                            ' property names and values, paired by position and added as rows from
                            ' index 11 on. Names "A^B" with values "1^2" add rows 11 and 12.
                            If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(l).Item(14) <> "" Then
                                Try
                                    ' Only the name list's length drives the loop, so extra values
                                    ' are ignored. If the value list is shorter, the index error
                                    ' is discarded, keeping the rows added so far; the last of
                                    ' them has its name but no value.
                                    Dim allModels() As String = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(l).Item(14).ToString.Split("^"c)
                                    Dim allModels1() As String = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(l).Item(15).ToString.Split("^"c)
                                    For a = 0 To allModels.Length - 1
                                        Кабель_информация.DataGridView1.Rows.Add()
                                        Кабель_информация.DataGridView1.Item(0, 11 + a).Value = allModels(a)
                                        Кабель_информация.DataGridView1.Item(1, 11 + a).Value = allModels1(a)
                                    Next
                                Catch ex As Exception
                                End Try
                            End If
                            ' Stops at the first match, as in the cable search, so a duplicate key
                            ' cannot overwrite the rows already shown.
                            Exit For
                        Else

                        End If
                    Next


                    ' Same empty-grid test as for cables, with a message about a missing position.
                    ' After this, the window is shown owned by this form whether or not anything
                    ' matched. Its current cell and selection are cleared after Show, so no row
                    ' appears highlighted when it opens.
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
        Catch
        End Try
    End Sub

End Class
