' Two button handlers for a cable catalogue form that share the layout of DataGridView20, a
' two-column grid with labels in column 0 and values in column 1. Button100_Click asks for
' confirmation, refills the grid with a blank 41-row template for a new cable and shows the
' editing panel. Button50_Click asks for confirmation, then reads the brand from row 0 and the
' manufacturer from row 2 of that grid and opens a Yandex search for them. Both handlers swallow
' every exception without a message. If the row order is changed in the template, the search will
' read the wrong rows.
Partial Public Class Кабель_каталог
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prepares the form for a new catalogue entry. Only a Yes answer proceeds; any other result
    ''' returns with the grid and panels left as they were.
    ''' </summary>
    Private Sub Button100_Click(sender As Object, e As EventArgs)
        Try
            Dim text As String = "Вы уверены, что хотите ДОБАВИТЬ новую позицию???"
            Dim style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            Dim title As String = "Сообщение"
            ' The box style is the sum of flag values: three buttons, the question icon, and the
            ' form-level TopMostMsg value.
            Dim response As MsgBoxResult = MsgBox(text, style + MsgBoxStyle.Question + TopMostMsg, title)
            If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then Exit Sub

            ' Dropping to zero rows first discards the previous cable's cells, so every row of the
            ' template starts from an empty value before it is filled.
            DataGridView20.RowCount = 0
            ComboBox50.Text = ""
            ' ComboBox50 is emptied of both its text and its list, so no choice from the previous
            ' cable carries over to the new entry.
            ComboBox50.Items.Clear()

            ' If any cell assignment fails, the rest of the template is skipped silently, but the
            ' reset and panel switching below still run.
            Try
                ' Rows 0 to 40 each pair a label with a value. Button50_Click reads row 0 (brand)
                ' and row 2 (manufacturer) by index, so these positions must stay fixed.
                DataGridView20.RowCount = 41
                DataGridView20.Item(0, 0).Value = "Марка кабеля"
                ' The placeholder text marks the brand as a value the user must enter. Row 4
                ' (conductor material) uses the same marker, and row 6 starts with one core.
                DataGridView20.Item(1, 0).Value = "<--ЗАПОЛНИТЬ-->"
                DataGridView20.Item(0, 1).Value = "Наименование"
                DataGridView20.Item(1, 1).Value = ""
                DataGridView20.Item(0, 2).Value = "Завод-изготовитель"
                DataGridView20.Item(1, 2).Value = ""
                DataGridView20.Item(0, 3).Value = "Номинальное напряжение, кВ"
                DataGridView20.Item(1, 3).Value = ""
                DataGridView20.Item(0, 4).Value = "Материал жилы"
                DataGridView20.Item(1, 4).Value = "<--ЗАПОЛНИТЬ-->"
                DataGridView20.Item(0, 5).Value = "Сечение жилы, мм²"
                DataGridView20.Item(1, 5).Value = ""
                DataGridView20.Item(0, 6).Value = "Количество жил"
                DataGridView20.Item(1, 6).Value = "1"
                DataGridView20.Item(0, 7).Value = "Конструкция жилы"
                DataGridView20.Item(1, 7).Value = ""
                DataGridView20.Item(0, 8).Value = "Диаметр жилы, мм"
                DataGridView20.Item(1, 8).Value = ""
                DataGridView20.Item(0, 9).Value = "Сопротивление жилы постоянному току, Ом/км"
                DataGridView20.Item(1, 9).Value = ""
                DataGridView20.Item(0, 10).Value = "Наружный диаметр кабеля, мм"
                DataGridView20.Item(1, 10).Value = ""
                DataGridView20.Item(0, 11).Value = "Длительно допустимая температура жилы, С°"
                DataGridView20.Item(1, 11).Value = ""
                DataGridView20.Item(0, 12).Value = "Сечение экрана, мм²"
                DataGridView20.Item(1, 12).Value = ""
                DataGridView20.Item(0, 13).Value = "Материал экрана"
                DataGridView20.Item(1, 13).Value = ""
                DataGridView20.Item(0, 14).Value = "Конструкция экрана"
                DataGridView20.Item(1, 14).Value = ""
                DataGridView20.Item(0, 15).Value = "Толщина экрана, мм"
                DataGridView20.Item(1, 15).Value = ""
                DataGridView20.Item(0, 16).Value = "Толщина внутреннего полимерного электропроводящего слоя, мм"
                DataGridView20.Item(1, 16).Value = ""
                DataGridView20.Item(0, 17).Value = "Максимальная температура экрана, С°"
                DataGridView20.Item(1, 17).Value = ""
                DataGridView20.Item(0, 18).Value = "Сечение жилы по МЭК 228, мм²"
                DataGridView20.Item(1, 18).Value = ""
                DataGridView20.Item(0, 19).Value = "Ёмкость кабеля, мкФ/км"
                DataGridView20.Item(1, 19).Value = ""
                DataGridView20.Item(0, 20).Value = "Толщина изоляции из СПЭ, мм"
                DataGridView20.Item(1, 20).Value = ""
                DataGridView20.Item(0, 21).Value = "Толщина наружного полимерного электропроводящего слоя, мм"
                DataGridView20.Item(1, 21).Value = ""
                DataGridView20.Item(0, 22).Value = "Толщина электропроводящей водонабухающей ленты поверх электропроводящего слоя, мм"
                DataGridView20.Item(1, 22).Value = ""
                DataGridView20.Item(0, 23).Value = "Толщина электропроводящей водонабухающей ленты поверх экрана, мм"
                DataGridView20.Item(1, 23).Value = ""
                DataGridView20.Item(0, 24).Value = "Толщина алюмополимерной герметизирующей ленты, мм"
                DataGridView20.Item(1, 24).Value = ""
                DataGridView20.Item(0, 25).Value = "Удельное термическое сопротивление изоляции (СПЭ), К*м/Вт"
                DataGridView20.Item(1, 25).Value = ""
                DataGridView20.Item(0, 26).Value = "Удельное термическое сопротивление наружной полимерной оболочки, К*м/Вт"
                DataGridView20.Item(1, 26).Value = ""
                DataGridView20.Item(0, 27).Value = "Удельное термическое сопротивление обмоточных и влагозащищающих лент, К*м/Вт"
                DataGridView20.Item(1, 27).Value = ""
                DataGridView20.Item(0, 28).Value = "Макимально допустимая температура жилы кабеля при протекании Iкз, С°"
                DataGridView20.Item(1, 28).Value = ""
                DataGridView20.Item(0, 29).Value = "Макимально допустимая температура экрана кабеля при протекании Iкз, С°"
                DataGridView20.Item(1, 29).Value = ""
                DataGridView20.Item(0, 30).Value = "Количество трубок оптических волокон, шт."
                DataGridView20.Item(1, 30).Value = ""
                DataGridView20.Item(0, 31).Value = "Объемная удельная теплоемкость водонаб. слоя, Дж*(К*м3)"
                DataGridView20.Item(1, 31).Value = ""
                DataGridView20.Item(0, 32).Value = "Объемная удельная теплоемкость полупроводящего полиэтилена, Дж*(К*м3)"
                DataGridView20.Item(1, 32).Value = ""
                DataGridView20.Item(0, 33).Value = "Коэффициент диэлектрических потерь для СПЭ"
                DataGridView20.Item(1, 33).Value = ""
                DataGridView20.Item(0, 34).Value = "Относительная диэлектричская проницаемость для СПЭ"
                DataGridView20.Item(1, 34).Value = ""
                DataGridView20.Item(0, 35).Value = "Наличие металлической ленты поверх проволок экрана"
                DataGridView20.Item(1, 35).Value = ""
                DataGridView20.Item(0, 36).Value = "Масса кабеля, кг/км"
                DataGridView20.Item(1, 36).Value = ""
                DataGridView20.Item(0, 37).Value = "Минимальный радиус изгиба кабеля, см"
                DataGridView20.Item(1, 37).Value = ""
                DataGridView20.Item(0, 38).Value = "Допустимое усилие тяжения, кН"
                DataGridView20.Item(1, 38).Value = ""
                DataGridView20.Item(0, 39).Value = "Длительно-допустимый ток, А"
                DataGridView20.Item(1, 39).Value = ""
                DataGridView20.Item(0, 40).Value = "ГОСТ"
                DataGridView20.Item(1, 40).Value = ""
            Catch ex As Exception

            End Try

            ' The form-level IMAPOSK and INDPOSK are reset to an empty string and -1 before a new
            ' entry is edited.
            IMAPOSK = ""
            INDPOSK = -1

            ' The order matters: Panel2 of SplitContainer10 is shown before Panel1 is collapsed,
            ' so the container ends with only its second panel visible.
            SplitContainer20.Panel2Collapsed = False
            SplitContainer10.Panel2Collapsed = False
            SplitContainer10.Panel1Collapsed = True

            ' With no current cell and no selection, no template row opens highlighted or in edit
            ' mode.
            DataGridView20.CurrentCell = Nothing
            DataGridView20.ClearSelection()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens a web search for the cable shown in DataGridView20. A confirmation comes first, then a
    ''' check that the grid has rows.
    ''' </summary>
    Private Sub Button50_Click(sender As Object, e As EventArgs)

        Try
            Dim text As String = "Найти кабель в интернете???"
            Dim style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            Dim title As String = "Сообщение"
            ' As in Button100_Click, only Yes continues; No, Cancel and the other listed results
            ' return at once.
            Dim response As MsgBoxResult = MsgBox(text, style + MsgBoxStyle.Question + TopMostMsg, title)
            If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then Exit Sub

            ' Focus moves to ComboBox300 before the empty-grid check, so it moves even when the
            ' handler then stops.
            ComboBox300.Focus()

            ' An empty grid means no cable is loaded or templated. Without rows, the cell reads
            ' below would fail, so the user gets an error box instead.
            If DataGridView20.RowCount = 0 Then
                MsgBox("Выберите кабель!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If

            Try

                ' The search text is the brand from row 0, a space, then the manufacturer from row
                ' 2 with double quotes removed, URL-encoded as a whole and appended. For example, brand
                ' АВВГ and manufacturer Завод "Кабель" give "АВВГ Завод Кабель". If the
                ' manufacturer cell holds Nothing, ToString throws and the catch below silently
                ' skips the search.
                Dim myUrl As String = "https://yandex.ru/search/?text=" + Uri.EscapeDataString(CStr(DataGridView20.Item(1, 0).Value + " " + DataGridView20.Item(1, 2).Value.ToString.Replace("""", "")))

                ' Passes the URL string to Process.Start, so the system decides which program
                ' opens it. Any failure here, including a missing value in row 0 or row 2, is
                ' swallowed by the catch.
                System.Diagnostics.Process.Start(myUrl)
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub

End Class
