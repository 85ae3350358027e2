' Builds this Windows Forms form by calling InitializeComponent on construction, releases its
' component container when disposed, and declares its fields with empty-string, zero or True
' defaults.
Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    Public NameL As String = ""
    Dim rng As New Random()
    Public VIDpostr As Integer = 0
    Public VID As Integer = 0
    Dim Flag As Boolean = True
    Public linii As Integer = 0

    Public Namelinii As String = ""
    Public Razm1 As Integer = 0
    Public Razm2 As Integer = 0
    Dim thread1 As System.Threading.Thread

    Public Sub New()
        InitializeComponent()
    End Sub

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' disposing is False when called from a finalizer, and then the managed components
            ' must not be touched; components stays Nothing when the designer created none.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
