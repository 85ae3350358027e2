' Deletes the block references on the filtered layer that sit at the chosen block's insertion
' point, but only when exactly one block is chosen. The chosen block's insertion point drives
' three things: a zoom window, a filtered selection set named Sokol791 and, under AutoCAD, a
' reselection of that block by its handle. The search depends on the host. NanoCAD scans the whole
' drawing and matches by distance, while other hosts pick by a small crossing window. Any other
' block count only shows a message pointing to the route editor.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Word

Imports System
Imports System.Windows.Forms
Imports System.IO.IsolatedStorage
Imports AxAcroPDFLib
Imports SVG
Imports System.Reflection
Imports System.Math
Imports Newtonsoft
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Data
Imports System.Windows.Forms.Form


Imports System.Net.Mail
Imports System.Security.Cryptography


Imports System.Data.SqlServerCe
Imports System.Threading.Thread
Imports ADOX
Imports System.Data.OleDb
Imports OfficeOpenXml
Imports System.Data.SQLite
Imports System.Runtime.InteropServices ' для Marshal

Partial Public Class Form1
    Inherits System.Windows.Forms.Form



    Private Sub ToolStripMenuItem63_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem63.Click
        Try


            ' Only kolBLOK = 1 runs the deletion, and every point below is derived from BlockPAM's
            ' insertion point.
            If kolBLOK = 1 Then


                Dim pp As Double() = New Double(2) {}
                Dim p1 As Double() = New Double(2) {}
                Dim p2 As Double() = New Double(2) {}
                Dim p00 As Double() = New Double(2) {}
                Dim p01 As Double() = New Double(2) {}
                pp = BlockPAM.Insertionpoint

                ' p1..p2 is a 10-unit square centred on the insertion point with Z set to 0, so pp
                ' (100, 200) gives corners (95, 195) and (105, 205).
                p1(0) = pp(0) - 5
                p1(1) = pp(1) - 5
                p1(2) = 0
                p2(0) = pp(0) + 5
                p2(1) = pp(1) + 5
                p2(2) = 0

                ' p00..p01 is an 80-unit square around the same point, (60, 160) to (140, 240) for
                ' that example, used only as the zoom area.
                p00(0) = pp(0) - 40
                p00(1) = pp(1) - 40
                p00(2) = 0
                p01(0) = pp(0) + 40
                p01(1) = pp(1) + 40
                p01(2) = 0

                ' Each step has its own Try; an error here is shown to the user and the
                ' command stops without the notice.
                Try

                    ' Zooming to the larger square brings the search area into view before the
                    ' selection runs.
                    Activdoc.Application.ZoomWindow(p00, p01)


                    Dim selectionSets, selectionSet
                    selectionSets = Activdoc.SelectionSets
                    ' An existing set with this name is deleted first, because SelectionSets.Add
                    ' fails when the name is already taken.
                    For Each selectionSet In selectionSets
                        If selectionSet.Name = "Sokol791" Then
                            selectionSet.Delete()
                            Exit For
                        End If
                    Next

                    Dim gpCodes(1) As Short
                    Dim dataValues(1) As Object
                    'Создаём переменную, в которой будет храниться 1 параметр фильтрации
                    'Тип объекта
                    gpCodes(0) = 0
                    'Значение по которому будет идти отбор (тип объекта - блок)
                    dataValues(0) = "insert"

                    'Создаём переменную, в которой будет храниться 2 параметр фильтрации
                    'Имя слоя
                    gpCodes(1) = 8
                    'Значение по которому будет идти отбор (имя слоя)
                    dataValues(1) = "Блок_дополнительное оборудование"

                    selectionSet = Activdoc.SelectionSets.Add("Sokol791")

                    If progIDstr = "NanoCAD.Application" Then

                        ' Mode 5 takes every filtered entity in the whole drawing, with
                        ' Missing.Value for the unused corners, so nearness is tested by hand
                        ' below.
                        selectionSet.Select(5, Missing.Value, Missing.Value, gpCodes, dataValues)


                        For Each obj In selectionSet
                            If obj.ObjectName = "AcDbBlockReference" Then
                                Dim TochkaVstavki1(2) As Double
                                TochkaVstavki1 = obj.Insertionpoint


                                ' Both X and Y must differ by strictly less than 2, so with pp
                                ' (100, 200) a block at (101.5, 199) is deleted and one at (102,
                                ' 200) is kept.
                                If Math.Abs((pp(0) - TochkaVstavki1(0))) < 2 And Math.Abs((pp(1) - TochkaVstavki1(1))) < 2 Then
                                    obj.Delete()

                                End If

                            End If

                        Next


                    Else
                        ' Mode 1 is a crossing selection over p1..p2, so every filtered block
                        ' touching the 10-unit square is deleted without a distance test.
                        selectionSet.Select(1, p1, p2, gpCodes, dataValues)

                        For Each obj In selectionSet
                            If obj.ObjectName = "AcDbBlockReference" Then
                                obj.Delete()
                            End If

                        Next

                    End If

                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Сообщение")
                    Exit Sub
                End Try

                Try
                    If progIDstr = "AutoCAD.Application" Then

                        Dim tt1 As String
                        ' Builds a Lisp expression such as (handent "2A1") plus a carriage return,
                        ' which turns the stored handle into the entity for SELECT's object
                        ' option. Errors here are swallowed.
                        tt1 = "(" & "handent" & Chr(32) & Chr(34) & BlockPAM.handle & Chr(34) & ")" & vbCr
                        Activdoc.SendCommand("_SELECT" & vbCr & "_O" & vbCr & tt1 & vbCr)
                    End If
                Catch
                End Try



                Try
                    ' rng.Next(2000, 2000) always returns 2000 and rng.Next(100, 100) returns 100,
                    ' because Random.Next returns the lower bound when both bounds are equal.
                    Dim toast1 = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With {.Height = rng.Next(100, 100)}

                    toast1.Show()

                Catch ex As Exception

                End Try
            Else
                Try
                    ' Any block count other than one ends here without touching the drawing.
                    MsgBox("Удалить у.о. для нескольких опор можно с помощью редактора трассы!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Сообщение")
                    Exit Sub
                Catch add As Exception

                End Try

            End If


        Catch ex As Exception

        End Try

    End Sub

End Class
