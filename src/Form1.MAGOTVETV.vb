' MAGOTVETV starts a new main-line branch from a pole block the user has picked. It inserts a new
' pole block at the picked pole's insertion point and aims it at a second point the user picks,
' which may be capped to the maximum span or shortened to an equal share of it. The two blocks are
' linked both ways through "KVL_proekt" XData. The new pole's attributes and dynamic properties
' are filled from the source block, the form's controls and the first matching row of
' Первоначальная_База.DataGridView3. Work is then handed to the drawing routine for the running
' host, through shared fields such as Magis, Marca, Dopnom, UGOL and starBlock. OBRVIN must fill
' Magis from the source before the table loop splits it, and the new block's XData is written
' before the source's XData is read and extended.
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports System.Linq
Imports System.Xml.Linq
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Block is a host block reference handled late-bound. ko becomes 1 before the point prompt and
    ''' 0 once a pole is inserted, so it stays 1 after the line-name exit or a failed prompt. T1 and
    ''' T2 are overwritten here, so the values passed in are not used.
    ''' </summary>
    Public Sub MAGOTVETV(ByRef Block As Object, ByRef ko As Integer, ByVal T1() As Double, ByVal T2() As Double)
        ' The outer Try swallows every exception, so a failure at any later step ends the command
        ' quietly and leaves whatever was already inserted in the drawing.
        Try
            Dim NewPoleset As Object = Nothing
            Dim Atrib As Object
            Dim Newatrib As Object
            Dim Newdin As Object
            Dim Newdinatrib As Object
            ''''''''ОПОРЫ
            Dim TIPOPOR As Object
            Dim Weight(2) As Double
            Dim koop As String = ""
            ' Both collections are read by fixed position throughout, so the source must be a
            ' block with this attribute and property order. Attribute 2 is the text given to
            ' OBRVIN and matched against column 11 of the base table.
            Atrib = Block.GetAttributes
            ' Despite its name, Newdinatrib holds the source block's dynamic properties; entries
            ' 17, 52, 54, 58 and 64 of the source are read or written later.
            Newdinatrib = Block.GetDynamicBlockProperties

            Try
                ' Magis is cleared first, so a failed OBRVIN call leaves it empty rather than
                ' holding the value from a previous run.
                Magis = ""
                OBRVIN(Atrib, Atrib(2).TextString, Magis)
            Catch ex As Exception
            End Try
            ''
            Try
                ' A branch must be a new line, so a new line name (TextBox1, later used as the
                ' layer) equal to the source block's layer is refused.
                If TextBox1.Text = Block.Layer Then
                    MsgBox("Магистральное ответвление - новая линия, измени имя линии!!!", vbCritical + vbSystemModal, "Ошибка")
                    ko = 1
                    Exit Sub
                End If
            Catch ex As Exception
            End Try

            ' Only main-line poles can start this kind of branch; here ko keeps whatever value the
            ' caller passed in.
            If Atrib(6).TextString = "Ответвительная линия" Then

                MsgBox("Выберите опору магистральной линии!!!", vbCritical + vbSystemModal, "Ошибка")
                Exit Sub
            End If
            ''''БЛОК ОПОРА
            Try
                ' Attribute 7 holds "*"-separated fields, and only the first goes into marcaOPOR,
                ' so "A*B" gives "A". An empty attribute or "0" leaves marcaOPOR unchanged.
                Dim vopor As String = Atrib(7).TextString

                If vopor <> "" And vopor <> "0" Then

                    Dim str As String() = vopor.Split(New Char() {"*"c})

                    marcaOPOR = str(0)

                End If
            Catch ex As Exception

            End Try

            ' The start point is the source insertion point. Both Z values are zeroed after the
            ' pick, so length and angle are measured in plan.
            T1 = Block.InsertionPoint 'Задаем первую точку
            FunActiv()
            ko = 1
            T2 = Activdoc.Utility.GetPoint(T1, "Укажите следующую точку!") 'Точка
            T1(2) = 0
            T2(2) = 0
            ' ComboBox7 decides how the picked point is used: index 0 keeps it as picked, index 2
            ' splits the distance into equal spans, and any other index caps it at
            ' DLINAPROLET(DISTANCE) * MASHTAB.
            If ComboBox7.SelectedIndex <> 0 Then
                Try
                    If ComboBox7.SelectedIndex <> 2 Then
                        Dim d As Double
                        ' The 0.0001 tolerance stops a pick at exactly the maximum span from being
                        ' treated as too long.
                        d = (Math.Sqrt(Math.Abs(T1(0) - T2(0)) * Math.Abs(T1(0) - T2(0)) + Math.Abs(T1(1) - T2(1)) * Math.Abs(T1(1) - T2(1)))) - 0.0001
                        If DLINAPROLET(DISTANCE) * MASHTAB < d Then

                            Dim g As Double = 0
                            If DLINAPROLET(DISTANCE) * MASHTAB < d Then
                                g = DLINAPROLET(DISTANCE) * MASHTAB
                            Else
                                g = Math.Sqrt(Math.Abs(T1(0) - T2(0)) * Math.Abs(T1(0) - T2(0)) + Math.Abs(T1(1) - T2(1)) * Math.Abs(T1(1) - T2(1)))
                            End If
                            ' T2 is moved back along the T1→T2 direction. Dividing by d + 0.0001
                            ' undoes the tolerance, so the new distance equals g. Example: maximum
                            ' 50, pick at 80, so d = 79.9999 and T2 ends 50 units from T1.
                            T2(0) = T1(0) + g * (T2(0) - T1(0)) / (d + 0.0001)
                            T2(1) = T1(1) + g * (T2(1) - T1(1)) / (d + 0.0001)
                        End If
                    Else

                        Dim d As Double
                        d = (Math.Sqrt(Math.Abs(T1(0) - T2(0)) * Math.Abs(T1(0) - T2(0)) + Math.Abs(T1(1) - T2(1)) * Math.Abs(T1(1) - T2(1)))) - 0.0001
                        If DLINAPROLET(DISTANCE) * MASHTAB < d Then
                            Dim g As Double
                            Dim dd As Double
                            ' dd is the number of equal spans. Example: maximum 50 and d = 120
                            ' give dd = 3 and g = 40. A pick at exactly 100 gives d = 99.9999, so
                            ' dd = 2 and g ≈ 50.
                            dd = Math.Truncate(d / (DLINAPROLET(DISTANCE) * MASHTAB)) + 1
                            g = d / dd
                            T2(0) = T1(0) + g * (T2(0) - T1(0)) / (d + 0.0001)
                            T2(1) = T1(1) + g * (T2(1) - T1(1)) / (d + 0.0001)
                        End If
                    End If

                Catch ex As Exception
                End Try
            End If

            ' The new pole goes at T1, the same spot as the source, with unit scale and zero
            ' rotation. Its length and direction come from dynamic properties 0 and 1 set below.
            ko = 0
            NewPoleset = Activdoc.ModelSpace.InsertBlock(T1, "Блок_Опора_Нилед", 1, 1, 1, 0)

            Newatrib = NewPoleset.GetAttributes
            Newdin = NewPoleset.GetDynamicBlockProperties


            Try
                ' Group code 1001 holds the registered application name and 1000 holds strings.
                ' Slot 1 of the new block stores the source handle, so the child points back to
                ' its parent.
                Dim ID(5) As Short
                Dim TX(5) As Object

                ID(0) = 1001
                ID(1) = 1000
                ID(2) = 1000
                ID(3) = 1000
                ID(4) = 1000
                ID(5) = 1000

                TX(0) = "KVL_proekt"
                TX(1) = Block.Handle
                TX(2) = "0"
                TX(3) = "0"
                TX(4) = ""
                TX(5) = "0"
                NewPoleset.SetXData(ID, TX)
                NewPoleset.Update()

                ' The source's XData is rewritten with slots 1 and 2 kept. The new handle is
                ' appended to slot 3 as a "^"-separated list: "0" or "" becomes "H", and "A1"
                ' becomes "A1^H". If the source has no such XData, reading xdataValue throws and
                ' only the child link remains.
                Dim xdataType As Object = Nothing
                Dim xdataValue As Object = Nothing
                'Read XData
                Block.GetXData("KVL_proekt", xdataType, xdataValue)

                TX(0) = "KVL_proekt"
                TX(1) = xdataValue(1)
                TX(2) = xdataValue(2)

                If xdataValue(3) = "0" Or xdataValue(3) = "" Then
                    TX(3) = NewPoleset.Handle

                Else
                    TX(3) = xdataValue(3) + "^" + NewPoleset.Handle
                End If

                ' If the source's XData has fewer than six values, the failed read resets both
                ' slot 4 and slot 5 to the defaults "" and "0".
                Try
                    TX(4) = xdataValue(4)
                    TX(5) = xdataValue(5)
                Catch ex As Exception
                    TX(4) = ""
                    TX(5) = "0"
                End Try
                Block.SetXData(ID, TX)
                Block.Update()
            Catch ex As Exception
            End Try


            ' The dynamic-property count tells the block variants apart. Sixty or more sets
            ' NOVIYBlock = 1, which later enables scaling of the source's properties 52, 54 and
            ' 58.
            Dim Massatrib As Integer = Newdin.Length
            Try

                If Massatrib >= 60 Then

                    NOVIYBlock = 1
                Else
                    NOVIYBlock = 0

                End If

                Newatrib(16).TextString = ""

                Newatrib(17).TextString = ""

            Catch ex As Exception

            End Try
            Try
                ' This needs strictly more than 60 properties, so a block with exactly 60 sets
                ' NOVIYBlock but does not copy property 64 or set VIDPROVO.
                If Massatrib > 60 Then
                    VIDPROVO = Newdinatrib(64).value
                    Newdin(64).value = Newdinatrib(64).value
                End If
            Catch ex As Exception

            End Try
            ' The angle comes from the host utility, but under nanoCAD a temporary line is drawn
            ' so its Angle can be read instead, and the line is then deleted.
            Dim Ugol1 As Double = Activdoc.Utility.AngleFromXAxis(T1, T2) 'Расчет угла

            Try
                If progIDstr = "NanoCAD.Application" Then
                    Dim Liniya As Object = Activdoc.ModelSpace.AddLine(T1, T2)
                    Ugol1 = Liniya.Angle
                    Liniya.Delete()
                End If
            Catch ex As Exception
            End Try

            Dim Dlinasv As Double  'Расчет длины
            ' The plan length and the angle go into dynamic properties 0 and 1 of the new block.
            Dlinasv = Math.Sqrt((T1(0) - T2(0)) * (T1(0) - T2(0)) + (T1(1) - T2(1)) * (T1(1) - T2(1)))

            Newdin(0).value = Dlinasv

            Newdin(1).value = Ugol1
            ' With this value, the new pole passes the attribute-6 check when it is later picked
            ' as a source.
            Newatrib(6).TextString = "Магистральная линия"
            Try
                VINOSKAOB(DataGridView2, Newatrib, ComboBox1)
            Catch ex As Exception
            End Try

            Try
                ' If Layers.Add throws, the inner Try still tries to assign the layer, and a
                ' second failure is ignored.
                Newatrib(4).TextString = TextBox1.Text
                Dim NewLayer As Object = Activdoc.Layers.Add(TextBox1.Text)
                NewPoleset.Layer = TextBox1.Text
            Catch ex As Exception
                Try
                    NewPoleset.Layer = TextBox1.Text
                Catch

                End Try

            End Try
            Try
                Newdin(11).value = 0.0
            Catch ex As Exception
            End Try
            Try

                ' CDbl throws on non-numeric text, and the heights not yet set keep their inserted
                ' values.
                Newatrib(1).Height = CDbl(RAZopora)
                Newatrib(0).Height = CDbl(RAZprovod)
                Newatrib(5).Height = CDbl(RAZprovod)
            Catch ex As Exception
            End Try
            Try
                Dim shir As Double
                ' Each width is the horizontal distance from a text's insertion point to its
                ' alignment point. The larger one is doubled into property 9 and halved back into
                ' 7. Example: 1.2 and 0.8 give 9 = 2.4 and 7 = 1.2.
                shir = Math.Abs(Newatrib(0).InsertionPoint(0) - Newatrib(0).TextAlignmentPoint(0))
                Dim shir1 As Double
                shir1 = Math.Abs(Newatrib(5).InsertionPoint(0) - Newatrib(5).TextAlignmentPoint(0))
                If shir > shir1 Then
                    Newdin(9).value = shir * 2

                    Newdin(7).value = Newdin(9).value / 2
                Else
                    Newdin(9).value = shir1 * 2
                    Newdin(7).value = Newdin(9).value / 2
                End If


            Catch ex As Exception

            End Try
            Try
                VINOSKA(T2, T1, Newdin)
            Catch ex As Exception
            End Try
            Try
                ' CheckBox1 chooses the property 23 value: a plain branch, or a branch without the
                ' wire leader.
                If CheckBox1.Checked = True Then

                    Newdin(23).value = "3. Ответвление"
                Else
                    Newdin(23).value = "6. Ответвление (без выноски провода)"
                End If
            Catch ex As Exception
            End Try
            '---------------------------Замена обозначения
            Newatrib(3).TextString = Atrib(3).TextString

            Try

                ' The source block's property 17 receives the new branch angle.
                Newdinatrib(17).value = Ugol1
            Catch
            End Try
            '---------'''''на замену опоры'''''''''''''''''''
            Dim NNacala As String = ""


            Dim ReplaceOporaname As String = ""

            Try
                ' ComboBox20 is reset to its first entry and its index "0" is stored in attribute
                ' 19. The block colour is taken from Button11.ForeColor unless CheckBox7 is
                ' checked.
                ComboBox20.SelectedIndex = 0
                Newatrib(19).TextString = CStr(ComboBox20.SelectedIndex)
                If CheckBox7.Checked = False Then

                    Dim ColorIP = NewPoleset.TrueColor
                    ColorIP.SetRGB(Button11.ForeColor.R, Button11.ForeColor.G, Button11.ForeColor.B)
                    NewPoleset.TrueColor = ColorIP
                End If
            Catch ex As Exception
            End Try
            Try

                ' Attribute 1 has the form "{\L<number>}\P<name>". The text before "\P", with the
                ' "{\L", "}" and (under nanoCAD or BricsCAD) "%%U" codes removed, is the number.
                ' Example: "{\L12/3}\Pname" gives "12/3" and "name". Without "\P", Remove throws
                ' and ReplaceOporaname stays empty.
                NNacala = Atrib(1).TextString
                NNacala = NNacala.Remove(NNacala.IndexOf("\P"), NNacala.Length - NNacala.IndexOf("\P")).Replace("{\L", "").Replace("}", "")

                If progIDstr = "NanoCAD.Application" Then
                    NNacala = NNacala.Replace("%%U", "")
                End If
                If progIDstr = "BricscadApp.AcadApplication" Then
                    NNacala = NNacala.Replace("%%U", "")
                End If

                Dim DATA As String = NNacala

                Dim numbers As String() = Regex.Matches(DATA, "[0-9]+(\[0-9]+)?").Cast(Of Object).Select(Function(s) CType(s, Match)).Select(Function(m) m.Value).ToArray()


                ReplaceOporaname = Atrib(1).TextString.ToString.Remove(0, Atrib(1).TextString.ToString.IndexOf("\P") + 2)

            Catch ex As Exception
            End Try

            Try


                Dim sp As String = ""
                ' Column 0 of every DataGridView22 row is joined with "^" into attribute 13; an
                ' empty grid gives "".
                For i As Integer = 0 To DataGridView22.RowCount - 1
                    If sp = "" Then
                        sp = DataGridView22(0, i).Value
                    Else
                        sp = sp + "^" + DataGridView22(0, i).Value
                    End If

                Next

                Newatrib(13).TextString = sp
            Catch ex As Exception
            End Try
            ' The source's attribute 2 is copied to the new pole and, together with
            ' ReplaceOporaname, forms the key into the base table.
            Dim magismain As String = Atrib(2).TextString

            Newatrib(2).TextString = magismain

            '''''БЛОК ОПОРА
            '''''''''''''Заполнение таблицы
            For i As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                ' Only the first row whose column 1 matches the pole name and column 11 matches
                ' the main-line text is used (Exit For). With no match, none of the table-driven
                ' values are filled.
                If Первоначальная_База.DataGridView3(1, i).Value = ReplaceOporaname And Первоначальная_База.DataGridView3(11, i).Value = magismain Then
                    Try
                        ' If column 3 contains "+1", the ComboBox19 text is written once. If it
                        ' contains "+2", the text is written twice joined by ";". If both appear,
                        ' the "+2" form is written last and stays.
                        If ComboBox19.Text <> "" And ComboBox19.Text <> Nothing Then

                            If Первоначальная_База.DataGridView3(3, i).Value.ToString.Contains("+1") Then

                                Newatrib(18).TextString = ComboBox19.Text
                            End If
                            If Первоначальная_База.DataGridView3(3, i).Value.ToString.Contains("+2") Then

                                Newatrib(18).TextString = ComboBox19.Text + ";" + ComboBox19.Text

                            End If
                        End If
                    Catch ex As Exception
                    End Try
                    Dim MOPOR As String()

                    ' Column 12 is "^"-split. Part 3 becomes the tail of every per-wire spec, so a
                    ' value with fewer than four parts aborts the attribute fill below.
                    MOPOR = Первоначальная_База.DataGridView3(12, i).Value.ToString.Split(New Char() {"^"c})
                    Try
                        Marca = ""
                        ' Marca (from the new block) and Magis (from the source) are both
                        ' ";"-split. Equal counts let wires pair up by position. Otherwise the
                        ' Ответвление dialog supplies the wire numbers through pommag.
                        OBRVIN(Newatrib, Newatrib(2).TextString, Marca)

                    Catch ex As Exception
                    End Try

                    Dim str As String() = Marca.Split(New Char() {";"c})

                    Dim magisSp As String() = Magis.Split(New Char() {";"c})

                    Try

                        Newatrib(8).TextString = ""

                        Dim numbers As String() = Nothing

                        Try

                            NNacala = ""
                            NNacala = Atrib(1).TextString
                            NNacala = NNacala.Remove(NNacala.IndexOf("\P"), NNacala.Length - NNacala.IndexOf("\P")).Replace("{\L", "").Replace("}", "")
                            If progIDstr = "NanoCAD.Application" Then
                                NNacala = NNacala.Replace("%%U", "")
                            End If
                            If progIDstr = "BricscadApp.AcadApplication" Then
                                NNacala = NNacala.Replace("%%U", "")
                            End If
                            Dim DATA As String = NNacala
                            numbers = Regex.Matches(DATA, "[0-9]+(\[0-9]+)?").Cast(Of Object).Select(Function(s) CType(s, Match)).Select(Function(m) m.Value).ToArray()

                            If numbers.Length = 1 Then

                                ' Dopnom is the numbering prefix. With one number, it is the whole
                                ' text plus "/", so "7" gives "7/". Otherwise it is the text
                                ' before the first number, then the last number, then "/", so
                                ' "A12/3" gives "A3/". The regex finds runs of digits.
                                Dopnom = NNacala + "/"
                            Else

                                Dopnom = NNacala.Substring(0, NNacala.IndexOf(numbers(0))) + numbers(numbers.Length - 1) + "/"
                            End If

                        Catch ex As Exception
                        End Try
                        НомОпоры.Text = "1"

                        If str.Length = magisSp.Length Then

                            Dim sp As String = ""
                            Dim sp1 As String = ""
                            Dim sp2 As String = ""


                            ' For each wire, one leading space is trimmed from both names. MOPOR1
                            ' becomes "3м*0;<n>*0*<part 3>" and goes to SPECmag. With two wires,
                            ' sp1 is "0;1^0;2" and sp2 is "0^0".
                            For iii As Integer = 0 To str.Length - 1

                                Dim MOPOR1 As String = MOPOR(3)
                                Dim sp3 As String = ""
                                Dim sp4 As String = ""
                                Dim magis1 As String() = Magis.Split(New Char() {";"c})
                                Try
                                    If magis1(iii).StartsWith(" ") Then

                                        magis1(iii) = magis1(iii).Remove(0, 1)

                                    End If

                                    sp3 = magis1(iii)

                                    If str(iii).StartsWith(" ") Then
                                        str(iii) = str(iii).Remove(0, 1)

                                    End If
                                    sp4 = str(iii)

                                    MOPOR1 = "3м" + "*" + "0" + ";" + CStr(iii + 1).Replace(" ", "") + "*" + "0" + "*" + MOPOR1
                                    SPECmag(MOPOR1, sp3, sp4)

                                Catch ex As Exception

                                End Try
                                ' MOPOR1 is appended even if the inner Try failed, in which case
                                ' it holds whatever was assigned before the failure.
                                If iii = 0 Then
                                    sp = MOPOR1

                                    sp1 = "0" + ";" + CStr(iii + 1)
                                    sp2 = "0"
                                Else


                                    sp = sp + "^" + MOPOR1
                                    sp1 = sp1 + "^0" + ";" + CStr(iii + 1)
                                    sp2 = sp2 + "^0"
                                End If
                            Next


                            Newatrib(8).TextString = sp
                            Newatrib(11).TextString = Magis
                            Newatrib(DISTANCE).TextString = sp1
                            Newatrib(12).TextString = sp2
                        Else  ' форма

                            ' Vopros is set before the dialog opens. The dialog result is not
                            ' checked, so pommag is read whatever the user pressed.
                            Vopros = 4

                            Dim Okoshko As Ответвление = New Ответвление

                            If Okoshko.ShowDialog() = DialogResult.OK Then
                            End If
                            Okoshko.Dispose()

                            ' pommag must have at least as many "^" parts as str. Otherwise
                            ' building sp1 throws, and attribute 8 stays empty while 11, 12 and
                            ' DISTANCE stay unset.
                            Dim PomMagSp As String() = pommag.Split(New Char() {"^"c})

                            Dim sp As String = ""
                            Dim sp1 As String = ""
                            Dim sp2 As String = ""

                            For iii As Integer = 0 To str.Length - 1

                                Dim MOPOR1 As String = MOPOR(3)
                                Dim sp3 As String = ""
                                Dim sp4 As String = ""
                                Dim magis1 As String() = Magis.Split(New Char() {";"c})
                                Try
                                    If magis1(iii).StartsWith(" ") Then

                                        magis1(iii) = magis1(iii).Remove(0, 1)

                                    End If

                                    sp3 = magis1(iii)

                                    If str(iii).StartsWith(" ") Then
                                        str(iii) = str(iii).Remove(0, 1)

                                    End If
                                    sp4 = str(iii)

                                    MOPOR1 = "3м" + "*" + "0" + ";" + PomMagSp(iii) + "*" + "0" + "*" + MOPOR1
                                    SPECmag(MOPOR1, sp3, sp4)
                                Catch ex As Exception


                                End Try
                                If iii = 0 Then
                                    sp = MOPOR1
                                    sp1 = "0" + ";" + PomMagSp(iii)
                                    sp2 = "0"
                                Else


                                    sp = sp + "^" + MOPOR1
                                    sp1 = sp1 + "^0" + ";" + PomMagSp(iii)
                                    sp2 = sp2 + "^0"
                                End If
                            Next


                            Newatrib(8).TextString = sp
                            Newatrib(11).TextString = Magis
                            Newatrib(DISTANCE).TextString = sp1
                            Newatrib(12).TextString = sp2


                        End If
                        ' The new number is the prefix plus "0", underlined above the same pole
                        ' name. If numbers was never parsed, the length check throws and attribute
                        ' 1 keeps its inserted text.
                        Try
                            If numbers.Length = 1 Then
                                Newatrib(1).TextString = "{\L" + Dopnom + "0}" + "\P" + ReplaceOporaname
                                ПрефОоры.Text = Dopnom
                            Else

                                Newatrib(1).TextString = "{\L" + Dopnom + "0}" + "\P" + ReplaceOporaname
                                ПрефОоры.Text = Dopnom
                            End If

                        Catch ex As Exception
                        End Try

                    Catch ex As Exception
                    End Try

                    ''Вставка разъединителя и ОПН


                    Try
                        ' Column 5 chooses how properties 13, 15 and 50 are set. For "1", a column
                        ' 18 value "kind*mm" sets property 15 (kind 0 or 1) or 50 (kind 2) in
                        ' metres, so "2*1500" gives 50 = 1.5.
                        If Первоначальная_База.DataGridView3(5, i).Value = "1" Then
                            Newdin(13).value = 0.0001

                            Newdin(15).value = 0.0001

                            Try
                                If Первоначальная_База.DataGridView3(18, i).Value <> "" Then
                                    Dim sp As String() = Первоначальная_База.DataGridView3(18, i).Value.ToString.Split(New Char() {"*"c})
                                    If sp.Length = 2 Then
                                        If sp(0) = "0" Then
                                            Newdin(15).value = CDbl(sp(1)) / 1000
                                        End If
                                        If sp(0) = "1" Then
                                            Newdin(15).value = CDbl(sp(1)) / 1000
                                        End If
                                        If sp(0) = "2" Then
                                            Newdin(50).value = CDbl(sp(1)) / 1000
                                        End If

                                    End If

                                End If
                            Catch ex As Exception
                            End Try
                        End If
                        ' For "2", the first "^" part of column 8 is divided by 1000 into property
                        ' 15, and anything under 1 becomes the 0.0001 placeholder.
                        If Первоначальная_База.DataGridView3(5, i).Value = "2" Then
                            Newdin(13).value = 0.0001
                            Dim LDV As String() = Первоначальная_База.DataGridView3(8, i).Value.ToString.Split(New Char() {"^"c})

                            Dim ld As Double = CDbl(LDV(0)) / 1000
                            If ld < 1 Then
                                Newdin(15).value = 0.0001
                            Else
                                Newdin(15).value = ld
                            End If


                        End If
                        ' For "3", the first part of column 8 may be "a*b" for properties 13 and
                        ' 15, or a single value for both. Example: "2000*500" gives 13 = 2 and 15
                        ' = 0.0001.
                        If Первоначальная_База.DataGridView3(5, i).Value = "3" Then

                            Dim LDV As String() = Первоначальная_База.DataGridView3(8, i).Value.ToString.Split(New Char() {"^"c})

                            Dim ld As Double = 0
                            Dim ld2 As Double = 0
                            Dim ld3 As String() = LDV(0).Split(New Char() {"*"c})
                            If ld3.Length = 1 Then

                                ld = CDbl(ld3(0)) / 1000
                                ld2 = CDbl(ld3(0)) / 1000

                            Else
                                ld = CDbl(ld3(0)) / 1000
                                ld2 = CDbl(ld3(1)) / 1000
                            End If

                            If ld < 1 Then
                                Newdin(13).value = 0.0001

                            Else
                                Newdin(13).value = ld

                            End If

                            If ld2 < 1 Then
                                Newdin(15).value = 0.0001

                            Else
                                Newdin(15).value = ld2
                            End If
                        End If

                    Catch ex As Exception
                    End Try
                    Try

                        ComboBox2.SelectedIndex = 2
                        ' ComboBox2 is set to index 2 before VIDOPORI runs with column 19.
                        VIDOPORI(Первоначальная_База.DataGridView3(19, i).Value, Newdin)
                    Catch ex As Exception
                    End Try

                    Try

                        ' At any scale other than 1, values above a small threshold are multiplied
                        ' by MASHTAB, so the 0.0001 placeholders stay as they are. Example:
                        ' MASHTAB 2 turns 1.5 into 3.
                        If MASHTAB <> 1 Then
                            If Newdin(13).value > 0.01 Then

                                Newdin(13).value = Newdin(13).value * MASHTAB
                            End If

                            If Newdin(15).value > 0.01 Then

                                Newdin(15).value = Newdin(15).value * MASHTAB
                            End If

                            If Newdin(50).value > 0.2 Then

                                Newdin(50).value = Newdin(50).value * MASHTAB
                            End If

                            If Newdin(31).value > 0.01 Then

                                Newdin(31).value = Newdin(31).value * MASHTAB
                            End If

                            If Newdin(33).value > 0.01 Then

                                Newdin(33).value = Newdin(33).value * MASHTAB
                            End If

                            If Newdin(35).value > 0.01 Then

                                Newdin(35).value = Newdin(35).value * MASHTAB
                            End If

                            If Newdin(44).value > 0.01 Then

                                Newdin(44).value = Newdin(44).value * MASHTAB
                            End If

                            If Newdin(46).value > 0.01 Then

                                Newdin(46).value = Newdin(46).value * MASHTAB
                            End If

                            If Newdin(48).value > 0.01 Then

                                Newdin(48).value = Newdin(48).value * MASHTAB
                            End If
                            If NOVIYBlock = 1 Then
                                If Newdinatrib(58).value > 0.01 Then

                                    Newdinatrib(58).value = Newdinatrib(58).value * MASHTAB
                                End If
                                ' On the newer variant, the source's property 52 or 54 is replaced
                                ' by twice property 15 when it exceeds property 15 by more than
                                ' 0.01. Example: 15 = 1 and 52 = 1.5 give 52 = 2.
                                If Newdinatrib(52).value > Newdinatrib(15).value + 0.01 Then

                                    Newdinatrib(52).value = Newdinatrib(15).value * 2
                                End If
                                If Newdinatrib(54).value > Newdinatrib(15).value + 0.01 Then

                                    Newdinatrib(54).value = Newdinatrib(15).value * 2
                                End If


                            End If

                        End If
                    Catch ex As Exception

                    End Try

                    Exit For

                End If
            Next

            ' The angle, end point and new block are stored in shared fields, and RIS is set,
            ' before progIDstr picks the drawing routine for AutoCAD, nanoCAD or BricsCAD.
            UGOL = Ugol1

            FunLvinoska(Newatrib, Newdin, NewPoleset, 0, "")
            NewPoleset.Update()
            starBlock = NewPoleset
            TN = T2
            RIS = 1
            If progIDstr = "AutoCAD.Application" Then
                RISOVANIE(Activdoc, TN, UGOL, koop, starBlock)
            End If
            If progIDstr = "NanoCAD.Application" Then
                RISOVANIEN(Activdoc, TN, UGOL, koop, starBlock)
                'Вернем обычный курсор
                Try
                    Activdoc.SendCommand("*Отмена*" & vbCr)
                Catch ex As Exception
                End Try

            End If
            If progIDstr = "BricscadApp.AcadApplication" Then
                RISOVANIEB(Activdoc, TN, UGOL, koop, starBlock)
            End If
            ' OKOF is cleared once the drawing routine has returned.
            OKOF = 0

            ' Меню is shown while hidden, so its current cell and location can be set before it
            ' appears.
            Try
                Меню.Visible = False
                Меню.Show()
                Меню.DataGridView1.CurrentCell = Меню.DataGridView1(0, 0)
                ' The menu opens at the cursor and is pulled left or up so that it stays inside
                ' the host window.
                Dim X As Integer = Cursor.Position.X
                Dim Y As Integer = Cursor.Position.Y
                ' xp and yp are the host window's right and bottom edges. Example: left 0, width
                ' 1920, menu width 300 and cursor X 1800 give X = 1620.
                Dim xp As Integer = AcadApp.Width + AcadApp.WindowLeft
                Dim yp As Integer = AcadApp.Height + AcadApp.WindowTop
                If X > xp - Меню.Width Then X = xp - Меню.Width
                If Y > yp - Меню.Height Then Y = yp - Меню.Height
                Меню.Location = New System.Drawing.Point(X, Y)
                Меню.Visible = True

            Catch ex As Exception
            End Try

        Catch ex As Exception

        End Try

    End Sub
End Class
