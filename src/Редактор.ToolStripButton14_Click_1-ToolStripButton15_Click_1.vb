' A form whose check button compares each selected, visible row of DataGridView1 with the matching
' base record in Первоначальная_База.DataGridView3. From that record it rebuilds the expected
' support mark, branch codes, material codes, cable and fitting strings, and passes them to
' Form1.SPEC, SPECdop, SPECotv and SPECmag as it goes. Rows whose project values differ from the
' rebuilt ones are listed in Редактор_проверка.DataGridView1, which is cleared first and shown
' modally only when it holds at least one row. Form1.marcaOPOR and Form1.zavodOPOR are overwritten
' for each row before Form1.SPEC is called. A second button collapses or restores the left panel
' of SplitContainer1.
Partial Public Class Редактор
    Inherits System.Windows.Forms.Form

    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer

    ''' <summary>
    ''' Builds the comparison table row by row and then either reports a full match or opens
    ''' Редактор_проверка. The outer Try has an empty Catch, so any exception that escapes the inner
    ''' blocks ends the whole check silently, and no dialog or message appears.
    ''' </summary>
    Private Sub ToolStripButton14_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton14.Click
        'проверяем спецификацию
        Try
            Try
                ' An empty grid stops the check here with an error box, before Редактор_проверка
                ' is cleared.
                If DataGridView1.Rows.Count = 0 Then
                    MsgBox("Файл НЕ ЗАГРУЖЕН!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
                End If
            Catch ex As Exception

            End Try

            Редактор_проверка.DataGridView1.RowCount = 0

            ' Only rows whose column 1 is checked and that are currently visible are compared, so
            ' rows hidden in the grid are skipped even when they are checked.
            For i = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1.Item(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then
                    'если выбран на обработку

                    Dim Name As String = DataGridView1.Rows.Item(i).Cells(9).Value
                    Dim Mat As String = DataGridView1.Rows.Item(i).Cells(24).Value
                    ' Empty cells 18 and 21 are read as an empty string, so the check goes on
                    ' with the remaining rows.
                    Dim Mark As String = Convert.ToString(DataGridView1.Rows.Item(i).Cells(18).Value)
                    Dim MarkBAZA As String = ""

                    Dim Kol As String = Convert.ToString(DataGridView1.Rows.Item(i).Cells(21).Value)
                    Dim KolBAZA As String = ""
                    Dim MATIZM As String = "0"
                    Try
                        ' A Nothing in cell 19 throws on ToString, and the empty Catch leaves
                        ' MATIZM at "0".
                        MATIZM = DataGridView1.Rows.Item(i).Cells(19).Value.ToString
                    Catch ex As Exception

                    End Try
                    Dim MatBAZA As String = "" 'мат ответвление
                    ' WM_SETREDRAW is 11, so this reads the Tag of cell 11. A Nothing Tag here or
                    ' in cell 13 is read as an empty string.
                    Dim KAB As String = Convert.ToString(DataGridView1.Rows.Item(i).Cells(WM_SETREDRAW).Tag) 'мат КАБЕЛИ
                    Dim KABBAZA As String = ""
                    Dim KONSTRARM As String = Convert.ToString(DataGridView1.Rows.Item(i).Cells(13).Tag) 'РОЖКИ
                    Dim KONSTRARMBAZA As String = ""

                    Dim ПРОЕКТ_МАРКА_ОПОРЫ_В_СПЕЦИФИКАЦИИ As String = ""

                    ' Kol and MATIZM default to "0" because the base-side values are also forced
                    ' to "0" when empty at the end of the row, so two empty values compare equal.
                    If Kol = "" Then Kol = "0"
                    If MATIZM = "" Then MATIZM = "0"

                    Try
                        ' Only the first two "*" parts of cell 18 form the project mark. For
                        ' example, "A*Z*x" gives "A*Z", while a mark with no "*" leaves it empty
                        ' and leaves Form1.marcaOPOR and Form1.zavodOPOR unchanged.
                        Dim s() As String = Mark.Split(New Char() {"*"c})
                        If s.Length > 1 Then
                            ПРОЕКТ_МАРКА_ОПОРЫ_В_СПЕЦИФИКАЦИИ = s(0) + "*" + s(1) 'Mark 'АБC*ZAVOD
                            Form1.marcaOPOR = s(0)
                            Form1.zavodOPOR = s(1)
                        End If
                    Catch
                    End Try

                    Try
                        ' The base record is the first DataGridView3 row whose column 1 equals
                        ' cell 10 and whose column 11 equals cell 8. The Exit For at the end of
                        ' this block stops at that first match.
                        For z = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                            If Первоначальная_База.DataGridView3.Item(1, z).Value = DataGridView1.Rows.Item(i).Cells(10).Value And Первоначальная_База.DataGridView3.Item(11, z).Value = DataGridView1.Rows.Item(i).Cells(8).Value Then
                                ' Columns 12, 4 and 5 of the base row hold "^"-separated lists.
                                ' Element 0 of the quantity and mark lists is used for the
                                ' support, elements 1 to 3 for the 1ф, 3ф and 3м branch
                                ' quantities, and elements 4 and 5 for fittings and cables.
                                Dim kolPOOR() As String = Первоначальная_База.DataGridView3.Item(12, z).Value.ToString.Split(New Char() {"^"c}) 'ОПОРЫ
                                Dim matpora() As String = Первоначальная_База.DataGridView3.Item(4, z).Value.ToString.Split(New Char() {"^"c}) 'МАТ опоры
                                Dim markOPOR() As String = Первоначальная_База.DataGridView3.Item(5, z).Value.ToString.Split(New Char() {"^"c}) 'Марки опор

                                Dim idist As Integer = 0
                                ' Looks for the project mark among the base material variants. If
                                ' none matches, the first variant is used instead. Either way
                                ' markOPOR(0) and kolPOOR(0) are appended, whichever variant
                                ' matched.
                                For dist = 0 To matpora.Length - 1
                                    If matpora(dist) = ПРОЕКТ_МАРКА_ОПОРЫ_В_СПЕЦИФИКАЦИИ Then
                                        MarkBAZA = (matpora(dist) + "*" + markOPOR(0) + "*" + "шт." + "*" + kolPOOR(0))
                                        idist = 1
                                        Exit For
                                    End If
                                Next
                                If idist = 0 Then MarkBAZA = (matpora(0) + "*" + markOPOR(0) + "*" + "шт." + "*" + kolPOOR(0))

                                'SPEC
                                Dim ColCHAST As Integer = 0
                                Try
                                    Dim splstak() As String = MarkBAZA.Split(New Char() {"*"c}) 'Марки опор
                                    ' The part count divided by 3 is rounded when it is stored in
                                    ' the Integer. For example, "A*Z*M*шт.*1" has 5 parts, 5/3 ≈
                                    ' 1.67, so ColCHAST becomes 2.
                                    ColCHAST = splstak.Length / 3
                                Catch ex As Exception

                                End Try

                                Dim ЗАВОД_ОПОРЫ_В_СПЕЦИФИКАЦИИ_БАЗА As String = ""

                                ' A four-element quantity list carries no fitting or cable
                                ' entries, so KABBAZA and KONSTRARMBAZA stay empty for this row.
                                If kolPOOR.Length = 4 Then
                                    'проверка sip и kabel значит точно telrevan
                                Else
                                    If kolPOOR(5) <> "" Then 'kabel
                                        Dim s() As String = kolPOOR(5).Split(New Char() {"*"c}) 'Материал кабелей
                                        ' When the cable list has as many "*" parts as ColCHAST,
                                        ' KABBAZA stays empty. Otherwise it becomes "*" followed
                                        ' by the whole cable list.
                                        If s.Length = ColCHAST Then
                                        Else
                                            'error in spec in OPORI
                                            KABBAZA = "*" + kolPOOR(5)
                                        End If
                                    End If

                                    If kolPOOR(4) <> "" Then KONSTRARMBAZA = kolPOOR(4)

                                End If

                                'проверим на ГЛАВНАЯ BASA   есди ВЛ0,4 к то отмечаем
                                Dim Priznak As Integer = 0
                                Try
                                    ' The loop does not exit on a match. Any row of
                                    ' Первоначальная_База.DataGridView1 with the same line name in
                                    ' column 1 and "ВЛН 0,4кВ" in column 3 sets Priznak, and
                                    ' nothing resets it.
                                    For r = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                                        If DataGridView1.Rows.Item(i).Cells(8).Value = Первоначальная_База.DataGridView1.Item(1, r).Value Then
                                            If Первоначальная_База.DataGridView1.Item(3, r).Value = "ВЛН 0,4кВ" Then
                                                Priznak = 1
                                            Else

                                            End If
                                        Else
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try

                                If Priznak = 1 Then
                                    ' For ВЛН 0,4кВ lines only the text from "х(" on is kept, so
                                    ' "TELREVAN 2х(A;B)" becomes "A;B". Every ")" in the rest is
                                    ' dropped, and the result feeds the ";" splits below.
                                    If Name.Contains("х(") Then
                                        Dim ar As Integer = Name.IndexOf("х(")
                                        Name = Name.Remove(0, ar)
                                        Name = Name.Replace("х(", "")
                                        Name = Name.Replace(")", "")
                                    End If

                                End If

                                ' Cable strings are sent to Form1.SPEC before the branch and
                                ' material checks below, and ЗАВОД_ОПОРЫ_В_СПЕЦИФИКАЦИИ_БАЗА is
                                ' still empty at this point.
                                Form1.SPEC(MarkBAZA, Name, ЗАВОД_ОПОРЫ_В_СПЕЦИФИКАЦИИ_БАЗА, KABBAZA)

                                Try
                                    Dim ОТВЕТВЛ() As String = Kol.Split(New Char() {"^"c}) 'Массив в проекте
                                    ' The branch list of the base row is columns 16 and 24 joined
                                    ' directly, with no separator added between them, and then
                                    ' split on "^".
                                    Dim ОТВЕТВЛ_СПЕЦ() As String = (Первоначальная_База.DataGridView3.Item(16, z).Value + Первоначальная_База.DataGridView3.Item(24, z).Value).Split("^") 'Массив в базе
                                    ' Each project branch entry has the form "code;n*…", where n
                                    ' is a 1-based position in the ";" lists of Name and cell 24.
                                    ' The first base entry with the same code is used, and the
                                    ' Exit For below stops the inner search there.
                                    For spec = 0 To ОТВЕТВЛ.Length - 1
                                        Dim ОТВЕТВЛ_Пров() As String = ОТВЕТВЛ(spec).Split(New Char() {"*"c}) 'Массив в проекте по ответвлениям

                                        Dim ОТВЕТВЛ_Пров_МАТ() As String = ОТВЕТВЛ_Пров(0).Split(New Char() {";"c}) 'один материал  код в проекте

                                        For specMAT = 0 To ОТВЕТВЛ_СПЕЦ.Length - 1
                                            Dim ОТВЕТВЛ_Строка() As String = ОТВЕТВЛ_СПЕЦ(specMAT).Split(New Char() {"*"c})
                                            If ОТВЕТВЛ_Строка(0) = ОТВЕТВЛ_Пров_МАТ(0) Then
                                                'ОТВЕТВЛ_Строка(0)  код в базе
                                                Dim namee As String = ""
                                                Dim s() As String = Name.Split(New Char() {";"c}) 'названи от проекта
                                                Try
                                                    ' For example, with Name "A; B" and project code
                                                    ' "K;2", namee becomes "B". Only one leading space
                                                    ' is removed. A missing or non-numeric n leaves
                                                    ' namee empty.
                                                    namee = s(CInt(ОТВЕТВЛ_Пров_МАТ(1)) - 1) 'ОТВЕТВЛ_(1) номер наименования в проекте
                                                    If namee.StartsWith(" ") Then namee = namee.Remove(0, 1)

                                                Catch ex As Exception

                                                End Try


                                                Dim kodline11 As String = ""
                                                ОТВЕТВЛ_Строка(0) = ОТВЕТВЛ_Строка(0) + ";" + ОТВЕТВЛ_Пров_МАТ(1)
                                                For m1 = 0 To ОТВЕТВЛ_Строка.Length - 1
                                                    If m1 = ОТВЕТВЛ_Строка.Length - 1 Then
                                                        kodline11 = kodline11 + ОТВЕТВЛ_Строка(m1)
                                                    Else
                                                        kodline11 = kodline11 + ОТВЕТВЛ_Строка(m1) + "*"
                                                    End If

                                                Next

                                                ' With no project material in cell 24, or on a
                                                ' branch line, only the name is sent. Otherwise the
                                                ' n-th ";" part of cell 24 is sent as well. Note
                                                ' that the second and third arguments change places
                                                ' between the two SPECdop calls.
                                                If DataGridView1.Rows.Item(i).Cells(24).Value = "" Or DataGridView1.Rows.Item(i).Cells(24).Value = "0" Or DataGridView1.Rows.Item(i).Cells(7).Value = "Ответвительная линия" Then
                                                    'код материала       кол в базе 
                                                    ЗАВОД_ОПОРЫ_В_СПЕЦИФИКАЦИИ_БАЗА = ""
                                                    Form1.SPECdop(kodline11, namee, ЗАВОД_ОПОРЫ_В_СПЕЦИФИКАЦИИ_БАЗА)
                                                Else
                                                    Dim ss() As String = DataGridView1.Rows.Item(i).Cells(24).Value.Split(";") 'материал от проекта
                                                    Try
                                                        ЗАВОД_ОПОРЫ_В_СПЕЦИФИКАЦИИ_БАЗА = ss(CInt(ОТВЕТВЛ_Пров_МАТ(1)) - 1) 'ОТВЕТВЛ_(1) номер наименования в проекте
                                                        If ЗАВОД_ОПОРЫ_В_СПЕЦИФИКАЦИИ_БАЗА.StartsWith(" ") Then ЗАВОД_ОПОРЫ_В_СПЕЦИФИКАЦИИ_БАЗА = ЗАВОД_ОПОРЫ_В_СПЕЦИФИКАЦИИ_БАЗА.Remove(0, 1)
                                                    Catch ex As Exception
                                                    End Try

                                                    Form1.SPECdop(kodline11, ЗАВОД_ОПОРЫ_В_СПЕЦИФИКАЦИИ_БАЗА, namee)
                                                End If
                                                ' KolBAZA collects one rebuilt code per matched
                                                ' project branch, joined with "^", in the same order
                                                ' as Kol. It is later compared with Kol as a whole
                                                ' string.
                                                If KolBAZA = "" Then
                                                    KolBAZA = kodline11
                                                Else
                                                    KolBAZA = KolBAZA + "^" + kodline11
                                                End If

                                                Exit For
                                            End If

                                        Next

                                    Next

                                Catch ex As Exception

                                End Try

                                Try
                                    'ответвление однофазные, труёхфазные
                                    Dim MAterialOTV() As String = MATIZM.Split(New Char() {"*"c})
                                    Dim material As String = ""
                                    Dim Name333 As String = Name

                                    ' Cell 24 is split here without a guard. A Nothing value
                                    ' throws, and the Catch at the end of this block then skips
                                    ' all 1ф, 3ф and 3м handling, leaving MatBAZA empty.
                                    Dim ОТВЕТВЛ_СПЕЦ() As String = DataGridView1.Rows.Item(i).Cells(24).Value.Split(";") 'материал в проекте
                                    'TРВ-45Ум*sip^3ф*ЯСЕНЬ
                                    If MAterialOTV(0) = "1ф" Then
                                        Try
                                            Dim s() As String = MAterialOTV(1).Split(New Char() {";"c}) 'Первый TELREVAN Номер в БАЗЕ
                                            ' s(1) is a String, and it is converted to a number
                                            ' implicitly for the subtraction. A bad value is
                                            ' caught, and material stays empty.
                                            material = ОТВЕТВЛ_СПЕЦ(s(1) - 1) 'материал в проекте
                                            If material.StartsWith(" ") Then material = material.Remove(0, 1)
                                        Catch

                                        End Try
                                        MatBAZA = MAterialOTV(0) + "*" + MAterialOTV(1) + "*" + MAterialOTV(2) + "*" + kolPOOR(1)

                                        Form1.SPECotv(MatBAZA, material, Name333)

                                    End If
                                    ' Same as the 1ф case, except that the quantity comes from
                                    ' kolPOOR(2).
                                    If MAterialOTV(0) = "3ф" Then
                                        Try
                                            Dim s() As String = MAterialOTV(1).Split(New Char() {";"c}) 'Первый TELREVAN Номер в БАЗЕ
                                            material = ОТВЕТВЛ_СПЕЦ(s(1) - 1) 'материал в проекте
                                            If material.StartsWith(" ") Then material = material.Remove(0, 1)
                                        Catch

                                        End Try
                                        MatBAZA = MAterialOTV(0) + "*" + MAterialOTV(1) + "*" + MAterialOTV(2) + "*" + kolPOOR(2)

                                        Form1.SPECotv(MatBAZA, material, Name333)

                                    End If
                                    'магистраль
                                    If MAterialOTV(0) = "3м" Then

                                        Dim s1Code As String = ""

                                        Dim s() As String = MATIZM.Split(New Char() {"^"c}) 'Строка с массивом кодов

                                        For smat = 0 To s.Length - 1

                                            Dim s22() As String = s(smat).Split(New Char() {"*"c}) 'Строка с массивом кодов

                                            ' An entry without a second "*" part, or without a ";"
                                            ' in it, throws here. The Catch of the enclosing block
                                            ' then stops the remaining trunk entries, and MatBAZA
                                            ' stays empty.
                                            Dim s11() As String = s22(1).Split(New Char() {";"c}) 'Отдельный код
                                            Try
                                                material = ОТВЕТВЛ_СПЕЦ(CInt(s11(1)) - 1) 'материал в проекте
                                                If material.StartsWith(" ") Then material = material.Remove(0, 1)
                                            Catch

                                            End Try
                                            Try
                                                Dim ss2() As String = Name.Split(New Char() {";"c}) 'Отдельное наименование от проекта
                                                ' When Name has a single part it is used whole for
                                                ' every entry. Otherwise the n-th part is taken,
                                                ' with one leading space removed.
                                                If ss2.Length = 1 Then 'ОДИН НОМЕР
                                                    Name333 = Name
                                                Else
                                                    Name333 = ss2(CInt(s11(1)) - 1) ' (1)в базе прлолжая матретеал
                                                    If Name333.StartsWith(" ") Then Name333 = Name333.Remove(0, 1)
                                                End If
                                            Catch
                                            End Try

                                            MatBAZA = s22(0) + "*" + s22(1) + "*" + s22(2) + "*" + kolPOOR(3)

                                            Form1.SPECmag(MatBAZA, material, Name333)
                                            If s1Code = "" Then
                                                s1Code = MatBAZA
                                            Else
                                                s1Code = s1Code + "^" + MatBAZA
                                            End If
                                        Next

                                        MatBAZA = s1Code

                                    End If

                                Catch

                                End Try
                                ' Only the first matching base record is processed for this row.
                                Exit For
                            End If
                        Next
                    Catch
                    End Try

                    ' Empty base values become "0" to match the defaults given to Kol and MATIZM.
                    ' A KAB made only of "*" characters counts as empty, so it equals an empty
                    ' KABBAZA.
                    If KolBAZA = "" Then KolBAZA = "0"
                    If MatBAZA = "" Then MatBAZA = "0"
                    If KAB.Replace("*", "") = "" Then KAB = ""

                    ' Chooses which fields are compared. Mode 0 compares mark, branches, cable and
                    ' fittings. Mode 1 compares only branches and materials.
                    Dim ПРОВЕРКА_ЗАМЕНЫ_В_БАЗЕ As Double = 0 'если 1 то неверно сделана спецификация
                    ' Blocks tagged "Блок_ЛЭП_ПРО_Опора2023" use mode 0 only on "Основная трасса".
                    ' All other rows use mode 0 only when column 25 is neither branch label and
                    ' the Tag of cell 16 is "0".
                    If DataGridView1.Item(0, i).Tag = "Блок_ЛЭП_ПРО_Опора2023" Then
                        If DataGridView1.Item(25, i).Value <> "Основная трасса" Then ПРОВЕРКА_ЗАМЕНЫ_В_БАЗЕ = 1
                    Else
                        If DataGridView1.Item(25, i).Value <> "3. Ответвление" And DataGridView1.Item(25, i).Value <> "6. Ответвление (без выноски провода)" And DataGridView1.Item(16, i).Tag = "0" Then
                        Else
                            ПРОВЕРКА_ЗАМЕНЫ_В_БАЗЕ = 1
                        End If
                    End If


                    If ПРОВЕРКА_ЗАМЕНЫ_В_БАЗЕ = 0 Then

                        ' In mode 0 a mismatch writes the base values into columns 4 to 8. The Tag
                        ' of column 0 keeps the source row index i, linking the result back to
                        ' DataGridView1.
                        If Mark <> MarkBAZA Or Kol <> KolBAZA Or KAB <> KABBAZA Or KONSTRARM <> KONSTRARMBAZA Then
                            Редактор_проверка.DataGridView1.Rows.Add()
                            Редактор_проверка.DataGridView1.Item(0, Редактор_проверка.DataGridView1.RowCount - 1).Value = DataGridView1.Rows.Item(i).Cells(3).Value
                            Редактор_проверка.DataGridView1.Item(0, Редактор_проверка.DataGridView1.RowCount - 1).Tag = i
                            Редактор_проверка.DataGridView1.Item(1, Редактор_проверка.DataGridView1.RowCount - 1).Value = DataGridView1.Rows.Item(i).Cells(10).Value
                            Редактор_проверка.DataGridView1.Item(2, Редактор_проверка.DataGridView1.RowCount - 1).Value = DataGridView1.Rows.Item(i).Cells(8).Value
                            Редактор_проверка.DataGridView1.Item(3, Редактор_проверка.DataGridView1.RowCount - 1).Value = "ЗАМЕНИТЬ"

                            Редактор_проверка.DataGridView1.Item(4, Редактор_проверка.DataGridView1.RowCount - 1).Value = MarkBAZA

                            Редактор_проверка.DataGridView1.Item(5, Редактор_проверка.DataGridView1.RowCount - 1).Value = KolBAZA
                            Редактор_проверка.DataGridView1.Item(6, Редактор_проверка.DataGridView1.RowCount - 1).Value = MatBAZA
                            Редактор_проверка.DataGridView1.Item(7, Редактор_проверка.DataGridView1.RowCount - 1).Value = KABBAZA 'кабель
                            Редактор_проверка.DataGridView1.Item(8, Редактор_проверка.DataGridView1.RowCount - 1).Value = KONSTRARMBAZA 'RAMATURA
                        End If
                    Else
                        ' In mode 1 only the branch and material values come from the base. The
                        ' mark, cable and fitting columns repeat the project's own values.
                        If Kol <> KolBAZA Or MATIZM <> MatBAZA Then
                            Редактор_проверка.DataGridView1.Rows.Add()
                            Редактор_проверка.DataGridView1.Item(0, Редактор_проверка.DataGridView1.RowCount - 1).Value = DataGridView1.Rows.Item(i).Cells(3).Value
                            Редактор_проверка.DataGridView1.Item(0, Редактор_проверка.DataGridView1.RowCount - 1).Tag = i
                            Редактор_проверка.DataGridView1.Item(1, Редактор_проверка.DataGridView1.RowCount - 1).Value = DataGridView1.Rows.Item(i).Cells(10).Value
                            Редактор_проверка.DataGridView1.Item(2, Редактор_проверка.DataGridView1.RowCount - 1).Value = DataGridView1.Rows.Item(i).Cells(8).Value
                            Редактор_проверка.DataGridView1.Item(3, Редактор_проверка.DataGridView1.RowCount - 1).Value = "ЗАМЕНИТЬ"
                            Редактор_проверка.DataGridView1.Item(4, Редактор_проверка.DataGridView1.RowCount - 1).Value = Mark

                            Редактор_проверка.DataGridView1.Item(5, Редактор_проверка.DataGridView1.RowCount - 1).Value = KolBAZA
                            Редактор_проверка.DataGridView1.Item(6, Редактор_проверка.DataGridView1.RowCount - 1).Value = MatBAZA
                            Редактор_проверка.DataGridView1.Item(7, Редактор_проверка.DataGridView1.RowCount - 1).Value = KAB 'кабель
                            Редактор_проверка.DataGridView1.Item(8, Редактор_проверка.DataGridView1.RowCount - 1).Value = KONSTRARM

                        End If
                    End If
                End If
            Next
            ' "!Все" in ComboBox1 gives the general title. Any other text is added to the title as
            ' the line name.
            If ComboBox1.Text = "!Все" Then
                Редактор_проверка.Text = "Проверка спецификациии"
            Else
                Редактор_проверка.Text = "Проверка спецификациии линии - " + ComboBox1.Text
            End If

            ' The dialog opens only when at least one row differs. After it closes, the current
            ' cell and selection are cleared so that no row stays highlighted the next time it is
            ' shown.
            If Редактор_проверка.DataGridView1.RowCount = 0 Then
                MsgBox("Спецификация соответствует базе данных!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            Else
                Редактор_проверка.ShowDialog()
                Редактор_проверка.DataGridView1.CurrentCell = Nothing
                Редактор_проверка.DataGridView1.ClearSelection()
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Flips the collapsed state of the left panel on each click, so repeated clicks alternate
    ''' between hiding and showing it.
    ''' </summary>
    Private Sub ToolStripButton15_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton15.Click
        'показать или скрыть левую панель
        Try

            If Not SplitContainer1.Panel1Collapsed Then
                SplitContainer1.Panel1Collapsed = True
            Else
                SplitContainer1.Panel1Collapsed = False
            End If
        Catch ex As Exception

        End Try

    End Sub
End Class
