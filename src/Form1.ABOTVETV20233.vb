' Builds a subscriber branch from a main-line pole block in the drawing. The pole's XML record is
' read into row 200 of masBLOCK2023, and the user picks the connection point. A dynamic branch
' block is then inserted at the pole, and its geometry and labels are set from the two points and
' from the label settings in nastrBLOCK2023. Row 201 is filled with the branch data and linked
' back to the pole by handle, while the pole's own record gets the new block's handle appended.
' The Ответвление dialog is shown in between, and Marca, Linia, P3 and Cos3 are read after it
' closes. The attribute layer is unlocked first and locked again at the end, and the user may
' repeat the build from the same pole.
Imports System.Windows.Threading
Imports System.Windows
Imports System.Threading
Imports System.IO.IsolatedStorage
Imports System.Security.Cryptography
Imports System.Drawing.Printing
Imports System.Xml.Serialization
Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Block is the picked pole. T1 and T2 are overwritten inside with the pole insertion point and
    ''' the picked point, so any values passed in are not used. Any error in the main Try ends the
    ''' build with no message and falls through to relocking the layer.
    ''' </summary>
    Sub ABOTVETV20233(ByRef Block As Object, ByRef ko As Integer, ByVal T1() As Double, ByVal T2() As Double) 'построение выноска при вводе ответвления

        Try
            'разблокировать атрибуты
            Activdoc.Layers.item("Блок_атрибут").Lock = False

        Catch ex As Exception

        End Try

        Try


            Dim Key, row
            ' The pole's data is one XML string, held in the first element of an XRecord stored
            ' under MyPropertyKey in the block's extension dictionary.
            Dim Dictionary = Block.GetExtensionDictionary
            Dim MyRecord = Dictionary.GetObject(MyPropertyKey)
            'ПОЛУЧИМ ЗНАЧЕНИЯ ХД
            MyRecord.GetXRecordData(Key, row)

            Dim myarray = TryCast(row, Object())
            Dim value
            value = myarray(0)

            Dim xdoc As XDocument = XDocument.Parse(value)
            Dim instance As XElement = xdoc.Element("Instance")
            Dim dims As IEnumerable(Of XElement) = instance.Elements("Dimensions")
            Dim properties As IEnumerable(Of XElement) = dims.Elements("Property")
            ' Copies the Value attributes of the first 51 Property elements into row 200, indexes
            ' 0 to 50. Fewer than 51 elements makes ElementAt throw, which ends the build
            ' silently.
            For i = 0 To 50
                masBLOCK2023(200, i) = properties.ElementAt(i).Attribute("Value").Value
            Next

            ' A pole that already belongs to a branch line cannot start a new branch, so the jump
            ' skips straight to the layer relock.
            If masBLOCK2023(200, 6) = "Ответвительная линия" Then
                MsgBox("Выберите опору магистральной линии!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo GoTo1
            End If


            Magis = masBLOCK2023(200, 5)
            Dim strOhran As String = ""
            Dim Magis_Otv As String = ""
            Try
                ' The pole catalogue row is matched on column 11 = type and column 1 = (200,2).
                ' Column 12 is separated by "^", and a missing or empty second piece means this
                ' pole mark takes no branch.
                For i = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                    If Первоначальная_База.DataGridView3.Item(11, i).Value = masBLOCK2023(200, 3) Then
                        If Первоначальная_База.DataGridView3.Item(1, i).Value = masBLOCK2023(200, 2) Then
                            Dim xit = Первоначальная_База.DataGridView3.Item(12, i).Value.ToString.Split("^")
                            If xit.Length < 2 OrElse xit(1) = "" OrElse xit(1) = Nothing Then
                                MsgBox("Нельзя построить ответвление для данной марки опоры!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                GoTo GoTo1
                            End If
                            ' SpecDopol, strOhran and Magis_Otv come from the first matching
                            ' catalogue row only. If no row matches, they keep their earlier or
                            ' empty values.
                            SpecDopol = Первоначальная_База.DataGridView3.Item(16, i).Value + Первоначальная_База.DataGridView3.Item(24, i).Value

                            strOhran = Первоначальная_База.DataGridView3.Item(12, i).Value
                            Magis_Otv = Первоначальная_База.DataGridView3.Item(19, i).Value
                            Exit For
                        End If
                    End If
                Next
            Catch

            End Try


            Try
                Dim ZAVOD = masBLOCK2023(200, 7)
                ' Column 7 holds the mark and the maker joined by *, so "A*B" gives marcaOPOR "A"
                ' and zavodOPOR "B". A value without * throws on mas1(1), and the catch leaves
                ' marcaOPOR already set.
                If ZAVOD <> "" And ZAVOD <> "0" Then
                    Dim mas1() = ZAVOD.Split("*")
                    marcaOPOR = mas1(0)
                    zavodOPOR = mas1(1)
                End If
            Catch

            End Try


            T1 = Block.InsertionPoint 'получаем координаты опоры
' Jump target for building another branch from the same pole; T1 still holds the pole point here.
LaLa1:
            FunActiv()
            T2 = Activdoc.Utility.GetPoint(T1, "Укажите точку присоединения к абоненту!") 'запускаем команду получения точки 
            ' When ComboBox7 is set, the branch length is capped at DLINAPROLET(11) * MASHTAB by
            ' sliding T2 back along the T1-T2 direction. K6 is the distance minus 0.0001, and
            ' dividing by K6 + 0.0001 restores the true distance. For example, T1 (0,0), T2
            ' (30,40) and a cap of 25 give T2 (15,20); shorter branches are left alone.
            If ComboBox7.SelectedIndex <> 0 Then 'если стоит сучок, то сдвигаем сучек по линиии
                Try
                    If ComboBox7.SelectedIndex <> 0 Then

                        Dim K6 As Double = Math.Sqrt(Math.Abs(T1(0) - T2(0)) * Math.Abs(T1(0) - T2(0)) + Math.Abs(T1(1) - T2(1)) * Math.Abs(T1(1) - T2(1))) - 0.0001
                        If DLINAPROLET(11) * MASHTAB < K6 Then
                            Dim NOVDL As Double = 0

                            If DLINAPROLET(11) * MASHTAB < K6 Then
                                NOVDL = DLINAPROLET(11) * MASHTAB
                            Else
                                NOVDL = Math.Sqrt(Math.Abs(T1(0) - T2(0)) * Math.Abs(T1(0) - T2(0)) + Math.Abs(T1(1) - T2(1)) * Math.Abs(T1(1) - T2(1)))
                            End If

                            T2(0) = T1(0) + NOVDL * (T2(0) - T1(0)) / (K6 + 0.0001)
                            T2(1) = T1(1) + NOVDL * (T2(1) - T1(1)) / (K6 + 0.0001)

                        End If
                    End If
                Catch

                End Try
            End If

            ' The block is inserted at the pole with unit scale and zero rotation. The branch
            ' direction comes from the dynamic properties set below, not from block rotation.
            Dim Bl1 = Activdoc.ModelSpace.InsertBlock(T1, "Блок_ЛЭП_ПРО_Опора2023", 1, 1, 1, 0)  'вставляем блок в модель
            Dim tempBlock As Object
            tempBlock = Bl1

            'новый блок
            Dim att = tempBlock.GetAttributes
            Dim ublr As Object = tempBlock.GetDynamicBlockProperties 'получаем свойства динамического блока

            ublr(5).value = "4. Ответвление"

            ' Z is zeroed only after insertion, so the block keeps the pole's elevation while the
            ' offsets and angle below work in plan.
            T1(2) = 0
            T2(2) = 0 'делаем Z координату нулевой

            Obhandle = tempBlock.Handle

            Try
                ' Property 23 of the pole's XML lists its branch handles separated by ^, where "0"
                ' or empty means none yet. The XML is written back with type code 1, so each pass
                ' through LaLa1 appends one more handle.
                If properties.ElementAt(23).Attribute("Value").Value = "0" Or properties.ElementAt(23).Attribute("Value").Value = "" Then
                    properties.ElementAt(23).Attribute("Value").Value = Obhandle
                Else
                    properties.ElementAt(23).Attribute("Value").Value += "^" + Obhandle
                End If


                Dim str2 As String = xdoc.ToString
                Try

                    MyRecord.SetXRecordData(New Short() {1}, New Object() {str2})


                Catch ex As Exception

                End Try


            Catch ex As Exception

            End Try


            Dim ss1 As Double = Activdoc.Utility.AngleFromXAxis(T1, T2) 'вычисляем угол поворота блока


            Try
                ' On nanoCAD the angle is taken instead from a temporary line between the two
                ' points, which is deleted right after.
                If progIDstr = "NanoCAD.Application" Then
                    Dim BhL As Object
                    BhL = Activdoc.ModelSpace.AddLine(T1, T2)
                    ss1 = BhL.Angle
                    BhL.Delete()
                End If
            Catch

            End Try

            ' L_1 is the plan length of the branch, used below to place the number label past its
            ' end.
            Dim L_1 As Double = Math.Sqrt((T1(0) - T2(0)) * (T1(0) - T2(0)) + (T1(1) - T2(1)) * (T1(1) - T2(1)))

            ' Properties 61 and 62 hold the end point as an offset from the insertion point; both
            ' arms assign the same values.
            If T1(0) - T2(0) = 0 Then
                ublr(62).value = T2(1) - T1(1)
                ublr(61).value = T2(0) - T1(0)
            Else
                ublr(61).value = T2(0) - T1(0)
                ublr(62).value = T2(1) - T1(1)
            End If


            Try
                If ComboBox10.SelectedIndex > 0 Then
                    ' Text pointing into (π/2, 3π/2] is turned by π so it does not read upside
                    ' down.
                    If ss1 > Math.PI / 2 And ss1 <= 3 * Math.PI / 2 Then 'расстановка 
                        att(2).Rotation = ss1 - Math.PI
                    End If
                End If
            Catch


            End Try

            ' The branch takes the pole's layer. Its colour comes from Button11 unless CheckBox7
            ' is checked, which keeps the layer colour.
            tempBlock.Layer = Block.Layer
            'если комбо уровни напряжения пустой то берем по умолчанию цвет слоя, если не пустой то по выбранному цвету
            Try
                ' Row 201 column 13 is only assigned further down, so here it still holds the
                ' previous build's value; an empty value selects the first entry.
                If masBLOCK2023(201, 13) = "" Then
                    ComboBox20.SelectedIndex = 0
                Else
                    ComboBox20.SelectedIndex = masBLOCK2023(201, 13)
                End If

                If CheckBox7.Checked = False Then
                    Dim Bcol = tempBlock.TrueColor
                    Bcol.SetRGB(Button11.ForeColor.R, Button11.ForeColor.G, Button11.ForeColor.B)
                    tempBlock.TrueColor = Bcol
                End If

            Catch

            End Try

            'КАБЕЛЬНАЯ ЛИНИЯ ЗАМЕНИТИ НА ВОЗДУШНАЯ
            Try
                ' The branch keeps the pole's wire kind, except that high voltage becomes low
                ' voltage.
                VIDPROVO = masBLOCK2023(200, 9)
                If VIDPROVO = "Высокое напряжение" Then VIDPROVO = "Низкое напряжение"
                ublr(51).value = VIDPROVO
            Catch

            End Try


            masBLOCK2023(201, 0) = masBLOCK2023(200, 0) 'код во втором массиве


            Try
                'ЗАПОЛНИЕМ КОМБО МАРКИ ПРОВОДА
                For i = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                    If Первоначальная_База.DataGridView1.Item(1, i).Value = masBLOCK2023(200, 3) Then

                        If Первоначальная_База.DataGridView1.Item(8, i).Value = "" Then

                            Ответвление.ComboBox1.Items.Add("TELREVAN-4 4х16")
                            Ответвление.ComboBox1.Items.Add("TELREVAN-4 4х25")
                            Ответвление.ComboBox1.Items.Add("TELREVAN-4 4х35")
                        Else


                            Dim Ra_First() As String 'количество марок провода
                            Ra_First = Первоначальная_База.DataGridView1.Item(8, i).Value.ToString.Split("#")
                            Dim Ra_Dva() As String 'количество марок провода
                            Ra_Dva = Ra_First(1).Split("^")


                            For j = 0 To Ra_Dva.Length - 1
                                For i2 = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                    If Первоначальная_База.DataGridView5.Item(1, i2).Value + " " + Первоначальная_База.DataGridView5.Item(2, i2).Value + " " + Первоначальная_База.DataGridView5.Item(7, i2).Value = Ra_Dva(j) Then


                                        Ответвление.ComboBox1.Items.Add(Первоначальная_База.DataGridView5.Item(1, i2).Value + " " + Первоначальная_База.DataGridView5.Item(2, i2).Value)
                                        Exit For

                                    End If
                                Next

                            Next

                        End If
                        Exit For
                    End If
                Next

                ' Numbering restarts at 1 whenever the pole number changes, so the branches of
                ' pole 12 become 12-1, 12-2 and so on across calls.
                If Dopnom <> masBLOCK2023(200, 1) + "-" Then
                    Nomotv = 1
                End If
                Dopnom = masBLOCK2023(200, 1) + "-"

                ' SpecDopolVIB is cleared before the dialog when Vopros is already 3 from an
                ' earlier branch build.
                If Vopros = 3 Then
                    SpecDopolVIB = ""
                End If

                Vopros = 3

                Ответвление.ShowDialog(Me)
                Ответвление.Close()


            Catch


            End Try
            ' The block stays hidden while its attributes and properties change, and is shown only
            ' after saving.
            tempBlock.Visible = False
            ' Row 201 is the branch record. Column 1 is Dopnom & Nomotv, column 8 is the new
            ' block's handle, and column 21 holds the pole's handle, the reverse of the pole's
            ' property 23 list.
            masBLOCK2023(201, 1) = Dopnom & Nomotv
            masBLOCK2023(201, 2) = masBLOCK2023(200, 2)
            masBLOCK2023(201, 3) = masBLOCK2023(200, 3)
            masBLOCK2023(201, 4) = Marca
            masBLOCK2023(201, 5) = Marca

            masBLOCK2023(201, 6) = "Ответвительная линия"
            masBLOCK2023(201, 7) = ""
            masBLOCK2023(201, 8) = tempBlock.Handle
            masBLOCK2023(201, 9) = VIDPROVO
            masBLOCK2023(201, DISTANCE) = masBLOCK2023(200, DISTANCE)
            masBLOCK2023(201, 11) = "Нет"
            masBLOCK2023(201, 12) = "" 'столбец выноски не забыть
            masBLOCK2023(201, 13) = masBLOCK2023(200, 13)

            Dim strRano101 As String = "4. Ответвление"


#Region "НАСТРОЙКИ НАДПИСЕЙ"
            ' nastrBLOCK2023 holds label flags separated by ^. When flag 14 is on, flag 16 places
            ' the mark along the branch, on attribute 7 if flag 18 is "0" or on attribute 2 if it
            ' is "1", at the height in field 17. Flag 15 switches to the leader variant. Flag 19
            ' adds the subscriber number at the height in field 20.
            Dim MassNastr() As String = nastrBLOCK2023.Split("^")
            Try
                att(7).TextString = Marca 'подпись марки арматуры
                att(2).TextString = Marca
                att(3).TextString = Marca
                If MassNastr(14) = "1" Then
                    If MassNastr(16) = "1" And MassNastr(18) = "0" Then
                        att(7).Height = CDbl(MassNastr(17))


                        Try
                            If MassNastr(14) = "1" And MassNastr(16) = "1" Then
                                att(7).Rotation = ss1

                                If ss1 > Math.PI / 2 And ss1 <= 3 * Math.PI / 2 Then 'расстановка 
                                    att(7).Rotation = att(7).Rotation - Math.PI
                                End If

                            End If
                        Catch

                        End Try

                    End If

                    If MassNastr(16) = "1" And MassNastr(18) = "1" Then
                        att(2).Height = CDbl(MassNastr(17))

                        Try
                            If MassNastr(14) = "1" And MassNastr(16) = "1" Then
                                att(2).Rotation = ss1

                                If ss1 > Math.PI / 2 And ss1 <= 3 * Math.PI / 2 Then 'расстановка 
                                    att(2).Rotation = att(2).Rotation - Math.PI
                                End If

                            End If
                        Catch

                        End Try

                    End If

                    If MassNastr(15) = "1" Then

                        ublr(5).value = "11. Ответвление (выноска)"
                        strRano101 = "11. Ответвление (выноска)"


                        att(3).Height = CDbl(MassNastr(17))
                        att(4).Height = CDbl(MassNastr(17))

                        Try

                            Dim L1 As Double
                            Dim L2 As Double

                            ' Property 36 is twice the larger horizontal gap between the insertion
                            ' and alignment points of attributes 3 and 4, so the leader fits the
                            ' wider text.
                            L1 = Math.Abs(att(3).InsertionPoint(0) - att(3).TextAlignmentPoint(0))
                            L2 = Math.Abs(att(4).InsertionPoint(0) - att(4).TextAlignmentPoint(0))


                            If L1 > L2 Then


                                ublr(36).value = L1 * 2
                            Else


                                ublr(36).value = L2 * 2

                            End If

                        Catch

                        End Try

                        Try


                            ' Properties 34 and 35 put the leader at the branch midpoint.
                            ' Properties 32 and 33 sit 10 units right of it and 10 units up or
                            ' down depending on direction. With T1 (0,0) and T2 (40,-20), these
                            ' give (20,-10) and (30,0).
                            ublr(34).value = (T2(0) - T1(0)) / 2
                            ublr(35).value = (T2(1) - T1(1)) / 2

                            If T1(0) < T2(0) Then
                                If T1(1) > T2(1) Then

                                    ublr(32).value = (T2(0) - T1(0)) / 2 + 10
                                    ublr(33).value = (T2(1) - T1(1)) / 2 + 10

                                End If
                                If T1(1) <= T2(1) Then

                                    ublr(32).value = (T2(0) - T1(0)) / 2 + 10
                                    ublr(33).value = (T2(1) - T1(1)) / 2 - 10

                                End If
                            Else

                                If T1(1) < T2(1) Then

                                    ublr(32).value = (T2(0) - T1(0)) / 2 + 10
                                    ublr(33).value = (T2(1) - T1(1)) / 2 + 10

                                End If
                                If T1(1) >= T2(1) Then

                                    ublr(32).value = (T2(0) - T1(0)) / 2 + 10
                                    ublr(33).value = (T2(1) - T1(1)) / 2 - 10

                                End If
                            End If

                        Catch

                        End Try

                    End If

                End If


                If MassNastr(19) = "1" Then
                    att(8).TextString = "аб.№" & Nomotv
                    att(8).Height = CDbl(MassNastr(20))

                    Dim T5(0 To 2) As Double

                    ' The number label point lies 5 units past T2 along the branch: T1 (0,0), T2
                    ' (30,40) and L_1 50 give T5 (33,44). Without the label, the point stays at
                    ' T2.
                    T5(0) = T2(0) + 5 * (T2(0) - T1(0)) / L_1
                    T5(1) = T2(1) + 5 * (T2(1) - T1(1)) / L_1


                    ublr(65).value = T5(0) - T1(0)
                    ublr(66).value = T5(1) - T1(1)
                Else
                    ublr(65).value = T2(0) - T1(0)
                    ublr(66).value = T2(1) - T1(1)
                End If


            Catch


            End Try


#End Region


            ' Column 14 reads like "P3 (3ф.);Linia", and column 15 takes Cos3, both read after the
            ' dialog.
            masBLOCK2023(201, 14) = P3 + " (3ф.);" + Linia
            masBLOCK2023(201, 15) = Cos3


            Try
                masBLOCK2023(201, 16) = ""
                ' SpecDopol is split on ^ into entries and each entry on * into fields. The first
                ' field is compared after dropping everything up to and including the first ]. On
                ' a match, ";" + Linia is appended, the fields are rejoined with * and passed to
                ' SPECdop. For example, "[2]X*5" chosen as "X" with Linia "1" becomes "[2]X;1*5".
                If SpecDopolVIB <> "" Then

                    Dim mas23() = SpecDopol.Split("^")

                    For i23 = 0 To mas23.Length - 1

                        Dim mas24() = mas23(i23).Split("*")
                        Dim ZNAaa = ""
                        If mas24(0).Contains("]") Then
                            ZNAaa = mas24(0).Remove(0, mas24(0).IndexOf("]") + 1)
                        Else
                            ZNAaa = mas24(0)
                        End If

                        If ZNAaa = SpecDopolVIB Then


                            mas24(0) = mas24(0) + ";" + Linia
                            Dim ZNACHDOP = ""

                            For i24 = 0 To mas24.Length - 1
                                If i24 = 0 Then
                                    ZNACHDOP = mas24(i24)
                                Else
                                    ZNACHDOP += "*" + mas24(i24)
                                End If
                            Next

                            Dim STR23 = ""
                            Dim STR24 = ""
                            Dim STR56() As String = Magis.Split(";")
                            ' Subscriber entries pass only the branch mark. Other entries pass the
                            ' Linia-th ;-separated piece of Magis, counting from 1 with one
                            ' leading space removed, followed by the mark.
                            If mas24(0).ToLower.Contains("абонент") Then
                                STR23 = Marca
                                STR24 = ""

                                SPECdop(ZNACHDOP, STR23, STR24)
                            Else

                                STR23 = STR56(CInt(Linia) - 1)
                                If STR23.StartsWith(" ") Then STR23 = STR23.Remove(0, 1)
                                STR24 = Marca

                                SPECdop(ZNACHDOP, STR23, STR24)
                            End If


                            masBLOCK2023(201, 16) = ZNACHDOP

                            Exit For

                        End If


                    Next
                End If
            Catch

            End Try

            masBLOCK2023(201, 17) = ""
            masBLOCK2023(201, 18) = ""
            masBLOCK2023(201, 19) = ""
            masBLOCK2023(201, 20) = ""
            ' Column 21 links back to the pole, column 25 repeats the branch number and column 26
            ' records the variant chosen above.
            masBLOCK2023(201, 21) = Block.Handle
            masBLOCK2023(201, 22) = ""
            masBLOCK2023(201, 23) = ""
            masBLOCK2023(201, 24) = ""
            masBLOCK2023(201, 25) = Nomotv
            masBLOCK2023(201, 26) = strRano101
            masBLOCK2023(201, 27) = masBLOCK2023(200, 27)
            masBLOCK2023(201, 28) = masBLOCK2023(200, 28)
            masBLOCK2023(201, 29) = masBLOCK2023(200, 29)
            masBLOCK2023(201, 30) = masBLOCK2023(200, 30)
            masBLOCK2023(201, 31) = masBLOCK2023(201, 31)
            masBLOCK2023(201, 32) = "Абонентское ответвление"
            masBLOCK2023(201, 33) = "0"
            masBLOCK2023(201, 34) = "0"
            masBLOCK2023(201, 35) = "1"
            masBLOCK2023(201, 36) = "1"
            masBLOCK2023(201, 37) = Magis
            masBLOCK2023(201, 38) = masBLOCK2023(201, 38)
            masBLOCK2023(201, 39) = masBLOCK2023(201, 39)

            Try

                ' Column 40 starts from the third ^ piece of the catalogue's column 12, prefixed
                ' with "3ф*", the load label and Cos3, and passed to SPECotv. If the line-name
                ' lookup fails, column 40 gets the piece unprefixed. If the piece itself is
                ' missing, column 40 is left unchanged.
                Dim Mss = strOhran.Split("^")
                Dim Strr1 As String = ""
                Dim Strr2 As String = ""
                Dim mas30 As String() = Magis.Split(";")
                Try
                    '44$35$1$400$1$1$Опора невыявл.
                    If mas30(CInt(Linia) - 1).StartsWith(" ") Then
                        mas30(CInt(Linia) - 1) = mas30(CInt(Linia) - 1).Remove(0, 1)
                    End If
                    Strr1 = mas30(CInt(Linia) - 1)
                    Strr2 = Marca


                    Mss(2) = "3ф*" + P3 + " (3ф.);" + Linia + "*" + Cos3 + "*" + Mss(2)
                    SPECotv(Mss(2), Strr1, Strr2)
                Catch

                End Try

                masBLOCK2023(201, 40) = Mss(2)

            Catch

            End Try

            ' The leader is built before SOHRAN2023 stores row 201 in the block, and only then is
            ' the block shown and redrawn.
            FunLvinoska2023(att, ublr, tempBlock, 0, Nomotv) 'ВЫНОСКА

            SOHRAN2023(tempBlock, 201) 'сохраняем в хд

            tempBlock.Visible = True


            tempBlock.Update()

            OKOF = 0
            Dim MyString As String


            MyString = "ПОСТРОИТЬ ещё одно ответвление???"
            Dim Style As MsgBoxStyle
            Dim Title As String
            Dim Response As MsgBoxResult
            Style = MsgBoxStyle.YesNoCancel
            Title = "Сообщение"
            Response = MsgBox(MyString, Style + MsgBoxStyle.Question + TopMostMsg, Title)


            ' Nomotv advances whatever the answer, so the pole's next branch gets the next number.
            ' Yes jumps back to pick another point, reusing row 200 and the pole's XRecord.
            Nomotv += 1
            If Response = MsgBoxResult.Yes Then 'проверяем ответ

                GoTo LaLa1

            End If


        Catch

        End Try
' Reached after success, after any swallowed error and from the early exits, so the attribute
' layer is relocked on all these paths.
GoTo1:
        Try
            Activdoc.Layers.item("Блок_атрибут").Lock = True
        Catch ex As Exception

        End Try

    End Sub


End Class
