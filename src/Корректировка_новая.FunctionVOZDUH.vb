' Loads the attributes, dynamic properties and "KVL_proekt" XData of a drawing block into this
' form's "Воздушная линия" editing controls, and records them in the shared row
' masBLOCK2023(Kolvl, ...). When Form1.kolBLOK is 1, it fills every control from that one block,
' sorts the block into one of the Form1.PEREKL kinds by its label and template, builds the wire
' grid DataGridView1 and the lower grids, and then copies the control values into row 1. Otherwise
' it runs once per selected block: the row is filled straight from the block, the first block
' (Kolvl = 1) sets the controls, and each later block replaces any control value that differs with
' "*РАЗНЫЕ*". Both paths depend on the lookup grids of the Первоначальная_База form and on Form1
' state (varAttributesBlPAM, vardynamicblockpropertiesBlPAM, PEREKL, svoistva), which every call
' overwrites. Almost every step has its own empty Catch, so a step that fails leaves its controls
' as they were and the later steps still run.
Imports System.Text.RegularExpressions
Imports System.ComponentModel
Imports System.Data.SqlServerCe
Imports System.Runtime
Partial Public Class Корректировка_новая
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Block is late bound, so it must offer Handle, Layer, GetAttributes,
    ''' GetDynamicBlockProperties and GetXData. Every attribute and dynamic-property index below,
    ''' such as attribute 6 or property 23, is a fixed position in the arrays those calls return. A
    ''' block definition whose attributes are in a different order would put its values into the
    ''' wrong controls and row slots, with no error raised.
    ''' </summary>
    Private Sub FunctionVOZDUH(ByVal Block As Object)

        ' A kolBLOK of 1 selects the path that fills every control from this one block. Any other
        ' count takes the per-block merge path in the Else part, where the caller supplies Kolvl
        ' and calls this once for each block.
        If My.Forms.Form1.kolBLOK = 1 Then
            Try
                ' The single-block path always writes row 1 of masBLOCK2023, which is why Kolvl is
                ' forced to 1 here.
                Kolvl = 1
                ' The handle is stored twice in Form1, and the flags are set before any control
                ' changes. SvoistvIZM stays 1 for the whole fill and is set back to 0 only at the
                ' end of the outer Try, so an exception that reaches the outer Catch leaves it at
                ' 1.
                My.Forms.Form1.Obhandle = Block.Handle
                My.Forms.Form1.Obhandle100 = My.Forms.Form1.Obhandle
                My.Forms.Form1.koff1 = 1
                My.Forms.Form1.sohr = 0
                My.Forms.Form1.SvoistvIZM = 1
                TabControl1.SelectedIndex = 5
                Try
                    ' Clears the controls that later steps fill only under some conditions, so
                    ' values from the block shown before cannot survive into this one. The inner
                    ' Catch keeps a failure here from stopping the load.
                    TextBox6V.Text = ""
                    TextBox4V.Text = ""
                    ComboBox3V.Text = Nothing
                    ComboBox4V.Text = Nothing
                    ComboBox4V.Enabled = True
                    ComboBox3V.Enabled = True

                    ' ComboBox1, DataGridView4 and the toolbar items start visible on every load.
                    ' Later steps hide ComboBox1 and DataGridView4 for "Кабельное освещение" or
                    ' "Ответвительная линия", and hide the four toolbar items again unless PEREKL
                    ' ends up 2.
                    ComboBox1.Visible = True
                    ToolTip1.SetToolTip(ComboBox10V, "")
                    Label34.ForeColor = Color.Black
                    Label5V.ForeColor = Color.Black
                    DataGridView4.Visible = True
                    ToolStripSeparator2.Visible = True
                    ToolStripButton3.Visible = True
                    ToolStripSeparator3.Visible = True
                    ToolStripButton2.Visible = True
                    ToolStripButton5.Visible = True
                Catch ex As Exception
                End Try


                ' The check box is turned off and disabled on every load, in both paths.
                CheckBox1.Enabled = False
                CheckBox1.Checked = False
                ' Clearing before adding keeps the two template entries from piling up when blocks
                ' are loaded one after another. The button text is then set to the first entry.
                ToolStripDropDownButton1.DropDown.Items.Clear()
                ToolStripDropDownButton1.DropDown.Items.Add("Воздушная линия")
                ToolStripDropDownButton1.DropDown.Items.Add("Воздушная линия 2025")
                ToolStripDropDownButton1.Text = "Воздушная линия"

                '*********************** ПОЛУЧЕНИЕ МАСШТАБА ОБОЗНАЧЕНИЯ БЛОКА *********************
                My.Forms.Form1.FunMASHTAB(My.Forms.Form1.Activdoc)
                '****************************************************************************
                My.Forms.Form1.varAttributesBlPAM = Block.GetAttributes
                ' Both arrays live in Form1 fields rather than locals. FunLvinoska below gets them
                ' passed in, while every later step, and the per-block path, reads them back
                ' through Form1.
                My.Forms.Form1.vardynamicblockpropertiesBlPAM = Block.GetDynamicBlockProperties
                ' The layer is shown as it is. In the multi-block path this same box holds either
                ' the layer all the blocks share or "*РАЗНЫЕ*".
                TextBox6V.Text = Block.Layer
                ' Length is the number of dynamic properties. The later tests against 60 decide
                ' whether property 64 can be read and whether ComboBox10V is enabled.
                Dim Length As Integer = My.Forms.Form1.vardynamicblockpropertiesBlPAM.Length

                ' Shablon, dynamic property 23, is compared further down with exact template names
                ' such as "3. Ответвление". A template name that matches none of them falls
                ' through to PEREKL 2, the "Основная трасса" case.
                Dim Shablon As String = My.Forms.Form1.vardynamicblockpropertiesBlPAM(23).value

                '*************ЗАПОЛНЕНИЕ НИЖНЕГО ДАТАГРИД И МАССИВА ЛИНИЯ/ЛИНИЯ(ЧИСЛО?)*****************
                Try
                    ' Gets the fresh arrays. An exception inside is swallowed so the rest of the
                    ' controls still load.
                    My.Forms.Form1.FunLvinoska(My.Forms.Form1.varAttributesBlPAM, My.Forms.Form1.vardynamicblockpropertiesBlPAM, "", 1, "")
                Catch ex As Exception
                End Try
                '*******************************************************************************


                '*********************ЗАПОЛНЕНИЕ верхних полей табы выбор типового проекта************
                Try

                    ' Both tags are cleared before the XData is read, so a block without usable
                    ' "KVL_proekt" data keeps no handle left over from the block loaded before it.
                    ToolStripButton27.Tag = ""
                    ToolStripButton28.Tag = ""
                    ' GetXData fills the first variable with the type codes and the second with
                    ' the values. Only the value array is read below.
                    Dim Xdataofffff, Xdatapovtorrrr As Object
                    Xdataofffff = Nothing 'имя приложения
                    Xdatapovtorrrr = Nothing
                    ' -------------- массив со значениями
                    '(0) = "#2046(КВЛ)"
                    '(1) = "00000000000C9048"
                    '(2) = "00000000000C9040"
                    '(3) = "Провод X далее" '4 - номер провода
                    '(4) = "-1" '5 - количество линий
                    Block.GetXData("KVL_proekt", Xdataofffff, Xdatapovtorrrr)

                    ' Items 1 and 2 hold block handles, with "0" or "" meaning none. Item 1 is
                    ' later passed to HandleToObject to read a make from that block, so it must be
                    ' a handle in the active document. Item 2 is only stored in slot 22 of the
                    ' row.
                    If Xdatapovtorrrr(1) <> "0" And Xdatapovtorrrr(1) <> "" Then
                        ToolStripButton27.Visible = True
                        ToolStripButton27.Tag = Xdatapovtorrrr(1)
                    End If
                    If Xdatapovtorrrr(2) <> "0" And Xdatapovtorrrr(2) <> "" Then
                        ToolStripButton28.Visible = True
                        ToolStripButton28.Tag = Xdatapovtorrrr(2)
                    End If
                    ' Spisotv gets item 3 unchanged and is copied to slot 23 of the row at the
                    ' end.
                    Spisotv = Xdatapovtorrrr(3)
                    Try
                        ' An item 4 of "-1" or "" means no value and empties the box; any other
                        ' text is shown as it is. A value array shorter than five items throws
                        ' here, and the Catch empties the box.
                        If Xdatapovtorrrr(4) = "-1" Or Xdatapovtorrrr(4) = "" Then
                            TextBox4V.Text = ""
                        Else
                            TextBox4V.Text = Xdatapovtorrrr(4)
                        End If
                    Catch ex As Exception
                        TextBox4V.Text = ""
                    End Try
                Catch ex As Exception
                    ' Reached when reading the XData values fails, for example when the block has
                    ' no "KVL_proekt" data and the value array cannot be indexed. Both handles and
                    ' the box are then cleared together.
                    TextBox4V.Text = ""
                    ToolStripButton27.Tag = ""
                    ToolStripButton28.Tag = ""
                End Try
                '*******************************************************************************
                Dim Posit1 As String = My.Forms.Form1.varAttributesBlPAM(0).TextString '''''''''''''
                ' These attributes, like Posit1 above, are read by fixed index. Posit4, Posit9 and
                ' Posit10 fill the lower grids, Posit8 gives the make, and Posit1 the wire list.
                ' An attribute array with fewer entries throws here, and the outer Catch ends the
                ' whole load.
                Dim Posit4 As String = My.Forms.Form1.varAttributesBlPAM(11).TextString
                Dim Posit8 As String = My.Forms.Form1.varAttributesBlPAM(7).TextString
                ' The same DISTANCE constant also serves as a masBLOCK2023 slot, an svoistva
                ' index, a DataGridView5 column and a PEREKL value further down.
                Dim Posit9 As String = My.Forms.Form1.varAttributesBlPAM(DISTANCE).TextString
                Dim Posit10 As String = My.Forms.Form1.varAttributesBlPAM(12).TextString


                ' Everything from here to the lower grids is inside one Try. Each step has its own
                ' inner Try as well, so one failing step does not skip the ones after it.
                Try  'выбор типового проекта в блоке компонуем АБОНЕНТ УА

                    Dim jjj = 0

                    ' Massajj holds one row per wire entry of Posit1. Column 0 is the wire name, 1
                    ' the count written before "х(", 2 how many grid rows the entry gets, and 3 is
                    ' set to 1 once the name is found in DataGridView5. The bounds allow 101
                    ' entries.
                    Dim Massajj(100, 3) ', Massaj глобальный

                    ' ikkl counts the parsed entries and sets the upper bound of every later loop
                    ' over Massajj.
                    Dim ikkl As Integer = 0

                    Try

                        ' Attribute 2 holds the template name that ComboBox3V shows and that the
                        ' base lookups below match.
                        Dim Posit3 As String = My.Forms.Form1.varAttributesBlPAM(2).TextString

                        ToolTip1.SetToolTip(ComboBox3V, "")


                        ' The list is rebuilt from column 1 of the base grid only when it is empty
                        ' or its size differs from the grid's row count. A list of the same size
                        ' but with other names is kept as it is.
                        If ComboBox3V.Items.Count = 0 Or Not (My.Forms.Первоначальная_База.DataGridView1.Rows.Count = ComboBox3V.Items.Count) Then 'NOT
                            ComboBox3V.Items.Clear()
                            For i As Integer = 0 To My.Forms.Первоначальная_База.DataGridView1.Rows.Count - 1
                                ComboBox3V.Items.Add(My.Forms.Первоначальная_База.DataGridView1.Item(1, i).Value)
                            Next
                        End If


                        ' The text is set even when the name is not in the list. The check below
                        ' then turns Label5V red, and that red colour later stops the support list
                        ' from being built.
                        ComboBox3V.Text = Posit3

                        If ComboBox3V.Items.Contains(Posit3) = True Then
                            Label5V.ForeColor = Color.Black

                            ' The loop does not stop at the first match, so when names repeat, the
                            ' tooltip comes from the last matching base row.
                            For rr As Integer = 0 To My.Forms.Первоначальная_База.DataGridView1.Rows.Count - 1
                                If My.Forms.Первоначальная_База.DataGridView1.Item(1, rr).Value = Posit3 Then
                                    ToolTip1.SetToolTip(ComboBox3V, My.Forms.Первоначальная_База.DataGridView1.Item(2, rr).Value)

                                End If

                            Next
                        Else
                            ' Label5V red is the flag that later steps test (the support list here
                            ' and the merge checks in the other path) to see that the template is
                            ' missing from the base.
                            Label5V.ForeColor = Color.Red
                            ToolTip1.SetToolTip(ComboBox3V, "В базе данных нет типового " & Posit3 & "!")
                        End If

                    Catch ex As Exception
                    End Try


                    Try
                        ' svoistva(11) takes the make in the form "make*plant". For example "A*B"
                        ' gives marcaOPOR "A" and zavodOPOR "B". A value without "*" sets
                        ' marcaOPOR and then throws on MMM(1), so zavodOPOR keeps what an earlier
                        ' block left in Form1.
                        My.Forms.Form1.svoistva(11) = Posit8
                        Dim MMM() As String
                        If My.Forms.Form1.svoistva(11) <> "" And My.Forms.Form1.svoistva(11) <> "0" Then
                            MMM = My.Forms.Form1.svoistva(11).Split("*")
                            My.Forms.Form1.marcaOPOR = MMM(0)
                            My.Forms.Form1.zavodOPOR = MMM(1)
                        Else
                            ' When the block has no make of its own, it is taken from attribute 7
                            ' of the block whose handle came from XData item 1. Nothing changes if
                            ' that attribute is empty or "0".
                            If ToolStripButton27.Tag <> "" And ToolStripButton27.Tag <> Nothing Then

                                Dim OXOXX As Object
                                Dim retObjXXBL As Object = My.Forms.Form1.Activdoc.HandleToObject(ToolStripButton27.Tag)
                                OXOXX = retObjXXBL.GetAttributes

                                Dim aaastype As String = OXOXX(7).TextString
                                If aaastype <> "" And aaastype <> "0" Then
                                    Dim MMMX() As String
                                    MMMX = aaastype.Split("*")
                                    My.Forms.Form1.marcaOPOR = MMMX(0)
                                    My.Forms.Form1.zavodOPOR = MMMX(1)
                                End If
                            End If

                        End If
                    Catch ex As Exception
                    End Try

                    ' Attribute 1 is the MText label. The text before its first "\P" is the
                    ' support number shown in TextBox2V, and the text after it is the support name
                    ' used for ComboBox4V.
                    Dim navigak As String = My.Forms.Form1.varAttributesBlPAM(1).TextString
                    Try
                        ' Strips MText width codes from the label. Each pass removes from "\W"
                        ' through the next ";", or through the next "}" when there is no ";". For
                        ' example "{\W0.8;12}\PX" becomes "{12}\PX". If neither follows, the
                        ' stripping stops and navigak stays partly cleaned.
                        While navigak.Contains("\W")
                            Dim start1URADL As Integer = navigak.IndexOf("\W")
                            Dim start2URADL As Integer
                            If navigak.IndexOf(";", start1URADL) >= 0 Then
                                start2URADL = navigak.IndexOf(";", start1URADL)
                            Else
                                start2URADL = navigak.IndexOf("}", start1URADL)
                            End If
                            If start2URADL < 0 Then Exit While
                            navigak = navigak.Remove(start1URADL, start2URADL - start1URADL + 1)
                        End While
                    Catch ex As Exception
                    End Try

                    Try
                        ' The label and Shablon give the kind. An "Отв." label on a branch
                        ' template gives PEREKL 0 and locks ComboBox4V. A branch template without
                        ' it gives 1. "4. От существующей" or "7. Существующая (без выноски
                        ' провода)" gives 3. Every other template gives 2.
                        If (navigak.Contains("Отв.") And (Shablon = "3. Ответвление" Or Shablon = "6. Ответвление (без выноски провода)")) Then
                            ComboBox4V.Enabled = False ' иначе false

                            ' The tab and PEREKL are set before the text, so a Substring that
                            ' fails on this label still leaves the kind decided.
                            TabControl2.SelectedIndex = 2
                            My.Forms.Form1.PEREKL = 0
                            ' Takes the text before "\P" and removes "{\L", "}", "%%U" and, for
                            ' this kind only, "Отв. №". For example "{\LОтв. №5-2}\P..." gives
                            ' "5-2". A label with no "\P" makes Substring throw, so the Catch
                            ' skips the rest and TextBox2V keeps its old text.
                            TextBox2V.Text = navigak.Substring(0, navigak.IndexOf("\P")).Replace("{\L", "").Replace("}", "").Replace("%%U", "").Replace("Отв. №", "")

                            '*****************************
                        Else
                            If Shablon = "3. Ответвление" Or Shablon = "6. Ответвление (без выноски провода)" Then
                                ComboBox4V.Enabled = True ' иначе false
                                My.Forms.Form1.PEREKL = 1
                                TextBox2V.Text = navigak.Substring(0, navigak.IndexOf("\P")).Replace("{\L", "").Replace("}", "").Replace("%%U", "")
                            Else
                                If Shablon = "4. От существующей" Or Shablon = "7. Существующая (без выноски провода)" Then
                                    My.Forms.Form1.PEREKL = 3
                                Else
                                    My.Forms.Form1.PEREKL = 2
                                End If
                                ComboBox4V.Enabled = True ' иначе false
                                TextBox2V.Text = navigak.Substring(0, navigak.IndexOf("\P")).Replace("{\L", "").Replace("}", "").Replace("%%U", "")
                            End If
                        End If

                    Catch ex As Exception
                    End Try
                    ' kolblnchik becomes 1 only for a "ВЛН 0,4кВ" template while ComboBox4V is
                    ' enabled. It decides whether column 1 of the first grid row receives the wire
                    ' count.
                    Dim kolblnchik As Integer = 0
                    Try

                        Try
                            ' The upper grid restarts with one row, column 1 hidden and column 2
                            ' shown. Every later row is made with AddCopy(0), so row 0 serves as
                            ' the pattern for the rest.
                            DataGridView1.Rows.Clear()
                            DataGridView1.RowCount = 1
                            DataGridView1.Refresh()
                            DataGridView1.Columns(1).Visible = False
                            DataGridView1.Columns(2).Visible = True
                        Catch ex As Exception
                        End Try

                        ' With a wire list in Posit1, the entries are parsed and turned into rows.
                        ' An empty Posit1 takes the Else path, which only prepares the grid's
                        ' lists from the template and adds no rows.
                        If Posit1 <> "" Then
                            Dim svoistva7 As String = ""
                            Dim y_kabel2() As String 'линии

                            ' Entries are separated by ";" and may start with one space. For
                            ' example "2х(A); B" gives Massajj rows ("A", 2, 1, 0) and ("B", 0, 1,
                            ' 0): a counted entry and a plain name whose count is 0.
                            y_kabel2 = Posit1.Split(";")
                            Try
                                If y_kabel2.Length > 0 Then

                                    For z = 0 To y_kabel2.Length - 1

                                        svoistva7 = y_kabel2(z)



                                        ' An empty entry, as after a trailing ";", makes Substring
                                        ' throw. The Catch ends the parse and keeps the entries
                                        ' read up to that point.
                                        If svoistva7.Substring(0, 1) = " " Then
                                            svoistva7 = svoistva7.Remove(0, 1)
                                        End If

                                        If svoistva7.Contains("х(") Then
                                            Dim start As Integer = svoistva7.IndexOf("х(")
                                            Massajj(ikkl, 0) = svoistva7.Remove(0, start).Replace("х(", "").Replace(")", "")
                                            ' The text before "х(" must be a whole number for
                                            ' CInt. Anything else throws, so the parse stops at
                                            ' this entry and later entries are lost.
                                            Massajj(ikkl, 1) = CInt(svoistva7.Substring(0, start))
                                            Massajj(ikkl, 2) = 1
                                            Massajj(ikkl, 3) = 0
                                        Else
                                            Massajj(ikkl, 0) = svoistva7
                                            Massajj(ikkl, 1) = 0
                                            Massajj(ikkl, 2) = 1
                                            Massajj(ikkl, 3) = 0
                                        End If

                                        ikkl += 1
                                    Next
                                End If
                            Catch ex As Exception
                            End Try


                            Try
                                ' Finds the base row whose column 1 equals the template. Column 3
                                ' of that row picks one of three layouts: "ВЛН 0,4кВ" with wire
                                ' counts, "Кабельное освещение" with the grid hidden, or the
                                ' general wire grid. If no row matches, only the entries' row
                                ' counts are worked out, on the last pass.
                                For i0 As Integer = 0 To My.Forms.Первоначальная_База.DataGridView1.Rows.Count - 1

                                    If ComboBox3V.Text = My.Forms.Первоначальная_База.DataGridView1.Item(1, i0).Value Then

                                        ToolTip1.SetToolTip(ComboBox3V, My.Forms.Первоначальная_База.DataGridView1.Item(2, i0).Value)
                                        ' The "ВЛН 0,4кВ" layout also needs ComboBox4V enabled. A
                                        ' PEREKL 0 block, where the combo was just disabled,
                                        ' therefore gets the general layout even with this
                                        ' template.
                                        If My.Forms.Первоначальная_База.DataGridView1.Item(3, i0).Value = "ВЛН 0,4кВ" And ComboBox4V.Enabled = True Then 'если провод
                                            kolblnchik = 1
                                            Label1000.Text = "Провод ВЛН:"
                                            ComboBox1.Visible = True
                                            For kl As Integer = 0 To My.Forms.Первоначальная_База.DataGridView5.Rows.Count - 1
                                                Try
                                                    ' Column DISTANCE of DataGridView5 is a
                                                    ' "^"-separated list of flags, one per base template
                                                    ' row. A "1" at the template's index means the wire
                                                    ' may be used, and its "col1 col2" text goes into
                                                    ' the combo cell in column 0 of row 0. A missing or
                                                    ' short flag list throws, and the Catch skips only
                                                    ' that wire.
                                                    Dim massivprov() As String = My.Forms.Первоначальная_База.DataGridView5.Item(DISTANCE, kl).Value.ToString.Split("^")
                                                    For p = 0 To massivprov.Length - 1

                                                        If massivprov(i0) = "1" Then
                                                            Dim dgt As DataGridViewComboBoxCell = CType(DataGridView1(p, 0), DataGridViewComboBoxCell)
                                                            dgt.Items.Add(My.Forms.Первоначальная_База.DataGridView5.Item(1, kl).Value.ToString & " " & My.Forms.Первоначальная_База.DataGridView5.Item(2, kl).Value.ToString)
                                                            Exit For
                                                        End If
                                                    Next

                                                Catch ex As Exception
                                                End Try

                                            Next

                                            ' Column 1 of row 0 gets the distinct column-3 values
                                            ' of the DataGridView3 rows whose column 11 names the
                                            ' template.
                                            Dim dtdttd As DataGridViewComboBoxCell = CType(DataGridView1(1, 0), DataGridViewComboBoxCell)

                                            For sv = 0 To My.Forms.Первоначальная_База.DataGridView3.Rows.Count - 1
                                                If My.Forms.Первоначальная_База.DataGridView3.Item(11, sv).Value = ComboBox3V.Text Then
                                                    If Not dtdttd.Items.Contains(My.Forms.Первоначальная_База.DataGridView3.Item(3, sv).Value) Then
                                                        dtdttd.Items.Add(My.Forms.Первоначальная_База.DataGridView3.Item(3, sv).Value)
                                                    End If
                                                End If
                                            Next


                                        Else
                                            ' For "Кабельное освещение" the upper grid is emptied
                                            ' and hidden. The label text set here is tested again
                                            ' later to skip the row fill, DataGridView4 and the
                                            ' length label.
                                            If My.Forms.Первоначальная_База.DataGridView1.Item(3, i0).Value = "Кабельное освещение" Then

                                                ComboBox1.Visible = False
                                                Label1000.Text = "Кабельное освещение:"
                                                '******************очищаем верхний ДатаГрид и массив
                                                DataGridView1.Rows.Clear()
                                                DataGridView1.Visible = False
                                            Else
                                                ComboBox1.Visible = True
                                                Label1000.Text = "Провод/Кабель ВЛ:"
                                                DataGridView1.Visible = True
                                                ' ComboBox18V is refilled with column 2 of every
                                                ' DataGridView5 row whose column 1 is "Трос". The
                                                ' attribute-18 step below picks its value from this
                                                ' list or adds it.
                                                ComboBox18V.Items.Clear()

                                                '*****************заполняем все таросы в объекте
                                                For kl As Integer = 0 To My.Forms.Первоначальная_База.DataGridView5.Rows.Count - 1
                                                    Try
                                                        If My.Forms.Первоначальная_База.DataGridView5.Item(1, kl).Value.ToString = "Трос" Then
                                                            ComboBox18V.Items.Add(My.Forms.Первоначальная_База.DataGridView5.Item(2, kl).Value)
                                                        End If
                                                    Catch ex As Exception
                                                    End Try


                                                    Try
                                                        ' Same flag test as in the "ВЛН 0,4кВ" layout. Here
                                                        ' each wire that is allowed is also matched against
                                                        ' the parsed entries, so that their row counts can
                                                        ' be set.
                                                        Dim massivprov() As String = My.Forms.Первоначальная_База.DataGridView5.Item(DISTANCE, kl).Value.ToString.Split("^")

                                                        For p = 0 To massivprov.Length - 1
                                                            If massivprov(i0) = "1" Then

                                                                Dim dgt As DataGridViewComboBoxCell = CType(DataGridView1(p, 0), DataGridViewComboBoxCell)

                                                                dgt.Items.Add(My.Forms.Первоначальная_База.DataGridView5.Item(1, kl).Value.ToString & " " & My.Forms.Первоначальная_База.DataGridView5.Item(2, kl).Value.ToString)
                                                                Try
                                                                    For pop = 0 To ikkl - 1
                                                                        ' A wire text equal to a parsed entry marks the
                                                                        ' entry found. If the entry has a count, column 21
                                                                        ' equal to "1" divides it by 3 to get the rows; any
                                                                        ' other value uses the count itself. For example
                                                                        ' "6х(A)" gives 2 rows when column 21 is "1", and 6
                                                                        ' rows otherwise.
                                                                        If My.Forms.Первоначальная_База.DataGridView5.Item(1, kl).Value.ToString & " " & My.Forms.Первоначальная_База.DataGridView5.Item(2, kl).Value.ToString = Massajj(pop, 0) Then
                                                                            Massajj(pop, 3) = 1
                                                                            If Massajj(pop, 1) <> 0 Then
                                                                                If My.Forms.Первоначальная_База.DataGridView5.Item(21, kl).Value.ToString = "1" Then
                                                                                    Massajj(pop, 2) = Massajj(pop, 1) / 3
                                                                                Else
                                                                                    Massajj(pop, 2) = Massajj(pop, 1)
                                                                                End If

                                                                            End If

                                                                        End If
                                                                    Next
                                                                Catch ex As Exception
                                                                End Try

                                                                Exit For
                                                            End If
                                                        Next
                                                    Catch ex As Exception
                                                    End Try

                                                Next
                                                '********************ИНАЧЕ 
                                            End If
                                        End If 'оба
                                        ' Stops at the first matching template row, so the
                                        ' no-match branch below cannot run once a match has been
                                        ' handled.
                                        Exit For


                                    Else


                                        '*******************очищаем верхний ДатаГрид и массив
                                        If (i0 = (My.Forms.Первоначальная_База.DataGridView1.Rows.Count - 1)) Then
                                            Try


                                                For kl As Integer = 0 To My.Forms.Первоначальная_База.DataGridView5.Rows.Count - 1
                                                    Try

                                                        For pop = 0 To ikkl - 1
                                                            If My.Forms.Первоначальная_База.DataGridView5.Item(1, kl).Value.ToString & " " & My.Forms.Первоначальная_База.DataGridView5.Item(2, kl).Value.ToString = Massajj(pop, 0) Then
                                                                Massajj(pop, 3) = 1
                                                                If Massajj(pop, 1) <> 0 Then
                                                                    If My.Forms.Первоначальная_База.DataGridView5.Item(21, kl).Value.ToString = "1" Then
                                                                        Massajj(pop, 2) = Massajj(pop, 1) / 3
                                                                    Else
                                                                        Massajj(pop, 2) = Massajj(pop, 1)
                                                                    End If

                                                                End If
                                                                ' Each wire stops at the first entry with the same
                                                                ' text, so a repeated entry further on keeps 1 row
                                                                ' and its found flag at 0.
                                                                Exit For
                                                            End If
                                                        Next
                                                    Catch ex As Exception
                                                    End Try

                                                Next
                                            Catch ex As Exception
                                            End Try
                                        End If

                                    End If


                                Next
                            Catch ex As Exception
                            End Try


                            Try
                                ' Builds the visible wire rows, skipped for cable lighting. Entry
                                ' j gives Massajj(j, 2) rows in a row. For example entries with 2
                                ' and 1 rows give a 3-row grid whose first two rows show the same
                                ' wire.
                                If Label1000.Text <> "Кабельное освещение:" Then
                                    Dim yj As Integer = 0

                                    For j = 0 To ikkl - 1 '''''ЭТО ЦИКЛ ЛИНИЙ И ПРОВОДОВ В НИХ Строки количество дат гриди ВЕРХНЕГО НАЧАЛО
                                        For i = 1 To Massajj(j, 2) '''''

                                            ' Row 0 already exists. A name that is not in the
                                            ' cell's list is added to it, and column 2 turns red
                                            ' to mark a wire the base does not offer for this
                                            ' template.
                                            If yj = 0 Then
                                                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                                                Dim dt As DataGridViewComboBoxCell = CType(DataGridView1(0, yj), DataGridViewComboBoxCell)
                                                If dt.Items.Contains(Massajj(j, 0)) Then
                                                    DataGridView1(0, yj).Value = Massajj(j, 0)
                                                Else
                                                    dt.Items.Add(Massajj(j, 0))
                                                    DataGridView1(0, yj).Value = Massajj(j, 0)
                                                    DataGridView1(2, yj).Style.BackColor = Color.Red
                                                End If
                                                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                                                If kolblnchik = 1 Then
                                                    ' Column 1 gets the entry's count as text, and only
                                                    ' on row 0 in the "ВЛН 0,4кВ" layout. An unknown
                                                    ' count is added to the list and also turns column 2
                                                    ' red.
                                                    Dim dt2 As DataGridViewComboBoxCell = CType(DataGridView1(1, yj), DataGridViewComboBoxCell)
                                                    If dt2.Items.Contains(CStr(Massajj(j, 1))) Then
                                                        DataGridView1(1, yj).Value = CStr(Massajj(j, 1))
                                                    Else
                                                        dt2.Items.Add(CStr(Massajj(j, 1)))
                                                        DataGridView1(1, yj).Value = CStr(Massajj(j, 1))
                                                        DataGridView1(2, yj).Style.BackColor = Color.Red
                                                    End If

                                                End If

                                            Else

                                                ' Each later row is a copy of row 0, made before its
                                                ' value is set. Only column 0 is filled on these
                                                ' rows.
                                                DataGridView1.Rows.AddCopy(0)
                                                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                                                Dim dt As DataGridViewComboBoxCell = CType(DataGridView1(0, yj), DataGridViewComboBoxCell)
                                                If dt.Items.Contains(Massajj(j, 0)) Then
                                                    DataGridView1(0, yj).Value = Massajj(j, 0)
                                                Else
                                                    dt.Items.Add(Massajj(j, 0))
                                                    DataGridView1(0, yj).Value = Massajj(j, 0)
                                                    DataGridView1(2, yj).Style.BackColor = Color.Red

                                                End If
                                                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                                            End If

                                            yj += 1
                                        Next

                                    Next
                                End If
                            Catch ex As Exception
                            End Try

                        Else

                            ' With no wire list, the grid is reset to one row and the template
                            ' lookup below fills only the lists. No entries exist, so no row
                            ' counts are worked out.
                            Try
                                DataGridView1.Rows.Clear()
                                DataGridView1.RowCount = 1
                                DataGridView1.Refresh()
                                DataGridView1.Columns(2).Visible = True
                            Catch ex As Exception
                            End Try

                            Try
                                ' Same template lookup and three layouts as above, without the
                                ' entry matching, since there are no entries.
                                For i0 As Integer = 0 To My.Forms.Первоначальная_База.DataGridView1.Rows.Count - 1
                                    If ComboBox3V.Text = My.Forms.Первоначальная_База.DataGridView1.Item(1, i0).Value Then

                                        ToolTip1.SetToolTip(ComboBox3V, My.Forms.Первоначальная_База.DataGridView1.Item(2, i0).Value)
                                        If My.Forms.Первоначальная_База.DataGridView1.Item(3, i0).Value = "ВЛН 0,4кВ" And ComboBox4V.Enabled = True Then 'если провод
                                            kolblnchik = 1
                                            Label1000.Text = "Провод ВЛН:"
                                            ComboBox1.Visible = True
                                            For kl As Integer = 0 To My.Forms.Первоначальная_База.DataGridView5.Rows.Count - 1
                                                Try
                                                    Dim massivprov() As String = My.Forms.Первоначальная_База.DataGridView5.Item(DISTANCE, kl).Value.ToString.Split("^")
                                                    For p = 0 To massivprov.Length - 1

                                                        If massivprov(i0) = "1" Then
                                                            Dim dgt As DataGridViewComboBoxCell = CType(DataGridView1(p, 0), DataGridViewComboBoxCell)
                                                            dgt.Items.Add(My.Forms.Первоначальная_База.DataGridView5.Item(1, kl).Value.ToString & " " & My.Forms.Первоначальная_База.DataGridView5.Item(2, kl).Value.ToString)
                                                            Exit For
                                                        End If
                                                    Next

                                                Catch ex As Exception
                                                End Try

                                            Next

                                            Dim dtdttd As DataGridViewComboBoxCell = CType(DataGridView1(1, 0), DataGridViewComboBoxCell)

                                            For sv = 0 To My.Forms.Первоначальная_База.DataGridView3.Rows.Count - 1
                                                If My.Forms.Первоначальная_База.DataGridView3.Item(11, sv).Value = ComboBox3V.Text Then
                                                    If Not dtdttd.Items.Contains(My.Forms.Первоначальная_База.DataGridView3.Item(3, sv).Value) Then
                                                        dtdttd.Items.Add(My.Forms.Первоначальная_База.DataGridView3.Item(3, sv).Value)
                                                    End If
                                                End If
                                            Next


                                        Else
                                            If My.Forms.Первоначальная_База.DataGridView1.Item(3, i0).Value = "Кабельное освещение" Then

                                                ComboBox1.Visible = False
                                                Label1000.Text = "Кабельное освещение:"
                                                '******************очищаем верхний ДатаГрид и массив
                                                DataGridView1.Rows.Clear()
                                                DataGridView1.Visible = False
                                            Else
                                                ComboBox1.Visible = True
                                                Label1000.Text = "Провод/Кабель ВЛ:"
                                                DataGridView1.Visible = True
                                                ComboBox18V.Items.Clear()

                                                '*****************заполняем все таросы в объекте
                                                For kl As Integer = 0 To My.Forms.Первоначальная_База.DataGridView5.Rows.Count - 1
                                                    Try
                                                        If My.Forms.Первоначальная_База.DataGridView5.Item(1, kl).Value.ToString = "Трос" Then
                                                            ComboBox18V.Items.Add(My.Forms.Первоначальная_База.DataGridView5.Item(2, kl).Value)
                                                        End If
                                                    Catch ex As Exception
                                                    End Try


                                                    Try
                                                        Dim massivprov() As String = My.Forms.Первоначальная_База.DataGridView5.Item(DISTANCE, kl).Value.ToString.Split("^")

                                                        For p = 0 To massivprov.Length - 1
                                                            If massivprov(i0) = "1" Then

                                                                Dim dgt As DataGridViewComboBoxCell = CType(DataGridView1(p, 0), DataGridViewComboBoxCell)

                                                                dgt.Items.Add(My.Forms.Первоначальная_База.DataGridView5.Item(1, kl).Value.ToString & " " & My.Forms.Первоначальная_База.DataGridView5.Item(2, kl).Value.ToString)
                                                                Try
                                                                    For pop = 0 To ikkl - 1
                                                                        If My.Forms.Первоначальная_База.DataGridView5.Item(1, kl).Value.ToString & " " & My.Forms.Первоначальная_База.DataGridView5.Item(2, kl).Value.ToString = Massajj(pop, 0) Then
                                                                            Massajj(pop, 3) = 1
                                                                            If Massajj(pop, 1) <> 0 Then
                                                                                If My.Forms.Первоначальная_База.DataGridView5.Item(21, kl).Value.ToString = "1" Then
                                                                                    Massajj(pop, 2) = Massajj(pop, 1) / 3
                                                                                Else
                                                                                    Massajj(pop, 2) = Massajj(pop, 1)
                                                                                End If

                                                                            End If

                                                                        End If
                                                                    Next
                                                                Catch ex As Exception
                                                                End Try

                                                                Exit For
                                                            End If
                                                        Next
                                                    Catch ex As Exception
                                                    End Try

                                                Next
                                                '********************ИНАЧЕ 
                                            End If
                                        End If 'оба
                                        Exit For
                                    Else


                                        '*******************очищаем верхний ДатаГрид и массив
                                        If (i0 = (My.Forms.Первоначальная_База.DataGridView1.Rows.Count - 1)) Then
                                            Try
                                                DataGridView1.Rows.Clear()
                                                DataGridView1.RowCount = 1
                                                DataGridView1.Refresh()
                                                DataGridView1.Columns(2).Visible = False
                                            Catch ex As Exception
                                            End Try

                                        End If

                                    End If

                                Next
                            Catch ex As Exception
                            End Try

                        End If

                        '*********************** ЗАПОЛНЕНИЕ НИЖНЕГО ПРАВОГО ДАТАГРИД**********************************************

                        jjj = DataGridView1.RowCount


                    Catch ex As Exception
                    End Try

                    Try  'Выбор длины анкерного пролета в коробке
                        ' Attribute 6 is the line kind shown in ComboBox9V. When it is empty, it
                        ' is written back into the block: "Ответвительная линия" for PEREKL 0 and
                        ' "Магистральная линия" otherwise, so the default is stored in the
                        ' drawing, not only shown.
                        Dim Posit7 As String = My.Forms.Form1.varAttributesBlPAM(6).TextString  ''''длина АП
                        If Posit7 <> "" Then
                            ComboBox9V.Text = My.Forms.Form1.varAttributesBlPAM(6).TextString  ''''длина АП
                        Else
                            If My.Forms.Form1.PEREKL = 0 Then
                                My.Forms.Form1.varAttributesBlPAM(6).TextString = "Ответвительная линия"
                            Else
                                My.Forms.Form1.varAttributesBlPAM(6).TextString = "Магистральная линия"
                            End If
                            ComboBox9V.Text = My.Forms.Form1.varAttributesBlPAM(6).TextString
                        End If
                    Catch ex As Exception

                    End Try

                    Try
                        ComboBox4V.Items.Clear()
                        ToolTip1.SetToolTip(ComboBox4V, "")

                        Dim dddlv As String = ""
                        Try
                            ' dddlv is the label text after the first "\P". With no "\P", IndexOf
                            ' returns -1 and Remove(0, 1) just drops the first character.
                            dddlv = navigak.Remove(0, navigak.IndexOf("\P") + 2)
                        Catch ex As Exception


                        End Try

                        ' A template missing from the base (Label5V red) skips the support list
                        ' entirely and turns Label6V red too.
                        If Label5V.ForeColor = Color.Red Then
                            ToolTip1.SetToolTip(ComboBox4V, "НЕТ такой опоры в типовом!!!")
                            Label6V.ForeColor = Color.Red
                        Else
                            ' ComboBox1 is emptied and refilled only from the rows matched below,
                            ' without duplicates.
                            ComboBox1.Items.Clear()
                            For i As Integer = 0 To My.Forms.Первоначальная_База.DataGridView3.Rows.Count - 1


                                ' Only DataGridView3 rows whose column 11 equals the template
                                ' count. Column 1 is the name offered in ComboBox4V, column 2 its
                                ' tooltip text, and column 3 the value compared against the upper
                                ' grid.
                                If My.Forms.Первоначальная_База.DataGridView3.Item(11, i).Value = ComboBox3V.Text Then  ''''типовой

                                    If Label1000.Text = "Провод ВЛН:" Then



                                        ' In the "ВЛН 0,4кВ" layout, a row is offered when its
                                        ' column 3 equals the value in column 1 of row 0. The same
                                        ' column 3 values also fill that cell's list and
                                        ' ComboBox1.
                                        If My.Forms.Первоначальная_База.DataGridView3.Item(3, i).Value = DataGridView1.Item(1, 0).Value Then ''''''здесь проверка
                                            ComboBox4V.Items.Add(My.Forms.Первоначальная_База.DataGridView3.Item(1, i).Value)
                                        End If

                                        Dim dtdttd As DataGridViewComboBoxCell = CType(DataGridView1(1, 0), DataGridViewComboBoxCell)
                                        If Not dtdttd.Items.Contains(My.Forms.Первоначальная_База.DataGridView3.Item(3, i).Value) Then
                                            dtdttd.Items.Add(My.Forms.Первоначальная_База.DataGridView3.Item(3, i).Value)
                                        End If

                                        If Not ComboBox1.Items.Contains(My.Forms.Первоначальная_База.DataGridView3.Item(3, i).Value) Then
                                            ComboBox1.Items.Add(My.Forms.Первоначальная_База.DataGridView3.Item(3, i).Value)
                                        End If


                                    Else

                                        If Label1000.Text = "Кабельное освещение:" Then
                                            ComboBox4V.Items.Add(My.Forms.Первоначальная_База.DataGridView3.Item(1, i).Value)
                                        Else

                                            Dim posssw3 As String = ""
                                            ' In the general layout, the part of column 3 before
                                            ' any "+" is compared with the upper grid's row count.
                                            ' For example "3+1" gives "3", so the row is offered
                                            ' when the grid has 3 rows. That part also goes into
                                            ' ComboBox1 without duplicates.
                                            If My.Forms.Первоначальная_База.DataGridView3.Item(3, i).Value.ToString.Contains("+") = False Then
                                                posssw3 = My.Forms.Первоначальная_База.DataGridView3.Item(3, i).Value
                                                If Not ComboBox1.Items.Contains(My.Forms.Первоначальная_База.DataGridView3.Item(3, i).Value) Then
                                                    ComboBox1.Items.Add(My.Forms.Первоначальная_База.DataGridView3.Item(3, i).Value)
                                                End If

                                            Else
                                                Dim masspp() As String = My.Forms.Первоначальная_База.DataGridView3.Item(3, i).Value.ToString.Split("+")
                                                posssw3 = masspp(0)
                                                If Not ComboBox1.Items.Contains(masspp(0)) Then
                                                    ComboBox1.Items.Add(masspp(0))
                                                End If

                                            End If


                                            If posssw3 = DataGridView1.RowCount Then
                                                ComboBox4V.Items.Add(My.Forms.Первоначальная_База.DataGridView3.Item(1, i).Value)
                                            End If

                                        End If

                                    End If

                                    ' The tooltip shows column 2 of the row whose name equals the
                                    ' block's own support name. If several rows match, the last
                                    ' one wins.
                                    If My.Forms.Первоначальная_База.DataGridView3.Item(1, i).Value = dddlv Then
                                        ToolTip1.SetToolTip(ComboBox4V, My.Forms.Первоначальная_База.DataGridView3.Item(2, i).Value)
                                    End If
                                End If


                            Next
                            ' ComboBox1 is set to row 0's column 1 value, or to the row count,
                            ' only when the list already holds that value.
                            If Label1000.Text = "Провод ВЛН:" Then

                                If ComboBox1.Items.Contains(DataGridView1.Item(1, 0).Value) Then
                                    ComboBox1.Text = DataGridView1.Item(1, 0).Value     ''''''''''''''''!!!!!!!!!!!!!!!!!!!!!!!!!!!!!
                                End If
                            Else

                                If ComboBox1.Items.Contains(CStr(DataGridView1.RowCount)) Then
                                    ComboBox1.Text = DataGridView1.RowCount
                                End If
                            End If

                        End If

                        ' The block's own support name is accepted even when it is not in the
                        ' list, for "Ответвительная линия" or PEREKL 1. Otherwise a missing name
                        ' turns Label6V red. An accepted name is added to the list if needed and
                        ' selected.
                        If ComboBox4V.Items.Contains(dddlv) = False And ComboBox9V.Text <> "Ответвительная линия" And My.Forms.Form1.PEREKL <> 1 Then
                            ToolTip1.SetToolTip(ComboBox4V, "НЕТ такой опоры в типовом!!!")
                            Label6V.ForeColor = Color.Red
                        Else
                            Label6V.ForeColor = Color.Black
                            If Not ComboBox4V.Items.Contains(dddlv) Then
                                ComboBox4V.Items.Add(dddlv)
                            End If
                            ComboBox4V.Text = dddlv
                        End If


                    Catch ex As Exception
                    End Try

                    Try
                        ' Index 0 is the default. Attribute 19, read as a number, picks another
                        ' entry. Text that is not a number, or an index past the end of the list,
                        ' throws and leaves index 0.
                        ComboBox5V.SelectedIndex = 0

                        If My.Forms.Form1.varAttributesBlPAM(19).TextString <> "" Then
                            ComboBox5V.SelectedIndex = My.Forms.Form1.varAttributesBlPAM(19).TextString  ''''доборные опоры сверху и сниз
                        End If


                    Catch ex As Exception
                    End Try

                    ' Attribute 18 is a ";"-list, and only its first part is shown in ComboBox18V,
                    ' added to the list if missing. "0" or "" clears the combo and hides
                    ' TableLayoutPanel54.
                    Try
                        '0  ' самонесущий

                        If My.Forms.Form1.varAttributesBlPAM(18).TextString <> "0" And My.Forms.Form1.varAttributesBlPAM(18).TextString <> "" Then
                            TableLayoutPanel54.Visible = True
                            Dim tttrr() As String = My.Forms.Form1.varAttributesBlPAM(18).TextString.ToString.Split(";") '''''Posit13
                            If ComboBox18V.Items.Contains(tttrr(0)) Then
                                ComboBox18V.Text = tttrr(0)
                            Else
                                ComboBox18V.Items.Add(tttrr(0))
                                ComboBox18V.Text = tttrr(0)
                            End If
                        Else
                            ComboBox18V.Text = Nothing
                            TableLayoutPanel54.Visible = False
                        End If

                    Catch ex As Exception
                    End Try

                    Try   'выноска провода и длины при выборе какого-то типового

                        Button100.Text = ""
                        ToolTip1.SetToolTip(Button100, "")

                        ' Button7V is disabled and off for the branch and existing-line templates.
                        ' Otherwise its state follows whether attribute 1 is invisible. Tag 1
                        ' means on and 0 off; the multi-block path also uses 2 for mixed.
                        If Shablon = "6. Ответвление (без выноски провода)" Or Shablon = "3. Ответвление" Or Shablon = "4. От существующей" Or Shablon = "7. Существующая (без выноски провода)" Then
                            Button7V.Enabled = False
                            Button7V.BackgroundImage = My.Resources.onebit_32_9157.ToBitmap
                            ToolTip1.SetToolTip(Button7V, "Выноска опоры ВЫКЛ!!!")
                            Button7V.Tag = 0
                        Else
                            Button7V.Enabled = True
                            If My.Forms.Form1.varAttributesBlPAM(1).invisible = True Then
                                Button7V.BackgroundImage = My.Resources.onebit_32_9157.ToBitmap
                                ToolTip1.SetToolTip(Button7V, "Выноска опоры ВЫКЛ!!!")
                                Button7V.Tag = 0
                            Else
                                Button7V.BackgroundImage = My.Resources.onebit_31_6168.ToBitmap
                                ToolTip1.SetToolTip(Button7V, "Выноска опоры ВКЛ!!!")
                                Button7V.Tag = 1
                            End If
                        End If

                        ' Templates without a wire callout turn Button8V and Button9V off. Other
                        ' templates set them from the visibility of attributes 0 and 5, with the
                        ' same image, tooltip and tag rule as Button7V.
                        If Shablon = "2. Только опора" Or Shablon = "5. Основной (без выноски провода)" Or Shablon = "6. Ответвление (без выноски провода)" Or Shablon = "7. Существующая (без выноски провода)" Then
                            Button8V.BackgroundImage = My.Resources.onebit_32_9157.ToBitmap
                            Button9V.BackgroundImage = My.Resources.onebit_32_9157.ToBitmap
                            ToolTip1.SetToolTip(Button8V, "Выноска провода ВЫКЛ!!!")
                            ToolTip1.SetToolTip(Button9V, "Выноска длины ВЫКЛ!!!")

                            Button8V.Tag = 0
                            Button9V.Tag = 0
                        Else
                            If My.Forms.Form1.varAttributesBlPAM(0).invisible = True Then
                                Button8V.BackgroundImage = My.Resources.onebit_32_9157.ToBitmap
                                ToolTip1.SetToolTip(Button8V, "Выноска провода ВЫКЛ!!!")
                                Button8V.Tag = 0
                            Else
                                Button8V.BackgroundImage = My.Resources.onebit_31_6168.ToBitmap
                                ToolTip1.SetToolTip(Button8V, "Выноска провода ВКЛ!!!")
                                Button8V.Tag = 1
                            End If

                            Button9V.Enabled = True


                            If My.Forms.Form1.varAttributesBlPAM(5).invisible = True Then
                                Button9V.BackgroundImage = My.Resources.onebit_32_9157.ToBitmap
                                ToolTip1.SetToolTip(Button9V, "Выноска длины ВЫКЛ!!!")
                                Button9V.Tag = 0
                            Else
                                Button9V.BackgroundImage = My.Resources.onebit_31_6168.ToBitmap
                                ToolTip1.SetToolTip(Button9V, "Выноска длины ВКЛ!!!")
                                Button9V.Tag = 1
                            End If


                        End If
                    Catch ex As Exception
                    End Try


                    ' svoistva(17) keeps the template. It is read again for the "только опора"
                    ' test and for slot 26 of the row.
                    My.Forms.Form1.svoistva(17) = Shablon
                    My.Forms.Form1.svoistva(DISTANCE) = ComboBox9V.Text


                    ' Otmetka is a one-shot value in Form1. When set, it replaces attribute 3 in
                    ' TextBox3V and is then cleared, so the next block shows its own attribute.
                    If My.Forms.Form1.Otmetka = "" Then
                        TextBox3V.Text = My.Forms.Form1.varAttributesBlPAM(3).TextString
                    Else
                        TextBox3V.Text = My.Forms.Form1.Otmetka
                        My.Forms.Form1.Otmetka = ""
                    End If


                    'ComboBox10V
                    Try
                        ' Only blocks with more than 60 dynamic properties have property 64, which
                        ' ComboBox10V shows. Other blocks get the first entry, with the combo
                        ' disabled.
                        If Length > 60 Then 'видимость стоек
                            ComboBox10V.Enabled = True
                            ComboBox10V.Text = My.Forms.Form1.vardynamicblockpropertiesBlPAM(64).value
                        Else
                            ComboBox10V.Enabled = False
                            ComboBox10V.SelectedIndex = 0

                        End If
                    Catch ex As Exception
                    End Try

                    Try 'расстановка галочки в НИЖНЕМ ГРОВНО выноска в здании ю или на стене рисовать?

                        ' Resets the lower controls. Only one of the kinds below fills them again,
                        ' so a kind that does not fill them leaves them reset.
                        PictureBox8V.Visible = False
                        PictureBox7V.Visible = True
                        ComboBox16V.Text = Nothing
                        ComboBox17V.Text = Nothing
                        TextBox18V.Text = ""
                        TextBox19V.Text = ""


                        DataGridView3.RowCount = 0

                        ' PEREKL 2 collapses the left panel, numbers ComboBox16V from 1 to the
                        ' upper grid's row count, and fills DataGridView4 from Posit9 and Posit10.
                        If My.Forms.Form1.PEREKL = 2 Then  ''если магистраль

                            TabControl3.SelectedIndex = 0
                            SplitContainer2.Panel1Collapsed = True

                            '********формирование комбо НИЖНЕГО ЛЕВОГО ГРОВНО
                            If ComboBox16V.Items.Count <> DataGridView1.RowCount Then

                                ComboBox16V.Items.Clear()

                                For i As Integer = 1 To DataGridView1.RowCount
                                    ComboBox16V.Items.Add(CStr(i))
                                Next
                            End If
                            '********************************************** 


                            Try
                                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                                DataGridView4.RowCount = 0

                                ' When column 1 is shown, a row-0 count above 5 gives two rows and
                                ' any other count one. When it is hidden, as set above,
                                ' DataGridView4 gets as many rows as the upper grid.
                                If DataGridView1.Columns(1).Visible = True Then
                                    If CInt(DataGridView1(1, 0).Value) > 5 Then
                                        DataGridView4.RowCount = 2
                                    Else
                                        DataGridView4.RowCount = 1
                                    End If
                                Else
                                    DataGridView4.RowCount = DataGridView1.RowCount
                                End If

                                ' Column 0 numbers the rows from 1. The PEREKL 1 and 3 fill below
                                ' may overwrite these numbers.
                                For i As Integer = 1 To DataGridView4.RowCount
                                    DataGridView4.Item(0, i - 1).Value = CStr(i)
                                Next


                                Dim osnova() As String
                                Dim massivmarok() As String


                                ' Posit9 is a "^"-list of "value;number" items, each with an
                                ' optional phase tag, and Posit10 a "^"-list of makes at the same
                                ' positions. An item without a tag counts as "(3ф.)". For example
                                ' "120;1^80 (1ф.№2);2" gives row 0 "3-ф." and "120" and row 1
                                ' "1-ф. (ф. №2)" and "80". More items than rows, or fewer makes
                                ' than items, throw and end the fill.
                                If Posit9 <> "" And Posit9 <> "0" Then '''''!!!!"Pirs1 Pirs2"  6-ая ячейка длина АП              7-ая ячейка (формируется в основном блоке) Posit9 марки проводов 
                                    osnova = Posit9.Split("^")   'длина АП 
                                    massivmarok = Posit10.Split("^") ''''марки проводов

                                    For i As Integer = 0 To osnova.Length - 1
                                        Dim masspoc() = osnova(i).Split(";")

                                        If masspoc(0) <> "" Then

                                            If masspoc(0) <> "" Then
                                                If masspoc(0).Contains("(1ф.№1)") = False And masspoc(0).Contains("(1ф.№2)") = False And masspoc(0).Contains("(1ф.№3)") = False And masspoc(0).Contains("(3ф.)") = False Then
                                                    masspoc(0) = masspoc(0) & " (3ф.)"
                                                End If
                                            End If

                                            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                                            If masspoc(0).Contains("(1ф.№1)") = True Then
                                                DataGridView4.Item(1, i).Value = "1-ф. (ф. №1)"
                                            End If
                                            If masspoc(0).Contains("(1ф.№2)") = True Then
                                                DataGridView4.Item(1, i).Value = "1-ф. (ф. №2)"
                                            End If
                                            If masspoc(0).Contains("(1ф.№3)") = True Then
                                                DataGridView4.Item(1, i).Value = "1-ф. (ф. №3)"
                                            End If
                                            If masspoc(0).Contains("(3ф.)") = True Then
                                                DataGridView4.Item(1, i).Value = "3-ф."
                                            End If

                                            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                                            DataGridView4.Item(2, i).Value = masspoc(0).Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "")

                                            ' Column 3 takes the make at the same position, and
                                            ' column 4 gets "+" on every row filled.
                                            DataGridView4.Item(3, i).Value = massivmarok(i) 'длина АП 
                                            DataGridView4.Item(4, i).Value = "+"
                                        End If

                                    Next
                                End If

                                DataGridView4.CurrentCell = Nothing
                                DataGridView4.ClearSelection()

                            Catch ex As Exception
                            End Try

                        Else '''''''''''''''''''''''''''''''''''''''''''''''ЕСЛИ НЕ Магистраль

                            ' PEREKL 0 locks the template, shows the second TabControl3 page and
                            ' the left panel, and fills DataGridView3 and the phase controls from
                            ' Posit4 and Posit9.
                            If My.Forms.Form1.PEREKL = 0 Then 'ответвительная
                                ComboBox3V.Enabled = False

                                TabControl3.SelectedIndex = 1
                                SplitContainer2.Panel1Collapsed = False


                                Dim pposs As String = Posit4
                                '********************************
                                '************НИЖНЕЕ ЛЕВОЕ ГРОВНО и ДАТАГРИД
                                If pposs <> "" And pposs <> "0" Then
                                    DataGridView3.RowCount = 1

                                    Dim mass() As String
                                    mass = pposs.Split(";")

                                    ComboBox16V.Items.Clear()

                                    For i As Integer = 1 To mass.Length
                                        ComboBox16V.Items.Add(CStr(i))

                                        ''''''''''''''''''''''''''''''''''
                                        Try


                                            '''''''''''''''''''''''''''''''''''''''''''''''''''''''
                                            Dim dgv7 As DataGridViewComboBoxCell = CType(DataGridView1(0, 0), DataGridViewComboBoxCell)  ''''''ЭТО ТИПО ВСЕ НУЖНЫЕ ПРОВОД 0-ю опору сверху берет
                                            ' An item may start with one space, which is removed
                                            ' before it is compared with the list.
                                            Dim phas As String = mass(i - 1)

                                            If phas.StartsWith(" ") = True Then
                                                phas = phas.Remove(0, 1)
                                            End If


                                            If i = 1 Then

                                                Dim dgv6 As DataGridViewComboBoxCell = CType(DataGridView3(0, i - 1), DataGridViewComboBoxCell)  ''''нижний правый нач
                                                For popr As Integer = 0 To dgv7.Items.Count - 1
                                                    dgv6.Items.Add(dgv7.Items(popr))
                                                Next

                                                If dgv6.Items.Contains(phas) = True Then
                                                    DataGridView3(0, 0).Value = phas
                                                Else
                                                    dgv6.Items.Add(phas)
                                                    DataGridView3(0, 0).Value = phas
                                                End If
                                            Else
                                                DataGridView3.Rows.AddCopy(0)

                                                Dim dgv6 As DataGridViewComboBoxCell = CType(DataGridView3(0, i - 1), DataGridViewComboBoxCell)  ''''нижний правый нач

                                                If dgv6.Items.Contains(phas) = True Then
                                                    DataGridView3(0, i - 1).Value = phas
                                                Else
                                                    dgv6.Items.Add(phas)
                                                    DataGridView3(0, i - 1).Value = phas
                                                End If


                                            End If


                                        Catch ex As Exception
                                        End Try


                                    Next
                                    DataGridView3.CurrentCell = Nothing
                                    DataGridView3.ClearSelection()
                                End If


                                ' Here Posit9 is one "value;number" pair. The number selects
                                ' ComboBox16V if listed, the tag sets ComboBox17V, and the value
                                ' without its tag goes to TextBox18V. For example "25 (1ф.№1);2"
                                ' gives "1-фазное (фаза №1)", "25" and item "2". A value that is
                                ' "" or "0" after the tags are removed leaves all three unset.
                                If Posit9 <> "" And Posit9 <> "0" Then
                                    Dim reksvroptv() As String
                                    reksvroptv = Posit9.Split(";")

                                    If reksvroptv(0).Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") <> "" And reksvroptv(0).Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") <> "0" Then

                                        If ComboBox16V.Items.Contains(reksvroptv(1)) Then
                                            ComboBox16V.Text = reksvroptv(1)
                                        End If

                                        If reksvroptv(0) <> "" Then
                                            If reksvroptv(0).Contains("(1ф.№1)") = False And reksvroptv(0).Contains("(1ф.№2)") = False And reksvroptv(0).Contains("(1ф.№3)") = False And reksvroptv(0).Contains("(3ф.)") = False Then
                                                reksvroptv(0) = reksvroptv(0) & " (3ф.)"
                                                ' Posit9 is rebuilt with the default tag, so slot 14
                                                ' of the row, stored at the end, carries it.
                                                Posit9 = reksvroptv(0) & ";" & reksvroptv(1)
                                            End If
                                        End If


                                        If reksvroptv(0).Contains("(1ф.№1)") = True Then
                                            ComboBox17V.Text = "1-фазное (фаза №1)"
                                        End If
                                        If reksvroptv(0).Contains("(1ф.№2)") = True Then
                                            ComboBox17V.Text = "1-фазное (фаза №2)"
                                        End If
                                        If reksvroptv(0).Contains("(1ф.№3)") = True Then
                                            ComboBox17V.Text = "1-фазное (фаза №3)"
                                        End If
                                        If reksvroptv(0).Contains("(3ф.)") = True Then
                                            ComboBox17V.Text = "3-фазное"
                                        End If

                                        TextBox18V.Text = reksvroptv(0).Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "")
                                        TextBox19V.Text = Posit10
                                        ' A value other than "" or "0" swaps the pictures:
                                        ' PictureBox8V is shown and PictureBox7V hidden.
                                        If TextBox18V.Text <> "" And TextBox18V.Text <> "0" Then '''''''

                                            PictureBox8V.Visible = True
                                            PictureBox7V.Visible = False
                                        End If
                                    End If
                                End If

                                Try
                                    ' RELEE keeps the current wire before the list of cell (0, 0)
                                    ' is replaced, so it can be checked against the new list.
                                    Dim RELEE As String = DataGridView1(0, 0).Value
                                    Dim dgconsevertm As DataGridViewComboBoxCell = CType(DataGridView1(0, 0), DataGridViewComboBoxCell)
                                    dgconsevertm.Items.Clear()


                                    ' The list was just cleared, so its entries come only from the
                                    ' base rows whose column 1 is the template.
                                    For um As Integer = 0 To My.Forms.Первоначальная_База.DataGridView1.Rows.Count - 1

                                        If My.Forms.Первоначальная_База.DataGridView1.Item(1, um).Value = ComboBox3V.Text Then

                                            ' Column 8 of the template row holds "part0#part1":
                                            ' part 1 lists the wires for "3-фазное" and part 0 for
                                            ' the other phase choices, each as "^"-separated
                                            ' texts. An empty column 8 or empty part gives the
                                            ' three fixed TELREVAN-4 "4х" sizes for three phases
                                            ' and the "2х" sizes otherwise.
                                            If My.Forms.Первоначальная_База.DataGridView1.Item(8, um).Value = "" Then

                                                If ComboBox17V.Text = "3-фазное" Then
                                                    dgconsevertm.Items.Add("TELREVAN-4 4х16")
                                                    dgconsevertm.Items.Add("TELREVAN-4 4х25")
                                                    dgconsevertm.Items.Add("TELREVAN-4 4х35")

                                                Else

                                                    dgconsevertm.Items.Add("TELREVAN-4 2х16")
                                                    dgconsevertm.Items.Add("TELREVAN-4 2х25")
                                                    dgconsevertm.Items.Add("TELREVAN-4 2х35")

                                                End If
                                            Else
                                                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                                                Dim kkkaksw_teh() As String

                                                kkkaksw_teh = My.Forms.Первоначальная_База.DataGridView1.Item(8, um).Value.ToString.Split("#")

                                                If ComboBox17V.Text = "3-фазное" Then
                                                    If kkkaksw_teh(1) = "" Then
                                                        dgconsevertm.Items.Add("TELREVAN-4 4х16")
                                                        dgconsevertm.Items.Add("TELREVAN-4 4х25")
                                                        dgconsevertm.Items.Add("TELREVAN-4 4х35")
                                                    Else

                                                        Dim massivv() As String
                                                        massivv = kkkaksw_teh(1).Split("^")
                                                        For ti = 0 To massivv.Length - 1

                                                            '3-фазная TELREVAN

                                                            For kl As Integer = 0 To My.Forms.Первоначальная_База.DataGridView5.Rows.Count - 1

                                                                ' Each listed text is compared with columns 1, 2 and
                                                                ' 7 of DataGridView5 joined by spaces. Only "col1
                                                                ' col2" is offered, and the first matching row ends
                                                                ' the search for that text.
                                                                If My.Forms.Первоначальная_База.DataGridView5.Item(1, kl).Value + " " + My.Forms.Первоначальная_База.DataGridView5.Item(2, kl).Value + " " + My.Forms.Первоначальная_База.DataGridView5.Item(7, kl).Value = massivv(ti) Then


                                                                    dgconsevertm.Items.Add(My.Forms.Первоначальная_База.DataGridView5.Item(1, kl).Value + " " + My.Forms.Первоначальная_База.DataGridView5.Item(2, kl).Value)
                                                                    Exit For

                                                                End If
                                                            Next


                                                        Next 'новый цикл по таблицы конверт


                                                        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                                                    End If
                                                Else

                                                    If kkkaksw_teh(0) = "" Then
                                                        dgconsevertm.Items.Add("TELREVAN-4 2х16")
                                                        dgconsevertm.Items.Add("TELREVAN-4 2х25")
                                                        dgconsevertm.Items.Add("TELREVAN-4 2х35")
                                                    Else

                                                        Dim massivv() As String
                                                        massivv = kkkaksw_teh(0).Split("^")
                                                        For ti = 0 To massivv.Length - 1

                                                            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                                                            For kl As Integer = 0 To My.Forms.Первоначальная_База.DataGridView5.Rows.Count - 1

                                                                If My.Forms.Первоначальная_База.DataGridView5.Item(1, kl).Value + " " + My.Forms.Первоначальная_База.DataGridView5.Item(2, kl).Value + " " + My.Forms.Первоначальная_База.DataGridView5.Item(7, kl).Value = massivv(ti) Then


                                                                    dgconsevertm.Items.Add(My.Forms.Первоначальная_База.DataGridView5.Item(1, kl).Value + " " + My.Forms.Первоначальная_База.DataGridView5.Item(2, kl).Value)
                                                                    Exit For
                                                                End If
                                                            Next


                                                        Next 'новый цикл по таблицы конверт
                                                    End If

                                                End If
                                                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                                            End If
                                        End If
                                    Next

                                    ' A current wire that is not in the new list is kept by adding
                                    ' it, and column 2 of row 0 turns red with the warning
                                    ' tooltip. A wire that is in the list turns that cell white
                                    ' again.
                                    If Not dgconsevertm.Items.Contains(RELEE) Then
                                        dgconsevertm.Items.Add(RELEE)
                                        DataGridView1(2, 0).Style.BackColor = Color.Red
                                        DataGridView1(2, 0).ToolTipText = "Провод не соответствует нагрузке!"
                                    Else
                                        DataGridView1(2, 0).Style.BackColor = Color.White
                                    End If
                                Catch ex As Exception
                                End Try

                                ' The label is replaced here, so the later tests for "Провод ВЛН:"
                                ' and "Провод/Кабель ВЛ:" are false for PEREKL 0. The row copy at
                                ' the end therefore leaves slot 5 empty for this kind.
                                Label1000.Text = "Марка провода:"


                            End If
                            '''''''''''''''''''''''''''''''''''''''''''''''''''''''ОТВЕТВЛЕНИЕ
                            If My.Forms.Form1.PEREKL = 1 Or My.Forms.Form1.PEREKL = 3 Then

                                SplitContainer2.Panel1Collapsed = False
                                TabControl3.SelectedIndex = 0

                                Dim pposs As String = Posit4
                                If My.Forms.Form1.PEREKL = 1 Then
                                    ComboBox4V.Enabled = False
                                    ComboBox3V.Enabled = False

                                End If

                                '********************************
                                '************ НИЖНЕЕ ЛЕВОЕ ГРОВНО и ДАТАГРИД
                                Try
                                    ' Same Posit4 fill of DataGridView3 and ComboBox16V as for
                                    ' PEREKL 0, inside its own Try.
                                    If pposs <> "" And pposs <> "0" Then

                                        DataGridView3.RowCount = 1

                                        Dim mass() As String
                                        mass = pposs.Split(";")

                                        ComboBox16V.Items.Clear()

                                        For i As Integer = 1 To mass.Length
                                            ComboBox16V.Items.Add(CStr(i))

                                            ''''''''''''''''''''''''''''''''''
                                            Try
                                                '''''''''''''''''''''''''''''''''''''''''''''''''''''''
                                                Dim dgv7 As DataGridViewComboBoxCell = CType(DataGridView1(0, 0), DataGridViewComboBoxCell)  ''''''ЭТО ТИПО ВСЕ НУЖНЫЕ ПРОВОД 0-ю опору сверху берет

                                                Dim phas As String = mass(i - 1)

                                                If phas.StartsWith(" ") = True Then
                                                    phas = phas.Remove(0, 1)
                                                End If

                                                If i = 1 Then

                                                    Dim dgv6 As DataGridViewComboBoxCell = CType(DataGridView3(0, i - 1), DataGridViewComboBoxCell)  ''''нижний правый нач
                                                    For popr As Integer = 0 To dgv7.Items.Count - 1
                                                        dgv6.Items.Add(dgv7.Items(popr))
                                                    Next

                                                    If dgv6.Items.Contains(phas) = True Then
                                                        DataGridView3(0, 0).Value = phas
                                                    Else
                                                        dgv6.Items.Add(phas)
                                                        DataGridView3(0, 0).Value = phas
                                                    End If
                                                Else
                                                    DataGridView3.Rows.AddCopy(0)

                                                    Dim dgv6 As DataGridViewComboBoxCell = CType(DataGridView3(0, i - 1), DataGridViewComboBoxCell)  ''''нижний правый нач

                                                    If dgv6.Items.Contains(phas) = True Then
                                                        DataGridView3(0, i - 1).Value = phas
                                                    Else
                                                        dgv6.Items.Add(phas)
                                                        DataGridView3(0, i - 1).Value = phas
                                                    End If


                                                End If


                                            Catch ex As Exception
                                            End Try


                                        Next
                                        DataGridView3.CurrentCell = Nothing
                                        DataGridView3.ClearSelection()
                                    End If

                                Catch ex As Exception
                                End Try
                                '*********************************************

                                Try  ' 
                                    ' Same DataGridView4 row-count rule as for PEREKL 2.
                                    DataGridView4.RowCount = 0

                                    If DataGridView1.Columns(1).Visible = True Then
                                        If CInt(DataGridView1(1, 0).Value) > 5 Then
                                            DataGridView4.RowCount = 2
                                        Else
                                            DataGridView4.RowCount = 1
                                        End If
                                    Else
                                        DataGridView4.RowCount = DataGridView1.RowCount
                                    End If

                                    For i As Integer = 1 To DataGridView4.RowCount
                                        DataGridView4.Item(0, i - 1).Value = CStr(i)
                                    Next


                                    Dim osnova() As String
                                    Dim massivmarok() As String

                                    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                                    If Posit9 <> "" And Posit9 <> "0" Then
                                        osnova = Posit9.Split("^")  'длина АП 
                                        massivmarok = Posit10.Split("^") ''''марки проводов
                                        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                                        If osnova.Length = DataGridView4.RowCount And massivmarok.Length = DataGridView4.RowCount Then

                                            For i As Integer = 0 To osnova.Length - 1
                                                Dim masspoc() = osnova(i).Split(";")
                                                ' An item without ";" throws here and ends the fill
                                                ' for the rows after it.
                                                DataGridView4.Item(0, i).Value = masspoc(1)
                                                If masspoc(0) <> "" And masspoc(0) <> "0" And massivmarok(i) <> "" And massivmarok(i) <> "0" Then
                                                    If masspoc(0) <> "" Then
                                                        If masspoc(0).Contains("(1ф.№1)") = False And masspoc(0).Contains("(1ф.№2)") = False And masspoc(0).Contains("(1ф.№3)") = False And masspoc(0).Contains("(3ф.)") = False Then
                                                            masspoc(0) = masspoc(0) & " (3ф.)"
                                                        End If

                                                    End If

                                                    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                                                    If masspoc(0).Contains("(1ф.№1)") = True Then
                                                        DataGridView4.Item(1, i).Value = "1-ф. (ф. №1)"
                                                    End If
                                                    If masspoc(0).Contains("(1ф.№2)") = True Then
                                                        DataGridView4.Item(1, i).Value = "1-ф. (ф. №2)"
                                                    End If
                                                    If masspoc(0).Contains("(1ф.№3)") = True Then
                                                        DataGridView4.Item(1, i).Value = "1-ф. (ф. №3)"
                                                    End If
                                                    If masspoc(0).Contains("(3ф.)") = True Then
                                                        DataGridView4.Item(1, i).Value = "3-ф."
                                                    End If

                                                    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                                                    DataGridView4.Item(2, i).Value = masspoc(0).Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "")
                                                    DataGridView4.Item(3, i).Value = massivmarok(i)
                                                    DataGridView4.Item(4, i).Value = "+"

                                                End If
                                            Next
                                        End If

                                    Else

                                        ' Without Posit9, attribute 8 is split on "^". Each
                                        ' "a*b;c" item puts c into column 0 of its row, as long as
                                        ' there are no more items than rows. For example "x*y;4"
                                        ' gives "4". An item without "*" throws and ends the fill.
                                        Dim massmgg As String()
                                        massmgg = My.Forms.Form1.varAttributesBlPAM(8).TextString.Split("^")

                                        If massmgg.Length <= DataGridView4.RowCount Then
                                            For i As Integer = 0 To massmgg.Length - 1

                                                If massmgg(i) <> "" Then   '*-проводов в линии--^; кол АП-иков и длин АП;маркипров не из табл(по индексу) через ^; v1(не xml);малое строки на красном-базовая проверка;ячейка с выпадающим спицком в проекте
                                                    Dim masspoc() = massmgg(i).Split("*")
                                                    Dim masssvoy = masspoc(1).Split(";")
                                                    If masssvoy.Length = 2 Then
                                                        DataGridView4.Item(0, i).Value = masssvoy(1)
                                                    End If
                                                End If

                                            Next
                                        End If

                                    End If

                                    DataGridView4.CurrentCell = Nothing
                                    DataGridView4.ClearSelection()
                                Catch ex As Exception
                                End Try
                            End If
                        End If

                    Catch ex As Exception
                    End Try

                Catch ex As Exception
                End Try
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                '**********************************************************************
                '''''''''''''''''расчет delta ug для надписи опоры
                Try
                    'Вычисляем угол Угол поворота блок ref
                    Dim Pnt() As Double = New Double(2) {}
                    ' Builds the point at distance dynamic property 0 from the insertion point, in
                    ' the direction of property 1 taken as radians. The insertion point is read
                    ' from Form1.BlockPAM, while the properties come from Block. For example
                    ' insertion (0, 0), property 0 = 10 and property 1 = 0 give the point (10, 0).
                    Dim Pnt1() As Double = New Double(2) {}
                    Pnt1 = My.Forms.Form1.BlockPAM.InsertionPoint
                    Pnt(0) = Pnt1(0) + My.Forms.Form1.vardynamicblockpropertiesBlPAM(0).value * Math.Cos(My.Forms.Form1.vardynamicblockpropertiesBlPAM(1).value)
                    Pnt(1) = Pnt1(1) + My.Forms.Form1.vardynamicblockpropertiesBlPAM(0).value * Math.Sin(My.Forms.Form1.vardynamicblockpropertiesBlPAM(1).value)

                    Dim xxxe As Double = 0
                    ' On NanoCAD a temporary line is added to read its Angle and is deleted at
                    ' once. Other hosts use Utility.AngleFromXAxis. If the NanoCAD step fails,
                    ' xxxe stays 0.
                    If My.Forms.Form1.progIDstr = "NanoCAD.Application" Then
                        Try
                            Dim trdv = My.Forms.Form1.Activdoc.ModelSpace.AddLine(Pnt1, Pnt)
                            xxxe = trdv.Angle
                            trdv.delete()
                        Catch ex As Exception
                        End Try
                    Else
                        xxxe = My.Forms.Form1.Activdoc.Utility.AngleFromXAxis(Pnt1, Pnt)
                    End If

                    ' deltaUg is dynamic property 17 minus that angle. In the example above the
                    ' angle is 0, so deltaUg equals property 17.
                    deltaUg = My.Forms.Form1.vardynamicblockpropertiesBlPAM(17).value - xxxe
                    '************************************************************************************************************

                Catch ex As Exception
                End Try
                ' Proverca runs only for a PEREKL 2 block with "Магистральная линия" and the first
                ' ComboBox5V entry.
                If My.Forms.Form1.PEREKL = 2 And ComboBox9V.Text = "Магистральная линия" And ComboBox5V.SelectedIndex = 0 Then
                    Call Proverca()
                End If

                ' For "Ответвительная линия" ComboBox1 is hidden, whichever layout was chosen
                ' above.
                If ComboBox9V.Text = "Ответвительная линия" Then
                    ComboBox1.Visible = False
                End If

                ' PEREKL 0 empties TextBox3V, makes it read-only and hides ToolStripButton5. This
                ' runs before the row copy, so slot 24 is empty for this kind.
                If My.Forms.Form1.PEREKL = 0 Then
                    TextBox3V.ReadOnly = True
                    TextBox3V.Text = ""
                    ToolStripButton5.Visible = False
                Else
                    TextBox3V.ReadOnly = False
                End If


                ' The length label shows dynamic property 0 with one decimal, so 12.34 shows as
                ' "L=12.3" with the culture's decimal separator. Support-only templates and cable
                ' lighting hide the group and the label.
                If My.Forms.Form1.svoistva(17).ToLower.Contains("только опора") Or Label1000.Text = "Кабельное освещение:" Then
                    Label32.Text = ""
                    GroupBox1.Visible = False
                Else
                    GroupBox1.Visible = True
                    Label32.Text = "L=" & Format(CDbl(My.Forms.Form1.vardynamicblockpropertiesBlPAM(0).value), "0.0")

                End If

                '********************
                If Label1000.Text = "Кабельное освещение:" Then
                    DataGridView4.Visible = False
                End If

                ' The extra toolbar items stay visible only for PEREKL 2.
                If My.Forms.Form1.PEREKL <> 2 Then
                    ToolStripButton2.Visible = False
                    ToolStripSeparator3.Visible = False
                    ToolStripButton3.Visible = False
                    ToolStripSeparator2.Visible = False
                End If

                '0000000000000000000000000000000000000000000000
                '********************ИДЕТ ЗАПОЛНЕНИЕ ГЛОБАЛА МАССИВ*****************************
                '000000000000000000000000000000000000000000000000
                Try
                    ' Slots 0 to 50 of row Kolvl are cleared first, so nothing from an earlier
                    ' block remains in them.
                    For iikl As Integer = 0 To 50
                        masBLOCK2023(Kolvl, iikl) = ""
                    Next iikl

                    Try
                        ' Slot 0 takes the support number from TextBox2V and slot 1 stays empty.
                        ' Below, slot 2 takes the support name, slot 3 the template and slot 4 the
                        ' raw wire list.
                        masBLOCK2023(Kolvl, 0) = TextBox2V.Text
                        masBLOCK2023(Kolvl, 1) = ""
                    Catch ex As Exception
                    End Try

                    masBLOCK2023(Kolvl, DISTANCE) = TextBox6V.Text
                    masBLOCK2023(Kolvl, 2) = ComboBox4V.Text
                    masBLOCK2023(Kolvl, 3) = ComboBox3V.Text
                    masBLOCK2023(Kolvl, 4) = Posit1
                    masBLOCK2023(Kolvl, 5) = ""

                    ' VINOSKA1000 returns its text through Form1.VINOSKAPROVODполная, so that
                    ' field is read straight after each call. Mode 0 is used for "Провод/Кабель
                    ' ВЛ:" and 1 for "Провод ВЛН:". Any other label leaves slot 5 empty.
                    Try
                        If Label1000.Text = "Провод/Кабель ВЛ:" Then
                            Call My.Forms.Form1.VINOSKA1000(Posit1, masBLOCK2023(Kolvl, 3), 0)
                            masBLOCK2023(Kolvl, 5) = My.Forms.Form1.VINOSKAPROVODполная
                        End If
                        If Label1000.Text = "Провод ВЛН:" Then
                            Call My.Forms.Form1.VINOSKA1000(Posit1, masBLOCK2023(Kolvl, 3), 1)
                            masBLOCK2023(Kolvl, 5) = My.Forms.Form1.VINOSKAPROVODполная
                        End If
                    Catch ex As Exception
                    End Try

                    ' Slots 6, 7, 13, 14 and 15 hold the line kind, the raw make attribute, the
                    ' ComboBox5V index as text, and Posit9 and Posit10 (Posit9 with the default
                    ' tag added for PEREKL 0).
                    masBLOCK2023(Kolvl, 6) = ComboBox9V.Text
                    masBLOCK2023(Kolvl, 7) = Posit8
                    masBLOCK2023(Kolvl, 13) = CStr(ComboBox5V.SelectedIndex)
                    masBLOCK2023(Kolvl, 14) = Posit9
                    masBLOCK2023(Kolvl, 15) = Posit10
                    masBLOCK2023(Kolvl, 9) = "По умолчанию"
                    ' Slot 9 is "По умолчанию" unless the block has more than 60 dynamic
                    ' properties, in which case it takes property 64.
                    If Length > 60 Then
                        masBLOCK2023(Kolvl, 9) = My.Forms.Form1.vardynamicblockpropertiesBlPAM(64).value
                    End If
                    masBLOCK2023(Kolvl, 12) = ComboBox18V.Text
                    masBLOCK2023(Kolvl, 20) = TextBox4V.Text
                    masBLOCK2023(Kolvl, 21) = ToolStripButton27.Tag
                    masBLOCK2023(Kolvl, 22) = ToolStripButton28.Tag
                    masBLOCK2023(Kolvl, 23) = Spisotv
                    masBLOCK2023(Kolvl, 24) = TextBox3V.Text
                    ' For PEREKL 0, slot 25 is the part of the support number after "-", but only
                    ' when there is exactly one "-". For example "5-2" gives "2", while "5" and
                    ' "5-2-1" give "".
                    If My.Forms.Form1.PEREKL = 0 Then
                        masBLOCK2023(Kolvl, 32) = "Абонентское ответвление"
                        Dim rty() As String
                        rty = TextBox2V.Text.Split("-")
                        If rty.Length = 2 Then
                            masBLOCK2023(Kolvl, 25) = rty(1)
                        Else
                            masBLOCK2023(Kolvl, 25) = ""
                        End If

                    Else
                        masBLOCK2023(Kolvl, 25) = ""
                    End If

                    ' Slot 32 names the kind decided above. The template "8. Дополнительно"
                    ' overrides it with "Кабельное освещение".
                    If My.Forms.Form1.PEREKL = 1 Then
                        masBLOCK2023(Kolvl, 32) = "Магистральное ответвление"
                    End If
                    If My.Forms.Form1.PEREKL = 3 Then
                        masBLOCK2023(Kolvl, 32) = "Ответвление от существующей"
                    End If

                    If My.Forms.Form1.PEREKL = 2 Then
                        masBLOCK2023(Kolvl, 32) = "Основная трасса"
                    End If

                    If Shablon = "8. Дополнительно" Then
                        masBLOCK2023(Kolvl, 32) = "Кабельное освещение"
                    End If
                    masBLOCK2023(Kolvl, 26) = Shablon
                    masBLOCK2023(Kolvl, 37) = Posit4
                    ' Slots 16 to 19, 40 and 41 copy attributes 9, 13, 16, 17, 8 and 14 straight
                    ' from the block, without going through any control.
                    masBLOCK2023(Kolvl, 18) = My.Forms.Form1.varAttributesBlPAM(16).TextString
                    masBLOCK2023(Kolvl, 19) = My.Forms.Form1.varAttributesBlPAM(17).TextString
                    masBLOCK2023(Kolvl, 40) = My.Forms.Form1.varAttributesBlPAM(8).TextString
                    masBLOCK2023(Kolvl, 41) = My.Forms.Form1.varAttributesBlPAM(14).TextString
                    masBLOCK2023(Kolvl, 16) = My.Forms.Form1.varAttributesBlPAM(9).TextString
                    masBLOCK2023(Kolvl, 17) = My.Forms.Form1.varAttributesBlPAM(13).TextString
                    ' Slot 26 was set to Shablon above and is written again here from
                    ' svoistva(17), which holds the same template once its assignment has run.
                    masBLOCK2023(Kolvl, 26) = My.Forms.Form1.svoistva(17)
                    ' Slots 54 and 55 take the make and plant decided earlier. If neither source
                    ' gave one, they hold whatever an earlier block left in Form1.
                    masBLOCK2023(Kolvl, 54) = My.Forms.Form1.marcaOPOR
                    masBLOCK2023(Kolvl, 55) = My.Forms.Form1.zavodOPOR

                    ' Slot 50 takes Svayz as it is. The multi-block path stores XData item 5 there
                    ' instead.
                    masBLOCK2023(Kolvl, 50) = Svayz

                Catch ex As Exception
                End Try

                ' Ends the single-block fill: SvoistvIZM goes back to 0 and the editor panel is
                ' shown.
                My.Forms.Form1.SvoistvIZM = 0
                SplitContainer1.Visible = True
                '''''''''''''''''''''''''''''
            Catch ex As Exception
            End Try

        Else
            '########################################################################
            '############ ЗАПОЛНЕНИЕ "БОЛЬШОГО" ГЛОБАЛА МАССИВА#########################
            '########################################################################

            My.Forms.Form1.SvoistvIZM = 1

            ' Per-block merge. Each call handles the block at row Kolvl, which the caller sets.
            ' Row 1 seeds the controls that every later block is compared with, so the first block
            ' must arrive with Kolvl = 1.
            CheckBox1.Enabled = False
            CheckBox1.Checked = False
            If Kolvl = 1 Then
                TabControl1.SelectedIndex = 5

            End If
            ' The shared arrays are replaced for each block, so after the last call they describe
            ' the last block. Each row keeps its own block's arrays in slots 52 and 53.
            My.Forms.Form1.varAttributesBlPAM = Block.GetAttributes     '''''''
            My.Forms.Form1.vardynamicblockpropertiesBlPAM = Block.GetDynamicBlockProperties

            Dim Shablon As String = My.Forms.Form1.vardynamicblockpropertiesBlPAM(23).value ''''''
            Dim Length As Integer = My.Forms.Form1.vardynamicblockpropertiesBlPAM.Length    '''''''''

            Try
                For iikl As Integer = 0 To 50
                    masBLOCK2023(Kolvl, iikl) = ""
                Next iikl

                Try

                    ' Here Posit1 is attribute 1, the label, not the wire list it is in the
                    ' single-block path. Width codes are stripped the same way as for navigak
                    ' there.
                    Dim Posit1 As String = My.Forms.Form1.varAttributesBlPAM(1).TextString

                    Try
                        While Posit1.Contains("\W")
                            Dim start1URADL As Integer = Posit1.IndexOf("\W")
                            Dim start2URADL As Integer
                            If Posit1.IndexOf(";", start1URADL) >= 0 Then
                                start2URADL = Posit1.IndexOf(";", start1URADL)
                            Else
                                start2URADL = Posit1.IndexOf("}", start1URADL)
                            End If
                            If start2URADL < 0 Then Exit While
                            Posit1 = Posit1.Remove(start1URADL, start2URADL - start1URADL + 1)
                        End While
                    Catch ex As Exception
                    End Try


                    Try
                        ' Slot 2 is the label text after "\P". A label without "\P" gives
                        ' Remove(0, 1), which drops only its first character.
                        masBLOCK2023(Kolvl, 2) = Posit1.Remove(0, Posit1.IndexOf("\P") + 2)
                    Catch ex As Exception
                    End Try

                    ' The kind follows the same label and template rules as in the single-block
                    ' path, but it is stored as text in slot 32 instead of in PEREKL.
                    If Posit1.Contains("Отв.") And (Shablon = "3. Ответвление" Or Shablon = "6. Ответвление (без выноски провода)") Then

                        masBLOCK2023(Kolvl, 32) = "Абонентское ответвление"

                    Else
                        If Shablon = "3. Ответвление" Or Shablon = "6. Ответвление (без выноски провода)" Then
                            masBLOCK2023(Kolvl, 32) = "Магистральное ответвление"

                        Else

                            If Shablon = "4. От существующей" Or Shablon = "7. Существующая (без выноски провода)" Then
                                masBLOCK2023(Kolvl, 32) = "Ответвление от существующей"
                            Else
                                masBLOCK2023(Kolvl, 32) = "Основная трасса"

                            End If

                        End If
                    End If

                    If Shablon = "8. Дополнительно" Then
                        masBLOCK2023(Kolvl, 32) = "Кабельное освещение"

                    End If


                    ' Slot 0 is the support number, cleaned as in the single-block path. Without
                    ' "\P" the Substring throws, and slots 0, 1 and 25 stay empty from the
                    ' clearing above.
                    masBLOCK2023(Kolvl, 0) = Posit1.Substring(0, Posit1.IndexOf("\P")).Replace("{\L", "").Replace("}", "").Replace("%%U", "").Replace("Отв. №", "")
                    masBLOCK2023(Kolvl, 1) = ""

                    If masBLOCK2023(Kolvl, 32) = "Абонентское ответвление" Then
                        Dim rty() As String
                        rty = masBLOCK2023(Kolvl, 0).Split("-")
                        If rty.Length = 2 Then
                            masBLOCK2023(Kolvl, 25) = rty(1)
                        Else
                            masBLOCK2023(Kolvl, 25) = ""
                        End If
                    Else
                        masBLOCK2023(Kolvl, 25) = ""
                    End If

                Catch ex As Exception
                End Try

                ' Slot 4 holds the wire list, attribute 0, which the later wire-grid and merge
                ' checks parse.
                masBLOCK2023(Kolvl, 3) = My.Forms.Form1.varAttributesBlPAM(2).TextString
                masBLOCK2023(Kolvl, 4) = My.Forms.Form1.varAttributesBlPAM(0).TextString
                masBLOCK2023(Kolvl, 5) = ""
                masBLOCK2023(Kolvl, 6) = My.Forms.Form1.varAttributesBlPAM(6).TextString


                ' An empty line kind defaults to "Магистральная линия", and that default is also
                ' written back into the block's attribute.
                If masBLOCK2023(Kolvl, 6) = "" Then
                    masBLOCK2023(Kolvl, 6) = "Магистральная линия"
                    My.Forms.Form1.varAttributesBlPAM(6).TextString = "Магистральная линия"

                End If
                ' Slot 8 keeps the handle and slot DISTANCE the layer, which the layer merge below
                ' compares.
                masBLOCK2023(Kolvl, 8) = Block.Handle
                masBLOCK2023(Kolvl, DISTANCE) = Block.Layer
                masBLOCK2023(Kolvl, 12) = My.Forms.Form1.varAttributesBlPAM(18).TextString
                masBLOCK2023(Kolvl, 13) = My.Forms.Form1.varAttributesBlPAM(19).TextString
                masBLOCK2023(Kolvl, 9) = "По умолчанию"
                If Length > 60 Then
                    masBLOCK2023(Kolvl, 9) = My.Forms.Form1.vardynamicblockpropertiesBlPAM(64).value
                End If

                ' Slots 35 and 36 record the wire and length callouts as "1" or "0". They use the
                ' same template and visibility rules that set Button8V and Button9V in the
                ' single-block path.
                Try
                    If Shablon = "2. Только опора" Or Shablon = "5. Основной (без выноски провода)" Or Shablon = "6. Ответвление (без выноски провода)" Or Shablon = "7. Существующая (без выноски провода)" Then
                        masBLOCK2023(Kolvl, 35) = "0"
                        masBLOCK2023(Kolvl, 36) = "0"
                    Else
                        If My.Forms.Form1.varAttributesBlPAM(0).invisible = True Then
                            masBLOCK2023(Kolvl, 35) = "0"
                        Else
                            masBLOCK2023(Kolvl, 35) = "1"
                        End If

                        If My.Forms.Form1.varAttributesBlPAM(5).invisible = True Then
                            masBLOCK2023(Kolvl, 36) = "0"
                        Else
                            masBLOCK2023(Kolvl, 36) = "1"
                        End If

                    End If

                Catch ex As Exception
                End Try

                ' The XData slots are reset first, so a block without "KVL_proekt" data stores
                ' empty values.
                masBLOCK2023(Kolvl, 20) = ""
                masBLOCK2023(Kolvl, 23) = ""
                masBLOCK2023(Kolvl, 21) = ""
                masBLOCK2023(Kolvl, 22) = ""


                Try
                    Dim Xdatabl1, Xdatabl2 As Object
                    Xdatabl1 = Nothing 'имя приложения
                    Xdatabl2 = Nothing
                    ' -------------- массив со значениями
                    '(0) = "#2046(КВЛ)"
                    '(1) = "00000000000C9048"
                    '(2) = "00000000000C9040"
                    '(3) = "Провод X далее" '4 - номер провода
                    '(4) = "-1" '5 - количество линий
                    Block.GetXData("KVL_proekt", Xdatabl2, Xdatabl1)

                    ' Slot 20 takes item 4, except when item 4 is "-1" or item 3 is "4", which
                    ' leave it empty. Slot 20 later feeds the Lvseust total.
                    If Xdatabl1(4) = "-1" Or Xdatabl1(3) = "4" Then
                        masBLOCK2023(Kolvl, 20) = ""
                    Else
                        masBLOCK2023(Kolvl, 20) = Xdatabl1(4)
                    End If

                    masBLOCK2023(Kolvl, 23) = Xdatabl1(3)

                    If Xdatabl1(1) <> "0" And Xdatabl1(1) <> "" Then
                        masBLOCK2023(Kolvl, 21) = Xdatabl1(1)
                    End If
                    If Xdatabl1(2) <> "0" And Xdatabl1(2) <> "" Then
                        masBLOCK2023(Kolvl, 22) = Xdatabl1(2)
                    End If

                    ' Item 5 goes to slot 50. A value array with only five items throws here,
                    ' after the other XData slots are already set.
                    masBLOCK2023(Kolvl, 50) = Xdatabl1(5)
                Catch ex As Exception
                End Try

                ' Slot 24 is attribute 3 as read. The Otmetka override of the single-block path
                ' does not apply here.
                masBLOCK2023(Kolvl, 24) = My.Forms.Form1.varAttributesBlPAM(3).TextString

                masBLOCK2023(Kolvl, 26) = Shablon
                ' Slots 37, 14, 15 and 7 are the raw attributes that the single-block path reads
                ' as Posit4, Posit9, Posit10 and Posit8.
                masBLOCK2023(Kolvl, 37) = My.Forms.Form1.varAttributesBlPAM(11).TextString

                masBLOCK2023(Kolvl, 14) = My.Forms.Form1.varAttributesBlPAM(DISTANCE).TextString
                masBLOCK2023(Kolvl, 15) = My.Forms.Form1.varAttributesBlPAM(12).TextString
                masBLOCK2023(Kolvl, 7) = My.Forms.Form1.varAttributesBlPAM(7).TextString
                masBLOCK2023(Kolvl, 18) = My.Forms.Form1.varAttributesBlPAM(16).TextString
                masBLOCK2023(Kolvl, 19) = My.Forms.Form1.varAttributesBlPAM(17).TextString
                masBLOCK2023(Kolvl, 40) = My.Forms.Form1.varAttributesBlPAM(8).TextString
                masBLOCK2023(Kolvl, 41) = My.Forms.Form1.varAttributesBlPAM(14).TextString
                masBLOCK2023(Kolvl, 16) = My.Forms.Form1.varAttributesBlPAM(9).TextString
                masBLOCK2023(Kolvl, 17) = My.Forms.Form1.varAttributesBlPAM(13).TextString
            Catch ex As Exception
            End Try


            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''"ЗАЩИТА"''''''
            '- количество проводов в линии ^ кол АП -иков и длин  АП (*) маркипров не из табл (по индексу) через ^ v1(не xml); малое строки на красном-базовая проверка; ячейка с выпадающим спицком в проекте

            Try   ''''"защита" ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                ' Layer merge: an empty box takes this block's layer, and a different layer turns
                ' it into "*РАЗНЫЕ*". Once it reads "*РАЗНЫЕ*", no later block changes it.
                If TextBox6V.Text <> "*РАЗНЫЕ*" Then
                    If TextBox6V.Text = "" Then
                        TextBox6V.Text = masBLOCK2023(Kolvl, DISTANCE)
                    Else
                        If TextBox6V.Text <> masBLOCK2023(Kolvl, DISTANCE) Then
                            TextBox6V.Text = "*РАЗНЫЕ*"
                        End If
                    End If
                    If TextBox6V.Text <> Block.Layer And TextBox6V.Text <> "*РАЗНЫЕ*" Then
                        Block.Layer = TextBox6V.Text
                    End If

                End If

            Catch ex As Exception
            End Try
            Try    ''''"защита" ''''''''''''''типовой проект''''''''''''''''''''''''''''''''
                ' Template merge: an empty combo takes this block's template if the base lists it,
                ' setting the tooltip and black label; a missing template turns Label5V red. A
                ' later block with another template sets "*РАЗНЫЕ*" on both combos, clears the
                ' label and hides and empties the upper grid.
                If ComboBox3V.Text <> "*РАЗНЫЕ*" Then


                    Dim massbyd As String = masBLOCK2023(Kolvl, 3)

                    If ComboBox3V.Items.Count = 0 Or Not (My.Forms.Первоначальная_База.DataGridView1.Rows.Count = ComboBox3V.Items.Count) Then 'NOT
                        ToolTip1.SetToolTip(ComboBox3V, "")
                        ComboBox3V.Items.Clear()
                        For i As Integer = 0 To My.Forms.Первоначальная_База.DataGridView1.Rows.Count - 1
                            ComboBox3V.Items.Add(My.Forms.Первоначальная_База.DataGridView1.Item(1, i).Value)
                        Next
                    End If
                    If ComboBox3V.Text = "" Or ComboBox3V.Text = Nothing Then
                        If ComboBox3V.Items.Contains(massbyd) = True Then
                            ComboBox3V.Text = massbyd
                            Label5V.ForeColor = Color.Black
                            ComboBox4V.Items.Clear()
                            ToolTip1.SetToolTip(ComboBox4V, "")
                            For rr As Integer = 0 To My.Forms.Первоначальная_База.DataGridView1.Rows.Count - 1
                                If My.Forms.Первоначальная_База.DataGridView1.Item(1, rr).Value = massbyd Then
                                    ToolTip1.SetToolTip(ComboBox3V, My.Forms.Первоначальная_База.DataGridView1.Item(2, rr).Value)
                                End If
                            Next
                        Else
                            Label5V.ForeColor = Color.Red
                            ToolTip1.SetToolTip(ComboBox3V, "В базе данных нет типового " & massbyd & "!")
                        End If
                    Else
                        If ComboBox3V.Text <> massbyd Then
                            ComboBox3V.Items.Add("*РАЗНЫЕ*")
                            ComboBox3V.Text = "*РАЗНЫЕ*"
                            ToolTip1.SetToolTip(ComboBox3V, "Выбраны разные типовые проекты!")
                            ComboBox4V.Items.Add("*РАЗНЫЕ*")
                            ComboBox4V.Text = "*РАЗНЫЕ*"
                            ToolTip1.SetToolTip(ComboBox4V, "Выбраны разные опоры!")
                            Label1000.Text = ""
                            DataGridView1.Visible = False
                            DataGridView1.Rows.Clear()
                            ComboBox1.Visible = False

                        End If

                    End If

                End If
            Catch ex As Exception
            End Try

            Try  ' с длиной АПвыбор длины анкерного пролета в коробке
                ' The first block sets the line kind. A later block only marks a difference, and a
                ' box already reading "*РАЗНЫЕ*" is left alone.
                If Kolvl = 1 Then
                    ComboBox9V.Text = masBLOCK2023(Kolvl, 6)
                Else
                    If ComboBox9V.Text <> "*РАЗНЫЕ*" Then
                        If ComboBox9V.Text <> masBLOCK2023(Kolvl, 6) Then
                            ComboBox9V.Items.Add("*РАЗНЫЕ*")
                            ComboBox9V.Text = "*РАЗНЫЕ*"
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try

            Try

                ' The first block sets PEREKL from slot 32, with "Кабельное освещение" counting as
                ' kind 2 like "Основная трасса". A later block of another kind sets PEREKL to
                ' DISTANCE, and after that no more blocks are compared.
                If Kolvl = 1 Then
                    If masBLOCK2023(Kolvl, 32) = "Абонентское ответвление" Then
                        My.Forms.Form1.PEREKL = 0
                    End If

                    If masBLOCK2023(Kolvl, 32) = "Магистральное ответвление" Then
                        My.Forms.Form1.PEREKL = 1
                    End If

                    If masBLOCK2023(Kolvl, 32) = "Ответвление от существующей" Then
                        My.Forms.Form1.PEREKL = 3
                    End If


                    If masBLOCK2023(Kolvl, 32) = "Основная трасса" Or masBLOCK2023(Kolvl, 32) = "Кабельное освещение" Then
                        My.Forms.Form1.PEREKL = 2
                    End If
                Else
                    If My.Forms.Form1.PEREKL <> DISTANCE Then
                        Dim ostr As Integer = 2
                        If masBLOCK2023(Kolvl, 32) = "Абонентское ответвление" Then
                            ostr = 0
                        End If

                        If masBLOCK2023(Kolvl, 32) = "Магистральное ответвление" Then
                            ostr = 1
                        End If

                        If masBLOCK2023(Kolvl, 32) = "Ответвление от существующей" Then
                            ostr = 3
                        End If


                        If masBLOCK2023(Kolvl, 32) = "Основная трасса" Or masBLOCK2023(Kolvl, 32) = "Кабельное освещение" Then
                            ostr = 2
                        End If

                        If My.Forms.Form1.PEREKL <> ostr Then
                            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                            My.Forms.Form1.PEREKL = DISTANCE
                        End If
                    End If
                End If

            Catch ex As Exception 'тип ответвления
            End Try


            Try 'защита 'защита 'защита 'защита 'защита 'защита 'защита 'защита 'защита 'защита 'защита 'защита
                If TextBox2V.Text <> "*РАЗНЫЕ*" Then

                    Dim clj As String = ""
                    ' The number is cut down to its text before the digits, so blocks numbered
                    ' alike compare equal. A single digit run is removed wherever it is; with
                    ' several runs only the text before the first is kept; a number that starts
                    ' with digits gives "". For example "ВЛ12" gives "ВЛ", "Оп.5-2" gives "Оп.",
                    ' and "12" gives "".
                    Dim strsohr As String = masBLOCK2023(Kolvl, 0) + masBLOCK2023(Kolvl, 1)
                    Dim matched As String() = (From M As Match In Regex.Matches(strsohr, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray()

                    If matched.Length = 1 Then
                        clj = strsohr.Replace(matched(0), "")
                    Else
                        If matched.Length = 0 Then
                            clj = strsohr
                        Else
                            If strsohr.IndexOf(matched(0)) <> 0 Then
                                clj = strsohr.Substring(0, strsohr.IndexOf(matched(0)))
                            Else
                                clj = ""
                            End If
                        End If
                    End If
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    If Kolvl = 1 Then
                        ' The first block's prefix is shown, and a later block with a different
                        ' prefix turns the box into "*РАЗНЫЕ*".
                        TextBox2V.Text = clj
                    Else
                        If TextBox2V.Text <> clj Then
                            TextBox2V.Text = "*РАЗНЫЕ*"
                        End If
                    End If

                End If
            Catch ex As Exception
            End Try
            Try  ' защита ' защита ' защита ' защита ' защита
                ' Only the first block, and only when its template is in the base, rebuilds the
                ' upper grid from slot 4. It works the same way as the single-block path does from
                ' Posit1, with massivolo in place of Massajj and jjj as its entry count.
                If Label5V.ForeColor = Color.Black And Kolvl = 1 Then

                    Dim massivolo(100, 3) ', Massaj глобальный

                    Dim jjj = 0
                    Dim kkk = 0

                    Try
                        DataGridView1.Rows.Clear()
                        DataGridView1.RowCount = 1
                        DataGridView1.Refresh()
                        DataGridView1.Columns(1).Visible = False
                        DataGridView1.Columns(2).Visible = True
                    Catch ex As Exception
                    End Try

                    If masBLOCK2023(Kolvl, 4) <> "" Then

                        Dim svoistva7 As String = ""
                        Dim y_podPar4() As String
                        y_podPar4 = masBLOCK2023(Kolvl, 4).Split("; ")

                        Try
                            If y_podPar4.Length > 0 Then

                                For z = 0 To y_podPar4.Length - 1

                                    svoistva7 = y_podPar4(z)

                                    If svoistva7.Substring(0, 1) = " " Then
                                        svoistva7 = svoistva7.Remove(0, 1)
                                    End If

                                    ' Same "count х(name)" parse as in the single-block path. An
                                    ' empty entry or a count that is not a number ends the parse.
                                    If svoistva7.Contains("х(") Then
                                        Dim start As Integer = svoistva7.IndexOf("х(")
                                        massivolo(jjj, 0) = svoistva7.Remove(0, start).Replace("х(", "").Replace(")", "")
                                        massivolo(jjj, 1) = CInt(svoistva7.Substring(0, start))
                                        massivolo(jjj, 2) = 1
                                        massivolo(jjj, 3) = 0
                                    Else
                                        massivolo(jjj, 0) = svoistva7
                                        massivolo(jjj, 1) = 0
                                        massivolo(jjj, 2) = 1
                                        massivolo(jjj, 3) = 0
                                    End If

                                    jjj += 1
                                Next
                            End If
                        Catch ex As Exception
                        End Try

                        Try
                            Dim k As Integer
                            For k = 0 To My.Forms.Первоначальная_База.DataGridView1.Rows.Count - 1
                                If ComboBox3V.Text = My.Forms.Первоначальная_База.DataGridView1.Item(1, k).Value Then
                                    ToolTip1.SetToolTip(ComboBox3V, My.Forms.Первоначальная_База.DataGridView1.Item(2, k).Value)
                                    If My.Forms.Первоначальная_База.DataGridView1.Item(3, k).Value = "ВЛН 0,4кВ" And ComboBox4V.Enabled = True Then
                                        kkk = 1
                                        Label1000.Text = "Провод ВЛН:"
                                        ComboBox1.Visible = True
                                        For kl As Integer = 0 To My.Forms.Первоначальная_База.DataGridView5.Rows.Count - 1
                                            Try
                                                Dim massivprov() As String = My.Forms.Первоначальная_База.DataGridView5.Item(DISTANCE, kl).Value.ToString.Split("^")
                                                For p = 0 To massivprov.Length - 1
                                                    If massivprov(k) = "1" Then

                                                        Dim dgt As DataGridViewComboBoxCell = CType(DataGridView1(0, p), DataGridViewComboBoxCell)
                                                        dgt.Items.Add(My.Forms.Первоначальная_База.DataGridView5.Item(1, kl).Value.ToString & " " & My.Forms.Первоначальная_База.DataGridView5.Item(2, kl).Value.ToString)
                                                        Exit For
                                                    End If
                                                Next

                                            Catch ex As Exception
                                            End Try

                                        Next

                                        Dim dtdttd As DataGridViewComboBoxCell = CType(DataGridView1(1, 0), DataGridViewComboBoxCell)

                                        For sv = 0 To My.Forms.Первоначальная_База.DataGridView3.Rows.Count - 1
                                            If My.Forms.Первоначальная_База.DataGridView3.Item(11, sv).Value = ComboBox3V.Text Then
                                                If Not dtdttd.Items.Contains(My.Forms.Первоначальная_База.DataGridView3.Item(3, sv).Value) Then
                                                    dtdttd.Items.Add(My.Forms.Первоначальная_База.DataGridView3.Item(3, sv).Value)
                                                End If
                                            End If
                                        Next


                                    Else
                                        If My.Forms.Первоначальная_База.DataGridView1.Item(3, k).Value = "Кабельное освещение" Then

                                            ComboBox1.Visible = False
                                            Label1000.Text = "Кабельное освещение:"
                                            '******************очищаем верхний ДатаГрид и массив
                                            DataGridView1.Rows.Clear()
                                            DataGridView1.Visible = False
                                        Else
                                            ComboBox1.Visible = True
                                            Label1000.Text = "Провод/Кабель ВЛ:"
                                            DataGridView1.Visible = True
                                            ComboBox18V.Items.Clear()

                                            '*****************заполняем все таросы в объекте
                                            For kl As Integer = 0 To My.Forms.Первоначальная_База.DataGridView5.Rows.Count - 1

                                                Try
                                                    If My.Forms.Первоначальная_База.DataGridView5.Item(1, kl).Value.ToString = "Трос" Then
                                                        ComboBox18V.Items.Add(My.Forms.Первоначальная_База.DataGridView5.Item(2, kl).Value)
                                                    End If
                                                Catch ex As Exception
                                                End Try

                                                Try
                                                    Dim massivprov() As String = My.Forms.Первоначальная_База.DataGridView5.Item(DISTANCE, kl).Value.ToString.Split("^")

                                                    For p = 0 To massivprov.Length - 1
                                                        If massivprov(k) = "1" Then
                                                            Dim dgt As DataGridViewComboBoxCell = CType(DataGridView1(0, p), DataGridViewComboBoxCell)
                                                            dgt.Items.Add(My.Forms.Первоначальная_База.DataGridView5.Item(1, kl).Value.ToString & " " & My.Forms.Первоначальная_База.DataGridView5.Item(2, kl).Value.ToString)
                                                            Try
                                                                For pop = 0 To jjj - 1
                                                                    If My.Forms.Первоначальная_База.DataGridView5.Item(1, kl).Value.ToString & " " & My.Forms.Первоначальная_База.DataGridView5.Item(2, kl).Value.ToString = massivolo(pop, 0) Then
                                                                        massivolo(pop, 3) = 1
                                                                        If massivolo(pop, 1) <> 0 Then
                                                                            If My.Forms.Первоначальная_База.DataGridView5.Item(21, kl).Value.ToString = "1" Then
                                                                                massivolo(pop, 2) = massivolo(pop, 1) / 3
                                                                            Else
                                                                                massivolo(pop, 2) = massivolo(pop, 1)
                                                                            End If
                                                                        End If


                                                                    End If
                                                                Next
                                                            Catch ex As Exception
                                                            End Try
                                                            Exit For
                                                        End If
                                                    Next

                                                Catch ex As Exception
                                                End Try

                                            Next

                                        End If

                                    End If
                                    Exit For
                                Else
                                    If k = My.Forms.Первоначальная_База.DataGridView1.Rows.Count - 1 Then

                                        Try

                                            For kl As Integer = 0 To My.Forms.Первоначальная_База.DataGridView5.Rows.Count - 1

                                                Try
                                                    For pop = 0 To jjj - 1
                                                        If My.Forms.Первоначальная_База.DataGridView5.Item(1, kl).Value.ToString & " " & My.Forms.Первоначальная_База.DataGridView5.Item(2, kl).Value.ToString = massivolo(pop, 0) Then
                                                            massivolo(pop, 3) = 1
                                                            If massivolo(pop, 1) <> 0 Then
                                                                If My.Forms.Первоначальная_База.DataGridView5.Item(21, kl).Value.ToString = "1" Then
                                                                    massivolo(pop, 2) = massivolo(pop, 1) / 3
                                                                Else
                                                                    massivolo(pop, 2) = massivolo(pop, 1)
                                                                End If
                                                            End If
                                                            Exit For
                                                        End If
                                                    Next
                                                Catch ex As Exception
                                                End Try

                                            Next

                                        Catch ex As Exception
                                        End Try
                                    End If

                                End If

                            Next
                        Catch ex As Exception
                        End Try

                        ' Same row build as in the single-block path: each entry gives
                        ' massivolo(j, 2) rows, and unknown names or counts turn column 2 red.
                        Try
                            If Label1000.Text <> "Кабельное освещение:" Then
                                Dim yj As Integer = 0

                                For j = 0 To jjj - 1 '''''ЭТО ЦИКЛ ЛИНИЙ И ПРОВОДОВ В НИХ Строки количество дат гриди ВЕРХНЕГО НАЧАЛО без присоединения

                                    For i = 1 To massivolo(j, 2) '''''

                                        If yj = 0 Then
                                            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                                            Dim dt As DataGridViewComboBoxCell = CType(DataGridView1(0, yj), DataGridViewComboBoxCell)
                                            If dt.Items.Contains(massivolo(j, 0)) Then
                                                DataGridView1(0, yj).Value = massivolo(j, 0)
                                            Else
                                                dt.Items.Add(massivolo(j, 0))
                                                DataGridView1(0, yj).Value = massivolo(j, 0)
                                                DataGridView1(2, yj).Style.BackColor = Color.Red

                                            End If

                                            If kkk = 1 Then
                                                Dim dt2 As DataGridViewComboBoxCell = CType(DataGridView1(1, yj), DataGridViewComboBoxCell)
                                                If dt2.Items.Contains(CStr(massivolo(j, 1))) Then
                                                    DataGridView1(1, yj).Value = CStr(massivolo(j, 1))
                                                Else
                                                    dt2.Items.Add(CStr(massivolo(j, 1)))
                                                    DataGridView1(1, yj).Value = CStr(massivolo(j, 1))
                                                    DataGridView1(2, yj).Style.BackColor = Color.Red

                                                End If
                                            End If


                                        Else ''''''

                                            DataGridView1.Rows.AddCopy(0)
                                            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                                            Dim dt As DataGridViewComboBoxCell = CType(DataGridView1(0, yj), DataGridViewComboBoxCell)
                                            If dt.Items.Contains(massivolo(j, 0)) Then
                                                DataGridView1(0, yj).Value = massivolo(j, 0)
                                            Else
                                                dt.Items.Add(massivolo(j, 0))
                                                DataGridView1(0, yj).Value = massivolo(j, 0)
                                                DataGridView1(2, yj).Style.BackColor = Color.Red

                                            End If
                                        End If

                                        yj += 1
                                    Next

                                Next
                            End If
                        Catch ex As Exception
                        End Try

                    Else
                        ' With no wire list, the first block's grid is reset and only the
                        ' template's lists are filled, as in the single-block path.
                        Try
                            DataGridView1.Rows.Clear()
                            DataGridView1.RowCount = 1
                            DataGridView1.Refresh()
                            DataGridView1.Columns(2).Visible = True
                        Catch ex As Exception
                        End Try

                        Try
                            Dim k As Integer
                            For k = 0 To My.Forms.Первоначальная_База.DataGridView1.Rows.Count - 1
                                If ComboBox3V.Text = My.Forms.Первоначальная_База.DataGridView1.Item(1, k).Value Then
                                    ToolTip1.SetToolTip(ComboBox3V, My.Forms.Первоначальная_База.DataGridView1.Item(2, k).Value)
                                    If My.Forms.Первоначальная_База.DataGridView1.Item(3, k).Value = "ВЛН 0,4кВ" And ComboBox4V.Enabled = True Then
                                        kkk = 1
                                        Label1000.Text = "Провод ВЛН:"
                                        ComboBox1.Visible = True
                                        For kl As Integer = 0 To My.Forms.Первоначальная_База.DataGridView5.Rows.Count - 1
                                            Try
                                                Dim massivprov() As String = My.Forms.Первоначальная_База.DataGridView5.Item(DISTANCE, kl).Value.ToString.Split("^")
                                                For p = 0 To massivprov.Length - 1
                                                    If massivprov(k) = "1" Then

                                                        Dim dgt As DataGridViewComboBoxCell = CType(DataGridView1(p, 0), DataGridViewComboBoxCell)
                                                        dgt.Items.Add(My.Forms.Первоначальная_База.DataGridView5.Item(1, kl).Value.ToString & " " & My.Forms.Первоначальная_База.DataGridView5.Item(2, kl).Value.ToString)
                                                        Exit For
                                                    End If
                                                Next

                                            Catch ex As Exception
                                            End Try

                                        Next

                                        Dim dtdttd As DataGridViewComboBoxCell = CType(DataGridView1(1, 0), DataGridViewComboBoxCell)

                                        For sv = 0 To My.Forms.Первоначальная_База.DataGridView3.Rows.Count - 1
                                            If My.Forms.Первоначальная_База.DataGridView3.Item(11, sv).Value = ComboBox3V.Text Then
                                                If Not dtdttd.Items.Contains(My.Forms.Первоначальная_База.DataGridView3.Item(3, sv).Value) Then
                                                    dtdttd.Items.Add(My.Forms.Первоначальная_База.DataGridView3.Item(3, sv).Value)
                                                End If
                                            End If
                                        Next


                                    Else
                                        If My.Forms.Первоначальная_База.DataGridView1.Item(3, k).Value = "Кабельное освещение" Then

                                            ComboBox1.Visible = False
                                            Label1000.Text = "Кабельное освещение:"
                                            '******************очищаем верхний ДатаГрид и массив
                                            DataGridView1.Rows.Clear()
                                            DataGridView1.Visible = False
                                        Else
                                            ComboBox1.Visible = True
                                            Label1000.Text = "Провод/Кабель ВЛ:"
                                            DataGridView1.Visible = True
                                            ComboBox18V.Items.Clear()
                                            '*****************заполняем все таросы в объекте
                                            For kl As Integer = 0 To My.Forms.Первоначальная_База.DataGridView5.Rows.Count - 1

                                                Try
                                                    If My.Forms.Первоначальная_База.DataGridView5.Item(1, kl).Value.ToString = "Трос" Then
                                                        ComboBox18V.Items.Add(My.Forms.Первоначальная_База.DataGridView5.Item(2, kl).Value)
                                                    End If
                                                Catch ex As Exception
                                                End Try

                                                Try
                                                    Dim massivprov() As String = My.Forms.Первоначальная_База.DataGridView5.Item(DISTANCE, kl).Value.ToString.Split("^")

                                                    For p = 0 To massivprov.Length - 1
                                                        If massivprov(k) = "1" Then
                                                            Dim dgt As DataGridViewComboBoxCell = CType(DataGridView1(p, 0), DataGridViewComboBoxCell)
                                                            dgt.Items.Add(My.Forms.Первоначальная_База.DataGridView5.Item(1, kl).Value.ToString & " " & My.Forms.Первоначальная_База.DataGridView5.Item(2, kl).Value.ToString)

                                                            Try
                                                                For pop = 0 To jjj - 1
                                                                    If My.Forms.Первоначальная_База.DataGridView5.Item(1, kl).Value.ToString & " " & My.Forms.Первоначальная_База.DataGridView5.Item(2, kl).Value.ToString = massivolo(pop, 0) Then
                                                                        massivolo(pop, 3) = 1
                                                                        If massivolo(pop, 1) <> 0 Then
                                                                            If My.Forms.Первоначальная_База.DataGridView5.Item(21, kl).Value.ToString = "1" Then
                                                                                massivolo(pop, 2) = massivolo(pop, 1) / 3
                                                                            Else
                                                                                massivolo(pop, 2) = massivolo(pop, 1)
                                                                            End If
                                                                        End If
                                                                    End If
                                                                Next
                                                            Catch ex As Exception
                                                            End Try

                                                            Exit For
                                                        End If
                                                    Next
                                                Catch ex As Exception
                                                End Try

                                            Next
                                            '********************ИНАЧЕ 


                                        End If

                                    End If 'оба

                                    Exit For
                                Else


                                    '*******************очищаем верхний ДатаГрид и массив
                                    If (k = (My.Forms.Первоначальная_База.DataGridView1.Rows.Count - 1)) Then
                                        Try
                                            DataGridView1.Rows.Clear()
                                            DataGridView1.RowCount = 1
                                            DataGridView1.Refresh()
                                            DataGridView1.Columns(2).Visible = False
                                        Catch ex As Exception
                                        End Try
                                    End If

                                End If

                            Next
                        Catch ex As Exception
                        End Try
                    End If


                End If
            Catch ex As Exception
            End Try

            Try 'защита ' защита ' защита
                If ComboBox3V.Text <> "*РАЗНЫЕ*" Then
                    ' A later block with a known template checks its wire list only when slot 4
                    ' differs from the first block's. Equal lists need no check.
                    If Label5V.ForeColor = Color.Black And Kolvl <> 1 Then

                        '''''''''''''''''''' есть опоры и не первый блок и не первый вариант

                        If masBLOCK2023(Kolvl, 4) <> masBLOCK2023(1, 4) Then
                            If masBLOCK2023(Kolvl, 4) <> "" Then


                                ' In the "Провод ВЛН:" layout the list is read as "Nх(name)", or
                                ' as a plain name with count 1. A count other than ComboBox1 gives
                                ' "*РАЗНОЕ КОЛИЧЕСТВО*" and clears the grid and support list. An
                                ' equal count with another name marks row 0 "*РАЗНЫЕ*". For
                                ' example "4х(A)" against ComboBox1 "4" and row 0 "B" sets row 0
                                ' to "*РАЗНЫЕ*".
                                If Label1000.Text = "Провод ВЛН:" Then

                                    Dim vadpry2 As String = masBLOCK2023(Kolvl, 4)

                                    Dim poroviipro As Integer = 0
                                    If vadpry2.Contains("х(") Then
                                        Dim start As Integer = vadpry2.IndexOf("х(")
                                        poroviipro = vadpry2.Substring(0, start)
                                        vadpry2 = vadpry2.Remove(0, start).Replace("х(", "").Replace(")", "")
                                    Else

                                        poroviipro = 1
                                    End If

                                    If ComboBox1.Text <> CStr(poroviipro) Then
                                        Label1000.Text = "*РАЗНОЕ КОЛИЧЕСТВО*"
                                        ComboBox1.Text = Nothing
                                        DataGridView1.Visible = True
                                        DataGridView1.Rows.Clear()
                                        ComboBox4V.Items.Clear()
                                        ComboBox4V.Text = Nothing
                                        ToolTip1.SetToolTip(ComboBox4V, "Разное количество линий/цепей!")
                                    Else
                                        If DataGridView1(0, 0).Value <> vadpry2 Then
                                            Dim dtw As DataGridViewComboBoxCell = CType(DataGridView1(0, 0), DataGridViewComboBoxCell)
                                            dtw.Items.Add("*РАЗНЫЕ*")
                                            DataGridView1(0, 0).Value = "*РАЗНЫЕ*"
                                        End If
                                    End If
                                Else
                                    Dim masd() As String
                                    ' Otherwise the callout text from VINOSKA1000 is split into
                                    ' entries and compared row by row. A number of entries
                                    ' different from the grid's rows gives "*РАЗНОЕ КОЛИЧЕСТВО*",
                                    ' and each row that differs shows "*РАЗНЫЕ*".
                                    Call My.Forms.Form1.VINOSKA1000(masBLOCK2023(Kolvl, 4), masBLOCK2023(Kolvl, 3), 0)
                                    masd = My.Forms.Form1.VINOSKAPROVODполная.Split("; ")


                                    If masd.Length > 0 Then
                                        ' An entry that is empty makes Substring throw and ends
                                        ' the row comparison, keeping the marks set so far.
                                        If DataGridView1.Rows.Count = masd.Length Then
                                            For jkk As Integer = 0 To masd.Length - 1
                                                Dim svoistvaredj2 As String = masd(jkk)
                                                If svoistvaredj2.Substring(0, 1) = " " Then
                                                    svoistvaredj2 = svoistvaredj2.Remove(0, 1)
                                                End If
                                                If DataGridView1(0, jkk).Value <> svoistvaredj2 Then
                                                    Dim dtw As DataGridViewComboBoxCell = CType(DataGridView1(0, jkk), DataGridViewComboBoxCell)
                                                    dtw.Items.Add("*РАЗНЫЕ*")
                                                    DataGridView1(0, jkk).Value = "*РАЗНЫЕ*"
                                                End If

                                            Next
                                        Else
                                            Label1000.Text = "*РАЗНОЕ КОЛИЧЕСТВО*"
                                            ComboBox1.Text = Nothing
                                            DataGridView1.Visible = True
                                            DataGridView1.Rows.Clear()
                                            ComboBox4V.Items.Clear()
                                            ComboBox4V.Text = Nothing
                                            ToolTip1.SetToolTip(ComboBox4V, "Разное количество линий/цепей!")
                                        End If

                                    End If

                                End If


                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try


            Try  'Выбор типового проекта в блоке компонуем АБОНЕНТ УА
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                If masBLOCK2023(Kolvl, 4) <> "" Then

                    ' Every block with a wire list gets its callout text in slot 5: mode 1 for a
                    ' "ВЛН 0,4кВ" template and 0 for the others. "Кабельное освещение", or a
                    ' template missing from the base, leaves slot 5 empty.
                    For i0 As Integer = 0 To My.Forms.Первоначальная_База.DataGridView1.Rows.Count - 1
                        If masBLOCK2023(Kolvl, 3) = My.Forms.Первоначальная_База.DataGridView1.Item(1, i0).Value Then

                            If My.Forms.Первоначальная_База.DataGridView1.Item(3, i0).Value = "Кабельное освещение" Then
                            Else
                                If My.Forms.Первоначальная_База.DataGridView1.Item(3, i0).Value = "ВЛН 0,4кВ" Then ' provod


                                    Call My.Forms.Form1.VINOSKA1000(masBLOCK2023(Kolvl, 4), masBLOCK2023(Kolvl, 3), 1)
                                    masBLOCK2023(Kolvl, 5) = My.Forms.Form1.VINOSKAPROVODполная

                                Else
                                    Call My.Forms.Form1.VINOSKA1000(masBLOCK2023(Kolvl, 4), masBLOCK2023(Kolvl, 3), 0)
                                    masBLOCK2023(Kolvl, 5) = My.Forms.Form1.VINOSKAPROVODполная
                                End If

                            End If


                            Exit For
                        End If
                    Next

                End If
                '***************************
            Catch ex As Exception
            End Try

            Try  'марка опоры в коробке
                ' The first block builds the support list exactly as the single-block path does
                ' and checks its own name from slot 2 against it.
                If Kolvl = 1 Then
                    Dim dddlv As String = masBLOCK2023(Kolvl, 2)

                    If Label5V.ForeColor = Color.Red Then
                        ToolTip1.SetToolTip(ComboBox4V, "НЕТ такой опоры в типовом!!!")
                        Label6V.ForeColor = Color.Red
                    Else
                        ComboBox1.Items.Clear()
                        For i As Integer = 0 To My.Forms.Первоначальная_База.DataGridView3.Rows.Count - 1

                            If My.Forms.Первоначальная_База.DataGridView3.Item(11, i).Value = ComboBox3V.Text Then  ''''типовой

                                If Label1000.Text = "Провод ВЛН:" Then

                                    If My.Forms.Первоначальная_База.DataGridView3.Item(3, i).Value = DataGridView1.Item(1, 0).Value Then
                                        ComboBox4V.Items.Add(My.Forms.Первоначальная_База.DataGridView3.Item(1, i).Value)
                                    End If

                                    Dim dtdttd As DataGridViewComboBoxCell = CType(DataGridView1(1, 0), DataGridViewComboBoxCell)
                                    If Not dtdttd.Items.Contains(My.Forms.Первоначальная_База.DataGridView3.Item(3, i).Value) Then
                                        dtdttd.Items.Add(My.Forms.Первоначальная_База.DataGridView3.Item(3, i).Value)
                                    End If

                                    If Not ComboBox1.Items.Contains(My.Forms.Первоначальная_База.DataGridView3.Item(3, i).Value) Then
                                        ComboBox1.Items.Add(My.Forms.Первоначальная_База.DataGridView3.Item(3, i).Value)
                                    End If

                                Else

                                    If Label1000.Text = "Кабельное освещение:" Then
                                        ComboBox4V.Items.Add(My.Forms.Первоначальная_База.DataGridView3.Item(1, i).Value)
                                    Else

                                        Dim posssw3 As String = ""
                                        If My.Forms.Первоначальная_База.DataGridView3.Item(3, i).Value.ToString.Contains("+") = False Then
                                            posssw3 = My.Forms.Первоначальная_База.DataGridView3.Item(3, i).Value
                                            If Not ComboBox1.Items.Contains(My.Forms.Первоначальная_База.DataGridView3.Item(3, i).Value) Then
                                                ComboBox1.Items.Add(My.Forms.Первоначальная_База.DataGridView3.Item(3, i).Value)
                                            End If

                                        Else
                                            Dim masspp() As String = My.Forms.Первоначальная_База.DataGridView3.Item(3, i).Value.ToString.Split("+")
                                            posssw3 = masspp(0)
                                            If Not ComboBox1.Items.Contains(masspp(0)) Then
                                                ComboBox1.Items.Add(masspp(0))
                                            End If

                                        End If

                                        If posssw3 = DataGridView1.RowCount Then
                                            ComboBox4V.Items.Add(My.Forms.Первоначальная_База.DataGridView3.Item(1, i).Value)
                                        End If

                                    End If

                                End If

                                If My.Forms.Первоначальная_База.DataGridView3.Item(1, i).Value = dddlv Then
                                    ToolTip1.SetToolTip(ComboBox4V, My.Forms.Первоначальная_База.DataGridView3.Item(2, i).Value)
                                End If
                            End If

                        Next
                        If Label1000.Text = "Провод ВЛН:" Then

                            If ComboBox1.Items.Contains(DataGridView1.Item(1, 0).Value) Then
                                ComboBox1.Text = DataGridView1.Item(1, 0).Value
                            End If
                        Else

                            If ComboBox1.Items.Contains(CStr(DataGridView1.RowCount)) Then
                                ComboBox1.Text = DataGridView1.RowCount
                            End If
                        End If

                    End If

                    If ComboBox4V.Items.Contains(dddlv) = False And ComboBox9V.Text <> "Ответвительная линия" And My.Forms.Form1.PEREKL <> 1 Then
                        ToolTip1.SetToolTip(ComboBox4V, "НЕТ такой опоры в типовом!!!")
                        Label6V.ForeColor = Color.Red
                    Else
                        Label6V.ForeColor = Color.Black
                        If Not ComboBox4V.Items.Contains(dddlv) Then
                            ComboBox4V.Items.Add(dddlv)
                        End If
                        ComboBox4V.Text = dddlv
                    End If
                Else
                    ' Later blocks compare only the support name, and only while the template and
                    ' the wire count still agree, since either difference has already cleared the
                    ' support list.
                    If ComboBox3V.Text <> "*РАЗНЫЕ*" And Label1000.Text <> "*РАЗНОЕ КОЛИЧЕСТВО*" Then
                        If ComboBox4V.Text <> "*РАЗНЫЕ*" Then
                            Dim markaop As String = masBLOCK2023(Kolvl, 2)
                            If ComboBox4V.Text <> markaop Then
                                ComboBox4V.Items.Add("*РАЗНЫЕ*")
                                ComboBox4V.Text = "*РАЗНЫЕ*"
                                ToolTip1.SetToolTip(ComboBox4V, "Разная марка опоры!!!")
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try

            Try
                ' Button7V is hidden as soon as the first block of a multi-block selection is
                ' read.
                If Kolvl = 1 Then
                    Button7V.Visible = False
                End If
            Catch ex As Exception
            End Try

            Try  'доборные опоры сверху и снизу
                ' ComboBox5V merge: an empty slot 13 counts as index 0. Index and slot are
                ' compared as numbers, and a difference selects "*РАЗНЫЕ*".
                If Kolvl = 1 Then
                    ComboBox5V.SelectedIndex = 0
                    If masBLOCK2023(Kolvl, 13) <> "" Then
                        ComboBox5V.SelectedIndex = masBLOCK2023(Kolvl, 13)
                    End If
                Else
                    If ComboBox5V.Text <> "*РАЗНЫЕ*" Then
                        If masBLOCK2023(Kolvl, 13) <> "" Then
                            If ComboBox5V.SelectedIndex <> CInt(masBLOCK2023(Kolvl, 13)) Then
                                ComboBox5V.Items.Add("*РАЗНЫЕ*")
                                ComboBox5V.Text = "*РАЗНЫЕ*"
                            End If
                        Else
                            If ComboBox5V.SelectedIndex <> 0 Then
                                ComboBox5V.Items.Add("*РАЗНЫЕ*")
                                ComboBox5V.Text = "*РАЗНЫЕ*"
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try

            Try 'видимость стоек
                ' The ComboBox10V merge applies only to blocks with more than 60 dynamic
                ' properties. Later blocks without them are not compared.
                If Kolvl = 1 Then
                    If Length > 60 Then
                        ComboBox10V.Enabled = True
                        ComboBox10V.Text = masBLOCK2023(Kolvl, 9)
                    Else
                        ComboBox10V.Enabled = False
                        ComboBox10V.SelectedIndex = 0
                    End If
                Else
                    If ComboBox10V.Text <> "*РАЗНЫЕ*" And Length > 60 Then
                        If ComboBox10V.Text <> masBLOCK2023(Kolvl, 9) Then
                            ComboBox10V.Items.Add("*РАЗНЫЕ*")
                            ComboBox10V.Text = "*РАЗНЫЕ*"
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try

            Try   'выноска провода и длины
                Dim shablonbl As String = masBLOCK2023(Kolvl, 26)
                ' The first block sets both callout buttons from slots 35 and 36. A later block
                ' whose state differs sets a button to Tag 2 with the "Неравно" image, and nothing
                ' here sets it back once it is 2.
                If Kolvl = 1 Then
                    Button100.Text = ""
                    ToolTip1.SetToolTip(Button100, "")

                    If masBLOCK2023(Kolvl, 35) = "0" Then
                        Button8V.BackgroundImage = My.Resources.onebit_32_9157.ToBitmap
                        ToolTip1.SetToolTip(Button8V, "Выноска провода ВЫКЛ!!!")
                        Button8V.Tag = 0
                    Else
                        Button8V.BackgroundImage = My.Resources.onebit_31_6168.ToBitmap
                        ToolTip1.SetToolTip(Button8V, "Выноска провода ВКЛ!!!")
                        Button8V.Tag = 1
                    End If

                    If masBLOCK2023(Kolvl, 36) = "0" Then
                        Button9V.BackgroundImage = My.Resources.onebit_32_9157.ToBitmap
                        ToolTip1.SetToolTip(Button9V, "Выноска длины ВЫКЛ!!!")
                        Button9V.Tag = 0
                    Else
                        Button9V.BackgroundImage = My.Resources.onebit_31_6168.ToBitmap
                        ToolTip1.SetToolTip(Button9V, "Выноска длины ВКЛ!!!")
                        Button9V.Tag = 1
                    End If
                Else
                    If Button8V.Tag <> 2 Then
                        If masBLOCK2023(Kolvl, 35) = "0" Then
                            If Button8V.Tag = 1 Then
                                Button8V.Tag = 2
                                ToolTip1.SetToolTip(Button8V, "Разная видимость!!!")
                                Button8V.BackgroundImage = My.Resources.Неравно
                            End If
                        Else
                            If Button8V.Tag = 0 Then
                                Button8V.Tag = 2
                                ToolTip1.SetToolTip(Button8V, "Разная видимость!!!")
                                Button8V.BackgroundImage = My.Resources.Неравно
                            End If
                        End If
                    End If

                    If Button9V.Tag <> 2 Then
                        If masBLOCK2023(Kolvl, 36) = "0" Then
                            If Button9V.Tag = 1 Then
                                Button9V.Tag = 2
                                ToolTip1.SetToolTip(Button9V, "Разная видимость!!!")
                                Button9V.BackgroundImage = My.Resources.Неравно
                            End If
                        Else
                            If Button9V.Tag = 0 Then
                                Button9V.Tag = 2
                                ToolTip1.SetToolTip(Button9V, "Разная видимость!!!")
                                Button9V.BackgroundImage = My.Resources.Неравно
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try

            Try 'суммарные длины
                ' Running totals over the selection. Lvseplan adds dynamic property 0 of every
                ' block except support-only templates and cable lighting. Lvseust adds slot 20
                ' when it holds a number, otherwise that same property under the same exclusion.
                ' For example property 0 = 42.5 with an empty slot 20 adds 42.5 to both; with slot
                ' 20 "40" it adds 40 to Lvseust. Neither total is reset here.
                If masBLOCK2023(Kolvl, 26).Contains("Только опора") = True Or Label1000.Text = "Кабельное освещение:" Then
                Else
                    Lvseplan += CDbl(My.Forms.Form1.vardynamicblockpropertiesBlPAM(0).value)
                End If

                If masBLOCK2023(Kolvl, 20) = "-1" Or masBLOCK2023(Kolvl, 20) = "" Then
                    If masBLOCK2023(Kolvl, 26).Contains("Только опора") = True Or Label1000.Text = "Кабельное освещение:" Then
                    Else
                        Lvseust += CDbl(My.Forms.Form1.vardynamicblockpropertiesBlPAM(0).value)
                    End If
                Else
                    Lvseust += CDbl(masBLOCK2023(Kolvl, 20))
                End If
            Catch ex As Exception
            End Try

            Try '0  ' самонесущий
                ' Attribute-18 merge: the first block shows the first ";" part and the panel. A
                ' later block with another first part gives "*РАЗНЫЕ*", and one with none clears
                ' the combo and hides the panel. If the first block had none, later blocks are not
                ' compared.
                If Kolvl = 1 Then
                    If masBLOCK2023(Kolvl, 12) <> "0" And masBLOCK2023(Kolvl, 12) <> "" Then
                        TableLayoutPanel54.Visible = True
                        Dim tttrr() As String = masBLOCK2023(Kolvl, 12).Split(";")
                        If ComboBox18V.Items.Contains(tttrr(0)) Then
                            ComboBox18V.Text = tttrr(0)
                        Else
                            ComboBox18V.Items.Add(tttrr(0))
                            ComboBox18V.Text = tttrr(0)
                        End If
                    Else
                        ComboBox18V.Text = Nothing
                        TableLayoutPanel54.Visible = False
                    End If
                Else
                    If ComboBox18V.Text <> Nothing Then
                        If masBLOCK2023(Kolvl, 12) <> "0" And masBLOCK2023(Kolvl, 12) <> "" Then
                            If ComboBox18V.Text <> "*РАЗНЫЕ*" Then
                                Dim tttrr2() As String = masBLOCK2023(Kolvl, 12).Split(";")
                                If ComboBox18V.Text <> tttrr2(0) Then
                                    ComboBox18V.Items.Add("*РАЗНЫЕ*")
                                    ComboBox18V.Text = "*РАЗНЫЕ*"
                                End If
                            End If
                        Else
                            ComboBox18V.Text = Nothing
                            TableLayoutPanel54.Visible = False
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try

            Try 'ответвительная: НИЖНЕЕ ЛЕВОЕ ГРОВНО и ДАТАГРИД
                ' For PEREKL 0 the first block fills DataGridView3, ComboBox16V, ComboBox17V and
                ' the text boxes from slots 37, 14 and 15, as the single-block path does from
                ' Posit4, Posit9 and Posit10. Later blocks only mark differences.
                If My.Forms.Form1.PEREKL = 0 Then
                    Dim pposs As String = masBLOCK2023(Kolvl, 37)
                    Dim reksv As String = masBLOCK2023(Kolvl, 14)
                    Dim markiprov As String = masBLOCK2023(Kolvl, 15)

                    If Kolvl = 1 Then
                        TabControl3.SelectedIndex = 1
                        SplitContainer2.Panel1Collapsed = True

                        If pposs <> "" And pposs <> "0" Then
                            DataGridView3.RowCount = 1

                            Dim mass() As String
                            mass = pposs.Split(";")

                            ComboBox16V.Items.Clear()

                            For i As Integer = 1 To mass.Length
                                ComboBox16V.Items.Add(CStr(i))

                                Try
                                    Dim dgv7 As DataGridViewComboBoxCell = CType(DataGridView1(0, 0), DataGridViewComboBoxCell)
                                    Dim phas As String = mass(i - 1)

                                    If phas.StartsWith(" ") = True Then
                                        phas = phas.Remove(0, 1)
                                    End If

                                    If i = 1 Then

                                        Dim dgv6 As DataGridViewComboBoxCell = CType(DataGridView3(0, i - 1), DataGridViewComboBoxCell)  ''''нижний правый нач
                                        For popr As Integer = 0 To dgv7.Items.Count - 1
                                            dgv6.Items.Add(dgv7.Items(popr))
                                        Next

                                        If dgv6.Items.Contains(phas) = True Then
                                            DataGridView3(0, 0).Value = phas
                                        Else
                                            dgv6.Items.Add(phas)
                                            DataGridView3(0, 0).Value = phas
                                        End If
                                    Else
                                        DataGridView3.Rows.AddCopy(0)

                                        Dim dgv6 As DataGridViewComboBoxCell = CType(DataGridView3(0, i - 1), DataGridViewComboBoxCell)  ''''нижний правый нач

                                        If dgv6.Items.Contains(phas) = True Then
                                            DataGridView3(0, i - 1).Value = phas
                                        Else
                                            dgv6.Items.Add(phas)
                                            DataGridView3(0, i - 1).Value = phas
                                        End If

                                    End If

                                Catch ex As Exception
                                End Try

                            Next
                            DataGridView3.CurrentCell = Nothing
                            DataGridView3.ClearSelection()
                        End If

                        If reksv <> "" And reksv <> "0" Then
                            Dim reksvroptv() As String
                            reksvroptv = reksv.Split(";")

                            If reksvroptv(0).Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") <> "" And reksvroptv(0).Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") <> "0" Then

                                If ComboBox16V.Items.Contains(reksvroptv(1)) Then
                                    ComboBox16V.Text = reksvroptv(1)
                                End If

                                If reksvroptv(0) <> "" Then
                                    If reksvroptv(0).Contains("(1ф.№1)") = False And reksvroptv(0).Contains("(1ф.№2)") = False And reksvroptv(0).Contains("(1ф.№3)") = False And reksvroptv(0).Contains("(3ф.)") = False Then
                                        reksvroptv(0) = reksvroptv(0) & " (3ф.)"
                                        reksv = reksvroptv(0) & ";" & reksvroptv(1)
                                    End If
                                End If

                                If reksvroptv(0).Contains("(1ф.№1)") = True Then
                                    ComboBox17V.Text = "1-фазное (фаза №1)"
                                End If
                                If reksvroptv(0).Contains("(1ф.№2)") = True Then
                                    ComboBox17V.Text = "1-фазное (фаза №2)"
                                End If
                                If reksvroptv(0).Contains("(1ф.№3)") = True Then
                                    ComboBox17V.Text = "1-фазное (фаза №3)"
                                End If
                                If reksvroptv(0).Contains("(3ф.)") = True Then
                                    ComboBox17V.Text = "3-фазное"
                                End If

                                TextBox18V.Text = reksvroptv(0).Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "")
                                TextBox19V.Text = markiprov
                                If TextBox18V.Text <> "" And TextBox18V.Text <> "0" Then
                                    PictureBox8V.Visible = True
                                    PictureBox7V.Visible = False
                                End If
                            End If
                        End If
                    Else
                        If reksv <> "" And reksv <> "0" Then
                            Dim reksvroptv() As String
                            reksvroptv = reksv.Split(";")

                            ' A later block's number is added to ComboBox16V if it is missing, and
                            ' a different value then selects "*РАЗНЫЕ*".
                            If ComboBox16V.Text <> "*РАЗНЫЕ*" Then
                                If Not ComboBox16V.Items.Contains(reksvroptv(1)) Then
                                    ComboBox16V.Items.Add(reksvroptv(1))
                                End If
                                If ComboBox16V.Text <> reksvroptv(1) Then
                                    ComboBox16V.Items.Add("*РАЗНЫЕ*")
                                    ComboBox16V.Text = "*РАЗНЫЕ*"
                                End If
                            End If

                            ' The phase is compared as the text ComboBox17V would show, using the
                            ' same tag rules; an untagged value counts as "3-фазное".
                            If ComboBox17V.Text <> "*РАЗНЫЕ*" Then
                                If reksvroptv(0) <> "" Then
                                    If reksvroptv(0).Contains("(1ф.№1)") = False And reksvroptv(0).Contains("(1ф.№2)") = False And reksvroptv(0).Contains("(1ф.№3)") = False And reksvroptv(0).Contains("(3ф.)") = False Then
                                        reksvroptv(0) = reksvroptv(0) & " (3ф.)"
                                    End If
                                End If

                                Dim phaza As String = ""
                                If reksvroptv(0).Contains("(1ф.№1)") = True Then
                                    phaza = "1-фазное (фаза №1)"
                                End If
                                If reksvroptv(0).Contains("(1ф.№2)") = True Then
                                    phaza = "1-фазное (фаза №2)"
                                End If
                                If reksvroptv(0).Contains("(1ф.№3)") = True Then
                                    phaza = "1-фазное (фаза №3)"
                                End If
                                If reksvroptv(0).Contains("(3ф.)") = True Then
                                    phaza = "3-фазное"
                                End If

                                If ComboBox17V.Text <> phaza Then
                                    ComboBox17V.Items.Add("*РАЗНЫЕ*")
                                    ComboBox17V.Text = "*РАЗНЫЕ*"
                                End If
                            End If

                            ' The text boxes mark a difference with "***" instead of "*РАЗНЫЕ*",
                            ' and keep that mark for all later blocks.
                            If TextBox18V.Text <> "***" Then
                                If TextBox18V.Text <> reksvroptv(0).Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") Then
                                    TextBox18V.Text = "***"
                                End If
                            End If
                            If TextBox19V.Text <> "***" Then
                                If TextBox19V.Text <> markiprov Then
                                    TextBox19V.Text = "***"
                                End If
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try


            Try  'высота проводов и высота провода и высота трапеции 'высота проводов и высота провода и высота трапеции 'высота проводов и высота провода и высота трапеции ина базе высота проводов и высота провода и высота трапеции
                If Kolvl = 1 Then
                    ' Attribute heights are kept as text with "." replaced by ",", so the same
                    ' height compares equal however the culture formats it. A later block with
                    ' another height sets "*РАЗНЫЕ*".
                    HtochkiKL = CStr(My.Forms.Form1.varAttributesBlPAM(1).Height).Replace(".", ",")
                Else
                    If HtochkiKL <> "*РАЗНЫЕ*" Then
                        If HtochkiKL <> CStr(My.Forms.Form1.varAttributesBlPAM(1).Height).Replace(".", ",") Then
                            HtochkiKL = "*РАЗНЫЕ*"
                        End If
                    End If
                End If

                If Kolvl = 1 Then
                    HtochkiPROV = CStr(My.Forms.Form1.varAttributesBlPAM(0).Height).Replace(".", ",")
                Else
                    If HtochkiPROV <> "*РАЗНЫЕ*" Then
                        If HtochkiPROV <> CStr(My.Forms.Form1.varAttributesBlPAM(0).Height).Replace(".", ",") Then
                            HtochkiPROV = "*РАЗНЫЕ*"
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try

            Try  ' ввод марки и завода ОПОРЫ
                ' Slots 54 and 55 take the make and plant from slot 7 written as "make*plant".
                ' Otherwise they come from attribute 7 of the block named by slot 21, as in the
                ' single-block path. A make without "*" throws after slot 54 is set.
                If masBLOCK2023(Kolvl, 7) <> "" And masBLOCK2023(Kolvl, 7) <> "0" Then
                    Dim massbykk() As String
                    massbykk = masBLOCK2023(Kolvl, 7).Split("*") ' это МАРКАОПОРЫ*ЗАВОДОПОРЫ; 
                    masBLOCK2023(Kolvl, 54) = massbykk(0)
                    masBLOCK2023(Kolvl, 55) = massbykk(1)
                Else
                    If masBLOCK2023(Kolvl, 21) <> "" And masBLOCK2023(Kolvl, 21) <> Nothing Then

                        Dim retObjXXBL As Object = My.Forms.Form1.Activdoc.HandleToObject(masBLOCK2023(Kolvl, 21))
                        Dim OXOXX As Object
                        OXOXX = retObjXXBL.GetAttributes

                        Dim aaastype As String = OXOXX(7).TextString
                        If aaastype <> "" And aaastype <> "0" Then
                            Dim MMMX() As String
                            MMMX = aaastype.Split("*")
                            masBLOCK2023(Kolvl, 54) = MMMX(0)
                            masBLOCK2023(Kolvl, 55) = MMMX(1)
                        End If
                    End If

                End If
            Catch ex As Exception
            End Try
            ' Slots 51 to 53 keep the block object and its own attribute and property arrays, so
            ' the row still points to this block after the next call replaces the shared Form1
            ' arrays.
            masBLOCK2023(Kolvl, 51) = Block
            masBLOCK2023(Kolvl, 52) = My.Forms.Form1.varAttributesBlPAM
            masBLOCK2023(Kolvl, 53) = My.Forms.Form1.vardynamicblockpropertiesBlPAM
            ' SvoistvIZM is 1 only while this call runs, as long as no exception escapes the steps
            ' above.
            My.Forms.Form1.SvoistvIZM = 0
        End If

    End Sub

End Class
