' Continues a power-line drawing from a support block. It reads data from the source block the
' user picked, asks for the next point, inserts a new "Блок_ЛЭП_ПРО_Опора2023" block there and
' records the new block's handle back in the source block's XML extension record. The new block's
' attributes and dynamic properties are then set from form controls, the grid on
' Первоначальная_База, the MassivOpor table and the "^"-separated settings string nastrBLOCK2023.
' Row 200 of the shared array masBLOCK2023 receives the source's values and row 201 the new
' support's record; the record and the block go to SOHRAN2023 before a CAD-specific drawing
' routine runs and the menu form reopens at the cursor. The ko argument reports the outcome: 1 on
' an early exit or any error reaching the outer handler, 0 once a point is picked and the run
' completes.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Block is only read when MagKof is 0; otherwise T1 must already hold the start point. T2's
    ''' incoming contents are never read, because T2 is reassigned from GetPoint before any use.
    ''' </summary>
    Sub SUCHOTVETV2023(ByRef Block As Object, ByRef ko As Integer, ByVal T1() As Double, ByVal T2() As Double)
        Try
            Dim s As String = ""
            ' When MagKof is 0 only two block names are handled, and each reads its data
            ' differently (XML extension record or attributes). Any other name leaves T1 as passed
            ' in and s empty.
            If MagKof = 0 Then
                Select Case Block.EffectiveName
                    Case "Блок_ЛЭП_ПРО_Опора2023"

                        Dim NameBlock As Object = Nothing
                        Dim NameAttr As Object = Nothing


                        ' The extension dictionary holds an xrecord under MyPropertyKey. Its first
                        ' data value is an XML document whose Instance/Dimensions/Property
                        ' elements carry the block's values in a fixed order.
                        Dim acBlkRef1 As Object = Block.GetExtensionDictionary
                        Dim myData As Object = acBlkRef1.GetObject(MyPropertyKey)
                        myData.GetXRecordData(NameBlock, NameAttr)

                        ' If the data is not an object array, TryCast yields Nothing and indexing
                        ' it throws into the outer handler, which sets ko = 1.
                        Dim arrayObj As Object() = TryCast(NameAttr, Object())

                        Dim value As Object = arrayObj(0)

                        Dim doc As XDocument = XDocument.Parse(value)

                        Dim dyn As XElement = doc.Element("Instance")
                        Dim properties2 As IEnumerable(Of XElement) = dyn.Elements("Dimensions")
                        Dim propertiesСмещения As IEnumerable(Of XElement) = properties2.Elements("Property")

                        ' Copies the Value attributes of the first 51 Property elements into row
                        ' 200. Fewer elements make ElementAt throw, which ends the run with ko =
                        ' 1.
                        For a1 = 0 To 50
                            masBLOCK2023(200, a1) = propertiesСмещения.ElementAt(a1).Attribute("Value").Value
                        Next
                        ' A source whose entry 6 reads "Ответвительная линия" is rejected. The
                        ' user is warned and ko = 1 tells the caller to stop before any point is
                        ' requested.
                        If masBLOCK2023(200, 6) = "Ответвительная линия" Then


                            MsgBox("Выберите опору магистральной линии!!!", vbSystemModal + vbCritical, "Ошибка")
                            ko = 1

                            Exit Sub
                        End If

                        ' Magis (entry 5, a ";"-separated list indexed per wire further down) and
                        ' s (entry 24) are kept for the new record. T1 becomes the source block's
                        ' insertion point.
                        Magis = masBLOCK2023(200, 5)
                        T1 = Block.InsertionPoint

                        s = masBLOCK2023(200, 24)
                    Case "Блок_Опора_Нилед"

                        Dim AttributesOp As Object
                        Dim DynBlockPropertiesTable As Object

                        AttributesOp = Block.GetAttributes
                        DynBlockPropertiesTable = Block.GetDynamicBlockProperties


                        ' Magis starts empty for this source. An exception from OBRVIN is
                        ' swallowed, and the run continues with whatever Magis then holds.
                        Try
                            Magis = ""
                            OBRVIN(AttributesOp, AttributesOp(2).TextString, Magis)
                        Catch ex As Exception

                        End Try

                        ' Same rejection as for the 2023 block, here read from attribute 6;
                        ' attribute 3 supplies s.
                        If AttributesOp(6).TextString = "Ответвительная линия" Then
                            MsgBox("Выберите опору магистральной линии!!!", vbSystemModal + vbCritical, "Ошибка")
                            ko = 1

                            Exit Sub
                        End If

                        T1 = Block.InsertionPoint

                        s = AttributesOp(3).TextString

                End Select

            End If

            ' ko stays 1 while the user picks. If GetPoint throws, for example on cancel, the
            ' outer handler also leaves it at 1, so ko is 0 only after a point has been obtained.
            ko = 1

            T2 = Activdoc.Utility.GetPoint(T1, "Укажите следующую точку!")

            ko = 0
            ' ComboBox7 index 0 keeps the picked point. Any other index limits the span to
            ' DLINAPROLET(DISTANCE) * MASHTAB, measured in XY only. Errors here are ignored and
            ' leave T2 as picked.
            If ComboBox7.SelectedIndex <> 0 Then
                Try
                    If ComboBox7.SelectedIndex <> 2 Then
                        ' Subtracting 0.0001 from the planar distance means a pick less than
                        ' 0.0001 beyond the limit is accepted unchanged. The same amount is added
                        ' back when scaling the direction vector.
                        Dim My_TegnekorMinDist As Double = (Math.Sqrt(Math.Abs(T1(0) - T2(0)) * Math.Abs(T1(0) - T2(0)) + Math.Abs(T1(1) - T2(1)) * Math.Abs(T1(1) - T2(1)))) - 0.0001
                        ' When the picked distance exceeds the limit, T2 is pulled back along the
                        ' same direction to the limit. Example: T1 = (0,0), pick (100,0), limit 40
                        ' gives My_TegnekorMinDist 99.9999 and My_Len 40, so T2(0) = 0 +
                        ' 40·100/100 = 40 while T2(1) stays 0.
                        If ((DLINAPROLET(DISTANCE) * MASHTAB) < My_TegnekorMinDist) Then
                            Dim My_Len As Double = 0

                            If (DLINAPROLET(DISTANCE) * MASHTAB < My_TegnekorMinDist) Then
                                My_Len = DLINAPROLET(DISTANCE) * MASHTAB
                            Else
                                My_Len = Math.Sqrt(Math.Abs(T1(0) - T2(0)) * Math.Abs(T1(0) - T2(0)) + Math.Abs(T1(1) - T2(1)) * Math.Abs(T1(1) - T2(1)))
                            End If

                            T2(0) = T1(0) + My_Len * (T2(0) - T1(0)) / (My_TegnekorMinDist + 0.0001)
                            T2(1) = T1(1) + My_Len * (T2(1) - T1(1)) / (My_TegnekorMinDist + 0.0001)
                        End If
                    Else

                        ' Index 2 spaces supports evenly instead. The picked distance is split
                        ' into the fewest equal spans that are none longer than the limit, and T2
                        ' is placed at the end of the first span.
                        Dim My_TegnekorDist As Double = (Math.Sqrt(Math.Abs(T1(0) - T2(0)) * Math.Abs(T1(0) - T2(0)) + Math.Abs(T1(1) - T2(1)) * Math.Abs(T1(1) - T2(1)))) - 0.0001

                        If ((DLINAPROLET(DISTANCE) * MASHTAB) < My_TegnekorDist) Then
                            ' Example: distance 99.9999 with limit 40 gives K_PR =
                            ' Truncate(2.4999…) + 1 = 3 and MinLastDist ≈ 33.333. T2 therefore
                            ' lands about 33.333 from T1 toward the pick.
                            Dim K_PR As Double = Math.Truncate(My_TegnekorDist / (DLINAPROLET(DISTANCE) * MASHTAB)) + 1
                            Dim MinLastDist As Double = My_TegnekorDist / K_PR

                            T2(0) = T1(0) + MinLastDist * (T2(0) - T1(0)) / (My_TegnekorDist + 0.0001)
                            T2(1) = T1(1) + MinLastDist * (T2(1) - T1(1)) / (My_TegnekorDist + 0.0001)
                        End If
                    End If
                Catch ex As Exception

                End Try
            End If

            Dim OB As Object = Nothing
            Dim shlz As String = ""
            ' Z is zeroed so the insertion, the angle and the span lengths all lie in the XY
            ' plane.
            T1(2) = 0
            T2(2) = 0
            ' Insertion is tried up to three times: directly, then after InsertBlock1, then once
            ' more. If all three fail, OB stays Nothing and the next member call on it throws into
            ' the outer handler, setting ko = 1.
            Try
                OB = Activdoc.ModelSpace.InsertBlock(T1, "Блок_ЛЭП_ПРО_Опора2023", 1, 1, 1, 0)
            Catch exception1 As Exception
                Try
                    InsertBlock1()
                    OB = Activdoc.ModelSpace.InsertBlock(T1, "Блок_ЛЭП_ПРО_Опора2023", 1, 1, 1, 0)
                Catch ex As Exception
                    Try
                        OB = Activdoc.ModelSpace.InsertBlock(T1, "Блок_ЛЭП_ПРО_Опора2023", 1, 1, 1, 0)
                    Catch ex27 As Exception
                        MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", vbSystemModal + vbCritical, "Ошибка")
                    End Try
                End Try
            End Try
            Dim Attributes As Object
            Dim DynBlockProperties



            Attributes = OB.GetAttributes
            DynBlockProperties = OB.GetDynamicBlockProperties

            ' The layer "Блок_атрибут" is unlocked before the block's attributes and properties
            ' are changed. A missing layer or any other failure is ignored.
            Try
                Activdoc.Layers.item("Блок_атрибут").Lock = False
            Catch ex As Exception

            End Try



            ' Obhandle is kept for the back-reference written into the source block below and for
            ' entry 8 of row 201.
            Obhandle = OB.Handle
            Try


                ' The source 2023 block's XML is read again so its Property element 23 can take
                ' the new handle. The handle is set outright when the element holds "0" or is
                ' empty; otherwise it is appended after "^", e.g. "A1" becomes "A1^B2". Failures
                ' anywhere here are ignored.
                If MagKof = 0 Then
                    Select Case Block.EffectiveName
                        Case "Блок_ЛЭП_ПРО_Опора2023"

                            Dim NameBlock As Object = Nothing
                            Dim NameAttr As Object = Nothing


                            Dim acBlkRef1 As Object = Block.GetExtensionDictionary
                            Dim myData As Object = acBlkRef1.GetObject(MyPropertyKey)
                            myData.GetXRecordData(NameBlock, NameAttr)

                            Dim arrayObj As Object() = TryCast(NameAttr, Object())

                            Dim value As Object = arrayObj(0)

                            Dim doc As XDocument = XDocument.Parse(value)

                            Dim dyn As XElement = doc.Element("Instance")
                            Dim properties2 As IEnumerable(Of XElement) = dyn.Elements("Dimensions")
                            Dim propertiesСмещения As IEnumerable(Of XElement) = properties2.Elements("Property")

                            If propertiesСмещения.ElementAt(23).Attribute("Value").Value = "0" Or propertiesСмещения.ElementAt(23).Attribute("Value").Value = "" Then

                                propertiesСмещения.ElementAt(23).Attribute("Value").Value = Obhandle
                            Else
                                propertiesСмещения.ElementAt(23).Attribute("Value").Value = propertiesСмещения.ElementAt(23).Attribute("Value").Value & "^" & Obhandle
                            End If
                            ' Editing the attribute through the query changes the same XDocument,
                            ' so doc.ToString includes the new value. The result is written back
                            ' as a single string entry with group code 1.
                            Dim values As String = doc.ToString()

                            Try
                                myData.SetXRecordData(New Short() {1}, New Object() {values})
                            Catch ex As Exception

                            End Try

                    End Select


                End If
            Catch ex As Exception

            End Try

            Try
                ' Dynamic property 51 receives VIDPROVO. A block lacking that index only skips
                ' this step.
                DynBlockProperties(51).value = VIDPROVO
            Catch ex As Exception

            End Try


            ' Ы is the span direction in radians from the X axis. On NanoCAD it is taken instead
            ' from the Angle of a temporary line from T1 to T2, which is deleted right away.
            Dim Ы As Double = Activdoc.Utility.AngleFromXAxis(T1, T2)


            Try
                If progIDstr = "NanoCAD.Application" Then
                    Dim Vert = Activdoc.ModelSpace.AddLine(T1, T2)
                    Ы = Vert.Angle
                    Vert.Delete()
                End If
            Catch ex As Exception

            End Try

            Dim DllT As Double = Math.Sqrt((T1(0) - T2(0)) * (T1(0) - T2(0)) + (T1(1) - T2(1)) * (T1(1) - T2(1)))
            ' Properties 61 and 62 receive the span's X and Y offsets from T1. The two branches
            ' differ only in assignment order: Y is set first when the span is vertical.
            If T1(0) - T2(0) = 0 Then

                DynBlockProperties(62).value = T2(1) - T1(1)
                DynBlockProperties(61).value = T2(0) - T1(0)
            Else


                DynBlockProperties(61).value = T2(0) - T1(0)
                DynBlockProperties(62).value = T2(1) - T1(1)

            End If


            Try
                ' When ComboBox10 is past its first entry and the span points into the left
                ' half-plane (angle above π/2 up to 3π/2), attribute 2 is turned by Ы − π. For
                ' example, Ы = π gives rotation 0, so the text is not drawn upside down.
                If ComboBox10.SelectedIndex > 0 Then
                    If Ы > 1.5707963267948966 And Ы <= 4.71238898038469 Then
                        Attributes(2).Rotation = Ы - 3.141592653589793
                    End If
                End If
            Catch ex As Exception

            End Try

            Try
                ' ComboBox20 mirrors Vopr4, and its index is later stored as entry 13 of row 201.
                If Vopr4 = "1" Then
                    ComboBox20.SelectedIndex = 0
                Else
                    ComboBox20.SelectedIndex = 1
                End If


                ' Unless CheckBox7 is checked, the block takes Button11's text colour. The
                ' TrueColor object is read, changed and then assigned back to the block.
                If CheckBox7.Checked = False Then
                    Dim pMyColor As Object = OB.TrueColor
                    pMyColor.SetRGB(Button11.ForeColor.R, Button11.ForeColor.G, Button11.ForeColor.B)
                    OB.TrueColor = pMyColor
                End If
            Catch ex As Exception

            End Try

            Try
                DynBlockProperties(28).value = Ы
            Catch ex As Exception

            End Try

            ' Row 201 collects the new support's record (entries 0–40) for SOHRAN2023. Entry 0 is
            ' the prefix text and entry 1 is "0".
            masBLOCK2023(201, 0) = ПрефОоры.Text
            masBLOCK2023(201, 1) = "0"
            Dim NomerOpor As String = ""

            ' The support number is Vopr3 if that is set. Otherwise it comes from column 1 of the
            ' first grid row whose column 11 equals ComboBox1.Text and whose column 3, cut at the
            ' first "+", equals DataGridView2's row count. Example: 4 rows and a cell "4+1" give
            ' K_Vh "4", which matches. A cell with no value throws and leaves NomerOpor empty.
            Try
                If Vopr3 <> "" Then
                    NomerOpor = Vopr3
                Else
                    For k = 0 To My.Forms.Первоначальная_База.DataGridView3.Rows.Count - 1
                        Dim K_Vh As String = ""
                        If My.Forms.Первоначальная_База.DataGridView3.Item(3, k).Value.ToString.Contains("+") = False Then
                            K_Vh = My.Forms.Первоначальная_База.DataGridView3.Item(3, k).Value
                        Else
                            Dim Val_DataGrid_Vhod As String() = My.Forms.Первоначальная_База.DataGridView3.Item(3, k).Value.ToString.Split("+")
                            K_Vh = Val_DataGrid_Vhod(0)
                        End If


                        If My.Forms.Первоначальная_База.DataGridView3.Item(11, k).Value = ComboBox1.Text And CStr(DataGridView2.RowCount) = K_Vh Then
                            NomerOpor = My.Forms.Первоначальная_База.DataGridView3.Item(1, k).Value
                            Exit For
                        End If
                    Next
                End If


            Catch ex As Exception

            End Try


            masBLOCK2023(201, 2) = NomerOpor

            Dim MarkaOP As String = ComboBox1.Text

            masBLOCK2023(201, 3) = MarkaOP

            ' Entries 4 and 5 take the short and full wire labels. The short label also goes into
            ' attributes 7, 2 and 3 below.
            masBLOCK2023(201, 4) = VINOSKAPROVOD
            masBLOCK2023(201, 5) = VINOSKAPROVODполная
            ' OBOZNFORMULY starts as the "21." formula and may be replaced by the settings below.
            ' It is later written to property 5 and entry 26.
            Dim OBOZNFORMULY As String = "21. Ответвление магистрали"
            ' nastrBLOCK2023 is a "^"-separated settings list; fields 9, 11, 12, 13 and the
            ' DISTANCE index steer labelling. A list too short for these fields throws into the
            ' local handler, which skips the rest of the labelling.
            Dim Stroka As String() = nastrBLOCK2023.Split("^")


            Try
                Attributes(7).TextString = VINOSKAPROVOD
                Attributes(2).TextString = VINOSKAPROVOD
                Attributes(3).TextString = VINOSKAPROVOD
                ' Field 9 = "1" enables labelling. With field 11 = "1", attribute 7 takes its
                ' height from field 12, field 13 = "1" moves visibility to attribute 2,
                ' POVOROTPROV receives the angle and attributes, and the formula name follows
                ' Vopr4, then Vopr1.
                If Stroka(9) = "1" Then
                    If Stroka(11) = "1" Then
                        Attributes(7).Height = CDbl(Stroka(12))
                        If Stroka(13) = "1" Then
                            Attributes(7).invisible = True
                            Attributes(2).invisible = False
                            Attributes(2).Height = CDbl(Stroka(12))
                        End If
                        POVOROTPROV(Ы, Attributes)
                        If Vopr4 = "1" Then
                            OBOZNFORMULY = "21. Ответвление магистрали"
                        Else
                            If Vopr1 = "1" Then
                                OBOZNFORMULY = "24. Ответвление от существующей + подкос"
                            Else
                                OBOZNFORMULY = "22. Ответвление от существующей"
                            End If
                        End If
                    End If

                    ' Field DISTANCE = "1" selects the leader variants of the formula name,
                    ' overriding the earlier choice. It also sizes the leader from attributes 3
                    ' and 4.
                    If Stroka(DISTANCE) = "1" Then
                        If Vopr4 = "1" Then
                            OBOZNFORMULY = "11. Ответвление (выноска)"
                        Else
                            If Vopr1 = "1" Then
                                OBOZNFORMULY = "25. Ответвление от существующей + подкос (выноска)"
                            Else
                                OBOZNFORMULY = "23. Ответвление от существующей (выноска)"
                            End If

                        End If

                        Attributes(3).Height = CDbl(Stroka(12))
                        Attributes(4).Height = CDbl(Stroka(12))
                        Try
                            ' Property 36 is twice the larger horizontal gap between the insertion
                            ' and alignment points of attributes 3 and 4. For example, gaps of 6
                            ' and 4 give 12.
                            If Math.Abs(Attributes(3).InsertionPoint(0) - Attributes(3).TextAlignmentPoint(0)) > Math.Abs(Attributes(4).InsertionPoint(0) - Attributes(4).TextAlignmentPoint(0)) Then
                                DynBlockProperties(36).value = Math.Abs(Attributes(3).InsertionPoint(0) - Attributes(3).TextAlignmentPoint(0)) * 2
                            Else
                                DynBlockProperties(36).value = Math.Abs(Attributes(4).InsertionPoint(0) - Attributes(4).TextAlignmentPoint(0)) * 2
                            End If
                        Catch ex As Exception

                        End Try
                        Try
                            ' Properties 34 and 35 place the leader anchor at the span's midpoint
                            ' relative to T1, and 32 and 33 add ±10 depending on direction.
                            ' Example: T1 = (0,0), T2 = (40,−30) gives 34 = 20, 35 = −15, 32 = 30
                            ' and 33 = −5.
                            DynBlockProperties(34).value = (T2(0) - T1(0)) / 2
                            DynBlockProperties(35).value = (T2(1) - T1(1)) / 2

                            If T1(0) < T2(0) Then
                                If T1(1) > T2(1) Then
                                    DynBlockProperties(32).value = (T2(0) - T1(0)) / 2 + 10


                                    DynBlockProperties(33).value = (T2(1) - T1(1)) / 2 + 10
                                End If

                                If T1(1) <= T2(1) Then
                                    DynBlockProperties(32).value = (T2(0) - T1(0)) / 2 + 10
                                    DynBlockProperties(33).value = (T2(1) - T1(1)) / 2 - 10
                                End If
                            Else
                                If T1(1) < T2(1) Then

                                    DynBlockProperties(32).value = (T2(0) - T1(0)) / 2 + 10
                                    DynBlockProperties(33).value = (T2(1) - T1(1)) / 2 + 10
                                End If

                                ' When T2 is neither right of nor above T1, the offsets are taken
                                ' from T1 − T2. For example, T2 = (−40,−30) gives 32 = 30 and 33 =
                                ' 5.
                                If T1(1) >= T2(1) Then

                                    DynBlockProperties(32).value = (T1(0) - T2(0)) / 2 + 10
                                    DynBlockProperties(33).value = (T1(1) - T2(1)) / 2 - 10
                                End If
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                End If

            Catch ex As Exception

            End Try

            masBLOCK2023(201, 6) = "Магистральная линия"

            ' Only the first grid row matching both the support number and the type is used,
            ' through the Exit For at the end. With no match, entries 7–40 of row 201 and property
            ' 5 are not written in this call.
            For N = 0 To My.Forms.Первоначальная_База.DataGridView3.Rows.Count - 1
                If My.Forms.Первоначальная_База.DataGridView3.Item(1, N).Value = NomerOpor And My.Forms.Первоначальная_База.DataGridView3.Item(11, N).Value = MarkaOP Then

                    masBLOCK2023(201, 7) = ""


                    Dim glFACT As Double = 0
                    ' Entry 7 comes from the MassivOpor row (0–200) whose column 0 is the support
                    ' number. Column 6 is split at "*", its first two parts are kept, and a count
                    ' and "шт." are appended, e.g. "a*b*c*d" becomes "a*b*0*шт.". With fewer than
                    ' two parts, entry 7 stays empty.
                    If Vopr4 = "1" Then

                        Try
                            For K = 0 To 200
                                If MassivOpor(K, 0) = NomerOpor Then
                                    Dim mezhtext As String() = MassivOpor(K, 6).Split("*")
                                    If mezhtext.Length > 1 Then
                                        masBLOCK2023(201, 7) = mezhtext(0) & "*" & mezhtext(1) & "*0*шт."
                                    End If

                                    Exit For
                                End If
                            Next
                        Catch ex As Exception

                        End Try
                    Else

                        Try
                            ' With Vopr1 = "1", names containing "укос" or "подкос" copy column 6
                            ' unchanged, while other names get count 1 instead of 0.
                            If Vopr1 = "1" Then
                                If NomerOpor.ToString.ToLower.Contains("укос") = True Or NomerOpor.ToString.ToLower.Contains("подкос") = True Then
                                    For K = 0 To 200
                                        If MassivOpor(K, 0) = NomerOpor Then
                                            masBLOCK2023(201, 7) = MassivOpor(K, 6)
                                            Exit For
                                        End If
                                    Next
                                Else


                                    For K = 0 To 200
                                        If MassivOpor(K, 0) = NomerOpor Then
                                            Dim mezhtext As String() = MassivOpor(K, 6).Split("*")
                                            If mezhtext.Length > 1 Then
                                                masBLOCK2023(201, 7) = mezhtext(0) & "*" & mezhtext(1) & "*1*шт."
                                            End If

                                            Exit For
                                        End If
                                    Next
                                End If
                            Else
                                Try
                                    For K = 0 To 200
                                        If MassivOpor(K, 0) = NomerOpor Then
                                            Dim mezhtext As String() = MassivOpor(K, 6).Split("*")
                                            If mezhtext.Length > 1 Then
                                                masBLOCK2023(201, 7) = mezhtext(0) & "*" & mezhtext(1) & "*0*шт."
                                            End If
                                            Exit For
                                        End If
                                    Next
                                Catch exs As Exception

                                End Try
                            End If
                        Catch ex As Exception

                        End Try


                    End If

                    ' The formula name reaches property 5 only here, after a matching grid row was
                    ' found.
                    DynBlockProperties(5).value = OBOZNFORMULY


                    masBLOCK2023(201, 8) = Obhandle
                    masBLOCK2023(201, 9) = VIDPROVO

                    ' The layer named in TextBox1 is created and assigned. If Add throws, the
                    ' assignment is still tried, and a failure there reaches the outer handler.
                    masBLOCK2023(201, DISTANCE) = TextBox1.Text
                    Try
                        Dim Lay As Object = Activdoc.Layers.Add(TextBox1.Text)
                        OB.Layer = TextBox1.Text
                    Catch ex As Exception

                        OB.Layer = TextBox1.Text
                    End Try


                    masBLOCK2023(201, 11) = "Нет"
                    masBLOCK2023(201, 12) = ""
                    ' Entry 12 holds ComboBox19's text once when grid column 3 contains "+1", and
                    ' twice, joined by ";", when it contains "+2". For example, "3+2" with "X"
                    ' gives "X;X". The "+2" test runs later and wins.
                    Try
                        If ComboBox19.Text <> "" And ComboBox19.Text <> Nothing Then
                            If My.Forms.Первоначальная_База.DataGridView3.Item(3, N).Value.ToString.Contains("+1") = True Then
                                masBLOCK2023(201, 12) = ComboBox19.Text
                            End If

                            If My.Forms.Первоначальная_База.DataGridView3.Item(3, N).Value.ToString.Contains("+2") = True Then
                                masBLOCK2023(201, 12) = ComboBox19.Text & ";" & ComboBox19.Text
                            End If

                        End If

                    Catch ex As Exception

                    End Try
                    masBLOCK2023(201, 13) = ComboBox20.SelectedIndex

                    Dim vhodY1OP_Formyla As String = ""

                    Dim vhodY1PR_Formyla As String = ""
                    Dim vhodY2PR_Formyla As String = ""

                    Try
                        ' Item 3 of column 12 of the matched row, split at "^", is the base
                        ' specification when Vopr2 = "1". An error anywhere in this block leaves
                        ' the three strings as built so far.
                        Dim Stroka_Y_2 As String() = My.Forms.Первоначальная_База.DataGridView3.Item(12, N).Value.ToString.Split("^")
                        Marca = VINOSKAPROVODполная

                        Dim MArm As String() = Marca.Split(";")
                        Dim MArm1 As String() = Magis.Split(";")
                        Vopros = 5

                        ' The loop makes one pass per ";"-separated entry of the full wire label.
                        ' NomOtvel, split at "^", gives for each pass the 1-based position to read
                        ' from Magis.
                        For i = 0 To MArm.Length - 1

                            Dim SPEC_linia As String = ""
                            Dim OTVODLINIY As String() = NomOtvel.Split("^")
                            If Vopr2 = "1" Then
                                SPEC_linia = Stroka_Y_2(3)

                                Dim Val_Y1_MagMS_Formyl As String = ""

                                Dim n1PR As String = ""
                                Dim MagistralnayaLiniyaFormyla As String() = Magis.Split(";")

                                Try


                                    ' The matching Magis entry and the wire entry each lose one
                                    ' leading space. SPEC_linia gets the prefix "3м*0;", the
                                    ' position and "*0*" before SPECmag is called with it, and
                                    ' whatever it then holds is appended with a trailing "^".
                                    Dim POZMAgs As Integer = CInt(OTVODLINIY(i)) - 1
                                    If MagistralnayaLiniyaFormyla(POZMAgs).StartsWith(" ") Then
                                        MagistralnayaLiniyaFormyla(POZMAgs) = MagistralnayaLiniyaFormyla(POZMAgs).Remove(0, 1)
                                    End If
                                    Val_Y1_MagMS_Formyl = MagistralnayaLiniyaFormyla(POZMAgs)

                                    If MArm(i).StartsWith(" ") Then
                                        MArm(i) = MArm(i).Remove(0, 1)
                                    End If

                                    n1PR = MArm(i)
                                    SPEC_linia = "3м*0;" & OTVODLINIY(i) & "*0*" & SPEC_linia
                                    SPECmag(SPEC_linia, Val_Y1_MagMS_Formyl, n1PR)
                                Catch ex As Exception

                                End Try
                                vhodY1OP_Formyla = vhodY1OP_Formyla & SPEC_linia & "^"
                            End If

                            ' Example: NomOtvel "2^3" with two wires gives vhodY1PR_Formyla
                            ' "0;2^0;3" and vhodY2PR_Formyla "0^0".
                            If i = 0 Then
                                vhodY1PR_Formyla = "0" & ";" & OTVODLINIY(i)
                                vhodY2PR_Formyla = "0"
                            Else
                                vhodY1PR_Formyla = vhodY1PR_Formyla & "^" & "0" & ";" & OTVODLINIY(i)
                                vhodY2PR_Formyla = vhodY2PR_Formyla & "^" & "0"
                            End If

                        Next


                        ' The last "^" is dropped, and an empty result becomes "0". Entry 40 is
                        ' therefore never empty when this block completes.
                        If vhodY1OP_Formyla.EndsWith("^") Then
                            vhodY1OP_Formyla = vhodY1OP_Formyla.Remove(vhodY1OP_Formyla.Length - 1, 1)
                        End If

                        If vhodY1OP_Formyla = "" Then
                            vhodY1OP_Formyla = "0"
                        End If
                    Catch ex As Exception

                    End Try

                    masBLOCK2023(201, 14) = vhodY1PR_Formyla
                    masBLOCK2023(201, 15) = vhodY2PR_Formyla

                    masBLOCK2023(201, 16) = ""

                    Try
                        Dim NomerOtpav As String = ""
                        ' Entry 17 joins column 0 of every DataGridView22 row with "^", e.g.
                        ' "1^2^3".
                        For i = 0 To DataGridView22.RowCount - 1

                            If NomerOtpav = "" Then
                                NomerOtpav = DataGridView22.Item(0, i).Value
                            Else
                                NomerOtpav = NomerOtpav & "^" & DataGridView22.Item(0, i).Value
                            End If

                        Next

                        masBLOCK2023(201, 17) = NomerOtpav
                    Catch ex As Exception

                    End Try




                    masBLOCK2023(201, 18) = ""
                    masBLOCK2023(201, 19) = ""
                    masBLOCK2023(201, 20) = ""

                    ' Entry 21 links back to the source block's handle only when a source block
                    ' was read (MagKof = 0).
                    If MagKof = 0 Then
                        Try
                            masBLOCK2023(201, 21) = Block.Handle
                        Catch ex As Exception

                        End Try
                    Else
                        masBLOCK2023(201, 21) = ""
                    End If


                    masBLOCK2023(201, 22) = ""
                    masBLOCK2023(201, 23) = ""
                    ' Entry 24 carries s from the source, and entry 26 the chosen formula name.
                    masBLOCK2023(201, 24) = s
                    masBLOCK2023(201, 25) = ""
                    masBLOCK2023(201, 26) = OBOZNFORMULY

                    Dim IZMERvdlinuOPOP As Double = 0

                    ' Entries 27–31 describe the footprint. With Vopr4 = "1" they are left empty
                    ' and none of the footprint properties are set.
                    If Vopr4 = "1" Then
                        masBLOCK2023(201, 27) = ""
                        masBLOCK2023(201, 28) = ""

                        masBLOCK2023(201, 29) = ""

                        masBLOCK2023(201, 30) = ""
                        masBLOCK2023(201, 31) = ""

                    Else
                        ' With Vopr1 = "1", grid column 5 selects how properties 24 and 18 are
                        ' sized. "1" uses a fixed 3.5, while "2" and "3" read sizes from column 8
                        ' and divide them by 1000; any size under 1 becomes 0.0001.
                        If Vopr1 = "1" Then

                            If My.Forms.Первоначальная_База.DataGridView3.Item(5, N).Value = "1" Then
                                DynBlockProperties(24).value = 0.0001
                                DynBlockProperties(18).value = 3.5
                                IZMERvdlinuOPOP = 3.5
                            End If
                            If My.Forms.Первоначальная_База.DataGridView3.Item(5, N).Value = "2" Then

                                DynBlockProperties(24).value = 0.0001


                                Dim RazmeriPed As String() = My.Forms.Первоначальная_База.DataGridView3.Item(8, N).Value.ToString.Split("^")


                                IZMERvdlinuOPOP = RazmeriPed(0) / 1000
                                If IZMERvdlinuOPOP < 1 Then

                                    IZMERvdlinuOPOP = 0.0001
                                    DynBlockProperties(18).value = IZMERvdlinuOPOP


                                Else

                                    DynBlockProperties(18).value = IZMERvdlinuOPOP

                                End If
                            End If

                            If My.Forms.Первоначальная_База.DataGridView3.Item(5, N).Value = "3" Then

                                Dim RazmeriPed As String() = My.Forms.Первоначальная_База.DataGridView3.Item(8, N).Value.ToString.Split("^")

                                Dim Iz1 As Double = 0
                                Dim Iz2 As Double = 0

                                ' In mode "3", the first "^" field of column 8 may hold "a*b"; a
                                ' single value serves both sizes. Example: "1500*800" gives Iz1
                                ' 1.5, which sets property 24, and Iz2 0.8, which is under 1, so
                                ' property 18 and IZMERvdlinuOPOP become 0.0001.
                                Dim RazmeriPed1 As String() = RazmeriPed(0).Split("*")

                                If RazmeriPed1.Length = 1 Then
                                    Iz1 = RazmeriPed1(0) / 1000
                                    Iz2 = RazmeriPed1(0) / 1000
                                Else
                                    Iz1 = RazmeriPed1(0) / 1000
                                    Iz2 = RazmeriPed1(1) / 1000
                                End If


                                If Iz1 < 1 Then

                                    DynBlockProperties(24).value = 0.0001

                                Else

                                    DynBlockProperties(24).value = Iz1

                                End If

                                If Iz2 < 1 Then

                                    IZMERvdlinuOPOP = 0.0001
                                    DynBlockProperties(18).value = 0.0001

                                Else

                                    IZMERvdlinuOPOP = Iz2
                                    DynBlockProperties(18).value = Iz2
                                End If

                            End If
                        End If

                        Dim TypTrass As String = ""
                        Dim NomerTrassNom As String = ""

                        Dim ShirKro As Double = 1
                        Dim DliKro As Double = 1
                        Dim Err As Double = 0.0001

                        ' ComboBox2 chooses the footprint. Indexes 0 (rectangle) and 1 (circle)
                        ' both take one size from TextBox12, also kept in RAZM, while index 2 lets
                        ' VIDOPORI2023 fill type, name and sizes from grid column 19. A
                        ' non-numeric TextBox12 throws after the type names are set, leaving both
                        ' sizes at 1.
                        Try
                            If ComboBox2.SelectedIndex = 0 Then
                                TypTrass = "Прямоугольник"
                                NomerTrassNom = "Прямоугольник"

                                ShirKro = TextBox12.Text
                                DliKro = TextBox12.Text
                                RAZM = TextBox12.Text
                            End If
                            If ComboBox2.SelectedIndex = 1 Then
                                TypTrass = "Круг"
                                NomerTrassNom = "Круг"

                                ShirKro = TextBox12.Text
                                DliKro = TextBox12.Text
                                RAZM = TextBox12.Text
                            End If

                            If ComboBox2.SelectedIndex = 2 Then
                                VIDOPORI2023(My.Forms.Первоначальная_База.DataGridView3.Item(19, N).Value, TypTrass, NomerTrassNom, ShirKro, DliKro)
                            End If

                        Catch ex As Exception

                        End Try

                        Try
                            DynBlockProperties(12).value = TypTrass
                            DynBlockProperties(17).value = NomerTrassNom
                            ' Sizes are scaled by MASHTAB and halved into the shape's properties,
                            ' and a scaled size of exactly 1 is skipped. Example: size 2 with
                            ' MASHTAB 1 sets the rectangle properties 6, 13 and 20 to 1.
                            If ShirKro * MASHTAB <> 1 Then
                                If TypTrass = "Прямоугольник" Then
                                    DynBlockProperties(6).value = ShirKro * MASHTAB / 2
                                End If
                                If TypTrass = "Круг" Then
                                    DynBlockProperties(8).value = ShirKro * MASHTAB / 2
                                End If
                                If TypTrass = "Треугольник" Then
                                    DynBlockProperties(DISTANCE).value = ShirKro * MASHTAB / 2
                                End If
                            End If

                            If DliKro * MASHTAB <> 1 Then
                                If NomerTrassNom = "Прямоугольник" Then
                                    DynBlockProperties(13).value = DliKro * MASHTAB / 2
                                    DynBlockProperties(20).value = DliKro * MASHTAB / 2
                                End If
                                If NomerTrassNom = "Круг" Then
                                    DynBlockProperties(15).value = DliKro * MASHTAB / 2

                                    DynBlockProperties(22).value = DliKro * MASHTAB / 2

                                End If
                            End If

                        Catch ex As Exception

                        End Try

                        ' Property 41 and entry 31 both get the 0.0001 held in Err.
                        DynBlockProperties(41).value = Err

                        masBLOCK2023(201, 27) = TypTrass
                        masBLOCK2023(201, 28) = NomerTrassNom

                        masBLOCK2023(201, 29) = ShirKro
                        masBLOCK2023(201, 30) = DliKro
                        masBLOCK2023(201, 31) = Err
                    End If


                    ' Entries 32–40 close the record. Entries 35 and 36 both copy settings field
                    ' 9, 37 keeps Magis, 38 the size from the column 5 handling (0 when none was
                    ' set), and 40 the per-wire specification string.
                    masBLOCK2023(201, 32) = "Ответвление от существующей"
                    masBLOCK2023(201, 33) = "0"
                    masBLOCK2023(201, 34) = "0"
                    masBLOCK2023(201, 35) = Stroka(9)
                    masBLOCK2023(201, 36) = Stroka(9)
                    masBLOCK2023(201, 37) = Magis
                    masBLOCK2023(201, 38) = IZMERvdlinuOPOP
                    masBLOCK2023(201, 39) = 0
                    masBLOCK2023(201, 40) = vhodY1OP_Formyla
                    Exit For
                End If
            Next




            ' UGOL and the block go to FunLvinoska2023. Row 201 is complete before SOHRAN2023
            ' receives OB and 201, so all the filling above must stay ahead of these calls.
            UGOL = Ы

            FunLvinoska2023(Attributes, DynBlockProperties, OB, 0, "")
            SOHRAN2023(OB, 201)

            OB.Update()
            ' TN = T2 and starBlock = OB are what the drawing routine below receives as its start
            ' point and block.
            TN = T2
            starBlock = OB
            RIS = 1
            ' With BLOCK2023 = 0, the drawing routine depends on progIDstr, and other program IDs
            ' draw nothing. NanoCAD also receives the command "*Отмена*" followed by Enter
            ' (Chr(13)), with errors ignored. Otherwise the attribute layer is unlocked again and
            ' RISOVANIE2023 runs regardless of program.
            If BLOCK2023 = 0 Then

                If progIDstr = "AutoCAD.Application" Then
                    RISOVANIE(Activdoc, TN, UGOL, shlz, starBlock)
                End If
                If progIDstr = "NanoCAD.Application" Then
                    RISOVANIEN(Activdoc, TN, UGOL, shlz, starBlock)
                    Try
                        Activdoc.SendCommand("*Отмена*" & Chr(13))
                    Catch ex As Exception

                    End Try

                End If

                If progIDstr = "BricscadApp.AcadApplication" Then
                    RISOVANIEB(Activdoc, TN, UGOL, shlz, starBlock)
                End If

            Else
                Try
                    Activdoc.Layers.item("Блок_атрибут").Lock = False
                Catch ex As Exception

                End Try
                RISOVANIE2023(Activdoc, TN, UGOL, shlz, starBlock)

            End If

            OKOF = 0

            Try


                ' The menu form is hidden, shown, given its first grid cell, moved to the cursor
                ' and only then made visible, so it first appears at the new spot.
                My.Forms.Меню.Visible = False
                My.Forms.Меню.Show()

                My.Forms.Меню.DataGridView1.CurrentCell = My.Forms.Меню.DataGridView1(0, 0)
                Dim acadScreenPoint1 As Point = System.Windows.Forms.Cursor.Position
                Dim ScrX As Integer = acadScreenPoint1.X
                Dim ScrY As Integer = System.Windows.Forms.Cursor.Position.Y
                Dim P_X As Integer = AcadApp.Width + AcadApp.WindowLeft
                Dim P_Y As Integer = AcadApp.Height + AcadApp.WindowTop

                ' Clamping keeps the menu's right and bottom edges inside the CAD window. Example:
                ' window left 0, width 1920, menu 300 wide and cursor X 1800 give X 1620.
                If ScrX > P_X - My.Forms.Меню.Width Then ScrX = P_X - My.Forms.Меню.Width
                If ScrY > P_Y - My.Forms.Меню.Height Then ScrY = P_Y - My.Forms.Меню.Height

                My.Forms.Меню.Location = New Point(ScrX, ScrY)
                My.Forms.Меню.Visible = True
            Catch ex As Exception

            End Try


        Catch ex As Exception
            ' Any error reaching this handler sets ko = 1, even after the new block was already
            ' inserted.
            ko = 1
        End Try
    End Sub


End Class
