' Files one specification entry into one of eleven caller-owned two-dimensional tables: an item
' text el with quantity el1, from section Razdel. The item's attributes come from the first
' matching row of the catalogue grid on Первоначальная_База. Each call either appends a row at
' that table's counter, or adds el1 to an existing row and then passes that row's index to
' FORMULA. The tables and their counters live in the caller between calls, so a run of calls
' builds a running total per item. The shared SORT2 value decides whether an item merges across
' sections or only within one section. Slots 0 to 12 follow one layout in every table, and only
' the table for unlisted categories also fills slot 13.
Imports Newtonsoft
Partial Public Class Form2
    Inherits Form

#Region "Собираем элементы по разделам"

    ''' <summary>
    ''' Finds the catalogue row in Первоначальная_База.DataGridView2 whose column 1 and column 10,
    ''' joined by one space, equal el, and files it into one of ten lists chosen by the category
    ''' text in column 6. A repeated item has el1 added to its quantity instead of a new row. Each
    ''' list is a two-dimensional array sized by the caller, and every list has its own counter
    ''' passed ByRef. The counter is both the number of filled rows and the index of the next free
    ''' row, so it must match the array when passed in. Row layout: slot 0 is column 2, slot 1 is
    ''' column 1 (the merge key), slot 2 is column 10, slot 3 is column 13, and slot 4 is the
    ''' running quantity. Slot 5 is column 4 divided by 1000, slot 6 is column 12, slot 8 is column
    ''' 21 up to the first "^", and slot 9 is column 20. Slot 10 holds Razdel, slot 11 MarkaOP, and
    ''' slot 12 the first quantity. The others list also keeps the category text in slot 13. If no
    ''' catalogue row matches el, no list or counter changes.
    ''' </summary>
    Sub Zapolnenie1(ByRef Razdel As String, ByRef el As Object, ByRef el1 As Object, ByRef ZHB As Object, ByRef ZHBKol As Integer, ByRef ARM As Object, ByRef ARMKol As Integer, ByRef STAL As Object,
ByRef STALKol As Integer, ByRef ELECTROT As Object, ByRef ELECTROTKol As Integer, ByRef MATER As Object, ByRef MATERKol As Integer, ByRef STANDART As Object, ByRef STANDARTKol As Integer,
ByRef INSTRUMENT As Object, ByRef INSTRUMENTKol As Integer, ByRef DEREVO As Object, ByRef DEREVOKol As Integer, ByRef SBORUZEL As Object, ByRef SBORUZELKol As Integer, ByRef MATPROKAT As Object, ByRef MATPROKATKol As Integer, ByRef MarkaOP As String, ByRef PROCHKATEG As Object, ByRef PROCHKATEGkol As Integer)
        ' An exception anywhere in the search ends the method silently and keeps whatever was
        ' already written. That includes a write past the end of an array the caller sized too
        ' small. Rows below a counter are complete, because each counter is raised only after its
        ' row is filled.
        Try
            ' The scan covers every grid row in order and stops at the first row that matches el.
            For i As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                ' The lookup key is column 1, one space, then column 10. For example, column 1 "A"
                ' with column 10 "B" matches only an el equal to "A B". Extra or missing spaces in
                ' el mean no match, and nothing is added.
                If Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(10, i).Value = el Then
                    ' The category is chosen by exact text equality with column 6. Any other
                    ' spelling, including extra spaces, falls through to the others list in the
                    ' final Else branch.
                    If Первоначальная_База.DataGridView2.Item(6, i).Value = "Железобетонные элементы" Then
                        ' The append step below sits inside the search loop, so an empty list
                        ' needs this separate branch. With the counter at 0 the loop runs from 0
                        ' to -1, does nothing, and the first item would never be stored.
                        If ZHBKol = 0 Then
                            ' Slot 0 takes column 2, while slot 1 takes column 1, which is the
                            ' field every merge compares.
                            ZHB(ZHBKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                            ' Merging compares only this slot, even though the lookup used column
                            ' 1 and column 10 together. So catalogue rows "A"+"B" and "A"+"C" end
                            ' up in one stored row, within one section when SORT2 is not "0". The
                            ' first of them fixes slots 0, 2, 3, 5, 6, 8 and 9, and the second
                            ' only adds its quantity to slot 4.
                            ZHB(ZHBKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                            ' Slot 1, a space and slot 2 together rebuild the el text that created
                            ' this row. The el texts of later entries merged in with a different
                            ' column 10 are not kept anywhere in the table.
                            ZHB(ZHBKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                            ' Column 13 goes in without a DBNull check, so slot 3 can hold
                            ' DBNull.Value. Any reader that compares or concatenates slot 3 has to
                            ' allow for that.
                            ZHB(ZHBKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                            ' The quantity starts at el1 as passed in; later occurrences add to it
                            ' in slot 4.
                            ZHB(ZHBKol, 4) = el1
                            ' This nested Try confines a bad column 4 value to slot 5. Without it,
                            ' the exception would reach the outer Catch before the counter is
                            ' raised, and the whole entry, quantity included, would be dropped.
                            Try
                                ' Column 4 is divided by 1000 and formatted with three decimals,
                                ' so 1250 becomes "1.250" (the separator follows the current
                                ' culture). If column 4 is empty, DBNull or not numeric, CDbl
                                ' throws. The empty Catch then leaves slot 5 unset, and the rest
                                ' of the row is still stored.
                                ZHB(ZHBKol, 5) = Format((CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000), "0.000")
                            Catch ex As Exception

                            End Try
                            ' Column 12 is copied as is, including DBNull, unlike slots 8 and 9.
                            ZHB(ZHBKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                            ' Slot 8 is set to empty first, so it holds a string even when column
                            ' 21 is DBNull or empty.
                            ZHB(ZHBKol, 8) = ""
                            ' DBNull.Value is one shared instance, so IsNot is a plain reference
                            ' test. It has to come first, because a late-bound comparison of
                            ' DBNull with a string, as in the next test, throws an
                            ' InvalidCastException. That exception would end the whole method
                            ' through the outer Catch, and the counter would not move.
                            If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                ' An empty text is skipped, so slot 8 keeps the "" written just
                                ' above and no Split runs.
                                If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                    ' Only the text before the first "^" is kept, so "X^Y^Z" gives
                                    ' "X". Text with no "^" is kept whole.
                                    Dim Noi() As String = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                    ' Split always returns at least one element, so Noi(0) exists
                                    ' even when the text has no "^". Text that starts with "^"
                                    ' yields an empty first part, so "^X" leaves slot 8 as an
                                    ' empty string.
                                    ZHB(ZHBKol, 8) = Noi(0)
                                End If
                            End If
                            ' Slot 9 gets an empty string when column 20 is DBNull, so DBNull is
                            ' never copied into the list.
                            If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                ' The cell object is stored unchanged, so a numeric column 20
                                ' stays a number in slot 9 and is not turned into text. Readers
                                ' may therefore find text or numbers in this slot.
                                ZHB(ZHBKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                            Else
                                ' Writing "" here keeps slot 9 usable in later string comparisons,
                                ' which would throw on a DBNull value.
                                ZHB(ZHBKol, 9) = ""
                            End If
                            ' Slot 10 stores the section. The per-section merge compares against
                            ' it, and under SORT2 "0" it keeps the section where the item first
                            ' appeared.
                            ZHB(ZHBKol, 10) = Razdel
                            ' MarkaOP is recorded only for the first occurrence. Later merges pass
                            ' their own MarkaOP to FORMULA and do not overwrite this slot.
                            ZHB(ZHBKol, 11) = MarkaOP
                            ' Slot 12 keeps the quantity from the first occurrence. Slot 4
                            ' receives the later additions, and this method never changes slot 12
                            ' after insertion.
                            ZHB(ZHBKol, 12) = el1
                            ' The counter is raised only after every field of the new row is
                            ' written. If something above throws, the half-filled row stays
                            ' outside the counted range, and the next insertion overwrites it.
                            ZHBKol = ZHBKol + 1
                        Else
                            ' This is a linear scan over the rows stored so far, and the first row
                            ' with an equal key takes the quantity. Each key stays unique in the
                            ' list as long as only this method adds rows to it.
                            For k1 As Integer = 0 To ZHBKol - 1
                                ' When SORT2 is the text "0", rows merge by column 1 alone. An
                                ' item is then summed across all sections into one row, which
                                ' keeps the Razdel and MarkaOP of its first occurrence. With any
                                ' other SORT2 value, rows merge only when Razdel is also equal, so
                                ' the same item can appear once per section.
                                If SORT2 = "0" Then
                                    ' Slot 10 is not checked in this branch, so with SORT2 "0" an
                                    ' entry from section "2" adds to a row that was created in
                                    ' section "1". Example: "A B" with 2 in section "1", then "A
                                    ' B" with 3 in section "2". The result is one row with slot 4
                                    ' "5", slot 10 "1" and slot 12 still 2.
                                    If ZHB(k1, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value Then
                                        ' The running quantity is stored as text. It is parsed
                                        ' with CDbl, added to and written back with CStr, using
                                        ' the current culture both ways; for example "2" plus el1
                                        ' "3" becomes "5". If el1 does not convert, the exception
                                        ' leaves this row unchanged and ends the method through
                                        ' the outer Catch.
                                        ZHB(k1, 4) = CStr(CDbl(ZHB(k1, 4)) + CDbl(el1))
                                        ' FORMULA is called only when an existing row is merged,
                                        ' after its quantity has been raised, with that row's
                                        ' index and the incoming MarkaOP and el1. It is never
                                        ' called for a newly inserted row.
                                        FORMULA(k1, MarkaOP, el1, ZHB)
                                        ' This Exit For leaves only the k1 loop. Control then
                                        ' falls through to the Exit For after the category chain,
                                        ' which ends the catalogue scan as well.
                                        Exit For
                                    End If
                                Else
                                    ' Razdel is compared as plain text, so section values such as
                                    ' "1" and "01" count as different sections and are not merged.
                                    If ZHB(k1, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value And ZHB(k1, 10) = Razdel Then
                                        ' With SORT2 not "0", the two entries from the example
                                        ' above stay apart. One row has slot 4 equal to 2 and slot
                                        ' 10 "1", and a second row has slot 4 equal to 3 and slot
                                        ' 10 "2".
                                        ZHB(k1, 4) = CStr(CDbl(ZHB(k1, 4)) + CDbl(el1))
                                        ' FORMULA is called after slot 4 was raised, so row k1
                                        ' already holds the summed quantity, while el1 carries
                                        ' only this entry's share of it.
                                        FORMULA(k1, MarkaOP, el1, ZHB)
                                        Exit For
                                    End If
                                End If

                                ' This test is reached only when no earlier row matched, because a
                                ' match leaves the loop through Exit For. On the last row the key
                                ' comparison is then always true, so the whole condition means
                                ' "searched every row and found nothing". The loop bound was fixed
                                ' when the loop started, so the row appended here is not searched
                                ' again in this call.
                                If k1 = ZHBKol - 1 And (ZHB(k1, 1) <> Первоначальная_База.DataGridView2.Item(1, i).Value Or ZHB(k1, 10) <> Razdel) Then
                                    ' This block repeats the first-entry branch field by field.
                                    ' Both copies must change together, or first rows and appended
                                    ' rows will end up with different layouts.
                                    ZHB(ZHBKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                                    ' The new row goes to index ZHBKol, just past the last row the
                                    ' loop looked at, so rows already stored keep their indices
                                    ' and their order.
                                    ZHB(ZHBKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                                    ZHB(ZHBKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                                    ZHB(ZHBKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                                    ' Slot 4 holds el1 exactly as passed, whether a number or
                                    ' text, until the first merge replaces it with CStr output.
                                    ' Code reading slot 4 may therefore see either kind of value.
                                    ZHB(ZHBKol, 4) = el1
                                    Try
                                        ' If this conversion fails, slot 5 keeps whatever is
                                        ' already at this index. That is the caller's initial
                                        ' value, unless an earlier insertion that threw before its
                                        ' counter moved wrote there first.
                                        ZHB(ZHBKol, 5) = Format((CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000), "0.000")
                                    Catch ex As Exception

                                    End Try
                                    ' As with slot 3, column 12 is not checked for DBNull here;
                                    ' only slots 8 and 9 are normalised to text.
                                    ZHB(ZHBKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                                    ' Resetting slot 8 matters for appended rows too, because this
                                    ' index may still hold a value from an insertion that threw
                                    ' before its counter moved.
                                    ZHB(ZHBKol, 8) = ""
                                    If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                        If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                            ' ToString runs before Split, so a cell holding a
                                            ' non-text value is split as its text form.
                                            Dim Noi() As String = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                            ZHB(ZHBKol, 8) = Noi(0)
                                        End If
                                    End If
                                    If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                        ZHB(ZHBKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                                    Else
                                        ZHB(ZHBKol, 9) = ""
                                    End If
                                    ' With SORT2 not "0", later entries merge into this row only
                                    ' when their Razdel equals this stored value exactly.
                                    ZHB(ZHBKol, 10) = Razdel
                                    ZHB(ZHBKol, 11) = MarkaOP
                                    ' Slots 4 and 12 start out equal, so after later merges slot 4
                                    ' minus slot 12 is what the entries after the first added.
                                    ' With 2 first and 3 later, that is 5 - 2 = 3.
                                    ZHB(ZHBKol, 12) = el1
                                    ' ZHBKol is ByRef, so the caller sees the new count at once,
                                    ' and the next call starts both its search and its append from
                                    ' that value.
                                    ZHBKol = ZHBKol + 1
                                End If
                            Next
                        End If
                    ElseIf Первоначальная_База.DataGridView2.Item(6, i).Value = "Линейная арматура" Then
                        ' Linear reinforcement uses the same row layout, first-entry branch and
                        ' merge rules as the reinforced-concrete list; only the array and counter
                        ' differ.
                        If ARMKol = 0 Then
                            ' Each table has its own counter, so the first linear reinforcement
                            ' entry takes this branch even when other tables already hold rows.
                            ARM(ARMKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                            ARM(ARMKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                            ARM(ARMKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                            ARM(ARMKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                            ARM(ARMKol, 4) = el1
                            Try
                                ' Format rounds to three decimals after the division. A column 4
                                ' value of 1234.5678 gives "1.235", and 0 gives "0.000".
                                ARM(ARMKol, 5) = Format((CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000), "0.000")
                            Catch ex As Exception

                            End Try
                            ARM(ARMKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                            ARM(ARMKol, 8) = ""
                            If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                    Dim Noi() As String = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                    ARM(ARMKol, 8) = Noi(0)
                                End If
                            End If
                            If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                ARM(ARMKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                            Else
                                ARM(ARMKol, 9) = ""
                            End If
                            ARM(ARMKol, 10) = Razdel
                            ARM(ARMKol, 11) = MarkaOP
                            ARM(ARMKol, 12) = el1
                            ' Only ARMKol changes in this branch; every other counter returns to
                            ' the caller exactly as it came in.
                            ARMKol = ARMKol + 1
                        Else
                            ' Each call compares up to ARMKol stored rows, so building a table of
                            ' n distinct rows takes about n times n over 2 comparisons in total.
                            ' For 200 distinct items that is roughly 20,000 comparisons.
                            For k1 As Integer = 0 To ARMKol - 1
                                If SORT2 = "0" Then
                                    If ARM(k1, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value Then
                                        ' CDbl reads both the original el1 object and earlier CStr
                                        ' output using the current culture. So a text quantity
                                        ' such as "2,5" is read as 2.5 only where the comma is the
                                        ' decimal separator.
                                        ARM(k1, 4) = CStr(CDbl(ARM(k1, 4)) + CDbl(el1))
                                        ' ARM is passed here, so FORMULA gets this table and row
                                        ' k1 of it, not the reinforced-concrete table handled
                                        ' above.
                                        FORMULA(k1, MarkaOP, el1, ARM)
                                        Exit For
                                    End If
                                Else
                                    ' Example with SORT2 not "0": ARM holds key "K" for section
                                    ' "1". An entry "K" for section "2" fails this test on every
                                    ' row, and the append test below then adds it as a separate
                                    ' row.
                                    If ARM(k1, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value And ARM(k1, 10) = Razdel Then
                                        ARM(k1, 4) = CStr(CDbl(ARM(k1, 4)) + CDbl(el1))
                                        FORMULA(k1, MarkaOP, el1, ARM)
                                        Exit For
                                    End If
                                End If

                                ' As in the concrete list, this condition means that no stored row
                                ' matched, since every match has already left the loop.
                                If k1 = ARMKol - 1 And (ARM(k1, 1) <> Первоначальная_База.DataGridView2.Item(1, i).Value Or ARM(k1, 10) <> Razdel) Then
                                    ' This index, one past the stored rows, must exist in ARM. The
                                    ' caller's array size therefore caps how many distinct items
                                    ' this table can take in one run.
                                    ARM(ARMKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                                    ARM(ARMKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                                    ARM(ARMKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                                    ARM(ARMKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                                    ARM(ARMKol, 4) = el1
                                    Try
                                        ARM(ARMKol, 5) = Format((CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000), "0.000")
                                    Catch ex As Exception

                                    End Try
                                    ARM(ARMKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                                    ARM(ARMKol, 8) = ""
                                    If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                        If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                            Dim Noi() As String = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                            ARM(ARMKol, 8) = Noi(0)
                                        End If
                                    End If
                                    If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                        ARM(ARMKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                                    Else
                                        ARM(ARMKol, 9) = ""
                                    End If
                                    ARM(ARMKol, 10) = Razdel
                                    ARM(ARMKol, 11) = MarkaOP
                                    ARM(ARMKol, 12) = el1
                                    ARMKol = ARMKol + 1
                                End If
                            Next
                        End If
                    ElseIf Первоначальная_База.DataGridView2.Item(6, i).Value = "Металлические конструкции" Then
                        ' Steel structures follow the same layout and merge rules. Their quantity
                        ' lives in slot 4 as text, like every other list.
                        If STALKol = 0 Then
                            STAL(STALKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                            STAL(STALKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                            STAL(STALKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                            STAL(STALKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                            ' If el1 arrives as text such as "3", it is stored as text here, and
                            ' it is converted only when a later entry merges into this row.
                            STAL(STALKol, 4) = el1
                            Try
                                STAL(STALKol, 5) = Format((CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000), "0.000")
                            Catch ex As Exception

                            End Try
                            STAL(STALKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                            STAL(STALKol, 8) = ""
                            If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                    Dim Noi() As String = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                    STAL(STALKol, 8) = Noi(0)
                                End If
                            End If
                            If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                STAL(STALKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                            Else
                                STAL(STALKol, 9) = ""
                            End If
                            STAL(STALKol, 10) = Razdel
                            STAL(STALKol, 11) = MarkaOP
                            STAL(STALKol, 12) = el1
                            STALKol = STALKol + 1
                        Else
                            ' Example: STALKol is 2, with keys "P" and "Q". An entry "Q" merges at
                            ' k1 = 1 and leaves the loop. An entry "R" matches neither row, so at
                            ' k1 = 1 the append test writes it at index 2 and STALKol becomes 3.
                            For k1 As Integer = 0 To STALKol - 1
                                If SORT2 = "0" Then
                                    If STAL(k1, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value Then
                                        ' If slot 4 itself holds text that CDbl cannot read, the
                                        ' exception comes before the write. The row keeps its old
                                        ' value, FORMULA is skipped, and the method ends through
                                        ' the outer Catch.
                                        STAL(k1, 4) = CStr(CDbl(STAL(k1, 4)) + CDbl(el1))
                                        FORMULA(k1, MarkaOP, el1, STAL)
                                        Exit For
                                    End If
                                Else
                                    If STAL(k1, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value And STAL(k1, 10) = Razdel Then
                                        STAL(k1, 4) = CStr(CDbl(STAL(k1, 4)) + CDbl(el1))
                                        FORMULA(k1, MarkaOP, el1, STAL)
                                        Exit For
                                    End If
                                End If

                                ' VB's And and Or do not short-circuit, so the slot comparisons in
                                ' this test run on every pass, not only when k1 is the last index.
                                ' A comparison that throws on any stored row therefore ends the
                                ' method.
                                If k1 = STALKol - 1 And (STAL(k1, 1) <> Первоначальная_База.DataGridView2.Item(1, i).Value Or STAL(k1, 10) <> Razdel) Then
                                    ' The append copies the matched catalogue row at grid index i.
                                    ' Nothing from the stored row at k1 that was just compared
                                    ' carries over into the new row.
                                    STAL(STALKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                                    STAL(STALKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                                    STAL(STALKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                                    STAL(STALKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                                    STAL(STALKol, 4) = el1
                                    Try
                                        STAL(STALKol, 5) = Format((CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000), "0.000")
                                    Catch ex As Exception

                                    End Try
                                    STAL(STALKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                                    STAL(STALKol, 8) = ""
                                    If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                        If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                            Dim Noi() As String = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                            STAL(STALKol, 8) = Noi(0)
                                        End If
                                    End If
                                    If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                        STAL(STALKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                                    Else
                                        STAL(STALKol, 9) = ""
                                    End If
                                    STAL(STALKol, 10) = Razdel
                                    STAL(STALKol, 11) = MarkaOP
                                    STAL(STALKol, 12) = el1
                                    STALKol = STALKol + 1
                                End If
                            Next
                        End If
                    ElseIf Первоначальная_База.DataGridView2.Item(6, i).Value = "Электротехнические изделия и прочее" Or Первоначальная_База.DataGridView2.Item(6, i).Value = "Кабельно-проводниковая продукция" Then
                        ' Two category texts share the ELECTROT list. Merging looks only at column
                        ' 1 and, per section, at Razdel, so equal column 1 values under either
                        ' text are summed into one row.
                        If ELECTROTKol = 0 Then
                            ELECTROT(ELECTROTKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                            ELECTROT(ELECTROTKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                            ELECTROT(ELECTROTKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                            ELECTROT(ELECTROTKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                            ELECTROT(ELECTROTKol, 4) = el1
                            Try
                                ' A column 4 that holds text that is not a number fails CDbl, and
                                ' only slot 5 stays unset for this item; the rest of the row is
                                ' stored as usual.
                                ELECTROT(ELECTROTKol, 5) = Format((CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000), "0.000")
                            Catch ex As Exception

                            End Try
                            ELECTROT(ELECTROTKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                            ELECTROT(ELECTROTKol, 8) = ""
                            If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                    Dim Noi() As String = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                    ELECTROT(ELECTROTKol, 8) = Noi(0)
                                End If
                            End If
                            If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                ELECTROT(ELECTROTKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                            Else
                                ELECTROT(ELECTROTKol, 9) = ""
                            End If
                            ELECTROT(ELECTROTKol, 10) = Razdel
                            ELECTROT(ELECTROTKol, 11) = MarkaOP
                            ELECTROT(ELECTROTKol, 12) = el1
                            ' The first entry under either of the two category texts opens this
                            ' table. An entry under the other text then goes through the merge
                            ' search below.
                            ELECTROTKol = ELECTROTKol + 1
                        Else
                            ' The search cannot tell which of the two category texts a stored row
                            ' came from, because category text is not kept in this list.
                            For k1 As Integer = 0 To ELECTROTKol - 1
                                If SORT2 = "0" Then
                                    If ELECTROT(k1, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value Then
                                        ' Example with SORT2 "0": an electrical item with column 1
                                        ' "E" and quantity 4 is stored first. A cable entry whose
                                        ' column 1 is also "E", with quantity 1, then raises that
                                        ' same row's slot 4 to "5".
                                        ELECTROT(k1, 4) = CStr(CDbl(ELECTROT(k1, 4)) + CDbl(el1))
                                        FORMULA(k1, MarkaOP, el1, ELECTROT)
                                        Exit For
                                    End If
                                Else
                                    ' Razdel must match slot 10 exactly as text here, so
                                    ' electrical and cable entries of one item merge per section,
                                    ' as in any other table.
                                    If ELECTROT(k1, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value And ELECTROT(k1, 10) = Razdel Then
                                        ELECTROT(k1, 4) = CStr(CDbl(ELECTROT(k1, 4)) + CDbl(el1))
                                        FORMULA(k1, MarkaOP, el1, ELECTROT)
                                        Exit For
                                    End If
                                End If

                                If k1 = ELECTROTKol - 1 And (ELECTROT(k1, 1) <> Первоначальная_База.DataGridView2.Item(1, i).Value Or ELECTROT(k1, 10) <> Razdel) Then
                                    ' Slot 0 gets column 2, not column 1, so the shown text and
                                    ' the merge key come from different columns. Two rows can show
                                    ' the same slot 0 while having different keys.
                                    ELECTROT(ELECTROTKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                                    ELECTROT(ELECTROTKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                                    ELECTROT(ELECTROTKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                                    ELECTROT(ELECTROTKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                                    ELECTROT(ELECTROTKol, 4) = el1
                                    Try
                                        ELECTROT(ELECTROTKol, 5) = Format((CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000), "0.000")
                                    Catch ex As Exception

                                    End Try
                                    ELECTROT(ELECTROTKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                                    ELECTROT(ELECTROTKol, 8) = ""
                                    If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                        If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                            Dim Noi() As String = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                            ELECTROT(ELECTROTKol, 8) = Noi(0)
                                        End If
                                    End If
                                    If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                        ELECTROT(ELECTROTKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                                    Else
                                        ELECTROT(ELECTROTKol, 9) = ""
                                    End If
                                    ELECTROT(ELECTROTKol, 10) = Razdel
                                    ELECTROT(ELECTROTKol, 11) = MarkaOP
                                    ELECTROT(ELECTROTKol, 12) = el1
                                    ELECTROTKol = ELECTROTKol + 1
                                End If
                            Next
                        End If
                    ElseIf Первоначальная_База.DataGridView2.Item(6, i).Value = "Материалы" Then
                        ' Materials use the same layout; the merged quantity goes to slot 4 and
                        ' slot 12 keeps the first value.
                        If MATERKol = 0 Then
                            MATER(MATERKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                            MATER(MATERKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                            MATER(MATERKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                            MATER(MATERKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                            MATER(MATERKol, 4) = el1
                            Try
                                ' Column 4 is divided by 1000 before formatting. So 75 gives
                                ' "0.075", and -500 keeps its sign as "-0.500".
                                MATER(MATERKol, 5) = Format((CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000), "0.000")
                            Catch ex As Exception

                            End Try
                            MATER(MATERKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                            MATER(MATERKol, 8) = ""
                            If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                    Dim Noi() As String = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                    MATER(MATERKol, 8) = Noi(0)
                                End If
                            End If
                            If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                MATER(MATERKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                            Else
                                MATER(MATERKol, 9) = ""
                            End If
                            MATER(MATERKol, 10) = Razdel
                            MATER(MATERKol, 11) = MarkaOP
                            MATER(MATERKol, 12) = el1
                            MATERKol = MATERKol + 1
                        Else
                            For k1 As Integer = 0 To MATERKol - 1
                                If SORT2 = "0" Then
                                    If MATER(k1, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value Then
                                        ' The sum is a Double written back as text. Fractional
                                        ' quantities such as 0.1 and 0.2 are therefore added in
                                        ' binary floating point, and the stored text can carry
                                        ' rounding digits.
                                        MATER(k1, 4) = CStr(CDbl(MATER(k1, 4)) + CDbl(el1))
                                        FORMULA(k1, MarkaOP, el1, MATER)
                                        Exit For
                                    End If
                                Else
                                    ' With SORT2 not "0", a materials row is found only when both
                                    ' column 1 and the section agree. An equal column 1 in another
                                    ' section passes through to the append test.
                                    If MATER(k1, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value And MATER(k1, 10) = Razdel Then
                                        MATER(k1, 4) = CStr(CDbl(MATER(k1, 4)) + CDbl(el1))
                                        FORMULA(k1, MarkaOP, el1, MATER)
                                        Exit For
                                    End If
                                End If

                                If k1 = MATERKol - 1 And (MATER(k1, 1) <> Первоначальная_База.DataGridView2.Item(1, i).Value Or MATER(k1, 10) <> Razdel) Then
                                    MATER(MATERKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                                    MATER(MATERKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                                    MATER(MATERKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                                    MATER(MATERKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                                    MATER(MATERKol, 4) = el1
                                    Try
                                        MATER(MATERKol, 5) = Format((CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000), "0.000")
                                    Catch ex As Exception

                                    End Try
                                    MATER(MATERKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                                    MATER(MATERKol, 8) = ""
                                    If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                        If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                            Dim Noi() As String = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                            MATER(MATERKol, 8) = Noi(0)
                                        End If
                                    End If
                                    If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                        MATER(MATERKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                                    Else
                                        MATER(MATERKol, 9) = ""
                                    End If
                                    MATER(MATERKol, 10) = Razdel
                                    MATER(MATERKol, 11) = MarkaOP
                                    MATER(MATERKol, 12) = el1
                                    MATERKol = MATERKol + 1
                                End If
                            Next
                        End If
                    ElseIf Первоначальная_База.DataGridView2.Item(6, i).Value = "Стандартные изделия" Then
                        ' Standard parts follow the same first-entry and merge rules as the lists
                        ' above.
                        If STANDARTKol = 0 Then
                            STANDART(STANDARTKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                            STANDART(STANDARTKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                            STANDART(STANDARTKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                            STANDART(STANDARTKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                            STANDART(STANDARTKol, 4) = el1
                            Try
                                STANDART(STANDARTKol, 5) = Format((CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000), "0.000")
                            Catch ex As Exception

                            End Try
                            STANDART(STANDARTKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                            STANDART(STANDARTKol, 8) = ""
                            If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                    Dim Noi() As String = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                    STANDART(STANDARTKol, 8) = Noi(0)
                                End If
                            End If
                            If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                STANDART(STANDARTKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                            Else
                                STANDART(STANDARTKol, 9) = ""
                            End If
                            STANDART(STANDARTKol, 10) = Razdel
                            STANDART(STANDARTKol, 11) = MarkaOP
                            STANDART(STANDARTKol, 12) = el1
                            STANDARTKol = STANDARTKol + 1
                        Else
                            For k1 As Integer = 0 To STANDARTKol - 1
                                If SORT2 = "0" Then
                                    ' Only rows 0 to STANDARTKol - 1 are searched. Anything the
                                    ' caller left at or above the counter is ignored here and is
                                    ' later overwritten by an append.
                                    If STANDART(k1, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value Then
                                        STANDART(k1, 4) = CStr(CDbl(STANDART(k1, 4)) + CDbl(el1))
                                        FORMULA(k1, MarkaOP, el1, STANDART)
                                        Exit For
                                    End If
                                Else
                                    If STANDART(k1, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value And STANDART(k1, 10) = Razdel Then
                                        STANDART(k1, 4) = CStr(CDbl(STANDART(k1, 4)) + CDbl(el1))
                                        FORMULA(k1, MarkaOP, el1, STANDART)
                                        Exit For
                                    End If
                                End If

                                ' The test uses STANDARTKol as it stood when the loop began. The
                                ' counter changes only inside this If, and after that the loop has
                                ' no further pass.
                                If k1 = STANDARTKol - 1 And (STANDART(k1, 1) <> Первоначальная_База.DataGridView2.Item(1, i).Value Or STANDART(k1, 10) <> Razdel) Then
                                    STANDART(STANDARTKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                                    STANDART(STANDARTKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                                    STANDART(STANDARTKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                                    STANDART(STANDARTKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                                    STANDART(STANDARTKol, 4) = el1
                                    Try
                                        STANDART(STANDARTKol, 5) = Format((CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000), "0.000")
                                    Catch ex As Exception

                                    End Try
                                    STANDART(STANDARTKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                                    STANDART(STANDARTKol, 8) = ""
                                    If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                        If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                            Dim Noi() As String = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                            STANDART(STANDARTKol, 8) = Noi(0)
                                        End If
                                    End If
                                    If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                        STANDART(STANDARTKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                                    Else
                                        STANDART(STANDARTKol, 9) = ""
                                    End If
                                    STANDART(STANDARTKol, 10) = Razdel
                                    STANDART(STANDARTKol, 11) = MarkaOP
                                    STANDART(STANDARTKol, 12) = el1
                                    STANDARTKol = STANDARTKol + 1
                                End If
                            Next
                        End If
                    ElseIf Первоначальная_База.DataGridView2.Item(6, i).Value = "Инструмент" Then
                        ' Tools use the same layout. A tool whose column 6 text differs even
                        ' slightly lands in the others list instead.
                        If INSTRUMENTKol = 0 Then
                            ' Changing the slot layout means editing this branch's two copies and
                            ' those of every other table, because each table repeats the same
                            ' assignments.
                            INSTRUMENT(INSTRUMENTKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                            INSTRUMENT(INSTRUMENTKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                            INSTRUMENT(INSTRUMENTKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                            INSTRUMENT(INSTRUMENTKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                            INSTRUMENT(INSTRUMENTKol, 4) = el1
                            Try
                                INSTRUMENT(INSTRUMENTKol, 5) = Format((CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000), "0.000")
                            Catch ex As Exception

                            End Try
                            INSTRUMENT(INSTRUMENTKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                            INSTRUMENT(INSTRUMENTKol, 8) = ""
                            If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                    Dim Noi() As String = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                    INSTRUMENT(INSTRUMENTKol, 8) = Noi(0)
                                End If
                            End If
                            If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                INSTRUMENT(INSTRUMENTKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                            Else
                                INSTRUMENT(INSTRUMENTKol, 9) = ""
                            End If
                            INSTRUMENT(INSTRUMENTKol, 10) = Razdel
                            INSTRUMENT(INSTRUMENTKol, 11) = MarkaOP
                            INSTRUMENT(INSTRUMENTKol, 12) = el1
                            INSTRUMENTKol = INSTRUMENTKol + 1
                        Else
                            ' Example with SORT2 not "0": rows ("T", section "1") and ("T",
                            ' section "2") exist. An entry "T" in section "2" passes over the
                            ' first row, merges at k1 = 1 and stops.
                            For k1 As Integer = 0 To INSTRUMENTKol - 1
                                If SORT2 = "0" Then
                                    If INSTRUMENT(k1, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value Then
                                        ' Each merge reads slot 4, adds el1 and stores the result
                                        ' as text. So three entries of 1, 2 and 4 leave slot 4 as
                                        ' "7", while slot 12 stays 1.
                                        INSTRUMENT(k1, 4) = CStr(CDbl(INSTRUMENT(k1, 4)) + CDbl(el1))
                                        FORMULA(k1, MarkaOP, el1, INSTRUMENT)
                                        Exit For
                                    End If
                                Else
                                    If INSTRUMENT(k1, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value And INSTRUMENT(k1, 10) = Razdel Then
                                        INSTRUMENT(k1, 4) = CStr(CDbl(INSTRUMENT(k1, 4)) + CDbl(el1))
                                        FORMULA(k1, MarkaOP, el1, INSTRUMENT)
                                        Exit For
                                    End If
                                End If

                                If k1 = INSTRUMENTKol - 1 And (INSTRUMENT(k1, 1) <> Первоначальная_База.DataGridView2.Item(1, i).Value Or INSTRUMENT(k1, 10) <> Razdel) Then
                                    INSTRUMENT(INSTRUMENTKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                                    INSTRUMENT(INSTRUMENTKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                                    INSTRUMENT(INSTRUMENTKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                                    INSTRUMENT(INSTRUMENTKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                                    INSTRUMENT(INSTRUMENTKol, 4) = el1
                                    Try
                                        INSTRUMENT(INSTRUMENTKol, 5) = Format((CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000), "0.000")
                                    Catch ex As Exception

                                    End Try
                                    INSTRUMENT(INSTRUMENTKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                                    INSTRUMENT(INSTRUMENTKol, 8) = ""
                                    If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                        If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                            Dim Noi() As String = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                            INSTRUMENT(INSTRUMENTKol, 8) = Noi(0)
                                        End If
                                    End If
                                    If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                        INSTRUMENT(INSTRUMENTKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                                    Else
                                        INSTRUMENT(INSTRUMENTKol, 9) = ""
                                    End If
                                    INSTRUMENT(INSTRUMENTKol, 10) = Razdel
                                    INSTRUMENT(INSTRUMENTKol, 11) = MarkaOP
                                    INSTRUMENT(INSTRUMENTKol, 12) = el1
                                    INSTRUMENTKol = INSTRUMENTKol + 1
                                End If
                            Next
                        End If
                    ElseIf Первоначальная_База.DataGridView2.Item(6, i).Value = "Деревянные изделия" Then
                        ' Timber items use the same layout and merge rules as the lists above.
                        If DEREVOKol = 0 Then
                            DEREVO(DEREVOKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                            DEREVO(DEREVOKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                            DEREVO(DEREVOKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                            DEREVO(DEREVOKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                            DEREVO(DEREVOKol, 4) = el1
                            Try
                                DEREVO(DEREVOKol, 5) = Format((CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000), "0.000")
                            Catch ex As Exception

                            End Try
                            DEREVO(DEREVOKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                            DEREVO(DEREVOKol, 8) = ""
                            If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                    Dim Noi() As String = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                    DEREVO(DEREVOKol, 8) = Noi(0)
                                End If
                            End If
                            If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                DEREVO(DEREVOKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                            Else
                                DEREVO(DEREVOKol, 9) = ""
                            End If
                            DEREVO(DEREVOKol, 10) = Razdel
                            DEREVO(DEREVOKol, 11) = MarkaOP
                            DEREVO(DEREVOKol, 12) = el1
                            DEREVOKol = DEREVOKol + 1
                        Else
                            ' Razdel is compared with slot 10 as text. Whether "a" and "A" count
                            ' as one section depends on the project's Option Compare setting,
                            ' which is binary, and so case sensitive, by default.
                            For k1 As Integer = 0 To DEREVOKol - 1
                                If SORT2 = "0" Then
                                    If DEREVO(k1, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value Then
                                        DEREVO(k1, 4) = CStr(CDbl(DEREVO(k1, 4)) + CDbl(el1))
                                        FORMULA(k1, MarkaOP, el1, DEREVO)
                                        Exit For
                                    End If
                                Else
                                    ' Example with SORT2 "1": DEREVO holds ("W", section "1"). An
                                    ' entry "W" in section "1" with 5 merges here, and the same
                                    ' key in section "2" does not.
                                    If DEREVO(k1, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value And DEREVO(k1, 10) = Razdel Then
                                        DEREVO(k1, 4) = CStr(CDbl(DEREVO(k1, 4)) + CDbl(el1))
                                        FORMULA(k1, MarkaOP, el1, DEREVO)
                                        Exit For
                                    End If
                                End If

                                If k1 = DEREVOKol - 1 And (DEREVO(k1, 1) <> Первоначальная_База.DataGridView2.Item(1, i).Value Or DEREVO(k1, 10) <> Razdel) Then
                                    DEREVO(DEREVOKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                                    DEREVO(DEREVOKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                                    DEREVO(DEREVOKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                                    DEREVO(DEREVOKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                                    DEREVO(DEREVOKol, 4) = el1
                                    Try
                                        DEREVO(DEREVOKol, 5) = Format((CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000), "0.000")
                                    Catch ex As Exception

                                    End Try
                                    DEREVO(DEREVOKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                                    DEREVO(DEREVOKol, 8) = ""
                                    If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                        If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                            Dim Noi() As String = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                            DEREVO(DEREVOKol, 8) = Noi(0)
                                        End If
                                    End If
                                    If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                        DEREVO(DEREVOKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                                    Else
                                        DEREVO(DEREVOKol, 9) = ""
                                    End If
                                    DEREVO(DEREVOKol, 10) = Razdel
                                    DEREVO(DEREVOKol, 11) = MarkaOP
                                    DEREVO(DEREVOKol, 12) = el1
                                    DEREVOKol = DEREVOKol + 1
                                End If
                            Next
                        End If
                    ElseIf Первоначальная_База.DataGridView2.Item(6, i).Value = "Сборочный узел" Then
                        ' Assemblies are stored as single rows keyed by column 1 like every other
                        ' list. This method does not expand them into their parts.
                        If SBORUZELKol = 0 Then
                            SBORUZEL(SBORUZELKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                            SBORUZEL(SBORUZELKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                            SBORUZEL(SBORUZELKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                            SBORUZEL(SBORUZELKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                            SBORUZEL(SBORUZELKol, 4) = el1
                            Try
                                SBORUZEL(SBORUZELKol, 5) = Format((CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000), "0.000")
                            Catch ex As Exception

                            End Try
                            SBORUZEL(SBORUZELKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                            SBORUZEL(SBORUZELKol, 8) = ""
                            If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                    Dim Noi() As String = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                    SBORUZEL(SBORUZELKol, 8) = Noi(0)
                                End If
                            End If
                            If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                SBORUZEL(SBORUZELKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                            Else
                                SBORUZEL(SBORUZELKol, 9) = ""
                            End If
                            SBORUZEL(SBORUZELKol, 10) = Razdel
                            SBORUZEL(SBORUZELKol, 11) = MarkaOP
                            SBORUZEL(SBORUZELKol, 12) = el1
                            SBORUZELKol = SBORUZELKol + 1
                        Else
                            ' The assembly search is the same linear scan. An assembly key that
                            ' appears in two sections yields two rows only when SORT2 is not "0".
                            For k1 As Integer = 0 To SBORUZELKol - 1
                                If SORT2 = "0" Then
                                    If SBORUZEL(k1, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value Then
                                        ' el1 must convert to a Double. CDbl of "" or DBNull
                                        ' throws and the entry is lost, while CDbl of Nothing
                                        ' gives 0.
                                        SBORUZEL(k1, 4) = CStr(CDbl(SBORUZEL(k1, 4)) + CDbl(el1))
                                        FORMULA(k1, MarkaOP, el1, SBORUZEL)
                                        Exit For
                                    End If
                                Else
                                    If SBORUZEL(k1, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value And SBORUZEL(k1, 10) = Razdel Then
                                        SBORUZEL(k1, 4) = CStr(CDbl(SBORUZEL(k1, 4)) + CDbl(el1))
                                        FORMULA(k1, MarkaOP, el1, SBORUZEL)
                                        Exit For
                                    End If
                                End If

                                If k1 = SBORUZELKol - 1 And (SBORUZEL(k1, 1) <> Первоначальная_База.DataGridView2.Item(1, i).Value Or SBORUZEL(k1, 10) <> Razdel) Then
                                    SBORUZEL(SBORUZELKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                                    SBORUZEL(SBORUZELKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                                    SBORUZEL(SBORUZELKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                                    SBORUZEL(SBORUZELKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                                    SBORUZEL(SBORUZELKol, 4) = el1
                                    Try
                                        SBORUZEL(SBORUZELKol, 5) = Format((CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000), "0.000")
                                    Catch ex As Exception

                                    End Try
                                    SBORUZEL(SBORUZELKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                                    SBORUZEL(SBORUZELKol, 8) = ""
                                    If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                        If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                            Dim Noi() As String = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                            SBORUZEL(SBORUZELKol, 8) = Noi(0)
                                        End If
                                    End If
                                    If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                        SBORUZEL(SBORUZELKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                                    Else
                                        SBORUZEL(SBORUZELKol, 9) = ""
                                    End If
                                    SBORUZEL(SBORUZELKol, 10) = Razdel
                                    SBORUZEL(SBORUZELKol, 11) = MarkaOP
                                    SBORUZEL(SBORUZELKol, 12) = el1
                                    SBORUZELKol = SBORUZELKol + 1
                                End If

                            Next
                        End If
                    ElseIf Первоначальная_База.DataGridView2.Item(6, i).Value = "Металлопрокат" Then
                        ' Rolled metal uses the same layout. Slot 5 is column 4 divided by 1000,
                        ' the same as in every other list.
                        If MATPROKATKol = 0 Then
                            MATPROKAT(MATPROKATKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                            MATPROKAT(MATPROKATKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                            MATPROKAT(MATPROKATKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                            MATPROKAT(MATPROKATKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                            MATPROKAT(MATPROKATKol, 4) = el1
                            Try
                                MATPROKAT(MATPROKATKol, 5) = Format((CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000), "0.000")
                            Catch ex As Exception

                            End Try
                            MATPROKAT(MATPROKATKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                            MATPROKAT(MATPROKATKol, 8) = ""
                            If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                    Dim Noi() As String = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                    MATPROKAT(MATPROKATKol, 8) = Noi(0)
                                End If
                            End If
                            If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                MATPROKAT(MATPROKATKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                            Else
                                MATPROKAT(MATPROKATKol, 9) = ""
                            End If
                            MATPROKAT(MATPROKATKol, 10) = Razdel
                            MATPROKAT(MATPROKATKol, 11) = MarkaOP
                            MATPROKAT(MATPROKATKol, 12) = el1
                            MATPROKATKol = MATPROKATKol + 1
                        Else
                            ' Example with SORT2 "0": MATPROKATKol is 1, holding key "M" with slot
                            ' 4 "2". An entry "M" with 0.5 leaves slot 4 as "2.5" in a culture
                            ' with "." as the decimal separator, and the counter stays 1.
                            For k1 As Integer = 0 To MATPROKATKol - 1
                                If SORT2 = "0" Then
                                    If MATPROKAT(k1, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value Then
                                        ' A negative el1 lowers the total. An el1 of 0 leaves the
                                        ' number unchanged, but slot 4 is still rewritten as CStr
                                        ' text and FORMULA is still called.
                                        MATPROKAT(k1, 4) = CStr(CDbl(MATPROKAT(k1, 4)) + CDbl(el1))
                                        FORMULA(k1, MarkaOP, el1, MATPROKAT)
                                        Exit For
                                    End If
                                Else
                                    If MATPROKAT(k1, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value And MATPROKAT(k1, 10) = Razdel Then
                                        MATPROKAT(k1, 4) = CStr(CDbl(MATPROKAT(k1, 4)) + CDbl(el1))
                                        FORMULA(k1, MarkaOP, el1, MATPROKAT)
                                        Exit For
                                    End If
                                End If

                                If k1 = MATPROKATKol - 1 And (MATPROKAT(k1, 1) <> Первоначальная_База.DataGridView2.Item(1, i).Value Or MATPROKAT(k1, 10) <> Razdel) Then
                                    MATPROKAT(MATPROKATKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                                    MATPROKAT(MATPROKATKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                                    MATPROKAT(MATPROKATKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                                    MATPROKAT(MATPROKATKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                                    MATPROKAT(MATPROKATKol, 4) = el1
                                    Try
                                        MATPROKAT(MATPROKATKol, 5) = Format((CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000), "0.000")
                                    Catch ex As Exception

                                    End Try
                                    MATPROKAT(MATPROKATKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                                    MATPROKAT(MATPROKATKol, 8) = ""
                                    If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                        If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                            Dim Noi() As String = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                            MATPROKAT(MATPROKATKol, 8) = Noi(0)
                                        End If
                                    End If
                                    If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                        MATPROKAT(MATPROKATKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                                    Else
                                        MATPROKAT(MATPROKATKol, 9) = ""
                                    End If
                                    MATPROKAT(MATPROKATKol, 10) = Razdel
                                    MATPROKAT(MATPROKATKol, 11) = MarkaOP
                                    MATPROKAT(MATPROKATKol, 12) = el1
                                    MATPROKATKol = MATPROKATKol + 1
                                End If
                            Next
                        End If
                    Else
                        ' An exception in this branch is caught here, and the Exit For below still
                        ' stops the scan. The effect matches the outer Catch: rows already stored
                        ' stay, and the counter moves only for complete rows.
                        Try
                            ' Only column 6 text that differs from every name tested above reaches
                            ' this branch. A DBNull column 6 never does: the first category
                            ' comparison throws on DBNull, the outer Catch ends the method, and
                            ' the item is stored in no table.
                            If PROCHKATEGkol = 0 Then
                                ' The first unlisted item opens this table, whatever its category
                                ' text. Later items compare both their key and their text against
                                ' it.
                                PROCHKATEG(PROCHKATEGkol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                                PROCHKATEG(PROCHKATEGkol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                                PROCHKATEG(PROCHKATEGkol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                                PROCHKATEG(PROCHKATEGkol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                                PROCHKATEG(PROCHKATEGkol, 4) = el1
                                Try
                                    PROCHKATEG(PROCHKATEGkol, 5) = Format((CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000), "0.000")
                                Catch ex As Exception

                                End Try
                                PROCHKATEG(PROCHKATEGkol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                                PROCHKATEG(PROCHKATEGkol, 8) = ""
                                If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                    If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                        Dim Noi() As String = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                        PROCHKATEG(PROCHKATEGkol, 8) = Noi(0)
                                    End If
                                End If
                                If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                    PROCHKATEG(PROCHKATEGkol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                                Else
                                    PROCHKATEG(PROCHKATEGkol, 9) = ""
                                End If
                                PROCHKATEG(PROCHKATEGkol, 10) = Razdel
                                PROCHKATEG(PROCHKATEGkol, 11) = MarkaOP
                                PROCHKATEG(PROCHKATEGkol, 12) = el1
                                ' Only this list records column 6. It collects every category not
                                ' handled above, so slot 13 is needed both for the merge key and
                                ' to tell the rows apart later.
                                PROCHKATEG(PROCHKATEGkol, 13) = Первоначальная_База.DataGridView2.Item(6, i).Value
                                ' The counter is raised only after slot 13 is written, so every
                                ' counted row of this table carries its category text for the
                                ' merge test.
                                PROCHKATEGkol = PROCHKATEGkol + 1
                            Else
                                ' Example with SORT2 "0": key "K" under category "C1" with 1, then
                                ' "K" under "C2" with 2, gives two rows. A further "K" under "C1"
                                ' with 3 merges into the first row, whose slot 4 becomes "4".
                                For k1 As Integer = 0 To PROCHKATEGkol - 1
                                    ' pr is reset on every pass and becomes 1 only just before
                                    ' Exit For, so it is always 0 when the append test below runs.
                                    ' That test therefore amounts to having reached the last
                                    ' stored row without a merge.
                                    Dim pr As Integer = 0
                                    If SORT2 = "0" Then
                                        ' The merge key here also includes slot 13, the category
                                        ' text. The same column 1 value under two different
                                        ' unlisted categories therefore stays in two separate
                                        ' rows.
                                        If PROCHKATEG(k1, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value And PROCHKATEG(k1, 13) = Первоначальная_База.DataGridView2.Item(6, i).Value Then
                                            ' A match needs both slot 1 and slot 13 to agree.
                                            ' Razdel is not compared, so, as in the other tables,
                                            ' SORT2 "0" sums across sections, here within one
                                            ' category text.
                                            PROCHKATEG(k1, 4) = CStr(CDbl(PROCHKATEG(k1, 4)) + CDbl(el1))
                                            FORMULA(k1, MarkaOP, el1, PROCHKATEG)
                                            pr = 1
                                            Exit For
                                        End If
                                    Else
                                        ' Here column 1, section and category text must all be
                                        ' equal. A difference in any one of them leads to the
                                        ' append below.
                                        If PROCHKATEG(k1, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value And PROCHKATEG(k1, 10) = Razdel And PROCHKATEG(k1, 13) = Первоначальная_База.DataGridView2.Item(6, i).Value Then
                                            PROCHKATEG(k1, 4) = CStr(CDbl(PROCHKATEG(k1, 4)) + CDbl(el1))
                                            FORMULA(k1, MarkaOP, el1, PROCHKATEG)
                                            pr = 1
                                            Exit For
                                        End If
                                    End If

                                    ' Appends only after the loop has checked the last stored row
                                    ' without merging. This is the same rule as in the other
                                    ' lists, written with an explicit flag.
                                    If pr = 0 And k1 = PROCHKATEGkol - 1 Then
                                        PROCHKATEG(PROCHKATEGkol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                                        PROCHKATEG(PROCHKATEGkol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                                        PROCHKATEG(PROCHKATEGkol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                                        PROCHKATEG(PROCHKATEGkol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                                        PROCHKATEG(PROCHKATEGkol, 4) = el1
                                        Try
                                            PROCHKATEG(PROCHKATEGkol, 5) = Format((CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000), "0.000")
                                        Catch ex As Exception

                                        End Try
                                        PROCHKATEG(PROCHKATEGkol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                                        PROCHKATEG(PROCHKATEGkol, 8) = ""
                                        If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                            If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                                Dim Noi() As String = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                                PROCHKATEG(PROCHKATEGkol, 8) = Noi(0)
                                            End If
                                        End If
                                        If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                            PROCHKATEG(PROCHKATEGkol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                                        Else
                                            PROCHKATEG(PROCHKATEGkol, 9) = ""
                                        End If
                                        PROCHKATEG(PROCHKATEGkol, 10) = Razdel
                                        PROCHKATEG(PROCHKATEGkol, 11) = MarkaOP
                                        PROCHKATEG(PROCHKATEGkol, 12) = el1
                                        PROCHKATEG(PROCHKATEGkol, 13) = Первоначальная_База.DataGridView2.Item(6, i).Value
                                        ' Only PROCHKATEGkol moves. If the table is full, the
                                        ' first write at this index throws and the inner Catch
                                        ' swallows it, so the counter stays unchanged and the
                                        ' entry is dropped.
                                        PROCHKATEGkol = PROCHKATEGkol + 1
                                    End If
                                Next
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                    ' Only the first catalogue row that matches el is used. Later grid rows with
                    ' the same key are never looked at, even if their column 6 names another
                    ' category.
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
