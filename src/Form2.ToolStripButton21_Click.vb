' Builds the specification table in DataGridView13 when ToolStripButton21 is clicked. Before
' building, it checks that a calculation exists, that the margin in TextBox19 is numeric and that
' the user confirms. Section 1 is filled directly from the ticked cable rows of DataGridView101:
' each cable is matched against the base grid Первоначальная_База.DataGridView5 and lengths are
' summed by name. Item strings from each ticked row of DataGridView100 and from masdop1 are then
' decoded into code and quantity pairs with a section label and collected into category arrays,
' either directly here or through Zapolnenie1, before VIVOD1 gets them all. Reserves from
' DataGridView2R are applied last, trailing zeros are trimmed and most of the controls hidden at
' the start are shown again; nearly every step sits in an empty Catch, so a failing step leaves
' its part unfilled while the later steps still run.
Imports System.Runtime
Imports System.Security.Cryptography
Partial Public Class Form2
    Inherits Form

    ''' <summary>
    ''' Reads DataGridView100, DataGridView101, DataGridView2R and the base form's DataGridView4 and
    ''' DataGridView5 as they stand, so the calculation that fills them has to have run first; the
    ''' only guard for that is the row count check on DataGridView100. DataGridView13 and
    ''' DataGridView23 are emptied and DataGridView13 is rebuilt from nothing on every run, so
    ''' pressing the button twice gives the same table rather than doubled quantities.
    ''' </summary>
    Private Sub ToolStripButton21_Click(sender As Object, e As EventArgs) Handles ToolStripButton21.Click
        '___________________________________________________________________________________________________________________________--
        '-----------------------------------------------------Формирование спецификации
        Dim SPNumRow As Integer = 1 'переменная для нумерации строк в Спецификации

        ' Zag, Stil and Tit hold the text, the button set and the title of the confirmation box,
        ' and Resultat receives the button the user pressed.
        Dim Zag As String
        Dim Stil As MsgBoxStyle
        Dim Tit As String
        Dim Resultat As MsgBoxResult

        ' The output grid is not cleared yet, so leaving here keeps the previous
        ' specification.
        If DataGridView100.RowCount = 0 Then
            MsgBox("Выполните расчет!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End If
        ' The margin in TextBox19 is a percentage applied to every cable length below as (1 +
        ' value / 100), so 5 means five percent extra; the string is divided directly, so it is
        ' converted to a number by VB's late-bound rules each time it is used.
        If Not IsNumeric(TextBox19.Text) Then
            MsgBox("Неверное значение запаса!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End If

        Zag = "Вы уверены, что хотите СФОРМИРОВАТЬ спецификацию?"
        Stil = MsgBoxStyle.YesNoCancel
        Tit = "Сообщение"

        ' The style passed to MsgBox is the sum of three flag sets: YesNoCancel, the question icon
        ' and whatever flags TopMostMsg holds.
        Resultat = MsgBox(Zag, Stil + MsgBoxStyle.Question + TopMostMsg, Tit)
        ' A YesNoCancel box can only return Yes, No or Cancel, and closing it with the window
        ' button returns Cancel, so only Yes goes on to build the specification.
        If Resultat = MsgBoxResult.No Or Resultat = MsgBoxResult.Cancel Or Resultat = MsgBoxResult.Abort Or Resultat = MsgBoxResult.Ignore Then
            Exit Sub
        End If

        ' Empties both output grids and hides the output grids plus the toolbar buttons and
        ' separators tied to a specification, so they are not usable while the table is being
        ' rebuilt; the matching Visible = True calls come near the end of the method, after VIVOD1
        ' and the reserve and trimming passes.
        Try
            DataGridView23.Rows.Clear()
            DataGridView13.Rows.Clear()

            DataGridView130.Visible = False
            DataGridView13.Visible = False

            ToolStripButton26.Visible = False
            ToolStripSeparator12.Visible = False

            ToolStripButton20.Visible = False
            ToolStripSeparator9.Visible = False

            ToolStripButton19.Visible = False
            ToolStripSeparator8.Visible = False

            ToolStripButton18.Visible = False
            ToolStripSeparator27.Visible = False

            ToolStripButton45.Visible = False
            ToolStripButton74.Visible = False
        Catch ex As Exception

        End Try


        ' ToolStripButton75 becomes visible here, before any building starts, and nothing later in
        ' this method hides it again.
        ToolStripButton75.Visible = True
        Try

            ' fff is the item number inside section 1: rows are numbered SPNumRow & "." & fff, so
            ' the first appended cable reads 1.1 and the next 1.2; it grows only when a row is
            ' appended, never when a length is merged into an existing row.
            Dim fff As Integer = 1
            '---
            Try
                ' The first row is the section header: number "1", a yellow centred title in
                ' column 1 and DBNull in columns 8 and 11. Its column 2 is left empty, so a named
                ' cable never equals it and the first named cable starts a new row.
                DataGridView13.Rows.Add()
                DataGridView13(0, DataGridView13.Rows.Count - 1).Value = "1"
                DataGridView13(1, DataGridView13.Rows.Count - 1).Value = "Кабельно-проводниковая продукция"
                DataGridView13(1, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Yellow
                DataGridView13(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                DataGridView13(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                DataGridView13(11, DataGridView13.RowCount - 1).Value = DBNull.Value
            Catch ex As Exception

            End Try

            '---
            For j As Integer = 0 To DataGridView101.Rows.Count - 1
                ' Rows whose column 1 is painted yellow are skipped, as are rows whose check box
                ' in column 0 is not ticked; every other row is treated as one cable with its name
                ' in column 1, its length in column 2 and its type in column 4.
                If DataGridView101(1, j).Style.BackColor <> Color.Yellow And DataGridView101(0, j).Value = True Then
                    Try
                        ' Scans the base rows in order; the Exit For after the output loop stops
                        ' the scan at the first match, so duplicates further down the base are
                        ' ignored. If the scan reaches the last base row without a match, the
                        ' fallback branch below writes the cable anyway.
                        For k As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                            ' A cable matches when base columns 1 and 2, joined with a space,
                            ' equal its name and base column 7 equals its column 4. A Nothing cell
                            ' in those base columns reads as an empty string.
                            If Convert.ToString(Первоначальная_База.DataGridView5(1, k).Value) + " " + Convert.ToString(Первоначальная_База.DataGridView5(2, k).Value) = DataGridView101(1, j).Value And Convert.ToString(Первоначальная_База.DataGridView5(7, k).Value) = DataGridView101(4, j).Value Then
                                ' Looks for an output row that already has this cable's name in
                                ' column 2. The upper bound of a VB For loop is evaluated once, so
                                ' a row appended at the last index is not visited again and the
                                ' loop ends right after the append; when the name is found, Exit
                                ' For stops the loop before any append.
                                For h As Integer = 0 To DataGridView13.Rows.Count - 1
                                    If DataGridView13(2, h).Value = DataGridView101(1, j).Value Then
                                        Try
                                            ' Adds this cable's length with the TextBox19 margin,
                                            ' rounded to whole metres: 200 m with 5 % adds 210.
                                            ' Each addition is rounded before summing.
                                            DataGridView13(5, h).Value = Format(CDbl(DataGridView13(5, h).Value) + (CDbl(DataGridView101(2, j).Value) * (1 + TextBox19.Text / 100)), "0")
                                            Try
                                                ' The ToolTipText and Tag of the cable's column 4
                                                ' hold parallel lists separated by "^": each
                                                ' non-empty ToolTip piece, with "." turned into ",",
                                                ' is joined to the Tag piece at the same index. For
                                                ' ToolTip "12.5^7" and Tag "м^м" an empty note in
                                                ' column 13 becomes " = 12,5м" and then " + 7м" on
                                                ' the next line; only an empty note starts with " =
                                                ' ", so a merged row continues with " + ".
                                                Dim Mass As String() = DataGridView101(4, j).ToolTipText.ToString.Split("^")
                                                Dim Mass2 As String() = DataGridView101(4, j).Tag.ToString.Split("^")
                                                For n As Integer = 0 To Mass.Length - 1
                                                    If Mass(n) <> "" Then
                                                        If DataGridView13(13, h).Value = "" Then
                                                            DataGridView13(13, h).Value = " = " + Mass(n).Replace(".", ",") + Mass2(n)
                                                        Else
                                                            DataGridView13(13, h).Value = DataGridView13(13, h).Value + vbCrLf + " + " + Mass(n).Replace(".", ",") + Mass2(n)
                                                        End If
                                                    End If
                                                Next
                                                ' The margin is appended as its own line of the
                                                ' note, for example " + 5%", unless TextBox19 is
                                                ' empty or exactly "0"; any other text, such as
                                                ' "0,0", still adds a line.
                                                If TextBox19.Text <> "" And TextBox19.Text <> "0" Then
                                                    DataGridView13(13, h).Value = DataGridView13(13, h).Value + vbCrLf + " + " + TextBox19.Text + "%"
                                                End If
                                            Catch ex As Exception

                                            End Try

                                        Catch ex As Exception

                                        End Try

                                        ' Ends the output scan once the length has been merged, so
                                        ' the append branch is not reached for this cable.
                                        Exit For

                                    Else
                                        ' A new row is appended only when the scan has reached the
                                        ' last existing row without finding the name.
                                        If h = DataGridView13.Rows.Count - 1 Then
                                            DataGridView13.Rows.Add()
                                            DataGridView13(0, DataGridView13.Rows.Count - 1).Value = SPNumRow & "." & fff
                                            ' New row layout: column 1 from base column 5, column
                                            ' 2 the cable name, column 3 base column 7, unit "м"
                                            ' in column 4, the length with margin in column 5,
                                            ' base column 4 divided by 1000 in column 6 and base
                                            ' column 16 in column 7. A Nothing base cell makes
                                            ' ToString throw here, which ends this cable at the
                                            ' Catch around the base scan, so the cable is left
                                            ' out.
                                            DataGridView13(1, DataGridView13.Rows.Count - 1).Value = Первоначальная_База.DataGridView5(5, k).Value.ToString
                                            DataGridView13(2, DataGridView13.Rows.Count - 1).Value = DataGridView101(1, j).Value
                                            DataGridView13(3, DataGridView13.Rows.Count - 1).Value = Первоначальная_База.DataGridView5(7, k).Value.ToString
                                            DataGridView13(4, DataGridView13.Rows.Count - 1).Value = "м"
                                            Try
                                                ' Length with margin rounded to whole metres: 150 m
                                                ' with 10 percent gives "165". Format returns text,
                                                ' so column 5 holds a string, which later merges
                                                ' convert back with CDbl before adding.
                                                DataGridView13(5, DataGridView13.Rows.Count - 1).Value = Format(CDbl(DataGridView101(2, j).Value) * (1 + TextBox19.Text / 100), "0")
                                            Catch ex As Exception

                                            End Try
                                            Try
                                                ' Base column 4 over 1000 with three decimals: 250
                                                ' becomes "0.250", which the zero-trimming pass at
                                                ' the end shortens to "0.25"; a value that CDbl
                                                ' cannot read leaves column 6 empty.
                                                DataGridView13(6, DataGridView13.Rows.Count - 1).Value = Format(CDbl(Первоначальная_База.DataGridView5(4, k).Value.ToString) / 1000, "0.000")
                                            Catch ex As Exception

                                            End Try

                                            DataGridView13(7, DataGridView13.Rows.Count - 1).Value = Первоначальная_База.DataGridView5(16, k).Value.ToString

                                            DataGridView13(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                            Try
                                                ' Builds the column 13 note on the row just
                                                ' appended, the same way as for a merged row, so a
                                                ' cable's measured pieces and the margin are listed
                                                ' line by line under its total.
                                                Dim Mass As String() = DataGridView101(4, j).ToolTipText.ToString.Split("^")
                                                Dim Mass2 As String() = DataGridView101(4, j).Tag.ToString.Split("^")
                                                For n As Integer = 0 To Mass.Length - 1
                                                    If Mass(n) <> "" Then
                                                        If DataGridView13(13, DataGridView13.RowCount - 1).Value = "" Then
                                                            DataGridView13(13, DataGridView13.RowCount - 1).Value = " = " + Mass(n).Replace(".", ",") + Mass2(n)
                                                        Else
                                                            DataGridView13(13, DataGridView13.RowCount - 1).Value = DataGridView13(13, DataGridView13.RowCount - 1).Value + vbCrLf + " + " + Mass(n).Replace(".", ",") + Mass2(n)
                                                        End If
                                                    End If
                                                Next
                                                If TextBox19.Text <> "" And TextBox19.Text <> "0" Then
                                                    DataGridView13(13, DataGridView13.RowCount - 1).Value = DataGridView13(13, DataGridView13.RowCount - 1).Value + vbCrLf + " + " + TextBox19.Text + "%"
                                                End If
                                            Catch ex As Exception

                                            End Try

                                            ' fff advances only after an append, which keeps the
                                            ' item numbers in section 1 consecutive whether a
                                            ' cable was matched in the base or not.
                                            fff += 1
                                        End If
                                    End If
                                Next
                                Exit For
                            Else
                                ' On reaching the last base row without a match, the cable still
                                ' gets a row with name, unit and length only. An existing row with
                                ' the same name gets the length added instead.
                                If k = Первоначальная_База.DataGridView5.Rows.Count - 1 Then
                                    ' hh stays -1 when no output row carries this name; then a
                                    ' bare row is appended, otherwise the length and note are
                                    ' merged into row hh just as for a matched cable.
                                    Dim hh As Integer = -1
                                    For h As Integer = 0 To DataGridView13.Rows.Count - 1
                                        If DataGridView13(2, h).Value = DataGridView101(1, j).Value Then
                                            hh = h
                                            Exit For
                                        End If
                                    Next
                                    If hh >= 0 Then
                                        Try
                                            ' Adds the new length with margin to the whole-metre
                                            ' total already in column 5 and rounds again, the same
                                            ' arithmetic as the matched case.
                                            DataGridView13(5, hh).Value = Format(CDbl(DataGridView13(5, hh).Value) + (CDbl(DataGridView101(2, j).Value) * (1 + TextBox19.Text / 100)), "0")
                                            Try
                                                Dim Mass As String() = DataGridView101(4, j).ToolTipText.ToString.Split("^")
                                                Dim Mass2 As String() = DataGridView101(4, j).Tag.ToString.Split("^")
                                                For n As Integer = 0 To Mass.Length - 1
                                                    If Mass(n) <> "" Then
                                                        If DataGridView13(13, hh).Value = "" Then
                                                            DataGridView13(13, hh).Value = " = " + Mass(n).Replace(".", ",") + Mass2(n)
                                                        Else
                                                            DataGridView13(13, hh).Value = DataGridView13(13, hh).Value + vbCrLf + " + " + Mass(n).Replace(".", ",") + Mass2(n)
                                                        End If
                                                    End If
                                                Next
                                                If TextBox19.Text <> "" And TextBox19.Text <> "0" Then
                                                    DataGridView13(13, hh).Value = DataGridView13(13, hh).Value + vbCrLf + " + " + TextBox19.Text + "%"
                                                End If
                                            Catch ex As Exception

                                            End Try
                                        Catch ex As Exception

                                        End Try
                                    Else
                                    ' In the bare row, columns 1, 3, 6 and 7 stay empty. The
                                    ' reserve pass at the end therefore builds its key from the
                                    ' name in column 2 plus an empty column 3, and the item number
                                    ' still advances.
                                    DataGridView13.Rows.Add()
                                    DataGridView13(0, DataGridView13.Rows.Count - 1).Value = SPNumRow & "." & fff
                                    DataGridView13(2, DataGridView13.Rows.Count - 1).Value = DataGridView101(1, j).Value
                                    DataGridView13(4, DataGridView13.Rows.Count - 1).Value = "м"
                                    Try
                                        DataGridView13(5, DataGridView13.Rows.Count - 1).Value = Format(CDbl(DataGridView101(2, j).Value) * (1 + TextBox19.Text / 100), "0")
                                    Catch ex As Exception

                                    End Try

                                    DataGridView13(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                    Try
                                        Dim Mass As String() = DataGridView101(4, j).ToolTipText.ToString.Split("^")
                                        Dim Mass2 As String() = DataGridView101(4, j).Tag.ToString.Split("^")
                                        For n As Integer = 0 To Mass.Length - 1
                                            If Mass(n) <> "" Then
                                                If DataGridView13(13, DataGridView13.RowCount - 1).Value = "" Then
                                                    DataGridView13(13, DataGridView13.RowCount - 1).Value = " = " + Mass(n).Replace(".", ",") + Mass2(n)
                                                Else
                                                    DataGridView13(13, DataGridView13.RowCount - 1).Value = DataGridView13(13, DataGridView13.RowCount - 1).Value + vbCrLf + " + " + Mass(n).Replace(".", ",") + Mass2(n)
                                                End If
                                            End If
                                        Next
                                        If TextBox19.Text <> "" And TextBox19.Text <> "0" Then
                                            DataGridView13(13, DataGridView13.RowCount - 1).Value = DataGridView13(13, DataGridView13.RowCount - 1).Value + vbCrLf + " + " + TextBox19.Text + "%"
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    fff += 1
                                    End If
                                End If
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                End If
            Next
            ' SPNumRow becomes 2 only if the cable block finishes without an exception reaching
            ' the Catch below; either way the value is later handed to VIVOD1.
            SPNumRow += 1
        Catch ex As Exception

        End Try


        '----------------------------------------------------------------------------------Спецификация

        Dim SP(1000, 12) As String 'массив в алфавитном порядке для вывода
        ' Every category array is paired with a counter of the rows filled so far. A new entry is
        ' written at the counter's index and the counter is then raised, so rows 0 to counter - 1
        ' are valid. The arrays and counters are always passed together to Zapolnenie1 and VIVOD1
        ' in one fixed argument order; each SP-style array holds rows 0 to 1000 with columns 0 to
        ' 12.
        Dim k1 As Integer = 0
        Dim SPjd(1000, 12) As String 'массив для вывода ЖД изделий
        Dim k1jd As Integer = 0
        Dim SPm(1000, 12) As String 'массив для вывода металлических конструкций
        Dim k1m As Integer = 0
        Dim SPwood(1000, 12) As String 'массив для вывода Деревяные изделия
        Dim k1wood As Integer = 0
        Dim SPmaterials(1000, 12) As String 'массив для вывода Материалы
        Dim k1materials As Integer = 0
        Dim SPSIP(1000, 12) As String 'массив для вывода TELREVAN
        Dim k1sip As Integer = 0
        Dim SPKU(1000, 12) As String 'массив для вывода Крепежа узлов
        Dim k1ku As Integer = 0
        Dim SPKLIP(1000, 12) As String 'массив для вывода Крепежа линий
        Dim k1klip As Integer = 0
        Dim SPKAP(1000, 12) As String 'массив для вывода Крепежа анкерно-промежуточного
        Dim k1kap As Integer = 0
        Dim SPOT(1000, 12) As String 'массив для вывода Остальное
        Dim k1ost As Integer = 0
        ' SPALL is larger than the others, with rows 0 to 2000 and one more column (0 to 13), and
        ' it travels with k1ALL like every other pair.
        Dim SPALL(2000, 13) As String 'массив для вывода наконечников +крепеж гильзы +подвесы----ALL
        Dim k1ALL As Integer = 0

        '----
        '-------- для Алюминового кабеля
        Try
            ' Uses the same row filter as the cable loop: yellow rows in column 1 and rows not
            ' ticked in column 0 are skipped.
            For j As Integer = 0 To DataGridView100.Rows.Count - 1
                ' CT1 from column 6 is copied unchanged into column 11 of every entry made for
                ' this row and passed to each FORMULA and Zapolnenie1 call, so entries from
                ' different rows keep their own value.
                If DataGridView100(1, j).Style.BackColor <> Color.Yellow And DataGridView100(0, j).Value = True Then
                    '--------CT1 COUNTABLE1
                    Dim CT1 As String = DataGridView100(6, j).Value
                    '---------SIP

                    'Распределение данных по массиву

                    Try
                        Dim Str As String
                        Str = DataGridView100(4, j).Value
                        ' Column 4 holds "*"-separated triplets. Replacing only the first "*" with
                        ' a space joins the first two fields into one name: "A*B*5*x*C*3*y"
                        ' becomes "A B","5","x","C","3","y", so group 0 is "A B" with 5 and group
                        ' 1 is "C" with 3. Dlina is Mass.Length / 3 converted to Integer, which
                        ' rounds to nearest. A value with no "*" makes Substring throw and skips
                        ' the whole column.
                        Dim Str1 As String = Str.Substring(0, Str.IndexOf("*")) + " " + Str.Substring(Str.IndexOf("*") + 1, Str.Length - Str.IndexOf("*") - 1)
                        Dim Mass As String() = Str1.Split("*")

                        '
                        Dim Dlina As Integer = Mass.Length / 3

                        ' Column 12 holds one section name per group, separated by "*". Sections
                        ' are looked up only when their count equals Dlina; otherwise group 0 gets
                        ' an empty section label.
                        Dim Razd() As String = DataGridView100(12, j).Value.ToString.Split("*")

                        For k = 0 To Dlina - 1
                            ' Group 0 is resolved here against DataGridView4 and placed straight
                            ' into one of four category arrays; every later group is passed on to
                            ' Zapolnenie1 instead.
                            If k = 0 Then

                                '
                                Try
                                    For h As Integer = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1
                                        ' A base row matches when its columns 1 and 11, joined
                                        ' with a space, equal the group-0 name; the Exit For after
                                        ' the four category blocks makes the first such row the
                                        ' only one used.
                                        If Первоначальная_База.DataGridView4(1, h).Value + " " + Первоначальная_База.DataGridView4(11, h).Value = Mass(k * 3) Then

                                            Dim Strrr = ""
                                            If Razd.Length = Dlina Then
                                                ' RAZDEL and RAZDELgot, each split on "^", are read
                                                ' as parallel lists: the RAZDEL entry at index rr is
                                                ' replaced by the RAZDELgot entry at the same index.
                                                ' The entry "!Раздел отсутствует" stands for an
                                                ' empty section, so an empty Razd(k) maps to its
                                                ' partner; with no match Strrr stays empty.
                                                Dim razdj() As String = RAZDEL.Split("^")
                                                Dim razdjgot() As String = RAZDELgot.Split("^")
                                                For rr As Integer = 0 To razdj.Length - 1
                                                    If razdj(rr) = "!Раздел отсутствует" Then
                                                        If Razd(k) = "" Then
                                                            Strrr = razdjgot(rr)
                                                            Exit For
                                                        End If
                                                    Else
                                                        If Razd(k) = razdj(rr) Then
                                                            Strrr = razdjgot(rr)
                                                            Exit For
                                                        End If
                                                    End If
                                                Next
                                            End If


                                            ' The category comes from base column 10. Each of the
                                            ' four blocks follows one pattern: the first entry of
                                            ' an empty array is written directly; otherwise the
                                            ' existing entries are searched for one to merge into,
                                            ' and a new entry is appended after the last one if
                                            ' none fits. A base row whose column 10 matches none
                                            ' of the four names adds nothing to the arrays.
                                            If Первоначальная_База.DataGridView4(10, h).Value = "Железобетонные элементы" Then
                                                If k1jd = 0 Then
                                                    ' Entry columns: 0 base column 2, 1 base column 1
                                                    ' (the name compared on merge), 2 base column 11, 3
                                                    ' unit "шт.", 4 running quantity, 5 weight, 6 base
                                                    ' column 12, 10 section label, 11 CT1 and 12 the
                                                    ' quantity as first written. Columns 7 to 9 are left
                                                    ' Nothing.
                                                    SPjd(k1jd, 0) = Первоначальная_База.DataGridView4(2, h).Value
                                                    SPjd(k1jd, 1) = Первоначальная_База.DataGridView4(1, h).Value
                                                    SPjd(k1jd, 2) = Первоначальная_База.DataGridView4(11, h).Value
                                                    SPjd(k1jd, 3) = "шт."
                                                    SPjd(k1jd, 4) = Mass(k * 3 + 1)
                                                    ' Weight from column 5 times 1000, with three
                                                    ' decimals: 0.125 gives 125.000. An empty weight is
                                                    ' written as "0", as in the other three categories.
                                                    If Первоначальная_База.DataGridView4(5, h).Value = "" Or Первоначальная_База.DataGridView4(5, h).Value = Nothing Then
                                                        SPjd(k1jd, 5) = "0"
                                                    Else
                                                        SPjd(k1jd, 5) = Format(CDbl(Первоначальная_База.DataGridView4(5, h).Value) * 1000, "0.000")
                                                    End If

                                                    SPjd(k1jd, 6) = Первоначальная_База.DataGridView4(12, h).Value

                                                    SPjd(k1jd, 10) = Strrr

                                                    SPjd(k1jd, 11) = CT1
                                                    SPjd(k1jd, 12) = Mass(k * 3 + 1)
                                                    k1jd += 1
                                                Else
                                                    '--------SIP
                                                    For m As Integer = 0 To k1jd - 1
                                                        ' When SORT2 is "0", entries merge by name in column
                                                        ' 1 alone, so one item from two sections becomes one
                                                        ' line; any other value also requires the same
                                                        ' section in column 10. For item X in sections A and
                                                        ' B, SORT2 "0" gives one entry and anything else
                                                        ' gives two.
                                                        If CStr(SORT2) = "0" Then
                                                            If SPjd(m, 1) = Первоначальная_База.DataGridView4(1, h).Value Then
                                                                ' The quantity is added as Double and stored back as
                                                                ' text, so "4" plus "3" becomes "7". FORMULA then
                                                                ' receives the entry index, CT1, the added quantity
                                                                ' and the same array.
                                                                SPjd(m, 4) = CDbl(SPjd(m, 4)) + CDbl(Mass(k * 3 + 1))
                                                                FORMULA(m, CT1, Mass(k * 3 + 1), SPjd)
                                                                Exit For
                                                            End If
                                                        Else
                                                            If (SPjd(m, 1) = Первоначальная_База.DataGridView4(1, h).Value) And SPjd(m, 10) = Strrr Then
                                                                SPjd(m, 4) = CDbl(SPjd(m, 4)) + CDbl(Mass(k * 3 + 1))
                                                                FORMULA(m, CT1, Mass(k * 3 + 1), SPjd)
                                                                Exit For
                                                            End If
                                                        End If

                                                        ' This is reached only when no earlier entry merged,
                                                        ' because each merge exits the loop. On the last
                                                        ' index with no fit, a new entry is appended. The
                                                        ' appended index equals the old counter, which the
                                                        ' loop bound, fixed at entry, never visits, so the
                                                        ' loop ends right after the append.
                                                        If (m = k1jd - 1) And (SPjd(m, 1) <> Первоначальная_База.DataGridView4(1, h).Value Or SPjd(m, 10) <> Strrr) Then
                                                            SPjd(k1jd, 0) = Первоначальная_База.DataGridView4(2, h).Value
                                                            SPjd(k1jd, 1) = Первоначальная_База.DataGridView4(1, h).Value
                                                            SPjd(k1jd, 2) = Первоначальная_База.DataGridView4(11, h).Value
                                                            SPjd(k1jd, 3) = "шт."
                                                            SPjd(k1jd, 4) = Mass(k * 3 + 1)
                                                            If Первоначальная_База.DataGridView4(5, h).Value = "" Or Первоначальная_База.DataGridView4(5, h).Value = Nothing Then
                                                                SPjd(k1jd, 5) = "0"
                                                            Else
                                                                SPjd(k1jd, 5) = Format(CDbl(Первоначальная_База.DataGridView4(5, h).Value) * 1000, "0.000")
                                                            End If

                                                            SPjd(k1jd, 6) = Первоначальная_База.DataGridView4(12, h).Value

                                                            SPjd(k1jd, 10) = Strrr

                                                            SPjd(k1jd, 11) = CT1
                                                            SPjd(k1jd, 12) = Mass(k * 3 + 1)
                                                            k1jd += 1
                                                        End If
                                                    Next
                                                End If
                                            End If

                                            ' Wooden items use exactly the same merge-or-append
                                            ' rules as the block above, with SPwood and k1wood in
                                            ' place of SPjd and k1jd.
                                            If Первоначальная_База.DataGridView4(10, h).Value = "Деревянные изделия" Then
                                                If k1wood = 0 Then
                                                    SPwood(k1wood, 0) = Первоначальная_База.DataGridView4(2, h).Value
                                                    SPwood(k1wood, 1) = Первоначальная_База.DataGridView4(1, h).Value
                                                    SPwood(k1wood, 2) = Первоначальная_База.DataGridView4(11, h).Value
                                                    SPwood(k1wood, 3) = "шт."
                                                    SPwood(k1wood, 4) = Mass(k * 3 + 1)
                                                    If Первоначальная_База.DataGridView4(5, h).Value = "" Or Первоначальная_База.DataGridView4(5, h).Value = Nothing Then
                                                        SPwood(k1wood, 5) = "0"
                                                    Else
                                                        SPwood(k1wood, 5) = Format(CDbl(Первоначальная_База.DataGridView4(5, h).Value) * 1000, "0.000")
                                                    End If

                                                    SPwood(k1wood, 6) = Первоначальная_База.DataGridView4(12, h).Value

                                                    SPwood(k1wood, 10) = Strrr

                                                    SPwood(k1wood, 11) = CT1
                                                    SPwood(k1wood, 12) = Mass(k * 3 + 1)
                                                    k1wood += 1
                                                Else
                                                    '--------SIP
                                                    For m As Integer = 0 To k1wood - 1
                                                        If CStr(SORT2) = "0" Then
                                                            If SPwood(m, 1) = Первоначальная_База.DataGridView4(1, h).Value Then
                                                                SPwood(m, 4) = CDbl(SPwood(m, 4)) + CDbl(Mass(k * 3 + 1))
                                                                FORMULA(m, CT1, Mass(k * 3 + 1), SPwood)
                                                                Exit For
                                                            End If
                                                        Else
                                                            If (SPwood(m, 1) = Первоначальная_База.DataGridView4(1, h).Value) And SPwood(m, 10) = Strrr Then
                                                                SPwood(m, 4) = CDbl(SPwood(m, 4)) + CDbl(Mass(k * 3 + 1))
                                                                FORMULA(m, CT1, Mass(k * 3 + 1), SPwood)
                                                                Exit For
                                                            End If
                                                        End If

                                                        If (m = k1wood - 1) And (SPwood(m, 1) <> Первоначальная_База.DataGridView4(1, h).Value Or SPwood(m, 10) <> Strrr) Then
                                                            SPwood(k1wood, 0) = Первоначальная_База.DataGridView4(2, h).Value
                                                            SPwood(k1wood, 1) = Первоначальная_База.DataGridView4(1, h).Value
                                                            SPwood(k1wood, 2) = Первоначальная_База.DataGridView4(11, h).Value
                                                            SPwood(k1wood, 3) = "шт."
                                                            SPwood(k1wood, 4) = Mass(k * 3 + 1)
                                                            If Первоначальная_База.DataGridView4(5, h).Value = "" Or Первоначальная_База.DataGridView4(5, h).Value = Nothing Then
                                                                SPwood(k1wood, 5) = "0"
                                                            Else
                                                                SPwood(k1wood, 5) = Format(CDbl(Первоначальная_База.DataGridView4(5, h).Value) * 1000, "0.000")
                                                            End If

                                                            SPwood(k1wood, 6) = Первоначальная_База.DataGridView4(12, h).Value

                                                            SPwood(k1wood, 10) = Strrr

                                                            SPwood(k1wood, 11) = CT1
                                                            SPwood(k1wood, 12) = Mass(k * 3 + 1)
                                                            k1wood += 1
                                                        End If
                                                    Next
                                                End If
                                            End If

                                            ' Metal structures follow the same pattern with SPm
                                            ' and k1m; the unit is "шт." here as well, whatever
                                            ' base column 12 holds.
                                            If Первоначальная_База.DataGridView4(10, h).Value = "Металлические конструкции" Then
                                                If k1m = 0 Then
                                                    SPm(k1m, 0) = Первоначальная_База.DataGridView4(2, h).Value
                                                    SPm(k1m, 1) = Первоначальная_База.DataGridView4(1, h).Value
                                                    SPm(k1m, 2) = Первоначальная_База.DataGridView4(11, h).Value
                                                    SPm(k1m, 3) = "шт."
                                                    SPm(k1m, 4) = Mass(k * 3 + 1)
                                                    If Первоначальная_База.DataGridView4(5, h).Value = "" Or Первоначальная_База.DataGridView4(5, h).Value = Nothing Then
                                                        SPm(k1m, 5) = "0"
                                                    Else
                                                        SPm(k1m, 5) = Format(CDbl(Первоначальная_База.DataGridView4(5, h).Value) * 1000, "0.000")
                                                    End If
                                                    SPm(k1m, 6) = Первоначальная_База.DataGridView4(12, h).Value

                                                    SPm(k1m, 10) = Strrr

                                                    SPm(k1m, 11) = CT1
                                                    SPm(k1m, 12) = Mass(k * 3 + 1)
                                                    k1m += 1
                                                Else
                                                    '--------SIP
                                                    For m As Integer = 0 To k1m - 1
                                                        If CStr(SORT2) = "0" Then
                                                            If SPm(m, 1) = Первоначальная_База.DataGridView4(1, h).Value Then
                                                                SPm(m, 4) = CDbl(SPm(m, 4)) + CDbl(Mass(k * 3 + 1))
                                                                FORMULA(m, CT1, Mass(k * 3 + 1), SPm)
                                                                Exit For
                                                            End If
                                                        Else
                                                            If (SPm(m, 1) = Первоначальная_База.DataGridView4(1, h).Value) And SPm(m, 10) = Strrr Then
                                                                SPm(m, 4) = CDbl(SPm(m, 4)) + CDbl(Mass(k * 3 + 1))
                                                                FORMULA(m, CT1, Mass(k * 3 + 1), SPm)
                                                                Exit For
                                                            End If
                                                        End If

                                                        If (m = k1m - 1) And (SPm(m, 1) <> Первоначальная_База.DataGridView4(1, h).Value Or SPm(m, 10) <> Strrr) Then
                                                            SPm(k1m, 0) = Первоначальная_База.DataGridView4(2, h).Value
                                                            SPm(k1m, 1) = Первоначальная_База.DataGridView4(1, h).Value
                                                            SPm(k1m, 2) = Первоначальная_База.DataGridView4(11, h).Value
                                                            SPm(k1m, 3) = "шт."
                                                            SPm(k1m, 4) = Mass(k * 3 + 1)
                                                            If Первоначальная_База.DataGridView4(5, h).Value = "" Or Первоначальная_База.DataGridView4(5, h).Value = Nothing Then
                                                                SPm(k1m, 5) = "0"
                                                            Else
                                                                SPm(k1m, 5) = Format(CDbl(Первоначальная_База.DataGridView4(5, h).Value) * 1000, "0.000")
                                                            End If
                                                            SPm(k1m, 6) = Первоначальная_База.DataGridView4(12, h).Value

                                                            SPm(k1m, 10) = Strrr

                                                            SPm(k1m, 11) = CT1
                                                            SPm(k1m, 12) = Mass(k * 3 + 1)
                                                            k1m += 1
                                                        End If
                                                    Next
                                                End If
                                            End If

                                            ' Materials follow the same pattern with SPmaterials
                                            ' and k1materials, so all four categories here count
                                            ' in pieces.
                                            If Первоначальная_База.DataGridView4(10, h).Value = "Материалы" Then
                                                If k1materials = 0 Then
                                                    SPmaterials(k1materials, 0) = Первоначальная_База.DataGridView4(2, h).Value
                                                    SPmaterials(k1materials, 1) = Первоначальная_База.DataGridView4(1, h).Value
                                                    SPmaterials(k1materials, 2) = Первоначальная_База.DataGridView4(11, h).Value
                                                    SPmaterials(k1materials, 3) = "шт."
                                                    SPmaterials(k1materials, 4) = Mass(k * 3 + 1)
                                                    If Первоначальная_База.DataGridView4(5, h).Value = "" Or Первоначальная_База.DataGridView4(5, h).Value = Nothing Then
                                                        SPmaterials(k1materials, 5) = "0"
                                                    Else
                                                        SPmaterials(k1materials, 5) = Format(CDbl(Первоначальная_База.DataGridView4(5, h).Value) * 1000, "0.000")
                                                    End If
                                                    SPmaterials(k1materials, 6) = Первоначальная_База.DataGridView4(12, h).Value

                                                    SPmaterials(k1materials, 10) = Strrr

                                                    SPmaterials(k1materials, 11) = CT1
                                                    SPmaterials(k1materials, 12) = Mass(k * 3 + 1)
                                                    k1materials += 1
                                                Else
                                                    '--------SIP
                                                    For m As Integer = 0 To k1materials - 1
                                                        If CStr(SORT2) = "0" Then
                                                            If SPmaterials(m, 1) = Первоначальная_База.DataGridView4(1, h).Value Then
                                                                SPmaterials(m, 4) = CDbl(SPmaterials(m, 4)) + CDbl(Mass(k * 3 + 1))
                                                                FORMULA(m, CT1, Mass(k * 3 + 1), SPmaterials)
                                                                Exit For
                                                            End If
                                                        Else
                                                            If (SPmaterials(m, 1) = Первоначальная_База.DataGridView4(1, h).Value) And SPmaterials(m, 10) = Strrr Then
                                                                SPmaterials(m, 4) = CDbl(SPmaterials(m, 4)) + CDbl(Mass(k * 3 + 1))
                                                                FORMULA(m, CT1, Mass(k * 3 + 1), SPmaterials)
                                                                Exit For
                                                            End If
                                                        End If

                                                        If (m = k1materials - 1) And (SPmaterials(m, 1) <> Первоначальная_База.DataGridView4(1, h).Value Or SPmaterials(m, 10) <> Strrr) Then
                                                            SPmaterials(k1materials, 0) = Первоначальная_База.DataGridView4(2, h).Value
                                                            SPmaterials(k1materials, 1) = Первоначальная_База.DataGridView4(1, h).Value
                                                            SPmaterials(k1materials, 2) = Первоначальная_База.DataGridView4(11, h).Value
                                                            SPmaterials(k1materials, 3) = "шт."
                                                            SPmaterials(k1materials, 4) = Mass(k * 3 + 1)
                                                            If Первоначальная_База.DataGridView4(5, h).Value = "" Or Первоначальная_База.DataGridView4(5, h).Value = Nothing Then
                                                                SPmaterials(k1materials, 5) = "0"
                                                            Else
                                                                SPmaterials(k1materials, 5) = Format(CDbl(Первоначальная_База.DataGridView4(5, h).Value) * 1000, "0.000")
                                                            End If
                                                            SPmaterials(k1materials, 6) = Первоначальная_База.DataGridView4(12, h).Value

                                                            SPmaterials(k1materials, 10) = Strrr

                                                            SPmaterials(k1materials, 11) = CT1
                                                            SPmaterials(k1materials, 12) = Mass(k * 3 + 1)
                                                            k1materials += 1
                                                        End If
                                                    Next
                                                End If
                                            End If
                                            ' Stops at the first base row whose joined name
                                            ' matches, whichever category it belonged to, even if
                                            ' it belonged to none of the four.
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try

                            Else
                                ' For groups after the first, field k*3 is the code and field
                                ' k*3+1 the quantity; field k*3+2 is not read here.
                                Dim MassDlina As String = Mass(k * 3 + 0)
                                Dim MassCol As String = Mass(k * 3 + 1)

                                Dim Strrr = ""
                                If Razd.Length = Dlina Then
                                    Dim razdj() As String = RAZDEL.Split("^")
                                    Dim razdjgot() As String = RAZDELgot.Split("^")
                                    For rr As Integer = 0 To razdj.Length - 1
                                        If razdj(rr) = "!Раздел отсутствует" Then
                                            If Razd(k) = "" Then
                                                Strrr = razdjgot(rr)
                                                Exit For
                                            End If
                                        Else
                                            If Razd(k) = razdj(rr) Then
                                                Strrr = razdjgot(rr)
                                                Exit For
                                            End If
                                        End If
                                    Next
                                Else
                                    ' When the section list does not line up with the groups, a
                                    ' row with an empty column 12 still gets the label mapped from
                                    ' "!Раздел отсутствует"; a non-empty but mismatched list
                                    ' leaves the section empty for these groups.
                                    If DataGridView100(12, j).Value = "" Then
                                        Dim razdj() As String = RAZDEL.Split("^")
                                        Dim razdjgot() As String = RAZDELgot.Split("^")
                                        For rr As Integer = 0 To razdj.Length - 1
                                            If razdj(rr) = "!Раздел отсутствует" Then
                                                Strrr = razdjgot(rr)
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If

                                ' Groups whose quantity is exactly "0" are skipped; any other
                                ' text, including "0.0", is passed on.
                                If MassCol <> "0" Then
                                    ' Zapolnenie1 receives the section label, the code and the
                                    ' quantity, then every category array with its counter, CT1
                                    ' and SPALL, in the order used by every call in this method.
                                    Zapolnenie1(Strrr, MassDlina, MassCol, SPjd, k1jd, SP, k1, SPm, k1m, SPKLIP, k1klip, SPmaterials, k1materials, SPSIP, k1sip, SPKU, k1ku, SPwood, k1wood, SPKAP, k1kap, SPOT, k1ost, CT1, SPALL, k1ALL)
                                End If

                            End If
                        Next

                    Catch ex As Exception

                    End Try
                    '--------Brakeur
                    Try
                        ' Column 5 holds "^"-separated groups; "0" or an empty value means there
                        ' is nothing to add for this row.
                        Dim Brakeur As String = DataGridView100(5, j).Value
                        If Brakeur <> "0" And Brakeur <> "" Then
                            Dim MassBrakeur As String() = Brakeur.ToString.Split("^")
                            ' Values starting with "Абоненты]*" have a header group 0 followed by
                            ' "#"-separated groups; other values are plain groups of "*"-separated
                            ' fields.
                            If Brakeur.StartsWith("Абоненты]*") Then
                                For r As Integer = 0 To MassBrakeur.Length - 1
                                    If r = 0 Then
                                        Dim mass2() As String = MassBrakeur(0).Split("*")
                                        ' Field 3 of the header group is a single item code, added
                                        ' with quantity "1" under the label "Спецификация узла
                                        ' учёта". That label is first mapped through
                                        ' RAZDEL/RAZDELgot and is used as written when no RAZDEL
                                        ' entry equals it.
                                        If mass2(3) <> "" Then
                                            Dim ss As String = mass2(3)
                                            Dim colss = "1"
                                            Dim ssss As String = "Спецификация узла учёта"
                                            Dim razdj() As String = RAZDEL.Split("^")
                                            Dim razdjgot() As String = RAZDELgot.Split("^")
                                            For rr As Integer = 0 To razdj.Length - 1
                                                If ssss = razdj(rr) Then
                                                    ssss = razdjgot(rr)
                                                    Exit For
                                                End If
                                            Next
                                            Zapolnenie1(ssss, ss, colss, SPjd, k1jd, SP, k1, SPm, k1m, SPKLIP, k1klip, SPmaterials, k1materials, SPSIP, k1sip, SPKU, k1ku, SPwood, k1wood, SPKAP, k1kap, SPOT, k1ost, CT1, SPALL, k1ALL)
                                        End If
                                    Else
                                        ' Later groups are split on "#", and field 6 holds the
                                        ' triplets. The loop starts at k = 1 because triplet 0
                                        ' carries the branch kind and line data: for field 6
                                        ' "3ф*7;2*-*A*4*шт." item A goes in with "4" under
                                        ' "Абонентское ответвление (3-фазное) - линия №2".
                                        Dim mass2() As String = MassBrakeur(r).Split("#")
                                        Dim mass3() As String = mass2(6).Split("*")
                                        Dim Dlina As Integer = mass3.Length / 3
                                        For k = 1 To Dlina - 1
                                            Dim ss As String = mass3(k * 3 + 0)
                                            Dim colss As String = mass3(k * 3 + 1)
                                            Dim ssss = ""
                                            Try
                                                Dim mass4() As String = mass2(6).Split("*")
                                                ' The kind codes "1ф", "3ф" and "3м" choose the
                                                ' label. Any other code leaves it empty before the
                                                ' line number is appended, giving just " - линия №"
                                                ' plus the number.
                                                If mass4(0) = "1ф" Then ssss = "Абонентское ответвление (1-фазное)"
                                                If mass4(0) = "3ф" Then ssss = "Абонентское ответвление (3-фазное)"
                                                If mass4(0) = "3м" Then ssss = "Магистральное ответвление"
                                                Try
                                                    Dim mass5() As String = mass4(1).Split(";")
                                                    ' The line number is the second ";"-piece of field
                                                    ' 1; if that piece is missing, the inner Catch keeps
                                                    ' the label without a number.
                                                    ssss = ssss + " - линия №" + mass5(1)
                                                Catch
                                                End Try
                                                Dim razdj() As String = RAZDEL.Split("^")
                                                Dim razdjgot() As String = RAZDELgot.Split("^")
                                                For rr As Integer = 0 To razdj.Length - 1
                                                    If ssss = razdj(rr) Then
                                                        ssss = razdjgot(rr)
                                                        Exit For
                                                    End If
                                                Next
                                            Catch
                                            End Try

                                            ' Unlike the column 4 groups, these quantities reach
                                            ' Zapolnenie1 without a check for "0".
                                            Zapolnenie1(ssss, ss, colss, SPjd, k1jd, SP, k1, SPm, k1m, SPKLIP, k1klip, SPmaterials, k1materials, SPSIP, k1sip, SPKU, k1ku, SPwood, k1wood, SPKAP, k1kap, SPOT, k1ost, CT1, SPALL, k1ALL)
                                        Next
                                    End If
                                Next
                            Else
                                For r As Integer = 0 To MassBrakeur.Length - 1
                                    ' Each group is itself the field list, with the kind code
                                    ' first and the line data second, read with k starting at 1 as
                                    ' in the "#" case.
                                    Dim mass4() As String = MassBrakeur(r).Split("*")
                                    Dim Dlina As Integer = mass4.Length / 3
                                    For k = 1 To Dlina - 1
                                        Dim ss As String = mass4(k * 3 + 0)
                                        Dim colss As String = mass4(k * 3 + 1)
                                        Dim ssss = ""
                                        Try
                                            ' The label is taken from the start of group r.
                                            Dim mass As String() = MassBrakeur(r).Split("*")
                                            If mass(0) = "1ф" Then ssss = "Абонентское ответвление (1-фазное)"
                                            If mass(0) = "3ф" Then ssss = "Абонентское ответвление (3-фазное)"
                                            If mass(0) = "3м" Then ssss = "Магистральное ответвление"
                                            Try
                                                Dim mass2() As String = mass(1).Split(";")
                                                ssss = ssss + " - линия №" + mass2(1)
                                            Catch
                                            End Try
                                            Dim razdj() As String = RAZDEL.Split("^")
                                            Dim razdjgot() As String = RAZDELgot.Split("^")
                                            For rr As Integer = 0 To razdj.Length - 1
                                                If ssss = razdj(rr) Then
                                                    ssss = razdjgot(rr)
                                                    Exit For
                                                End If
                                            Next
                                        Catch
                                        End Try

                                        Zapolnenie1(ssss, ss, colss, SPjd, k1jd, SP, k1, SPm, k1m, SPKLIP, k1klip, SPmaterials, k1materials, SPSIP, k1sip, SPKU, k1ku, SPwood, k1wood, SPKAP, k1kap, SPOT, k1ost, CT1, SPALL, k1ALL)
                                    Next
                                Next
                            End If

                        End If
                    Catch ex As Exception

                    End Try

                    '--------CRU
                    Try
                        ' Column 7's Value lists groups separated by "^"; "0" or empty means none.
                        ' In each group the first field is the label, and the code and quantity
                        ' pairs follow from offset 1.
                        Dim CRU As String = DataGridView100(7, j).Value
                        If CRU <> "0" And CRU <> "" Then
                            Dim MassBrakeur As String() = CRU.ToString.Split("^")
                            For r As Integer = 0 To MassBrakeur.Length - 1
                                If Not MassBrakeur(r).Contains("#") Then
                                    Dim mass4() As String = MassBrakeur(r).Split("*")
                                    ' The leading label field is left out of the count:
                                    ' "Label;3*A*2*шт.*B*5*шт." has seven fields, so Dlina is (7 -
                                    ' 1) / 3 = 2, giving item A with 2 and item B with 5.
                                    Dim Dlina As Integer = (mass4.Length - 1) / 3
                                    For k = 0 To Dlina - 1
                                        Dim ss As String = mass4(k * 3 + 1)
                                        Dim colss As String = mass4(k * 3 + 2)
                                        Dim ssss = ""
                                        Try
                                            Dim mass As String() = MassBrakeur(r).Split("*")
                                            Try
                                                Dim mass2() As String = mass(0).Split(";")
                                                ' Any prefix up to and including "]" is cut from the
                                                ' label, and the second ";"-piece is appended as the
                                                ' line number: "X]Name;3" gives "Name - линия №3".
                                                ' If there is no second piece, the label stays
                                                ' empty.
                                                If mass2(0).Contains("]") Then
                                                    mass2(0) = mass2(0).Remove(0, mass2(0).IndexOf("]") + 1)
                                                End If
                                                ssss = mass2(0) + " - линия №" + mass2(1)
                                            Catch
                                            End Try

                                        Catch
                                        End Try
                                        ' The built label is replaced by its RAZDELgot partner
                                        ' when it equals a RAZDEL entry; otherwise it is passed as
                                        ' written, or as empty if building it failed.
                                        Dim razdj() As String = RAZDEL.Split("^")
                                        Dim razdjgot() As String = RAZDELgot.Split("^")
                                        For rr As Integer = 0 To razdj.Length - 1
                                            If ssss = razdj(rr) Then
                                                ssss = razdjgot(rr)
                                                Exit For
                                            End If
                                        Next
                                        Zapolnenie1(ssss, ss, colss, SPjd, k1jd, SP, k1, SPm, k1m, SPKLIP, k1klip, SPmaterials, k1materials, SPSIP, k1sip, SPKU, k1ku, SPwood, k1wood, SPKAP, k1kap, SPOT, k1ost, CT1, SPALL, k1ALL)
                                    Next
                                Else
                                    ' For groups containing "#", only the text before the first
                                    ' "#" supplies items; the label is still read from the first
                                    ' "*" field of the whole group, built the same way.
                                    Dim mass5() As String = MassBrakeur(r).Split("#")
                                    If mass5(0) <> "" Then
                                        Dim mass4() As String = mass5(0).Split("*")
                                        Dim Dlina As Integer = (mass4.Length - 1) / 3
                                        For k = 0 To Dlina - 1
                                            Dim ss As String = mass4(k * 3 + 1)
                                            Dim colss As String = mass4(k * 3 + 2)
                                            Dim ssss = ""
                                            Try
                                                Dim mass As String() = MassBrakeur(r).Split("*")
                                                Try
                                                    Dim mass2() As String = mass(0).Split(";")
                                                    If mass2(0).Contains("]") Then
                                                        mass2(0) = mass2(0).Remove(0, mass2(0).IndexOf("]") + 1)
                                                    End If
                                                    ssss = mass2(0) + " - линия №" + mass2(1)
                                                Catch
                                                End Try

                                            Catch
                                            End Try
                                            Dim razdj() As String = RAZDEL.Split("^")
                                            Dim razdjgot() As String = RAZDELgot.Split("^")
                                            For rr As Integer = 0 To razdj.Length - 1
                                                If ssss = razdj(rr) Then
                                                    ssss = razdjgot(rr)
                                                    Exit For
                                                End If
                                            Next
                                            Zapolnenie1(ssss, ss, colss, SPjd, k1jd, SP, k1, SPm, k1m, SPKLIP, k1klip, SPmaterials, k1materials, SPSIP, k1sip, SPKU, k1ku, SPwood, k1wood, SPKAP, k1kap, SPOT, k1ost, CT1, SPALL, k1ALL)
                                        Next
                                    End If
                                End If
                            Next
                        End If
                    Catch ex As Exception

                    End Try

                    '{13ф # 1002;6.0;10;50;ВЛI # 1278*м*38.2* # 0 | 0.004*шт.*0.1*шт. # 0 | 0.016*шт.*0.4*шт. # 0 | 00-006583*шт.*0.2*шт. # 0 | 0.004*шт.*0.1*шт. # 0 | 0.004*шт.*0.1*шт. # 0}^14ф # 3193;1000/20;6.0;250;10.3,14,17.5,24.0,43.0;1278*м*91.5*ВЛ^0.004*шт.*0.1*шт.^0.016*шт.*0.4*шт.^00-006583*шт.*0.2*шт.^0.004*шт.*0.1*шт.^0.004*шт.*0.1*шт.
                    '!!!Доп линии -10,5м^Дополнительная линия - 518*м
                    '--------Dop line
                    Try
                        ' The Tag of column 7 holds extra lines in the same layout as the plain
                        ' column 7 groups, labelled "Дополнительная линия - " plus the group's
                        ' first field. A Tag of Nothing compares equal to "" in VB string
                        ' comparison, so such rows are skipped.
                        Dim CRU As String = DataGridView100(7, j).Tag
                        If CRU <> "0" And CRU <> "" Then
                            Dim MassBrakeur As String() = CRU.ToString.Split("^")
                            For r As Integer = 0 To MassBrakeur.Length - 1
                                Dim mass4() As String = MassBrakeur(r).Split("*")
                                Dim Dlina As Integer = (mass4.Length - 1) / 3
                                For k = 0 To Dlina - 1
                                    Dim ss As String = mass4(k * 3 + 1)
                                    Dim colss As String = mass4(k * 3 + 2)
                                    Dim ssss = ""
                                    Try
                                        Dim mass As String() = MassBrakeur(r).Split("*")
                                        Try
                                            ssss = "Дополнительная линия - " + mass(0)
                                        Catch
                                        End Try

                                    Catch
                                    End Try
                                    Dim razdj() As String = RAZDEL.Split("^")
                                    Dim razdjgot() As String = RAZDELgot.Split("^")
                                    For rr As Integer = 0 To razdj.Length - 1
                                        If ssss = razdj(rr) Then
                                            ssss = razdjgot(rr)
                                            Exit For
                                        End If
                                    Next
                                    Zapolnenie1(ssss, ss, colss, SPjd, k1jd, SP, k1, SPm, k1m, SPKLIP, k1klip, SPmaterials, k1materials, SPSIP, k1sip, SPKU, k1ku, SPwood, k1wood, SPKAP, k1kap, SPOT, k1ost, CT1, SPALL, k1ALL)
                                Next
                            Next

                        End If
                    Catch ex As Exception

                    End Try

                End If
            Next

        Catch ex As Exception

        End Try

        'За Другие
        Try
            ' masdop1 is read for each combo-box index from 1 to Items.Count and slots 0 to 100;
            ' the first slot with an empty field 0 ends that index. Field 0 split on "^" gives the
            ' multiplier in piece 1, and field 1 holds the triplets from offset 0.
            For j As Integer = 1 To ToolStripComboBox1.Items.Count
                For h As Integer = 0 To 100
                    If masdop1(j, h, 0) <> "" Then

                        Dim mas As String() = masdop1(j, h, 0).Split("^")
                        Try
                            ' Any non-zero multiplier counts as True. Zero skips the slot, and so
                            ' does a piece that CInt cannot read, because the exception lands in
                            ' the Catch.
                            If CInt(mas(1)) Then
                                Dim RL As String = masdop1(j, h, 1)
                                Dim RL4() As String = RL.Split("*")
                                Dim DlinaRL4 As Integer = RL4.Length / 3
                                For k = 0 To DlinaRL4 - 1
                                    Dim ss As String = RL4(k * 3 + 0)
                                    ' Each quantity is multiplied by the slot's multiplier:
                                    ' "X*2*шт." with multiplier 3 passes X with "6". These items
                                    ' go in with an empty section label and an empty CT1.
                                    Dim colss As String = CDbl(RL4(k * 3 + 1)) * CDbl(mas(1))
                                    Dim ssss = ""
                                    If colss <> "0" Then
                                        Zapolnenie1(ssss, ss, colss, SPjd, k1jd, SP, k1, SPm, k1m, SPKLIP, k1klip, SPmaterials, k1materials, SPSIP, k1sip, SPKU, k1ku, SPwood, k1wood, SPKAP, k1kap, SPOT, k1ost, "", SPALL, k1ALL)
                                    End If
                                Next
                            End If

                        Catch ex As Exception

                        End Try

                    Else
                        Exit For
                    End If
                Next
            Next
        Catch ex As Exception

        End Try

        'Вызываем Подпрограмму вывода
        Try
            Try
                ' SPNumRow, which is 2 after a normal cable block, is handed to VIVOD1 together
                ' with every array and counter; the passes below work on whatever rows
                ' DataGridView13 holds after this call.
                VIVOD1(SPNumRow, SPjd, k1jd, SP, k1, SPm, k1m, SPKLIP, k1klip, SPmaterials, k1materials, SPSIP, k1sip, SPKU, k1ku, SPwood, k1wood, SPKAP, k1kap, SPOT, k1ost, SPALL, k1ALL)
            Catch ex As Exception

            End Try
            '------------------------------------------------------
            Try
                '------расчет территории
                For j As Integer = 0 To DataGridView13.Rows.Count - 1
                    ' Only rows with a quantity in column 5 get a reserve. The key is column 2, or
                    ' column 1 when column 2 is empty, plus a space and column 3; it is matched
                    ' against DataGridView2R column 1, and only the first matching reserve row is
                    ' applied.
                    If DataGridView13(5, j).Value <> "" And DataGridView13(5, j).Value <> Nothing Then
                        Dim constr1 As String = ""
                        If DataGridView13(2, j).Value = "" Or DataGridView13(2, j).Value = Nothing Then
                            constr1 = DataGridView13(1, j).Value + " " + DataGridView13(3, j).Value
                        Else
                            constr1 = DataGridView13(2, j).Value + " " + DataGridView13(3, j).Value
                        End If
                        For r As Integer = 0 To DataGridView2R.Rows.Count - 1
                            If constr1 = DataGridView2R(1, r).Value Then
                                ' When DataGridView2R column 4 is "%", column 3 is a percentage;
                                ' otherwise column 3 is an absolute amount added to the quantity,
                                ' so 10 plus 2 gives "12".
                                If DataGridView2R(4, r).Value = "%" Then
                                    If DataGridView13(4, j).Value = "шт." Then
                                        'Проверяем если с процентом: по целому значению
                                        Dim DanVal13 As Double = CDec(DataGridView13(5, j).Value) * (1 + CDec(DataGridView2R(3, r).Value) / 100)
                                        ' Piece counts ("шт.") are rounded up to a whole number:
                                        ' 10 with 5 percent is 10.5, which truncates to 10 and
                                        ' differs, so 11 is written; 10 with 20 percent is exactly
                                        ' 12 and stays 12.
                                        Dim DanVal13Int As Double = Math.Truncate(CDec(DataGridView13(5, j).Value) * (1 + CDec(DataGridView2R(3, r).Value) / 100))
                                        If DanVal13 = DanVal13Int Then
                                            DataGridView13(5, j).Value = CStr(DanVal13Int)
                                        Else
                                            DataGridView13(5, j).Value = CStr(DanVal13Int + 1)
                                        End If
                                    Else
                                        'Проверяем если с процентом: по целому значению
                                        DataGridView13(5, j).Value = Format(CDbl(DataGridView13(5, j).Value) * (1 + CDbl(DataGridView2R(3, r).Value) / 100), "0.00")
                                    End If
                                    ' The reserve is recorded in the tooltip and appended to the
                                    ' column 13 note. For units other than "шт." the value was
                                    ' formatted with two decimals, so 100 m with 3 percent gives
                                    ' "103.00", which the trimming pass later turns into "103".
                                    DataGridView13(5, j).ToolTipText = "в т.ч. " + DataGridView2R(3, r).Value + " " + DataGridView2R(4, r).Value + " резерв"

                                    If DataGridView13(13, j).Value = "" Then
                                        DataGridView13(13, j).Value = "в т.ч. " + DataGridView2R(3, r).Value + " " + DataGridView2R(4, r).Value + " (резерв)"
                                    Else
                                        DataGridView13(13, j).Value = DataGridView13(13, j).Value + vbCrLf + " + " + DataGridView2R(3, r).Value + " " + DataGridView2R(4, r).Value + " (резерв)"
                                    End If
                                Else
                                    ' The absolute amount is parsed with CDbl straight from
                                    ' DataGridView2R and added without any rounding, so the result
                                    ' keeps whatever decimals the two values have.
                                    DataGridView13(5, j).Value = CStr(CDbl(DataGridView13(5, j).Value) + CDbl(DataGridView2R(3, r).Value)) 'Проверяем если не процент
                                    DataGridView13(5, j).ToolTipText = "в т.ч. " + DataGridView2R(3, r).Value + " " + DataGridView2R(4, r).Value + " резерв"

                                    If DataGridView13(13, j).Value = "" Then
                                        DataGridView13(13, j).Value = "в т.ч. " + DataGridView2R(3, r).Value + " " + DataGridView2R(4, r).Value + " (резерв)"
                                    Else
                                        DataGridView13(13, j).Value = DataGridView13(13, j).Value + vbCrLf + " + " + DataGridView2R(3, r).Value + " " + DataGridView2R(4, r).Value + " (резерв)"
                                    End If
                                End If
                                Exit For
                            End If
                        Next
                    End If
                Next
            Catch ex As Exception

            End Try
            '------------

            Try
                ' Trims trailing zeros, and then a bare separator, from columns 5 and 6 when they
                ' contain "," or ".": "103.00" becomes "103", "0.250" becomes "0.25" and "1.500"
                ' becomes "1.5". Text without a separator is left as is, so "100" keeps its zeros.
                For j As Integer = 0 To DataGridView13.Rows.Count - 1
                    Dim Tt As String = DataGridView13(5, j).Value
                    If Tt <> vbNullString Or Tt <> "" Then
                        If Tt.Contains(",") Or Tt.Contains(".") Then
                            For g As Integer = Tt.Length - 1 To 0 Step -1
                                If Tt(g) = "0" Then
                                    Tt = Tt.Substring(0, Tt.Length - 1)
                                    ' After removing a zero, g is set to the new length, so Next
                                    ' lowers it to the new last index and the check repeats on the
                                    ' next character; a non-zero digit ends the loop.
                                    g = Tt.Length
                                Else
                                    If Tt(g) = "," Or Tt(g) = "." Then
                                        Tt = Tt.Substring(0, Tt.Length - 1)
                                    End If
                                    Exit For
                                End If
                            Next
                            DataGridView13(5, j).Value = Tt
                        End If
                    End If
                    ' Column 6 gets the same trimming. A Nothing cell converts to a Nothing
                    ' string, which equals "" in VB comparison, so it is passed over.
                    Tt = DataGridView13(6, j).Value
                    If Tt <> vbNullString Or Tt <> "" Then
                        If Tt.Contains(",") Or Tt.Contains(".") Then
                            For g As Integer = Tt.Length - 1 To 0 Step -1
                                If Tt(g) = "0" Then
                                    Tt = Tt.Substring(0, Tt.Length - 1)
                                    g = Tt.Length
                                Else
                                    If Tt(g) = "," Or Tt(g) = "." Then
                                        Tt = Tt.Substring(0, Tt.Length - 1)
                                    End If
                                    Exit For
                                End If
                            Next
                            DataGridView13(6, j).Value = Tt
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try

            Try
                ' Column 11 is hidden first and shown again only if at least one row has text in
                ' column 10.
                DataGridView13.Columns(11).Visible = False
                For j As Integer = 0 To DataGridView13.Rows.Count - 1
                    If DataGridView13(10, j).Value <> "" And DataGridView13(10, j).Value <> Nothing Then
                        DataGridView13.Columns(11).Visible = True
                        Exit For
                    End If
                Next
            Catch ex As Exception

            End Try

            ' Clearing the current cell and the selection leaves no row highlighted when the new
            ' specification appears.
            DataGridView13.CurrentCell = Nothing
            DataGridView13.ClearSelection()

            ' Restores the buttons and separators hidden at the start, except ToolStripButton74
            ' and DataGridView130, which stay hidden after this method.
            ToolStripButton26.Visible = True
            ToolStripSeparator12.Visible = True

            ToolStripButton20.Visible = True
            ToolStripSeparator9.Visible = True

            ToolStripButton19.Visible = True
            ToolStripSeparator8.Visible = True

            ToolStripButton18.Visible = True
            ToolStripSeparator27.Visible = True

            ToolStripButton45.Visible = True
            ' VidSPEC is set to 1 and the grid is made visible only after every pass has run, so
            ' the table never appears half built.
            VidSPEC = 1
            DataGridView13.Visible = True

            Try
                ' Random.Next with equal lower and upper bounds returns that bound, so the toast
                ' always receives 2000 and a height of 100.
                Dim tsfform As New ToastForm(rng.Next(2000, 2000), "Спецификация сформирована!!!!") With {.Height = rng.Next(100, 100)}
                tsfform.Show()
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub
End Class
