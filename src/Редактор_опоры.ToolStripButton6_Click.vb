' Equalises the spans of a chosen run of poles in the drawing. After a CAD check and a Yes answer,
' it takes the start and end poles picked in ToolStripComboBox6 and ToolStripComboBox7 and divides
' their plan distance by the span count. It then moves every pole strictly between them in order,
' placing each one relative to the pole moved just before it. Before each pole moves, chainage
' blocks and extra blocks found at its old insertion point move by the same vector, and the
' chainage label text is shifted by the distance moved. The pole block name in ImaBlocka picks one
' of two schemes: one computes points from the geometry and calls Form1.KONEC, the other writes
' the span into the pole's first dynamic property and calls Form1.FunLvinoska.
Imports System.Text.RegularExpressions

Partial Public Class Редактор_опоры
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The outer Try catches and swallows every error, so a failure part way leaves already moved
    ''' poles where they are and shows no message.
    ''' </summary>
    Private Sub ToolStripButton6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButton6.Click
        Try
            Dim CADpr As Integer = 0
            ' FunCADprov reports through its ByRef argument; a result of 1 stops the command
            ' before anything is asked or changed.
            FunCADprov(CADpr)
            If CADpr = 1 Then
                Exit Sub
            End If

            Dim MSGBX1 As String = "ВЫРОВНЯТЬ длину пролётов участка трассы?"
            Dim MsgBxStl1 As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            Dim Title1 As String = "Сообщение"
            Dim Clickit1 As MsgBoxResult
            ' TopMostMsg is added to the style flags with vbQuestion; only a Yes answer lets the
            ' command go on, and every other result exits.
            Clickit1 = MsgBox(MSGBX1, MsgBxStl1 + vbQuestion + TopMostMsg, Title1)
            If Clickit1 = vbNo Or Clickit1 = vbCancel Or Clickit1 = vbAbort Or Clickit1 = vbIgnore Then
                Exit Sub
            End If
            ' The end index must be at least two above the start, so at least one intermediate
            ' pole exists to move; an end before the start is rejected as well. For start 3 and
            ' end 4 the difference is 1 and the error shows.
            If ToolStripComboBox7.SelectedIndex - ToolStripComboBox6.SelectedIndex < 2 Then
                MsgBox("Установите корректный интервал опор!!!", vbCritical + vbSystemModal, "Ошибка")
                Exit Sub
            End If

            Dim A_COR(2), B_COR(2), C_COR(2) As Double
            Dim DX As Double

            Dim A_obj, B_obj As Object

            ' Pole block objects sit in row 1 of DataGridView3 at column index*2, and the span
            ' between pole k and pole k+1 is the row 0 cell at column k*2+1. For start index 3 the
            ' pole is read from column 6 and its first span is written to column 7.
            A_obj = DataGridView3.Item(ToolStripComboBox6.SelectedIndex * 2, 1).Value
            B_obj = DataGridView3.Item(ToolStripComboBox7.SelectedIndex * 2, 1).Value
            ' InsertionPoint comes back as X, Y, Z; only X and Y enter the distances below.
            A_COR = A_obj.InsertionPoint
            B_COR = B_obj.InsertionPoint
            ' DX is the plan distance between start and end poles, ignoring Z, and DDX splits it
            ' evenly over the span count. Example: start at (0,0), end at (300,0), indices 2 and 5
            ' give 3 spans, so DDX is 100.
            DX = Math.Sqrt((A_COR(0) - B_COR(0)) * (A_COR(0) - B_COR(0)) + (A_COR(1) - B_COR(1)) * (A_COR(1) - B_COR(1)))
            Dim DDX As Double = DX / (ToolStripComboBox7.SelectedIndex - ToolStripComboBox6.SelectedIndex)

            Dim ADinProperties As Object
            ' Holds the start pole's dynamic properties here; both branches below reuse this
            ' variable for other poles, and the first branch also briefly stores a pole object in
            ' it.
            ADinProperties = A_obj.GetDynamicBlockProperties

            ' A block name that matches neither branch moves no pole, yet the drawing update and
            ' success toast at the end still run.
            If ImaBlocka = "Блок_ЛЭП_ПРО_Опора2023" Then
                ' The first intermediate pole goes DDX along the straight line from start to end;
                ' with the example above C_COR becomes (100,0).
                C_COR(0) = A_COR(0) + (B_COR(0) - A_COR(0)) * DDX / DX
                C_COR(1) = A_COR(1) + (B_COR(1) - A_COR(1)) * DDX / DX
                ' KONEC gets the next pole's point, the current pole's point and the current
                ' pole's properties; the loop and the final call below keep this argument pattern.
                Call Form1.KONEC(C_COR, A_COR, ADinProperties)
                ' The span between the start pole and the first intermediate pole is written as
                ' DDX with two decimals.
                DataGridView3.Item(ToolStripComboBox6.SelectedIndex * 2 + 1, 0).Value = Format(DDX, "0.00")
                ' B_COR must hold the pole's old position, because the label search window and
                ' every Move below go from that point, so it is read before the pole moves.
                B_obj = DataGridView3.Item(ToolStripComboBox6.SelectedIndex * 2 + 2, 1).Value
                B_COR = B_obj.InsertionPoint
                ' From here DX runs from the start pole to this pole's old position; it sets the
                ' sign of rasst below.
                DX = Math.Sqrt((A_COR(0) - B_COR(0)) * (A_COR(0) - B_COR(0)) + (A_COR(1) - B_COR(1)) * (A_COR(1) - B_COR(1)))
                ' Move shifts by the difference of the two points, so a zero Z here brings the
                ' pole's insertion point, and its labels by the same vector, to elevation 0.
                C_COR(2) = 0
                Try
                    Dim A1(2) As Double
                    Dim A2(2) As Double
                    ' An existing selection set named Alrifen is deleted first, because adding a
                    ' set whose name is already in the collection raises an error.
                    Dim ajkaj As Object = Activdoc.SelectionSets
                    Dim selectio3 As Object
                    For Each selectio3 In ajkaj
                        If selectio3.Name = "Alrifen" Then
                            selectio3.Delete()
                            Exit For
                        End If
                    Next

                    Dim typ(0) As Short
                    Dim dat(0) As Object

                    ' Filter group code 0 with value insert keeps only block references in the
                    ' selection.
                    typ(0) = 0
                    dat(0) = "insert"

                    selectio3 = Activdoc.SelectionSets.Add("Alrifen")

                    ' A 4 by 4 window centred on the pole's old insertion point picks up the
                    ' chainage and extra blocks placed at the pole.
                    A1(0) = B_COR(0) - 2
                    A1(1) = B_COR(1) - 2
                    A2(0) = B_COR(0) + 2
                    A2(1) = B_COR(1) + 2
                    Try
                        Dim A11(2) As Double
                        Dim A22(2) As Double
                        A11(0) = B_COR(0) - 30
                        A11(1) = B_COR(1) - 30
                        A22(0) = B_COR(0) + 30
                        A22(1) = B_COR(1) + 30
                        ' Zooms to a 60 by 60 area around the pole before selecting, because
                        ' window-type selections only find objects visible on screen; a zoom
                        ' failure is ignored and the selection still runs.
                        Activdoc.Application.ZoomWindow(A11, A22)
                    Catch ex As Exception
                    End Try
                    ' Mode 1 is a crossing selection over the small window with the block
                    ' reference filter.
                    selectio3.Select(1, A1, A2, typ, dat)
                    If selectio3.Count <> 0 Then
                        Dim en As Object
                        For Each en In selectio3
                            If en.ObjectName = "AcDbBlockReference" Then
                                If en.EffectiveName = "Пикетаж" Then
                                    Dim atrib, datatbl As Object
                                    atrib = en.GetAttributes
                                    datatbl = en.GetDynamicBlockProperties
                                    ' Chainage blocks move by the same vector as the pole, from
                                    ' its old point to its new one, so they stay with it.
                                    en.Move(B_COR, C_COR)

                                    ' rasst is how far the pole moves, made negative when DDX is
                                    ' shorter than DX, the old distance from the start pole,
                                    ' meaning the pole moves back toward the start. For a pole on
                                    ' the line at 120 with DDX 100, rasst is -20.
                                    Dim rasst As Double = Math.Sqrt((B_COR(0) - C_COR(0)) ^ 2 + (B_COR(1) - C_COR(1)) ^ 2)
                                    If DDX < DX Then
                                        rasst = -rasst
                                    End If
                                    Try
                                        Dim aa0 As String = atrib(0).TextString
                                        Try
                                            ' Strips MText width codes: each "\W" up to the next
                                            ' ";" (or "}" when there is none). An exception stops
                                            ' the stripping and keeps the text as it is at that
                                            ' point.
                                            While (aa0.Contains("\W"))
                                                Dim bbb0 As Integer = aa0.IndexOf("\W")
                                                Dim fff0 As Integer
                                                If aa0.IndexOf(";", bbb0) >= 0 Then
                                                    fff0 = aa0.IndexOf(";", bbb0)
                                                Else
                                                    fff0 = aa0.IndexOf("}", bbb0)
                                                End If
                                                If fff0 < 0 Then Exit While
                                                aa0 = aa0.Remove(bbb0, fff0 - bbb0 + 1)
                                            End While
                                        Catch ex As Exception
                                        End Try
                                        ' In ordinary labels each run of digits is one match, and
                                        ' only a text with exactly two numbers is rewritten;
                                        ' PK12+35 gives the parts 12 and 35.
                                        Dim matches0 = From M As Match In System.Text.RegularExpressions.Regex.Matches(aa0, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value
                                        Dim partz0() As String = matches0.ToArray
                                        If partz0.Length = 2 Then

                                            ' starstr keeps the text before the first number, so
                                            ' the label's prefix survives the rewrite.
                                            Dim starstr As String = aa0.Substring(0, aa0.IndexOf(partz0(0)))

                                            ' The string parts convert to numbers implicitly:
                                            ' chainage is hundreds times 100 plus the remainder,
                                            ' shifted by rasst divided by Form1.MASHTAB. PK12+35
                                            ' with rasst 50 and MASHTAB 1 gives 1285.
                                            Dim ppp As Double = partz0(0) * 100 + partz0(1) + rasst / Form1.MASHTAB
                                            Dim PIK As Double = 0
                                            Dim plus As Double = 0
                                            Dim flagur As Integer = 0
                                            ' PIK is the whole hundreds and plus the remainder:
                                            ' 1285 gives 12 and 85, and a backward move to 1185
                                            ' gives 11 and 85.
                                            PIK = Int(ppp / 100)
                                            plus = ppp - PIK * 100
                                            ' A remainder that rounds to 100 in two-digit format
                                            ' carries into the next hundred: 1299.7 gives 12 and
                                            ' 99.7, which formats as 100, so the label becomes
                                            ' 13+00.
                                            If Format(plus, "00") = 100 Then PIK += 1 : plus = 0


                                            ' When the fifth dynamic property is 1, it is set to 0
                                            ' for the text write and then put back to 1; otherwise
                                            ' the text is written directly.
                                            If datatbl(4).value = CShort(1) Then
                                                datatbl(4).value = CShort(0)
                                                atrib(0).Textstring = starstr & CStr(PIK) & "+" & Format(plus, "00")
                                                datatbl(4).value = CShort(1)
                                            Else
                                                atrib(0).Textstring = starstr & CStr(PIK) & "+" & Format(plus, "00")
                                            End If

                                        End If

                                        ' This Try sits inside the loop, so an error in one label
                                        ' skips that label's rewrite and Update but the other
                                        ' selected blocks are still handled; the block itself has
                                        ' already moved.
                                        en.Update()
                                    Catch ex As Exception
                                    End Try


                                End If

                                ' Extra blocks of this name move by the same vector but keep their
                                ' text.
                                If en.EffectiveName = "Блок_Дополнительно_Нилед" Then
                                    en.move(B_COR, C_COR)
                                End If


                            End If

                        Next
                    End If
                Catch ex As Exception

                End Try

                ' The pole itself moves last, and it moves even when the selection handling above
                ' failed, since that Try ends before this line.
                B_obj.move(B_COR, C_COR)

                Dim I As Integer
                ' Each further intermediate pole is placed from the one moved just before it.
                ' Indices 2 and 5 give one pass for pole 4, and when the indices differ by exactly
                ' 2 the loop does not run.
                For i = ToolStripComboBox6.SelectedIndex + 2 To ToolStripComboBox7.SelectedIndex - 1

                    ' ADinProperties first holds the previous, already moved pole, so A_COR
                    ' becomes that pole's new position; it is then replaced by that pole's dynamic
                    ' properties.
                    ADinProperties = B_obj

                    B_obj = DataGridView3.Item(I * 2, 1).Value
                    A_COR = ADinProperties.InsertionPoint
                    B_COR = B_obj.InsertionPoint

                    ' DX is measured from the previous pole's new point to this pole's old point;
                    ' it scales the step below and sets the sign of rasst.
                    DX = Math.Sqrt((A_COR(0) - B_COR(0)) * (A_COR(0) - B_COR(0)) + (A_COR(1) - B_COR(1)) * (A_COR(1) - B_COR(1)))

                    ADinProperties = ADinProperties.GetDynamicBlockProperties

                    ' Unlike the first pole, the direction runs toward this pole's old position,
                    ' so the run follows the old pole layout rather than the straight start-to-end
                    ' line.
                    C_COR(0) = A_COR(0) + (B_COR(0) - A_COR(0)) * DDX / DX
                    C_COR(1) = A_COR(1) + (B_COR(1) - A_COR(1)) * DDX / DX
                    Call Form1.KONEC(C_COR, A_COR, ADinProperties)

                    ' The span from pole I-1 to pole I, in the odd column between them, gets DDX.
                    DataGridView3.Item(I * 2 - 1, 0).Value = Format(DDX, "0.00")

                    C_COR(2) = 0
                    Try
                        Dim A1(2) As Double
                        Dim A2(2) As Double
                        Dim selectio3 As Object
                        ' The Alrifen set left from the previous pole still exists, so it is
                        ' deleted again before being re-added.
                        Dim ajkaj As Object = Activdoc.SelectionSets
                        Dim selectio33 As Object
                        For Each selectio33 In ajkaj
                            If selectio33.Name = "Alrifen" Then
                                selectio33.Delete()
                                Exit For
                            End If
                        Next

                        Dim typ(0) As Short
                        Dim dat(0) As Object

                        typ(0) = 0
                        dat(0) = "insert"

                        selectio3 = Activdoc.SelectionSets.Add("Alrifen")

                        A1(0) = B_COR(0) - 2
                        A1(1) = B_COR(1) - 2
                        A2(0) = B_COR(0) + 2
                        A2(1) = B_COR(1) + 2
                        Try
                            Dim A11(2) As Double
                            Dim A22(2) As Double
                            A11(0) = B_COR(0) - 30
                            A11(1) = B_COR(1) - 30
                            A22(0) = B_COR(0) + 30
                            A22(1) = B_COR(1) + 30
                            Activdoc.Application.ZoomWindow(A11, A22)
                        Catch ex As Exception
                        End Try
                        selectio3.Select(1, A1, A2, typ, dat)
                        If selectio3.Count <> 0 Then
                            Dim en As Object
                            For Each en In selectio3
                                If en.ObjectName = "AcDbBlockReference" Then
                                    If en.EffectiveName = "Пикетаж" Then
                                        Dim atrib, datatbl As Object
                                        atrib = en.GetAttributes
                                        datatbl = en.GetDynamicBlockProperties
                                        en.Move(B_COR, C_COR)

                                        ' Same sign rule as for the first pole, with DX taken from
                                        ' the previous pole's new point.
                                        Dim rasst As Double = Math.Sqrt((B_COR(0) - C_COR(0)) ^ 2 + (B_COR(1) - C_COR(1)) ^ 2)
                                        If DDX < DX Then
                                            rasst = -rasst
                                        End If
                                        Try
                                            Dim aa As String = atrib(0).TextString
                                            Try
                                                While (aa.Contains("\W"))
                                                    Dim bbb As Integer = aa.IndexOf("\W")
                                                    Dim fff As Integer
                                                    If aa.IndexOf(";", bbb) >= 0 Then
                                                        fff = aa.IndexOf(";", bbb)
                                                    Else
                                                        fff = aa.IndexOf("}", bbb)
                                                    End If
                                                    If fff < 0 Then Exit While
                                                    aa = aa.Remove(bbb, fff - bbb + 1)
                                                End While
                                            Catch ex As Exception
                                            End Try
                                            Dim matches = From M As Match In System.Text.RegularExpressions.Regex.Matches(aa, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value
                                            Dim partz() As String = matches.ToArray
                                            If partz.Length = 2 Then
                                                Dim starstr As String = aa.Substring(0, aa.IndexOf(partz(0)))
                                                ' Same chainage arithmetic as above: PK7+90 moved
                                                ' back 25 with MASHTAB 1 gives 765, so the text
                                                ' becomes PK7+65.
                                                Dim ppp As Double = partz(0) * 100 + partz(1) + rasst / Form1.MASHTAB
                                                Dim PIK As Double = 0
                                                Dim plus As Double = 0
                                                Dim flagur As Integer = 0
                                                PIK = Int(ppp / 100)
                                                plus = ppp - PIK * 100
                                                If Format(plus, "00") = 100 Then PIK += 1 : plus = 0

                                                If datatbl(4).value = CShort(1) Then
                                                    datatbl(4).value = CShort(0)
                                                    atrib(0).Textstring = starstr & CStr(PIK) & "+" & Format(plus, "00")
                                                    datatbl(4).value = CShort(1)
                                                Else
                                                    atrib(0).Textstring = starstr & CStr(PIK) & "+" & Format(plus, "00")
                                                End If

                                            End If

                                            en.Update()
                                        Catch ex As Exception
                                        End Try
                                    End If
                                    If en.EffectiveName = "Блок_Дополнительно_Нилед" Then
                                        en.move(B_COR, C_COR)
                                    End If
                                End If
                            Next
                        End If
                    Catch ex As Exception

                    End Try

                    ' Moving this pole here makes its new insertion point the A_COR of the next
                    ' pass.
                    B_obj.move(B_COR, C_COR)

                Next

                ADinProperties = B_obj.GetDynamicBlockProperties

                ' The last moved pole's properties go to KONEC with the end pole's point as the
                ' next point; the end pole itself never moves.
                Call Form1.KONEC(DataGridView3.Item(ToolStripComboBox7.SelectedIndex * 2, 1).Value.InsertionPoint, B_obj.InsertionPoint, ADinProperties)

                ' DDX goes into the last span cell, between the last moved pole and the end pole.
                DataGridView3.Item(ToolStripComboBox7.SelectedIndex * 2 - 1, 0).Value = Format(DDX, "0.00")


            End If

            ' For this block kind the span is stored in the pole's first dynamic property, and the
            ' next pole is placed from that value and the second property.
            If ImaBlocka = "Блок_Опора_Нилед" Then
                Dim atr As Object = A_obj.GetAttributes
                ' The start pole's first dynamic property is set to DDX before FunLvinoska
                ' receives its attributes, properties and object.
                ADinProperties(0).value = DDX
                DataGridView3.Item(ToolStripComboBox6.SelectedIndex * 2 + 1, 0).Value = Format(DDX, "0.00")
                Call Form1.FunLvinoska(atr, ADinProperties, A_obj, 0, "")

                B_obj = DataGridView3.Item(ToolStripComboBox6.SelectedIndex * 2 + 2, 1).Value
                B_COR = B_obj.InsertionPoint
                ' From here DX runs from the start pole to this pole's old position; it sets the
                ' sign of rasst below.
                DX = Math.Sqrt((A_COR(0) - B_COR(0)) * (A_COR(0) - B_COR(0)) + (A_COR(1) - B_COR(1)) * (A_COR(1) - B_COR(1)))


                ' The new point lies at the property 0 value along property 1, taken as radians by
                ' Math.Cos and Math.Sin, from the start pole; both are read after FunLvinoska, so
                ' whatever it leaves there is used. Length 100 at angle 0 from (0,0) gives
                ' (100,0).
                C_COR(0) = A_COR(0) + ADinProperties(0).value * Math.Cos(CDbl(ADinProperties(1).value))
                C_COR(1) = A_COR(1) + ADinProperties(0).value * Math.Sin(CDbl(ADinProperties(1).value))
                C_COR(2) = 0
                Try
                    Dim A1(2) As Double
                    Dim A2(2) As Double
                    Dim ajkaj As Object = Activdoc.SelectionSets
                    Dim selectio2 As Object
                    For Each selectio2 In ajkaj
                        If selectio2.Name = "Alrifen" Then
                            selectio2.Delete()
                            Exit For
                        End If
                    Next

                    Dim typ(0) As Short
                    Dim dat(0) As Object

                    typ(0) = 0
                    dat(0) = "insert"

                    selectio2 = Activdoc.SelectionSets.Add("Alrifen")

                    A1(0) = B_COR(0) - 2
                    A1(1) = B_COR(1) - 2
                    A2(0) = B_COR(0) + 2
                    A2(1) = B_COR(1) + 2
                    Try
                        Dim A11(2) As Double
                        Dim A22(2) As Double
                        A11(0) = B_COR(0) - 30
                        A11(1) = B_COR(1) - 30
                        A22(0) = B_COR(0) + 30
                        A22(1) = B_COR(1) + 30
                        Activdoc.Application.ZoomWindow(A11, A22)
                    Catch ex As Exception
                    End Try
                    selectio2.Select(1, A1, A2, typ, dat)
                    If selectio2.Count <> 0 Then
                        Dim en As Object
                        For Each en In selectio2
                            If en.ObjectName = "AcDbBlockReference" Then
                                If en.EffectiveName = "Пикетаж" Then
                                    Dim atrib, datatbl As Object
                                    atrib = en.GetAttributes
                                    datatbl = en.GetDynamicBlockProperties
                                    en.Move(B_COR, C_COR)

                                    Dim rasst As Double = Math.Sqrt((B_COR(0) - C_COR(0)) ^ 2 + (B_COR(1) - C_COR(1)) ^ 2)
                                    ' The sign still compares DDX with the old start-to-pole
                                    ' distance, while the new point follows the property angle
                                    ' rather than that line.
                                    If DDX < DX Then
                                        rasst = -rasst
                                    End If
                                    Try
                                        Dim aa0 As String = atrib(0).TextString
                                        Try
                                            While (aa0.Contains("\W"))
                                                Dim bbb0 As Integer = aa0.IndexOf("\W")
                                                Dim fff0 As Integer
                                                If aa0.IndexOf(";", bbb0) >= 0 Then
                                                    fff0 = aa0.IndexOf(";", bbb0)
                                                Else
                                                    fff0 = aa0.IndexOf("}", bbb0)
                                                End If
                                                If fff0 < 0 Then Exit While
                                                aa0 = aa0.Remove(bbb0, fff0 - bbb0 + 1)
                                            End While
                                        Catch ex As Exception
                                        End Try
                                        Dim matches0 = From M As Match In System.Text.RegularExpressions.Regex.Matches(aa0, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value
                                        Dim partz0() As String = matches0.ToArray
                                        If partz0.Length = 2 Then

                                            Dim starstr As String = aa0.Substring(0, aa0.IndexOf(partz0(0)))

                                            ' Same chainage arithmetic and carry rule as in the
                                            ' first branch.
                                            Dim ppp As Double = partz0(0) * 100 + partz0(1) + rasst / Form1.MASHTAB
                                            Dim PIK As Double = 0
                                            Dim plus As Double = 0
                                            Dim flagur As Integer = 0
                                            PIK = Int(ppp / 100)
                                            plus = ppp - PIK * 100
                                            If Format(plus, "00") = 100 Then PIK += 1 : plus = 0


                                            If datatbl(4).value = CShort(1) Then
                                                datatbl(4).value = CShort(0)
                                                atrib(0).Textstring = starstr & CStr(PIK) & "+" & Format(plus, "00")
                                                datatbl(4).value = CShort(1)
                                            Else
                                                atrib(0).Textstring = starstr & CStr(PIK) & "+" & Format(plus, "00")
                                            End If

                                        End If

                                        en.Update()
                                    Catch ex As Exception
                                    End Try
                                End If

                                If en.EffectiveName = "Блок_Дополнительно_Нилед" Then
                                    en.move(B_COR, C_COR)
                                End If

                            End If

                        Next
                    End If
                Catch ex As Exception

                End Try

                ' Moved after its labels, as in the first branch.
                B_obj.move(B_COR, C_COR)

                Dim I As Integer
                For i = ToolStripComboBox6.SelectedIndex + 2 To ToolStripComboBox7.SelectedIndex - 1

                    ' A_obj is reused as the previous, already moved pole, so after this loop it
                    ' no longer refers to the start pole.
                    A_obj = B_obj

                    B_obj = DataGridView3.Item(I * 2, 1).Value
                    A_COR = A_obj.InsertionPoint
                    B_COR = B_obj.InsertionPoint
                    ' DX runs from the previous pole's new position to this pole's old one.
                    DX = Math.Sqrt((A_COR(0) - B_COR(0)) * (A_COR(0) - B_COR(0)) + (A_COR(1) - B_COR(1)) * (A_COR(1) - B_COR(1)))

                    ADinProperties = A_obj.GetDynamicBlockProperties
                    atr = A_obj.GetAttributes

                    ' Each previous pole gets DDX in property 0 and goes through FunLvinoska
                    ' before the next pole's point is computed from its length and angle.
                    ADinProperties(0).value = DDX
                    DataGridView3.Item(I * 2 - 1, 0).Value = Format(DDX, "0.00")
                    Call Form1.FunLvinoska(atr, ADinProperties, A_obj, 0, "")
                    ' The direction comes from the previous pole's angle property, not from this
                    ' pole's old position.
                    C_COR(0) = A_COR(0) + ADinProperties(0).value * Math.Cos(CDbl(ADinProperties(1).value))
                    C_COR(1) = A_COR(1) + ADinProperties(0).value * Math.Sin(CDbl(ADinProperties(1).value))
                    C_COR(2) = 0
                    Try
                        Dim A1(2) As Double
                        Dim A2(2) As Double
                        Dim selectio3 As Object
                        Dim ajkaj As Object = Activdoc.SelectionSets
                        Dim selectio33 As Object
                        For Each selectio33 In ajkaj
                            If selectio33.Name = "Alrifen" Then
                                selectio33.Delete()
                                Exit For
                            End If
                        Next

                        Dim typ(0) As Short
                        Dim dat(0) As Object

                        typ(0) = 0
                        dat(0) = "insert"

                        selectio3 = Activdoc.SelectionSets.Add("Alrifen")

                        A1(0) = B_COR(0) - 2
                        A1(1) = B_COR(1) - 2
                        A2(0) = B_COR(0) + 2
                        A2(1) = B_COR(1) + 2
                        Try
                            Dim A11(2) As Double
                            Dim A22(2) As Double
                            A11(0) = B_COR(0) - 30
                            A11(1) = B_COR(1) - 30
                            A22(0) = B_COR(0) + 30
                            A22(1) = B_COR(1) + 30
                            Activdoc.Application.ZoomWindow(A11, A22)
                        Catch ex As Exception
                        End Try
                        selectio3.Select(1, A1, A2, typ, dat)
                        If selectio3.Count <> 0 Then
                            Dim en As Object
                            For Each en In selectio3
                                If en.ObjectName = "AcDbBlockReference" Then
                                    If en.EffectiveName = "Пикетаж" Then
                                        Dim atrib, datatbl As Object
                                        atrib = en.GetAttributes
                                        datatbl = en.GetDynamicBlockProperties
                                        en.Move(B_COR, C_COR)

                                        Dim rasst As Double = Math.Sqrt((B_COR(0) - C_COR(0)) ^ 2 + (B_COR(1) - C_COR(1)) ^ 2)
                                        If DDX < DX Then
                                            rasst = -rasst
                                        End If
                                        Try
                                            Dim aa As String = atrib(0).TextString
                                            Try
                                                While (aa.Contains("\W"))
                                                    Dim bbb As Integer = aa.IndexOf("\W")
                                                    Dim fff As Integer
                                                    If aa.IndexOf(";", bbb) >= 0 Then
                                                        fff = aa.IndexOf(";", bbb)
                                                    Else
                                                        fff = aa.IndexOf("}", bbb)
                                                    End If
                                                    If fff < 0 Then Exit While
                                                    aa = aa.Remove(bbb, fff - bbb + 1)
                                                End While
                                            Catch ex As Exception
                                            End Try
                                            Dim matches = From M As Match In System.Text.RegularExpressions.Regex.Matches(aa, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value
                                            Dim partz() As String = matches.ToArray
                                            If partz.Length = 2 Then
                                                Dim starstr As String = aa.Substring(0, aa.IndexOf(partz(0)))
                                                Dim ppp As Double = partz(0) * 100 + partz(1) + rasst / Form1.MASHTAB
                                                Dim PIK As Double = 0
                                                Dim plus As Double = 0
                                                Dim flagur As Integer = 0
                                                PIK = Int(ppp / 100)
                                                plus = ppp - PIK * 100
                                                If Format(plus, "00") = 100 Then PIK += 1 : plus = 0

                                                If datatbl(4).value = CShort(1) Then
                                                    datatbl(4).value = CShort(0)
                                                    atrib(0).Textstring = starstr & CStr(PIK) & "+" & Format(plus, "00")
                                                    datatbl(4).value = CShort(1)
                                                Else
                                                    atrib(0).Textstring = starstr & CStr(PIK) & "+" & Format(plus, "00")
                                                End If

                                            End If

                                            en.Update()
                                        Catch ex As Exception
                                        End Try
                                    End If
                                    If en.EffectiveName = "Блок_Дополнительно_Нилед" Then
                                        en.move(B_COR, C_COR)
                                    End If
                                End If
                            Next
                        End If
                    Catch ex As Exception

                    End Try

                    ' This pole becomes A_obj on the next pass.
                    B_obj.move(B_COR, C_COR)

                Next

                ADinProperties = B_obj.GetDynamicBlockProperties
                atr = B_obj.GetAttributes

                ' The last moved pole also gets DDX in property 0 and the final span cell, while
                ' the end pole stays where it was.
                ADinProperties(0).value = DDX
                DataGridView3.Item(ToolStripComboBox7.SelectedIndex * 2 - 1, 0).Value = Format(DDX, "0.00")
                Call Form1.FunLvinoska(atr, ADinProperties, B_obj, 0, "")
            End If
            ' Refreshes the application once, after all moves and label rewrites.
            AcadApp.Update()
            Try
                ' rng.Next(2000, 2000) returns 2000 and rng.Next(100, 100) returns 100, since
                ' Random.Next gives the lower bound when both bounds are equal; a failure to show
                ' the toast is ignored.
                Dim toastForm As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With {.Height = rng.Next(100, 100)}
                toastForm.Show()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

End Class
