' Copies point offsets, attribute rotations and load strings into shared drawing data. KONEC
' writes the offset between two points into dynamic properties 61 and 62. POVOROTPROV rotates
' attributes 2 and 7 when two settings flags are set. NAGRUZKAABO2023 turns a MassivOpor load
' field into two caret-joined strings and advances the shared NomAb phase counter. Each method
' swallows any exception silently.
Imports System.Data.OleDb
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports System.Windows
Imports System.Windows.Media.Imaging
Imports Microsoft.Office.Interop
Imports System.Data.SQLite
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Public Sub KONEC(ByVal T1 As Double(), ByVal T2 As Double(), ByRef vardynamicblockpropertiesBl As Object)
        Try
            Dim paramX1, paramX2, paramY1, paramY2 As Double
            paramX1 = CDbl(vardynamicblockpropertiesBl(61).value)
            paramY1 = CDbl(vardynamicblockpropertiesBl(62).value)
            ' Values within 0.00001 of zero count as zero, but every branch writes the same two
            ' differences, e.g. T1=(5,3), T2=(2,1) gives 61=3, 62=2.
            If Math.Abs(paramX1) < 0.00001 Then
                paramX1 = 0.0
            End If
            If Math.Abs(paramY1) < 0.00001 Then
                paramY1 = 0.0
            End If
            If paramX1 = 0.0 Then
                vardynamicblockpropertiesBl(61).value = T1(0) - T2(0)
                vardynamicblockpropertiesBl(62).value = T1(1) - T2(1)
            Else
                If paramY1 = 0.0 Then
                    vardynamicblockpropertiesBl(62).value = T1(1) - T2(1)
                    vardynamicblockpropertiesBl(61).value = T1(0) - T2(0)
                Else
                    vardynamicblockpropertiesBl(61).value = T1(0) - T2(0)
                    vardynamicblockpropertiesBl(62).value = T1(1) - T2(1)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    Public Sub POVOROTPROV(ByRef param1 As Double, ByRef varAttributesBl As Object)
        Try
            Dim vrbl = nastrBLOCK2023.Split("^"c)
            ' Fewer than twelve settings fields makes the index throw, which is swallowed and
            ' leaves rotations unchanged.
            If vrbl(9) = "1" And vrbl(11) = "1" Then
                varAttributesBl(2).Rotation = param1
                varAttributesBl(7).Rotation = param1
                ' 4.71238998038469 is 3π/2, so angles above π/2 up to 3π/2 are turned back by π,
                ' e.g. π becomes 0.
                If param1 - 0.000001 > (Math.PI / 2) And param1 <= 4.71238998038469 Then
                    varAttributesBl(2).Rotation = varAttributesBl(2).Rotation - Math.PI
                    varAttributesBl(7).Rotation = varAttributesBl(7).Rotation - Math.PI
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    Public Sub NAGRUZKAABO2023(ByVal z As Integer)
        Try
            If MassivOpor(z, 16) <> "0" And MassivOpor(z, 16) <> "" Then
                Dim vrbl = MassivOpor(z, 16).Split("&"c)
                Dim SS11 As String = ""
                Dim SS44 As String = ""
                ' j counts every entry, including those without exactly one "*", so "A*5&x&B*7"
                ' with NomAb "1" yields "A (1ф.№1);1^B (1ф.№1);3" and "5^7".
                For j = 0 To vrbl.Length - 1
                    Dim vrbl2 = vrbl(j).Split("*"c)
                    If vrbl2.Length = 2 Then
                        If SS11 = "" Then
                            SS11 = vrbl2(0) + " (1ф.№" + NomAb + ");" + CStr(j + 1)
                            SS44 = vrbl2(1)
                        Else
                            SS11 = SS11 + "^" + vrbl2(0) + " (1ф.№" + NomAb + ");" + CStr(j + 1)
                            SS44 = SS44 + "^" + vrbl2(1)
                        End If
                    End If
                Next
                masBLOCK2023(z, 14) = SS11
                masBLOCK2023(z, 15) = SS44
                ' NomAb cycles 1, 2, 3 and resets any other value to "1", advancing only for rows
                ' with a load.
                If NomAb = "1" Then
                    NomAb = "2"
                Else
                    If NomAb = "2" Then
                        NomAb = "3"
                    Else
                        NomAb = "1"
                    End If
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub
End Class
