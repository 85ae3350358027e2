' Initializes the form when it loads: it hides one tab strip, applies an optional dark palette,
' fills lookup tables and lists, picks the template folder, connects to the running CAD
' application, starts background processing of its drawing, sets default inputs, arranges tab
' pages, and docks the window along the bottom of the screen. The handler is a chain of
' independent Try blocks with empty Catch clauses, so a failure in one section skips only the rest
' of that section and loading continues. Several sections depend on earlier ones: the background
' worker starts only if the CAD connection step left a title that is not one of its three failure
' messages. koff is 1 while all of this runs and returns to 0 only at the end.
Imports System.IO
Imports System.Runtime.InteropServices
Imports Newtonsoft.Json


Partial Public Class Form2
    Inherits Form

    ''' <summary>
    ''' Runs on the form's Load event. Statements that set SelectedIndex or call PerformClick below
    ''' run their own handlers during this method, while koff is still 1. Because every step between
    ''' setting koff to 1 and back to 0 is wrapped in Try, the reset at the end is always reached.
    ''' </summary>
    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Raised for the whole load and lowered on the last line, so koff is 1 exactly while this
        ' handler is initializing controls.
        koff = 1
        Try

            ' Flat buttons with a fixed item size of 0 by 1 pixel collapse the tab headers of
            ' TabControl9, so its pages can be changed only from code, not by clicking tabs.
            TabControl9.Appearance = Windows.Forms.TabAppearance.FlatButtons
            TabControl9.ItemSize = New Size(0, 1)
            TabControl9.SizeMode = Windows.Forms.TabSizeMode.Fixed

        Catch ex As Exception

        End Try
        Try
            ' A value of 1 applies a dark palette: containers, grids' header styles, text boxes
            ' and some menu items get RGB 64,64,64, while toolbar buttons, context menus and
            ' several menu items get the light RGB 224,224,224 so they stay readable against the
            ' dark strips.
            If Первоначальная.STILLEPRPO = 1 Then

                Me.BackColor = Color.FromArgb(64, 64, 64)
                TabPage2.BackColor = Color.FromArgb(64, 64, 64)
                TabPage7.BackColor = Color.FromArgb(64, 64, 64)
                TabPage31.BackColor = Color.FromArgb(64, 64, 64)
                TabPage5.BackColor = Color.FromArgb(64, 64, 64)
                TabPage6.BackColor = Color.FromArgb(64, 64, 64)
                TabPage33.BackColor = Color.FromArgb(64, 64, 64)
                TabPage3.BackColor = Color.FromArgb(64, 64, 64)
                TabPage29.BackColor = Color.FromArgb(64, 64, 64)
                TabPage30.BackColor = Color.FromArgb(64, 64, 64)
                ToolStrip1.BackColor = Color.FromArgb(64, 64, 64)
                ToolStrip14.BackColor = Color.FromArgb(64, 64, 64)
                ToolStrip3.BackColor = Color.FromArgb(64, 64, 64)

                ' Sends message &H410 with wParam 3 and lParam 0 to the native handle of the
                ' progress bar hosted in ToolStripProgressBar1, using the SendMessage declared on
                ' Form1.
                Form1.SendMessage(ToolStripProgressBar1.ProgressBar.Handle, &H410, 3, 0)

                GroupBox7.BackColor = Color.FromArgb(64, 64, 64)
                GroupBox10.BackColor = Color.FromArgb(64, 64, 64)

                DataGridView2.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView10.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView3.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView4.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView40.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView60.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView400.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)

                TextBox14.BackColor = Color.FromArgb(64, 64, 64)
                TextBox22.BackColor = Color.FromArgb(64, 64, 64)
                TextBox220.BackColor = Color.FromArgb(64, 64, 64)
                TextBox7.BackColor = Color.FromArgb(64, 64, 64)

                ToolStripButton17.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton10.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton11.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton31.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton44.BackColor = Color.FromArgb(224, 224, 224)

                Button25.BackColor = Color.FromArgb(64, 64, 64)
                Button26.BackColor = Color.FromArgb(64, 64, 64)
                Button27.BackColor = Color.FromArgb(64, 64, 64)
                Button28.BackColor = Color.FromArgb(64, 64, 64)
                Button29.BackColor = Color.FromArgb(64, 64, 64)

                ToolStrip14.BackColor = Color.FromArgb(64, 64, 64)
                SplitContainer5.Panel1.BackColor = Color.FromArgb(64, 64, 64)
                SplitContainer5.Panel2.BackColor = Color.FromArgb(64, 64, 64)

                ToolStripTextBox4.BackColor = Color.FromArgb(64, 64, 64)

                SplitContainer1.Panel1.BackColor = Color.FromArgb(64, 64, 64)
                SplitContainer1.Panel2.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView5.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)


                ' For DataGridView500 the row headers are darkened too, including their selected
                ' state, so a selected row header keeps the dark background instead of the system
                ' highlight.
                DataGridView500.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView500.RowHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView500.RowHeadersDefaultCellStyle.SelectionBackColor = Color.FromArgb(64, 64, 64)

                GroupBox8.BackColor = Color.FromArgb(64, 64, 64)

                ToolStripButton13.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton72.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton12.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton14.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton15.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton16.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton64.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton40.BackColor = Color.FromArgb(224, 224, 224)

                ToolStrip4.BackColor = Color.FromArgb(64, 64, 64)
                ToolStrip16.BackColor = Color.FromArgb(64, 64, 64)

                ToolStripMenuItem51.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripMenuItem52.BackColor = Color.FromArgb(224, 224, 224)
                ContextMenuStrip100.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem17.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripMenuItem21.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripMenuItem44.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem45.BackColor = Color.FromArgb(64, 64, 64)
                ContextMenuStrip10.BackColor = Color.FromArgb(224, 224, 224)
                ContextMenuStrip11.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem29.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripMenuItem46.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripMenuItem47.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem48.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripMenuItem49.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem50.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripMenuItem53.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripMenuItem54.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem55.BackColor = Color.FromArgb(64, 64, 64)
                ContextMenuStrip18.BackColor = Color.FromArgb(224, 224, 224)
                ContextMenuStrip19.BackColor = Color.FromArgb(224, 224, 224)
                ContextMenuStrip90.BackColor = Color.FromArgb(224, 224, 224)
                ContextMenuStrip9.BackColor = Color.FromArgb(224, 224, 224)
                ContextMenuStrip180.BackColor = Color.FromArgb(224, 224, 224)

                ToolStrip16.BackColor = Color.FromArgb(64, 64, 64)

                DataGridView330.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)

                ToolStripButton66.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton67.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton68.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton69.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton70.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton71.BackColor = Color.FromArgb(224, 224, 224)
                GroupBox12.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripButton73.BackColor = Color.FromArgb(224, 224, 224)
                GroupBox9.BackColor = Color.FromArgb(64, 64, 64)
                GroupBox13.BackColor = Color.FromArgb(64, 64, 64)
                GroupBox11.BackColor = Color.FromArgb(64, 64, 64)

                TabPage8.BackColor = Color.FromArgb(64, 64, 64)
                TabPage9.BackColor = Color.FromArgb(64, 64, 64)
                TabPage24.BackColor = Color.FromArgb(64, 64, 64)
                SplitContainer8.Panel1.BackColor = Color.FromArgb(64, 64, 64)
                SplitContainer8.Panel2.BackColor = Color.FromArgb(64, 64, 64)

                SplitContainer6.Panel1.BackColor = Color.FromArgb(64, 64, 64)
                SplitContainer6.Panel2.BackColor = Color.FromArgb(64, 64, 64)

                ToolStrip9.BackColor = Color.FromArgb(64, 64, 64)

                TextBox17.BackColor = Color.FromArgb(64, 64, 64)
                TextBox23.BackColor = Color.FromArgb(64, 64, 64)
                TextBox25.BackColor = Color.FromArgb(64, 64, 64)

                DataGridView100.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView101.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView103.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView104.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView1003.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)

                ToolStripTextBox2.BackColor = Color.FromArgb(64, 64, 64)

                TabPage26.BackColor = Color.FromArgb(64, 64, 64)
                TabPage27.BackColor = Color.FromArgb(64, 64, 64)

                TextBox100.BackColor = Color.FromArgb(64, 64, 64)
                TextBox200.BackColor = Color.FromArgb(64, 64, 64)

                SplitContainer9.Panel1.BackColor = Color.FromArgb(64, 64, 64)
                SplitContainer9.Panel2.BackColor = Color.FromArgb(64, 64, 64)

                TextBox72.BackColor = Color.FromArgb(64, 64, 64)

                ToolStrip5.BackColor = Color.FromArgb(64, 64, 64)
                ToolStrip6.BackColor = Color.FromArgb(64, 64, 64)

                ToolStripButton21.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton33.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton38.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton22.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton23.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton25.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton24.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton47.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton39.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton20.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton26.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton19.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton18.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton45.BackColor = Color.FromArgb(224, 224, 224)

                DataGridView13.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)

                ' DataGridView130 gets the same row header treatment as DataGridView500: normal
                ' and selected row header backgrounds are both dark.
                DataGridView130.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView130.RowHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView130.RowHeadersDefaultCellStyle.SelectionBackColor = Color.FromArgb(64, 64, 64)

                ToolStrip12.BackColor = Color.FromArgb(64, 64, 64)
                ToolStrip13.BackColor = Color.FromArgb(64, 64, 64)

                ToolStripButton51.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton54.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton55.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton56.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton57.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton58.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton49.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton50.BackColor = Color.FromArgb(224, 224, 224)

                DataGridView33.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)

                TabPage23.BackColor = Color.FromArgb(64, 64, 64)

                ToolStrip11.BackColor = Color.FromArgb(64, 64, 64)

                GroupBox21.BackColor = Color.FromArgb(64, 64, 64)
                GroupBox22.BackColor = Color.FromArgb(64, 64, 64)
                GroupBox23.BackColor = Color.FromArgb(64, 64, 64)
                GroupBox24.BackColor = Color.FromArgb(64, 64, 64)
                GroupBox25.BackColor = Color.FromArgb(64, 64, 64)

                ToolStripButton43.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripButton75.BackColor = Color.FromArgb(224, 224, 224)

            End If

            If Первоначальная.STILLEPRPO = 2 Then
            End If


        Catch ex As Exception
        End Try

        Try

            ' First blanks rows 0 through 100 of both columns of MASKO; Loop Until i > 100 runs
            ' the body 101 times, so MASKO needs at least 101 rows or the out-of-range exception
            ' ends this block before the table is filled.
            Dim i As Integer = 0
            Do
                MASKO(i, 0) = ""
                MASKO(i, 1) = ""
                i = i + 1
            Loop Until i > 100
            ' Fills rows 0 to 13 as string pairs, the first column rising from 1 to 600 and the
            ' second falling from 1 to 0,11. Rows 14 to 100 stay empty strings. The second column
            ' is written with a comma as the decimal separator.
            MASKO(0, 0) = "1" : MASKO(0, 1) = "1"
            MASKO(1, 0) = "5" : MASKO(1, 1) = "1"
            MASKO(2, 0) = "6" : MASKO(2, 1) = "0,51"
            MASKO(3, 0) = "9" : MASKO(3, 1) = "0,38"
            MASKO(4, 0) = "12" : MASKO(4, 1) = "0,32"
            MASKO(5, 0) = "15" : MASKO(5, 1) = "0,29"
            MASKO(6, 0) = "18" : MASKO(6, 1) = "0,26"
            MASKO(7, 0) = "24" : MASKO(7, 1) = "0,24"
            MASKO(8, 0) = "40" : MASKO(8, 1) = "0,2"
            MASKO(9, 0) = "60" : MASKO(9, 1) = "0,18"
            MASKO(10, 0) = "100" : MASKO(10, 1) = "0,16"
            MASKO(11, 0) = "200" : MASKO(11, 1) = "0,14"
            MASKO(12, 0) = "400" : MASKO(12, 1) = "0,13"
            MASKO(13, 0) = "600" : MASKO(13, 1) = "0,11"


        Catch ex As Exception

        End Try

        Try
            ' SHABLON equal to "0" selects the default folder "Файлы" under the application's
            ' startup path. Any other value is used only if that directory exists, and otherwise
            ' the default is taken again. Every branch ends put with a backslash, so a SHABLON of
            ' C:\T yields C:\T\ and file names can be appended directly.
            If Первоначальная.SHABLON = "0" Then
                put = Application.StartupPath + "\Файлы\"
            Else

                If IO.Directory.Exists(Первоначальная.SHABLON) Then
                    put = Первоначальная.SHABLON + "\"
                Else
                    put = Application.StartupPath + "\Файлы\"
                End If


            End If

        Catch ex As Exception
        End Try

        Try

            ' Each grid is passed to SetDoubleBuffered in turn. They share one Try, so an
            ' exception for one grid leaves the grids after it unprocessed.
            SetDoubleBuffered(DataGridView1)
            SetDoubleBuffered(DataGridView2)
            SetDoubleBuffered(DataGridView3)
            SetDoubleBuffered(DataGridView4)
            SetDoubleBuffered(DataGridView5)
            SetDoubleBuffered(DataGridView500)
            SetDoubleBuffered(DataGridView13)
            SetDoubleBuffered(DataGridView100)
            SetDoubleBuffered(DataGridView130)
            SetDoubleBuffered(DataGridView33)
            SetDoubleBuffered(DataGridView330)
            SetDoubleBuffered(DataGridView10K)

        Catch ex As Exception

        End Try
        Try

            ' GetActiveObject looks up an already running COM instance registered under the ProgID
            ' held in Form1.progIDstr and throws if none is running. On success the title shows
            ' the name of the active document.
            AcadApp = Marshal.GetActiveObject(Form1.progIDstr)
            Activdoc = AcadApp.ActiveDocument
            Me.Text = "Расчеты для файла: " + Activdoc.Name
        Catch ex As Exception
            ' The failure title depends on which of the three ProgIDs is configured. For any other
            ' ProgID, or when the instance is found but reading ActiveDocument throws, the title
            ' keeps its previous text. These three exact strings are compared again where the
            ' background worker is started, so their wording must stay identical in both places.
            If Form1.progIDstr = "AutoCAD.Application" Then
                Me.Text = "Не запущен AutoCAD!!!"
            End If
            If Form1.progIDstr = "NanoCAD.Application" Then
                Me.Text = "Не запущен NanoCAD!!!"
            End If
            If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                Me.Text = "Не запущен BricsCAD!!!"
            End If
        End Try

        Try

            ' GetUpperBound(0) is the last row index of the two-dimensional gorod array. Column 0
            ' of each row goes both into the drop-down list and into its autocomplete source, so
            ' typed text completes only to the same names the list offers.
            For i = 0 To gorod.GetUpperBound(0) Step +1
                ComboBox2.Items.Add(gorod(i, 0))
                ComboBox2.AutoCompleteCustomSource.Add(gorod(i, 0))
            Next

            SplitContainer14.Panel2Collapsed = True

            DataGridView30.Columns(3).HeaderText = "Sрасч, м²"

        Catch ex As Exception

        End Try
        Try
            ' With NullValue set to Nothing, cells in these columns whose value is null show
            ' nothing instead of the column type's default placeholder.
            DataGridView5.Columns(8).DefaultCellStyle.NullValue = Nothing
            DataGridView5.Columns(11).DefaultCellStyle.NullValue = Nothing
            DataGridView13.Columns(8).DefaultCellStyle.NullValue = Nothing
            DataGridView13.Columns(11).DefaultCellStyle.NullValue = Nothing
            DataGridView130.Columns(8).DefaultCellStyle.NullValue = Nothing
            DataGridView130.Columns(11).DefaultCellStyle.NullValue = Nothing
            DataGridView130.Columns(12).DefaultCellStyle.NullValue = Nothing
            DataGridView500.Columns(8).DefaultCellStyle.NullValue = Nothing
            DataGridView500.Columns(11).DefaultCellStyle.NullValue = Nothing
            DataGridView500.Columns(12).DefaultCellStyle.NullValue = Nothing
            DataGridView2.Columns(3).DefaultCellStyle.NullValue = Nothing
            DataGridView2.Columns(4).DefaultCellStyle.NullValue = Nothing
            DataGridView4.Columns(5).DefaultCellStyle.NullValue = Nothing
            DataGridView10K.Columns(3).DefaultCellStyle.NullValue = Nothing
            DataGridView100.Columns(3).DefaultCellStyle.NullValue = Nothing
            DataGridView100.Columns(11).DefaultCellStyle.NullValue = Nothing
            DataGridView101.Columns(3).DefaultCellStyle.NullValue = Nothing

            DataGridView1.Columns(2).HeaderText = "Cos φ"
            CheckBox1.Text = "Установить Cos φ"
            DataGridView1.Columns(14).HeaderText = "ΔU, %"
            ' The ToolTipText embeds the value of TextBox57 as it is at load time. Because it is
            ' set on the CellTemplate, it reaches cells created afterwards, and a later change of
            ' TextBox57 is not reflected unless this text is set again.
            DataGridView1.Columns(14).CellTemplate.ToolTipText = "ΔU должно быть < " & TextBox57.Text & " %"
            DataGridView1.Columns(13).HeaderText = "Sэк.пл., мм²"
            ' Columns 7 and 11 share the same tooltip rule, and column 13 gets its own. All are
            ' set on the cell templates, so they apply to rows added after this point.
            DataGridView1.Columns(11).CellTemplate.ToolTipText = "Iдоп должно быть > Iрасч"
            DataGridView1.Columns(7).CellTemplate.ToolTipText = "Iдоп должно быть > Iрасч"
            DataGridView1.Columns(13).CellTemplate.ToolTipText = "Sэк.пл. должно быть < Sпровода"

            ' Fixed explanatory text about the three terrain types for wind loading, joined with
            ' CR-LF so each type appears on its own line in the rich text box.
            RichTextBox1.Text = "По условиям воздействия ветра на ВЛ различают три типа местности:" & vbCrLf &
                "А - открытые побережья морей, озер, водохранилищ, пустыни, степи, лесостепи, тундра;" & vbCrLf &
                "В - городские территории, лесные массивы и другие местности, равномерно покрытые препятствиями высотой не менее 2/3 высоты опор;" & vbCrLf &
                "С - городские районы с застройкой зданиями высотой более 25 м, просеки в лесных массивах с высотой деревьев более высоты опор, орографически защищенные извилистые и узкие склоновые долины и ущелья." & vbCrLf &
                "Воздушная линия считается расположенной в местности данного типа, если эта местность сохраняется с наветренной стороны ВЛ на расстоянии, равном тридцатикратной высоте опоры при высоте опор до 60 м и 2 км при большей высоте. (см. ПУЭ п.2.5.6)"
        Catch ex As Exception

        End Try


        Try
            ' The three combo boxes and the checked list are emptied and, while a drawing is
            ' available, given a single placeholder item. The title is replaced by the same
            ' placeholder, so the file name shown earlier disappears until other code sets the
            ' title again.
            ComboBox6.Items.Clear()
            ComboBox10.Items.Clear()
            ComboBox9.Items.Clear()
            CheckedListBox1.Items.Clear()
            ' The title written by the CAD connection step decides whether processing starts: any
            ' text other than the three failure messages counts as connected. IsBusy prevents a
            ' second RunWorkerAsync call, which would throw while the worker is still running.
            If Me.Text <> "Не запущен AutoCAD!!!" And Me.Text <> "Не запущен NanoCAD!!!" And Me.Text <> "Не запущен BricsCAD!!!" Then
                ComboBox6.Items.Add("Идет обработка файла...!")
                ComboBox9.Items.Add("Идет обработка файла...!")
                ComboBox10.Items.Add("Идет обработка файла...!")
                CheckedListBox1.Items.Add("Идет обработка файла...!")
                Me.Text = "Идет обработка файла...!"
                If BackgroundWorker1.IsBusy <> True Then
                    BackgroundWorker1.RunWorkerAsync()
                End If
            End If
        Catch ex As Exception

        End Try
        Try
            ' Первоначальные настройки
            ComboBox7.Text = "1000-3000"
        Catch ex As Exception

        End Try
        Try
            ' Default selections are set through Text, so they appear even if the value is not an
            ' item of the list.
            ComboBox5.Text = "25"
        Catch ex As Exception

        End Try

        Try
            ' ComboBox100 mirrors Form1.ComboBox1 index for index. ComboBox11 has the extra first
            ' entry, so its indices are one higher: the item at index 2 in Form1.ComboBox1 is at
            ' index 2 in ComboBox100 and at index 3 in ComboBox11.
            ComboBox100.Items.Clear()

            ComboBox103.Text = "Средняя"

            TextBox104.Text = "3"
            TextBox105.Text = "1"

            Dim KOL As Integer
            ComboBox11.Items.Clear()
            ComboBox11.Items.Add("НЕ ТИПОВОЙ ПРОЕКТ!")

            For KOL = 0 To Form1.ComboBox1.Items.Count - 1 Step +1
                ComboBox100.Items.Add(Form1.ComboBox1.Items.Item(KOL))
                ComboBox11.Items.Add(Form1.ComboBox1.Items.Item(KOL))
            Next

        Catch ex As Exception

        End Try
        Try
            DataGridView2.Rows.Clear()
            DataGridView6.Rows.Clear()
        Catch ex As Exception

        End Try

        Try

            ' These toolbar buttons and separators start hidden; the same buttons were recolored
            ' in the dark palette above, so their colors are already set when other code shows
            ' them.
            ToolStripButton31.Visible = False
            ToolStripButton17.Visible = False
            ToolStripButton10.Visible = False
            ToolStripButton11.Visible = False
            ToolStripSeparator7.Visible = False
            ToolStripSeparator4.Visible = False
            ToolStripSeparator13.Visible = False
            ToolStripSeparator26.Visible = False
            ToolStripButton44.Visible = False
        Catch ex As Exception

        End Try
        Try
            ' Both text boxes receive the same Form1.KOFzapasa value, so they start equal and
            ' diverge only if edited separately.
            TextBox106.Text = Form1.KOFzapasa
            TextBox19.Text = Form1.KOFzapasa
        Catch ex As Exception

        End Try

        Try
            ' Collects the distinct values of column 6 from Первоначальная_База.DataGridView2 into
            ' KATEGORIA, separated by carets. Wrapping both the list and the candidate in carets
            ' forces whole-token matches. Starting from an empty list, values A, B, A give "^A",
            ' then "^A^B", and the second A is skipped because "^^A^B^" contains "^A^". Without
            ' the wrapping, a value B would be wrongly found inside an existing AB.
            For i As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1 Step +1
                If ("^" + KATEGORIA + "^").Contains("^" + Первоначальная_База.DataGridView2.Item(6, i).Value + "^") = True Then Continue For
                KATEGORIA = KATEGORIA + "^" + Первоначальная_База.DataGridView2.Item(6, i).Value
            Next
            ' PKATEGORIA receives the collected list as it stands after the loop.
            PKATEGORIA = KATEGORIA
        Catch ex As Exception

        End Try

        Try
            ' Sets the grid to exactly one row with all three values "0". The first header embeds
            ' the value of TextBox30 as read now.
            DataGridView16.RowCount = 1
            DataGridView16.Columns(0).HeaderText = "Расстояние от опоры №" & TextBox30.Text & " до пересечения, м"
            DataGridView16.Item(0, 0).Value = "0"
            DataGridView16.Columns(1).HeaderText = "Отметка пересечения, м"
            DataGridView16.Item(1, 0).Value = "0"
            DataGridView16.Columns(2).HeaderText = "Габарит, м"
            DataGridView16.Item(2, 0).Value = "0"

            ' Clearing both the selection and CurrentCell leaves no highlighted cell in the new
            ' row after load.
            DataGridView16.ClearSelection()
            DataGridView16.CurrentCell = Nothing
        Catch ex As Exception

        End Try

        Try
            ' Each page of TabControl4 is first passed with True and its position 0 to 8. Only
            ' after that are TabPage17 to TabPage21 passed with False, always with index 0. The
            ' order of the True calls fixes the page sequence before any page is hidden.
            ComboBox14.SelectedIndex = 0
            TabShow(TabControl4, TabPage10, True, 0)
            TabShow(TabControl4, TabPage11, True, 1)
            TabShow(TabControl4, TabPage15, True, 2)
            TabShow(TabControl4, TabPage16, True, 3)
            TabShow(TabControl4, TabPage17, True, 4)
            TabShow(TabControl4, TabPage18, True, 5)
            TabShow(TabControl4, TabPage19, True, 6)
            TabShow(TabControl4, TabPage20, True, 7)
            TabShow(TabControl4, TabPage21, True, 8)
            TabShow(TabControl4, TabPage17, False, 0)
            TabShow(TabControl4, TabPage18, False, 0)
            TabShow(TabControl4, TabPage19, False, 0)
            TabShow(TabControl4, TabPage20, False, 0)
            TabShow(TabControl4, TabPage21, False, 0)
        Catch ex As Exception

        End Try
        Try
            ' The same pattern is used for TabControl2: five pages are given positions 0 to 4,
            ' then TabPage4 and TabPage1 are passed with False.
            TabShow(TabControl2, TabPage2, True, 0)
            TabShow(TabControl2, TabPage7, True, 1)
            TabShow(TabControl2, TabPage4, True, 2)
            TabShow(TabControl2, TabPage1, True, 3)
            TabShow(TabControl2, TabPage23, True, 4)
            TabShow(TabControl2, TabPage4, False, 0)
            TabShow(TabControl2, TabPage1, False, 0)
        Catch ex As Exception

        End Try

        Try
            ' The window is made 640 pixels high and as wide as the primary screen's working area,
            ' then aligned to its bottom-right corner. With a working area of 1920 by 1040 at the
            ' origin, Top becomes 1040 - 640 = 400 and Left becomes 1920 - 1920 = 0.
            Try
                Me.WindowState = FormWindowState.Normal
                Me.Height = 640
                Me.Width = Screen.PrimaryScreen.WorkingArea.Width
                Me.Top = Screen.PrimaryScreen.WorkingArea.Bottom - Me.Height
                Me.Left = Screen.PrimaryScreen.WorkingArea.Right - Me.Width
                Me.BringToFront()
                Кабель_редактор.SetWindowPos(Me.Handle, HWND_TOPMOST, 0, 0, 0, 0, SWP_NOMOVE Or SWP_NOSIZE)
                ' SetWindowPos with HWND_TOPMOST keeps the window above non-topmost windows.
                ' SWP_NOMOVE and SWP_NOSIZE make it ignore the zero position and size arguments,
                ' so the placement just computed is kept.
                Me.Update()

            Catch ex As Exception

            End Try
            ' The inner Try above ensures a placement failure does not skip this step. Selecting
            ' index 1 of TabControl2 and clicking Button31 programmatically runs that button's
            ' handler now, during load.
            TabControl2.SelectedIndex = 1
            Button31.PerformClick()
        Catch ex As Exception

        End Try
        Try

            Label214.Text = "Ом·м"
            Label215.Text = "Ом·м"

            ' Setting SelectedIndex raises each combo box's SelectedIndexChanged handler. If a
            ' list has fewer items than the index requires, the exception skips the remaining
            ' settings in the same Try block.
            ComboBox36.SelectedIndex = 0
            ComboBox35.SelectedIndex = 0
            ComboBox350.SelectedIndex = 0

        Catch ex As Exception

        End Try
        Try
            ' Index 1 needs at least two items in ComboBox26. If it fails, ComboBox27 is left
            ' unset because it shares the same Try block.
            ComboBox26.SelectedIndex = 1

            ComboBox27.SelectedIndex = 0
        Catch ex As Exception

        End Try


        ' Lowered only after every initialization block has run, including the programmatic button
        ' click and the index changes above.
        koff = 0
    End Sub


End Class
