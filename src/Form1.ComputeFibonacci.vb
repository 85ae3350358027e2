' Runs as BackgroundWorker work that keeps a chain of "Блок_Опора_Нилед" dynamic blocks joined end
' to start in the CAD document reached through AcadApp and Activdoc. When exactly one such block
' is pick-selected, its far end is computed from its insertion point and dynamic properties 0 and
' 1, used as length and angle. The block's handle and points are kept in the shared fields
' ObhandlePRI, TN1 and TN2. On a later call, if that block's far end no longer equals TN2, the
' block that started at the old end is moved to the new end and given a new length and angle.
' VINOSKA or VINOSKAN and field updates then run for both blocks, TN2 takes the new end, and an
' empty selection clears the shared state. Nothing is done while the CAD application is not
' quiescent or when cancellation is pending.
Imports System.Data.SqlServerCe
Imports System.Xml
Imports Newtonsoft.Json
Imports AxAcroPDFLib
Imports System.Data.OleDb
Imports System.Management
Imports System.Math
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports System.Data.SQLite
Imports Microsoft.Office.Interop.Excel
Imports DocumentFormat.OpenXml.Drawing
Imports iTextSharp.text.pdf.qrcode

Partial Public Class Form1
  Inherits System.Windows.Forms.Form

  ''Функция, реализующая BackgroundWorker
  Public Function ComputeFibonacci(ByVal n As Integer, ByVal worker As System.ComponentModel.BackgroundWorker, ByVal e As System.ComponentModel.DoWorkEventArgs) As Long
    Try
      ' Each product is polled with its own state call. A non-quiescent answer jumps to label 10
      ' and leaves the function without touching the document. If the poll itself throws, the
      ' error is ignored and the call goes on.
      If progIDstr = "AutoCAD.Application" Then If AcadApp.GetAcadState.IsQuiescent = False Then GoTo 10
      If progIDstr = "NanoCAD.Application" Then If AcadApp.GetState.IsQuiescent = False Then GoTo 10
      If progIDstr = "BricscadApp.AcadApplication" Then If AcadApp.GetAcadState.IsQuiescent = False Then GoTo 10
    Catch ex As Exception
    End Try

    ' Every step below sits inside catches that swallow errors, so any failure simply ends this
    ' call.
    Try
      'Ведем учет отмены операции
      If worker.CancellationPending Then
        ' Setting e.Cancel marks the BackgroundWorker result as cancelled, and no document work is
        ' done on this call.
        e.Cancel = True
      Else
        Try
          If Activdoc.Active = True Then
            Dim irl
            ' Only a single pick-selected object is tracked. With two or more objects selected,
            ' nothing happens and the stored state is kept.
            If Activdoc.PickfirstSelectionSet.Count = 1 Then
              irl = Activdoc.PickfirstSelectionSet.Item(0)
              Dim DYNROT
              ' AndAlso keeps EffectiveName from being asked of objects that are not block
              ' references. A match means the same block was recorded on an earlier call, so TN2
              ' holds its previous far end.
              If ObhandlePRI = irl.Handle AndAlso irl.ObjectName = "AcDbBlockReference" AndAlso irl.EffectiveName = "Блок_Опора_Нилед" Then
                Try
                  ' The quiescent check is repeated just before the block is read and edited, so a
                  ' command that started since the first check also ends the call.
                  If progIDstr = "AutoCAD.Application" Then If AcadApp.GetAcadState.IsQuiescent = False Then GoTo 10
                  If progIDstr = "NanoCAD.Application" Then If AcadApp.GetState.IsQuiescent = False Then GoTo 10
                  If progIDstr = "BricscadApp.AcadApplication" Then If AcadApp.GetAcadState.IsQuiescent = False Then GoTo 10
                Catch ex As Exception
                End Try
                Dim puntt(2) As Double
                Dim puntt1(2) As Double
                puntt = irl.Insertionpoint
                DYNROT = irl.GetDynamicBlockProperties
                ' Far end = insertion point plus the length along the angle in radians. For
                ' example, insertion (10, 5) with length 20 and angle 0 gives (30, 5).
                puntt1(0) = puntt(0) + DYNROT(0).value * Math.Cos(DYNROT(1).value)
                puntt1(1) = puntt(1) + DYNROT(0).value * Math.Sin(DYNROT(1).value)
                puntt1(2) = 0
                ' Exact equality with the stored end means the far end has not moved, so nothing
                ' is adjusted and TN2 stays as it is.
                If puntt1(0) = TN2(0) And puntt1(1) = TN2(1) Then
                Else
                  Try
                    ' SelectionSets.Add fails when the name already exists, so the old "Gardara"
                    ' set is removed first.
                    For Each kl In Activdoc.SelectionSets
                      If kl.Name = "Gardara" Then
                        kl.Delete()
                        Exit For
                      End If
                    Next
                    ' Filter pairs for Select: DXF group 0 limits matches to INSERT entities and
                    ' group 8 to the edited block's layer, so only block references on that layer
                    ' are candidates.
                    Dim rb(1) As Short, xs(1) As Object
                    rb = New Short(1) {}
                    xs = New Object(1) {}
                    rb(0) = 0
                    xs(0) = "insert"
                    rb(1) = 8
                    xs(1) = irl.Layer
                    Dim gr
                    ' A fresh "Gardara" set is built on each call that detects a moved end.
                    gr = Activdoc.SelectionSets.Add("Gardara")
                    Dim puntt3(2) As Double
                    Dim puntt4(2) As Double
                    If progIDstr = "NanoCAD.Application" Then
                      puntt3(0) = TN2(0) - 100
                      puntt3(1) = TN2(1) - 100
                      puntt3(2) = 0
                      puntt4(0) = TN2(0) + 100
                      puntt4(1) = TN2(1) + 100
                      puntt4(2) = 0
                    Else
                      ' These corners form a square of ±2 drawing units around the old end TN2 and
                      ' serve as the crossing window below.
                      puntt3(0) = TN2(0) - 2
                      puntt3(1) = TN2(1) - 2
                      puntt3(2) = 0
                      puntt4(0) = TN2(0) + 2
                      puntt4(1) = TN2(1) + 2
                      puntt4(2) = 0
                    End If
                    ' Mode 5 takes every entity that passes the filter, so NanoCAD examines all
                    ' blocks on the layer. Mode 1 is a crossing window between the two corners.
                    If progIDstr = "NanoCAD.Application" Then
                      gr.Select(5, , , rb, xs)
                    Else
                      gr.Select(1, puntt3, puntt4, rb, xs)
                    End If
                    For Each irl1 In gr
                      If irl1.ObjectName = "AcDbBlockReference" Then
                        If irl1.EffectiveName = "Блок_Опора_Нилед" Then
                          ' The edited block also passes the filter, so it is skipped by its
                          ' handle.
                          If irl1.Handle <> irl.Handle Then
                            If progIDstr = "BricscadApp.AcadApplication" Or progIDstr = "NanoCAD.Application" Then
                              Dim pt, pt1 As Double()
                              ReDim pt(2), pt1(2)
                              pt = irl1.Insertionpoint
                              ' Insertion points are compared as text rounded to three decimals,
                              ' so a neighbour counts as joined even when it differs from TN2 by
                              ' tiny amounts.
                              If Format(TN2(0), "0.000") = Format(pt(0), "0.000") And Format(TN2(1), "0.000") = Format(pt(1), "0.000") Then
                                ' The neighbour is hidden while its geometry changes and is shown
                                ' again after its update.
                                irl1.Visible = False
                                pt = irl1.Insertionpoint
                                Dim DYNROT10 = irl1.GetDynamicBlockProperties
                                ' pt1 is the neighbour's current far end, which must stay fixed
                                ' and becomes the target for its new length and angle.
                                pt1(0) = pt(0) + DYNROT10(0).value * Math.Cos(DYNROT10(1).value)
                                pt1(1) = pt(1) + DYNROT10(0).value * Math.Sin(DYNROT10(1).value)
                                ' The neighbour moves to the new end puntt1 and takes the distance
                                ' and direction from puntt1 to pt1, so its far end stays in place.
                                ' In the example, the first block lengthened to 25 ends at (35,
                                ' 5). A neighbour running from (30, 5) to (40, 5) is then moved to
                                ' (35, 5) with length 5 and angle 0.
                                irl1.Insertionpoint = puntt1
                                Dim ABB As Double = Activdoc.Utility.AngleFromXAxis(puntt1, pt1)
                                Dim lm As Double
                                lm = Math.Sqrt((puntt1(0) - pt1(0)) * (puntt1(0) - pt1(0)) + (puntt1(1) - pt1(1)) * (puntt1(1) - pt1(1)))
                                Dim linQ
                                Try
                                  ' For NanoCAD the angle is read from a temporary line between
                                  ' the two points, which is deleted at once. If that fails, the
                                  ' AngleFromXAxis value remains.
                                  If progIDstr = "NanoCAD.Application" Then
                                    linQ = Activdoc.ModelSpace.AddLine(puntt1, pt1)
                                    ABB = linQ.Angle()
                                    linQ.delete()
                                  End If
                                Catch ex As Exception
                                End Try
                                ' The original values are kept so that a failed property write can
                                ' be rolled back.
                                Dim lm0 = DYNROT10(0).value
                                Dim ABB0 = DYNROT10(1).value
                                Try
                                  DYNROT10(0).value = lm
                                  DYNROT10(1).value = ABB
                                Catch ex As Exception
                                  ' On failure the neighbour goes back to its old insertion point
                                  ' and properties, is shown again, and the error is rethrown. The
                                  ' enclosing catch swallows it, which skips the TN2 update, so a
                                  ' later call sees the same change again.
                                  Try
                                    irl1.Insertionpoint = pt
                                    DYNROT10(0).value = lm0
                                    DYNROT10(1).value = ABB0
                                  Catch
                                  End Try
                                  irl1.Visible = True
                                  irl1.Update()
                                  Throw
                                End Try
                                Try
                                  If progIDstr = "NanoCAD.Application" Then
                                  Else
                                    ' VINOSKA is called for the edited block with its new end and
                                    ' start, and for the neighbour with its far end and new start.
                                    ' Each call has its own catch, so one failure does not block
                                    ' the other.
                                    Try
                                      VINOSKA(puntt1, puntt, DYNROT)
                                    Catch ex As Exception
                                    End Try
                                    Try
                                      VINOSKA(pt1, puntt1, DYNROT10)
                                    Catch ex As Exception
                                    End Try
                                  End If
                                  If progIDstr = "NanoCAD.Application" Then
                                    Try
                                      Dim atty1 = irl.GetAttributes
                                      Dim attix1 = irl1.GetAttributes
                                      ' Attribute 5 of each block shows the length divided by
                                      ' MASHTAB, with one decimal and a dot separator. A length of
                                      ' 2500 with MASHTAB 100 gives "L= 25.0 м".
                                      atty1(5).TextString = "L= " & Format(CDbl(DYNROT(0).value) / MASHTAB, "0.0").Replace(",", ".") & " м"
                                      attix1(5).TextString = "L= " & Format(CDbl(DYNROT10(0).value) / MASHTAB, "0.0").Replace(",", ".") & " м"
                                      Try
                                        ' VINOSKAN gets the same point pairs as VINOSKA, plus each
                                        ' block's attribute array.
                                        VINOSKAN(puntt1, puntt, DYNROT, atty1)
                                      Catch ex As Exception
                                      End Try
                                      Try
                                        VINOSKAN(pt1, puntt1, DYNROT10, attix1)
                                      Catch ex As Exception
                                      End Try
                                    Catch ex As Exception
                                    End Try
                                  End If
                                  If progIDstr = "BricscadApp.AcadApplication" Then
                                    Try
                                      Dim objFld As Object = irl
                                      Dim strCmd As String = "UPDATEFIELD "
                                      ' The command embeds a LISP handent expression with the
                                      ' quoted handle, so UPDATEFIELD receives this block as its
                                      ' object. Two carriage returns follow to answer the prompt
                                      ' and end the input.
                                      strCmd &= "(handent " + Chr(34) + objFld.Handle + Chr(34) + ")"
                                      strCmd &= vbCr
                                      Activdoc.SendCommand(strCmd & vbCr)
                                    Catch ex As Exception
                                    End Try
                                    Try
                                      Dim objFld As Object = irl1
                                      Dim strCmd As String = "UPDATEFIELD "
                                      strCmd &= "(handent " + Chr(34) + objFld.Handle + Chr(34) + ")"
                                      strCmd &= vbCr
                                      Activdoc.SendCommand(strCmd & vbCr)
                                    Catch ex As Exception
                                    End Try
                                  End If
                                Catch ex As Exception
                                End Try
                                ' Both blocks are redrawn and the neighbour is shown again. The
                                ' loop then stops, so at most one neighbour is adjusted per
                                ' change.
                                irl.Update()
                                irl1.Visible = True
                                irl1.Update()
                                Exit For
                              End If
                            Else
                              ' In AutoCAD the crossing window and layer filter find the candidates,
                              ' and only a block that starts at the old end, to three decimals,
                              ' counts as the neighbour. The first such block found is taken.
                              Dim ptc As Double() = irl1.Insertionpoint
                              If Format(TN2(0), "0.000") <> Format(ptc(0), "0.000") Or Format(TN2(1), "0.000") <> Format(ptc(1), "0.000") Then Continue For
                              irl1.Visible = False
                              Dim puntt1x(2) As Double
                              Dim puntt4rr(2) As Double
                              puntt1x = irl1.Insertionpoint
                              Dim DYNROT10 = irl1.GetDynamicBlockProperties
                              puntt4rr(0) = puntt1x(0) + DYNROT10(0).value * Math.Cos(DYNROT10(1).value)
                              puntt4rr(1) = puntt1x(1) + DYNROT10(0).value * Math.Sin(DYNROT10(1).value)
                              ' This is the same re-anchoring as in the other branch: the
                              ' neighbour moves to puntt1 and gets the length and direction to its
                              ' unchanged far end puntt4rr.
                              irl1.Insertionpoint = puntt1
                              Dim ABB As Double = Activdoc.Utility.AngleFromXAxis(puntt1, puntt4rr)
                              Dim lm As Double
                              lm = Math.Sqrt((puntt1(0) - puntt4rr(0)) * (puntt1(0) - puntt4rr(0)) + (puntt1(1) - puntt4rr(1)) * (puntt1(1) - puntt4rr(1)))
                              Dim lm0 = DYNROT10(0).value
                              Dim ABB0 = DYNROT10(1).value
                              Try
                                DYNROT10(0).value = lm
                                DYNROT10(1).value = ABB
                              Catch ex As Exception
                                ' The rollback mirrors the other branch, and the rethrow likewise
                                ' skips the TN2 update below.
                                Try
                                  irl1.Insertionpoint = puntt1x
                                  DYNROT10(0).value = lm0
                                  DYNROT10(1).value = ABB0
                                Catch
                                End Try
                                irl1.Visible = True
                                irl1.Update()
                                Throw
                              End Try
                              Try
                                Try
                                  VINOSKA(puntt1, puntt, DYNROT)
                                Catch ex As Exception
                                End Try
                                Try
                                  VINOSKA(puntt4rr, puntt1, DYNROT10)
                                Catch ex As Exception
                                End Try
                                ' The underscore prefix asks AutoCAD for the command by its
                                ' English name, whatever the interface language.
                                If progIDstr = "AutoCAD.Application" Then
                                  Try
                                    Dim objFld As Object = irl
                                    Dim strCmd As String = "_UPDATEFIELD "
                                    strCmd &= "(handent " + Chr(34) + objFld.Handle + Chr(34) + ")"
                                    strCmd &= vbCr
                                    Activdoc.SendCommand(strCmd & vbCr)
                                  Catch ex As Exception
                                  End Try
                                  Try
                                    Dim objFld As Object = irl1
                                    Dim strCmd As String = "_UPDATEFIELD "
                                    strCmd &= "(handent " + Chr(34) + objFld.Handle + Chr(34) + ")"
                                    strCmd &= vbCr
                                    Activdoc.SendCommand(strCmd & vbCr)
                                  Catch ex As Exception
                                  End Try
                                End If
                              Catch ex As Exception
                              End Try
                              irl.Update()
                              irl1.Visible = True
                              irl1.Update()
                              Exit For
                            End If
                          End If
                        End If
                      End If
                    Next
                    ' TN2 moves to the new end whether or not a neighbour was found, so the same
                    ' change is not applied again on the next call.
                    TN2(0) = puntt1(0)
                    TN2(1) = puntt1(1)
                  Catch ex As Exception
                  End Try
                End If
              Else
                ' For a newly selected single object, only its handle is recorded. For a matching
                ' block, TN1 and TN2 also get its insertion point and far end. Nothing is adjusted
                ' on this call, and edits are detected from the next call on.
                ObhandlePRI = irl.Handle
                If irl.ObjectName = "AcDbBlockReference" Then
                  If irl.EffectiveName = "Блок_Опора_Нилед" Then
                    DYNROT = irl.GetDynamicBlockProperties
                    TN1 = irl.Insertionpoint
                    Dim pri As Double()
                    ReDim pri(2)
                    pri(0) = TN1(0) + DYNROT(0).value * Math.Cos(DYNROT(1).value)
                    pri(1) = TN1(1) + DYNROT(0).value * Math.Sin(DYNROT(1).value)
                    pri(2) = 0
                    TN2 = pri
                  End If
                End If
              End If
            Else
              ' An empty selection forgets the tracked block, so selecting it again later starts
              ' from a fresh baseline.
              If Activdoc.PickfirstSelectionSet.Count = 0 Then
                ObhandlePRI = ""
                TN1 = Nothing
                TN2 = Nothing
                irl = Nothing
              End If
            End If
          End If
        Catch ex As Exception
        End Try
      End If
    Catch ex As Exception
    End Try
10: Exit Function
  End Function

End Class
