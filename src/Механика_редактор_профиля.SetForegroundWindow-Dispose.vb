' Declares the designer-managed controls and private state of a Windows Forms form, along with a
' native SetForegroundWindow import, a constructor and disposal logic. The constructor builds the
' controls through InitializeComponent. Dispose releases the component container before handing
' off to the base form.
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports System.Runtime.InteropServices


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Механика_редактор_профиля
    Inherits System.Windows.Forms.Form

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring these controls WithEvents lets any handler marked with Handles on them attach
    ''' automatically whenever the field is assigned.
    ''' </summary>
    Friend WithEvents ToolStripButton8 As ToolStripButton
    Friend WithEvents ToolStripLabel2 As ToolStripLabel
    Friend WithEvents ToolStripButton3 As ToolStripButton
    Friend WithEvents ToolStripButton4 As ToolStripButton
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Button4 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents ComboBox4 As ComboBox
    Friend WithEvents Label8 As Label
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents TextBox6 As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents Button1 As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents TextBox7 As TextBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel8 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel7 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel10 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel12 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel11 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel9 As TableLayoutPanel

    Private rng As New Random
    Private Tt As New ToolTip
    Public MOZNO As Integer = 1
    ''' <summary>
    ''' Block2 has no As clause, so it is typed Object and can hold a value of any type, as can
    ''' InsertionPointPAM and OTM1.
    ''' </summary>
    Public Block2
    Private InsertionPointPAM
    Public MASHv As Double = 1
    Public MASHg As Double = 1
    Private OTMY As Integer = 0
    Private Lpriv As String = ""
    Private OTM1
    Private OTMY1 As Integer = 0
    Private Nom As Integer = 0
    Public PICKET0 As String = ""
    Private KOLPR As Integer = 0
    Private VISOTA As String = ""
    Private GLUBINA As String = ""

    'это такая особая функция в windows 
    <DllImport("user32.dll", EntryPoint:="SetForegroundWindow")>
    Private Shared Function SetForegroundWindow(ByVal hWnd As IntPtr) As Boolean
    End Function
    Const TopMostMsg As Integer = &H1000

    ''' <summary>
    ''' InitializeComponent has to run before anything else in the constructor, because the control
    ''' fields stay Nothing until it creates them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Сбрасывает занятые ресурсы
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form dispose itself even if releasing the components
        ' throws.
        Try
            ' Managed components are released only when disposing is True. When Dispose runs from
            ' finalization with False, managed objects are left alone, and components is Nothing
            ' if nothing was registered in it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
