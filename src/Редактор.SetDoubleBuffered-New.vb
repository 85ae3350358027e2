' Declares part of the Редактор window form: grid column and menu fields, large in-memory string
' tables, late-bound AutoCAD handles, a working folder path, and assorted counters and flags. A
' shared helper turns on double buffering for any control through reflection. A group of
' MouseEnter handlers brings the form into focus whenever the pointer moves onto a toolbar button,
' ignoring any error. The constructor runs InitializeComponent and then enables cancellation on
' BackgroundWorker1.
Imports Word = Microsoft.Office.Interop.Word
Imports System.IO.Compression
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports Microsoft.Office.Interop
Imports excel = Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Runtime.Serialization.Formatters.Binary
Imports Newtonsoft.Json
Imports System.Net.Mail
Imports System.Management
Imports System.Security
Imports System.Drawing.Drawing2D
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing
Partial Public Class Редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These grid columns are declared WithEvents so that Handles clauses can attach to them. Most
    ''' are text columns, but Column12 is a button column, Column21 and Column22 hold images, and
    ''' the others declared As DataGridViewCheckBoxColumn hold check boxes.
    ''' </summary>
    Friend WithEvents DataGridViewCheckBoxColumn1 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As DataGridViewTextBoxColumn
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents Column2 As DataGridViewTextBoxColumn
    Friend WithEvents Column3 As DataGridViewTextBoxColumn
    Friend WithEvents Column4 As DataGridViewTextBoxColumn
    Friend WithEvents Column5 As DataGridViewTextBoxColumn
    Friend WithEvents Column6 As DataGridViewTextBoxColumn
    Friend WithEvents Column7 As DataGridViewTextBoxColumn
    Friend WithEvents Column8 As DataGridViewTextBoxColumn
    Friend WithEvents Column9 As DataGridViewTextBoxColumn
    Friend WithEvents Column10 As DataGridViewTextBoxColumn
    Friend WithEvents Column11 As DataGridViewTextBoxColumn
    Friend WithEvents ContextMenuStrip12 As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem58 As ToolStripMenuItem
    Friend WithEvents ToolStripTextBox11 As ToolStripTextBox
    Friend WithEvents Column12 As DataGridViewButtonColumn
    Friend WithEvents Column13 As DataGridViewTextBoxColumn
    Friend WithEvents Column14 As DataGridViewTextBoxColumn
    Friend WithEvents Column15 As DataGridViewTextBoxColumn
    Friend WithEvents Column16 As DataGridViewTextBoxColumn
    Friend WithEvents Column17 As DataGridViewTextBoxColumn
    Friend WithEvents Column18 As DataGridViewTextBoxColumn
    Friend WithEvents Column19 As DataGridViewTextBoxColumn
    Friend WithEvents Column20 As DataGridViewTextBoxColumn
    Friend WithEvents Column21 As DataGridViewImageColumn
    Friend WithEvents Column22 As DataGridViewImageColumn
    Friend WithEvents Column23 As DataGridViewTextBoxColumn
    Friend WithEvents Column24 As DataGridViewTextBoxColumn
    Friend WithEvents Column25 As DataGridViewCheckBoxColumn
    Friend WithEvents Column26 As DataGridViewCheckBoxColumn
    Friend WithEvents Column27 As DataGridViewCheckBoxColumn
    Friend WithEvents Column28 As DataGridViewCheckBoxColumn
    Friend WithEvents Column29 As DataGridViewCheckBoxColumn
    Friend WithEvents Column30 As DataGridViewCheckBoxColumn
    Friend WithEvents Column31 As DataGridViewCheckBoxColumn
    Friend WithEvents Column32 As DataGridViewCheckBoxColumn
    Friend WithEvents Column35 As DataGridViewCheckBoxColumn
    Friend WithEvents Column36 As DataGridViewCheckBoxColumn
    Friend WithEvents Column37 As DataGridViewCheckBoxColumn

    ''' <summary>
    ''' VB upper bounds are inclusive, so this table has 502 rows by 56 columns. Every cell starts
    ''' as Nothing, not as an empty string.
    ''' </summary>
    Dim masBLOCK2023(501, 55) As String

    ''' <summary>
    ''' DoubleBuffered is a protected property of Control, so outside code cannot set it directly.
    ''' InvokeMember with SetProperty, Instance and NonPublic reaches it and passes True as the
    ''' value. The sub is Shared, so it works on any control without needing a form instance.
    ''' </summary>
    Public Shared Sub SetDoubleBuffered(ByVal control As System.Windows.Forms.Control)
        GetType(System.Windows.Forms.Control).InvokeMember("DoubleBuffered", Reflection.BindingFlags.SetProperty Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, control, New Object() {True})
    End Sub
    Public progIDstr As String = ""
    Public Obhandle As String = ""
    ''' <summary>
    ''' Declared As Object, so every AutoCAD call through it is late-bound and is resolved only at
    ''' run time.
    ''' </summary>
    Private AcadApp As Object = Nothing  'как только будет загружен acad.exe, AcadApp ссылается на AutoCAD.Application. 
    Public Activdoc As Object = Nothing
    '-----------------------------
    Public Tablica(2000, 100, 15) As String

    Public koff As Integer = 1
    ''' <summary>
    ''' The trailing backslash lets callers append a file name directly. For example, put &amp;
    ''' "a.txt" gives &lt;startup folder&gt;\Файлы\a.txt.
    ''' </summary>
    Public put As String = System.Windows.Forms.Application.StartupPath & "\" & "Файлы\"

    ''' <summary>
    ''' A single Random instance is kept for the whole form. Creating new instances in quick
    ''' succession can reuse the same time-based seed and repeat the same sequence.
    ''' </summary>
    Private rng As New Random()
    Public POSLKOF As Integer = 1
    Dim NOVIYBlock As Integer = 0

    ''' <summary>
    ''' The tray icon is created when the form is constructed. WithEvents lets its events be handled
    ''' with Handles clauses.
    ''' </summary>
    Private WithEvents NI As New NotifyIcon
    ''' <summary>
    ''' Each of these handlers gives the form focus as soon as the pointer enters its button, so a
    ''' later click goes to a window that is already active. Any exception from Focus or Select is
    ''' caught and ignored, so hovering can never raise an error.
    ''' </summary>
    Private Sub ToolStripButton1_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripButton1.MouseEnter
        Try
            Me.Focus()
            Me.Select()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton2_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripButton2.MouseEnter
        Try
            Me.Focus()
            Me.Select()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton3_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripButton3.MouseEnter
        Try
            Me.Focus()
            Me.Select()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton4_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripButton4.MouseEnter
        Try
            Me.Focus()
            Me.Select()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton5_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripButton5.MouseEnter
        Try
            Me.Focus()
            Me.Select()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton6_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripButton6.MouseEnter
        Try
            Me.Focus()
            Me.Select()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton7_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripButton7.MouseEnter
        Try
            Me.Focus()
            Me.Select()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton8_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripButton8.MouseEnter
        Try
            Me.Focus()
            Me.Select()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton9_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripButton9.MouseEnter
        Try
            Me.Focus()
            Me.Select()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton10_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripButton10.MouseEnter
        Try
            Me.Focus()
            Me.Select()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton11_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripButton11.MouseEnter
        Try
            Me.Focus()
            Me.Select()
        Catch ex As Exception

        End Try
    End Sub


    Private Sub ToolStripButton13_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripButton13.MouseEnter
        Try
            Me.Focus()
            Me.Select()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton14_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripButton14.MouseEnter
        Try
            Me.Focus()
            Me.Select()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripButton15_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripButton15.MouseEnter
        Try
            Me.Focus()
            Me.Select()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton16_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripButton16.MouseEnter
        Try
            Me.Focus()
            Me.Select()
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Class-level fields declared with Dim are private to Редактор. The ones marked Public can be
    ''' read and changed from other code.
    ''' </summary>
    Public DELAY As Integer = 0
    Dim OTM As Integer = 0
    Dim IZMEN As Integer = 0
    Dim MASOBORUD As String = ""
    Dim min100 As Double = 0
    Dim max100 As Double = 0
    Public REDSPEC As Integer = 0
    Dim pam1 As String = ""
    Dim pam2 As String = ""
    Dim pam3 As String = ""
    Dim pam4 As String = ""
    Dim pam5 As String = ""
    Dim pam6 As String = ""
    Dim pam7 As String = ""
    Dim pam8 As String = ""
    Dim pam9 As String = ""
    Dim pam10 As String = ""
    Dim SPE As Integer = 1
    Dim ZNA As Integer = 0
    Public ZNA1 As Integer = 0
    ''' <summary>
    ''' These are the Win32 special insert-after handles, -1 for topmost and -2 for not topmost.
    ''' SetWindowPos uses them to lift a window above all others or to return it to normal z-order.
    ''' </summary>
    Dim HWND_TOPMOST As New IntPtr(-1)
    Dim HWND_NOTOPMOST As New IntPtr(-2)

    ''' <summary>
    ''' InitializeComponent runs first, and BackgroundWorker1 is configured after it. Setting
    ''' WorkerSupportsCancellation to True lets CancelAsync be called on the worker. Without it,
    ''' CancelAsync throws InvalidOperationException.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        BackgroundWorker1.WorkerSupportsCancellation = True
    End Sub
End Class
