' Declares the state of one Windows Forms window: many public fields, a few constants, late-bound
' Object references, the form's controls, data adapters, timers and background workers, and two
' native Windows calls for messaging and focus. Most fields are Public, so any code holding a
' Form1 reference reads and changes the same values, and no locking appears around them. Controls
' are WithEvents fields, so handlers bound with Handles clauses follow whatever instance each
' field holds. Work can leave the UI thread through two Thread fields and two BackgroundWorker
' components, while timer ticks and control events arrive on the UI thread.
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Data.Common
Imports System.Data.OleDb
Imports System.Data.SqlServerCe
Imports System.Threading
Imports DocumentFormat.OpenXml.Drawing
Imports DocumentFormat.OpenXml.Drawing.Diagrams
Imports DocumentFormat.OpenXml.Office2010.Excel
Imports System.Drawing.Imaging

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Public String fields start as Nothing until assigned. Calling a String method on one before
    ''' then throws NullReferenceException, although VB's own comparison operators and Len treat
    ''' Nothing as zero-length text.
    ''' </summary>
    Public progIDstr As String
    ''' <summary>
    ''' A Const with no access modifier inside a class is Private, so only Form1's own members can
    ''' see it, including those in its other partial parts. It is Int32, the same type as
    ''' SendMessage's msg parameter below, so it passes without conversion.
    ''' </summary>
    Const TopMostMsg As Int32 = &H1000
    ''' <summary>
    ''' Typed Object, so every member access on it is late-bound and resolved only at run time. A
    ''' misspelled member or a wrong argument count shows up as an exception when the call executes,
    ''' not earlier. Code that uses it needs Option Strict Off.
    ''' </summary>
    Public AcadApp As Object
    ''' <summary>
    ''' Two separate Object slots let code keep one reference while replacing the other. Both start
    ''' as Nothing and are late-bound like AcadApp, so test them with Is Nothing before use.
    ''' </summary>
    Public Activdoc As Object
    Public Activdoc0 As Object
    ''' <summary>
    ''' Numeric fields such as this start at zero with each new Form1 instance. Code that reads one
    ''' before any write sees 0 rather than an error.
    ''' </summary>
    Public UGOL As Double
    Public koff1 As Integer
    ''' <summary>
    ''' Holds any value, late-bound. Check it with Is Nothing, since it starts unassigned.
    ''' </summary>
    Public starBlock As Object
    Public starOpora As String
    Public Activ As Integer
    Public Otmetka As String
    Public ActName As String
    Public ZAPROtm As Integer
    Public GRUP As Integer
    Public PREDDL As Double
    ''' <summary>
    ''' Unlike the fields around it, this one is Private, so only Form1's own members can change it.
    ''' </summary>
    Private ZAKR As Integer
    ''' <summary>
    ''' Values set on one Form1 instance stay with that instance. A second Form1 object starts again
    ''' from 0 for every Integer field.
    ''' </summary>
    Public MOZHNO As Integer
    Public IAZIK As Integer
    Public koffBL As Integer
    Public SvoistvIZM As Integer
    ''' <summary>
    ''' These Object fields can hold any value, including arrays or objects returned by late-bound
    ''' calls. Indexing or calling into them is checked only at run time and throws if the held
    ''' value has a different shape.
    ''' </summary>
    Public varAttributesBlPAM As Object
    Public BlockPAM As Object
    Public vardynamicblockpropertiesBlPAM As Object
    Public UGOLUO As Double
    Public UGOLUO21 As Double
    Public param37 As Double
    Public Gold37 As Double
    Public kolOSV As Integer
    Public param199 As Double
    Public param299 As Double
    Public z99 As Double
    Public RIS As Double
    Public POSTRPOLY As Integer
    Public OTVETVLEN As Integer
    ''' <summary>
    ''' A fixed GUID kept as text in brace form. Being a Public Const, it is readable from anywhere
    ''' and cannot be changed at run time.
    ''' </summary>
    Public Const MyPropertyKey As String = "{90CE424B-0E50-454d-80D1-103A3D746B08}"
    ''' <summary>
    ''' Public integer constants. Changing either one changes the value used at every place that
    ''' refers to it.
    ''' </summary>
    Public Const ALink_INTEGER As Integer = 70
    Public Const ALink_HANDLE As Integer = 5
    ''' <summary>
    ''' The value contains non-ASCII characters, so it stays correct only if the source file's
    ''' encoding is read as saved.
    ''' </summary>
    Public Const XRName As String = "ЛЭП ПРО_Опора2023" 'имя приложения
    Public Konc As Integer
    Public IMAstar As Integer
    Public LINIAVIB As Integer
    Public VIB As Integer
    Public ZAC As Integer
    Public PRODOLZHIT As Integer
    ''' <summary>
    ''' Being Public, this Thread reference can be started, joined or inspected from outside the
    ''' form. A Thread object can be started only once, so each new run needs a new Thread assigned
    ''' here.
    ''' </summary>
    Public trd As Thread
    Public F2
    Public VIDOP1 As Integer
    Public VIDOP2 As Integer
    Public LAnker100 As Double
    Public rr As Integer
    Public colum As Integer
    Public Vopros As Integer
    Public stroka2 As Integer
    Public stolbec2 As Integer
    Public VLN As Integer
    Public stroka22 As Integer
    Public stolbec22 As Integer
    Public sohr As Integer
    Public Nomotv As Integer
    Public MagKof As Integer
    ''' <summary>
    ''' A Private Thread slot, separate from trd, reachable only from Form1's own members. Like any
    ''' Thread, it cannot be restarted after it finishes.
    ''' </summary>
    Private thread1 As Thread

    ''' <summary>
    ''' Windows Forms classes use this container to dispose non-visual components, such as timers,
    ''' together with the form. It stays Nothing until something creates it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach through Handles clauses. Assigning a new instance to the
    ''' field moves those handlers to it, and assigning Nothing detaches them.
    ''' </summary>
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox

    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' Cyrillic identifiers are ordinary VB names. Every Handles clause and reference must match
    ''' their spelling exactly, letter for letter.
    ''' </summary>
    Friend WithEvents ПрефОоры As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents НомОпоры As System.Windows.Forms.TextBox
    Friend WithEvents МаркаОпоры As System.Windows.Forms.ComboBox
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The BindingSource sits between a data source and bound controls. Its Position decides which
    ''' row those controls display and edit.
    ''' </summary>
    Friend WithEvents Провода_ZalnonixBindingSource As System.Windows.Forms.BindingSource
    ''' <summary>
    ''' Typed table adapters open and close their connection on each Fill or Update call when it is
    ''' closed. They run synchronously, blocking the calling thread until the query finishes.
    ''' </summary>
    Friend WithEvents Провода_ZalnonixTableAdapter As TELREVAN.Database1DataSet1TableAdapters.Провода_ZalnonixTableAdapter
    ''' <summary>
    ''' A Windows Forms Timer raises Tick through the message loop on the UI thread. Tick handlers
    ''' may touch controls directly, but the UI freezes while one runs, and Tick never fires until
    ''' Enabled is True.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents ToolStrip3 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton

    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripButton9 As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' A progress bar's Value must stay between Minimum and Maximum. Setting it outside that range
    ''' throws.
    ''' </summary>
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar

    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox

    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripButton11 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Стойка_ж_бTableAdapter1 As TELREVAN.Database1DataSet1TableAdapters.Стойка_ж_бTableAdapter
    Friend WithEvents ПроектTableAdapter1 As TELREVAN.Database1DataSet1TableAdapters.ПроектTableAdapter
    Friend WithEvents КаталогTableAdapter1 As TELREVAN.Database1DataSet1TableAdapters.КаталогTableAdapter
    ''' <summary>
    ''' Like Timer1, this timer ticks only while the UI message loop is free. A long Tick handler
    ''' delays the next tick instead of overlapping it.
    ''' </summary>
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents ComboBox9 As System.Windows.Forms.ComboBox
    Friend WithEvents ToolStripButton12 As System.Windows.Forms.ToolStripButton
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents ToolStripButton13 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton15 As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents ToolStripSplitButton1 As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton17 As System.Windows.Forms.ToolStripButton
    Friend WithEvents RichTextBox2 As System.Windows.Forms.RichTextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton18 As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' These dialogs report acceptance through ShowDialog returning DialogResult.OK. Read the
    ''' chosen font, file name or colour only in that case.
    ''' </summary>
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents ToolStripButton19 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSplitButton2 As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton20 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView

    ''' <summary>
    ''' DoWork runs on a thread-pool thread and must not touch controls. ProgressChanged and
    ''' RunWorkerCompleted are raised back on the UI thread when RunWorkerAsync is called from it.
    ''' Calling RunWorkerAsync while IsBusy is True throws InvalidOperationException.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents ContextMenuStrip3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripComboBox1 As System.Windows.Forms.ToolStripComboBox
    ''' <summary>
    ''' A second worker with its own IsBusy state, so two jobs can run at once. The same rule holds:
    ''' no control access from its DoWork.
    ''' </summary>
    Friend WithEvents BackgroundWorker2 As System.ComponentModel.BackgroundWorker
    Friend WithEvents ToolStripSplitButton3 As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton16 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem17 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Grid columns declared as fields can be reached by name instead of by index, which stays
    ''' correct if the column order changes.
    ''' </summary>
    Friend WithEvents DataGridView10 As System.Windows.Forms.DataGridView
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip4 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton23 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents ToolStripButton24 As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents ComboBox12 As System.Windows.Forms.ComboBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents ToolStripButton25 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItem18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn2 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolStripMenuItem26 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Subject to the same Minimum and Maximum range rule as ToolStripProgressBar1. When driven
    ''' from a BackgroundWorker, update it through ProgressChanged rather than from DoWork.
    ''' </summary>
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip4 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripTextBox2 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripTextBox3 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripTextBox4 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripSplitButton5 As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolStripMenuItem27 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem28 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem29 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip5 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem30 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem31 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem32 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem33 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem34 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem35 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem36 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem37 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem38 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem39 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem40 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem41 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem42 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem43 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem44 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabControl4 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' A combo box cell's value must match one of its Items or DataSource values. Otherwise the
    ''' grid raises DataError when it formats that cell.
    ''' </summary>
    Friend WithEvents DataGridViewComboBoxColumn4 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewImageColumn5 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents ToolStripMenuItem45 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSplitButton6 As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolStripMenuItem46 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem47 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem48 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem49 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem50 As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Declare Auto makes the runtime select the Unicode entry point of SendMessage on current
    ''' Windows. The call waits until the target window's procedure has handled the message, so
    ''' sending to a window whose thread is blocked also blocks the caller. wParam and lParam pass
    ''' as 32-bit integers.
    ''' </summary>
    Public Declare Auto Function SendMessage Lib "user32.dll" Alias "SendMessage" (ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Int32

    ''' <summary>
    ''' DllImport binds this Shared method to the native export, so the empty body below never runs.
    ''' Windows may refuse to bring the window forward when the calling process is not allowed to
    ''' take the foreground. The function then returns False, and the taskbar button usually flashes
    ''' instead.
    ''' </summary>
    <System.Runtime.InteropServices.DllImportAttribute("user32.dll", _
    EntryPoint:="SetForegroundWindow")> _
    Public Shared Function SetForegroundWindow(ByVal hWnd As IntPtr) As Boolean

    End Function 'SetForegroundWindow

End Class
