' Renumbers a selected line block, and the blocks linked to it in the drawing, whenever the number
' in TextBox2V changes. It acts only when koff is 0, the text is not empty and exactly one block
' is selected. Form1.koffBL chooses between two formats. With 5, labels are written straight into
' attribute 1 as MText and linked blocks are found through the "KVL_proekt" XData. With 50, the
' text is split into columns of the masBLOCK2023 table, and row 200 is a working row passed to
' InfoBLOCK2023 and SOHRAN2023 for each linked block. In both formats, blocks chained below the
' selected one get suffixes .1, .2, …, while branch blocks whose handles are listed in Spisotv get
' -1, -2, … with their own chains, and any handle whose pass throws is dropped from Spisotv.
Imports System.Text.RegularExpressions
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.Linq

Partial Public Class Корректировка_новая
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every edit, so each keystroke renumbers the whole chain and branch list again; every
    ''' failure inside is swallowed by the outer Try, so nothing reaches the user.
    ''' </summary>
    Private Sub TextBox2V_TextChanged(sender As Object, e As EventArgs) Handles TextBox2V.TextChanged
        If koff = 0 Then
            Try
                If TextBox2V.Text <> "" Then
                    ' With more than one block selected nothing is changed, not even the final
                    ' Update.
                    If Form1.kolBLOK = 1 Then

                        If Form1.koffBL = 5 Then 'ВЛИ
                            'ВЛИ
                            If Form1.varAttributesBlPAM(1).TextString.ToString.Contains("Отв. №") = True Then
                                ' {\L…} underlines the number in MText and \P starts a second line
                                ' holding ComboBox4V's text, e.g. "12" with "X" gives "{\LОтв.
                                ' №12}\PX"; the "Отв. №" prefix is kept only if the old label had
                                ' it.
                                Form1.varAttributesBlPAM(1).TextString = "{\LОтв. №" + TextBox2V.Text + "}\P" + ComboBox4V.Text
                            Else
                                'не содержит
                                Form1.varAttributesBlPAM(1).TextString = "{\L" + TextBox2V.Text + "}\P" + ComboBox4V.Text
                            End If
                            'проверка на ОЛ - чтоб реагировал только в проекте с жестко прописанными точками подключения
                            If ComboBox9V.Text = "Ответвительная линия" Then
                                ' Chain numbering is propagated only when the typed number
                                ' contains a dash.
                                If TextBox2V.Text.Contains("-") Then
                                    'провеверим ОЛ и ЛЭП отходяшую от нее
                                    Dim mas() As String
                                    ' Example: "12-3" splits into {"12","3"}, and only the last
                                    ' part is searched for a number.
                                    mas = TextBox2V.Text.Split("-")

                                    ' Stays "1" when the last part has no digits (e.g. "12-"),
                                    ' because StrArray32(0) then throws and the Catch leaves the
                                    ' default.
                                    Dim kolOLstr As String = "1"
                                    Try
                                        Dim stroka As String = mas(mas.Length - 1)
                                        ' Each match of this pattern is in practice a maximal run
                                        ' of decimal digits; the same pattern is reused throughout
                                        ' the handler.
                                        Dim pat3 As String = "[0-9]+(\[0-9]+)?"
                                        Dim matches33 As MatchCollection = Regex.Matches(stroka, pat3)
                                        Dim StrArray32() As String = matches33.Cast(Of Match).[Select](Function(a) a.Value).ToArray
                                        kolOLstr = StrArray32(0)
                                    Catch ex As Exception
                                    End Try
                                    ' Passes the selected block's attribute and property arrays
                                    ' with index 1 and the number taken from after the last dash.
                                    Form1.FunLvinoska(Form1.varAttributesBlPAM, Form1.vardynamicblockpropertiesBlPAM, Form1.BlockPAM, 1, kolOLstr)

                                    'ЛЭП
                                    Try
                                        ' k is the suffix for the next chained block and doubles
                                        ' as the loop flag, set to 0 when the chain ends.
                                        Dim k As Integer = 1
                                        Dim Block1 As Object = Form1.BlockPAM
                                        Do While (k <> 0)
                                            Dim xdataType As Object = Nothing
                                            Dim xdata As Object = Nothing
                                            ' Element 2 of the block's "KVL_proekt" XData holds
                                            ' the handle of the next block in the chain; "" or "0"
                                            ' marks the end.
                                            Block1.GetXData("KVL_proekt", xdataType, xdata)
                                            If xdata(2) <> "" And xdata(2) <> "0" Then
                                                Dim Block2 = Form1.Activdoc.HandleToObject(xdata(2))
                                                Block1 = Block2
                                                ' Despite the names, vardynamicblockproperties1V
                                                ' holds the attributes and varAttributes1V the
                                                ' dynamic properties, so the arguments reach
                                                ' FunLvinoska in the same order as for the selected
                                                ' block.
                                                Dim vardynamicblockproperties1V = Block1.GetAttributes
                                                Dim varAttributes1V = Block1.GetDynamicBlockProperties
                                                Dim stroka As String = vardynamicblockproperties1V(1).TextString
                                                ' Keeps whatever follows the first \P, so the
                                                ' block's own second line survives: "{\L12-3.1}\PX"
                                                ' leaves "X".
                                                Dim newKOLstr As String = stroka.Remove(0, stroka.IndexOf("\P") + 2)
                                                ' With text "12-3", the first chained block becomes
                                                ' "12-3.1", the next "12-3.2", and so on.
                                                vardynamicblockproperties1V(1).TextString = "{\L" + TextBox2V.Text + "." + CStr(k) + "}\P" + newKOLstr
                                                Form1.FunLvinoska(vardynamicblockproperties1V, varAttributes1V, Block1, 1, kolOLstr)
                                                k = k + 1
                                                Block1.Update()
                                            Else
                                                k = 0
                                            End If
                                        Loop
                                    Catch ex As Exception
                                    End Try
                                End If
                            End If
                            'nav+
                            Try
                                ' Spisotv is a "^"-separated list of branch block handles; "0" or
                                ' "" means there are none.
                                If Spisotv <> "0" And Spisotv <> "" Then
                                    Dim k As Integer = 0
                                    ' n is the next branch number and advances only for branches
                                    ' whose label carries "Отв. №".
                                    Dim n As Integer = 1
                                    Dim STRING_SPIS_OTV() As String = Spisotv.Split("^")
                                    Dim strINS As String = ""
                                    Dim stINSOTV As String = ""

                                    Try
                                        ' stINSOTV is the numeric part of the text: "Л5" gives
                                        ' "5"; "Л12-3" has two digit runs, so it takes everything
                                        ' from the first run on, "12-3"; with no digits
                                        ' StrArray12(0) throws and stINSOTV stays "".
                                        If TextBox2V.Text <> "" Then
                                            Dim st1 As String = TextBox2V.Text
                                            Dim pat32 As String = "[0-9]+(\[0-9]+)?"
                                            Dim matches12 As MatchCollection = Regex.Matches(st1, pat32)
                                            Dim StrArray12() As String = matches12.Cast(Of Match).[Select](Function(a) a.Value).ToArray
                                            If StrArray12.Length = 1 Then
                                                stINSOTV = StrArray12(0)
                                            Else
                                                stINSOTV = st1.Substring(st1.IndexOf(StrArray12(0)), st1.Length - st1.IndexOf(StrArray12(0)))
                                            End If
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    For i9 As Integer = 0 To STRING_SPIS_OTV.Length - 1
                                        Try
                                            Dim Block1 = Form1.Activdoc.HandleToObject(STRING_SPIS_OTV(i9))
                                            Dim varAttributes1 = Block1.GetAttributes
                                            Dim vardynamicblockproperties1 = Block1.GetDynamicBlockProperties
                                            ' Example with stINSOTV "12": the first such branch
                                            ' becomes "Отв. №12-1", the second "Отв. №12-2".
                                            If varAttributes1(1).TextString.ToString.Contains("Отв. №") = True Then
                                                varAttributes1(1).TextString = "{\LОтв. №" + stINSOTV + "-" + CStr(n) + "}\P" + ComboBox4V.Text
                                                n = n + 1

                                                ' n has already been advanced, so n - 1 is this
                                                ' branch's own number.
                                                Form1.FunLvinoska(varAttributes1, vardynamicblockproperties1, Block1, 1, n - 1)
                                                'ОЛ ответвительные провода линии АБОНЕНТЫ
                                                Try
                                                    Dim k55 As Integer = 1
                                                    Dim Block155 As Object = Block1
                                                    Do While (k55 <> 0)
                                                        Dim xdataType55 As Object = Nothing
                                                        Dim xdata55 As Object = Nothing
                                                        Block155.GetXData("KVL_proekt", xdataType55, xdata55)
                                                        ' Same XData chain walk as above, from the branch
                                                        ' block; the second branch's chain becomes "12-2.1",
                                                        ' "12-2.2".
                                                        If xdata55(2) <> "" And xdata55(2) <> "0" Then
                                                            Dim Block255 = Form1.Activdoc.HandleToObject(xdata55(2))
                                                            Block155 = Block255
                                                            ' These reassignments mean that after the walk
                                                            ' varAttributes1 refers to the last block reached,
                                                            ' which the line-type test below then reads.
                                                            varAttributes1 = Block155.GetAttributes
                                                            vardynamicblockproperties1 = Block155.GetDynamicBlockProperties
                                                            Dim stroka As String = varAttributes1(1).TextString
                                                            Dim newKOLstr As String = stroka.Remove(0, stroka.IndexOf("\P") + 2)
                                                            varAttributes1(1).TextString = "{\L" + stINSOTV + "-" + CStr(n - 1) + "." + CStr(k55) + "}\P" + newKOLstr
                                                            Form1.FunLvinoska(varAttributes1, vardynamicblockproperties1, Block155, 1, n - 1)
                                                            k55 = k55 + 1
                                                            Block155.Update()
                                                        Else
                                                            k55 = 0
                                                        End If
                                                    Loop
                                                Catch ex As Exception
                                                End Try
                                                'ОЛ ответвительные провода линии АБОНЕНТЫ

                                            End If

                                            ' The last digit run of stINSOTV gets "/0": stINSOTV
                                            ' "12-3" gives "{\L3/0}\PX". If stINSOTV is empty
                                            ' there are no matches, the index is -1, and the throw
                                            ' keeps this handle out of strINS.
                                            If varAttributes1(6).TextString = "Магистральная линия" Then
                                                'зона включения
                                                Dim ss As String = stINSOTV
                                                Dim pat31 As String = "[0-9]+(\[0-9]+)?"
                                                Dim matches11 As MatchCollection = Regex.Matches(ss, pat31)
                                                Dim StrArray11() As String = matches11.Cast(Of Match).[Select](Function(a) a.Value).ToArray
                                                varAttributes1(1).TextString = "{\L" + StrArray11(StrArray11.Length - 1) + "/0}\P" + ComboBox4V.Text
                                            End If

                                            ' strINS rebuilds the list in its original order, but
                                            ' only from handles whose pass ended without an
                                            ' exception, so handles that can't be resolved drop
                                            ' out.
                                            If strINS = "" Then
                                                strINS = STRING_SPIS_OTV(i9)
                                            Else
                                                strINS = strINS + "^" + STRING_SPIS_OTV(i9)
                                            End If
                                        Catch ex As Exception
                                        End Try
                                    Next
                                    ' XData is rewritten only when the list actually changed.
                                    If strINS <> Spisotv Then
                                        Spisotv = strINS
                                        Try
                                            ' Group code 1001 marks the registered application
                                            ' name and each 1000 a string value, giving six slots:
                                            ' the name and five strings.
                                            Dim masINDEX(5) As Short
                                            Dim masZNACH(5) As Object
                                            masINDEX(0) = 1001
                                            masINDEX(1) = 1000
                                            masINDEX(2) = 1000
                                            masINDEX(3) = 1000
                                            masINDEX(4) = 1000
                                            masINDEX(5) = 1000

                                            Dim xdataType2 As Object = Nothing
                                            Dim xdata2 As Object = Nothing
                                            Form1.BlockPAM.GetXData("KVL_proekt", xdataType2, xdata2)
                                            masZNACH(0) = "KVL_proekt"
                                            ' Slots 1 and 2, including the chain handle in slot 2,
                                            ' are copied unchanged from the current XData.
                                            masZNACH(1) = xdata2(1)
                                            masZNACH(2) = xdata2(2)
                                            ' An empty list is stored as "0", the value the check
                                            ' above treats as "no branches".
                                            If Spisotv = "" Then
                                                masZNACH(3) = "0"
                                            Else
                                                masZNACH(3) = Spisotv
                                            End If
                                            ' XData with fewer slots makes the index throw, and
                                            ' slots 4 and 5 then default to "" and "0".
                                            Try
                                                masZNACH(4) = xdata2(4)
                                                masZNACH(5) = xdata2(5)
                                            Catch ex As Exception
                                                masZNACH(4) = ""
                                                masZNACH(5) = "0"
                                            End Try
                                            ' Writes the six slots back onto the selected block
                                            ' and redraws it.
                                            Form1.BlockPAM.SetXData(masINDEX, masZNACH)
                                            Form1.BlockPAM.Update()
                                        Catch ex As Exception
                                        End Try
                                    End If

                                End If
                            Catch ex As Exception
                            End Try
                            'nav-
                        End If


                        ' Format 50 keeps each block's data in masBLOCK2023 row kolBLOK, with
                        ' column 0 the prefix and column 1 the number.
                        If Form1.koffBL = 50 Then 'ВЛИ
                            'ВЛИ
                            Dim stTEXT As String = TextBox2V.Text
                            Dim pat30 As String = "[0-9]+(\[0-9]+)?"
                            Dim matches10 As MatchCollection = Regex.Matches(stTEXT, pat30)
                            Dim StrArray10() As String = matches10.Cast(Of Match).[Select](Function(a) a.Value).ToArray

                            ' One digit run: "Л7а" gives prefix "Л" and number "7". No digits:
                            ' "ТП" gives prefix "ТП" and an empty number. Several runs: the last
                            ' one is the number, so "ВЛ12-3" gives prefix "ВЛ12-" and number "3".
                            If StrArray10.Length = 1 Then
                                masBLOCK2023(Form1.kolBLOK, 0) = stTEXT.Substring(0, stTEXT.LastIndexOf(StrArray10(0)))
                                masBLOCK2023(Form1.kolBLOK, 1) = StrArray10(0)
                            Else
                                If StrArray10.Length = 0 Then
                                    masBLOCK2023(Form1.kolBLOK, 1) = ""
                                    masBLOCK2023(Form1.kolBLOK, 0) = stTEXT
                                Else

                                    masBLOCK2023(Form1.kolBLOK, 1) = StrArray10(StrArray10.Length - 1)
                                    masBLOCK2023(Form1.kolBLOK, 0) = stTEXT.Substring(0, stTEXT.LastIndexOf(StrArray10(StrArray10.Length - 1)))
                                End If
                            End If
                            ' Column 43 gets what is left after removing prefix+number, i.e. any
                            ' tail after the last digit run: "Л7а" leaves "а".
                            masBLOCK2023(Form1.kolBLOK, 43) = TextBox2V.Text.Replace(masBLOCK2023(Form1.kolBLOK, 0) + masBLOCK2023(Form1.kolBLOK, 1), "")

                            ' The attribute layer is unlocked so the attributes can be edited; it
                            ' is locked again after the inner Try, so that happens even when an
                            ' edit fails.
                            Form1.Activdoc.Layers.item("Блок_атрибут").Lock = False
                            Try

                                ' Attributes 6 and 1 take the raw text before VINOSKAOP is called
                                ' on the selected block.
                                Form1.varAttributesBlPAM(6).TextString = TextBox2V.Text
                                Form1.varAttributesBlPAM(1).TextString = TextBox2V.Text

                                Form1.VINOSKAOP(Form1.varAttributesBlPAM, Form1.vardynamicblockpropertiesBlPAM)

                                'ВЛИ
                                If masBLOCK2023(Form1.kolBLOK, 32) = "Абонентское ответвление" Then

                                    ' As in format 5, the chain and subscriber number are handled
                                    ' only when the text has a dash; kolOLstr again comes from the
                                    ' last dash-separated part and defaults to "1".
                                    If TextBox2V.Text.Contains("-") Then
                                        'провеверим ОЛ и ЛЭП отходяшую от нее
                                        Dim mas() As String
                                        mas = TextBox2V.Text.Split("-")

                                        Dim kolOLstr As String = "1"
                                        Try
                                            Dim stroka As String = mas(mas.Length - 1)
                                            Dim pat3 As String = "[0-9]+(\[0-9]+)?"
                                            Dim matches33 As MatchCollection = Regex.Matches(stroka, pat3)
                                            Dim StrArray32() As String = matches33.Cast(Of Match).[Select](Function(a) a.Value).ToArray
                                            kolOLstr = StrArray32(0)
                                        Catch ex As Exception
                                        End Try
                                        ' Field 19 of the "^"-separated settings switches the
                                        ' "аб.№" label in attribute 8 on ("1") or off, and field
                                        ' 20 gives its text height.
                                        Dim str_ul_opora() As String = Form1.nastrBLOCK2023.Split("^")
                                        If str_ul_opora(19) = "1" Then
                                            Form1.varAttributesBlPAM(8).TextString = "аб.№" + kolOLstr
                                            Form1.varAttributesBlPAM(8).Height = CDbl(str_ul_opora(20))
                                        Else
                                            Form1.varAttributesBlPAM(8).TextString = ""
                                        End If

                                        Form1.FunLvinoska2023(Form1.varAttributesBlPAM, Form1.vardynamicblockpropertiesBlPAM, Form1.BlockPAM, 1, kolOLstr)
                                        'запись в поле атрибутов выделенного обьекта
                                        masBLOCK2023(Form1.kolBLOK, 25) = kolOLstr
                                        'ЛЭП
                                        Try
                                            Dim k As Integer = 1
                                            Dim Block1 As Object = Form1.BlockPAM
                                            ' Column 22 holds the handle of the next chained
                                            ' block; an empty handle ends the walk.
                                            Dim handlBLdost As String = masBLOCK2023(Form1.kolBLOK, 22)
                                            Do While (handlBLdost <> "")
                                                Dim Block2 = Form1.Activdoc.HandleToObject(handlBLdost)
                                                Block1 = Block2

                                                Try

                                                    ' Row 200 is a working row: it is passed to
                                                    ' InfoBLOCK2023 for each chained block, then columns
                                                    ' 0 and 1 are overwritten and it is passed to
                                                    ' SOHRAN2023.
                                                    InfoBLOCK2023(Block1, 200)

                                                Catch ex As Exception
                                                End Try

                                                Dim varAttributes1 = Block1.GetAttributes
                                                Dim vardynamicblockproperties1 = Block1.GetDynamicBlockProperties


                                                masBLOCK2023(200, 0) = masBLOCK2023(Form1.kolBLOK, 0)
                                                ' Example: prefix "ВЛ12-" and number "3" give the
                                                ' first chained block "3.1", shown as "ВЛ12-3.1".
                                                masBLOCK2023(200, 1) = masBLOCK2023(Form1.kolBLOK, 1) + "." + CStr(k)

                                                SOHRAN2023(Block1, 200)

                                                varAttributes1(6).TextString = masBLOCK2023(200, 0) + masBLOCK2023(200, 1)
                                                varAttributes1(1).TextString = masBLOCK2023(200, 0) + masBLOCK2023(200, 1)

                                                k = k + 1
                                                Form1.VINOSKAOP(varAttributes1, vardynamicblockproperties1)

                                                Form1.FunLvinoska2023(varAttributes1, vardynamicblockproperties1, Block1, 1, kolOLstr)

                                                ' The next handle is read from the working row after
                                                ' this block has been processed.
                                                handlBLdost = masBLOCK2023(200, 22)
                                                Block1.Update()

                                            Loop
                                        Catch ex As Exception
                                        End Try
                                    End If
                                End If


                                Try
                                    'nav+
                                    If Spisotv <> "0" And Spisotv <> "" Then
                                        Dim k As Integer = 0
                                        Dim n As Integer = 1
                                        Dim STRING_SPIS_OTV() As String = Spisotv.Split("^")
                                        Dim strINS As String = ""
                                        Dim stINSOTV As String = ""

                                        Try
                                            ' The number column here is a single digit run or
                                            ' empty, so stINSOTV is usually that run; when it is
                                            ' empty stINSOTV stays "".
                                            If masBLOCK2023(Form1.kolBLOK, 1) <> "" Then
                                                Dim st1 As String = masBLOCK2023(Form1.kolBLOK, 1)
                                                Dim pat32 As String = "[0-9]+(\[0-9]+)?"
                                                Dim matches12 As MatchCollection = Regex.Matches(st1, pat32)
                                                Dim StrArray12() As String = matches12.Cast(Of Match).[Select](Function(a) a.Value).ToArray
                                                If StrArray12.Length = 1 Then
                                                    stINSOTV = StrArray12(0)
                                                Else
                                                    stINSOTV = st1.Substring(st1.IndexOf(StrArray12(0)), st1.Length - st1.IndexOf(StrArray12(0)))
                                                End If
                                            End If
                                        Catch ex As Exception
                                        End Try
                                        For i9 As Integer = 0 To STRING_SPIS_OTV.Length - 1
                                            Try
                                                Dim Block1 = Form1.Activdoc.HandleToObject(STRING_SPIS_OTV(i9))
                                                Dim varAttributes1 = Block1.GetAttributes
                                                Dim vardynamicblockproperties1 = Block1.GetDynamicBlockProperties
                                                Try

                                                    InfoBLOCK2023(Block1, 200)
                                                Catch ex As Exception
                                                End Try
                                                'ВЛИ
                                                If masBLOCK2023(200, 32) = "Абонентское ответвление" Then

                                                    masBLOCK2023(200, 0) = masBLOCK2023(Form1.kolBLOK, 0)
                                                    ' Example with number "5": subscriber branches get
                                                    ' "5-1", "5-2", …, and column 25 holds each branch's
                                                    ' own n.
                                                    masBLOCK2023(200, 1) = stINSOTV + "-" + CStr(n)
                                                    masBLOCK2023(200, 25) = CStr(n)

                                                    Dim str_ul_opora() As String = Form1.nastrBLOCK2023.Split("^")
                                                    If str_ul_opora(19) = "1" Then
                                                        varAttributes1(8).TextString = "аб.№" + CStr(n)
                                                        varAttributes1(8).Height = CDbl(str_ul_opora(20))
                                                    Else
                                                        varAttributes1(8).TextString = ""
                                                    End If

                                                    ' FunLvinoska2023 gets n before the increment, while
                                                    ' the chain below uses n - 1 after it; both are this
                                                    ' branch's number.
                                                    Form1.FunLvinoska2023(varAttributes1, vardynamicblockproperties1, Block1, 1, n)
                                                    n = n + 1
                                                    Form1.VINOSKAOP(varAttributes1, vardynamicblockproperties1)

                                                    SOHRAN2023(Block1, 200)

                                                    'ОЛ ответвительные провода линии АБОНЕНТЫ
                                                    Try
                                                        Dim k55 As Integer = 1
                                                        Dim Block155 As Object = Block1
                                                        ' The branch's chain starts from column 22 of the
                                                        ' working row for that branch.
                                                        Dim handlBLdost As String = masBLOCK2023(200, 22)
                                                        Do While (handlBLdost <> "")
                                                            Dim Block255 = Form1.Activdoc.HandleToObject(handlBLdost)
                                                            Block155 = Block255

                                                            Try

                                                                InfoBLOCK2023(Block155, 200)
                                                            Catch ex As Exception
                                                            End Try

                                                            varAttributes1 = Block155.GetAttributes
                                                            vardynamicblockproperties1 = Block155.GetDynamicBlockProperties
                                                            masBLOCK2023(200, 0) = masBLOCK2023(Form1.kolBLOK, 0)
                                                            ' The second branch's chain blocks become "5-2.1",
                                                            ' "5-2.2", ….
                                                            masBLOCK2023(200, 1) = stINSOTV + "-" + CStr(n - 1) + "." + CStr(k55)

                                                            SOHRAN2023(Block155, 200)

                                                            varAttributes1(6).TextString = masBLOCK2023(200, 0) + masBLOCK2023(200, 1)
                                                            varAttributes1(1).TextString = masBLOCK2023(200, 0) + masBLOCK2023(200, 1)


                                                            k55 = k55 + 1
                                                            Form1.VINOSKAOP(varAttributes1, vardynamicblockproperties1)
                                                            Form1.FunLvinoska2023(varAttributes1, vardynamicblockproperties1, Block155, 1, n - 1)

                                                            handlBLdost = masBLOCK2023(200, 22)
                                                            Block155.Update()
                                                        Loop
                                                    Catch ex As Exception
                                                    End Try
                                                    'ОЛ ответвительные провода линии АБОНЕНТЫ

                                                End If

                                                ' When a subscriber chain ran, the working row now
                                                ' holds the last chained block, so this test reads
                                                ' that row rather than the branch's own.
                                                If masBLOCK2023(200, 32) = "Магистральное ответвление" Then
                                                    'зона включения
                                                    Dim ss As String = stINSOTV
                                                    Dim pat31 As String = "[0-9]+(\[0-9]+)?"
                                                    Dim matches11 As MatchCollection = Regex.Matches(ss, pat31)
                                                    Dim StrArray11() As String = matches11.Cast(Of Match).[Select](Function(a) a.Value).ToArray


                                                    masBLOCK2023(200, 0) = masBLOCK2023(Form1.kolBLOK, 0)
                                                    ' The last digit run of stINSOTV with "/0": stINSOTV
                                                    ' "5" gives "5/0", passed to SOHRAN2023 for the
                                                    ' branch block.
                                                    masBLOCK2023(200, 1) = StrArray11(StrArray11.Length - 1) + "/0"

                                                    SOHRAN2023(Block1, 200)
                                                End If

                                                ' As in format 5, only handles processed without an
                                                ' exception are kept in the rebuilt list.
                                                If strINS = "" Then
                                                    strINS = STRING_SPIS_OTV(i9)
                                                Else
                                                    strINS = strINS + "^" + STRING_SPIS_OTV(i9)
                                                End If
                                            Catch ex As Exception
                                            End Try
                                        Next
                                        ' A changed list is stored in Spisotv and in column 23 of
                                        ' the selected row; no XData is written directly here.
                                        If strINS <> Spisotv Then
                                            Spisotv = strINS
                                            masBLOCK2023(Form1.kolBLOK, 23) = Spisotv
                                        End If

                                    End If
                                Catch ex As Exception
                                End Try
                                'nav-
                            Catch ex As Exception
                            End Try
                            ' Relocks the layer, then passes the selected block's row to
                            ' SOHRAN2023 once all linked blocks are done.
                            Form1.Activdoc.Layers.item("Блок_атрибут").Lock = True
                            SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)
                        End If

                        ' Redraws the selected block for both formats.
                        Form1.BlockPAM.Update()
                    End If
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub
End Class
