' Holds the form's shared field state, its constructor and its disposal. The fields form parallel
' groups with the suffixes T, D, U, G and 100, each group repeating the same kinds of members; the
' controls are built in the constructor and released in Dispose.
Imports System.Windows.Forms
Imports System.Security.Cryptography
Imports System.Xml.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Imports Newtonsoft.Json

Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    'Является обязательной для конструктора форм Windows Forms

    Public put As String = System.Windows.Forms.Application.StartupPath & "\Картинки\"
    ''' <summary>
    ''' With upper bounds 200 and 6 and zero-based indices, this holds 201 rows by 7 columns of
    ''' Object; BazaT and BazaD have the same shape.
    ''' </summary>
    Public Baza(200, 6) As Object
    Dim rng As New Random()
    Private Tt As New ToolTip()
    Dim FailDWG As String = ""
    Public Naimen As String = ""
    Public MOZHNOIZM As Integer = 0
    Dim Pamkartinka As String = ""
    Dim PamkartinkaOLD As String = ""
    Dim Pampostroenie As String = ""
    Dim Plita As String = ""
    Dim pam As String = ""
    Public NaimenT As String = ""
    Public MOZHNOIZMT As Integer = 0
    Dim PamkartinkaT As String = ""
    Dim PamkartinkaTOLD As String = ""
    Dim PampostroenieT As String = ""
    Public BazaT(200, 6) As Object
    Dim PlitaT As String = ""
    Dim pamT As String = ""


    Public NaimenD As String = ""
    Public MOZHNOIZMD As Integer = 0
    Dim PamkartinkaD As String = ""
    Dim PamkartinkaDOLD As String = ""
    Dim PampostroenieD As String = ""
    Public BazaD(200, 6) As Object
    Dim PlitaD As String = ""
    Dim pamD As String = ""


    Public NaimenU As String = ""
    Public MOZHNOIZMU As Integer = 0
    Dim PamkartinkaU As String = ""
    Dim PamkartinkaUOLD As String = ""
    Dim PampostroenieU As String = ""

    Public NaimenG As String = ""
    Public MOZHNOIZMG As Integer = 0
    Dim PamkartinkaG As String = ""
    Dim PamkartinkaGOLD As String = ""
    Dim PampostroenieG As String = ""

    Public Naimen100 As String = ""
    Dim Pamkartinka100 As String = ""
    Dim Pamkartinka100OLD As String = ""

    Public MOZHNOIZM100 As Integer = 0

    ''' <summary>
    ''' The field initializers above have already run when InitializeComponent builds the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is released only on an explicit Dispose, not during finalization, and
            ' is skipped when it was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form is released even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
