' Creates a branch support from a selected support block on the trunk line and links the two
' blocks. It reads the source block's XML record into row 200 of masBLOCK2023 and asks the user
' for the next point. It then inserts and configures the new block, builds row 201 for that block
' and hands row 201 to SOHRAN2023. After that it runs the CAD-specific drawing routine and reopens
' the menu. Row 200 must be filled before row 201 is built, because several row-201 fields are
' copied from it. Globals such as starBlock, TN and UGOL must be set before the drawing routines
' run.
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Text.RegularExpressions
Imports System.Xml.Serialization
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports Microsoft.Office.Core
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Block and ko are ByRef, so the caller sees the value of ko afterwards. T1 and T2 are ByVal
    ''' arrays, so assigning new arrays to them inside the method does not change the caller's
    ''' variables. Any error not caught by an inner Try ends the method silently through the outer
    ''' Catch, and ko keeps whatever value it had at that moment.
    ''' </summary>
    Public Sub MAGOTVETV2023(ByRef Block As Object, ByRef ko As Integer, ByVal T1() As Double, ByVal T2() As Double)
        Try
            Dim KDswaled As Object = Nothing
            Dim Kdswaved As Object = Nothing
            Dim dict As Object = Block.GetExtensionDictionary   'Получить расширение словаря
            'Получение записи реестра.
            Dim Myooo As Object = dict.GetObject(MyPropertyKey)    'Получение объекта расширения словаря
            ' The XRecord is read into two out parameters. Only the second one, the data values,
            ' is used below.
            Myooo.GetXRecordData(KDswaled, Kdswaved)
            Dim Myob As Object() = TryCast(Kdswaved, Object())
            ' The first data value must be an XML string with an Instance root holding
            ' Dimensions/Property elements. Otherwise the parse or the element lookups throw and
            ' the outer Catch abandons the whole method.
            Dim strData As Object = Myob.GetValue(0)
            Dim goo As XDocument = XDocument.Parse(CStr(strData))
            Dim dms As XElement = goo.Element("Instance")
            Dim bbm As IEnumerable(Of XElement) = dms.Elements("Dimensions")
            Dim bb22 As IEnumerable(Of XElement) = bbm.Elements("Property")
            ' Copies the Value attribute of Property elements 0 to 50 into row 200, in document
            ' order. If the record has fewer than 51 Property elements, ElementAt throws and
            ' nothing further happens.
            For i As Integer = 0 To 50
                masBLOCK2023(200, i) = bb22.ElementAt(i).Attribute("Value").Value
            Next
            Try
                ' If the line name in TextBox1 equals the stored field at index DISTANCE, the user
                ' is told to choose another line, and ko = 1 reports the refusal. A failed
                ' comparison is swallowed, so processing then continues.
                If TextBox1.Text = masBLOCK2023(200, DISTANCE) Then
                    MsgBox("Магистральное ответвление - новая линия, выберите другую линию!!!", vbCritical + vbSystemModal, "Ошибка")
                    ko = 1
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
            ' A support whose field 6 marks it as a branch line is rejected here and the method
            ' returns. ko is not changed on this path.
            If masBLOCK2023(200, 6) = "Ответвительная линия" Then
                MsgBox("Выберите опору магистральной линии!!!", vbCritical + vbSystemModal, "Ошибка")
                Exit Sub
            End If
            ' Magis holds the trunk conductor list. It is later split on ";" and paired index by
            ' index with the branch conductor list.
            Magis = masBLOCK2023(200, 5)
            Dim progon As String = ""
            Try
                Dim ooo As String = masBLOCK2023(200, 7)
                ' Field 7 is "*"-separated, and only its first part is kept. Empty and "0" leave
                ' marcaOPOR unchanged.
                If Not ooo = "" And Not ooo = "0" Then
                    Dim MasOPOR() As String
                    MasOPOR = ooo.Split("*")
                    marcaOPOR = MasOPOR(0)
                End If
            Catch ex As Exception
            End Try

            T1 = Block.InsertionPoint 'получение координат вставки блока

            ' ko is set to 1 before the point request and reset to 0 only after it returns. If
            ' GetPoint throws, the outer Catch exits with ko still 1.
            FunActiv()
            ko = 1
            T2 = Activdoc.Utility.GetPoint(T1, "Укажите следующую точку!")

            ' Both points are flattened to Z = 0, so every distance and angle below is measured in
            ' the XY plane.
            T1(2) = 0.0
            T2(2) = 0.0
            ' ComboBox7 picks the span mode. Index 0 keeps the picked point as is. Index 2 divides
            ' the distance into equal spans. Any other index caps a single span at
            ' DLINAPROLET(DISTANCE) * MASHTAB.
            If ComboBox7.SelectedIndex <> 0 Then
                Try
                    If ComboBox7.SelectedIndex <> 2 Then
                        ' Here the picked point is pulled back along the same direction to the
                        ' maximum span. Example with a 50-unit limit and a pick 120 units away:
                        ' rr42 = 119.9999, rr11 = 50, and T2 becomes T1 + 50 * (T2 − T1) / 120,
                        ' exactly 50 units out.
                        Dim rr42 As Double = Math.Sqrt((Math.Abs(T1(0) - T2(0)) * (Math.Abs(T1(0) - T2(0))) + (Math.Abs(T1(1) - T2(1)) * (Math.Abs(T1(1) - T2(1))))))
                        ' The 0.0001 is taken off before the comparison and added back in the
                        ' divisors. A pick at exactly the limit is therefore left alone, while the
                        ' scaling still uses the true length.
                        rr42 = rr42 - 0.0001
                        If DLINAPROLET(DISTANCE) * MASHTAB < rr42 Then
                            Dim rr11 As Double = 0.0
                            If DLINAPROLET(DISTANCE) * MASHTAB < rr42 Then
                                rr11 = DLINAPROLET(DISTANCE) * MASHTAB
                            Else
                                rr11 = Math.Sqrt((Math.Abs(T1(0) - T2(0)) * (Math.Abs(T1(0) - T2(0))) + (Math.Abs(T1(1) - T2(1)) * (Math.Abs(T1(1) - T2(1))))))
                            End If
                            T2(0) = T1(0) + rr11 * (T2(0) - T1(0)) / (rr42 + 0.0001)
                            T2(1) = T1(1) + rr11 * (T2(1) - T1(1)) / (rr42 + 0.0001)
                        End If
                    Else
                        'ввод количества пролетов произвольной длины
                        Dim rr22 As Double = Math.Sqrt((Math.Abs(T1(0) - T2(0)) * (Math.Abs(T1(0) - T2(0))) + (Math.Abs(T1(1) - T2(1)) * (Math.Abs(T1(1) - T2(1))))))
                        rr22 = rr22 - 0.0001
                        If DLINAPROLET(DISTANCE) * MASHTAB < rr22 Then
                            ' Span count = whole spans + 1, and T2 is moved to the end of the
                            ' first equal span. Example with a 50-unit limit: 120 units gives
                            ' trunc(2.4) + 1 = 3 spans of 40. Exactly 100 units becomes 99.9999
                            ' after the subtraction, which gives trunc(1.999998) + 1 = 2 spans of
                            ' 50, not 3.
                            Dim rr22k As Double = Math.Truncate(rr22 / (DLINAPROLET(DISTANCE) * MASHTAB)) + 1  'количество пролетов
                            Dim rr22d As Double = rr22 / rr22k 'длина одного пролета
                            T2(0) = T1(0) + rr22d * (T2(0) - T1(0)) / (rr22 + 0.0001)
                            T2(1) = T1(1) + rr22d * (T2(1) - T1(1)) / (rr22 + 0.0001)
                        End If
                    End If
                Catch ex As Exception

                End Try
            End If
            ko = 0
            ' The new block is inserted at the source support's insertion point, with scale 1 and
            ' rotation 0. Its direction comes only from dynamic properties set below.
            Dim NBlock As Object = Activdoc.ModelSpace.InsertBlock(T1, "Блок_ЛЭП_ПРО_Опора2023", 1, 1, 1, 0) 'Вставка блока
            Dim patt As Object = NBlock.GetAttributes
            Dim dynprops2 As Object = NBlock.GetDynamicBlockProperties 'Получение динамических свойств блока
            ' Property 5 receives the block type label. It is overwritten later if the leader
            ' setting in MasNastr is on.
            dynprops2(5).value = "21. Ответвление магистрали"

            Try
                Activdoc.Layers.item("Блок_атрибут").Lock = False
            Catch ex As Exception

            End Try
            ' The new block's handle is appended to source Property 23. An empty or "0" value is
            ' replaced, and otherwise the handle is added after a "^". The updated XML is then
            ' written back to the source XRecord as one string value. The source block thereby
            ' keeps a "^"-separated list of every branch made from it.
            Obhandle = NBlock.Handle
            Try
                If bb22.ElementAt(23).Attribute("Value").Value = "0" Or bb22.ElementAt(23).Attribute("Value").Value = "" Then
                    bb22.ElementAt(23).Attribute("Value").Value = Obhandle
                Else
                    bb22.ElementAt(23).Attribute("Value").Value = bb22.ElementAt(23).Attribute("Value").Value & "^" & Obhandle
                End If
                Dim old As String = goo.ToString
                Try
                    Myooo.SetXRecordData(New Short() {1}, New Object() {old})
                Catch ex As Exception

                End Try
            Catch ex As Exception

            End Try
            Try
                dynprops2(51).value = VIDPROVO                    'вид провода
            Catch ex As Exception

            End Try
            ' The angle is first taken from AngleFromXAxis. Under NanoCAD it is replaced by the
            ' Angle of a temporary line from T1 to T2, and that line is deleted straight away.
            Dim zagon As Object = Activdoc.Utility.AngleFromXAxis(T1, T2)
            Dim zagon2 As Double = CDbl(zagon)
            Try
                If progIDstr = "NanoCAD.Application" Then
                    Dim zijk As Object
                    zijk = Activdoc.ModelSpace.AddLine(T1, T2)
                    zagon2 = zijk.Angle
                    zijk.Delete()
                End If
            Catch ex As Exception

            End Try
            ' RRR is the planar span length. It is used later to push the label point 5 units past
            ' T2.
            Dim RRR As Double = Math.Sqrt((((T1(0) - T2(0)) * (T1(0) - T2(0))) + (T1(1) - T2(1)) * (T1(1) - T2(1))))
            ' Both branches store the same X and Y offsets of T2 from T1 in properties 61 and 62.
            ' Only the order of assignment differs, with Y first for a vertical span.
            If T1(0) - T2(0) = 0 Then
                dynprops2(62).value = T2(1) - T1(1) 'расстояние по y
                dynprops2(61).value = T2(0) - T1(0) 'расстояние по x
            Else
                dynprops2(61).value = T2(0) - T1(0) 'расстояние по x
                dynprops2(62).value = T2(1) - T1(1) 'расстояние по y
            End If
            Try
                ' When ComboBox10 is not at index 0, attribute 2 is turned by angle − π for angles
                ' above π/2 up to 3π/2. For example, 200° becomes 20°.
                If ComboBox10.SelectedIndex > 0 Then
                    If zagon2 > (Math.PI / 2) And zagon2 <= (3 * Math.PI / 2) Then
                        patt(2).Rotation = zagon2 - Math.PI
                    End If
                End If
            Catch ex As Exception

            End Try

            Try
                Dim dynprops3 As Object = Block.GetDynamicBlockProperties 'Получение динамических свойств блока
                ' The span angle is also stored in property 28 of the source block.
                dynprops3(28).value = zagon2
            Catch ex As Exception

            End Try
            Try
                ComboBox20.SelectedIndex = 0
                ' The new block's colour is taken from Button11's text colour unless CheckBox7 is
                ' ticked.
                If CheckBox7.Checked = False Then
                    Dim esa As Object = NBlock.TrueColor
                    esa.SetRGB(Button11.ForeColor.R, Button11.ForeColor.G, Button11.ForeColor.B)
                    NBlock.TrueColor = esa
                End If

            Catch ex As Exception

            End Try
            Dim primtext As String = masBLOCK2023(200, 2)
            Dim nomopor As String = masBLOCK2023(200, 1)
            Dim VIDPROVOD As String = masBLOCK2023(200, 3)
            Try
                ' Collects the runs of digits in the source support number. With one run, the
                ' prefix is the whole number followed by "/". With several runs, it is the text
                ' before the first run, then the last run, then "/": "A3/7" gives "A7/". A number
                ' without digits makes numbersPO(0) throw, and Dopnom keeps its previous value.
                Dim matches1 As IEnumerable(Of Object) = Regex.Matches(nomopor, "[0-9]+(\[0-9]+)?").Cast(Of Object)()
                Dim numbersPO As String() = (From m As Match In matches1 Select m.Value).ToArray()
                If numbersPO.Length = 1 Then
                    Dopnom = nomopor & "/" 'Номер опоры
                Else
                    Dopnom = nomopor.Substring(0, nomopor.IndexOf(numbersPO(0))) & numbersPO(numbersPO.Length - 1) & "/" 'Номер опоры
                End If
                НомОпоры.Text = "1"
                ПрефОоры.Text = Dopnom
            Catch ex As Exception

            End Try
            ' Row 201 is the record for the new block, and SOHRAN2023 later saves it under index
            ' 201. Fields 0 to 5 come from the numbering prefix, from the source note and wire
            ' type, and from the current leader texts.
            masBLOCK2023(201, 0) = Dopnom
            masBLOCK2023(201, 1) = "0"
            masBLOCK2023(201, 2) = primtext
            masBLOCK2023(201, 3) = VIDPROVOD
            masBLOCK2023(201, 4) = VINOSKAPROVOD
            masBLOCK2023(201, 5) = VINOSKAPROVODполная
            Dim VRIS10 As String = "21. Ответвление магистрали"
            ' nastrBLOCK2023 is a "^"-separated settings list. Item 9 enables wire labels. Items
            ' 11 and 12 give a label height. Item 13 hides attribute 7 in favour of attribute 2.
            ' Item DISTANCE switches to the leader style.
            Dim MasNastr() As String = nastrBLOCK2023.Split("^")
            Try
                patt(7).TextString = VINOSKAPROVOD
                patt(2).TextString = VINOSKAPROVOD
                patt(3).TextString = VINOSKAPROVOD
                If MasNastr(9) = "1" Then
                    If MasNastr(11) = "1" Then
                        patt(7).Height = CDbl(MasNastr(12))
                        If MasNastr(13) = "1" Then
                            patt(7).invisible = True
                            patt(2).invisible = False
                            patt(2).Height = CDbl(MasNastr(12))
                        End If
                        POVOROTPROV(zagon2, patt)
                    End If
                    If MasNastr(DISTANCE) = "1" Then
                        VRIS10 = "11. Ответвление (выноска)"
                        dynprops2(5).value = VRIS10
                        patt(3).Height = CDbl(MasNastr(12))
                        patt(4).Height = CDbl(MasNastr(12))
                        Try
                            ' Property 36 is set to twice the larger horizontal gap between
                            ' insertion point and alignment point of attributes 3 and 4. This
                            ' gives room for the wider of the two leader texts.
                            Dim X11 As Double = Math.Abs(patt(3).InsertionPoint(0) - patt(3).TextAlignmentPoint(0))
                            Dim X12 As Double = Math.Abs(patt(4).InsertionPoint(0) - patt(4).TextAlignmentPoint(0))
                            If X11 > X12 Then
                                dynprops2(36).value = X11 * 2
                            Else
                                dynprops2(36).value = X12 * 2
                            End If
                        Catch ex As Exception

                        End Try
                        Try
                            ' Properties 34 and 35 mark the span midpoint relative to T1.
                            ' Properties 32 and 33 are the midpoint shifted +10 in X, and in Y by
                            ' +10 when the span runs down-right or up-left, or −10 otherwise.
                            ' Example: T1 (0,0), T2 (40,−30) gives 32 = 30 and 33 = −5.
                            dynprops2(34).value = (T2(0) - T1(0)) / 2
                            dynprops2(35).value = (T2(1) - T1(1)) / 2
                            If T1(0) < T2(0) Then
                                If T1(1) > T2(1) Then
                                    dynprops2(32).value = (T2(0) - T1(0)) / 2 + 10
                                    dynprops2(33).value = (T2(1) - T1(1)) / 2 + 10
                                End If
                                If T1(1) <= T2(1) Then
                                    dynprops2(32).value = (T2(0) - T1(0)) / 2 + 10
                                    dynprops2(33).value = (T2(1) - T1(1)) / 2 - 10
                                End If
                            Else
                                If T1(1) < T2(1) Then
                                    dynprops2(32).value = (T2(0) - T1(0)) / 2 + 10
                                    dynprops2(33).value = (T2(1) - T1(1)) / 2 + 10
                                End If
                                If T1(1) >= T2(1) Then
                                    dynprops2(32).value = (T2(0) - T1(0)) / 2 + 10
                                    dynprops2(33).value = (T2(1) - T1(1)) / 2 - 10
                                End If
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                End If
            Catch ex As Exception

            End Try
            masBLOCK2023(201, 6) = "Магистральная линия"
            masBLOCK2023(201, 7) = ""
            masBLOCK2023(201, 8) = Obhandle
            masBLOCK2023(201, 9) = VIDPROVO
            ' The block goes on a layer named after TextBox1. The Catch sets the layer as well, so
            ' the assignment is still tried if Add throws.
            masBLOCK2023(201, DISTANCE) = TextBox1.Text
            Try
                Dim Laye As Object = Activdoc.Layers.Add(TextBox1.Text)
                NBlock.Layer = TextBox1.Text
            Catch ex As Exception
                NBlock.Layer = TextBox1.Text
            End Try
            masBLOCK2023(201, 11) = "Нет"
            masBLOCK2023(201, 12) = ""
            ' Only the first row that matches both the note (column 1) and the wire type
            ' (column 11) is used. If no row matches, fields 13 to 40 of row 201 keep the
            ' values they held before.
            For i As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                If Первоначальная_База.DataGridView3.Item(1, i).Value = primtext And Первоначальная_База.DataGridView3.Item(11, i).Value = VIDPROVOD Then
                    ' Column 12 of the matching row is "^"-separated, and its item 3 is the tail
                    ' of every specification string built below.
                    Dim NSTVOL() As String = Первоначальная_База.DataGridView3.Item(12, i).Value.ToString.Split("^")
                    Try
                        If ComboBox19.Text <> "" And ComboBox19.Text <> Nothing Then
                            ' A row whose column 3 contains "+1" stores the ComboBox19 wire count
                            ' once. A row with "+2" stores it twice with ";". The "+2" test runs
                            ' second, so it wins when both occur.
                            If Первоначальная_База.DataGridView3.Item(3, i).Value.ToString.Contains("+1") = True Then
                                masBLOCK2023(201, 12) = ComboBox19.Text 'количество проводов
                            End If
                            If Первоначальная_База.DataGridView3.Item(3, i).Value.ToString.Contains("+2") = True Then
                                masBLOCK2023(201, 12) = ComboBox19.Text & ";" & ComboBox19.Text 'количество проводов
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                    masBLOCK2023(201, 13) = masBLOCK2023(200, 13)
                    Marca = VINOSKAPROVODполная
                    Dim MASS2() As String = Marca.Split(";")
                    Dim MM2() As String = Magis.Split(";")
                    Dim spec As String = ""
                    Dim SPECSLOI As String = ""
                    Dim RASTOPLOS3 As String = ""
                    ' Branch conductors (";"-separated VINOSKAPROVODполная) are paired with trunk
                    ' conductors by position. Equal counts number the layers 1..n. Different
                    ' counts open the Ответвление dialog with Vopros = 4 and take the layer
                    ' numbers from pommag.
                    If MASS2.Length = MM2.Length Then
                        For TTT As Integer = 0 To MASS2.Length - 1
                            Dim stt As String = NSTVOL(3)
                            Dim Msisip As String = ""
                            Dim Mgolsoppr As String = ""

                            Dim MMm As String() = Magis.Split(";")
                            Try
                                ' One leading space is removed from each entry so that "A; B"
                                ' pairs "A" with "B".
                                If MMm(TTT).StartsWith(" ") Then
                                    MMm(TTT) = MMm(TTT).Remove(0, 1)
                                End If
                                Msisip = MMm(TTT)
                                If MASS2(TTT).StartsWith(" ") Then
                                    MASS2(TTT) = MASS2(TTT).Remove(0, 1)
                                End If
                                Mgolsoppr = MASS2(TTT)
                                ' stt is rebuilt for every conductor from the same NSTVOL(3) tail,
                                ' so entries do not accumulate. The value stt holds after SPECmag
                                ' returns is what is stored. If an index is out of range, the
                                ' Catch keeps stt as it stood, without the prefix.
                                stt = "3м*0;" & CStr(TTT + 1).Replace(" ", "") & "*0*" & stt
                                SPECmag(stt, Msisip, Mgolsoppr)
                            Catch ex As Exception

                            End Try
                            ' For two conductors, SPECSLOI becomes "0;1^0;2" and RASTOPLOS3
                            ' becomes "0^0". spec gets one "^"-joined entry per conductor, in the
                            ' same order.
                            If TTT = 0 Then
                                spec = stt
                                SPECSLOI = "0;" & (TTT + 1).ToString
                                RASTOPLOS3 = "0"
                            Else
                                spec = spec & "^" & stt
                                SPECSLOI = SPECSLOI & "^0;" & (TTT + 1).ToString
                                RASTOPLOS3 = RASTOPLOS3 & "^0"
                            End If

                        Next
                    Else
                        Vopros = 4
                        Dim Ogb As Ответвление = New Ответвление()
                        ' The dialog's result is not checked, and pommag is split whether it was
                        ' confirmed or not. A missing item makes MASSRR(TTT) throw inside the Try,
                        ' so that conductor's stt stays unprefixed.
                        If Ogb.ShowDialog = System.Windows.Forms.DialogResult.OK Then

                        End If
                        Ogb.Dispose()
                        Dim MASSRR() As String = pommag.Split("^")
                        For TTT As Integer = 0 To MASS2.Length - 1
                            Dim stt As String = NSTVOL(3)
                            Dim Msisip As String = ""
                            Dim Mgolsoppr As String = ""

                            Dim MMm As String() = Magis.Split(";")
                            Try
                                If MMm(TTT).StartsWith(" ") Then
                                    MMm(TTT) = MMm(TTT).Remove(0, 1)
                                End If
                                Msisip = MMm(TTT)
                                If MASS2(TTT).StartsWith(" ") Then
                                    MASS2(TTT) = MASS2(TTT).Remove(0, 1)
                                End If
                                Mgolsoppr = MASS2(TTT)
                                stt = "3м*0;" & MASSRR(TTT) & "*0*" & stt
                                SPECmag(stt, Msisip, Mgolsoppr)
                            Catch ex As Exception

                            End Try
                            If TTT = 0 Then
                                spec = stt
                                SPECSLOI = "0;" & MASSRR(TTT)
                                RASTOPLOS3 = "0"
                            Else
                                spec = spec & "^" & stt
                                SPECSLOI = SPECSLOI & "^0;" & MASSRR(TTT)
                                RASTOPLOS3 = RASTOPLOS3 & "^0"
                            End If
                        Next
                    End If
                    ПрефОоры.Text = Dopnom
                    masBLOCK2023(201, 0) = Dopnom
                    masBLOCK2023(201, 14) = SPECSLOI
                    masBLOCK2023(201, 15) = RASTOPLOS3
                    masBLOCK2023(201, 16) = ""
                    Try
                        Dim stroka As String = ""
                        ' The column-0 values of every DataGridView22 row are joined with "^" into
                        ' field 17.
                        For I33 As Integer = 0 To DataGridView22.RowCount - 1
                            If stroka = "" Then
                                stroka = DataGridView22.Item(0, I33).Value
                            Else
                                stroka = stroka + "^" + DataGridView22.Item(0, I33).Value
                            End If
                        Next
                        masBLOCK2023(201, 17) = stroka
                    Catch ex As Exception

                    End Try
                    Try
                        ' With item 19 on, attribute 8 is cleared and sized, and the label point
                        ' in properties 65/66 is placed 5 units beyond T2 along the span. With T1
                        ' (0,0) and T2 (30,40), RRR = 50 and the point is (33,44). With item 19
                        ' off, the point is T2 itself.
                        If MasNastr(19) = "1" Then
                            patt(8).TextString = ""
                            patt(8).Height = CDbl(MasNastr(20))
                            Dim TXX22(2) As Double
                            TXX22(0) = T2(0) + 5 * (T2(0) - T1(0)) / RRR
                            TXX22(1) = T2(1) + 5 * (T2(1) - T1(1)) / RRR
                            dynprops2(65).value = TXX22(0) - T1(0)
                            dynprops2(66).value = TXX22(1) - T1(1)
                        Else
                            dynprops2(65).value = T2(0) - T1(0)
                            dynprops2(66).value = T2(1) - T1(1)
                        End If
                    Catch ex As Exception

                    End Try
                    masBLOCK2023(201, 18) = ""
                    masBLOCK2023(201, 19) = ""
                    masBLOCK2023(201, 20) = ""
                    ' Field 21 keeps the source block's handle, and field 8 keeps the new block's
                    ' own handle. Together with Property 23 of the source, this links the two
                    ' blocks in both directions.
                    masBLOCK2023(201, 21) = Block.Handle
                    masBLOCK2023(201, 22) = ""
                    masBLOCK2023(201, 23) = ""
                    masBLOCK2023(201, 24) = masBLOCK2023(200, 24)
                    masBLOCK2023(201, 25) = ""
                    masBLOCK2023(201, 26) = VRIS10
                    masBLOCK2023(201, 27) = masBLOCK2023(200, 27)
                    masBLOCK2023(201, 28) = masBLOCK2023(200, 28)
                    masBLOCK2023(201, 29) = masBLOCK2023(200, 29)
                    masBLOCK2023(201, 30) = masBLOCK2023(200, 30)
                    ' Fields 31, 38 and 39 are assigned to themselves, so they keep whatever row
                    ' 201 held before.
                    masBLOCK2023(201, 31) = masBLOCK2023(201, 31)
                    masBLOCK2023(201, 32) = "Магистральное ответвление"
                    masBLOCK2023(201, 33) = "0"
                    masBLOCK2023(201, 34) = "0"
                    masBLOCK2023(201, 35) = MasNastr(9)
                    masBLOCK2023(201, 36) = MasNastr(9)
                    masBLOCK2023(201, 37) = Magis
                    masBLOCK2023(201, 38) = masBLOCK2023(201, 38)
                    masBLOCK2023(201, 39) = masBLOCK2023(201, 39)
                    masBLOCK2023(201, 40) = spec
                    Exit For
                End If
            Next
            ' UGOL, starBlock and TN, which is the end of the first span, are globals read by the
            ' wiring, saving and drawing calls below. They must be set before those calls.
            UGOL = zagon2
            FunLvinoska2023(patt, dynprops2, NBlock, 0, "") 'вставка проволки
            SOHRAN2023(NBlock, 201)
            NBlock.Update()
            starBlock = NBlock
            TN = T2
            RIS = 1
            ' BLOCK2023 = 0 selects a drawing routine by the host's ProgID, with separate routines
            ' for AutoCAD, NanoCAD and BricsCAD. Any other value uses RISOVANIE2023, after the
            ' attribute layer is unlocked again.
            If BLOCK2023 = 0 Then
                If progIDstr = "AutoCAD.Application" Then
                    RISOVANIE(Activdoc, TN, UGOL, progon, starBlock)
                End If
                If progIDstr = "NanoCAD.Application" Then
                    RISOVANIEN(Activdoc, TN, UGOL, progon, starBlock)
                    Try
                        ' Under NanoCAD, a command string is sent once drawing returns. A failure
                        ' to send is ignored.
                        Activdoc.SendCommand("*Отмена*" & vbCr)
                    Catch ex As Exception

                    End Try
                End If
                If progIDstr = "BricscadApp.AcadApplication" Then
                    RISOVANIEB(Activdoc, TN, UGOL, progon, starBlock)
                End If
            Else
                Try
                    Activdoc.Layers.item("Блок_атрибут").Lock = False
                Catch ex As Exception

                End Try
                RISOVANIE2023(Activdoc, TN, UGOL, progon, starBlock)
            End If
            ' OKOF is cleared before the menu is shown again.
            OKOF = 0
            Try
                Меню.Visible = False
                Меню.Show()
                Меню.DataGridView1.CurrentCell = Меню.DataGridView1.Item(0, 0)
                ' The menu is placed at the cursor but kept inside the right and bottom edges
                ' of the CAD window.
                Dim best As Integer = System.Windows.Forms.Cursor.Position.X
                Dim best2 As Integer = System.Windows.Forms.Cursor.Position.Y
                Dim bxx As Integer = AcadApp.Width + AcadApp.WindowLeft
                Dim bxx2 As Integer = AcadApp.Height + AcadApp.WindowTop
                ' Example: with the cursor at X 1900, the window's right edge at 1920 and a menu
                ' 300 wide, the menu is moved to X 1620.
                If best > (bxx - Меню.Width) Then
                    best = bxx - Меню.Width
                End If
                If best2 > (bxx2 - Меню.Height) Then
                    best2 = bxx2 - Меню.Height
                End If
                Меню.Location = New Point(best, best2)
                Меню.Visible = True
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub
End Class
