' Declares fields for a designer-generated Windows Forms form: WithEvents grid text, image and
' check box columns, two context menus with one item each and a check box, plus a Win32
' SendMessage import, a constant, and string and integer state.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Data.SqlServerCe
Imports System.Net.Mail
Imports System.Runtime.InteropServices
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Корректировка_новая
    Inherits System.Windows.Forms.Form

    'Обязательно для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods of this class attach to these objects' events with Handles clauses,
    ''' and assigning a new object to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn26 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn27 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn28 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn29 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn3 As DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn4 As DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn53 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn54 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn3 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn5 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn6 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn9 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn10 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn11 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn12 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn13 As DataGridViewCheckBoxColumn
    Friend WithEvents Column33 As DataGridViewTextBoxColumn
    Friend WithEvents Column34 As DataGridViewTextBoxColumn
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents ContextMenuStrip6 As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem21 As ToolStripMenuItem
    Friend WithEvents ContextMenuStrip7 As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem22 As ToolStripMenuItem
    Friend WithEvents CheckBox1 As CheckBox

    ''' <summary>
    ''' With Declare Auto, the runtime picks the ANSI or Unicode entry point of SendMessage; because
    ''' wParam and lParam are Integer, only 32-bit values can be passed.
    ''' </summary>
    Declare Auto Function SendMessage Lib "user32.dll" Alias "SendMessage" _
      (ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    Const TopMostMsg As Integer = 4096

    ''' <summary>
    ''' Holds Nothing until code assigns it.
    ''' </summary>
    Private Cont As String

    ''' <summary>
    ''' These start at 0 and are Public, so any code holding the form can read or change them, not
    ''' only this class.
    ''' </summary>
    Public stroka2 As Integer
    Public stolbec2 As Integer
    Public rr As Integer
    Public colum As Integer
End Class
