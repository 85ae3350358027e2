' Reacts to a change of the phase choice in ComboBox17V by rewriting the stored wire data of the
' selected block or blocks, then rebuilding the cable-type drop-down in the first cell of
' DataGridView1. For one block it reads the text boxes and combo boxes directly. For several
' blocks it loops over rows 1 to Kolvl of masBLOCK2023, and takes the block's own stored values
' wherever a control shows the mixed marker "*РАЗНЫЕ*" or "***". Each block's data lives in
' masBLOCK2023 columns 14, 15 and 40; it is mirrored into Form1.varAttributesBlPAM when koffBL is
' 5 and passed to SOHRAN2023 when koffBL is 50. The cable choices come from Первоначальная_База,
' whose DataGridView1 row for the mark in ComboBox3V names allowed cables that are resolved
' through its DataGridView5. Option Strict Off is what lets text be assigned straight to a Double
' for the numeric checks.
Option Strict Off

Imports System.Runtime.InteropServices.Marshal
Imports System.Security


Imports System.Security.Cryptography
Imports System.IO.Compression

Imports System.IO.Ports

Partial Public Class Корректировка_новая
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Form1.kolBLOK is shared as the current row of masBLOCK2023. A value of 1 is handled as a
    ''' single selected block, and any other value sends control to the loop over rows 1 to Kolvl.
    ''' Form1.svoistva(12) is overwritten for each block visited, while svoistva(33) and (34) are
    ''' written only on the single-block path, so afterwards they hold that path's composed column
    ''' 14 and 15 texts.
    ''' </summary>
    Private Sub ComboBox17V_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox17V.SelectedIndexChanged 'выбор фазности в основной корректировке: меняем строку (фазность) везде: в атрибуте, в массиве и выборку тип кабеля и вывод кабеля на экран
        ' Nothing runs unless koff is 0. The cable-cell resets further down raise koff to 1 only
        ' while the cell is being cleared, so any handler gated on koff the way this one is will
        ' ignore that change.
        If koff = 0 Then 'уточнение
            Try
                ' A kolBLOK of 1 means a single selection, and it also serves as the masBLOCK2023
                ' row, so this branch always reads and writes row 1.
                If Form1.kolBLOK = 1 Then 'если выделена только одна опора то
                    ' pp is the validity flag. 0 means the inputs passed. 1 means the block's
                    ' value and count are reset to "0" instead of being written.
                    Dim pp As Integer = 0

                    'проверка корректности ввода данных
                    Try

                        ' The texts "", "0" and "0," all count as a missing value; the
                        ' trailing-comma form covers a decimal comma typed before any further
                        ' digits. Or does not short-circuit, so every test runs, which only reads
                        ' Text here.
                        If TextBox18V.Text = "" Or TextBox19V.Text = "" Or TextBox18V.Text = "0" Or TextBox19V.Text = "0" Or TextBox18V.Text = "0," Or TextBox19V.Text = "0," Then pp = 1


                        Dim ddd As Double

                        ' With Option Strict Off, assigning Text to a Double converts it at run
                        ' time and throws for non-numeric text such as "abc"; the catch below
                        ' turns that into pp = 1. The converted number is discarded, because the
                        ' assignment only tests convertibility.
                        ddd = TextBox18V.Text
                        ddd = TextBox19V.Text
                        ' An empty wire mark or phase selection also invalidates the input. If the
                        ' first conversion throws, this test and the second conversion are
                        ' skipped, but the catch sets pp anyway.
                        If ComboBox16V.Text = Nothing Or ComboBox17V.Text = Nothing Then pp = 1


                    Catch ex As Exception
                        pp = 1
                    End Try
                    'проверка корректности ввода данных


                    If Form1.koffBL = 5 Then 'если это опора на 1 провод
                        ' When koffBL is 5, the block's display attributes in varAttributesBlPAM
                        ' are updated together with the array, and the block is refreshed with
                        ' Update at the end instead of being passed to SOHRAN2023.
                        Try
                            If pp = 1 Then 'проверка корректности ввода данных
                                ' PictureBox7V is shown instead of PictureBox8V to signal invalid
                                ' input; the valid path reverses the pair.
                                PictureBox8V.Visible = False
                                PictureBox7V.Visible = True

                                ' Attribute DISTANCE mirrors column 14 and attribute 12 mirrors
                                ' column 15, so both pairs are reset together to "0".
                                Form1.varAttributesBlPAM(DISTANCE).TextString = "0" 'меняем на экране
                                Form1.varAttributesBlPAM(12).TextString = "0" 'меняем на экране

                                masBLOCK2023(Form1.kolBLOK, 14) = "0"
                                masBLOCK2023(Form1.kolBLOK, 15) = "0"

                                Try
                                    ' Column 40 holds a "*"-separated record. Its first three
                                    ' fields are rewritten here: field 0 is the phase tag, field 1
                                    ' the value-and-mark text, field 2 the count. Later fields are
                                    ' carried over unchanged, and an empty or "0" record is left
                                    ' alone. If the record has fewer than three fields, the index
                                    ' assignment throws, the empty catch swallows it, and column
                                    ' 40 and attribute 8 stay as they were.
                                    Form1.svoistva(12) = masBLOCK2023(Form1.kolBLOK, 40)
                                    If Form1.svoistva(12) <> "" And Form1.svoistva(12) <> "0" Then
                                        Dim ggg As String = "" 'новая строка текущая
                                        Dim mmm() As String = Form1.svoistva(12).Split("*") 'массив параметров выделенной опоры
                                        ' On invalid input, field 1 keeps the mark but with a zero
                                        ' value; for example, mark "M" gives "0;M", matching the
                                        ' "value;mark" layout of column 14. Field 2 copies
                                        ' attribute 12, which was just set to "0".
                                        mmm(1) = "0" & ";" & ComboBox16V.Text  'марка провода
                                        mmm(2) = Form1.varAttributesBlPAM(12).TextString 'кол-во проводов
                                        ' Only the exact text "3-фазное" yields the "3ф" tag;
                                        ' every other selection, including each single-phase
                                        ' option, yields "1ф".
                                        If ComboBox17V.Text = "3-фазное" Then
                                            mmm(0) = "3ф"
                                        Else
                                            mmm(0) = "1ф"
                                        End If


                                        ' Rejoins the fields with "*" between them and none after
                                        ' the last, the same result as String.Join. For example,
                                        ' {"3ф","0;M","0","45"} gives "3ф*0;M*0*45".
                                        For i = 0 To mmm.Length - 1
                                            If i = mmm.Length - 1 Then
                                                ggg = ggg & mmm(i)
                                            Else
                                                ggg = ggg & mmm(i) & "*"
                                            End If
                                        Next
                                        If ggg = "" Then ggg = "0"
                                        ' Attribute 8 receives the same record that goes into
                                        ' column 40, so the drawing and the array stay in step.
                                        Form1.varAttributesBlPAM(8).TextString = ggg

                                        masBLOCK2023(Form1.kolBLOK, 40) = ggg
                                    End If
                                Catch ex As Exception

                                End Try
                            Else 'проверка корректности ввода данных

                                ' Valid input: the indicator swaps back to PictureBox8V, and the
                                ' column 14 text is composed as value, phase tag in brackets, ";",
                                ' then mark.
                                PictureBox8V.Visible = True
                                PictureBox7V.Visible = False


                                ' At most one of these four tests can match. If the phase text is
                                ' none of them, svoistva(33) keeps whatever it held before.
                                ' Example: value "16", phase "1-фазное (фаза №2)" and mark "M"
                                ' give "16 (1ф.№2);M".
                                If ComboBox17V.Text = "1-фазное (фаза №1)" Then
                                    Form1.svoistva(33) = TextBox18V.Text + " (1ф.№1)" & ";" & ComboBox16V.Text
                                End If
                                If ComboBox17V.Text = "1-фазное (фаза №2)" Then
                                    Form1.svoistva(33) = TextBox18V.Text + " (1ф.№2)" & ";" & ComboBox16V.Text
                                End If
                                If ComboBox17V.Text = "1-фазное (фаза №3)" Then
                                    Form1.svoistva(33) = TextBox18V.Text + " (1ф.№3)" & ";" & ComboBox16V.Text
                                End If

                                If ComboBox17V.Text = "3-фазное" Then
                                    Form1.svoistva(33) = TextBox18V.Text + " (3ф.)" & ";" & ComboBox16V.Text
                                End If
                                ' The count is stored exactly as typed, for example "4", with no
                                ' reformatting of the number.
                                Form1.svoistva(34) = TextBox19V.Text
                                ' The display attributes get the same strings that are then
                                ' written to columns 14 and 15.
                                Form1.varAttributesBlPAM(DISTANCE).TextString = Form1.svoistva(33) 'меняем на экране
                                Form1.varAttributesBlPAM(12).TextString = Form1.svoistva(34) 'меняем на экране

                                masBLOCK2023(Form1.kolBLOK, 14) = Form1.svoistva(33)
                                masBLOCK2023(Form1.kolBLOK, 15) = Form1.svoistva(34)

                                Try
                                    Form1.svoistva(12) = masBLOCK2023(Form1.kolBLOK, 40)
                                    If Form1.svoistva(12) <> "" And Form1.svoistva(12) <> "0" Then
                                        Dim ggg As String = "" 'новая строка текущая
                                        Dim mmm() As String = Form1.svoistva(12).ToString.Split("*") 'массив параметров выделенной опоры
                                        ' Field 1 receives the whole composed column 14 text. With
                                        ' the example above and count "4", the record starts
                                        ' "1ф*16 (1ф.№2);M*4", followed by its unchanged later
                                        ' fields.
                                        mmm(1) = Form1.svoistva(33) 'марка провода=
                                        mmm(2) = Form1.svoistva(34) 'кол-во проводов=
                                        If ComboBox17V.Text = "3-фазное" Then
                                            mmm(0) = "3ф"
                                        Else
                                            mmm(0) = "1ф"
                                        End If


                                        For i = 0 To mmm.Length - 1
                                            If i = mmm.Length - 1 Then
                                                ggg = ggg & mmm(i)
                                            Else
                                                ggg = ggg & mmm(i) & "*"
                                            End If
                                        Next
                                        If ggg = "" Then ggg = "0"
                                        Form1.varAttributesBlPAM(8).TextString = ggg

                                        masBLOCK2023(Form1.kolBLOK, 40) = ggg
                                    End If
                                Catch ex As Exception

                                End Try
                            End If

                            ' Refreshes the block after either path so the changed attributes take
                            ' effect. An exception earlier in this branch skips the refresh, and
                            ' the empty catch hides the error.
                            Form1.BlockPAM.Update()
                        Catch ex As Exception
                        End Try

                    End If

                    ' When koffBL is 50, the array columns and record are updated as in the koffBL
                    ' 5 case, but no display attribute is written; the block and its row go to
                    ' SOHRAN2023 before Update.
                    If Form1.koffBL = 50 Then 'если это опора на все 3 провода
                        Try

                            If pp = 1 Then 'проверка корректности ввода данных
                                PictureBox8V.Visible = False
                                PictureBox7V.Visible = True

                                ' Invalid input clears only array columns 14 and 15 on this path.
                                masBLOCK2023(Form1.kolBLOK, 14) = "0"
                                masBLOCK2023(Form1.kolBLOK, 15) = "0"

                                Try
                                    Form1.svoistva(12) = masBLOCK2023(Form1.kolBLOK, 40)
                                    If Form1.svoistva(12) <> "" And Form1.svoistva(12) <> "0" Then
                                        Dim ggg As String = "" 'новая строка текущая
                                        Dim mmm() As String = Form1.svoistva(12).Split("*") 'массив параметров выделенной опоры
                                        mmm(1) = "0" & ";" & ComboBox16V.Text 'опора же отменена на все провода: 0*марка провода*кол-во проводов*угол установки*порядок*пропил*оборудование
                                        ' Field 2 copies attribute 12's current text. This path
                                        ' does not reset that attribute, so the text can differ
                                        ' from the "0" just stored in column 15.
                                        mmm(2) = Form1.varAttributesBlPAM(12).TextString 'кол-во проводов
                                        If ComboBox17V.Text = "3-фазное" Then
                                            mmm(0) = "3ф"
                                        Else
                                            mmm(0) = "1ф"
                                        End If


                                        For i = 0 To mmm.Length - 1
                                            If i = mmm.Length - 1 Then
                                                ggg = ggg & mmm(i)
                                            Else
                                                ggg = ggg & mmm(i) & "*"
                                            End If
                                        Next
                                        If ggg = "" Then ggg = "0"
                                        ' Only the array is updated; attribute 8 is not written
                                        ' when koffBL is 50.
                                        masBLOCK2023(Form1.kolBLOK, 40) = ggg
                                    End If
                                Catch ex As Exception

                                End Try

                            Else 'проверка корректности ввода данных

                                ' Valid input: columns 14 and 15 are composed exactly as in the
                                ' koffBL 5 case, for example "16 (3ф.);M" and "4".
                                PictureBox8V.Visible = True
                                PictureBox7V.Visible = False

                                If ComboBox17V.Text = "1-фазное (фаза №1)" Then
                                    Form1.svoistva(33) = TextBox18V.Text + " (1ф.№1)" & ";" & ComboBox16V.Text
                                End If
                                If ComboBox17V.Text = "1-фазное (фаза №2)" Then
                                    Form1.svoistva(33) = TextBox18V.Text + " (1ф.№2)" & ";" & ComboBox16V.Text
                                End If
                                If ComboBox17V.Text = "1-фазное (фаза №3)" Then
                                    Form1.svoistva(33) = TextBox18V.Text + " (1ф.№3)" & ";" & ComboBox16V.Text
                                End If

                                If ComboBox17V.Text = "3-фазное" Then
                                    Form1.svoistva(33) = TextBox18V.Text + " (3ф.)" & ";" & ComboBox16V.Text
                                End If
                                Form1.svoistva(34) = TextBox19V.Text

                                masBLOCK2023(Form1.kolBLOK, 14) = Form1.svoistva(33)
                                masBLOCK2023(Form1.kolBLOK, 15) = Form1.svoistva(34)


                                Try
                                    Form1.svoistva(12) = masBLOCK2023(Form1.kolBLOK, 40)
                                    If Form1.svoistva(12) <> "" And Form1.svoistva(12) <> "0" Then
                                        Dim ggg As String = "" 'новая строка текущая
                                        Dim mmm() As String = Form1.svoistva(12).ToString.Split("*") 'массив параметров выделенной опоры
                                        mmm(1) = Form1.svoistva(33) 'марка провода=
                                        mmm(2) = Form1.svoistva(34) 'кол-во проводов=
                                        If ComboBox17V.Text = "3-фазное" Then
                                            mmm(0) = "3ф"
                                        Else
                                            mmm(0) = "1ф"
                                        End If


                                        For i = 0 To mmm.Length - 1
                                            If i = mmm.Length - 1 Then
                                                ggg = ggg & mmm(i)
                                            Else
                                                ggg = ggg & mmm(i) & "*"
                                            End If
                                        Next
                                        If ggg = "" Then ggg = "0"
                                        masBLOCK2023(Form1.kolBLOK, 40) = ggg
                                    End If
                                Catch ex As Exception

                                End Try

                            End If

                            ' SOHRAN2023 receives the current block object and its masBLOCK2023
                            ' row after either the invalid or the valid path, and before the block
                            ' is refreshed.
                            SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)
                            Form1.BlockPAM.Update()
                        Catch ex As Exception

                        End Try

                    End If


                    'выборка типов кабеля
                    Try
                        ' The old cell value is kept so that a default cable of the other core
                        ' count can be swapped for its counterpart after the list is rebuilt. If
                        ' the cell holds Nothing, tt is Nothing and matches none of the tests
                        ' below.
                        Dim tt As String = DataGridView1(0, 0).Value 'запоминаем старое значение типа кабеля
                        ' If the first cell is not a combo-box cell, this cast throws and the
                        ' catch skips the whole cable step.
                        Dim dri As DataGridViewComboBoxCell = DataGridView1(0, 0) 'обращаемся к ячейке кабелей

                        'очищаем выпадающий список типов кабеля
                        dri.Items.Clear()

                        'заполняем выпадающий список типов кабеля
                        For i = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                            ' Only the first row of Первоначальная_База.DataGridView1 whose column
                            ' 1 equals ComboBox3V's text is used, because the Exit For after it
                            ' ends the scan. If no row matches, the drop-down stays empty.
                            If Первоначальная_База.DataGridView1(1, i).Value = ComboBox3V.Text Then 'марка найдена
                                ' An empty or unset column 8 means no restriction, and the three
                                ' standard TELREVAN-4 sizes are offered: 4-core for three-phase and
                                ' 2-core otherwise.
                                If Первоначальная_База.DataGridView1(8, i).Value = "" Then
                                    If ComboBox17V.Text = "3-фазное" Then
                                        dri.Items.Add("TELREVAN-4 4х16")
                                        dri.Items.Add("TELREVAN-4 4х25")
                                        dri.Items.Add("TELREVAN-4 4х35")
                                    Else
                                        dri.Items.Add("TELREVAN-4 2х16")
                                        dri.Items.Add("TELREVAN-4 2х25")
                                        dri.Items.Add("TELREVAN-4 2х35")
                                    End If
                                Else
                                    ' A non-empty column 8 holds two "^"-separated key lists
                                    ' joined by "#": part 0 for single-phase and part 1 for
                                    ' three-phase. Example: "K1^K2#K3" offers K1 and K2 for
                                    ' single-phase and K3 for three-phase. If the text has no "#",
                                    ' indexing part 1 throws, and the catch abandons the rest of
                                    ' the cable step, leaving the list empty and the old value in
                                    ' the cell.
                                    Dim secondFind2() As String = Первоначальная_База.DataGridView1(8, i).Value.ToString.Split("#")
                                    If ComboBox17V.Text = "3-фазное" Then 'выбрано 3-ф.

                                        ' An empty three-phase part, as in "K1^K2#", falls back to
                                        ' the three default 4-core sizes.
                                        If secondFind2(1) = "" Then
                                            dri.Items.Add("TELREVAN-4 4х16")
                                            dri.Items.Add("TELREVAN-4 4х25")
                                            dri.Items.Add("TELREVAN-4 4х35")
                                        Else
                                            Dim secondFind() As String = secondFind2(1).Split("^")

                                            For j = 0 To secondFind.Length - 1
                                                For k = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                    ' Each key is matched against DataGridView5 rows by
                                                    ' the text of columns 1, 2 and 7 joined with single
                                                    ' spaces, and the first match adds only columns 1
                                                    ' and 2. Example: a row with "A", "B", "C" matches
                                                    ' key "A B C" and adds "A B". A key with no matching
                                                    ' row adds nothing, and a repeated key adds a
                                                    ' repeated entry.
                                                    If Первоначальная_База.DataGridView5(1, k).Value + " " + Первоначальная_База.DataGridView5(2, k).Value + " " + Первоначальная_База.DataGridView5(7, k).Value = secondFind(j) Then
                                                        dri.Items.Add(Первоначальная_База.DataGridView5(1, k).Value + " " + Первоначальная_База.DataGridView5(2, k).Value)
                                                        Exit For
                                                    End If
                                                Next

                                            Next
                                        End If

                                    Else 'выбрано 1-фазное

                                        ' The single-phase part is handled the same way, with the
                                        ' default 2-core sizes as the fallback.
                                        If secondFind2(0) = "" Then
                                            dri.Items.Add("TELREVAN-4 2х16")
                                            dri.Items.Add("TELREVAN-4 2х25")
                                            dri.Items.Add("TELREVAN-4 2х35")
                                        Else
                                            Dim secondFind() As String = secondFind2(0).Split("^")

                                            For j = 0 To secondFind.Length - 1
                                                For k = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                    If Первоначальная_База.DataGridView5(1, k).Value + " " + Первоначальная_База.DataGridView5(2, k).Value + " " + Первоначальная_База.DataGridView5(7, k).Value = secondFind(j) Then
                                                        dri.Items.Add(Первоначальная_База.DataGridView5(1, k).Value + " " + Первоначальная_База.DataGridView5(2, k).Value)
                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                        End If


                                    End If
                                End If
                                Exit For
                            End If
                        Next

                        'аналогично верхнее в этих комментариях
                        If ComboBox17V.Text = "3-фазное" Then

                            ' Switching to three-phase: if the old value was a 2-core default, the
                            ' cell is cleared. The 4-core default of the same cross-section is
                            ' then set if the new list offers it; for example, the 2-core size 25
                            ' becomes the 4-core size 25. Otherwise the cell stays empty.
                            If tt = "TELREVAN-4 2х16" Or tt = "TELREVAN-4 2х25" Or tt = "TELREVAN-4 2х35" Then
                                ' koff is raised only while the cell is set to Nothing, so
                                ' handlers gated on koff ignore the clearing. The replacement
                                ' value is assigned after koff is back to 0, so those handlers do
                                ' see it.
                                koff = 1
                                DataGridView1(0, 0).Value = Nothing
                                koff = 0
                                If tt = "TELREVAN-4 2х16" And dri.Items.Contains("TELREVAN-4 4х16") Then
                                    DataGridView1(0, 0).Value = "TELREVAN-4 4х16"
                                End If
                                If tt = "TELREVAN-4 2х25" And dri.Items.Contains("TELREVAN-4 4х25") Then
                                    DataGridView1(0, 0).Value = "TELREVAN-4 4х25"
                                End If
                                If tt = "TELREVAN-4 2х35" And dri.Items.Contains("TELREVAN-4 4х35") Then
                                    DataGridView1(0, 0).Value = "TELREVAN-4 4х35"
                                End If
                            Else
                                ' Any other previous value is cleared, including a 4-core default
                                ' that already fits three-phase and any entry taken from the
                                ' database list.
                                koff = 1
                                DataGridView1(0, 0).Value = Nothing
                                koff = 0
                            End If

                        Else
                            ' The mirror case for every selection other than three-phase: a 4-core
                            ' default is mapped to the 2-core default of the same cross-section if
                            ' the list offers it, and any other value is cleared.
                            If tt = "TELREVAN-4 4х16" Or tt = "TELREVAN-4 4х25" Or tt = "TELREVAN-4 4х35" Then
                                koff = 1
                                DataGridView1(0, 0).Value = Nothing
                                koff = 0
                                If tt = "TELREVAN-4 4х16" And dri.Items.Contains("TELREVAN-4 2х16") Then
                                    DataGridView1(0, 0).Value = "TELREVAN-4 2х16"
                                End If
                                If tt = "TELREVAN-4 4х25" And dri.Items.Contains("TELREVAN-4 2х25") Then
                                    DataGridView1(0, 0).Value = "TELREVAN-4 2х25"
                                End If
                                If tt = "TELREVAN-4 4х35" And dri.Items.Contains("TELREVAN-4 2х35") Then
                                    DataGridView1(0, 0).Value = "TELREVAN-4 2х35"
                                End If
                            Else
                                koff = 1
                                DataGridView1(0, 0).Value = Nothing
                                koff = 0
                            End If

                        End If

                    Catch ex As Exception

                    End Try
                    'выборка типов кабеля


                Else 'если выделено несколько блоков

                    ' Several blocks: Kolvl is the number of selected blocks, held in rows 1 to
                    ' Kolvl of masBLOCK2023, and the bar advances one step per block.
                    ProgressBar1.Visible = True
                    ProgressBar1.Minimum = 0 ' Минимальное значение счетчика
                    ProgressBar1.Maximum = Kolvl ' Максимальное значение счетчика
                    ProgressBar1.Value = 0 'начальное значение (каждый раз обнуляется)
                    ProgressBar1.Step = 1

                    For i = 1 To Kolvl 'проверка всех выделенных опор и замена всем значений марки кабеля и кол-ва проводов
                        ' kolBLOK is reused as the loop's row index, so every masBLOCK2023 access
                        ' below addresses block i.
                        Form1.kolBLOK = i
                        Dim pp As Integer = 0

                        'узнаем какое значение выбранно в списке фазности в этой опоре и ставим в этой опоре марку провода, кол-во проводов, тип кабеля
                        Dim codName As String = ""
                        ' codName holds the wire mark, codName2 the phase text, codName3 the value
                        ' without its phase tag and codName4 the count. Each comes from its
                        ' control or, when the control shows a mixed marker, from this block's
                        ' stored data. They start as "", so any step skipped by an exception
                        ' leaves its value empty.
                        Dim codName2 As String = ""
                        Dim codName3 As String = ""
                        Dim codName4 As String = ""

                        'проверка корректности ввода данных
                        Try
                            ' Column 14 has the form "value (phase tag);mark", so part 0 is the
                            ' tagged value and part 1 the mark; for example, "16 (1ф.№3);M" gives
                            ' "16 (1ф.№3)" and "M". A text without ";" has no part 1, and reading
                            ' it throws into the catch, which sets pp = 1.
                            Dim massVoz() As String = masBLOCK2023(Form1.kolBLOK, 14).Split(";")


                            ' "*РАЗНЫЕ*" in a combo box means the selected blocks disagree. The
                            ' control's text is then ignored and the block's own stored mark is
                            ' used, or the block counts as invalid when column 14 is empty or "0".
                            If ComboBox16V.Text <> "*РАЗНЫЕ*" Then
                                codName = ComboBox16V.Text

                            Else
                                If masBLOCK2023(Form1.kolBLOK, 14) = "" Or masBLOCK2023(Form1.kolBLOK, 14) = "0" Then
                                    pp = 1
                                Else
                                    codName = massVoz(1)
                                End If
                            End If

                            If ComboBox17V.Text <> "*РАЗНЫЕ*" Then
                                codName2 = ComboBox17V.Text

                            Else
                                If masBLOCK2023(Form1.kolBLOK, 14) = "" Or masBLOCK2023(Form1.kolBLOK, 14) = "0" Then
                                    pp = 1
                                Else
                                    ' A stored value with no phase tag is treated as three-phase
                                    ' by appending " (3ф.)"; for example, "16;M" yields phase
                                    ' "3-фазное" and value "16". An empty value gets no tag, so no
                                    ' test below matches and codName2 stays "".
                                    If massVoz(0) <> "" Then
                                        If (Not massVoz(0).Contains("(1ф.№1)")) And (Not massVoz(0).Contains("(1ф.№2)")) And (Not massVoz(0).Contains("(1ф.№3)")) And (Not massVoz(0).Contains("(3ф.)")) Then
                                            massVoz(0) = massVoz(0) & " (3ф.)"
                                        End If
                                    End If

                                    ' If more than one tag is present, the later test wins, so
                                    ' "(3ф.)" takes precedence.
                                    If massVoz(0).Contains("(1ф.№1)") Then codName2 = "1-фазное (фаза №1)"
                                    If massVoz(0).Contains("(1ф.№2)") Then codName2 = "1-фазное (фаза №2)"
                                    If massVoz(0).Contains("(1ф.№3)") Then codName2 = "1-фазное (фаза №3)"
                                    If massVoz(0).Contains("(3ф.)") Then codName2 = "3-фазное"
                                End If
                            End If

                            ' "***" in a text box is the mixed marker for that field. A typed
                            ' value is checked as in the single-block case: the empty and zero
                            ' forms set pp, and non-numeric text throws on the Double conversion,
                            ' which skips the remaining field checks.
                            If TextBox18V.Text <> "***" Then
                                If TextBox18V.Text = "" Or TextBox18V.Text = "0" Or TextBox18V.Text = "0," Then
                                    pp = 1
                                End If
                                Dim ddd As Double = TextBox18V.Text
                                codName3 = TextBox18V.Text
                            Else
                                If masBLOCK2023(Form1.kolBLOK, 14) = "" Or masBLOCK2023(Form1.kolBLOK, 14) = "0" Then
                                    pp = 1
                                Else
                                    ' Strips whichever phase tag is present to recover the bare
                                    ' value; for example, "16 (1ф.№1)" gives "16". An untagged
                                    ' value was given " (3ф.)" above, so that tag is stripped here
                                    ' too.
                                    codName3 = massVoz(0).Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "")
                                End If
                            End If

                            If TextBox19V.Text <> "***" Then
                                If TextBox19V.Text = "" Or TextBox19V.Text = "0" Or TextBox19V.Text = "0," Then
                                    pp = 1
                                End If
                                Dim ddd As Double = TextBox19V.Text
                                codName4 = TextBox19V.Text
                            Else
                                ' The count falls back to this block's column 15, which must be
                                ' neither empty nor "0".
                                If masBLOCK2023(Form1.kolBLOK, 15) = "" Or masBLOCK2023(Form1.kolBLOK, 15) = "0" Then
                                    pp = 1
                                Else
                                    codName4 = masBLOCK2023(Form1.kolBLOK, 15)
                                End If
                            End If
                            ' This check runs last, so it is skipped whenever an earlier step
                            ' threw; the catch still sets pp in that case.
                            If ComboBox16V.Text = Nothing Or ComboBox17V.Text = Nothing Then pp = 1
                        Catch ex As Exception
                            pp = 1
                        End Try

                        'проверка корректности ввода данных

                        Try
                            ' The bar steps before any block processing, so it advances even for a
                            ' block whose update then fails.
                            ProgressBar1.PerformStep()

                            ' Column 51 supplies this block's object and is loaded for every
                            ' block. The attribute collection in column 52 is loaded only on the
                            ' koffBL 5 path.
                            Form1.BlockPAM = masBLOCK2023(Form1.kolBLOK, 51)


                            ' koffBL is not changed inside the loop, so all selected blocks go
                            ' through the same one of the two branches.
                            If Form1.koffBL = 5 Then 'если это опора на 1 провод
                                Form1.varAttributesBlPAM = masBLOCK2023(Form1.kolBLOK, 52)

                                Try
                                    ' Invalid input for this block resets columns 14 and 15 and
                                    ' the shown attributes at DISTANCE and 12 to "0". Field 2 of
                                    ' the record still takes codName4, which may hold a typed
                                    ' count.
                                    If pp = 1 Then 'проверка корректности ввода данных
                                        PictureBox8V.Visible = False
                                        PictureBox7V.Visible = True

                                        masBLOCK2023(Form1.kolBLOK, 14) = "0"
                                        masBLOCK2023(Form1.kolBLOK, 15) = "0"

                                        Form1.varAttributesBlPAM(DISTANCE).TextString = "0" 'меняем на экране
                                        Form1.varAttributesBlPAM(12).TextString = "0" 'меняем на экране

                                        Try
                                            Form1.svoistva(12) = masBLOCK2023(Form1.kolBLOK, 40)
                                            If Form1.svoistva(12) <> "" And Form1.svoistva(12) <> "0" Then
                                                Dim ggg As String = "" 'новая строка текущая
                                                Dim mmm() As String = Form1.svoistva(12).Split("*") 'массив параметров выделенной опоры
                                                mmm(1) = "0" & ";" & codName 'марка провода
                                                mmm(2) = codName4 'кол-во проводов
                                                If codName2 = "3-фазное" Then
                                                    mmm(0) = "3ф"
                                                Else
                                                    mmm(0) = "1ф"
                                                End If


                                                For ii = 0 To mmm.Length - 1
                                                    If ii = mmm.Length - 1 Then
                                                        ggg = ggg & mmm(ii)
                                                    Else
                                                        ggg = ggg & mmm(ii) & "*"
                                                    End If
                                                Next
                                                If ggg = "" Then ggg = "0"
                                                Form1.varAttributesBlPAM(8).TextString = ggg

                                                masBLOCK2023(Form1.kolBLOK, 40) = ggg
                                            End If
                                        Catch ex As Exception

                                        End Try

                                    Else 'проверка корректности ввода данных

                                        PictureBox8V.Visible = True
                                        PictureBox7V.Visible = False


                                        ' Column 14 is rebuilt from the per-block pieces; for
                                        ' example, codName3 "25", codName2 "1-фазное (фаза №1)"
                                        ' and codName "M" give "25 (1ф.№1);M". If codName2 matches
                                        ' none of the four texts, column 14 keeps its previous
                                        ' content while column 15 is still replaced.
                                        If codName2 = "1-фазное (фаза №1)" Then
                                            masBLOCK2023(Form1.kolBLOK, 14) = codName3 + " (1ф.№1)" & ";" & codName
                                        End If
                                        If codName2 = "1-фазное (фаза №2)" Then
                                            masBLOCK2023(Form1.kolBLOK, 14) = codName3 + " (1ф.№2)" & ";" & codName
                                        End If
                                        If codName2 = "1-фазное (фаза №3)" Then
                                            masBLOCK2023(Form1.kolBLOK, 14) = codName3 + " (1ф.№3)" & ";" & codName
                                        End If

                                        If codName2 = "3-фазное" Then
                                            masBLOCK2023(Form1.kolBLOK, 14) = codName3 + " (3ф.)" & ";" & codName
                                        End If
                                        masBLOCK2023(Form1.kolBLOK, 15) = codName4
                                        ' The attributes are copied from the array after it is
                                        ' written, so both show the same strings.
                                        Form1.varAttributesBlPAM(DISTANCE).TextString = masBLOCK2023(Form1.kolBLOK, 14)
                                        Form1.varAttributesBlPAM(12).TextString = masBLOCK2023(Form1.kolBLOK, 15)

                                        Try
                                            Form1.svoistva(12) = masBLOCK2023(Form1.kolBLOK, 40)
                                            If Form1.svoistva(12) <> "" And Form1.svoistva(12) <> "0" Then
                                                Dim ggg As String = "" 'новая строка текущая
                                                Dim mmm() As String = Form1.svoistva(12).ToString.Split("*") 'массив параметров выделенной опоры
                                                ' Fields 1 and 2 of the record come from the
                                                ' just-written columns 14 and 15, keeping the record
                                                ' consistent with them.
                                                mmm(1) = masBLOCK2023(Form1.kolBLOK, 14) 'марка провода=
                                                mmm(2) = masBLOCK2023(Form1.kolBLOK, 15) 'кол-во проводов=
                                                If codName2 = "3-фазное" Then
                                                    mmm(0) = "3ф"
                                                Else
                                                    mmm(0) = "1ф"
                                                End If


                                                For ii = 0 To mmm.Length - 1
                                                    If ii = mmm.Length - 1 Then
                                                        ggg = ggg & mmm(ii)
                                                    Else
                                                        ggg = ggg & mmm(ii) & "*"
                                                    End If
                                                Next
                                                If ggg = "" Then ggg = "0"
                                                Form1.varAttributesBlPAM(8).TextString = ggg

                                                masBLOCK2023(Form1.kolBLOK, 40) = ggg
                                            End If
                                        Catch ex As Exception

                                        End Try
                                    End If

                                    ' Each block is refreshed inside the loop as soon as its data
                                    ' has changed.
                                    Form1.BlockPAM.Update()
                                Catch ex As Exception
                                End Try

                            End If

                            ' When koffBL is 50, each block gets only its array columns and record
                            ' updated, then SOHRAN2023 is called with the block and its row; no
                            ' attribute collection is loaded or written.
                            If Form1.koffBL = 50 Then 'если это опора на все 3 провода
                                Try
                                    If pp = 1 Then 'проверка корректности ввода данных
                                        PictureBox8V.Visible = False
                                        PictureBox7V.Visible = True

                                        masBLOCK2023(Form1.kolBLOK, 14) = "0"
                                        masBLOCK2023(Form1.kolBLOK, 15) = "0"


                                        Try
                                            Form1.svoistva(12) = masBLOCK2023(Form1.kolBLOK, 40)
                                            If Form1.svoistva(12) <> "" And Form1.svoistva(12) <> "0" Then
                                                Dim ggg As String = "" 'новая строка текущая
                                                Dim mmm() As String = Form1.svoistva(12).Split("*") 'массив параметров выделенной опоры
                                                mmm(1) = "0" & ";" & codName 'марка провода
                                                mmm(2) = codName4 'кол-во проводов

                                                If codName2 = "3-фазное" Then
                                                    mmm(0) = "3ф"
                                                Else
                                                    mmm(0) = "1ф"
                                                End If

                                                For ii = 0 To mmm.Length - 1
                                                    If ii = mmm.Length - 1 Then
                                                        ggg = ggg & mmm(ii)
                                                    Else
                                                        ggg = ggg & mmm(ii) & "*"
                                                    End If
                                                Next
                                                If ggg = "" Then ggg = "0"
                                                masBLOCK2023(Form1.kolBLOK, 40) = ggg

                                            End If
                                        Catch ex As Exception

                                        End Try

                                    Else 'проверка корректности ввода данных

                                        PictureBox8V.Visible = True
                                        PictureBox7V.Visible = False

                                        If codName2 = "1-фазное (фаза №1)" Then
                                            masBLOCK2023(Form1.kolBLOK, 14) = codName3 + " (1ф.№1)" & ";" & codName
                                        End If
                                        If codName2 = "1-фазное (фаза №2)" Then
                                            masBLOCK2023(Form1.kolBLOK, 14) = codName3 + " (1ф.№2)" & ";" & codName
                                        End If
                                        If codName2 = "1-фазное (фаза №3)" Then
                                            masBLOCK2023(Form1.kolBLOK, 14) = codName3 + " (1ф.№3)" & ";" & codName
                                        End If

                                        If codName2 = "3-фазное" Then
                                            masBLOCK2023(Form1.kolBLOK, 14) = codName3 + " (3ф.)" & ";" & codName
                                        End If
                                        masBLOCK2023(Form1.kolBLOK, 15) = codName4


                                        Try
                                            Form1.svoistva(12) = masBLOCK2023(Form1.kolBLOK, 40)
                                            If Form1.svoistva(12) <> "" And Form1.svoistva(12) <> "0" Then
                                                Dim ggg As String = "" 'новая строка текущая
                                                Dim mmm() As String = Form1.svoistva(12).ToString.Split("*") 'массив параметров выделенной опоры
                                                mmm(1) = masBLOCK2023(Form1.kolBLOK, 14) 'марка провода=
                                                mmm(2) = masBLOCK2023(Form1.kolBLOK, 15) 'кол-во проводов=
                                                If codName2 = "3-фазное" Then
                                                    mmm(0) = "3ф"
                                                Else
                                                    mmm(0) = "1ф"
                                                End If


                                                For ii = 0 To mmm.Length - 1
                                                    If ii = mmm.Length - 1 Then
                                                        ggg = ggg & mmm(ii)
                                                    Else
                                                        ggg = ggg & mmm(ii) & "*"
                                                    End If
                                                Next
                                                If ggg = "" Then ggg = "0"
                                                masBLOCK2023(Form1.kolBLOK, 40) = ggg
                                            End If
                                        Catch ex As Exception

                                        End Try

                                    End If

                                    ' Called once per block after its columns are settled, whether
                                    ' or not the input was valid.
                                    SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)
                                Catch ex As Exception
                                End Try
                            End If

                        Catch ex As Exception

                        End Try

                        ' kolBLOK is set to 2 after each block and the loaded block is refreshed
                        ' again. The next pass overwrites kolBLOK from the loop counter, and after
                        ' the last pass it is left at 2.
                        Form1.kolBLOK = 2
                        Form1.BlockPAM.Update()
                    Next


                    'выборка типов кабеля
                    Try 'удаление из списка фазности *РАЗНЫЕ*
                        ' Once every block has a concrete phase, the mixed marker is removed from
                        ' the phase list. Only its first occurrence is removed, and the loop stops
                        ' there so the indices do not shift under it.
                        For i = 0 To ComboBox17V.Items.Count - 1
                            If ComboBox17V.Items(i) = "*РАЗНЫЕ*" Then
                                ComboBox17V.Items.RemoveAt(i)
                                Exit For
                            End If
                        Next
                    Catch ex As Exception

                    End Try


                    ' The bar is hidden and reset before the cable list is rebuilt, so it is gone
                    ' even if that step fails.
                    ProgressBar1.Visible = False
                    ProgressBar1.Value = 0

                    Try
                        ' As in the single-block case, tt keeps the old cable value. Here it also
                        ' decides between swapping defaults and forcing the first offered entry
                        ' when the cable was "*РАЗНЫЕ*".
                        Dim tt As String = DataGridView1(0, 0).Value 'запоминаем старое значение типа кабеля
                        Dim dri As DataGridViewComboBoxCell = DataGridView1(0, 0) 'обращаемся к ячейке кабелей

                        'очищаем выпадающий список типов кабеля
                        dri.Items.Clear()

                        ' For a concrete old cable, the list is rebuilt exactly as for one block.
                        ' Unlike that case, a value that is not a default of the opposite core
                        ' count is left in the cell instead of being cleared.
                        If tt <> "*РАЗНЫЕ*" Then
                            'заполняем выпадающий список типов кабеля
                            For i = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                                If Первоначальная_База.DataGridView1(1, i).Value = ComboBox3V.Text Then 'марка найдена
                                    If Первоначальная_База.DataGridView1(8, i).Value = "" Then
                                        If ComboBox17V.Text = "3-фазное" Then
                                            dri.Items.Add("TELREVAN-4 4х16")
                                            dri.Items.Add("TELREVAN-4 4х25")
                                            dri.Items.Add("TELREVAN-4 4х35")
                                        Else
                                            dri.Items.Add("TELREVAN-4 2х16")
                                            dri.Items.Add("TELREVAN-4 2х25")
                                            dri.Items.Add("TELREVAN-4 2х35")
                                        End If
                                    Else
                                        Dim secondFind2() As String = Первоначальная_База.DataGridView1(8, i).Value.ToString.Split("#")
                                        If ComboBox17V.Text = "3-фазное" Then 'выбрано 3-ф.

                                            If secondFind2(1) = "" Then
                                                dri.Items.Add("TELREVAN-4 4х16")
                                                dri.Items.Add("TELREVAN-4 4х25")
                                                dri.Items.Add("TELREVAN-4 4х35")
                                            Else
                                                Dim secondFind() As String = secondFind2(1).Split("^")

                                                For j = 0 To secondFind.Length - 1
                                                    For k = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                        If Первоначальная_База.DataGridView5(1, k).Value + " " + Первоначальная_База.DataGridView5(2, k).Value + " " + Первоначальная_База.DataGridView5(7, k).Value = secondFind(j) Then
                                                            dri.Items.Add(Первоначальная_База.DataGridView5(1, k).Value + " " + Первоначальная_База.DataGridView5(2, k).Value)
                                                            Exit For
                                                        End If
                                                    Next

                                                Next
                                            End If

                                        Else 'выбрано 1-фазное

                                            If secondFind2(0) = "" Then
                                                dri.Items.Add("TELREVAN-4 2х16")
                                                dri.Items.Add("TELREVAN-4 2х25")
                                                dri.Items.Add("TELREVAN-4 2х35")
                                            Else
                                                Dim secondFind() As String = secondFind2(0).Split("^")

                                                For j = 0 To secondFind.Length - 1
                                                    For k = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                        If Первоначальная_База.DataGridView5(1, k).Value + " " + Первоначальная_База.DataGridView5(2, k).Value + " " + Первоначальная_База.DataGridView5(7, k).Value = secondFind(j) Then
                                                            dri.Items.Add(Первоначальная_База.DataGridView5(1, k).Value + " " + Первоначальная_База.DataGridView5(2, k).Value)
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            End If


                                        End If
                                    End If
                                    Exit For
                                End If
                            Next
                            'аналогично верхнее в этих комментариях
                            If ComboBox17V.Text = "3-фазное" Then

                                ' Same swap of a 2-core default for its 4-core counterpart; there
                                ' is no Else, so any other old value stays in place.
                                If tt = "TELREVAN-4 2х16" Or tt = "TELREVAN-4 2х25" Or tt = "TELREVAN-4 2х35" Then
                                    koff = 1
                                    DataGridView1(0, 0).Value = Nothing
                                    koff = 0
                                    If tt = "TELREVAN-4 2х16" And dri.Items.Contains("TELREVAN-4 4х16") Then
                                        DataGridView1(0, 0).Value = "TELREVAN-4 4х16"
                                    End If
                                    If tt = "TELREVAN-4 2х25" And dri.Items.Contains("TELREVAN-4 4х25") Then
                                        DataGridView1(0, 0).Value = "TELREVAN-4 4х25"
                                    End If
                                    If tt = "TELREVAN-4 2х35" And dri.Items.Contains("TELREVAN-4 4х35") Then
                                        DataGridView1(0, 0).Value = "TELREVAN-4 4х35"
                                    End If
                                End If

                            Else
                                If tt = "TELREVAN-4 4х16" Or tt = "TELREVAN-4 4х25" Or tt = "TELREVAN-4 4х35" Then
                                    koff = 1
                                    DataGridView1(0, 0).Value = Nothing
                                    koff = 0
                                    If tt = "TELREVAN-4 4х16" And dri.Items.Contains("TELREVAN-4 2х16") Then
                                        DataGridView1(0, 0).Value = "TELREVAN-4 2х16"
                                    End If
                                    If tt = "TELREVAN-4 4х25" And dri.Items.Contains("TELREVAN-4 2х25") Then
                                        DataGridView1(0, 0).Value = "TELREVAN-4 2х25"
                                    End If
                                    If tt = "TELREVAN-4 4х35" And dri.Items.Contains("TELREVAN-4 2х35") Then
                                        DataGridView1(0, 0).Value = "TELREVAN-4 2х35"
                                    End If
                                End If

                            End If

                        Else

                            ' When the old cable was the mixed marker, every mark row that matches
                            ' contributes entries, since this scan has no Exit For. Each part of
                            ' column 8 is also split without the empty-part fallback used above.
                            For i = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                                If Первоначальная_База.DataGridView1(1, i).Value = ComboBox3V.Text Then 'марка найдена

                                    If Первоначальная_База.DataGridView1(8, i).Value = "" Then
                                        If ComboBox17V.Text = "3-фазное" Then
                                            dri.Items.Add("TELREVAN-4 4х16")
                                            dri.Items.Add("TELREVAN-4 4х25")
                                            dri.Items.Add("TELREVAN-4 4х35")
                                        Else
                                            dri.Items.Add("TELREVAN-4 2х16")
                                            dri.Items.Add("TELREVAN-4 2х25")
                                            dri.Items.Add("TELREVAN-4 2х35")
                                        End If
                                    Else
                                        Dim secondFind2() As String = Первоначальная_База.DataGridView1(8, i).Value.ToString.Split("#")
                                        If ComboBox17V.Text = "3-фазное" Then 'выбрано 3-ф.
                                            Dim secondFind() As String = secondFind2(1).Split("^")

                                            For j = 0 To secondFind.Length - 1
                                                For k = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                    If Первоначальная_База.DataGridView5(1, k).Value + " " + Первоначальная_База.DataGridView5(2, k).Value + " " + Первоначальная_База.DataGridView5(7, k).Value = secondFind(j) Then
                                                        dri.Items.Add(Первоначальная_База.DataGridView5(1, k).Value + " " + Первоначальная_База.DataGridView5(2, k).Value)
                                                        Exit For
                                                    End If
                                                Next

                                            Next
                                        Else 'выбрано 1-фазное
                                            Dim secondFind() As String = secondFind2(0).Split("^")

                                            For j = 0 To secondFind.Length - 1
                                                For k = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                    If Первоначальная_База.DataGridView5(1, k).Value + " " + Первоначальная_База.DataGridView5(2, k).Value + " " + Первоначальная_База.DataGridView5(7, k).Value = secondFind(j) Then
                                                        dri.Items.Add(Первоначальная_База.DataGridView5(1, k).Value + " " + Первоначальная_База.DataGridView5(2, k).Value)
                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                        End If
                                    End If

                                End If

                            Next



                            ' Both phase choices clear the cell and then select the first entry of
                            ' the rebuilt list, giving all blocks one concrete cable. If the list
                            ' is empty, Items(0) throws, the catch swallows it, and the cell is
                            ' left as Nothing.
                            If ComboBox17V.Text = "3-фазное" Then
                                koff = 1
                                DataGridView1(0, 0).Value = Nothing
                                koff = 0
                                DataGridView1(0, 0).Value = dri.Items(0)
                            Else
                                koff = 1
                                DataGridView1(0, 0).Value = Nothing
                                koff = 0
                                DataGridView1(0, 0).Value = dri.Items(0)
                            End If


                        End If
                    Catch ex As Exception

                    End Try
                    'выборка типов кабеля

                End If

            Catch ex As Exception
                ' Any error that escapes the inner handlers, for example while the bar is being
                ' set up, hides and resets the progress bar so it is not left on screen.
                ProgressBar1.Visible = False
                ProgressBar1.Value = 0
            End Try
        End If
    End Sub
End Class
