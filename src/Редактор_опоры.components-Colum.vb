' Declares the state of a Windows Forms form class, and contains no logic. It holds the controls
' placed on the form, a group of public Object fields and a few private counters and constants.
' The Imports statements apply to this file only, so they bring Newtonsoft.Json, System.Management
' and the interop namespaces into scope only for code written here. Because the class is Partial,
' it merges with any other declarations of the same class into one type, and those declarations
' can use every field below.
Imports System.Drawing.Drawing2D
Imports System.Linq ' для sum
Imports System.Management


Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Редактор_опоры
    '-------------- Классные переменные которые видны ВСЕМУ модулю---------------

    Inherits System.Windows.Forms.Form

    'Обязательная процедура для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control field is Friend, so any code in the same assembly can reach it. WithEvents lets
    ''' methods that name these fields in a Handles clause receive their events, and assigning a
    ''' different control to a field moves those handlers to the new control automatically.
    ''' </summary>
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBoxLL As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel8 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBoxLR As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The grid and tool strip fields below follow the same Friend WithEvents pattern. They start
    ''' as Nothing until a control is assigned to them.
    ''' </summary>
    Friend WithEvents DataGridView5 As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripComboBox1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents LabelMarka1 As System.Windows.Forms.Label
    Friend WithEvents LabelMarka2 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel9 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents ToolStripComboBox2 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripComboBox4 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripComboBox3 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripComboBox5 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' These shorter type names refer to the same System.Windows.Forms types that the lines above
    ''' write out in full.
    ''' </summary>
    Friend WithEvents ToolStripComboBox6 As ToolStripComboBox
    Friend WithEvents ToolStripLabel2 As ToolStripLabel
    Friend WithEvents ToolStripButton7 As ToolStripButton
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    ''' <summary>
    ''' Despite its name, this field is typed as a text box column. Its cells therefore take typed
    ''' text, unlike the two combo box columns declared next to it.
    ''' </summary>
    Friend WithEvents DataGridViewComboBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn5 As DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn15 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn16 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn17 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn18 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn19 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn20 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn21 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn22 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn23 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn7 As DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn24 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewButtonColumn2 As DataGridViewButtonColumn
    Friend WithEvents DataGridViewImageColumn2 As DataGridViewImageColumn

    ''' <summary>
    ''' These fields have no As clause, so each one is typed Object. Every member call on them is
    ''' bound only at run time, which requires Option Strict Off, and a misspelled member fails only
    ''' when that call runs rather than at compile time.
    ''' </summary>
    Public AcadApp, Activdoc

    ''' <summary>
    ''' Each line declares three separate public Object fields, and the three lines share one naming
    ''' pattern with no suffix, 1 and 2. All of them start as Nothing, so code that reads a field
    ''' before it is set gets Nothing back.
    ''' </summary>
    Public varAttributesBlPAM, BlockPAM, vardynamicblockpropertiesBlPAM
    Public BlockPAM1, varAttributesBlPAM1, vardynamicblockpropertiesBlPAM1
    Public BlockPAM2, varAttributesBlPAM2, vardynamicblockpropertiesBlPAM2
    Public BlockPAMPIK
    ''' <summary>
    ''' This public Integer is 0 in every new form instance until some code sets it, and any code
    ''' holding a reference to the form can read or change it.
    ''' </summary>
    Public PROEKT As Integer

    ' contains the X/Y offsets
    Const DISTANCE = 10

    ''' <summary>
    ''' A class-level Dim is Private, so only this class sees Nomer. It starts at 0 in each new
    ''' instance of the form.
    ''' </summary>
    Dim Nomer As Integer

    ''' <summary>
    ''' Colum is private to this class in the same way, and it also starts at 0 for each new form.
    ''' </summary>
    Dim Colum As Integer
    ''' <summary>
    ''' A Const member is fixed at compile time and implicitly Shared, so every instance of the form
    ''' sees the same Integer value.
    ''' </summary>
    Private Const TopMostMsg As Integer = 4096
End Class
