' Builds a single-phase subscriber branch from a main-line pole block picked in the drawing. The
' pole's XML record is read from its extension dictionary into row 200 of masBLOCK2023 and checked
' against the catalog grids of Первоначальная_База. The user then picks an end point, which may be
' pulled back to the allowed span length. A new branch block is inserted at the pole, its handle
' is appended to the pole's record, and the Ответвление dialog runs before row 201 is filled with
' the branch's data, labels and specification entries. The user can loop back to draw more
' numbered branches from the same pole, and the attribute layer stays unlocked until the routine
' ends.
Imports System
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.Management
Imports System.Threading
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Block is the main-line pole block chosen by the caller. T1 is set from its insertion point
    ''' and T2 from the user's pick.
    ''' </summary>
    Public Sub ABOTVETV2023(ByRef Block As Object, ByRef ko As Integer, ByVal T1() As Double, ByVal T2() As Double)

        Try
            ' The layer is unlocked so attributes on it can be edited. A missing layer is ignored,
            ' and the code after label ofw locks it again.
            Activdoc.Layers.item("Блок_атрибут").Lock = False
        Catch ex As Exception

        End Try

        Try
            'если попадем на блок
            Dim varBinaryData As Object = Nothing
            Dim binaryDatas As Object = Nothing
            ' The pole's data is XML text held in the first value of an XRecord stored under
            ' MyPropertyKey in the block's extension dictionary. A block without that record
            ' throws here and the routine goes straight to ofw.
            Dim ss = Block.GetExtensionDictionary
            Dim ss2 As Object = ss.GetObject(MyPropertyKey)
            ss2.GetXRecordData(varBinaryData, binaryDatas)
            Dim binaryData As Object()
            binaryData = TryCast(binaryDatas, Object())
            Dim firstElement As Object = binaryData(0)

            Dim xmlDocument As XDocument = XDocument.Parse(firstElement)

            Dim Instance As XElement = xmlDocument.Element("Instance")
            Dim Dimensions = Instance.Elements("Dimensions")
            Dim Property1 As IEnumerable(Of XElement) = Dimensions.Elements("Property")
            ' Copies the Value attribute of the first 51 Property elements under
            ' Instance/Dimensions into row 200. A record with fewer properties throws and ends the
            ' routine.
            For i = 0 To 50
                masBLOCK2023(200, i) = Property1.ElementAt(i).Attribute("Value").Value
            Next
            ' A branch may only start from a main-line pole, so a block whose column 6 marks it as
            ' a branch line is rejected.
            If masBLOCK2023(200, 6) = "Ответвительная линия" Then
                MsgBox("Выберите опору магистральной линии!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo ofw
            End If
            ' Column 5 holds the main line's ";"-separated line names, which are later indexed by
            ' Linia.
            Magis = masBLOCK2023(200, 5)


            Dim MARK As String = ""
            Dim VES As String = ""

            Try
                ' The first catalog row whose columns 11 and 1 match the pole's columns 3 and 2
                ' wins. If no row matches, MARK stays empty and SpecDopol keeps its earlier value.
                For I As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                    If Первоначальная_База.DataGridView3.Item(11, I).Value = masBLOCK2023(200, 3) Then
                        If Первоначальная_База.DataGridView3.Item(1, I).Value = masBLOCK2023(200, 2) Then

                            ' If the catalog mark in column 12 has no "^", or nothing follows it,
                            ' the branch is refused.
                            Dim adp() As String = Первоначальная_База.DataGridView3.Item(12, I).Value.ToString.Split("^")
                            ' For example, "A^" splits into {"A", ""} and is refused, while "A^B"
                            ' passes.
                            If adp.Length < 2 OrElse (adp(1) = "" Or adp(1) = Nothing) Then
                                MsgBox("Нельзя построить ответвление для данной марки опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo ofw
                            End If

                            ' SpecDopol joins catalog columns 16 and 24. It is later split on "^"
                            ' and "*" to find the extra specification item chosen in the dialog.
                            SpecDopol = Первоначальная_База.DataGridView3.Item(16, I).Value + Первоначальная_База.DataGridView3.Item(24, I).Value

                            MARK = Первоначальная_База.DataGridView3.Item(12, I).Value
                            VES = Первоначальная_База.DataGridView3.Item(19, I).Value
                            Exit For
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try
            'СПЕЦ ОПОРAаа
            Try

                Dim MasSpecOpori() As String

                Dim hk As String = masBLOCK2023(200, 7)
                ' Column 7 holds "mark*maker". An empty or "0" value leaves marcaOPOR and
                ' zavodOPOR unchanged, and a value without "*" sets the mark and then throws
                ' before the maker is set.
                If hk <> "" And hk <> "0" Then
                    MasSpecOpori = hk.Split("*")
                    marcaOPOR = MasSpecOpori(0)
                    zavodOPOR = MasSpecOpori(1)
                End If

            Catch ex As Exception

            End Try

            T1 = Block.InsertionPoint
1:
            ' Label 1 above is the re-entry point when the user asks for another branch, and T1
            ' and row 200 from the first pass are reused.
            FunActiv()
            T2 = Activdoc.Utility.GetPoint(T1, "Укажите точку присоединения к абоненту!")
            If ComboBox7.SelectedIndex <> 0 Then
                Try
                    'проверяем подсоединение к концевой опоре
                    If ComboBox7.SelectedIndex <> 0 Then
                        ' When ComboBox7 is not at index 0, the picked point is pulled back along
                        ' the same direction so the span is no longer than DLINAPROLET(11) *
                        ' MASHTAB. The 0.0001 taken off here is added back in the divisor, so the
                        ' scaling uses the true distance. For example, with T1 = (0,0), T2 =
                        ' (30,40) and a limit of 40, the distance is 50 and T2 becomes (24,32).
                        Dim DL As Double = Math.Sqrt(Math.Abs(T1(0) - T2(0)) * Math.Abs(T1(0) - T2(0)) + Math.Abs(T1(1) - T2(1)) * Math.Abs(T1(1) - T2(1))) - 0.0001
                        If DLINAPROLET(11) * MASHTAB < DL Then
                            Dim DLNEW As Double = 0
                            If DLINAPROLET(11) * MASHTAB < DL Then
                                DLNEW = (DLINAPROLET(11) * MASHTAB)
                            Else
                                DLNEW = Math.Sqrt(Math.Abs(T1(0) - T2(0)) * Math.Abs(T1(0) - T2(0)) + Math.Abs(T1(1) - T2(1)) * Math.Abs(T1(1) - T2(1)))
                            End If
                            T2(0) = T1(0) + DLNEW * (T2(0) - T1(0)) / (DL + 0.0001)
                            T2(1) = T1(1) + DLNEW * (T2(1) - T1(1)) / (DL + 0.0001)
                        End If

                    End If
                Catch ex As Exception

                End Try
            End If

            ' The branch block is placed at the pole's insertion point with unit scale and no
            ' rotation. Its direction comes from the dynamic offsets set below.
            Dim newblc = Activdoc.ModelSpace.InsertBlock(T1, "Блок_ЛЭП_ПРО_Опора2023", 1, 1, 1, 0)

            Dim bk = newblc
            Dim BKatt = bk.GetAttributes
            Dim BKdin = bk.GetDynamicBlockProperties


            ' Dynamic property 5 holds the element type. It is switched to the leader variant
            ' later if the settings ask for it.
            BKdin(5).value = "4. Ответвление"


            ' Both points are flattened to Z = 0, so the angle and lengths below are measured in
            ' plan.
            T1(2) = 0
            T2(2) = 0

            Obhandle = bk.Handle

            Try

                If Property1.ElementAt(23).Attribute("Value").Value = "0" Or Property1.ElementAt(23).Attribute("Value").Value = "" Then

                    ' Property 23 of the pole keeps the handles of its branches as a "^"-separated
                    ' list. The first branch replaces an empty or "0" value and later ones are
                    ' appended, for example "h1" then "h1^h2".
                    Property1.ElementAt(23).Attribute("Value").Value = Obhandle

                Else

                    Property1.ElementAt(23).Attribute("Value").Value = Property1.ElementAt(23).Attribute("Value").Value + "^" + Obhandle

                End If

                ' Property1's elements belong to xmlDocument, so the edit above is already in the
                ' serialized text, which is written back to the same XRecord with type code 1.
                Dim newStrippedDocument As String = xmlDocument.ToString()
                Try
                    ss2.SetXRecordData(New Short() {1}, New Object() {newStrippedDocument})
                Catch ex As Exception

                End Try
            Catch ex As Exception

            End Try

            ' ANG is the branch direction in radians. Under NanoCAD it is taken from a temporary
            ' line's Angle instead, and that line is deleted at once.
            Dim ANG As Double = Activdoc.Utility.AngleFromXAxis(T1, T2)
            Try
                If progIDstr = "NanoCAD.Application" Then

                    Dim Lin = Activdoc.ModelSpace.AddLine(T1, T2)
                    ANG = Lin.Angle()
                    Lin.Delete()
                End If
            Catch ex As Exception

            End Try
            ' DLLL is the final span length after any clamping, and it gives the unit direction
            ' used for the subscriber label.
            Dim DLLL As Double = Math.Sqrt((T1(0) - T2(0)) * (T1(0) - T2(0)) + (T1(1) - T2(1)) * (T1(1) - T2(1)))

            ' Dynamic properties 61 and 62 receive the X and Y offsets of the end point from the
            ' pole. Both branches assign the same values.
            If T1(0) - T2(0) = 0 Then
                BKdin(62).value = T2(1) - T1(1)
                BKdin(61).value = T2(0) - T1(0)
            Else
                BKdin(61).value = T2(0) - T1(0)
                BKdin(62).value = T2(1) - T1(1)
            End If
            Try
                If ComboBox10.SelectedIndex > 0 Then
                    ' For angles in (π/2, 3π/2] the text would read upside down, so attribute 2 is
                    ' turned by a further -π. For example, ANG = π gives a rotation of 0.
                    If ANG > Math.PI / 2 And ANG <= 3 * Math.PI / 2 Then
                        BKatt(2).Rotation = ANG - Math.PI
                    End If
                End If
            Catch ex As Exception

            End Try
            bk.Layer = Block.Layer
            Try
                ' Column 13 of the pole stores the ComboBox20 index, and an empty value falls back
                ' to index 0.
                If masBLOCK2023(200, 13) = "" Then
                    ComboBox20.SelectedIndex = 0
                Else
                    ComboBox20.SelectedIndex = masBLOCK2023(200, 13)

                End If

                ' Unless CheckBox7 is checked, the block takes the RGB of Button11's fore color
                ' through a copy of its TrueColor, which is then assigned back.
                If CheckBox7.Checked <> True Then
                    Dim Color2 As Object
                    Color2 = bk.TrueColor
                    Color2.SetRGB(Button11.ForeColor.R, Button11.ForeColor.G, Button11.ForeColor.B)
                    bk.TrueColor = Color2

                End If
            Catch ex As Exception

            End Try

            Try
                VIDPROVO = masBLOCK2023(200, 9)
                ' A branch never keeps the high-voltage type; that value becomes low voltage. The
                ' result goes to dynamic property 51 and later to column 9 of row 201.
                If VIDPROVO = "Высокое напряжение" Then
                    VIDPROVO = "Низкое напряжение"
                End If
                BKdin(51).value = VIDPROVO
            Catch ex As Exception

            End Try


            ' Row 201 is the new branch's record, built column by column from row 200 and from
            ' values read after the dialog.
            masBLOCK2023(201, 0) = masBLOCK2023(200, 0)

            Try

                ' Fills the dialog's wire list from the DataGridView1 row whose column 1 matches
                ' the pole's column 3. An empty column 8 gives three default TELREVAN-4 sizes.
                ' Otherwise the text before "#" is split on "^", each token is matched against
                ' DataGridView5 columns 1, 2 and 7 joined by spaces, and columns 1 and 2 of the
                ' matching row are added. A token that matches no row adds nothing.
                For i As Integer = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1

                    If Первоначальная_База.DataGridView1.Item(1, i).Value = masBLOCK2023(200, 3) Then
                        If Первоначальная_База.DataGridView1.Item(8, i).Value = "" Then
                            Ответвление.ComboBox1.Items.Add("TELREVAN-4 2х16")
                            Ответвление.ComboBox1.Items.Add("TELREVAN-4 2х25")
                            Ответвление.ComboBox1.Items.Add("TELREVAN-4 2х35")
                        Else

                            Dim MasTokk = Первоначальная_База.DataGridView1.Item(8, i).Value.ToString.Split("#")
                            Dim MasTok = MasTokk(0).Split("^")

                            For ik As Integer = 0 To MasTok.Length - 1
                                For j As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1

                                    If Первоначальная_База.DataGridView5.Item(1, j).Value + " " + Первоначальная_База.DataGridView5.Item(2, j).Value + " " + Первоначальная_База.DataGridView5.Item(7, j).Value = MasTok(ik) Then
                                        Ответвление.ComboBox1.Items.Add(Первоначальная_База.DataGridView5.Item(1, j).Value + " " + Первоначальная_База.DataGridView5.Item(2, j).Value)
                                        Exit For
                                    End If
                                Next
                            Next
                        End If
                        Exit For
                    End If

                Next
                ' Branch numbers restart at 1 when the pole number (column 1 plus "-") differs
                ' from the previous call's Dopnom, so repeated branches on one pole keep counting
                ' up.
                If Dopnom <> masBLOCK2023(200, 1) + "-" Then
                    Nomotv = 1
                End If
                Dopnom = masBLOCK2023(200, 1) + "-"
                ' Vopros is set to 1 before the dialog opens. When it was 3, the previous extra
                ' specification choice is cleared first.
                If Vopros = 3 Then SpecDopolVIB = ""
                Vopros = 1
                Ответвление.ShowDialog(Me)
                Ответвление.Close()
            Catch ex As Exception

            End Try

            ' The block stays hidden while its attributes and dynamic properties are filled, and
            ' is shown again after SOHRAN2023.
            bk.Visible = False

            ' The branch number is the pole number plus a counter, so pole "12" with Nomotv 3
            ' gives "12-3".
            masBLOCK2023(201, 1) = Dopnom + CType(Nomotv, String)

            masBLOCK2023(201, 2) = masBLOCK2023(200, 2)
            masBLOCK2023(201, 3) = masBLOCK2023(200, 3)
            ' Marca, like P1, Faza, Linia and Cos1 below, is read after the Ответвление dialog has
            ' closed.
            masBLOCK2023(201, 4) = Marca
            masBLOCK2023(201, 5) = Marca
            masBLOCK2023(201, 6) = "Ответвительная линия"
            masBLOCK2023(201, 7) = ""
            masBLOCK2023(201, 8) = bk.Handle
            masBLOCK2023(201, 9) = VIDPROVO
            masBLOCK2023(201, DISTANCE) = masBLOCK2023(200, DISTANCE)
            masBLOCK2023(201, 11) = "Нет"
            masBLOCK2023(201, 12) = ""
            masBLOCK2023(201, 13) = masBLOCK2023(200, 13)

            Dim ELEMENTMASBLOCK = "4. Ответвление"
            ' nastrBLOCK2023 is a "^"-separated settings string. Item 14 gates the mark labels,
            ' and item 16 with item 18 picks attribute 7 (18 = "0") or attribute 2 (18 = "1").
            ' Item 17 is the label height, 15 the leader variant, 19 the subscriber number and 20
            ' its height. A string with fewer items throws inside the Try and skips the rest of
            ' the label setup.
            Dim nastrBLOCK2023M As String() = nastrBLOCK2023.Split("^")
            Try
                BKatt(7).TextString = Marca
                BKatt(2).TextString = Marca
                BKatt(3).TextString = Marca

                If nastrBLOCK2023M(14) = "1" Then

                    If nastrBLOCK2023M(16) = "1" And nastrBLOCK2023M(18) = "0" Then
                        BKatt(7).Height = CDbl(nastrBLOCK2023M(17))
                        Try
                            If nastrBLOCK2023M(14) = "1" And nastrBLOCK2023M(16) = "1" Then
                                ' The mark follows the span direction and is flipped by π for
                                ' leftward spans so it stays readable.
                                BKatt(7).Rotation = ANG
                                If ANG > Math.PI / 2 And ANG <= 3 * Math.PI / 2 Then
                                    BKatt(7).Rotation = BKatt(7).Rotation - Math.PI
                                End If
                            End If
                        Catch ex As Exception

                        End Try
                    End If

                    If nastrBLOCK2023M(16) = "1" And nastrBLOCK2023M(18) = "1" Then
                        BKatt(2).Height = CDbl(nastrBLOCK2023M(17))
                        Try
                            If nastrBLOCK2023M(14) = "1" And nastrBLOCK2023M(16) = "1" Then
                                ' This is the same placement as for attribute 7, applied to
                                ' attribute 2 when item 18 is "1".
                                BKatt(2).Rotation = ANG
                                If ANG > Math.PI / 2 And ANG <= 3 * Math.PI / 2 Then
                                    BKatt(2).Rotation = BKatt(2).Rotation - Math.PI
                                End If
                            End If
                        Catch ex As Exception

                        End Try
                    End If

                    If nastrBLOCK2023M(15) = "1" Then
                        BKdin(5).value = "11. Ответвление (выноска)"
                        ELEMENTMASBLOCK = "11. Ответвление (выноска)"
                        BKatt(3).Height = CDbl(nastrBLOCK2023M(17))
                        BKatt(4).Height = CDbl(nastrBLOCK2023M(17))
                        Try
                            ' g1 and g2 are the horizontal distances between each attribute's
                            ' insertion point and alignment point. Twice the larger goes to
                            ' dynamic property 36, so the wider of attributes 3 and 4 sets its
                            ' size.
                            Dim g1 = CType(Math.Abs(BKatt(3).InsertionPoint(0) - BKatt(3).TextAlignmentPoint(0)), Double)
                            Dim g2 = CType(Math.Abs(BKatt(4).InsertionPoint(0) - BKatt(4).TextAlignmentPoint(0)), Double)
                            If g1 > g2 Then
                                BKdin(36).value = g1 * 2
                            Else
                                BKdin(36).value = g2 * 2
                            End If


                        Catch ex As Exception

                        End Try

                        Try

                            ' Properties 34 and 35 are the span midpoint's offset from the pole.
                            ' Properties 32 and 33 are that midpoint shifted +10 in X and ±10 in
                            ' Y: +10 when the span runs right and down or left and up, otherwise
                            ' -10. For example, T1 = (0,0) and T2 = (24,32) give 34/35 = 12, 16
                            ' and 32/33 = 22, 6.
                            BKdin(34).value = (T2(0) - T1(0)) / 2
                            BKdin(35).value = (T2(1) - T1(1)) / 2

                            If T1(0) < T2(0) Then
                                If T1(1) > T2(1) Then
                                    BKdin(32).value = (T2(0) - T1(0)) / 2 + 10
                                    BKdin(33).value = (T2(1) - T1(1)) / 2 + 10
                                End If
                                If T1(1) <= T2(1) Then
                                    BKdin(32).value = (T2(0) - T1(0)) / 2 + 10
                                    BKdin(33).value = (T2(1) - T1(1)) / 2 - 10
                                End If
                            Else
                                If T1(1) < T2(1) Then
                                    BKdin(32).value = (T2(0) - T1(0)) / 2 + 10
                                    BKdin(33).value = (T2(1) - T1(1)) / 2 + 10
                                End If
                                If T1(1) >= T2(1) Then
                                    BKdin(32).value = (T2(0) - T1(0)) / 2 + 10
                                    BKdin(33).value = (T2(1) - T1(1)) / 2 - 10
                                End If
                            End If

                        Catch ex As Exception

                        End Try

                    End If
                End If

                If nastrBLOCK2023M(19) = "1" Then
                    BKatt(8).TextString = "аб.№" + CType(Nomotv, String)
                    BKatt(8).Height = CDbl(nastrBLOCK2023M(20))
                    Dim VLPR(2) As Double
                    ' The subscriber number is placed 5 units beyond the end point along the span.
                    ' With T1 = (0,0), T2 = (24,32) and DLLL = 40, VLPR = (27,36). Without item
                    ' 19, properties 65 and 66 sit at the end point itself.
                    VLPR(0) = T2(0) + 5 * (T2(0) - T1(0)) / DLLL
                    VLPR(1) = T2(1) + 5 * (T2(1) - T1(1)) / DLLL
                    BKdin(65).value = VLPR(0) - T1(0)
                    BKdin(66).value = VLPR(1) - T1(1)
                Else
                    BKdin(65).value = T2(0) - T1(0)
                    BKdin(66).value = T2(1) - T1(1)
                End If

            Catch ex As Exception

            End Try
            ' Column 14 joins P1, the 1-based phase number and Linia, so Faza = 0 gives "(1ф.№1)".
            masBLOCK2023(201, 14) = P1 + " (1ф.№" + CType(Faza + 1, String) + ");" + Linia 'пометка для выпадующей строки на первое место Linia
            masBLOCK2023(201, 15) = Cos1

            Try
                masBLOCK2023(201, 16) = ""

                ' Looks for the "^"-separated SpecDopol entry whose first "*" field, after
                ' dropping everything up to and including "]", equals SpecDopolVIB. The first
                ' match gets ";" plus Linia added to that field, is re-joined with "*", passed to
                ' SPECdop and stored in column 16. No match leaves column 16 empty.
                If SpecDopolVIB <> "" Then
                    Dim MasSpec16() As String
                    MasSpec16 = SpecDopol.Split("^")
                    For i As Integer = 0 To MasSpec16.Length - 1
                        Dim MasSPEC16_0() As String = MasSpec16(i).Split("*")
                        Dim NSPEC16_0 As String = ""

                        If MasSPEC16_0(0).Contains("]") Then
                            NSPEC16_0 = MasSPEC16_0(0).Remove(0, MasSPEC16_0(0).IndexOf("]") + 1)
                        Else
                            NSPEC16_0 = MasSPEC16_0(0)
                        End If


                        If NSPEC16_0 = SpecDopolVIB Then
                            MasSPEC16_0(0) = MasSPEC16_0(0) + ";" + Linia
                            Dim nnazv = ""
                            For j As Integer = 0 To MasSPEC16_0.Length - 1
                                If j = 0 Then
                                    nnazv = MasSPEC16_0(j)
                                Else
                                    nnazv = nnazv + "*" + MasSPEC16_0(j)
                                End If
                            Next
                            Dim tpo = ""
                            Dim fasa = ""
                            Dim Masfa() As String = Magis.Split(";")
                            ' Items whose name mentions a subscriber go to SPECdop with Marca and
                            ' an empty third value. Others use the main-line name at 1-based
                            ' position Linia in Magis, with one leading space removed, and Marca.
                            ' A Linia outside Magis throws and leaves column 16 empty.
                            If MasSPEC16_0(0).ToLower().Contains("абонент") Then
                                fasa = Marca
                                tpo = ""
                                SPECdop(nnazv, fasa, tpo)
                            Else
                                fasa = Masfa(CType(Linia, Integer) - 1)

                                If fasa.StartsWith(" ") Then
                                    fasa = fasa.Remove(0, 1)
                                End If
                                tpo = Marca
                                SPECdop(nnazv, fasa, tpo)
                            End If
                            masBLOCK2023(201, 16) = nnazv
                            Exit For

                        End If
                    Next
                End If

            Catch ex As Exception

            End Try

            masBLOCK2023(201, 17) = ""

            masBLOCK2023(201, 18) = ""
            masBLOCK2023(201, 19) = ""
            masBLOCK2023(201, 20) = ""
            ' Column 21 links the branch back to its pole through the pole's handle.
            masBLOCK2023(201, 21) = Block.Handle
            masBLOCK2023(201, 22) = ""
            masBLOCK2023(201, 23) = ""
            masBLOCK2023(201, 24) = ""
            masBLOCK2023(201, 25) = Nomotv
            masBLOCK2023(201, 26) = ELEMENTMASBLOCK

            masBLOCK2023(201, 27) = masBLOCK2023(200, 27)
            masBLOCK2023(201, 28) = masBLOCK2023(200, 28)
            masBLOCK2023(201, 29) = masBLOCK2023(200, 29)
            masBLOCK2023(201, 30) = masBLOCK2023(200, 30)
            masBLOCK2023(201, 31) = masBLOCK2023(200, 31)

            ' Columns 32 to 36 get the same fixed values for every subscriber branch, and 37 keeps
            ' the main line's name list.
            masBLOCK2023(201, 32) = "Абонентское ответвление"
            masBLOCK2023(201, 33) = "0"
            masBLOCK2023(201, 34) = "0"
            masBLOCK2023(201, 35) = "1"
            masBLOCK2023(201, 36) = "1"
            masBLOCK2023(201, 37) = Magis
            masBLOCK2023(201, 38) = masBLOCK2023(200, 38)
            masBLOCK2023(201, 39) = masBLOCK2023(200, 39)
            Try
                ' The part of MARK after its first "^" gets "1ф*", the phase text and Cos1
                ' prepended. It is then passed to SPECotv with the main-line name and Marca, and
                ' stored in column 40. When no catalog row matched, MARK is empty, index 1 throws
                ' and column 40 keeps its old value.
                Dim mas59str As String() = MARK.Split("^")

                Dim Nazv As String = ""
                Dim TPO As String = ""
                Dim masmark() As String = Magis.Split(";")
                Try
                    If masmark(CType(Linia, Integer) - 1).StartsWith(" ") Then
                        masmark(CType(Linia, Integer) - 1) = masmark(CType(Linia, Integer) - 1).Remove(0, 1)
                    End If
                    Nazv = masmark(CType(Linia, Integer) - 1)
                    TPO = Marca
                    mas59str(1) = "1ф" + "*" + P1 + " (1ф.№" + CType(Faza + 1, String) + ");" + Linia + "*" + Cos1 + "*" + mas59str(1)
                    SPECotv(mas59str(1), Nazv, TPO)

                Catch ex As Exception

                End Try

                masBLOCK2023(201, 40) = mas59str(1)

            Catch ex As Exception

            End Try

            ' FunLvinoska2023 and SOHRAN2023 run only after every column of row 201 and every
            ' attribute has been set, since row 201 is handed over by its index.
            FunLvinoska2023(BKatt, BKdin, bk, 0, Nomotv)

            SOHRAN2023(bk, 201)

            bk.Visible = True

            bk.Update()

            OKOF = 0

            Dim otv1 As MsgBoxResult
            Dim soob1 As String
            Dim div1 As MsgBoxStyle
            Dim Titul1 As String

            soob1 = "ПОСТРОИТЬ ещё одно ответвление???"
            Titul1 = "Сообщение"
            div1 = MsgBoxStyle.YesNoCancel
            otv1 = MsgBox(soob1, div1 + MsgBoxStyle.Question + TopMostMsg, Titul1)
            ' Nomotv advances whatever the answer, so a later call on the same pole continues the
            ' count. Yes jumps to label 1 and draws another branch from the same pole, appending
            ' one more handle to its property 23.
            Nomotv += 1
            If otv1 = vbYes Then
                GoTo 1
            End If

        Catch ex As Exception

        End Try
ofw:

        ' This point is reached on normal completion, after a refused pole or catalog mark, and
        ' after any exception above. Obhandle is cleared and the attribute layer is locked again.
        Obhandle = ""

        Try
            Activdoc.Layers.item("Блок_атрибут").Lock = True
        Catch ex As Exception

        End Try

    End Sub

End Class
