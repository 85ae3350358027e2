' Compares the geometry entered on Form1 with a reference row in DataGridView3 of
' Первоначальная_База, and colours each field's label black on a match or red with the expected
' value on a mismatch. GEOMETRIA keeps only the rows whose column 11 equals ComboBox3.Text. It can
' list their column 1 values in ComboBox4, and it runs the checks on the row whose column 1 equals
' ComboBox4.Text. The checks read shape and size from column 19, a group code from column 5, flags
' from column 18 and lengths from column 8, picking one of several lengths by matching
' svoistva(11) against the prefixes in column 4. The same row also sets the shared field MASOBORUD
' and TextBox14, and when no row matches, Label6 shows a warning unless one of two exemptions
' applies.
Imports System.Data.SqlServerCe
Imports System.Drawing.Imaging
Imports iTextSharp.text
Imports iTextSharp.text.pdf


Partial Public Class Form1
    Inherits Form


    ''' <summary>
    ''' pam selects the mode. With 1, each row of the chosen support adds its column 1 value to
    ''' ComboBox4 when its column 3 fits DataGridView1, and the scan runs to the end. Each later row
    ''' whose column 1 equals ComboBox4.Text then redoes the checks, so the last such row decides
    ''' the labels. With 0, ComboBox4 is not touched and the scan stops after the first matching
    ''' row. Any other value neither fills ComboBox4 nor stops early.
    ''' </summary>
    Sub GEOMETRIA(pam As Integer)
        ' Any exception that no inner Try catches ends the whole scan silently, for example a
        ' failed comparison while filtering rows or filling ComboBox4. Labels already changed keep
        ' their new values, and the warning checks after the loop do not run.
        Try
            ' nomer becomes 1 once a row matching both ComboBox3.Text and ComboBox4.Text has been
            ' processed. While it is still 0, the missing-support warning may be shown, both on
            ' the last grid row and after the loop.
            Dim nomer As Integer = 0
            ' MASOBORUD is shared with the rest of Form1. It is cleared on each call and stays
            ' empty unless a matching row has a non-empty column 22. With pam = 1, a later
            ' matching row with a non-empty column 22 overwrites the value from an earlier one.
            MASOBORUD = ""
            ' Rows are visited in grid order, which matters with pam = 1: ComboBox4 receives its
            ' items in this order, and the last matching row decides every label.
            For i = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                ' Rows of other supports are skipped entirely, so they add no items, run no checks
                ' and cannot trigger the warning on the last row.
                If Первоначальная_База.DataGridView3(11, i).Value = ComboBox3.Text Then 'Опора
                    ' This method only appends to ComboBox4 and never clears it, so each pam = 1
                    ' call adds to whatever items the box already holds.
                    If pam = 1 Then
                        ' When column 1 of DataGridView1 is visible, a row qualifies if its column
                        ' 3 equals the first row's cell in that column. Otherwise column 3 is
                        ' compared with the number of rows in DataGridView1.
                        If DataGridView1.Columns(1).Visible = True Then
                            If Первоначальная_База.DataGridView3(3, i).Value = DataGridView1(1, 0).Value Then
                                ComboBox4.Items.Add(Первоначальная_База.DataGridView3(1, i).Value)
                            End If
                        Else
                            ' kolprov holds the count part of column 3. It is the whole value when
                            ' there is no '+', and otherwise the text before the first '+'; for
                            ' example, '3+1' gives '3'.
                            Dim kolprov As String = ""
                            If Not Первоначальная_База.DataGridView3(3, i).Value.ToString.Contains("+") Then
                                kolprov = Первоначальная_База.DataGridView3(3, i).Value
                            Else
                                Dim alex() As String = Первоначальная_База.DataGridView3(3, i).Value.ToString.Split("+")
                                kolprov = alex(0)
                            End If

                            ' A String compared with the Integer RowCount is converted to a number
                            ' under late binding, so kolprov must be numeric. Otherwise the
                            ' exception reaches the outer Catch and ends the scan. With 3 rows in
                            ' DataGridView1, rows whose column 3 is '3' or '3+1' are added.
                            If kolprov = DataGridView1.RowCount Then
                                ComboBox4.Items.Add(Первоначальная_База.DataGridView3(1, i).Value)
                            End If

                        End If

                    End If

                    '*************************************************************************************************************
                    If Первоначальная_База.DataGridView3(1, i).Value = ComboBox4.Text Then 'Стойка

                        'массив оборудования******************************************************************************************
                        If Первоначальная_База.DataGridView3(22, i).Value IsNot DBNull.Value Then
                            ' From here on the code runs only for a row whose column 1 equals
                            ' ComboBox4.Text. The DBNull test comes first so that the empty-string
                            ' comparison is made only on a real value. A null or empty column 22
                            ' leaves MASOBORUD as it was.
                            If Первоначальная_База.DataGridView3(22, i).Value <> "" Then
                                MASOBORUD = Первоначальная_База.DataGridView3(22, i).Value
                            End If
                        End If
                        'массив оборудования******************************************************************************************
                        Label6.Text = Первоначальная_База.DataGridView3(2, i).Value
                        ' Label6 gets the row's column 2 text in black, which also clears a red
                        ' warning left by an earlier call.
                        Label6.ForeColor = Color.Black
                        Try
                            ' Column 15 is read as two parts joined by '*', and only the first
                            ' part is shown, with ' шт.' appended. For example, '4*x' gives '4
                            ' шт.'. An empty value, a value without '*', or one with two or more
                            ' '*' gives 'нет'. An exception here leaves TextBox14 as it was, and
                            ' the next block still runs.
                            If Первоначальная_База.DataGridView3(15, i).Value <> "" Then
                                Dim delit() As String = Первоначальная_База.DataGridView3(15, i).Value.Split("*")
                                If delit.Length = 2 Then
                                    TextBox14.Text = delit(0) & " шт."
                                Else
                                    TextBox14.Text = "нет"
                                End If
                            Else
                                TextBox14.Text = "нет"
                            End If
                        Catch ex As Exception

                        End Try

                        Try
                            ' TabShow is called only when column 3 has no '+' part, so for a value
                            ' such as '3+1' this method leaves TabPage15 as it is. An exception is
                            ' ignored, and the shape checks below still run.
                            If Not Первоначальная_База.DataGridView3(3, i).Value.ToString.Contains("+") Then
                                TabShow(TabControl2, TabPage15, False, 0)
                            End If
                        Catch ex As Exception

                        End Try

                        Try
                            ' Column 19 describes the support and its brace. Empty or '0' expects
                            ' shape index 0 and 1 m for both; another value without '*' expects
                            ' index 1 and 1 m; a value with '*' carries shape codes and sizes in
                            ' millimetres. The label texts name index 0 'квадратной', 1 'круглой'
                            ' and 2 'треугольная'.
                            If Первоначальная_База.DataGridView3(19, i).Value = "" Then
                                ' Each check writes the neutral caption in black when the field
                                ' matches. Otherwise it writes a red 'д.б.' text naming the
                                ' expected shape or size, so the label itself tells the user what
                                ' to enter.
                                If ComboBox12.SelectedIndex = 0 Then
                                    Label32.Text = "Вид опоры:"
                                    Label32.ForeColor = Color.Black
                                Else
                                    Label32.Text = "Д.Б. квадратной..."
                                    Label32.ForeColor = Color.Red

                                End If
                                ' TextBox15 is compared as text with '1', so an entry such as
                                ' '1,0' or '1.0' is shown as wrong.
                                If TextBox15.Text = "1" Then
                                    Label33.Text = "Ширина, м"
                                    Label33.ForeColor = Color.Black
                                Else
                                    Label33.Text = "д.б. 1 м"
                                    Label33.ForeColor = Color.Red
                                End If

                                'подкос
                                If ComboBox15.SelectedIndex = 0 Then
                                    ' The brace checks on ComboBox15, TextBox17, Label34 and
                                    ' Label37 repeat the support checks with the same expected
                                    ' shape and size, because this form of column 19 gives one
                                    ' value for both.
                                    Label34.Text = "Вид подкоса:"
                                    Label34.ForeColor = Color.Black
                                Else
                                    Label34.Text = "Д.Б. квадратной..."
                                    Label34.ForeColor = Color.Red
                                End If
                                If TextBox17.Text = "1" Then
                                    Label37.Text = "Ширина, м"
                                    Label37.ForeColor = Color.Black
                                Else
                                    Label37.Text = "д.б. 1 м"
                                    Label37.ForeColor = Color.Red
                                End If
                                'подкос
                            Else

                                'опора
                                If Not Первоначальная_База.DataGridView3(19, i).Value.ToString.Contains("*") Then
                                    ' Without '*', the value '0' is treated like an empty column
                                    ' 19. Any other value, such as '1', expects the round shape
                                    ' with a 1 m diameter for both support and brace.
                                    If Первоначальная_База.DataGridView3(19, i).Value = "0" Then
                                        If ComboBox12.SelectedIndex = 0 Then
                                            Label32.Text = "Вид опоры:"
                                            Label32.ForeColor = Color.Black
                                        Else
                                            Label32.Text = "Д.Б. квадратной..."
                                            Label32.ForeColor = Color.Red

                                        End If
                                        If TextBox15.Text = "1" Then
                                            Label33.Text = "Ширина, м"
                                            Label33.ForeColor = Color.Black
                                        Else
                                            Label33.Text = "д.б. 1 м"
                                            Label33.ForeColor = Color.Red
                                        End If

                                        'подкос
                                        If ComboBox15.SelectedIndex = 0 Then
                                            Label34.Text = "Вид подкоса:"
                                            Label34.ForeColor = Color.Black
                                        Else
                                            Label34.Text = "Д.Б. квадратной..."
                                            Label34.ForeColor = Color.Red
                                        End If
                                        If TextBox17.Text = "1" Then
                                            Label37.Text = "Ширина, м"
                                            Label37.ForeColor = Color.Black
                                        Else
                                            Label37.Text = "д.б. 1 м"
                                            Label37.ForeColor = Color.Red
                                        End If
                                        'подкос


                                    Else
                                        ' For the round shape, ComboBox12 must be at index 1, and
                                        ' the size caption changes to 'Диаметр, м'.
                                        If ComboBox12.SelectedIndex = 1 Then
                                            Label32.Text = "Вид опоры:"
                                            Label32.ForeColor = Color.Black
                                        Else
                                            Label32.Text = "Д.Б. круглой..."
                                            Label32.ForeColor = Color.Red

                                        End If
                                        If TextBox15.Text = "1" Then
                                            Label33.Text = "Диаметр, м"
                                            Label33.ForeColor = Color.Black
                                        Else
                                            Label33.Text = "д.б. 1 м"
                                            Label33.ForeColor = Color.Red
                                        End If

                                        'подкос
                                        If ComboBox15.SelectedIndex = 1 Then
                                            Label34.Text = "Вид подкоса:"
                                            Label34.ForeColor = Color.Black
                                        Else
                                            Label34.Text = "Д.Б. круглой..."
                                            Label34.ForeColor = Color.Red
                                        End If
                                        If TextBox17.Text = "1" Then
                                            Label37.Text = "Диаметр, м"
                                            Label37.ForeColor = Color.Black
                                        Else
                                            Label37.Text = "д.б. 1 м"
                                            Label37.ForeColor = Color.Red
                                        End If
                                        'подкос
                                    End If
                                Else 'содержит звездочку
                                    ' alex splits column 19 on '*'. Only two parts (one code and
                                    ' size for both) and four parts (separate code and size for
                                    ' support and brace) are handled. Three parts, or more than
                                    ' four, leave all four labels as they were before this call.
                                    Dim alex() As String = Первоначальная_База.DataGridView3(19, i).Value.ToString.Split("*")

                                    If alex.Length = 2 Then
                                        ' In the two-part form, alex(0) is the shape code and
                                        ' alex(1) the size in millimetres for both support and
                                        ' brace. A code other than '0' or '1' matches neither
                                        ' block and changes nothing.
                                        If alex(0) = "0" Then

                                            If ComboBox12.SelectedIndex = 0 Then
                                                Label32.Text = "Вид опоры:"
                                                Label32.ForeColor = Color.Black
                                            Else
                                                Label32.Text = "Д.Б. квадратной..."
                                                Label32.ForeColor = Color.Red

                                            End If
                                            ' The expected size is alex(1) divided by 1000 and
                                            ' turned back into text in the current culture, and
                                            ' TextBox15 must equal that text exactly. For example,
                                            ' '0*1200' expects 1.2, written '1,2' under a
                                            ' comma-decimal culture, so '1,20' shows red. A
                                            ' non-numeric alex(1) makes CDbl throw, which skips
                                            ' the rest of this block.
                                            If TextBox15.Text = CStr(CDbl(alex(1)) / 1000) Then
                                                Label33.Text = "Ширина, м"
                                                Label33.ForeColor = Color.Black
                                            Else
                                                ' The red hint is built from the same division, so
                                                ' it shows exactly the text that would match.
                                                Label33.Text = "д.б. " & CDbl(alex(1)) / 1000 & " м"
                                                Label33.ForeColor = Color.Red
                                            End If
                                            'подкос
                                            If ComboBox15.SelectedIndex = 0 Then
                                                Label34.Text = "Вид подкоса:"
                                                Label34.ForeColor = Color.Black
                                            Else
                                                Label34.Text = "Д.Б. квадратной..."
                                                Label34.ForeColor = Color.Red
                                            End If
                                            ' The brace size in TextBox17 is checked against the
                                            ' same alex(1) value as the support size, because the
                                            ' two-part form has no separate brace size.
                                            If TextBox17.Text = CStr(CDbl(alex(1)) / 1000) Then
                                                Label37.Text = "Ширина, м"
                                                Label37.ForeColor = Color.Black
                                            Else
                                                Label37.Text = "д.б. " & CDbl(alex(1)) / 1000 & " м"
                                                Label37.ForeColor = Color.Red
                                            End If
                                            'подкос
                                        End If
                                        ' Code '1' applies the round-shape checks, with diameter
                                        ' captions, to both support and brace.
                                        If alex(0) = "1" Then
                                            If ComboBox12.SelectedIndex = 1 Then
                                                Label32.Text = "Вид опоры:"
                                                Label32.ForeColor = Color.Black
                                            Else
                                                Label32.Text = "Д.Б. круглой..."
                                                Label32.ForeColor = Color.Red

                                            End If
                                            ' As in the square case, a round size of '1*800'
                                            ' expects '0,8' under a comma-decimal culture, and the
                                            ' hint shows that same text.
                                            If TextBox15.Text = CStr(CDbl(alex(1)) / 1000) Then
                                                Label33.Text = "Диаметр, м"
                                                Label33.ForeColor = Color.Black
                                            Else
                                                Label33.Text = "д.б. " & CDbl(alex(1)) / 1000 & " м"
                                                Label33.ForeColor = Color.Red

                                            End If
                                            'подкос
                                            If ComboBox15.SelectedIndex = 1 Then
                                                Label34.Text = "Вид подкоса:"
                                                Label34.ForeColor = Color.Black
                                            Else
                                                Label34.Text = "Д.Б. круглой..."
                                                Label34.ForeColor = Color.Red
                                            End If
                                            If TextBox17.Text = CStr(CDbl(alex(1)) / 1000) Then
                                                Label37.Text = "Диаметр, м"
                                                Label37.ForeColor = Color.Black
                                            Else
                                                Label37.Text = "д.б. " & CDbl(alex(1)) / 1000 & " м"
                                                Label37.ForeColor = Color.Red
                                            End If
                                            'подкос
                                        End If
                                    End If

                                    ' In the four-part form, alex(0) and alex(1) are the support's
                                    ' shape code and size, and alex(2) and alex(3) are the
                                    ' brace's. For example, '2*600*0*1000' expects ComboBox12 at
                                    ' index 2 with TextBox15 '0,6' under a comma culture, and
                                    ' ComboBox15 at index 0 with TextBox17 '1'.
                                    If alex.Length = 4 Then
                                        If alex(0) = "0" Then
                                            If ComboBox12.SelectedIndex = 0 Then
                                                Label32.Text = "Вид опоры:"
                                                Label32.ForeColor = Color.Black
                                            Else
                                                Label32.Text = "Д.Б. квадратной..."
                                                Label32.ForeColor = Color.Red

                                            End If

                                            If TextBox15.Text = CStr(CDbl(alex(1)) / 1000) Then
                                                Label33.Text = "Ширина, м"
                                                Label33.ForeColor = Color.Black
                                            Else
                                                Label33.Text = "д.б. " & CDbl(alex(1)) / 1000 & " м"
                                                Label33.ForeColor = Color.Red
                                            End If

                                        End If

                                        If alex(0) = "1" Then
                                            If ComboBox12.SelectedIndex = 1 Then
                                                Label32.Text = "Вид опоры:"
                                                Label32.ForeColor = Color.Black
                                            Else
                                                Label32.Text = "Д.Б. круглой..."
                                                Label32.ForeColor = Color.Red

                                            End If

                                            If TextBox15.Text = CStr(CDbl(alex(1)) / 1000) Then
                                                Label33.Text = "Диаметр, м"
                                                Label33.ForeColor = Color.Black
                                            Else
                                                Label33.Text = "д.б. " & CDbl(alex(1)) / 1000 & " м"
                                                Label33.ForeColor = Color.Red
                                            End If

                                        End If

                                        ' Only the support can take shape code '2'. It expects
                                        ' ComboBox12 at index 2 and uses the 'Диаметр, м' caption
                                        ' for the size.
                                        If alex(0) = "2" Then
                                            If ComboBox12.SelectedIndex = 2 Then
                                                Label32.Text = "Вид опоры:"
                                                Label32.ForeColor = Color.Black
                                            Else
                                                Label32.Text = "Д.Б. треугольная..."
                                                Label32.ForeColor = Color.Red

                                            End If

                                            If TextBox15.Text = CStr(CDbl(alex(1)) / 1000) Then
                                                Label33.Text = "Диаметр, м"
                                                Label33.ForeColor = Color.Black
                                            Else
                                                Label33.Text = "д.б. " & CDbl(alex(1)) / 1000 & " м"
                                                Label33.ForeColor = Color.Red
                                            End If
                                        End If

                                        ' The brace code in alex(2) is checked apart from the
                                        ' support code. Only '0' and '1' are handled, so any other
                                        ' code leaves Label34 and Label37 unchanged.
                                        If alex(2) = "0" Then
                                            'подкос
                                            If ComboBox15.SelectedIndex = 0 Then
                                                Label34.Text = "Вид подкоса:"
                                                Label34.ForeColor = Color.Black
                                            Else
                                                Label34.Text = "Д.Б. квадратной..."
                                                Label34.ForeColor = Color.Red
                                            End If
                                            ' The brace size comes from alex(3), so the support
                                            ' and brace may now expect different sizes; '1000'
                                            ' expects '1'.
                                            If TextBox17.Text = CStr(CDbl(alex(3)) / 1000) Then
                                                Label37.Text = "Ширина, м"
                                                Label37.ForeColor = Color.Black
                                            Else
                                                Label37.Text = "д.б. " & CDbl(alex(3)) / 1000 & " м"
                                                Label37.ForeColor = Color.Red
                                            End If
                                            'подкос
                                        End If

                                        If alex(2) = "1" Then
                                            'подкос
                                            If ComboBox15.SelectedIndex = 1 Then
                                                Label34.Text = "Вид подкоса:"
                                                Label34.ForeColor = Color.Black
                                            Else
                                                Label34.Text = "Д.Б. круглой..."
                                                Label34.ForeColor = Color.Red
                                            End If
                                            If TextBox17.Text = CStr(CDbl(alex(3)) / 1000) Then
                                                Label37.Text = "Диаметр, м"
                                                Label37.ForeColor = Color.Black
                                            Else
                                                Label37.Text = "д.б. " & CDbl(alex(3)) / 1000 & " м"
                                                Label37.ForeColor = Color.Red
                                            End If
                                            'подкос
                                        End If

                                    End If

                                End If
                                'опора
                            End If
                        Catch ex As Exception

                        End Try

                        'подкос_ПОДКОС траверза
                        Try
                            ' alex is column 8 split on '^', giving one or more lengths shown in
                            ' millimetres. When there are several, the code uses the one at the
                            ' index found through column 4 and svoistva(11). The blocks below are
                            ' chosen by column 5, and inside each block by the flag in column 18.
                            Dim alex() As String = Первоначальная_База.DataGridView3(8, i).Value.ToString.Split("^")
                            ' Column 5 picks one of three groups: '1' or any number above 3 here,
                            ' and '2' and '3' below. Because Or evaluates both sides, CDbl always
                            ' runs, so a non-numeric column 5 throws and the Catch skips every
                            ' check in this Try. For example, '4' lands here, while '3' fails both
                            ' tests and reaches only the third group.
                            If Первоначальная_База.DataGridView3(5, i).Value = "1" Or CDbl(Первоначальная_База.DataGridView3(5, i).Value) > 3 Then 'разделка
                                ' An empty column 18 means no brace and no traverse, so TextBox4,
                                ' TextBox5 and TextBox13 are all expected to be '0'.
                                If Первоначальная_База.DataGridView3(18, i).Value = "" Then 'подкос 
                                    Label9.Text = "Нет подкоса..."
                                    Label10.Text = "Нет подкоса..."
                                    If TextBox4.Text = "0" Then
                                        Label9.ForeColor = Color.Black
                                    Else
                                        Label9.ForeColor = Color.Red
                                    End If
                                    If TextBox5.Text = "0" Then
                                        Label10.ForeColor = Color.Black
                                    Else
                                        Label10.ForeColor = Color.Red
                                    End If

                                    Label11.Text = "Нет траверсы"
                                    If TextBox13.Text = "0" Then
                                        Label11.ForeColor = Color.Black
                                    Else
                                        Label11.ForeColor = Color.Red
                                    End If
                                Else
                                    ' dogex splits column 18 on '*'. Two parts mean a flag with a
                                    ' value in dogex(1), and any other count is handled in the
                                    ' Else branch below. A flag that this group does not handle
                                    ' leaves Label9, Label10 and Label11 as they were.
                                    Dim dogex() As String = Первоначальная_База.DataGridView3(18, i).Value.Split("*")
                                    If dogex.Length = 2 Then 'проверим есть ли флаг
                                        ' Flag '0' expects one brace whose length is dogex(1),
                                        ' compared as text with TextBox4; for example, '0*1500'
                                        ' expects '1500'. The second brace and the traverse must
                                        ' both be '0'.
                                        If dogex(0) = "0" Then
                                            If TextBox4.Text = dogex(1) Then
                                                Label9.Text = "Подкос, мм"
                                                Label9.ForeColor = Color.Black
                                            Else
                                                Label9.Text = "д.б. " & dogex(1) & " мм"
                                                Label9.ForeColor = Color.Red
                                            End If
                                            Label10.Text = "Нет подкоса..."
                                            If TextBox5.Text = "0" Then
                                                Label10.ForeColor = Color.Black
                                            Else
                                                Label10.ForeColor = Color.Red
                                            End If
                                            Label11.Text = "Нет траверсы"
                                            If TextBox13.Text = "0" Then
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If
                                        ' Flag '1' runs the same checks as flag '0' but captions
                                        ' the single length 'Консоль, мм'.
                                        If dogex(0) = "1" Then
                                            If TextBox4.Text = dogex(1) Then
                                                Label9.Text = "Консоль, мм"
                                                Label9.ForeColor = Color.Black
                                            Else
                                                Label9.Text = "д.б. " & dogex(1) & " мм"
                                                Label9.ForeColor = Color.Red
                                            End If
                                            Label10.Text = "Нет подкоса..."
                                            If TextBox5.Text = "0" Then
                                                Label10.ForeColor = Color.Black
                                            Else
                                                Label10.ForeColor = Color.Red
                                            End If
                                            Label11.Text = "Нет траверсы"
                                            If TextBox13.Text = "0" Then
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If
                                        ' Flag '2' expects no braces and a traverse whose length
                                        ' is dogex(1), entered in TextBox13.
                                        If dogex(0) = "2" Then
                                            Label9.Text = "Нет подкоса..."
                                            Label10.Text = "Нет подкоса..."
                                            If TextBox4.Text = "0" Then
                                                Label9.ForeColor = Color.Black
                                            Else
                                                Label9.ForeColor = Color.Red
                                            End If
                                            If TextBox5.Text = "0" Then
                                                Label10.ForeColor = Color.Black
                                            Else
                                                Label10.ForeColor = Color.Red
                                            End If
                                            If TextBox13.Text = dogex(1) Then
                                                Label11.Text = "Траверса, мм"
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.Text = "д.б. " & dogex(1) & " мм"
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If
                                        ' Flag '4' expects TextBox4 to hold the distance between
                                        ' posts, taken from column 8 rather than column 18, plus
                                        ' no second brace and a traverse of dogex(1) mm. The 'Нет
                                        ' траверсы' caption set in both inner branches is
                                        ' overwritten by the traverse check after them.
                                        If dogex(0) = "4" Then
                                            If alex.Length = 1 Then 'конс траверса
                                                ' With a single length in column 8, it is used
                                                ' directly without the column 4 lookup.
                                                If TextBox4.Text = alex(0) Then
                                                    Label9.Text = "L между стойками, мм"
                                                    Label9.ForeColor = Color.Black
                                                Else
                                                    Label9.Text = "д.б. " & alex(0) & " мм"
                                                    Label9.ForeColor = Color.Red
                                                End If

                                                Label10.Text = "Нет подкоса..."
                                                If TextBox5.Text = "0" Then
                                                    Label10.ForeColor = Color.Black
                                                Else
                                                    Label10.ForeColor = Color.Red
                                                End If

                                                Label11.Text = "Нет траверсы"
                                                If TextBox13.Text = "0" Then
                                                    Label11.ForeColor = Color.Black
                                                Else
                                                    Label11.ForeColor = Color.Red
                                                End If
                                            Else
                                                ' search picks which column 8 length applies. Column
                                                ' 4 is split on '^' into prefixes, and the first
                                                ' prefix that svoistva(11) starts with gives the
                                                ' index, or 0 when none does. For example, with
                                                ' column 4 'A^B', column 8 '1500^1800' and
                                                ' svoistva(11) 'B-70', search is 1 and '1800' is
                                                ' expected.
                                                Dim inf() As String = Первоначальная_База.DataGridView3(4, i).Value.ToString.Split("^")
                                                Dim search As Integer = 0
                                                For sear = 0 To inf.Length - 1
                                                    If svoistva(11).StartsWith(inf(sear)) Then
                                                        search = sear
                                                        Exit For
                                                    End If
                                                Next

                                                ' If column 8 lists fewer lengths than the found
                                                ' index needs, alex(search) throws and the Catch
                                                ' skips the rest of these checks.
                                                If TextBox4.Text = alex(search) Then
                                                    Label9.Text = "L между стойками, мм"
                                                    Label9.ForeColor = Color.Black
                                                Else
                                                    Label9.Text = "д.б. " & alex(search) & " мм"
                                                    Label9.ForeColor = Color.Red
                                                End If

                                                Label10.Text = "Нет подкоса..."
                                                If TextBox5.Text = "0" Then
                                                    Label10.ForeColor = Color.Black
                                                Else
                                                    Label10.ForeColor = Color.Red
                                                End If

                                                Label11.Text = "Нет траверсы"
                                                If TextBox13.Text = "0" Then
                                                    Label11.ForeColor = Color.Black
                                                Else
                                                    Label11.ForeColor = Color.Red
                                                End If
                                            End If

                                            ' This traverse check runs after both inner branches
                                            ' and replaces their 'Нет траверсы' caption.
                                            If TextBox13.Text = dogex(1) Then
                                                Label11.Text = "Траверса, мм"
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.Text = "д.б. " & dogex(1) & " мм"
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If
                                        ' Flag '5' compares both TextBox4 and TextBox5 with the
                                        ' same column 8 length, captioned as the distance between
                                        ' posts and as a brace, and expects a traverse of
                                        ' dogex(1).
                                        If dogex(0) = "5" Then
                                            Dim search As Integer = 0
                                            ' With a single length, search stays 0 and alex(0) is
                                            ' used. The column 4 lookup runs only when column 8
                                            ' lists several lengths.
                                            If alex.Length = 1 Then 'конс траверса
                                            Else
                                                Dim inf() As String = Первоначальная_База.DataGridView3(4, i).Value.ToString.Split("^")

                                                For sear = 0 To inf.Length - 1
                                                    If svoistva(11).StartsWith(inf(sear)) Then
                                                        search = sear
                                                        Exit For
                                                    End If
                                                Next
                                            End If

                                            If TextBox4.Text = alex(search) Then
                                                Label9.Text = "L между стойками, мм"
                                                Label9.ForeColor = Color.Black
                                            Else
                                                Label9.Text = "д.б. " & alex(search) & " мм"
                                                Label9.ForeColor = Color.Red
                                            End If
                                            ' TextBox5 must hold the very same text as TextBox4
                                            ' here; for example, with '1500' in column 8 both
                                            ' fields must read '1500'.
                                            If TextBox5.Text = alex(search) Then
                                                Label10.Text = "Подкос, мм"
                                                Label10.ForeColor = Color.Black
                                            Else
                                                Label10.Text = "д.б. " & alex(search) & " мм"
                                                Label10.ForeColor = Color.Red
                                            End If

                                            If TextBox13.Text = dogex(1) Then
                                                Label11.Text = "Траверса, мм"
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.Text = "д.б. " & dogex(1) & " мм"
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If
                                    Else
                                        ' This branch is reached when column 18 has no '*' or more
                                        ' than one. Flag '3' expects one brace whose length is
                                        ' always alex(0), the first column 8 length, with no
                                        ' lookup even when several lengths are listed.
                                        If dogex(0) = "3" Then
                                            If TextBox4.Text = alex(0) Then
                                                Label9.Text = "Подкос, мм"
                                                Label9.ForeColor = Color.Black
                                            Else
                                                Label9.Text = "д.б. " & alex(0) & " мм"
                                                Label9.ForeColor = Color.Red
                                            End If
                                            Label10.Text = "Нет подкоса..."
                                            If TextBox5.Text = "0" Then
                                                Label10.ForeColor = Color.Black
                                            Else
                                                Label10.ForeColor = Color.Red
                                            End If
                                            Label11.Text = "Нет траверсы"
                                            If TextBox13.Text = "0" Then
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If
                                    End If

                                End If
                                'подкос_ПОДКОС траверза
                            End If

                            ' This is the column 5 '2' group. Here an empty column 18 still
                            ' expects one brace, whose length comes from column 8.
                            If Первоначальная_База.DataGridView3(5, i).Value = "2" Then 'разделка
                                If Первоначальная_База.DataGridView3(18, i).Value = "" Then 'подкос 
                                    ' A single column 8 length is used directly; with several, the
                                    ' column 4 lookup below picks one.
                                    If alex.Length = 1 Then
                                        If TextBox4.Text = alex(0) Then
                                            Label9.Text = "Подкос, мм"
                                            Label9.ForeColor = Color.Black
                                        Else
                                            Label9.Text = "д.б. " & alex(0) & " мм"
                                            Label9.ForeColor = Color.Red
                                        End If
                                        Label10.Text = "Нет подкоса..."
                                        If TextBox5.Text = "0" Then
                                            Label10.ForeColor = Color.Black
                                        Else
                                            Label10.ForeColor = Color.Red
                                        End If
                                        Label11.Text = "Нет траверсы"
                                        If TextBox13.Text = "0" Then
                                            Label11.ForeColor = Color.Black
                                        Else
                                            Label11.ForeColor = Color.Red
                                        End If
                                    Else
                                        ' This is the same prefix lookup as above; if no prefix
                                        ' matches, the first length is expected.
                                        Dim inf() As String = Первоначальная_База.DataGridView3(4, i).Value.ToString.Split("^")
                                        Dim search As Integer = 0

                                        For sear = 0 To inf.Length - 1
                                            If svoistva(11).StartsWith(inf(sear)) Then
                                                search = sear
                                                Exit For
                                            End If
                                        Next

                                        If TextBox4.Text = alex(search) Then
                                            Label9.Text = "Подкос, мм"
                                            Label9.ForeColor = Color.Black
                                        Else
                                            Label9.Text = "д.б. " & alex(search) & " мм"
                                            Label9.ForeColor = Color.Red
                                        End If
                                        Label10.Text = "Нет подкоса..."
                                        If TextBox5.Text = "0" Then
                                            Label10.ForeColor = Color.Black
                                        Else
                                            Label10.ForeColor = Color.Red
                                        End If
                                        Label11.Text = "Нет траверсы"
                                        If TextBox13.Text = "0" Then
                                            Label11.ForeColor = Color.Black
                                        Else
                                            Label11.ForeColor = Color.Red
                                        End If
                                    End If

                                    ' Whichever branch ran, Label11 ends as 'Нет траверсы', with
                                    ' TextBox13 expected to be '0'.
                                    Label11.Text = "Нет траверсы"
                                    If TextBox13.Text = "0" Then
                                        Label11.ForeColor = Color.Black
                                    Else
                                        Label11.ForeColor = Color.Red
                                    End If
                                Else
                                    ' In this group, flags '4', '8' and '9' carry a value after
                                    ' '*', and flags '3' and '10' are written bare. Any other flag
                                    ' changes none of the three labels.
                                    Dim dogex() As String = Первоначальная_База.DataGridView3(18, i).Value.Split("*")
                                    If dogex.Length = 2 Then 'проверим есть ли флаг
                                        ' Flag '4' here works like flag '4' of the first group:
                                        ' distance between posts from column 8, no second brace,
                                        ' and a traverse of dogex(1).
                                        If dogex(0) = "4" Then
                                            If alex.Length = 1 Then 'конс траверса
                                                If TextBox4.Text = alex(0) Then
                                                    Label9.Text = "L между стойками, мм"
                                                    Label9.ForeColor = Color.Black
                                                Else
                                                    Label9.Text = "д.б. " & alex(0) & " мм"
                                                    Label9.ForeColor = Color.Red
                                                End If
                                                Label10.Text = "Нет подкоса..."
                                                If TextBox5.Text = "0" Then
                                                    Label10.ForeColor = Color.Black
                                                Else
                                                    Label10.ForeColor = Color.Red
                                                End If
                                            Else
                                                Dim inf() As String = Первоначальная_База.DataGridView3(4, i).Value.ToString.Split("^")
                                                Dim search As Integer = 0

                                                For sear = 0 To inf.Length - 1
                                                    If svoistva(11).StartsWith(inf(sear)) Then
                                                        search = sear
                                                        Exit For
                                                    End If
                                                Next

                                                If TextBox4.Text = alex(search) Then
                                                    Label9.Text = "L между стойками, мм"
                                                    Label9.ForeColor = Color.Black
                                                Else
                                                    Label9.Text = "д.б. " & alex(search) & " мм"
                                                    Label9.ForeColor = Color.Red
                                                End If
                                                Label10.Text = "Нет подкоса..."
                                                If TextBox5.Text = "0" Then
                                                    Label10.ForeColor = Color.Black
                                                Else
                                                    Label10.ForeColor = Color.Red
                                                End If
                                            End If

                                            ' TextBox13 must equal dogex(1) as text; for example,
                                            ' '4*2000' expects '2000'.
                                            If TextBox13.Text = dogex(1) Then
                                                Label11.Text = "Траверса, мм"
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.Text = "д.б. " & dogex(1) & " мм"
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If

                                        ' Flag '8' takes the distance between posts from column 8
                                        ' but the brace length from dogex(1), and expects no
                                        ' traverse.
                                        If dogex(0) = "8" Then
                                            Dim search As Integer = 0

                                            ' With a single column 8 length, search stays 0;
                                            ' otherwise the column 4 lookup sets it.
                                            If alex.Length = 1 Then 'конс траверса
                                            Else
                                                Dim inf() As String = Первоначальная_База.DataGridView3(4, i).Value.ToString.Split("^")


                                                For sear = 0 To inf.Length - 1
                                                    If svoistva(11).StartsWith(inf(sear)) Then
                                                        search = sear
                                                        Exit For
                                                    End If
                                                Next
                                            End If


                                            If TextBox4.Text = alex(search) Then
                                                Label9.Text = "L между стойками, мм"
                                                Label9.ForeColor = Color.Black
                                            Else
                                                Label9.Text = "д.б. " & alex(search) & " мм"
                                                Label9.ForeColor = Color.Red
                                            End If

                                            ' TextBox5, not TextBox4, holds the brace here; for
                                            ' example, '8*900' expects TextBox5 '900', with
                                            ' Label10 captioned 'Подкос, мм'.
                                            If TextBox5.Text = dogex(1) Then
                                                Label10.Text = "Подкос, мм"
                                                Label10.ForeColor = Color.Black
                                            Else
                                                Label10.Text = "д.б. " & dogex(1) & " мм"
                                                Label10.ForeColor = Color.Red
                                            End If

                                            Label11.Text = "Нет траверсы"
                                            If TextBox13.Text = "0" Then
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.ForeColor = Color.Red
                                            End If

                                        End If

                                        ' Flag '9' means two braces of the same column 8 length,
                                        ' so TextBox4 and TextBox5 are both compared with
                                        ' alex(search); dogex(1) is not read.
                                        If dogex(0) = "9" Then


                                            Dim search As Integer = 0
                                            If alex.Length = 1 Then 'конс траверса
                                            Else
                                                Dim inf() As String = Первоначальная_База.DataGridView3(4, i).Value.ToString.Split("^")

                                                For sear = 0 To inf.Length - 1
                                                    If svoistva(11).StartsWith(inf(sear)) Then
                                                        search = sear
                                                        Exit For
                                                    End If
                                                Next
                                            End If

                                            If TextBox4.Text = alex(search) Then
                                                Label9.Text = "Подкос №1, мм"
                                                Label9.ForeColor = Color.Black
                                            Else
                                                Label9.Text = "д.б. " & alex(search) & " мм"
                                                Label9.ForeColor = Color.Red
                                            End If

                                            If TextBox5.Text = alex(search) Then
                                                Label10.Text = "Подкос №2, мм"
                                                Label10.ForeColor = Color.Black
                                            Else
                                                Label10.Text = "д.б. " & alex(search) & " мм"
                                                Label10.ForeColor = Color.Red
                                            End If

                                            Label11.Text = "Нет траверсы"
                                            If TextBox13.Text = "0" Then
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.ForeColor = Color.Red
                                            End If

                                        End If
                                        'подкос_ПОДКОС траверза
                                    Else
                                        ' Flag '3' without a value means one brace whose length
                                        ' comes from column 8. Unlike flag '3' in the first group,
                                        ' the column 4 lookup picks the length when several are
                                        ' listed.
                                        If dogex(0) = "3" Then
                                            If alex.Length = 1 Then
                                                If TextBox4.Text = alex(0) Then
                                                    Label9.Text = "Подкос, мм"
                                                    Label9.ForeColor = Color.Black
                                                Else
                                                    Label9.Text = "д.б. " & alex(0) & " мм"
                                                    Label9.ForeColor = Color.Red
                                                End If
                                                Label10.Text = "Нет подкоса..."
                                                If TextBox5.Text = "0" Then
                                                    Label10.ForeColor = Color.Black
                                                Else
                                                    Label10.ForeColor = Color.Red
                                                End If
                                                Label11.Text = "Нет траверсы"
                                                If TextBox13.Text = "0" Then
                                                    Label11.ForeColor = Color.Black
                                                Else
                                                    Label11.ForeColor = Color.Red
                                                End If

                                            Else

                                                Dim inf() As String = Первоначальная_База.DataGridView3(4, i).Value.ToString.Split("^")
                                                Dim search As Integer = 0

                                                For sear = 0 To inf.Length - 1
                                                    If svoistva(11).StartsWith(inf(sear)) Then
                                                        search = sear
                                                        Exit For
                                                    End If
                                                Next

                                                If TextBox4.Text = alex(search) Then
                                                    Label9.Text = "Подкос, мм"
                                                    Label9.ForeColor = Color.Black
                                                Else
                                                    Label9.Text = "д.б. " & alex(search) & " мм"
                                                    Label9.ForeColor = Color.Red
                                                End If
                                                Label10.Text = "Нет подкоса..."
                                                If TextBox5.Text = "0" Then
                                                    Label10.ForeColor = Color.Black
                                                Else
                                                    Label10.ForeColor = Color.Red
                                                End If
                                                Label11.Text = "Нет траверсы"
                                                If TextBox13.Text = "0" Then
                                                    Label11.ForeColor = Color.Black
                                                Else
                                                    Label11.ForeColor = Color.Red
                                                End If
                                            End If
                                            ' Label11 is set once more after the inner branches,
                                            ' with the same result: no traverse, TextBox13
                                            ' expected '0'.
                                            Label11.Text = "Нет траверсы"
                                            If TextBox13.Text = "0" Then
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.ForeColor = Color.Red
                                            End If

                                        End If

                                        ' Flag '10' without a value means TextBox4 holds the
                                        ' distance between posts from column 8, and neither a
                                        ' second brace nor a traverse is expected.
                                        If dogex(0) = "10" Then
                                            If alex.Length = 1 Then


                                                If TextBox4.Text = alex(0) Then
                                                    Label9.Text = "L между стойками, мм"
                                                    Label9.ForeColor = Color.Black
                                                Else
                                                    Label9.Text = "д.б. " & alex(0) & " мм"
                                                    Label9.ForeColor = Color.Red
                                                End If

                                                Label10.Text = "Нет подкоса..."
                                                If TextBox5.Text = "0" Then
                                                    Label10.ForeColor = Color.Black
                                                Else
                                                    Label10.ForeColor = Color.Red
                                                End If

                                                Label11.Text = "Нет траверсы"
                                                If TextBox13.Text = "0" Then
                                                    Label11.ForeColor = Color.Black
                                                Else
                                                    Label11.ForeColor = Color.Red
                                                End If

                                            Else

                                                Dim inf() As String = Первоначальная_База.DataGridView3(4, i).Value.ToString.Split("^")
                                                Dim search As Integer = 0

                                                For sear = 0 To inf.Length - 1
                                                    If svoistva(11).StartsWith(inf(sear)) Then
                                                        search = sear
                                                        Exit For
                                                    End If
                                                Next

                                                ' The lookup result decides the distance, so the
                                                ' same support can expect different distances
                                                ' depending on svoistva(11).
                                                If TextBox4.Text = alex(search) Then
                                                    Label9.Text = "L между стойками, мм"
                                                    Label9.ForeColor = Color.Black
                                                Else
                                                    Label9.Text = "д.б. " & alex(search) & " мм"
                                                    Label9.ForeColor = Color.Red
                                                End If

                                                Label10.Text = "Нет подкоса..."
                                                If TextBox5.Text = "0" Then
                                                    Label10.ForeColor = Color.Black
                                                Else
                                                    Label10.ForeColor = Color.Red
                                                End If

                                                Label11.Text = "Нет траверсы"
                                                If TextBox13.Text = "0" Then
                                                    Label11.ForeColor = Color.Black
                                                Else
                                                    Label11.ForeColor = Color.Red
                                                End If
                                            End If

                                            Label11.Text = "Нет траверсы"
                                            If TextBox13.Text = "0" Then
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.ForeColor = Color.Red
                                            End If

                                        End If

                                    End If

                                End If
                                'подкос_ПОДКОС траверза
                            End If
                            ' This is the column 5 '3' group: two braces, with lengths from column
                            ' 8 unless a flag in column 18 changes that.
                            If Первоначальная_База.DataGridView3(5, i).Value = "3" Then 'разделка
                                If Первоначальная_База.DataGridView3(18, i).Value = "" Then 'подкос 
                                    ' search is declared here for the empty column 18 case; a
                                    ' single column 8 length keeps it at 0.
                                    Dim search As Integer = 0

                                    If alex.Length = 1 Then 'конс траверса
                                    Else
                                        Dim inf() As String = Первоначальная_База.DataGridView3(4, i).Value.ToString.Split("^")

                                        For sear = 0 To inf.Length - 1
                                            If svoistva(11).StartsWith(inf(sear)) Then
                                                search = sear
                                                Exit For
                                            End If
                                        Next
                                    End If
                                    ' A column 8 entry may hold two lengths joined by '*'. Without
                                    ' '*', both braces expect the same value; with it, the second
                                    ' part goes to TextBox4 and the first part to TextBox5.
                                    If Not alex(search).Contains("*") Then
                                        If TextBox4.Text = alex(search) Then
                                            Label9.Text = "Подкос №1, мм"
                                            Label9.ForeColor = Color.Black
                                        Else
                                            Label9.Text = "д.б. " & alex(search) & " мм"
                                            Label9.ForeColor = Color.Red
                                        End If

                                        If TextBox5.Text = alex(search) Then
                                            Label10.Text = "Подкос №2, мм"
                                            Label10.ForeColor = Color.Black
                                        Else
                                            Label10.Text = "д.б. " & alex(search) & " мм"
                                            Label10.ForeColor = Color.Red
                                        End If
                                        ' No traverse is expected in any two-brace case of this
                                        ' group.
                                        Label11.Text = "Нет траверсы"
                                        If TextBox13.Text = "0" Then
                                            Label11.ForeColor = Color.Black
                                        Else
                                            Label11.ForeColor = Color.Red
                                        End If

                                    Else

                                        ' For example, an entry '1200*900' makes Label9 expect
                                        ' '900' and Label10 expect '1200'. An entry with more
                                        ' parts uses only its first two.
                                        Dim moi() As String = alex(search).Split("*")
                                        If TextBox4.Text = moi(1) Then
                                            Label9.Text = "Подкос №1, мм"
                                            Label9.ForeColor = Color.Black
                                        Else
                                            Label9.Text = "д.б. " & moi(1) & " мм"
                                            Label9.ForeColor = Color.Red
                                        End If

                                        If TextBox5.Text = moi(0) Then
                                            Label10.Text = "Подкос №2, мм"
                                            Label10.ForeColor = Color.Black
                                        Else
                                            Label10.Text = "д.б. " & moi(0) & " мм"
                                            Label10.ForeColor = Color.Red
                                        End If
                                        Label11.Text = "Нет траверсы"
                                        If TextBox13.Text = "0" Then
                                            Label11.ForeColor = Color.Black
                                        Else
                                            Label11.ForeColor = Color.Red
                                        End If

                                    End If

                                Else

                                    ' Here flags '5', '8', '9' and '7' carry a value after '*',
                                    ' and flag '6' is written bare. Only flags '5' and '8' read
                                    ' dogex(1), and any other flag leaves Label9, Label10 and
                                    ' Label11 as they were.
                                    Dim dogex() As String = Первоначальная_База.DataGridView3(18, i).Value.Split("*")
                                    If dogex.Length = 2 Then 'проверим есть ли флаг
                                        ' Flag '5' in this group differs from flag '5' in the
                                        ' first group: only TextBox4 is compared with the column 8
                                        ' length, captioned as the distance between posts, and
                                        ' TextBox5 must be '0'.
                                        If dogex(0) = "5" Then
                                            Dim search As Integer = 0
                                            If alex.Length = 1 Then 'конс траверса

                                            Else
                                                Dim inf() As String = Первоначальная_База.DataGridView3(4, i).Value.ToString.Split("^")

                                                For sear = 0 To inf.Length - 1
                                                    If svoistva(11).StartsWith(inf(sear)) Then
                                                        search = sear
                                                        Exit For
                                                    End If
                                                Next
                                            End If

                                            ' The distance is whichever column 8 length the lookup
                                            ' picked, or the only one listed.
                                            If TextBox4.Text = alex(search) Then
                                                Label9.Text = "L между стойками, мм"
                                                Label9.ForeColor = Color.Black
                                            Else
                                                Label9.Text = "д.б. " & alex(search) & " мм"
                                                Label9.ForeColor = Color.Red
                                            End If
                                            Label10.Text = "Нет подкоса..."
                                            If TextBox5.Text = "0" Then
                                                Label10.ForeColor = Color.Black
                                            Else
                                                Label10.ForeColor = Color.Red
                                            End If
                                            ' The traverse is expected to equal dogex(1); for
                                            ' example, '5*2500' expects '2500'.
                                            If TextBox13.Text = dogex(1) Then
                                                Label11.Text = "Траверса, мм"
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.Text = "д.б. " & dogex(1) & " мм"
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If

                                        ' Flag '8' is handled as in the column 5 '2' group:
                                        ' distance from column 8, brace from dogex(1), no
                                        ' traverse.
                                        If dogex(0) = "8" Then

                                            Dim search As Integer = 0
                                            If alex.Length = 1 Then 'конс траверса
                                            Else
                                                Dim inf() As String = Первоначальная_База.DataGridView3(4, i).Value.ToString.Split("^")

                                                For sear = 0 To inf.Length - 1
                                                    If svoistva(11).StartsWith(inf(sear)) Then
                                                        search = sear
                                                        Exit For
                                                    End If
                                                Next
                                            End If

                                            If TextBox4.Text = alex(search) Then
                                                Label9.Text = "L между стойками, мм"
                                                Label9.ForeColor = Color.Black
                                            Else
                                                Label9.Text = "д.б. " & alex(search) & " мм"
                                                Label9.ForeColor = Color.Red
                                            End If
                                            ' The brace length comes from column 18, not column 8;
                                            ' for example, '8*700' expects TextBox5 '700'.
                                            If TextBox5.Text = dogex(1) Then
                                                Label10.Text = "Подкос, мм"
                                                Label10.ForeColor = Color.Black
                                            Else
                                                Label10.Text = "д.б. " & dogex(1) & " мм"
                                                Label10.ForeColor = Color.Red
                                            End If
                                            Label11.Text = "Нет траверсы"
                                            If TextBox13.Text = "0" Then
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If

                                        ' Flag '9' compares both braces with the whole
                                        ' alex(search) entry. Unlike the empty case and flags '6'
                                        ' and '7', an entry holding '*' is not split here.
                                        If dogex(0) = "9" Then

                                            Dim search As Integer = 0
                                            If alex.Length = 1 Then 'конс траверса
                                            Else
                                                Dim inf() As String = Первоначальная_База.DataGridView3(4, i).Value.ToString.Split("^")

                                                For sear = 0 To inf.Length - 1
                                                    If svoistva(11).StartsWith(inf(sear)) Then
                                                        search = sear
                                                        Exit For
                                                    End If
                                                Next
                                            End If

                                            'алекс содержит несколько значений выбираем нужное
                                            If TextBox4.Text = alex(search) Then
                                                Label9.Text = "Подкос №1, мм"
                                                Label9.ForeColor = Color.Black
                                            Else
                                                Label9.Text = "д.б. " & alex(search) & " мм"
                                                Label9.ForeColor = Color.Red
                                            End If

                                            If TextBox5.Text = alex(search) Then
                                                Label10.Text = "Подкос №2, мм"
                                                Label10.ForeColor = Color.Black
                                            Else
                                                Label10.Text = "д.б. " & alex(search) & " мм"
                                                Label10.ForeColor = Color.Red
                                            End If

                                            Label11.Text = "Нет траверсы"
                                            If TextBox13.Text = "0" Then
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.ForeColor = Color.Red
                                            End If

                                        End If
                                        ' Flag '7' repeats the checks for an empty column 18 in
                                        ' this group, including the split of an 'a*b' entry, and
                                        ' does not read dogex(1).
                                        If dogex(0) = "7" Then

                                            Dim search As Integer = 0
                                            If alex.Length = 1 Then 'конс траверса
                                            Else
                                                Dim inf() As String = Первоначальная_База.DataGridView3(4, i).Value.ToString.Split("^")

                                                For sear = 0 To inf.Length - 1
                                                    If svoistva(11).StartsWith(inf(sear)) Then
                                                        search = sear
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                            ' An entry without '*' gives both braces the same
                                            ' expected length.
                                            If Not alex(search).Contains("*") Then
                                                If TextBox4.Text = alex(search) Then
                                                    Label9.Text = "Подкос №1, мм"
                                                    Label9.ForeColor = Color.Black
                                                Else
                                                    Label9.Text = "д.б. " & alex(search) & " мм"
                                                    Label9.ForeColor = Color.Red
                                                End If

                                                If TextBox5.Text = alex(search) Then
                                                    Label10.Text = "Подкос №2, мм"
                                                    Label10.ForeColor = Color.Black
                                                Else
                                                    Label10.Text = "д.б. " & alex(search) & " мм"
                                                    Label10.ForeColor = Color.Red
                                                End If
                                            Else
                                                ' As above, the part after '*' is the first brace
                                                ' and the part before it is the second.
                                                Dim moi() As String = alex(search).Split("*")
                                                If TextBox4.Text = moi(1) Then
                                                    Label9.Text = "Подкос №1, мм"
                                                    Label9.ForeColor = Color.Black
                                                Else
                                                    Label9.Text = "д.б. " & moi(1) & " мм"
                                                    Label9.ForeColor = Color.Red
                                                End If

                                                If TextBox5.Text = moi(0) Then
                                                    Label10.Text = "Подкос №2, мм"
                                                    Label10.ForeColor = Color.Black
                                                Else
                                                    Label10.Text = "д.б. " & moi(0) & " мм"
                                                    Label10.ForeColor = Color.Red
                                                End If
                                            End If

                                            ' No traverse is expected with flag '7'.
                                            Label11.Text = "Нет траверсы"
                                            If TextBox13.Text = "0" Then
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.ForeColor = Color.Red
                                            End If

                                        End If

                                    Else
                                        ' Flag '6', written without a value, runs the same checks
                                        ' as flag '7'.
                                        If dogex(0) = "6" Then

                                            Dim search As Integer = 0
                                            If alex.Length = 1 Then 'конс траверса
                                            Else
                                                Dim inf() As String = Первоначальная_База.DataGridView3(4, i).Value.ToString.Split("^")

                                                For sear = 0 To inf.Length - 1
                                                    If svoistva(11).StartsWith(inf(sear)) Then
                                                        search = sear
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                            ' As with flag '7', a plain entry is expected in both
                                            ' brace fields, and an 'a*b' entry is split in reverse
                                            ' order.
                                            If Not alex(search).Contains("*") Then
                                                If TextBox4.Text = alex(search) Then
                                                    Label9.Text = "Подкос №1, мм"
                                                    Label9.ForeColor = Color.Black
                                                Else
                                                    Label9.Text = "д.б. " & alex(search) & " мм"
                                                    Label9.ForeColor = Color.Red
                                                End If

                                                If TextBox5.Text = alex(search) Then
                                                    Label10.Text = "Подкос №2, мм"
                                                    Label10.ForeColor = Color.Black
                                                Else
                                                    Label10.Text = "д.б. " & alex(search) & " мм"
                                                    Label10.ForeColor = Color.Red
                                                End If
                                            Else
                                                Dim moi() As String = alex(search).Split("*")
                                                If TextBox4.Text = moi(1) Then
                                                    Label9.Text = "Подкос №1, мм"
                                                    Label9.ForeColor = Color.Black
                                                Else
                                                    Label9.Text = "д.б. " & moi(1) & " мм"
                                                    Label9.ForeColor = Color.Red
                                                End If

                                                If TextBox5.Text = moi(0) Then
                                                    Label10.Text = "Подкос №2, мм"
                                                    Label10.ForeColor = Color.Black
                                                Else
                                                    Label10.Text = "д.б. " & moi(0) & " мм"
                                                    Label10.ForeColor = Color.Red
                                                End If
                                            End If
                                            ' Like flag '7', flag '6' expects TextBox13 to be '0'.
                                            Label11.Text = "Нет траверсы"
                                            If TextBox13.Text = "0" Then
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If
                                    End If

                                End If

                                'подкос_ПОДКОС траверза
                            End If

                        Catch ex As Exception
                        End Try
                        'подкос_ПОДКОС траверза
                        nomer = 1
                        ' With pam = 0 the scan stops at the first matching row, so nomer stays 1
                        ' and no warning follows. With pam = 1 the scan continues so that
                        ' ComboBox4 collects items from the remaining rows, and any later row with
                        ' the same column 1 value repeats all the checks above.
                        If pam = 0 Then Exit For
                    Else
                        ' This is reached for rows of the chosen опора whose стойка differs from
                        ' ComboBox4.Text. The warning is set here on the last grid row when no
                        ' earlier row matched (nomer is still 0), and after the scan otherwise.
                        If i = Первоначальная_База.DataGridView3.Rows.Count - 1 And nomer = 0 Then
                            ' The warning is skipped only when svoistva(17) equals one of these
                            ' two texts exactly; any other spelling still shows it.
                            If Not svoistva(17) = "3. Ответвление" And Not svoistva(17) = "6. Ответвление (без выноски провода)" Then
                                ' A DataGridView1 holding a single row with an empty first cell
                                ' also suppresses the warning, through the empty Then branch.
                                If DataGridView1.RowCount = 1 And DataGridView1(0, 0).Value = "" Then
                                Else
                                    Label6.Text = "НЕТ такой опоры в типовом!!!"
                                    Label6.ForeColor = Color.Red
                                End If
                            End If
                        End If
                    End If
                End If
            Next
            ' After the scan, a design with no matching row at all gets the same warning.
            If nomer = 0 Then
                ' In the exempt cases Label6 is not changed at all, so it keeps whatever text and
                ' colour it had before this call.
                If Not svoistva(17) = "3. Ответвление" And Not svoistva(17) = "6. Ответвление (без выноски провода)" Then
                    If DataGridView1.RowCount = 1 And DataGridView1(0, 0).Value = "" Then
                    Else
                        Label6.Text = "НЕТ такой опоры в типовом!!!"
                        Label6.ForeColor = Color.Red
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
