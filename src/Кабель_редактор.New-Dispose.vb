' Holds the form's constructor, its disposal and public fields with a startup-relative file
' folder, three newline-separated names and string flags defaulting to "0".
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing
Imports System.Data.SqlServerCe
Imports System.Runtime.InteropServices

Partial Public Class Кабель_редактор
    Inherits System.Windows.Forms.Form

    'Является обязательной для конструктора форм Windows Forms

    Dim rng As New Random
    Public koff As Integer = 1
    ''' <summary>
    ''' Built once from the startup folder and ending in a backslash, so a file name can be appended
    ''' directly.
    ''' </summary>
    Public put As String = Application.StartupPath & "\Файлы\"
    Public Obnkof As Integer = 0
    Dim Tt As New ToolTip()
    Public VLKL As Integer = 1
    Public Sloy As String = "Горизонтали" & vbNewLine & "Колодцы" & vbNewLine & "Фонтаны"
    Public DA As String = "0"
    Public VNssilka As String = "0"
    Public TriTochki As String = "0"
    Public Filtr As String = "0"
    Public YAcheyka As String = "0"

    Public schet As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose call, not during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs even if releasing components throws, so the base form is still disposed.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
