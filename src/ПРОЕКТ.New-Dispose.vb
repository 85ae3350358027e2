' Holds the form's public state fields, builds its controls in the constructor, and on disposal
' releases the component container before the base form.
Imports AxAcroPDFLib
Imports System.Management
Imports Microsoft.Win32
Imports System.ComponentModel
Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing
Imports DocumentFormat.OpenXml

Partial Public Class ПРОЕКТ
    Inherits System.Windows.Forms.Form

    'Обязательно для конструктора форм Windows Forms

    Dim rng As Random = New Random()
    ''' <summary>
    ''' Declared bounds are inclusive, so this is a 5001-by-2 string table.
    ''' </summary>
    Public SHRIFT(5000, 1) As String
    Public MOZHNO As Integer = 1
    Public LINIA As Integer = -1
    Public starSGRIFT As String = ""
    Public MENIAEMVN As Integer = 1
    Public REDAC1 As Integer = 0
    Public REDAC2 As Integer = 0
    Public REDAC3 As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on explicit disposal, not from the finalizer path.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form is disposed even if releasing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
