' Looks up one element in grid DataGridView2 of Первоначальная_База and files it, with a quantity,
' into one of ten two-dimensional tables chosen by the text of grid column 6. A grid row matches
' when column 1, a space and column 10 together equal el. Only the first match is used, because
' the scan stops after handling it. Each table comes with a ByRef counter of filled rows: a new
' item is written at that index and the counter grows, while an item already present only has its
' quantity raised by el1. Repeated calls with the same arrays and counters thus build one merged
' list per category.
Imports System.Management
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The tables are late-bound Object parameters indexed as (row, slot), so each must be a
    ''' two-dimensional array with room for every new row and at least ten slots; PROCHKATEG also
    ''' needs slot 13. Slot 7 and slots 10 to 12 are not written here. Each counter must equal the
    ''' number of rows already filled, 0 for an empty table, and is used as the index of the next
    ''' free row. el is the lookup key and el1 the quantity to add.
    ''' </summary>
    Sub Zapolnenie(ByRef el As Object, ByRef el1 As Object, ByRef ZHB As Object, ByRef ZHBKol As Integer, ByRef ARM As Object, ByRef ARMKol As Integer, ByRef STAL As Object, ByRef STALKol As Integer, ByRef ELECTROT As Object, ByRef ELECTROTKol As Integer, ByRef MATER As Object, ByRef MATERKol As Integer, ByRef STANDART As Object, ByRef STANDARTKol As Integer, ByRef INSTRUMENT As Object, ByRef INSTRUMENTKol As Integer, ByRef DEREVO As Object, ByRef DEREVOKol As Integer, ByRef SBORUZEL As Object, ByRef SBORUZELKol As Integer, ByRef MATPROKAT As Object, ByRef MATPROKATKol As Integer, ByRef PROCHKATEG As Object, ByRef PROCHKATEGkol As Integer)
        ' The outer Try has an empty Catch, so the call ends quietly on any failure below.
        ' Examples are a cell value that cannot be concatenated or compared, an el1 that CDbl
        ' rejects during a merge, or a write past the last row of a table. Writes made before the
        ' failure stay in the tables.
        Try
            ' Rows are visited from 0 to Rows.Count - 1 in grid order. With an empty grid the loop
            ' does not run, and every table and counter is left as passed in.
            For i = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                ' For string cells the key is column 1, one space, then column 10. A row holding
                ' "Bolt" and "M12" matches el = "Bolt M12" but not "Bolt  M12" with two spaces,
                ' since the whole key is compared for equality with no trimming.
                If Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(10, i).Value = el Then
                    ' Column 6 picks the target table by exact text. The named categories are
                    ' tested in this order, and anything else falls through to PROCHKATEG. This
                    ' first branch takes "Металлопрокат" rows into MATPROKAT.
                    If Первоначальная_База.DataGridView2.Item(6, i).Value = "Металлопрокат" Then
                        ' A zero counter means the table has no rows yet, so there is nothing to
                        ' merge with and the item goes straight into row 0 without a search.
                        If MATPROKATKol = 0 Then
                            ' Slot 0 gets column 2 and slot 1 the name from column 1. Slot 1
                            ' together with slot 2 forms the key that later merges compare against
                            ' the grid.
                            MATPROKAT(MATPROKATKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                            ' Column 1 is also the first part of el, so on this path slot 1 holds
                            ' the name the key matched on.
                            MATPROKAT(MATPROKATKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                            ' Slot 2 keeps column 10, the second half of the lookup key.
                            MATPROKAT(MATPROKATKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                            ' Slot 3 copies column 13 without a DBNull check, unlike slots 8 and 9
                            ' below.
                            MATPROKAT(MATPROKATKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                            ' el1 is stored exactly as passed, with no conversion, and becomes the
                            ' running quantity. It must be numeric for later merges of this item,
                            ' which parse the stored value with CDbl.
                            MATPROKAT(MATPROKATKol, 4) = el1
                            ' Column 4 is divided by 1000 and formatted with three decimals, so
                            ' 2500 becomes 2.500 with the current culture's decimal separator. The
                            ' Try lets an empty or non-numeric column 4 through: CDbl throws, slot
                            ' 5 is not written, and filling goes on with slot 6.
                            Try
                                MATPROKAT(MATPROKATKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000, "0.000")
                            Catch sxd As Exception

                            End Try
                            ' Slot 6 copies column 12 with no check, so it holds DBNull when that
                            ' cell does.
                            MATPROKAT(MATPROKATKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                            ' Slot 8 is cleared to an empty string first, so a DBNull or empty
                            ' column 21 still leaves a string there instead of an older value.
                            MATPROKAT(MATPROKATKol, 8) = ""
                            ' DBNull is ruled out before the comparison with an empty string,
                            ' which is why the two tests are nested rather than joined in one
                            ' condition.
                            If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                    Dim umper As String()
                                    ' Only the text before the first "^" is kept: "A^B^C" gives
                                    ' "A", a value without "^" is kept whole, and a value starting
                                    ' with "^" gives an empty string.
                                    umper = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                    MATPROKAT(MATPROKATKol, 8) = umper(0)
                                End If
                            End If
                            ' Column 20 is copied as is, except that DBNull becomes an empty
                            ' string, so slot 9 never ends up as DBNull.
                            If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                MATPROKAT(MATPROKATKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                            Else
                                MATPROKAT(MATPROKATKol, 9) = ""
                            End If
                            ' The counter grows only after every slot is set. If a step above
                            ' throws, the partly written row is not counted, and the next new item
                            ' for this table is written over it.
                            MATPROKATKol += 1
                        Else
                            ' Each filled row is checked against the grid row's name and column
                            ' 10. The end value MATPROKATKol - 1 is evaluated once at loop entry,
                            ' so a row appended inside the loop does not extend it.
                            For h = 0 To MATPROKATKol - 1
                                ' The name and column 10 are compared, as in el. Two catalogue
                                ' items that share a name but differ in column 10 keep two rows.
                                If MATPROKAT(h, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value And MATPROKAT(h, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value Then
                                    ' On a match the stored quantity and el1 are both parsed with
                                    ' CDbl, added, and stored back as text: a stored "4" and an
                                    ' el1 of 6 give "10".
                                    MATPROKAT(h, 4) = CStr(CDbl(MATPROKAT(h, 4)) + CDbl(el1))
                                    ' Leaving here also skips the ElseIf test, so a matched item
                                    ' is never appended as well.
                                    Exit For
                                ElseIf h = MATPROKATKol - 1 And (MATPROKAT(h, 1) <> Первоначальная_База.DataGridView2.Item(1, i).Value Or MATPROKAT(h, 2) <> Первоначальная_База.DataGridView2.Item(10, i).Value) Then
                                    ' Reaching the last index without leaving the loop means no
                                    ' earlier row matched, and the ElseIf repeats the key test,
                                    ' negated, for that last row. The item is then appended at the
                                    ' counter's index with the same slot layout as the row 0 path.
                                    ' Example: MATPROKATKol = 2 and neither row 0 nor row 1
                                    ' matches, so at h = 1 the item goes into row 2 and the
                                    ' counter becomes 3.
                                    MATPROKAT(MATPROKATKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                                    MATPROKAT(MATPROKATKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                                    MATPROKAT(MATPROKATKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                                    MATPROKAT(MATPROKATKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                                    MATPROKAT(MATPROKATKol, 4) = el1
                                    Try
                                        ' The same conversion of column 4 as for row 0. When it
                                        ' fails, slot 5 of the new row keeps whatever the array
                                        ' already held there.
                                        MATPROKAT(MATPROKATKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000, "0.000")
                                    Catch sxd As Exception

                                    End Try
                                    MATPROKAT(MATPROKATKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                                    MATPROKAT(MATPROKATKol, 8) = ""
                                    If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                        If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                            Dim umper As String()
                                            umper = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                            MATPROKAT(MATPROKATKol, 8) = umper(0)
                                        End If
                                    End If
                                    If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                        MATPROKAT(MATPROKATKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                                    Else
                                        MATPROKAT(MATPROKATKol, 9) = ""
                                    End If
                                    ' Since h is already the loop's last value, the loop ends
                                    ' after this pass. The new counter value first matters for the
                                    ' next item filed into this table.
                                    MATPROKATKol += 1
                                End If
                            Next
                        End If
                    ElseIf Первоначальная_База.DataGridView2.Item(6, i).Value = "Железобетонные элементы" Then
                        ' "Железобетонные элементы" rows go to ZHB using the same slot layout as
                        ' MATPROKAT: 0 column 2, 1 name, 2 column 10, 3 column 13, 4 quantity, 5
                        ' column 4 in thousands, 6 column 12, 8 head of column 21, 9 column 20.
                        If ZHBKol = 0 Then
                            ZHB(ZHBKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                            ZHB(ZHBKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                            ZHB(ZHBKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                            ZHB(ZHBKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                            ZHB(ZHBKol, 4) = el1
                            Try
                                ' Slot 5 is text, not a number, because Format returns a string.
                                ' Scaling by 1000 is the only arithmetic applied to column 4.
                                ZHB(ZHBKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000, "0.000")
                            Catch sxd As Exception

                            End Try
                            ZHB(ZHBKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                            ZHB(ZHBKol, 8) = ""
                            If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                    Dim umper As String()
                                    umper = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                    ZHB(ZHBKol, 8) = umper(0)
                                End If
                            End If
                            If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                ZHB(ZHBKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                            Else
                                ZHB(ZHBKol, 9) = ""
                            End If
                            ' After the first ZHB item the counter is 1, so the next item for this
                            ' table goes through the search loop below.
                            ZHBKol += 1
                        Else
                            ' Merges on the name and column 10, and the loop bound is fixed at
                            ' entry, as in MATPROKAT.
                            For h = 0 To ZHBKol - 1
                                If ZHB(h, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value And ZHB(h, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value Then
                                    ' Trace: ZHB row 0 holds name "P1", column 10 "a" and quantity
                                    ' "3". A call with el = "P1 a" and el1 = 2 finds it at h = 0,
                                    ' writes "5" to ZHB(0, 4) and adds no row, leaving ZHBKol at
                                    ' 1.
                                    ZHB(h, 4) = CStr(CDbl(ZHB(h, 4)) + CDbl(el1))
                                    Exit For
                                ElseIf h = ZHBKol - 1 And (ZHB(h, 1) <> Первоначальная_База.DataGridView2.Item(1, i).Value Or ZHB(h, 2) <> Первоначальная_База.DataGridView2.Item(10, i).Value) Then
                                    ' Append for an unmatched item: with ZHBKol = 1 and row 0
                                    ' holding a different key, h = 0 is also the last index, so
                                    ' the item lands in row 1 and ZHBKol becomes 2.
                                    ZHB(ZHBKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                                    ZHB(ZHBKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                                    ZHB(ZHBKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                                    ZHB(ZHBKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                                    ZHB(ZHBKol, 4) = el1
                                    Try
                                        ZHB(ZHBKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000, "0.000")
                                    Catch sxd As Exception

                                    End Try
                                    ZHB(ZHBKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                                    ZHB(ZHBKol, 8) = ""
                                    If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                        If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                            Dim umper As String()
                                            umper = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                            ZHB(ZHBKol, 8) = umper(0)
                                        End If
                                    End If
                                    If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                        ZHB(ZHBKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                                    Else
                                        ZHB(ZHBKol, 9) = ""
                                    End If
                                    ' Counting the new row last keeps ZHBKol equal to the number
                                    ' of fully written rows whenever this path completes.
                                    ZHBKol += 1
                                End If
                            Next
                        End If
                    ElseIf Первоначальная_База.DataGridView2.Item(6, i).Value = "Линейная арматура" Then
                        ' "Линейная арматура" rows go to ARM. An empty ARM takes the direct row 0
                        ' path, just as the other tables do.
                        If ARMKol = 0 Then
                            ARM(ARMKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                            ARM(ARMKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                            ARM(ARMKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                            ARM(ARMKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                            ARM(ARMKol, 4) = el1
                            Try
                                ARM(ARMKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000, "0.000")
                            Catch sxd As Exception

                            End Try
                            ARM(ARMKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                            ARM(ARMKol, 8) = ""
                            If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                    Dim umper As String()
                                    umper = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                    ARM(ARMKol, 8) = umper(0)
                                End If
                            End If
                            If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                ARM(ARMKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                            Else
                                ARM(ARMKol, 9) = ""
                            End If
                            ' ARMKol is ByRef, so this increment is seen by the caller and carried
                            ' into the next call.
                            ARMKol += 1
                        Else
                            For h = 0 To ARMKol - 1
                                ' And and Or are the non-short-circuit operators, so both cell
                                ' comparisons are evaluated on every pass, even when the first one
                                ' already settles the result.
                                If ARM(h, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value And ARM(h, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value Then
                                    ' CDbl(el1) is only reached on this merge path. If el1 does
                                    ' not convert, it throws, the outer Catch ends the call, and
                                    ' ARM(h, 4) keeps its old value.
                                    ARM(h, 4) = CStr(CDbl(ARM(h, 4)) + CDbl(el1))
                                    Exit For
                                ElseIf h = ARMKol - 1 And (ARM(h, 1) <> Первоначальная_База.DataGridView2.Item(1, i).Value Or ARM(h, 2) <> Первоначальная_База.DataGridView2.Item(10, i).Value) Then
                                    ' Writes start at index ARMKol. If ARM has no row at that
                                    ' index, the assignment throws and the outer Catch ends the
                                    ' call with ARMKol unchanged.
                                    ARM(ARMKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                                    ARM(ARMKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                                    ARM(ARMKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                                    ARM(ARMKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                                    ARM(ARMKol, 4) = el1
                                    Try
                                        ARM(ARMKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000, "0.000")
                                    Catch sxd As Exception

                                    End Try
                                    ARM(ARMKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                                    ARM(ARMKol, 8) = ""
                                    If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                        If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                            Dim umper As String()
                                            umper = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                            ARM(ARMKol, 8) = umper(0)
                                        End If
                                    End If
                                    If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                        ARM(ARMKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                                    Else
                                        ARM(ARMKol, 9) = ""
                                    End If
                                    ARMKol += 1
                                End If
                            Next
                        End If
                    ElseIf Первоначальная_База.DataGridView2.Item(6, i).Value = "Металлические конструкции" Then
                        ' "Металлические конструкции" rows go to STAL with the same slot layout
                        ' and merge rule.
                        If STALKol = 0 Then
                            STAL(STALKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                            STAL(STALKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                            STAL(STALKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                            STAL(STALKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                            STAL(STALKol, 4) = el1
                            Try
                                STAL(STALKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000, "0.000")
                            Catch sxd As Exception

                            End Try
                            STAL(STALKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                            STAL(STALKol, 8) = ""
                            If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                    Dim umper As String()
                                    umper = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                    STAL(STALKol, 8) = umper(0)
                                End If
                            End If
                            If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                STAL(STALKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                            Else
                                STAL(STALKol, 9) = ""
                            End If
                            STALKol += 1
                        Else
                            For h = 0 To STALKol - 1
                                ' The first stored row with the same key receives the quantity. An
                                ' item is appended only after every stored row failed to match it.
                                If STAL(h, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value And STAL(h, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value Then
                                    STAL(h, 4) = CStr(CDbl(STAL(h, 4)) + CDbl(el1))
                                    Exit For
                                ElseIf h = STALKol - 1 And (STAL(h, 1) <> Первоначальная_База.DataGridView2.Item(1, i).Value Or STAL(h, 2) <> Первоначальная_База.DataGridView2.Item(10, i).Value) Then
                                    STAL(STALKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                                    STAL(STALKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                                    STAL(STALKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                                    STAL(STALKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                                    STAL(STALKol, 4) = el1
                                    Try
                                        STAL(STALKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000, "0.000")
                                    Catch sxd As Exception

                                    End Try
                                    STAL(STALKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                                    STAL(STALKol, 8) = ""
                                    If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                        If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                            Dim umper As String()
                                            umper = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                            STAL(STALKol, 8) = umper(0)
                                        End If
                                    End If
                                    If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                        STAL(STALKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                                    Else
                                        STAL(STALKol, 9) = ""
                                    End If
                                    STALKol += 1
                                End If
                            Next
                        End If
                    ElseIf Первоначальная_База.DataGridView2.Item(6, i).Value = "Электротехнические изделия и прочее" Or Первоначальная_База.DataGridView2.Item(6, i).Value = "Кабельно-проводниковая продукция" Then
                        ' Both "Электротехнические изделия и прочее" and "Кабельно-проводниковая
                        ' продукция" rows go to ELECTROT. Because the category is not stored here,
                        ' items from the two categories with the same name and column 10 merge
                        ' into one row.
                        If ELECTROTKol = 0 Then
                            ELECTROT(ELECTROTKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                            ELECTROT(ELECTROTKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                            ELECTROT(ELECTROTKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                            ELECTROT(ELECTROTKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                            ELECTROT(ELECTROTKol, 4) = el1
                            Try
                                ELECTROT(ELECTROTKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000, "0.000")
                            Catch sxd As Exception

                            End Try
                            ELECTROT(ELECTROTKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                            ELECTROT(ELECTROTKol, 8) = ""
                            If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                    Dim umper As String()
                                    umper = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                    ELECTROT(ELECTROTKol, 8) = umper(0)
                                End If
                            End If
                            If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                ELECTROT(ELECTROTKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                            Else
                                ELECTROT(ELECTROTKol, 9) = ""
                            End If
                            ' The counter moves past the row written at index 0, so the search
                            ' below covers that row for the next ELECTROT item.
                            ELECTROTKol += 1
                        Else
                            For h = 0 To ELECTROTKol - 1
                                ' As in the other tables, the search is a linear pass over the
                                ' ELECTROTKol filled rows, so each lookup costs one comparison per
                                ' stored item until a match.
                                If ELECTROT(h, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value And ELECTROT(h, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value Then
                                    ELECTROT(h, 4) = CStr(CDbl(ELECTROT(h, 4)) + CDbl(el1))
                                    Exit For
                                ElseIf h = ELECTROTKol - 1 And (ELECTROT(h, 1) <> Первоначальная_База.DataGridView2.Item(1, i).Value Or ELECTROT(h, 2) <> Первоначальная_База.DataGridView2.Item(10, i).Value) Then
                                    ELECTROT(ELECTROTKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                                    ELECTROT(ELECTROTKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                                    ELECTROT(ELECTROTKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                                    ELECTROT(ELECTROTKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                                    ELECTROT(ELECTROTKol, 4) = el1
                                    Try
                                        ELECTROT(ELECTROTKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000, "0.000")
                                    Catch sxd As Exception

                                    End Try
                                    ELECTROT(ELECTROTKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                                    ELECTROT(ELECTROTKol, 8) = ""
                                    If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                        If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                            Dim umper As String()
                                            umper = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                            ELECTROT(ELECTROTKol, 8) = umper(0)
                                        End If
                                    End If
                                    If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                        ELECTROT(ELECTROTKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                                    Else
                                        ELECTROT(ELECTROTKol, 9) = ""
                                    End If
                                    ELECTROTKol += 1
                                End If
                            Next
                        End If
                    ElseIf Первоначальная_База.DataGridView2.Item(6, i).Value = "Материалы" Then
                        ' "Материалы" rows go to MATER with the same slot layout and merge rule.
                        If MATERKol = 0 Then
                            MATER(MATERKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                            MATER(MATERKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                            MATER(MATERKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                            MATER(MATERKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                            MATER(MATERKol, 4) = el1
                            Try
                                MATER(MATERKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000, "0.000")
                            Catch sxd As Exception

                            End Try
                            MATER(MATERKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                            MATER(MATERKol, 8) = ""
                            If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                    Dim umper As String()
                                    umper = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                    MATER(MATERKol, 8) = umper(0)
                                End If
                            End If
                            If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                MATER(MATERKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                            Else
                                MATER(MATERKol, 9) = ""
                            End If
                            ' After this, MATERKol is 1. Only rows 0 to MATERKol - 1 have been
                            ' fully written by this method.
                            MATERKol += 1
                        Else
                            For h = 0 To MATERKol - 1
                                If MATER(h, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value And MATER(h, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value Then
                                    ' Quantities are kept as text between calls and reparsed each
                                    ' time, so the result follows CDbl and CStr under the current
                                    ' culture. With a comma-decimal culture, a stored "1,5" plus
                                    ' el1 2 is stored as "3,5".
                                    MATER(h, 4) = CStr(CDbl(MATER(h, 4)) + CDbl(el1))
                                    Exit For
                                ElseIf h = MATERKol - 1 And (MATER(h, 1) <> Первоначальная_База.DataGridView2.Item(1, i).Value Or MATER(h, 2) <> Первоначальная_База.DataGridView2.Item(10, i).Value) Then
                                    MATER(MATERKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                                    MATER(MATERKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                                    MATER(MATERKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                                    MATER(MATERKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                                    MATER(MATERKol, 4) = el1
                                    Try
                                        MATER(MATERKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000, "0.000")
                                    Catch sxd As Exception

                                    End Try
                                    MATER(MATERKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                                    MATER(MATERKol, 8) = ""
                                    If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                        If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                            Dim umper As String()
                                            umper = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                            MATER(MATERKol, 8) = umper(0)
                                        End If
                                    End If
                                    If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                        MATER(MATERKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                                    Else
                                        MATER(MATERKol, 9) = ""
                                    End If
                                    MATERKol += 1
                                End If
                            Next
                        End If
                    ElseIf Первоначальная_База.DataGridView2.Item(6, i).Value = "Стандартные изделия" Then
                        ' "Стандартные изделия" rows go to STANDART with the same slot layout and
                        ' merge rule.
                        If STANDARTKol = 0 Then
                            STANDART(STANDARTKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                            STANDART(STANDARTKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                            STANDART(STANDARTKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                            STANDART(STANDARTKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                            STANDART(STANDARTKol, 4) = el1
                            Try
                                STANDART(STANDARTKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000, "0.000")
                            Catch sxd As Exception

                            End Try
                            STANDART(STANDARTKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                            STANDART(STANDARTKol, 8) = ""
                            If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                    Dim umper As String()
                                    umper = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                    STANDART(STANDARTKol, 8) = umper(0)
                                End If
                            End If
                            If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                STANDART(STANDARTKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                            Else
                                STANDART(STANDARTKol, 9) = ""
                            End If
                            STANDARTKol += 1
                        Else
                            For h = 0 To STANDARTKol - 1
                                If STANDART(h, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value And STANDART(h, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value Then
                                    STANDART(h, 4) = CStr(CDbl(STANDART(h, 4)) + CDbl(el1))
                                    Exit For
                                ElseIf h = STANDARTKol - 1 And (STANDART(h, 1) <> Первоначальная_База.DataGridView2.Item(1, i).Value Or STANDART(h, 2) <> Первоначальная_База.DataGridView2.Item(10, i).Value) Then
                                    ' On the STANDART append path the grid row's columns are read
                                    ' again rather than shared with the row 0 path. Changing the
                                    ' slot layout therefore means editing both paths of every
                                    ' table.
                                    STANDART(STANDARTKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                                    STANDART(STANDARTKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                                    STANDART(STANDARTKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                                    STANDART(STANDARTKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                                    STANDART(STANDARTKol, 4) = el1
                                    Try
                                        STANDART(STANDARTKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000, "0.000")
                                    Catch sxd As Exception

                                    End Try
                                    STANDART(STANDARTKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                                    STANDART(STANDARTKol, 8) = ""
                                    If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                        If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                            Dim umper As String()
                                            umper = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                            STANDART(STANDARTKol, 8) = umper(0)
                                        End If
                                    End If
                                    If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                        STANDART(STANDARTKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                                    Else
                                        STANDART(STANDARTKol, 9) = ""
                                    End If
                                    STANDARTKol += 1
                                End If
                            Next
                        End If
                    ElseIf Первоначальная_База.DataGridView2.Item(6, i).Value = "Инструмент" Then
                        ' "Инструмент" rows go to INSTRUMENT with the same slot layout and merge
                        ' rule.
                        If INSTRUMENTKol = 0 Then
                            INSTRUMENT(INSTRUMENTKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                            INSTRUMENT(INSTRUMENTKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                            INSTRUMENT(INSTRUMENTKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                            INSTRUMENT(INSTRUMENTKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                            INSTRUMENT(INSTRUMENTKol, 4) = el1
                            Try
                                INSTRUMENT(INSTRUMENTKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000, "0.000")
                            Catch sxd As Exception

                            End Try
                            INSTRUMENT(INSTRUMENTKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                            INSTRUMENT(INSTRUMENTKol, 8) = ""
                            If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                    Dim umper As String()
                                    umper = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                    INSTRUMENT(INSTRUMENTKol, 8) = umper(0)
                                End If
                            End If
                            If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                INSTRUMENT(INSTRUMENTKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                            Else
                                INSTRUMENT(INSTRUMENTKol, 9) = ""
                            End If
                            ' After this, INSTRUMENTKol = 1. The h loop for the next tool runs
                            ' once, with h = 0 as both the first and the last index, so it either
                            ' merges into row 0 or appends row 1.
                            INSTRUMENTKol += 1
                        Else
                            For h = 0 To INSTRUMENTKol - 1
                                If INSTRUMENT(h, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value And INSTRUMENT(h, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value Then
                                    INSTRUMENT(h, 4) = CStr(CDbl(INSTRUMENT(h, 4)) + CDbl(el1))
                                    Exit For
                                ElseIf h = INSTRUMENTKol - 1 And (INSTRUMENT(h, 1) <> Первоначальная_База.DataGridView2.Item(1, i).Value Or INSTRUMENT(h, 2) <> Первоначальная_База.DataGridView2.Item(10, i).Value) Then
                                    INSTRUMENT(INSTRUMENTKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                                    INSTRUMENT(INSTRUMENTKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                                    INSTRUMENT(INSTRUMENTKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                                    INSTRUMENT(INSTRUMENTKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                                    INSTRUMENT(INSTRUMENTKol, 4) = el1
                                    Try
                                        INSTRUMENT(INSTRUMENTKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000, "0.000")
                                    Catch sxd As Exception

                                    End Try
                                    INSTRUMENT(INSTRUMENTKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                                    INSTRUMENT(INSTRUMENTKol, 8) = ""
                                    If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                        If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                            Dim umper As String()
                                            umper = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                            INSTRUMENT(INSTRUMENTKol, 8) = umper(0)
                                        End If
                                    End If
                                    If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                        INSTRUMENT(INSTRUMENTKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                                    Else
                                        INSTRUMENT(INSTRUMENTKol, 9) = ""
                                    End If
                                    INSTRUMENTKol += 1
                                End If
                            Next
                        End If
                    ElseIf Первоначальная_База.DataGridView2.Item(6, i).Value = "Деревянные изделия" Then
                        ' "Деревянные изделия" rows go to DEREVO with the same slot layout and
                        ' merge rule.
                        If DEREVOKol = 0 Then
                            DEREVO(DEREVOKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                            DEREVO(DEREVOKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                            DEREVO(DEREVOKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                            DEREVO(DEREVOKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                            DEREVO(DEREVOKol, 4) = el1
                            Try
                                DEREVO(DEREVOKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000, "0.000")
                            Catch sxd As Exception

                            End Try
                            DEREVO(DEREVOKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                            DEREVO(DEREVOKol, 8) = ""
                            If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                    Dim umper As String()
                                    umper = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                    DEREVO(DEREVOKol, 8) = umper(0)
                                End If
                            End If
                            If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                DEREVO(DEREVOKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                            Else
                                DEREVO(DEREVOKol, 9) = ""
                            End If
                            DEREVOKol += 1
                        Else
                            ' With DEREVOKol = 3 the loop tests rows 0, 1 and 2, and only the test
                            ' at h = 2 can append. A match at h = 0 leaves before rows 1 and 2 are
                            ' looked at.
                            For h = 0 To DEREVOKol - 1
                                If DEREVO(h, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value And DEREVO(h, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value Then
                                    DEREVO(h, 4) = CStr(CDbl(DEREVO(h, 4)) + CDbl(el1))
                                    Exit For
                                ElseIf h = DEREVOKol - 1 And (DEREVO(h, 1) <> Первоначальная_База.DataGridView2.Item(1, i).Value Or DEREVO(h, 2) <> Первоначальная_База.DataGridView2.Item(10, i).Value) Then
                                    DEREVO(DEREVOKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                                    DEREVO(DEREVOKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                                    DEREVO(DEREVOKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                                    DEREVO(DEREVOKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                                    DEREVO(DEREVOKol, 4) = el1
                                    Try
                                        DEREVO(DEREVOKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000, "0.000")
                                    Catch sxd As Exception

                                    End Try
                                    DEREVO(DEREVOKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                                    DEREVO(DEREVOKol, 8) = ""
                                    If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                        If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                            Dim umper As String()
                                            umper = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                            DEREVO(DEREVOKol, 8) = umper(0)
                                        End If
                                    End If
                                    If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                        DEREVO(DEREVOKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                                    Else
                                        DEREVO(DEREVOKol, 9) = ""
                                    End If
                                    DEREVOKol += 1
                                End If
                            Next
                        End If
                    ElseIf Первоначальная_База.DataGridView2.Item(6, i).Value = "Сборочный узел" Then
                        ' "Сборочный узел" is the last named category. Any other text in column 6
                        ' goes to PROCHKATEG below.
                        If SBORUZELKol = 0 Then
                            SBORUZEL(SBORUZELKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                            SBORUZEL(SBORUZELKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                            SBORUZEL(SBORUZELKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                            SBORUZEL(SBORUZELKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                            SBORUZEL(SBORUZELKol, 4) = el1
                            Try
                                SBORUZEL(SBORUZELKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000, "0.000")
                            Catch sxd As Exception

                            End Try
                            SBORUZEL(SBORUZELKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                            SBORUZEL(SBORUZELKol, 8) = ""
                            If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                    Dim umper As String()
                                    umper = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                    SBORUZEL(SBORUZELKol, 8) = umper(0)
                                End If
                            End If
                            If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                SBORUZEL(SBORUZELKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                            Else
                                SBORUZEL(SBORUZELKol, 9) = ""
                            End If
                            SBORUZELKol += 1
                        Else
                            For h = 0 To SBORUZELKol - 1
                                If SBORUZEL(h, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value And SBORUZEL(h, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value Then
                                    SBORUZEL(h, 4) = CStr(CDbl(SBORUZEL(h, 4)) + CDbl(el1))
                                    Exit For
                                ElseIf h = SBORUZELKol - 1 And (SBORUZEL(h, 1) <> Первоначальная_База.DataGridView2.Item(1, i).Value Or SBORUZEL(h, 2) <> Первоначальная_База.DataGridView2.Item(10, i).Value) Then
                                    SBORUZEL(SBORUZELKol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                                    SBORUZEL(SBORUZELKol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                                    SBORUZEL(SBORUZELKol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                                    SBORUZEL(SBORUZELKol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                                    SBORUZEL(SBORUZELKol, 4) = el1
                                    Try
                                        SBORUZEL(SBORUZELKol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000, "0.000")
                                    Catch sxd As Exception

                                    End Try
                                    SBORUZEL(SBORUZELKol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                                    SBORUZEL(SBORUZELKol, 8) = ""
                                    If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                        If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                            Dim umper As String()
                                            umper = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                            SBORUZEL(SBORUZELKol, 8) = umper(0)
                                        End If
                                    End If
                                    If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                        SBORUZEL(SBORUZELKol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                                    Else
                                        SBORUZEL(SBORUZELKol, 9) = ""
                                    End If
                                    SBORUZELKol += 1
                                End If
                            Next
                        End If
                    Else
                        ' Unlike the named tables, this branch has its own empty Catch. A failure
                        ' here leaves PROCHKATEG as far as it got, but the scan still stops
                        ' normally after this grid row.
                        Try
                            If PROCHKATEGkol = 0 Then
                                PROCHKATEG(PROCHKATEGkol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                                PROCHKATEG(PROCHKATEGkol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                                PROCHKATEG(PROCHKATEGkol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                                PROCHKATEG(PROCHKATEGkol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                                PROCHKATEG(PROCHKATEGkol, 4) = el1
                                Try
                                    ' A failing conversion of column 4 is caught by this inner
                                    ' Try, so it does not reach the branch's Catch, and the rest
                                    ' of the row is still filled.
                                    PROCHKATEG(PROCHKATEGkol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000, "0.000")
                                Catch sxd As Exception

                                End Try
                                PROCHKATEG(PROCHKATEGkol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                                PROCHKATEG(PROCHKATEGkol, 8) = ""
                                If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                    If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                        Dim umper As String()
                                        umper = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                        PROCHKATEG(PROCHKATEGkol, 8) = umper(0)
                                    End If
                                End If
                                If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                    PROCHKATEG(PROCHKATEGkol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                                Else
                                    PROCHKATEG(PROCHKATEGkol, 9) = ""
                                End If

                                ' Slot 13 keeps the category text from column 6, because rows of
                                ' several categories without a table of their own share
                                ' PROCHKATEG.
                                PROCHKATEG(PROCHKATEGkol, 13) = Первоначальная_База.DataGridView2.Item(6, i).Value
                                PROCHKATEGkol += 1
                            Else
                                ' This is the same fixed-bound linear search as in the named
                                ' tables, but a flag records whether this pass matched.
                                For h = 0 To PROCHKATEGkol - 1
                                    ' kal is declared inside the loop, so it starts at 0 on every
                                    ' pass. It is set to 1 only just before leaving the loop, so
                                    ' the append test below runs only on passes that found no
                                    ' match.
                                    Dim kal As Integer = 0
                                    ' In this table a row counts as the same item only when the
                                    ' name, column 10 and the stored category all match.
                                    If PROCHKATEG(h, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value And PROCHKATEG(h, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value And PROCHKATEG(h, 13) = Первоначальная_База.DataGridView2.Item(6, i).Value Then
                                        ' Example: a stored row "K1", "b", category "X" with
                                        ' quantity "2" becomes "3" for a grid row "K1", "b", "X"
                                        ' with el1 = 1. The same name under category "Y" is
                                        ' appended as a new row instead.
                                        PROCHKATEG(h, 4) = CStr(CDbl(PROCHKATEG(h, 4)) + CDbl(el1))
                                        kal = 1
                                        Exit For
                                    End If
                                    ' Appends once the last stored row has been checked without a
                                    ' match. Example: PROCHKATEGkol = 3 and no row matches, so at
                                    ' h = 2 the item goes into row 3 and the counter becomes 4.
                                    If kal = 0 And h = PROCHKATEGkol - 1 Then
                                        PROCHKATEG(PROCHKATEGkol, 0) = Первоначальная_База.DataGridView2.Item(2, i).Value
                                        PROCHKATEG(PROCHKATEGkol, 1) = Первоначальная_База.DataGridView2.Item(1, i).Value
                                        PROCHKATEG(PROCHKATEGkol, 2) = Первоначальная_База.DataGridView2.Item(10, i).Value
                                        PROCHKATEG(PROCHKATEGkol, 3) = Первоначальная_База.DataGridView2.Item(13, i).Value
                                        PROCHKATEG(PROCHKATEGkol, 4) = el1
                                        Try
                                            PROCHKATEG(PROCHKATEGkol, 5) = Format(CDbl(Первоначальная_База.DataGridView2.Item(4, i).Value) / 1000, "0.000")
                                        Catch sxd As Exception

                                        End Try
                                        PROCHKATEG(PROCHKATEGkol, 6) = Первоначальная_База.DataGridView2.Item(12, i).Value
                                        PROCHKATEG(PROCHKATEGkol, 8) = ""
                                        If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot DBNull.Value Then
                                            If Первоначальная_База.DataGridView2.Item(21, i).Value <> "" Then
                                                Dim umper As String()
                                                umper = Первоначальная_База.DataGridView2.Item(21, i).Value.ToString.Split("^")
                                                PROCHKATEG(PROCHKATEGkol, 8) = umper(0)
                                            End If
                                        End If
                                        If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot DBNull.Value Then
                                            PROCHKATEG(PROCHKATEGkol, 9) = Первоначальная_База.DataGridView2.Item(20, i).Value
                                        Else
                                            PROCHKATEG(PROCHKATEGkol, 9) = ""
                                        End If

                                        ' Slot 13 is written on the append path too, so every row
                                        ' this branch adds carries its category for later
                                        ' comparisons.
                                        PROCHKATEG(PROCHKATEGkol, 13) = Первоначальная_База.DataGridView2.Item(6, i).Value
                                        ' Only now is the row counted. An exception between the
                                        ' first write and this line is swallowed by the branch's
                                        ' Catch, and the half-written row stays uncounted.
                                        PROCHKATEGkol += 1
                                    End If
                                Next
                            End If
                        Catch
                        End Try
                    End If
                    ' Once the first grid row with the key has been handled, the scan of the grid
                    ' ends, so later rows with the same key are never used. The scan ends here for
                    ' every category, whether or not the PROCHKATEG Try caught an error.
                    Exit For
                End If
            Next
        Catch

        End Try

    End Sub

End Class
