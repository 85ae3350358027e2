' Routines of the main window that its pieces and the other forms call and that no piece held:
' written from their callers. Where the same routine stands in another form, it is called there.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Общие"
    ''' <summary>
    ''' Shows or hides a tab page; a hidden page stays in its field and can be inserted again. A
    ''' page put back where the selected one stood is shown (Mono leaves it undrawn).
    ''' </summary>
    Sub TabShow(TabControlName As TabControl, TabPageName As Control, ShowHide_True_False As Boolean, Optional Index As Integer = 0)
        If ShowHide_True_False Then
            If Not TabControlName.Contains(TabPageName) Then TabControlName.TabPages.Insert(Index, TabPageName)
            If TabControlName.SelectedTab Is TabPageName Then TabPageName.Show()
        ElseIf TabControlName.Contains(TabPageName) Then
            TabControlName.TabPages.Remove(TabPageName)
        End If
    End Sub

    ''' <summary>The status window shown while a long command runs; blocks until it closes.</summary>
    Private Sub StartForm()
        Try
            Dim sf As New fStatus
            sf.ShowDialog()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Runs Form5 (the progress window) on the calling thread; the caller waits for F2.</summary>
    Sub Task_A()
        Try
            F2 = Form5
            System.Windows.Forms.Application.Run(F2)
        Catch
        Finally
            F2.Dispose()
        End Try
    End Sub

    ''' <summary>Digits only, with one comma as the decimal separator (the rule of Охранная_зона).</summary>
    Public Sub CSIFRA(ByRef TEXTBOXX)
        Охранная_зона.CSIFRA(TEXTBOXX)
    End Sub

    Public Sub SPECotv(ByRef specif As Object, ByVal prov As String, ByVal otvet As String)
        Корректировка_новая.SPECotv(specif, prov, otvet)
    End Sub

    ''' <summary>Stores row Z of masBLOCK2023 in the block's extension dictionary.</summary>
    Public Sub SOHRAN2023(ByRef Block As Object, ByVal Z As Integer)
        Dim k = Корректировка_новая
        For i As Integer = 0 To 50
            k.masBLOCK2023(Z, i) = masBLOCK2023(Z, i)
        Next
        k.SOHRAN2023(Block, Z)
    End Sub

    ''' <summary>Reads the block's stored properties back into row Z of masBLOCK2023.</summary>
    Public Sub InfoBLOCK2023(ByRef Block As Object, ByVal Z As Integer)
        Dim k = Корректировка_новая
        k.InfoBLOCK2023(Block, Z)
        For i As Integer = 0 To 50
            masBLOCK2023(Z, i) = k.masBLOCK2023(Z, i)
        Next
    End Sub

    ''' <summary>
    ''' Writes an object as the XML that InfoBLOCK2023 reads: an Instance root with its plain
    ''' values as attributes, and one Property element a parameter under Dimensions.
    ''' </summary>
    Public Function GetXmlStringToObject(ByVal instance As Object) As String
        Dim root As New XElement("Instance")
        Dim dims As New XElement("Dimensions")
        For Each p In instance.GetType().GetProperties()
            Dim v = p.GetValue(instance, Nothing)
            If p.Name = "Parametres" Then
                For Each par In CType(v, IEnumerable)
                    Dim el As New XElement("Property")
                    For Each pp In par.GetType().GetProperties()
                        el.SetAttributeValue(pp.Name, If(pp.GetValue(par, Nothing), "").ToString)
                    Next
                    dims.Add(el)
                Next
            ElseIf TypeOf v Is Array Then
                root.Add(New XElement(p.Name))
            Else
                root.SetAttributeValue(p.Name, If(v, "").ToString)
            End If
        Next
        root.Add(dims)
        Return root.ToString
    End Function
#End Region

#Region "Подключение к CAD"
    ''' <summary>Attaches to the running CAD and its active drawing; ITOG = 1 when either is missing.</summary>
    Sub FunCAD(ByRef ITOG As Int32, ByRef AcadApp As Object, ByRef Activdoc As Object)
        FunCADminus(ITOG, AcadApp)
        If ITOG = 1 Then Exit Sub
        Try
            Activdoc = AcadApp.ActiveDocument
        Catch ex As Exception
            MsgBox("Нет открытого файла!!!", vbCritical + vbSystemModal, "Ошибка")
            ITOG = 1
        End Try
    End Sub

    ''' <summary>
    ''' Reads the drawing scale and coefficient stored in the drawing, or stores the current ones
    ''' when the drawing has none yet.
    ''' </summary>
    Sub FunMASHTAB(ByVal Activdoc As Object)
        MASHMOZHNO = 1
        Try
            Dim MASHT As String = ""
            Activdoc.SummaryInfo.GetCustomByKey("Масштаб_ЛЭП_ПРО", MASHT)
            ComboBox14.Text = MASHT
        Catch ep As Exception
            Try
                Activdoc.SummaryInfo.AddCustomInfo("Масштаб_ЛЭП_ПРО", ComboBox14.Text)
            Catch ex As Exception
            End Try
        End Try
        MASHTAB = MASHTABpoSpisku(MASHTAB)
        Try
            Dim KOEF As String = ""
            Activdoc.SummaryInfo.GetCustomByKey("Коэффициент_ЛЭП_ПРО", KOEF)
            TextBox16.Text = KOEF.Replace(".", ",")
        Catch ep As Exception
            Try
                Activdoc.SummaryInfo.AddCustomInfo("Коэффициент_ЛЭП_ПРО", TextBox16.Text.Replace(",", "."))
            Catch ex As Exception
            End Try
        End Try
        MASHMOZHNO = 0
    End Sub

    ''' <summary>The scale of the chosen ComboBox14 item; with none chosen the old one stays.</summary>
    Private Function MASHTABpoSpisku(ByVal staryi As Double) As Double
        Dim znach() As Double = {10, 5, 2, 1, 0.5, 0.2}
        If ComboBox14.SelectedIndex >= 0 And ComboBox14.SelectedIndex < znach.Length Then Return znach(ComboBox14.SelectedIndex)
        Return staryi
    End Function

    Private Sub ComboBox14_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox14.SelectedIndexChanged
        MASHTAB = MASHTABpoSpisku(MASHTAB)
        If MASHMOZHNO = 1 Then Exit Sub
        Try
            Activdoc.SummaryInfo.AddCustomInfo("Масштаб_ЛЭП_ПРО", ComboBox14.Text)
        Catch ex As Exception
            Try
                Activdoc.SummaryInfo.SetCustomByKey("Масштаб_ЛЭП_ПРО", ComboBox14.Text)
            Catch ex1 As Exception
            End Try
        End Try
    End Sub
#End Region

#Region "Рисование ВЛ"
    ''' <summary>
    ''' Draws the line span by span from T2 until the point prompt is cancelled, then puts the end
    ''' pole at the last point. T2, Gold and starBlock come back as the last point, angle and block.
    ''' A pole with no type given takes the project's pole for its turn (KLASSOPORI), the end pole
    ''' MassivOpor row 3, and the specification of its catalogue row (POSTRPOLY), as a line laid along
    ''' a polyline or a foreign route does. A pole continued from takes the first span, with its wire
    ''' labels and span leader, as a pole drawn takes its own.
    ''' </summary>
    Public Sub RISOVANIE2023(ByVal Activdoc As Object, ByRef T2() As Double, ByRef Gold As Object, ByRef opora As String, ByRef starBlock As Object)
        Dim kolOPORI As Integer = 0
        Dim poly As Integer = POSTRPOLY
        Dim prodol As Boolean = UGOL <> 1000
        Dim svoya As Boolean = SvoyaOpora(T2, starBlock)
        Konc = 0
        ' No span of an earlier run lets RISOVANIEpol2023 copy this run's first pole from starBlock,
        ' as Освещение and Чужая_трасса start their runs.
        param199 = 0 : param299 = 0 : opora99 = ""
        Do
            Dim T1() As Double
            Try
                T1 = CType(Activdoc.Utility.GetPoint(T2, "Укажите следующую точку ВЛ!"), Double())
                T1(2) = 0
            Catch ex As Exception
                Exit Do
            End Try
            If svoya Then
                KONEC(T1, T2, starBlock.GetDynamicBlockProperties)
                VINOSKA2023(T1, T2, starBlock.GetDynamicBlockProperties)
                Gold = Activdoc.Utility.AngleFromXAxis(T2, T1)
                POVOROTPROV(CDbl(Gold), starBlock.GetAttributes)
                T2 = T1 : svoya = False : kolOPORI += 1
                Continue Do
            End If
            If (kolOPORI > 0 OrElse prodol) AndAlso opora = "" Then opora = MassivOpor(KLASSOPORI(Gold, Math.Atan2(T1(1) - T2(1), T1(0) - T2(0))), 0)
            If kolOPORI > 0 OrElse prodol Then POSTRPOLY = 1
            RISOVANIEpol2023(Activdoc, T2, Gold, opora, starBlock, T1, Nothing, kolOPORI)
            POSTRPOLY = poly
            kolOPORI += 1
        Loop
        If kolOPORI > 0 Then
            Konc = 1
            If opora = "" Then opora = MassivOpor(3, 0)
            Dim Tk() As Double = {T2(0), T2(1), T2(2)}
            POSTRPOLY = 1
            RISOVANIEpol2023(Activdoc, T2, Gold, opora, starBlock, Tk, Nothing, kolOPORI)
            POSTRPOLY = poly
            Konc = 0
        End If
    End Sub

    ''' <summary>
    ''' Row of MassivOpor for a pole where a span of direction ugol1 turns to ugol (radians): column
    ''' 5 is each row's largest turn in degrees; 0 up to row 0's, 1 up to row 1's (unless "" or
    ''' "-1"), else 2.
    ''' </summary>
    Public Function KLASSOPORI(ByVal ugol1 As Double, ByVal ugol As Double) As Integer
        Dim povorot As Double = Math.Abs(ugol - ugol1) / Math.PI * 180 Mod 360
        If povorot > 180 Then povorot = 360 - povorot
        If povorot <= Val(Replace(MassivOpor(0, 5), ",", ".")) Then Return 0
        If MassivOpor(1, 5) <> "" AndAlso MassivOpor(1, 5) <> "-1" AndAlso povorot <= Val(Replace(MassivOpor(1, 5), ",", ".")) Then Return 1
        Return 2
    End Function

    ''' <summary>
    ''' Draws the line with the older pole block (Блок_Опора_Нилед) span by span from T2 until the
    ''' point prompt is cancelled, then the end pole at the last point, as RISOVANIE2023 does: the
    ''' first and last pole take MassivOpor row 3, the others the row their turn asks for
    ''' (KLASSOPORI), unless opora names the type. Each pole holds what the older pole's readers read
    ''' (MAGOTVETV writes the same places): attribute 0 the wires, 1 "{\L number}\P type", 2 the
    ''' project, 4 the line, 6 the line kind, 7 the posts, 9, 13, 16, 17 the pole book's columns 9,
    ''' 13, 19, 20, 18 the rope, 19 the status; property 0 the span, 1 its direction, 23 the pole's kind.
    ''' </summary>
    Public Sub RISOVANIE(ByVal Activdoc As Object, ByRef T2() As Double, ByRef Gold As Object, ByRef opora As String, ByRef starBlock As Object)
        Dim kolOPORI As Integer = 0
        Dim prodol As Boolean = UGOL <> 1000
        Dim svoya As Boolean = SvoyaOpora(T2, starBlock)
        Dim tip As String = opora
        If НомОпоры.Text = "" Then НомОпоры.Text = "1"
        Do
            Dim T1() As Double
            Try
                T1 = CType(Activdoc.Utility.GetPoint(T2, "Укажите следующую точку ВЛ!"), Double())
                T1(2) = 0
            Catch ex As Exception
                Exit Do
            End Try
            Dim uA As Double = Math.Atan2(T1(1) - T2(1), T1(0) - T2(0))
            If uA < 0 Then uA += 2 * Math.PI
            If svoya Then
                Dim din = starBlock.GetDynamicBlockProperties
                din(0).value = Math.Sqrt((T1(0) - T2(0)) ^ 2 + (T1(1) - T2(1)) ^ 2)
                din(1).value = uA
                VINOSKA(T1, T2, din)
                svoya = False
            Else
                OPORANILED(Activdoc, T2, T1, If(kolOPORI = 0 And Not prodol, 3, KLASSOPORI(Gold, uA)), tip, starBlock)
            End If
            Gold = uA
            UGOL = uA
            T2 = New Double() {T1(0), T1(1), 0}
            kolOPORI += 1
        Loop
        If kolOPORI > 0 Then OPORANILED(Activdoc, T2, T2, 3, tip, starBlock)
    End Sub

    ''' <summary>
    ''' True when the line goes on from the pole it was continued from (PRODOL, PRODOL2023 hand its
    ''' own point): that pole takes the first span, and no second pole is put on it.
    ''' </summary>
    Private Function SvoyaOpora(ByVal T2() As Double, ByVal starBlock As Object) As Boolean
        If UGOL = 1000 OrElse starBlock Is Nothing Then Return False
        Try
            Return Math.Abs(starBlock.InsertionPoint(0) - T2(0)) < 0.0001 AndAlso Math.Abs(starBlock.InsertionPoint(1) - T2(1)) < 0.0001
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>One older pole at T2 for the span to T1 (none when T1 is T2), pole book row r.</summary>
    Private Sub OPORANILED(ByVal Activdoc As Object, ByVal T2() As Double, ByVal T1() As Double, ByVal r As Integer, ByVal tip As String, ByRef starBlock As Object)
        Dim blok As Object
        Try
            blok = Activdoc.ModelSpace.InsertBlock(T2, "Блок_Опора_Нилед", 1, 1, 1, 0)
        Catch ex As Exception
            InsertBlock1()
            blok = Activdoc.ModelSpace.InsertBlock(T2, "Блок_Опора_Нилед", 1, 1, 1, 0)
        End Try
        For s As Integer = 0 To 200
            If tip <> "" AndAlso MassivOpor(s, 0) = tip Then r = s : Exit For
        Next
        Dim atr = blok.GetAttributes
        Dim din = blok.GetDynamicBlockProperties
        Try
            Activdoc.Layers.Add(TextBox1.Text)
            blok.Layer = TextBox1.Text
        Catch ex As Exception
        End Try
        Try
            VINOSKAOB(DataGridView2, atr, ComboBox1)
            atr(1).TextString = "{\L" & ПрефОоры.Text & НомОпоры.Text & "}\P" & MassivOpor(r, 0)
            atr(4).TextString = TextBox1.Text
            atr(6).TextString = If(OTVETVLEN = 1, "Ответвительная линия", "Магистральная линия")
            atr(7).TextString = MassivOpor(r, 6)
            atr(9).TextString = If(MassivOpor(r, 9) = "", "0", MassivOpor(r, 9))
            atr(13).TextString = MassivOpor(r, 13)
            atr(16).TextString = MassivOpor(r, 19)
            atr(17).TextString = MassivOpor(r, 20)
            atr(19).TextString = CStr(ComboBox20.SelectedIndex)
            ' The rope (ComboBox19), as MAGOTVETV writes it: once where the pole's circuit holds "+1", twice where "+2".
            If ComboBox19.Text <> "" And InStr(MassivOpor(r, 2), "+1") > 0 Then atr(18).TextString = ComboBox19.Text
            If ComboBox19.Text <> "" And InStr(MassivOpor(r, 2), "+2") > 0 Then atr(18).TextString = ComboBox19.Text & ";" & ComboBox19.Text
            atr(1).Height = CDbl(RAZopora)
            ' Its links (XData "KVL_proekt"), as SUCHOTVETV starts them: ABOTVETV adds a branch to item 3.
            blok.SetXData(New Short() {1001, 1000, 1000, 1000, 1000, 1000}, New Object() {"KVL_proekt", "0", "0", "0", "", "0"})
            ' The wire and span labels take the wire label height, as MAGOTVETV and "Оформить трассу" set them.
            atr(0).Height = CDbl(RAZprovod) : atr(5).Height = CDbl(RAZprovod)
        Catch ex As Exception
        End Try
        Try
            din(0).value = Math.Sqrt((T1(0) - T2(0)) ^ 2 + (T1(1) - T2(1)) ^ 2)
            Dim u As Double = Math.Atan2(T1(1) - T2(1), T1(0) - T2(0))
            din(1).value = If(T1(0) = T2(0) And T1(1) = T2(1), UGOL, If(u < 0, u + 2 * Math.PI, u))
            ' The cross-arm's direction, as the protection zone reads it: the span's at the first pole,
            ' across the bisector of the spans in and out at the others.
            din(17).value = If(UGOL = 1000, din(1).value, (Math.Atan2(Math.Sin(UGOL) + Math.Sin(din(1).value), Math.Cos(UGOL) + Math.Cos(din(1).value)) + 2.5 * Math.PI) Mod (2 * Math.PI))
            din(23).value = If(T1(0) = T2(0) And T1(1) = T2(1), "2. Только опора", "1. Основной")
            ' The pole's outline from the pole book (ComboBox2 "по книге опор"), scaled, as MAGOTVETV draws it.
            If ComboBox2.SelectedIndex = 2 Then VIDOPORI(MassivOpor(r, 12), din)
            For Each p As Integer In {31, 33, 35, 44, 46, 48}
                If din(p).value > 0.01 Then din(p).value = din(p).value * MASHTAB
            Next
            VINOSKA(T1, T2, din)
        Catch ex As Exception
        End Try
        starBlock = blok
        Try
            НомОпоры.Text = CStr(CInt(НомОпоры.Text) + 1)
        Catch ex As Exception
        End Try
    End Sub

    ' The older pole blocks are drawn by the same routine on every CAD program.
    Public Sub RISOVANIEN(ByVal Activdoc As Object, ByRef T2() As Double, ByRef Gold As Object, ByRef opora As String, ByRef starBlock As Object)
        RISOVANIE(Activdoc, T2, Gold, opora, starBlock)
    End Sub

    Public Sub RISOVANIEB(ByVal Activdoc As Object, ByRef T2() As Double, ByRef Gold As Object, ByRef opora As String, ByRef starBlock As Object)
        RISOVANIE(Activdoc, T2, Gold, opora, starBlock)
    End Sub

    Public Sub RISOVANIEZ(ByVal Activdoc As Object, ByRef T2() As Double, ByRef Gold As Object, ByRef opora As String, ByRef starBlock As Object)
        RISOVANIE(Activdoc, T2, Gold, opora, starBlock)
    End Sub

    ''' <summary>
    ''' One older pole at T2 for the span from T2 to T1 (a line laid out from a list of points), as
    ''' RISOVANIE puts it: the first (UGOL 1000) and the last (VIDOP2 5, no span) take MassivOpor
    ''' row 3, the others the row their turn asks for, unless opora names the type; T2 moves on to T1.
    ''' </summary>
    Public Sub RISOVANIE10(ByVal Activdoc As Object, ByRef T2() As Double, ByRef Gold As Object, ByRef opora As String,
                           ByRef starBlock As Object, ByRef T1() As Double, ByRef OPORI As Object, ByRef kolOPORI As Integer)
        If НомОпоры.Text = "" Then НомОпоры.Text = "1"
        Dim uA As Double = Math.Atan2(T1(1) - T2(1), T1(0) - T2(0))
        If uA < 0 Then uA += 2 * Math.PI
        OPORANILED(Activdoc, T2, If(VIDOP2 = 5, T2, T1), If(UGOL = 1000 Or VIDOP2 = 5, 3, KLASSOPORI(Gold, uA)), opora, starBlock)
        Gold = uA
        UGOL = uA
        T2 = New Double() {T1(0), T1(1), 0}
    End Sub

    Public Sub RISOVANIE10N(ByVal Activdoc As Object, ByRef T2() As Double, ByRef Gold As Object, ByRef opora As String,
                            ByRef starBlock As Object, ByRef T1() As Double, ByRef OPORI As Object, ByRef kolOPORI As Integer)
        RISOVANIE10(Activdoc, T2, Gold, opora, starBlock, T1, OPORI, kolOPORI)
    End Sub

    Public Sub RISOVANIE10B(ByVal Activdoc As Object, ByRef T2() As Double, ByRef Gold As Object, ByRef opora As String,
                            ByRef starBlock As Object, ByRef T1() As Double, ByRef OPORI As Object, ByRef kolOPORI As Integer)
        RISOVANIE10(Activdoc, T2, Gold, opora, starBlock, T1, OPORI, kolOPORI)
    End Sub

    ''' <summary>
    ''' A stretch of the polyline from T2 to the point: the pole at T2, as a line from a list of points
    ''' puts it: on an older line (BLOCK2023 0) the older pole (RISOVANIE10), else the 2023 pole
    ''' (RISOVANIEpol2023) of the row its turn asks for, the last vertex (VIDOP2 5) the end pole. T2
    ''' moves to the point.
    ''' </summary>
    Public Sub RISOVANIE1(ByVal Activdoc As Object, ByRef T2() As Double, ByRef Gold As Object, ByRef opora As String,
                          ByRef starBlock As Object, ByRef Point() As Double, ByRef MassivStar1 As Object(,), ByRef star As Integer)
        Dim liniya = RISOVANIE1B(Activdoc, T2, Gold, opora, starBlock, Point)
        If liniya Is Nothing Then Exit Sub
        Try
            MassivStar1(star, 0) = liniya.Handle
            MassivStar1(star, 1) = liniya.StartPoint
            MassivStar1(star, 2) = liniya.EndPoint
            star += 1
        Catch ex As Exception
        End Try
    End Sub

    Public Sub RISOVANIE1N(ByVal Activdoc As Object, ByRef T2() As Double, ByRef Gold As Object, ByRef opora As String,
                           ByRef starBlock As Object, ByRef Point() As Double, ByRef MassivStar1 As Object(,), ByRef star As Integer)
        RISOVANIE1(Activdoc, T2, Gold, opora, starBlock, Point, MassivStar1, star)
    End Sub

    Public Function RISOVANIE1B(ByVal Activdoc As Object, ByRef T2() As Double, ByRef Gold As Object, ByRef opora As String,
                                ByRef starBlock As Object, ByRef Point() As Double) As Object
        If BLOCK2023 = 0 Then
            RISOVANIE10(Activdoc, T2, Gold, opora, starBlock, Point, Nothing, 0)
            Return Nothing
        End If
        Dim tip As String = opora, poly As Integer = POSTRPOLY
        If UGOL <> 1000 Then
            If tip = "" Then tip = MassivOpor(If(VIDOP2 = 5, 3, KLASSOPORI(Gold, Math.Atan2(Point(1) - T2(1), Point(0) - T2(0)))), 0)
            POSTRPOLY = 1
        End If
        If VIDOP2 = 5 Then Konc = 1
        RISOVANIEpol2023(Activdoc, T2, Gold, tip, starBlock, If(VIDOP2 = 5, New Double() {T2(0), T2(1), 0}, Point), Nothing, 0)
        POSTRPOLY = poly
        Konc = 0
        Return Nothing
    End Function
#End Region

#Region "Вид опоры"
    ''' <summary>
    ''' Reads a pole-book shape code (catalogue column 19): a number 0, 1 or 2 for a rectangle, a
    ''' circle or a triangle, optionally followed by "^" or "*" and the two sizes in metres; sizes
    ''' not given keep their values.
    ''' </summary>
    Private Sub RazborVida(ByVal kod As Object, ByRef vid As String, ByRef razm1 As Double, ByRef razm2 As Double)
        Dim chasti() As String = CStr(kod).Split(New Char() {"^"c, "*"c, ";"c})
        vid = {"Прямоугольник", "Круг", "Треугольник"}(CInt(chasti(0)))
        If chasti.Length > 1 AndAlso chasti(1) <> "" Then razm1 = CDbl(chasti(1).Replace(".", ","))
        razm2 = If(chasti.Length > 2 AndAlso chasti(2) <> "", CDbl(chasti(2).Replace(".", ",")), razm1)
    End Sub

    ''' <summary>Sets the pole outline of an older block: 31/33/35 for a rectangle, 44/46/48 for a circle.</summary>
    Public Sub VIDOPORI(ByVal kod As Object, ByRef Props As Object)
        Try
            Dim vid As String = "", r1 As Double = 1, r2 As Double = 1
            RazborVida(kod, vid, r1, r2)
            Dim pr = If(vid = "Круг", New Integer() {44, 46, 48}, New Integer() {31, 33, 35})
            Dim nol = If(vid = "Круг", New Integer() {31, 33, 35}, New Integer() {44, 46, 48})
            For i As Integer = 0 To 2
                Props(pr(i)).value = r1 / 2
                Props(nol(i)).value = 0.0001
            Next
        Catch ex As Exception
        End Try
    End Sub

    Public Sub VIDOPORI2023(ByVal kod As Object, ByRef TipOcnServ2023 As String, ByRef TipOcnVer2023 As String, ByRef Hso As Double, ByRef Hso1 As Double)
        Try
            Dim vid As String = ""
            RazborVida(kod, vid, Hso, Hso1)
            TipOcnServ2023 = vid
            TipOcnVer2023 = vid
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Провода"
    ''' <summary>
    ''' Loads the poles of the project in ComboBox1 whose circuit count (catalogue column 3, before a
    ''' "+") equals the number of wires in the ";"-separated list: their marks into МаркаОпоры and
    ''' their data into MassivOpor, rows 0 to 3 by purpose (ОП, ОУП, ОУА, ОА), other purposes from row
    ''' 4 on, by the columns the saved-line loading uses. marka returns the marks joined by ";".
    ''' </summary>
    Public Sub OSNOPORI(ByRef spisok As String, ByRef marka As String)
        ZagruzkaOpor(spisok, marka, False)
    End Sub

    ''' <summary>The same, keeping only poles made for the line's wires: each starts with a wire type that the pole's
    ''' geometry (catalogue column 17, "type*H*S*…^type*H*S…") names.</summary>
    Public Sub OSNOPORIProvod(ByRef spisok As String, ByRef marka As String)
        ZagruzkaOpor(spisok, marka, True)
    End Sub

    Private Sub ZagruzkaOpor(ByVal spisok As String, ByRef marka As String, ByVal poProvodu As Boolean)
        marka = ""
        Dim provoda() As String = spisok.Split(";"c)
        МаркаОпоры.Items.Clear()
        For r As Integer = 0 To 200
            For c As Integer = 0 To 27
                MassivOpor(r, c) = ""
            Next
        Next
        Dim N As Integer = 4
        With Первоначальная_База.DataGridView3
            For ss As Integer = 0 To .Rows.Count - 1
                Try
                    If CStr(.Item(11, ss).Value) <> ComboBox1.Text Then Continue For
                    If CStr(.Item(3, ss).Value).Split("+"c)(0) <> CStr(provoda.Length) Then Continue For
                    Dim tipy = CStr(If(.Item(17, ss).Value, "")).Split("^"c).SelectMany(Function(s) s.Split("*"c).Where(Function(t, k) k Mod 3 = 0 AndAlso t <> ""))
                    If poProvodu AndAlso tipy.Any() AndAlso Not provoda.All(Function(p) tipy.Any(Function(t) p.StartsWith(t))) Then Continue For
                    Dim sss As Integer = Array.IndexOf({"ОП", "ОУП", "ОУА", "ОА"}, CStr(.Item(14, ss).Value))
                    If sss < 0 Then sss = N : N += 1
                    МаркаОпоры.Items.Add(.Item(1, ss).Value)
                    marka &= If(marka = "", "", ";") & CStr(.Item(1, ss).Value)
                    For Each pair In {({0, 1}), ({1, 2}), ({2, 3}), ({3, 5}), ({4, 8}), ({5, 9}), ({7, 15}), ({11, 18}), ({12, 19}), ({18, 11})}
                        MassivOpor(sss, pair(0)) = CStr(If(.Item(pair(1), ss).Value, ""))
                    Next
                    MassivOpor(sss, 8) = CStr(If(.Item(16, ss).Value, "")) & CStr(If(.Item(24, ss).Value, ""))
                    MassivOpor(sss, 14) = "0"
                    Dim normy() As String = CStr(If(.Item(12, ss).Value, "")).Split("^"c)
                    Dim marki() As String = CStr(If(.Item(4, ss).Value, "")).Split("^"c)
                    Dim kolich() As String = CStr(If(.Item(5, ss).Value, "")).Split("^"c)
                    MassivOpor(sss, 6) = marki(0) & "*" & kolich(0) & "*" & "шт." & "*" & normy(0)
                    MassivOpor(sss, 17) = MassivOpor(sss, 6)
                    MassivOpor(sss, 24) = MassivOpor(sss, 6)
                    MassivOpor(sss, 25) = MassivOpor(sss, 6)
                    MassivOpor(sss, 26) = MassivOpor(sss, 6)
                    Dim tip As String = CStr(If(.Item(2, ss).Value, "")).ToLower
                    MassivOpor(sss, 22) = If(tip.Contains("концев"), "2", If(tip.Contains("анкер"), "1", "0"))
                    If CStr(If(.Item(23, ss).Value, "")) <> "" Then MassivOpor(sss, 22) = CStr(.Item(23, ss).Value)
                    If CStr(If(.Item(22, ss).Value, "")) <> "" Then MassivOpor(sss, 27) = CStr(.Item(22, ss).Value)
                Catch ex As Exception
                End Try
            Next
        End With
        ' When no pole takes the ОУП row, it takes the turn limit of the ОП row, as on loading a project.
        If MassivOpor(1, 0) = "" Then MassivOpor(1, 5) = MassivOpor(0, 5)
    End Sub

    ''' <summary>The wire label of a leader: the grid's wires joined by "+" into attribute 0.</summary>
    Public Sub VINOSKAOB(ByVal grid As DataGridView, ByRef varAttributes As Object, ByVal combo As Object)
        Try
            Dim tekst As String = ""
            For r As Integer = 0 To grid.RowCount - 1
                If grid.Item(0, r).Value <> "" Then tekst &= If(tekst = "", "", "+") & grid.Item(0, r).Value
            Next
            varAttributes(0).TextString = tekst
            varAttributes(2).TextString = combo.Text
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The wire label of a pole (attribute 0) from its wires as OBRVIN lists them for the pole's
    ''' project (imya, attribute 2): the wires alone, as VINOSKAOB writes them when the pole is drawn.
    ''' </summary>
    Public Sub VINOSKAOB1(ByVal pervyi As String, ByRef itog As String, ByVal imya As String)
        itog = pervyi
    End Sub

    ''' <summary>
    ''' Shows the wires of the chosen poles in the wire grid, one row a wire; a wire that differs
    ''' between the poles reads "*РАЗНЫЕ*".
    ''' </summary>
    Public Sub PROVOD(ByVal Markiprovodov As String, ByVal KolichestvoProvodov As Integer, ByVal ArrediteiProvodov() As String)
        Try
            DataGridView1.RowCount = Math.Max(KolichestvoProvodov, 1)
            For i As Integer = 0 To KolichestvoProvodov - 1
                Dim yacheika = TryCast(DataGridView1.Item(0, i), DataGridViewComboBoxCell)
                If yacheika IsNot Nothing AndAlso Not yacheika.Items.Contains(ArrediteiProvodov(i)) Then yacheika.Items.Add(ArrediteiProvodov(i))
                DataGridView1.Item(0, i).Value = ArrediteiProvodov(i)
            Next
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Выноски и знаки"
    ''' <summary>
    ''' Lays out a 2023 pole's number (attribute 6) and type (attribute 5) on one line: property 56
    ''' is twice the longer label's gap between insertion and alignment point, as the pole's first
    ''' placing (VSTAVKABLock2023) does. The texts stay.
    ''' </summary>
    Public Sub VINOSKAOP(ByRef varAttributes As Object, ByRef varProps As Object)
        Try
            Dim T001 As Double = Math.Abs(varAttributes(5).InsertionPoint(0) - varAttributes(5).TextAlignmentPoint(0))
            Dim T002 As Double = Math.Abs(varAttributes(6).InsertionPoint(0) - varAttributes(6).TextAlignmentPoint(0))
            varProps(56).value = CDbl(Format(Math.Max(T001, T002) * 2, "0.00"))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Puts the span leader of a 2023 block at the middle of the span from T2 to T1 (properties
    ''' 34/35) with its text 15 units aside (32/33), by the rule the block's first placing uses.
    ''' </summary>
    Public Sub VINOSKA2023(ByVal T1() As Double, ByVal T2() As Double, ByRef varProps As Object)
        Try
            varProps(34).value = (T1(0) - T2(0)) / 2
            varProps(35).value = (T1(1) - T2(1)) / 2
            varProps(32).value = (T1(0) - T2(0)) / 2 + 15
            Dim vverh As Boolean = If(T2(0) < T1(0), T2(1) > T1(1), T2(1) < T1(1))
            varProps(33).value = (T1(1) - T2(1)) / 2 + If(vverh, 15, -15)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Length caption of an older block: same leader rule as the 2023 block.</summary>
    Sub FunDLINA(ByRef vardynamicblockpropertiesBlPAM As Object, ByRef varAttributesBlPAM As Object)
        FunDLINA2023(vardynamicblockpropertiesBlPAM, varAttributesBlPAM)
    End Sub

    ''' <summary>
    ''' Draws the guy (оттяжка) of pole row vA: a line of 2 m at the drawing scale from T2 in the
    ''' direction ugolOtt, on the line's layer, when the pole book gives the pole a guy (MassivOpor
    ''' column 7, the catalogue's Оттяжка, not "0").
    ''' </summary>
    Public Sub OTTAYZHKA(ByVal T2() As Double, ByVal uA As Double, ByVal vA As Integer, ByVal Activdoc As Object, ByVal ugolOtt As Double)
        Try
            If Val(MassivOpor(vA, 7)) = 0 Then Exit Sub
            Dim konec() As Double = {T2(0) + 2 * MASHTAB * Math.Cos(ugolOtt), T2(1) + 2 * MASHTAB * Math.Sin(ugolOtt), 0}
            Dim ott = Activdoc.ModelSpace.AddLine(T2, konec)
            ott.Layer = TextBox1.Text
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Puts the sign blocks of pole row vA at T2: MassivOpor column 8, the catalogue's Дополнение,
    ''' names them, separated by ";".
    ''' </summary>
    Public Sub ZNACHKI(ByVal vA As Integer, ByVal T2() As Double, ByVal Activdoc As Object)
        Try
            If MassivOpor(vA, 8) = "" Then Exit Sub
            For Each imya In MassivOpor(vA, 8).Split(";"c)
                If imya <> "" Then
                    Try
                        Activdoc.ModelSpace.InsertBlock(T2, imya, MASHTAB, MASHTAB, MASHTAB, 0)
                    Catch ex As Exception
                    End Try
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Puts the caption leader of a branch block at the middle of its span after its length (dynamic
    ''' property 0) or direction (1, radians) changed: the leader start (34, 35) is the half-span
    ''' point, as the branch is first drawn (MAGOTVETV2023).
    ''' </summary>
    Public Sub SEREDINA(ByRef vardynamicblockpropertiesBlPAM As Object, ByRef varAttributesBlPAM As Object, ByRef Block As Object)
        Try
            vardynamicblockpropertiesBlPAM(34).value = vardynamicblockpropertiesBlPAM(0).value / 2 * Math.Cos(vardynamicblockpropertiesBlPAM(1).value)
            vardynamicblockpropertiesBlPAM(35).value = vardynamicblockpropertiesBlPAM(0).value / 2 * Math.Sin(vardynamicblockpropertiesBlPAM(1).value)
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Выбор"
    ''' <summary>
    ''' Chooses the line by name: its saved parameters are loaded into the window as the line name
    ''' box's menu loads them; its layer goes to TextBox6 and its name to ComboBox6.
    ''' </summary>
    Public Sub LINVIBOR(ByVal imya As String)
        ContextMenuStrip100_Click(ContextMenuStrip100, New ToolStripItemClickedEventArgs(New ToolStripMenuItem(imya)))
        Try
            TextBox6.Text = imya
            If ComboBox6.Items.Contains(imya) Then ComboBox6.Text = imya
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Compares the shown pole with its block: when the block's number, mark or project was changed
    ''' in the drawing, TextBox2, ComboBox4 and ComboBox3 show the drawing's values, read as Timer1
    ''' reads them. koff = 1 (the tick keeps it until its end) stops TextBox2 writing them back.
    ''' </summary>
    Sub PROVIZM()
        Try
            Dim atr = Activdoc.HandleToObject(Obhandle).GetAttributes
            Dim adr As String = atr(1).TextString
            Do While adr.Contains("\W")
                Dim a As Integer = adr.IndexOf("\W")
                Dim b As Integer = If(adr.IndexOf(";", a) >= 0, adr.IndexOf(";", a), adr.IndexOf("}", a))
                If b < 0 Then Exit Do
                adr = adr.Remove(a, b - a + 1)
            Loop
            Dim nomer As String = adr.Substring(0, adr.IndexOf("\P")).Replace("{\L", "").Replace("}", "").Replace("%%U", "")
            If PEREKL = 0 Then nomer = nomer.Replace("Отв. №", "")
            Dim marka As String = atr(1).TextString.Remove(0, atr(1).TextString.IndexOf("\P") + 2)
            If TextBox2.Text <> nomer Or ComboBox4.Text <> marka Or ComboBox3.Text <> atr(2).TextString Then
                koff = 1
                ComboBox3.Text = atr(2).TextString
                ComboBox4.Text = marka
                TextBox2.Text = nomer
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>The template folder chosen in the settings, else the program's Файлы folder.</summary>
    Public Sub VIBORshablon(ByRef put As String, ByVal imya As String)
        put = Первоначальная.SHABLON
        If put = "0" OrElse Not IO.Directory.Exists(put) Then put = Application.StartupPath & "\Файлы\"
        If Not put.EndsWith("\") Then put &= "\"
    End Sub

    Public Sub VIBORshablonDOC(ByRef put As String, ByVal imya As String)
        VIBORshablon(put, imya)
    End Sub

    ''' <summary>
    ''' Fills the title-block fields of a Word or Excel document: every "{ключ}" of the project's
    ''' stamp data (Form2.DataGridView of the stamp, kept in My.Settings) is replaced by its value.
    ''' </summary>
    Public Sub SHTAMPZapoln(ByRef Doc As Object, ByVal vid As Integer)
        Try
            Dim polya() As String = My.Settings.Общиенастройки.Split("^"c)
            For i As Integer = 0 To polya.Length - 1
                Try
                    If vid = 1 Then
                        Doc.Content.Find.Execute("{" & i & "}", , , , , , , , , polya(i), 2)
                    Else
                        Doc.Range.Find.Execute("{" & i & "}", , , , , , , , , polya(i), 2)
                    End If
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Shows the catalogue card of a wire in Информация1.</summary>
    Public Sub INFOKATALOGPR(ByVal ima As String, ByVal dop As String, ByVal vid As Integer, ByVal proekt As String, ByVal grid As DataGridView)
        Try
            Информация1.ComboBox2.Text = ima
            Информация1.Show(Me)
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
