' Builds one or more branch-line poles from a selected main-line pole block. For each branch it
' asks for an end point, optionally limits the span length and inserts a new pole block at the
' source pole. It links the two blocks through "KVL_proekt" extended data and fills attributes and
' dynamic properties from the source and from the grids on Первоначальная_База. The modal
' Ответвление dialog runs between setup and final labelling, and module-level fields such as
' Dopnom, Nomotv, Marca, Linia and SpecDopolVIB carry values across it and across repeated
' branches. Any failure in the main body is swallowed, and control falls through to label 1, which
' clears Obhandle.
Option Strict Off
Option Explicit On
Imports System.Data.SQLite
Imports System.Text.RegularExpressions
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Block must expose attributes and dynamic properties. T1 and T2 are passed ByVal, so the
    ''' points computed here never reach the caller, and each repeat through Label reuses the source
    ''' block and the lookups done before it.
    ''' </summary>
    Public Sub ABOTVETV(ByRef Block As Object, ByRef ko As Integer, ByVal T1() As Double, ByVal T2() As Double)
        Try
            Dim NewBlok As Object = Nothing
            Dim Attribs As Object = Block.GetAttributes
            Dim DynProps As Object = Block.GetDynamicBlockProperties
            ' Attribute 6 holds the line kind, and this method writes "Ответвительная линия" into
            ' every block it creates, so a branch pole cannot be the source of another branch.
            If Attribs(6).TextString = "Ответвительная линия" Then
                MsgBox("Выберите опору магистральной линии!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                ' Jumping to label 1 skips all creation but still clears Obhandle.
                GoTo 1
            End If
            'магистраль
            Try
                Magis = "" 'magis - то, что вставляется в поле МАГИСТРАЛЬ
                ' Magis is later split on ";" and indexed by Linia, so it is read as a
                ' semicolon-separated list of line names.
                OBRVIN(Attribs, Attribs(2).TextString, Magis)
            Catch ex As Exception
            End Try

            Dim marcamagic As String = "" 'Marca
            Dim zavodMagic As String = "" 'Zavod
            Try
                ' The text after the first "\P" paragraph break in attribute 1, together with
                ' attribute 2, must match columns 1 and 11 of DataGridView3.
                Dim VIBrbvsha As String = Attribs(1).TextString.ToString.Remove(0, Attribs(1).TextString.ToString.IndexOf("\P") + 2)
                Dim VIBrbvv As String = Attribs(2).TextString
                For I = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                    If Первоначальная_База.DataGridView3(11, I).Value = VIBrbvv Then
                        If Первоначальная_База.DataGridView3(1, I).Value = VIBrbvsha Then
                            Dim massik As String() = Первоначальная_База.DataGridView3(12, I).Value.ToString.Split("^")
                            ' Column 12 is a "^"-separated mark list, and without a non-empty
                            ' second element no branch mark exists, so the method aborts via label
                            ' 1; only the first matching row is used.
                            If massik.Length < 2 OrElse massik(1) = "" OrElse massik(1) = Nothing Then MsgBox("Нельзя построить ответвление для данной марки опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo 1
                            ' SpecDopol is scanned further down as "^"-separated entries of
                            ' "*"-separated fields.
                            SpecDopol = Первоначальная_База.DataGridView3(16, I).Value + Первоначальная_База.DataGridView3(24, I).Value
                            marcamagic = Первоначальная_База.DataGridView3(12, I).Value
                            zavodMagic = Первоначальная_База.DataGridView3(19, I).Value
                            Exit For
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try
            'магистраль
            Try
                Dim CurrentV As String = Attribs(7).TextString
                ' Attribute 7 is read as "mark*factory"; an empty or "0" value leaves marcaOPOR
                ' and zavodOPOR unchanged, and a value without "*" throws at massik(1) after
                ' marcaOPOR is already set.
                If CurrentV <> "" And CurrentV <> "0" Then
                    Dim massik As String() = CurrentV.Split("*")
                    marcaOPOR = massik(0)
                    zavodOPOR = massik(1)
                End If
            Catch ex As Exception
            End Try
            T1 = Block.InsertionPoint
' Target of the Yes answer at the end, so each pass asks for a new end point from the same source
' pole.
Label:
            FunActiv()
            T2 = Activdoc.Utility.GetPoint(T1, "Укажите точку присоединения к абоненту!")
            If ComboBox7.SelectedIndex <> 0 Then
                Try
                    If ComboBox7.SelectedIndex <> 0 Then
                        ' Planar distance minus 0.0001, so a span exactly at the limit is not
                        ' rescaled. Example: T1=(0,0), T2=(30,40) gives 49.9999, and with
                        ' DLINAPROLET(11)*mashtab=25, T2 becomes (25*30/50, 25*40/50)=(15,20),
                        ' same direction, length 25.
                        Dim Ttek As Double = Math.Sqrt(Math.Abs(T1(0) - (T2(0))) * Math.Abs(T1(0) - (T2(0))) + Math.Abs(T1(1) - (T2(1))) * Math.Abs(T1(1) - (T2(1)))) - 0.0001
                        If ((DLINAPROLET(11) * mashtab) < Ttek) Then
                            Dim tnorma As Double = 0
                            If ((DLINAPROLET(11) * mashtab) < Ttek) Then
                                tnorma = (DLINAPROLET(11) * mashtab)
                            Else
                                tnorma = Math.Sqrt(Math.Abs(T1(0) - (T2(0))) * Math.Abs(T1(0) - (T2(0))) + Math.Abs(T1(1) - (T2(1))) * Math.Abs(T1(1) - (T2(1))))
                            End If
                            ' Adding 0.0001 back restores the true distance as divisor, so both
                            ' components are scaled by tnorma/distance.
                            T2(0) = T1(0) + tnorma * (T2(0) - T1(0)) / (Ttek + 0.0001)
                            T2(1) = T1(1) + tnorma * (T2(1) - T1(1)) / (Ttek + 0.0001)

                        End If

                    End If
                Catch ex As Exception
                End Try
            End If

            ' The new block is inserted at the source pole with unit scale and zero rotation, and
            ' its length and direction are set later through dynamic properties 0 and 1.
            NewBlok = Activdoc.ModelSpace.InsertBlock(T1, "Блок_Опора_Нилед", 1, 1, 1, 0)
            Dim NewAttribs As Object = NewBlok.GetAttributes
            Dim NewDynProps As Object = NewBlok.GetDynamicBlockProperties
            ' Z is zeroed only after insertion, so the angle, the temporary line and M below are
            ' computed in the XY plane.
            T1(2) = 0
            T2(2) = 0
            Try
                ' Group code 1001 marks the application name and 1000 marks a string, so the new
                ' block stores the app name plus five strings, the first being the source block
                ' handle.
                Dim eed(5) As Short
                Dim edvalue(5) As Object
                eed(0) = 1001
                eed(1) = 1000
                eed(2) = 1000
                eed(3) = 1000
                eed(4) = 1000
                eed(5) = 1000
                edvalue(0) = "KVL_proekt"
                edvalue(1) = Block.Handle
                edvalue(2) = "0"
                edvalue(3) = "0"
                edvalue(4) = ""
                edvalue(5) = "0"
                NewBlok.SetXData(eed, edvalue)
                NewBlok.Update()
                Dim Otvet As Object = Nothing
                Dim vstutip As Object = Nothing
                ' Reads the source block's own KVL_proekt record so it can be rewritten with the
                ' new handle.
                Block.GetXData("KVL_proekt", vstutip, Otvet)

                edvalue(0) = "KVL_proekt"
                edvalue(1) = Otvet(1)
                edvalue(2) = Otvet(2)

                ' Slot 3 of the source record collects child handles joined by "^", where "0" or
                ' empty means no branch yet. Example: "H1" plus a new handle "H2" gives "H1^H2".
                If Otvet(3) = "0" Or Otvet(3) = "" Then
                    edvalue(3) = NewBlok.Handle
                Else
                    edvalue(3) = Otvet(3) + "^" + NewBlok.Handle
                End If
                ' If the source record has fewer slots, reading slot 4 or 5 throws, and "" and "0"
                ' are written instead.
                Try
                    edvalue(4) = Otvet(4)
                    edvalue(5) = Otvet(5)
                Catch ex As Exception
                    edvalue(4) = ""
                    edvalue(5) = "0"
                End Try
                Block.SetXData(eed, edvalue)
                Block.Update()
            Catch ex As Exception
            End Try
            Dim UU As Double = Activdoc.Utility.AngleFromXAxis(T1, T2)
            Try
                ' Under NanoCAD the angle comes from a temporary line from T1 to T2, which is
                ' deleted at once.
                If progIDstr = "NanoCAD.Application" Then
                    Dim aLine As Object = Activdoc.ModelSpace.AddLine(T1, T2) 'привязка
                    UU = aLine.Angle
                    aLine.Delete()
                End If
            Catch ex As Exception
            End Try
            ' M is the planar span length, stored in dynamic property 0 next to the angle in
            ' property 1.
            Dim M As Double = Math.Sqrt((T1(0) - T2(0)) * (T1(0) - T2(0)) + (T1(1) - T2(1)) * (T1(1) - T2(1)))
            Try
                Dim max As Integer = DynProps.Length
                ' Property 64 is copied only from source blocks with more than 60 dynamic
                ' properties, and its value is also kept in VIDPROVO.
                If max > 60 Then
                    VIDPROVO = DynProps(64).value
                    NewDynProps(64).value = DynProps(64).value
                End If
            Catch ex As Exception

            End Try
            NewDynProps(0).value = M
            NewDynProps(1).value = UU
            NewAttribs(4).TextString = Attribs(4).TextString
            Dim Zna As String = Attribs(2).TextString
            NewAttribs(2).TextString = Zna
            NewBlok.Layer = Block.Layer
            NewAttribs(0).TextString = "TELREVAN-4 2х16"
            ' This marker is the value the check at the top tests.
            NewAttribs(6).TextString = "Ответвительная линия"


            NewDynProps(13).value = DynProps(13).value
            NewDynProps(15).value = DynProps(15).value

            NewAttribs(3).TextString = Attribs(3).TextString
            Try
                ' The index is forced to 0 and stored as text in attribute 19.
                ComboBox20.SelectedIndex = 0
                NewAttribs(19).TextString = CStr(ComboBox20.SelectedIndex)
                ' Unless CheckBox7 is checked, the block colour follows the text colour of
                ' Button11.
                If Not CheckBox7.Checked Then
                    Dim Turcolor2 As Object = NewBlok.TrueColor
                    Turcolor2.SetRGB(Button11.ForeColor.R, Button11.ForeColor.G, Button11.ForeColor.B)
                    NewBlok.TrueColor = Turcolor2
                End If
            Catch ex As Exception
            End Try
            Try
                ' Starts in the state without a wire callout, and after the dialog it switches to
                ' "3. Ответвление" when CheckBox1 is checked.
                NewDynProps(23).value = "6. Ответвление (без выноски провода)"
            Catch ex As Exception

            End Try
            Try

                For I = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                    ' Only the first DataGridView1 row whose column 1 equals the source attribute
                    ' 2 fills the dialog list, and with no match nothing is added here.
                    If Первоначальная_База.DataGridView1(1, I).Value = Zna Then
                        ' An empty column 8 offers three fixed TELREVAN-4 sections.
                        If Первоначальная_База.DataGridView1(8, I).Value = "" Then
                            Ответвление.ComboBox1.Items.Add("TELREVAN-4 2х16")
                            Ответвление.ComboBox1.Items.Add("TELREVAN-4 2х25")
                            Ответвление.ComboBox1.Items.Add("TELREVAN-4 2х35")
                        Else
                            ' Only the text before the first "#" is used. Its "^" items are
                            ' compared with DataGridView5 columns 1, 2 and 7 joined by spaces, and
                            ' each match adds only columns 1 and 2.
                            Dim massikstr As String() = Первоначальная_База.DataGridView1(8, I).Value.ToString.Split("#")
                            Dim massik As String() = massikstr(0).Split("^")
                            For x = 0 To massik.Length - 1
                                For w = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                    If Первоначальная_База.DataGridView5(1, w).Value + " " + Первоначальная_База.DataGridView5(2, w).Value + " " + Первоначальная_База.DataGridView5(7, w).Value = massik(x) Then
                                        Ответвление.ComboBox1.Items.Add(Первоначальная_База.DataGridView5(1, w).Value + " " + Первоначальная_База.DataGridView5(2, w).Value)
                                        Exit For
                                    End If
                                Next
                            Next
                        End If
                        Exit For
                    End If
                Next

                Dim TYTYTY As String = ""
                Dim arrtext As String() = Nothing
                Try

                    Dim VIBor As String = ""
                    TYTYTY = Attribs(1).TextString
                    ' Keeps the text before the first "\P" and strips these MText codes, so
                    ' "{\L12}\P..." becomes "12". Without "\P", Remove throws and Dopnom and
                    ' Nomotv stay as they were.
                    TYTYTY = TYTYTY.Remove(TYTYTY.IndexOf("\P"), TYTYTY.Length - TYTYTY.IndexOf("\P"))
                    TYTYTY = TYTYTY.Replace("{\L", "")
                    TYTYTY = TYTYTY.Replace("}", "")
                    TYTYTY = TYTYTY.Replace("%%U", "")



                    Dim strr As String = TYTYTY

                    ' Collects the digit runs found in the cleaned label.
                    arrtext = (From Match As Match In Regex.Matches(strr, "[0-9]+(\[0-9]+)?") Select Match.Value).ToArray
                    Try
                        ' A single number is used as is. With several, everything from the first
                        ' number to the end is taken, so "12/3" yields "12/3".
                        If arrtext.Length = 1 Then
                            VIBor = arrtext(0)
                        Else
                            VIBor = strr.Substring(strr.IndexOf(arrtext(0)), strr.Length - strr.IndexOf(arrtext(0)))
                        End If
                    Catch ex As Exception
                    End Try

                    ' Both branches build the same prefix, and Nomotv restarts at 1 only when the
                    ' prefix changes. Example: label "12" gives "Отв. №12-", so branches become
                    ' "Отв. №12-1", "Отв. №12-2" and so on.
                    If arrtext.Length = 1 Then
                        If Dopnom <> "Отв. №" + VIBor + "-" Then Nomotv = 1
                        Dopnom = "Отв. №" + VIBor + "-"
                    Else
                        If Dopnom <> "Отв. №" + VIBor + "-" Then Nomotv = 1
                        Dopnom = "Отв. №" + VIBor + "-"
                    End If
                Catch ex As Exception
                End Try
                ' A Vopros of 3 left from an earlier run clears the previous supplementary
                ' selection, and Vopros is set to 1 before the dialog opens.
                If Vopros = 3 Then
                    SpecDopolVIB = ""
                End If

                Vopros = 1
                Ответвление.ShowDialog(Me)
                Ответвление.Close()

                'загрузка таблицы
                NewAttribs(1).TextString = "{\L" + Dopnom + CStr(Nomotv) + "}\P" + Attribs(1).TextString.ToString.Remove(0, Attribs(1).TextString.ToString.IndexOf("\P") + 2)
                ' Attribute 0 is replaced by Marca, so the default cable text set earlier only
                ' lasts until here.
                NewAttribs(0).TextString = Marca
                ' The block stays hidden while text heights and dynamic sizes are adjusted, and is
                ' shown again after VINOSKA.
                NewBlok.Visible = False

                Try
                    NewDynProps(11).value = 0.0
                Catch ex As Exception

                End Try
                Try
                    NewAttribs(1).Height = CDbl(RAZopora)
                    NewAttribs(0).Height = CDbl(RAZprovod)
                    NewAttribs(5).Height = CDbl(RAZprovod)
                Catch ex As Exception
                End Try
                Try
                    ' The horizontal gap between insertion and alignment point serves as each
                    ' text's width. Property 9 gets twice the wider of attributes 0 and 5, and
                    ' property 7 half of property 9.
                    Dim DLVbl As Double = Math.Abs(NewAttribs(0).InsertionPoint(0) - NewAttribs(0).TextAlignmentPoint(0))
                    Dim DLVbl2 As Double = Math.Abs(NewAttribs(5).InsertionPoint(0) - NewAttribs(5).TextAlignmentPoint(0))
                    If DLVbl > DLVbl2 Then
                        NewDynProps(9).value = DLVbl * 2
                        NewDynProps(7).value = NewDynProps(9).value / 2
                    Else
                        NewDynProps(9).value = DLVbl2 * 2
                        NewDynProps(7).value = NewDynProps(9).value / 2
                    End If
                Catch ex As Exception
                End Try
                Try
                    ' The end point is passed first and the pole point second.
                    VINOSKA(T2, T1, NewDynProps)
                Catch ex As Exception
                End Try
                NewBlok.Visible = True
                Try
                    If CheckBox1.Checked Then
                        NewDynProps(23).value = "3. Ответвление"
                    Else
                        NewDynProps(23).value = "6. Ответвление (без выноски провода)"
                    End If
                Catch ex As Exception

                End Try


                Try
                    ' MAR(1) is the branch mark from column 12, and Linia is a 1-based index into
                    ' the ";"-split Magis.
                    Dim MAR As String() = marcamagic.Split("^") 'magic
                    Dim MAGISVIB As String = ""
                    Dim MAGISVIBzavod As String = ""
                    Dim linia2 As String() = Magis.Split(";") 'magic +

                    Try
                        If linia2(CInt(Linia) - 1).StartsWith(" ") Then
                            linia2(CInt(Linia) - 1) = linia2(CInt(Linia) - 1).Remove(0, 1)
                        End If

                        MAGISVIB = linia2(CInt(Linia) - 1)
                        MAGISVIBzavod = Marca 'magicZavod
                        ' Builds "1ф*P1 (1ф.№n);Linia*Cos1*mark" with n equal to Faza plus one.
                        ' For example, Faza 0 and Linia "2" give "1ф*P1 (1ф.№1);2*Cos1*mark".
                        MAR(1) = "1ф*" + P1 + " (1ф.№" + CStr(Faza + 1) + ");" + Linia + "*" + Cos1 + "*" + MAR(1)
                        SPECotv(MAR(1), MAGISVIB, MAGISVIBzavod)
                    Catch ex As Exception
                    End Try
                    Try
                        ' DISTANCE is an attribute index held in a variable, not a fixed position.
                        NewAttribs(DISTANCE).TextString = P1 + " (1ф.№" + CStr(Faza + 1) + ");" + Linia
                        NewAttribs(8).TextString = MAR(1)
                        NewAttribs(11).TextString = Magis
                        NewAttribs(12).TextString = Cos1
                        NewAttribs(16).TextString = ""
                        NewAttribs(17).TextString = ""

                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                End Try
                Try
                    NewAttribs(9).TextString = ""
                    NewAttribs(13).TextString = ""
                    ' Runs only when a supplementary item was chosen. Each "^" entry of SpecDopol
                    ' is split on "*", and its first field, minus any text up to "]", is compared
                    ' with SpecDopolVIB.
                    If SpecDopolVIB <> "" Then
                        Dim massik As String() = SpecDopol.Split("^")
                        For x = 0 To massik.Length - 1
                            Dim massik2 As String() = massik(x).Split("*")
                            Dim massik3 As String = ""
                            If massik2(0).Contains("]") Then
                                massik3 = massik2(0).Remove(0, massik2(0).IndexOf("]") + 1)
                            Else
                                massik3 = massik2(0)
                            End If
                            If massik3 = SpecDopolVIB Then
                                ' The line number is appended to the first field and the fields
                                ' are rejoined with "*", so "A*B" with Linia "2" becomes "A;2*B".
                                massik2(0) = massik2(0) + ";" + Linia


                                'vib 
                                Dim massik4 As String = ""
                                For idh = 0 To massik2.Length - 1
                                    If idh = 0 Then
                                        massik4 = massik2(idh)
                                    Else
                                        massik4 = massik4 + "*" + massik2(idh)
                                    End If
                                Next idh
                                'vib
                                Dim VIB As String = ""
                                Dim cosVIB As String = ""
                                Dim linia2 As String() = Magis.Split(";") 'magic +


                                ' Subscriber items use Marca and an empty second value. Other
                                ' items use the chosen line name from Magis, with one leading
                                ' space removed, together with Marca.
                                If massik2(0).ToLower.Contains("абонент") Then
                                    VIB = Marca
                                    cosVIB = ""
                                    'magic
                                    SPECdop(massik4, VIB, cosVIB)
                                Else
                                    VIB = linia2(CInt(Linia) - 1)
                                    If VIB.StartsWith(" ") Then VIB = VIB.Remove(0, 1)
                                    cosVIB = Marca 'magicZavod
                                    SPECdop(massik4, VIB, cosVIB)
                                End If
                                'magic
                                NewAttribs(9).TextString = massik4
                                ' Only the first matching entry is used.
                                Exit For
                            End If
                        Next x
                    End If
                Catch ex As Exception
                End Try
            Catch ex As Exception
            End Try
            Try
                ' Index 2 is selected before VIDOPORI applies the factory value from column 19 to
                ' the new block.
                ComboBox2.SelectedIndex = 2
                VIDOPORI(zavodMagic, NewDynProps)
            Catch ex As Exception
            End Try
            ' The branch number is passed to FunLvinoska as text.
            FunLvinoska(NewAttribs, NewDynProps, NewBlok, 0, CStr(Nomotv))
            NewBlok.Update()
            OKOF = 0
            Dim var As MsgBoxResult
            var = MsgBox("ПОСТРОИТЬ ещё одно ответвление???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение")
            ' Incremented before the answer is checked, so a later call with the same prefix
            ' continues the numbering even after No or Cancel.
            Nomotv += 1
            If var = MsgBoxResult.Yes Then
                ' Yes restarts at the point prompt with the same source pole, while No and Cancel
                ' both end the loop.
                GoTo Label
            End If
        Catch ex As Exception
        End Try
1:
        ' Reached on every exit: normal end, abort via GoTo 1, or a swallowed exception.
        Obhandle = ""

    End Sub


End Class
