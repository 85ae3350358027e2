' Declares the controls and the state fields of a Windows Forms form, and imports SQL Server
' Compact types for use in this partial class. The form holds a tab control, split containers,
' panels, grids, combo boxes, text boxes, tool strips and context menus. The declarations come in
' two parallel groups: the second group repeats the first group's layout with larger numeric
' suffixes (ComboBox100–400 beside ComboBox1–4, DataGridView10/20 beside DataGridView1/2,
' ToolStrip2 beside ToolStrip1). The plain fields are paired the same way, with K, 1 or 20
' suffixes.
Imports System.Data.SqlServerCe

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Кабель_каталог
    Inherits System.Windows.Forms.Form

    'Требуется для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control field is WithEvents, so handler methods elsewhere in the partial class can
    ''' bind with Handles clauses. Assigning a new instance to one of these fields moves its
    ''' handlers to that instance. Friend access lets other code in the same assembly reach the
    ''' controls.
    ''' </summary>
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents TabPage5 As TabPage
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents SplitContainer2 As SplitContainer
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents ComboBox3 As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents ComboBox2 As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents ComboBox4 As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents Label6 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripButton14 As ToolStripButton
    Friend WithEvents ToolStripButton15 As ToolStripButton
    Friend WithEvents DataGridView2 As DataGridView
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
    Friend WithEvents ComboBox5 As ComboBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Button4 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label9 As Label
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents DataGridView3 As DataGridView
    Friend WithEvents ContextMenuStrip3 As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn2 As DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn3 As DataGridViewImageColumn
    Friend WithEvents Button10 As Button
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents Button5 As Button
    ''' <summary>
    ''' From here the second control group begins, and it mirrors the first: two split containers,
    ''' panels, four labelled combo boxes, a text box, buttons, two grids and a tool strip with two
    ''' buttons, a separator and a third button.
    ''' </summary>
    Friend WithEvents SplitContainer10 As SplitContainer
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Button100 As Button
    Friend WithEvents Button1K As Button
    Friend WithEvents Label60 As Label
    Friend WithEvents TextBox100 As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents ComboBox400 As ComboBox
    Friend WithEvents Label15 As Label
    Friend WithEvents ComboBox300 As ComboBox
    Friend WithEvents Label16 As Label
    Friend WithEvents ComboBox200 As ComboBox
    Friend WithEvents Label17 As Label
    Friend WithEvents ComboBox100 As ComboBox
    Friend WithEvents Label18 As Label
    Friend WithEvents Panel6 As Panel
    Friend WithEvents SplitContainer20 As SplitContainer
    Friend WithEvents Panel7 As Panel
    Friend WithEvents DataGridView10 As DataGridView
    Friend WithEvents Panel8 As Panel
    Friend WithEvents Button50 As Button
    Friend WithEvents Button40 As Button
    Friend WithEvents Button30 As Button
    Friend WithEvents Button20 As Button
    Friend WithEvents ComboBox50 As ComboBox
    Friend WithEvents DataGridView20 As DataGridView
    Friend WithEvents ToolStrip2 As ToolStrip
    Friend WithEvents ToolStripButton140 As ToolStripButton
    Friend WithEvents ToolStripButton150 As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripButton10 As ToolStripButton
    Friend WithEvents DataGridViewTextBoxColumn8 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn1 As DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn4 As DataGridViewImageColumn
    Friend WithEvents Label13 As Label
    Friend WithEvents ContextMenuStrip4 As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As ToolStripMenuItem
    Friend WithEvents DataGridViewTextBoxColumn13 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As DataGridViewTextBoxColumn

    ''' <summary>
    ''' A class-level Const with no access modifier is Private to this form.
    ''' </summary>
    Const TopMostMsg = &H1000
    ''' <summary>
    ''' One Random is created with the form and can be reused for every draw. This avoids the
    ''' repeated sequences that can come from creating several time-seeded Random objects in quick
    ''' succession.
    ''' </summary>
    Private rng As New Random
    ''' <summary>
    ''' In a multi-name Dim, every listed name takes the trailing As Integer. Class-level Dim fields
    ''' are Private, and they start at 0 until code assigns them.
    ''' </summary>
    Dim IZM, IZMK, INDPOS, INDTAB As Integer
    ''' <summary>
    ''' This String field starts as Nothing until code assigns it.
    ''' </summary>
    Dim IMAPOS As String

    ''' <summary>
    ''' Unlike the Dim fields, these are Public, so code outside the form can read and set them
    ''' through a form reference. Both start at 0.
    ''' </summary>
    Public stroka, stolbec As Integer
    Dim ind As Integer
    Public stroka1 As Integer

    ''' <summary>
    ''' Tt is separate from the designer's ToolTip1. It is neither WithEvents nor created here, so
    ''' it stays Nothing until code assigns an instance.
    ''' </summary>
    Private Tt As ToolTip
    ''' <summary>
    ''' These are the K-suffixed counterparts of INDPOS and INDTAB declared above, also Private and
    ''' initially 0.
    ''' </summary>
    Dim INDPOSK, INDTABK As Integer
    Dim IMAPOSK As String
    ''' <summary>
    ''' These are Public counterparts of stroka and stolbec, with a 20 suffix like the second
    ''' control group's DataGridView20 and SplitContainer20.
    ''' </summary>
    Public stroka20, stolbec20 As Integer
    Dim ind1 As Integer

End Class
