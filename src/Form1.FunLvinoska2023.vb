' Rewrites the length label held in attribute 4 of a leader block, taking dynamic property 0
' divided by MASHTAB as the length in metres. The setting Выноскадлины picks the form: 0 leaves
' the value to a field and asks AutoCAD to refresh it with _UPDATEFIELD, 1 to 3 round to zero, one
' or two decimals, and 4 rounds up to a whole number. OBNOV = 0 builds a fresh label, and any
' other value edits an existing one. A non-empty Nomer inserts a number after "L", e.g. "L3= 12.5
' м". Every exception is caught and dropped, so a failure just stops the update without a message.
Imports System.Data.SqlClient

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The three Object parameters are late-bound, so their members (TextString, value, Handle) are
    ''' resolved at run time. Index 4 of the attribute array is the label, and index 0 of the
    ''' dynamic properties is the length.
    ''' </summary>
    Sub FunLvinoska2023(ByRef varAttributesBlPAM As Object, ByRef vardynamicblockpropertiesBlPAM As Object, ByRef Block As Object, OBNOV As Integer, Nomer As String)
        Try
            ' The setting is a String but is compared with integers below, so each test converts
            ' it to a number; a non-numeric value throws and lands in the outer Catch.
            Dim ВыноскаДлины As String = My.Settings.Выноскадлины
            If OBNOV = 0 Then
                ' Numbering is skipped when no number is passed or when the Нумерация setting is
                ' off, even if Nomer is filled in.
                If Nomer = "" Or My.Settings.Нумерация = 0 Then 'Не нумеруем выноски
                    If ВыноскаДлины = 0 Then

                        ' Checking CheckBox13 suppresses the field refresh for new leaders only;
                        ' the update branch below refreshes regardless of it.
                        If CheckBox13.Checked = False Then
                            Try
                                Dim Block1 = Block
                                Dim s As String

                                s = "_UPDATEFIELD "
                                ' Builds an AutoLISP (handent "...") expression so the command
                                ' selects this block by its handle, e.g. "_UPDATEFIELD (handent
                                ' "2A3F")".
                                Dim s1 As String = "(handent " + Chr(34) + Block1.Handle + Chr(34) + ")"
                                s = s & s1 + vbCr
                                ' The string ends in two carriage returns, which the command line
                                ' takes as Enter keypresses. Any failure here is swallowed so the
                                ' label code still runs.
                                Activdoc.SendCommand(s & vbCr)
                            Catch ex As System.Exception

                            End Try
                        End If

                    End If

                    ' Replace swaps a comma decimal separator for a dot, so the label reads the
                    ' same under any regional setting.
                    If ВыноскаДлины = 1 Then varAttributesBlPAM(4).TextString = "L= " & Format(CDbl(vardynamicblockpropertiesBlPAM(0).value) / MASHTAB, "0.").Replace(",", ".") + " м"
                    If ВыноскаДлины = 2 Then varAttributesBlPAM(4).TextString = "L= " & Format(CDbl(vardynamicblockpropertiesBlPAM(0).value) / MASHTAB, "0.0").Replace(",", ".") + " м"
                    If ВыноскаДлины = 3 Then varAttributesBlPAM(4).TextString = "L= " & Format(CDbl(vardynamicblockpropertiesBlPAM(0).value) / MASHTAB, "0.00").Replace(",", ".") + " м"
                    ' Mode 4 rounds up, but only once the fraction reaches 0.1.
                    If ВыноскаДлины = 4 Then
                        Dim vData As Double
                        Dim Del As Integer
                        vData = CDbl(vardynamicblockpropertiesBlPAM(0).value) / MASHTAB
                        Del = Fix(vData)
                        ' Fix truncates toward zero, and rounding the remainder to 9 places
                        ' absorbs float noise: 12.05 gives 12, 12.1 gives 13, and 12.0999999999
                        ' counts as 0.1 and also gives 13.
                        If Math.Round(vData - Del, 9) >= 0.1 Then Del = Del + 1

                        ' The whole number is joined as is, e.g. "L= 13 м".
                        varAttributesBlPAM(4).TextString = "L= " & Del & " м"
                    End If
                Else    'Нумеруем выноски
                    ' kol is the position of "=" in the text as it stands before any field
                    ' refresh. If there is no "=", kol is -1 and the Remove on the next use
                    ' throws.
                    Dim stroka As String = varAttributesBlPAM(4).TextString
                    Dim kol = stroka.ToString.IndexOf("=")
                    If ВыноскаДлины = 0 Then
                        If CheckBox13.Checked = False Then
                            Try
                                Dim Block1 = Block
                                Dim s As String
                                s = "_UPDATEFIELD "
                                Dim s1 As String = "(handent " + Chr(34) + Block1.Handle + Chr(34) + ")"
                                s = s & s1 + vbCr
                                Activdoc.SendCommand(s & vbCr)
                            Catch ex As System.Exception

                            End Try
                        End If

                        ' Keeps the text from "=" onward and puts the number in front: "L= 12 м"
                        ' with Nomer "3" becomes "L3= 12 м".
                        varAttributesBlPAM(4).TextString = "L" + Nomer + varAttributesBlPAM(4).TextString.Remove(0, kol)

                    End If

                    ' Each of modes 1 to 3 writes the whole label again, so any earlier prefix is
                    ' replaced by "L" plus Nomer.
                    If ВыноскаДлины = 1 Then varAttributesBlPAM(4).TextString = "L" + Nomer + "= " & Format(CDbl(vardynamicblockpropertiesBlPAM(0).value) / MASHTAB, "0.").Replace(",", ".") + " м"
                    If ВыноскаДлины = 2 Then varAttributesBlPAM(4).TextString = "L" + Nomer + "= " & Format(CDbl(vardynamicblockpropertiesBlPAM(0).value) / MASHTAB, "0.0").Replace(",", ".") + " м"
                    If ВыноскаДлины = 3 Then varAttributesBlPAM(4).TextString = "L" + Nomer + "= " & Format(CDbl(vardynamicblockpropertiesBlPAM(0).value) / MASHTAB, "0.00").Replace(",", ".") + " м"
                    If ВыноскаДлины = 4 Then
                        Dim vData As Double
                        Dim Del As Integer
                        vData = CDbl(vardynamicblockpropertiesBlPAM(0).value) / MASHTAB
                        Del = Fix(vData)
                        If Math.Round(vData - Del, 9) >= 0.1 Then Del = Del + 1
                        ' Unlike the unnumbered form, the rounded-up value is written with two
                        ' decimals, e.g. "L3= 13.00 м".
                        varAttributesBlPAM(4).TextString = "L" + Nomer + "= " & Format(Del, "0.00").Replace(",", ".") + " м"
                    End If

                End If
            Else 'ОБНОВЛЯЕМ ВЫНОСКУ
                ' With no number, an existing label keeps everything up to and including "=", so a
                ' number already in it survives.
                If Nomer = "" Then   'Не нумеруем выноски
                    ' Here the field refresh runs whatever the state of CheckBox13.
                    If ВыноскаДлины = 0 Then
                        Try
                            Dim Block1 = Block
                            Dim s As String
                            s = "_UPDATEFIELD "
                            Dim s1 As String = "(handent " + Chr(34) + Block1.Handle + Chr(34) + ")"
                            s = s & s1 + vbCr
                            Activdoc.SendCommand(s & vbCr)
                        Catch ex As System.Exception

                        End Try
                    End If

                    ' Substring(0, ind + 1) keeps the prefix with its "=": "L3= 10 м" becomes "L3=
                    ' 12 м". If there is no "=", ind + 1 is 0 and only the new value is kept.
                    If ВыноскаДлины = 1 Then
                        Dim st As String = varAttributesBlPAM(4).TextString
                        Dim ind = st.IndexOf("=")
                        varAttributesBlPAM(4).TextString = st.Substring(0, ind + 1) & " " & Format(CDbl(vardynamicblockpropertiesBlPAM(0).value) / MASHTAB, "0.").Replace(",", ".") + " м"

                    End If

                    If ВыноскаДлины = 2 Then
                        Dim st As String = varAttributesBlPAM(4).TextString
                        Dim ind = st.IndexOf("=")
                        varAttributesBlPAM(4).TextString = st.Substring(0, ind + 1) & " " & Format(CDbl(vardynamicblockpropertiesBlPAM(0).value) / MASHTAB, "0.0").Replace(",", ".") + " м"
                    End If
                    If ВыноскаДлины = 3 Then
                        Dim st As String = varAttributesBlPAM(4).TextString
                        Dim ind = st.IndexOf("=")
                        varAttributesBlPAM(4).TextString = st.Substring(0, ind + 1) & " " & Format(CDbl(vardynamicblockpropertiesBlPAM(0).value) / MASHTAB, "0.00").Replace(",", ".") + " м"
                    End If
                    ' Same round-up rule as for new leaders, but written after the kept prefix
                    ' without decimals.
                    If ВыноскаДлины = 4 Then
                        Dim st As String = varAttributesBlPAM(4).TextString
                        Dim ind = st.IndexOf("=")
                        Dim vData As Double
                        Dim Del As Integer
                        vData = CDbl(vardynamicblockpropertiesBlPAM(0).value) / MASHTAB
                        Del = Fix(vData)

                        If Math.Round(vData - Del, 9) >= 0.1 Then Del = Del + 1

                        varAttributesBlPAM(4).TextString = st.Substring(0, ind + 1) & " " & Del & " м"
                    End If

                Else    'Нумеруем выноски

                    ' kol and st are both taken before any branch changes the text, so every
                    ' branch below works from the same original string.
                    Dim kol = varAttributesBlPAM(4).TextString.ToString.IndexOf("=")
                    Dim st As String = varAttributesBlPAM(4).TextString
                    ' A setting of 1 writes the given number into the label. Any other value turns
                    ' numbering off and strips numbers from existing labels.
                    If My.Settings.Нумерация = 1 Then
                        If ВыноскаДлины = 0 Then varAttributesBlPAM(4).TextString = "L" + Nomer + st.Remove(0, kol)
                        If ВыноскаДлины = 1 Then varAttributesBlPAM(4).TextString = "L" + Nomer + "= " & Format(CDbl(vardynamicblockpropertiesBlPAM(0).value) / MASHTAB, "0.").Replace(",", ".") + " м"
                        If ВыноскаДлины = 2 Then varAttributesBlPAM(4).TextString = "L" + Nomer + "= " & Format(CDbl(vardynamicblockpropertiesBlPAM(0).value) / MASHTAB, "0.0").Replace(",", ".") + " м"
                        If ВыноскаДлины = 3 Then varAttributesBlPAM(4).TextString = "L" + Nomer + "= " & Format(CDbl(vardynamicblockpropertiesBlPAM(0).value) / MASHTAB, "0.00").Replace(",", ".") + " м"

                        If ВыноскаДлины = 4 Then
                            Dim vData As Double
                            Dim Del As Integer
                            vData = CDbl(vardynamicblockpropertiesBlPAM(0).value) / MASHTAB
                            Del = Fix(vData)
                            If Math.Round(vData - Del, 9) >= 0.1 Then Del = Del + 1
                            ' The rounded-up value again carries two decimals, as for new numbered
                            ' leaders.
                            varAttributesBlPAM(4).TextString = "L" + Nomer + "= " & Format(Del, "0.00").Replace(",", ".") + " м"
                        End If
                    Else
                        ' A label already holding "L=" is left alone. Otherwise the old number is
                        ' dropped: "L3= 12 м" becomes "L= 12 м".
                        If ВыноскаДлины = 0 Then If Not st.Contains("L=") Then varAttributesBlPAM(4).TextString = "L" + st.Remove(0, kol)

                        ' Modes 1 to 3 rewrite the label with a bare "L= " prefix, removing any
                        ' number.
                        If ВыноскаДлины = 1 Then varAttributesBlPAM(4).TextString = "L= " & Format(CDbl(vardynamicblockpropertiesBlPAM(0).value) / MASHTAB, "0.").Replace(",", ".") + " м"
                        If ВыноскаДлины = 2 Then varAttributesBlPAM(4).TextString = "L= " & Format(CDbl(vardynamicblockpropertiesBlPAM(0).value) / MASHTAB, "0.0").Replace(",", ".") + " м"
                        If ВыноскаДлины = 3 Then varAttributesBlPAM(4).TextString = "L= " & Format(CDbl(vardynamicblockpropertiesBlPAM(0).value) / MASHTAB, "0.00").Replace(",", ".") + " м"

                        If ВыноскаДлины = 4 Then
                            Dim vData As Double
                            Dim Del As Integer
                            vData = CDbl(vardynamicblockpropertiesBlPAM(0).value) / MASHTAB
                            Del = Fix(vData)
                            If Math.Round(vData - Del, 9) >= 0.1 Then Del = Del + 1
                            ' Even without a number this form keeps two decimals, e.g. "L= 13.00
                            ' м".
                            varAttributesBlPAM(4).TextString = "L= " & Format(Del, "0.00").Replace(",", ".") + " м"
                        End If
                    End If
                End If
            End If
        Catch ex As System.Exception

        End Try
    End Sub

End Class
