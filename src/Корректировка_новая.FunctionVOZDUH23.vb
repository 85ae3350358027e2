' Loads one overhead-line block, or the blocks of a multi-selection, into the properties form and
' writes a few derived values back to the drawing. When Form1.kolBLOK is 1, InfoBLOCK2023 fills
' row 1 of masBLOCK2023, and that row plus the reference tables on Первоначальная_База then set
' the layer, the attribute rotations, the support type and mark, the wire grid DataGridView1, the
' load grids and the toggle buttons. Otherwise the routine runs once per selected block with the
' row index in Kolvl: the call with Kolvl = 1 seeds the controls, and each later call compares its
' block with what they show, switching a differing control to "*РАЗНЫЕ*", "***", "+ / -" or Tag 2.
' Form1.PEREKL, chosen from column 32, decides which grids and tabs are used, and Form1.SvoistvIZM
' stays at 1 while controls are being filled. The merging calls also add up plan and set lengths
' in Lvseplan and Lvseust, and keep each block with its attributes and dynamic properties in
' columns 51 to 53.
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports System.Math
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Threading
Partial Public Class Корректировка_новая
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Block is untyped and used late-bound through the CAD object model: Handle, Layer,
    ''' GetAttributes, GetDynamicBlockProperties and Update. Most stages sit in their own Try with
    ''' an empty Catch, so a failing stage leaves its controls as they were and the next stage still
    ''' runs. In the single-block branch an error outside those inner blocks jumps to the outer
    ''' Catch and skips the closing steps. The merging branch has no outer Try, so such an error
    ''' there leaves the routine.
    ''' </summary>
    Private Sub FunctionVOZDUH23(Block)
        ' Form1.kolBLOK = 1 selects the single-block editor, and this branch also uses that value
        ' as the row index into masBLOCK2023, so row 1 is read. Any other value takes the merging
        ' branch, which reads row Kolvl instead.
        If Form1.kolBLOK = 1 Then

            Try
                ' Kolvl is the row index of the merging branch, where Kolvl = 1 marks the first
                ' block; setting it to 1 here keeps it in step with the row read below.
                Kolvl = 1
                Form1.Obhandle = Block.Handle
                Form1.Obhandle100 = Form1.Obhandle
                Form1.koff1 = 1
                Form1.sohr = 0
                ' SvoistvIZM is held at 1 while the controls are filled and set back to 0 near the
                ' end of this branch. That reset sits inside the outer Try, so an exception that
                ' reaches the outer Catch leaves the flag at 1.
                Form1.SvoistvIZM = 1
                ' Index 5 selects the sixth page of TabControl1 before its controls are filled.
                TabControl1.SelectedIndex = 5

                ' Later steps hide ComboBox1 and CheckBox1, disable ComboBox4V and ComboBox3V, and
                ' paint Label5V red. These controls go back to their defaults first, so one
                ' block's state doesn't carry over to the next call.
                Try
                    CheckBox1.Visible = True
                    CheckBox1.Enabled = True
                    TextBox6V.Text = ""
                    TextBox4V.Text = ""
                    ComboBox3V.Text = vbNullString
                    ComboBox4V.Text = vbNullString
                    ComboBox4V.Enabled = True
                    ComboBox3V.Enabled = True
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

                ' Clearing first keeps the drop-down at a single entry however often the routine
                ' runs.
                ToolStripDropDownButton1.DropDown.Items.Clear()
                ToolStripDropDownButton1.DropDown.Items.Add("Воздушная линия 2025")
                ToolStripDropDownButton1.Text = "Воздушная линия 2025"

                Form1.FunMASHTAB(Form1.Activdoc)

                ' Both collections are stored on Form1 and then addressed by fixed positions:
                ' attributes 2, 3, 5, 7 and 8, and dynamic properties 0, 28, 54, 55, 60, 61 and
                ' 62. The code relies on the block definition keeping that order. A definition
                ' with a different order would be read and written at the wrong items.
                Form1.varAttributesBlPAM = Block.GetAttributes()
                Form1.vardynamicblockpropertiesBlPAM = Block.GetDynamicBlockProperties

                Try
                    ' InfoBLOCK2023 gets the block and the row index before this branch reads
                    ' masBLOCK2023. If it throws, the error is swallowed and the reads below use
                    ' whatever the row already held.
                    InfoBLOCK2023(Block, Form1.kolBLOK)
                Catch ex As Exception
                End Try

                Try
                    ' Eight columns of the row go into fixed Form1.svoistva slots, named by the
                    ' trailing comments. Slot 11 receives column 7, which the support-type step
                    ' further down splits at "*" into marcaOPOR and zavodOPOR.
                    Form1.svoistva(17) = masBLOCK2023(Form1.kolBLOK, 26) 'Вид (описание) опоры 
                    Form1.svoistva(18) = masBLOCK2023(Form1.kolBLOK, 37) 'Типовая опора 
                    Form1.svoistva(11) = masBLOCK2023(Form1.kolBLOK, 7) 'Тип опоры 
                    Form1.svoistva(29) = masBLOCK2023(Form1.kolBLOK, 18) 'Кол-во Арматуры опоры 
                    Form1.svoistva(30) = masBLOCK2023(Form1.kolBLOK, 19) 'Наименование арматуры 
                    Form1.svoistva(12) = masBLOCK2023(Form1.kolBLOK, 40) 'Заземление (Наличие опоры заземления)
                    Form1.svoistva(15) = masBLOCK2023(Form1.kolBLOK, 16) 'Глубина заложения опоры
                    Form1.svoistva(25) = masBLOCK2023(Form1.kolBLOK, 17) 'Усиление опоры 
                Catch ex As Exception
                End Try

                Try
                    ' Column DISTANCE holds a layer name. It is shown in TextBox6V, and when the
                    ' block sits on another layer the block is moved onto it. The drawing is thus
                    ' made to follow the stored value, never the reverse.
                    TextBox6V.Text = masBLOCK2023(Form1.kolBLOK, DISTANCE)
                    If TextBox6V.Text <> Block.Layer Then
                        Block.Layer = TextBox6V.Text
                    End If
                Catch ex As Exception
                End Try

                Try
                    ' Both Tags are emptied before being set, so a handle from a previously shown
                    ' block can't survive when this block's column 21 or 22 is empty. This method
                    ' sets Visible to True on the two buttons but never back to False.
                    ToolStripButton27.Tag = ""
                    ToolStripButton28.Tag = ""
                    ' Columns 21 and 22 hold entity handles as text. When column 7 is empty, the
                    ' handle kept in ToolStripButton27.Tag is given to HandleToObject to read the
                    ' stored values.
                    If masBLOCK2023(Form1.kolBLOK, 21) <> "" Then
                        ToolStripButton27.Visible = True
                        ToolStripButton27.Tag = masBLOCK2023(Form1.kolBLOK, 21)
                    End If
                    If masBLOCK2023(Form1.kolBLOK, 22) <> "" Then
                        ToolStripButton28.Visible = True
                        ToolStripButton28.Tag = masBLOCK2023(Form1.kolBLOK, 22)
                    End If
                    ' Svayz takes column 50 and Spisotv, just below, takes column 23; this routine
                    ' reads neither again.
                    Svayz = masBLOCK2023(Form1.kolBLOK, 50)
                Catch ex As Exception
                End Try

                ' This read and the column-20 test after it are outside any inner Try. An error
                ' here goes straight to the outer Catch and skips everything after it in this
                ' branch, including the SvoistvIZM reset.
                Spisotv = masBLOCK2023(Form1.kolBLOK, 23)

                ' Column 20 uses "-1" to mean no value, which is shown as an empty box. Any other
                ' text, including an empty string, is shown as it is. When adding up set lengths,
                ' the merging branch treats "-1" and "" the same way.
                If masBLOCK2023(Form1.kolBLOK, 20) = "-1" Then
                    TextBox4V.Text = ""
                Else
                    TextBox4V.Text = masBLOCK2023(Form1.kolBLOK, 20)
                End If

                ' Example: an insertion point of (100, 50) with dynamic properties 61 and 62 both
                ' equal to 10 gives the end point (110, 60). The segment then runs at 45 degrees,
                ' and angle becomes PI/4, about 0.785.
                Dim pointStart(2), pointEnd(2) As Double    'координаты начальной/конечной вершины отрезка (вычисление угла отрезка)
                Dim angle As Double 'угол отрезка
                ' The start is the insertion point of Form1.BlockPAM, not of Block, so the angle
                ' describes this block only when Form1.BlockPAM refers to it.
                pointStart = Form1.BlockPAM.InsertionPoint
                pointEnd(0) = Form1.vardynamicblockpropertiesBlPAM.item(61).value + pointStart(0)
                pointEnd(1) = Form1.vardynamicblockpropertiesBlPAM.item(62).value + pointStart(1)

                ' 0 is the value left in place when the temporary-line route below fails, since
                ' its exceptions are swallowed.
                angle = 0
                ' On the host with this ProgID, the angle is measured by adding a temporary line
                ' to model space, reading its Angle and deleting it. Other hosts call
                ' Utility.AngleFromXAxis with the same two points. Either way the result is the
                ' segment's direction from the X axis in radians.
                If Form1.progIDstr = "NanoCAD.Application" Then
                    Try
                        Dim obj = Form1.Activdoc.ModelSpace
                        Dim objLine = obj.AddLine(pointStart, pointEnd)
                        angle = objLine.Angle 'угол наклона
                        ' The line is needed only for its Angle and is deleted as soon as that
                        ' value has been read.
                        objLine.delete()
                    Catch ex As Exception
                    End Try
                Else
                    angle = Form1.Activdoc.Utility.AngleFromXAxis(pointStart, pointEnd)
                End If

                Try
                    ' vinX and vinY take dynamic properties 54 and 55, and deltaUg is property 28
                    ' minus the segment angle. For example, property 28 equal to 1.2 with an angle
                    ' of 0.785 gives deltaUg 0.415.
                    vinX = Form1.vardynamicblockpropertiesBlPAM.item(54).value
                    vinY = Form1.vardynamicblockpropertiesBlPAM.item(55).value
                    deltaUg = Form1.vardynamicblockpropertiesBlPAM.item(28).value - angle
                Catch ex As Exception
                End Try

                Try
                    Try
                        ' The "Блок_атрибут" layer is unlocked before the attribute rotations
                        ' change and locked again afterwards, because the CAD object model won't
                        ' modify an object on a locked layer. Each lock call has its own Try, so a
                        ' drawing without that layer still gets the rotations.
                        Form1.Activdoc.Layers.item("Блок_атрибут").Lock = False
                    Catch ex As Exception
                    End Try

                    Try
                        ' Only a description containing "(выноска)", parentheses included, calls
                        ' Form1.FunLvinoska2023. The button states further down test for "выноска"
                        ' alone, which also matches a description written without parentheses.
                        If masBLOCK2023(Form1.kolBLOK, 26).Contains("(выноска)") = True Then
                            Form1.FunLvinoska2023(Form1.varAttributesBlPAM, Form1.vardynamicblockpropertiesBlPAM, "", 1, "")
                        End If
                    Catch ex As Exception
                    End Try

                    Try
                        ' Attributes 2 and 7 are turned to the segment angle. Angles above PI/2
                        ' plus 0.000001, up to the literal 4.71238998038469, get half a turn taken
                        ' off. For example, 3.0 becomes 3.0 − PI, about −0.142, while 1.0 and
                        ' exactly PI/2 stay as they are. The tolerance keeps an angle equal to
                        ' PI/2 up to rounding from flipping.
                        Form1.varAttributesBlPAM.item(2).Rotation = angle
                        Form1.varAttributesBlPAM.item(7).Rotation = angle
                        If angle - 0.000001 > PI / 2 And angle <= 4.71238998038469 Then
                            Form1.varAttributesBlPAM.item(2).Rotation = Form1.varAttributesBlPAM.item(2).Rotation - PI
                            Form1.varAttributesBlPAM.item(7).Rotation = Form1.varAttributesBlPAM.item(7).Rotation - PI
                        End If
                    Catch ex As Exception
                    End Try

                    Try
                        Form1.Activdoc.Layers.item("Блок_атрибут").Lock = True
                    Catch ex As Exception
                    End Try

                    Try
                        ' Property 60 becomes 0 when property 54, the value read into vinX above,
                        ' is positive, and 1 when it is zero or negative; e.g. −3 gives 1. CShort
                        ' passes the value as a 16-bit integer instead of VB's default Integer.
                        If Form1.vardynamicblockpropertiesBlPAM.item(54).value > 0 Then
                            Form1.vardynamicblockpropertiesBlPAM.item(60).value = CShort(0)
                        Else
                            Form1.vardynamicblockpropertiesBlPAM.item(60).value = CShort(1)
                        End If
                    Catch ex As Exception
                    End Try

                Catch ex As Exception
                End Try

                ' Mark holds column 26, the support description. Later steps look for "только
                ' опора" and "выноска" in it, and compare it with two exact descriptions to decide
                ' which toolbar buttons stay visible.
                Dim Mark As String = masBLOCK2023(Form1.kolBLOK, 26)

                Try

                    Dim ns, kolvo As Integer
                    ' mssoed is an Object array of 101 rows by 4 columns, one row per wire entry
                    ' parsed from column 4. Column 0 holds the name, 1 the count written before
                    ' "х(" (0 if there is none), 2 the number of grid rows the entry takes
                    ' (starting at 1), and 3 a flag set to 1 once the name is found in
                    ' Первоначальная_База.DataGridView5. ns counts the rows used. A 102nd entry
                    ' would index past the array; the exception ends parsing and keeps the entries
                    ' already stored.
                    Dim mssoed(100, 3)

                    kolvo = 0
                    ns = 0

                    Try
                        ' Column 33 equal to "1" means the support mark is shown: the label reads
                        ' "(+)" and its tooltip offers to hide it. Any other value gives "(-)" and
                        ' the offer to show it.
                        If masBLOCK2023(Form1.kolBLOK, 33) = "1" Then
                            Label6V.Text = "Опора:(+)"
                            ToolTip1.SetToolTip(Label6V, "Скрыть марку опоры!")
                        Else
                            Label6V.Text = "Опора:(-)"
                            ToolTip1.SetToolTip(Label6V, "Показать марку опоры!")
                        End If
                    Catch ex As Exception
                    End Try

                    Try
                        Dim Тип_опор As String = masBLOCK2023(Form1.kolBLOK, 3) ' присвоение типа опоры ячейке
                        ToolTip1.SetToolTip(ComboBox3V, "")

                        ' The type list is rebuilt only when it is empty or its count differs from
                        ' the rows of Первоначальная_База.DataGridView1. A table edited without a
                        ' change in row count therefore keeps the old names. Column 1 of that
                        ' table holds the type names and column 2 the tooltip text.
                        If ComboBox3V.Items.Count = 0 Or (Первоначальная_База.DataGridView1.Rows.Count <> ComboBox3V.Items.Count) Then
                            ComboBox3V.Items.Clear()
                            For i = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                                ComboBox3V.Items.Add(Первоначальная_База.DataGridView1.Item(1, i).Value)
                            Next
                        End If

                        ' Label5V turns red when the block's type from column 3 is missing from
                        ' the list. The mark step below reads that colour as "type not found" and
                        ' skips building the mark list.
                        If ComboBox3V.Items.Contains(Тип_опор) Then
                            ComboBox3V.Text = Тип_опор
                            Label5V.ForeColor = Color.Black
                            For i = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                                If Первоначальная_База.DataGridView1.Item(1, i).Value = Тип_опор Then
                                    ToolTip1.SetToolTip(ComboBox3V, Первоначальная_База.DataGridView1.Item(2, i).Value)
                                End If
                            Next
                        Else
                            Label5V.ForeColor = Color.Red
                            ToolTip1.SetToolTip(ComboBox3V, "В базе данных нет типового " & Тип_опор & "!")
                        End If
                    Catch ex As Exception
                    End Try


                    Try
                        ' Column 7, copied into svoistva(11), is split at "*": "A*B" gives
                        ' marcaOPOR "A" and zavodOPOR "B". Without a "*", dat(1) throws after
                        ' marcaOPOR is already set, so zavodOPOR keeps its earlier value. An empty
                        ' or "0" value takes the handle route instead.
                        If Form1.svoistva(11) <> "" And Form1.svoistva(11) <> "0" Then
                            Dim dat = Form1.svoistva(11).Split("*")
                            Form1.marcaOPOR = dat(0)
                            Form1.zavodOPOR = dat(1)

                        Else
                            ' The pair is then read from the entity whose handle is in
                            ' ToolStripButton27.Tag. Its extension dictionary holds an XRecord
                            ' under the fixed key, the first element of the second data array is
                            ' XML text, and the Value of the eighth Property element under
                            ' Instance/Dimensions is split at "*". An empty or "0" value, or a
                            ' failure before the split, leaves marcaOPOR and zavodOPOR unchanged.
                            If (ToolStripButton27.Tag <> "") And (ToolStripButton27.Tag <> Nothing) Then
                                Dim ent = Form1.Activdoc.HandleToObject(ToolStripButton27.Tag)
                                Try
                                    Dim vardexa10 As Object = Nothing
                                    Dim vardexb10 As Object = Nothing
                                    Dim extentionDic = ent.GetExtensionDictionary
                                    Dim xrecordObj0 = extentionDic.GetObject("{90CE424B-0E50-454d-80D1-103A3D746B08}") ' Приаттачиное к блоку расширение
                                    xrecordObj0.GetXRecordData(vardexa10, vardexb10) ' в xrecordObj0 вешаем Forward на наше расширение

                                    Dim varXMLTransfer656 As Object() = TryCast(vardexb10, Object())
                                    Dim cel69 = varXMLTransfer656(0)

                                    Dim xmlDoc02 = Xml.Linq.XDocument.Parse(cel69)
                                    Dim root2 = xmlDoc02.Element("Instance")
                                    Dim childrenDimensions2 = root2.Elements("Dimensions")

                                    Dim bonuses2 = childrenDimensions2.Elements("Property")

                                    ' Elements is applied to every Dimensions element, so
                                    ' ElementAt(7) counts Property elements across all of them in
                                    ' document order. Fewer than eight Property elements make it
                                    ' throw, and the error is swallowed.
                                    Dim inner_value2 = bonuses2.ElementAt(7).Attribute("Value").Value
                                    If inner_value2 <> "" And inner_value2 <> "0" Then
                                        Dim dat = inner_value2.Split("*")
                                        Form1.marcaOPOR = dat(0)
                                        Form1.zavodOPOR = dat(1)
                                    End If
                                Catch ex As Exception
                                End Try
                            End If

                        End If
                    Catch ex As Exception
                    End Try

                    Try
                        ' Columns 0, 1 and 43 are joined with no separator, e.g. "A", "12" and "b"
                        ' give "A12b". The merging branch builds its prefix from columns 0 and 1
                        ' only.
                        TextBox2V.Text = masBLOCK2023(Form1.kolBLOK, 0) + masBLOCK2023(Form1.kolBLOK, 1) + masBLOCK2023(Form1.kolBLOK, 43)
                        ' Column 32 sets Form1.PEREKL: "Абонентское ответвление" gives 0,
                        ' "Магистральное ответвление" 1, "Ответвление от существующей" 3, and
                        ' "Основная трасса" or "Кабельное освещение" 2. Any other text leaves
                        ' PEREKL at the value an earlier call set. Only case 0 disables
                        ' ComboBox4V. That also keeps the ВЛН wire case below from running,
                        ' because that case requires ComboBox4V.Enabled.
                        If masBLOCK2023(Form1.kolBLOK, 32) = "Абонентское ответвление" Then
                            ComboBox4V.Enabled = False
                            TabControl2.SelectedIndex = 2
                            Form1.PEREKL = 0
                            DataGridView1.ContextMenuStrip = Nothing
                        End If

                        If masBLOCK2023(Form1.kolBLOK, 32) = "Магистральное ответвление" Then
                            ComboBox4V.Enabled = True
                            Form1.PEREKL = 1
                        End If

                        If masBLOCK2023(Form1.kolBLOK, 32) = "Ответвление от существующей" Then
                            Form1.PEREKL = 3
                            ComboBox4V.Enabled = True
                        End If

                        If masBLOCK2023(Form1.kolBLOK, 32) = "Основная трасса" Or masBLOCK2023(Form1.kolBLOK, 32) = "Кабельное освещение" Then
                            Form1.PEREKL = 2
                            ComboBox4V.Enabled = True
                        End If
                    Catch ex As Exception
                    End Try


                    '---------------------------Наименование токоведущих жил
                    Try
                        ' pl becomes 1 for a type of class "ВЛН 0,4кВ". The grid-filling step then
                        ' also writes the recorded count into column 1 of row 0.
                        Dim pl As Integer = 0
                        Try
                            ' The grid is reset to a single empty row. Row 0 is the template that
                            ' every later row is copied from with AddCopy, and its combo cells
                            ' receive the choices. Column 1 starts hidden. Column 2, which is
                            ' painted red for values missing from the choices, is shown.
                            DataGridView1.Rows.Clear()
                            DataGridView1.RowCount = 1
                            DataGridView1.Refresh()
                            DataGridView1.Columns(1).Visible = False
                            DataGridView1.Columns(2).Visible = True
                        Catch ex As Exception
                        End Try


                        Dim ColichestvoLinii() As String
                        Dim kkkk As String
                        ' An empty column 4 means the block has no wire recorded, and the "только
                        ' опора" branch further down is used. Otherwise the entries are first
                        ' parsed into mssoed.
                        If masBLOCK2023(Form1.kolBLOK, 4) <> "" Then
                            ' Split gets a String where a Char array is expected, so only its
                            ' first character ';' separates entries. Every entry after the first
                            ' keeps a leading space, which is stripped below. Example: "2х(TELREVAN-2
                            ' 3х35); TELREVAN-4 4х16" gives "2х(TELREVAN-2 3х35)" and " TELREVAN-4 4х16".
                            ColichestvoLinii = masBLOCK2023(Form1.kolBLOK, 4).Split("; ")
                            kkkk = ""
                            Try
                                ' Each entry loses one leading space. An empty entry, such as the
                                ' one after a trailing ";", makes Substring(0, 1) throw, which
                                ' ends parsing and keeps the earlier entries. A count prefix that
                                ' isn't a whole number makes CType throw after the name is stored
                                ' but before ns grows, so that entry doesn't count.
                                If ColichestvoLinii.Length > 0 Then
                                    For i = 0 To ColichestvoLinii.Length - 1
                                        kkkk = ColichestvoLinii(i)
                                        If kkkk.Substring(0, 1) = " " Then
                                            kkkk = kkkk.Remove(0, 1)
                                        End If
                                        If kkkk.Contains("х(") Then
                                            Dim dfgi = kkkk.IndexOf("х(")
                                            ' Example "2х(TELREVAN-2 3х35)": IndexOf "х(" is 1.
                                            ' Removing the first character and every "х(" and ")"
                                            ' leaves the name "TELREVAN-2 3х35", and the count prefix
                                            ' is "2". Any ')' inside a name is removed as well.
                                            mssoed(ns, 0) = kkkk.Remove(0, dfgi).Replace("х(", "").Replace(")", "")
                                            mssoed(ns, 1) = CType(kkkk.Substring(0, dfgi), Integer)
                                            ' Column 2 starts at one row. It is replaced by a
                                            ' figure derived from the count only when the name is
                                            ' found in DataGridView5 below.
                                            mssoed(ns, 2) = 1
                                            mssoed(ns, 3) = 0
                                        Else
                                            mssoed(ns, 0) = kkkk
                                            mssoed(ns, 1) = 0
                                            mssoed(ns, 2) = 1
                                            mssoed(ns, 3) = 0
                                        End If
                                        ns = ns + 1
                                    Next
                                End If
                            Catch ex As Exception
                            End Try

                            Try
                                ' The type table is scanned for the row whose column 1 equals the
                                ' chosen type; that row's column 3 is the line class. A match sets
                                ' up the grid for that class and stops the scan with Exit For. If
                                ' nothing matches, the last iteration still looks up the parsed
                                ' names in DataGridView5 so their row counts are set.
                                For i = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                                    If ComboBox3V.Text = Первоначальная_База.DataGridView1.Item(1, i).Value Then
                                        ToolTip1.SetToolTip(ComboBox3V, Первоначальная_База.DataGridView1.Item(2, i).Value)
                                        ' The ВЛН case also needs ComboBox4V enabled. A block with
                                        ' PEREKL 0, where ComboBox4V was disabled above, therefore
                                        ' takes the general case even for a ВЛН type.
                                        If Первоначальная_База.DataGridView1.Item(3, i).Value = "ВЛН 0,4кВ" And ComboBox4V.Enabled = True Then
                                            pl = 1
                                            Label1000.Text = "Провод ВЛН:"
                                            ComboBox1.Visible = True
                                            ' Each DataGridView5 row is a wire, and its DISTANCE
                                            ' column holds "^"-separated flags. The flag at
                                            ' position i, the index of the matched type row,
                                            ' decides whether "column 1, space, column 2" joins
                                            ' the wire-name choices. Example: flags "0^1^0" with
                                            ' the type at row 1 offer the wire. A flag list too
                                            ' short for i throws, and only that wire is skipped;
                                            ' Exit For adds each wire at most once.
                                            For j = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                Try
                                                    Dim bgs = Первоначальная_База.DataGridView5.Item(DISTANCE, j).Value.ToString.Split("^")
                                                    For k = 0 To bgs.Length - 1
                                                        If bgs(i) = "1" Then
                                                            Dim cbProv As DataGridViewComboBoxCell = DataGridView1(0, k)
                                                            cbProv.Items.Add(Первоначальная_База.DataGridView5.Item(1, j).Value.ToString & " " & Первоначальная_База.DataGridView5.Item(2, j).Value.ToString)
                                                            Exit For
                                                        End If
                                                    Next
                                                Catch ex As Exception
                                                End Try
                                            Next

                                            ' Column 1 of row 0 gets every distinct column-3 value
                                            ' from the DataGridView3 rows whose column 11 is the
                                            ' chosen type. The recorded count is matched against
                                            ' these strings when the grid is filled.
                                            Dim cbMarkaProvoda As DataGridViewComboBoxCell = DataGridView1(1, 0)
                                            For n = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                                If Первоначальная_База.DataGridView3.Item(11, n).Value = ComboBox3V.Text Then
                                                    If cbMarkaProvoda.Items.Contains(Первоначальная_База.DataGridView3.Item(3, n).Value) = False Then
                                                        cbMarkaProvoda.Items.Add(Первоначальная_База.DataGridView3.Item(3, n).Value)
                                                    End If
                                                End If
                                            Next
                                        Else
                                            ' For "Кабельное освещение" the grid, ComboBox1 and
                                            ' CheckBox1 are hidden and the grid is emptied.
                                            ' Label1000's text carries this case forward: the
                                            ' row-adding step, the mark step and the length label
                                            ' all test it.
                                            If Первоначальная_База.DataGridView1.Item(3, i).Value = "Кабельное освещение" Then
                                                ComboBox1.Visible = False
                                                CheckBox1.Visible = False
                                                Label1000.Text = "Кабельное освещение:"
                                                DataGridView1.Rows.Clear()
                                                DataGridView1.Visible = False
                                            Else
                                                ' General case: ComboBox18V is refilled with column
                                                ' 2 of every DataGridView5 row whose column 1 is
                                                ' "Трос", and wires flagged for the type are offered
                                                ' as in the ВЛН case. When an offered wire's name
                                                ' equals a parsed entry, the entry is marked found
                                                ' and its row count is derived from its recorded
                                                ' count.
                                                ComboBox1.Visible = True
                                                Label1000.Text = "Провод/Кабель ВЛ:"
                                                DataGridView1.Visible = True
                                                ComboBox18V.Items.Clear()
                                                For j = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                    Try
                                                        If Первоначальная_База.DataGridView5.Item(1, j).Value.ToString = "Трос" Then
                                                            ComboBox18V.Items.Add(Первоначальная_База.DataGridView5.Item(2, j).Value)
                                                        End If
                                                    Catch ex As Exception
                                                    End Try
                                                    Try
                                                        Dim bgs = Первоначальная_База.DataGridView5.Item(DISTANCE, j).Value.ToString.Split("^")
                                                        For k = 0 To bgs.Length - 1
                                                            If bgs(i) = "1" Then
                                                                Dim cbProv As DataGridViewComboBoxCell = DataGridView1(0, k)
                                                                cbProv.Items.Add(Первоначальная_База.DataGridView5.Item(1, j).Value.ToString & " " & Первоначальная_База.DataGridView5.Item(2, j).Value.ToString)
                                                                Try
                                                                    For m = 0 To ns - 1
                                                                        If (Первоначальная_База.DataGridView5.Item(1, j).Value.ToString & " " & Первоначальная_База.DataGridView5.Item(2, j).Value.ToString) = mssoed(m, 0) Then
                                                                            mssoed(m, 3) = 1
                                                                            If mssoed(m, 1) <> 0 Then
                                                                                If Первоначальная_База.DataGridView5.Item(21, j).Value.ToString = "1" Then
                                                                                    ' When DataGridView5 column 21 is "1" the count is
                                                                                    ' divided by 3; otherwise it is used as is. So
                                                                                    ' "6х(…)" yields 2 rows in the first case and 6 in
                                                                                    ' the second. Entries without a count keep their
                                                                                    ' single row.
                                                                                    mssoed(m, 2) = mssoed(m, 1) / 3
                                                                                Else
                                                                                    mssoed(m, 2) = mssoed(m, 1)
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
                                        ' The scan ends at the first matching type row, so a type
                                        ' listed twice uses only its first row.
                                        Exit For
                                    Else

                                        ' Reached only on the last row when neither it nor any
                                        ' earlier row matched. Names are looked up in
                                        ' DataGridView5 without offering choices. The inner Exit
                                        ' For stops at the first entry with that name, so when two
                                        ' entries are equal only the first gets its count.
                                        If i = Первоначальная_База.DataGridView1.Rows.Count - 1 Then
                                            Try
                                                For j = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                    Try
                                                        For m = 0 To ns - 1
                                                            If (Первоначальная_База.DataGridView5.Item(1, j).Value.ToString & " " & Первоначальная_База.DataGridView5.Item(2, j).Value.ToString) = mssoed(m, 0) Then
                                                                mssoed(m, 3) = 1
                                                                If mssoed(m, 1) <> 0 Then
                                                                    If Первоначальная_База.DataGridView5.Item(21, j).Value.ToString = "1" Then
                                                                        mssoed(m, 2) = mssoed(m, 1) / 3
                                                                    Else
                                                                        mssoed(m, 2) = mssoed(m, 1)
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

                            Try
                                'Добавить строчки в ДатаГрид

                                If Label1000.Text <> "Кабельное освещение:" Then
                                    ' ajk is the grid row being written. Row 0 already exists and
                                    ' each further row is appended with AddCopy(0), so the rows
                                    ' stay in entry order.
                                    Dim ajk = 0 'счетчик строк ДатаГрида
                                    For i = 0 To ns - 1
                                        ' Each wire entry adds mssoed(i, 2) rows. Entries ("TELREVAN-2
                                        ' 3х35", 2 rows) and ("TELREVAN-4 4х16", 1 row) fill grid rows
                                        ' 0, 1 and 2 in that order.
                                        For j = 1 To mssoed(i, 2) Step 1
                                            ' Row 0 may also receive the count in column 1 when pl
                                            ' is 1; later rows get only a name. A value that isn't
                                            ' among a cell's choices is appended first, because a
                                            ' combo cell displays only listed values, and column 2
                                            ' of that row turns red to mark it.
                                            If ajk = 0 Then

                                                Dim cbProv As DataGridViewComboBoxCell = DataGridView1(0, ajk)
                                                If cbProv.Items.Contains(mssoed(i, 0)) Then
                                                    DataGridView1(0, ajk).Value = mssoed(i, 0)
                                                Else
                                                    cbProv.Items.Add(mssoed(i, 0))
                                                    DataGridView1(0, ajk).Value = mssoed(i, 0)
                                                    DataGridView1(2, ajk).Style.BackColor = Color.Red
                                                End If

                                                ' The count is stored as text so that it compares
                                                ' equal to the column-3 strings offered for this
                                                ' cell; a count of 2 is stored as "2".
                                                If pl = 1 Then
                                                    Dim cbMarkaProvoda As DataGridViewComboBoxCell = DataGridView1(1, ajk)
                                                    If cbMarkaProvoda.Items.Contains(CStr(mssoed(i, 1))) Then
                                                        DataGridView1(1, ajk).Value = CStr(mssoed(i, 1))
                                                    Else
                                                        cbMarkaProvoda.Items.Add(CStr(mssoed(i, 1)))
                                                        DataGridView1(1, ajk).Value = CStr(mssoed(i, 1))
                                                        DataGridView1(2, ajk).Style.BackColor = Color.Red
                                                    End If
                                                End If
                                            Else
                                                ' AddCopy(0) appends a row modelled on row 0 at the
                                                ' end. That row is index ajk, because rows are only
                                                ' ever added in order here.
                                                DataGridView1.Rows.AddCopy(0)
                                                Dim cbProv As DataGridViewComboBoxCell = DataGridView1(0, ajk)
                                                If cbProv.Items.Contains(mssoed(i, 0)) Then
                                                    DataGridView1(0, ajk).Value = mssoed(i, 0)
                                                Else
                                                    cbProv.Items.Add(mssoed(i, 0))
                                                    DataGridView1(0, ajk).Value = mssoed(i, 0)
                                                    DataGridView1(2, ajk).Style.BackColor = Color.Red
                                                End If
                                            End If
                                            ajk = ajk + 1
                                        Next
                                    Next

                                End If

                            Catch ex As Exception
                            End Try

                        Else
                            ' Column 4 is empty: the grid is reset and the type scan repeats the
                            ' ВЛН, cable-lighting and general cases. No entries were parsed, so ns
                            ' stays 0 and no counts are set. If no type row matches, the last
                            ' iteration resets the grid again and hides column 2.
                            Try
                                DataGridView1.Rows.Clear()
                                DataGridView1.RowCount = 1
                                DataGridView1.Refresh()
                                DataGridView1.Columns(2).Visible = True
                            Catch ex As Exception
                            End Try
                            'только опора
                            Try
                                For i = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                                    If ComboBox3V.Text = Первоначальная_База.DataGridView1.Item(1, i).Value Then
                                        ToolTip1.SetToolTip(ComboBox3V, Первоначальная_База.DataGridView1.Item(2, i).Value)
                                        If Первоначальная_База.DataGridView1.Item(3, i).Value = "ВЛН 0,4кВ" And ComboBox4V.Enabled = True Then
                                            pl = 1
                                            Label1000.Text = "Провод ВЛН:"
                                            ComboBox1.Visible = True
                                            For j = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                Try
                                                    Dim bgs = Первоначальная_База.DataGridView5.Item(DISTANCE, j).Value.ToString.Split("^")
                                                    For k = 0 To bgs.Length - 1
                                                        If bgs(i) = "1" Then
                                                            Dim cbProv As DataGridViewComboBoxCell = DataGridView1(0, k)
                                                            cbProv.Items.Add(Первоначальная_База.DataGridView5.Item(1, j).Value.ToString & " " & Первоначальная_База.DataGridView5.Item(2, j).Value.ToString)
                                                            Exit For
                                                        End If
                                                    Next
                                                Catch ex As Exception
                                                End Try
                                            Next

                                            Dim cbMarkaProvoda As DataGridViewComboBoxCell = DataGridView1(1, 0)
                                            For n = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                                If Первоначальная_База.DataGridView3.Item(11, n).Value = ComboBox3V.Text Then
                                                    If cbMarkaProvoda.Items.Contains(Первоначальная_База.DataGridView3.Item(3, n).Value) = False Then
                                                        cbMarkaProvoda.Items.Add(Первоначальная_База.DataGridView3.Item(3, n).Value)
                                                    End If
                                                End If
                                            Next
                                        Else
                                            If Первоначальная_База.DataGridView1.Item(3, i).Value = "Кабельное освещение" Then
                                                ComboBox1.Visible = False
                                                CheckBox1.Visible = False
                                                Label1000.Text = "Кабельное освещение:"
                                                DataGridView1.Rows.Clear()
                                                DataGridView1.Visible = False
                                            Else
                                                ComboBox1.Visible = True
                                                Label1000.Text = "Провод/Кабель ВЛ:"
                                                DataGridView1.Visible = True
                                                ComboBox18V.Items.Clear()
                                                For j = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                    Try
                                                        If Первоначальная_База.DataGridView5.Item(1, j).Value.ToString = "Трос" Then
                                                            ComboBox18V.Items.Add(Первоначальная_База.DataGridView5.Item(2, j).Value)
                                                        End If
                                                    Catch ex As Exception
                                                    End Try
                                                    Try
                                                        Dim bgs = Первоначальная_База.DataGridView5.Item(DISTANCE, j).Value.ToString.Split("^")
                                                        For k = 0 To bgs.Length - 1
                                                            If bgs(i) = "1" Then
                                                                Dim cbProv As DataGridViewComboBoxCell = DataGridView1(k, 0)
                                                                cbProv.Items.Add(Первоначальная_База.DataGridView5.Item(1, j).Value.ToString & " " & Первоначальная_База.DataGridView5.Item(2, j).Value.ToString)
                                                                Try
                                                                    For m = 0 To ns - 1
                                                                        If (Первоначальная_База.DataGridView5.Item(1, j).Value.ToString & " " & Первоначальная_База.DataGridView5.Item(2, j).Value.ToString) = mssoed(m, 0) Then
                                                                            mssoed(m, 3) = 1
                                                                            If mssoed(m, 1) <> 0 Then
                                                                                If Первоначальная_База.DataGridView5.Item(21, j).Value.ToString = "1" Then
                                                                                    mssoed(m, 2) = mssoed(m, 1) / 3
                                                                                Else
                                                                                    mssoed(m, 2) = mssoed(m, 1)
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
                                        If i = Первоначальная_База.DataGridView1.Rows.Count - 1 Then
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

                        kolvo = DataGridView1.RowCount

                    Catch ex As Exception
                    End Try

                    Try
                        ' Column 6 is the line type. Later tests compare ComboBox9V.Text with
                        ' "Ответвительная линия" and "Магистральная линия".
                        ComboBox9V.Text = masBLOCK2023(Form1.kolBLOK, 6) ' присвоение типа линияЯчейки
                    Catch ex As Exception
                    End Try

                    Try
                        ' The mark list is rebuilt from DataGridView3, where column 11 names the
                        ' type, column 1 is a mark, column 2 its tooltip and column 3 the value
                        ' matched against the wire grid. Марка_опоры is this block's own mark,
                        ' from column 2.
                        ComboBox4V.Items.Clear()
                        ToolTip1.SetToolTip(ComboBox4V, "")
                        Dim Марка_опоры As String = masBLOCK2023(Form1.kolBLOK, 2)
                        ' A red Label5V means the type wasn't found. The mark list then stays
                        ' empty, so the final check below paints Label6V red as well.
                        If Label5V.ForeColor = Color.Red Then
                            ToolTip1.SetToolTip(ComboBox4V, "НЕТ такой опоры в типовом!!!")
                            Label6V.ForeColor = Color.Red
                        Else
                            ComboBox1.Items.Clear()
                            For i = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                If Первоначальная_База.DataGridView3.Item(11, i).Value = ComboBox3V.Text Then
                                    ' ВЛН: a mark is offered when its column 3 equals the value in
                                    ' column 1 of grid row 0, so "2" offers the marks listed for
                                    ' "2". Every distinct column-3 value of the type also goes to
                                    ' that cell's choices and to ComboBox1.
                                    If Label1000.Text = "Провод ВЛН:" Then
                                        If Первоначальная_База.DataGridView3.Item(3, i).Value = DataGridView1(1, 0).Value Then
                                            ComboBox4V.Items.Add(Первоначальная_База.DataGridView3.Item(1, i).Value) 'добавление марки опоры в Combobox
                                        End If

                                        Dim cbMarkaProvoda As DataGridViewComboBoxCell = DataGridView1(1, 0)
                                        If cbMarkaProvoda.Items.Contains(Первоначальная_База.DataGridView3.Item(3, i).Value) = False Then
                                            cbMarkaProvoda.Items.Add(Первоначальная_База.DataGridView3.Item(3, i).Value)
                                        End If
                                        If ComboBox1.Items.Contains(Первоначальная_База.DataGridView3.Item(3, i).Value) = False Then
                                            ComboBox1.Items.Add(Первоначальная_База.DataGridView3.Item(3, i).Value)
                                        End If
                                    Else
                                        ' Cable lighting offers every mark of the type, with no
                                        ' wire test.
                                        If Label1000.Text = "Кабельное освещение:" Then
                                            ComboBox4V.Items.Add(Первоначальная_База.DataGridView3.Item(1, i).Value)
                                        Else
                                            ' Here column 3 is a number, possibly followed by
                                            ' "+…". The part before the first "+" goes to
                                            ' ComboBox1, and the mark is offered when that number
                                            ' equals the grid's row count. Example: "2+1" gives
                                            ' "2", so the mark is listed when the grid has two
                                            ' rows. A part that isn't a number makes CType throw,
                                            ' which ends this whole step before any mark is
                                            ' selected.
                                            Dim gret = ""
                                            If Первоначальная_База.DataGridView3.Item(3, i).Value.ToString.Contains("+") = False Then
                                                gret = Первоначальная_База.DataGridView3.Item(3, i).Value
                                                If ComboBox1.Items.Contains(Первоначальная_База.DataGridView3.Item(3, i).Value) = False Then
                                                    ComboBox1.Items.Add(Первоначальная_База.DataGridView3.Item(3, i).Value)
                                                End If
                                            Else
                                                Dim gf = Первоначальная_База.DataGridView3.Item(3, i).Value.ToString.Split("+")
                                                gret = gf(0)
                                                If ComboBox1.Items.Contains(gf(0)) = False Then
                                                    ComboBox1.Items.Add(gf(0))
                                                End If
                                            End If
                                            If CType(gret, Double) = DataGridView1.RowCount Then
                                                ComboBox4V.Items.Add(Первоначальная_База.DataGridView3.Item(1, i).Value) 'добавление марки опоры в Combobox
                                            End If
                                        End If
                                    End If
                                    If Первоначальная_База.DataGridView3.Item(1, i).Value = Марка_опоры Then
                                        ToolTip1.SetToolTip(ComboBox4V, Первоначальная_База.DataGridView3.Item(2, i).Value)
                                    End If
                                End If
                            Next

                            ' For ВЛН, ComboBox1 shows the value from row 0; for other classes it
                            ' shows the grid's row count. In both cases the value is set only when
                            ' it is in the list, e.g. three grid rows select "3".
                            If Label1000.Text = "Провод ВЛН:" Then
                                If ComboBox1.Items.Contains(DataGridView1(1, 0).Value) = True Then
                                    ComboBox1.Text = DataGridView1(1, 0).Value
                                End If
                            Else
                                If ComboBox1.Items.Contains(CStr(DataGridView1.RowCount)) = True Then
                                    ComboBox1.Text = DataGridView1.RowCount
                                End If
                            End If
                        End If

                        '--------ДОБАВИЛ для ОТВЕТВИТЕЛЬНОЙ линии
                        If (ComboBox4V.Items.Contains(Марка_опоры) = False) And (ComboBox9V.Text <> "Ответвительная линия") And (Form1.PEREKL <> 1) Then
                            ' Reached when the mark is missing from the list, the line isn't a
                            ' "Ответвительная линия" and PEREKL isn't 1. In every other case the
                            ' else part adds the mark if needed and selects it, so the block's own
                            ' mark is shown.
                            ToolTip1.SetToolTip(ComboBox4V, "НЕТ такой опоры в типовом!!!")
                            Label6V.ForeColor = Color.Red
                        Else

                            Label6V.ForeColor = Color.Black
                            If ComboBox4V.Items.Contains(Марка_опоры) = False Then
                                ComboBox4V.Items.Add(Марка_опоры)
                            End If
                            ComboBox4V.Text = Марка_опоры
                        End If
                    Catch ex As Exception
                    End Try

                    Try
                        ' Index 0 is the default, and column 13 holds the index as text. An index
                        ' outside the list makes SelectedIndex throw, which leaves the box at 0.
                        ComboBox5V.SelectedIndex = 0
                        If masBLOCK2023(Form1.kolBLOK, 13) <> "" Then
                            ComboBox5V.SelectedIndex = CType(masBLOCK2023(Form1.kolBLOK, 13), Integer)
                        End If
                    Catch ex As Exception
                    End Try

                    Try
                        ' Column 12 "0" or empty means no cable: the panel is hidden and
                        ' ComboBox18V is emptied. Otherwise the part before the first ";" is
                        ' selected, after being appended if it is missing; "A;B" selects "A".
                        If masBLOCK2023(Form1.kolBLOK, 12) <> "0" And masBLOCK2023(Form1.kolBLOK, 12) <> "" Then
                            TableLayoutPanel54.Visible = True
                            Dim vh() As String = masBLOCK2023(Form1.kolBLOK, 12).Split(";")
                            If ComboBox18V.Items.Contains(vh(0)) Then
                                ComboBox18V.Text = vh(0)
                            Else
                                ComboBox18V.Items.Add(vh(0))
                                ComboBox18V.Text = vh(0)
                            End If
                        Else
                            ComboBox18V.Text = vbNullString
                            TableLayoutPanel54.Visible = False
                        End If
                    Catch ex As Exception
                    End Try

                    Try
                        ' Checked for every description that doesn't contain "только опора". The
                        ' merging branch instead clears and disables the box.
                        If Mark.Contains("только опора") = False Then
                            CheckBox1.Checked = True
                        Else
                            CheckBox1.Checked = False
                        End If
                    Catch ex As Exception
                    End Try

                    Try
                        ' Column 42 "1" switches Button7V on with Tag 1; anything else switches it
                        ' off with Tag 0. The merging branch adds Tag 2 for a mixed selection.
                        ' These three are the only values this routine gives the Tag.
                        If masBLOCK2023(Form1.kolBLOK, 42) = "1" Then
                            Button7V.BackgroundImage = My.Resources.onebit_31_6168.ToBitmap
                            ToolTip1.SetToolTip(Button7V, "Задний фон опоры ВКЛ!!!")
                            Button7V.Tag = 1
                        Else
                            Button7V.BackgroundImage = My.Resources.onebit_32_9157.ToBitmap
                            ToolTip1.SetToolTip(Button7V, "Задний фон опоры ВЫКЛ!!!")
                            Button7V.Tag = 0
                        End If

                        ' Button100 follows whether the description contains "выноска". Button8V
                        ' follows column 35, where only "0" means off. Button9V follows column 36
                        ' when the description contains "выноска"; without it, Button9V is shown
                        ' as on whatever column 36 holds.
                        If Mark.Contains("выноска") = True Then
                            Button100.Text = "ВКЛ"
                            ToolTip1.SetToolTip(Button100, "Выноска ВКЛ!!!")
                            If masBLOCK2023(Form1.kolBLOK, 35) = "0" Then
                                Button8V.BackgroundImage = My.Resources.onebit_32_9157.ToBitmap
                                ToolTip1.SetToolTip(Button8V, "Выноска провода ВЫКЛ!!!")
                                Button8V.Tag = 0
                            Else
                                Button8V.BackgroundImage = My.Resources.onebit_31_6168.ToBitmap
                                ToolTip1.SetToolTip(Button8V, "Выноска провода ВКЛ!!!")
                                Button8V.Tag = 1
                            End If


                            If masBLOCK2023(Form1.kolBLOK, 36) = "0" Then
                                Button9V.BackgroundImage = My.Resources.onebit_32_9157.ToBitmap
                                ToolTip1.SetToolTip(Button9V, "Выноска длины ВЫКЛ!!!")
                                Button9V.Tag = 0
                            Else
                                Button9V.BackgroundImage = My.Resources.onebit_31_6168.ToBitmap
                                ToolTip1.SetToolTip(Button9V, "Выноска длины ВКЛ!!!")
                                Button9V.Tag = 1
                            End If
                        Else
                            Button100.Text = "ВЫКЛ"
                            ToolTip1.SetToolTip(Button100, "Выноска ВЫКЛ!!!")
                            If masBLOCK2023(Form1.kolBLOK, 35) = "0" Then
                                Button8V.BackgroundImage = My.Resources.onebit_32_9157.ToBitmap
                                ToolTip1.SetToolTip(Button8V, "Выноска провода ВЫКЛ!!!")
                                Button8V.Tag = 0
                            Else
                                Button8V.BackgroundImage = My.Resources.onebit_31_6168.ToBitmap
                                ToolTip1.SetToolTip(Button8V, "Выноска провода ВКЛ!!!")
                                Button8V.Tag = 1
                            End If

                            Button9V.BackgroundImage = My.Resources.onebit_31_6168.ToBitmap
                            ToolTip1.SetToolTip(Button9V, "Выноска длины ВКЛ!!!")
                            Button9V.Tag = 1
                        End If
                    Catch ex As Exception
                    End Try

                    ' Form1.Otmetka, when set, replaces column 24 once and is cleared on use, so
                    ' the next block reads column 24 again.
                    If Form1.Otmetka = "" Then
                        TextBox3V.Text = masBLOCK2023(Form1.kolBLOK, 24)
                    Else
                        TextBox3V.Text = Form1.Otmetka
                        Form1.Otmetka = ""
                    End If
                    ' svoistva(DISTANCE) now holds the line type, while column DISTANCE of
                    ' masBLOCK2023 holds the layer name. The same index means different data in
                    ' the two arrays.
                    Form1.svoistva(DISTANCE) = ComboBox9V.Text

                    Try
                        ComboBox10V.Enabled = True
                        ComboBox10V.Text = masBLOCK2023(Form1.kolBLOK, 9)
                    Catch ex As Exception
                    End Try

                    Try
                        ' Columns 14 and 15 hold the load data. Column 14 is a "^"-separated list
                        ' of "name;number" entries, where a name may carry a phase suffix such as
                        ' " (3ф.)" or " (1ф.№2)". Column 15 is a "^"-separated list of values in
                        ' the same order. The PEREKL 0 case reads only a single "name;number"
                        ' entry.
                        Dim kjoie As String = masBLOCK2023(Form1.kolBLOK, 14)
                        Dim kjoij As String = masBLOCK2023(Form1.kolBLOK, 15)
                        ' PEREKL 2 shows page 0 of TabControl3 with Panel1 collapsed and lists the
                        ' loads in DataGridView4.
                        If Form1.PEREKL = 2 Then

                            TabControl3.SelectedIndex = 0
                            SplitContainer2.Panel1Collapsed = True
                            ' ComboBox16V lists 1 up to the wire row count, e.g. three grid rows
                            ' give "1", "2" and "3". It is refilled only when its size differs.
                            If ComboBox16V.Items.Count <> DataGridView1.RowCount Then
                                ComboBox16V.Items.Clear()
                                For i10 = 1 To DataGridView1.RowCount
                                    ComboBox16V.Items.Add(CStr(i10))
                                Next
                            End If

                            Try
                                DataGridView4.RowCount = 0

                                ' DataGridView4 gets one row when column 1 of the wire grid is
                                ' visible, or two when the row-0 count there exceeds 5 (a count of
                                ' 6 gives 2 rows). Otherwise it gets one row per wire row. Column
                                ' 0 numbers the rows from 1.
                                If DataGridView1.Columns(1).Visible = True Then
                                    If CInt(DataGridView1.Item(1, 0).Value) > 5 Then
                                        DataGridView4.RowCount = 2
                                    Else
                                        DataGridView4.RowCount = 1
                                    End If
                                Else
                                    DataGridView4.RowCount = DataGridView1.RowCount
                                End If
                                For i11 = 1 To DataGridView4.RowCount
                                    DataGridView4.Item(0, i11 - 1).Value = CStr(i11)
                                Next

                                ' Each "^" entry fills row i12: the suffix sets column 1, the bare
                                ' name goes to column 2, the column-15 value with the same index
                                ' to column 3, and "+" to column 4. Example: "A^B (1ф.№2)" gives
                                ' "3-ф." with "A" and "1-ф. (ф. №2)" with "B". More entries than
                                ' rows make Item throw, which ends the filling and skips clearing
                                ' the current cell.
                                If kjoie <> "" And kjoie <> "0" Then
                                    Dim kjso = kjoie.Split("^")
                                    Dim kjsoij = kjoij.Split("^")

                                    For i12 = 0 To kjso.Length - 1
                                        Dim kjso1 = kjso(i12).Split(";")
                                        If kjso1(0) <> "" Then

                                            If kjso1(0) <> "" Then
                                                ' An unmarked name is treated as three-phase by
                                                ' giving it the " (3ф.)" suffix, so at least one of
                                                ' the four tests below always matches.
                                                If kjso1(0).Contains("(1ф.№1)") = False And kjso1(0).Contains("(1ф.№2)") = False And kjso1(0).Contains("(1ф.№3)") = False And kjso1(0).Contains("(3ф.)") = False Then
                                                    kjso1(0) = kjso1(0) & " (3ф.)"
                                                End If
                                            End If
                                            If kjso1(0).Contains("(1ф.№1)") Then
                                                DataGridView4.Item(1, i12).Value = "1-ф. (ф. №1)"
                                            End If
                                            If kjso1(0).Contains("(1ф.№2)") Then
                                                DataGridView4.Item(1, i12).Value = "1-ф. (ф. №2)"
                                            End If
                                            If kjso1(0).Contains("(1ф.№3)") Then
                                                DataGridView4.Item(1, i12).Value = "1-ф. (ф. №3)"
                                            End If
                                            If kjso1(0).Contains("(3ф.)") Then
                                                DataGridView4.Item(1, i12).Value = "3-ф."
                                            End If
                                            ' Each suffix is removed together with its leading
                                            ' space, so "B (1ф.№2)" becomes "B". A suffix written
                                            ' without that space would stay in the name.
                                            DataGridView4.Item(2, i12).Value = kjso1(0).Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "")
                                            DataGridView4.Item(3, i12).Value = kjsoij(i12)
                                            DataGridView4.Item(4, i12).Value = "+"
                                        End If
                                    Next
                                Else
                                End If

                                DataGridView4.CurrentCell = Nothing
                                DataGridView4.ClearSelection()
                            Catch ex As Exception
                            End Try

                        Else
                            ' PEREKL 0 fixes the type by disabling ComboBox3V and shows page 1 of
                            ' TabControl3 with Panel1 visible. Its single load goes to
                            ' ComboBox16V, ComboBox17V and the two text boxes instead of
                            ' DataGridView4.
                            If Form1.PEREKL = 0 Then
                                ComboBox3V.Enabled = False
                                TabControl3.SelectedIndex = 1
                                SplitContainer2.Panel1Collapsed = False
                                ' Column 37 is a ";"-separated list with one DataGridView3 row per
                                ' item, and ComboBox16V gets 1 to n. Row 0 first copies all
                                ' wire-name choices of DataGridView1 row 0; later rows are
                                ' AddCopy(0) copies. Each item loses one leading space, is
                                ' appended to its cell's choices if missing, and is selected.
                                ' Example: "A; B" gives rows "A" and "B" and choices "1" and "2".
                                Dim mhgfk As String = masBLOCK2023(Form1.kolBLOK, 37)
                                If mhgfk <> "" And mhgfk <> "0" Then
                                    DataGridView3.RowCount = 1
                                    Dim gjrj = mhgfk.Split(";")
                                    ComboBox16V.Items.Clear()
                                    For i10 = 1 To gjrj.Length
                                        ComboBox16V.Items.Add(CStr(i10))
                                        Try
                                            Dim gdf As DataGridViewComboBoxCell = DataGridView1(0, 0)
                                            Dim ghj = gjrj(i10 - 1)
                                            If ghj.StartsWith(" ") Then
                                                ghj = ghj.Remove(0, 1)
                                            End If
                                            If i10 = 1 Then
                                                Dim hg As DataGridViewComboBoxCell = DataGridView3(0, i10 - 1)
                                                For i12 = 0 To gdf.Items.Count - 1
                                                    hg.Items.Add(gdf.Items(i12))

                                                Next
                                                If hg.Items.Contains(ghj) Then
                                                    DataGridView3(0, 0).Value = ghj
                                                Else
                                                    hg.Items.Add(ghj)
                                                    DataGridView3(0, 0).Value = ghj
                                                End If

                                            Else
                                                DataGridView3.Rows.AddCopy(0)
                                                Dim vgccb As DataGridViewComboBoxCell = DataGridView3(0, i10 - 1)
                                                If vgccb.Items.Contains(ghj) Then
                                                    DataGridView3(0, i10 - 1).Value = ghj
                                                Else
                                                    vgccb.Items.Add(ghj)
                                                    DataGridView3(0, i10 - 1).Value = ghj
                                                End If
                                            End If
                                        Catch ex As Exception
                                        End Try
                                    Next
                                    DataGridView3.CurrentCell = Nothing
                                    DataGridView3.ClearSelection()
                                End If

                                ' The entry's number is selected in ComboBox16V if it is listed.
                                ' Its suffix picks the ComboBox17V phase text, the bare name goes
                                ' to TextBox18V and column 15 to TextBox19V. A name other than ""
                                ' or "0" swaps PictureBox7V for PictureBox8V. An entry without ";"
                                ' makes vgvg(1) throw, which skips the rest of this step, wire
                                ' choices included.
                                If kjoie <> "" And kjoie <> "0" Then
                                    Dim vgvg = kjoie.Split(";")
                                    If vgvg(0).Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") <> "" And vgvg(0).Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") <> "0" Then
                                        If ComboBox16V.Items.Contains(vgvg(1)) Then
                                            ComboBox16V.Text = vgvg(1)
                                        End If
                                        If vgvg(0) <> "" Then
                                            If vgvg(0).Contains("(1ф.№1)") = False And vgvg(0).Contains("(1ф.№2)") = False And vgvg(0).Contains("(1ф.№3)") = False And vgvg(0).Contains("(3ф.)") = False Then
                                                vgvg(0) = vgvg(0) & " (3ф.)"
                                                kjoie = vgvg(0) & ";" & vgvg(1)
                                            End If
                                        End If
                                        If vgvg(0).Contains("(1ф.№1)") Then
                                            ComboBox17V.Text = "1-фазное (фаза №1)"
                                        End If
                                        If vgvg(0).Contains("(1ф.№2)") Then
                                            ComboBox17V.Text = "1-фазное (фаза №2)"
                                        End If
                                        If vgvg(0).Contains("(1ф.№3)") Then
                                            ComboBox17V.Text = "1-фазное (фаза №3)"
                                        End If
                                        If vgvg(0).Contains("(3ф.)") Then
                                            ComboBox17V.Text = "3-фазное"
                                        End If
                                        TextBox18V.Text = vgvg(0).Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "")
                                        TextBox19V.Text = kjoij
                                        If TextBox18V.Text <> "" And TextBox18V.Text <> "0" Then
                                            PictureBox8V.Visible = True
                                            PictureBox7V.Visible = False
                                        End If
                                    End If
                                Else
                                End If

                                'ФАЗНОСТЬ и количество_фаз
                                Try
                                    ' The current wire name of row 0 is saved before the choices
                                    ' are cleared, so it can be put back below.
                                    Dim hgjdghjg As String
                                    hgjdghjg = DataGridView1(0, 0).Value
                                    Dim cbProv As DataGridViewComboBoxCell = DataGridView1(0, 0)
                                    cbProv.Items.Clear()
                                    ' The choices depend on the phase text in ComboBox17V. A
                                    ' non-empty column 8 of the type row has the form "part 0#part
                                    ' 1", each part a "^"-separated list of keys. "3-фазное" uses
                                    ' part 1 and any other phase text uses part 0; an empty part
                                    ' falls back to the default three sizes. Without a "#", df(1)
                                    ' throws for three-phase, and the step ends with the choices
                                    ' cleared.
                                    For i = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                                        If Первоначальная_База.DataGridView1.Item(1, i).Value = ComboBox3V.Text Then
                                            ' An empty column 8 means the default TELREVAN-4 sizes:
                                            ' 4-core for three-phase, 2-core otherwise.
                                            If Первоначальная_База.DataGridView1.Item(8, i).Value = "" Then
                                                If ComboBox17V.Text = "3-фазное" Then
                                                    cbProv.Items.Add("TELREVAN-4 4х16")
                                                    cbProv.Items.Add("TELREVAN-4 4х25")
                                                    cbProv.Items.Add("TELREVAN-4 4х35")
                                                Else
                                                    cbProv.Items.Add("TELREVAN-4 2х16")
                                                    cbProv.Items.Add("TELREVAN-4 2х25")
                                                    cbProv.Items.Add("TELREVAN-4 2х35")
                                                End If
                                            Else
                                                Dim df = Первоначальная_База.DataGridView1.Item(8, i).Value.ToString.Split("#")
                                                If ComboBox17V.Text = "3-фазное" Then
                                                    If df(1) = "" Then
                                                        cbProv.Items.Add("TELREVAN-4 4х16")
                                                        cbProv.Items.Add("TELREVAN-4 4х25")
                                                        cbProv.Items.Add("TELREVAN-4 4х35")
                                                    Else
                                                        Dim df2 As String() = df(1).Split("^")
                                                        For j = 0 To df2.Length - 1
                                                            For k = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                                ' The key joins DataGridView5 columns 1, 2 and 7
                                                                ' with spaces, and the offered text joins only
                                                                ' columns 1 and 2. "TELREVAN-4", "4х16" and v match
                                                                ' "TELREVAN-4 4х16 v" and offer "TELREVAN-4 4х16".
                                                                If Первоначальная_База.DataGridView5.Item(1, k).Value + " " + Первоначальная_База.DataGridView5.Item(2, k).Value + " " + Первоначальная_База.DataGridView5.Item(7, k).Value = df2(j) Then
                                                                    cbProv.Items.Add(Первоначальная_База.DataGridView5.Item(1, k).Value + " " + Первоначальная_База.DataGridView5.Item(2, k).Value)
                                                                    Exit For
                                                                End If
                                                            Next
                                                        Next
                                                    End If
                                                Else
                                                    If df(0) = "" Then
                                                        cbProv.Items.Add("TELREVAN-4 2х16")
                                                        cbProv.Items.Add("TELREVAN-4 2х25")
                                                        cbProv.Items.Add("TELREVAN-4 2х35")
                                                    Else
                                                        Dim df2 As String() = df(0).Split("^")
                                                        For j = 0 To df2.Length - 1
                                                            For k = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                                If Первоначальная_База.DataGridView5.Item(1, k).Value + " " + Первоначальная_База.DataGridView5.Item(2, k).Value + " " + Первоначальная_База.DataGridView5.Item(7, k).Value = df2(j) Then
                                                                    cbProv.Items.Add(Первоначальная_База.DataGridView5.Item(1, k).Value + " " + Первоначальная_База.DataGridView5.Item(2, k).Value)
                                                                    Exit For
                                                                End If
                                                            Next
                                                        Next
                                                    End If
                                                End If
                                            End If
                                        End If

                                    Next
                                    ' The saved name is kept even when the new list lacks it: it
                                    ' is appended, and column 2 of row 0 turns red with a tooltip.
                                    ' Otherwise that cell turns white, which removes any red left
                                    ' by the grid-filling step.
                                    If cbProv.Items.Contains(hgjdghjg) = False Then
                                        cbProv.Items.Add(hgjdghjg)
                                        DataGridView1(2, 0).Style.BackColor = Color.Red
                                        DataGridView1(2, 0).ToolTipText = "Провод не соответствует нагрузке!"
                                    Else
                                        DataGridView1(2, 0).Style.BackColor = Color.White
                                    End If

                                Catch ex As Exception
                                End Try

                                ' Label1000 is renamed for this case, so the later tests for
                                ' "Кабельное освещение:" and "Провод ВЛН:" don't match a PEREKL 0
                                ' block.
                                Label1000.Text = "Марка провода:"
                            End If

                            ' PEREKL 1 and 3 show Panel1 and page 0, and PEREKL 1 also locks both
                            ' the type and the mark. Column 37 fills DataGridView3 as in the
                            ' PEREKL 0 case, and DataGridView4 is sized as in the PEREKL 2 case.
                            If Form1.PEREKL = 1 Or Form1.PEREKL = 3 Then
                                SplitContainer2.Panel1Collapsed = False
                                TabControl3.SelectedIndex = 0
                                Dim adfsg As String = masBLOCK2023(Form1.kolBLOK, 37)
                                If Form1.PEREKL = 1 Then
                                    ComboBox4V.Enabled = False
                                    ComboBox3V.Enabled = False
                                End If
                                Try
                                    If adfsg <> "" And adfsg <> "0" Then
                                        DataGridView3.RowCount = 1
                                        Dim gahbk = adfsg.Split(";")
                                        ComboBox16V.Items.Clear()
                                        For i10 = 1 To gahbk.Length
                                            ComboBox16V.Items.Add(CStr(i10))
                                            Try
                                                Dim pxhjhg As DataGridViewComboBoxCell = DataGridView1(0, 0)
                                                Dim gpxhjA = gahbk(i10 - 1)
                                                If gpxhjA.StartsWith(" ") Then
                                                    gpxhjA = gpxhjA.Remove(0, 1)
                                                End If
                                                If i10 = 1 Then
                                                    Dim dfggg As DataGridViewComboBoxCell = DataGridView3(0, i10 - 1)
                                                    For i12 = 0 To pxhjhg.Items.Count - 1
                                                        dfggg.Items.Add(pxhjhg.Items(i12))

                                                    Next
                                                    If dfggg.Items.Contains(gpxhjA) Then
                                                        DataGridView3(0, 0).Value = gpxhjA
                                                    Else
                                                        dfggg.Items.Add(gpxhjA)
                                                        DataGridView3(0, 0).Value = gpxhjA
                                                    End If

                                                Else
                                                    DataGridView3.Rows.AddCopy(0)
                                                    Dim gezff As DataGridViewComboBoxCell = DataGridView3(0, i10 - 1)
                                                    If gezff.Items.Contains(gpxhjA) Then
                                                        DataGridView3(0, i10 - 1).Value = gpxhjA
                                                    Else
                                                        gezff.Items.Add(gpxhjA)
                                                        DataGridView3(0, i10 - 1).Value = gpxhjA
                                                    End If
                                                End If
                                            Catch ex As Exception
                                            End Try
                                        Next
                                        DataGridView3.CurrentCell = Nothing
                                        DataGridView3.ClearSelection()
                                    Else
                                    End If
                                Catch ex As Exception
                                End Try

                                Try
                                    DataGridView4.RowCount = 0

                                    If DataGridView1.Columns(1).Visible = True Then
                                        If CInt(DataGridView1.Item(1, 0).Value) > 5 Then
                                            DataGridView4.RowCount = 2
                                        Else
                                            DataGridView4.RowCount = 1
                                        End If
                                    Else
                                        DataGridView4.RowCount = DataGridView1.RowCount
                                    End If
                                    For i11 = 1 To DataGridView4.RowCount
                                        DataGridView4.Item(0, i11 - 1).Value = CStr(i11)
                                    Next

                                    If kjoie <> "" And kjoie <> "0" Then
                                        Dim kjso = kjoie.Split("^")
                                        Dim kjsoij = kjoij.Split("^")
                                        ' Stored loads are used only when columns 14 and 15 both
                                        ' have exactly as many "^" entries as DataGridView4 has
                                        ' rows; two rows need e.g. "X;1^Y;2" plus two values.
                                        ' Column 0 then takes each entry's number in place of the
                                        ' 1-to-n default. An entry whose name or value is empty or
                                        ' "0" leaves columns 1 to 4 blank.
                                        If kjso.Length = DataGridView4.RowCount And kjsoij.Length = DataGridView4.RowCount Then
                                            For i12 = 0 To kjso.Length - 1
                                                Dim kjso1 = kjso(i12).Split(";")
                                                DataGridView4.Item(0, i12).Value = kjso1(1)
                                                If kjso1(0) <> "" And kjso1(0) <> "0" And kjsoij(i12) <> "" And kjsoij(i12) <> "0" Then
                                                    If kjso1(0) <> "" Then
                                                        If kjso1(0).Contains("(1ф.№1)") = False And kjso1(0).Contains("(1ф.№2)") = False And kjso1(0).Contains("(1ф.№3)") = False And kjso1(0).Contains("(3ф.)") = False Then
                                                            kjso1(0) = kjso1(0) & " (3ф.)"
                                                        End If
                                                    End If
                                                    If kjso1(0).Contains("(1ф.№1)") Then
                                                        DataGridView4.Item(1, i12).Value = "1-ф. (ф. №1)"
                                                    End If
                                                    If kjso1(0).Contains("(1ф.№2)") Then
                                                        DataGridView4.Item(1, i12).Value = "1-ф. (ф. №2)"
                                                    End If
                                                    If kjso1(0).Contains("(1ф.№3)") Then
                                                        DataGridView4.Item(1, i12).Value = "1-ф. (ф. №3)"
                                                    End If
                                                    If kjso1(0).Contains("(3ф.)") Then
                                                        DataGridView4.Item(1, i12).Value = "3-ф."
                                                    End If
                                                    DataGridView4.Item(2, i12).Value = kjso1(0).Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "")
                                                    DataGridView4.Item(3, i12).Value = kjsoij(i12)
                                                    DataGridView4.Item(4, i12).Value = "+"
                                                End If
                                            Next
                                        End If
                                    Else
                                        ' Without stored loads, attribute 8 is read instead. Its
                                        ' "^" entries have the form "x*y;z", and z replaces the
                                        ' row number in column 0. This happens only when there are
                                        ' no more entries than rows. An entry without "*" throws
                                        ' and ends the step.
                                        Dim atrFaz() As String = Form1.varAttributesBlPAM.item(8).TextString.Split("^")
                                        If atrFaz.Length <= DataGridView4.RowCount Then
                                            For i12 = 0 To atrFaz.Length - 1
                                                If atrFaz(i12) <> "" Then
                                                    Dim atrFaz1 = atrFaz(i12).Split("*")
                                                    Dim atrFaz2 = atrFaz1(1).Split(";")
                                                    If atrFaz2.Length = 2 Then
                                                        DataGridView4.Item(0, i12).Value = atrFaz2(1)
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

                ' Proverca runs only for PEREKL 2 on a "Магистральная линия" with ComboBox5V at
                ' index 0, after all controls hold this block's values.
                If Form1.PEREKL = 2 And ComboBox9V.Text = "Магистральная линия" And ComboBox5V.SelectedIndex = 0 Then
                    Proverca()
                End If
                ' A branch line hides ComboBox1 and CheckBox1, whatever the type case chose
                ' earlier.
                If ComboBox9V.Text = "Ответвительная линия" Then
                    ComboBox1.Visible = False
                    CheckBox1.Visible = False

                End If
                ' For PEREKL 0, TextBox3V is cleared and made read-only, replacing the value set
                ' from Otmetka or column 24 above. Any other PEREKL leaves it editable.
                If Form1.PEREKL = 0 Then
                    TextBox3V.ReadOnly = True
                    TextBox3V.Text = ""
                    ToolStripButton5.Visible = False
                Else
                    TextBox3V.ReadOnly = False
                End If

                ' The length label and GroupBox1 appear only for blocks with wire. The length is
                ' dynamic property 0 with one decimal place in the current culture: 12.34 gives
                ' "L=12.3", or "L=12,3" where the culture uses a comma.
                If masBLOCK2023(Form1.kolBLOK, 26).Contains("только опора") = True Or Label1000.Text = "Кабельное освещение:" Then
                    Label32.Text = ""
                    GroupBox1.Visible = False
                Else
                    GroupBox1.Visible = True
                    Label32.Text = "L=" & Format(CDbl(Form1.vardynamicblockpropertiesBlPAM.item(0).value), "0.0")
                End If

                If Label1000.Text = "Кабельное освещение:" Then
                    DataGridView4.Visible = False
                End If

                ' The two toolbar buttons and their separators were made visible at the start.
                ' They stay visible only for PEREKL 2 or 3, and only when the description matches
                ' neither of the two exact "Ответвление" texts.
                If Form1.PEREKL <> 2 And Form1.PEREKL <> 3 Then
                    ToolStripButton2.Visible = False
                    ToolStripSeparator3.Visible = False
                    ToolStripButton3.Visible = False
                    ToolStripSeparator2.Visible = False
                End If
                If Mark = "4. Ответвление" Or Mark = "11. Ответвление (выноска)" Then
                    ToolStripButton2.Visible = False
                    ToolStripSeparator3.Visible = False
                    ToolStripButton3.Visible = False
                    ToolStripSeparator2.Visible = False
                End If
                ' SvoistvIZM returns to 0 only after every control holds this block's values.
                Form1.SvoistvIZM = 0
                SplitContainer1.Visible = True

                ' Update redraws the block after the layer, attribute-rotation and property-60
                ' changes made above.
                Block.Update()

            Catch ex As Exception
            End Try

        Else
            ' Merging branch: called once per selected block with Kolvl = 1, 2 and so on, reading
            ' the same columns as the single-block branch but from row Kolvl. Kolvl = 1 seeds each
            ' control. Each later call compares its block with what the control shows and switches
            ' a differing control to its mixed marker.
            Form1.SvoistvIZM = 1
            ' The tab is selected only on the first call, not again for each later block.
            If Kolvl = 1 Then
                TabControl1.SelectedIndex = 5
            End If

            ' Unlike in the single-block branch, these reads sit outside any Try, so an error here
            ' leaves the routine and reaches the caller.
            Form1.varAttributesBlPAM = Block.GetAttributes()
            Form1.vardynamicblockpropertiesBlPAM = Block.GetDynamicBlockProperties

            Try
                InfoBLOCK2023(Block, Kolvl)
            Catch ex As Exception
            End Try

            Try
                ' Label6V moves through four states. It reads "Опора:" before the first block,
                ' "(+)" or "(-)" from the first block's column 33, and "(+/-)" once two blocks
                ' differ, which later calls leave alone. This routine never writes "Опора:"; the
                ' label is expected to read that before the first call.
                If Label6V.Text <> "Опора:(+/-)" Then
                    If Label6V.Text = "Опора:" Then
                        If masBLOCK2023(Kolvl, 33) = "1" Then
                            Label6V.Text = "Опора:(+)"
                            ToolTip1.SetToolTip(Label6V, "Скрыть марку опоры!")
                        Else
                            Label6V.Text = "Опора:(-)"
                            ToolTip1.SetToolTip(Label6V, "Показать марку опоры!")
                        End If
                    End If


                    If Label6V.Text = "Опора:(+)" And masBLOCK2023(Kolvl, 33) = "0" Then
                        Label6V.Text = "Опора:(+/-)"
                        ToolTip1.SetToolTip(Label6V, "Показать марку опоры!")
                    End If
                    If Label6V.Text = "Опора:(-)" And masBLOCK2023(Kolvl, 33) = "1" Then
                        Label6V.Text = "Опора:(+/-)"
                        ToolTip1.SetToolTip(Label6V, "Показать марку опоры!")
                    End If
                End If


            Catch ex As Exception
            End Try

            Try
                ' TextBox6V merges the layer names: when empty it takes this block's layer, and a
                ' different layer turns it into "*РАЗНЫЕ*". While the box isn't mixed, each block
                ' is also moved onto its own stored layer. Once it shows "*РАЗНЫЕ*", later blocks
                ' stay on their layers.
                If TextBox6V.Text <> "*РАЗНЫЕ*" Then
                    If TextBox6V.Text = "" Then
                        TextBox6V.Text = masBLOCK2023(Kolvl, DISTANCE)
                    Else
                        If TextBox6V.Text <> masBLOCK2023(Kolvl, DISTANCE) Then
                            TextBox6V.Text = "*РАЗНЫЕ*"
                        End If
                    End If
                    If masBLOCK2023(Kolvl, DISTANCE) <> Block.Layer Then
                        Block.Layer = masBLOCK2023(Kolvl, DISTANCE)
                    End If
                End If
            Catch ex As Exception
            End Try

            Try
                ' ComboBox3V takes this block's type when it is empty, as in the single-block
                ' branch. When it already holds a different type, the type, the mark, the wire
                ' grid, ComboBox1 and CheckBox1 all switch to the mixed state, since marks and
                ' wires are filtered by type.
                If ComboBox3V.Text <> "*РАЗНЫЕ*" Then
                    Dim Тип_опор As String = masBLOCK2023(Kolvl, 3) ' присвоение типа опоры ячейке
                    If ComboBox3V.Items.Count = 0 Or (Первоначальная_База.DataGridView1.Rows.Count <> ComboBox3V.Items.Count) Then
                        ToolTip1.SetToolTip(ComboBox3V, "")
                        ComboBox3V.Items.Clear()
                        For i = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                            ComboBox3V.Items.Add(Первоначальная_База.DataGridView1.Item(1, i).Value)
                        Next
                    End If
                    If ComboBox3V.Text = "" Or ComboBox3V.Text = Nothing Then
                        If ComboBox3V.Items.Contains(Тип_опор) Then
                            ComboBox3V.Text = Тип_опор
                            Label5V.ForeColor = Color.Black
                            ComboBox4V.Items.Clear()
                            ToolTip1.SetToolTip(ComboBox4V, "")
                            For i = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                                If Первоначальная_База.DataGridView1.Item(1, i).Value = Тип_опор Then
                                    ToolTip1.SetToolTip(ComboBox3V, Первоначальная_База.DataGridView1.Item(2, i).Value)
                                End If
                            Next
                        Else
                            Label5V.ForeColor = Color.Red
                            ToolTip1.SetToolTip(ComboBox3V, "В базе данных нет типового " & Тип_опор & "!")
                        End If
                    Else
                        If ComboBox3V.Text <> Тип_опор Then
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
                            CheckBox1.Visible = False
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try

            Try
                ' Row 1 sets the line type; a later row with a different type turns ComboBox9V
                ' into "*РАЗНЫЕ*", which stays for the remaining calls.
                If Kolvl = 1 Then
                    ComboBox9V.Text = masBLOCK2023(Kolvl, 6) ' присвоение типа линияЯчейки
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
                ' Row 1 picks PEREKL from column 32 as in the single-block branch, and unlisted
                ' text keeps the earlier value. A later row works out its own value, defaulting to
                ' 2 for unlisted text, and on any difference sets PEREKL to DISTANCE.
                If Kolvl = 1 Then
                    If masBLOCK2023(Kolvl, 32) = "Абонентское ответвление" Then
                        Form1.PEREKL = 0
                    End If

                    If masBLOCK2023(Kolvl, 32) = "Магистральное ответвление" Then
                        Form1.PEREKL = 1
                    End If

                    If masBLOCK2023(Kolvl, 32) = "Ответвление от существующей" Then
                        Form1.PEREKL = 3
                    End If

                    If masBLOCK2023(Kolvl, 32) = "Основная трасса" Or masBLOCK2023(Kolvl, 32) = "Кабельное освещение" Then
                        Form1.PEREKL = 2
                    End If
                Else
                    ' Once PEREKL equals DISTANCE this comparison is skipped, so the mixed state
                    ' holds for the rest of the selection.
                    If Form1.PEREKL <> DISTANCE Then
                        Dim Perekl2 As Integer = 2
                        If masBLOCK2023(Kolvl, 32) = "Абонентское ответвление" Then
                            Perekl2 = 0
                        End If

                        If masBLOCK2023(Kolvl, 32) = "Магистральное ответвление" Then
                            Perekl2 = 1
                        End If

                        If masBLOCK2023(Kolvl, 32) = "Ответвление от существующей" Then
                            Perekl2 = 3
                        End If

                        If masBLOCK2023(Kolvl, 32) = "Основная трасса" Or masBLOCK2023(Kolvl, 32) = "Кабельное освещение" Then
                            Perekl2 = 2
                        End If

                        If Form1.PEREKL <> Perekl2 Then
                            Form1.PEREKL = DISTANCE 'ставим "дистанционную трассу" (ЧТОБЫ зазря ниче не перезаписывалось)
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try

            '"Наименование токоведущих жил"
            Try
                ' The wire grid is built only from the first block, and only when its type was
                ' found. The steps match the single-block branch, including the "только опора"
                ' case, so the grid, Label1000 and ComboBox18V show the first block's wires, and
                ' later blocks are compared against them.
                If Label5V.ForeColor = Color.Black And Kolvl = 1 Then
                    Dim ns As Integer
                    Dim mssoed(100, 3)
                    ns = 0
                    Dim pl As Integer = 0
                    Try
                        DataGridView1.Rows.Clear()
                        DataGridView1.RowCount = 1
                        DataGridView1.Refresh()
                        DataGridView1.Columns(1).Visible = False
                        DataGridView1.Columns(2).Visible = True
                    Catch ex As Exception
                    End Try


                    Dim ColichestvoLinii() As String
                    Dim kkkk As String
                    If masBLOCK2023(Kolvl, 4) <> "" Then
                        kkkk = ""
                        ' Entries are split at ";" into mssoed exactly as in the single-block
                        ' branch, with the same 101-entry limit and the same handling of empty
                        ' entries and non-numeric counts.
                        ColichestvoLinii = masBLOCK2023(Kolvl, 4).Split("; ")
                        Try
                            If ColichestvoLinii.Length > 0 Then
                                For i = 0 To ColichestvoLinii.Length - 1
                                    kkkk = ColichestvoLinii(i)
                                    If kkkk.Substring(0, 1) = " " Then
                                        kkkk = kkkk.Remove(0, 1)
                                    End If
                                    If kkkk.Contains("х(") Then
                                        Dim dfgi = kkkk.IndexOf("х(")
                                        mssoed(ns, 0) = kkkk.Remove(0, dfgi).Replace("х(", "").Replace(")", "")
                                        mssoed(ns, 1) = CType(kkkk.Substring(0, dfgi), Integer)
                                        mssoed(ns, 2) = 1
                                        mssoed(ns, 3) = 0
                                    Else
                                        mssoed(ns, 0) = kkkk
                                        mssoed(ns, 1) = 0
                                        mssoed(ns, 2) = 1
                                        mssoed(ns, 3) = 0
                                    End If
                                    ns = ns + 1
                                Next
                            End If
                        Catch ex As Exception
                        End Try
                        Try
                            For i = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                                If ComboBox3V.Text = Первоначальная_База.DataGridView1.Item(1, i).Value Then
                                    ToolTip1.SetToolTip(ComboBox3V, Первоначальная_База.DataGridView1.Item(2, i).Value)
                                    If Первоначальная_База.DataGridView1.Item(3, i).Value = "ВЛН 0,4кВ" And ComboBox4V.Enabled = True Then
                                        pl = 1
                                        Label1000.Text = "Провод ВЛН:"
                                        ComboBox1.Visible = True
                                        For j = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                            Try
                                                Dim bgs = Первоначальная_База.DataGridView5.Item(DISTANCE, j).Value.ToString.Split("^")
                                                For k = 0 To bgs.Length - 1
                                                    ' The flag is read at position i, the index of the
                                                    ' matched row in Первоначальная_База.DataGridView1.
                                                    ' The flag lists in DataGridView5 therefore follow
                                                    ' that table's row order.
                                                    If bgs(i) = "1" Then
                                                        Dim cbProv As DataGridViewComboBoxCell = DataGridView1(0, k)
                                                        cbProv.Items.Add(Первоначальная_База.DataGridView5.Item(1, j).Value.ToString & " " & Первоначальная_База.DataGridView5.Item(2, j).Value.ToString)
                                                        Exit For
                                                    End If
                                                Next
                                            Catch ex As Exception
                                            End Try
                                        Next

                                        Dim cbMarkaProvoda As DataGridViewComboBoxCell = DataGridView1(1, 0)
                                        For n = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                            If Первоначальная_База.DataGridView3.Item(11, n).Value = ComboBox3V.Text Then
                                                If cbMarkaProvoda.Items.Contains(Первоначальная_База.DataGridView3.Item(3, n).Value) = False Then
                                                    cbMarkaProvoda.Items.Add(Первоначальная_База.DataGridView3.Item(3, n).Value)
                                                End If
                                            End If
                                        Next
                                    Else
                                        If Первоначальная_База.DataGridView1.Item(3, i).Value = "Кабельное освещение" Then
                                            ComboBox1.Visible = False
                                            CheckBox1.Visible = False
                                            Label1000.Text = "Кабельное освещение:"
                                            DataGridView1.Rows.Clear()
                                            DataGridView1.Visible = False
                                        Else
                                            ComboBox1.Visible = True
                                            Label1000.Text = "Провод/Кабель ВЛ:"
                                            DataGridView1.Visible = True
                                            ComboBox18V.Items.Clear()
                                            For j = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                Try
                                                    If Первоначальная_База.DataGridView5.Item(1, j).Value.ToString = "Трос" Then
                                                        ComboBox18V.Items.Add(Первоначальная_База.DataGridView5.Item(2, j).Value)
                                                    End If
                                                Catch ex As Exception
                                                End Try
                                                Try
                                                    Dim bgs = Первоначальная_База.DataGridView5.Item(DISTANCE, j).Value.ToString.Split("^")
                                                    For k = 0 To bgs.Length - 1
                                                        If bgs(i) = "1" Then
                                                            Dim cbProv As DataGridViewComboBoxCell = DataGridView1(0, k)
                                                            cbProv.Items.Add(Первоначальная_База.DataGridView5.Item(1, j).Value.ToString & " " & Первоначальная_База.DataGridView5.Item(2, j).Value.ToString)
                                                            Try
                                                                For m = 0 To ns - 1
                                                                    If (Первоначальная_База.DataGridView5.Item(1, j).Value.ToString & " " & Первоначальная_База.DataGridView5.Item(2, j).Value.ToString) = mssoed(m, 0) Then
                                                                        mssoed(m, 3) = 1
                                                                        If mssoed(m, 1) <> 0 Then
                                                                            If Первоначальная_База.DataGridView5.Item(21, j).Value.ToString = "1" Then
                                                                                ' mssoed(m, 2) is also the upper bound of the
                                                                                ' row-adding loop below. A count of 1 with column 21
                                                                                ' "1" gives 1/3, and the loop from 1 to 1/3 adds no
                                                                                ' row for that entry.
                                                                                mssoed(m, 2) = mssoed(m, 1) / 3
                                                                            Else
                                                                                mssoed(m, 2) = mssoed(m, 1)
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
                                    If i = Первоначальная_База.DataGridView1.Rows.Count - 1 Then
                                        Try
                                            For j = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                Try
                                                    For m = 0 To ns - 1
                                                        If (Первоначальная_База.DataGridView5.Item(1, j).Value.ToString & " " & Первоначальная_База.DataGridView5.Item(2, j).Value.ToString) = mssoed(m, 0) Then
                                                            mssoed(m, 3) = 1
                                                            If mssoed(m, 1) <> 0 Then
                                                                If Первоначальная_База.DataGridView5.Item(21, j).Value.ToString = "1" Then
                                                                    mssoed(m, 2) = mssoed(m, 1) / 3
                                                                Else
                                                                    mssoed(m, 2) = mssoed(m, 1)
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

                        Try
                            'Добавить строчки в ДатаГрид

                            If Label1000.Text <> "Кабельное освещение:" Then
                                Dim ajk = 0 'счетчик строк ДатаГрида
                                For i = 0 To ns - 1
                                    ' Rows come out in entry order. An entry whose row count is
                                    ' below 1 adds no row, and the next entry continues at the
                                    ' same ajk.
                                    For j = 1 To mssoed(i, 2) Step 1
                                        If ajk = 0 Then

                                            Dim cbProv As DataGridViewComboBoxCell = DataGridView1(0, ajk)
                                            If cbProv.Items.Contains(mssoed(i, 0)) Then
                                                DataGridView1(0, ajk).Value = mssoed(i, 0)
                                            Else
                                                cbProv.Items.Add(mssoed(i, 0))
                                                DataGridView1(0, ajk).Value = mssoed(i, 0)
                                                DataGridView1(2, ajk).Style.BackColor = Color.Red
                                            End If

                                            If pl = 1 Then
                                                Dim cbMarkaProvoda As DataGridViewComboBoxCell = DataGridView1(1, ajk)
                                                If cbMarkaProvoda.Items.Contains(CStr(mssoed(i, 1))) Then
                                                    DataGridView1(1, ajk).Value = CStr(mssoed(i, 1))
                                                Else
                                                    cbMarkaProvoda.Items.Add(CStr(mssoed(i, 1)))
                                                    DataGridView1(1, ajk).Value = CStr(mssoed(i, 1))
                                                    DataGridView1(2, ajk).Style.BackColor = Color.Red
                                                End If
                                            End If
                                        Else
                                            DataGridView1.Rows.AddCopy(0)
                                            Dim cbProv As DataGridViewComboBoxCell = DataGridView1(0, ajk)
                                            If cbProv.Items.Contains(mssoed(i, 0)) Then
                                                DataGridView1(0, ajk).Value = mssoed(i, 0)
                                            Else
                                                cbProv.Items.Add(mssoed(i, 0))
                                                DataGridView1(0, ajk).Value = mssoed(i, 0)
                                                DataGridView1(2, ajk).Style.BackColor = Color.Red
                                            End If
                                        End If
                                        ajk = ajk + 1
                                    Next
                                Next

                            End If
                        Catch ex As Exception
                        End Try
                    Else
                        'только опора

                        Try
                            ' Column 4 is empty: the grid is reset to one row, and the type scan
                            ' below configures the class without any parsed entries.
                            DataGridView1.Rows.Clear()
                            DataGridView1.RowCount = 1
                            DataGridView1.Refresh()
                            DataGridView1.Columns(2).Visible = True
                        Catch ex As Exception
                        End Try

                        Try
                            For i = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                                If ComboBox3V.Text = Первоначальная_База.DataGridView1.Item(1, i).Value Then
                                    ToolTip1.SetToolTip(ComboBox3V, Первоначальная_База.DataGridView1.Item(2, i).Value)
                                    If Первоначальная_База.DataGridView1.Item(3, i).Value = "ВЛН 0,4кВ" And ComboBox4V.Enabled = True Then
                                        pl = 1
                                        Label1000.Text = "Провод ВЛН:"
                                        ComboBox1.Visible = True
                                        For j = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                            Try
                                                Dim bgs = Первоначальная_База.DataGridView5.Item(DISTANCE, j).Value.ToString.Split("^")
                                                For k = 0 To bgs.Length - 1
                                                    If bgs(i) = "1" Then
                                                        Dim cbProv As DataGridViewComboBoxCell = DataGridView1(k, 0)
                                                        cbProv.Items.Add(Первоначальная_База.DataGridView5.Item(1, j).Value.ToString & " " & Первоначальная_База.DataGridView5.Item(2, j).Value.ToString)
                                                        Exit For
                                                    End If
                                                Next
                                            Catch ex As Exception
                                            End Try
                                        Next

                                        Dim cbMarkaProvoda As DataGridViewComboBoxCell = DataGridView1(1, 0)
                                        For n = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                            If Первоначальная_База.DataGridView3.Item(11, n).Value = ComboBox3V.Text Then
                                                If cbMarkaProvoda.Items.Contains(Первоначальная_База.DataGridView3.Item(3, n).Value) = False Then
                                                    cbMarkaProvoda.Items.Add(Первоначальная_База.DataGridView3.Item(3, n).Value)
                                                End If
                                            End If
                                        Next
                                    Else
                                        If Первоначальная_База.DataGridView1.Item(3, i).Value = "Кабельное освещение" Then
                                            ComboBox1.Visible = False
                                            Label1000.Text = "Кабельное освещение:"
                                            CheckBox1.Visible = False
                                            DataGridView1.Rows.Clear()
                                            DataGridView1.Visible = False
                                        Else
                                            ComboBox1.Visible = True
                                            Label1000.Text = "Провод/Кабель ВЛ:"
                                            DataGridView1.Visible = True
                                            ComboBox18V.Items.Clear()

                                            For j = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                Try
                                                    If Первоначальная_База.DataGridView5.Item(1, j).Value.ToString = "Трос" Then
                                                        ComboBox18V.Items.Add(Первоначальная_База.DataGridView5.Item(2, j).Value)
                                                    End If
                                                Catch ex As Exception
                                                End Try

                                                Try
                                                    Dim bgs = Первоначальная_База.DataGridView5.Item(DISTANCE, j).Value.ToString.Split("^")
                                                    For k = 0 To bgs.Length - 1
                                                        If bgs(i) = "1" Then
                                                            Dim cbProv As DataGridViewComboBoxCell = DataGridView1(k, 0)
                                                            cbProv.Items.Add(Первоначальная_База.DataGridView5.Item(1, j).Value.ToString & " " & Первоначальная_База.DataGridView5.Item(2, j).Value.ToString)

                                                            Try
                                                                For m = 0 To ns - 1
                                                                    If (Первоначальная_База.DataGridView5.Item(1, j).Value.ToString & " " & Первоначальная_База.DataGridView5.Item(2, j).Value.ToString) = mssoed(m, 0) Then
                                                                        mssoed(m, 3) = 1
                                                                        If mssoed(m, 1) <> 0 Then
                                                                            If Первоначальная_База.DataGridView5.Item(21, j).Value.ToString = "1" Then
                                                                                mssoed(m, 2) = mssoed(m, 1) / 3
                                                                            Else
                                                                                mssoed(m, 2) = mssoed(m, 1)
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
                                    If i = Первоначальная_База.DataGridView1.Rows.Count - 1 Then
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

            '-----------Количество фаз и проводов в линии и марка провода".

            Try
                ' From the second block on, while the type isn't mixed, column 4 is compared with
                ' the first block's column 4 in row 1. Equal texts need no further check, and an
                ' empty column 4 is never compared.
                If ComboBox3V.Text <> "*РАЗНЫЕ*" Then
                    If Label5V.ForeColor = Color.Black And Kolvl <> 1 Then
                        If masBLOCK2023(Kolvl, 4) <> masBLOCK2023(1, 4) Then
                            If masBLOCK2023(Kolvl, 4) <> "" Then
                                ' ВЛН keeps one row whose column 1 is the count. The prefix before
                                ' "х(" is the count and the rest is the name: "2х(A)" gives 2 and
                                ' "A", and no prefix counts as 1. A count that differs from
                                ' ComboBox1 empties the grid and the mark list under "*РАЗНОЕ
                                ' КОЛИЧЕСТВО*". The same count with another name marks row 0
                                ' "*РАЗНЫЕ*".
                                If Label1000.Text = "Провод ВЛН:" Then
                                    Dim zxyp As String = masBLOCK2023(Kolvl, 4)
                                    Dim kjss = 0
                                    If zxyp.Contains("х(") Then
                                        Dim dfgi = zxyp.IndexOf("х(")
                                        kjss = CType(zxyp.Substring(0, dfgi), Integer)
                                        zxyp = zxyp.Remove(0, dfgi).Replace("х(", "").Replace(")", "")
                                    Else
                                        kjss = 1
                                    End If
                                    If ComboBox1.Text <> CType(kjss, String) Then
                                        Label1000.Text = "*РАЗНОЕ КОЛИЧЕСТВО*"
                                        ComboBox1.Text = vbNullString
                                        DataGridView1.Visible = True
                                        DataGridView1.Rows.Clear()
                                        ComboBox4V.Items.Clear()
                                        ComboBox4V.Text = vbNullString
                                        ToolTip1.SetToolTip(ComboBox4V, "Разное количество линий/цепей!")
                                    Else
                                        If DataGridView1(0, 0).Value <> zxyp Then
                                            Dim cbProv As DataGridViewComboBoxCell = DataGridView1(0, 0)
                                            cbProv.Items.Add("*РАЗНЫЕ*")
                                            DataGridView1(0, 0).Value = "*РАЗНЫЕ*"
                                        End If
                                    End If

                                Else
                                    ' Other classes compare row by row, taking the names from
                                    ' column 5 split at ";" and dropping one leading space from
                                    ' each. A row that differs becomes "*РАЗНЫЕ*". A different
                                    ' number of entries gives "*РАЗНОЕ КОЛИЧЕСТВО*"; two grid rows
                                    ' against "A; B; C" is such a mismatch. An empty entry makes
                                    ' Substring throw and ends the step.
                                    Dim gger() As String = masBLOCK2023(Kolvl, 5).Split("; ")
                                    If gger.Length > 0 Then
                                        If DataGridView1.Rows.Count = gger.Length Then
                                            For i = 0 To gger.Length - 1
                                                Dim kkkk = gger(i)
                                                If kkkk.Substring(0, 1) = " " Then
                                                    kkkk = kkkk.Remove(0, 1)
                                                End If
                                                If DataGridView1(0, i).Value <> kkkk Then
                                                    Dim cbProv As DataGridViewComboBoxCell = DataGridView1(0, i)
                                                    cbProv.Items.Add("*РАЗНЫЕ*")
                                                    DataGridView1(0, i).Value = "*РАЗНЫЕ*"
                                                End If
                                            Next
                                        Else
                                            Label1000.Text = "*РАЗНОЕ КОЛИЧЕСТВО*"
                                            ComboBox1.Text = vbNullString
                                            DataGridView1.Visible = True
                                            DataGridView1.Rows.Clear()
                                            ComboBox4V.Items.Clear()
                                            ComboBox4V.Text = vbNullString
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


            '-----------Марка Опоры (ячейка)        ".

            Try

                ' Kolvl = 1 builds the mark list exactly as the single-block branch does, with the
                ' same offer rules per class and the same final check of the block's own mark.
                If Kolvl = 1 Then
                    Dim Марка_опоры As String = masBLOCK2023(Kolvl, 2) ' присвоение марки опоры
                    If Label5V.ForeColor = Color.Red Then
                        ToolTip1.SetToolTip(ComboBox4V, "НЕТ такой опоры в типовом!!!")
                        Label6V.ForeColor = Color.Red
                    Else
                        ComboBox1.Items.Clear()
                        For i = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                            If Первоначальная_База.DataGridView3.Item(11, i).Value = ComboBox3V.Text Then
                                If Label1000.Text = "Провод ВЛН:" Then


                                    If Первоначальная_База.DataGridView3.Item(3, i).Value = DataGridView1(1, 0).Value Then
                                        ComboBox4V.Items.Add(Первоначальная_База.DataGridView3.Item(1, i).Value) 'добавление марки опоры в Combobox
                                    End If

                                    Dim cbMarkaProvoda As DataGridViewComboBoxCell = DataGridView1(1, 0)
                                    If cbMarkaProvoda.Items.Contains(Первоначальная_База.DataGridView3.Item(3, i).Value) = False Then
                                        cbMarkaProvoda.Items.Add(Первоначальная_База.DataGridView3.Item(3, i).Value)
                                    End If
                                    If ComboBox1.Items.Contains(Первоначальная_База.DataGridView3.Item(3, i).Value) = False Then
                                        ComboBox1.Items.Add(Первоначальная_База.DataGridView3.Item(3, i).Value)
                                    End If
                                Else
                                    If Label1000.Text = "Кабельное освещение:" Then
                                        ComboBox4V.Items.Add(Первоначальная_База.DataGridView3.Item(1, i).Value)
                                    Else
                                        Dim gret = ""
                                        If Первоначальная_База.DataGridView3.Item(3, i).Value.ToString.Contains("+") = False Then
                                            gret = Первоначальная_База.DataGridView3.Item(3, i).Value
                                            If ComboBox1.Items.Contains(Первоначальная_База.DataGridView3.Item(3, i).Value) = False Then
                                                ComboBox1.Items.Add(Первоначальная_База.DataGridView3.Item(3, i).Value)
                                            End If
                                        Else
                                            Dim gf = Первоначальная_База.DataGridView3.Item(3, i).Value.ToString.Split("+")
                                            gret = gf(0)
                                            If ComboBox1.Items.Contains(gf(0)) = False Then
                                                ComboBox1.Items.Add(gf(0))
                                            End If
                                        End If
                                        If CType(gret, Double) = DataGridView1.RowCount Then
                                            ComboBox4V.Items.Add(Первоначальная_База.DataGridView3.Item(1, i).Value) 'добавление марки опоры в Combobox
                                        End If
                                    End If
                                End If
                                If Первоначальная_База.DataGridView3.Item(1, i).Value = Марка_опоры Then
                                    ToolTip1.SetToolTip(ComboBox4V, Первоначальная_База.DataGridView3.Item(2, i).Value)
                                End If
                            End If
                        Next

                        If Label1000.Text = "Провод ВЛН:" Then
                            If ComboBox1.Items.Contains(DataGridView1(1, 0).Value) = True Then
                                ComboBox1.Text = DataGridView1(1, 0).Value
                            End If
                        Else
                            If ComboBox1.Items.Contains(CStr(DataGridView1.RowCount)) = True Then
                                ComboBox1.Text = DataGridView1.RowCount
                            End If
                        End If
                    End If

                    '--------ДОБАВИЛ для ОТВЕТВИТЕЛЬНОЙ линии
                    If (ComboBox4V.Items.Contains(Марка_опоры) = False) And (ComboBox9V.Text <> "Ответвительная линия") And (Form1.PEREKL <> 1) Then
                        ToolTip1.SetToolTip(ComboBox4V, "НЕТ такой опоры в типовом!!!")
                        Label6V.ForeColor = Color.Red
                    Else
                        Label6V.ForeColor = Color.Black
                        If ComboBox4V.Items.Contains(Марка_опоры) = False Then
                            ComboBox4V.Items.Add(Марка_опоры)
                        End If
                        ComboBox4V.Text = Марка_опоры

                    End If
                Else
                    ' Later blocks only compare column 2 with the mark shown, and only while
                    ' neither the type nor the wire count is mixed; a mixed type or count has
                    ' already emptied or replaced the mark.
                    If ComboBox3V.Text <> "*РАЗНЫЕ*" And Label1000.Text <> "*РАЗНОЕ КОЛИЧЕСТВО*" Then
                        If ComboBox4V.Text <> "*РАЗНЫЕ*" Then
                            Dim Марка_опоры As String = masBLOCK2023(Kolvl, 2)
                            If ComboBox4V.Text <> Марка_опоры Then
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
                If TextBox2V.Text <> "*РАЗНЫЕ*" Then
                    ' The name prefix is what remains of columns 0 and 1 after digits are taken
                    ' out; column 43 isn't used here. One digit run is removed ("AB12" gives
                    ' "AB"), and text with no digits stays. With several runs the text before the
                    ' first is kept ("A1-2" gives "A"), and text starting with a digit gives "".
                    ' The first block sets TextBox2V; later ones turn it into "*РАЗНЫЕ*" on a
                    ' difference.
                    Dim dfn As String = ""
                    Dim cellText2 As String = masBLOCK2023(Kolvl, 0) + masBLOCK2023(Kolvl, 1)
                    ' Each match is a run of the digits 0 to 9; numbers2 lists them in order of
                    ' appearance.
                    Dim regex2 As Regex = New Regex("[0-9]+(\[0-9]+)?")
                    Dim matches2 As MatchCollection = regex2.Matches(cellText2)
                    Dim numbers2() As String = (From M As Match In matches2 Select M.Groups(0).Value).ToArray
                    If numbers2.Length = 1 Then
                        dfn = cellText2.Replace(numbers2(0), "")
                    Else
                        If numbers2.Length = 0 Then
                            dfn = cellText2
                        Else
                            If cellText2.IndexOf(numbers2(0)) <> 0 Then
                                dfn = cellText2.Substring(0, cellText2.IndexOf(numbers2(0)))
                            Else
                                dfn = ""
                            End If
                        End If
                    End If

                    If Kolvl = 1 Then
                        TextBox2V.Text = dfn
                    Else
                        If TextBox2V.Text <> dfn Then
                            TextBox2V.Text = "*РАЗНЫЕ*"
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try

            Try
                ' Button7V merges column 42 through its Tag: 1 on, 0 off, 2 mixed with the
                ' "Неравно" image. Against an on state, "0" or an empty column counts as off.
                ' Against an off state, only "1" causes a difference.
                If Kolvl = 1 Then
                    If masBLOCK2023(Kolvl, 42) = "1" Then
                        Button7V.BackgroundImage = My.Resources.onebit_31_6168.ToBitmap
                        ToolTip1.SetToolTip(Button7V, "Задний фон опоры ВКЛ!!!")
                        Button7V.Tag = 1
                    Else
                        Button7V.BackgroundImage = My.Resources.onebit_32_9157.ToBitmap
                        ToolTip1.SetToolTip(Button7V, "Задний фон опоры ВЫКЛ!!!")
                        Button7V.Tag = 0
                    End If
                Else
                    If Button7V.Tag <> 2 Then
                        If Button7V.Tag = 1 Then
                            If masBLOCK2023(Kolvl, 42) = "0" Or masBLOCK2023(Kolvl, 42) = "" Then
                                Button7V.Tag = 2
                                ToolTip1.SetToolTip(Button7V, "Разные настройки заднего фона!!!")
                                Button7V.BackgroundImage = My.Resources.Неравно
                            End If
                        Else
                            If masBLOCK2023(Kolvl, 42) = "1" Then
                                Button7V.Tag = 2
                                ToolTip1.SetToolTip(Button7V, "Разные настройки заднего фона!!!")
                                Button7V.BackgroundImage = My.Resources.Неравно
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try

            Try
                If Kolvl = 1 Then
                    ComboBox5V.SelectedIndex = 0
                    If masBLOCK2023(Kolvl, 13) <> "" Then
                        ComboBox5V.SelectedIndex = CType(masBLOCK2023(Kolvl, 13), Integer)
                    End If
                Else
                    If ComboBox5V.Text <> "*РАЗНЫЕ*" Then
                        If masBLOCK2023(Kolvl, 13) <> "" Then
                            ' The comparison reads as (SelectedIndex = value) = False, which is
                            ' the same as SelectedIndex <> value. An empty column 13 is compared
                            ' as index 0 in the next case.
                            If ComboBox5V.SelectedIndex = CType(masBLOCK2023(Kolvl, 13), Integer) = False Then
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

            Try
                ' ComboBox10V merges column 9: the first block sets it, and a later block with a
                ' different value turns it into "*РАЗНЫЕ*".
                If Kolvl = 1 Then
                    ComboBox10V.Enabled = True
                    ComboBox10V.Text = masBLOCK2023(Kolvl, 9)
                Else
                    If ComboBox10V.Text <> "*РАЗНЫЕ*" Then
                        If ComboBox10V.Text <> masBLOCK2023(Kolvl, 9) Then
                            ComboBox10V.Items.Add("*РАЗНЫЕ*")
                            ComboBox10V.Text = "*РАЗНЫЕ*"
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try

            ' Same three buttons as in the single-block branch. For later blocks, Button100
            ' becomes "+ / -" when the presence of "выноска" differs. Button8V compares column 35,
            ' where "0" means off and anything else on. Button9V compares column 36 only for
            ' "выноска" descriptions and otherwise counts as on, so a block without "выноска" next
            ' to one with column 36 "0" gives Tag 2.
            Try
                Dim ghj As String = masBLOCK2023(Kolvl, 26)
                If Kolvl = 1 Then
                    If ghj.Contains("выноска") = True Then
                        Button100.Text = "ВКЛ"
                        ToolTip1.SetToolTip(Button100, "Выноска ВКЛ!!!")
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
                        Button100.Text = "ВЫКЛ"
                        ToolTip1.SetToolTip(Button100, "Выноска ВЫКЛ!!!")
                        If masBLOCK2023(Kolvl, 35) = "0" Then
                            Button8V.BackgroundImage = My.Resources.onebit_32_9157.ToBitmap
                            ToolTip1.SetToolTip(Button8V, "Выноска провода ВЫКЛ!!!")
                            Button8V.Tag = 0
                        Else
                            Button8V.BackgroundImage = My.Resources.onebit_31_6168.ToBitmap
                            ToolTip1.SetToolTip(Button8V, "Выноска провода ВКЛ!!!")
                            Button8V.Tag = 1
                        End If

                        Button9V.BackgroundImage = My.Resources.onebit_31_6168.ToBitmap
                        ToolTip1.SetToolTip(Button9V, "Выноска длины ВКЛ!!!")
                        Button9V.Tag = 1
                    End If
                Else

                    If Button100.Text <> "+ / -" Then
                        If Button100.Text = "ВКЛ" And ghj.Contains("выноска") = False Then
                            Button100.Text = "+ / -"
                            ToolTip1.SetToolTip(Button100, "Видимость разная!!!")
                        End If
                        If Button100.Text = "ВЫКЛ" And ghj.Contains("выноска") = True Then
                            Button100.Text = "+ / -"
                            ToolTip1.SetToolTip(Button100, "Видимость разная!!!")
                        End If
                    End If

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
                        If ghj.Contains("выноска") Then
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

            Try
                ' Lvseplan and Lvseust build up across the calls; this routine only adds to them.
                ' The plan length is dynamic property 0 for blocks with wire. The set length is
                ' column 20 when that holds a value, read by CDbl in the current culture, and
                ' otherwise the plan length. Example: blocks of 30 and 40, the second with column
                ' 20 "35", give Lvseplan 70 and Lvseust 65.
                If masBLOCK2023(Kolvl, 26).Contains("только опора") = True Or Label1000.Text = "Кабельное освещение:" Then
                Else
                    Lvseplan += CDbl(Form1.vardynamicblockpropertiesBlPAM.item(0).value)
                End If
                ' Column 20 is added even for a "только опора" block, so only the fallback to
                ' property 0 excludes such blocks.
                If masBLOCK2023(Kolvl, 20) = "-1" Or masBLOCK2023(Kolvl, 20) = "" Then
                    If masBLOCK2023(Kolvl, 26).Contains("только опора") = True Or Label1000.Text = "Кабельное освещение:" Then
                    Else
                        Lvseust += CDbl(Form1.vardynamicblockpropertiesBlPAM.item(0).value)
                    End If
                Else
                    Lvseust += CDbl(masBLOCK2023(Kolvl, 20))
                End If
            Catch ex As Exception
            End Try

            Try
                ' The cable choice merges like the other controls, with one difference. A later
                ' block without cable (column 12 "0" or empty) clears ComboBox18V and hides the
                ' panel, even after "*РАЗНЫЕ*", and once the box is empty later blocks aren't
                ' compared.
                If Kolvl = 1 Then
                    If masBLOCK2023(Kolvl, 12) <> "0" And masBLOCK2023(Kolvl, 12) <> "" Then
                        TableLayoutPanel54.Visible = True
                        Dim vh() As String = masBLOCK2023(Kolvl, 12).Split(";")
                        If ComboBox18V.Items.Contains(vh(0)) Then
                            ComboBox18V.Text = vh(0)
                        Else
                            ComboBox18V.Items.Add(vh(0))
                            ComboBox18V.Text = vh(0)
                        End If
                    Else
                        ComboBox18V.Text = vbNullString
                        TableLayoutPanel54.Visible = False
                    End If
                Else
                    If ComboBox18V.Text <> vbNullString Then
                        If masBLOCK2023(Kolvl, 12) <> "0" And masBLOCK2023(Kolvl, 12) <> "" Then
                            If ComboBox18V.Text <> "*РАЗНЫЕ*" Then
                                Dim vh() As String = masBLOCK2023(Kolvl, 12).Split(";")
                                If ComboBox18V.Text <> vh(0) Then
                                    ComboBox18V.Items.Add("*РАЗНЫЕ*")
                                    ComboBox18V.Text = "*РАЗНЫЕ*"
                                End If
                            End If
                        Else
                            ComboBox18V.Text = vbNullString
                            TableLayoutPanel54.Visible = False
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try

            '-----------Домонтаж".

            Try
                ' Runs only while PEREKL is 0. The first block fills DataGridView3 and the single
                ' load as in the single-block branch, but here Panel1 is collapsed.
                If Form1.PEREKL = 0 Then
                    Dim adf5 As String = masBLOCK2023(Kolvl, 37)
                    Dim adf As String = masBLOCK2023(Kolvl, 14)
                    Dim adf2 As String = masBLOCK2023(Kolvl, 15)
                    If Kolvl = 1 Then
                        TabControl3.SelectedIndex = 1
                        SplitContainer2.Panel1Collapsed = True

                        If adf5 <> "" And adf5 <> "0" Then
                            DataGridView3.RowCount = 1
                            Dim kjgk = adf5.Split(";")
                            ComboBox16V.Items.Clear()
                            For i = 1 To kjgk.Length
                                ComboBox16V.Items.Add(CStr(i))
                                Try
                                    Dim dfg As DataGridViewComboBoxCell = DataGridView1(0, 0)
                                    Dim dfg2 = kjgk(i - 1)
                                    If dfg2.StartsWith(" ") Then
                                        dfg2 = dfg2.Remove(0, 1)
                                    End If
                                    If i = 1 Then
                                        Dim vgccb As DataGridViewComboBoxCell = DataGridView3(0, i - 1)
                                        For i12 = 0 To dfg.Items.Count - 1
                                            vgccb.Items.Add(dfg.Items(i12))

                                        Next
                                        If vgccb.Items.Contains(dfg2) Then
                                            DataGridView3(0, 0).Value = dfg2
                                        Else
                                            vgccb.Items.Add(dfg2)
                                            DataGridView3(0, 0).Value = dfg2
                                        End If

                                    Else
                                        DataGridView3.Rows.AddCopy(0)
                                        Dim vgccb2 As DataGridViewComboBoxCell = DataGridView3(0, i - 1)
                                        If vgccb2.Items.Contains(dfg2) Then
                                            DataGridView3(0, i - 1).Value = dfg2
                                        Else
                                            vgccb2.Items.Add(dfg2)
                                            DataGridView3(0, i - 1).Value = dfg2
                                        End If
                                    End If
                                Catch ex As Exception
                                End Try
                            Next

                            DataGridView3.CurrentCell = Nothing
                            DataGridView3.ClearSelection()
                        Else
                        End If

                        If adf <> "" And adf <> "0" Then
                            Dim dfg = adf.Split(";")
                            If dfg(0).Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") <> "" And dfg(0).Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") <> "0" Then
                                If ComboBox16V.Items.Contains(dfg(1)) Then
                                    ComboBox16V.Text = dfg(1)
                                End If

                                If dfg(0) <> "" Then
                                    If dfg(0).Contains("(1ф.№1)") = False And dfg(0).Contains("(1ф.№2)") = False And dfg(0).Contains("(1ф.№3)") = False And dfg(0).Contains("(3ф.)") = False Then
                                        dfg(0) = dfg(0) & " (3ф.)"
                                        adf = dfg(0) & ";" & dfg(1)
                                    End If
                                End If
                                If dfg(0).Contains("(1ф.№1)") Then
                                    ComboBox17V.Text = "1-фазное (фаза №1)"
                                End If
                                If dfg(0).Contains("(1ф.№2)") Then
                                    ComboBox17V.Text = "1-фазное (фаза №2)"
                                End If
                                If dfg(0).Contains("(1ф.№3)") Then
                                    ComboBox17V.Text = "1-фазное (фаза №3)"
                                End If
                                If dfg(0).Contains("(3ф.)") Then
                                    ComboBox17V.Text = "3-фазное"
                                End If
                                TextBox18V.Text = dfg(0).Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "")
                                TextBox19V.Text = adf2
                                If TextBox18V.Text <> "" And TextBox18V.Text <> "0" Then
                                    PictureBox8V.Visible = True
                                    PictureBox7V.Visible = False
                                End If

                            End If
                        Else
                        End If
                    Else
                        ' Later blocks compare the number in ComboBox16V, the phase in ComboBox17V
                        ' (where unmarked names count as three-phase), the name in TextBox18V and
                        ' column 15 in TextBox19V. On a difference the text boxes switch to "***"
                        ' and the combo boxes to "*РАЗНЫЕ*". Blocks whose column 14 is empty or
                        ' "0" are skipped and never cause a mixed state.
                        If adf <> "" And adf <> "0" Then
                            Dim dfg = adf.Split(";")
                            If ComboBox16V.Text <> "*РАЗНЫЕ*" Then
                                ' A number missing from ComboBox16V is added before the
                                ' comparison. An entry without ";" makes dfg(1) throw and ends
                                ' this step.
                                If ComboBox16V.Items.Contains(dfg(1)) = False Then
                                    ComboBox16V.Items.Add(dfg(1))
                                End If
                                If ComboBox16V.Text <> dfg(1) Then
                                    ComboBox16V.Items.Add("*РАЗНЫЕ*")
                                    ComboBox16V.Text = "*РАЗНЫЕ*"
                                End If
                            End If

                            If ComboBox17V.Text <> "*РАЗНЫЕ*" Then
                                If dfg(0) <> "" Then
                                    If dfg(0).Contains("(1ф.№1)") = False And dfg(0).Contains("(1ф.№2)") = False And dfg(0).Contains("(1ф.№3)") = False And dfg(0).Contains("(3ф.)") = False Then
                                        dfg(0) = dfg(0) & " (3ф.)"
                                    End If
                                End If
                                Dim gggg = ""
                                If dfg(0).Contains("(1ф.№1)") Then
                                    gggg = "1-фазное (фаза №1)"
                                End If
                                If dfg(0).Contains("(1ф.№2)") Then
                                    gggg = "1-фазное (фаза №2)"
                                End If
                                If dfg(0).Contains("(1ф.№3)") Then
                                    gggg = "1-фазное (фаза №3)"
                                End If
                                If dfg(0).Contains("(3ф.)") Then
                                    gggg = "3-фазное"
                                End If
                                If ComboBox17V.Text <> gggg Then
                                    ComboBox17V.Items.Add("*РАЗНЫЕ*")
                                    ComboBox17V.Text = "*РАЗНЫЕ*"
                                End If
                            End If

                            If TextBox18V.Text <> "***" Then
                                If TextBox18V.Text <> dfg(0).Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") Then
                                    TextBox18V.Text = ("***")
                                End If
                            End If
                            If TextBox19V.Text <> "***" Then
                                If TextBox19V.Text <> adf2 Then
                                    TextBox19V.Text = ("***")
                                End If
                            End If
                        Else
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try

            Try
                ' Text heights are kept as strings with a comma as the decimal separator. CStr
                ' uses the current culture and "." is then replaced, so 2.5 becomes "2,5" whether
                ' the culture writes "." or ",". HtochkiKL comes from attribute 5. HtochkiPROV
                ' comes from attribute 3 for "выноска" descriptions and from attribute 7
                ' otherwise. Later blocks set "*РАЗНЫЕ*" on a difference.
                Dim Mark As String = masBLOCK2023(Kolvl, 26)
                If Kolvl = 1 Then
                    HtochkiKL = CStr(Form1.varAttributesBlPAM.item(5).Height).Replace(".", ",")
                Else
                    If HtochkiKL <> "*РАЗНЫЕ*" Then
                        If HtochkiKL <> CStr(Form1.varAttributesBlPAM.item(5).Height).Replace(".", ",") Then
                            HtochkiKL = "*РАЗНЫЕ*"
                        End If
                    End If
                End If

                If Kolvl = 1 Then
                    If Mark.Contains("выноска") Then
                        HtochkiPROV = CStr(Form1.varAttributesBlPAM.item(3).Height).Replace(".", ",")
                    Else
                        HtochkiPROV = CStr(Form1.varAttributesBlPAM.item(7).Height).Replace(".", ",")
                    End If
                Else
                    If HtochkiPROV <> "*РАЗНЫЕ*" Then
                        If Mark.Contains("выноска") Then
                            If HtochkiPROV <> CStr(Form1.varAttributesBlPAM.item(3).Height).Replace(".", ",") Then
                                HtochkiPROV = "*РАЗНЫЕ*"
                            End If
                        Else
                            If HtochkiPROV <> CStr(Form1.varAttributesBlPAM.item(7).Height).Replace(".", ",") Then
                                HtochkiPROV = "*РАЗНЫЕ*"
                            End If
                        End If
                    End If
                End If

            Catch ex As Exception
            End Try

            Try
                ' Columns 54 and 55 of the row get the two "*"-separated parts of column 7, e.g.
                ' "1.5*-2" gives "1.5" and "-2". When column 7 is empty or "0", they come instead
                ' from the same Property value of the entity whose handle is in column 21, as in
                ' the single-block branch.
                If masBLOCK2023(Kolvl, 7) <> "" And masBLOCK2023(Kolvl, 7) <> "0" Then
                    Dim SvUg1() As String = masBLOCK2023(Kolvl, 7).Split("*")
                    masBLOCK2023(Kolvl, 54) = SvUg1(0) 'vinX
                    masBLOCK2023(Kolvl, 55) = SvUg1(1) 'vinY
                Else
                    If masBLOCK2023(Kolvl, 21) <> "" And masBLOCK2023(Kolvl, 21) <> Nothing Then
                        Dim ent = Form1.Activdoc.HandleToObject(masBLOCK2023(Kolvl, 21))
                        Try
                            Dim vardexa10 As Object = Nothing
                            Dim vardexb10 As Object = Nothing
                            Dim extentionDic = ent.GetExtensionDictionary
                            Dim xrecordObj0 = extentionDic.GetObject("{90CE424B-0E50-454d-80D1-103A3D746B08}") ' Приаттачиное к блоку расширение
                            xrecordObj0.GetXRecordData(vardexa10, vardexb10) ' в xrecordObj0 вешаем Forward на наше расширение

                            Dim varXMLTransfer656 As Object() = TryCast(vardexb10, Object())
                            Dim cel69 = varXMLTransfer656(0)

                            Dim xmlDoc02 = Xml.Linq.XDocument.Parse(cel69)
                            Dim root2 = xmlDoc02.Element("Instance")
                            Dim childrenDimensions2 = root2.Elements("Dimensions")

                            Dim bonuses2 = childrenDimensions2.Elements("Property")

                            Dim inner_value2 = bonuses2.ElementAt(7).Attribute("Value").Value

                            If inner_value2 <> "" And inner_value2 <> "0" Then
                                Dim dat = inner_value2.Split("*")
                                masBLOCK2023(Kolvl, 54) = dat(0)
                                masBLOCK2023(Kolvl, 55) = dat(1)
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                End If
            Catch ex As Exception
            End Try

            ' The row keeps the block object and its two collections, so after the merging calls
            ' each selected block can be reached by its row index.
            masBLOCK2023(Kolvl, 51) = Block
            masBLOCK2023(Kolvl, 52) = Form1.varAttributesBlPAM
            masBLOCK2023(Kolvl, 53) = Form1.vardynamicblockpropertiesBlPAM

            ' With several blocks selected, CheckBox1 is disabled and unchecked on every call.
            CheckBox1.Enabled = False

            CheckBox1.Checked = False

            ' The flag returns to 0 whenever the call completes. Most steps above swallow their
            ' own exceptions; only the unguarded reads can end the call before this line.
            Form1.SvoistvIZM = 0

        End If

    End Sub
End Class
