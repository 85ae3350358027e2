' Moves a dynamic block so it sits midway between two points and places its callout according to
' the mode string in KOFvinoska. The whole block is shifted by half the difference of the two
' points, written to properties 3 and 4. The callout offset goes into properties 5 and 6. Mode "0"
' uses fixed offsets of 15 units, mode "1" offsets along the angle held in property 1 by half of
' property 9, and mode "2" chooses between those two layouts by comparing property 0 with property
' 9. Properties are read by fixed index, so the block must expose at least 25 dynamic properties,
' and each point array needs at least two elements.
Imports System.Xml 'підключення бібіотеки роботи з XML
Imports System.Runtime.InteropServices 'бібліотека зберігання объъектів
Imports System.Data.OleDb
Imports System.Data.SqlServerCe
Imports System
Imports System.Drawing.Printing
Partial Public Class Form1
    Inherits Form

#Region "Функції креслення ліній, і отримання даних з  Excel"
    ' функція переміщення вираженої точок на задані кординати
    Public Sub VINOSKAN(ByVal T1() As Double, ByVal T2() As Double, ByRef vardynamicblockpropertiesBl As Object, ByRef varAttributesBl As Object)
        ' Any failure, such as an index the block does not have, is rethrown to the caller.
        Try
            'зміщення всей опори, в плані
            vardynamicblockpropertiesBl(3).value = (T1(0) - T2(0)) / 2
            ' Example: T1=(100,50) and T2=(80,70) give property 3 = 10 and property 4 = -10.
            vardynamicblockpropertiesBl(4).value = (T1(1) - T2(1)) / 2
            ' Mode "0" keeps the callout at a fixed distance from the shifted midpoint, 15 units
            ' back in X, with the Y sign set by which point is higher.
            If KOFvinoska = "0" Then
                If T2(0) < T1(0) Then 'якщо біла менше за чорну по Х
                    If T2(1) > T1(1) Then
                        '    'зміщення виноски відносно опори
                        vardynamicblockpropertiesBl(5).value = (T1(0) - T2(0)) / 2 - 15
                        ' Continuing the example, T2 is left of and above T1, so property 5 =
                        ' 10-15 = -5 and property 6 = -10-15 = -25.
                        vardynamicblockpropertiesBl(6).value = (T1(1) - T2(1)) / 2 - 15
                    End If
                    If T2(1) <= T1(1) Then
                        '    'зміщення виноски відносно опори
                        vardynamicblockpropertiesBl(5).value = (T1(0) - T2(0)) / 2 - 15
                        ' When T2 is not above T1, Y is pushed up by 15 instead of down.
                        vardynamicblockpropertiesBl(6).value = (T1(1) - T2(1)) / 2 + 15
                    End If



                Else 'якщо біла більше за чорну по Х 
                    If T2(1) < T1(1) Then

                        '    'зміщення виноски відносно опори
                        vardynamicblockpropertiesBl(5).value = (T1(0) - T2(0)) / 2 - 15
                        vardynamicblockpropertiesBl(6).value = (T1(1) - T2(1)) / 2 - 15


                    End If
                    ' Both X cases produce the same offsets, so only the Y comparison changes the
                    ' result.
                    If T2(1) >= T1(1) Then
                        '    'зміщення виноски відносно опори
                        vardynamicblockpropertiesBl(5).value = (T1(0) - T2(0)) / 2 - 15
                        vardynamicblockpropertiesBl(6).value = (T1(1) - T2(1)) / 2 + 15
                      
                    End If


                End If

            End If

            ' Mode "1" places the callout along the angle in property 1, which Math.Cos and
            ' Math.Sin take in radians, at half of the length in property 9.
            If KOFvinoska = "1" Then
                '    'зміщення виноски відносно опори
                vardynamicblockpropertiesBl(5).value = 40.0
                vardynamicblockpropertiesBl(6).value = 17.3205
                'встановлення значения примітки
                vardynamicblockpropertiesBl(11).value = vardynamicblockpropertiesBl(1).value
                ' The sign of the offset follows the X order of the points. Example: T1=(10,0),
                ' T2=(0,0), property 9 = 20 and angle 0 give property 5 = 5+10 = 15 and property 6
                ' = 0.
                If T2(0) <= T1(0) Then
                    ' 0S writes zero as a Short into property 24.
                    vardynamicblockpropertiesBl(24).value = 0S

                    vardynamicblockpropertiesBl(5).value = (T1(0) - T2(0)) / 2 + vardynamicblockpropertiesBl(9).value / 2 * Math.Cos(vardynamicblockpropertiesBl(1).value)
                    vardynamicblockpropertiesBl(6).value = (T1(1) - T2(1)) / 2 + vardynamicblockpropertiesBl(9).value / 2 * Math.Sin(vardynamicblockpropertiesBl(1).value)

                Else
                    vardynamicblockpropertiesBl(5).value = (T1(0) - T2(0)) / 2 - vardynamicblockpropertiesBl(9).value / 2 * Math.Cos(vardynamicblockpropertiesBl(1).value)
                    vardynamicblockpropertiesBl(6).value = (T1(1) - T2(1)) / 2 - vardynamicblockpropertiesBl(9).value / 2 * Math.Sin(vardynamicblockpropertiesBl(1).value)
                    vardynamicblockpropertiesBl(24).value = 0S
                End If

            End If
            'ЧОРНО БІЛА 
            If KOFvinoska = "2" Then
                ' Mode "2" uses the fixed 15-unit layout when property 0 is below property 9 plus
                ' 1, and the angled layout otherwise. Example: property 0 = 5 and property 9 = 10
                ' give 5 < 11, so the fixed offsets are used.
                If vardynamicblockpropertiesBl(0).value < vardynamicblockpropertiesBl(9).value + 1 Then
                    If T2(0) < T1(0) Then 'якщо біла менше за чорну по Х
                        If T2(1) > T1(1) Then
                            '    'зміщення виноски відносно опори
                            vardynamicblockpropertiesBl(5).value = (T1(0) - T2(0)) / 2 - 15
                            vardynamicblockpropertiesBl(6).value = (T1(1) - T2(1)) / 2 - 15
                        End If
                        If T2(1) <= T1(1) Then
                            '    'зміщення виноски відносно опори
                            vardynamicblockpropertiesBl(5).value = (T1(0) - T2(0)) / 2 - 15
                            vardynamicblockpropertiesBl(6).value = (T1(1) - T2(1)) / 2 + 15
                        End If


                    Else 'якщо біла більше за чорну по Х 
                        If T2(1) < T1(1) Then

                            '    'зміщення виноски відносно опори
                            vardynamicblockpropertiesBl(5).value = (T1(0) - T2(0)) / 2 - 15
                            vardynamicblockpropertiesBl(6).value = (T1(1) - T2(1)) / 2 - 15


                        End If
                        If T2(1) >= T1(1) Then
                            '    'зміщення виноски відносно опори
                            vardynamicblockpropertiesBl(5).value = (T1(0) - T2(0)) / 2 - 15
                            vardynamicblockpropertiesBl(6).value = (T1(1) - T2(1)) / 2 + 15

                        End If


                    End If
                Else
                    '    'зміщення виноски відносно опори
                    vardynamicblockpropertiesBl(5).value = 40.0
                    vardynamicblockpropertiesBl(6).value = 17.3205
                    'встановлення значения примітки
                    vardynamicblockpropertiesBl(11).value = vardynamicblockpropertiesBl(1).value
                    ' Same angled placement as mode "1". Property 24 is set only in the Else
                    ' branch here.
                    If T2(0) <= T1(0) Then
                        vardynamicblockpropertiesBl(5).value = (T1(0) - T2(0)) / 2 + vardynamicblockpropertiesBl(9).value / 2 * Math.Cos(vardynamicblockpropertiesBl(1).value)
                        vardynamicblockpropertiesBl(6).value = (T1(1) - T2(1)) / 2 + vardynamicblockpropertiesBl(9).value / 2 * Math.Sin(vardynamicblockpropertiesBl(1).value)
                    Else
                        vardynamicblockpropertiesBl(5).value = (T1(0) - T2(0)) / 2 - vardynamicblockpropertiesBl(9).value / 2 * Math.Cos(vardynamicblockpropertiesBl(1).value)
                        vardynamicblockpropertiesBl(6).value = (T1(1) - T2(1)) / 2 - vardynamicblockpropertiesBl(9).value / 2 * Math.Sin(vardynamicblockpropertiesBl(1).value)
                        vardynamicblockpropertiesBl(24).value = 0S
                    End If

                End If

            End If

        Catch ex As Exception
            ' A bare Throw rethrows the same exception and keeps its original stack trace.
            Throw
        End Try

    End Sub




#End Region

End Class
