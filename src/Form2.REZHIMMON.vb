' Picks one of three design conditions, labelled "максимальной нагрузки", "минимальной t" or
' "среднегодовой t", by comparing the length l against three threshold lengths derived from the
' inputs. The condition's temperature, V value and Q value are returned to the caller through
' ByRef parameters. Any case the branches do not cover leaves those ByRef arguments exactly as the
' caller passed them.
Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports A = DocumentFormat.OpenXml.Drawing
Imports DW = DocumentFormat.OpenXml.Drawing.Wordprocessing
Imports DV = DocumentFormat.OpenXml.Office.Drawing
Imports M = DocumentFormat.OpenXml.Math
Imports System.Net.NetworkInformation
Imports Newtonsoft.Json
Imports System.Xml.Serialization

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The outputs tr1, Vr1, Qr1 and REZHIM1 are only assigned inside the branches below. If l
    ''' equals a threshold exactly, or the thresholds are not strictly ordered, no branch matches
    ''' and the caller's prior values remain.
    ''' </summary>
    Sub REZHIMMON(ByVal Qср As Double, ByVal V1 As Double, ByVal Q_ As Double, ByVal Eупр As Double, ByVal a As Double, ByVal tср As Double, ByVal tmin As Double, ByVal tras As Double, ByVal V100 As Double, ByVal l As Double, ByRef tr1 As Double, ByRef Vr1 As Double, ByRef Qr1 As Double, ByRef REZHIM1 As String)
        Dim x013 As Double = 0
        Dim x014 As Double = 0
        Dim x015 As Double = 0

        Try
            ' If the radicand is negative, or 0/0 arises (for example Qср = Q_ and tср = tmin),
            ' Math.Sqrt yields NaN rather than throwing. That NaN is what the later checks treat
            ' as "threshold unavailable".
            x013 = 2 * Qср / V1 * System.Math.Sqrt(6 * ((Qср - Q_) / Eупр + a * (tср - tmin)) / (1 - (Qср / Q_) ^ 2))
        Catch ex As Exception

        End Try
        Try
            ' If V100 = V1, the divisor becomes zero, giving Infinity or NaN instead of an
            ' exception.
            x014 = 4.9 * Q_ / V1 * System.Math.Sqrt(a * (tras - tmin) / ((V100 / V1) ^ 2 - 1))
        Catch ex As Exception

        End Try
        Try
            x015 = 4.9 * Q_ / V1 * System.Math.Sqrt(((Q_ - Qср) / Eупр + a * (tras - tср)) / ((V100 / V1) ^ 2 - (Q_ / Qср) ^ 2))
        Catch ex As Exception

        End Try

        Try
            ' Comparisons with NaN are always False, so the ordered-threshold cases are tested
            ' only when all three values are numbers.
            If Not Double.IsNaN(x013) And Not Double.IsNaN(x014) And Not Double.IsNaN(x015) Then
                ' Decreasing ordering x013 > x014 > x015: only x014 splits the cases. For example,
                ' with thresholds 30, 20, 10, l = 25 gives maximum load and l = 15 gives minimum
                ' t.
                If x013 > x014 And x014 > x015 And l > x014 Then
                    tr1 = tras
                    Vr1 = V100
                    Qr1 = Q_
                    REZHIM1 = "максимальной нагрузки"
                End If
                If x013 > x014 And x014 > x015 And l < x014 Then
                    tr1 = tmin
                    Vr1 = V1
                    Qr1 = Q_
                    REZHIM1 = "минимальной t"
                End If
                ' Increasing ordering x013 < x014 < x015 gives three bands. With thresholds 10,
                ' 20, 30: l = 5 gives minimum t, l = 25 gives average annual t, and l = 35 gives
                ' maximum load.
                If x013 < x014 And x014 < x015 And l < x013 Then
                    tr1 = tmin
                    Vr1 = V1
                    Qr1 = Q_
                    REZHIM1 = "минимальной t"
                End If
                If x013 < x014 And x014 < x015 And l > x013 And l < x015 Then
                    tr1 = tср
                    Vr1 = V1
                    Qr1 = Qср
                    REZHIM1 = "среднегодовой t"
                End If
                If x013 < x014 And x014 < x015 And l > x015 Then
                    tr1 = tras
                    Vr1 = V100
                    Qr1 = Q_
                    REZHIM1 = "максимальной нагрузки"
                End If
            End If
            ' When x013 is NaN, x014 is ignored and x015 alone splits average annual t from
            ' maximum load.
            If Double.IsNaN(x013) And Not Double.IsNaN(x015) Then
                If l > x015 Then
                    tr1 = tras
                    Vr1 = V100
                    Qr1 = Q_
                    REZHIM1 = "максимальной нагрузки"
                End If
                If l < x015 Then
                    tr1 = tср
                    Vr1 = V1
                    Qr1 = Qср
                    REZHIM1 = "среднегодовой t"
                End If
            End If
            ' When only x015 is NaN, x013 alone splits minimum t from average annual t.
            If Not Double.IsNaN(x013) And Double.IsNaN(x015) Then
                If l > x013 Then
                    tr1 = tср
                    Vr1 = V1
                    Qr1 = Qср
                    REZHIM1 = "среднегодовой t"
                End If
                If l < x013 Then
                    tr1 = tmin
                    Vr1 = V1
                    Qr1 = Q_
                    REZHIM1 = "минимальной t"
                End If
            End If
            ' With both x013 and x015 unavailable, average annual t is chosen whatever l is.
            If Double.IsNaN(x013) And Double.IsNaN(x015) Then
                tr1 = tср
                Vr1 = V1
                Qr1 = Qср
                REZHIM1 = "среднегодовой t"
            End If

            ' Repeats the same decision table, detecting NaN by each value's string form. Where
            ' both passes match a case, they write identical outputs, and the assignment made last
            ' wins.
            If CStr(x013) <> "NaN" And CStr(x014) <> "NaN" And CStr(x015) <> "NaN" Then
                If x013 > x014 And x014 > x015 And l > x014 Then
                    tr1 = tras
                    Vr1 = V100
                    Qr1 = Q_
                    REZHIM1 = "максимальной нагрузки"
                End If
                If x013 > x014 And x014 > x015 And l < x014 Then
                    tr1 = tmin
                    Vr1 = V1
                    Qr1 = Q_
                    REZHIM1 = "минимальной t"
                End If
                If x013 < x014 And x014 < x015 And l < x013 Then
                    tr1 = tmin
                    Vr1 = V1
                    Qr1 = Q_
                    REZHIM1 = "минимальной t"
                End If
                If x013 < x014 And x014 < x015 And l > x013 And l < x015 Then
                    tr1 = tср
                    Vr1 = V1
                    Qr1 = Qср
                    REZHIM1 = "среднегодовой t"
                End If
                If x013 < x014 And x014 < x015 And l > x015 Then
                    tr1 = tras
                    Vr1 = V100
                    Qr1 = Q_
                    REZHIM1 = "максимальной нагрузки"
                End If
            End If
            If CStr(x013) = "NaN" And CStr(x015) <> "NaN" Then
                If l > x015 Then
                    tr1 = tras
                    Vr1 = V100
                    Qr1 = Q_
                    REZHIM1 = "максимальной нагрузки"
                End If
                If l < x015 Then
                    tr1 = tср
                    Vr1 = V1
                    Qr1 = Qср
                    REZHIM1 = "среднегодовой t"
                End If
            End If
            If CStr(x013) <> "NaN" And CStr(x015) = "NaN" Then
                If l > x013 Then
                    tr1 = tср
                    Vr1 = V1
                    Qr1 = Qср
                    REZHIM1 = "среднегодовой t"
                End If
                If l < x013 Then
                    tr1 = tmin
                    Vr1 = V1
                    Qr1 = Q_
                    REZHIM1 = "минимальной t"
                End If
            End If
            ' Mirrors the earlier fallback, so average annual t again applies for any l.
            If CStr(x013) = "NaN" And CStr(x015) = "NaN" Then
                tr1 = tср
                Vr1 = V1
                Qr1 = Qср
                REZHIM1 = "среднегодовой t"
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
