' Copies one item from DataGridView2 of Первоначальная_База into one of ten caller-owned category
' tables, adding up quantities of repeated items. The grid is scanned for the first row whose
' columns 1 and 10 form the key el, and that row's column 6 text picks the table. An empty table
' takes the item at index 0. Otherwise a linear search over its filled rows either adds el1 to a
' matching row's quantity or appends a new row at the count. PSORT2 decides whether the section
' Razdel is part of the match. Arrays and counts are ByRef, so the tables grow across repeated
' calls.
Imports System.Data.SqlServerCe
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports DocumentFormat.OpenXml.Office.Word
Imports system.threading
Partial Public Class Form2
    Inherits Form

    ''' <summary>
    ''' Each table is a pair: a two-dimensional Object array and the count of its filled rows. That
    ''' count is also the index where the next new row goes. Rows 0 to count-1 are the live data,
    ''' and anything above them is ignored by the search. The caller must give every array at least
    ''' 11 columns, since slots 0 to 10 are indexed. It must also give enough rows for each distinct
    ''' key it will pass; an index past the bounds throws and is swallowed below, and the item is
    ''' not recorded. Razdel, el and el1 are only read here, even though they are passed ByRef.
    ''' </summary>
    Sub PZapolnenie1(ByRef Razdel As String, ByRef el As Object, ByRef el1 As Object, ByRef ZHB As Object, ByRef ZHBKol As Integer, ByRef ARM As Object, ByRef ARMKol As Integer, ByRef STAL As Object, ByRef STALKol As Integer, ByRef ELECTROT As Object, ByRef ELECTROTKol As Integer, ByRef MATER As Object, ByRef MATERKol As Integer, ByRef STANDART As Object, ByRef STANDARTKol As Integer, ByRef INSTRUMENT As Object, ByRef INSTRUMENTKol As Integer, ByRef DEREVO As Object, ByRef DEREVOKol As Integer, ByRef SBORUZEL As Object, ByRef SBORUZELKol As Integer, ByRef MATPROKAT As Object, ByRef MATPROKATKol As Integer)
        ' One handler covers the whole scan. Any failure ends the call with no message and nothing
        ' returned to signal it, for example a non-numeric quantity in a merge, an index beyond an
        ' array's bounds or a late-bound comparison that cannot be made. Slots written before the
        ' failure stay in the array. When the throw comes before the count is raised, the next
        ' append to that table writes over them.
        Try
            ' Rows are visited from the top, and the Exit For at the end of the match branch stops
            ' the scan at the first row whose key equals el. If no row matches, no table and no
            ' count changes. Each call costs one pass over the grid, plus one pass over the filled
            ' rows of the chosen table.
            For yi = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                ' The caller must build el the same way: grid column 1, one space, then grid
                ' column 10. For example, "X-1" and "2" give "X-1 2". Merging below compares both
                ' values, so two grid rows that differ only in column 10 keep two table rows.
                If Первоначальная_База.DataGridView2.Item(1, yi).Value + " " + Первоначальная_База.DataGridView2.Item(10, yi).Value = el Then
                    ' Column 6 holds the category text, compared with = against each fixed name in
                    ' turn. The names are all different, so a grid row enters at most one table. A
                    ' category that matches none of the ten blocks, such as one with an extra
                    ' space, records nothing, yet the scan still stops at the end of this branch.
                    If Первоначальная_База.DataGridView2.Item(6, yi).Value = "Железобетонные элементы" Then
                        ' An empty table has nothing to search, so the item goes straight to index
                        ' 0 and the count becomes 1. The search branch below needs at least one
                        ' filled row to compare against, which is why this case is handled
                        ' separately.
                        If ZHBKol = 0 Then
                            ' Row layout, shared by all tables: 0 is grid column 2, 1 is grid
                            ' column 1, 2 is grid column 10 (1 and 2 are the merge key), 3 is grid column 13,
                            ' 4 is the quantity, 5 is grid column 4 divided by 1000, 6 is grid
                            ' column 12, 8 is the first part of grid column 21, 9 is grid column
                            ' 20 and 10 is Razdel. Slot 7 is not written here, so it keeps
                            ' whatever the array held. Slots 0, 2, 3 and 6 take the cell value as
                            ' it is, so unlike slots 8 and 9 they can hold DBNull.
                            ZHB(ZHBKol, 0) = Первоначальная_База.DataGridView2.Item(2, yi).Value
                            ZHB(ZHBKol, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value
                            ZHB(ZHBKol, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value
                            ZHB(ZHBKol, 3) = Первоначальная_База.DataGridView2.Item(13, yi).Value
                            ' el1 is stored as passed, with no conversion, so slot 4 keeps its
                            ' original type until the first merge turns it into a string through
                            ' CStr. A non-numeric el1 is accepted here, but it makes the CDbl in a
                            ' later merge throw.
                            ZHB(ZHBKol, 4) = el1
                            Try
                                ' The grid value is converted with CDbl, which follows the current
                                ' culture, then divided by 1000 and formatted to three decimals. A
                                ' cell holding 2500 gives 2.500 and 7 gives 0.007, written with
                                ' the culture's decimal separator. An empty, DBNull or text cell
                                ' makes CDbl throw. The local Catch skips only this slot, so the
                                ' rest of the row is still written and slot 5 keeps the array's
                                ' earlier content.
                                ZHB(ZHBKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, yi).Value) / 1000, "0.000")
                            Catch ex As Exception
                            End Try
                            ZHB(ZHBKol, 6) = Первоначальная_База.DataGridView2.Item(12, yi).Value
                            ' Slot 8 is cleared first, so a DBNull or empty column 21 leaves an
                            ' empty string instead of whatever the array held at this index.
                            ZHB(ZHBKol, 8) = ""
                            ' The DBNull test comes first, so the string comparison on the next
                            ' line only ever sees a real cell value.
                            If Первоначальная_База.DataGridView2.Item(21, yi).Value IsNot DBNull.Value Then
                                If Первоначальная_База.DataGridView2.Item(21, yi).Value <> "" Then
                                    Dim posb() As String
                                    ' Splitting on the caret keeps only the text before the first
                                    ' caret: "A^B^C" gives "A", and a value with no caret is kept
                                    ' whole. Split always returns at least one element, so posb(0)
                                    ' exists.
                                    posb = Первоначальная_База.DataGridView2.Item(21, yi).Value.ToString.Split("^")
                                    ZHB(ZHBKol, 8) = posb(0)
                                End If
                            End If
                            ' A DBNull in column 20 is replaced by an empty string. Any other
                            ' value is stored as the cell holds it, without conversion.
                            If Первоначальная_База.DataGridView2.Item(20, yi).Value IsNot DBNull.Value Then
                                ZHB(ZHBKol, 9) = Первоначальная_База.DataGridView2.Item(20, yi).Value
                            Else
                                ZHB(ZHBKol, 9) = ""
                            End If
                            ' The section stored here is read by the append test below in both
                            ' merge modes, and by the match itself when PSORT2 is not "0". Every
                            ' row therefore carries it.
                            ZHB(ZHBKol, 10) = Razdel
                            ' The count rises only after every slot is written, so it equals the
                            ' number of complete rows. After this first item it is 1, and the next
                            ' new row goes to index 1.
                            ZHBKol += 1
                        Else
                            ' The search covers only rows 0 to ZHBKol-1. VB evaluates the For
                            ' bound once, on entry, so the ZHBKol += 1 inside the loop does not
                            ' extend it, and a row appended here is never compared in the same
                            ' call. Each pass either merges and leaves, or moves on to the next
                            ' row. An append can happen only at the final index.
                            For pi = 0 To ZHBKol - 1
                                ' PSORT2 = "0" merges by grid columns 1 and 10, across all sections.
                                ' Any other value merges only within the same Razdel. In the "0"
                                ' mode, a repeat from another section adds into a row whose slot
                                ' 10 still names the first section it came from.
                                If PSORT2 = "0" Then
                                    If ZHB(pi, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value And ZHB(pi, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value Then
                                        ' The quantity is added, not replaced. Both sides go
                                        ' through CDbl, which reads strings in the current
                                        ' culture, and the sum is stored back as text: slot 4
                                        ' holding "4" and el1 of 2.5 give "6.5". If the slot or
                                        ' el1 does not convert, the call throws and the outer
                                        ' Catch ends it with the table unchanged.
                                        ZHB(pi, 4) = CStr(CDbl(ZHB(pi, 4)) + CDbl(el1))
                                        ' Leaving at the first match means the append test below
                                        ' never runs for a key already present, so a merged item
                                        ' never also gets a row of its own.
                                        Exit For
                                    End If
                                Else
                                    ' In this mode the same grid key in a different section counts
                                    ' as a different row. An item with key X-1 2 in sections A and
                                    ' B ends up as two rows, each with its own quantity.
                                    If ZHB(pi, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value And ZHB(pi, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value And ZHB(pi, 10) = Razdel Then
                                        ZHB(pi, 4) = CStr(CDbl(ZHB(pi, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                End If
                                ' The append test runs only at the last filled index. Any earlier
                                ' match would already have left the loop, so reaching this point
                                ' with a differing last row means no row matched. In the "0" mode,
                                ' a last row with equal columns 1 and 10 has already merged and
                                ' exited, so a differing Razdel alone never appends; in the other
                                ' mode it does. Example: ZHBKol = 3 and no match, so pi reaches 2,
                                ' the new row is written at index 3 and ZHBKol becomes 4.
                                If pi = ZHBKol - 1 And (ZHB(pi, 1) <> Первоначальная_База.DataGridView2.Item(1, yi).Value Or ZHB(pi, 2) <> Первоначальная_База.DataGridView2.Item(10, yi).Value Or ZHB(pi, 10) <> Razdel) Then
                                    ' The append writes the same layout as the first-row branch
                                    ' above. Any change to a slot's source or format has to be
                                    ' made in both branches, and in the matching pair of branches
                                    ' in every other table.
                                    ZHB(ZHBKol, 0) = Первоначальная_База.DataGridView2.Item(2, yi).Value
                                    ZHB(ZHBKol, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value
                                    ZHB(ZHBKol, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value
                                    ZHB(ZHBKol, 3) = Первоначальная_База.DataGridView2.Item(13, yi).Value
                                    ZHB(ZHBKol, 4) = el1
                                    Try
                                        ZHB(ZHBKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, yi).Value) / 1000, "0.000")
                                    Catch ex As Exception
                                    End Try
                                    ZHB(ZHBKol, 6) = Первоначальная_База.DataGridView2.Item(12, yi).Value
                                    ZHB(ZHBKol, 8) = ""
                                    If Первоначальная_База.DataGridView2.Item(21, yi).Value IsNot DBNull.Value Then
                                        If Первоначальная_База.DataGridView2.Item(21, yi).Value <> "" Then
                                            Dim posb() As String
                                            posb = Первоначальная_База.DataGridView2.Item(21, yi).Value.ToString.Split("^")
                                            ZHB(ZHBKol, 8) = posb(0)
                                        End If
                                    End If
                                    If Первоначальная_База.DataGridView2.Item(20, yi).Value IsNot DBNull.Value Then
                                        ZHB(ZHBKol, 9) = Первоначальная_База.DataGridView2.Item(20, yi).Value
                                    Else
                                        ZHB(ZHBKol, 9) = ""
                                    End If
                                    ZHB(ZHBKol, 10) = Razdel
                                    ' After this increment the loop is already at its fixed upper
                                    ' bound, so it ends and the new row is not compared against
                                    ' itself.
                                    ZHBKol += 1
                                End If
                            Next
                        End If
                    End If
                    ' The "Линейная арматура" category goes to ARM with ARMKol. It follows the
                    ' same steps and slot layout as the ZHB block: a direct write when the table
                    ' is empty, otherwise a search that merges, or appends at the last index.
                    If Первоначальная_База.DataGridView2.Item(6, yi).Value = "Линейная арматура" Then
                        ' ARMKol = 0 means ARM holds no live rows, since rows at or above the
                        ' count are never read. The item is therefore written at index 0 without
                        ' searching.
                        If ARMKol = 0 Then
                            ARM(ARMKol, 0) = Первоначальная_База.DataGridView2.Item(2, yi).Value
                            ARM(ARMKol, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value
                            ARM(ARMKol, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value
                            ARM(ARMKol, 3) = Первоначальная_База.DataGridView2.Item(13, yi).Value
                            ARM(ARMKol, 4) = el1
                            Try
                                ARM(ARMKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, yi).Value) / 1000, "0.000")
                            Catch ex As Exception
                            End Try
                            ARM(ARMKol, 6) = Первоначальная_База.DataGridView2.Item(12, yi).Value
                            ARM(ARMKol, 8) = ""
                            If Первоначальная_База.DataGridView2.Item(21, yi).Value IsNot DBNull.Value Then
                                If Первоначальная_База.DataGridView2.Item(21, yi).Value <> "" Then
                                    Dim posb() As String
                                    posb = Первоначальная_База.DataGridView2.Item(21, yi).Value.ToString.Split("^")
                                    ARM(ARMKol, 8) = posb(0)
                                End If
                            End If
                            If Первоначальная_База.DataGridView2.Item(20, yi).Value IsNot DBNull.Value Then
                                ARM(ARMKol, 9) = Первоначальная_База.DataGridView2.Item(20, yi).Value
                            Else
                                ARM(ARMKol, 9) = ""
                            End If
                            ARM(ARMKol, 10) = Razdel
                            ARMKol += 1
                        Else
                            ' The bound is ARMKol - 1, fixed on entry. Each table is searched only
                            ' against its own rows, so quantities are never combined across
                            ' tables.
                            For pi = 0 To ARMKol - 1
                                If PSORT2 = "0" Then
                                    ' In the "0" mode only slots 1 and 2 decide a match. Items
                                    ' with equal grid columns 1 and 10 coming from several
                                    ' sections collapse into one ARM row.
                                    If ARM(pi, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value And ARM(pi, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value Then
                                        ARM(pi, 4) = CStr(CDbl(ARM(pi, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else
                                    If ARM(pi, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value And ARM(pi, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value And ARM(pi, 10) = Razdel Then
                                        ARM(pi, 4) = CStr(CDbl(ARM(pi, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                End If
                                ' Example in the section mode: ARMKol = 1 and row 0 holds X-1, 2
                                ' with section A. A call with the same key and Razdel B fails the
                                ' three-way match above, reaches this test at pi = 0 with slot 10
                                ' differing, and writes row 1.
                                If pi = ARMKol - 1 And (ARM(pi, 1) <> Первоначальная_База.DataGridView2.Item(1, yi).Value Or ARM(pi, 2) <> Первоначальная_База.DataGridView2.Item(10, yi).Value Or ARM(pi, 10) <> Razdel) Then
                                    ARM(ARMKol, 0) = Первоначальная_База.DataGridView2.Item(2, yi).Value
                                    ARM(ARMKol, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value
                                    ARM(ARMKol, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value
                                    ARM(ARMKol, 3) = Первоначальная_База.DataGridView2.Item(13, yi).Value
                                    ' A new row starts from el1 alone. Quantities already stored
                                    ' under other keys or sections are left where they are.
                                    ARM(ARMKol, 4) = el1
                                    Try
                                        ARM(ARMKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, yi).Value) / 1000, "0.000")
                                    Catch ex As Exception
                                    End Try
                                    ARM(ARMKol, 6) = Первоначальная_База.DataGridView2.Item(12, yi).Value
                                    ARM(ARMKol, 8) = ""
                                    If Первоначальная_База.DataGridView2.Item(21, yi).Value IsNot DBNull.Value Then
                                        If Первоначальная_База.DataGridView2.Item(21, yi).Value <> "" Then
                                            Dim posb() As String
                                            posb = Первоначальная_База.DataGridView2.Item(21, yi).Value.ToString.Split("^")
                                            ARM(ARMKol, 8) = posb(0)
                                        End If
                                    End If
                                    If Первоначальная_База.DataGridView2.Item(20, yi).Value IsNot DBNull.Value Then
                                        ARM(ARMKol, 9) = Первоначальная_База.DataGridView2.Item(20, yi).Value
                                    Else
                                        ARM(ARMKol, 9) = ""
                                    End If
                                    ARM(ARMKol, 10) = Razdel
                                    ' ARMKol is ByRef, so the caller sees the new count. The
                                    ' caller must pass that count back unchanged on the next call,
                                    ' or appends will land at the wrong index.
                                    ARMKol += 1
                                End If
                            Next
                        End If
                    End If
                    ' The "Металлические конструкции" category fills STAL with STALKol, using the
                    ' shared layout. The ten category tests are separate If blocks rather than an
                    ' ElseIf chain, and each reads column 6 again, but only one of them can
                    ' succeed for a given row.
                    If Первоначальная_База.DataGridView2.Item(6, yi).Value = "Металлические конструкции" Then
                        If STALKol = 0 Then
                            STAL(STALKol, 0) = Первоначальная_База.DataGridView2.Item(2, yi).Value
                            STAL(STALKol, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value
                            STAL(STALKol, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value
                            STAL(STALKol, 3) = Первоначальная_База.DataGridView2.Item(13, yi).Value
                            STAL(STALKol, 4) = el1
                            Try
                                ' Formatting to three decimals rounds the division result. A cell
                                ' holding 1500.6 gives 1.5006, which is stored as the text 1.501
                                ' and not as a number.
                                STAL(STALKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, yi).Value) / 1000, "0.000")
                            Catch ex As Exception
                            End Try
                            STAL(STALKol, 6) = Первоначальная_База.DataGridView2.Item(12, yi).Value
                            STAL(STALKol, 8) = ""
                            If Первоначальная_База.DataGridView2.Item(21, yi).Value IsNot DBNull.Value Then
                                If Первоначальная_База.DataGridView2.Item(21, yi).Value <> "" Then
                                    Dim posb() As String
                                    posb = Первоначальная_База.DataGridView2.Item(21, yi).Value.ToString.Split("^")
                                    STAL(STALKol, 8) = posb(0)
                                End If
                            End If
                            If Первоначальная_База.DataGridView2.Item(20, yi).Value IsNot DBNull.Value Then
                                STAL(STALKol, 9) = Первоначальная_База.DataGridView2.Item(20, yi).Value
                            Else
                                STAL(STALKol, 9) = ""
                            End If
                            STAL(STALKol, 10) = Razdel
                            STALKol += 1
                        Else
                            ' Rows already in STAL are compared in index order. There is no lookup
                            ' by key, so each call's work grows linearly with STALKol.
                            For pi = 0 To STALKol - 1
                                If PSORT2 = "0" Then
                                    If STAL(pi, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value And STAL(pi, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value Then
                                        ' Example: STAL row 0 holds quantity "10". A second call
                                        ' for the same key with el1 = 5 stores "15", and STALKol
                                        ' stays 1.
                                        STAL(pi, 4) = CStr(CDbl(STAL(pi, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else
                                    If STAL(pi, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value And STAL(pi, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value And STAL(pi, 10) = Razdel Then
                                        STAL(pi, 4) = CStr(CDbl(STAL(pi, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                End If
                                ' This test reads slot 10 even in the "0" mode, which is why every
                                ' row, including the first, is given Razdel when it is written.
                                If pi = STALKol - 1 And (STAL(pi, 1) <> Первоначальная_База.DataGridView2.Item(1, yi).Value Or STAL(pi, 2) <> Первоначальная_База.DataGridView2.Item(10, yi).Value Or STAL(pi, 10) <> Razdel) Then
                                    STAL(STALKol, 0) = Первоначальная_База.DataGridView2.Item(2, yi).Value
                                    STAL(STALKol, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value
                                    STAL(STALKol, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value
                                    STAL(STALKol, 3) = Первоначальная_База.DataGridView2.Item(13, yi).Value
                                    STAL(STALKol, 4) = el1
                                    Try
                                        STAL(STALKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, yi).Value) / 1000, "0.000")
                                    Catch ex As Exception
                                    End Try
                                    STAL(STALKol, 6) = Первоначальная_База.DataGridView2.Item(12, yi).Value
                                    STAL(STALKol, 8) = ""
                                    If Первоначальная_База.DataGridView2.Item(21, yi).Value IsNot DBNull.Value Then
                                        If Первоначальная_База.DataGridView2.Item(21, yi).Value <> "" Then
                                            Dim posb() As String
                                            posb = Первоначальная_База.DataGridView2.Item(21, yi).Value.ToString.Split("^")
                                            STAL(STALKol, 8) = posb(0)
                                        End If
                                    End If
                                    If Первоначальная_База.DataGridView2.Item(20, yi).Value IsNot DBNull.Value Then
                                        STAL(STALKol, 9) = Первоначальная_База.DataGridView2.Item(20, yi).Value
                                    Else
                                        STAL(STALKol, 9) = ""
                                    End If
                                    STAL(STALKol, 10) = Razdel
                                    ' Raising STALKol last keeps the count equal to the number of
                                    ' fully written rows. The only exception is a throw between
                                    ' the writes and this line, which the outer Catch absorbs.
                                    STALKol += 1
                                End If
                            Next
                        End If
                    End If
                    ' Two category texts, "Электротехнические изделия и прочее" and
                    ' "Кабельно-проводниковая продукция", both feed ELECTROT. No slot records the
                    ' category, so once stored, rows from the two texts cannot be told apart
                    ' within this table. The merge key is still only columns 1 and 10, plus Razdel
                    ' in the section mode.
                    If Первоначальная_База.DataGridView2.Item(6, yi).Value = "Электротехнические изделия и прочее" Or Первоначальная_База.DataGridView2.Item(6, yi).Value = "Кабельно-проводниковая продукция" Then
                        ' A single count serves both category texts, so the first item of either
                        ' kind goes to index 0.
                        If ELECTROTKol = 0 Then
                            ELECTROT(ELECTROTKol, 0) = Первоначальная_База.DataGridView2.Item(2, yi).Value
                            ELECTROT(ELECTROTKol, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value
                            ELECTROT(ELECTROTKol, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value
                            ELECTROT(ELECTROTKol, 3) = Первоначальная_База.DataGridView2.Item(13, yi).Value
                            ELECTROT(ELECTROTKol, 4) = el1
                            Try
                                ELECTROT(ELECTROTKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, yi).Value) / 1000, "0.000")
                            Catch ex As Exception
                            End Try
                            ELECTROT(ELECTROTKol, 6) = Первоначальная_База.DataGridView2.Item(12, yi).Value
                            ELECTROT(ELECTROTKol, 8) = ""
                            If Первоначальная_База.DataGridView2.Item(21, yi).Value IsNot DBNull.Value Then
                                If Первоначальная_База.DataGridView2.Item(21, yi).Value <> "" Then
                                    Dim posb() As String
                                    posb = Первоначальная_База.DataGridView2.Item(21, yi).Value.ToString.Split("^")
                                    ELECTROT(ELECTROTKol, 8) = posb(0)
                                End If
                            End If
                            If Первоначальная_База.DataGridView2.Item(20, yi).Value IsNot DBNull.Value Then
                                ELECTROT(ELECTROTKol, 9) = Первоначальная_База.DataGridView2.Item(20, yi).Value
                            Else
                                ELECTROT(ELECTROTKol, 9) = ""
                            End If
                            ELECTROT(ELECTROTKol, 10) = Razdel
                            ELECTROTKol += 1
                        Else
                            ' The search treats rows from both category texts alike. Only the
                            ' stored key slots and the section are compared.
                            For pi = 0 To ELECTROTKol - 1
                                If PSORT2 = "0" Then
                                    If ELECTROT(pi, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value And ELECTROT(pi, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value Then
                                        ELECTROT(pi, 4) = CStr(CDbl(ELECTROT(pi, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else
                                    If ELECTROT(pi, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value And ELECTROT(pi, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value And ELECTROT(pi, 10) = Razdel Then
                                        ' Example in the section mode: row 0 holds key X-1, 2 with
                                        ' section A. A call with the same key and Razdel B skips
                                        ' this merge, reaches the test below at pi = 0 and appends
                                        ' row 1.
                                        ELECTROT(pi, 4) = CStr(CDbl(ELECTROT(pi, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                End If
                                ' And and Or in VB evaluate both sides, so all three comparisons
                                ' run here even when the first one already differs. A slot holding
                                ' a value that cannot be compared with the cell throws, and the
                                ' outer Catch ends the call.
                                If pi = ELECTROTKol - 1 And (ELECTROT(pi, 1) <> Первоначальная_База.DataGridView2.Item(1, yi).Value Or ELECTROT(pi, 2) <> Первоначальная_База.DataGridView2.Item(10, yi).Value Or ELECTROT(pi, 10) <> Razdel) Then
                                    ELECTROT(ELECTROTKol, 0) = Первоначальная_База.DataGridView2.Item(2, yi).Value
                                    ELECTROT(ELECTROTKol, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value
                                    ELECTROT(ELECTROTKol, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value
                                    ELECTROT(ELECTROTKol, 3) = Первоначальная_База.DataGridView2.Item(13, yi).Value
                                    ELECTROT(ELECTROTKol, 4) = el1
                                    Try
                                        ELECTROT(ELECTROTKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, yi).Value) / 1000, "0.000")
                                    Catch ex As Exception
                                    End Try
                                    ELECTROT(ELECTROTKol, 6) = Первоначальная_База.DataGridView2.Item(12, yi).Value
                                    ELECTROT(ELECTROTKol, 8) = ""
                                    If Первоначальная_База.DataGridView2.Item(21, yi).Value IsNot DBNull.Value Then
                                        If Первоначальная_База.DataGridView2.Item(21, yi).Value <> "" Then
                                            Dim posb() As String
                                            posb = Первоначальная_База.DataGridView2.Item(21, yi).Value.ToString.Split("^")
                                            ELECTROT(ELECTROTKol, 8) = posb(0)
                                        End If
                                    End If
                                    If Первоначальная_База.DataGridView2.Item(20, yi).Value IsNot DBNull.Value Then
                                        ELECTROT(ELECTROTKol, 9) = Первоначальная_База.DataGridView2.Item(20, yi).Value
                                    Else
                                        ELECTROT(ELECTROTKol, 9) = ""
                                    End If
                                    ELECTROT(ELECTROTKol, 10) = Razdel
                                    ' ELECTROTKol counts the rows from both category texts
                                    ' together.
                                    ELECTROTKol += 1
                                End If
                            Next
                        End If
                    End If
                    ' "Материалы" items fill MATER with MATERKol, following the same steps and
                    ' layout.
                    If Первоначальная_База.DataGridView2.Item(6, yi).Value = "Материалы" Then
                        If MATERKol = 0 Then
                            MATER(MATERKol, 0) = Первоначальная_База.DataGridView2.Item(2, yi).Value
                            MATER(MATERKol, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value
                            MATER(MATERKol, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value
                            MATER(MATERKol, 3) = Первоначальная_База.DataGridView2.Item(13, yi).Value
                            MATER(MATERKol, 4) = el1
                            Try
                                ' Slot 5 is computed from column 4 in the same way for every
                                ' category. The division by 1000 does not depend on which table
                                ' receives the row.
                                MATER(MATERKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, yi).Value) / 1000, "0.000")
                            Catch ex As Exception
                            End Try
                            MATER(MATERKol, 6) = Первоначальная_База.DataGridView2.Item(12, yi).Value
                            MATER(MATERKol, 8) = ""
                            If Первоначальная_База.DataGridView2.Item(21, yi).Value IsNot DBNull.Value Then
                                If Первоначальная_База.DataGridView2.Item(21, yi).Value <> "" Then
                                    Dim posb() As String
                                    posb = Первоначальная_База.DataGridView2.Item(21, yi).Value.ToString.Split("^")
                                    MATER(MATERKol, 8) = posb(0)
                                End If
                            End If
                            If Первоначальная_База.DataGridView2.Item(20, yi).Value IsNot DBNull.Value Then
                                MATER(MATERKol, 9) = Первоначальная_База.DataGridView2.Item(20, yi).Value
                            Else
                                MATER(MATERKol, 9) = ""
                            End If
                            MATER(MATERKol, 10) = Razdel
                            MATERKol += 1
                        Else
                            ' An append happens only when no row matches. In the "0" mode that
                            ' leaves at most one row per key, and in the section mode at most one
                            ' per key and section pair, so the first match found is the only one.
                            For pi = 0 To MATERKol - 1
                                If PSORT2 = "0" Then
                                    If MATER(pi, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value And MATER(pi, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value Then
                                        ' Only slot 4 changes on a merge. Slots 0, 3, 5, 6, 8 and
                                        ' 9 keep the values written when the row was created.
                                        MATER(pi, 4) = CStr(CDbl(MATER(pi, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else
                                    If MATER(pi, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value And MATER(pi, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value And MATER(pi, 10) = Razdel Then
                                        MATER(pi, 4) = CStr(CDbl(MATER(pi, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                End If
                                ' Example in the "0" mode: MATERKol = 2 with keys X-1 2 and Y-3 1.
                                ' A call for Z-5 4 passes both rows, fails the key test at pi = 1,
                                ' writes row 2 and sets MATERKol to 3.
                                If pi = MATERKol - 1 And (MATER(pi, 1) <> Первоначальная_База.DataGridView2.Item(1, yi).Value Or MATER(pi, 2) <> Первоначальная_База.DataGridView2.Item(10, yi).Value Or MATER(pi, 10) <> Razdel) Then
                                    MATER(MATERKol, 0) = Первоначальная_База.DataGridView2.Item(2, yi).Value
                                    MATER(MATERKol, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value
                                    MATER(MATERKol, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value
                                    MATER(MATERKol, 3) = Первоначальная_База.DataGridView2.Item(13, yi).Value
                                    MATER(MATERKol, 4) = el1
                                    Try
                                        MATER(MATERKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, yi).Value) / 1000, "0.000")
                                    Catch ex As Exception
                                    End Try
                                    MATER(MATERKol, 6) = Первоначальная_База.DataGridView2.Item(12, yi).Value
                                    MATER(MATERKol, 8) = ""
                                    If Первоначальная_База.DataGridView2.Item(21, yi).Value IsNot DBNull.Value Then
                                        If Первоначальная_База.DataGridView2.Item(21, yi).Value <> "" Then
                                            Dim posb() As String
                                            posb = Первоначальная_База.DataGridView2.Item(21, yi).Value.ToString.Split("^")
                                            MATER(MATERKol, 8) = posb(0)
                                        End If
                                    End If
                                    If Первоначальная_База.DataGridView2.Item(20, yi).Value IsNot DBNull.Value Then
                                        MATER(MATERKol, 9) = Первоначальная_База.DataGridView2.Item(20, yi).Value
                                    Else
                                        MATER(MATERKol, 9) = ""
                                    End If
                                    MATER(MATERKol, 10) = Razdel
                                    MATERKol += 1
                                End If
                            Next
                        End If
                    End If
                    ' "Стандартные изделия" items go to STANDART with STANDARTKol.
                    If Первоначальная_База.DataGridView2.Item(6, yi).Value = "Стандартные изделия" Then
                        If STANDARTKol = 0 Then
                            STANDART(STANDARTKol, 0) = Первоначальная_База.DataGridView2.Item(2, yi).Value
                            STANDART(STANDARTKol, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value
                            STANDART(STANDARTKol, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value
                            STANDART(STANDARTKol, 3) = Первоначальная_База.DataGridView2.Item(13, yi).Value
                            ' The quantity comes only from el1. Nothing is read from the grid for
                            ' it, so the caller decides what one call contributes.
                            STANDART(STANDARTKol, 4) = el1
                            Try
                                STANDART(STANDARTKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, yi).Value) / 1000, "0.000")
                            Catch ex As Exception
                            End Try
                            STANDART(STANDARTKol, 6) = Первоначальная_База.DataGridView2.Item(12, yi).Value
                            STANDART(STANDARTKol, 8) = ""
                            If Первоначальная_База.DataGridView2.Item(21, yi).Value IsNot DBNull.Value Then
                                If Первоначальная_База.DataGridView2.Item(21, yi).Value <> "" Then
                                    Dim posb() As String
                                    posb = Первоначальная_База.DataGridView2.Item(21, yi).Value.ToString.Split("^")
                                    STANDART(STANDARTKol, 8) = posb(0)
                                End If
                            End If
                            If Первоначальная_База.DataGridView2.Item(20, yi).Value IsNot DBNull.Value Then
                                STANDART(STANDARTKol, 9) = Первоначальная_База.DataGridView2.Item(20, yi).Value
                            Else
                                STANDART(STANDARTKol, 9) = ""
                            End If
                            STANDART(STANDARTKol, 10) = Razdel
                            STANDARTKol += 1
                        Else
                            ' Rows are never removed or reordered here, so STANDART keeps the
                            ' order in which distinct keys first arrived.
                            For pi = 0 To STANDARTKol - 1
                                If PSORT2 = "0" Then
                                    If STANDART(pi, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value And STANDART(pi, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value Then
                                        STANDART(pi, 4) = CStr(CDbl(STANDART(pi, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else
                                    If STANDART(pi, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value And STANDART(pi, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value And STANDART(pi, 10) = Razdel Then
                                        STANDART(pi, 4) = CStr(CDbl(STANDART(pi, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                End If
                                ' An append needs room at index STANDARTKol. If the array has no
                                ' such row, the first write throws, the count is not raised, and
                                ' the outer Catch ends the call.
                                If pi = STANDARTKol - 1 And (STANDART(pi, 1) <> Первоначальная_База.DataGridView2.Item(1, yi).Value Or STANDART(pi, 2) <> Первоначальная_База.DataGridView2.Item(10, yi).Value Or STANDART(pi, 10) <> Razdel) Then
                                    STANDART(STANDARTKol, 0) = Первоначальная_База.DataGridView2.Item(2, yi).Value
                                    STANDART(STANDARTKol, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value
                                    STANDART(STANDARTKol, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value
                                    STANDART(STANDARTKol, 3) = Первоначальная_База.DataGridView2.Item(13, yi).Value
                                    STANDART(STANDARTKol, 4) = el1
                                    Try
                                        STANDART(STANDARTKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, yi).Value) / 1000, "0.000")
                                    Catch ex As Exception
                                    End Try
                                    STANDART(STANDARTKol, 6) = Первоначальная_База.DataGridView2.Item(12, yi).Value
                                    STANDART(STANDARTKol, 8) = ""
                                    If Первоначальная_База.DataGridView2.Item(21, yi).Value IsNot DBNull.Value Then
                                        If Первоначальная_База.DataGridView2.Item(21, yi).Value <> "" Then
                                            Dim posb() As String
                                            posb = Первоначальная_База.DataGridView2.Item(21, yi).Value.ToString.Split("^")
                                            STANDART(STANDARTKol, 8) = posb(0)
                                        End If
                                    End If
                                    If Первоначальная_База.DataGridView2.Item(20, yi).Value IsNot DBNull.Value Then
                                        STANDART(STANDARTKol, 9) = Первоначальная_База.DataGridView2.Item(20, yi).Value
                                    Else
                                        STANDART(STANDARTKol, 9) = ""
                                    End If
                                    STANDART(STANDARTKol, 10) = Razdel
                                    STANDARTKol += 1
                                End If
                            Next
                        End If
                    End If
                    ' "Инструмент" items go to INSTRUMENT with INSTRUMENTKol.
                    If Первоначальная_База.DataGridView2.Item(6, yi).Value = "Инструмент" Then
                        If INSTRUMENTKol = 0 Then
                            INSTRUMENT(INSTRUMENTKol, 0) = Первоначальная_База.DataGridView2.Item(2, yi).Value
                            INSTRUMENT(INSTRUMENTKol, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value
                            INSTRUMENT(INSTRUMENTKol, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value
                            INSTRUMENT(INSTRUMENTKol, 3) = Первоначальная_База.DataGridView2.Item(13, yi).Value
                            INSTRUMENT(INSTRUMENTKol, 4) = el1
                            Try
                                INSTRUMENT(INSTRUMENTKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, yi).Value) / 1000, "0.000")
                            Catch ex As Exception
                            End Try
                            INSTRUMENT(INSTRUMENTKol, 6) = Первоначальная_База.DataGridView2.Item(12, yi).Value
                            INSTRUMENT(INSTRUMENTKol, 8) = ""
                            If Первоначальная_База.DataGridView2.Item(21, yi).Value IsNot DBNull.Value Then
                                If Первоначальная_База.DataGridView2.Item(21, yi).Value <> "" Then
                                    Dim posb() As String
                                    posb = Первоначальная_База.DataGridView2.Item(21, yi).Value.ToString.Split("^")
                                    INSTRUMENT(INSTRUMENTKol, 8) = posb(0)
                                End If
                            End If
                            If Первоначальная_База.DataGridView2.Item(20, yi).Value IsNot DBNull.Value Then
                                INSTRUMENT(INSTRUMENTKol, 9) = Первоначальная_База.DataGridView2.Item(20, yi).Value
                            Else
                                INSTRUMENT(INSTRUMENTKol, 9) = ""
                            End If
                            INSTRUMENT(INSTRUMENTKol, 10) = Razdel
                            INSTRUMENTKol += 1
                        Else
                            ' PSORT2 is read on every pass, and nothing here changes it. If it
                            ' changes between calls, rows merged under the earlier mode stay as
                            ' they are, and only later calls use the new rule.
                            For pi = 0 To INSTRUMENTKol - 1
                                If PSORT2 = "0" Then
                                    If INSTRUMENT(pi, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value And INSTRUMENT(pi, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value Then
                                        INSTRUMENT(pi, 4) = CStr(CDbl(INSTRUMENT(pi, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else
                                    If INSTRUMENT(pi, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value And INSTRUMENT(pi, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value And INSTRUMENT(pi, 10) = Razdel Then
                                        INSTRUMENT(pi, 4) = CStr(CDbl(INSTRUMENT(pi, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                End If
                                ' Example in the section mode: INSTRUMENTKol = 2, with rows
                                ' holding key K 1 in sections A and B. A call for K 1 in section C
                                ' matches neither row, fails at pi = 1 on slot 10 and writes row
                                ' 2.
                                If pi = INSTRUMENTKol - 1 And (INSTRUMENT(pi, 1) <> Первоначальная_База.DataGridView2.Item(1, yi).Value Or INSTRUMENT(pi, 2) <> Первоначальная_База.DataGridView2.Item(10, yi).Value Or INSTRUMENT(pi, 10) <> Razdel) Then
                                    INSTRUMENT(INSTRUMENTKol, 0) = Первоначальная_База.DataGridView2.Item(2, yi).Value
                                    INSTRUMENT(INSTRUMENTKol, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value
                                    INSTRUMENT(INSTRUMENTKol, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value
                                    INSTRUMENT(INSTRUMENTKol, 3) = Первоначальная_База.DataGridView2.Item(13, yi).Value
                                    INSTRUMENT(INSTRUMENTKol, 4) = el1
                                    Try
                                        INSTRUMENT(INSTRUMENTKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, yi).Value) / 1000, "0.000")
                                    Catch ex As Exception
                                    End Try
                                    INSTRUMENT(INSTRUMENTKol, 6) = Первоначальная_База.DataGridView2.Item(12, yi).Value
                                    INSTRUMENT(INSTRUMENTKol, 8) = ""
                                    If Первоначальная_База.DataGridView2.Item(21, yi).Value IsNot DBNull.Value Then
                                        If Первоначальная_База.DataGridView2.Item(21, yi).Value <> "" Then
                                            Dim posb() As String
                                            posb = Первоначальная_База.DataGridView2.Item(21, yi).Value.ToString.Split("^")
                                            INSTRUMENT(INSTRUMENTKol, 8) = posb(0)
                                        End If
                                    End If
                                    If Первоначальная_База.DataGridView2.Item(20, yi).Value IsNot DBNull.Value Then
                                        INSTRUMENT(INSTRUMENTKol, 9) = Первоначальная_База.DataGridView2.Item(20, yi).Value
                                    Else
                                        INSTRUMENT(INSTRUMENTKol, 9) = ""
                                    End If
                                    INSTRUMENT(INSTRUMENTKol, 10) = Razdel
                                    ' The new count returns to the caller through the ByRef
                                    ' parameter.
                                    INSTRUMENTKol += 1
                                End If
                            Next
                        End If
                    End If
                    ' "Деревянные изделия" items go to DEREVO with DEREVOKol.
                    If Первоначальная_База.DataGridView2.Item(6, yi).Value = "Деревянные изделия" Then
                        If DEREVOKol = 0 Then
                            DEREVO(DEREVOKol, 0) = Первоначальная_База.DataGridView2.Item(2, yi).Value
                            DEREVO(DEREVOKol, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value
                            DEREVO(DEREVOKol, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value
                            DEREVO(DEREVOKol, 3) = Первоначальная_База.DataGridView2.Item(13, yi).Value
                            DEREVO(DEREVOKol, 4) = el1
                            Try
                                DEREVO(DEREVOKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, yi).Value) / 1000, "0.000")
                            Catch ex As Exception
                            End Try
                            DEREVO(DEREVOKol, 6) = Первоначальная_База.DataGridView2.Item(12, yi).Value
                            DEREVO(DEREVOKol, 8) = ""
                            If Первоначальная_База.DataGridView2.Item(21, yi).Value IsNot DBNull.Value Then
                                If Первоначальная_База.DataGridView2.Item(21, yi).Value <> "" Then
                                    Dim posb() As String
                                    posb = Первоначальная_База.DataGridView2.Item(21, yi).Value.ToString.Split("^")
                                    DEREVO(DEREVOKol, 8) = posb(0)
                                End If
                            End If
                            If Первоначальная_База.DataGridView2.Item(20, yi).Value IsNot DBNull.Value Then
                                DEREVO(DEREVOKol, 9) = Первоначальная_База.DataGridView2.Item(20, yi).Value
                            Else
                                DEREVO(DEREVOKol, 9) = ""
                            End If
                            DEREVO(DEREVOKol, 10) = Razdel
                            DEREVOKol += 1
                        Else
                            ' The Exit For inside this search leaves only the inner loop. Control
                            ' then passes through the remaining category tests, which all fail for
                            ' this row, and reaches the Exit For that ends the grid scan.
                            For pi = 0 To DEREVOKol - 1
                                If PSORT2 = "0" Then
                                    If DEREVO(pi, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value And DEREVO(pi, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value Then
                                        DEREVO(pi, 4) = CStr(CDbl(DEREVO(pi, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else
                                    If DEREVO(pi, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value And DEREVO(pi, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value And DEREVO(pi, 10) = Razdel Then
                                        DEREVO(pi, 4) = CStr(CDbl(DEREVO(pi, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                End If
                                ' Appends to DEREVO happen only at the last index. A table with a
                                ' count of zero never gets here, because that case took the direct
                                ' branch.
                                If pi = DEREVOKol - 1 And (DEREVO(pi, 1) <> Первоначальная_База.DataGridView2.Item(1, yi).Value Or DEREVO(pi, 2) <> Первоначальная_База.DataGridView2.Item(10, yi).Value Or DEREVO(pi, 10) <> Razdel) Then
                                    DEREVO(DEREVOKol, 0) = Первоначальная_База.DataGridView2.Item(2, yi).Value
                                    DEREVO(DEREVOKol, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value
                                    DEREVO(DEREVOKol, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value
                                    DEREVO(DEREVOKol, 3) = Первоначальная_База.DataGridView2.Item(13, yi).Value
                                    DEREVO(DEREVOKol, 4) = el1
                                    Try
                                        DEREVO(DEREVOKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, yi).Value) / 1000, "0.000")
                                    Catch ex As Exception
                                    End Try
                                    DEREVO(DEREVOKol, 6) = Первоначальная_База.DataGridView2.Item(12, yi).Value
                                    DEREVO(DEREVOKol, 8) = ""
                                    If Первоначальная_База.DataGridView2.Item(21, yi).Value IsNot DBNull.Value Then
                                        If Первоначальная_База.DataGridView2.Item(21, yi).Value <> "" Then
                                            Dim posb() As String
                                            posb = Первоначальная_База.DataGridView2.Item(21, yi).Value.ToString.Split("^")
                                            DEREVO(DEREVOKol, 8) = posb(0)
                                        End If
                                    End If
                                    If Первоначальная_База.DataGridView2.Item(20, yi).Value IsNot DBNull.Value Then
                                        DEREVO(DEREVOKol, 9) = Первоначальная_База.DataGridView2.Item(20, yi).Value
                                    Else
                                        DEREVO(DEREVOKol, 9) = ""
                                    End If
                                    DEREVO(DEREVOKol, 10) = Razdel
                                    DEREVOKol += 1
                                End If
                            Next
                        End If
                    End If
                    ' "Сборочный узел" items go to SBORUZEL with SBORUZELKol.
                    If Первоначальная_База.DataGridView2.Item(6, yi).Value = "Сборочный узел" Then
                        If SBORUZELKol = 0 Then
                            SBORUZEL(SBORUZELKol, 0) = Первоначальная_База.DataGridView2.Item(2, yi).Value
                            SBORUZEL(SBORUZELKol, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value
                            SBORUZEL(SBORUZELKol, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value
                            SBORUZEL(SBORUZELKol, 3) = Первоначальная_База.DataGridView2.Item(13, yi).Value
                            SBORUZEL(SBORUZELKol, 4) = el1
                            Try
                                SBORUZEL(SBORUZELKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, yi).Value) / 1000, "0.000")
                            Catch ex As Exception
                            End Try
                            SBORUZEL(SBORUZELKol, 6) = Первоначальная_База.DataGridView2.Item(12, yi).Value
                            SBORUZEL(SBORUZELKol, 8) = ""
                            If Первоначальная_База.DataGridView2.Item(21, yi).Value IsNot DBNull.Value Then
                                If Первоначальная_База.DataGridView2.Item(21, yi).Value <> "" Then
                                    Dim posb() As String
                                    posb = Первоначальная_База.DataGridView2.Item(21, yi).Value.ToString.Split("^")
                                    SBORUZEL(SBORUZELKol, 8) = posb(0)
                                End If
                            End If
                            If Первоначальная_База.DataGridView2.Item(20, yi).Value IsNot DBNull.Value Then
                                SBORUZEL(SBORUZELKol, 9) = Первоначальная_База.DataGridView2.Item(20, yi).Value
                            Else
                                SBORUZEL(SBORUZELKol, 9) = ""
                            End If
                            SBORUZEL(SBORUZELKol, 10) = Razdel
                            SBORUZELKol += 1
                        Else
                            ' The SBORUZEL search runs over rows 0 to SBORUZELKol - 1, as fixed on
                            ' entry.
                            For pi = 0 To SBORUZELKol - 1
                                If PSORT2 = "0" Then
                                    If SBORUZEL(pi, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value And SBORUZEL(pi, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value Then
                                        SBORUZEL(pi, 4) = CStr(CDbl(SBORUZEL(pi, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else
                                    If SBORUZEL(pi, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value And SBORUZEL(pi, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value And SBORUZEL(pi, 10) = Razdel Then
                                        SBORUZEL(pi, 4) = CStr(CDbl(SBORUZEL(pi, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                End If
                                ' A new SBORUZEL row is written only when the last index is
                                ' reached without a match, using the same slot layout as the
                                ' direct branch.
                                If pi = SBORUZELKol - 1 And (SBORUZEL(pi, 1) <> Первоначальная_База.DataGridView2.Item(1, yi).Value Or SBORUZEL(pi, 2) <> Первоначальная_База.DataGridView2.Item(10, yi).Value Or SBORUZEL(pi, 10) <> Razdel) Then
                                    SBORUZEL(SBORUZELKol, 0) = Первоначальная_База.DataGridView2.Item(2, yi).Value
                                    SBORUZEL(SBORUZELKol, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value
                                    SBORUZEL(SBORUZELKol, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value
                                    SBORUZEL(SBORUZELKol, 3) = Первоначальная_База.DataGridView2.Item(13, yi).Value
                                    SBORUZEL(SBORUZELKol, 4) = el1
                                    Try
                                        SBORUZEL(SBORUZELKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, yi).Value) / 1000, "0.000")
                                    Catch ex As Exception
                                    End Try
                                    SBORUZEL(SBORUZELKol, 6) = Первоначальная_База.DataGridView2.Item(12, yi).Value
                                    SBORUZEL(SBORUZELKol, 8) = ""
                                    If Первоначальная_База.DataGridView2.Item(21, yi).Value IsNot DBNull.Value Then
                                        If Первоначальная_База.DataGridView2.Item(21, yi).Value <> "" Then
                                            Dim posb() As String
                                            posb = Первоначальная_База.DataGridView2.Item(21, yi).Value.ToString.Split("^")
                                            SBORUZEL(SBORUZELKol, 8) = posb(0)
                                        End If
                                    End If
                                    If Первоначальная_База.DataGridView2.Item(20, yi).Value IsNot DBNull.Value Then
                                        SBORUZEL(SBORUZELKol, 9) = Первоначальная_База.DataGridView2.Item(20, yi).Value
                                    Else
                                        SBORUZEL(SBORUZELKol, 9) = ""
                                    End If
                                    SBORUZEL(SBORUZELKol, 10) = Razdel
                                    SBORUZELKol += 1
                                End If
                            Next
                        End If
                    End If
                    ' "Металлопрокат" items go to MATPROKAT with MATPROKATKol. This is the last
                    ' category test.
                    If Первоначальная_База.DataGridView2.Item(6, yi).Value = "Металлопрокат" Then
                        If MATPROKATKol = 0 Then
                            MATPROKAT(MATPROKATKol, 0) = Первоначальная_База.DataGridView2.Item(2, yi).Value
                            MATPROKAT(MATPROKATKol, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value
                            MATPROKAT(MATPROKATKol, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value
                            MATPROKAT(MATPROKATKol, 3) = Первоначальная_База.DataGridView2.Item(13, yi).Value
                            MATPROKAT(MATPROKATKol, 4) = el1
                            Try
                                MATPROKAT(MATPROKATKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, yi).Value) / 1000, "0.000")
                            Catch ex As Exception
                            End Try
                            MATPROKAT(MATPROKATKol, 6) = Первоначальная_База.DataGridView2.Item(12, yi).Value
                            MATPROKAT(MATPROKATKol, 8) = ""
                            If Первоначальная_База.DataGridView2.Item(21, yi).Value IsNot DBNull.Value Then
                                If Первоначальная_База.DataGridView2.Item(21, yi).Value <> "" Then
                                    Dim posb() As String
                                    posb = Первоначальная_База.DataGridView2.Item(21, yi).Value.ToString.Split("^")
                                    MATPROKAT(MATPROKATKol, 8) = posb(0)
                                End If
                            End If
                            If Первоначальная_База.DataGridView2.Item(20, yi).Value IsNot DBNull.Value Then
                                MATPROKAT(MATPROKATKol, 9) = Первоначальная_База.DataGridView2.Item(20, yi).Value
                            Else
                                MATPROKAT(MATPROKATKol, 9) = ""
                            End If
                            MATPROKAT(MATPROKATKol, 10) = Razdel
                            MATPROKATKol += 1
                        Else
                            ' The MATPROKAT search follows the same rule: the first match merges
                            ' and leaves, and only a full pass without a match reaches the append.
                            For pi = 0 To MATPROKATKol - 1
                                If PSORT2 = "0" Then
                                    If MATPROKAT(pi, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value And MATPROKAT(pi, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value Then
                                        MATPROKAT(pi, 4) = CStr(CDbl(MATPROKAT(pi, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else
                                    If MATPROKAT(pi, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value And MATPROKAT(pi, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value And MATPROKAT(pi, 10) = Razdel Then
                                        MATPROKAT(pi, 4) = CStr(CDbl(MATPROKAT(pi, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                End If
                                ' Example: MATPROKATKol = 1 with row 0 holding a different key. At
                                ' pi = 0 the key test fails, the new row goes to index 1, and the
                                ' count becomes 2.
                                If pi = MATPROKATKol - 1 And (MATPROKAT(pi, 1) <> Первоначальная_База.DataGridView2.Item(1, yi).Value Or MATPROKAT(pi, 2) <> Первоначальная_База.DataGridView2.Item(10, yi).Value Or MATPROKAT(pi, 10) <> Razdel) Then
                                    MATPROKAT(MATPROKATKol, 0) = Первоначальная_База.DataGridView2.Item(2, yi).Value
                                    MATPROKAT(MATPROKATKol, 1) = Первоначальная_База.DataGridView2.Item(1, yi).Value
                                    MATPROKAT(MATPROKATKol, 2) = Первоначальная_База.DataGridView2.Item(10, yi).Value
                                    MATPROKAT(MATPROKATKol, 3) = Первоначальная_База.DataGridView2.Item(13, yi).Value
                                    MATPROKAT(MATPROKATKol, 4) = el1
                                    Try
                                        MATPROKAT(MATPROKATKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, yi).Value) / 1000, "0.000")
                                    Catch ex As Exception
                                    End Try
                                    MATPROKAT(MATPROKATKol, 6) = Первоначальная_База.DataGridView2.Item(12, yi).Value
                                    MATPROKAT(MATPROKATKol, 8) = ""
                                    If Первоначальная_База.DataGridView2.Item(21, yi).Value IsNot DBNull.Value Then
                                        If Первоначальная_База.DataGridView2.Item(21, yi).Value <> "" Then
                                            Dim posb() As String
                                            posb = Первоначальная_База.DataGridView2.Item(21, yi).Value.ToString.Split("^")
                                            MATPROKAT(MATPROKATKol, 8) = posb(0)
                                        End If
                                    End If
                                    If Первоначальная_База.DataGridView2.Item(20, yi).Value IsNot DBNull.Value Then
                                        MATPROKAT(MATPROKATKol, 9) = Первоначальная_База.DataGridView2.Item(20, yi).Value
                                    Else
                                        MATPROKAT(MATPROKATKol, 9) = ""
                                    End If
                                    MATPROKAT(MATPROKATKol, 10) = Razdel
                                    ' After this increment the caller's MATPROKATKol points to the
                                    ' next free row.
                                    MATPROKATKol += 1
                                End If
                            Next
                        End If
                    End If
                    ' The scan ends at the first grid row whose key equals el, whether or not its
                    ' category matched a table. A later grid row with the same columns 1 and 10 is
                    ' never read, so el1 is counted once per call. Repeated calls with the same el
                    ' are what add quantities up.
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
End Class
