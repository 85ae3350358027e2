' Holds instance state for the rest of this partial form class, creates its designer controls in
' the constructor, and frees designer components when disposed.
Imports Newtonsoft.Json
Imports System.Drawing.Drawing2D

Partial Public Class Корректировка_новая
    Inherits System.Windows.Forms.Form

    'Является обязательной для конструктора форм Windows Forms

    Public koff As Integer = 1

    Dim rng As New Random()
    Public Lvseplan As Double = 0

    Public Lvseust As Double = 0

    Public Lvseplan1 As Double = 0

    Public Lvseust1 As Double = 0

    Public HtochkiKL As String = ""
    Public HtochkiPROV As String = ""

    Public HvinoskaGNB As String = ""

    Public Spisotv As String = ""

    Public ZAKR As Integer = 0
    ''' <summary>
    ''' VB upper bounds are inclusive, so this array holds 502 by 56 elements.
    ''' </summary>
    Public masBLOCK2023(501, 55) As Object

    Private vinX As Double = 0
    Private vinY As Double = 0
    Dim Tt As New ToolTip()
    Dim Svayz As String = ""

    Public Kolvl As Integer = 0

    Public deltaUg As Double = 0

    Public MASOBORUD As String = ""

    Public MASHTAB As Double = 1

    ''' <summary>
    ''' WithEvents lets Handles clauses in this class bind to the icon's events.
    ''' </summary>
    Private WithEvents NI As New NotifyIcon()

    Public Sub New()
        InitializeComponent()
    End Sub

    'Форма переопределяет Dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only on explicit disposal, not from the finalizer
            ' path.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so base disposal happens even if components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
