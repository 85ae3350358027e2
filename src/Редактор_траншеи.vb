Imports System.Text.RegularExpressions

''' <summary>
''' Траншеи в базе (таблица Траншея набора Кабель_основная): выбор, добавление, сохранение,
''' сохранение как и удаление для вкладок открытой траншеи, пересечения коммуникаций и дороги;
''' ввод позиций и обработчики, которых не было у остальных вкладок.
''' Строка траншеи: 1 название, 2 тип, 3 состав, 4 изображение, 5 параметры прокладки.
''' Состав - участки через "#", поля участка (столбцы 1..6 массива Baza) через "@".
''' </summary>
Partial Public Class Редактор_траншеи

    Private Function СтрокаТраншеи(имя As String, тип As String) As DataRow
        For Each r As DataRow In Кабель_основная.Database1DataSet1.Траншея.Rows
            If r.RowState <> DataRowState.Deleted AndAlso r(1).ToString = имя AndAlso r(2).ToString = тип Then Return r
        Next
        Return Nothing
    End Function

    Private Function СоставУчастков(baza(,) As Object, участки As ComboBox) As String
        Dim состав As String = ""
        For i = 0 To участки.Items.Count - 1
            Dim поля(5) As String
            For k = 1 To 6
                поля(k - 1) = CStr(baza(i, k))
            Next
            состав = состав & If(i = 0, "", "#") & String.Join("@", поля)
        Next
        Return состав
    End Function

    Private Sub ЧитатьУчастки(состав As String, baza(,) As Object, участки As ComboBox)
        For i = 0 To 200
            For k = 0 To 6
                baza(i, k) = Nothing
            Next
        Next
        участки.Items.Clear()
        If состав = "" Then Exit Sub
        Dim уч() As String = состав.Split("#"c)
        For i = 0 To уч.Length - 1
            Dim поля() As String = уч(i).Split("@"c)
            baza(i, 0) = CStr(i)
            For k = 1 To 6
                baza(i, k) = If(k - 1 < поля.Length, поля(k - 1), "")
            Next
            участки.Items.Add("Участок №" & i + 1)
        Next
    End Sub

    ''' <summary>Пишет строку траншеи (новую, если row - Nothing) и сохраняет таблицу в базе.</summary>
    Private Function ЗаписатьТраншею(row As DataRow, имя As String, тип As String, состав As String, фото As String, доп As String) As DataRow
        Dim t As DataTable = Кабель_основная.Database1DataSet1.Траншея
        If row Is Nothing Then
            Dim номер As Decimal = 0
            For Each r As DataRow In t.Rows
                If r.RowState <> DataRowState.Deleted AndAlso CDec(r(0)) >= номер Then номер = CDec(r(0)) + 1
            Next
            row = t.NewRow()
            row(0) = номер
            row(1) = имя
            row(2) = тип
            t.Rows.Add(row)
        End If
        row(3) = состав
        row(4) = фото
        row(5) = доп
        Кабель_основная.ТраншеяTableAdapter1.Update(Кабель_основная.Database1DataSet1.Траншея)
        Return row
    End Function

    ''' <summary>Новое имя траншеи от пользователя; пустое, если отказался или такое уже есть.</summary>
    Private Function НовоеИмя(тип As String) As String
        Dim имя As String = InputBox("Название траншеи:", "Траншея").Trim
        If имя <> "" AndAlso СтрокаТраншеи(имя, тип) IsNot Nothing Then
            MsgBox("Траншея с таким названием уже есть!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Return ""
        End If
        Return имя
    End Function

    Private Sub УдалитьТраншею(список As ComboBox, тип As String)
        If список.Text = "" Then MsgBox("Выберите траншею!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
        If MsgBox("Удалить траншею " & список.Text & "?", MsgBoxStyle.YesNo + MsgBoxStyle.SystemModal, "Удаление") <> MsgBoxResult.Yes Then Exit Sub
        Dim row As DataRow = СтрокаТраншеи(список.Text, тип)
        If row IsNot Nothing Then
            row.Delete()
            Кабель_основная.ТраншеяTableAdapter1.Update(Кабель_основная.Database1DataSet1.Траншея)
        End If
        список.Items.Remove(список.Text)
        список.SelectedItem = Nothing
    End Sub

    Private Function КартинкаТраншеи(путь As String) As Image
        If путь <> "" AndAlso IO.File.Exists(путь) Then Return Image.FromFile(путь)
        Return Nothing
    End Function

    ' ---- Прокладка в траншее (открытая траншея) ----

    ''' <summary>Параметры прокладки: флажки 1M..6M, поля 4M..8M, направления 1M..3M.</summary>
    Private Function ПараметрыПрокладки() As String
        Dim f As New List(Of String)
        For Each c As CheckBox In {CheckBox1M, CheckBox2M, CheckBox3M, CheckBox4M, CheckBox5M, CheckBox6M}
            f.Add(If(c.Checked, "1", "0"))
        Next
        For Each t As TextBox In {TextBox4M, TextBox5M, TextBox6M, TextBox7M, TextBox8M}
            f.Add(t.Text)
        Next
        For Each b As Button In {Button1M, Button2M, Button3M}
            f.Add(If(CStr(b.Tag) = "1", "1", "0"))
        Next
        Return String.Join("^", f)
    End Function

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        Try
            Dim row As DataRow = СтрокаТраншеи(ComboBox1.Text, "Открытая траншея")
            If row Is Nothing Then Exit Sub
            Naimen = ComboBox1.Text
            MOZHNOIZM = 0
            DataGridView1.Rows.Clear()
            ЧитатьУчастки(row(3).ToString, Baza, ComboBox2)
            GroupBox1.Text = "Участок траншеи:" & If(ComboBox2.Items.Count > 0, " (всего " & ComboBox2.Items.Count & ")", "")
            Pamkartinka = row(4).ToString
            PamkartinkaOLD = Pamkartinka
            PictureBox1.Image = КартинкаТраншеи(Pamkartinka)
            Dim m() As String = row(5).ToString.Split("^"c)
            If m.Length = 14 Then
                Dim cb() As CheckBox = {CheckBox1M, CheckBox2M, CheckBox3M, CheckBox4M, CheckBox5M, CheckBox6M}
                For i = 0 To 5 : cb(i).Checked = (m(i) = "1") : Next
                Dim tb() As TextBox = {TextBox4M, TextBox5M, TextBox6M, TextBox7M, TextBox8M}
                For i = 0 To 4 : tb(i).Text = m(6 + i) : Next
                Dim bt() As Button = {Button1M, Button2M, Button3M}
                For i = 0 To 2 : bt(i).Tag = m(11 + i) : Next
            End If
            СпискиКаталога(ComboBox4, ComboBox5, ComboBox6, ComboBox8)
            If ComboBox2.Items.Count > 0 Then ComboBox2.SelectedIndex = 0
            CPECIZM()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Кабели, слои и плиты каталога в списки вкладки, если они еще пусты.</summary>
    Private Sub СпискиКаталога(кабели As ComboBox, слои As ComboBox, плиты As ComboBox, остаток As ComboBox, Optional трубы As ComboBox = Nothing, Optional муфты As ComboBox = Nothing)
        If кабели.Items.Count > 0 Then Exit Sub
        For Each r As DataRow In Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows
            Dim имя As String = r(1).ToString & " " & r(9).ToString
            If r(3).ToString = "Плита" AndAlso плиты IsNot Nothing Then плиты.Items.Add(имя)
            If r(3).ToString = "Труба" AndAlso трубы IsNot Nothing Then трубы.Items.Add(имя)
            If r(3).ToString = "Муфта" AndAlso муфты IsNot Nothing Then муфты.Items.Add(имя)
            If r(3).ToString = "Слой" Then
                слои.Items.Add(имя)
                If остаток IsNot Nothing Then остаток.Items.Add(имя)
            End If
        Next
        For Each r As DataRow In Кабель_основная.Database1DataSet1.Кабель.Rows
            кабели.Items.Add(r(1).ToString & " " & r(4).ToString)
        Next
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            Dim имя As String = НовоеИмя("Открытая траншея")
            If имя = "" Then Exit Sub
            ЗаписатьТраншею(Nothing, имя, "Открытая траншея", "", "", ПараметрыПрокладки())
            ComboBox1.Items.Add(имя)
            ComboBox1.SelectedItem = имя
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            If ComboBox1.Text = "" Then MsgBox("Выберите траншею!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
            ЗаписатьТраншею(СтрокаТраншеи(ComboBox1.Text, "Открытая траншея"), ComboBox1.Text, "Открытая траншея", СоставУчастков(Baza, ComboBox2), Pamkartinka, ПараметрыПрокладки())
            PamkartinkaOLD = Pamkartinka
            Dim t As New ToastForm(2000, "Траншея сохранена!!!") With {.Height = 100}
            t.Show()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Try
            If ComboBox1.Text = "" Then MsgBox("Выберите траншею!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
            Dim имя As String = НовоеИмя("Открытая траншея")
            If имя = "" Then Exit Sub
            ЗаписатьТраншею(Nothing, имя, "Открытая траншея", СоставУчастков(Baza, ComboBox2), Pamkartinka, ПараметрыПрокладки())
            ComboBox1.Items.Add(имя)
            ComboBox1.SelectedItem = имя
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Try
            УдалитьТраншею(ComboBox1, "Открытая траншея")
            ComboBox2.Items.Clear()
            DataGridView1.Rows.Clear()
            DataGridView2.Rows.Clear()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Кабель из списка в указанном количестве - в выбранный участок (сетка позиций участка).</summary>
    Private Sub ДобавитьКабель(участки As ComboBox, кабель As ComboBox, количество As TextBox, сетка As DataGridView, площадь As Action)
        Try
            If участки.Text = "" Then MsgBox("Выберите участок траншеи!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
            If кабель.Text = "" Then MsgBox("Выберите кабель из списка!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
            If количество.Text = "" Or количество.Text = "0" Then MsgBox("Укажите количество кабелей!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
            Dim диаметр As Double = 0
            Dim объем As String = ""
            For Each r As DataRow In Кабель_основная.Database1DataSet1.Кабель.Rows
                If кабель.Text = r(1).ToString & " " & r(4).ToString Then
                    Double.TryParse(r(11).ToString, диаметр)
                    объем = r(3).ToString
                    Exit For
                End If
            Next
            сетка.Rows.Add()
            Dim n As Integer = сетка.RowCount - 1
            сетка.Item(0, n).Value = CStr(сетка.RowCount)
            сетка.Item(1, n).Value = кабель.Text
            сетка.Item(1, n).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' Площадь сечения кабелей, м²: количество × π × d² / 4, d в мм.
            сетка.Item(2, n).Value = Format(CDbl(количество.Text) * Math.PI * диаметр * диаметр / (4 * 1000 * 1000), "0.000")
            сетка.Item(3, n).Value = количество.Text
            сетка.Item(4, n).Value = "шт."
            сетка.Item(4, n).ReadOnly = True
            сетка.Item(5, n).ReadOnly = True
            сетка.Item(6, n).Value = объем.Split("^"c)(0)
            сетка.Item(6, n).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            сетка.Item(9, n).Value = объем
            сетка.Item(8, n).Value = "Кабель"
            площадь()
            кабель.SelectedItem = Nothing
            количество.Text = ""
            сетка.CurrentCell = Nothing
            сетка.ClearSelection()
            Dim t As New ToastForm(rng.Next(2000, 2000), "Кабель добавлен!!!") With {.Height = rng.Next(100, 100)}
            t.Show()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click, Button7T.Click, Button7D.Click
        If sender Is Button7 Then ДобавитьКабель(ComboBox2, ComboBox4, TextBox4, DataGridView1, AddressOf PLOSHAD)
        If sender Is Button7T Then ДобавитьКабель(ComboBox2T, ComboBox4T, TextBox4T, DataGridView1T, AddressOf PLOSHADT)
        If sender Is Button7D Then ДобавитьКабель(ComboBox2D, ComboBox4D, TextBox4D, DataGridView1D, AddressOf PLOSHADD)
    End Sub

    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click
        If ComboBox2.Text = "" Then MsgBox("Выберите участок траншеи!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
        ПоказатьДобавить(1)
    End Sub

    ''' <summary>
    ''' Флажки (столбцы 2 и 8) и раздел (столбец 12) итоговой спецификации - в поля 1, 7 и 9 записи
    ''' позиции ее участка (столбец 0), как у пересечений; эти поля правка участка сохраняет.
    ''' </summary>
    Private Sub DataGridView2_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellValueChanged
        If MOZHNOIZM <> 1 Or e.RowIndex < 0 Or (e.ColumnIndex <> 2 And e.ColumnIndex <> 8 And e.ColumnIndex <> 12) Then Exit Sub
        Try
            Dim участок As String = CStr(DataGridView2.Item(0, e.RowIndex).Value)
            Dim поз As Integer = 0
            For i = 0 To e.RowIndex - 1
                If CStr(DataGridView2.Item(0, i).Value) = участок Then поз += 1
            Next
            Dim записи() As String = CStr(Baza(CInt(участок) - 1, 6)).Split("^"c)
            Dim п() As String = записи(поз).Split("*"c)
            п(1) = If(CBool(DataGridView2.Item(2, e.RowIndex).Value), "1", "0")
            п(7) = If(CBool(DataGridView2.Item(8, e.RowIndex).Value), "1", "0")
            п(9) = CStr(DataGridView2.Item(12, e.RowIndex).Value)
            записи(поз) = String.Join("*", п)
            Baza(CInt(участок) - 1, 6) = String.Join("^", записи)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Окно выбора позиции каталога; эта форма ждет его закрытия.</summary>
    Private Sub ПоказатьДобавить(вариант As Integer)
        Добавить_КЛ.Show()
        Добавить_КЛ.Varint = вариант
        Добавить_КЛ.ComboBox1.Items.Clear()
        Добавить_КЛ.ComboBox1.Items.Add("!Все")
        Добавить_КЛ.ComboBox1.Items.Add("!Кабельная продукция")
        For Each r As DataRow In Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows
            If Добавить_КЛ.ComboBox1.Items.Contains(r(3)) = False Then Добавить_КЛ.ComboBox1.Items.Add(r(3))
        Next
        Добавить_КЛ.ComboBox1.SelectedItem = "!Все"
        Enabled = False
    End Sub

    ' ---- Пересечение коммуникаций ----

    ''' <summary>Трубный блок перехода, его читает окно кабельной линии (поля 0, 1 и 3): у коммуникации
    ''' наименование, выступ трубы, футляр (флажок, диаметр), высота блока; у дороги наименование,
    ''' выступ трубы, высота блока, высота и длина плиты.</summary>
    Private Function ПараметрыПерехода(дорога As Boolean) As String
        If дорога Then Return String.Join("^", {TextBox21D.Text, TextBox22D.Text, TextBox24D.Text, TextBox25D.Text, TextBox26D.Text})
        Return String.Join("^", {TextBox21T.Text, TextBox22T.Text, If(CheckBox1T.Checked, "1", "0"), TextBox23T.Text, TextBox24T.Text})
    End Function

    Private Sub ЧитатьПараметрыПерехода(дорога As Boolean, доп As String)
        Dim m() As String = доп.Split("^"c)
        If m.Length <> 5 Then Exit Sub
        Dim поля() As TextBox = If(дорога, {TextBox21D, TextBox22D, TextBox24D, TextBox25D, TextBox26D}, {TextBox21T, TextBox22T, Nothing, TextBox23T, TextBox24T})
        For i = 0 To 4
            If поля(i) Is Nothing Then CheckBox1T.Checked = (m(i) = "1") Else поля(i).Text = m(i)
        Next
    End Sub

    Private Sub ComboBox1T_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1T.SelectedIndexChanged
        Try
            Dim row As DataRow = СтрокаТраншеи(ComboBox1T.Text, "Коммуникация")
            If row Is Nothing Then Exit Sub
            NaimenT = ComboBox1T.Text
            DataGridView1T.Rows.Clear()
            ЧитатьУчастки(row(3).ToString, BazaT, ComboBox2T)
            GroupBox1T.Text = "Участок траншеи:" & If(ComboBox2T.Items.Count > 0, " (всего " & ComboBox2T.Items.Count & ")", "")
            PamkartinkaT = row(4).ToString
            PamkartinkaTOLD = PamkartinkaT
            Dim oldImage As Image = PictureBox1T.Image
            PictureBox1T.Image = КартинкаТраншеи(PamkartinkaT)
            If oldImage IsNot Nothing Then oldImage.Dispose()
            ЧитатьПараметрыПерехода(False, row(5).ToString)
            СпискиКаталога(ComboBox4T, ComboBox5T, ComboBox6T, ComboBox8T, ComboBox9T)
            If ComboBox2T.Items.Count > 0 Then ComboBox2T.SelectedIndex = 0
            CPECIZMT()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button1T_Click(sender As Object, e As EventArgs) Handles Button1T.Click
        Try
            Dim имя As String = НовоеИмя("Коммуникация")
            If имя = "" Then Exit Sub
            ЗаписатьТраншею(Nothing, имя, "Коммуникация", "", "", ПараметрыПерехода(False))
            ComboBox1T.Items.Add(имя)
            ComboBox1T.SelectedItem = имя
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try
    End Sub

    Private Sub Button2T_Click(sender As Object, e As EventArgs) Handles Button2T.Click
        Try
            If ComboBox1T.Text = "" Then MsgBox("Выберите траншею!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
            Dim row As DataRow = СтрокаТраншеи(ComboBox1T.Text, "Коммуникация")
            ЗаписатьТраншею(row, ComboBox1T.Text, "Коммуникация", СоставУчастков(BazaT, ComboBox2T), PamkartinkaT, ПараметрыПерехода(False))
            PamkartinkaTOLD = PamkartinkaT
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try
    End Sub

    Private Sub Button3T_Click(sender As Object, e As EventArgs) Handles Button3T.Click
        Try
            If ComboBox1T.Text = "" Then MsgBox("Выберите траншею!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
            Dim имя As String = НовоеИмя("Коммуникация")
            If имя = "" Then Exit Sub
            ЗаписатьТраншею(Nothing, имя, "Коммуникация", СоставУчастков(BazaT, ComboBox2T), PamkartinkaT, ПараметрыПерехода(False))
            ComboBox1T.Items.Add(имя)
            ComboBox1T.SelectedItem = имя
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try
    End Sub

    Private Sub Button4T_Click(sender As Object, e As EventArgs) Handles Button4T.Click
        Try
            УдалитьТраншею(ComboBox1T, "Коммуникация")
            ComboBox2T.Items.Clear()
            DataGridView1T.Rows.Clear()
            DataGridView2T.Rows.Clear()
        Catch ex As Exception
        End Try
    End Sub

    ' ---- Пересечение дороги ----

    Private Sub ComboBox1D_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1D.SelectedIndexChanged
        Try
            Dim row As DataRow = СтрокаТраншеи(ComboBox1D.Text, "Дорога")
            If row Is Nothing Then Exit Sub
            NaimenD = ComboBox1D.Text
            DataGridView1D.Rows.Clear()
            ЧитатьУчастки(row(3).ToString, BazaD, ComboBox2D)
            GroupBox1D.Text = "Участок траншеи:" & If(ComboBox2D.Items.Count > 0, " (всего " & ComboBox2D.Items.Count & ")", "")
            PamkartinkaD = row(4).ToString
            PamkartinkaDOLD = PamkartinkaD
            PictureBox1D.Image = КартинкаТраншеи(PamkartinkaD)
            ЧитатьПараметрыПерехода(True, row(5).ToString)
            СпискиКаталога(ComboBox4D, ComboBox5D, ComboBox6D, ComboBox8D, ComboBox9D)
            If ComboBox2D.Items.Count > 0 Then ComboBox2D.SelectedIndex = 0
            CPECIZMD()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button1D_Click(sender As Object, e As EventArgs) Handles Button1D.Click
        Try
            Dim имя As String = НовоеИмя("Дорога")
            If имя = "" Then Exit Sub
            ЗаписатьТраншею(Nothing, имя, "Дорога", "", "", ПараметрыПерехода(True))
            ComboBox1D.Items.Add(имя)
            ComboBox1D.SelectedItem = имя
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try
    End Sub

    Private Sub Button2D_Click(sender As Object, e As EventArgs) Handles Button2D.Click
        Try
            If ComboBox1D.Text = "" Then MsgBox("Выберите траншею!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
            Dim row As DataRow = СтрокаТраншеи(ComboBox1D.Text, "Дорога")
            ЗаписатьТраншею(row, ComboBox1D.Text, "Дорога", СоставУчастков(BazaD, ComboBox2D), PamkartinkaD, ПараметрыПерехода(True))
            PamkartinkaDOLD = PamkartinkaD
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try
    End Sub

    Private Sub Button3D_Click(sender As Object, e As EventArgs) Handles Button3D.Click
        Try
            If ComboBox1D.Text = "" Then MsgBox("Выберите траншею!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
            Dim имя As String = НовоеИмя("Дорога")
            If имя = "" Then Exit Sub
            ЗаписатьТраншею(Nothing, имя, "Дорога", СоставУчастков(BazaD, ComboBox2D), PamkartinkaD, ПараметрыПерехода(True))
            ComboBox1D.Items.Add(имя)
            ComboBox1D.SelectedItem = имя
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try
    End Sub

    Private Sub Button4D_Click(sender As Object, e As EventArgs) Handles Button4D.Click
        Try
            УдалитьТраншею(ComboBox1D, "Дорога")
            ComboBox2D.Items.Clear()
            DataGridView1D.Rows.Clear()
            DataGridView2D.Rows.Clear()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Изображение траншеи или узла: картинка и путь, который пишет сохранение.</summary>
    Private Sub ЗадатьФото(список As ComboBox, путь As String)
        Dim img As Image = If(путь = "", Nothing, Image.FromFile(путь))
        Dim old As Image = If(список Is ComboBox1, PictureBox1, If(список Is ComboBox1D, PictureBox1D, If(список Is ComboBox1U, PictureBox1U, PictureBox100))).Image
        If список Is ComboBox1 Then PictureBox1.Image = img : Pamkartinka = путь
        If список Is ComboBox1D Then PictureBox1D.Image = img : PamkartinkaD = путь
        If список Is ComboBox1U Then PictureBox1U.Image = img : PamkartinkaU = путь
        If список Is ComboBox100 Then PictureBox100.Image = img : Pamkartinka100 = путь
        If old IsNot Nothing Then old.Dispose()
    End Sub

    Private Sub Button10D_Click(sender As Object, e As EventArgs) Handles Button10D.Click, Button111.Click, Button10.Click, Button10U.Click
        Dim список As ComboBox = If(sender Is Button10D, ComboBox1D, If(sender Is Button10, ComboBox1, If(sender Is Button10U, ComboBox1U, ComboBox100)))
        If список.SelectedItem = Nothing Then MsgBox("Выберите название из списка!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
        ЗадатьФото(список, "")
    End Sub

    Private Sub Button11D_Click(sender As Object, e As EventArgs) Handles Button11D.Click, Button110.Click, Button11.Click, Button11U.Click
        Try
            Dim список As ComboBox = If(sender Is Button11D, ComboBox1D, If(sender Is Button11, ComboBox1, If(sender Is Button11U, ComboBox1U, ComboBox100)))
            If список.SelectedItem = Nothing Then MsgBox("Выберите название из списка!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
            Dim dlg As New OpenFileDialog With {.Multiselect = False, .Filter = "Файлы изображения|*.jpg;*.gif;*.png;*.bmp;"}
            If dlg.ShowDialog() = DialogResult.OK Then ЗадатьФото(список, dlg.FileName)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try
    End Sub

    ''' <summary>Сворачивает и разворачивает панель рядом с изображением.</summary>
    Private Sub Button12D_Click(sender As Object, e As EventArgs) Handles Button12D.Click, Button112.Click, Button12.Click
        If sender Is Button12D Then
            SplitContainer3D.Panel2Collapsed = Not SplitContainer3D.Panel2Collapsed
        ElseIf sender Is Button12 Then
            SplitContainer3.Panel2Collapsed = Not SplitContainer3.Panel2Collapsed
        Else
            SplitContainer100.Panel1Collapsed = Not SplitContainer100.Panel1Collapsed
        End If
    End Sub

    Private Sub Button112_MouseHover(sender As Object, e As EventArgs) Handles Button112.MouseHover
        ToolTip1.SetToolTip(Button112, If(SplitContainer100.Panel1Collapsed, "Свернуть изображение!", "Развернуть изображение!"))
    End Sub

    ' ---- Клавиша Enter в полях количества - то же, что кнопка добавления рядом ----

    Private Sub TextBoxEnter_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox4T.KeyDown, TextBox4D.KeyDown, TextBox5D.KeyDown, TextBox6D.KeyDown, TextBox11D.KeyDown, TextBox4U.KeyDown, TextBox5U.KeyDown, TextBox6U.KeyDown, TextBox7U.KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub
        Dim кнопка As Button = Nothing
        If sender Is TextBox4T Then кнопка = Button7T
        If sender Is TextBox4D Then кнопка = Button7D
        If sender Is TextBox5D Then кнопка = Button8D
        If sender Is TextBox6D Then кнопка = Button9D
        If sender Is TextBox11D Then кнопка = Button15D
        If sender Is TextBox4U Then кнопка = Button7U
        If sender Is TextBox5U Then кнопка = Button8U
        If sender Is TextBox6U Then кнопка = Button9U
        If sender Is TextBox7U Then кнопка = Button15U
        кнопка.PerformClick()
    End Sub

    Public Sub CellEditing100(sender As Object, e As EventArgs)
        Try
            Dim cell As DataGridViewCell = DataGridView100.CurrentCell
            If cell.ColumnIndex = 3 Or cell.ColumnIndex = 7 Then 'разрешаем ввод только цифр и запятых
                Dim tb As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)
                Dim pattern = "[^0-9,]"
                If Regex.IsMatch(tb.Text, pattern) Then
                    Dim pos = tb.SelectionStart
                    Dim removed As Integer = Regex.Matches(tb.Text.Substring(0, pos), pattern).Count
                    tb.Text = Regex.Replace(tb.Text, pattern, "")
                    tb.SelectionStart = pos - removed
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите целое число (с запятой)!!!", Me, Me.Width \ 2, Me.Height \ 2, 3000)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub


    ' ---- Участки пересечений коммуникаций и дороги (как у открытой траншеи) ----

    ''' <summary>Новый участок с размерами 0 и пустым составом; он же становится выбранным.</summary>
    Private Sub ДобавитьУчасток(траншея As ComboBox, участки As ComboBox, baza(,) As Object, группа As GroupBox)
        If траншея.Text = "" Then MsgBox("Выберите траншею!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
        Dim i As Integer = участки.Items.Count
        baza(i, 0) = CStr(i)
        baza(i, 1) = "0"
        baza(i, 2) = "0"
        baza(i, 3) = "0"
        baza(i, 4) = "0"
        baza(i, 5) = ""
        baza(i, 6) = ""
        участки.Items.Add("Участок №" & i + 1)
        участки.SelectedIndex = i
        группа.Text = "Участок траншеи:" & " (всего " & участки.Items.Count & ")"
    End Sub

    ''' <summary>Убирает выбранный участок; следующие сдвигаются на его место.</summary>
    Private Sub УдалитьУчасток(траншея As ComboBox, участки As ComboBox, baza(,) As Object, группа As GroupBox, сетка As DataGridView)
        If траншея.Text = "" Then MsgBox("Выберите траншею!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
        If участки.SelectedIndex < 0 Then Exit Sub
        For i = участки.SelectedIndex To 199
            For k = 0 To 6
                baza(i, k) = baza(i + 1, k)
            Next
        Next
        Dim n As Integer = участки.Items.Count - 1
        участки.Items.Clear()
        For i = 1 To n
            участки.Items.Add("Участок №" & i)
        Next
        группа.Text = "Участок траншеи:" & If(n > 0, " (всего " & n & ")", "")
        сетка.Rows.Clear()
        If n > 0 Then участки.SelectedIndex = 0
    End Sub

    ''' <summary>Позиции участка из состава в сетку: поля записи через "*", поле 8 - вид позиции.</summary>
    Private Sub ПоказатьУчасток(baza(,) As Object, участок As Integer, сетка As DataGridView, вид As ComboBox, размеры() As TextBox, остаток As ComboBox)
        остаток.SelectedItem = Nothing
        сетка.Rows.Clear()
        вид.SelectedIndex = CInt(baza(участок, 1))
        For i = 0 To 2
            размеры(i).Text = CStr(baza(участок, 2 + i))
        Next
        If CStr(baza(участок, 6)) = "" Then Exit Sub
        For Each запись As String In CStr(baza(участок, 6)).Split("^"c)
            Dim п() As String = запись.Split("*"c)
            If п(8) = "Остаток" Then
                остаток.Text = п(0)
                сетка.Item(2, сетка.RowCount - 1).Value = п(2)
                сетка.Item(6, сетка.RowCount - 1).Value = п(6)
                Continue For
            End If
            сетка.Rows.Add()
            Dim n As Integer = сетка.RowCount - 1
            сетка.Item(0, n).Value = CStr(сетка.RowCount)
            сетка.Item(1, n).Value = п(0)
            сетка.Item(1, n).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            сетка.Item(2, n).Value = п(2)
            сетка.Item(3, n).Value = п(3)
            сетка.Item(4, n).Value = If(п(4) = "м2", "м²", If(п(4) = "м3", "м³", п(4)))
            сетка.Item(5, n).Value = п(5)
            сетка.Item(6, n).Value = п(6)
            сетка.Item(6, n).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            сетка.Item(8, n).Value = п(8)
            If п(8) = "Кабель" Then
                For Each r As DataRow In Кабель_основная.Database1DataSet1.Кабель.Rows
                    If п(0) = r(1).ToString & " " & r(4).ToString Then сетка.Item(9, n).Value = r(3).ToString : Exit For
                Next
            Else
                For Each r As DataRow In Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows
                    If п(0) = r(1).ToString & " " & r(9).ToString Then
                        сетка.Item(1, n).ToolTipText = r(2).ToString
                        сетка.Item(9, n).Value = r(12).ToString
                        Exit For
                    End If
                Next
            End If
            If п(8) = "Слой" Then сетка.Item(3, n).ReadOnly = True
            сетка.Item(4, n).ReadOnly = (п(8) <> "Плита")
            сетка.Item(5, n).ReadOnly = If(п(8) = "Плита", п(4).Contains("/тр.бл."), п(8) = "Слой" Or п(4) = "шт.")
        Next
        сетка.CurrentCell = Nothing
        сетка.ClearSelection()
    End Sub

    Private Sub Button5T_Click(sender As Object, e As EventArgs) Handles Button5T.Click, Button5D.Click
        If sender Is Button5T Then
            СпискиКаталога(ComboBox4T, ComboBox5T, ComboBox6T, ComboBox8T, ComboBox9T)
            ДобавитьУчасток(ComboBox1T, ComboBox2T, BazaT, GroupBox1T)
        Else
            СпискиКаталога(ComboBox4D, ComboBox5D, ComboBox6D, ComboBox8D, ComboBox9D)
            ДобавитьУчасток(ComboBox1D, ComboBox2D, BazaD, GroupBox1D)
        End If
    End Sub

    Private Sub Button6T_Click(sender As Object, e As EventArgs) Handles Button6T.Click, Button6D.Click
        Try
            If sender Is Button6T Then
                УдалитьУчасток(ComboBox1T, ComboBox2T, BazaT, GroupBox1T, DataGridView1T)
                CPECIZMT()
            Else
                УдалитьУчасток(ComboBox1D, ComboBox2D, BazaD, GroupBox1D, DataGridView1D)
                CPECIZMD()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ComboBox2T_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2T.SelectedIndexChanged
        MOZHNOIZMT = 0
        Try
            ПоказатьУчасток(BazaT, ComboBox2T.SelectedIndex, DataGridView1T, ComboBox3T, {TextBox1T, TextBox2T, TextBox3T}, ComboBox8T)
        Catch ex As Exception
        End Try
        MOZHNOIZMT = 1
    End Sub

    Private Sub ComboBox2D_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2D.SelectedIndexChanged
        MOZHNOIZMD = 0
        Try
            ПоказатьУчасток(BazaD, ComboBox2D.SelectedIndex, DataGridView1D, ComboBox3D, {TextBox1D, TextBox2D, TextBox3D}, ComboBox8D)
        Catch ex As Exception
        End Try
        MOZHNOIZMD = 1
    End Sub

    ''' <summary>
    ''' Вид участка и материал остатка пересчитывают участок так же, как правка его размеров; при
    ''' загрузке участка выбор материала остатка добавляет строку остатка, в которую загрузка
    ''' пишет его запись. Трапеции открывается "Ширина №2".
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged, ComboBox8.SelectedIndexChanged, ComboBox3T.SelectedIndexChanged, ComboBox8T.SelectedIndexChanged, ComboBox3D.SelectedIndexChanged, ComboBox8D.SelectedIndexChanged
        If sender Is ComboBox3 Then ВидУчастка(ComboBox3, Label5, TextBox3)
        If sender Is ComboBox3T Then ВидУчастка(ComboBox3T, Label5T, TextBox3T)
        If sender Is ComboBox3D Then ВидУчастка(ComboBox3D, Label5D, TextBox3D)
        If sender Is ComboBox3 Or sender Is ComboBox8 Then
            TextBox1_TextChanged(TextBox1, e)
        ElseIf sender Is ComboBox3T Or sender Is ComboBox8T Then
            TextBox1T_TextChanged(TextBox1T, e)
        Else
            TextBox1D_TextChanged(TextBox1D, e)
        End If
    End Sub

    Private Sub ВидУчастка(вид As ComboBox, подпись As Label, ширина2 As TextBox)
        Dim трапеция As Boolean = вид.SelectedIndex = 1
        подпись.Visible = трапеция
        ширина2.Enabled = трапеция
        ширина2.BackColor = If(трапеция, Color.White, Color.Green)
    End Sub

    ''' <summary>
    ''' Правый щелчок открывает меню столбца ячейки (объемы работ и единицы позиции, трубный блок);
    ''' сетка под Mono сама его не показывает.
    ''' </summary>
    Private Sub Сетка_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseClick, DataGridView1T.CellMouseClick,
            DataGridView1D.CellMouseClick, DataGridView2U.CellMouseClick, DataGridView2G.CellMouseClick, DataGridView100.CellMouseClick
        If e.Button <> MouseButtons.Right Or e.RowIndex < 0 Or e.ColumnIndex < 0 Or Type.GetType("Mono.Runtime") Is Nothing Then Exit Sub
        CType(sender, DataGridView).Columns(e.ColumnIndex).ContextMenuStrip?.Show(Cursor.Position)
    End Sub

    ' ---- Сетки позиций участков пересечений (как у открытой траншеи) ----

    Private Sub DataGridView1T_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1T.CellMouseDown, DataGridView1D.CellMouseDown
        Try
            Dim g As DataGridView = sender
            g.ClearSelection()
            If e.ColumnIndex = 3 Then
                Dim p As String = If(g.Item(8, e.RowIndex).Value = "Плита", CStr(g.Item(3, e.RowIndex).Value), "")
                If g Is DataGridView1T Then pamT = p Else pamD = p
            End If
            g.Item(e.ColumnIndex, e.RowIndex).Selected = True
            If g Is DataGridView1T Then
                stroka10T = e.RowIndex
                stroka11T = e.ColumnIndex
            Else
                stroka10D = e.RowIndex
                stroka11D = e.ColumnIndex
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DataGridView1T_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1T.CellValueChanged, DataGridView1D.CellValueChanged
        Try
            Dim g As DataGridView = sender
            Dim t As Boolean = g Is DataGridView1T
            If e.ColumnIndex = 2 And g.Item(1, e.RowIndex).ToolTipText <> "Остаток" Then
                If t Then PLOSHADT() Else PLOSHADD()
            End If
            If e.ColumnIndex = 3 And g.Item(8, e.RowIndex).Value = "Плита" Then
                Try
                    Dim p As Double = CDbl(If(t, pamT, pamD))
                    g.Item(2, e.RowIndex).Value = If(p = 0, "0", CStr(g.Item(2, e.RowIndex).Value / p * CDbl(g.Item(3, e.RowIndex).Value)))
                Catch ex As Exception
                End Try
            End If
            If t Then BAZAIZMT(-1) Else BAZAIZMD(-1)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DataGridView1T_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1T.CellClick, DataGridView1D.CellClick
        Try
            If e.ColumnIndex <> 7 Then Exit Sub   'удалить строку
            Dim g As DataGridView = sender
            Dim t As Boolean = g Is DataGridView1T
            If t Then MOZHNOIZMT = 0 Else MOZHNOIZMD = 0
            If g.Item(1, e.RowIndex).ToolTipText = "Остаток" Then
                If t Then ComboBox8T.SelectedItem = Nothing Else ComboBox8D.SelectedItem = Nothing
            End If
            g.Rows.RemoveAt(e.RowIndex)
            For k As Integer = 0 To g.RowCount - 1
                g.Item(0, k).Value = CStr(k + 1)
            Next
            If t Then
                PLOSHADT()
                MOZHNOIZMT = 1
                BAZAIZMT(e.RowIndex)
            Else
                PLOSHADD()
                MOZHNOIZMD = 1
                BAZAIZMD(e.RowIndex)
            End If
            Dim uw As New ToastForm(rng.Next(2000, 2000), "Позиция удалена!!!") With {.Height = rng.Next(100, 100)}
            uw.Show()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DataGridView1T_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles DataGridView1T.CellBeginEdit, DataGridView1D.CellBeginEdit
        Dim g As DataGridView = sender
        If e.ColumnIndex <> 3 Then Exit Sub
        Dim p As String = If(g.Item(8, e.RowIndex).Value = "Плита", CStr(g.Item(3, e.RowIndex).Value), "")
        If g Is DataGridView1T Then pamT = p Else pamD = p
    End Sub

    Private Sub DataGridView1T_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView1T.CurrentCellDirtyStateChanged, DataGridView1D.CurrentCellDirtyStateChanged
        Dim g As DataGridView = sender
        If If(g Is DataGridView1T, stroka11T, stroka11D) = 4 AndAlso g.CurrentCell IsNot Nothing AndAlso g.CurrentCell.ColumnIndex = 4 Then
            g.ClearSelection()
            g.CurrentCell = Nothing
        End If
    End Sub

    ''' <summary>Объемы работ позиции (столбец 9, через "^") - на выбор для ее столбца 6.</summary>
    Private Sub ContextMenuStrip2_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip2.Opening, ContextMenuStrip3.Opening
        Try
            Dim m As ContextMenuStrip = sender
            Dim t As Boolean = m Is ContextMenuStrip2
            m.Items.Clear()
            If If(t, stroka11T, stroka11D) = 6 Then
                For Each v As String In If(t, DataGridView1T, DataGridView1D).Item(9, If(t, stroka10T, stroka10D)).Value.ToString.Split("^"c)
                    m.Items.Add(v)
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ContextMenuStrip2_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ContextMenuStrip2.ItemClicked, ContextMenuStrip3.ItemClicked
        Try
            If sender Is ContextMenuStrip2 Then DataGridView1T.Item(6, stroka10T).Value = e.ClickedItem.Text Else DataGridView1D.Item(6, stroka10D).Value = e.ClickedItem.Text
        Catch ex As Exception
        End Try
    End Sub

    ' ---- Позиции каталога через Добавить_КЛ ----

    Private Sub Button14D_Click(sender As Object, e As EventArgs) Handles Button14D.Click, Button14U.Click, Button100.Click
        If sender Is Button14D Then
            If ComboBox2D.Text = "" Then MsgBox("Выберите участок траншеи!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
            ПоказатьДобавить(3)
        ElseIf sender Is Button14U Then
            If ComboBox1U.Text = "" Then MsgBox("Выберите название из списка!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
            ПоказатьДобавить(4)
        Else
            If ComboBox100.Text = "" Then MsgBox("Выберите название из списка!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
            ПоказатьДобавить(10)
        End If
    End Sub

    Private Sub ToolStripButton14_Click(sender As Object, e As EventArgs) Handles ToolStripButton14.Click
        Кабель_каталог.Show()
    End Sub

    ' ---- Муфты (котлованы), закрытые переходы и дополнительные узлы: один список позиций ----
    ' Состав - строки сетки через "^", ее столбцы через "*" (флажки как 1 или 0): у муфт и
    ' переходов столбцы 1, 2, 4, 5, 6, 7, 8, 10, 11, 12 (поле 2 - количество, поле 7 - вид позиции),
    ' у узлов - столбцы 1..12. Объемы работ в столбце 11 (через "^") пишутся через "#".

    Private Shared ReadOnly ПоляСписка() As Integer = {1, 2, 4, 5, 6, 7, 8, 10, 11, 12}
    Private Shared ReadOnly ПоляУзла() As Integer = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12}

    Private Function СоставСписка(сетка As DataGridView) As String
        Dim поля() As Integer = If(сетка Is DataGridView100, ПоляУзла, ПоляСписка)
        Dim флаг As Integer = If(сетка Is DataGridView100, 6, 7)
        Dim строки As New List(Of String)
        For i = 0 To сетка.RowCount - 1
            Dim f As New List(Of String)
            For Each c In поля
                Dim v As Object = сетка.Item(c, i).Value
                f.Add(If(c = 2 Or c = флаг, If(v IsNot Nothing AndAlso CBool(v), "1", "0"), Replace(CStr(v), "^", "#")))
            Next
            строки.Add(String.Join("*", f))
        Next
        Return String.Join("^", строки)
    End Function

    Private Sub ЧитатьСписок(состав As String, сетка As DataGridView)
        Dim поля() As Integer = If(сетка Is DataGridView100, ПоляУзла, ПоляСписка)
        Dim флаг As Integer = If(сетка Is DataGridView100, 6, 7)
        сетка.Rows.Clear()
        If состав = "" Then Exit Sub
        For Each запись As String In состав.Split("^"c)
            Dim п() As String = запись.Split("*"c)
            сетка.Rows.Add()
            Dim n As Integer = сетка.RowCount - 1
            сетка.Item(0, n).Value = CStr(сетка.RowCount)
            сетка.Item(1, n).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            For k = 0 To Math.Min(п.Length, поля.Length) - 1
                сетка.Item(поля(k), n).Value = If(поля(k) = 2 Or поля(k) = флаг, CObj(п(k) = "1"), п(k).Replace("#", "^"))
            Next
        Next
        сетка.CurrentCell = Nothing
        сетка.ClearSelection()
    End Sub

    ''' <summary>Параметры: муфты - размеры котлована и колодец транспозиции; перехода - флажки и поля.</summary>
    Private Function ПараметрыУзла(список As ComboBox) As String
        Dim f As New List(Of String)
        If список Is ComboBox1U Then
            For Each t As TextBox In {TextBox20U, TextBox21U, TextBox22U}
                f.Add(t.Text)
            Next
            f.Add(If(CheckBox1U.Checked, "1", "0"))
            For Each t As TextBox In {TextBox23U, TextBox24U, TextBox25U, TextBox26U, TextBox27U}
                f.Add(t.Text)
            Next
        ElseIf список Is ComboBox1G Then
            For Each c As CheckBox In {CheckBox1G, CheckBox2G, CheckBox3G}
                f.Add(If(c.Checked, "1", "0"))
            Next
            For Each t As TextBox In {TextBox1G, TextBox2G, TextBox6G, TextBox7G, TextBox8G}
                f.Add(t.Text)
            Next
            f.Add(If(CheckBox16.Checked, "1", "0"))
        End If
        Return String.Join("^", f)
    End Function

    Private Sub ЧитатьПараметрыУзла(список As ComboBox, доп As String)
        Dim m() As String = доп.Split("^"c)
        If список Is ComboBox1U And m.Length = 9 Then
            Dim tb() As TextBox = {TextBox20U, TextBox21U, TextBox22U, Nothing, TextBox23U, TextBox24U, TextBox25U, TextBox26U, TextBox27U}
            For i = 0 To 8
                If i = 3 Then CheckBox1U.Checked = (m(i) = "1") Else tb(i).Text = m(i)
            Next
        ElseIf список Is ComboBox1G And m.Length = 9 Then
            Dim cb() As CheckBox = {CheckBox1G, CheckBox2G, CheckBox3G}
            For i = 0 To 2 : cb(i).Checked = (m(i) = "1") : Next
            Dim tb() As TextBox = {TextBox1G, TextBox2G, TextBox6G, TextBox7G, TextBox8G}
            For i = 0 To 4 : tb(i).Text = m(3 + i) : Next
            CheckBox16.Checked = (m(8) = "1")
        End If
    End Sub

    Private Function ТипУзла(список As ComboBox) As String
        If список Is ComboBox1U Then Return "Муфта"
        If список Is ComboBox1G Then Return "Закрытый переход"
        Return "Дополнительный узел"
    End Function

    Private Function СеткаУзла(список As ComboBox) As DataGridView
        If список Is ComboBox1U Then Return DataGridView2U
        If список Is ComboBox1G Then Return DataGridView2G
        Return DataGridView100
    End Function

    Private Function СписокКнопки(кнопка As Object) As ComboBox
        If {Button1U, Button2U, Button3U, Button4U, Button13U}.Contains(кнопка) Then Return ComboBox1U
        If {Button1G, Button2G, Button3G, Button4G, Button13G}.Contains(кнопка) Then Return ComboBox1G
        Return ComboBox100
    End Function

    Private Sub ComboBox1U_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1U.SelectedIndexChanged, ComboBox1G.SelectedIndexChanged, ComboBox100.SelectedIndexChanged
        Try
            Dim список As ComboBox = sender
            Dim row As DataRow = СтрокаТраншеи(список.Text, ТипУзла(список))
            If row Is Nothing Then Exit Sub
            ЧитатьСписок(row(3).ToString, СеткаУзла(список))
            ЧитатьПараметрыУзла(список, row(5).ToString)
            Dim фото As String = row(4).ToString
            If список Is ComboBox1U Then
                NaimenU = список.Text : PamkartinkaU = фото : PamkartinkaUOLD = фото : PictureBox1U.Image = КартинкаТраншеи(фото)
                СпискиКаталога(ComboBox4U, ComboBox5U, ComboBox6U, Nothing, Nothing, ComboBox7U)
            ElseIf список Is ComboBox1G Then
                NaimenG = список.Text : PamkartinkaG = фото : PamkartinkaGOLD = фото : PictureBox1G.Image = КартинкаТраншеи(фото)
                СпискиКаталога(ComboBox4G, ComboBox5G, Nothing, Nothing, ComboBox9G)
                If ComboBox9.Items.Count = 0 Then ComboBox9.Items.AddRange(ComboBox9G.Items.Cast(Of Object)().ToArray())
            Else
                Naimen100 = список.Text : Pamkartinka100 = фото : Pamkartinka100OLD = фото : PictureBox100.Image = КартинкаТраншеи(фото)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Function ФотоУзла(список As ComboBox) As String
        If список Is ComboBox1U Then Return PamkartinkaU
        If список Is ComboBox1G Then Return PamkartinkaG
        Return Pamkartinka100
    End Function

    Private Sub Button1U_Click(sender As Object, e As EventArgs) Handles Button1U.Click, Button1G.Click, Button101.Click, Button3U.Click, Button3G.Click, Button103.Click
        Try
            Dim список As ComboBox = СписокКнопки(sender)
            Dim как As Boolean = sender Is Button3U Or sender Is Button3G Or sender Is Button103
            If как And список.Text = "" Then MsgBox("Выберите название из списка!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
            Dim имя As String = НовоеИмя(ТипУзла(список))
            If имя = "" Then Exit Sub
            If как Then
                ЗаписатьТраншею(Nothing, имя, ТипУзла(список), СоставСписка(СеткаУзла(список)), ФотоУзла(список), ПараметрыУзла(список))
            Else
                СеткаУзла(список).Rows.Clear()
                ЗаписатьТраншею(Nothing, имя, ТипУзла(список), "", "", ПараметрыУзла(список))
            End If
            список.Items.Add(имя)
            список.SelectedItem = имя
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try
    End Sub

    Private Sub Button2U_Click(sender As Object, e As EventArgs) Handles Button2U.Click, Button2G.Click, Button102.Click
        Try
            Dim список As ComboBox = СписокКнопки(sender)
            If список.Text = "" Then MsgBox("Выберите название из списка!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
            ЗаписатьТраншею(СтрокаТраншеи(список.Text, ТипУзла(список)), список.Text, ТипУзла(список), СоставСписка(СеткаУзла(список)), ФотоУзла(список), ПараметрыУзла(список))
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try
    End Sub

    Private Sub Button4U_Click(sender As Object, e As EventArgs) Handles Button4U.Click, Button4G.Click, Button104.Click
        Try
            Dim список As ComboBox = СписокКнопки(sender)
            УдалитьТраншею(список, ТипУзла(список))
            СеткаУзла(список).Rows.Clear()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Первоначальное состояние: то, что сохранено в базе.</summary>
    Private Sub Button13U_Click(sender As Object, e As EventArgs) Handles Button13U.Click, Button13G.Click, Button105.Click
        Dim список As ComboBox = СписокКнопки(sender)
        If список.Text = "" Then MsgBox("Выберите название из списка!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
        ComboBox1U_SelectedIndexChanged(список, e)
    End Sub

    Private Sub Button13D_Click(sender As Object, e As EventArgs) Handles Button13D.Click, Button13T.Click, Button13.Click
        Dim список As ComboBox = If(sender Is Button13D, ComboBox1D, If(sender Is Button13, ComboBox1, ComboBox1T))
        If список.Text = "" Then MsgBox("Выберите название из списка!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
        If список Is ComboBox1 Then ComboBox1_SelectedIndexChanged(список, e) : Exit Sub
        If список Is ComboBox1D Then ComboBox1D_SelectedIndexChanged(список, e) Else ComboBox1T_SelectedIndexChanged(список, e)
    End Sub

    ' ---- Слои, плиты и трубы участков дороги ----

    ''' <summary>Новая позиция участка: имя, площадь, количество, единица, длина и вид; объемы работ - из каталога.</summary>
    Private Sub ДобавитьВУчасток(сетка As DataGridView, имя As String, площадь As String, количество As String, ед As String, длина As String, вид As String)
        сетка.Rows.Add()
        Dim n As Integer = сетка.RowCount - 1
        сетка.Item(0, n).Value = CStr(сетка.RowCount)
        сетка.Item(1, n).Value = имя
        сетка.Item(1, n).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        For Each r As DataRow In Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows
            If имя = r(1).ToString & " " & r(9).ToString Then
                сетка.Item(1, n).ToolTipText = r(2).ToString
                сетка.Item(6, n).Value = r(12).ToString.Split("^"c)(0)
                сетка.Item(9, n).Value = r(12).ToString
                Exit For
            End If
        Next
        сетка.Item(6, n).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        сетка.Item(2, n).Value = площадь
        сетка.Item(3, n).Value = количество
        сетка.Item(3, n).ReadOnly = (вид = "Слой")
        сетка.Item(4, n).Value = ед
        сетка.Item(4, n).ReadOnly = (вид <> "Плита")
        сетка.Item(5, n).Value = длина
        сетка.Item(5, n).ReadOnly = (вид <> "Плита")
        сетка.Item(8, n).Value = вид
        сетка.CurrentCell = Nothing
        сетка.ClearSelection()
        Dim t As New ToastForm(rng.Next(2000, 2000), вид & " добавлен(а)!!!") With {.Height = rng.Next(100, 100)}
        t.Show()
    End Sub

    Private Function ЕстьУчасток(участки As ComboBox, позиция As ComboBox, количество As TextBox, что As String) As Boolean
        If участки.Text = "" Then MsgBox("Выберите участок траншеи!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Return False
        If позиция.Text = "" Then MsgBox("Выберите " & что & " из списка!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Return False
        If количество.Text = "" Or количество.Text = "0" Then MsgBox("Укажите количество!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Return False
        Return True
    End Function

    Private Sub Button8D_Click(sender As Object, e As EventArgs) Handles Button8D.Click
        Try
            If Not ЕстьУчасток(ComboBox2D, ComboBox5D, TextBox5D, "слой") Then Exit Sub
            ДобавитьВУчасток(DataGridView1D, ComboBox5D.Text, TextBox5D.Text, "", "м²", "", "Слой")
            PLOSHADD()
            ComboBox5D.SelectedItem = Nothing
            TextBox5D.Text = ""
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button9D_Click(sender As Object, e As EventArgs) Handles Button9D.Click
        Try
            If Not ЕстьУчасток(ComboBox2D, ComboBox6D, TextBox6D, "плиту") Then Exit Sub
            Dim длина As String = ""
            Dim d() As String = PlitaD.Split("^"c)
            If d.Length = 3 And ComboBox7D.SelectedIndex >= 0 Then длина = CStr(CDbl(d(2 - ComboBox7D.SelectedIndex)) / 1000)
            ДобавитьВУчасток(DataGridView1D, ComboBox6D.Text, CStr(CDbl(TextBox6D.Text) * CDbl(TextBox7D.Text)), TextBox6D.Text, "шт.", длина, "Плита")
            PLOSHADD()
            PlitaD = ""
            ComboBox6D.SelectedItem = Nothing
            ComboBox7D.SelectedItem = Nothing
            TextBox6D.Text = ""
            TextBox7D.Text = ""
            Label13D.Visible = False
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button15D_Click(sender As Object, e As EventArgs) Handles Button15D.Click
        Try
            If Not ЕстьУчасток(ComboBox2D, ComboBox9D, TextBox11D, "трубу") Then Exit Sub
            Dim d As Double = 0
            For Each r As DataRow In Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows
                If ComboBox9D.Text = r(1).ToString & " " & r(9).ToString Then Double.TryParse(r(7).ToString.Split("^"c)(0), d) : Exit For
            Next
            ' Площадь труб, м²: количество × π × d² / 4, d в мм.
            ДобавитьВУчасток(DataGridView1D, ComboBox9D.Text, Format(CDbl(TextBox11D.Text) * Math.PI * d * d / (4 * 1000 * 1000), "0.000"), TextBox11D.Text, "шт.", "", "Труба")
            PLOSHADD()
            ComboBox9D.SelectedItem = Nothing
            TextBox11D.Text = ""
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ComboBox6D_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6D.SelectedIndexChanged
        For Each r As DataRow In Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows
            If r(3).ToString = "Плита" AndAlso ComboBox6D.Text = r(1).ToString & " " & r(9).ToString Then
                PlitaD = r(7).ToString
                ComboBox7D.SelectedIndex = 1
                ComboBox7D.SelectedIndex = 0
                Exit For
            End If
        Next
    End Sub

    ''' <summary>Положение плиты: два размера из трех - сечение, третий - длина.</summary>
    Private Sub ComboBox7D_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox7D.SelectedIndexChanged
        Try
            Dim d() As String = PlitaD.Split("^"c)
            If PlitaD = "" Or d.Length <> 3 Or ComboBox7D.SelectedIndex < 0 Then
                Label13D.Visible = False
                TextBox7D.Text = ""
                Exit Sub
            End If
            Dim a As Integer = If(ComboBox7D.SelectedIndex = 2, 1, 0)
            Dim b As Integer = If(ComboBox7D.SelectedIndex = 0, 1, 2)
            Label13D.Visible = True
            Label13D.Text = d(a) & "x" & d(b) & ", L=" & d(3 - a - b) & "мм"
            TextBox7D.Text = CDbl(d(a)) * CDbl(d(b)) / (1000 * 1000)
        Catch ex As Exception
        End Try
    End Sub

    ' ---- Позиции котлована муфты ----

    Private Sub Button7U_Click(sender As Object, e As EventArgs) Handles Button7U.Click, Button8U.Click, Button9U.Click, Button15U.Click
        Try
            Dim позиция As ComboBox = ComboBox4U, количество As TextBox = TextBox4U, ед As String = "шт.", вид As String = "Кабель"
            If sender Is Button8U Then позиция = ComboBox5U : количество = TextBox5U : ед = "м³" : вид = "Слой"
            If sender Is Button9U Then позиция = ComboBox6U : количество = TextBox6U : вид = "Плита"
            If sender Is Button15U Then позиция = ComboBox7U : количество = TextBox7U : вид = "Муфта"
            If ComboBox1U.Text = "" Then MsgBox("Выберите название из списка!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
            If позиция.Text = "" Then MsgBox("Выберите позицию из списка!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
            If количество.Text = "" Or количество.Text = "0" Then MsgBox("Укажите количество!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
            Dim g As DataGridView = DataGridView2U
            g.Rows.Add()
            Dim n As Integer = g.RowCount - 1
            g.Item(0, n).Value = CStr(g.RowCount)
            g.Item(1, n).Value = позиция.Text
            g.Item(1, n).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            g.Item(2, n).Value = True
            g.Item(4, n).Value = количество.Text
            g.Item(5, n).Value = ед
            If вид = "Кабель" Then
                For Each r As DataRow In Кабель_основная.Database1DataSet1.Кабель.Rows
                    If позиция.Text = r(1).ToString & " " & r(4).ToString Then
                        g.Item(1, n).ToolTipText = r(2).ToString
                        g.Item(6, n).Value = r(3).ToString.Split("^"c)(0)
                        g.Item(11, n).Value = r(3).ToString
                        g.Item(12, n).Value = r(5).ToString
                        Exit For
                    End If
                Next
            Else
                For Each r As DataRow In Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows
                    If позиция.Text = r(1).ToString & " " & r(9).ToString Then
                        g.Item(1, n).ToolTipText = r(2).ToString
                        g.Item(6, n).Value = r(12).ToString.Split("^"c)(0)
                        g.Item(11, n).Value = r(12).ToString
                        Exit For
                    End If
                Next
            End If
            g.Item(6, n).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            g.Item(7, n).Value = True
            g.Item(8, n).Value = ""
            g.Item(10, n).Value = вид
            позиция.SelectedItem = Nothing
            количество.Text = ""
            g.CurrentCell = Nothing
            g.ClearSelection()
            Dim t As New ToastForm(rng.Next(2000, 2000), вид & " добавлен(а)!!!") With {.Height = rng.Next(100, 100)}
            t.Show()
        Catch ex As Exception
        End Try
    End Sub

    ' ---- Выбор объема работ и единицы в списках перехода и узла ----

    Private Sub DataGridView2G_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView2G.CellMouseDown, DataGridView2U.CellMouseDown, DataGridView100.CellMouseDown
        Try
            Dim g As DataGridView = sender
            g.ClearSelection()
            g.Item(e.ColumnIndex, e.RowIndex).Selected = True
            If g Is DataGridView2G Then
                stroka10G = e.RowIndex
                stroka11G = e.ColumnIndex
            ElseIf g Is DataGridView2U Then
                stroka10U = e.RowIndex
                stroka11U = e.ColumnIndex
            Else
                stroka100 = e.RowIndex
                stroka110 = e.ColumnIndex
            End If
            ' Объемы работ позиции (столбец 11, через "^") - на выбор: у муфты для столбца 6, у узла для столбца 5.
            If g IsNot DataGridView2G Then
                Dim меню As ContextMenuStrip = If(g Is DataGridView2U, ContextMenuStrip6, ContextMenuStrip14)
                меню.Items.Clear()
                For Each v As String In CStr(g.Item(11, e.RowIndex).Value).Split("^"c)
                    меню.Items.Add(v)
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ContextMenuStrip8_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip8.Opening
        Try
            ContextMenuStrip8.Items.Clear()
            If stroka11G = 6 Then
                For Each v As String In CStr(DataGridView2G.Item(11, stroka10G).Value).Split("^"c)
                    ContextMenuStrip8.Items.Add(v)
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ContextMenuStrip8_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ContextMenuStrip8.ItemClicked, ContextMenuStrip14.ItemClicked, ContextMenuStrip15.ItemClicked, ContextMenuStrip6.ItemClicked
        Try
            If sender Is ContextMenuStrip8 Then DataGridView2G.Item(6, stroka10G).Value = e.ClickedItem.Text
            If sender Is ContextMenuStrip6 Then DataGridView2U.Item(6, stroka10U).Value = e.ClickedItem.Text
            If sender Is ContextMenuStrip14 Then DataGridView100.Item(5, stroka100).Value = e.ClickedItem.Text
            If sender Is ContextMenuStrip15 Then DataGridView100.Item(8, stroka100).Value = e.ClickedItem.Text
        Catch ex As Exception
        End Try
    End Sub

End Class
