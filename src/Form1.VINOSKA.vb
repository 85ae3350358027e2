' Computes placement values for a set of late-bound, indexed properties from two coordinate
' arrays, T1 and T2, using elements 0 and 1 of each as X and Y. Slots 3 and 4 are set first to
' half the X and Y differences. The form-level string KOFvinoska then decides how slots 5 and 6
' are filled: either by fixed offsets of 15, or by an offset of half of slot 9 along the angle
' held in slot 1, which also sets slots 11 and 24. Mode "2" picks between these two schemes by
' comparing slot 0 with slot 9. Any exception is swallowed, so writes made before a failure
' remain.
Imports Newtonsoft.Json
Imports DocumentFormat.OpenXml.Packaging
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' The property collection is accessed by fixed index and `.value` at run time, so each index
    ''' used here must exist and hold a numeric value for the arithmetic to succeed.
    ''' </summary>
    Public Sub VINOSKA(T1() As Double, T2() As Double, ByRef vardynamicblockpropertiesBl As Object)
        Try

            ' Example: T1 = (100, 40) and T2 = (20, 10) give slot 3 = 40 and slot 4 = 15.
            vardynamicblockpropertiesBl(3).value = (T1(0) - T2(0)) / 2
            vardynamicblockpropertiesBl(4).value = (T1(1) - T2(1)) / 2
            ' Slot 5 is always the half X difference minus 15, and only the sign of the Y offset
            ' varies. With the example points, T2 is left of and below T1, so slot 5 = 25 and slot
            ' 6 = 30.
            If KOFvinoska = "0" Then
                If T2(0) < T1(0) Then
                    If T2(1) > T1(1) Then
                        vardynamicblockpropertiesBl(5).value = (T1(0) - T2(0)) / 2 - 15
                        vardynamicblockpropertiesBl(6).value = (T1(1) - T2(1)) / 2 - 15
                    End If
                    If T2(1) <= T1(1) Then
                        vardynamicblockpropertiesBl(5).value = (T1(0) - T2(0)) / 2 - 15
                        vardynamicblockpropertiesBl(6).value = (T1(1) - T2(1)) / 2 + 15
                    End If
                Else
                    If T2(1) < T1(1) Then
                        vardynamicblockpropertiesBl(5).value = (T1(0) - T2(0)) / 2 - 15
                        vardynamicblockpropertiesBl(6).value = (T1(1) - T2(1)) / 2 - 15
                    End If
                    If T2(1) >= T1(1) Then
                        vardynamicblockpropertiesBl(5).value = (T1(0) - T2(0)) / 2 - 15
                        vardynamicblockpropertiesBl(6).value = (T1(1) - T2(1)) / 2 + 15
                    End If
                End If
            End If


            ' Math.Cos and Math.Sin take radians, so slot 1 is read as an angle in radians. With
            ' slot 1 = 0, slot 9 = 20 and the example points, slot 5 = 40 + 10 = 50 and slot 6 =
            ' 15 + 0 = 15.
            If KOFvinoska = "1" Then
                If T2(0) <= T1(0) Then

                    vardynamicblockpropertiesBl(24).value = 0S
                    vardynamicblockpropertiesBl(11).value = vardynamicblockpropertiesBl(1).value

                    vardynamicblockpropertiesBl(5).value = (T1(0) - T2(0)) / 2 + (vardynamicblockpropertiesBl(9).value / 2) * Math.Cos(vardynamicblockpropertiesBl(1).value)
                    vardynamicblockpropertiesBl(6).value = (T1(1) - T2(1)) / 2 + (vardynamicblockpropertiesBl(9).value / 2) * Math.Sin(vardynamicblockpropertiesBl(1).value)

                Else
                    ' When T2 is right of T1, slot 11 is turned by π, and the offset is subtracted
                    ' rather than added.
                    vardynamicblockpropertiesBl(24).value = 0S
                    vardynamicblockpropertiesBl(11).value = vardynamicblockpropertiesBl(1).value - Math.PI

                    vardynamicblockpropertiesBl(5).value = (T1(0) - T2(0)) / 2 - (vardynamicblockpropertiesBl(9).value / 2) * Math.Cos(vardynamicblockpropertiesBl(1).value)
                    vardynamicblockpropertiesBl(6).value = (T1(1) - T2(1)) / 2 - (vardynamicblockpropertiesBl(9).value / 2) * Math.Sin(vardynamicblockpropertiesBl(1).value)

                End If
            End If

            If KOFvinoska = "2" Then
                ' If slot 0 is less than slot 9 + 1, the fixed offsets of mode "0" apply;
                ' otherwise the angular offsets of mode "1" apply. For example, slot 0 = 20 and
                ' slot 9 = 20 gives 20 < 21, so the fixed offsets are used.
                If vardynamicblockpropertiesBl(0).value < (vardynamicblockpropertiesBl(9).value + 1) Then
                    If T2(0) < T1(0) Then
                        If T2(1) > T1(1) Then
                            vardynamicblockpropertiesBl(5).value = (T1(0) - T2(0)) / 2 - 15
                            vardynamicblockpropertiesBl(6).value = (T1(1) - T2(1)) / 2 - 15
                        End If
                        If T2(1) <= T1(1) Then
                            vardynamicblockpropertiesBl(5).value = (T1(0) - T2(0)) / 2 - 15
                            vardynamicblockpropertiesBl(6).value = (T1(1) - T2(1)) / 2 + 15
                        End If
                    Else
                        If T2(1) < T1(1) Then
                            vardynamicblockpropertiesBl(5).value = (T1(0) - T2(0)) / 2 - 15
                            vardynamicblockpropertiesBl(6).value = (T1(1) - T2(1)) / 2 - 15
                        End If
                        If T2(1) >= T1(1) Then
                            vardynamicblockpropertiesBl(5).value = (T1(0) - T2(0)) / 2 - 15
                            vardynamicblockpropertiesBl(6).value = (T1(1) - T2(1)) / 2 + 15
                        End If
                    End If
                Else

                    ' This branch repeats the mode "1" calculation unchanged.
                    If T2(0) <= T1(0) Then
                        vardynamicblockpropertiesBl(24).value = 0S
                        vardynamicblockpropertiesBl(11).value = vardynamicblockpropertiesBl(1).value
                        vardynamicblockpropertiesBl(5).value = (T1(0) - T2(0)) / 2 + (vardynamicblockpropertiesBl(9).value / 2) * Math.Cos(vardynamicblockpropertiesBl(1).value)
                        vardynamicblockpropertiesBl(6).value = (T1(1) - T2(1)) / 2 + (vardynamicblockpropertiesBl(9).value / 2) * Math.Sin(vardynamicblockpropertiesBl(1).value)


                    Else
                        vardynamicblockpropertiesBl(24).value = 0S
                        vardynamicblockpropertiesBl(11).value = vardynamicblockpropertiesBl(1).value - Math.PI
                        vardynamicblockpropertiesBl(5).value = (T1(0) - T2(0)) / 2 - (vardynamicblockpropertiesBl(9).value / 2) * Math.Cos(vardynamicblockpropertiesBl(1).value)
                        vardynamicblockpropertiesBl(6).value = (T1(1) - T2(1)) / 2 - (vardynamicblockpropertiesBl(9).value / 2) * Math.Sin(vardynamicblockpropertiesBl(1).value)
                    End If

                End If


            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
