' Continues a line from a support block already in the drawing. It reads the XML property record
' stored in the block's extension dictionary into row 200 of masBLOCK2023. It takes the drawing
' angle from the block's insertion point to a point offset by two dynamic-block properties. It
' then fills the form's number, prefix, project and wire/cable grid from that record, setting
' shared form fields (NomAb, PRODOLZHIT, OTVETVLEN, VIDOP2, VIDPROVO, VINOSKAPROVOD and others)
' that RISOVANIE2023 uses when called at the end. A blocking problem shows a message, sets ko to 1
' and returns before drawing; most other failures fall into empty Catch blocks and the sequence
' goes on.
Imports System.Windows.Forms
Imports System.Text
Imports System.Data.SQLite

Imports System.Runtime.InteropServices.Marshal

Imports System
Imports System.Xml
Imports System.Xml.Serialization

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Block must be a dynamic block reference with an extension dictionary entry under
    ''' MyPropertyKey. ko is only ever set to 1, on each abort path, and never cleared here, so its
    ''' incoming value is what a successful run leaves behind.
    ''' </summary>
    Public Sub PRODOL2023(ByRef Block As Object, ByRef ko As Integer)

        ' This outer Try wraps everything, so an exception not handled further in ends the method
        ' silently, with no drawing and with ko untouched.
        Try
            Dim TEXT As String = ""

            ' MASline1 becomes the second point of the direction line: the insertion point shifted
            ' by the values of dynamic properties 61 and 62, with Z forced to 0.
            Dim MASline1(2) As Double
            ' Находим угол между осями
            Dim properties As Object = Block.GetDynamicBlockProperties
            Dim acResBuf6 As Object
            Dim masResbuf6
            Dim DataLayer2
            Dim Arrayxx
            ' recordRead separates a missing or unreadable record from a failure later in the
            ' property copy. Only an exception before the Property list is reached aborts the
            ' method.
            Dim recordRead As Boolean = False


            Try
                acResBuf6 = Nothing
                masResbuf6 = Nothing
                ' The XRecord is expected to hold the XML text as its first data value.
                ' GetXRecordData fills the two ByRef buffers with type codes and values, and item
                ' 0 of the value buffer is parsed.
                Dim MyXrecord1 = Block.GetExtensionDictionary
                Dim MyXrecord2 As Object = MyXrecord1.GetObject(MyPropertyKey)
                MyXrecord2.GetXRecordData(acResBuf6, masResbuf6)
                DataLayer2 = masResbuf6
                Arrayxx = DataLayer2(0)
                Dim Doc = System.Xml.Linq.XDocument.Parse(Arrayxx)

                Dim Instance = Doc.Element("Instance")

                Dim Dimensions = Instance.Elements("Dimensions")
                Dim PropertyCollection = Dimensions.Elements("Property")
                ' Set before the copy loop on purpose. If the XML has fewer than 51 Property
                ' elements, ElementAt throws inside the loop, and the columns copied so far are
                ' kept instead of aborting.
                recordRead = True
                ' Copies the Value attribute of the first 51 Property elements, in document order,
                ' into columns 0–50 of row 200. Later steps read fixed columns: 0 and 1 for prefix
                ' and number, 3 for the project, 5 for the wire text, 14, 26 and others.
                For I As Integer = 0 To 50
                    masBLOCK2023(200, I) = PropertyCollection.ElementAt(I).Attribute("Value").Value
                Next

            Catch ex As Exception
                If recordRead = False Then
                    MsgBox("У выбранной опоры нет сохранённых данных!!!", 0 + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    ko = 1
                    Exit Sub
                End If
            End Try

            Dim MASline10(2) As Double
            ' The insertion point arrives as a three-element array. Zeroing Z keeps the angle
            ' measurement in the XY plane.
            MASline10 = Block.InsertionPoint

            MASline10(2) = 0

            ' Example: insertion point (100, 50) with properties 61 and 62 equal to 10 and 10
            ' gives MASline1 = (110, 60), and AngleFromXAxis then returns π/4.
            MASline1(0) = properties(61).value + MASline10(0)
            MASline1(1) = properties(62).value + MASline10(1)
            MASline1(2) = 0

            ' starBlock keeps the selected block so it can be handed to RISOVANIE2023 at the end.
            starBlock = Block

            UGOL = Activdoc.Utility.AngleFromXAxis(MASline10, MASline1)

            ' For the NanoCAD and BricsCAD ProgIDs, the angle is taken from a temporary line drawn
            ' between the same two points. The line is deleted right after its Angle is read. Any
            ' failure here keeps the AngleFromXAxis result.
            Try
                ' newcad
                If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then

                    Dim h As Object

                    h = Activdoc.ModelSpace.AddLine(MASline10, MASline1)

                    UGOL = h.Angle
                    h.delete()
                End If

            Catch ex As Exception

            End Try


            ' NomAb выставить по блоку
            Try
                ' NomAb comes from the text in column 14, checked in order: "(1ф.№1);" gives "2",
                ' otherwise "(1ф.№2);" gives "3", otherwise "1". A text containing both markers
                ' therefore yields "2".
                Dim TEXTABON As String = masBLOCK2023(200, 14)
                Dim abonNomer1123 As Boolean = TEXTABON.Contains("(1ф.№1);")

                If abonNomer1123 = True Then
                    NomAb = "2"
                Else
                    Dim abonNomer1124 As Boolean = TEXTABON.Contains("(1ф.№2);")

                    If abonNomer1124 = True Then
                        NomAb = "3"
                    Else
                        NomAb = "1"
                    End If

                End If

            Catch ex As Exception

            End Try

            ' Дописываем точку расположения
            TN = MASline1

            Try

                ' Only the three "только опора" types (5–7) are converted. With ComboBox10 at
                ' index 0 they become types 8–10 ("выноска"); otherwise they become 1–3. The brace
                ' count is kept in both cases. Any other type value is left as it is.
                Dim abonTIP As String = masBLOCK2023(200, 26)
                If abonTIP = "5. Стойка (только опора)" Or abonTIP = "6. Стойка + 1 подкос (только опора)" Or abonTIP = "7. Стойка + 2 подкоса (только опора)" Then

                    If ComboBox10.SelectedIndex = 0 Then

                        If abonTIP = "5. Стойка (только опора)" Then
                            abonTIP = "8. Стойка (выноска)"
                        End If
                        If abonTIP = "6. Стойка + 1 подкос (только опора)" Then
                            abonTIP = "9. Стойка + 1 подкос (выноска)"
                        End If
                        If abonTIP = "7. Стойка + 2 подкоса (только опора)" Then
                            abonTIP = "10. Стойка + 2 подкоса (выноска)"
                        End If
                    Else

                        If abonTIP = "5. Стойка (только опора)" Then
                            abonTIP = "1. Стойка"
                        End If
                        If abonTIP = "6. Стойка + 1 подкос (только опора)" Then
                            abonTIP = "2. Стойка + 1 подкос"
                        End If
                        If abonTIP = "7. Стойка + 2 подкоса (только опора)" Then
                            abonTIP = "3. Стойка + 2 подкоса"
                        End If
                    End If
                    ' The new type is written in three places: dynamic property 5, column 26 of
                    ' the array and, below, the stored XML. This keeps the block consistent the
                    ' next time it is read.
                    properties(5).value = abonTIP
                    masBLOCK2023(200, 26) = abonTIP

                    ' The record is parsed again because the Doc from the first Try is local to
                    ' that block. Property index 26 is the same element copied into column 26
                    ' earlier, so the array and the XML stay in step.
                    Try
                        acResBuf6 = Nothing
                        masResbuf6 = Nothing
                        Dim MyXrecord1 = Block.GetExtensionDictionary
                        Dim MyXrecord2 As Object = MyXrecord1.GetObject(MyPropertyKey)
                        MyXrecord2.GetXRecordData(acResBuf6, masResbuf6)
                        DataLayer2 = masResbuf6
                        Arrayxx = DataLayer2(0)
                        Dim Doc = System.Xml.Linq.XDocument.Parse(Arrayxx)
                        Dim Instance = Doc.Element("Instance")
                        Dim Dimensions = Instance.Elements("Dimensions")
                        Dim PropertyCollection = Dimensions.Elements("Property")
                        PropertyCollection.ElementAt(26).Attribute("Value").Value = abonTIP
                        Dim XX23 As String = Doc.ToString
                        Try
                            ' Rewrites the record as a single item with type code 1 holding the
                            ' whole XML text. A failed write is ignored, so the stored XML can
                            ' keep the old type while properties(5) and the array hold the new
                            ' one.
                            MyXrecord2.SetXRecordData(New Short() {1}, New Object() {XX23})

                        Catch ex As Exception

                        End Try

                    Catch ex99 As Exception
                    End Try
                End If

                ' The block's project in column 3 must be one of ComboBox1's items. Otherwise the
                ' method aborts before any form field is filled.
                Dim bXX As Boolean = ComboBox1.Items.Contains(masBLOCK2023(200, 3))
                If bXX = False Then
                    MsgBox("Проекта: " & masBLOCK2023(200, 3) & " нет в БАЗЕ!!!", 0 + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    ko = 1
                    Exit Sub
                End If

                ' проверка кабелей (есть ли начинающийся кабель в таблици fooldian) и автозаполнение
                Try
                    Dim TABLEFooldian2023msg As String = ""
                    ' The document custom property "Построение_TALRIVIO" holds records separated
                    ' by "$", with fields split by "^". Example: "a^L1^x$b^L2^y" gives the records
                    ' [a, L1, x] and [b, L2, y]. A block whose DISTANCE column is "L2" matches the
                    ' second record. An empty property skips this whole search.
                    Activdoc.SummaryInfo.GetCustomByKey("Построение_TALRIVIO", TABLEFooldian2023msg)
                    If TABLEFooldian2023msg <> "" Then

                        Dim soobmsg() As String = TABLEFooldian2023msg.Split("$")
                        Dim iskkabelselect As String = masBLOCK2023(200, DISTANCE)
                        For iomsg As Integer = 0 To soobmsg.Length - 1
                            Dim soobmsg2 = soobmsg(iomsg).Split("^")

                            ' A record without "^" has no field 1. Indexing it throws, which ends
                            ' the search through the enclosing Catch and falls through to the
                            ' normal auto-fill below.
                            If soobmsg2(1) = masBLOCK2023(200, DISTANCE) Then
                                ' For a main line, LINVIBOR is skipped only when TextBox1 already
                                ' shows this line and the form is in continue mode without a
                                ' branch. In every case the form then enters continue mode
                                ' (PRODOLZHIT 1, OTVETVLEN 0), with the next number set to the
                                ' block's number plus one under the block's prefix.
                                If masBLOCK2023(200, 6) = "Магистральная линия" Then

                                    If TextBox1.Text = soobmsg2(1) And PRODOLZHIT = 1 And OTVETVLEN = 0 Then

                                    Else
                                        LINVIBOR(soobmsg2(1))

                                    End If

                                    OTVETVLEN = 0
                                    PRODOLZHIT = 1
                                    Try
                                        НомОпоры.Text = CInt(masBLOCK2023(200, 1)) + 1
                                        ПрефОоры.Text = masBLOCK2023(200, 0)

                                    Catch ex2 As Exception
                                        ' A non-numeric number in column 1 makes CInt throw, and
                                        ' that aborts the whole method.
                                        MsgBox("У выбранной опоры неправильно заполнен номер!!!", 0 + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                        ko = 1
                                        Exit Sub

                                    End Try


                                Else

                                    ' For any other line kind the branch flag OTVETVLEN becomes 1.
                                    ' LINVIBOR is skipped under the same test as above, except the
                                    ' branch flag must already be 1.
                                    If TextBox1.Text = soobmsg2(1) And PRODOLZHIT = 1 And OTVETVLEN = 1 Then
                                    Else
                                        LINVIBOR(soobmsg2(1))

                                    End If

                                    OTVETVLEN = 1

                                    Try
                                        Dim TEXTOSNvoz12 As String = ""
                                        Dim TEXTOSNvoz As String = masBLOCK2023(200, 5)

                                        ' The grid is forced to one row holding the column 5 text.
                                        ' OSNOPORI runs only when the row count had to change, and
                                        ' OSNOPORIProvod runs only when the cell value actually
                                        ' changes.
                                        If DataGridView2.RowCount <> 1 Then
                                            DataGridView2.RowCount = 1
                                            OSNOPORI(TEXTOSNvoz, TEXTOSNvoz12)
                                        End If

                                        If DataGridView2.Item(0, 0).Value = TEXTOSNvoz Then

                                        Else
                                            DataGridView2.Item(0, 0).Value = TEXTOSNvoz
                                            OSNOPORIProvod(TEXTOSNvoz, TEXTOSNvoz12)

                                        End If

                                        PRODOLZHIT = 0
                                    Catch ex44 As Exception

                                    End Try
                                    Try
                                        Nomabonent = masBLOCK2023(200, 25)
                                    Catch ex2 As Exception

                                    End Try

                                    ' Numbering is recomputed only when TextBox1 already shows
                                    ' this line. For "Абонентское ответвление" it restarts at 1
                                    ' under prefix plus number plus ".". Example: prefix "A" and
                                    ' number "5" give prefix "A5." and number 1.
                                    If TextBox1.Text = soobmsg2(1) Then
                                        Try
                                            If masBLOCK2023(200, 32) = "Абонентское ответвление" Then
                                                НомОпоры.Text = 1
                                                ПрефОоры.Text = masBLOCK2023(200, 0) & masBLOCK2023(200, 1) & "."
                                            Else
                                                ' Otherwise the last run of digits in prefix plus
                                                ' number is incremented, and the text before it
                                                ' becomes the prefix. Example: "A5.3" matches "5"
                                                ' and "3", giving number 4 and prefix "A5.". With
                                                ' one match, "A12" gives 13, and Replace strips
                                                ' every "12", leaving "A". Text with no digits
                                                ' throws and aborts.
                                                Dim string1445 As String = masBLOCK2023(200, 0) & masBLOCK2023(200, 1)
                                                Dim DD33 = System.Text.RegularExpressions.Regex.Matches(string1445, "[0-9]+(\[0-9]+)?").Cast(Of Object)().Select(Function(m) CType(m, System.Text.RegularExpressions.Match)).[Select](Function(m) m.Value).ToArray()
                                                НомОпоры.Text = CInt(DD33(DD33.Length - 1)) + 1
                                                If DD33.Length = 1 Then
                                                    ПрефОоры.Text = string1445.Replace(DD33(DD33.Length - 1), "")
                                                Else
                                                    ПрефОоры.Text = string1445.Substring(0, string1445.LastIndexOf(DD33(DD33.Length - 1)))
                                                End If

                                            End If

                                        Catch ex2 As Exception
                                            MsgBox("У выбранной опоры неправильно заполнена выноска опоры!!!", 0 + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                            ko = 1
                                            Exit Sub

                                        End Try


                                    End If

                                    Try
                                        abonOPORA = 1

                                    Catch ex44 As Exception

                                    End Try

                                End If

                                ' The first matching record ends the search and jumps to
                                ' UstanovkaVINOSKA. This skips the grid auto-fill below, because
                                ' the branch above has already set up the form.
                                GoTo UstanovkaVINOSKA

                            End If
                        Next

                    End If

                Catch ex555 As Exception

                End Try

                ' Автозаполнение вкладки выноска опоры
                TextBox1.Text = masBLOCK2023(200, DISTANCE)


                Try

                    ' The wire/cable auto-fill runs only when column 5 is non-empty. Otherwise the
                    ' grid is just reset to one blank row.
                    If masBLOCK2023(200, 5) <> "" Then

                        Try
                            НомОпоры.Text = CInt(masBLOCK2023(200, 1)) + 1
                            ПрефОоры.Text = masBLOCK2023(200, 0)

                            ' ComboBox1 is switched to the block's project only when it differs
                            ' from it and no MassivOpor row 0–200 has that project in column 18
                            ' and the block's column 2 value in column 0.
                            Try
                                Dim HH21 As Integer = 0
                                If ComboBox1.Text <> masBLOCK2023(200, 3) Then
                                    For i = 0 To 200
                                        If MassivOpor(i, 18) = masBLOCK2023(200, 3) Then
                                            If masBLOCK2023(200, 2) = MassivOpor(i, 0) Then
                                                HH21 = 1
                                                Exit For
                                            End If
                                        End If
                                    Next
                                    If HH21 = 0 Then
                                        ComboBox1.Text = masBLOCK2023(200, 3)
                                    End If
                                End If
                            Catch ex3 As Exception

                            End Try

                        Catch ex2 As Exception

                        End Try

                        ' Автозаполнение вкладки ПРОВОД/КАБЕЛЬ
                        Try
                            ' The visibility of grid column 1 selects how column 5 is read. When
                            ' visible, it is one entry: the text before "х(" goes to cell 1 and
                            ' the rest, stripped of "х(" and ")", goes to cell 0. Example: "2х(AB
                            ' 16)" gives cell 0 "AB 16" and cell 1 "2". Text without "х(" goes
                            ' whole into cell 0, and cell 1 gets "".
                            Dim colum3 As Boolean = Me.DataGridView2.Columns(1).Visible
                            If colum3 = True Then
                                Dim aaa33 As String = masBLOCK2023(200, 5)
                                Dim cabSELEcht As String = ""

                                Dim cabSe As Boolean = aaa33.Contains("х(")
                                If cabSe = True Then
                                    Dim iso As Integer = aaa33.IndexOf("х(")
                                    cabSELEcht = aaa33.Substring(0, iso)
                                    aaa33 = aaa33.Remove(0, iso).Replace("х(", "").Replace(")", "")

                                End If

                                ' colum is set to the index of the cell about to be written, just
                                ' before each write.
                                colum = 0
                                If DataGridView2.Item(0, 0).Value <> aaa33 Then
                                    DataGridView2.Item(0, 0).Value = aaa33
                                End If
                                colum = 1
                                If DataGridView2.Item(1, 0).Value <> cabSELEcht Then
                                    DataGridView2.Item(1, 0).Value = cabSELEcht
                                End If

                                GoTo UstanovkaVINOSKA

                            Else

                                ' Otherwise column 5 is a ";" list, filled in place only when its
                                ' item count equals the current row count. Each item loses one
                                ' leading space and keeps only the name after "х(". A count
                                ' mismatch falls through to the full rebuild below.
                                Dim aaa33() As String = masBLOCK2023(200, 5).Split(";")

                                If aaa33.Length = DataGridView2.RowCount Then

                                    For ixx As Integer = 0 To aaa33.Length - 1
                                        Dim cabSELEcht As String = aaa33(ixx)

                                        ' An empty item makes Substring throw. That ends this Try
                                        ' and also leads to the rebuild below.
                                        If cabSELEcht.Substring(0, 1) = " " Then
                                            cabSELEcht = cabSELEcht.Remove(0, 1)
                                        End If

                                        Dim cabSe As Boolean = cabSELEcht.Contains("х(")
                                        Dim iso As Integer
                                        If cabSe = True Then
                                            iso = cabSELEcht.IndexOf("х(")
                                            cabSELEcht = cabSELEcht.Remove(0, iso).Replace("х(", "").Replace(")", "")

                                        Else


                                        End If

                                        If DataGridView2.Item(0, ixx).Value <> cabSELEcht Then
                                            DataGridView2.Item(0, ixx).Value = cabSELEcht
                                        End If
                                    Next

                                    Try
                                        Dim newСТРОКАOsn As String = ""
                                        Dim TEXTOSNvoz12 As String = ""
                                        ' The rows are joined with ";" and the trailing one is
                                        ' trimmed. Example: rows "A" and "B" give "A;B", which is
                                        ' passed to OSNOPORIProvod.
                                        For i3 = 0 To DataGridView2.RowCount - 1
                                            newСТРОКАOsn = newСТРОКАOsn + DataGridView2.Item(0, i3).Value + ";"
                                        Next
                                        If newСТРОКАOsn.EndsWith(";") Then
                                            newСТРОКАOsn = newСТРОКАOsn.Remove(newСТРОКАOsn.Length - 1, 1)
                                        End If

                                        Try
                                            OSNOPORIProvod(newСТРОКАOsn, TEXTOSNvoz12)

                                        Catch ex44 As Exception

                                        End Try
                                    Catch ex44 As Exception

                                    End Try

                                    GoTo UstanovkaVINOSKA

                                End If

                            End If

                        Catch ex33 As Exception

                        End Try
                        ' проверка ситуации если автозаполненный проводов в ячейках больше чем в базе есть

                        Try
                            ' The rebuild starts from a single row with column 2 shown. Rows are
                            ' then recreated from column 5 using the wire list of the selected
                            ' project.
                            DataGridView2.Rows.Clear()
                            DataGridView2.RowCount = 1
                            DataGridView2.Refresh()
                            DataGridView2.Columns(2).Visible = True

                        Catch ex As Exception

                        End Try


                        Try

                            Dim massssStr() As String

                            Dim TEXTL05ic As String = masBLOCK2023(200, 5)

                            ' Each parsed entry takes one MASLVO row, up to 101 rows: 0 is the
                            ' name, 1 is the count before "х(" (0 if there is none), 2 is the
                            ' number of grid rows to create (default 1), and 3 marks the name as
                            ' found in the base. Example: "3х(AB 16)" gives name "AB 16" and count
                            ' 3.
                            Dim MASLVO(100, 3) As Object
                            Dim k21 As Integer = 0
                            Dim aaa33 As String = ""

                            massssStr = TEXTL05ic.Split(";")
                            Try
                                If massssStr.Length > 0 Then

                                    For ixy As Integer = 0 To massssStr.Length - 1

                                        aaa33 = massssStr(ixy)
                                        If aaa33 = "" Then Continue For
                                        If aaa33.Substring(0, 1) = " " Then
                                            aaa33 = aaa33.Remove(0, 1)
                                        End If
                                        Dim cabSe As Boolean = aaa33.Contains("х(")

                                        If cabSe = True Then

                                            Dim ixxx As Integer = aaa33.IndexOf("х(")
                                            MASLVO(k21, 0) = aaa33.Remove(0, ixxx).Replace("х(", "").Replace(")", "")
                                            ' A non-numeric count makes CInt throw. The Catch then
                                            ' keeps k21 at the number of entries parsed before it.
                                            MASLVO(k21, 1) = CInt(aaa33.Substring(0, ixxx))
                                            MASLVO(k21, 2) = 1
                                            MASLVO(k21, 3) = 0

                                        Else
                                            MASLVO(k21, 0) = aaa33
                                            MASLVO(k21, 1) = 0
                                            MASLVO(k21, 2) = 1
                                            MASLVO(k21, 3) = 0

                                        End If
                                        k21 = k21 + 1
                                    Next


                                End If

                            Catch ex456 As Exception

                            End Try

                            Try
                                ' Only the first row of Первоначальная_База.DataGridView1 whose
                                ' column 1 equals the selected project is used. Its index imarka
                                ' picks a flag from each "^" list in DataGridView5's DISTANCE
                                ' column. Each wire flagged "1" is added as "column1 column2" to
                                ' the first grid cell's combo list.
                                For imarka As Integer = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1

                                    If ComboBox1.Text = Первоначальная_База.DataGridView1.Item(1, imarka).Value Then
                                        For provod As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                            Try
                                                Dim MASLECHstr() As String = Первоначальная_База.DataGridView5.Item(DISTANCE, provod).Value.ToString.Split("^")
                                                For provod0 As Integer = 0 To MASLECHstr.Length - 1
                                                    If MASLECHstr(imarka) = "1" Then
                                                        Dim COBOS11 As DataGridViewComboBoxCell = DataGridView2.Item(provod0, 0)

                                                        COBOS11.Items.Add(Первоначальная_База.DataGridView5.Item(1, provod).Value.ToString & " " & Первоначальная_База.DataGridView5.Item(2, provod).Value.ToString)

                                                        Try
                                                            For provod1 As Integer = 0 To k21 - 1
                                                                ' A wire listed in the block is marked as found.
                                                                ' When it has a count and column 21 of its base row
                                                                ' is "1", the row count becomes count / 3; otherwise
                                                                ' it is the count itself. Example: "3х(...)" gives 1
                                                                ' row when column 21 is "1", and 3 rows otherwise.
                                                                If Первоначальная_База.DataGridView5.Item(1, provod).Value.ToString & " " & Первоначальная_База.DataGridView5.Item(2, provod).Value.ToString = MASLVO(provod1, 0) Then
                                                                    MASLVO(provod1, 3) = 1

                                                                    If MASLVO(provod1, 1) <> 0 Then
                                                                        If Первоначальная_База.DataGridView5.Item(21, provod).Value.ToString = "1" Then
                                                                            MASLVO(provod1, 2) = MASLVO(provod1, 1) / 3
                                                                        Else
                                                                            MASLVO(provod1, 2) = MASLVO(provod1, 1)
                                                                        End If

                                                                    End If

                                                                End If

                                                            Next
                                                        Catch ex44 As Exception

                                                        End Try


                                                        Exit For

                                                    End If
                                                Next

                                            Catch ex As Exception

                                            End Try
                                        Next
                                        Exit For
                                    End If
                                Next

                            Catch ex456 As Exception

                            End Try

                            Try
                                Dim COBOS11 As DataGridViewComboBoxCell
                                Dim kkjj As Integer = 0
                                ' Rows are created in entry order: the first row reuses grid row
                                ' 0, and each further row is added with AddCopy(0). Example: A
                                ' with 2 rows and B with 1 gives the rows A, A, B. A name missing
                                ' from the cell's list is added to it, and cell 1 of that row is
                                ' painted red.
                                For i = 0 To k21 - 1

                                    For i3 = 1 To MASLVO(i, 2)
                                        If kkjj = 0 Then

                                            COBOS11 = DataGridView2.Item(0, kkjj)

                                            If COBOS11.Items.Contains(MASLVO(i, 0)) Then
                                                DataGridView2.Item(0, kkjj).Value = MASLVO(i, 0)

                                            Else
                                                COBOS11.Items.Add(MASLVO(i, 0))
                                                DataGridView2.Item(0, kkjj).Value = MASLVO(i, 0)

                                                DataGridView2.Item(1, kkjj).Style.BackColor = System.Drawing.Color.Red

                                            End If
                                            kkjj = kkjj + 1

                                        Else

                                            DataGridView2.Rows.AddCopy(0)
                                            COBOS11 = DataGridView2.Item(0, kkjj)

                                            If COBOS11.Items.Contains(MASLVO(i, 0)) Then
                                                DataGridView2.Item(0, kkjj).Value = MASLVO(i, 0)

                                            Else
                                                COBOS11.Items.Add(MASLVO(i, 0))
                                                DataGridView2.Item(0, kkjj).Value = MASLVO(i, 0)

                                                DataGridView2.Item(1, kkjj).Style.BackColor = System.Drawing.Color.Red

                                            End If
                                            kkjj = kkjj + 1

                                        End If

                                    Next

                                Next

                            Catch ex456 As Exception

                            End Try

                            ' The tab caption shows how many rows the rebuild produced.
                            TabControl3.TabPages(0).Text = "Провод/Кабель (" & DataGridView2.Rows.Count & " шт.)"

                        Catch ex44 As Exception

                        End Try

                        Try
                            Dim TEXTOSNvoz12 As String = ""

                            Dim newСТРОКАOsn As String = ""
                            Dim newСТРОКАOsn1 As String = ""

                            ' The rebuilt rows are joined with "; ", for example "A; A; B", and
                            ' passed first to OSNOPORI and then to OSNOPORIProvod.
                            For i3 = 0 To DataGridView2.Rows.Count - 1
                                newСТРОКАOsn1 = DataGridView2.Item(0, i3).Value
                                If i3 = DataGridView2.Rows.Count - 1 Then
                                    newСТРОКАOsn = newСТРОКАOsn & newСТРОКАOsn1
                                Else
                                    newСТРОКАOsn = newСТРОКАOsn & newСТРОКАOsn1 & "; "

                                End If
                            Next

                            OSNOPORI(newСТРОКАOsn, TEXTOSNvoz12)
                            OSNOPORIProvod(newСТРОКАOsn, TEXTOSNvoz12)

                        Catch ex44 As Exception

                        End Try


                    Else

                        Try
                            DataGridView2.Rows.Clear()
                            DataGridView2.RowCount = 1
                            DataGridView2.Refresh()
                            DataGridView2.Columns(2).Visible = True

                        Catch ex As Exception

                        End Try

                    End If

                Catch ex As Exception
                End Try

            Catch ex As Exception
            End Try

' Reached both by the GoTo jumps and by falling through. From here on, every path ends in the
' drawing step unless one of the checks below aborts.
UstanovkaVINOSKA:
            Try
                VINOSKAPROVOD = masBLOCK2023(200, 4)
                VINOSKAPROVODполная = masBLOCK2023(200, 5)
            Catch ex As Exception
            End Try

            Try
                ' Aborts when no support marks are loaded, or when base MassivOpor rows 0 or 3 are
                ' empty, or when rows 1 and 2 are both empty.
                If МаркаОпоры.Items.Count = 0 Then
                    ko = 1
                    MsgBox("В проекте не заполнены ОПОРЫ!!!", 0 + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
                If MassivOpor(0, 0) = "" Or (MassivOpor(1, 0) = "" And MassivOpor(2, 0) = "") Or MassivOpor(3, 0) = "" Then
                    ko = 1
                    MsgBox("В проекте не заполнены основные ОПОРЫ!!!", 0 + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
                ' When row 2 is empty but row 1 is filled, columns 0–27 of row 1 move to row 2.
                ' Row 1 is cleared, except that column 5 is copied from row 0.
                If MassivOpor(2, 0) = "" And MassivOpor(1, 0) <> "" Then
                    For i = 0 To 27
                        MassivOpor(2, i) = MassivOpor(1, i)
                        MassivOpor(1, i) = ""
                    Next
                    MassivOpor(1, 5) = MassivOpor(0, 5)
                End If

            Catch ex As Exception

            End Try

            Try
                ' With three tabs present and no rope mark in ComboBox19, the user is asked
                ' whether to continue. Only Yes continues; No or Cancel aborts with ko 1.
                If TabControl3.TabPages.Count = 3 Then
                    If ComboBox19.Text = "" Or ComboBox19.Text = Nothing Then
                        Dim Заголовок1 As String
                        Заголовок1 = "Сообщение"
                        Dim Body As String
                        Body = "Отсутствует марка троса, продолжить построение без троса???"
                        Dim answer2023 As MsgBoxResult = MsgBox(Body, MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, Заголовок1)

                        If answer2023 = MsgBoxResult.Yes Then

                        Else
                            ko = 1
                            Exit Sub
                        End If
                    End If

                End If

            Catch ex As Exception
            End Try


            Try
                ' Runs only when ComboBox7 index is above 0. VIDOP2 is set from column 1 of the
                ' first MassivOpor row matching the block's column 2 and the selected project:
                ' "анкер"/"концев" with "углов" gives 2, "анкер"/"концев" alone gives 3, "промеж"
                ' with "углов" gives 1, and anything else gives 0.
                If ComboBox7.SelectedIndex > 0 Then

                    For i = 0 To 200
                        If MassivOpor(i, 0) = masBLOCK2023(200, 2) And ComboBox1.Text = MassivOpor(i, 18) Then

                            Dim AnkUG1 As String = MassivOpor(i, 1)

                            If (AnkUG1.Contains("анкер") Or AnkUG1.Contains("концев")) And (AnkUG1.Contains("углов")) Then
                                VIDOP2 = 2


                            Else

                                If (AnkUG1.Contains("анкер") Or AnkUG1.Contains("концев")) Then
                                    VIDOP2 = 3
                                Else
                                    If (AnkUG1.Contains("промеж")) And (AnkUG1.Contains("углов")) Then
                                        VIDOP2 = 1
                                    Else
                                        VIDOP2 = 0
                                    End If
                                End If
                            End If

                            Exit For

                        End If
                    Next

                End If

            Catch ex As Exception
            End Try


            ' автозаполнение ПРОВОД

            Try

                ' VIDPROVO is taken from column 9 of the block record.
                VIDPROVO = masBLOCK2023(200, 9)

            Catch ex As Exception
            End Try


            ' RIS and Gold37 are set just before drawing, with Gold37 holding the final angle in
            ' use.
            RIS = 1
            Gold37 = UGOL

            Try
                ' The "Блок_атрибут" layer is unlocked before drawing. If the layer is missing,
                ' the exception is ignored.
                Activdoc.Layers.item("Блок_атрибут").Lock = False
            Catch ex As Exception
            End Try

            ' Draws with the point TN (assigned from MASline1), the angle, an empty TEXT and the
            ' source block kept in starBlock.
            RISOVANIE2023(Activdoc, TN, UGOL, TEXT, starBlock)

            ' OKOF is reset after drawing, and the menu is shown again.
            OKOF = 0

            Try
                Меню.Show()
            Catch ex46 As Exception

            End Try

        Catch ex As Exception

        End Try

    End Sub

End Class
