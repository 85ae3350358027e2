' Declares the controls of a form: a tool strip with buttons, separators, a progress bar and text
' boxes, nine context menus, and a grid whose columns mix check boxes, text, drop-down lists and a
' button. It also holds a COM ProgID constant and a public two-dimensional string table with an
' integer beside it, both open to other code. The constructor runs InitializeComponent before
' anything else. Dispose releases the components container, and then always lets the base form
' finish its own disposal.
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports МКД_программа
Imports System.Data.SqlServerCe
Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form40
    Inherits System.Windows.Forms.Form

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers bind to these fields with Handles clauses. Assigning a new
    ''' object to a field moves those handlers from the old control to the new one. Assigning
    ''' Nothing detaches them.
    ''' </summary>
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripProgressBar2 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem27 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem28 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem29 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem100 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem101 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripTextBox2 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ContextMenuStrip4 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripTextBox3 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextMenuStrip5 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem23 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Despite the name, this field's type is ToolStripTextBox. It therefore accepts typed text
    ''' rather than showing a fixed caption, and code that reads it should use its Text as user
    ''' input.
    ''' </summary>
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ContextMenuStrip6 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DWGToPDFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Ineo2804etToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KM16504etToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HP5200ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DWGToPDFToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Ineo2804etToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KM16504etToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HP5200ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HPT610ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HPT6102ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DWGToPDFToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip7 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip8 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ПУСТОToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton9 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextMenuStrip9 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton10 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton11 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton12 As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' The grid columns are declared in this order. A column's index in the grid depends on the
    ''' order in which columns are added to DataGridView1, not on the order of these declarations.
    ''' </summary>
    Friend WithEvents CHECK As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Лист As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Вид As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents НазваниеЛиста As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents НомерЛиста As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents НомерСтраницы As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Приложение As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Шифр As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Титул As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Том As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Стадия As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Принтер, Подпись and Монохром are combo box columns. A cell value that is not among a
    ''' column's Items makes the grid raise DataError, so each value must be in Items before it is
    ''' assigned to a cell.
    ''' </summary>
    Friend WithEvents Принтер As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Подпись As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Кол As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Монохром As System.Windows.Forms.DataGridViewComboBoxColumn
    ''' <summary>
    ''' Clicking a cell in a button column raises DataGridView1's CellContentClick or CellClick
    ''' event. The column itself raises no click event, so handling belongs on the grid, filtered by
    ''' column.
    ''' </summary>
    Friend WithEvents СтолбецПечать As System.Windows.Forms.DataGridViewButtonColumn

    ''' <summary>
    ''' A Const at class level with no modifier is Private and Shared, and its value is fixed at
    ''' compile time. The string has the form of a COM ProgID, the kind passed to CreateObject or
    ''' GetObject for late binding.
    ''' </summary>
    Const progIDstr As String = "AutoCAD.Application"
    ''' <summary>
    ''' VB array bounds are inclusive. This table therefore has 1001 rows, indexed 0 to 1000, and 21
    ''' columns, indexed 0 to 20, which makes 21021 strings, all Nothing until they are set. An
    ''' index above either bound throws IndexOutOfRangeException.
    ''' </summary>
    Public massiv(1000, 20) As String
    ''' <summary>
    ''' Public and not Shared, so each form instance has its own value. It starts at 0 until some
    ''' code assigns it.
    ''' </summary>
    Public kolvo As Integer

    ''' <summary>
    ''' The controls declared above stay Nothing until InitializeComponent creates them. Code placed
    ''' before this call, or in place of it, would hit NullReferenceException on any control.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even when disposing the components throws.
        ' Without it, the form's handle and base resources would be left behind.
        Try
            ' disposing is False when the call comes from the finalizer. Other managed objects may
            ' already be finalized by then, so components is touched only on an explicit Dispose,
            ' and only when the container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The flag is passed on unchanged, so the base form takes the same managed or
            ' finalizer path that this override took.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
