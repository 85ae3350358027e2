' Polls the running CAD application on each timer tick and, while the second tab of TabControl1 is
' open, mirrors the drawing's pickfirst selection into the form. A single pole block reference
' fills every editing control from its attributes, its dynamic block properties and its
' "KVL_proekt" extended data. Several pole blocks are merged so that any field whose values differ
' shows "*РАЗНЫЕ*". The handler attaches by the program ID in progIDstr and returns early when the
' application is busy, cannot be reached, or the form is minimized. Obhandle, KOLObhandle and
' KOLSelHandles remember what was last read, so an unchanged selection costs almost nothing per
' tick. Results are left in svoistva, MASHTAB, PEREKL, NOVIYBlock and the grids, and Option Strict
' Off lets the COM objects be called late-bound and lets text boxes take part in arithmetic
' through implicit conversion.
Option Strict Off
Imports System
Imports System.Runtime.InteropServices
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Collections.Generic
Imports System.Data
Imports System.Text.RegularExpressions

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each tick first decides whether anything changed. The single-pick path compares the picked
    ''' handle with Obhandle, and the multi-pick path compares the count and the handle list with
    ''' KOLObhandle and KOLSelHandles. The heavy rereading of attributes, properties and base grids
    ''' runs only when one of these differs. On an unchanged selection a pass touches the COM
    ''' objects only to fetch the active document, check the application state and read the
    ''' pickfirst set. Errors that escape the inner Try blocks land in the outer Catch, which resets
    ''' the panel instead of letting the timer event fail.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' A non-zero ZAPROtm makes the whole tick do nothing. Nothing in this handler changes
        ' ZAPROtm, so whatever sets it elsewhere decides when polling is paused and resumed.
        If ZAPROtm = 0 Then


            ' Only tab index 1 triggers a read. While any other tab is shown, the selection is not
            ' examined, and the controls, svoistva and Obhandle keep whatever the last read on
            ' this tab left in them.
            If TabControl1.SelectedIndex = 1 Then
                ' PROVIZM runs when exactly one pole was loaded by an earlier tick (kolBLOK 1) and
                ' its handle is still remembered. Because the call comes before the application is
                ' attached again, it works with the Activdoc stored by the previous tick, not with
                ' anything read on this tick.
                If Obhandle <> "" And kolBLOK = 1 Then
                    PROVIZM()
                End If

                Try
                    ' koff is set to 1 before the read and back to 0 only after the single-pass
                    ' loop ends normally. An early Exit Sub (busy application, minimized form,
                    ' failed attach, or the narrowing step for one pole) or an exception leaves it
                    ' at 1.
                    koff = 1
                    ' Each supported program ID attaches with Marshal.GetActiveObject and takes
                    ' the active document. For this ID a failure to attach is not caught locally,
                    ' so it falls to the outer Catch, which hides Panel1 and calls CHISTKA. If
                    ' progIDstr matches none of the three IDs, AcadApp and Activdoc keep whatever
                    ' an earlier tick stored.
                    If progIDstr = "AutoCAD.Application" Then
                        AcadApp = Marshal.
                        GetActiveObject(progIDstr)
                        Activdoc = AcadApp.ActiveDocument
                        Try
                            ' IsQuiescent is False while the application is busy, for example
                            ' during a running command, so the tick is abandoned rather than
                            ' reading a selection that may still be changing. Errors from the
                            ' state query itself are swallowed, so an application that cannot
                            ' report its state is read anyway.
                            If AcadApp.GetAcadState.IsQuiescent = False Then
                                Exit Sub
                            End If
                        Catch ex As Exception

                        End Try
                    End If

                    ' Unlike the first ID, a failed attach here ends the tick quietly instead of
                    ' reaching the outer Catch. The busy test uses GetState rather than
                    ' GetAcadState, but it follows the same rule: not quiescent means no read.
                    If progIDstr = "NanoCAD.Application" Then
                        Try
                            AcadApp = Marshal.
                            GetActiveObject(progIDstr)
                            Activdoc = AcadApp.ActiveDocument
                        Catch
                            ' Leaving here keeps AcadApp and Activdoc from the last successful
                            ' attach. koff stays 1 and the form is not cleared, so the panel keeps
                            ' showing the last read values while the application cannot be
                            ' reached.
                            Exit Sub
                        End Try

                        Try
                            If AcadApp.GetState.IsQuiescent = False Then
                                Exit Sub
                            End If
                        Catch ex As Exception

                        End Try
                    End If

                    ' Same pattern as the NanoCAD branch: a failed attach ends the tick quietly.
                    ' The busy test is made through GetAcadState, as for the first ID, and errors
                    ' from it are ignored.
                    If progIDstr = "BricscadApp.AcadApplication" Then
                        Try
                            AcadApp = Marshal.
                            GetActiveObject(progIDstr)
                            Activdoc = AcadApp.ActiveDocument
                        Catch
                            Exit Sub

                        End Try

                        Try
                            If AcadApp.GetAcadState.IsQuiescent = False Then
                                Exit Sub
                            End If
                        Catch ex As Exception

                        End Try
                    End If

                    Try
                        ' A minimized form skips the read. The test comes after attaching, so
                        ' AcadApp and Activdoc are still refreshed on minimized ticks, and the
                        ' first tick after the form is restored reads the current selection.
                        If WindowState = FormWindowState.Minimized Then
                            Exit Sub
                        End If
                    Catch ex As Exception

                    End Try
                    ' The loop body runs once, because every path reaches the Exit While at its
                    ' end. The loop exists so that Continue While in the multi-selection scan can
                    ' restart the whole read from the top when the selection count changes
                    ' part-way through.
                    While 1 = 1
                        ' Exactly one picked object takes the single-edit path. Zero objects or
                        ' more than one go to the Else branch, which handles both the
                        ' multi-selection case and the nothing-selected case.
                        If Activdoc.PickfirstSelectionSet.Count = 1 Then

                            ' A pick whose handle equals Obhandle is not read again, so a
                            ' selection that stays put is not reloaded on every tick, which would
                            ' also overwrite the user's pending edits in the controls. The
                            ' multi-selection and empty-selection paths clear Obhandle, so coming
                            ' back to the same single object after either of them reloads it.
                            If Activdoc.PickfirstSelectionSet.Item(0).Handle <> Obhandle Then
                                ' These controls are hidden first and shown again further down
                                ' only when the block calls for them: ToolStripButton270 and
                                ' ToolStripButton280 by its extended data, ToolStripButton23 by
                                ' its block kind. Button13 stays hidden for the whole single-pole
                                ' read.
                                ToolStripButton23.Visible = False
                                ToolStripButton270.Visible = False
                                ToolStripButton280.Visible = False
                                Button13.Visible = False
                                Label31.Visible = True

                                TextBox14.Visible = True

                                ' DataGridView5 is emptied here. Later, in the PEREKL 2 tab setup,
                                ' TabPage13 is hidden while this grid still has no rows, so
                                ' nothing from a previous pole can keep that page visible.
                                DataGridView5.RowCount = 0
                                ' Item(0) is the only member of the pickfirst set. Obekt5 holds
                                ' the block's attribute references and Obekt88 its dynamic block
                                ' properties. Both are indexed by fixed positions throughout the
                                ' handler, so the order of attributes and parameters in the pole
                                ' block definition is part of this code's contract; reordering
                                ' them in the block would shift every value read below.
                                Dim Obekt4 As Object = Activdoc.PickfirstSelectionSet.Item(0)
                                Dim Obekt5 As Object = Obekt4.GetAttributes()
                                Dim Obekt88 As Object = Obekt4.GetDynamicBlockProperties()
                                ' MASHMOZHNO is 1 only while the drawing's stored scale and
                                ' coefficient are written into ComboBox14 and TextBox16, and it is
                                ' set back to 0 right after both steps.
                                MASHMOZHNO = 1
                                'если открыли новый файл Dwg то проверка
                                Try
                                    Dim Masshtab655 As String = ""
                                    ' The scale text is kept as a custom property of the drawing's
                                    ' summary information. If reading it throws, as when the
                                    ' drawing does not have the key yet, the Catch stores the
                                    ' current ComboBox14 text under that key, so a drawing without
                                    ' the key takes on the scale the form already shows.
                                    Activdoc.SummaryInfo.GetCustomByKey("Масштаб_ЛЭП_ПРО", Masshtab655)

                                    ComboBox14.Text = Masshtab655
                                    ' Selected index maps to the divisor: 0 gives 10, 1 gives 5, 2
                                    ' gives 2, 3 gives 1, 4 gives 0.5, 5 gives 0.2. If the stored
                                    ' text matches no item, none of these lines fires and MASHTAB
                                    ' keeps its previous value. MASHTAB divides every length read
                                    ' from the block below; for example, a raw property of 0.6 at
                                    ' index 2 is shown as 0.6×1000/2 = 300.
                                    If ComboBox14.SelectedIndex = 0 Then MASHTAB = 10
                                    If ComboBox14.SelectedIndex = 1 Then MASHTAB = 5
                                    If ComboBox14.SelectedIndex = 2 Then MASHTAB = 2
                                    If ComboBox14.SelectedIndex = 3 Then MASHTAB = 1
                                    If ComboBox14.SelectedIndex = 4 Then MASHTAB = 0.5
                                    If ComboBox14.SelectedIndex = 5 Then MASHTAB = 0.2
                                Catch ex As Exception
                                    ' Only the failing read adds the key. A drawing that already
                                    ' holds the key is never rewritten here, even when ComboBox14
                                    ' shows something else, so the stored value wins on every
                                    ' read.
                                    Activdoc.SummaryInfo.AddCustomInfo("Масштаб_ЛЭП_ПРО", ComboBox14.Text)
                                End Try

                                Try
                                    Dim Koeff655 As String = ""
                                    ' The coefficient is stored with a decimal point and shown
                                    ' with a comma. A stored "1.5" appears as "1,5", and when the
                                    ' key is missing the box text is written back with its commas
                                    ' turned into points, so the stored form stays point-based.
                                    Activdoc.SummaryInfo.GetCustomByKey("Коэффициент_ЛЭП_ПРО", Koeff655)
                                    TextBox16.Text = Koeff655.Replace(".", ",")
                                Catch ex As Exception
                                    Activdoc.SummaryInfo.AddCustomInfo("Коэффициент_ЛЭП_ПРО", TextBox16.Text.Replace(",", "."))
                                End Try


                                MASHMOZHNO = 0
                                ' BlockPAM keeps the block reference itself for later edits.
                                ' Obhandle and Obhandle100 both take its handle, but only Obhandle
                                ' is cleared when the selection changes. Obhandle100 therefore
                                ' still names the last pole read afterwards, and that is what
                                ' makes Button13 visible on empty selections.
                                BlockPAM = Obekt4
                                Obhandle = Obekt4.Handle
                                Obhandle100 = Obhandle
                                ' koff1 = 1 asks for a CHISTKA call on a later pass that finds no
                                ' pole. The empty-selection path also raises it whenever the
                                ' pickfirst set is empty, then calls CHISTKA and drops koff1 back
                                ' to 0.
                                koff1 = 1

                                'Клик по объекту "Опора"
                                sohr = 0   ' Это вставка одного блока ЛЭП
                                ' EffectiveName is used because a dynamic block reference gets an
                                ' anonymous name once a property changes, and it must still match
                                ' the pole block name (the program inserts the older pole as
                                ' Блок_Опора_Нилед).
                                If Obekt4.ObjectName = "AcDbBlockReference" Then
                                    If Obekt4.EffectiveName = "Блок_Опора_Talrivio" Or Obekt4.EffectiveName = "Блок_Опора_Нилед" Then
                                        ' The tab caption shows how many poles are being edited.
                                        ' kolBLOK 1 records the single-pole mode, and that is what
                                        ' gates the PROVIZM call at the start of later ticks.
                                        TabControl1.TabPages(1).Text = "Корректировка - 1 шт."
                                        kolBLOK = 1
                                        koffBL = 5 : varAttributesBlPAM = Obekt5 ' the older pole, as the grids' handlers take it (Form1.Grid3)
                                        'проверяем кейс
                                        Try
                                            ' GetXData fills Typ10 with group codes and Array2
                                            ' with values for the "KVL_proekt" application.
                                            ' Element 0 is the application-name entry, so elements
                                            ' 1 and 2 are the first two stored values. Each value
                                            ' that is neither empty nor "0" shows its button and
                                            ' is kept in that button's Tag. A block without this
                                            ' XData leaves Array2 as Nothing, the indexing throws,
                                            ' and the Catch leaves both buttons hidden.
                                            Dim Array2 = Nothing
                                            Dim Typ10 As Object = Nothing
                                            Obekt4.GetXData("KVL_proekt", Typ10, Array2)
                                            If CBool(Array2(1) <> "0" And Array2(1) <> "") Then
                                                ToolStripButton270.Visible = True
                                                ToolStripButton270.Tag = Array2(1)


                                            End If
                                            If CBool(Array2(2) <> "0" And Array2(2) <> "") Then
                                                ToolStripButton280.Visible = True
                                                ToolStripButton280.Tag = Array2(2)


                                            End If
                                        Catch ex As Exception

                                        End Try




                                        Try
                                            ' Captions and colours that an earlier pole's checks
                                            ' may have turned red are put back to their defaults
                                            ' before the checks below run again. TextBox14 gets
                                            ' its default text and PictureBox4 is hidden for the
                                            ' same reason.
                                            Label5.Text = "Типовой проект:"
                                            Label6.Text = "Марка опоры:"
                                            Label9.Text = "Подкос №1, мм"
                                            Label10.Text = "Подкос №2, мм"
                                            Label11.Text = "Траверса, мм"
                                            Label5.ForeColor = Color.Black
                                            Label6.ForeColor = Color.Black
                                            Label9.ForeColor = Color.Black
                                            Label10.ForeColor = Color.Black
                                            Label11.ForeColor = Color.Black
                                            Label42.ForeColor = Color.Black

                                            TextBox14.Text = "нет"
                                            PictureBox4.Visible = False


                                        Catch ex As Exception

                                        End Try

                                        ' The attribute and dynamic-property collections are kept
                                        ' in shared fields, so other handlers can work with the
                                        ' current pole's collections without reading the block
                                        ' again.
                                        varAttributesBlPAM = Obekt5
                                        vardynamicblockpropertiesBlPAM = Obekt88

                                        ' Dynamic property 23 holds the block-kind text, such as
                                        ' "3. Ответвление" or "8. Дополнительно", that selects
                                        ' most of the branches below. It is read outside any inner
                                        ' Try. A block with fewer properties therefore throws to
                                        ' the outer Catch, which hides Panel1 and calls CHISTKA.
                                        ' Because Obhandle is already set, later ticks do not
                                        ' retry that block until the selection changes.
                                        Dim Blochege As String = Obekt88(23).value

                                        Try
                                            ' Attribute 7 holds text of the form "X*Y". For
                                            ' example, "A*B" gives marcaOPOR "A" and zavodOPOR
                                            ' "B". When the pole's own value is empty or "0", the
                                            ' same attribute of the block whose handle is kept in
                                            ' ToolStripButton27.Tag is used instead. A value
                                            ' without "*" makes spliters(1) throw after marcaOPOR
                                            ' is already set, so zavodOPOR keeps its old value.
                                            svoistva(11) = Obekt5(7).TextString
                                            If svoistva(11) <> "" And svoistva(11) <> "0" Then
                                                Dim spliters As String() = (svoistva(11)).Split("*")
                                                marcaOPOR = spliters(0)
                                                zavodOPOR = spliters(1)
                                            Else
                                                If CBool(ToolStripButton27.Tag <> "" And ToolStripButton27.Tag <> Nothing) Then

                                                    ' HandleToObject resolves the stored handle in the
                                                    ' active document. A stale or foreign handle throws,
                                                    ' and the Catch simply leaves marcaOPOR and
                                                    ' zavodOPOR unchanged.
                                                    Dim Obekt12 As Object = Activdoc.HandleToObject(ToolStripButton27.Tag)
                                                    Dim Obekt5022 As Object = Obekt12.GetAttributes()

                                                    svoistva(11) = Obekt5022(7).TextString
                                                    If svoistva(11) <> "" And svoistva(11) <> "0" Then
                                                        Dim spliters As String() = (svoistva(11)).Split("*")
                                                        marcaOPOR = spliters(0)
                                                        zavodOPOR = spliters(1)

                                                    End If

                                                End If
                                            End If

                                        Catch ex As Exception

                                        End Try

                                        Try
                                            ' The kind "8. Дополнительно" hides the wire grid, and
                                            ' every other kind shows it. This is decided per read,
                                            ' so selecting a different pole restores the grid.
                                            If Blochege = "8. Дополнительно" Then
                                                DataGridView1.Visible = False
                                            Else
                                                DataGridView1.Visible = True
                                            End If
                                        Catch ex As Exception

                                        End Try


                                        ' ToolStripButton23 was hidden at the start of this read.
                                        ' It comes back for every kind except the two branch
                                        ' kinds.
                                        If Blochege <> "3. Ответвление" And Blochege <> "6. Ответвление (без выноски провода)" Then
                                            ToolStripButton23.Visible = True
                                        End If


                                        Try
                                            ' A block with 60 or more dynamic properties counts as
                                            ' the newer layout (NOVIYBlock 1). Only that layout is
                                            ' read at properties 52, 54 and 58 below. ComboBox12
                                            ' gets a third item, "Треугольная", only in that case.
                                            ' The item count of 2 or 3 is what ensures the item is
                                            ' added or removed exactly once, however often poles
                                            ' of both layouts are picked.
                                            If Obekt88.Length >= 60 Then
                                                NOVIYBlock = 1
                                                If ComboBox12.Items.Count = 2 Then ComboBox12.Items.Add("Треугольная")
                                            Else
                                                NOVIYBlock = 0
                                                If ComboBox12.Items.Count = 3 Then ComboBox12.Items.RemoveAt(2)
                                            End If
                                        Catch ex As Exception

                                        End Try


                                        Try
                                            Label5.Focus()
                                            Dim arr666 As String()
                                            Dim SPECKOLVO As Integer = 0
                                            Try
                                                ' SPECKOLVO starts as the number of ";"-separated
                                                ' wire entries in attribute 0. It is overwritten
                                                ' with the wire grid's row count once the grid is
                                                ' built.
                                                arr666 = Obekt5(0).TextString.ToString.Split(";")
                                                SPECKOLVO = arr666.Length
                                            Catch ex As Exception

                                            End Try

                                            Try
                                                ' ComboBox3 is refilled from ComboBox1's items on
                                                ' every read. Then the series name in attribute 2 is
                                                ' looked up in column 1 of
                                                ' Первоначальная_База.DataGridView1. A match keeps
                                                ' Label5 black. Reaching the last row without a
                                                ' match turns Label5 red with the not-found text,
                                                ' which later decides whether GEOMETRIA runs. An
                                                ' empty base grid runs no iteration and leaves the
                                                ' label as it was reset above.
                                                ComboBox3.Items.Clear()
                                                For i666 = 0 To ComboBox1.Items.Count - 1
                                                    ComboBox3.Items.Add(ComboBox1.Items(i666))
                                                Next
                                                For i666 = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1

                                                    If Obekt5(2).TextString = Первоначальная_База.DataGridView1.Item(1, i666).Value Then

                                                        ComboBox3.Text = Obekt5(2).TextString
                                                        Label5.Text = "Типовой проект:"
                                                        Label5.ForeColor = Color.Black

                                                        Exit For
                                                    Else
                                                        If i666 = Первоначальная_База.DataGridView1.Rows.Count - 1 Then
                                                            ComboBox3.Text = Obekt5(2).TextString
                                                            Label5.Text = "НЕТ такого типового в БД!!!"
                                                            Label5.ForeColor = Color.Red
                                                        End If
                                                    End If


                                                Next

                                            Catch ex As Exception

                                            End Try
                                            Try

                                                ' TextBox5 and Label10 are shown by default. The
                                                ' two-post cases below hide them again when only one
                                                ' length applies.
                                                TextBox5.Visible = True
                                                Label10.Visible = True
                                                ' Brace lengths come from dynamic properties 15 and
                                                ' 13 and the crossarm length from property 50, each
                                                ' shown in millimetres divided by MASHTAB. The zero
                                                ' test multiplies back by MASHTAB, so it really
                                                ' tests the raw property: with MASHTAB 2, a raw 0.25
                                                ' gives 125, and since 125×2 = 250 < 300 the box
                                                ' shows "0", while a raw 0.6 gives 300 and is kept.
                                                ' The arithmetic on TextBox text relies on implicit
                                                ' string-to-number conversion.
                                                TextBox4.Text = (Obekt88(15).value * 1000) / MASHTAB
                                                If (TextBox4.Text * MASHTAB) < 300 Then TextBox4.Text = "0"
                                                TextBox5.Text = (Obekt88(13).value * 1000) / MASHTAB
                                                If (TextBox5.Text * MASHTAB) < 300 Then TextBox5.Text = "0"

                                                TextBox13.Text = (Obekt88(50).value * 1000) / MASHTAB
                                                If (TextBox13.Text * MASHTAB) < 300 Then TextBox13.Text = "0"
                                                ' TextBox17 starts enabled and is locked only by the
                                                ' two-post case below, so the lock from a previous
                                                ' pole does not carry over.
                                                TextBox17.Enabled = True
                                                If NOVIYBlock = 1 Then
                                                    If TextBox4.Text <> "0" Then
                                                        ' In the newer layout with a non-zero first brace,
                                                        ' the pole counts as two-post when property 52 plus
                                                        ' a 0.1 tolerance reaches twice property 15. For
                                                        ' example, properties 15 = 0.5 and 52 = 0.95 give
                                                        ' 1.05 ≥ 1.0. In that case TextBox17 is locked and
                                                        ' the triangle item is removed from ComboBox12.
                                                        If Obekt88(52).value + 0.1 >= 2 * Obekt88(15).value Then
                                                            TextBox17.Enabled = False
                                                            If ComboBox12.Items.Count = 3 Then ComboBox12.Items.RemoveAt(2)
                                                            ' If property 54 also reaches twice property 15,
                                                            ' TextBox4 shows property 52 and the second field is
                                                            ' hidden. Otherwise, a zero second brace shows
                                                            ' property 15 alone with the second field hidden,
                                                            ' and a non-zero second brace shows property 52
                                                            ' while both fields stay visible.
                                                            If Obekt88(54).value + 0.1 >= 2 * Obekt88(15).value Then

                                                                TextBox4.Text = (Obekt88(52).value * 1000) / MASHTAB
                                                                TextBox5.Visible = False
                                                                Label10.Visible = False

                                                            Else
                                                                If TextBox5.Text = "0" Then
                                                                    TextBox4.Text = (Obekt88(15).value * 1000) / MASHTAB
                                                                    TextBox5.Visible = False
                                                                    Label10.Visible = False
                                                                Else
                                                                    TextBox4.Text = (Obekt88(52).value * 1000) / MASHTAB
                                                                End If

                                                            End If


                                                        End If
                                                    End If
                                                End If

                                                Try
                                                    ' The first part's shape comes from properties 33,
                                                    ' 48 and, in the newer layout only, 58. Each
                                                    ' qualifies at 0.149 or more, and each later check
                                                    ' overwrites an earlier one, so if several qualify
                                                    ' the last wins. Index 0 is read as a width, and
                                                    ' indexes 1 and 2 as a diameter. The size shown is
                                                    ' the property doubled and divided by MASHTAB; for
                                                    ' example, 0.25×2/1 gives "0,5". The square and
                                                    ' round cases disable ComboBox15, the triangle case
                                                    ' enables it, and if none qualifies its state is
                                                    ' left as it was.
                                                    If Obekt88(33).value >= 0.149 Then

                                                        ComboBox15.Enabled = False
                                                        ComboBox12.SelectedIndex = 0


                                                        TextBox15.Text = CStr((Obekt88(33).value * 2) / MASHTAB).Replace(".", ",")
                                                        ' Converting the quotient with CStr can leave
                                                        ' floating-point noise, such as a long run of 9s or
                                                        ' 0s. Such text is rounded to one decimal. CDbl
                                                        ' reads the comma text with the current culture, so
                                                        ' the rounding depends on that culture accepting a
                                                        ' comma as the decimal separator.
                                                        If TextBox15.Text.Contains("99999") Or TextBox15.Text.Contains("0000") Then
                                                            TextBox15.Text = Math.Round(CDbl(TextBox15.Text), 1)
                                                        End If
                                                        Label33.Text = "Ширина, м"
                                                    End If
                                                    If Obekt88(48).value >= 0.149 Then

                                                        ComboBox15.Enabled = False
                                                        ComboBox12.SelectedIndex = 1


                                                        TextBox15.Text = CStr((Obekt88(48).value * 2) / MASHTAB).Replace(".", ",")
                                                        If TextBox15.Text.Contains("99999") Or TextBox15.Text.Contains("0000") Then
                                                            TextBox15.Text = Math.Round(CDbl(TextBox15.Text), 1)
                                                        End If
                                                        Label33.Text = "Диаметр, м"

                                                    End If
                                                    If NOVIYBlock = 1 Then
                                                        If Obekt88(58).value >= 0.149 Then

                                                            ComboBox15.Enabled = True
                                                            ComboBox12.SelectedIndex = 2

                                                            TextBox15.Text = CStr((Obekt88(58).value * 2) / MASHTAB).Replace(".", ",")
                                                            If TextBox15.Text.Contains("99999") Or TextBox15.Text.Contains("0000") Then
                                                                TextBox15.Text = Math.Round(CDbl(TextBox15.Text), 1)
                                                            End If
                                                            Label33.Text = "Диаметр, м"

                                                        End If
                                                    End If
                                                Catch ex As Exception

                                                End Try
                                                Try


                                                    ' With both brace fields at "0", the second-shape
                                                    ' controls are hidden and TextBox17 just copies the
                                                    ' first size. Otherwise, the second shape comes from
                                                    ' properties 35 and 46 when the first brace is
                                                    ' non-zero, or from 31 and 44 when it is zero. Each
                                                    ' needs at least 0.15, and as above a later
                                                    ' qualifying property overwrites an earlier one.
                                                    If TextBox4.Text = "0" And TextBox5.Text = "0" Then
                                                        Label34.Visible = False
                                                        Label37.Visible = False
                                                        ComboBox15.Visible = False
                                                        TextBox17.Visible = False
                                                        TextBox17.Text = TextBox15.Text
                                                    Else
                                                        Label34.Visible = True
                                                        Label37.Visible = True
                                                        ComboBox15.Visible = True
                                                        TextBox17.Visible = True
                                                        If TextBox4.Text <> "0" Then
                                                            If Obekt88(35).value >= 0.15 Then
                                                                ComboBox15.SelectedIndex = 0
                                                                TextBox17.Text = CStr((Obekt88(35).value * 2) / MASHTAB).Replace(".", ",")
                                                                If TextBox17.Text.Contains("99999") Or TextBox17.Text.Contains("0000") Then
                                                                    TextBox17.Text = Math.Round(CDbl(TextBox17.Text), 1)
                                                                End If
                                                                Label37.Text = "Ширина, м"
                                                            End If
                                                            If Obekt88(46).value >= 0.15 Then
                                                                ComboBox15.SelectedIndex = 1
                                                                TextBox17.Text = CStr((Obekt88(46).value * 2) / MASHTAB).Replace(".", ",")
                                                                If TextBox17.Text.Contains("99999") Or TextBox17.Text.Contains("0000") Then
                                                                    TextBox17.Text = Math.Round(CDbl(TextBox17.Text), 1)
                                                                End If
                                                                Label37.Text = "Диаметр, м"
                                                            End If
                                                        Else
                                                            If Obekt88(31).value >= 0.15 Then
                                                                ComboBox15.SelectedIndex = 0
                                                                TextBox17.Text = CStr((Obekt88(31).value * 2) / MASHTAB).Replace(".", ",")
                                                                If TextBox17.Text.Contains("99999") Or TextBox17.Text.Contains("0000") Then
                                                                    TextBox17.Text = Math.Round(CDbl(TextBox17.Text), 1)
                                                                End If
                                                                Label37.Text = "Ширина, м"
                                                            End If
                                                            If Obekt88(44).value >= 0.15 Then
                                                                ComboBox15.SelectedIndex = 1
                                                                TextBox17.Text = CStr((Obekt88(44).value * 2) / MASHTAB).Replace(".", ",")
                                                                If TextBox17.Text.Contains("99999") Or TextBox17.Text.Contains("0000") Then
                                                                    TextBox17.Text = Math.Round(CDbl(TextBox17.Text), 1)
                                                                End If
                                                                Label37.Text = "Диаметр, м"
                                                            End If

                                                        End If

                                                    End If
                                                Catch ex As Exception

                                                End Try


                                            Catch ex As Exception

                                            End Try
                                            Try
                                                ' Attribute 14 fills svoistva 23 and 24 together. A
                                                ' value of "0", like a missing attribute that
                                                ' throws, becomes an empty string, so the two slots
                                                ' always hold the same text or nothing.
                                                If Obekt5(14).TextString = "0" Then
                                                    svoistva(23) = ""
                                                    svoistva(24) = ""

                                                Else
                                                    svoistva(23) = Obekt5(14).TextString
                                                    svoistva(24) = Obekt5(14).TextString
                                                End If
                                            Catch ex As Exception
                                                svoistva(23) = ""
                                                svoistva(24) = ""
                                            End Try


                                            Try
                                                ' Attribute 1 holds MText with a "\P" line break.
                                                ' The part before the break goes to TextBox2 here,
                                                ' and the part after it becomes ComboBox4's text
                                                ' further down.
                                                Dim strTipovoi As String = Obekt5(1).TextString
                                                Try
                                                    ' Removes each MText width code "\W…;" before the
                                                    ' series text is taken. The end used is the first
                                                    ' ";" after "\W", or the first "}" after it when
                                                    ' there is no such ";". If neither character
                                                    ' exists, the loop stops and the text is left as
                                                    ' far as stripping got.
                                                    While strTipovoi.Contains("\W")
                                                        ' Worked example: "{\W0.8;AB}\PC" has First = 1 and
                                                        ' the first ";" at 5, so Remove(1, 5) drops "\W0.8;"
                                                        ' and leaves "{AB}\PC" for the steps below.
                                                        Dim First As Integer = strTipovoi.IndexOf("\W")
                                                        Dim Last As Integer
                                                        If strTipovoi.IndexOf(";", First) >= 0 Then
                                                            Last = strTipovoi.IndexOf(";", First)
                                                        Else
                                                            Last = strTipovoi.IndexOf("}", First)
                                                        End If
                                                        If Last < First Then Exit While
                                                        strTipovoi = strTipovoi.Remove(First, Last - First + 1)
                                                    End While
                                                Catch ex As Exception

                                                End Try


                                                ' PEREKL is chosen from the block kind and the text.
                                                ' A branch kind whose text contains "Отв." gets 0, a
                                                ' branch kind without it gets 1, kinds 4 and 7 get
                                                ' 3, and all others get 2. PEREKL then drives which
                                                ' tabs are shown and how the DataGridView3 rows are
                                                ' filled below. Cases 0 and 1 also differ in whether
                                                ' ComboBox4 and the wire grid's context menu are
                                                ' available.
                                                If strTipovoi.Contains("Отв.") And (Blochege = "3. Ответвление" Or Blochege = "6. Ответвление (без выноски провода)") Then
                                                    ComboBox4.Enabled = False
                                                    TabControl2.SelectedIndex = 2
                                                    PEREKL = 0
                                                    DataGridView1.ContextMenuStrip = Nothing

                                                    ' The underline codes "{\L", "}" and "%%U" are
                                                    ' removed, and in this case only the prefix "Отв. №"
                                                    ' as well, so "{\LОтв. №3}\PX" gives "3". Text
                                                    ' without "\P" makes Substring throw. The Catch then
                                                    ' leaves TextBox2 unchanged, while PEREKL and the
                                                    ' settings made just above keep their new values.
                                                    TextBox2.Text = strTipovoi.Substring(0, strTipovoi.IndexOf("\P")) _
                                                            .Replace("{\L", "") _
                                                            .Replace("}", "") _
                                                        .Replace("%%U", "") _
                                                            .Replace("Отв. №", "")
                                                Else
                                                    If Blochege = "3. Ответвление" Or Blochege = "6. Ответвление (без выноски провода)" Then
                                                        ComboBox4.Enabled = True
                                                        PEREKL = 1
                                                        DataGridView1.ContextMenuStrip = ContextMenuStrip1

                                                        TextBox2.Text = strTipovoi.Substring(0, strTipovoi.IndexOf("\P")) _
                                                        .Replace("{\L", "") _
                                                        .Replace("}", "") _
                                                        .Replace("%%U", "")
                                                    Else
                                                        ' Kinds 4 and 7 get PEREKL 3 and all remaining kinds
                                                        ' get 2. Unlike case 1, both keep ComboBox4 enabled
                                                        ' and the wire grid's context menu attached.
                                                        If Blochege = "4. От существующей" Or Blochege = "7. Существующая (без выноски провода)" Then
                                                            PEREKL = 3
                                                        Else
                                                            PEREKL = 2
                                                        End If
                                                        ComboBox4.Enabled = True
                                                        DataGridView1.ContextMenuStrip = ContextMenuStrip1

                                                        TextBox2.Text = strTipovoi.Substring(0, strTipovoi.IndexOf("\P")) _
                                                        .Replace("{\L", "") _
                                                        .Replace("}", "") _
                                                        .Replace("%%U", "")

                                                    End If
                                                End If

                                            Catch ex As Exception

                                            End Try



                                            ' When Otmetka is set, it overrides attribute 3 once:
                                            ' it is shown and then cleared, so the next read of a
                                            ' pole falls back to the attribute. The
                                            ' empty-selection paths clear Otmetka as well.
                                            If Otmetka = "" Then
                                                TextBox3.Text = Obekt5(3).TextString
                                            Else
                                                TextBox3.Text = Otmetka
                                                Otmetka = ""
                                            End If
                                            Try

                                                ' Button7 reflects the visibility of attribute 1 and
                                                ' Button8 that of attribute 0. svoistva 19, 20 and
                                                ' 21 keep the same states as "1" for shown and "0"
                                                ' for hidden. The two branch kinds and the two
                                                ' existing-line kinds force Button7 off and disable
                                                ' it.
                                                If Blochege = "6. Ответвление (без выноски провода)" Or
                                                    Blochege = "3. Ответвление" Or
                                                    Blochege = "4. От существующей" Or
                                                    Blochege = "7. Существующая (без выноски провода)" Then
                                                    Button7.Enabled = False
                                                    Button7.Text = "Опора-ВЫКЛ"
                                                    svoistva(19) = "0"
                                                Else
                                                    Button7.Enabled = True

                                                    If Obekt5(1).invisible = True Then
                                                        Button7.Text = "Опора-ВЫКЛ"
                                                        svoistva(19) = "0"
                                                    Else
                                                        Button7.Text = "Опора-ВКЛ"
                                                        svoistva(19) = "1"
                                                    End If

                                                End If

                                                ' For kinds 5, 6 and 7 both wire buttons read off
                                                ' without looking at the attributes, and svoistva 20
                                                ' and 21 are set to "0" to match.
                                                If Blochege = "5. Основной (без выноски провода)" Or
                                                    Blochege = "6. Ответвление (без выноски провода)" Or
                                                    Blochege = "7. Существующая (без выноски провода)" Then
                                                    Button8.Text = "Провод-ВЫКЛ"
                                                    svoistva(20) = "0"
                                                    Button9.Text = "L-ВЫКЛ"
                                                    svoistva(21) = "0"
                                                Else

                                                    If Obekt5(0).invisible = True Then
                                                        Button8.Text = "Провод-ВЫКЛ"
                                                        svoistva(20) = "0"
                                                    Else
                                                        Button8.Text = "Провод-ВКЛ"
                                                        svoistva(20) = "1"
                                                    End If

                                                    ' Attribute 5's visibility drives Button9 only under
                                                    ' the AutoCAD and NanoCAD IDs. Under the other ID
                                                    ' the button is disabled and forced to read on, with
                                                    ' svoistva(21) set to "1".
                                                    If progIDstr = "AutoCAD.Application" Or progIDstr = "NanoCAD.Application" Then

                                                        Button9.Enabled = True
                                                        If Obekt5(5).invisible = True Then
                                                            Button9.Text = "L-ВЫКЛ"
                                                            svoistva(21) = "0"
                                                        Else
                                                            Button9.Text = "L-ВКЛ"
                                                            svoistva(21) = "1"
                                                        End If
                                                    Else
                                                        Button9.Enabled = False
                                                        Button9.Text = "L-ВКЛ"
                                                        svoistva(21) = "1"

                                                    End If

                                                End If

                                            Catch ex As Exception

                                            End Try



                                            Try
                                                Try
                                                    ' The wire grid is reset to one empty row with the
                                                    ' count column hidden; the matched-series step below
                                                    ' shows column 1 again for one kind of series. That
                                                    ' column's visibility is then the switch that
                                                    ' decides whether svoistva(6) is built as "Nх(M)"
                                                    ' from row 0 or as a "; "-joined list of all rows.
                                                    DataGridView1.Rows.Clear()
                                                    DataGridView1.RowCount = 1
                                                    DataGridView1.Refresh()
                                                    DataGridView1.Columns(1).Visible = False
                                                    DataGridView1.Columns(2).Visible = True

                                                Catch ex As Exception

                                                End Try

                                                ' A non-empty attribute 0 is parsed into rows. An
                                                ' empty one takes the Else branch, which only fills
                                                ' the combo choices for the matched series and
                                                ' leaves a single empty row.
                                                If Obekt5(0).TextString.ToString <> "" Then

                                                    Dim arr() As String

                                                    ' ArrredPROVIZ keeps one row per parsed entry.
                                                    ' Column 0 holds the text inside "х(…)" or the whole
                                                    ' entry, column 1 the count before "х(" (0 when
                                                    ' there is none), column 2 how many grid rows the
                                                    ' entry becomes, and column 3 a flag set to 1 when
                                                    ' the entry is found in the base. It has room for
                                                    ' 101 entries; a longer list throws and the Catch
                                                    ' keeps what was parsed up to then.
                                                    Dim ArrredPROVIZ(100, 3)
                                                    Dim IKORREKT As Integer = 0
                                                    Dim PROVODITOT = ""
                                                    arr = Obekt5(0).TextString.ToString.Split(";")

                                                    Try
                                                        If arr.Length > 0 Then
                                                            For iii = 0 To arr.Length - 1
                                                                PROVODITOT = arr(iii)
                                                                ' An empty entry, such as the one after a trailing
                                                                ' ";", is skipped. Only one leading space is
                                                                ' removed from each entry.
                                                                If PROVODITOT = "" Then Continue For
                                                                If PROVODITOT.Substring(0, 1) = " " Then
                                                                    PROVODITOT = PROVODITOT.Remove(0, 1)
                                                                End If
                                                                ' For "4х(M)", PLACEhh is 1, so column 0 gets "M"
                                                                ' and column 1 gets 4. The "х" is Cyrillic, so a
                                                                ' Latin x is not recognized. An entry without "х("
                                                                ' is stored whole with a count of 0. CInt on a
                                                                ' non-numeric prefix throws and stops parsing of the
                                                                ' remaining entries.
                                                                If PROVODITOT.Contains("х(") = True Then
                                                                    Dim PLACEhh = PROVODITOT.IndexOf("х(")
                                                                    ArrredPROVIZ(IKORREKT, 0) = PROVODITOT.
                                                                            Remove(0, PLACEhh).
                                                                            Replace("х(", "").
                                                                            Replace(")", "")
                                                                    ArrredPROVIZ(IKORREKT, 1) = CInt(PROVODITOT.
                                                                        Substring(0, PLACEhh))
                                                                    ArrredPROVIZ(IKORREKT, 2) = 1
                                                                    ArrredPROVIZ(IKORREKT, 3) = 0  '  0 нет проверки этой строки
                                                                Else
                                                                    ArrredPROVIZ(IKORREKT, 0) = PROVODITOT
                                                                    ArrredPROVIZ(IKORREKT, 1) = 0  ' кол-во одного провода
                                                                    ArrredPROVIZ(IKORREKT, 2) = 1 ' Отображать фазы
                                                                    ArrredPROVIZ(IKORREKT, 3) = 0  ' 0 нет проверки этой строки
                                                                End If
                                                                IKORREKT += 1
                                                            Next
                                                        End If
                                                    Catch ex As Exception

                                                    End Try

                                                    Try
                                                        ' The series shown in ComboBox3 is looked up in the
                                                        ' base list. A matched series whose column 3 reads
                                                        ' "ВЛН 0,4кВ", with ComboBox4 enabled, switches the
                                                        ' grid to count mode: column 1 becomes visible and
                                                        ' its choices come from DataGridView3 rows whose
                                                        ' column 11 names the series. Any other matched
                                                        ' series fills ComboBox18 from base rows of type
                                                        ' "Трос" and marks which parsed entries exist in the
                                                        ' base.
                                                        For i666 = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1

                                                            If ComboBox3.Text = Первоначальная_База.DataGridView1.Item(1, i666).Value Then

                                                                If CBool(Первоначальная_База.DataGridView1.Item(3, i666).Value = "ВЛН 0,4кВ" And ComboBox4.Enabled = True) Then
                                                                    DataGridView1.Columns(1).Visible = True
                                                                    For i667 = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                                        Try
                                                                            ' Column DISTANCE of each base wire row holds flags
                                                                            ' split on "^". When the tested flag is "1", that
                                                                            ' row's columns 1 and 2, joined by a space, are
                                                                            ' added as a choice to the combo cell in row 0,
                                                                            ' column i668, and the inner loop stops. A row whose
                                                                            ' flag text is too short throws, and only that base
                                                                            ' row is skipped.
                                                                            Dim ArrCELL55 As String() = Первоначальная_База.DataGridView5.Item(DISTANCE, i667).Value.ToString.Split("^")
                                                                            For i668 = 0 To ArrCELL55.Length - 1
                                                                                If ArrCELL55(i666) = "1" Then
                                                                                    Dim CELL As DataGridViewComboBoxCell = DataGridView1.Item(i668, 0)
                                                                                    CELL.Items.Add(Первоначальная_База.DataGridView5.Item(1, i667).Value.ToString _
                                                                                   & " " & Первоначальная_База.DataGridView5.Item(2, i667).Value.ToString)
                                                                                    Exit For
                                                                                End If
                                                                            Next
                                                                        Catch ex As Exception

                                                                        End Try

                                                                    Next
                                                                    Dim CELL2 As DataGridViewComboBoxCell = DataGridView1.Item(1, 0)
                                                                    For i667 = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                                                        If Первоначальная_База.DataGridView3.Item(11, i667).Value = ComboBox3.Text Then
                                                                            ' Duplicates are skipped, so each count offered by
                                                                            ' DataGridView3 for this series appears once among
                                                                            ' the column-1 choices.
                                                                            If Not CELL2.Items.Contains(Первоначальная_База.DataGridView3.Item(3, i667).Value) Then
                                                                                CELL2.Items.Add(Первоначальная_База.DataGridView3.Item(3, i667).Value)
                                                                            End If
                                                                        End If

                                                                    Next
                                                                Else
                                                                    ' ComboBox18 is refilled only on this path, so for
                                                                    ' count-mode series and unmatched series it keeps
                                                                    ' whatever items it had before.
                                                                    ComboBox18.Items.Clear()

                                                                    For i667 = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                                        Try
                                                                            If Первоначальная_База.DataGridView5.Item(1, i667).Value.ToString = "Трос" Then
                                                                                ComboBox18.Items.Add(Первоначальная_База.DataGridView5.Item(2, i667).Value)
                                                                            End If
                                                                        Catch ex As Exception

                                                                        End Try
                                                                        Try
                                                                            Dim ArrCELL66 As String() = Первоначальная_База.DataGridView5.Item(DISTANCE, i667).Value.ToString.Split("^")
                                                                            For i668 = 0 To ArrCELL66.Length - 1
                                                                                If ArrCELL66(i666) = "1" Then
                                                                                    Dim Cell22 As DataGridViewComboBoxCell = DataGridView1.Item(i668, 0)
                                                                                    Cell22.Items.Add(Первоначальная_База.DataGridView5.Item(1, i667).Value.ToString _
                                                                                   & " " & Первоначальная_База.DataGridView5.Item(2, i667).Value.ToString)
                                                                                    Try
                                                                                        For i669 = 0 To IKORREKT - 1
                                                                                            ' A parsed entry whose text equals the base row's
                                                                                            ' "column1 column2" is marked as found. An entry
                                                                                            ' with a count also gets its row number from base
                                                                                            ' column 21: "1" divides the count by 3, so 6 wires
                                                                                            ' give 2 rows, and any other value keeps the count
                                                                                            ' itself as the number of rows.
                                                                                            If Первоначальная_База.DataGridView5.Item(1, i667).Value.ToString _
                                                                                        & " " & Первоначальная_База.DataGridView5.Item(2, i667).Value.ToString = ArrredPROVIZ(i669, 0) Then
                                                                                                ArrredPROVIZ(i669, 3) = 1
                                                                                                If ArrredPROVIZ(i669, 1) <> 0 Then
                                                                                                    If Первоначальная_База.DataGridView5.Item(21, i667).Value.ToString = "1" Then
                                                                                                        ArrredPROVIZ(i669, 2) = ArrredPROVIZ(i669, 1) / 3
                                                                                                    Else
                                                                                                        ArrredPROVIZ(i669, 2) = ArrredPROVIZ(i669, 1)
                                                                                                    End If

                                                                                                End If
                                                                                            End If
                                                                                        Next
                                                                                    Catch ex As Exception

                                                                                    End Try

                                                                                    Exit For
                                                                                End If
                                                                            Next
                                                                        Catch ex As Exception

                                                                        End Try
                                                                    Next
                                                                End If
                                                                ' Exit For stops at the first matching series. When
                                                                ' no series matches, the last-row branch still marks
                                                                ' parsed entries against the whole wire base and
                                                                ' sets their row numbers the same way, but it adds
                                                                ' no choices to the grid.
                                                                Exit For
                                                            Else
                                                                If i666 = Первоначальная_База.DataGridView1.Rows.Count - 1 Then
                                                                    Try
                                                                        For i667 = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                                            Try
                                                                                For i668 = 0 To IKORREKT - 1
                                                                                    If Первоначальная_База.DataGridView5.Item(1, i667).Value.ToString _
                                                                                    & " " & Первоначальная_База.DataGridView5.Item(2, i667).Value.ToString = ArrredPROVIZ(i668, 0) Then
                                                                                        ArrredPROVIZ(i668, 3) = 1
                                                                                        If ArrredPROVIZ(i668, 1) <> 0 Then
                                                                                            If Первоначальная_База.DataGridView5.Item(21, i667).Value.ToString = "1" Then
                                                                                                ArrredPROVIZ(i668, 2) = ArrredPROVIZ(i668, 1) / 3
                                                                                            Else
                                                                                                ArrredPROVIZ(i668, 2) = ArrredPROVIZ(i668, 1)
                                                                                            End If

                                                                                        End If
                                                                                        Exit For
                                                                                    End If
                                                                                Next
                                                                            Catch ex As Exception

                                                                            End Try


                                                                        Next
                                                                    Catch ex As Exception

                                                                    End Try

                                                                End If
                                                            End If


                                                        Next



                                                    Catch ex As Exception

                                                    End Try

                                                    Try
                                                        Dim i666 As Integer = 0
                                                        ' The parsed entries are expanded into grid rows,
                                                        ' each entry giving ArrredPROVIZ(,2) rows. The first
                                                        ' row overall is filled in place, and every later
                                                        ' one is appended with AddCopy(0). A value that is
                                                        ' not among a cell's choices is added, and the row's
                                                        ' column 2 is painted red to flag it as absent from
                                                        ' the base. With "6х(M)" and a column-21 flag of
                                                        ' "1", this yields two rows of "M".
                                                        For iPloop = 0 To IKORREKT - 1

                                                            For iiLoop = 1 To ArrredPROVIZ(iPloop, 2)   ' Или ((количество проводов)/3) или
                                                                If i666 = 0 Then

                                                                    Dim celMarka As DataGridViewComboBoxCell = DataGridView1.Item(0, i666)
                                                                    If celMarka.Items.Contains(ArrredPROVIZ(iPloop, 0)) Then
                                                                        DataGridView1.Item(0, i666).Value = ArrredPROVIZ(iPloop, 0)
                                                                    Else
                                                                        celMarka.Items.Add(ArrredPROVIZ(iPloop, 0))
                                                                        DataGridView1.Item(0, i666).Value = ArrredPROVIZ(iPloop, 0)
                                                                        DataGridView1.Item(2, i666).Style.BackColor = Color.Red
                                                                    End If

                                                                    ' In count mode only row 0 gets a count. An unknown
                                                                    ' count is added as a choice and marks the row red,
                                                                    ' just like an unknown value in column 0.
                                                                    If DataGridView1.Columns(1).Visible = True Then

                                                                        Dim CELL As DataGridViewComboBoxCell = DataGridView1.Item(1, i666)
                                                                        If CELL.Items.Contains(CStr(ArrredPROVIZ(iPloop, 1))) Then
                                                                            DataGridView1.Item(1, i666).Value = CStr(ArrredPROVIZ(iPloop, 1))
                                                                        Else
                                                                            CELL.Items.Add(CStr(ArrredPROVIZ(iPloop, 1)))
                                                                            DataGridView1.Item(1, i666).Value = CStr(ArrredPROVIZ(iPloop, 1))
                                                                            DataGridView1.Item(2, i666).Style.BackColor = Color.Red
                                                                        End If


                                                                    End If
                                                                Else
                                                                    DataGridView1.Rows.AddCopy(0)

                                                                    Dim celMarka As DataGridViewComboBoxCell = DataGridView1.Item(0, i666)
                                                                    If celMarka.Items.Contains(ArrredPROVIZ(iPloop, 0)) Then
                                                                        DataGridView1.Item(0, i666).Value = ArrredPROVIZ(iPloop, 0)
                                                                    Else
                                                                        celMarka.Items.Add(ArrredPROVIZ(iPloop, 0))
                                                                        DataGridView1.Item(0, i666).Value = ArrredPROVIZ(iPloop, 0)
                                                                        DataGridView1.Item(2, i666).Style.BackColor = Color.Red
                                                                    End If

                                                                End If
                                                                i666 += 1
                                                            Next

                                                        Next
                                                    Catch ex As Exception

                                                    End Try

                                                Else
                                                    ' For an empty attribute 0 the grid is reset again
                                                    ' and only the choices for the matched series are
                                                    ' filled. If no series matches, column 2 is hidden
                                                    ' instead.
                                                    Try
                                                        DataGridView1.Rows.Clear()
                                                        DataGridView1.RowCount = 1
                                                        DataGridView1.Refresh()
                                                        DataGridView1.Columns(2).Visible = True
                                                    Catch ex As Exception

                                                    End Try

                                                    Try
                                                        For i666 = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                                                            If ComboBox3.Text = Первоначальная_База.DataGridView1.Item(1, i666).Value Then
                                                                For i667 = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                                    Try
                                                                        Dim ArrCELL66 As String() = Первоначальная_База.DataGridView5.Item(DISTANCE, i667).Value.ToString.Split("^")
                                                                        For i668 = 0 To ArrCELL66.Length - 1
                                                                            If CBool(ArrCELL66(i666) = "1") Then
                                                                                Dim CELL2 As DataGridViewComboBoxCell = DataGridView1.Item(i668, 0)
                                                                                CELL2.Items.Add(Первоначальная_База.DataGridView5.Item(1, i667).Value.ToString _
                                                               & " " & Первоначальная_База.DataGridView5.Item(2, i667).Value.ToString)
                                                                                Exit For
                                                                            End If
                                                                        Next
                                                                    Catch ex As Exception

                                                                    End Try

                                                                Next
                                                                Exit For
                                                            Else
                                                                If i666 = Первоначальная_База.DataGridView1.Rows.Count - 1 Then
                                                                    Try
                                                                        DataGridView1.Rows.Clear()
                                                                        DataGridView1.RowCount = 1
                                                                        DataGridView1.Refresh()
                                                                        DataGridView1.Columns(2).Visible = False
                                                                    Catch ex As Exception

                                                                    End Try

                                                                End If
                                                            End If
                                                        Next
                                                    Catch ex As Exception

                                                    End Try

                                                End If

                                                ' In list mode the header carries the row count; for
                                                ' example, three rows give "Провод/Кабель (3 шт.)".
                                                ' Count mode uses a fixed caption instead.
                                                SPECKOLVO = DataGridView1.RowCount
                                                If DataGridView1.Columns(1).Visible = True Then
                                                    DataGridView1.Columns(0).HeaderText = "Марка провода:"
                                                Else

                                                    DataGridView1.Columns(0).HeaderText = "Провод/Кабель (" & DataGridView1.Rows.Count & " шт.)"
                                                End If

                                            Catch ex As Exception

                                            End Try


                                            Try
                                                ' Text heights of attributes 1 and 0 are stored with
                                                ' comma decimals in svoistva 27 and 28 and shown in
                                                ' ToolStripTextBox2 and ToolStripTextBox4. A failure
                                                ' leaves both slots with their previous values.
                                                svoistva(27) = CStr(Obekt5(1).Height).Replace(".", ",")
                                                svoistva(28) = CStr(Obekt5(0).Height).Replace(".", ",")
                                                ToolStripTextBox2.Text = svoistva(27)
                                                ToolStripTextBox4.Text = svoistva(28)
                                            Catch ex As Exception

                                            End Try

                                            ' Under the AutoCAD and NanoCAD IDs, each value read
                                            ' from the attributes is stored twice, in pairs of
                                            ' svoistva slots: 11/13, 12/14, 15/16, 18/37, 25/26,
                                            ' 29/31, 30/32, 33/35 and 34/36. The two copies are
                                            ' equal right after a read. Slot 17 keeps the
                                            ' block-kind text.
                                            If progIDstr = "AutoCAD.Application" Or progIDstr = "NanoCAD.Application" Then
                                                svoistva(11) = Obekt5(7).TextString
                                                svoistva(12) = Obekt5(8).TextString

                                                svoistva(13) = svoistva(11)
                                                svoistva(14) = svoistva(12)
                                                svoistva(15) = Obekt5(9).TextString
                                                svoistva(16) = svoistva(15)


                                                svoistva(17) = Obekt88(23).value
                                                svoistva(18) = Obekt5(11).TextString


                                                svoistva(37) = svoistva(18)

                                                svoistva(25) = Obekt5(13).TextString
                                                svoistva(26) = svoistva(25)
                                                Try
                                                    svoistva(29) = Obekt5(16).TextString
                                                    svoistva(30) = Obekt5(17).TextString
                                                    svoistva(31) = svoistva(29)
                                                    svoistva(32) = svoistva(30)
                                                    ' Here svoistva 33 and 34 come from attribute
                                                    ' DISTANCE and attribute 12; under the other ID they
                                                    ' come from DISTANCE and attribute 5. The code below
                                                    ' reads 33 either as "^"-separated items of
                                                    ' "text;number" or as a single "text;number", and 34
                                                    ' as "^"-separated values in the same order.
                                                    svoistva(33) = Obekt5(DISTANCE).TextString
                                                    svoistva(34) = Obekt5(12).TextString

                                                    svoistva(35) = svoistva(33)
                                                    svoistva(36) = svoistva(34)


                                                Catch ex As Exception

                                                End Try


                                            End If

                                            ' Under the third ID, slots 25, 26, 29 and 30 are
                                            ' cleared instead of read, and attribute 5 replaces
                                            ' attribute 12 as the source for 34 and 36. These
                                            ' reads have no inner Try, so a missing attribute
                                            ' sends control to the surrounding Catch.
                                            If progIDstr = "BricscadApp.AcadApplication" Then
                                                svoistva(11) = Obekt5(7).TextString
                                                svoistva(12) = Obekt5(8).TextString

                                                svoistva(13) = Obekt5(7).TextString
                                                svoistva(14) = Obekt5(8).TextString


                                                svoistva(15) = Obekt5(9).TextString
                                                svoistva(16) = Obekt5(9).TextString

                                                svoistva(17) = Obekt88(23).value
                                                svoistva(18) = Obekt5(11).TextString

                                                svoistva(37) = svoistva(18)


                                                svoistva(25) = ""
                                                svoistva(26) = ""

                                                svoistva(29) = ""
                                                svoistva(30) = ""

                                                svoistva(33) = Obekt5(DISTANCE).TextString
                                                svoistva(34) = Obekt5(5).TextString

                                                svoistva(35) = Obekt5(DISTANCE).TextString
                                                svoistva(36) = Obekt5(5).TextString

                                            End If

                                            ' An empty svoistva(15) is turned into "0" in both
                                            ' copies, so later comparisons never see an empty
                                            ' value there.
                                            If svoistva(15) = "" Then
                                                svoistva(15) = "0"
                                                svoistva(16) = "0"
                                            End If

                                            Try


                                                ' PictureBox7 shows by default. PictureBox6 replaces
                                                ' it only when the PEREKL 0 path finds a non-empty
                                                ' value in svoistva(33). The related combos, text
                                                ' boxes and DataGridView3 are emptied first, so
                                                ' nothing from the previous pole remains.
                                                PictureBox6.Visible = False
                                                PictureBox7.Visible = True

                                                ComboBox16.Text = Nothing
                                                ComboBox17.Text = Nothing
                                                TextBox18.Text = ""
                                                TextBox19.Text = ""
                                                DataGridView3.RowCount = 0

                                                ' For PEREKL 2, all seven pages are first passed to
                                                ' TabShow with True at positions 0 to 6, and then
                                                ' TabPage10 and TabPage11 with False. The visible
                                                ' set therefore depends only on this pole, not on
                                                ' what a previous read hid. TabPage13 is also hidden
                                                ' while DataGridView5 has no rows.
                                                If PEREKL = 2 Then
                                                    TabShow(TabControl2, TabPage4, True, 0)
                                                    TabShow(TabControl2, TabPage5, True, 1)
                                                    TabShow(TabControl2, TabPage10, True, 2)
                                                    TabShow(TabControl2, TabPage11, True, 3)
                                                    TabShow(TabControl2, TabPage12, True, 4)
                                                    TabShow(TabControl2, TabPage13, True, 5)
                                                    TabShow(TabControl2, TabPage15, True, 6)

                                                    TabShow(TabControl2, TabPage10, False, 0)
                                                    TabShow(TabControl2, TabPage11, False, 0)

                                                    If DataGridView5.RowCount = 0 Then TabShow(TabControl2, TabPage13, False, 0)

                                                    ' ComboBox16 gets the items "1" to n for the n wire
                                                    ' rows. The list is rebuilt only when the count
                                                    ' differs, so an existing selection survives when
                                                    ' the row count did not change.
                                                    If ComboBox16.Items.Count <> DataGridView1.RowCount Then
                                                        ComboBox16.Items.Clear()
                                                        For iFFOR = 1 To DataGridView1.RowCount
                                                            ComboBox16.Items.Add(CStr(iFFOR))
                                                        Next
                                                    End If

                                                    Try
                                                        ' In count mode DataGridView4 gets two rows when the
                                                        ' row-0 count exceeds 5 and one row otherwise. In
                                                        ' list mode it gets one row per wire row. Column 0
                                                        ' numbers the rows starting from "1".
                                                        DataGridView4.RowCount = 0
                                                        If DataGridView1.Columns(1).Visible = True Then

                                                            If CInt(DataGridView1.Item(1, 0).Value) > 5 Then
                                                                DataGridView4.RowCount = 2
                                                            Else
                                                                DataGridView4.RowCount = 1
                                                            End If

                                                        Else
                                                            DataGridView4.RowCount = DataGridView1.RowCount
                                                        End If


                                                        For iiiii666 = 1 To DataGridView4.RowCount
                                                            DataGridView4.Item(0, iiiii666 - 1).Value = CStr(iiiii666)
                                                        Next
                                                        ' svoistva(33) holds "^"-separated items, each
                                                        ' "text;…", and svoistva(34) holds matching
                                                        ' "^"-separated values. A text without a tag gets "
                                                        ' (3ф.)". The tag picks the column 1 caption and is
                                                        ' stripped for column 2, so "A^B (1ф.№2)" gives the
                                                        ' rows "3-ф."/"A" and "1-ф. (ф. №2)"/"B". More items
                                                        ' than rows, or fewer values in 34, make an indexer
                                                        ' throw, and the Catch stops the filling.
                                                        If svoistva(33) <> "" And svoistva(33) <> "0" Then
                                                            Dim arr222 As String() = (svoistva(33)).Split("^")
                                                            Dim arr333 As String() = (svoistva(34)).Split("^")
                                                            For ireadprov = 0 To arr222.Length - 1
                                                                Dim arr111 As String() = (arr222(ireadprov)).Split(";")
                                                                If arr111(0) <> "" Then
                                                                    If arr111(0) <> "" Then
                                                                        If arr111(0).Contains("(1ф.№1)") = False And arr111(0).Contains("(1ф.№2)") = False And arr111(0).Contains("(1ф.№3)") = False And arr111(0).Contains("(3ф.)") = False Then
                                                                            arr111(0) = arr111(0) & " (3ф.)"

                                                                        End If
                                                                    End If
                                                                    If arr111(0).Contains("(1ф.№1)") Then DataGridView4.Item(1, ireadprov).Value = "1-ф. (ф. №1)"
                                                                    If arr111(0).Contains("(1ф.№2)") Then DataGridView4.Item(1, ireadprov).Value = "1-ф. (ф. №2)"
                                                                    If arr111(0).Contains("(1ф.№3)") Then DataGridView4.Item(1, ireadprov).Value = "1-ф. (ф. №3)"
                                                                    If arr111(0).Contains("(3ф.)") Then DataGridView4.Item(1, ireadprov).Value = "3-ф."

                                                                    DataGridView4.Item(2, ireadprov).Value = arr111(0).Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "")
                                                                    DataGridView4.Item(3, ireadprov).Value = arr333(ireadprov)
                                                                    DataGridView4.Item(4, ireadprov).Value = "+"
                                                                End If
                                                            Next
                                                        End If
                                                        ' CurrentCell and the selection are cleared after
                                                        ' the programmatic fill, so no cell appears
                                                        ' selected.
                                                        DataGridView4.CurrentCell = Nothing
                                                        DataGridView4.ClearSelection()
                                                    Catch ex As Exception

                                                    End Try

                                                End If
                                                ' After the same reset, PEREKL 0 hides TabPage4,
                                                ' TabPage5, TabPage12, TabPage13 and TabPage15,
                                                ' which leaves only TabPage10 and TabPage11.
                                                If PEREKL = 0 Then
                                                    TabShow(TabControl2, TabPage4, True, 0)
                                                    TabShow(TabControl2, TabPage5, True, 1)
                                                    TabShow(TabControl2, TabPage10, True, 2)
                                                    TabShow(TabControl2, TabPage11, True, 3)
                                                    TabShow(TabControl2, TabPage12, True, 4)
                                                    TabShow(TabControl2, TabPage13, True, 5)
                                                    TabShow(TabControl2, TabPage15, True, 6)

                                                    TabShow(TabControl2, TabPage4, False, 0)
                                                    TabShow(TabControl2, TabPage5, False, 0)
                                                    TabShow(TabControl2, TabPage12, False, 0)
                                                    TabShow(TabControl2, TabPage13, False, 0)
                                                    TabShow(TabControl2, TabPage15, False, 0)

                                                    ' svoistva(18) holds ";"-separated names. Each name
                                                    ' becomes a row of DataGridView3 and an item from
                                                    ' "1" to n in ComboBox16, replacing the wire-row
                                                    ' numbering set up for other cases. Row 0's choices
                                                    ' are copied from the first wire-grid cell, and one
                                                    ' leading space is trimmed from each name. A name
                                                    ' not yet among a cell's choices is added so it can
                                                    ' be displayed.
                                                    If svoistva(18) <> "" And svoistva(18) <> "0" Then
                                                        DataGridView3.RowCount = 1
                                                        Dim arr333 As String() = (svoistva(18)).Split(";")
                                                        ComboBox16.Items.Clear()
                                                        For i666 = 1 To arr333.Length
                                                            ComboBox16.Items.Add(CStr(i666))
                                                            Try

                                                                Dim CELL As DataGridViewComboBoxCell = DataGridView1.Item(0, 0)
                                                                Dim CELL2 As DataGridViewComboBoxCell
                                                                Dim reper = arr333(i666 - 1)
                                                                If reper.StartsWith(" ") Then reper = reper.Remove(0, 1)
                                                                If i666 = 1 Then
                                                                    CELL2 = DataGridView3.Item(0, i666 - 1)
                                                                    For i667 = 0 To CELL.Items.Count - 1
                                                                        CELL2.Items.Add(CELL.Items(i667))
                                                                    Next


                                                                    If CELL2.Items.Contains(reper) Then
                                                                        DataGridView3.Item(0, 0).Value = reper
                                                                    Else
                                                                        CELL2.Items.Add(reper)
                                                                        DataGridView3.Item(0, 0).Value = reper
                                                                    End If
                                                                Else
                                                                    DataGridView3.Rows.AddCopy(0)

                                                                    CELL2 = DataGridView3.Item(0, i666 - 1)

                                                                    If CELL2.Items.Contains(reper) Then
                                                                        DataGridView3.Item(0, i666 - 1).Value = reper
                                                                    Else
                                                                        CELL2.Items.Add(reper)
                                                                        DataGridView3.Item(0, i666 - 1).Value = reper
                                                                    End If
                                                                End If
                                                            Catch ex As Exception

                                                            End Try


                                                        Next

                                                        DataGridView3.CurrentCell = Nothing
                                                        DataGridView3.ClearSelection()
                                                    End If

                                                    ' Here svoistva(33) is split on ";" rather than "^".
                                                    ' Item 1 selects the ComboBox16 entry, and item 0
                                                    ' gives the tag and the text. A text without a tag
                                                    ' gets " (3ф.)" appended, and the rebuilt
                                                    ' "text;number" string is written back to both
                                                    ' svoistva 33 and 35. A string without ";" makes
                                                    ' arr333(1) throw, and the surrounding Catch skips
                                                    ' the rest of the tab setup.
                                                    If svoistva(33) <> "" And svoistva(33) <> "0" Then
                                                        Dim arr333 As String() = (svoistva(33)).Split(";")

                                                        If arr333(0) <> "" Then
                                                            If ComboBox16.Items.Contains(arr333(1)) Then ComboBox16.Text = arr333(1)
                                                            If arr333(0) <> "" Then
                                                                If arr333(0).Contains("(1ф.№1)") = False And arr333(0).Contains("(1ф.№2)") = False And arr333(0).Contains("(1ф.№3)") = False And arr333(0).Contains("(3ф.)") = False Then
                                                                    arr333(0) = arr333(0) & " (3ф.)"
                                                                    svoistva(33) = arr333(0) & ";" & arr333(1)
                                                                    svoistva(35) = svoistva(33)
                                                                End If
                                                            End If
                                                            ' The tag picks the ComboBox17 caption and is then
                                                            ' removed for TextBox18; for example, "B (1ф.№3)"
                                                            ' shows "1-фазное (фаза №3)" and "B".
                                                            If arr333(0).Contains("(1ф.№1)") Then ComboBox17.Text = "1-фазное (фаза №1)"
                                                            If arr333(0).Contains("(1ф.№2)") Then ComboBox17.Text = "1-фазное (фаза №2)"
                                                            If arr333(0).Contains("(1ф.№3)") Then ComboBox17.Text = "1-фазное (фаза №3)"
                                                            If arr333(0).Contains("(3ф.)") Then ComboBox17.Text = "3-фазное"

                                                            TextBox18.Text = arr333(0).Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "")


                                                            TextBox19.Text = svoistva(34)
                                                            ' The picture swap happens only when the text is
                                                            ' neither empty nor "0", so a cleared value keeps
                                                            ' PictureBox7 showing.
                                                            If TextBox18.Text <> "" And TextBox18.Text <> "0" Then
                                                                PictureBox6.Visible = True
                                                                PictureBox7.Visible = False
                                                            End If
                                                        End If

                                                    End If
                                                End If

                                                ' PEREKL 1 hides TabPage4, TabPage5 and TabPage10;
                                                ' PEREKL 3 hides only TabPage10. Both hide
                                                ' TabPage13. For PEREKL 1 the series and type combos
                                                ' are locked as well. The DataGridView3 rows and
                                                ' DataGridView4 are then filled exactly as in the
                                                ' PEREKL 0 and 2 paths.
                                                If PEREKL = 1 Or PEREKL = 3 Then
                                                    TabShow(TabControl2, TabPage4, True, 0)
                                                    TabShow(TabControl2, TabPage5, True, 1)
                                                    TabShow(TabControl2, TabPage10, True, 2)
                                                    TabShow(TabControl2, TabPage11, True, 3)
                                                    TabShow(TabControl2, TabPage12, True, 4)
                                                    TabShow(TabControl2, TabPage13, True, 5)
                                                    TabShow(TabControl2, TabPage15, True, 6)
                                                    If PEREKL = 1 Then
                                                        TabShow(TabControl2, TabPage4, False, 0)
                                                        TabShow(TabControl2, TabPage5, False, 0)
                                                        TabShow(TabControl2, TabPage10, False, 0)
                                                    Else
                                                        TabShow(TabControl2, TabPage10, False, 0)
                                                    End If
                                                    TabShow(TabControl2, TabPage13, False, 0)

                                                    If PEREKL = 1 Then
                                                        ComboBox4.Enabled = False
                                                        ComboBox3.Enabled = False
                                                    End If

                                                    If svoistva(18) <> "" And svoistva(18) <> "0" Then
                                                        DataGridView3.RowCount = 1
                                                        Dim arr333 As String() = (svoistva(18)).Split(";")
                                                        ComboBox16.Items.Clear()
                                                        For i666 = 1 To arr333.Length

                                                            ComboBox16.Items.Add(CStr(i666))
                                                            Try
                                                                Dim CELL As DataGridViewComboBoxCell = DataGridView1.Item(0, 0)
                                                                Dim CELL2 As DataGridViewComboBoxCell
                                                                Dim reper = arr333(i666 - 1)
                                                                If reper.StartsWith(" ") Then reper = reper.Remove(0, 1)
                                                                If i666 = 1 Then
                                                                    CELL2 = DataGridView3.Item(0, i666 - 1)

                                                                    For i667 = 0 To CELL.Items.Count - 1
                                                                        CELL2.Items.Add(CELL.Items(i667))
                                                                    Next
                                                                    If CELL2.Items.Contains(reper) Then
                                                                        DataGridView3.Item(0, 0).Value = reper
                                                                    Else
                                                                        CELL2.Items.Add(reper)
                                                                        DataGridView3.Item(0, 0).Value = reper
                                                                    End If
                                                                Else
                                                                    DataGridView3.Rows.AddCopy(0)
                                                                    CELL2 = DataGridView3.Item(0, i666 - 1)
                                                                    If CELL2.Items.Contains(reper) Then
                                                                        DataGridView3.Item(0, i666 - 1).Value = reper
                                                                    Else
                                                                        CELL2.Items.Add(reper)
                                                                        DataGridView3.Item(0, i666 - 1).Value = reper
                                                                    End If
                                                                End If
                                                            Catch ex As Exception

                                                            End Try


                                                        Next
                                                        DataGridView3.CurrentCell = Nothing
                                                        DataGridView3.ClearSelection()
                                                    End If

                                                    Try
                                                        DataGridView4.RowCount = 0
                                                        If DataGridView1.Columns(1).Visible = True Then

                                                            If CInt(DataGridView1.Item(1, 0).Value) > 5 Then
                                                                DataGridView4.RowCount = 2
                                                            Else
                                                                DataGridView4.RowCount = 1
                                                            End If

                                                        Else
                                                            DataGridView4.RowCount = DataGridView1.RowCount
                                                        End If


                                                        For iiiii666 = 1 To DataGridView4.RowCount
                                                            DataGridView4.Item(0, iiiii666 - 1).Value = CStr(iiiii666)
                                                        Next

                                                        If svoistva(33) <> "" And svoistva(33) <> "0" Then
                                                            Dim arr333 As String() = (svoistva(33)).Split("^")
                                                            Dim arr334 As String() = (svoistva(34)).Split("^")

                                                            For i666 = 0 To arr333.Length - 1
                                                                Dim arr111 As String() = (arr333(i666)).Split(";")
                                                                If arr111(0) <> "" Then
                                                                    If arr111(0) <> "" Then
                                                                        If arr111(0).Contains("(1ф.№1)") = False And arr111(0).Contains("(1ф.№2)") = False And arr111(0).Contains("(1ф.№3)") = False And arr111(0).Contains("(3ф.)") = False Then
                                                                            arr111(0) = arr111(0) & " (3ф.)"

                                                                        End If
                                                                    End If
                                                                    If arr111(0).Contains("(1ф.№1)") Then DataGridView4.Item(1, i666).Value = "1-ф. (ф. №1)"
                                                                    If arr111(0).Contains("(1ф.№2)") Then DataGridView4.Item(1, i666).Value = "1-ф. (ф. №2)"
                                                                    If arr111(0).Contains("(1ф.№3)") Then DataGridView4.Item(1, i666).Value = "1-ф. (ф. №3)"
                                                                    If arr111(0).Contains("(3ф.)") Then DataGridView4.Item(1, i666).Value = "3-ф."

                                                                    DataGridView4.Item(2, i666).Value = arr111(0).Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "")
                                                                    DataGridView4.Item(3, i666).Value = arr334(i666)
                                                                    DataGridView4.Item(4, i666).Value = "+"
                                                                End If
                                                            Next
                                                        End If
                                                        DataGridView4.CurrentCell = Nothing
                                                        DataGridView4.ClearSelection()
                                                    Catch ex As Exception

                                                    End Try

                                                End If

                                            Catch ex As Exception

                                            End Try


                                            'Собираем значения свойств опоры в массив
                                            Try

                                                ' When attribute 18 is set, it is ";"-separated, and
                                                ' its first item selects ComboBox18, being added as
                                                ' a new item if the list lacks it. svoistva(41)
                                                ' copies the result. An empty or "0" attribute
                                                ' clears the combo text and leaves svoistva(41)
                                                ' unchanged.
                                                If CBool(Obekt5(18).TextString <> "0" And Obekt5(18).TextString <> "") Then


                                                    Dim arr34 As String() = (Obekt5(18).TextString).ToString.Split(";")
                                                    If ComboBox18.Items.Contains(arr34(0)) Then
                                                        ComboBox18.Text = arr34(0)
                                                    Else
                                                        ComboBox18.Items.Add(arr34(0))
                                                        ComboBox18.Text = arr34(0)
                                                    End If
                                                    svoistva(41) = ComboBox18.Text
                                                Else
                                                    ComboBox18.Text = Nothing
                                                End If
                                            Catch ex As Exception

                                            End Try
                                            Try

                                                ' An empty attribute 6 is filled in on the drawing
                                                ' itself: PEREKL 0 writes "Ответвительная линия",
                                                ' and any other value writes "Магистральная линия".
                                                ' Setting TextString changes the block reference in
                                                ' the document, so merely selecting such a pole
                                                ' modifies the drawing.
                                                Dim STROKASHHH As String = Obekt5(6).TextString
                                                If STROKASHHH <> "" Then
                                                    ComboBox9.Text = Obekt5(6).TextString
                                                Else
                                                    If PEREKL = 0 Then
                                                        Obekt5(6).TextString = "Ответвительная линия"
                                                    Else
                                                        Obekt5(6).TextString = "Магистральная линия"
                                                    End If
                                                    ComboBox9.Text = Obekt5(6).TextString
                                                End If
                                            Catch ex As Exception

                                            End Try
                                            Try
                                                ComboBox4.Items.Clear()

                                                Try
                                                    ' ComboBox4's items are cleared and its text is set
                                                    ' to the part of attribute 1 after "\P"; for
                                                    ' example, "X\PY" gives "Y". IndexOf plus 2 skips
                                                    ' both characters of the break code.
                                                    ComboBox4.Text = Obekt5(1).TextString.ToString.
                                                            Remove(0, Obekt5(1).TextString.ToString.IndexOf("\P") + 2)
                                                Catch ex As Exception

                                                End Try

                                                ' When the series was not found, the pole type is
                                                ' also flagged red, and brace values below 1000 are
                                                ' reset to "0". The comparison of text with a number
                                                ' relies on implicit conversion, and non-numeric
                                                ' text throws into the local Catch. Otherwise
                                                ' GEOMETRIA(1) runs.
                                                If Label5.Text = "НЕТ такого типового в БД!!!" Then
                                                    Label6.Text = "Такой опоры НЕТ в проекте!!!"
                                                    Label6.ForeColor = Color.Red
                                                    Try
                                                        If TextBox4.Text < 1000 Then TextBox4.Text = "0"
                                                        If TextBox5.Text < 1000 Then TextBox5.Text = "0"

                                                        Label9.ForeColor = Color.Red
                                                        Label10.ForeColor = Color.Red
                                                        Label11.ForeColor = Color.Red

                                                    Catch ex As Exception

                                                    End Try
                                                Else
                                                    GEOMETRIA(1)
                                                End If

                                                ' ComboBox4's items were cleared just above, so
                                                ' Contains is true only if the items were refilled
                                                ' in between. The red "not in series" caption is
                                                ' skipped for "Ответвительная линия" and for PEREKL
                                                ' 1.
                                                If ComboBox4.Items.Contains(ComboBox4.Text) = False And ComboBox9.Text <> "Ответвительная линия" And PEREKL <> 1 Then
                                                    Label6.Text = "НЕТ такой опоры в типовом!!!"
                                                    Label6.ForeColor = Color.Red
                                                Else
                                                    Label6.Text = "Марка опоры:"
                                                    Label6.ForeColor = Color.Black
                                                End If

                                            Catch ex As Exception

                                            End Try


                                            ' Attribute 4 is read outside any inner Try, so a
                                            ' block without it sends control to the surrounding
                                            ' Catch and skips the svoistva snapshot below.
                                            TextBox6.Text = Obekt5(4).TextString

                                            Try
                                                ' ComboBox5 defaults to index 0 and then takes the
                                                ' index stored as text in attribute 19. A
                                                ' non-numeric or out-of-range value throws after
                                                ' index 0 was already set, so the default stays.
                                                ComboBox5.SelectedIndex = 0
                                                If Obekt5(19).TextString <> "" Then
                                                    ComboBox5.SelectedIndex = CInt(Obekt5(19).TextString)
                                                End If
                                            Catch ex As Exception

                                            End Try


                                            ' svoistva 0 to 5 take the values just shown, so these
                                            ' slots hold what the controls display at the end of
                                            ' the read.
                                            svoistva(0) = ComboBox3.Text
                                            svoistva(1) = ComboBox4.Text
                                            svoistva(2) = TextBox2.Text
                                            svoistva(3) = TextBox3.Text
                                            svoistva(4) = TextBox4.Text
                                            svoistva(5) = TextBox5.Text

                                            ' svoistva(22) encodes both shapes as
                                            ' "shape*size*shape*size". The first shape is 0, 1 or
                                            ' 2 from ComboBox12 with TextBox15, and the second is
                                            ' 0 or 1 from ComboBox15 with TextBox17. For example,
                                            ' square 0,5 with round 0,3 gives "0*0,5*1*0,3". Any
                                            ' ComboBox15 index other than 0, including none,
                                            ' writes 1.
                                            If ComboBox12.SelectedIndex = 0 Then svoistva(22) = "0*" & TextBox15.Text
                                            If ComboBox12.SelectedIndex = 1 Then svoistva(22) = "1*" & TextBox15.Text
                                            If ComboBox12.SelectedIndex = 2 Then svoistva(22) = "2*" & TextBox15.Text
                                            If ComboBox15.SelectedIndex = 0 Then
                                                svoistva(22) = svoistva(22) & "*0*" & TextBox17.Text
                                            Else
                                                svoistva(22) = svoistva(22) & "*1*" & TextBox17.Text
                                            End If

                                            'Собираем значения свойств провода в массив
                                            Try
                                                ' In count mode svoistva(6) becomes "countх(value)"
                                                ' from row 0, such as "4х(M)". In list mode the
                                                ' formatted values of column 0 are joined with "; ",
                                                ' such as "A; B". These are the same two formats
                                                ' parsed from attribute 0 above.
                                                If DataGridView1.Columns(1).Visible = True Then
                                                    svoistva(6) = DataGridView1.Item(1, 0).Value + "х(" +
                                                        DataGridView1.Item(0, 0).Value + ")"
                                                Else
                                                    Dim PROVIZTEXT As String = ""
                                                    Dim PROSTEXT As DataGridViewComboBoxCell
                                                    For iFOR = 0 To DataGridView1.Rows.Count - 1
                                                        PROSTEXT = DataGridView1.Item(0, iFOR)
                                                        If iFOR = DataGridView1.Rows.Count - 1 Then
                                                            PROVIZTEXT += PROSTEXT.GetEditedFormattedValue(0, DataGridViewDataErrorContexts.Commit)
                                                        Else
                                                            PROVIZTEXT = PROVIZTEXT + PROSTEXT.GetEditedFormattedValue(0, DataGridViewDataErrorContexts.Commit) + "; "
                                                        End If
                                                    Next

                                                    svoistva(6) = PROVIZTEXT
                                                End If

                                            Catch ex As Exception

                                            End Try


                                            ' svoistva(DISTANCE) receives ComboBox9's text, so
                                            ' DISTANCE serves both as an attribute index and as a
                                            ' svoistva slot index in this handler.
                                            svoistva(7) = TextBox6.Text
                                            svoistva(8) = ComboBox5.Text
                                            svoistva(9) = TextBox13.Text
                                            svoistva(DISTANCE) = ComboBox9.Text

                                        Catch ex As Exception
                                        End Try

                                        ' Panel1 is shown for a pole block even when the inner
                                        ' reading failed part-way, because that failure is caught
                                        ' just above. Any other single object hides the panel and
                                        ' sets kolBLOK to 2.
                                        Panel1.Visible = True

                                    Else
                                        ' A block reference that is not a pole is handled like any
                                        ' other object. Since Obhandle already holds its handle,
                                        ' later ticks leave it alone until the selection changes.
                                        Panel1.Visible = False
                                        kolBLOK = 2
                                        TabControl1.TabPages(1).Text = "Корректировка"
                                    End If
                                Else
                                    Panel1.Visible = False
                                    kolBLOK = 2
                                    TabControl1.TabPages(1).Text = "Корректировка"
                                End If

                            End If
                        Else
                            ' kolBLOK 2 is set for every selection that is not a single pick, so
                            ' PROVIZM is not called on the following ticks until a single pole is
                            ' read again.
                            kolBLOK = 2

                            If Activdoc.PickfirstSelectionSet.Count > 1 Then
                                ' A multi-selection is read again when the number of selected
                                ' objects or their handles change. KOLObhandle is reset only when
                                ' the selection becomes empty; passing through a single pick does not
                                ' reset it.
                                If KOLObhandle <> Activdoc.PickfirstSelectionSet.Count Or KOLSelHandles <> PickfirstHandles() Then

                                    ' The same TabShow reset restores all seven pages in order.
                                    ' Which pages are hidden again is decided after the merge,
                                    ' from the merged line type.
                                    TabShow(TabControl2, TabPage4, True, 0)
                                    TabShow(TabControl2, TabPage5, True, 1)
                                    TabShow(TabControl2, TabPage10, True, 2)
                                    TabShow(TabControl2, TabPage11, True, 3)
                                    TabShow(TabControl2, TabPage12, True, 4)
                                    TabShow(TabControl2, TabPage13, True, 5)
                                    TabShow(TabControl2, TabPage15, True, 6)

                                    ' Controls used only for a single pole are hidden and the
                                    ' captions reset before merging, so nothing from a previous
                                    ' single read shows next to merged values.
                                    Label31.Visible = False
                                    TextBox14.Visible = False
                                    Button13.Visible = False
                                    Label10.Visible = False
                                    TextBox5.Visible = False
                                    Label32.Text = "Вид опоры:"
                                    Label34.Text = "Вид подкоса:"
                                    Label32.ForeColor = Color.Black
                                    Label34.ForeColor = Color.Black
                                    ComboBox18.Items.Clear()
                                    DataGridView3.RowCount = 0
                                    ToolStripButton23.Visible = False

                                    DataGridView5.RowCount = 0
                                    ' The stored scale and coefficient are reloaded as in the
                                    ' single-pole path, because the merged lengths below are also
                                    ' divided by MASHTAB.
                                    MASHMOZHNO = 1
                                    'если открыли новый файл Dwg то проверка
                                    Try
                                        Dim Masshtab655 As String = ""
                                        Activdoc.SummaryInfo.GetCustomByKey("Масштаб_ЛЭП_ПРО", Masshtab655)

                                        ComboBox14.Text = Masshtab655
                                        If ComboBox14.SelectedIndex = 0 Then MASHTAB = 10
                                        If ComboBox14.SelectedIndex = 1 Then MASHTAB = 5
                                        If ComboBox14.SelectedIndex = 2 Then MASHTAB = 2
                                        If ComboBox14.SelectedIndex = 3 Then MASHTAB = 1
                                        If ComboBox14.SelectedIndex = 4 Then MASHTAB = 0.5
                                        If ComboBox14.SelectedIndex = 5 Then MASHTAB = 0.2
                                    Catch ex As Exception
                                        Activdoc.SummaryInfo.AddCustomInfo("Масштаб_ЛЭП_ПРО", ComboBox14.Text)
                                    End Try

                                    Try
                                        Dim Koeff655 As String = ""
                                        Activdoc.SummaryInfo.GetCustomByKey("Коэффициент_ЛЭП_ПРО", Koeff655)
                                        TextBox16.Text = Koeff655.Replace(".", ",")
                                    Catch ex As Exception
                                        Activdoc.SummaryInfo.AddCustomInfo("Коэффициент_ЛЭП_ПРО", TextBox16.Text.Replace(",", "."))
                                    End Try

                                    MASHMOZHNO = 0
                                    Try
                                        ' TELREVAN.Спецификация is closed when it is minimized or
                                        ' visible. Errors from this, such as a form that is no
                                        ' longer available, are ignored.
                                        If TELREVAN.Спецификация.WindowState = FormWindowState.Minimized Then
                                            TELREVAN.Спецификация.Close()
                                        Else
                                            If TELREVAN.Спецификация.Visible = True Then
                                                TELREVAN.Спецификация.Close()
                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try


                                    ' Obhandle is cleared, so a later single pick of any pole,
                                    ' even one already read before, is loaded again.
                                    Obhandle = ""
                                    'Обнуляем свойства опоры
                                    Dim PERFEKS As Integer = 0
                                    Panel1.Visible = False
                                    Label30.Text = "ИДЁТ ОБРАБОТКА ФАЙЛА ВЛ...!!!"

                                    TabControl1.TabPages(1).Text = "Корректировка"
                                    ' After CHISTKA and the resets below, each merged field
                                    ' follows one rule. An empty field takes the first pole's
                                    ' value, an equal value keeps it, and the first mismatch turns
                                    ' it into "*РАЗНЫЕ*", which is not overwritten again in this
                                    ' pass.
                                    CHISTKA()

                                    ' "-1" marks a svoistva slot as not yet seen, which keeps it
                                    ' distinct from an empty attribute text. The merge copies the
                                    ' first pole's value over it.
                                    svoistva(11) = "-1"
                                    svoistva(15) = "-1"
                                    svoistva(18) = "-1"
                                    svoistva(12) = "-1"
                                    svoistva(25) = "-1"
                                    svoistva(27) = "-1"
                                    svoistva(28) = "-1"
                                    svoistva(29) = "-1"
                                    svoistva(30) = "-1"
                                    svoistva(8) = "-1"

                                    ' Recording the count and the handle list now makes the change
                                    ' check above fail on the next tick unless the selection
                                    ' changes.
                                    KOLObhandle = Activdoc.PickfirstSelectionSet.Count
                                    KOLSelHandles = PickfirstHandles()


                                    ' These are the merge accumulators. Obhandlehhhhh collects
                                    ' pole handles joined by "^". Markiprovodov, ArrediteiProvodov
                                    ' and KolichestvoProvodov track the wire list, and Materialopo
                                    ' with its array and count tracks attribute 11. PARAMETRILEM
                                    ' tracks the brace layout and PRIZANCHENIE the first item of
                                    ' attribute 18. A count of 100 means the lists had different
                                    ' lengths, and per-entry merging stopped.
                                    Dim Obhandlehhhhh As String = ""
                                    Dim Markiprovodov As String = ""
                                    Dim KolichestvoProvodov As Integer = 0
                                    Dim ArrediteiProvodov(10) As String
                                    Dim Materialopo As String = ""
                                    Dim KolichestvoMaterialopo As Integer = 0
                                    Dim ArrediteMaterialopo(10) As String

                                    ' Clearing these text boxes makes the first pole take the
                                    ' "empty" branch of the length and shape merges below.
                                    TextBox17.Text = ""
                                    Dim PARAMETRILEM As Integer = 0
                                    TextBox4.Text = ""
                                    TextBox15.Text = ""
                                    Dim PRIZANCHENIE As String = ""
                                    ' Only block references with one of the two pole names count.
                                    ' PERFEKS numbers them from 1, so the first pole sets
                                    ' NOVIYBlock and ComboBox12's items for the whole merge.
                                    For i111 = 0 To Activdoc.PickfirstSelectionSet.Count - 1

                                        Try
                                            ' KOLObhandle was set from the same count just above,
                                            ' so this restarts the read only if the selection
                                            ' count changes during the scan. Continue While then
                                            ' runs the whole loop body again from the
                                            ' single-or-multi test.
                                            If KOLObhandle <> Activdoc.PickfirstSelectionSet.Count Then
                                                Continue While
                                            End If
                                        Catch ex As Exception

                                        End Try
                                        Dim Obekt4 As Object = Activdoc.PickfirstSelectionSet.Item(i111)

                                        'Клик по объекту "Опора"
                                        If Obekt4.ObjectName = "AcDbBlockReference" Then
                                            If Obekt4.EffectiveName = "Блок_Опора_Talrivio" Or Obekt4.EffectiveName = "Блок_Опора_Нилед" Then
                                                PERFEKS += 1

                                                If Obhandlehhhhh = "" Then
                                                    ' Handles are joined with "^", for example "1A^2B".
                                                    ' The result is later compared with Obhandle and,
                                                    ' for a single pole, sent to the command line.
                                                    Obhandlehhhhh = Obekt4.Handle()
                                                Else
                                                    Obhandlehhhhh = Obhandlehhhhh + "^" + Obekt4.Handle()
                                                End If
                                                Try

                                                    Dim Obekt5 As Object = Obekt4.GetAttributes()
                                                    Dim Obekt88 As Object = Obekt4.GetDynamicBlockProperties()

                                                    ' Property 23 is again the block kind. A block with
                                                    ' too few properties throws here, and the Catch
                                                    ' skips this pole entirely, even though it was
                                                    ' already counted and its handle added.
                                                    Dim Blochege As String = Obekt88(23).value
                                                    Try
                                                        If PERFEKS = 1 Then
                                                            If Obekt88.Length >= 60 Then
                                                                NOVIYBlock = 1
                                                                If ComboBox12.Items.Count = 2 Then ComboBox12.Items.Add("Треугольная")
                                                            Else
                                                                NOVIYBlock = 0
                                                                If ComboBox12.Items.Count = 3 Then ComboBox12.Items.RemoveAt(2)
                                                            End If
                                                        End If
                                                    Catch ex As Exception

                                                    End Try


                                                    Try
                                                        ' PRIZANCHENIE takes the first item of the first
                                                        ' non-empty attribute 18 and becomes "*РАЗНЫЕ*" once
                                                        ' another pole's first item differs. Poles whose
                                                        ' attribute is empty or "0" count neither way.
                                                        If PRIZANCHENIE <> "*РАЗНЫЕ*" Then
                                                            If CBool(Obekt5(18).TextString <> "0" And Obekt5(18).TextString <> "") Then


                                                                Dim arr34 As String() = (Obekt5(18).TextString).ToString.Split(";")
                                                                If PRIZANCHENIE = "" Then
                                                                    PRIZANCHENIE = arr34(0)
                                                                Else
                                                                    If PRIZANCHENIE <> arr34(0) Then
                                                                        PRIZANCHENIE = "*РАЗНЫЕ*"
                                                                    End If
                                                                End If

                                                            End If
                                                        End If
                                                    Catch ex As Exception

                                                    End Try

                                                    'Если последующий выбранный блок ЛЭП "разные"
                                                    'если предыдущие блоки были "разными" то в этом условии больше не заходим
                                                    Try
                                                        'Ответвившая опора - выносные провода
                                                        If Button7.Text <> "*РАЗНЫЕ*" Then
                                                            ' While Button7 still reads the neutral "Опора", the
                                                            ' pole's state replaces it with "-ВКЛ" or "-ВЫКЛ". A
                                                            ' later pole in the other state turns it into
                                                            ' "*РАЗНЫЕ*". The branch and existing-line kinds
                                                            ' count as off whatever their attribute says.
                                                            If Blochege = "6. Ответвление (без выноски провода)" Or
                                                                Blochege = "3. Ответвление" Or
                                                                Blochege = "4. От существующей" Or
                                                                Blochege = "7. Существующая (без выноски провода)" Then
                                                                If Button7.Text = "Опора" Then
                                                                    Button7.Text = "Опора-ВЫКЛ"
                                                                Else
                                                                    If Button7.Text <> "Опора-ВЫКЛ" Then
                                                                        Button7.Text = "*РАЗНЫЕ*"
                                                                    End If
                                                                End If

                                                            Else
                                                                If Obekt5(1).invisible = True Then
                                                                    If Button7.Text = "Опора" Then
                                                                        Button7.Text = "Опора-ВЫКЛ"
                                                                    Else
                                                                        If Button7.Text <> "Опора-ВЫКЛ" Then
                                                                            Button7.Text = "*РАЗНЫЕ*"
                                                                        End If
                                                                    End If
                                                                Else
                                                                    If Button7.Text = "Опора" Then
                                                                        Button7.Text = "Опора-ВКЛ"
                                                                    Else
                                                                        If Button7.Text <> "Опора-ВКЛ" Then
                                                                            Button7.Text = "*РАЗНЫЕ*"
                                                                        End If
                                                                    End If
                                                                End If

                                                            End If
                                                        End If

                                                        ' Button8 and Button9 are merged together, and both
                                                        ' stop as soon as either reads "*РАЗНЫЕ*". Under a
                                                        ' program ID other than AutoCAD or NanoCAD, Button9
                                                        ' is disabled and forced to "L-ВКЛ" for every kind
                                                        ' except 5, 6 and 7.
                                                        If Button8.Text <> "*РАЗНЫЕ*" And Button9.Text <> "*РАЗНЫЕ*" Then
                                                            If Blochege = "5. Основной (без выноски провода)" Or
                                                                Blochege = "6. Ответвление (без выноски провода)" Or
                                                                Blochege = "7. Существующая (без выноски провода)" Then
                                                                If Button8.Text = "Провод" Then
                                                                    Button8.Text = "Провод-ВЫКЛ"
                                                                Else
                                                                    If Button8.Text <> "Провод-ВЫКЛ" Then
                                                                        Button8.Text = "*РАЗНЫЕ*"
                                                                    End If
                                                                End If
                                                                If Button9.Text = "L" Then
                                                                    Button9.Text = "L-ВЫКЛ"
                                                                Else
                                                                    If Button9.Text <> "L-ВЫКЛ" Then
                                                                        Button9.Text = "*РАЗНЫЕ*"
                                                                    End If
                                                                End If


                                                            Else

                                                                If Obekt5(0).invisible = True Then
                                                                    If Button8.Text = "Провод" Then
                                                                        Button8.Text = "Провод-ВЫКЛ"
                                                                    Else
                                                                        If Button8.Text <> "Провод-ВЫКЛ" Then
                                                                            Button8.Text = "*РАЗНЫЕ*"
                                                                        End If
                                                                    End If

                                                                Else
                                                                    If Button8.Text = "Провод" Then
                                                                        Button8.Text = "Провод-ВКЛ"
                                                                    Else
                                                                        If Button8.Text <> "Провод-ВКЛ" Then
                                                                            Button8.Text = "*РАЗНЫЕ*"
                                                                        End If
                                                                    End If

                                                                End If

                                                                If progIDstr = "AutoCAD.Application" Or progIDstr = "NanoCAD.Application" Then

                                                                    If Obekt5(5).invisible = True Then
                                                                        If Button9.Text = "L" Then
                                                                            Button9.Text = "L-ВЫКЛ"
                                                                        Else
                                                                            If Button9.Text <> "L-ВЫКЛ" Then
                                                                                Button9.Text = "*РАЗНЫЕ*"
                                                                            End If
                                                                        End If
                                                                    Else
                                                                        If Button9.Text = "L" Then
                                                                            Button9.Text = "L-ВКЛ"
                                                                        Else
                                                                            If Button9.Text <> "L-ВКЛ" Then
                                                                                Button9.Text = "*РАЗНЫЕ*"
                                                                            End If
                                                                        End If
                                                                    End If
                                                                Else
                                                                    Button9.Enabled = False

                                                                    Button9.Text = "L-ВКЛ"
                                                                End If
                                                            End If
                                                        End If
                                                    Catch ex As Exception

                                                    End Try
                                                    'Если последующий выбранный блок ЛЭП "разные"
                                                    'если предыдущие блоки были "разными" то в этом условии больше не заходим
                                                    Try

                                                        ' ComboBox3 is locked for any multi-selection and
                                                        ' merged on attribute 2. ComboBox4 merges the part
                                                        ' of attribute 1 after "\P".
                                                        ComboBox3.Enabled = False
                                                        If ComboBox3.Text <> "*РАЗНЫЕ*" Then
                                                            If ComboBox3.Text = "" Then
                                                                ComboBox3.Text = Obekt5(2).TextString
                                                            Else
                                                                If ComboBox3.Text <> Obekt5(2).TextString Then
                                                                    ComboBox3.Text = "*РАЗНЫЕ*"
                                                                End If
                                                            End If
                                                        End If

                                                        If ComboBox4.Text <> "*РАЗНЫЕ*" Then
                                                            Dim StrokaTipChange As String = Obekt5(1).TextString
                                                            If ComboBox4.Text = "" Then
                                                                ComboBox4.Text = StrokaTipChange.Remove(0, StrokaTipChange.IndexOf("\P") + 2)
                                                            Else
                                                                If ComboBox4.Text <> StrokaTipChange.Remove(0, StrokaTipChange.IndexOf("\P") + 2) Then
                                                                    ComboBox4.Text = "*РАЗНЫЕ*"
                                                                End If
                                                            End If
                                                        End If

                                                        ' Wires are merged only while the line type and the
                                                        ' series agree. ComboBox9 is merged further down, so
                                                        ' this test sees the line type as merged up to the
                                                        ' previous pole. A later pole with a different list
                                                        ' sets Markiprovodov to "*РАЗНЫЕ*". With the same
                                                        ' number of entries, each differing position becomes
                                                        ' "*РАЗНЫЕ*"; with a different number,
                                                        ' KolichestvoProvodov becomes 100 and wires are no
                                                        ' longer compared.
                                                        If ComboBox9.Text <> "*РАЗНЫЕ*" And ComboBox3.Text <> "*РАЗНЫЕ*" Then


                                                            If KolichestvoProvodov <> 100 Then
                                                                If KolichestvoProvodov = 0 Then


                                                                    ' Text in "х(" notation goes through OBRVIN, which
                                                                    ' returns the list in its third argument. Other text
                                                                    ' is taken as is. The first pole's list fills
                                                                    ' ArrediteiProvodov, which has eleven slots, 0 to
                                                                    ' 10.
                                                                    If Obekt5(0).TextString.ToString.Contains("х(") = True Then
                                                                        OBRVIN(Obekt5, Obekt5(2).TextString, Markiprovodov)
                                                                    Else
                                                                        Markiprovodov = Obekt5(0).TextString.ToString
                                                                    End If

                                                                    Dim arr777 As String()
                                                                    arr777 = (Markiprovodov).Split(";")
                                                                    KolichestvoProvodov = arr777.Length
                                                                    For i555 = 0 To KolichestvoProvodov - 1
                                                                        If (arr777(i555)).StartsWith(" ") Then
                                                                            arr777(i555) = arr777(i555).Remove(0, 1)
                                                                        End If
                                                                        ArrediteiProvodov(i555) = arr777(i555)
                                                                    Next
                                                                Else
                                                                    Dim krome As String = ""
                                                                    If Obekt5(0).TextString.ToString.Contains("х(") = True Then
                                                                        OBRVIN(Obekt5, Obekt5(2).TextString, krome)
                                                                    Else
                                                                        krome = Obekt5(0).TextString.ToString
                                                                    End If
                                                                    If Markiprovodov <> krome Then
                                                                        Markiprovodov = "*РАЗНЫЕ*"
                                                                        Dim arr334 As String() = krome.Split(";")
                                                                        If KolichestvoProvodov = arr334.Length Then
                                                                            For i555 = 0 To KolichestvoProvodov - 1
                                                                                If (arr334(i555)).StartsWith(" ") Then
                                                                                    arr334(i555) = arr334(i555).Remove(0, 1)
                                                                                End If
                                                                                If ArrediteiProvodov(i555) <> "*РАЗНЫЕ*" Then
                                                                                    If (ArrediteiProvodov(i555)) <> (arr334(i555)) Then
                                                                                        ArrediteiProvodov(i555) = "*РАЗНЫЕ*"
                                                                                    End If
                                                                                End If

                                                                            Next
                                                                        Else
                                                                            KolichestvoProvodov = 100
                                                                        End If
                                                                    End If

                                                                End If
                                                            End If
                                                        End If
                                                    Catch ex As Exception

                                                    End Try

                                                    'Если последующий выбранный блок ЛЭП "разные"
                                                    'если предыдущие блоки были "разными" то в этом условии больше не заходим
                                                    Try

                                                        ' The line type (attribute 6), TextBox6 (attribute
                                                        ' 4) and ComboBox5 (the index in attribute 19) merge
                                                        ' with the same rule. For ComboBox5 a mismatch first
                                                        ' switches the combo to DropDown style, because a
                                                        ' DropDownList combo cannot show text that is not
                                                        ' one of its items.
                                                        If ComboBox9.Text <> "*РАЗНЫЕ*" Then
                                                            If ComboBox9.Text = "" Then
                                                                ComboBox9.Text = Obekt5(6).TextString.ToString
                                                            Else
                                                                If ComboBox9.Text <> Obekt5(6).TextString.ToString Then
                                                                    ComboBox9.Text = "*РАЗНЫЕ*"
                                                                End If
                                                            End If
                                                        End If

                                                        If TextBox6.Text <> "*РАЗНЫЕ*" Then
                                                            If TextBox6.Text = "" Then
                                                                TextBox6.Text = Obekt5(4).TextString.ToString
                                                            Else
                                                                If TextBox6.Text <> Obekt5(4).TextString.ToString Then
                                                                    TextBox6.Text = "*РАЗНЫЕ*"
                                                                End If
                                                            End If
                                                        End If
                                                        If ComboBox5.Text <> "*РАЗНЫЕ*" Then
                                                            If ComboBox5.Text = "" Then
                                                                ComboBox5.SelectedIndex = 0
                                                                If Obekt5(19).TextString <> "" Then
                                                                    ComboBox5.SelectedIndex = CInt(Obekt5(19).TextString)
                                                                End If
                                                            Else
                                                                If ComboBox5.SelectedIndex <> CInt(Obekt5(19).TextString) Then
                                                                    ComboBox5.DropDownStyle = ComboBoxStyle.DropDown
                                                                    ComboBox5.Text = "*РАЗНЫЕ*"
                                                                End If
                                                            End If
                                                        End If
                                                    Catch ex As Exception

                                                    End Try

                                                    Try

                                                        ' Attribute 11 is merged as a list only while the
                                                        ' merged line type reads "Ответвительная линия". It
                                                        ' follows the same per-entry and length-100 rules as
                                                        ' the wires and fills ArrediteMaterialopo's eleven
                                                        ' slots. ComboBox9 is merged just before this, so a
                                                        ' pole with a different line type stops this merge
                                                        ' from then on.
                                                        If ComboBox9.Text = "Ответвительная линия" And KolichestvoMaterialopo <> 100 Then
                                                            If KolichestvoMaterialopo = 0 Then
                                                                Materialopo = Obekt5(11).TextString.ToString
                                                                Dim arr888 As String()
                                                                arr888 = (Materialopo).Split(";")
                                                                KolichestvoMaterialopo = arr888.Length
                                                                For i999 = 0 To KolichestvoMaterialopo - 1
                                                                    If (arr888(i999)).StartsWith(" ") Then
                                                                        arr888(i999) = arr888(i999).Remove(0, 1)
                                                                    End If
                                                                    ArrediteMaterialopo(i999) = arr888(i999)
                                                                Next
                                                            Else
                                                                If Materialopo <> Obekt5(11).TextString.ToString Then
                                                                    Materialopo = "*РАЗНЫЕ*"

                                                                    Dim arrredrer As String() = Obekt5(11).TextString.ToString.Split(";")
                                                                    If KolichestvoMaterialopo = arrredrer.Length Then
                                                                        For i999 = 0 To KolichestvoMaterialopo - 1
                                                                            If (arrredrer(i999)).StartsWith(" ") Then
                                                                                arrredrer(i999) = arrredrer(i999).Remove(0, 1)
                                                                            End If
                                                                            If ArrediteMaterialopo(i999) <> "*РАЗНЫЕ*" Then
                                                                                If (ArrediteMaterialopo(i999)) <> (arrredrer(i999)) Then
                                                                                    ArrediteMaterialopo(i999) = "*РАЗНЫЕ*"
                                                                                End If
                                                                            End If

                                                                        Next
                                                                    Else
                                                                        KolichestvoMaterialopo = 100
                                                                    End If

                                                                End If
                                                            End If
                                                        End If
                                                    Catch ex As Exception

                                                    End Try


                                                    Try
                                                        If TextBox2.Text <> "*РАЗНЫЕ*" Then

                                                            ' The series text is cut as in the single-pole path
                                                            ' and then reduced further by the digit handling
                                                            ' below, so poles that differ only in their number
                                                            ' compare equal.
                                                            Dim strTipovoi As String = Obekt5(1).TextString
                                                            Dim testers As String
                                                            Try
                                                                While strTipovoi.Contains("\W")
                                                                    Dim First As Integer = strTipovoi.IndexOf("\W")
                                                                    Dim Last As Integer
                                                                    If strTipovoi.IndexOf(";", First) >= 0 Then
                                                                        Last = strTipovoi.IndexOf(";", First)
                                                                    Else
                                                                        Last = strTipovoi.IndexOf("}", First)
                                                                    End If
                                                                    If Last < First Then Exit While
                                                                    strTipovoi = strTipovoi.Remove(First, Last - First + 1)
                                                                End While
                                                            Catch ex As Exception

                                                            End Try

                                                            ' Everything from "\P" on is removed, together with
                                                            ' the underline codes. Text without "\P" makes
                                                            ' IndexOf return -1 and Remove throw, so TextBox2 is
                                                            ' not merged for that pole.
                                                            strTipovoi = strTipovoi.Remove(strTipovoi.IndexOf("\P"),
                                                                                   strTipovoi.Length - strTipovoi.IndexOf("\P")).
                                                                Replace("{\L", "").
                                                                Replace("}", "").
                                                                Replace("%%U", "")


                                                            testers = strTipovoi
                                                            ' Regex.Matches collects the runs of digits in
                                                            ' order. A single run is removed wherever it occurs,
                                                            ' so "AB12" gives "AB". With several runs, the text
                                                            ' before the first run is kept, so "AB 3-7" gives
                                                            ' "AB ", except that text starting with a digit and
                                                            ' containing no "/" is kept whole. Text without
                                                            ' digits makes StringLenght(0) throw, and the pole
                                                            ' is not merged here.
                                                            Dim StringLenght() As String = System.Text.RegularExpressions.Regex.Matches(testers, "[0-9]+(\[0-9]+)?").Cast(Of System.Text.RegularExpressions.Match).Select(Function(M) M.Groups(0).Value).ToArray()

                                                            If StringLenght.Length = 1 Then
                                                                strTipovoi = testers.Replace(StringLenght(0), "")
                                                            Else
                                                                'часть текста до числа
                                                                If testers.Contains("/") = False Then

                                                                    If testers.IndexOf(StringLenght(0)) <> 0 Then
                                                                        strTipovoi = testers.Substring(0, testers.IndexOf(StringLenght(0)))
                                                                    Else
                                                                        strTipovoi = testers
                                                                    End If

                                                                Else
                                                                    strTipovoi = testers.Substring(0, testers.IndexOf(StringLenght(0)))
                                                                End If
                                                            End If

                                                            If TextBox2.Text = "" Then
                                                                TextBox2.Text = strTipovoi
                                                            Else
                                                                If TextBox2.Text <> strTipovoi Then
                                                                    TextBox2.Text = "*РАЗНЫЕ*"
                                                                End If
                                                            End If

                                                        End If
                                                    Catch ex As Exception

                                                    End Try


                                                    Try

                                                        ' Lengths are merged only for kinds other than the
                                                        ' two branch kinds. The first pole, while TextBox4
                                                        ' is still empty, sets TextBox13, the braces and
                                                        ' PARAMETRILEM by the single-pole rules: 2 when one
                                                        ' span is shown, 1 when a span and a brace are
                                                        ' shown, and 0 for plain braces. Later poles
                                                        ' recompute the same values and compare them as
                                                        ' text.
                                                        If Blochege <> "6. Ответвление (без выноски провода)" And
                                                            Blochege <> "3. Ответвление" Then

                                                            If TextBox4.Text = "" Then

                                                                ' The zero rule matches the single-pole path: a raw
                                                                ' property 50 below 0.3 gives 0. perem7 is a Double,
                                                                ' so the text stored is CStr of that number, and
                                                                ' later poles must produce exactly the same text to
                                                                ' count as equal.
                                                                Dim perem7 As Double = (Obekt88(50).value * 1000) / MASHTAB
                                                                If perem7 * MASHTAB < 300 Then
                                                                    perem7 = 0
                                                                End If
                                                                TextBox13.Text = perem7

                                                            Else
                                                                If TextBox13.Text <> "*РАЗНЫЕ*" Then

                                                                    Dim perem7 As Double = (Obekt88(50).value * 1000) / MASHTAB
                                                                    If perem7 * MASHTAB < 300 Then
                                                                        perem7 = 0
                                                                    End If

                                                                    If TextBox13.Text = "" Then
                                                                        TextBox13.Text = CStr(perem7)
                                                                    Else
                                                                        If TextBox13.Text <> CStr(perem7) Then
                                                                            TextBox13.Text = "*РАЗНЫЕ*"
                                                                        End If
                                                                    End If
                                                                End If
                                                            End If
                                                            If TextBox4.Text = "" Then
                                                                PARAMETRILEM = 0
                                                                TextBox4.Text = (Obekt88(15).value * 1000) / MASHTAB
                                                                If TextBox4.Text * MASHTAB < 300 Then
                                                                    TextBox4.Text = "0"
                                                                End If

                                                                TextBox5.Text = (Obekt88(13).value * 1000) / MASHTAB
                                                                If TextBox5.Text * MASHTAB < 300 Then
                                                                    TextBox5.Text = "0"
                                                                End If

                                                                If NOVIYBlock = 1 Then
                                                                    If TextBox4.Text <> "0" Then
                                                                        If Obekt88(52).value + 0.1 >= 2 * Obekt88(15).value Then
                                                                            If Obekt88(54).value + 0.1 >= 2 * Obekt88(15).value Then
                                                                                TextBox4.Text = (Obekt88(52).value * 1000) / MASHTAB
                                                                                PARAMETRILEM = 2
                                                                            Else
                                                                                If TextBox5.Text = "0" Then
                                                                                    TextBox4.Text = (Obekt88(15).value * 1000) / MASHTAB
                                                                                    PARAMETRILEM = 2
                                                                                Else
                                                                                    TextBox4.Text = (Obekt88(52).value * 1000) / MASHTAB
                                                                                    PARAMETRILEM = 1
                                                                                End If

                                                                            End If

                                                                        End If
                                                                    End If
                                                                End If


                                                            Else
                                                                'если предыдущая опора была подкосная, а следующая ферма то вывод сообщения "разные"
                                                                'если предыдущие блоки были "разными" то проверка А0 или ферма не выполняется
                                                                If PARAMETRILEM = 100 And TextBox4.Text = "*РАЗНЫЕ*" And
                                                                TextBox5.Text = "*РАЗНЫЕ*" Then
                                                                Else
                                                                    ' Comparison stops once the layout is mixed (100)
                                                                    ' and both length fields read "*РАЗНЫЕ*". Otherwise
                                                                    ' this pole's layout is checked against
                                                                    ' PARAMETRILEM, and a different layout sets it to
                                                                    ' 100. For example, a two-post pole (2) followed by
                                                                    ' a plain-brace pole gives 100, and the captions
                                                                    ' below then become the generic "Параметр" ones.
                                                                    Dim perem2 As String = ""
                                                                    Dim perem3 As String = ""

                                                                    ' perem2 and perem3 are Strings, so the scaled
                                                                    ' Double is turned into text on assignment and
                                                                    ' converted back to a number for the 300 test. The
                                                                    ' comparison with TextBox4 and TextBox5 is textual,
                                                                    ' for example "150" against "150".
                                                                    perem2 = (Obekt88(15).value * 1000) / MASHTAB
                                                                    If perem2 * MASHTAB < 300 Then
                                                                        perem2 = "0"
                                                                    End If

                                                                    perem3 = (Obekt88(13).value * 1000) / MASHTAB
                                                                    If perem3 * MASHTAB < 300 Then
                                                                        perem3 = "0"
                                                                    End If


                                                                    If NOVIYBlock = 1 Then
                                                                        If perem2 <> "0" Then
                                                                            If Obekt88(52).value + 0.1 >= 2 * Obekt88(15).value Then
                                                                                If Obekt88(54).value + 0.1 >= 2 * Obekt88(15).value Then
                                                                                    perem2 = (Obekt88(52).value * 1000) / MASHTAB
                                                                                    If Not PARAMETRILEM = 2 Then PARAMETRILEM = 100
                                                                                Else
                                                                                    If perem3 = "0" Then
                                                                                        perem2 = (Obekt88(15).value * 1000) / MASHTAB
                                                                                        If Not PARAMETRILEM = 2 Then PARAMETRILEM = 100
                                                                                    Else
                                                                                        perem2 = (Obekt88(52).value * 1000) / MASHTAB
                                                                                        If Not PARAMETRILEM = 1 Then PARAMETRILEM = 100
                                                                                        If TextBox5.Text <> perem3 Then
                                                                                            TextBox5.Text = "*РАЗНЫЕ*"
                                                                                        End If
                                                                                    End If

                                                                                End If
                                                                            Else
                                                                                If PARAMETRILEM <> 0 Then PARAMETRILEM = 100
                                                                                If TextBox5.Text <> perem3 Then
                                                                                    TextBox5.Text = "*РАЗНЫЕ*"
                                                                                End If
                                                                            End If
                                                                        Else
                                                                            If PARAMETRILEM <> 0 Then PARAMETRILEM = 100
                                                                            If TextBox5.Text <> perem3 Then
                                                                                TextBox5.Text = "*РАЗНЫЕ*"
                                                                            End If
                                                                        End If
                                                                    Else
                                                                        If TextBox5.Text <> perem3 Then
                                                                            TextBox5.Text = "*РАЗНЫЕ*"
                                                                        End If
                                                                    End If


                                                                    If TextBox4.Text <> perem2 Then
                                                                        TextBox4.Text = "*РАЗНЫЕ*"
                                                                    End If


                                                                End If
                                                            End If

                                                        End If
                                                    Catch ex As Exception

                                                    End Try

                                                    Try
                                                        If Blochege <> "6. Ответвление (без выноски провода)" And
                                                            Blochege <> "3. Ответвление" Then

                                                            ' The first non-branch pole, while TextBox15 is
                                                            ' still empty, fills both shapes by the single-pole
                                                            ' rules, but with a threshold of 0.15 everywhere and
                                                            ' rounding only on runs of 9s. Later poles switch a
                                                            ' combo to DropDown and "*РАЗНЫЕ*" when their shape
                                                            ' index differs, and do the same to a size box when
                                                            ' their computed text differs.
                                                            If TextBox15.Text = "" Then

                                                                ComboBox12.Text = Nothing

                                                                Try
                                                                    If Obekt88(33).value >= 0.15 Then
                                                                        ComboBox12.SelectedIndex = 0

                                                                        TextBox15.Text = CStr((Obekt88(33).value * 2) / MASHTAB).Replace(".", ",")
                                                                        If TextBox15.Text.Contains("99999") Then
                                                                            TextBox15.Text = Math.Round(CDbl(TextBox15.Text), 1)
                                                                        End If

                                                                    End If
                                                                    If Obekt88(48).value >= 0.15 Then
                                                                        ComboBox12.SelectedIndex = 1
                                                                        TextBox15.Text = CStr((Obekt88(48).value * 2) / MASHTAB).Replace(".", ",")
                                                                        If TextBox15.Text.Contains("99999") Then
                                                                            TextBox15.Text = Math.Round(CDbl(TextBox15.Text), 1)
                                                                        End If
                                                                    End If
                                                                    If NOVIYBlock = 1 Then
                                                                        If Obekt88(58).value >= 0.15 Then
                                                                            ComboBox12.SelectedIndex = 2
                                                                            TextBox15.Text = CStr((Obekt88(58).value * 2) / MASHTAB).Replace(".", ",")
                                                                            If TextBox15.Text.Contains("99999") Then
                                                                                TextBox15.Text = Math.Round(CDbl(TextBox15.Text), 1)
                                                                            End If
                                                                        End If
                                                                    End If
                                                                Catch ex As Exception

                                                                End Try


                                                                Try

                                                                    ' No second shape is read when both brace fields are
                                                                    ' "0". A merged field reading "*РАЗНЫЕ*" counts as
                                                                    ' non-zero here.
                                                                    If TextBox4.Text = "0" And TextBox5.Text = "0" Then

                                                                    Else
                                                                        If TextBox4.Text <> "0" Then
                                                                            If Obekt88(35).value >= 0.15 Then
                                                                                ComboBox15.SelectedIndex = 0
                                                                                TextBox17.Text = CStr((Obekt88(35).value * 2) / MASHTAB).Replace(".", ",")
                                                                                If TextBox17.Text.Contains("99999") Then
                                                                                    TextBox17.Text = Math.Round(CDbl(TextBox17.Text), 1)
                                                                                End If
                                                                            End If
                                                                            If Obekt88(46).value >= 0.15 Then
                                                                                ComboBox15.SelectedIndex = 1
                                                                                TextBox17.Text = CStr((Obekt88(46).value * 2) / MASHTAB).Replace(".", ",")
                                                                                If TextBox17.Text.Contains("99999") Then
                                                                                    TextBox17.Text = Math.Round(CDbl(TextBox17.Text), 1)
                                                                                End If
                                                                            End If
                                                                        Else
                                                                            If Obekt88(31).value >= 0.15 Then
                                                                                ComboBox15.SelectedIndex = 0
                                                                                TextBox17.Text = CStr((Obekt88(31).value * 2) / MASHTAB).Replace(".", ",")
                                                                                If TextBox17.Text.Contains("99999") Then
                                                                                    TextBox17.Text = Math.Round(CDbl(TextBox17.Text), 1)
                                                                                End If
                                                                            End If
                                                                            If Obekt88(44).value >= 0.15 Then
                                                                                ComboBox15.SelectedIndex = 1
                                                                                TextBox17.Text = CStr((Obekt88(44).value * 2) / MASHTAB).Replace(".", ",")
                                                                                If TextBox17.Text.Contains("99999") Then
                                                                                    TextBox17.Text = Math.Round(CDbl(TextBox17.Text), 1)
                                                                                End If
                                                                            End If

                                                                        End If
                                                                    End If

                                                                Catch ex As Exception

                                                                End Try
                                                            Else
                                                                Try

                                                                    ' For each qualifying property, ComboBox12 must
                                                                    ' already hold the matching index. Otherwise it
                                                                    ' switches to DropDown so that "*РАЗНЫЕ*" can be
                                                                    ' displayed, and later poles skip the shape check.
                                                                    If ComboBox12.Text <> "*РАЗНЫЕ*" Then
                                                                        If Obekt88(33).value >= 0.15 Then
                                                                            If ComboBox12.SelectedIndex <> 0 Then
                                                                                ComboBox12.DropDownStyle = ComboBoxStyle.DropDown
                                                                                ComboBox12.Text = "*РАЗНЫЕ*"
                                                                            End If

                                                                        End If
                                                                        If Obekt88(48).value >= 0.15 Then
                                                                            If Not ComboBox12.SelectedIndex = 1 Then
                                                                                ComboBox12.DropDownStyle = ComboBoxStyle.DropDown
                                                                                ComboBox12.Text = "*РАЗНЫЕ*"
                                                                            End If

                                                                        End If
                                                                        If NOVIYBlock = 1 Then
                                                                            If Obekt88(58).value >= 0.15 Then
                                                                                If Not ComboBox12.SelectedIndex = 2 Then
                                                                                    ComboBox12.DropDownStyle = ComboBoxStyle.DropDown
                                                                                    ComboBox12.Text = "*РАЗНЫЕ*"
                                                                                End If
                                                                            End If
                                                                        End If
                                                                    End If
                                                                    If TextBox15.Text <> "*РАЗНЫЕ*" Then
                                                                        If Obekt88(33).value >= 0.15 Then

                                                                            ' The size is recomputed with the same formula and
                                                                            ' rounding as for the first pole, so equal raw
                                                                            ' properties at the same MASHTAB produce identical
                                                                            ' text.
                                                                            Dim perem2 = CStr(Obekt88(33).value * 2 / MASHTAB).Replace(".", ",")
                                                                            If perem2.Contains("99999") Then
                                                                                perem2 = Math.Round(CDbl(perem2), 1)
                                                                            End If
                                                                            If TextBox15.Text <> perem2 Then
                                                                                TextBox15.Text = "*РАЗНЫЕ*"
                                                                            End If

                                                                        End If
                                                                        If Obekt88(48).value >= 0.15 And TextBox15.Text <> "*РАЗНЫЕ*" Then

                                                                            Dim perem2 = CStr(Obekt88(48).value * 2 / MASHTAB).Replace(".", ",")
                                                                            If perem2.Contains("99999") Then
                                                                                perem2 = Math.Round(CDbl(perem2), 1)
                                                                            End If
                                                                            If TextBox15.Text <> perem2 Then
                                                                                TextBox15.Text = "*РАЗНЫЕ*"
                                                                            End If

                                                                        End If
                                                                        If NOVIYBlock = 1 Then
                                                                            If TextBox15.Text <> "*РАЗНЫЕ*" Then
                                                                                If Obekt88(58).value >= 0.15 Then
                                                                                    Dim perem2 = CStr(Obekt88(58).value * 2 / MASHTAB).Replace(".", ",")
                                                                                    If perem2.Contains("99999") Then
                                                                                        perem2 = Math.Round(CDbl(perem2), 1)
                                                                                    End If
                                                                                    If TextBox15.Text <> perem2 Then
                                                                                        TextBox15.Text = "*РАЗНЫЕ*"
                                                                                    End If

                                                                                End If
                                                                            End If
                                                                        End If

                                                                    End If
                                                                Catch ex As Exception

                                                                End Try


                                                                Try

                                                                    If TextBox4.Text = "0" And TextBox5.Text = "0" Then

                                                                    Else

                                                                        ' ComboBox15 still has no text for the first pole
                                                                        ' that has a second shape, so that pole selects the
                                                                        ' index and later poles compare against it.
                                                                        ' TextBox17 likewise takes the value directly while
                                                                        ' it is empty or while ComboBox15 has no text.
                                                                        If ComboBox15.Text <> "*РАЗНЫЕ*" Then
                                                                            If TextBox4.Text <> "0" Then
                                                                                If Obekt88(35).value >= 0.15 Then
                                                                                    If ComboBox15.Text <> Nothing Then
                                                                                        If ComboBox15.SelectedIndex <> 0 Then
                                                                                            ComboBox15.DropDownStyle = ComboBoxStyle.DropDown
                                                                                            ComboBox15.Text = "*РАЗНЫЕ*"
                                                                                        End If
                                                                                    Else
                                                                                        ComboBox15.SelectedIndex = 0
                                                                                    End If
                                                                                End If
                                                                                If Obekt88(46).value >= 0.15 Then
                                                                                    If ComboBox15.Text <> Nothing Then
                                                                                        If Not ComboBox15.SelectedIndex = 1 Then
                                                                                            ComboBox15.DropDownStyle = ComboBoxStyle.DropDown
                                                                                            ComboBox15.Text = "*РАЗНЫЕ*"
                                                                                        End If
                                                                                    Else
                                                                                        ComboBox15.SelectedIndex = 1
                                                                                    End If

                                                                                End If
                                                                            Else
                                                                                If Obekt88(31).value >= 0.15 Then
                                                                                    If ComboBox15.Text <> Nothing Then
                                                                                        If ComboBox15.SelectedIndex <> 0 Then
                                                                                            ComboBox15.DropDownStyle = ComboBoxStyle.DropDown
                                                                                            ComboBox15.Text = "*РАЗНЫЕ*"
                                                                                        End If
                                                                                    Else
                                                                                        ComboBox15.SelectedIndex = 0
                                                                                    End If
                                                                                End If
                                                                                If Obekt88(44).value >= 0.15 Then
                                                                                    If ComboBox15.Text <> Nothing Then
                                                                                        If Not ComboBox15.SelectedIndex = 1 Then
                                                                                            ComboBox15.DropDownStyle = ComboBoxStyle.DropDown
                                                                                            ComboBox15.Text = "*РАЗНЫЕ*"
                                                                                        End If
                                                                                    Else
                                                                                        ComboBox15.SelectedIndex = 1
                                                                                    End If

                                                                                End If

                                                                            End If
                                                                        End If
                                                                        If TextBox17.Text <> "*РАЗНЫЕ*" Then
                                                                            If TextBox4.Text <> "0" Then
                                                                                If Obekt88(35).value >= 0.15 Then
                                                                                    Dim perem2 = CStr(Obekt88(35).value * 2 / MASHTAB).Replace(".", ",")
                                                                                    If perem2.Contains("99999") Then
                                                                                        perem2 = Math.Round(CDbl(perem2), 1)
                                                                                    End If
                                                                                    If ComboBox15.Text <> Nothing Then
                                                                                        If TextBox17.Text = "" Then
                                                                                            TextBox17.Text = perem2
                                                                                        Else
                                                                                            If TextBox17.Text <> perem2 Then
                                                                                                TextBox17.Text = "*РАЗНЫЕ*"
                                                                                            End If
                                                                                        End If
                                                                                    Else
                                                                                        TextBox17.Text = perem2
                                                                                    End If

                                                                                End If
                                                                                If Obekt88(46).value >= 0.15 Then

                                                                                    Dim perem2 = CStr(Obekt88(46).value * 2 / MASHTAB).Replace(".", ",")
                                                                                    If perem2.Contains("99999") Then
                                                                                        perem2 = Math.Round(CDbl(perem2), 1)
                                                                                    End If
                                                                                    If ComboBox15.Text <> Nothing Then
                                                                                        If TextBox17.Text = "" Then
                                                                                            TextBox17.Text = perem2
                                                                                        Else
                                                                                            If TextBox17.Text <> perem2 Then
                                                                                                TextBox17.Text = "*РАЗНЫЕ*"
                                                                                            End If
                                                                                        End If
                                                                                    Else
                                                                                        TextBox17.Text = perem2
                                                                                    End If

                                                                                End If
                                                                            Else

                                                                                If Obekt88(31).value >= 0.15 Then

                                                                                    Dim perem2 = CStr(Obekt88(31).value * 2 / MASHTAB).Replace(".", ",")
                                                                                    If perem2.Contains("99999") Then
                                                                                        perem2 = Math.Round(CDbl(perem2), 1)
                                                                                    End If

                                                                                    If ComboBox15.Text <> Nothing Then
                                                                                        If TextBox17.Text = "" Then
                                                                                            TextBox17.Text = perem2
                                                                                        Else
                                                                                            If TextBox17.Text <> perem2 Then
                                                                                                TextBox17.Text = "*РАЗНЫЕ*"
                                                                                            End If
                                                                                        End If
                                                                                    Else
                                                                                        TextBox17.Text = perem2
                                                                                    End If

                                                                                End If
                                                                                If Obekt88(44).value >= 0.15 Then

                                                                                    Dim perem2 = CStr(Obekt88(44).value * 2 / MASHTAB).Replace(".", ",")
                                                                                    If perem2.Contains("99999") Then
                                                                                        perem2 = Math.Round(CDbl(perem2), 1)
                                                                                    End If

                                                                                    If ComboBox15.Text <> Nothing Then
                                                                                        If TextBox17.Text = "" Then
                                                                                            TextBox17.Text = perem2
                                                                                        Else
                                                                                            If TextBox17.Text <> perem2 Then
                                                                                                TextBox17.Text = "*РАЗНЫЕ*"
                                                                                            End If
                                                                                        End If
                                                                                    Else
                                                                                        TextBox17.Text = perem2
                                                                                    End If

                                                                                End If

                                                                            End If
                                                                        End If

                                                                    End If
                                                                Catch ex As Exception

                                                                End Try
                                                            End If
                                                        End If
                                                    Catch ex As Exception

                                                    End Try
                                                    'Если последующий выбранный блок ЛЭП "разные"
                                                    'если предыдущие блоки были "разными" то в этом условии больше не заходим
                                                    Try

                                                        ' Each listed svoistva slot takes the first pole's
                                                        ' value in place of "-1" and becomes "*РАЗНЫЕ*" on
                                                        ' the first mismatch. For example, attribute 7
                                                        ' values "X", "X", "Y" end as "*РАЗНЫЕ*", while "X",
                                                        ' "X" end as "X". Slot 25 is merged only under the
                                                        ' AutoCAD and NanoCAD IDs, so under the other ID it
                                                        ' stays "-1".
                                                        If svoistva(11) <> "*РАЗНЫЕ*" Then
                                                            If svoistva(11) = "-1" Then
                                                                svoistva(11) = Obekt5(7).TextString.ToString
                                                            Else
                                                                If svoistva(11) <> Obekt5(7).TextString.ToString Then
                                                                    svoistva(11) = "*РАЗНЫЕ*"
                                                                End If
                                                            End If
                                                        End If


                                                        If svoistva(15) <> "*РАЗНЫЕ*" Then
                                                            If svoistva(15) = "-1" Then
                                                                svoistva(15) = Obekt5(9).TextString.ToString
                                                            Else
                                                                If svoistva(15) <> Obekt5(9).TextString.ToString Then
                                                                    svoistva(15) = "*РАЗНЫЕ*"
                                                                End If
                                                            End If
                                                        End If

                                                        If svoistva(18) <> "*РАЗНЫЕ*" Then
                                                            If svoistva(18) = "-1" Then
                                                                svoistva(18) = Obekt5(11).TextString.ToString
                                                            Else
                                                                If svoistva(18) <> Obekt5(11).TextString.ToString Then
                                                                    svoistva(18) = "*РАЗНЫЕ*"
                                                                End If
                                                            End If
                                                        End If


                                                        If svoistva(12) <> "*РАЗНЫЕ*" Then
                                                            If svoistva(12) = "-1" Then
                                                                svoistva(12) = Obekt5(8).TextString.ToString
                                                            Else
                                                                If svoistva(12) <> Obekt5(8).TextString.ToString Then
                                                                    svoistva(12) = "*РАЗНЫЕ*"
                                                                End If
                                                            End If
                                                        End If


                                                        If progIDstr = "AutoCAD.Application" Or progIDstr = "NanoCAD.Application" Then
                                                            If svoistva(25) <> "*РАЗНЫЕ*" Then
                                                                If svoistva(25) = "-1" Then
                                                                    svoistva(25) = Obekt5(13).TextString.ToString
                                                                Else
                                                                    If svoistva(25) <> Obekt5(13).TextString.ToString Then
                                                                        svoistva(25) = "*РАЗНЫЕ*"
                                                                    End If
                                                                End If
                                                            End If
                                                        End If

                                                        Try
                                                            ' Text heights are compared as comma-decimal
                                                            ' strings. A height that cannot be read throws into
                                                            ' the inner Catch, which skips both height merges
                                                            ' for that pole while the other slots are still
                                                            ' merged.
                                                            If svoistva(27) <> "*РАЗНЫЕ*" Then
                                                                If svoistva(27) = "-1" Then
                                                                    svoistva(27) = CStr(Obekt5(1).Height).Replace(".", ",")
                                                                Else
                                                                    If svoistva(27) <> CStr(Obekt5(1).Height).Replace(".", ",") Then
                                                                        svoistva(27) = "*РАЗНЫЕ*"
                                                                    End If
                                                                End If
                                                            End If

                                                            If svoistva(28) <> "*РАЗНЫЕ*" Then
                                                                If svoistva(28) = "-1" Then
                                                                    svoistva(28) = CStr(Obekt5(0).Height).Replace(".", ",")
                                                                Else
                                                                    If svoistva(28) <> CStr(Obekt5(0).Height).Replace(".", ",") Then
                                                                        svoistva(28) = "*РАЗНЫЕ*"
                                                                    End If
                                                                End If
                                                            End If

                                                        Catch ex As Exception

                                                        End Try

                                                        If svoistva(30) <> "*РАЗНЫЕ*" Then
                                                            If svoistva(30) = "-1" Then
                                                                svoistva(30) = Obekt5(17).TextString.ToString
                                                            Else
                                                                If svoistva(30) <> Obekt5(17).TextString.ToString Then
                                                                    svoistva(30) = "*РАЗНЫЕ*"
                                                                End If
                                                            End If
                                                        End If

                                                        If svoistva(29) <> "*РАЗНЫЕ*" Then
                                                            If svoistva(29) = "-1" Then
                                                                svoistva(29) = Obekt5(16).TextString.ToString
                                                            Else
                                                                If svoistva(29) <> Obekt5(16).TextString.ToString Then
                                                                    svoistva(29) = "*РАЗНЫЕ*"
                                                                End If
                                                            End If
                                                        End If

                                                    Catch ex As Exception

                                                    End Try

                                                Catch ex As Exception


                                                End Try

                                            End If
                                        End If
                                    Next

                                    ' With exactly one pole in a larger selection, and only under
                                    ' the AutoCAD ID, the named set "Brirolio" is rebuilt from all
                                    ' INSERT entities on the layer named in ComboBox6. Group code
                                    ' 0 filters by type, 8 by layer, and mode 5 scans the whole
                                    ' drawing. An existing set of that name is deleted first,
                                    ' because SelectionSets.Add fails for a name already in use.
                                    If PERFEKS = 1 And progIDstr = "AutoCAD.Application" Then
                                        Try
                                            Try
                                                Dim selSet As Object
                                                For Each selSet In Activdoc.SelectionSets
                                                    If selSet.Name = "Brirolio" Then
                                                        ' время жизни сокращено :)
                                                        selSet.Delete()
                                                        Exit For
                                                    End If
                                                Next

                                                Dim filterType(0 To 1) As Short
                                                Dim filterValue(0 To 1) As Object

                                                filterType(0) = 0
                                                filterValue(0) = "insert"
                                                filterType(1) = 8
                                                filterValue(1) = ComboBox6.Text

                                                Dim slg As Object

                                                slg = Activdoc.SelectionSets.Add("Brirolio")
                                                slg.Select(5, , , filterType, filterValue)

                                            Catch ex As Exception

                                            End Try

                                            ' The handle string holds a single handle here because
                                            ' PERFEKS is 1. The command line therefore gets
                                            ' "(handent "h")", which resolves the handle at the
                                            ' SELECT prompt.
                                            Dim textcommand As String = "(handent """ & Obhandlehhhhh & """)" & vbCr
                                            Try
                                                ' PICKADD 2 keeps objects picked with SELECT in the
                                                ' pickfirst set, so the result of the sent command
                                                ' is what a later tick reads.
                                                If Activdoc.GetVariable("PICKADD") <> CShort(2) Then
                                                    Activdoc.SetVariable("PICKADD", CShort(2))
                                                End If
                                            Catch ex As Exception
                                            End Try

                                            Activdoc.SendCommand("_SELECT" & vbCr & textcommand & vbCr)


                                            ' Obhandle is cleared and the tick ends before the
                                            ' merged values are shown. koff stays 1, and the next
                                            ' tick reads whatever pickfirst set the command left.
                                            Obhandle = ""

                                            Exit Sub
                                        Catch
                                        End Try
                                    End If

                                    ' Merged values are pushed to the form only when at least one
                                    ' pole was found. Obhandle was cleared above, so any non-empty
                                    ' handle list passes this test.
                                    If Obhandlehhhhh <> Obhandle And Obhandlehhhhh <> "" Then
                                        Obhandle = Obhandlehhhhh
                                        Obhandle100 = Obhandle


                                        'Вставляем проводОВ в гридВЮ
                                        If ComboBox3.Text = "*РАЗНЫЕ*" Or KolichestvoProvodov = 100 Then

                                            ComboBox4.Enabled = False
                                            DataGridView1.Enabled = False
                                            DataGridView1.Columns(0).HeaderText = "Провод/Кабель (без редактирования)"
                                        Else
                                            PROVOD(Markiprovodov, KolichestvoProvodov, ArrediteiProvodov)
                                        End If


                                        If TextBox6.Text = "*РАЗНЫЕ*" Then
                                            ComboBox5.Enabled = False
                                        End If

                                        ' TabPage10 and TabPage12 are hidden for every merged
                                        ' selection. The line type decides which further pages go.
                                        TabShow(TabControl2, TabPage10, False, 0)
                                        TabShow(TabControl2, TabPage12, False, 0)


                                        ' A mixed line type locks the wires, the series text and
                                        ' the type, and hides pages 11, 13 and 15. A uniform
                                        ' branch line hides the main-line pages and fills
                                        ' DataGridView3 unless the attribute 11 lists had
                                        ' different lengths (count 100). Any other uniform type
                                        ' hides pages 11 and 13.
                                        If ComboBox9.Text = "*РАЗНЫЕ*" Then
                                            DataGridView1.Enabled = False
                                            DataGridView1.Columns(0).HeaderText = "Провод/Кабель (без редактирования)"
                                            TextBox2.Enabled = False
                                            ComboBox4.Enabled = False

                                            TabShow(TabControl2, TabPage11, False, 0)

                                            TabShow(TabControl2, TabPage13, False, 0)

                                            TabShow(TabControl2, TabPage15, False, 0)

                                        Else
                                            If ComboBox9.Text = "Ответвительная линия" Then

                                                TextBox2.Enabled = False
                                                ComboBox4.Enabled = False

                                                Button7.Enabled = False
                                                TabShow(TabControl2, TabPage4, False, 0)
                                                TabShow(TabControl2, TabPage5, False, 0)
                                                TabShow(TabControl2, TabPage13, False, 0)
                                                TabShow(TabControl2, TabPage15, False, 0)
                                                Try
                                                    If KolichestvoMaterialopo = 100 Then
                                                        TabShow(TabControl2, TabPage11, False, 0)
                                                    Else
                                                        DataGridView3.RowCount = 1
                                                        For i777 = 0 To KolichestvoMaterialopo - 1
                                                            Try
                                                                ' Rows are built as in the single-pole path: row 0
                                                                ' copies the choices of the first wire cell, later
                                                                ' rows are appended with AddCopy(0), and missing
                                                                ' values are added as choices. A "*РАЗНЫЕ*" entry is
                                                                ' shown like any other value.
                                                                Dim reper = ArrediteMaterialopo(i777)
                                                                If i777 = 0 Then
                                                                    Dim CELL As DataGridViewComboBoxCell = DataGridView1.Item(0, 0)
                                                                    Dim CELL2 As DataGridViewComboBoxCell = DataGridView3.Item(0, i777)
                                                                    For iii = 0 To CELL.Items.Count - 1
                                                                        CELL2.Items.Add(CELL.Items(iii))
                                                                    Next


                                                                    If CELL2.Items.Contains(reper) Then
                                                                        DataGridView3.Item(0, 0).Value = reper
                                                                    Else
                                                                        CELL2.Items.Add(reper)
                                                                        DataGridView3.Item(0, 0).Value = reper
                                                                    End If
                                                                Else
                                                                    DataGridView3.Rows.AddCopy(0)

                                                                    Dim CELL2 As DataGridViewComboBoxCell = DataGridView3.Item(0, i777)
                                                                    If CELL2.Items.Contains(reper) Then
                                                                        DataGridView3.Item(0, i777).Value = reper
                                                                    Else
                                                                        CELL2.Items.Add(reper)
                                                                        DataGridView3.Item(0, i777).Value = reper
                                                                    End If
                                                                End If
                                                            Catch ex As Exception

                                                            End Try
                                                        Next
                                                    End If


                                                Catch ex As Exception

                                                End Try


                                            Else

                                                TabShow(TabControl2, TabPage11, False, 0)

                                                TabShow(TabControl2, TabPage13, False, 0)
                                            End If

                                        End If

                                        ' TabPage15 is hidden when no pole had attribute 18. A
                                        ' mixed value, or one outside ComboBox18's items, needs
                                        ' DropDown style to be displayed.
                                        If PRIZANCHENIE = "" Then
                                            TabShow(TabControl2, TabPage15, False, 0)
                                        Else
                                            If PRIZANCHENIE = "*РАЗНЫЕ*" Then

                                                ComboBox18.DropDownStyle = ComboBoxStyle.DropDown
                                                ComboBox18.Text = "*РАЗНЫЕ*"
                                            Else
                                                If ComboBox18.Items.Contains(PRIZANCHENIE) Then
                                                    ComboBox18.Text = PRIZANCHENIE
                                                Else
                                                    ComboBox18.DropDownStyle = ComboBoxStyle.DropDown
                                                    ComboBox18.Text = PRIZANCHENIE
                                                End If

                                            End If
                                        End If


                                        ' TextBox3 and TextBox14 are cleared, TextBox3 is locked,
                                        ' and Label7 shows the prefix caption. The tab caption
                                        ' carries the number of poles counted, for example
                                        ' "Корректировка - 3 шт.".
                                        TextBox14.Text = ""

                                        TextBox3.Enabled = False

                                        TextBox3.Text = ""

                                        Label7.Text = "Префикс номера:"

                                        TabControl1.TabPages(1).Text = "Корректировка - " & PERFEKS & " шт."
                                        Panel1.Visible = True

                                        ToolStripTextBox2.Text = svoistva(27)
                                        ToolStripTextBox4.Text = svoistva(28)

                                        Label9.ForeColor = Color.Black
                                        Label10.ForeColor = Color.Black
                                        Label10.Visible = True
                                        TextBox5.Visible = True
                                        Label33.ForeColor = Color.Black
                                        Label37.ForeColor = Color.Black
                                        ' Captions follow the merged shapes: width for square or
                                        ' triangle, diameter for round, and a generic size when
                                        ' mixed. Only a uniform triangle enables ComboBox15.
                                        If ComboBox12.Text = "Квадратная" Or ComboBox12.Text = "Треугольная" Then
                                            Label33.Text = "Ширина, м"
                                        End If
                                        If ComboBox12.Text = "Круглая" Then Label33.Text = "Диаметр, м"
                                        If ComboBox12.Text = "*РАЗНЫЕ*" Then Label33.Text = "Размер, м"
                                        If ComboBox15.Text = "Квадратная" Then Label37.Text = "Ширина, м"
                                        If ComboBox15.Text = "Круглая" Then Label37.Text = "Диаметр, м"
                                        If ComboBox15.Text = "*РАЗНЫЕ*" Then Label37.Text = "Размер, м"
                                        If ComboBox12.Text = "Треугольная" Then
                                            ComboBox15.Enabled = True
                                        Else
                                            ComboBox15.Enabled = False
                                        End If

                                        ' PARAMETRILEM picks the brace captions. 0 keeps both
                                        ' brace captions and enables TextBox17. Any other value
                                        ' disables TextBox17 and removes the third ComboBox12
                                        ' item, unless the combo reads "*РАЗНЫЕ*" with three
                                        ' items. 2 hides the second field, 1 relabels both, and
                                        ' 100 shows the generic parameter captions.
                                        If PARAMETRILEM = 0 Then
                                            Label9.Text = "Подкос №1, мм"
                                            Label10.Text = "Подкос №2, мм"
                                            TextBox17.Enabled = True
                                        Else
                                            If ComboBox12.Items.Count >= 3 Then
                                                If ComboBox12.Items.Count = 3 And ComboBox12.Text = "*РАЗНЫЕ*" Then
                                                Else
                                                    ComboBox12.Items.RemoveAt(2)
                                                End If

                                            End If
                                            TextBox17.Enabled = False
                                        End If



                                        If PARAMETRILEM = 2 Then
                                            Label9.Text = "L между стойками, мм"
                                            Label10.Visible = False
                                            TextBox5.Visible = False
                                        Else



                                            If PARAMETRILEM = 1 Then
                                                Label9.Text = "L между стойками, мм"
                                                Label10.Text = "Подкос, мм"
                                            End If

                                            If PARAMETRILEM = 100 Then
                                                Label9.Text = "Параметр №1, мм"
                                                Label10.Text = "Параметр №2, мм"
                                            End If
                                        End If



                                        ' The second-shape controls show unless both length fields
                                        ' are "0". A field reading "*РАЗНЫЕ*" counts as non-zero.
                                        If TextBox4.Text = "0" And TextBox5.Text = "0" Then
                                            Label34.Visible = False
                                            Label37.Visible = False
                                            ComboBox15.Visible = False
                                            TextBox17.Visible = False
                                        Else
                                            Label34.Visible = True
                                            Label37.Visible = True
                                            ComboBox15.Visible = True
                                            TextBox17.Visible = True
                                        End If
                                    Else
                                        ' This is reached when the selection held only objects
                                        ' that are not poles. The panel is hidden and the form is
                                        ' cleared like an empty selection, but KOLObhandle keeps
                                        ' the count, so the same selection is not scanned again on
                                        ' the next tick.
                                        If Obhandlehhhhh = "" Then
                                            Try
                                                If TELREVAN.Спецификация.WindowState = FormWindowState.Minimized Then
                                                    TELREVAN.Спецификация.Close()
                                                Else
                                                    If TELREVAN.Спецификация.Visible = True Then
                                                        TELREVAN.Спецификация.Close()
                                                    End If
                                                End If
                                            Catch ex As Exception

                                            End Try

                                            Panel1.Visible = False


                                            ' Button13 is offered whenever a pole was read at some
                                            ' point, because Obhandle100 is not cleared in this
                                            ' handler.
                                            If Obhandle100 = "" Then
                                                Button13.Visible = False
                                            Else
                                                Button13.Visible = True
                                            End If

                                            If Activdoc.PickfirstSelectionSet.Count = 0 Then koff1 = 1

                                            If TabControl1.TabPages(1).Text <> "Корректировка" Then
                                                TabControl1.TabPages(1).Text = "Корректировка"
                                            End If

                                            Label30.Text = "ВЫБЕРИТЕ НА ТРАССЕ ЭЛЕМЕНТ ВЛ!!!"
                                            If koff1 = 1 Then
                                                CHISTKA()
                                                koff1 = 0

                                            End If

                                            Obhandle = ""
                                            Otmetka = ""
                                        End If

                                    End If
                                End If

                            Else
                                ' Empty selection: the specification window is closed and the
                                ' panel hidden. koff1 is set to 1 whenever the set is empty, so
                                ' CHISTKA runs on every tick that finds nothing selected.
                                Try
                                    If TELREVAN.Спецификация.WindowState = FormWindowState.Minimized Then
                                        TELREVAN.Спецификация.Close()
                                    Else
                                        If TELREVAN.Спецификация.Visible = True Then
                                            TELREVAN.Спецификация.Close()
                                        End If
                                    End If
                                Catch ex As Exception

                                End Try

                                Panel1.Visible = False

                                If Activdoc.PickfirstSelectionSet.Count = 0 Then koff1 = 1

                                Label30.Text = "ВЫБЕРИТЕ НА ТРАССЕ ЭЛЕМЕНТ ВЛ!!!"

                                If TabControl1.TabPages(1).Text <> "Корректировка" Then
                                    TabControl1.TabPages(1).Text = "Корректировка"
                                End If

                                If koff1 = 1 Then
                                    CHISTKA()

                                    koff1 = 0

                                End If

                                ' Clearing Obhandle, Otmetka and KOLObhandle means the next single
                                ' or multiple pick is read from scratch, even if it repeats the
                                ' previous one.
                                Obhandle = ""
                                Otmetka = ""
                                KOLObhandle = 0
                                If Obhandle100 = "" Then
                                    Button13.Visible = False
                                Else
                                    Button13.Visible = True
                                End If

                            End If
                        End If

                        ' Exit While ends the single pass. koff returns to 0 only when control
                        ' reaches the line after the loop.
                        Exit While
                    End While
                    koff = 0

                Catch ex As Exception
                    ' Any exception not caught inside lands here, such as a lost COM connection or
                    ' an attribute index read outside an inner Try. The panel is hidden, Button13
                    ' follows Obhandle100, CHISTKA clears the form, and koff stays 1.
                    Panel1.Visible = False
                    If Obhandle100 = "" Then
                        Button13.Visible = False
                    Else
                        Button13.Visible = True
                    End If
                    CHISTKA()
                End Try


            End If

        End If


    End Sub


End Class
