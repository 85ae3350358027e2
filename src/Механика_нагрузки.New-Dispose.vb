' Windows Forms form that builds its controls when constructed, frees its component container on
' disposal, and holds public counters plus fixed-size text and number tables.
Partial Public Class Механика_нагрузки
    Inherits System.Windows.Forms.Form

    'Является обязательной для конструктора форм Windows Forms

    Public MOZHNO As Integer = 1
    Public NOMER As Integer = 0, ISXODN As Integer = 0
    ''' <summary>
    ''' VB upper bounds are inclusive, so each table has 101 rows of two columns.
    ''' </summary>
    Dim masgor(100, 1) As String, masver(100, 1) As String, masgor1(100, 1) As String, masver1(100, 1) As String
    Dim masf(100) As Double, masf1(100) As Double
    Public MasOP As Double = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so base form cleanup still runs if releasing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
