' Declares the controls of a Windows Forms editing window and a few constants and fields shared by
' its other partial parts. The controls are text boxes, combo boxes, rich text boxes, buttons, a
' picture box, two tool strips and two context menus. Each control is held in a WithEvents field,
' so any handler declared with a Handles clause on that field attaches when the field is assigned
' and detaches when it is replaced. Besides the controls, the class keeps a COM program
' identifier, a shared late-bound object, a fixed text list, an integer constant and a public
' string.
Imports System.Data.SqlServerCe
Imports Newtonsoft.Json
Imports System.Windows.Forms
Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Редактирование_штампа
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Container the designer pattern uses to track components that need disposing along with the
    ''' form; it stays Nothing until something creates it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Every control field below is WithEvents, so replacing one at run time moves its
    ''' Handles-based event wiring to the new instance.
    ''' </summary>
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TextBox39 As TextBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents TextBox38 As TextBox
    Friend WithEvents TextBox37 As TextBox
    Friend WithEvents RichTextBox4 As RichTextBox
    Friend WithEvents ComboBox23 As ComboBox
    Friend WithEvents TextBox36 As TextBox
    Friend WithEvents TextBox35 As TextBox
    Friend WithEvents TextBox34 As TextBox
    Friend WithEvents RichTextBox3 As RichTextBox
    Friend WithEvents RichTextBox2 As RichTextBox
    Friend WithEvents ComboBox17 As ComboBox
    Friend WithEvents ComboBox18 As ComboBox
    Friend WithEvents ComboBox19 As ComboBox
    Friend WithEvents ComboBox20 As ComboBox
    Friend WithEvents ComboBox21 As ComboBox
    Friend WithEvents ComboBox22 As ComboBox
    Friend WithEvents TextBox32 As TextBox
    Friend WithEvents TextBox33 As TextBox
    Friend WithEvents TextBox28 As TextBox
    Friend WithEvents TextBox29 As TextBox
    Friend WithEvents TextBox30 As TextBox
    Friend WithEvents TextBox31 As TextBox
    Friend WithEvents ComboBox16 As ComboBox
    Friend WithEvents ComboBox15 As ComboBox
    Friend WithEvents ComboBox14 As ComboBox
    Friend WithEvents ComboBox13 As ComboBox
    Friend WithEvents ComboBox12 As ComboBox
    Friend WithEvents ComboBox11 As ComboBox
    Friend WithEvents ComboBox10 As ComboBox
    Friend WithEvents ComboBox9 As ComboBox
    Friend WithEvents ComboBox8 As ComboBox
    Friend WithEvents ComboBox7 As ComboBox
    Friend WithEvents TextBox22 As TextBox
    Friend WithEvents TextBox23 As TextBox
    Friend WithEvents TextBox24 As TextBox
    Friend WithEvents TextBox25 As TextBox
    Friend WithEvents TextBox6 As TextBox
    Friend WithEvents TextBox8 As TextBox
    Friend WithEvents TextBox9 As TextBox
    Friend WithEvents TextBox10 As TextBox
    Friend WithEvents TextBox11 As TextBox
    Friend WithEvents TextBox12 As TextBox
    Friend WithEvents TextBox18 As TextBox
    Friend WithEvents TextBox19 As TextBox
    Friend WithEvents TextBox20 As TextBox
    Friend WithEvents TextBox21 As TextBox
    Friend WithEvents ComboBox6 As ComboBox
    Friend WithEvents ComboBox5 As ComboBox
    Friend WithEvents ComboBox4 As ComboBox
    Friend WithEvents ComboBox3 As ComboBox
    Friend WithEvents ComboBox2 As ComboBox
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents TextBox17 As TextBox
    Friend WithEvents TextBox16 As TextBox
    Friend WithEvents TextBox15 As TextBox
    Friend WithEvents TextBox14 As TextBox
    Friend WithEvents TextBox13 As TextBox
    Friend WithEvents TextBox7 As TextBox
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents ToolStrip2 As ToolStrip
    Friend WithEvents ToolStripDropDownButton1 As ToolStripDropDownButton
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents ToolStripButton2 As ToolStripButton
    ''' <summary>
    ''' Typed as a separator despite its name, so it only draws a divider and raises no Click like a
    ''' ToolStripButton.
    ''' </summary>
    Friend WithEvents ToolStripButton3 As ToolStripSeparator
    Friend WithEvents ToolStripButton4 As ToolStripButton
    ''' <summary>
    ''' Also a separator under a button-style name, like the one above.
    ''' </summary>
    Friend WithEvents ToolStripButton5 As ToolStripSeparator
    Friend WithEvents TextBox42 As TextBox
    Friend WithEvents TextBox27 As TextBox
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents TextBox26 As TextBox
    Friend WithEvents ToolStripSplitButton1 As ToolStripSplitButton
    Friend WithEvents ToolStripTextBox1 As ToolStripTextBox
    Friend WithEvents ToolStripTextBox2 As ToolStripTextBox
    Friend WithEvents ToolStripTextBox3 As ToolStripTextBox
    ''' <summary>
    ''' This menu and the one below each own their own ToolStripMenuItem fields, and a control shows
    ''' one only if its ContextMenuStrip property is set to it.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem6 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As ToolStripMenuItem
    Friend WithEvents TextBox59 As TextBox
    Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem10 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As ToolStripMenuItem
    Friend WithEvents Button47 As Button
    Friend WithEvents Button46 As Button
    Friend WithEvents Button45 As Button
    Friend WithEvents Button44 As Button
    Friend WithEvents Button43 As Button
    Friend WithEvents Button42 As Button
    Friend WithEvents Button41 As Button
    Friend WithEvents Button40 As Button
    Friend WithEvents Button39 As Button
    Friend WithEvents Button38 As Button
    Friend WithEvents Button37 As Button

    ''' <summary>
    ''' COM program identifier string, in the form that late-bound CreateObject or GetObject calls
    ''' take to locate an application's automation object.
    ''' </summary>
    Const progIDstr = "AutoCAD.Application"
    ''' <summary>
    ''' Shared, so a single value serves every instance of this form and stays set after one
    ''' instance closes; typed Object so members are resolved late at run time.
    ''' </summary>
    Private Shared ramka As Object
    ''' <summary>
    ''' One compile-time constant holding space-separated surnames, where an initial appears as its
    ''' own token after some names, so splitting on spaces does not give one full name per item.
    ''' </summary>
    Const famil = "Орехов Пахомов Травин Ветров Д. Луговая Камышев Ольхова Грабенко Ясенский Рудин Кленов Борщенков Полянов Зимин А. Вербенко Тучков Рощина Дубравина Сорокоумов Кедров Липнюк Осокин Ракитина Берестов Берестова Ковылин Бобровская Калинникова Ромашова Тополевский Черемухина Брусникина Вишнякова Зимин В. Ветров Сосницкая Жаворонкова Ясенев Снегирев Клюквина Ивняков Пеньков Ландышева"
    Const TopMostMsg As Integer = &H1000
    ''' <summary>
    ''' Public field that any caller can read or overwrite; it holds Nothing until something assigns
    ''' it.
    ''' </summary>
    Public Podpisi As String
End Class
