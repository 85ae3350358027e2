' Builds two caret-joined attribute texts from the "&"-separated, "*"-paired entries in column 16
' of a MassivOpor row, writes them to a block's attributes, and then advances the shared NomAb
' counter so the next call tags its labels with the next number.
Imports System.Data.SqlServerCe
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.SQLite
Imports DocumentFormat
Imports System.Net.Mail
Imports System.Management
Imports System.Security.Cryptography
Imports iTextSharp.text
Imports iTextSharp.text.pdf


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Public Sub NAGRUZKAABO(z As Integer, ByRef varAttributesBl As Object)
        Try
            ' A value of "0" or empty leaves the attributes and NomAb untouched.
            If MassivOpor(z, 16) <> "0" And MassivOpor(z, 16) <> "" Then
                Dim StrAb1 As String() = MassivOpor(z, 16).Split("&")
                Dim oprAB As String = ""
                Dim isOprUzel As String = ""
                For k As Integer = 0 To StrAb1.Length - 1
                    Dim Strab1ras1 As String() = StrAb1(k).Split("*")
                    ' Entries without exactly one "*" are skipped, but k still advances, so
                    ' numbering keeps original positions. For example, "A*x&B*y" with NomAb "1"
                    ' gives "A (1ф.№1);1^B (1ф.№1);2" and "x^y".
                    If Strab1ras1.Length = 2 Then
                        If oprAB = "" Then
                            oprAB = Strab1ras1(0) & " (1ф.№" & NomAb & ");" & k + 1
                            isOprUzel = Strab1ras1(1)
                        Else
                            oprAB &= "^" & Strab1ras1(0) & " (1ф.№" & NomAb & ");" & k + 1
                            isOprUzel &= "^" & Strab1ras1(1)
                        End If
                    End If
                Next
                varAttributesBl(DISTANCE).TextString = oprAB
                varAttributesBl(12).TextString = isOprUzel
                ' Cycles 1→2→3→1, and any other value resets to "1".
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
            Throw
        End Try
    End Sub

End Class
