' Adds one method to Form2 that takes all of its arguments ByRef, but has no statements, so a call
' returns at once and leaves every argument as the caller passed it.
Imports TELREVAN.Модуль1
Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports System
Imports System.Drawing.Printing
Imports System.Windows.Forms

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes a section string, two Object values, and ten Object arguments each followed by an
    ''' Integer; none are read or assigned here.
    ''' </summary>
    Public Sub KZapolnenie1(ByRef Razdel As String, ByRef el As Object, ByRef el1 As Object, ByRef ZHB As Object, ByRef ZHBKol As Integer, ByRef ARM As Object, ByRef ARMKol As Integer, ByRef STAL As Object, ByRef STALKol As Integer, ByRef ELECTROT As Object, ByRef ELECTROTKol As Integer, ByRef MATER As Object, ByRef MATERKol As Integer, ByRef STANDART As Object, ByRef STANDARTKol As Integer, ByRef INSTRUMENT As Object, ByRef INSTRUMENTKol As Integer, ByRef DEREVO As Object, ByRef DEREVOKol As Integer, ByRef SBORUZEL As Object, ByRef SBORUZELKol As Integer, ByRef MATPROKAT As Object, ByRef MATPROKATKol As Integer)

    End Sub

End Class
