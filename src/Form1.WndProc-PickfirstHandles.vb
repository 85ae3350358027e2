' Holds the main form's working state as public fields shared across the class, and adds helpers
' around the drawing document in Activdoc. WndProc snaps the form to the edges of its screen's
' working area while it moves, but only when Первоначальная.OKNO is 1. The InsertBlock methods
' load a template drawing into the active document: each inserts the file at the origin and
' deletes the new reference at once, so the definitions it brings stay while model space is left
' as it was. CHISTKA returns the entry controls and the svoistva array to their empty state.
' PickfirstHandles turns the current pickfirst selection into one string.
Imports System
Imports System.Data.SqlClient
Imports System.IO
Imports System.Convert




Imports System.Object
Imports System.Threading
Imports System.Runtime.InteropServices

Partial Public Class Form1
    Inherits Form

    Dim WithEvents NI As New NotifyIcon


    ''' <summary>
    ''' put ends with a backslash, so file names are appended to it directly, as in put &amp;
    ''' "Шаблон файла ВЛ.dwg" in InsertBlock1.
    ''' </summary>
    Public put As String = (Application.StartupPath) & "\Файлы\"
    Public Podpisi As String = (Application.StartupPath) & "\Подписи"
    Public Obhandle As String = ""
    Public Obhandle100 As String = ""
    ''' <summary>
    ''' CHISTKA sets this back to 0 along with the rest of the entry state.
    ''' </summary>
    Public KOLObhandle As Integer = 0
    Public KOLSelHandles As String = ""
    Public Obhandle1 As String = ""

    ''' <summary>
    ''' svoistva has 42 slots, 0 to 41, and CHISTKA empties every one of them.
    ''' </summary>
    Public svoistva(41) As String, TN(2) As Double

    Public MassivOpor(200, 27) As String
    Public SHRIFT(1000, 1) As String
    Public koff As Integer = 1

    Public Ugol15 As Double = 0
    Public UgolGr As Double = 15
    Public KOFshrift As Double = 1.25
    Public KOFvinoska As String = "0"
    Public KOFprovod As String = "1"
    ''' <summary>
    ''' These settings are kept as text with a comma as the decimal separator, e.g. "2,5", rather
    ''' than as numbers.
    ''' </summary>
    Public RAZprovod As String = "2,5"
    Public RAZopora As String = "2,5"
    Public KOFzapasa As String = "4,5"


    Dim IMALINII(20000) As String

    Dim rng As New Random
    Public VisotaMenu As Integer = 400


    Public MASHTAB As Double = 1

    Public ProectSH As String = "" 'проектный шрифт
    Public MASOBORUD As String = ""
    Dim OLDNameLin As String = ""

    Public PAMOPORA As Integer = 0

    Public OSVESHNastr As String = ""

    Public VIDPROVO As String = "По умолчанию"


    Public MashtabUO As Double = 1


    Public kolBLOK As Integer = 1


    Dim SPECIF1 As String = ""
    Dim SPECIF2 As String = ""
    Dim SPECIF3 As String = ""
    Dim SPECIF4 As String = ""

    Public PEREKL As Integer = 0
    Public VINOSKAPROVOD As String = ""
    Public VINOSKAPROVODполная As String = ""

    Public RAZM As Double = 1

    Public MASSIVOSV(3000, 5)

    Public MassivPAM99(200, 1)
    Public opora99 As String = ""

    Public NomAb As String = "1"



    Public ColorCAD(255, 2) As Integer

    Public masBLOCK2023(501, 100) As String
    Public nastrBLOCK2023 As String = ""
    Dim Razmer As Integer = 0
    Dim Razmer1 As Integer = 1


    Public DLINAPROLET(13) As Double
    Public oporaPROECT As String = ""
    Public NOVIYBlock As Integer = 0
    Public BLOCK2023 As Integer = 0
    Public imaLINIA As String = ""

    Public Nomabonent As String = ""
    Public abonOPORA As Integer = 0

    Public LAnker1 As String = ""
    Public marcaOPOR As String = ""
    Public zavodOPOR As String = ""

    Dim Tt As New ToolTip
    Dim KOR100 As Integer = 0
    Public LiniaPr As Integer = 0
    Public Linia As String = "1"
    Public Marca As String = ""
    Public Magis As String = ""
    Public SpecDopol As String = ""
    Public SpecDopolVIB As String = ""
    Public Dopnom As String = ""
    Public P1 As String = "5"
    Public P3 As String = "15"
    Public Cos1 As String = "0,9"
    Public Cos3 As String = "0,9"
    Public Faza As Integer = 0
    Public Vopr1 As String = "0"
    Public Vopr2 As String = "0"
    Public Vopr3 As String = ""
    Public Vopr4 As String = ""
    Public NomOtvel As String = ""
    Public pommag As String = ""
    Public pamA As String = "№"
    Public pamB As String = "1"
    Public pamC As String = ""
    Public OKOF As Integer = 0
    Public PICKET As String = "1"
    Public PICKETL As String = "100"
    Public PICKETAZH As String = "1"
    Public TEKST As String = "ПК"
    Public NACH As String = "0"
    Public Vedom As String = ""
    Public ТNomerTabl As Integer = 0
    Public VEDOBORUD(9, 3) As String
    Public OSVFUN As Integer = 0
    Public linii As Integer = 0
    Public Namelinii As String = ""
    Public ObhandlePRI As String = ""
    Public TN1(2) As Double
    Public TN2(2) As Double
    Public ОТVOD1 As String = "Полоса отвода"
    Public ОТVOD2 As String = "1,1"
    Public nompol As Integer = 1
    Public MASHMOZHNO As Integer = 0
    Public MAScolor(3, 1)
    Dim mozhno87 As Integer = 0
    Public VIDpostr As Integer = 0
    Public ViborSh As String = ""

    ''' <summary>
    ''' The proposed position is read past the two handle-sized fields at the start of the message's
    ''' WINDOWPOS structure, so x, y, width and height line up with a Rectangle. Each edge closer
    ''' than DISTANCE to the working area's edge is written back flush with it. If DISTANCE were 20
    ''' and the area started at 0, a proposed X of 15 would become 0. The right and bottom checks
    ''' run after left and top and write to the same fields, so a window wider than the area ends up
    ''' aligned to the right edge.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)

        ' Если было событие "WM_WINDOWPOSCHANGING"
        If m.Msg = ALink_INTEGER And Первоначальная.OKNO = 1 Then

            ' Get current moving rectangle of form
            Dim wndpos = DirectCast(Marshal.PtrToStructure(m.LParam + IntPtr.Size * 2, GetType(System.Drawing.Rectangle)), System.Drawing.Rectangle)
            ' Получите область экрана в которой можно переместить окно 
            Dim screen = Windows.Forms.Screen.FromRectangle(wndpos).WorkingArea
            ' A position on no screen at all, such as the one proposed on minimize, is left as is.
            If Windows.Forms.Screen.FromRectangle(wndpos).Bounds.IntersectsWith(wndpos) Then
            ' Set the left coord
            If Not (wndpos.X > screen.Left + DISTANCE) Then Marshal.WriteInt32(m.LParam, IntPtr.Size * 2, screen.Left)
            ' Set the right coord
            If Not (wndpos.X + wndpos.Width < screen.Right - DISTANCE) Then Marshal.WriteInt32(m.LParam, IntPtr.Size * 2, screen.Right - wndpos.Width)
            ' Set the top coord
            If Not (wndpos.Y > screen.Top + DISTANCE) Then Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4, screen.Top)
            ' Set the bottom coord
            If Not (wndpos.Y + wndpos.Height < screen.Bottom - DISTANCE) Then Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4, screen.Bottom - wndpos.Height)
            End If
        End If
        ' The base handler runs for every message, after any edit, so Windows receives the
        ' adjusted position.
        MyBase.WndProc(m)
    End Sub


    ''' <summary>
    ''' An exception in InitializeComponent is passed on to the caller, so the form never opens
    ''' with only the controls created before the failure.
    ''' </summary>
    Sub New()

        ' Этот вызов является обязательным для конструктора.
        Try
            InitializeComponent()
            ' Добавьте все инициализирующие действия после вызова метода InitializeComponent().

            Dim mf As IMessageFilter = Nothing
        Catch ex As Exception
            Throw

        End Try

    End Sub


    ''' <summary>
    ''' Blocks the calling thread, polling every 100 ms, until the drawing application reports
    ''' itself quiescent; any exception from the state query ends the wait without notice.
    ''' </summary>
    Private Sub WaitIdle()

        Try
            While (AcadApp.GetAcadState.IsQuiescent <> True)

                Thread.Sleep(100)

            End While

        Catch ex As Exception

        End Try


    End Sub

    Public Sub InsertBlock2()
        Try

            ' The Нанокад template is always taken from the program folder, and any failure is
            ' ignored.
            InsertBlock(Application.StartupPath & "\Файлы\Шаблон_Нанокад.dwg", 0)


        Catch ex As Exception

        End Try

    End Sub

    Public Sub InsertBlock1()
        Try
            ' put is public and can be reassigned; with its initial value, both branches name the
            ' same file in the program folder.
            If File.Exists((put) & "Шаблон файла ВЛ.dwg") Then

                InsertBlock((put) & "Шаблон файла ВЛ.dwg", 0)


            Else


                InsertBlock(Application.StartupPath & "\Файлы\Шаблон файла ВЛ.dwg", 0)


            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Any failure, such as a missing file, is swallowed, so callers get no sign that nothing was
    ''' loaded.
    ''' </summary>
    Public Sub InsertBlock(ByVal blockpath As String, ByVal rotation As Double)
        Try


            Dim insertPoint(2) As Double
            Dim bbo


            insertPoint(0) = 0
            insertPoint(1) = 0
            insertPoint(2) = 0

            ' The block is inserted at the origin at scale 1 and rotation 0; the returned
            ' reference is kept only so it can be deleted.
            bbo = Activdoc.ModelSpace.InsertBlock(insertPoint, blockpath, 1.0, 1.0, 1.0, 0.0)

            ' Deleting the reference removes it from model space, while the block definition
            ' loaded from the file stays in the drawing.
            bbo.delete()


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Resets the entry panel: texts are emptied, labels get their default captions in black, combo
    ''' boxes are cleared and enabled, and the grid is emptied. Everything runs inside one Try, so
    ''' an exception part-way through leaves the later controls and svoistva entries unchanged.
    ''' </summary>
    Private Sub CHISTKA()
        Try
            ToolStripButton270.Visible = False
            ToolStripButton280.Visible = False
            DataGridView1.Enabled = True
            Label7.Text = "Номер опоры:"
            ToolStripButton23.Visible = True
            ComboBox3.Text = ("")
            ComboBox3.Items.Clear()
            ComboBox3.Enabled = True
            Label5.Text = "Типовой проект:"
            Label5.ForeColor = Color.Black
            Label11.Text = "Траверса, мм"
            Label11.ForeColor = Color.Black
            PictureBox4.Visible = 0
            TabControl2.Enabled = 1

            ' With DropDownList, these four combo boxes only accept items from their lists and no
            ' typed text.
            ComboBox12.DropDownStyle = ComboBoxStyle.DropDownList
            ComboBox15.DropDownStyle = ComboBoxStyle.DropDownList
            ComboBox18.DropDownStyle = ComboBoxStyle.DropDownList
            ComboBox5.DropDownStyle = ComboBoxStyle.DropDownList

            Label32.Text = "Вид опоры:"
            Label32.ForeColor = Color.Black
            Label33.Text = "Размер опоры"
            Label33.ForeColor = Color.Black
            ComboBox12.Text = (Nothing)
            TextBox15.Text = ("")
            ComboBox4.Text = ("")
            ComboBox4.Items.Clear()
            ComboBox4.Enabled = True
            Label6.Text = "Марка опоры:"
            Label6.ForeColor = Color.Black
            TextBox2.ForeColor = Color.Black
            TextBox3.ForeColor = Color.Black
            TextBox4.ForeColor = Color.Black
            TextBox5.ForeColor = Color.Black
            TextBox6.ForeColor = Color.Black

            TextBox13.ForeColor = Color.Black
            TextBox14.ForeColor = Color.Black

            TextBox15.ForeColor = Color.Black
            ComboBox3.ForeColor = Color.Black
            ComboBox4.ForeColor = Color.Black
            DataGridView1.Columns(0).HeaderCell.Style.ForeColor = Color.White
            ComboBox5.ForeColor = Color.Black
            ComboBox9.ForeColor = Color.Black
            ' STILLEPRPO picks the colour theme for the two buttons: 0 gives dark green, 1 dark
            ' grey and 2 maroon. Any other value leaves their colour as it was.
            If Первоначальная.STILLEPRPO = 0 Then
                ToolStripButton24.BackColor = Color.FromArgb(0, 64, 0)
                ToolStripButton25.BackColor = Color.FromArgb(0, 64, 0)

            End If
            If Первоначальная.STILLEPRPO = 1 Then
                ToolStripButton24.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripButton25.BackColor = Color.FromArgb(64, 64, 64)

            End If
            If Первоначальная.STILLEPRPO = 2 Then

                ToolStripButton24.BackColor = Color.Maroon
                ToolStripButton25.BackColor = Color.Maroon

            End If
            ComboBox12.ForeColor = Color.Black
            Label9.Text = ("Подкос №1, мм")
            Label9.ForeColor = (Color.Black)
            Label10.Text = ("Подкос №2, мм")
            Label10.ForeColor = (Color.Black)
            TextBox2.Text = ("")
            TextBox2.Enabled = 1
            TextBox3.Text = ("")
            TextBox3.Enabled = 1
            TextBox4.Text = ("")
            TextBox5.Text = ("")
            TextBox6.Text = ("")
            ComboBox5.Text = Nothing
            ComboBox5.Enabled = 1
            DataGridView1.Columns.Item(0).HeaderText =
                ("Провод/Кабель")

            ' Clearing the rows and setting RowCount to 0 leaves the grid with no rows, header
            ' included.
            DataGridView1.Rows.Clear()

            DataGridView1.RowCount = 0

            DataGridView1.Refresh()
            DataGridView1.Columns(1).Visible = False
            ComboBox9.Text = ("")

            DataGridView1.Columns(0).HeaderCell.Style.ForeColor = Color.White
            ToolStrip4.ForeColor = Color.Black
            ' All 42 entries, 0 through 41, are emptied here, with 37 handled out of order.
            svoistva(0) = ""
            svoistva(1) = ""
            svoistva(2) = ""
            svoistva(3) = ""
            svoistva(4) = ""
            svoistva(5) = ""
            svoistva(6) = ""
            svoistva(7) = ""
            svoistva(8) = ""
            svoistva(9) = ""
            svoistva(10) = ""
            svoistva(11) = ""
            svoistva(12) = ""
            svoistva(13) = ""
            svoistva(14) = ""
            svoistva(15) = ""
            svoistva(16) = ""
            svoistva(17) = ""
            svoistva(18) = ""
            svoistva(37) = ""
            svoistva(19) = ""
            svoistva(20) = ""
            svoistva(21) = ""
            svoistva(22) = ""
            svoistva(23) = ""
            svoistva(24) = ""
            svoistva(25) = ""
            svoistva(26) = ""
            svoistva(27) = ""
            svoistva(28) = ""
            svoistva(29) = ""
            svoistva(30) = ""
            svoistva(31) = ""
            svoistva(32) = ""
            svoistva(33) = ""
            svoistva(34) = ""
            svoistva(35) = ""
            svoistva(36) = ""
            svoistva(38) = ""
            svoistva(39) = ""
            svoistva(40) = ""
            svoistva(41) = ""
            ' The count returns to 0 together with the cleared properties.
            KOLObhandle = 0


            ' The three buttons get their default captions back, enabled and in black.
            Button7.Text = "Опора"
            Button8.Text = "Провод"
            Button9.Text = "L"
            Button7.Enabled = True
            Button8.Enabled = True
            Button9.Enabled = True
            Button7.ForeColor = Color.Black
            Button8.ForeColor = Color.Black
            Button9.ForeColor = Color.Black


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The handles of the pickfirst selection joined with "^", which tell apart two selections of
    ''' the same size.
    ''' </summary>
    Public Function PickfirstHandles() As String
        ' Each handle gets a "^" prefix, so handles 2A and 3F give "^2A^3F". Order follows the
        ' selection set's index, so the same objects picked in another order give a different
        ' string.
        Dim s As String = ""
        ' For an empty selection the upper bound is -1, the loop body never runs, and the result
        ' is "".
        For i As Integer = 0 To Activdoc.PickfirstSelectionSet.Count - 1
            s = s + "^" + Activdoc.PickfirstSelectionSet.Item(i).Handle
        Next
        Return s
    End Function

End Class
