' Rebuilds the editing grid and recalculates the stored settings of one pole block for the post
' named in stoica. The first stage parses the fixture list in masBLOCK2023(501, 4) into a working
' table. It uses the reference grids of Первоначальная_База to set how many grid rows each fixture
' needs, and fills DataGridView1. The second stage finds the reference row for the line and pole
' chosen in ComboBox3 and ComboBox4 and derives console, bracket, brace and specification values
' from it. It updates the linked blocks listed in masBLOCK2023(501, 23) and writes everything into
' row 501, svoistva and the block's attributes and dynamic properties. Each step has its own Try
' with an empty Catch, so a failure ends only that step and later steps run on the values already
' set.
Imports System.Math
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports System.Security.Cryptography
Imports Newtonsoft
Imports System.Windows.Threading
Imports System.Threading

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' stoica is only read: it is compared with each '^' entry of column 4 of the matched reference
    ''' row after that entry's '*' separators are turned into spaces. Results go into shared members
    ''' rather than a return value: rows 501 and 200 of masBLOCK2023, svoistva, marcaOPOR,
    ''' zavodOPOR, MASOBORUD, DataGridView1 and the block attribute and dynamic property arrays. The
    ''' grid stage must run first, because the specification step reads the fixture names that it
    ''' leaves in column 0.
    ''' </summary>
    Public Sub IZMVARCIOPORI2025(ByRef stoica As String)

        ' If the grid stage throws, this outer Catch ends only that stage; the pole stage further
        ' down still runs.
        Try
            ' a counts the parsed entries and is the number of valid rows in masSECONDopory; later
            ' loops run to a - 1, so rows from earlier parses are never read.
            Dim a As Integer = 0
            ' Working table of up to 101 entries (indices 0 to 100). Column 0 holds the fixture
            ' name, column 1 the count from an "Nх(...)" prefix or 0, column 2 the number of grid
            ' rows to emit (starting at 1), and column 3 a flag set to 1 once the name is found in
            ' DataGridView5. An entry past index 100 throws, and the Catch around the parse loop
            ' keeps only the entries already stored.
            Dim masSECONDopory(100, 3) As Object
            ' Set to 1 only when the matched line type is "ВЛН 0,4кВ"; it later decides whether
            ' column 1 of the first grid row receives the count.
            Dim yesFEEDER As Integer = 0

            Try
                ' Resets the grid before filling, so no rows from a previous pole remain. The
                ' filling loop writes row 0 in place and appends the others after it. Column 2 is
                ' shown here because it is the column painted red for values missing from a choice
                ' list.
                DataGridView1.Rows.Clear()
                DataGridView1.RowCount = 1 'уаояускам редактовать таблицы минимум одна строка
                DataGridView1.Refresh()
                DataGridView1.Columns(1).Visible = False
                DataGridView1.Columns(2).Visible = True
            Catch ex As Exception

            End Try

            Dim stoicimas() As String

            '8*Стойка несущая    СВ110-5   СВ110-5   стык.   консоли:Ф5115.14 Ф9329.19  ;* *^0*ствердый*по трассе^392*32-01Л;АС50/8*АС50/8^Без покрытия опоры обетоном^*аринматура: 2СВП-2-3+3М16+ограждение змеевики M20+М16^^*0*^
            If masBLOCK2023(501, 4) <> "" Then
                ' Entries are separated by ';', so a trailing ';' yields an empty last entry,
                ' which the loop skips.
                stoicimas = masBLOCK2023(501, 4).Split(";")
                Dim stoikastr As String = ""

                Try
                    If stoicimas.Length > 0 Then
                        For i = 0 To stoicimas.Length - 1
                            stoikastr = stoicimas(i)

                            ' An empty entry, such as the one after a trailing ';', is
                            ' skipped.
                            If stoikastr = "" Then Continue For
                            ' Exactly one leading space is removed, which covers lists written as
                            ' "a; b"; any further spaces stay part of the name.
                            If stoikastr.Substring(0, 1) = " " Then
                                stoikastr = stoikastr.Remove(0, 1)
                            End If

                            ' The marker is the letter "х" followed by "(". Example: "2х(Lamp A)"
                            ' gives an index of 1. Removing the text before the marker, then "х(",
                            ' then every ")" leaves the name "Lamp A", and CInt of the text before
                            ' the marker gives the count 2. A non-numeric prefix makes CInt throw,
                            ' which ends the parse loop through the Catch.
                            If stoikastr.Contains("х(") Then
                                Dim indexskobka As Integer = stoikastr.IndexOf("х(")

                                masSECONDopory(a, 0) = stoikastr.Remove(0, indexskobka).Replace("х(", "").Replace(")", "")
                                masSECONDopory(a, 1) = CInt(stoikastr.Substring(0, indexskobka))
                                masSECONDopory(a, 2) = 1
                                masSECONDopory(a, 3) = 0
                            Else
                                ' Without the marker the whole entry is the name and the count is
                                ' 0. Its row count then stays 1 whatever DataGridView5 holds,
                                ' because the row-count rule below only acts on a non-zero count.
                                masSECONDopory(a, 0) = stoikastr
                                masSECONDopory(a, 1) = 0
                                masSECONDopory(a, 2) = 1
                                masSECONDopory(a, 3) = 0
                            End If

                            ' a grows only after an entry has been fully stored, so an entry that
                            ' throws is not counted.
                            a = a + 1
                        Next i
                    End If
                Catch ex As Exception

                End Try


                Try
                    'за тип света  с точки здания смотрим тип света на выходе точки "по зданию"

                    For i As Integer = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                        ' Rows are searched by column 1 against ComboBox3.Text. The text in column
                        ' 3 of the first match picks one of three branches: "ВЛН 0,4кВ",
                        ' "Кабельное освещение" or any other type.
                        If ComboBox3.Text = Первоначальная_База.DataGridView1(1, i).Value Then 'ищем номер точки по линии в базе данных первоначальная база
                            If Первоначальная_База.DataGridView1(3, i).Value = "ВЛН 0,4кВ" Then
                                yesFEEDER = 1

                                ' Each DataGridView5 row holds '^'-separated flags in its DISTANCE
                                ' column. When the tested flag is "1", the text "column1 column2"
                                ' of that row is added as a choice to a column-0 combo cell of the
                                ' grid. The inner Try lets a row that throws be skipped without
                                ' stopping the other rows.
                                For ii As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1

                                    Try
                                        Dim tipsveta() As String = Первоначальная_База.DataGridView5(DISTANCE, ii).Value.ToString().Split("^")

                                        For ni As Integer = 0 To tipsveta.Length - 1
                                            If tipsveta(i) = "1" Then
                                                Dim SvetAll As DataGridViewComboBoxCell = DataGridView1(0, ni)
                                                SvetAll.Items.Add(Первоначальная_База.DataGridView5(1, ii).Value.ToString() & " " & Первоначальная_База.DataGridView5(2, ii).Value.ToString)
                                                Exit For
                                            End If
                                        Next ni
                                    Catch ex As Exception

                                    End Try
                                Next ii

                                ' Column 1 of the first grid row is a combo cell. Its choices
                                ' become the distinct column-3 values of those DataGridView3 rows
                                ' whose column 11 equals ComboBox3.Text; the Contains check keeps
                                ' duplicates out.
                                Dim comso As DataGridViewComboBoxCell = DataGridView1(1, 0)

                                '+получаем марки
                                For t = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1

                                    If Первоначальная_База.DataGridView3(11, t).Value = ComboBox3.Text Then
                                        If comso.Items.Contains(Первоначальная_База.DataGridView3(3, t).Value) = False Then
                                            comso.Items.Add(Первоначальная_База.DataGridView3(3, t).Value)
                                        End If
                                    End If

                                Next t

                            Else

                                ' For "Кабельное освещение" nothing is added, and every parsed
                                ' entry keeps a row count of 1.
                                If Первоначальная_База.DataGridView1(3, i).Value = "Кабельное освещение" Then

                                Else
                                    ' Other line types show the grid, add the same choices as the
                                    ' feeder branch and also set the row counts of the matching
                                    ' parsed entries.
                                    DataGridView1.Visible = True


                                    '+в зависимости от вылета до лампы выбираем комбинацию
                                    For ii As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1

                                        Try
                                            Dim tipsveta() As String = Первоначальная_База.DataGridView5(DISTANCE, ii).Value.ToString().Split("^")

                                            For ni As Integer = 0 To tipsveta.Length - 1
                                                If tipsveta(i) = "1" Then
                                                    Dim SvetAll As DataGridViewComboBoxCell = DataGridView1(0, ni)
                                                    SvetAll.Items.Add(Первоначальная_База.DataGridView5(1, ii).Value.ToString() & " " & Первоначальная_База.DataGridView5(2, ii).Value.ToString)

                                                    Try
                                                        'опреялем раполглаем ли подключаемую точку в начале или в конце
                                                        For t As Integer = 0 To a - 1
                                                            ' Entries are matched on the exact text "column1
                                                            ' column2" of the DataGridView5 row, the same text
                                                            ' offered as a choice. A parsed name must therefore
                                                            ' match it character for character, including the
                                                            ' single space between the two parts.
                                                            If Первоначальная_База.DataGridView5(1, ii).Value.ToString() & " " & Первоначальная_База.DataGridView5(2, ii).Value.ToString() = masSECONDopory(t, 0) Then
                                                                masSECONDopory(t, 3) = 1
                                                                If masSECONDopory(t, 1) <> 0 Then
                                                                    ' When column 21 is "1", the row count becomes the
                                                                    ' count divided by 3, at least 1. Example: a count of 6 gives 2
                                                                    ' rows. Otherwise the full count is used, and a
                                                                    ' count of 0 keeps the single row.
                                                                    If Первоначальная_База.DataGridView5(21, ii).Value.ToString() = "1" Then 'подключена в конце относитально части
                                                                        masSECONDopory(t, 2) = Math.Max(1.0, CDbl(masSECONDopory(t, 1)) / 3)
                                                                    Else
                                                                        masSECONDopory(t, 2) = masSECONDopory(t, 1)
                                                                    End If
                                                                End If
                                                            End If
                                                        Next t
                                                    Catch ex As Exception

                                                    End Try
                                                    ' Only the first flag equal to "1" in a
                                                    ' DataGridView5 row adds a choice and updates
                                                    ' counts; later flags of the same row are not
                                                    ' visited.
                                                    Exit For
                                                End If
                                            Next ni
                                        Catch ex As Exception

                                        End Try
                                    Next ii
                                End If
                            End If

                            ' The search stops after the first matching row, so only one line-type
                            ' branch runs for each call.
                            Exit For
                        Else 'если точка не найдена
                            ' This part is reached only on the last row when no row matched
                            ' ComboBox3.Text. Row counts are then set from DataGridView5 without
                            ' adding any choices.
                            If i = Первоначальная_База.DataGridView1.Rows.Count - 1 Then

                                Try
                                    'за тип света  с точки здания смотрим тип света на выходе точки "по зданию"

                                    For ii As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1

                                        Try

                                            ' The rule here is the same as in the found branch:
                                            ' flag column 3, and count/3 (at least 1) when column
                                            ' 21 is "1", otherwise the full count. The Exit For
                                            ' below, however, stops at the first parsed entry with
                                            ' this name, so for duplicate names only the first is
                                            ' updated per DataGridView5 row.
                                            For t As Integer = 0 To a - 1
                                                If Первоначальная_База.DataGridView5(1, ii).Value.ToString() & " " & Первоначальная_База.DataGridView5(2, ii).Value.ToString() = masSECONDopory(t, 0) Then
                                                    masSECONDopory(t, 3) = 1
                                                    If masSECONDopory(t, 1) <> 0 Then
                                                        If Первоначальная_База.DataGridView5(21, ii).Value.ToString() = "1" Then 'подключена в конце относитально части
                                                            masSECONDopory(t, 2) = Math.Max(1.0, CDbl(masSECONDopory(t, 1)) / 3)
                                                        Else
                                                            masSECONDopory(t, 2) = masSECONDopory(t, 1)
                                                        End If
                                                    End If
                                                    Exit For
                                                End If
                                            Next t
                                        Catch ex As Exception

                                        End Try

                                    Next ii

                                Catch ex As Exception

                                End Try
                            End If
                        End If
                    Next i
                Catch ex As Exception

                End Try


                Try

                    ' chetovo is the index of the grid row being written. The grid starts with one
                    ' row and rows are appended one at a time, so chetovo always equals the index
                    ' of the row that has just been added.
                    Dim chetovo As Integer = 0
                    For i = 0 To a - 1

                        ' Each entry produces masSECONDopory(i, 2) rows. A fractional bound from
                        ' the divide-by-3 rule runs the loop while the counter is at or below it:
                        ' a count of 7 gives 7/3 ≈ 2.33, so the counter takes the values 1 and 2,
                        ' and two rows are made.
                        For ichet = 1 To masSECONDopory(i, 2)

                            ' Row 0 already exists and is written in place. It is the only row
                            ' that can also receive the count in column 1, and only when yesFEEDER
                            ' is 1.
                            If chetovo = 0 Then
                                Dim SvetAll As DataGridViewComboBoxCell = DataGridView1(0, chetovo)


                                ' A name that is not among the cell's choices is still added and
                                ' selected, and column 2 of that row turns red to show that the
                                ' name was not offered by the reference data.
                                If SvetAll.Items.Contains(masSECONDopory(i, 0)) = True Then
                                    DataGridView1(0, chetovo).Value = masSECONDopory(i, 0)
                                Else
                                    SvetAll.Items.Add(masSECONDopory(i, 0))
                                    DataGridView1(0, chetovo).Value = masSECONDopory(i, 0)
                                    DataGridView1(2, chetovo).Style.BackColor = Color.Red
                                End If

                                If yesFEEDER = 1 Then
                                    Dim comso As DataGridViewComboBoxCell = DataGridView1(1, chetovo)

                                    ' The count is compared and stored as text, so an entry
                                    ' without a count prefix shows "0" in column 1.
                                    If comso.Items.Contains(CStr(masSECONDopory(i, 1))) = True Then
                                        DataGridView1(1, chetovo).Value = CStr(masSECONDopory(i, 1))
                                    Else
                                        comso.Items.Add(CStr(masSECONDopory(i, 1)))
                                        DataGridView1(1, chetovo).Value = CStr(masSECONDopory(i, 1))
                                        DataGridView1(2, chetovo).Style.BackColor = Color.Red
                                    End If

                                End If
                            Else
                                ' Each further row is appended based on row 0 and then given its
                                ' fixture name; column 1 is not set for these rows.
                                DataGridView1.Rows.AddCopy(0)

                                Dim SvetAll As DataGridViewComboBoxCell = DataGridView1(0, chetovo)

                                If SvetAll.Items.Contains(masSECONDopory(i, 0)) = True Then
                                    DataGridView1(0, chetovo).Value = masSECONDopory(i, 0)

                                Else
                                    SvetAll.Items.Add(masSECONDopory(i, 0))
                                    DataGridView1(0, chetovo).Value = masSECONDopory(i, 0)
                                    DataGridView1(2, chetovo).Style.BackColor = Color.Red
                                End If

                            End If

                            chetovo = chetovo + 1
                        Next ichet
                    Next i
                Catch ex As Exception

                End Try

            End If
        Catch ex As Exception

        End Try

        '***************************************************************************************************************

        '*200****************************************************************************************************************************************************
        'замена фидера опоры
        'получением в каком по порядку элементе в сборке содержится НУЖНАЯ опора, после этого заходим в значения по элементам проверяем значение фидера в нужной опоре и его меняем 
        'марку опоры которую сингализируем потом НУЖНО менять
        Try
            ' Second stage: finds the DataGridView3 row whose column 11 equals ComboBox3.Text and
            ' whose column 1 equals ComboBox4.Text. Only the first such row is processed, because
            ' the Exit For at the end of the block stops the loop. If no row matches, nothing
            ' below changes.
            For i As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                If Первоначальная_База.DataGridView3(11, i).Value = ComboBox3.Text Then 'проверяем наименование линии 
                    If Первоначальная_База.DataGridView3(1, i).Value = ComboBox4.Text Then 'проверяем номер опоры

                        ' Position of stoica in the '^' list of column 4. It stays 0 when nothing
                        ' matches, and svoistva(11) then uses the first post of the list.
                        Dim polozhenieOPOR As Integer = 0

                        Try
                            Dim Stoika() As String = Первоначальная_База.DataGridView3(4, i).Value.ToString().Split("^")

                            For iStoik As Integer = 0 To Stoika.Length - 1

                                ' Example: the stored entry "A*B" matches stoica "A B". The first
                                ' match wins, and its '*' parts go to marcaOPOR and zavodOPOR.
                                ' These two values are later joined again with '*' to find the
                                ' same entry's position. When nothing matches, both keep the
                                ' values they held before the call.
                                If Stoika(iStoik).Replace("*", " ") = stoica Then

                                    polozhenieOPOR = iStoik

                                    Try
                                        Dim massivstoiki() As String = Stoika(iStoik).Split("*")

                                        marcaOPOR = massivstoiki(0)
                                        zavodOPOR = massivstoiki(1)
                                    Catch ex As Exception

                                    End Try
                                    Exit For
                                End If

                            Next iStoik
                        Catch ex As Exception

                        End Try

                        'маска горизонтальная опоры
                        If Первоначальная_База.DataGridView3(22, i).Value Is DBNull.Value = False Then
                            ' MASOBORUD is overwritten only by a non-null, non-empty column 22;
                            ' otherwise it keeps its previous value.
                            If Первоначальная_База.DataGridView3(22, i).Value <> "" Then
                                MASOBORUD = Первоначальная_База.DataGridView3(22, i).Value
                            End If
                        End If


                        '22/06/2022

                        Dim tipukos As Integer = 0


                        Try
                            ' tipukos becomes 1 in two cases: column 23 is null or empty and
                            ' column 2, lowercased, contains "концев"; or column 23 equals "2".
                            ' Any other column 23 value leaves it at 0. A value of 1 later turns
                            ' the post type into one of the "только опора" types.
                            If Первоначальная_База.DataGridView3(23, i).Value Is DBNull.Value = False Then 'если значение в опоре содержится
                                If Первоначальная_База.DataGridView3(23, i).Value = "" Then 'если ничего нет 
                                    If Первоначальная_База.DataGridView3(2, i).Value.ToLower.Contains("концев") = True Then 'и опора выделена как концевая 
                                        tipukos = 1 'то выставляем как есть подкос
                                    End If
                                Else

                                    If Первоначальная_База.DataGridView3(23, i).Value = "2" Then

                                        tipukos = 1

                                    End If

                                End If
                            Else
                                If Первоначальная_База.DataGridView3(2, i).Value.ToLower.Contains("концев") = True Then 'и опора выделена как концевая 
                                    tipukos = 1 'то выставляем как есть подкос
                                End If
                            End If
                        Catch ex As Exception

                        End Try



                        'Если общее КРМ 0 то 
                        'сейчас в общем по 16 строке выльтывает
                        'Добавил в процедуре общее кабельное освещение которые вносят эту поправку в строку

                        'Если ответвление от КРМ? 501,12 в зависимости от значения в опор ВЛ +0 бет подкос +1 анкеный подкос +2 два подкоса
                        Try
                            ' Field 12 of row 501 is ';'-separated, and only its first element is
                            ' kept as the template. An empty field leaves the template "" and the
                            ' field is not touched.
                            Dim strokaTIP As String() = masBLOCK2023(501, 12).Split(";")
                            Dim StrokaTIPelement As String = ""
                            Try
                                StrokaTIPelement = strokaTIP(0)
                            Catch ex As Exception

                            End Try

                            Dim tipasastemki As Integer = 0


                            ' The number after '+' in column 3 sets how many copies of the
                            ' template stay in field 12. Example: "XYZ+2" with first element e
                            ' gives "e;e", 1 gives "e", and 0 or no '+' clears the field. Other
                            ' numbers such as 3 leave field 12 as it was. A non-numeric part after
                            ' '+' throws, and the Catch also leaves the field as it was.
                            If Первоначальная_База.DataGridView3(3, i).Value.Contains("+") = True Then
                                Dim massivminus() As String = Первоначальная_База.DataGridView3(3, i).Value.Split("+")
                                tipasastemki = massivminus(1)
                            End If


                            If StrokaTIPelement <> "" Then ' пока у всех стоит из таблицы 0 но дальше по мере реализации установки подкосов сделать возможность использовать тот который из таблицы приходит
                                If tipasastemki = 0 Then
                                    masBLOCK2023(501, 12) = ""
                                End If
                                If tipasastemki = 1 Then
                                    masBLOCK2023(501, 12) = StrokaTIPelement
                                End If
                                If tipasastemki = 2 Then
                                    masBLOCK2023(501, 12) = StrokaTIPelement & ";" & StrokaTIPelement
                                End If
                            End If

                        Catch ex As Exception

                        End Try


                        ' Console lengths are kept as text and read back with CDbl in the property
                        ' step. The defaults, "1" for both lengths with bracket type 0, remain
                        ' when column 19 is empty, "0" or has a part count other than 2 or 4.
                        Dim tipkonsoli1up As String = "1"
                        Dim tipkonsoli1dw As String = "1"
                        Dim tipkronshtein1 As Integer = 0
                        Dim tipkronshtein2 As Integer = 0


                        'добавляем кроншнейн если ничего не заполнено
                        Try
                            ' Forms of column 19. A non-zero value without '*' gives bracket type
                            ' 1 on both consoles with the default lengths. "t*L" sets both lengths
                            ' to L/1000, with type 0 when t is "0" and type 1 otherwise.
                            ' "t1*L1*t2*L2" sets the upper and lower consoles separately.
                            If Первоначальная_База.DataGridView3(19, i).Value = "" Then
                                tipkonsoli1up = "1"
                                tipkonsoli1dw = "1"
                                tipkronshtein1 = 0
                                tipkronshtein2 = 0
                            Else
                                If Первоначальная_База.DataGridView3(19, i).Value.ToString.Contains("*") = False Then
                                    If Первоначальная_База.DataGridView3(19, i).Value = "0" Then 'если ноль
                                        tipkonsoli1up = "1"
                                        tipkonsoli1dw = "1"
                                        tipkronshtein1 = 0
                                        tipkronshtein2 = 0
                                    Else
                                        tipkonsoli1up = "1"
                                        tipkonsoli1dw = "1"
                                        tipkronshtein1 = 1
                                        tipkronshtein2 = 1
                                    End If

                                Else

                                    Dim massivkronsh() As String = Первоначальная_База.DataGridView3(19, i).Value.ToString.Split("*")

                                    If massivkronsh.Length = 2 Then

                                        If massivkronsh(0) = "0" Then
                                            ' Example: "0*1500" gives 1.5 for both consoles and
                                            ' bracket type 0. The division makes a Double, which
                                            ' is stored as text and turned back into a number by
                                            ' CDbl later.
                                            tipkonsoli1up = massivkronsh(1) / 1000
                                            tipkonsoli1dw = massivkronsh(1) / 1000

                                            tipkronshtein1 = 0
                                            tipkronshtein2 = 0
                                        Else
                                            tipkonsoli1up = massivkronsh(1) / 1000
                                            tipkonsoli1dw = massivkronsh(1) / 1000

                                            tipkronshtein1 = 1
                                            tipkronshtein2 = 1
                                        End If
                                    End If

                                    ' Example: "2*1200*0*800" gives an upper length of 1.2 with
                                    ' bracket type 2 and a lower length of 0.8 with type 0. An
                                    ' upper type other than 0, 1 or 2, or a lower type other than
                                    ' 0 or 1, leaves that console at its defaults.
                                    If massivkronsh.Length = 4 Then

                                        If massivkronsh(0) = "0" Then 'тип консли прямая
                                            tipkonsoli1up = massivkronsh(1) / 1000

                                            tipkronshtein1 = 0

                                        End If

                                        If massivkronsh(0) = "1" Then 'тип конса угловая
                                            tipkonsoli1up = massivkronsh(1) / 1000
                                            tipkronshtein1 = 1

                                        End If

                                        If massivkronsh(0) = "2" Then 'тип конса угловая
                                            tipkonsoli1up = massivkronsh(1) / 1000
                                            tipkronshtein1 = 2

                                        End If

                                        'нижняя консоль если присутствует
                                        If massivkronsh(2) = "0" Then

                                            tipkonsoli1dw = massivkronsh(3) / 1000

                                            tipkronshtein2 = 0

                                        End If

                                        If massivkronsh(2) = "1" Then
                                            tipkonsoli1dw = massivkronsh(3) / 1000
                                            tipkronshtein2 = 1
                                        End If

                                    End If
                                End If

                            End If
                        Catch ex As Exception

                        End Try


                        ' tipkonsoli1prSDVG receives the brace layout code from column 18 and
                        ' stays "" when no code is set. The anchor, brace and grain lengths start
                        ' at "1". With the default consoles the brace threshold is 1 × 500 + 1 ×
                        ' 500 = 1000, so these defaults draw no brace, and a grain of 1 is treated
                        ' as below 200.
                        Dim tipkonsoli1prSDVG As String = ""
                        Dim radiuskrivizni As Double = 0
                        Dim tipKONanker As String = "1"
                        Dim tipKONkrnshtiaga As String = "1"
                        Dim tipKONzrno As String = "1"
                        '22/06/2022

                        Try
                            ' masPROVES holds per-post values from column 8 in the same order as
                            ' the post list in column 4. ipor is the post's position in that list,
                            ' found by rebuilding "marcaOPOR*zavodOPOR", and it stays 0 when there
                            ' is no match.
                            Dim masPROVES() As String = Первоначальная_База.DataGridView3(8, i).Value.ToString().Split("^")
                            Dim massivopor() As String = Первоначальная_База.DataGridView3(4, i).Value.ToString().Split("^")

                            Dim ipor As Integer = 0

                            Try
                                For ii As Integer = 0 To massivopor.Length - 1
                                    'ищем номер опоры
                                    If marcaOPOR & "*" & zavodOPOR = massivopor(ii) Then
                                        ipor = ii
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception

                            End Try

                            ' Column 5 picks which codes are accepted. For "1" or any number above
                            ' 3, an empty column 18 sets all three lengths to "0", and codes draw
                            ' their lengths from column 18 or masPROVES(0). Or evaluates both
                            ' comparisons, so a non-numeric column 5 throws here, and every length
                            ' keeps its "1" default.
                            If Первоначальная_База.DataGridView3(5, i).Value = "1" Or CDbl(Первоначальная_База.DataGridView3(5, i).Value) > 3 Then
                                If Первоначальная_База.DataGridView3(18, i).Value = "" Then

                                    tipKONanker = "0"
                                    tipKONkrnshtiaga = "0"
                                    tipKONzrno = "0"

                                Else

                                    ' Example: "1*1800" gives code "1" and anchor "1800", with no
                                    ' brace or grain. "4*300" gives code "4", the anchor from
                                    ' masPROVES(0) and grain "300". A value without '*' is
                                    ' accepted only as "3". Unlisted codes keep the defaults.
                                    Dim massivsdvg() As String = Первоначальная_База.DataGridView3(18, i).Value.Split("*")

                                    If massivsdvg.Length = 2 Then


                                        If massivsdvg(0) = "0" Then
                                            tipkonsoli1prSDVG = "0"

                                            tipKONanker = massivsdvg(1)
                                            tipKONkrnshtiaga = "0"
                                            tipKONzrno = "0"

                                        End If


                                        If massivsdvg(0) = "1" Then
                                            tipkonsoli1prSDVG = "1"

                                            tipKONanker = massivsdvg(1)
                                            tipKONkrnshtiaga = "0"
                                            tipKONzrno = "0"

                                        End If

                                        If massivsdvg(0) = "2" Then
                                            tipkonsoli1prSDVG = "2"

                                            tipKONanker = "0"
                                            tipKONkrnshtiaga = "0"
                                            tipKONzrno = massivsdvg(1)

                                        End If

                                        If massivsdvg(0) = "4" Then
                                            tipkonsoli1prSDVG = "4"

                                            tipKONanker = masPROVES(0)
                                            tipKONkrnshtiaga = "0"
                                            tipKONzrno = massivsdvg(1)
                                        End If

                                        If massivsdvg(0) = "5" Then
                                            tipkonsoli1prSDVG = "5"

                                            tipKONanker = masPROVES(0)
                                            tipKONkrnshtiaga = masPROVES(0)
                                            tipKONzrno = massivsdvg(1)

                                        End If
                                    Else

                                        If massivsdvg(0) = "3" Then
                                            tipkonsoli1prSDVG = "3"

                                            tipKONanker = masPROVES(0)
                                            tipKONkrnshtiaga = "0"
                                            tipKONzrno = "0"

                                        End If
                                    End If
                                End If

                            End If


                            ' Column 5 "2": an empty column 18 takes the anchor from this post's
                            ' own masPROVES entry. Codes 4, 8 and 9 are accepted with two parts, 3
                            ' and 10 with one part. Code 9 stores its second part as the radius
                            ' used for the angle in the property step.
                            If Первоначальная_База.DataGridView3(5, i).Value = "2" Then

                                If Первоначальная_База.DataGridView3(18, i).Value = "" Then
                                    tipKONanker = masPROVES(ipor)
                                    tipKONkrnshtiaga = "0"
                                    tipKONzrno = "0"

                                Else

                                    Dim massivshlei() As String = Первоначальная_База.DataGridView3(18, i).Value.Split("*")

                                    If massivshlei.Length = 2 Then

                                        If massivshlei(0) = "4" Then
                                            tipkonsoli1prSDVG = "4"

                                            tipKONanker = masPROVES(ipor)
                                            tipKONkrnshtiaga = "0"
                                            tipKONzrno = massivshlei(1)
                                        End If

                                        If massivshlei(0) = "8" Then
                                            tipkonsoli1prSDVG = "8"

                                            tipKONanker = masPROVES(ipor)
                                            tipKONkrnshtiaga = massivshlei(1)
                                            tipKONzrno = "0"
                                        End If

                                        If massivshlei(0) = "9" Then
                                            tipkonsoli1prSDVG = "9"

                                            radiuskrivizni = massivshlei(1)

                                            tipKONanker = masPROVES(ipor)
                                            tipKONkrnshtiaga = masPROVES(ipor)
                                            tipKONzrno = "0"

                                        End If


                                    Else

                                        If massivshlei(0) = "3" Then
                                            tipkonsoli1prSDVG = "3"

                                            tipKONanker = masPROVES(ipor)
                                            tipKONkrnshtiaga = "0"
                                            tipKONzrno = "0"
                                        End If

                                        If massivshlei(0) = "10" Then
                                            tipkonsoli1prSDVG = "10"

                                            tipKONanker = masPROVES(ipor)
                                            tipKONkrnshtiaga = "0"
                                            tipKONzrno = "0"
                                        End If

                                    End If
                                End If

                            End If

                            'Надо знать расположение опоры в строке substring

                            If Первоначальная_База.DataGridView3(5, i).Value = "3" Then

                                ' Column 5 "3": a masPROVES entry "x*y" is split so that y becomes
                                ' the anchor and x the brace; an entry without '*' is used whole
                                ' for both. Codes 5, 8, 9 and 7 are accepted with two parts and 6
                                ' with one part.
                                If Первоначальная_База.DataGridView3(18, i).Value = "" Then

                                    If masPROVES(ipor).Contains("*") = False Then
                                        tipKONanker = masPROVES(ipor)
                                        tipKONkrnshtiaga = masPROVES(ipor)
                                        tipKONzrno = "0"

                                    Else

                                        Dim massivmen() As String = masPROVES(ipor).Split("*")

                                        tipKONanker = massivmen(1)
                                        tipKONkrnshtiaga = massivmen(0)
                                        tipKONzrno = "0"

                                    End If

                                Else

                                    Dim massivshlei() As String = Первоначальная_База.DataGridView3(18, i).Value.Split("*")

                                    If massivshlei.Length = 2 Then

                                        If massivshlei(0) = "5" Then
                                            tipkonsoli1prSDVG = "5"

                                            tipKONanker = masPROVES(ipor)
                                            tipKONkrnshtiaga = "0"
                                            tipKONzrno = massivshlei(1)
                                        End If

                                        If massivshlei(0) = "8" Then
                                            tipkonsoli1prSDVG = "8"

                                            tipKONanker = masPROVES(ipor)
                                            tipKONkrnshtiaga = massivshlei(1)
                                            tipKONzrno = "0"
                                        End If

                                        If massivshlei(0) = "9" Then
                                            tipkonsoli1prSDVG = "9"

                                            radiuskrivizni = massivshlei(1)

                                            tipKONanker = masPROVES(ipor)
                                            tipKONkrnshtiaga = masPROVES(ipor)
                                            tipKONzrno = "0"

                                        End If

                                        ' Codes 7 and 6 split the post's entry the same way as the
                                        ' empty column 18 case and differ from it only by
                                        ' recording their code.
                                        If massivshlei(0) = "7" Then 'тип ВГ3777
                                            tipkonsoli1prSDVG = "7"

                                            If masPROVES(ipor).Contains("*") = False Then
                                                tipKONanker = masPROVES(ipor)
                                                tipKONkrnshtiaga = masPROVES(ipor)
                                                tipKONzrno = "0"

                                            Else

                                                Dim massivmen() As String = masPROVES(ipor).Split("*")

                                                tipKONanker = massivmen(1)
                                                tipKONkrnshtiaga = massivmen(0)
                                                tipKONzrno = "0"

                                            End If

                                        End If

                                    Else

                                        If massivshlei(0) = "6" Then 'тип ВГ3777

                                            tipkonsoli1prSDVG = "6"

                                            If masPROVES(ipor).Contains("*") = False Then
                                                tipKONanker = masPROVES(ipor)
                                                tipKONkrnshtiaga = masPROVES(ipor)
                                                tipKONzrno = "0"

                                            Else

                                                Dim massivmen() As String = masPROVES(ipor).Split("*")

                                                tipKONanker = massivmen(1)
                                                tipKONkrnshtiaga = massivmen(0)
                                                tipKONzrno = "0"

                                            End If

                                        End If
                                    End If


                                End If

                            End If
                        Catch ex As Exception

                        End Try

                        Try
                            Dim dopsvoistva As String = ""
                            ' Cleared first, so it stays empty when no record in the custom
                            ' property matches.
                            svoistva(25) = ""

                            ' Reads the document's custom summary value stored under the key
                            ' "Построение_TALRIVIO". Records are separated by '$' and fields by
                            ' '^'. The first record whose field 1 equals masBLOCK2023(501,
                            ' DISTANCE) is used, and the search then stops.
                            Activdoc.SummaryInfo.GetCustomByKey("Построение_TALRIVIO", dopsvoistva)

                            Dim stroki As String() = dopsvoistva.Split("$")
                            For ni5 As Integer = 0 To stroki.Length - 1
                                Dim stjson() As String = stroki(ni5).Split("^")

                                If stjson(1) = masBLOCK2023(501, DISTANCE) Then
                                    ' Field 6 holds items separated by '#' whose own fields are
                                    ' separated by '@'. The item whose first field equals
                                    ' ComboBox4.Text supplies its field 6, with '&' turned back
                                    ' into '^', since '^' cannot appear inside a field taken from
                                    ' a '^' split. A record or item with too few fields throws,
                                    ' and the Catch keeps svoistva(25) as it was at that point.
                                    Dim stmass As String = stjson(6)
                                    If stmass <> "" Then
                                        Dim stpod() As String = stmass.Split("^")

                                        For ni1 As Integer = 0 To stpod.Length - 1
                                            Dim stpod1() As String = stpod(ni1).Split("#")
                                            For ni3 As Integer = 0 To stpod1.Length - 1
                                                Dim stpod2() As String = stpod1(ni3).Split("@")

                                                If stpod2(0) = ComboBox4.Text Then
                                                    svoistva(25) = stpod2(6).Replace("&", "^")
                                                    Exit For
                                                End If
                                            Next ni3
                                        Next ni1
                                    End If
                                    Exit For
                                End If

                            Next ni5
                        Catch ex As Exception

                        End Try

                        Try
                            Dim osnovnayaTrassa As Integer = 0
                            ' This step runs only when field 32 of row 501 is "Основная трасса".
                            ' Otherwise svoistva 11, 29 and 30 keep their earlier values, and they
                            ' are still copied into row 501 further down.
                            If masBLOCK2023(501, 32) = "Основная трасса" Then
                                osnovnayaTrassa = 1
                            End If

                            If osnovnayaTrassa = 1 Then

                                Dim masseLENTOCHN() As String = Первоначальная_База.DataGridView3(12, i).Value.ToString().Split("^")
                                Dim opornapocen() As String = Первоначальная_База.DataGridView3(4, i).Value.ToString().Split("^")
                                Dim silamar() As String = Первоначальная_База.DataGridView3(5, i).Value.ToString().Split("^")

                                ' Joins the chosen post entry, the first '^' part of column 5,
                                ' "шт." and the first part of column 12 with '*'. When field 13 is
                                ' "1", the column-12 part is dropped, and "0" is placed before
                                ' "шт.".
                                svoistva(11) = opornapocen(polozhenieOPOR) & "*" & silamar(0) & "*" & "шт." & "*" & masseLENTOCHN(0)

                                If masBLOCK2023(501, 13) = "1" Then
                                    svoistva(11) = opornapocen(polozhenieOPOR) & "*" & silamar(0) & "*" & "0" & "*" & "шт."
                                End If


                                'получаем количество строк в базе от 1 до ...
                                Dim kollinies As Integer = 0
                                Try

                                    Dim massmos() As String = masseLENTOCHN(0).Split("*")

                                    ' Counts the lines in the first part of column 12: the number
                                    ' of '*' pieces divided by 3, plus 1. The result is stored in
                                    ' an Integer with round-half-to-even. Example: 6 pieces give
                                    ' 3; 4 pieces give 2.33, which becomes 2. The count is then
                                    ' used to check the part-5 notes.
                                    kollinies = (massmos.Length / 3) + 1

                                Catch ex As Exception

                                End Try



                                DataGridView1.ClearSelection()
                                DataGridView1.CurrentCell = Nothing 'без этото не работает

                                Dim smsvet As String = ""
                                Dim smsvet2 As String = ""

                                ' Joins the column-0 value of every grid row with ';'; for
                                ' example, rows "A" and "B" give "A;B". These names come from the
                                ' first stage.
                                For nb As Integer = 0 To DataGridView1.RowCount - 1
                                    smsvet = smsvet + DataGridView1(0, nb).Value + ";"
                                Next
                                If smsvet.EndsWith(";") = True Then
                                    smsvet = smsvet.Remove(smsvet.Length - 1, 1) 'удаляется последний символ иначе в ячейке две строки
                                End If


                                Dim primstring As String = ""


                                ' The read needs at least six parts; a shorter value skips it.
                                If masseLENTOCHN.Length < 6 Then
                                Else
                                    ' Example: with kollinies 3, the part-5 value "a*b" splits
                                    ' into 2 pieces, so primstring becomes "*a*b"; with 3 pieces
                                    ' it is used as it stands. If there is no part 5, or it is
                                    ' empty, primstring stays "".
                                    If masseLENTOCHN(5) <> "" Then
                                        Dim massZAPOVLENIE() As String = masseLENTOCHN(5).Split("*")
                                        If massZAPOVLENIE.Length <> kollinies Then
                                            primstring = "*" & masseLENTOCHN(5)
                                        Else
                                            primstring = masseLENTOCHN(5)
                                        End If
                                    End If

                                End If


                                ' SPEC receives the post specification, the joined fixture names,
                                ' an empty second list and primstring. svoistva(30) takes
                                ' primstring after the call.
                                SPEC(svoistva(11), smsvet, smsvet2, primstring)

                                svoistva(30) = primstring

                                Try
                                    ' Shows a balloon notification from the tray icon NI saying
                                    ' the pole specification has changed; any failure to show it
                                    ' is ignored.
                                    NI.Text = My.Application.Info.Title
                                    NI.BalloonTipTitle = "Примечание:"
                                    NI.BalloonTipIcon = ToolTipIcon.Info
                                    NI.Icon = Me.Icon
                                    NI.BalloonTipText = "Спецификация опоры изменилась!!!"
                                    NI.Visible = True
                                    NI.ShowBalloonTip(2)
                                Catch ex As Exception
                                End Try


                                Try
                                    ' A value of four parts or fewer has no fifth part, so
                                    ' svoistva(29) is cleared instead.
                                    If masseLENTOCHN.Length > 4 Then
                                        svoistva(29) = masseLENTOCHN(4)
                                    Else
                                        svoistva(29) = ""
                                    End If

                                Catch ex As Exception

                                End Try
                                ' When field 13 is "1", the notes in svoistva 29 and 30 are
                                ' cleared after being set, to match the shorter svoistva(11) form
                                ' above.
                                If masBLOCK2023(501, 13) = "1" Then
                                    svoistva(30) = ""
                                    svoistva(29) = ""

                                End If
                            End If

                        Catch ex As Exception

                        End Try


                        '+****************************************************************************************************

                        'Заменено 04/05/2025
                        Try

                            ' Starts from field 16 of row 501. A value of "0" or "" is kept as it
                            ' is; anything else is rebuilt below.
                            svoistva(15) = masBLOCK2023(501, 16)

                            If svoistva(15) <> "0" And svoistva(15) <> "" Then

                                'обновляем количество в спецификации
                                'Собираем сумму из ячеек по номерам линий ВЛ и ВГ под ВЛ накладные ж.б. опоры или прочее

                                Dim StrochkaMO As String = ""

                                ' Each '^' entry begins with "mark;number". The mark is looked up
                                ' in the '^' list made by appending column 24 to column 16 of the
                                ' reference row. The first element whose first '*' field equals
                                ' the mark is rebuilt as "mark;number*rest". Example: entry
                                ' "M;2*…" and element "M*x*y" give "M;2*x*y". The number picks the
                                ' grid row whose column-0 name is passed to SPECdop.
                                Dim massivstroki() As String = svoistva(15).ToString.Split("^")
                                For j As Integer = 0 To massivstroki.Length - 1
                                    Dim elementstr() As String = massivstroki(j).Split("*")

                                    Dim linianomer() As String = elementstr(0).Split(";")

                                    Dim slozhenielinii As String = Первоначальная_База.DataGridView3(16, i).Value + Первоначальная_База.DataGridView3(24, i).Value
                                    Dim massivlinii() As String = slozhenielinii.Split("^")
                                    For i1 As Integer = 0 To massivlinii.Length - 1
                                        Dim elementslinii() As String = massivlinii(i1).Split("*")
                                        If linianomer(0) = elementslinii(0) Then 'Марка линии совпадает
                                            'ищем номера линий чтобы изменить ей номер
                                            If CInt(linianomer(1)) <= DataGridView1.RowCount Then
                                                massivlinii(i1) = elementslinii(0) & ";" & linianomer(1) & "*" & massivlinii(i1).Remove(0, massivlinii(i1).IndexOf("*") + 1)

                                                Dim ll As String = DataGridView1(0, CInt(linianomer(1)) - 1).Value

                                                Dim forSPECdop As String = ""

                                                SPECdop(massivlinii(i1), ll, forSPECdop)

                                                If StrochkaMO = "" Then
                                                    StrochkaMO = massivlinii(i1)
                                                Else
                                                    StrochkaMO = StrochkaMO & "^" & massivlinii(i1)
                                                End If

                                            End If
                                            Exit For
                                        End If
                                    Next i1

                                Next j

                                ' When no entry qualifies, svoistva(15) becomes empty.
                                svoistva(15) = StrochkaMO

                            End If

                        Catch ex As Exception

                        End Try

                        '02/05/2022
                        Try
                            'ИЗМЕНЯЕМ К - чество масс
                            Dim Strokamassiv As String = masBLOCK2023(501, 23)
                            ' The linked handles in field 23 of row 501 are separated by '^'. Each
                            ' one is opened through HandleToObject and passed to InfoBLOCK2023
                            ' with row index 200, and the code below works on row 200 of
                            ' masBLOCK2023. Nothing happens for "0" or "".
                            If Strokamassiv <> "0" And Strokamassiv <> "" Then

                                Dim stroka200 As String = masBLOCK2023(501, 0) & masBLOCK2023(501, 1) & masBLOCK2023(501, 43) 'Наименование линии и участка и номер опоры

                                Dim stepbeg As Integer = 0
                                Dim stepend As Integer = 1
                                Dim massMO() As String = Strokamassiv.Split("^")
                                Dim ZanovaMO As String = ""


                                Dim obektbl200 As Object

                                For i200MO As Integer = 0 To massMO.Length - 1
                                    Try
                                        obektbl200 = Activdoc.HandleToObject(massMO(i200MO))
                                        Try
                                            InfoBLOCK2023(obektbl200, 200)
                                        Catch ex As Exception
                                            ' A handle whose read throws is skipped. Because it is
                                            ' never appended, it drops out of ZanovaMO. The same
                                            ' happens when HandleToObject throws or field 8 of row
                                            ' 200 is empty.
                                            Continue For

                                        End Try

                                        If masBLOCK2023(200, 8) <> "" Then

                                            ' The linked block takes the pole and line now chosen
                                            ' in ComboBox4 and ComboBox3.
                                            masBLOCK2023(200, 2) = ComboBox4.Text 'индекс опоры
                                            masBLOCK2023(200, 3) = ComboBox3.Text ' индекс имени линии

                                            ' OTvetv and zajmanostidr are copied before any edit,
                                            ' so the loops below work from the original text even
                                            ' while field 40 is being rewritten.
                                            Dim OTvetv As String = masBLOCK2023(200, 40)


                                            Dim zajmanostidr As String = masBLOCK2023(200, 16)


                                            Try
                                                'определяем является ли опора абонентской ответвление и заходим в папрметры что на участке
                                                If masBLOCK2023(200, 32) = "Абонентское ответвление" Then

                                                    If OTvetv <> "" And OTvetv <> "0" Then

                                                        Dim massivOTV() As String = OTvetv.Split("^")

                                                        For i5 As Integer = 0 To massivOTV.Length - 1
                                                            Dim elementOTV() As String = massivOTV(i5).Split("*")

                                                            Dim elemetmark() As String = elementOTV(1).Split(";")

                                                            'TEXT от ячейки в текст элемента марка и количество
                                                            Dim tipsvetnomK() As String = Первоначальная_База.DataGridView3(12, i).Value.ToString().Split("^")
                                                            Dim TEXTsveta As String = ""
                                                            Dim typeoss As Integer = 0

                                                            ' The entry's prefix picks which '^' part of column
                                                            ' 12 replaces everything after field 2 of the entry.
                                                            ' "1ф" takes part 1 and "3ф" part 2, both handled by
                                                            ' SPECotv; "3м" takes part 3 and is handled by
                                                            ' SPECmag. An entry with none of these prefixes gets
                                                            ' an empty fourth field and goes to SPECotv.
                                                            If massivOTV(i5).StartsWith("1ф") = True Then
                                                                TEXTsveta = tipsvetnomK(1)
                                                                typeoss = 0
                                                            End If
                                                            If massivOTV(i5).StartsWith("3ф") = True Then
                                                                TEXTsveta = tipsvetnomK(2)
                                                                typeoss = 0
                                                            End If
                                                            If massivOTV(i5).StartsWith("3м") = True Then
                                                                TEXTsveta = tipsvetnomK(3)
                                                                typeoss = 1
                                                            End If

                                                            ' A row number beyond the grid falls back to row 1,
                                                            ' but only for choosing the fixture name; the entry
                                                            ' itself keeps its number.
                                                            If CInt(elemetmark(1)) > DataGridView1.RowCount Then
                                                                elemetmark(1) = "1"
                                                            End If

                                                            Dim nachaClSv As String = DataGridView1(0, CInt(elemetmark(1)) - 1).Value
                                                            Dim chastnostototsv As String = masBLOCK2023(200, 4)


                                                            TEXTsveta = elementOTV(0) & "*" & elementOTV(1) & "*" & elementOTV(2) & "*" & TEXTsveta

                                                            If typeoss = 0 Then
                                                                SPECotv(TEXTsveta, nachaClSv, chastnostototsv)
                                                            Else
                                                                SPECmag(TEXTsveta, nachaClSv, chastnostototsv)
                                                            End If

                                                            massivOTV(i5) = TEXTsveta
                                                            ' Field 40 is rewritten after every entry, so an
                                                            ' exception at a later entry still leaves the
                                                            ' earlier entries updated.
                                                            masBLOCK2023(200, 40) = String.Join("^", massivOTV)

                                                        Next i5
                                                    End If
                                                End If

                                                If masBLOCK2023(200, 32) = "Магистральное ответвление" Then

                                                    If OTvetv <> "" And OTvetv <> "0" Then


                                                        Dim massivOTV() As String = OTvetv.Split("^")

                                                        For i5 As Integer = 0 To massivOTV.Length - 1
                                                            Dim elementOTV() As String = massivOTV(i5).Split("*")
                                                            Dim elemetmark() As String = elementOTV(1).Split(";")

                                                            'TEXT от ячейки в текст элемента марка и количество
                                                            Dim tipsvetnomK() As String = Первоначальная_База.DataGridView3(12, i).Value.ToString().Split("^")
                                                            Dim TEXTsveta As String = ""
                                                            Dim typeoss As Integer = 0

                                                            ' In a magistral branch, the fourth field always
                                                            ' comes from part 3 of column 12, and SPECmag
                                                            ' handles every entry. The third argument is the
                                                            ' item at the same position in the ';' list of field
                                                            ' 5, with one leading space removed. Both lists must
                                                            ' therefore be in the same order, and a shorter
                                                            ' field-5 list throws at that entry.
                                                            TEXTsveta = tipsvetnomK(3)

                                                            Dim nachaClSv As String = DataGridView1(0, CInt(elemetmark(1)) - 1).Value

                                                            Dim chastnostototsv As String = masBLOCK2023(200, 5)

                                                            Dim massT5() As String = chastnostototsv.Split(";")


                                                            chastnostototsv = massT5(i5)
                                                            If chastnostototsv.StartsWith(" ") = True Then
                                                                chastnostototsv = chastnostototsv.Remove(0, 1)
                                                            End If


                                                            TEXTsveta = elementOTV(0) & "*" & elementOTV(1) & "*" & elementOTV(2) & "*" & TEXTsveta


                                                            SPECmag(TEXTsveta, nachaClSv, chastnostototsv)

                                                            massivOTV(i5) = TEXTsveta


                                                        Next i5

                                                        Dim NOVOEOTVET As String = ""

                                                        ' Joins the rebuilt entries with '^'. Unlike the
                                                        ' abonent branch, field 40 is written only after
                                                        ' every entry has been processed.
                                                        For i8 As Integer = 0 To massivOTV.Length - 1
                                                            If i8 = 0 Then
                                                                NOVOEOTVET = massivOTV(i8)
                                                            Else

                                                                NOVOEOTVET = NOVOEOTVET & "^" & massivOTV(i8)

                                                            End If
                                                        Next i8

                                                        masBLOCK2023(200, 40) = NOVOEOTVET

                                                    End If
                                                End If


                                                ' Field 16 of row 200 is rebuilt the same way as
                                                ' svoistva(15), but without the row-count check.
                                                ' SPECdop receives the column-0 name of grid row 0,
                                                ' or field 4 of row 200 for an abonent branch.
                                                If zajmanostidr <> "" And zajmanostidr <> "0" Then
                                                    'ПОДКЛЮЧАЕМ В НИЖНЮЮ И ВЕРХНЮЮ ПРОВЕРЯЕМ НЕ НАКЛАДНАЯ ИЛИ НЕЕ УЖЕ НАГРУЖЕНА
                                                    Dim lll As String = "0"

                                                    Dim massKO() As String = zajmanostidr.Split("^")

                                                    For i456 As Integer = 0 To massKO.Length - 1

                                                        Dim elements() As String = massKO(i456).Split("*")
                                                        Dim linianomerKO() As String = elements(0).Split(";")

                                                        Dim slozhenielinii As String = Первоначальная_База.DataGridView3(16, i).Value + Первоначальная_База.DataGridView3(24, i).Value
                                                        Dim massivlinii() As String = slozhenielinii.Split("^")

                                                        For i1 As Integer = 0 To massivlinii.Length - 1
                                                            Dim elementslinii() As String = massivlinii(i1).Split("*")
                                                            If linianomerKO(0) = elementslinii(0) Then
                                                                massivlinii(i1) = elementslinii(0) & ";" & linianomerKO(1) & "*" & massivlinii(i1).Remove(0, massivlinii(i1).IndexOf("*") + 1)

                                                                Dim nachsecSDGV As String = DataGridView1(0, 0).Value

                                                                If masBLOCK2023(200, 32) = "Абонентское ответвление" Then

                                                                    nachsecSDGV = masBLOCK2023(200, 4)

                                                                End If

                                                                Dim chasntototsv As String = ""
                                                                SPECdop(massivlinii(i1), nachsecSDGV, chasntototsv)

                                                                If lll = "0" Then
                                                                    lll = massivlinii(i1)
                                                                Else
                                                                    lll = lll & "^" & massivlinii(i1)
                                                                End If
                                                                Exit For
                                                            End If
                                                        Next i1

                                                    Next i456

                                                    masBLOCK2023(200, 16) = lll
                                                End If
                                            Catch ex As Exception

                                            End Try

                                            ' SOHRAN2023 is called with the same object and row
                                            ' index even when the updates above threw, since their
                                            ' Catch lies inside this block. The handle is then
                                            ' kept in ZanovaMO.
                                            SOHRAN2023(obektbl200, 200)
                                            If ZanovaMO = "" Then
                                                ZanovaMO = massMO(i200MO)
                                            Else
                                                ZanovaMO = ZanovaMO & "^" & massMO(i200MO)
                                            End If
                                        End If

                                    Catch ex As Exception

                                    End Try
                                Next i200MO


                                ' Field 23 is rewritten only when the list of remaining handles
                                ' differs from the original, which happens when handles were
                                ' dropped above.
                                If ZanovaMO <> Strokamassiv Then

                                    Strokamassiv = ZanovaMO
                                    'ПЕРЕЗАПИСЫВАЕМ
                                    masBLOCK2023(501, 23) = Strokamassiv

                                End If
                            End If

                        Catch ex As Exception

                        End Try

                        '******************************************************************************************

                        Activdoc.Layers.item("Блок_атрибут").Lock = False

                        ' The layer "Блок_атрибут" is unlocked just before this Try and locked
                        ' again just after it. The lock after it runs even when a step inside
                        ' throws, because the Catch comes first.
                        Try

                            masBLOCK2023(501, 2) = ComboBox4.Text
                            ' Attributes 0 and 5 both receive the pole index from ComboBox4.
                            ' VINOSKAOP is then called with the attribute and dynamic property
                            ' arrays.
                            varAttributesBlPAM(0).TextString = ComboBox4.Text 'индекс опоры
                            varAttributesBlPAM(5).TextString = ComboBox4.Text 'индекс опоры


                            VINOSKAOP(varAttributesBlPAM, vardynamicblockpropertiesBlPAM)

                            masBLOCK2023(501, 3) = ComboBox3.Text ' индекс имени линии


                            ' Copies the computed values into row 501. svoistva(12) is not set in
                            ' this method, so field 40 gets whatever svoistva(12) already held.
                            masBLOCK2023(501, 7) = svoistva(11)
                            masBLOCK2023(501, 40) = svoistva(12)
                            masBLOCK2023(501, 16) = svoistva(15)
                            masBLOCK2023(501, 17) = svoistva(25)

                            masBLOCK2023(501, 18) = svoistva(29)
                            masBLOCK2023(501, 19) = svoistva(30)

                            ' vartipstoiki starts as the plain post. The brace checks raise it,
                            ' and then the leader, "только опора" and existing-post rules rewrite
                            ' it, in that order.
                            Dim vartipstoiki As String = "1. Стойка"

                            Try

                                ' Property 52 starts equal to property 18 as it was before this
                                ' step. Codes that do not set 52 leave it at that value.
                                vardynamicblockpropertiesBlPAM(52).value = vardynamicblockpropertiesBlPAM(18).value


                                If tipkonsoli1prSDVG = "" Then

                                    ' The threshold is (upper + lower) × 500. Example: upper 1 and
                                    ' lower 1 give 1000. An anchor of "1200" then sets property 18
                                    ' to 1200 × MASHTAB / 1000 and the type "2. Стойка + 1
                                    ' подкос", while "800" changes neither. With no code, a brace
                                    ' length past the threshold also sets property 24 and the
                                    ' two-brace type.
                                    If CDbl(tipKONanker) < CDbl(tipkonsoli1up) * 500 + CDbl(tipkonsoli1dw) * 500 Then

                                    Else
                                        vardynamicblockpropertiesBlPAM(18).value = CDbl(tipKONanker) * MASHTAB / 1000
                                        vartipstoiki = "2. Стойка + 1 подкос"
                                    End If

                                    If CDbl(tipKONkrnshtiaga) < CDbl(tipkonsoli1up) * 500 + CDbl(tipkonsoli1dw) * 500 Then
                                    Else
                                        vardynamicblockpropertiesBlPAM(24).value = CDbl(tipKONkrnshtiaga) * MASHTAB / 1000
                                        vartipstoiki = "3. Стойка + 2 подкоса"
                                    End If

                                End If

                                ' Codes 0, 1 and 3 apply only the anchor check; code 2 changes
                                ' nothing.
                                If tipkonsoli1prSDVG = "0" Then 'если прямой верхний подкос горизонтальный

                                    If CDbl(tipKONanker) < CDbl(tipkonsoli1up) * 500 + CDbl(tipkonsoli1dw) * 500 Then
                                    Else
                                        vardynamicblockpropertiesBlPAM(18).value = CDbl(tipKONanker) * MASHTAB / 1000
                                        vartipstoiki = "2. Стойка + 1 подкос"
                                    End If
                                End If
                                If tipkonsoli1prSDVG = "1" Then 'если угловой верхний подкос

                                    If CDbl(tipKONanker) < CDbl(tipkonsoli1up) * 500 + CDbl(tipkonsoli1dw) * 500 Then
                                    Else
                                        vardynamicblockpropertiesBlPAM(18).value = CDbl(tipKONanker) * MASHTAB / 1000
                                        vartipstoiki = "2. Стойка + 1 подкос"
                                    End If

                                End If

                                If tipkonsoli1prSDVG = "2" Then 'если перпендекулярный верхний подкос
                                End If

                                If tipkonsoli1prSDVG = "3" Then 'если перпендикулярный нижний подкос
                                    If CDbl(tipKONanker) < CDbl(tipkonsoli1up) * 500 + CDbl(tipkonsoli1dw) * 500 Then
                                    Else
                                        vardynamicblockpropertiesBlPAM(18).value = CDbl(tipKONanker) * MASHTAB / 1000
                                        vartipstoiki = "2. Стойка + 1 подкос"
                                    End If

                                End If
                                ' Codes 4, 5, 8 and 10 set their properties without any threshold.
                                ' Codes 4, 8 and 10 put half the scaled anchor in 18 and the full
                                ' scaled anchor in 52. Code 5 puts the full value in 18 and twice
                                ' it in 52. Code 8 also scales the brace into 24.
                                If tipkonsoli1prSDVG = "4" Then 'если параллелельный верхний подкос двойной подкос

                                    vardynamicblockpropertiesBlPAM(18).value = CDbl(tipKONanker) * MASHTAB / 2000
                                    vardynamicblockpropertiesBlPAM(52).value = CDbl(tipKONanker) * MASHTAB / 1000
                                    vartipstoiki = "2. Стойка + 1 подкос"
                                End If
                                If tipkonsoli1prSDVG = "5" Then 'если параллелельный верхний подкос двойной подкос

                                    vardynamicblockpropertiesBlPAM(18).value = CDbl(tipKONanker) * MASHTAB / 1000


                                    vardynamicblockpropertiesBlPAM(52).value = 2 * CDbl(tipKONanker) * MASHTAB / 1000
                                    vartipstoiki = "3. Стойка + 2 подкоса"
                                End If
                                ' Codes 6 and 7 apply both the anchor and the brace check, like
                                ' the case with no code.
                                If tipkonsoli1prSDVG = "6" Then 'если наклонный верхний подкос
                                    If CDbl(tipKONanker) < CDbl(tipkonsoli1up) * 500 + CDbl(tipkonsoli1dw) * 500 Then
                                    Else
                                        vardynamicblockpropertiesBlPAM(18).value = CDbl(tipKONanker) * MASHTAB / 1000
                                        vartipstoiki = "2. Стойка + 1 подкос"
                                    End If

                                    If CDbl(tipKONkrnshtiaga) < CDbl(tipkonsoli1up) * 500 + CDbl(tipkonsoli1dw) * 500 Then
                                    Else
                                        vardynamicblockpropertiesBlPAM(24).value = CDbl(tipKONkrnshtiaga) * MASHTAB / 1000
                                        vartipstoiki = "3. Стойка + 2 подкоса"
                                    End If
                                End If
                                If tipkonsoli1prSDVG = "7" Then 'если наклонный нижний подкос
                                    If CDbl(tipKONanker) < CDbl(tipkonsoli1up) * 500 + CDbl(tipkonsoli1dw) * 500 Then
                                    Else
                                        vardynamicblockpropertiesBlPAM(18).value = CDbl(tipKONanker) * MASHTAB / 1000
                                        vartipstoiki = "2. Стойка + 1 подкос"
                                    End If
                                    If CDbl(tipKONkrnshtiaga) < CDbl(tipkonsoli1up) * 500 + CDbl(tipkonsoli1dw) * 500 Then
                                    Else
                                        vardynamicblockpropertiesBlPAM(24).value = CDbl(tipKONkrnshtiaga) * MASHTAB / 1000
                                        vartipstoiki = "3. Стойка + 2 подкоса"
                                    End If
                                End If
                                If tipkonsoli1prSDVG = "8" Then 'если кронштейн на зерне
                                    vardynamicblockpropertiesBlPAM(24).value = CDbl(tipKONkrnshtiaga) * MASHTAB / 1000
                                    vardynamicblockpropertiesBlPAM(18).value = CDbl(tipKONanker) * MASHTAB / 2000
                                    vardynamicblockpropertiesBlPAM(52).value = CDbl(tipKONanker) * MASHTAB / 1000
                                    vartipstoiki = "3. Стойка + 2 подкоса"
                                End If
                                If tipkonsoli1prSDVG = "9" Then 'если кронштейн ДЦСОПГ
                                    vardynamicblockpropertiesBlPAM(24).value = CDbl(tipKONkrnshtiaga) * MASHTAB / 1000
                                    vardynamicblockpropertiesBlPAM(18).value = CDbl(tipKONanker) * MASHTAB / 1000

                                    ' radius / 2000 is divided by property 15, and property 28
                                    ' gets twice the arcsine of the result. Example: a radius of
                                    ' 1000 and property 15 equal to 1 give asin(0.5) ≈ 0.5236, so
                                    ' property 28 becomes ≈ 1.0472 radians. Property 15 is read
                                    ' here before the lower-console step below overwrites it. A
                                    ' ratio outside -1..1 gives NaN.
                                    Dim SINUS As Double = radiuskrivizni / 2000
                                    Dim otvetSINUS As Double = 0

                                    otvetSINUS = Math.Asin(SINUS / CDbl(vardynamicblockpropertiesBlPAM(15).value))
                                    vardynamicblockpropertiesBlPAM(28).value = otvetSINUS * 2

                                    vartipstoiki = "3. Стойка + 2 подкоса"
                                End If

                                If tipkonsoli1prSDVG = "10" Then 'если УГВ-2000-2Г
                                    vardynamicblockpropertiesBlPAM(18).value = CDbl(tipKONanker) * MASHTAB / 2000
                                    vardynamicblockpropertiesBlPAM(52).value = CDbl(tipKONanker) * MASHTAB / 1000


                                    vartipstoiki = "2. Стойка + 1 подкос"
                                End If

                                '28/05/2022
                                If CDbl(tipKONzrno) < 200 Then
                                    ' A grain below 200, including the default "1", sets property
                                    ' 41 to 0.0001 rather than zero. A grain of 200 or more is
                                    ' scaled like the other lengths.
                                    vardynamicblockpropertiesBlPAM(41).value = 0.0001
                                Else

                                    vardynamicblockpropertiesBlPAM(41).value = CDbl(tipKONzrno) * MASHTAB / 1000
                                End If

                            Catch ex As Exception

                            End Try

                            'добавляем изменение опоры на выноску при гориз изменения

                            If masBLOCK2023(501, 26).Contains("выноска") = True Then

                                ' The leader check reads field 26 before it is overwritten with
                                ' the new type below, so it tests the type stored earlier. Each
                                ' mapping reads the result of the one before. Example: "1. Стойка"
                                ' with a leader becomes "8. Стойка (выноска)", with tipukos 1 then
                                ' "5. Стойка (только опора)", and with field 13 "1" finally "18.
                                ' Существующая стойка (только опора)".
                                If vartipstoiki = "1. Стойка" Then
                                    vartipstoiki = "8. Стойка (выноска)"
                                End If

                                If vartipstoiki = "2. Стойка + 1 подкос" Then
                                    vartipstoiki = "9. Стойка + 1 подкос (выноска)"
                                End If

                                If vartipstoiki = "3. Стойка + 2 подкоса" Then
                                    vartipstoiki = "10. Стойка + 2 подкоса (выноска)"
                                End If

                            End If


                            ' Applies only when field 22 of row 501 is empty; a leader type keeps
                            ' its "(выноска)" form only if this rule does not apply.
                            If tipukos = 1 And masBLOCK2023(501, 22) = "" Then

                                If vartipstoiki = "1. Стойка" Or vartipstoiki = "8. Стойка (выноска)" Then
                                    vartipstoiki = "5. Стойка (только опора)"
                                End If

                                If vartipstoiki = "2. Стойка + 1 подкос" Or vartipstoiki = "9. Стойка + 1 подкос (выноска)" Then
                                    vartipstoiki = "6. Стойка + 1 подкос (только опора)"
                                End If

                                If vartipstoiki = "3. Стойка + 2 подкоса" Or vartipstoiki = "10. Стойка + 2 подкоса (выноска)" Then
                                    vartipstoiki = "7. Стойка + 2 подкоса (только опора)"
                                End If

                            End If

                            ' Maps each of the nine new-post types to its existing-post
                            ' counterpart, numbered 12 to 20.
                            If masBLOCK2023(501, 13) = "1" Then

                                If vartipstoiki = "1. Стойка" Then
                                    vartipstoiki = "12. Существующая стойка"
                                End If
                                If vartipstoiki = "2. Стойка + 1 подкос" Then
                                    vartipstoiki = "13. Существующая стойка + 1 подкос"
                                End If
                                If vartipstoiki = "3. Стойка + 2 подкоса" Then
                                    vartipstoiki = "14. Существующая стойка + 2 подкоса"
                                End If

                                If vartipstoiki = "8. Стойка (выноска)" Then
                                    vartipstoiki = "15. Существующая стойка (выноска)"
                                End If
                                If vartipstoiki = "9. Стойка + 1 подкос (выноска)" Then
                                    vartipstoiki = "16. Существующая стойка + 1 подкос (выноска)"
                                End If
                                If vartipstoiki = "10. Стойка + 2 подкоса (выноска)" Then
                                    vartipstoiki = "17. Существующая стойка + 2 подкоса (выноска)"
                                End If

                                If vartipstoiki = "5. Стойка (только опора)" Then
                                    vartipstoiki = "18. Существующая стойка (только опора)"
                                End If
                                If vartipstoiki = "6. Стойка + 1 подкос (только опора)" Then
                                    vartipstoiki = "19. Существующая стойка + 1 подкос (только опора)"
                                End If
                                If vartipstoiki = "7. Стойка + 2 подкоса (только опора)" Then
                                    vartipstoiki = "20. Существующая стойка + 2 подкоса (только опора)"
                                End If

                            End If

                            ' Property 5 and field 26 both receive the final type, which the
                            ' leader check reads on the next call.
                            vardynamicblockpropertiesBlPAM(5).value = vartipstoiki


                            'ТЕХНОЛОГИЧЕСКАЯ СВОЙСТВА ПО ОПОРЕ
                            masBLOCK2023(501, 26) = vartipstoiki
                            ' The raw texts of the grain, anchor and brace lengths are stored, not
                            ' the scaled values written into the properties.
                            masBLOCK2023(501, 31) = tipKONzrno
                            masBLOCK2023(501, 38) = tipKONanker
                            masBLOCK2023(501, 39) = tipKONkrnshtiaga


                            Try
                                ' Upper console shape by bracket type: 0 is a rectangle with its
                                ' length in property 6, 1 a circle in property 8, and 2 a triangle
                                ' in the property at index DISTANCE. Each value is half the scaled
                                ' length; for example, 1.5 gives 0.75 × MASHTAB. Field 27 records
                                ' the shape, and other types leave both unchanged.
                                If tipkronshtein1 = 0 Then 'это четырехтрубная траверса перечный профиль
                                    vardynamicblockpropertiesBlPAM(12).value = "Прямоугольник"
                                    vardynamicblockpropertiesBlPAM(6).value = (CDbl(tipkonsoli1up) * MASHTAB) / 2
                                    masBLOCK2023(501, 27) = "Прямоугольник" ' тип траверс НИ
                                End If
                                If tipkronshtein1 = 1 Then '
                                    vardynamicblockpropertiesBlPAM(12).value = "Круг"
                                    vardynamicblockpropertiesBlPAM(8).value = (CDbl(tipkonsoli1up) * MASHTAB) / 2
                                    masBLOCK2023(501, 27) = "Круг" ' тип траверс НИ
                                End If

                                If tipkronshtein1 = 2 Then '
                                    vardynamicblockpropertiesBlPAM(12).value = "Треугольник"
                                    vardynamicblockpropertiesBlPAM(DISTANCE).value = (CDbl(tipkonsoli1up) * MASHTAB) / 2
                                    masBLOCK2023(501, 27) = "Треугольник" ' тип траверс НИ
                                End If
                                '**********************************************************************

                                If tipkronshtein2 = 0 Then 'это четырехтрубная траверса перечный профиль
                                    ' Lower console shape by bracket type: 0 is a rectangle with
                                    ' its half-length in properties 13 and 20, and 1 a circle in
                                    ' properties 15 and 22. Field 28 records the shape, and a type
                                    ' of 2 changes nothing.
                                    vardynamicblockpropertiesBlPAM(17).value = "Прямоугольник"
                                    vardynamicblockpropertiesBlPAM(13).value = (CDbl(tipkonsoli1dw) * MASHTAB) / 2
                                    vardynamicblockpropertiesBlPAM(20).value = (CDbl(tipkonsoli1dw) * MASHTAB) / 2
                                    masBLOCK2023(501, 28) = "Прямоугольник" ' тип траверс ВИ
                                End If

                                If tipkronshtein2 = 1 Then 'это двухтрубная траверса круглый профиль
                                    vardynamicblockpropertiesBlPAM(17).value = "Круг"
                                    '23/06/2022
                                    vardynamicblockpropertiesBlPAM(15).value = (CDbl(tipkonsoli1dw) * MASHTAB) / 2
                                    vardynamicblockpropertiesBlPAM(22).value = (CDbl(tipkonsoli1dw) * MASHTAB) / 2

                                    masBLOCK2023(501, 28) = "Круг" ' тип траверс ВИ
                                End If


                                ' Fields 29 and 30 store the unscaled console lengths as text.
                                masBLOCK2023(501, 29) = tipkonsoli1up
                                masBLOCK2023(501, 30) = tipkonsoli1dw
                                '**********************************************************************


                            Catch ex As Exception


                            End Try
                        Catch ex As Exception

                        End Try


                        Activdoc.Layers.item("Блок_атрибут").Lock = True

                        ' Stops after the first matching reference row, so the layer and block are
                        ' updated once for each call.
                        Exit For

                    End If
                End If
            Next i

        Catch ex As Exception

        End Try

    End Sub

End Class
