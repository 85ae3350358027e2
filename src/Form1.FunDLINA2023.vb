' Resizes a dynamic block's line to fit the wider of two text attributes while keeping the line's
' midpoint fixed. Properties 32 and 33 hold one end, 36 the length and 38 the direction from that
' end. The midpoint is found from these, both text widths are measured, and the end and length are
' rewritten around that midpoint; on failure the three properties are rolled back.
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports System.Data.OleDb
Imports System.Windows.Threading
Imports System.Data.SQLite
Imports Newtonsoft

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both arguments are late-bound; all direction math uses attribute 3's rotation, passed to
    ''' Math.Cos and Math.Sin, so it is taken as radians.
    ''' </summary>
    Sub FunDLINA2023(ByRef vardynamicblockpropertiesBlPAM As Object, ByRef varAttributesBlPAM As Object)
        ' Stays Nothing until all inputs are read, so the rollback runs only when there are values
        ' to restore.
        Dim varOld As Double() = Nothing
        Try
            Dim varparam38 As Integer = vardynamicblockpropertiesBlPAM.Item(38).value
            Dim param36 As Double = vardynamicblockpropertiesBlPAM.Item(36).value
            Dim varmylast3rotF As Double = varAttributesBlPAM(3).Rotation
            Dim paramPoint As Double() = New Double(2) {}
            paramPoint(0) = vardynamicblockpropertiesBlPAM.Item(32).value
            paramPoint(1) = vardynamicblockpropertiesBlPAM.Item(33).value
            varOld = New Double() {param36, paramPoint(0), paramPoint(1)}
            Dim varPoint As Double() = New Double(2) {}
            ' The midpoint lies half the length from the end, forward along the rotation when
            ' property 38 is 1 and backward otherwise. Example: end (0,0), length 40, rotation 0,
            ' flag 1 gives midpoint (20,0).
            If varparam38 = 1 Then
                varPoint(0) = paramPoint(0) + (param36 / 2) * Math.Cos(varmylast3rotF)
                varPoint(1) = paramPoint(1) + (param36 / 2) * Math.Sin(varmylast3rotF)
            Else
                varPoint(0) = paramPoint(0) - (param36 / 2) * Math.Cos(varmylast3rotF)
                varPoint(1) = paramPoint(1) - (param36 / 2) * Math.Sin(varmylast3rotF)
            End If
            '********таскаем текст****************
            Dim varVal1 As Double = 0  'длина текста текущего текста AttributesPAM(3)
            Dim varVal2 As Double = 0  'длина текста следующего текста AttributesPAM(4)

            ' Each text width is the straight-line distance between the attribute's insertion
            ' point and its alignment point.
            varVal1 = Math.Sqrt((varAttributesBlPAM(3).InsertionPoint(0) - varAttributesBlPAM(3).TextAlignmentPoint(0)) * (varAttributesBlPAM(3).InsertionPoint(0) - varAttributesBlPAM(3).TextAlignmentPoint(0)) + (varAttributesBlPAM(3).InsertionPoint(1) - varAttributesBlPAM(3).TextAlignmentPoint(1)) * (varAttributesBlPAM(3).InsertionPoint(1) - varAttributesBlPAM(3).TextAlignmentPoint(1)))
            varVal2 = Math.Sqrt((varAttributesBlPAM(4).InsertionPoint(0) - varAttributesBlPAM(4).TextAlignmentPoint(0)) * (varAttributesBlPAM(4).InsertionPoint(0) - varAttributesBlPAM(4).TextAlignmentPoint(0)) + (varAttributesBlPAM(4).InsertionPoint(1) - varAttributesBlPAM(4).TextAlignmentPoint(1)) * (varAttributesBlPAM(4).InsertionPoint(1) - varAttributesBlPAM(4).TextAlignmentPoint(1)))
            ' With both texts hidden a fixed half-length of 15 is used; one hidden text counts as
            ' 0, so the visible one decides.
            If varAttributesBlPAM(3).invisible = True And varAttributesBlPAM(4).invisible = True Then   'оставляем на месте
                varVal1 = 15
                varVal2 = 15
            Else
                If varAttributesBlPAM(3).invisible = True Then varVal1 = 0
                If varAttributesBlPAM(4).invisible = True Then varVal2 = 0
            End If
            ' The larger width becomes the half-length; a tie falls to the second text, with the
            ' same result. Continuing the example, widths 10 and 6 give length 20 and a new end at
            ' (10,0), so the midpoint stays at (20,0).
            If varVal1 > varVal2 Then   'Если длина первого текста больше чем второго
                vardynamicblockpropertiesBlPAM.Item(36).value = varVal1 * 2
                If varparam38 = 1 Then
                    ' The end steps away from the midpoint opposite to the direction used to find
                    ' it, which keeps the midpoint in place.
                    vardynamicblockpropertiesBlPAM.Item(32).value = varPoint(0) - varVal1 * Math.Cos(varmylast3rotF)  'таскаем текст
                    vardynamicblockpropertiesBlPAM.Item(33).value = varPoint(1) - varVal1 * Math.Sin(varmylast3rotF)  'таскаем текст
                Else
                    vardynamicblockpropertiesBlPAM.Item(32).value = varPoint(0) + varVal1 * Math.Cos(varmylast3rotF)  'таскаем текст
                    vardynamicblockpropertiesBlPAM.Item(33).value = varPoint(1) + varVal1 * Math.Sin(varmylast3rotF)  'таскаем текст
                End If
            Else
                vardynamicblockpropertiesBlPAM.Item(36).value = varVal2 * 2
                If varparam38 = 1 Then
                    vardynamicblockpropertiesBlPAM.Item(32).value = varPoint(0) - varVal2 * Math.Cos(varmylast3rotF)  'таскаем текст
                    vardynamicblockpropertiesBlPAM.Item(33).value = varPoint(1) - varVal2 * Math.Sin(varmylast3rotF)  'таскаем текст
                Else
                    vardynamicblockpropertiesBlPAM.Item(32).value = varPoint(0) + varVal2 * Math.Cos(varmylast3rotF)  'таскаем текст
                    vardynamicblockpropertiesBlPAM.Item(33).value = varPoint(1) + varVal2 * Math.Sin(varmylast3rotF)  'таскаем текст
                End If
            End If
        Catch ex As System.Exception
            ' Put the length and the anchor back as they were, so the block stays consistent.
            If varOld IsNot Nothing Then
                ' Errors while restoring are swallowed, so the method does not throw.
                Try
                    vardynamicblockpropertiesBlPAM.Item(36).value = varOld(0)
                    vardynamicblockpropertiesBlPAM.Item(32).value = varOld(1)
                    vardynamicblockpropertiesBlPAM.Item(33).value = varOld(2)
                Catch
                End Try
            End If
        End Try
    End Sub
End Class
