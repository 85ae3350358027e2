' Stores and restores one row of the shared two-dimensional array masBLOCK2023 as XML text inside
' a block's extension dictionary. SOHRAN2023 turns columns 0 to 50 of row Z into 51 named
' parameters. It serializes them through Form1.GetXmlStringToObject and writes the string into an
' XRecord under a fixed GUID key. InfoBLOCK2023 reads the XRecord under that same key, parses the
' XML and copies each Value attribute into columns 0 to 50 of row Z in document order. Both
' methods assume masBLOCK2023 has at least 51 columns, and Block is an Object, so every member
' called on it is resolved only at run time.
Imports System
Imports System.Linq
Imports Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Reflection.Emit
Imports System.Windows.Forms
Partial Public Class Корректировка_новая
    Inherits System.Windows.Forms.Form

#Region "Объявление переменных"
#End Region


#Region "Сохраненение и Экспорт свойств опоры TELREVAN-2023"
    ''' <summary>
    ''' Serializes row Z of masBLOCK2023 to XML and stores it in the block's extension dictionary.
    ''' Any exception, including Z out of range, is reported in a message box, and the block is then
    ''' left without a new record.
    ''' </summary>
    Public Sub SOHRAN2023(ByRef Block As Object, ByVal Z As Integer)
        ' The outer handler covers building the parameter list and serializing it, while the inner
        ' Try below covers only the dictionary write; both show the same message text.
        Try
            'Записываем значения в словарь
            Dim mas As Integer = 0
            'массив выноски
            Dim mas2(mas - 1) As Object
            Dim ind As Integer = 0
            ' The Type text is a fixed literal, so every record saved by this method carries the
            ' same value here.
            Dim s2 As String = "Опора 2023!"
            ' Parametres lists columns 0 to 50 in index order, each with a display name and an
            ' empty unit. For example, masBLOCK2023(Z, 1) becomes the second entry, named Номер
            ' опоры. Id repeats column 8, which is also stored as the Handle parameter.
            ' InfoBLOCK2023 assigns values back by the position of each Property element rather
            ' than by name, so the order of entries is what has to stay stable.
            Dim instance = New With {.Name = "Опора ЛЭП ПРО", .Id = masBLOCK2023(Z, 8), .Type = s2, .Materials = mas2, .Parametres = {New With {.Name = "Префикс опоры", .Value = masBLOCK2023(Z, 0), .MUnit = ""},
                                                                                                       New With {.Name = "Номер опоры", .Value = masBLOCK2023(Z, 1), .MUnit = ""},
                                                                                                       New With {.Name = "Марка опоры", .Value = masBLOCK2023(Z, 2), .MUnit = ""},
                                                                                                       New With {.Name = "Типовой проект", .Value = masBLOCK2023(Z, 3), .MUnit = ""},
                                                                                                       New With {.Name = "Марка провода", .Value = masBLOCK2023(Z, 4), .MUnit = ""},
                                                                                                       New With {.Name = "Марка провода полная", .Value = masBLOCK2023(Z, 5), .MUnit = ""},
                                                                                                       New With {.Name = "Тип линии", .Value = masBLOCK2023(Z, 6), .MUnit = ""},
                                                                                                       New With {.Name = "Спецификация основная", .Value = masBLOCK2023(Z, 7), .MUnit = ""},
                                                                                                       New With {.Name = "Handle", .Value = masBLOCK2023(Z, 8), .MUnit = ""},
                                                                                                       New With {.Name = "Вид провода", .Value = masBLOCK2023(Z, 9), .MUnit = ""},
                                                                                                       New With {.Name = "Имя линии", .Value = masBLOCK2023(Z, 10), .MUnit = ""},
                                                                                                       New With {.Name = "Кабельное освещение", .Value = masBLOCK2023(Z, 11), .MUnit = ""},
                                                                                                       New With {.Name = "Трос", .Value = masBLOCK2023(Z, 12), .MUnit = ""},
                                                                                                       New With {.Name = "Вид опоры", .Value = masBLOCK2023(Z, 13), .MUnit = ""},
                                                                                                       New With {.Name = "Мощность", .Value = masBLOCK2023(Z, 14), .MUnit = ""},
                                                                                                       New With {.Name = "Косинус", .Value = masBLOCK2023(Z, 15), .MUnit = ""},
                                                                                                       New With {.Name = "Спецификация дополнительно", .Value = masBLOCK2023(Z, 16), .MUnit = ""},
                                                                                                       New With {.Name = "Дополнительная линия", .Value = masBLOCK2023(Z, 17), .MUnit = ""},
                                                                                                       New With {.Name = "Объём работ", .Value = masBLOCK2023(Z, 18), .MUnit = ""},
                                                                                                       New With {.Name = "Разделы", .Value = masBLOCK2023(Z, 19), .MUnit = ""},
                                                                                                       New With {.Name = "Установленная длина", .Value = masBLOCK2023(Z, 20), .MUnit = ""},
                                                                                                       New With {.Name = "Предыдущий участок", .Value = masBLOCK2023(Z, 21), .MUnit = ""},
                                                                                                       New With {.Name = "Следующий участок", .Value = masBLOCK2023(Z, 22), .MUnit = ""},
                                                                                                       New With {.Name = "Ответвления", .Value = masBLOCK2023(Z, 23), .MUnit = ""},
                                                                                                       New With {.Name = "Отметка земли", .Value = masBLOCK2023(Z, 24), .MUnit = ""},
                                                                                                       New With {.Name = "Номер абонента", .Value = masBLOCK2023(Z, 25), .MUnit = ""},
                                                                                                       New With {.Name = "Видимость опоры", .Value = masBLOCK2023(Z, 26), .MUnit = ""},
                                                                                                       New With {.Name = "Выбр стойки", .Value = masBLOCK2023(Z, 27), .MUnit = ""},
                                                                                                       New With {.Name = "Выбор подкоса", .Value = masBLOCK2023(Z, 28), .MUnit = ""},
                                                                                                       New With {.Name = "Размер стойки", .Value = masBLOCK2023(Z, 29), .MUnit = ""},
                                                                                                       New With {.Name = "Размер подкоса", .Value = masBLOCK2023(Z, 30), .MUnit = ""},
                                                                                                       New With {.Name = "Длина траверсы", .Value = masBLOCK2023(Z, 31), .MUnit = ""},
                                                                                                       New With {.Name = "Вид трассы", .Value = masBLOCK2023(Z, 32), .MUnit = ""},
                                                                                                       New With {.Name = "Выноска марки опоры", .Value = masBLOCK2023(Z, 33), .MUnit = ""},
                                                                                                       New With {.Name = "Выноска номера", .Value = masBLOCK2023(Z, 34), .MUnit = ""},
                                                                                                       New With {.Name = "Выноска провода", .Value = masBLOCK2023(Z, 35), .MUnit = ""},
                                                                                                       New With {.Name = "Выноска длины", .Value = masBLOCK2023(Z, 36), .MUnit = ""},
                                                                                                       New With {.Name = "Магистраль ответвления", .Value = masBLOCK2023(Z, 37), .MUnit = ""},
                                                                                                       New With {.Name = "Длина подкоса №1", .Value = masBLOCK2023(Z, 38), .MUnit = ""},
                                                                                                       New With {.Name = "Длина подкоса №2", .Value = masBLOCK2023(Z, 39), .MUnit = ""},
                                                                                                       New With {.Name = "Спецификация ответвления", .Value = masBLOCK2023(Z, 40), .MUnit = ""},
                                                                                                       New With {.Name = "Пересечения", .Value = masBLOCK2023(Z, 41), .MUnit = ""},
                                                                                                       New With {.Name = "Дополнительно №2", .Value = masBLOCK2023(Z, 42), .MUnit = ""},
                                                                                                       New With {.Name = "Дополнительно №3", .Value = masBLOCK2023(Z, 43), .MUnit = ""},
                                                                                                       New With {.Name = "Дополнительно №4", .Value = masBLOCK2023(Z, 44), .MUnit = ""},
                                                                                                       New With {.Name = "Дополнительно №5", .Value = masBLOCK2023(Z, 45), .MUnit = ""},
                                                                                                       New With {.Name = "Дополнительно №6", .Value = masBLOCK2023(Z, 46), .MUnit = ""},
                                                                                                       New With {.Name = "Дополнительно №7", .Value = masBLOCK2023(Z, 47), .MUnit = ""},
                                                                                                       New With {.Name = "Дополнительно №8", .Value = masBLOCK2023(Z, 48), .MUnit = ""},
                                                                                                       New With {.Name = "Дополнительно №9", .Value = masBLOCK2023(Z, 49), .MUnit = ""},
                                                                                                       New With {.Name = "Дополнительно №10", .Value = masBLOCK2023(Z, 50), .MUnit = ""}}}
            ' The serializer is shared from Form1, and the string it returns is the only payload
            ' written to the block.
            Dim xmlString As String = Form1.GetXmlStringToObject(instance)
            Try
                ' Any failure in getting the dictionary, adding the record or setting its data
                ' lands in the inner handler, after the XML string has already been built.
                Dim extensionDictionary = Block.GetExtensionDictionary()
                ' InfoBLOCK2023 looks up this exact GUID text, so changing it here leaves blocks
                ' saved under the old key unreadable by that method.
                Dim xRecord = extensionDictionary.AddXRecord("{90CE424B-0E50-454d-80D1-103A3D746B08}")
                ' The type-code and value arrays are parallel, holding one entry: code 1 paired
                ' with the XML string. InfoBLOCK2023 reads element 0 of the returned value array,
                ' so the string must stay first.
                xRecord.SetXRecordData(New Short() {CShort(1)}, New Object() {xmlString})
            Catch ex As System.Exception
                MsgBox("Не удалось сохранить свойства опоры: " & ex.Message, MsgBoxStyle.Exclamation)
            End Try

        Catch ex As System.Exception
            ' Reached for errors raised before the write, such as while filling Parametres from
            ' the array or inside the serializer.
            MsgBox("Не удалось сохранить свойства опоры: " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
    '''<summary>
    '''Считывание информации о блоке, словарь
    '''</summary>
    Public Sub InfoBLOCK2023(ByRef Block As Object, ByVal Z As Integer)
        ' The catch below is empty, so any failure ends the read silently with no message. Such
        ' failures include a missing record under the key, unparsable XML or fewer than 51
        ' properties.
        Try
            'Обнуляем массив
            For i As Integer = 0 To 50
                masBLOCK2023(Z, i) = ""
            Next

            ' Both variables are passed as output arguments to GetXRecordData; only the second is
            ' used, as the value array holding the stored string.
            Dim xrecords As Object = Nothing
            Dim dict As Object = Nothing
            Dim extensionDictionary = Block.GetExtensionDictionary()
            ' This is the same GUID key that SOHRAN2023 writes under.
            Dim xRecord = extensionDictionary.GetObject("{90CE424B-0E50-454d-80D1-103A3D746B08}")
            xRecord.GetXRecordData(xrecords, dict)
            ' TryCast yields Nothing if the data is not an Object array, and indexing it on the
            ' next line then throws into the empty catch.
            Dim values = TryCast(dict, Object())
            Dim obj = values(0)
            ' CType fails if element 0 is not a string, and XDocument.Parse throws on malformed
            ' XML.
            Dim doc = XDocument.Parse(CType(obj, String))
            ' The reader expects an Instance root. If that element is missing, root is Nothing and
            ' the next line throws.
            Dim root = doc.Element("Instance")
            Dim dimensions = root.Elements("Dimensions")
            ' Property elements under every Dimensions node are flattened into one sequence in
            ' document order, and their positions become the column indexes.
            Dim properties = dimensions.Elements("Property")
            'Заполняем переменные данными из словаря
            For i As Integer = 0 To 50
                ' Columns are filled by position, not by property name. ElementAt throws once i
                ' passes the last Property, so with 40 Property elements, columns 0 to 39 receive
                ' values and 40 to 50 keep the empty strings set above. A Property without a Value
                ' attribute makes Attribute return Nothing, so reading .Value throws at that
                ' column.
                masBLOCK2023(Z, i) = properties.ElementAt(i).Attribute("Value").Value
            Next
        Catch
        End Try
    End Sub
#End Region

End Class
