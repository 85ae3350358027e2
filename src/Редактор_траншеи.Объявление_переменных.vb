' Declares the form's child-control fields and the integer state fields of this partial form
' class. It holds fields only: no methods, constructor or initialization. The control fields are
' declared WithEvents so that event handlers elsewhere in the class can bind to them with Handles
' clauses. The integer fields fall into groups that share the same base names and differ only by a
' suffix (none, T, D, U, G, 100). Every member declared here belongs to the one class, so all its
' partial files read and write the same instance fields. Integer fields start at 0 until some code
' assigns them. VB Imports statements apply only to the file that contains them, so the aliases
' Excel, DW, A and Pic exist only in this file.
Imports System.Data.SqlServerCe
Imports Excel = Microsoft.Office.Interop.Excel
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Wordprocessing
Imports DW = DocumentFormat.OpenXml.Drawing.Wordprocessing
Imports A = DocumentFormat.OpenXml.Drawing
Imports Pic = DocumentFormat.OpenXml.Drawing.Pictures
Imports System.Runtime.InteropServices
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.Security.Permissions

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets a Handles clause in any part of this class attach to the control held in the
    ''' field. Assigning a different control to the field moves those handlers to the new control.
    ''' While the field holds Nothing, no events reach the handlers.
    ''' </summary>
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    ''' <summary>
    ''' Several separate context menus are declared (1, 6, 7, 10), each as its own field, so a menu
    ''' must be attached to the control that should show it.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The M controls are numbered unevenly: the check boxes run from 1M to 6M and the text boxes
    ''' from 4M to 8M, so a check box and a text box with the same number are separate controls that
    ''' are not paired by declaration.
    ''' </summary>
    Friend WithEvents Button3M As System.Windows.Forms.Button
    Friend WithEvents Button2M As System.Windows.Forms.Button
    Friend WithEvents Button1M As System.Windows.Forms.Button
    Friend WithEvents TextBox8M As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7M As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6M As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox6M As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox5M As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox5M As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4M As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox4M As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox3M As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1M As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2M As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    ''' <summary>
    ''' The T controls reuse the numbers of unsuffixed controls (Button13 and Button13T, Label19 and
    ''' Label19T), but each is a separate object, so code that updates one leaves the other
    ''' unchanged.
    ''' </summary>
    Friend WithEvents SplitContainerT As System.Windows.Forms.SplitContainer
    Friend WithEvents Button13T As System.Windows.Forms.Button
    Friend WithEvents DataGridView1T As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox2T As System.Windows.Forms.GroupBox
    Friend WithEvents Label19T As System.Windows.Forms.Label
    Friend WithEvents Button14T As System.Windows.Forms.Button
    Friend WithEvents ComboBox8T As System.Windows.Forms.ComboBox
    Friend WithEvents Label15T As System.Windows.Forms.Label
    Friend WithEvents TextBox7T As System.Windows.Forms.TextBox
    Friend WithEvents Label14T As System.Windows.Forms.Label
    Friend WithEvents Label13T As System.Windows.Forms.Label
    Friend WithEvents ComboBox7T As System.Windows.Forms.ComboBox
    Friend WithEvents Label12T As System.Windows.Forms.Label
    Friend WithEvents TextBox6T As System.Windows.Forms.TextBox
    Friend WithEvents Label11T As System.Windows.Forms.Label
    Friend WithEvents Button9T As System.Windows.Forms.Button
    Friend WithEvents ComboBox6T As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' ComboBox7U and Label12U share their numbers with ComboBox7T and Label12T, yet they are
    ''' separate fields holding separate controls.
    ''' </summary>
    Friend WithEvents ComboBox7U As System.Windows.Forms.ComboBox
    Friend WithEvents Label12U As System.Windows.Forms.Label
    Friend WithEvents SplitContainer3U As System.Windows.Forms.SplitContainer
    Friend WithEvents Button12U As System.Windows.Forms.Button
    Friend WithEvents Button11U As System.Windows.Forms.Button
    Friend WithEvents Button10U As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip6 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ContextMenuStrip7 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TextBox23U As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1U As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox26U As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents TextBox25U As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents TextBox24U As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents TextBox21U As System.Windows.Forms.TextBox
    Friend WithEvents TextBox27U As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    ''' <summary>
    ''' The grid column fields do not follow one naming scheme. Column21, Column8 and
    ''' DataGridViewImageColumn1, 3 and 4 are image columns; Column6, Column7 and
    ''' DataGridViewCheckBoxColumn1 and 2 are check-box columns; every other column field here is a
    ''' text column. Check the declared type before casting a cell value.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column21 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Despite its name, this field is declared as a text-box column, so only text-column members
    ''' are available through it and its cells are text cells.
    ''' </summary>
    Friend WithEvents DataGridViewComboBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewImageColumn1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn21 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn22 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn23 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn24 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn25 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn26 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn27 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn2 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewImageColumn3 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn28 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn29 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn4 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents ContextMenuStrip10 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem

#Region " Объявление переменных "
    ''' <summary>
    ''' A Const declared at class level without a modifier is Private. Its value is fixed at compile
    ''' time and cannot change while the program runs.
    ''' </summary>
    Const TopMostMsg As Integer = &H1000
    ''' <summary>
    ''' Varint and MOZHNO are Public, so any code that holds a reference to this form can read or
    ''' overwrite them.
    ''' </summary>
    Public Varint As Integer
    Public MOZHNO As Integer
    ''' <summary>
    ''' Dim at class level declares a Private field, so nomer and bnomer can be reached from every
    ''' partial file of this class but from no other class.
    ''' </summary>
    Dim nomer As Integer
    Dim bnomer As Integer
    ''' <summary>
    ''' stroka10 and stroka11 are Public and begin at 0, so code that reads them before any
    ''' assignment gets 0.
    ''' </summary>
    Public stroka10 As Integer
    Public stroka11 As Integer
    ''' <summary>
    ''' MOZHNO1 is Private while MOZHNO is Public. They are two distinct fields, so writing one
    ''' leaves the other unchanged.
    ''' </summary>
    Dim MOZHNO1 As Integer
    'Редактирование траншеи под схждения и пересечения
    ''' <summary>
    ''' Each group from here on repeats the first group's fields with its own suffix (T, D, U, G,
    ''' 100). A value set through one suffix is not seen through another, so each variant keeps its
    ''' own state.
    ''' </summary>
    Public MOZHNOT As Integer
    ''' <summary>
    ''' The T group keeps the same access split as the unsuffixed group: the nomer and bnomer fields
    ''' are Private, and the MOZHNO and stroka fields are Public.
    ''' </summary>
    Dim nomerT As Integer
    Dim bnomerT As Integer
    Public stroka10T As Integer
    Public stroka11T As Integer

    ' Редактирование поворотов и углов
    Public MOZHNOD As Integer
    ''' <summary>
    ''' The D group follows the same pattern: nomerD and bnomerD are Private to the class, while
    ''' MOZHNOD, stroka10D and stroka11D are Public.
    ''' </summary>
    Dim nomerD As Integer
    Dim bnomerD As Integer
    Public stroka10D As Integer
    Public stroka11D As Integer

    'Редактирование задание разработки угловых траншей
    ''' <summary>
    ''' Unlike the first three, this group and the G group have no Baza, Plita or pam fields.
    ''' </summary>
    Public MOZHNOU As Integer
    ''' <summary>
    ''' The U group uses the same Private and Public split as the groups above it.
    ''' </summary>
    Dim nomerU As Integer
    Dim bnomerU As Integer
    Public stroka10U As Integer
    Public stroka11U As Integer
    'Редактирование задание разработки горки 
    Public MOZHNOG As Integer
    ''' <summary>
    ''' The G group also makes nomerG and bnomerG Private and leaves MOZHNOG, stroka10G and
    ''' stroka11G Public.
    ''' </summary>
    Dim nomerG As Integer
    Dim bnomerG As Integer
    Public stroka10G As Integer
    Public stroka11G As Integer


    'Редактирование угловых опор TELREVAN
    Dim nomer100 As Integer
    ''' <summary>
    ''' This group places its suffix differently: its stroka fields are stroka100 and stroka110
    ''' rather than stroka10 or stroka11 with a suffix. Because "stroka10" is the first eight
    ''' characters of "stroka100", a plain text search or replace on stroka10 also changes
    ''' stroka100. Use whole-word matching when renaming.
    ''' </summary>
    Dim bnomer100 As Integer
    Public MOZHNO100 As Integer
    Public stroka100 As Integer
    Public stroka110 As Integer

    'прочие переменные на поный откат
    Public rr As Integer
    ''' <summary>
    ''' rr and colum are Public, start at 0 and carry no suffix, so the same two fields serve every
    ''' group above.
    ''' </summary>
    Public colum As Integer
#End Region
End Class
