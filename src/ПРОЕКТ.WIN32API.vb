' Declares part of the ПРОЕКТ form: designer-managed fields for its layout panels, labels, combo
' box, check boxes, buttons and text box, two integer constants, and public fields that any code
' holding a reference to the form can read or write.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.IO.Directory
Imports System.Windows.Forms.PictureBox
Imports System.Runtime.InteropServices
Imports System.Threading.Thread
Imports System.Windows
Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Math
Imports System.Net.Mail

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ПРОЕКТ
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in this class bind to these controls' events, and assigning
    ''' a new control to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents TableLayoutPanel25 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents ComboBox108 As System.Windows.Forms.ComboBox
    Friend WithEvents TableLayoutPanel26 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CheckBox109 As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel28 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CheckBox111 As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel27 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CheckBox110 As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel29 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Label200 As System.Windows.Forms.Label
    Friend WithEvents Label100 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel30 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel31 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBox108 As System.Windows.Forms.TextBox

#Region "WIN32API"
    Const DISTANCE As Integer = 10
    ''' <summary>
    ''' &amp;H1000&amp; is a Long hexadecimal literal equal to 4096; it fits in Integer, so the
    ''' constant holds 4096.
    ''' </summary>
    Const TopMostMsg As Integer = &H1000&
#End Region

    ''' <summary>
    ''' None of these public fields has an initializer, so the String starts as Nothing and each
    ''' Integer starts at 0.
    ''' </summary>
    Public OSVESHNastr As String
    Public rr As Integer
    Public colum As Integer
    Public stroka22 As Integer
    Public stolbec22 As Integer

End Class
