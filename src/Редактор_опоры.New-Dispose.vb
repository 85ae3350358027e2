' Windows Forms form part holding public working fields, a tray icon and tooltip, plus
' construction and disposal.
Partial Public Class Редактор_опоры
    Inherits System.Windows.Forms.Form

    'Является обязательной для конструктора форм Windows Forms

    Dim rng As New Random()
    Public koff As Integer = 1

    Public Obhandle As String = ""
    Public VARZAGR As Integer = 0
    Public L12 As Double = 0
    Public L23 As Double = 0
    Public chep As Integer = 0
    Public ImaBlocka As String = ""
    Dim param1 As Double = 0


    Private WithEvents NI As New NotifyIcon
    Private Tt As New ToolTip
    Dim DOB As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only on explicit disposal, not when called from a
            ' finalizer.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' In Finally, so base disposal still runs if disposing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
