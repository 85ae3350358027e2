' Turns one row of the DataGridView3 grid on the Первоначальная_База form into this form's
' support, brace and crossarm inputs, and then into sizes on the BlockPAM block. The text cells
' hold small codes separated by "*" and "^". Their parts go into text boxes and combo boxes, and
' each box is paired with a label that shows either a black caption or a red "д.б." hint. The code
' in column 18 is carried from the parsing phase to the sizing phase in doptrav, with LZJ added
' for code 9. Sizing writes to vardynamicblockpropertiesBlPAM, scaled by MASHTAB and split by
' NOVIYBlock, then calls BlockPAM.Update, and a toast is shown after the row search.
Imports System.Data.OleDb


Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Fills the column, brace and crossarm fields from the first DataGridView3 row of
    ''' Первоначальная_База whose column 11 equals ComboBox3 and column 1 equals ComboBox4, then
    ''' resizes BlockPAM. Most sections have their own empty catch, so a bad cell stops only that
    ''' section, and later sections run with whatever the fields hold. A throw in the span and
    ''' brace section ends the click before the block is resized.
    ''' </summary>
    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4.Click
        ' Everything, including the row search and the toast, sits inside this outer Try. A throw
        ' that escapes the inner Try blocks lands in the empty catch at the very end. In that case
        ' no toast is shown, and the form keeps whatever the click had already changed before the
        ' throw.
        Try
            ' Rows are scanned from index 0 upward. The Exit For after the resize phase stops at
            ' the first row that matches both combo boxes, so later rows with the same pair of
            ' values are never read. When no row matches, the loop ends without touching any
            ' field, and the toast after the loop is still shown.
            For jj As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                ' Each cell value is an Object compared with a combo box's Text. A row is used
                ' only when column 11 equals ComboBox3 and column 1 equals ComboBox4, and no field
                ' is changed before both tests pass.
                If Первоначальная_База.DataGridView3.Item(11, jj).Value = ComboBox3.Text Then
                    ' Because the column 1 test is nested inside the column 11 test, column 1 is
                    ' not read for rows whose column 11 differs.
                    If Первоначальная_База.DataGridView3.Item(1, jj).Value = ComboBox4.Text Then
                        ' TextBox5 and Label10 are made visible at the start of every matching
                        ' click because the coverage section near the end may hide them. Without
                        ' this reset, a brace box hidden for one row would stay hidden when the
                        ' next row is loaded.
                        TextBox5.Visible = True
                        Label10.Visible = True
                        ' A previous click may have removed the third entry when the brace covers
                        ' the full span. For the 60-property block, restoring it keeps index 2 in
                        ' range; the older block has no triangular shape.
                        If NOVIYBlock = 1 And ComboBox12.Items.Count = 2 Then
                            ComboBox12.Items.Add("Треугольная")
                        End If
                        ' koff is 1 while this click fills the fields. It goes back to 0 in two
                        ' places: when the span and brace section fails, and just before the block
                        ' properties are written.
                        koff = 1
                        Try
                            ' Column 19 describes the support and brace cross-sections, in four
                            ' forms. Empty or "0" gives square shapes (index 0) with size 1. Any
                            ' other value without "*" gives round shapes (index 1) with size 1.
                            ' "shape*size" sets one shape for both with size/1000, and
                            ' "shape*size*braceShape*braceSize" sets them separately. A throw
                            ' anywhere here is swallowed: fields set before the throw keep their
                            ' new values and the rest keep their old ones.
                            If Первоначальная_База.DataGridView3.Item(19, jj).Value = "" Then
                                TextBox15.Text = "1"
                                ' ComboBox12 and ComboBox15 use the same index meanings: 0 square
                                ' and 1 round. ComboBox12 alone has 2 for triangular. The label
                                ' texts and the sizing section further down both depend on this
                                ' order of items.
                                ComboBox12.SelectedIndex = 0
                                TextBox17.Text = "1"
                                ComboBox15.SelectedIndex = 0
                                ' Each check below re-reads the value just assigned, so when the
                                ' control accepts the assignment the black caption is chosen. The
                                ' red "д.б." text appears only when the control does not hold the
                                ' value it was given. The same assign-then-check pattern is used
                                ' for the labels throughout this method.
                                If ComboBox12.SelectedIndex = 0 Then
                                    Label32.Text = "Вид опоры:"
                                    Label32.ForeColor = Color.Black
                                Else
                                    Label32.Text = "Д.Б. квадратной..."
                                    Label32.ForeColor = Color.Red
                                End If
                                ' TextBox15 and TextBox17 hold sizes in metres, so "1" here means
                                ' 1 m. The resize phase multiplies them by 500 to get half-sizes
                                ' in millimetres, which it compares with the distance boxes.
                                If TextBox15.Text = "1" Then
                                    Label33.Text = "Ширина, м"
                                    Label33.ForeColor = Color.Black
                                Else
                                    Label33.Text = "д.б. 1 м"
                                    Label33.ForeColor = Color.Red
                                End If
                                If ComboBox15.SelectedIndex = 0 Then
                                    Label34.Text = "Вид подкоса:"
                                    Label34.ForeColor = Color.Black
                                Else
                                    Label34.Text = "Д.Б. квадратной..."
                                    Label34.ForeColor = Color.Red
                                End If
                                If TextBox17.Text = "1" Then
                                    Label37.Text = "Ширина, м"
                                    Label37.ForeColor = Color.Black
                                Else
                                    Label37.Text = "д.б. 1 м"
                                    Label37.ForeColor = Color.Red
                                End If

                            Else
                                ' A value such as "5" here (no "*" and not "0") is read as round
                                ' support and round brace with size 1 m. Only the literal "0"
                                ' keeps the square shapes, and the numeric content of the cell is
                                ' otherwise not used in this branch.
                                If Not Первоначальная_База.DataGridView3.Item(19, jj).Value.ToString.Contains("*") Then
                                    If Первоначальная_База.DataGridView3.Item(19, jj).Value = "0" Then
                                        TextBox15.Text = "1"
                                        ComboBox12.SelectedIndex = 0
                                        TextBox17.Text = "1"
                                        ComboBox15.SelectedIndex = 0
                                        If ComboBox12.SelectedIndex = 0 Then
                                            Label32.Text = "Вид опоры:"
                                            Label32.ForeColor = Color.Black
                                        Else
                                            Label32.Text = "Д.Б. квадратной..."
                                            Label32.ForeColor = Color.Red
                                        End If
                                        If TextBox15.Text = "1" Then
                                            Label33.Text = "Ширина, м"
                                            Label33.ForeColor = Color.Black
                                        Else
                                            Label33.Text = "д.б. 1 м"
                                            Label33.ForeColor = Color.Red
                                        End If
                                        If ComboBox15.SelectedIndex = 0 Then
                                            Label34.Text = "Вид подкоса:"
                                            Label34.ForeColor = Color.Black
                                        Else
                                            Label34.Text = "Д.Б. квадратной..."
                                            Label34.ForeColor = Color.Red
                                        End If
                                        If TextBox17.Text = "1" Then
                                            Label37.Text = "Ширина, м"
                                            Label37.ForeColor = Color.Black
                                        Else
                                            Label37.Text = "д.б. 1 м"
                                            Label37.ForeColor = Color.Red
                                        End If
                                    Else
                                        ' The sizes stay at "1" here and only the shapes switch to
                                        ' round, which is why the size captions change to
                                        ' "Диаметр, м".
                                        TextBox15.Text = "1"
                                        ComboBox12.SelectedIndex = 1
                                        TextBox17.Text = "1"
                                        ComboBox15.SelectedIndex = 1
                                        If ComboBox12.SelectedIndex = 1 Then
                                            Label32.Text = "Вид опоры:"
                                            Label32.ForeColor = Color.Black
                                        Else
                                            Label32.Text = "Д.Б. круглой..."
                                            Label32.ForeColor = Color.Red
                                        End If
                                        If TextBox15.Text = "1" Then
                                            Label33.Text = "Диаметр, м"
                                            Label33.ForeColor = Color.Black
                                        Else
                                            Label33.Text = "д.б. 1 м"
                                            Label33.ForeColor = Color.Red
                                        End If
                                        If ComboBox15.SelectedIndex = 1 Then
                                            Label34.Text = "Вид подкоса:"
                                            Label34.ForeColor = Color.Black
                                        Else
                                            Label34.Text = "Д.Б. круглой..."
                                            Label34.ForeColor = Color.Red
                                        End If
                                        If TextBox17.Text = "1" Then
                                            Label37.Text = "Диаметр, м"
                                            Label37.ForeColor = Color.Black
                                        Else
                                            Label37.Text = "д.б. 1 м"
                                            Label37.ForeColor = Color.Red
                                        End If
                                    End If
                                Else
                                    ' Splitting on "*" gives the parts. Only lengths 2 and 4 are
                                    ' handled below, so a three-part value such as "0*400*1"
                                    ' leaves all four fields as they were before the click.
                                    Dim kk As String() = Первоначальная_База.DataGridView3.Item(19, jj).Value.ToString.Split("*")
                                    ' In the two-part form, the first part picks one shape for
                                    ' both support and brace. The second part is in millimetres
                                    ' and is divided by 1000, so "0*400" gives square shapes of
                                    ' 0.4 for each.
                                    If kk.Length = 2 Then
                                        If kk(0) = "0" Then
                                            ComboBox12.SelectedIndex = 0
                                            ' Dividing the string part by 1000 makes the language
                                            ' convert it to Double first, so a non-numeric part
                                            ' throws and the empty catch below stops this section.
                                            ' The Double goes into Text using current-culture
                                            ' formatting. The check that follows builds its
                                            ' comparison string with CStr in the same way, so the
                                            ' two strings agree.
                                            TextBox15.Text = kk(1) / 1000
                                            ComboBox15.SelectedIndex = 0
                                            TextBox17.Text = kk(1) / 1000
                                            If ComboBox12.SelectedIndex = 0 Then
                                                Label32.Text = "Вид опоры:"
                                                Label32.ForeColor = Color.Black
                                            Else
                                                Label32.Text = "Д.Б. квадратной..."
                                                Label32.ForeColor = Color.Red
                                            End If
                                            If TextBox15.Text = CStr(kk(1) / 1000) Then
                                                Label33.Text = "Ширина, м"
                                                Label33.ForeColor = Color.Black
                                            Else
                                                Label33.Text = "д.б. " & kk(1) / 1000 & " м"
                                                Label33.ForeColor = Color.Red
                                            End If
                                            If ComboBox15.SelectedIndex = 0 Then
                                                Label34.Text = "Вид подкоса:"
                                                Label34.ForeColor = Color.Black
                                            Else
                                                Label34.Text = "Д.Б. квадратной..."
                                                Label34.ForeColor = Color.Red
                                            End If
                                            If TextBox17.Text = CStr(kk(1) / 1000) Then
                                                Label37.Text = "Ширина, м"
                                                Label37.ForeColor = Color.Black
                                            Else
                                                Label37.Text = "д.б. " & kk(1) / 1000 & " м"
                                                Label37.ForeColor = Color.Red
                                            End If
                                        Else
                                            ' Any first part other than "0" reaches this branch,
                                            ' so "2*300" gives round shapes of 0.3, not a
                                            ' triangular support. The triangular shape can only be
                                            ' reached through the four-part form.
                                            ComboBox12.SelectedIndex = 1
                                            TextBox15.Text = kk(1) / 1000
                                            ComboBox15.SelectedIndex = 1
                                            TextBox17.Text = kk(1) / 1000
                                            If ComboBox12.SelectedIndex = 1 Then
                                                Label32.Text = "Вид опоры:"
                                                Label32.ForeColor = Color.Black
                                            Else
                                                Label32.Text = "Д.Б. круглой..."
                                                Label32.ForeColor = Color.Red
                                            End If
                                            If TextBox15.Text = CStr(kk(1) / 1000) Then
                                                Label33.Text = "Диаметр, м"
                                                Label33.ForeColor = Color.Black
                                            Else
                                                Label33.Text = "д.б. " & kk(1) / 1000 & " м"
                                                Label33.ForeColor = Color.Red
                                            End If
                                            If ComboBox15.SelectedIndex = 1 Then
                                                Label34.Text = "Вид подкоса:"
                                                Label34.ForeColor = Color.Black
                                            Else
                                                Label34.Text = "Д.Б. круглой..."
                                                Label34.ForeColor = Color.Red
                                            End If
                                            If TextBox17.Text = CStr(kk(1) / 1000) Then
                                                Label37.Text = "Диаметр, м"
                                                Label37.ForeColor = Color.Black
                                            Else
                                                Label37.Text = "д.б. " & kk(1) / 1000 & " м"
                                                Label37.ForeColor = Color.Red
                                            End If
                                        End If
                                    End If
                                    ' In the four-part form, the first two parts describe the
                                    ' support and the last two the brace, each as shape then
                                    ' millimetres. For "1*500*0*300" the support becomes round
                                    ' with 0.5 and the brace square with 0.3. A support shape
                                    ' other than "0", "1" or "2", or a brace shape other than "0"
                                    ' or "1", leaves that pair of fields unchanged.
                                    If kk.Length = 4 Then
                                        If kk(0) = "0" Then
                                            ComboBox12.SelectedIndex = 0
                                            TextBox15.Text = kk(1) / 1000
                                            If ComboBox12.SelectedIndex = 0 Then
                                                Label32.Text = "Вид опоры:"
                                                Label32.ForeColor = Color.Black
                                            Else
                                                Label32.Text = "Д.Б. квадратной..."
                                                Label32.ForeColor = Color.Red
                                            End If
                                            If TextBox15.Text = CStr(kk(1) / 1000) Then
                                                Label33.Text = "Ширина, м"
                                                Label33.ForeColor = Color.Black
                                            Else
                                                Label33.Text = "д.б. " & kk(1) / 1000 & " м"
                                                Label33.ForeColor = Color.Red
                                            End If
                                        End If
                                        If kk(0) = "1" Then
                                            ComboBox12.SelectedIndex = 1
                                            TextBox15.Text = kk(1) / 1000
                                            If ComboBox12.SelectedIndex = 1 Then
                                                Label32.Text = "Вид опоры:"
                                                Label32.ForeColor = Color.Black
                                            Else
                                                Label32.Text = "Д.Б. круглой..."
                                                Label32.ForeColor = Color.Red
                                            End If
                                            If TextBox15.Text = CStr(kk(1) / 1000) Then
                                                Label33.Text = "Диаметр, м"
                                                Label33.ForeColor = Color.Black
                                            Else
                                                Label33.Text = "д.б. " & kk(1) / 1000 & " м"
                                                Label33.ForeColor = Color.Red
                                            End If
                                        End If
                                        ' Shape "2" selects the third ComboBox12 entry, and its
                                        ' size uses the same "Диаметр, м" caption as the round
                                        ' shape.
                                        If kk(0) = "2" Then
                                            ' Without the third entry (older block) the red hint
                                            ' below shows instead.
                                            If ComboBox12.Items.Count > 2 Then ComboBox12.SelectedIndex = 2
                                            TextBox15.Text = kk(1) / 1000
                                            If ComboBox12.SelectedIndex = 2 Then
                                                Label32.Text = "Вид опоры:"
                                                Label32.ForeColor = Color.Black
                                            Else
                                                Label32.Text = "Д.Б. треугольная..."
                                                Label32.ForeColor = Color.Red
                                            End If
                                            If TextBox15.Text = CStr(kk(1) / 1000) Then
                                                Label33.Text = "Диаметр, м"
                                                Label33.ForeColor = Color.Black
                                            Else
                                                Label33.Text = "д.б. " & kk(1) / 1000 & " м"
                                                Label33.ForeColor = Color.Red
                                            End If
                                        End If
                                        ' The brace shape is read from the third part
                                        ' independently of the support shape. There is no
                                        ' triangular brace: only "0" and "1" are handled, and the
                                        ' fourth part is divided by 1000 just as the support size
                                        ' is.
                                        If kk(2) = "0" Then
                                            ComboBox15.SelectedIndex = 0
                                            TextBox17.Text = kk(3) / 1000
                                            If ComboBox15.SelectedIndex = 0 Then
                                                Label34.Text = "Вид подкоса:"
                                                Label34.ForeColor = Color.Black
                                            Else
                                                Label34.Text = "Д.Б. квадратной..."
                                                Label34.ForeColor = Color.Red
                                            End If
                                            If TextBox17.Text = CStr(kk(3) / 1000) Then
                                                Label37.Text = "Ширина, м"
                                                Label37.ForeColor = Color.Black
                                            Else
                                                Label37.Text = "д.б. " & kk(3) / 1000 & " м"
                                                Label37.ForeColor = Color.Red
                                            End If
                                        End If
                                        If kk(2) = "1" Then
                                            ComboBox15.SelectedIndex = 1
                                            TextBox17.Text = kk(3) / 1000
                                            If ComboBox15.SelectedIndex = 1 Then
                                                Label34.Text = "Вид подкоса:"
                                                Label34.ForeColor = Color.Black
                                            Else
                                                Label34.Text = "Д.Б. круглой..."
                                                Label34.ForeColor = Color.Red
                                            End If
                                            If TextBox17.Text = CStr(kk(3) / 1000) Then
                                                Label37.Text = "Диаметр, м"
                                                Label37.ForeColor = Color.Black
                                            Else
                                                Label37.Text = "д.б. " & kk(3) / 1000 & " м"
                                                Label37.ForeColor = Color.Red
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        Catch ex As Exception

                        End Try
                        ' Column 15 supplies the count shown in TextBox14. This section has its
                        ' own empty catch, so a failure here leaves TextBox14 unchanged and
                        ' parsing continues with the span section.
                        Try
                            If Первоначальная_База.DataGridView3.Item(15, jj).Value <> "" Then
                                Dim конСтрУгл As String()
                                конСтрУгл = Первоначальная_База.DataGridView3.Item(15, jj).Value.Split("*")
                                ' Only a value with exactly one "*" shows a count: "3*120" shows
                                ' "3 шт.", while "3" alone or "3*120*5" shows "нет".
                                If конСтрУгл.Length = 2 Then
                                    TextBox14.Text = конСтрУгл(0) & " шт."
                                Else
                                    TextBox14.Text = "нет"
                                End If
                            Else
                                TextBox14.Text = "нет"
                            End If
                        Catch ex As Exception

                        End Try

                        ' doptrav holds the code read from the first part of column 18 and tells
                        ' the resize phase which distances to compute. It stays "" when column 18
                        ' is empty or holds a code that this row's column 5 group does not handle.
                        ' LZJ is set only for code "9" and feeds the angle calculation.
                        Dim doptrav As String = ""
                        Dim LZJ As Double = 0

                        ' A throw here goes to a catch that returns from the whole handler. So a
                        ' throw while reading columns 5, 8 or 18 skips the property writes, both
                        ' BlockPAM.Update calls and the toast.
                        Try

                            ' Column 8 is split on "^" and only its first part, strN(0), is used
                            ' below, as the distance for TextBox4 and, for some codes, TextBox5.
                            ' In column 5 group "3", that first part may itself be of the form
                            ' "a*b".
                            Dim strN As String() = Первоначальная_База.DataGridView3.Item(8, jj).Value.ToString.Split("^")
                            ' Column 5 selects one of three groups: "1" or any number above 3 uses
                            ' this block, while "2" and "3" use the blocks further down. Because
                            ' Or evaluates both sides, CDbl runs on every matched row, so a
                            ' non-numeric column 5 throws and ends the click. A value such as "0"
                            ' matches no group, which leaves TextBox4, TextBox5 and TextBox13
                            ' unchanged and doptrav empty.
                            If Первоначальная_База.DataGridView3.Item(5, jj).Value = "1" Or CDbl(Первоначальная_База.DataGridView3.Item(5, jj).Value) > 3 Then
                                ' In this group an empty column 18 means no brace and no crossarm:
                                ' all three distances become "0" and doptrav stays "". The resize
                                ' phase then takes its "" branch and, given positive sizes in
                                ' TextBox15 and TextBox17, collapses distances 15 and 13 to
                                ' 0.0001.
                                If Первоначальная_База.DataGridView3.Item(18, jj).Value = "" Then
                                    TextBox4.Text = "0"
                                    TextBox5.Text = "0"
                                    TextBox13.Text = "0"
                                    Label9.Text = "Нет подкоса..."
                                    Label10.Text = "Нет подкоса..."
                                    If TextBox4.Text = "0" Then
                                        Label9.ForeColor = Color.Black
                                    Else
                                        Label9.ForeColor = Color.Red
                                    End If
                                    If TextBox5.Text = "0" Then
                                        Label10.ForeColor = Color.Black
                                    Else
                                        Label10.ForeColor = Color.Red
                                    End If
                                    Label11.Text = "Нет траверсы"
                                    If TextBox13.Text = "0" Then
                                        Label11.ForeColor = Color.Black
                                    Else
                                        Label11.ForeColor = Color.Red
                                    End If
                                Else
                                    ' In the two-part form, column 18 is "code*millimetres". In
                                    ' this group, codes 0 and 1 put the millimetres into TextBox4,
                                    ' and code 2 puts them into TextBox13 as a crossarm. Codes 4
                                    ' and 5 take TextBox4 from column 8 and the crossarm from
                                    ' column 18. Any other two-part code leaves the fields
                                    ' unchanged and doptrav empty.
                                    Dim konst As String() = Первоначальная_База.DataGridView3.Item(18, jj).Value.Split("*")
                                    If konst.Length = 2 Then
                                        If konst(0) = "0" Then
                                            doptrav = "0"
                                            TextBox4.Text = konst(1)
                                            TextBox5.Text = "0"
                                            TextBox13.Text = "0"
                                            If TextBox4.Text = konst(1) Then
                                                Label9.Text = "Подкос, мм"
                                                Label9.ForeColor = Color.Black
                                            Else
                                                Label9.Text = "д.б. " & konst(1) & " мм"
                                                Label9.ForeColor = Color.Red
                                            End If
                                            Label10.Text = "Нет подкоса..."
                                            If TextBox5.Text = "0" Then
                                                Label10.ForeColor = Color.Black
                                            Else
                                                Label10.ForeColor = Color.Red
                                            End If
                                            Label11.Text = "Нет траверсы"
                                            If TextBox13.Text = "0" Then
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If
                                        ' Code 1 fills the same boxes as code 0, and only Label9's
                                        ' caption differs. In the resize phase both codes compute
                                        ' distance 15 from TextBox4 and collapse distance 13.
                                        If konst(0) = "1" Then
                                            doptrav = "1"
                                            TextBox4.Text = konst(1)
                                            TextBox5.Text = "0"
                                            TextBox13.Text = "0"
                                            If TextBox4.Text = konst(1) Then
                                                Label9.Text = "Консоль, мм"
                                                Label9.ForeColor = Color.Black
                                            Else
                                                Label9.Text = "д.б. " & konst(1) & " мм"
                                                Label9.ForeColor = Color.Red
                                            End If
                                            Label10.Text = "Нет подкоса..."
                                            If TextBox5.Text = "0" Then
                                                Label10.ForeColor = Color.Black
                                            Else
                                                Label10.ForeColor = Color.Red
                                            End If
                                            Label11.Text = "Нет траверсы"
                                            If TextBox13.Text = "0" Then
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If
                                        ' Code 2 puts the column 18 millimetres into TextBox13 and
                                        ' zeroes both brace boxes, so "2*800" gives an 800 mm
                                        ' crossarm and no braces.
                                        If konst(0) = "2" Then
                                            doptrav = "2"
                                            TextBox4.Text = "0"
                                            TextBox5.Text = "0"
                                            TextBox13.Text = konst(1)
                                            Label9.Text = "Нет подкоса..."
                                            Label10.Text = "Нет подкоса..."
                                            If TextBox4.Text = "0" Then
                                                Label9.ForeColor = Color.Black
                                            Else
                                                Label9.ForeColor = Color.Red
                                            End If
                                            If TextBox5.Text = "0" Then
                                                Label10.ForeColor = Color.Black
                                            Else
                                                Label10.ForeColor = Color.Red
                                            End If
                                            If TextBox13.Text = konst(1) Then
                                                Label11.Text = "Траверса, мм"
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.Text = "д.б. " & konst(1) & " мм"
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If
                                        ' For code 4, Label11 is written twice. The first check
                                        ' sets "Нет траверсы", and the later check overwrites it,
                                        ' so with TextBox13 holding the column 18 millimetres the
                                        ' final caption is "Траверса, мм". For example, column 8
                                        ' "2400" with column 18 "4*600" gives TextBox4 2400 and
                                        ' TextBox13 600.
                                        If konst(0) = "4" Then
                                            doptrav = "4"
                                            TextBox4.Text = strN(0)
                                            TextBox5.Text = "0"
                                            TextBox13.Text = konst(1)
                                            If TextBox4.Text = strN(0) Then
                                                Label9.Text = "L между стойками, мм"
                                                Label9.ForeColor = Color.Black
                                            Else
                                                Label9.Text = "д.б. " & strN(0) & " мм"
                                                Label9.ForeColor = Color.Red
                                            End If
                                            Label10.Text = "Нет подкоса..."
                                            If TextBox5.Text = "0" Then
                                                Label10.ForeColor = Color.Black
                                            Else
                                                Label10.ForeColor = Color.Red
                                            End If
                                            Label11.Text = "Нет траверсы"
                                            If TextBox13.Text = "0" Then
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.ForeColor = Color.Red
                                            End If
                                            If TextBox13.Text = konst(1) Then
                                                Label11.Text = "Траверса, мм"
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.Text = "д.б. " & konst(1) & " мм"
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If
                                        ' In this group code 5 copies strN(0) into both TextBox4
                                        ' and TextBox5, whereas the same code in group "3" sets
                                        ' TextBox5 to "0". The sizing for code 5 reads TextBox4
                                        ' and not TextBox5, so the difference shows only in
                                        ' Label10 and in whether TextBox5 may later be hidden.
                                        If konst(0) = "5" Then
                                            doptrav = "5"
                                            TextBox4.Text = strN(0)
                                            TextBox5.Text = strN(0)
                                            TextBox13.Text = konst(1)
                                            If TextBox4.Text = strN(0) Then
                                                Label9.Text = "L между стойками, мм"
                                                Label9.ForeColor = Color.Black
                                            Else
                                                Label9.Text = "д.б. " & strN(0) & " мм"
                                                Label9.ForeColor = Color.Red
                                            End If
                                            If TextBox5.Text = strN(0) Then
                                                Label10.Text = "Подкос, мм"
                                                Label10.ForeColor = Color.Black
                                            Else
                                                Label10.Text = "д.б. " & strN(0) & " мм"
                                                Label10.ForeColor = Color.Red
                                            End If
                                            If TextBox13.Text = konst(1) Then
                                                Label11.Text = "Траверса, мм"
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.Text = "д.б. " & konst(1) & " мм"
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If
                                    Else
                                        ' When column 18 does not split into exactly two parts,
                                        ' only code "3" is recognised. A bare "3", or a longer
                                        ' value such as "3*a*b", takes TextBox4 from column 8 and
                                        ' clears the other two distances.
                                        If konst(0) = "3" Then
                                            doptrav = "3"
                                            TextBox4.Text = strN(0)
                                            TextBox5.Text = "0"
                                            TextBox13.Text = "0"
                                            If TextBox4.Text = strN(0) Then
                                                Label9.Text = "Подкос, мм"
                                                Label9.ForeColor = Color.Black
                                            Else
                                                Label9.Text = "д.б. " & strN(0) & " мм"
                                                Label9.ForeColor = Color.Red
                                            End If
                                            Label10.Text = "Нет подкоса..."
                                            If TextBox5.Text = "0" Then
                                                Label10.ForeColor = Color.Black
                                            Else
                                                Label10.ForeColor = Color.Red
                                            End If
                                            Label11.Text = "Нет траверсы"
                                            If TextBox13.Text = "0" Then
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                            ' In group "2", an empty column 18 gives a single brace whose distance
                            ' comes from column 8. A two-part value can add a crossarm (code 4), a
                            ' second brace from column 18 (code 8), or two braces whose angle
                            ' comes from LZJ (code 9). Values that do not split into two parts
                            ' accept only codes 3 and 10, and both use column 8 alone.
                            If Первоначальная_База.DataGridView3.Item(5, jj).Value = "2" Then
                                ' With an empty column 18, doptrav stays "". The resize phase then
                                ' checks TextBox4 against the half-sizes, and collapses distance
                                ' 13 because TextBox5 is "0".
                                If Первоначальная_База.DataGridView3.Item(18, jj).Value = "" Then
                                    TextBox4.Text = strN(0)
                                    TextBox5.Text = "0"
                                    TextBox13.Text = "0"
                                    If TextBox4.Text = strN(0) Then
                                        Label9.Text = "Подкос, мм"
                                        Label9.ForeColor = Color.Black
                                    Else
                                        Label9.Text = "д.б. " & strN(0) & " мм"
                                        Label9.ForeColor = Color.Red
                                    End If
                                    Label10.Text = "Нет подкоса..."
                                    If TextBox5.Text = "0" Then
                                        Label10.ForeColor = Color.Black
                                    Else
                                        Label10.ForeColor = Color.Red
                                    End If
                                    Label11.Text = "Нет траверсы"
                                    If TextBox13.Text = "0" Then
                                        Label11.ForeColor = Color.Black
                                    Else
                                        Label11.ForeColor = Color.Red
                                    End If
                                Else
                                    Dim конст As String() = Первоначальная_База.DataGridView3.Item(18, jj).Value.Split("*")
                                    If конст.Length = 2 Then
                                        ' Code 4 here fills the same three boxes as in group "1",
                                        ' so the resize phase treats both groups alike for this
                                        ' code.
                                        If конст(0) = "4" Then
                                            doptrav = "4"
                                            TextBox4.Text = strN(0)
                                            TextBox5.Text = "0"
                                            TextBox13.Text = конст(1)
                                            If TextBox4.Text = strN(0) Then
                                                Label9.Text = "L между стойками, мм"
                                                Label9.ForeColor = Color.Black
                                            Else
                                                Label9.Text = "д.б. " & strN(0) & " мм"
                                                Label9.ForeColor = Color.Red
                                            End If
                                            Label10.Text = "Нет подкоса..."
                                            If TextBox5.Text = "0" Then
                                                Label10.ForeColor = Color.Black
                                            Else
                                                Label10.ForeColor = Color.Red
                                            End If
                                            If TextBox13.Text = конст(1) Then
                                                Label11.Text = "Траверса, мм"
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.Text = "д.б. " & конст(1) & " мм"
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If
                                        ' Code 8 takes the first distance from column 8 and the
                                        ' second brace distance from column 18. The resize phase
                                        ' uses TextBox5 directly as distance 13, with no half-size
                                        ' threshold, and only for the newer block.
                                        If конст(0) = "8" Then
                                            doptrav = "8"
                                            Dim xxx As Integer = 0
                                            TextBox4.Text = strN(xxx)
                                            TextBox5.Text = конст(1)
                                            TextBox13.Text = "0"
                                            If TextBox4.Text = strN(xxx) Then
                                                Label9.Text = "L между стойками, мм"
                                                Label9.ForeColor = Color.Black
                                            Else
                                                Label9.Text = "д.б. " & strN(xxx) & " мм"
                                                Label9.ForeColor = Color.Red
                                            End If
                                            If TextBox5.Text = конст(1) Then
                                                Label10.Text = "Подкос, мм"
                                                Label10.ForeColor = Color.Black
                                            Else
                                                Label10.Text = "д.б. " & конст(1) & " мм"
                                                Label10.ForeColor = Color.Red
                                            End If
                                            Label11.Text = "Нет траверсы"
                                            If TextBox13.Text = "0" Then
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If
                                        ' Code 9 shows the column 8 distance in both boxes and
                                        ' keeps the column 18 millimetres in LZJ instead of a box.
                                        ' The conversion to Double happens on assignment, so a
                                        ' non-numeric second part throws and ends the click
                                        ' through the catch below.
                                        If конст(0) = "9" Then
                                            doptrav = "9"
                                            LZJ = конст(1)
                                            Dim xxx As Integer = 0
                                            TextBox4.Text = strN(xxx)
                                            TextBox5.Text = strN(xxx)
                                            TextBox13.Text = "0"

                                            If TextBox4.Text = strN(xxx) Then
                                                Label9.Text = "Подкос №1, мм"
                                                Label9.ForeColor = Color.Black
                                            Else
                                                Label9.Text = "д.б. " & strN(xxx) & " мм"
                                                Label9.ForeColor = Color.Red
                                            End If
                                            If TextBox5.Text = strN(xxx) Then
                                                Label10.Text = "Подкос №2, мм"
                                                Label10.ForeColor = Color.Black
                                            Else
                                                Label10.Text = "д.б. " & strN(xxx) & " мм"
                                                Label10.ForeColor = Color.Red
                                            End If
                                            Label11.Text = "Нет траверсы"
                                            If TextBox13.Text = "0" Then
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If
                                    Else
                                        ' Codes 3 and 10 differ in the Label9 caption and in
                                        ' sizing. Code 3 checks TextBox4 against the half-sizes.
                                        ' Code 10, for the newer block only, halves TextBox4 and
                                        ' sets both brace widths from it.
                                        If конст(0) = "3" Then
                                            doptrav = "3"
                                            TextBox4.Text = strN(0)
                                            TextBox5.Text = "0"
                                            TextBox13.Text = "0"
                                            If TextBox4.Text = strN(0) Then
                                                Label9.Text = "Подкос, мм"
                                                Label9.ForeColor = Color.Black
                                            Else
                                                Label9.Text = "д.б. " & strN(0) & " мм"
                                                Label9.ForeColor = Color.Red
                                            End If
                                            Label10.Text = "Нет подкоса..."
                                            If TextBox5.Text = "0" Then
                                                Label10.ForeColor = Color.Black
                                            Else
                                                Label10.ForeColor = Color.Red
                                            End If
                                            Label11.Text = "Нет траверсы"
                                            If TextBox13.Text = "0" Then
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If
                                        ' Code 10 fills only TextBox4. For the newer block, the
                                        ' resize phase halves it for distance 15 and uses the full
                                        ' value for both brace widths, 52 and 54.
                                        If конст(0) = "10" Then
                                            doptrav = "10"
                                            TextBox4.Text = strN(0)
                                            TextBox5.Text = "0"
                                            TextBox13.Text = "0"
                                            If TextBox4.Text = strN(0) Then
                                                Label9.Text = "L между стойками, мм"
                                                Label9.ForeColor = Color.Black
                                            Else
                                                Label9.Text = "д.б. " & strN(0) & " мм"
                                                Label9.ForeColor = Color.Red
                                            End If
                                            Label10.Text = "Нет подкоса..."
                                            If TextBox5.Text = "0" Then
                                                Label10.ForeColor = Color.Black
                                            Else
                                                Label10.ForeColor = Color.Red
                                            End If
                                            Label11.Text = "Нет траверсы"
                                            If TextBox13.Text = "0" Then
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If
                                    End If
                                End If
                            End If

                            ' Group "3" describes two braces. With an empty column 18 both boxes
                            ' get strN(0), unless that part is "a*b": then the second number goes
                            ' to TextBox4 and the first to TextBox5, so "800*1200" shows 1200 and
                            ' 800. doptrav stays "", so the resize phase checks both distances
                            ' against the half-sizes.
                            If Первоначальная_База.DataGridView3.Item(5, jj).Value = "3" Then
                                If Первоначальная_База.DataGridView3.Item(18, jj).Value = "" Then
                                    Dim xxx As Integer = 0
                                    If Not strN(xxx).Contains("*") Then
                                        TextBox4.Text = strN(xxx)
                                        TextBox5.Text = strN(xxx)
                                        TextBox13.Text = "0"
                                        If TextBox4.Text = strN(xxx) Then
                                            Label9.Text = "Подкос №1, мм"
                                            Label9.ForeColor = Color.Black
                                        Else
                                            Label9.Text = "д.б. " & strN(xxx) & " мм"
                                            Label9.ForeColor = Color.Red
                                        End If
                                        If TextBox5.Text = strN(xxx) Then
                                            Label10.Text = "Подкос №2, мм"
                                            Label10.ForeColor = Color.Black
                                        Else
                                            Label10.Text = "д.б. " & strN(xxx) & " мм"
                                            Label10.ForeColor = Color.Red
                                        End If
                                        Label11.Text = "Нет траверсы"
                                        If TextBox13.Text = "0" Then
                                            Label11.ForeColor = Color.Black
                                        Else
                                            Label11.ForeColor = Color.Red
                                        End If
                                    Else
                                        Dim konst1234 As String() = strN(xxx).Split("*")
                                        TextBox4.Text = konst1234(1)
                                        TextBox5.Text = konst1234(0)
                                        TextBox13.Text = "0"
                                        If TextBox4.Text = konst1234(1) Then
                                            Label9.Text = "Подкос №1, мм"
                                            Label9.ForeColor = Color.Black
                                        Else
                                            Label9.Text = "д.б. " & konst1234(1) & " мм"
                                            Label9.ForeColor = Color.Red
                                        End If
                                        If TextBox5.Text = konst1234(0) Then
                                            Label10.Text = "Подкос №2, мм"
                                            Label10.ForeColor = Color.Black
                                        Else
                                            Label10.Text = "д.б. " & konst1234(0) & " мм"
                                            Label10.ForeColor = Color.Red
                                        End If
                                        Label11.Text = "Нет траверсы"
                                        If TextBox13.Text = "0" Then
                                            Label11.ForeColor = Color.Black
                                        Else
                                            Label11.ForeColor = Color.Red
                                        End If
                                    End If
                                Else
                                    ' In group "3", the two-part codes 5, 8, 9 and 7 are
                                    ' recognised, and code 6 only when column 18 has some other
                                    ' number of parts. Unlike group "1", code 5 here puts the
                                    ' crossarm into TextBox13 but leaves TextBox5 at "0".
                                    Dim конст1231 As String() = Первоначальная_База.DataGridView3.Item(18, jj).Value.Split("*")
                                    If конст1231.Length = 2 Then
                                        If конст1231(0) = "5" Then
                                            doptrav = "5"
                                            Dim xxx As Integer = 0
                                            TextBox4.Text = strN(xxx)
                                            TextBox5.Text = "0"
                                            TextBox13.Text = конст1231(1)
                                            If TextBox4.Text = strN(xxx) Then
                                                Label9.Text = "L между стойками, мм"
                                                Label9.ForeColor = Color.Black
                                            Else
                                                Label9.Text = "д.б. " & strN(xxx) & " мм"
                                                Label9.ForeColor = Color.Red
                                            End If
                                            Label10.Text = "Нет подкоса..."
                                            If TextBox5.Text = "0" Then
                                                Label10.ForeColor = Color.Black
                                            Else
                                                Label10.ForeColor = Color.Red
                                            End If
                                            If TextBox13.Text = конст1231(1) Then
                                                Label11.Text = "Траверса, мм"
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.Text = "д.б. " & конст1231(1) & " мм"
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If

                                        If конст1231(0) = "8" Then
                                            doptrav = "8"
                                            Dim xxx As Integer = 0
                                            TextBox4.Text = strN(xxx)
                                            TextBox5.Text = конст1231(1)
                                            TextBox13.Text = "0"
                                            If TextBox4.Text = strN(xxx) Then
                                                Label9.Text = "L между стойками, мм"
                                                Label9.ForeColor = Color.Black
                                            Else
                                                Label9.Text = "д.б. " & strN(xxx) & " мм"
                                                Label9.ForeColor = Color.Red
                                            End If
                                            If TextBox5.Text = конст1231(1) Then
                                                Label10.Text = "Подкос, мм"
                                                Label10.ForeColor = Color.Black
                                            Else
                                                Label10.Text = "д.б. " & конст1231(1) & " мм"
                                                Label10.ForeColor = Color.Red
                                            End If
                                            Label11.Text = "Нет траверсы"
                                            If TextBox13.Text = "0" Then
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If

                                        If конст1231(0) = "9" Then
                                            doptrav = "9"
                                            LZJ = конст1231(1)
                                            Dim xxx As Integer = 0
                                            TextBox4.Text = strN(xxx)
                                            TextBox5.Text = strN(xxx)
                                            TextBox13.Text = "0"
                                            If TextBox4.Text = strN(xxx) Then
                                                Label9.Text = "Подкос №1, мм"
                                                Label9.ForeColor = Color.Black
                                            Else
                                                Label9.Text = "д.б. " & strN(xxx) & " мм"
                                                Label9.ForeColor = Color.Red
                                            End If
                                            If TextBox5.Text = strN(xxx) Then
                                                Label10.Text = "Подкос №2, мм"
                                                Label10.ForeColor = Color.Black
                                            Else
                                                Label10.Text = "д.б. " & strN(xxx) & " мм"
                                                Label10.ForeColor = Color.Red
                                            End If
                                            Label11.Text = "Нет траверсы"
                                            If TextBox13.Text = "0" Then
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.ForeColor = Color.Red
                                            End If

                                        End If

                                        ' Codes 7 and 6 split strN(0) the same way as the
                                        ' empty-column case above, so a column 8 value starting
                                        ' with "a*b" gives two different brace distances. The
                                        ' resize phase treats both codes like doptrav "", checking
                                        ' each distance against the half-sizes.
                                        If конст1231(0) = "7" Then
                                            Dim xxx As Integer = 0
                                            doptrav = "7"

                                            If Not strN(xxx).Contains("*") Then
                                                TextBox4.Text = strN(xxx)
                                                TextBox5.Text = strN(xxx)
                                                TextBox13.Text = "0"

                                                If TextBox4.Text = strN(xxx) Then
                                                    Label9.Text = "Подкос №1, мм"
                                                    Label9.ForeColor = Color.Black
                                                Else
                                                    Label9.Text = "д.б. " & strN(xxx) & " мм"
                                                    Label9.ForeColor = Color.Red
                                                End If
                                                If TextBox5.Text = strN(xxx) Then
                                                    Label10.Text = "Подкос №2, мм"
                                                    Label10.ForeColor = Color.Black
                                                Else
                                                    Label10.Text = "д.б. " & strN(xxx) & " мм"
                                                    Label10.ForeColor = Color.Red
                                                End If
                                            Else
                                                Dim конст1234 As String() = strN(xxx).Split("*")
                                                TextBox4.Text = конст1234(1)
                                                TextBox5.Text = конст1234(0)
                                                TextBox13.Text = "0"
                                                If TextBox4.Text = конст1234(1) Then
                                                    Label9.Text = "Подкос №1, мм"
                                                    Label9.ForeColor = Color.Black
                                                Else
                                                    Label9.Text = "д.б. " & конст1234(1) & " мм"
                                                    Label9.ForeColor = Color.Red
                                                End If
                                                If TextBox5.Text = конст1234(0) Then
                                                    Label10.Text = "Подкос №2, мм"
                                                    Label10.ForeColor = Color.Black
                                                Else
                                                    Label10.Text = "д.б. " & конст1234(0) & " мм"
                                                    Label10.ForeColor = Color.Red
                                                End If
                                            End If
                                            Label11.Text = "Нет траверсы"
                                            If TextBox13.Text = "0" Then
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.ForeColor = Color.Red
                                            End If

                                        End If
                                    Else
                                        ' Code 6 mirrors code 7 but is read only when column 18
                                        ' does not split into exactly two parts, for example a
                                        ' bare "6".
                                        If конст1231(0) = "6" Then
                                            Dim xxx As Integer = 0
                                            doptrav = "6"
                                            If Not strN(xxx).Contains("*") Then
                                                TextBox4.Text = strN(xxx)
                                                TextBox5.Text = strN(xxx)
                                                TextBox13.Text = "0"
                                                If TextBox4.Text = strN(xxx) Then
                                                    Label9.Text = "Подкос №1, мм"
                                                    Label9.ForeColor = Color.Black
                                                Else
                                                    Label9.Text = "д.б. " & strN(xxx) & " мм"
                                                    Label9.ForeColor = Color.Red
                                                End If
                                                If TextBox5.Text = strN(xxx) Then
                                                    Label10.Text = "Подкос №2, мм"
                                                    Label10.ForeColor = Color.Black
                                                Else
                                                    Label10.Text = "д.б. " & strN(xxx) & " мм"
                                                    Label10.ForeColor = Color.Red
                                                End If
                                            Else
                                                Dim конст1234 As String() = strN(xxx).Split("*")
                                                TextBox4.Text = конст1234(1)
                                                TextBox5.Text = конст1234(0)
                                                TextBox13.Text = "0"
                                                If TextBox4.Text = конст1234(1) Then
                                                    Label9.Text = "Подкос №1, мм"
                                                    Label9.ForeColor = Color.Black
                                                Else
                                                    Label9.Text = "д.б. " & конст1234(1) & " мм"
                                                    Label9.ForeColor = Color.Red
                                                End If
                                                If TextBox5.Text = конст1234(0) Then
                                                    Label10.Text = "Подкос №2, мм"
                                                    Label10.ForeColor = Color.Black
                                                Else
                                                    Label10.Text = "д.б. " & конст1234(0) & " мм"
                                                    Label10.ForeColor = Color.Red
                                                End If
                                            End If
                                            Label11.Text = "Нет траверсы"
                                            If TextBox13.Text = "0" Then
                                                Label11.ForeColor = Color.Black
                                            Else
                                                Label11.ForeColor = Color.Red
                                            End If
                                        End If
                                    End If
                                End If
                            End If

                        Catch ex As Exception
                            ' Here koff returns to 0 and the handler exits, so a throw while
                            ' reading the span and brace cells skips every property write, both
                            ' updates and the toast. Fields that were set before the throw keep
                            ' their new values.
                            koff = 0
                            Return
                        End Try

                        Try

                            koff = 0
                            If koff = 0 Then


                                '============Основные параметры блока==========================================================================================================================
                                Try
                                    ' These three lines run before the doptrav branches. Both
                                    ' brace widths 52 and 54 take the value that distance 15 still
                                    ' holds from the previous click, because 15 is only recomputed
                                    ' afterwards, and angle 56 is reset to π/2. Codes 4 and 10
                                    ' then overwrite 52 and 54, codes 5 and 8 overwrite 52 only,
                                    ' and code 9 overwrites 56.
                                    vardynamicblockpropertiesBlPAM(52).value = vardynamicblockpropertiesBlPAM(15).value 'Ширина подкоса
                                    vardynamicblockpropertiesBlPAM(54).value = vardynamicblockpropertiesBlPAM(15).value 'Ширина подкоса 2
                                    vardynamicblockpropertiesBlPAM(56).value = Math.PI / 2 'угол подкоса 2

                                    '==========Параметры блока ПАМ===========================================================================================================
                                    If doptrav = "" Then
                                        ' The threshold is half of TextBox15 plus half of
                                        ' TextBox17, converted from metres to millimetres by the
                                        ' factor 500. With sizes 1 and 1 the threshold is 1000 mm,
                                        ' so TextBox4 800 collapses distance 15 to 0.0001, while
                                        ' TextBox4 1500 with MASHTAB 1 gives 1.5. The comparison
                                        ' converts the texts to Double, so an empty or non-numeric
                                        ' box throws and skips the rest of this Try, including its
                                        ' update.
                                        If TextBox4.Text < TextBox15.Text * 500 + TextBox17.Text * 500 Then
                                            vardynamicblockpropertiesBlPAM(15).value = 0.0001 'Расстояние опорной балки от боковой щеки
                                        Else
                                            vardynamicblockpropertiesBlPAM(15).value = TextBox4.Text * MASHTAB / 1000 'Расстояние опорной балки от боковой щеки
                                        End If
                                        If TextBox5.Text < TextBox15.Text * 500 + TextBox17.Text * 500 Then
                                            vardynamicblockpropertiesBlPAM(13).value = 0.0001 'Расстояние подкоса от опорной балки
                                        Else
                                            vardynamicblockpropertiesBlPAM(13).value = TextBox5.Text * MASHTAB / 1000 'Расстояние подкоса от опорной балки
                                        End If
                                    End If
                                    ' Codes 0, 1 and 3 place a single brace. Distance 15 uses the
                                    ' same threshold as above, and 13 is collapsed to 0.0001,
                                    ' which the later 0.1 tests read as no second brace.
                                    If doptrav = "0" Then
                                        If TextBox4.Text < TextBox15.Text * 500 + TextBox17.Text * 500 Then
                                            vardynamicblockpropertiesBlPAM(15).value = 0.0001 'Расстояние опорной балки от боковой щеки
                                        Else
                                            vardynamicblockpropertiesBlPAM(15).value = TextBox4.Text * MASHTAB / 1000 'Расстояние опорной балки от боковой щеки
                                        End If
                                        vardynamicblockpropertiesBlPAM(13).value = 0.0001 'Расстояние подкоса от опорной балки
                                    End If
                                    If doptrav = "1" Then
                                        If TextBox4.Text < TextBox15.Text * 500 + TextBox17.Text * 500 Then
                                            vardynamicblockpropertiesBlPAM(15).value = 0.0001 'Расстояние опорной балки от боковой щеки
                                        Else
                                            vardynamicblockpropertiesBlPAM(15).value = TextBox4.Text * MASHTAB / 1000 'Расстояние опорной балки от боковой щеки
                                        End If
                                        vardynamicblockpropertiesBlPAM(13).value = 0.0001 'Расстояние подкоса от опорной балки
                                    End If
                                    ' Code 2 is a crossarm only: both brace distances are
                                    ' collapsed, and the crossarm distance 50 is set from
                                    ' TextBox13 after the branches.
                                    If doptrav = "2" Then
                                        vardynamicblockpropertiesBlPAM(15).value = 0.0001 'Расстояние опорной балки от боковой щеки
                                        vardynamicblockpropertiesBlPAM(13).value = 0.0001 'Расстояние подкоса от опорной балки
                                    End If
                                    If doptrav = "3" Then
                                        If TextBox4.Text < TextBox15.Text * 500 + TextBox17.Text * 500 Then
                                            vardynamicblockpropertiesBlPAM(15).value = 0.0001 'Расстояние опорной балки от боковой щеки
                                        Else
                                            vardynamicblockpropertiesBlPAM(15).value = TextBox4.Text * MASHTAB / 1000 'Расстояние опорной балки от боковой щеки
                                        End If
                                        vardynamicblockpropertiesBlPAM(13).value = 0.0001 'Расстояние подкоса от опорной балки
                                    End If
                                    ' Codes 4, 5, 8, 9 and 10 are sized only when NOVIYBlock is 1.
                                    ' For the older block they match nothing here, so 13 and 15
                                    ' keep their values from the previous click. For code 4,
                                    ' distance 15 is half of TextBox4 and 52 and 54 are the full
                                    ' value: with MASHTAB 1 and TextBox4 2400, 15 is 1.2 and 52
                                    ' and 54 are 2.4. Both coverage tests further down then pass.
                                    If doptrav = "4" And NOVIYBlock = 1 Then
                                        vardynamicblockpropertiesBlPAM(13).value = 0.0001 'Расстояние подкоса от опорной балки
                                        vardynamicblockpropertiesBlPAM(15).value = TextBox4.Text * MASHTAB / 2000 'Расстояние опорной балки от боковой щеки
                                        vardynamicblockpropertiesBlPAM(52).value = TextBox4.Text * MASHTAB / 1000 'Ширина подкоса
                                        vardynamicblockpropertiesBlPAM(54).value = TextBox4.Text * MASHTAB / 1000 'Ширина подкоса 2
                                    End If
                                    ' For code 5, distance 15 is the full TextBox4 and 52 is twice
                                    ' that, so the first coverage test below passes. Width 54
                                    ' keeps the old value of 15 copied above, so whether TextBox5
                                    ' is hidden depends on the previous click.
                                    If doptrav = "5" And NOVIYBlock = 1 Then
                                        vardynamicblockpropertiesBlPAM(13).value = 0.0001 'Расстояние подкоса от опорной балки
                                        vardynamicblockpropertiesBlPAM(15).value = TextBox4.Text * MASHTAB / 1000 'Расстояние опорной балки от боковой щеки
                                        vardynamicblockpropertiesBlPAM(52).value = 2 * TextBox4.Text * MASHTAB / 1000 'Ширина подкоса
                                    End If
                                    If doptrav = "6" Then
                                        If TextBox4.Text < TextBox15.Text * 500 + TextBox17.Text * 500 Then
                                            vardynamicblockpropertiesBlPAM(15).value = 0.0001 'Расстояние опорной балки от боковой щеки
                                        Else
                                            vardynamicblockpropertiesBlPAM(15).value = TextBox4.Text * MASHTAB / 1000 'Расстояние опорной балки от боковой щеки
                                        End If
                                        If TextBox5.Text < TextBox15.Text * 500 + TextBox17.Text * 500 Then
                                            vardynamicblockpropertiesBlPAM(13).value = 0.0001 'Расстояние подкоса от опорной балки
                                        Else
                                            vardynamicblockpropertiesBlPAM(13).value = TextBox5.Text * MASHTAB / 1000 'Расстояние подкоса от опорной балки
                                        End If
                                    End If
                                    If doptrav = "7" Then
                                        If TextBox4.Text < TextBox15.Text * 500 + TextBox17.Text * 500 Then
                                            vardynamicblockpropertiesBlPAM(15).value = 0.0001 'Расстояние опорной балки от боковой щеки
                                        Else
                                            vardynamicblockpropertiesBlPAM(15).value = TextBox4.Text * MASHTAB / 1000 'Расстояние опорной балки от боковой щеки
                                        End If
                                        If TextBox5.Text < TextBox15.Text * 500 + TextBox17.Text * 500 Then
                                            vardynamicblockpropertiesBlPAM(13).value = 0.0001 'Расстояние подкоса от опорной балки
                                        Else
                                            vardynamicblockpropertiesBlPAM(13).value = TextBox5.Text * MASHTAB / 1000 'Расстояние подкоса от опорной балки
                                        End If
                                    End If
                                    ' Code 8 sets 13 directly from TextBox5 with no threshold, so
                                    ' even a short second-brace distance stays non-zero. As with
                                    ' code 4, it halves TextBox4 for 15 and puts the full value
                                    ' into 52, while 54 keeps the old value of 15.
                                    If doptrav = "8" And NOVIYBlock = 1 Then
                                        vardynamicblockpropertiesBlPAM(13).value = TextBox5.Text * MASHTAB / 1000 'Расстояние подкоса от опорной балки
                                        vardynamicblockpropertiesBlPAM(15).value = TextBox4.Text * MASHTAB / 2000 'Расстояние опорной балки от боковой щеки
                                        vardynamicblockpropertiesBlPAM(52).value = TextBox4.Text * MASHTAB / 1000 'Ширина подкоса
                                    End If
                                    If doptrav = "9" And NOVIYBlock = 1 Then
                                        ' Code 9 writes 13 and 15 with no threshold. The angle
                                        ' below divides by the new 15, so 15 has to be assigned
                                        ' before the angle is computed.
                                        vardynamicblockpropertiesBlPAM(13).value = TextBox5.Text * MASHTAB / 1000 'Расстояние подкоса от опорной балки
                                        vardynamicblockpropertiesBlPAM(15).value = TextBox4.Text * MASHTAB / 1000 'Расстояние опорной балки от боковой щеки

                                        Dim sww As Double = LZJ * MASHTAB / 2000
                                        Dim w As Double = 0

                                        ' Half of LZJ, converted from millimetres (divided by
                                        ' 2000) and scaled by MASHTAB like distance 15, over
                                        ' distance 15 gives the sine of half the
                                        ' angle. With MASHTAB 1 and TextBox4 1000, 15 is 1.0; LZJ
                                        ' 1000 then gives asin(0.5) = π/6, so 56 becomes π/3
                                        ' (60°). Math.Asin returns NaN when the ratio is outside
                                        ' −1..1, which includes a zero distance.
                                        w = Math.Asin(sww / vardynamicblockpropertiesBlPAM(15).value)
                                        ' The doubled half-angle replaces the π/2 written to 56 at
                                        ' the start of this phase.
                                        vardynamicblockpropertiesBlPAM(56).value = w * 2
                                    End If
                                    ' Code 10 sizes like code 4 but leaves TextBox13 at the "0"
                                    ' set during parsing, so the crossarm distance 50 collapses
                                    ' below.
                                    If doptrav = "10" And NOVIYBlock = 1 Then
                                        vardynamicblockpropertiesBlPAM(13).value = 0.0001 'Расстояние подкоса от опорной балки
                                        vardynamicblockpropertiesBlPAM(15).value = TextBox4.Text * MASHTAB / 2000 'Расстояние опорной балки от боковой щеки
                                        vardynamicblockpropertiesBlPAM(52).value = TextBox4.Text * MASHTAB / 1000 'Ширина подкоса
                                        vardynamicblockpropertiesBlPAM(54).value = TextBox4.Text * MASHTAB / 1000 'Ширина подкоса 2
                                    End If
                                    ' Crossarm distances under 200 mm collapse: TextBox13 150
                                    ' gives 0.0001, while 600 with MASHTAB 1 gives 0.6. This step
                                    ' runs for every code, so codes without a crossarm, whose
                                    ' TextBox13 is "0", collapse distance 50.
                                    If TextBox13.Text < 200 Then
                                        vardynamicblockpropertiesBlPAM(50).value = 0.0001 'Расстояние траверсы от опорной балки
                                    Else
                                        vardynamicblockpropertiesBlPAM(50).value = TextBox13.Text * MASHTAB / 1000 'Расстояние траверсы от опорной балки
                                    End If
                                    ' This first update applies the distances before the shape
                                    ' sizes are computed. If any line in this Try throws, this
                                    ' update is skipped, but the update at the end of the phase
                                    ' still runs.
                                    BlockPAM.Update()


                                Catch
                                End Try

                                Try
                                    ' The coverage test counts brace width 52 as spanning the gap
                                    ' when 52 plus 0.1 reaches twice distance 15. The test applies
                                    ' only to the newer block with a non-zero TextBox4. When it
                                    ' passes, the triangular entry at index 2 is removed from
                                    ' ComboBox12, and the restore step at the top of the next
                                    ' matching click adds it back.
                                    If NOVIYBlock = 1 Then
                                        If TextBox4.Text <> "0" Then
                                            ' With doptrav "" this can pass through the old copy:
                                            ' if the previous click left 15 at 1.5, then 52 is
                                            ' 1.5. If a new TextBox4 of 800 falls under a 1000 mm
                                            ' threshold, 15 becomes 0.0001, and since 1.6 is at
                                            ' least 0.0002 the entry is removed.
                                            If vardynamicblockpropertiesBlPAM(52).value + 0.1 >= 2 * vardynamicblockpropertiesBlPAM(15).value Then
                                                If ComboBox12.Items.Count = 3 Then
                                                    ComboBox12.Items.RemoveAt(2)

                                                End If
                                                ' TextBox5 and its label are hidden when the second
                                                ' brace width 54 also spans the gap, or when
                                                ' TextBox5 is "0". Otherwise they stay visible from
                                                ' the reset at the top of the click.
                                                If vardynamicblockpropertiesBlPAM(54).value + 0.1 >= 2 * vardynamicblockpropertiesBlPAM(15).value Then
                                                    TextBox5.Visible = False
                                                    Label10.Visible = False
                                                Else
                                                    If TextBox5.Text = "0" Then
                                                        TextBox5.Visible = False
                                                        Label10.Visible = False
                                                    Else

                                                    End If
                                                End If
                                            End If

                                        End If
                                    Else

                                    End If
                                Catch
                                End Try

                                Try
                                    ' The support shape decides which property gets half of
                                    ' TextBox15 scaled by MASHTAB: 33 for square, 48 for round, 58
                                    ' for triangular. The other two get 0.0001 scaled, except that
                                    ' for the older block 58 is not written in the square and
                                    ' round branches. A size of 0.4 with MASHTAB 1 gives 0.2.
                                    If ComboBox12.SelectedIndex = 0 Then
                                        ' ComboBox15 is disabled for square and round supports.
                                        ' The visibility step at the end copies the support index
                                        ' into it for these two shapes.
                                        ComboBox15.Enabled = False
                                        vardynamicblockpropertiesBlPAM(33).value = TextBox15.Text * MASHTAB / 2 'ширина опоры-лед
                                        ' These 0.0001 values are multiplied by MASHTAB, unlike
                                        ' the unscaled 0.0001 used for distances 13, 15 and 50.
                                        vardynamicblockpropertiesBlPAM(48).value = 0.0001 * MASHTAB 'ширина опоры

                                        If NOVIYBlock = 1 Then
                                            vardynamicblockpropertiesBlPAM(58).value = 0.0001 * MASHTAB 'ширина опоры

                                        End If
                                        ' The first brace pair, 35 and 46, is sized only while
                                        ' distance 15 exceeds 0.1, which separates real distances
                                        ' from the 0.0001 collapse value. ComboBox15 index 0 puts
                                        ' half of TextBox17 into 35 and index 1 puts it into 46,
                                        ' and the other property gets the scaled 0.0001. Otherwise
                                        ' both are collapsed.
                                        If vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                                            If ComboBox15.SelectedIndex = 0 Then
                                                vardynamicblockpropertiesBlPAM(35).value = TextBox17.Text * MASHTAB / 2 'ширина подкоса-лед
                                                vardynamicblockpropertiesBlPAM(46).value = 0.0001 * MASHTAB
                                            End If
                                            If ComboBox15.SelectedIndex = 1 Then
                                                vardynamicblockpropertiesBlPAM(46).value = TextBox17.Text * MASHTAB / 2 'ширина подкоса
                                                vardynamicblockpropertiesBlPAM(35).value = 0.0001 * MASHTAB
                                            End If
                                        Else
                                            vardynamicblockpropertiesBlPAM(35).value = 0.0001 * MASHTAB
                                            vardynamicblockpropertiesBlPAM(46).value = 0.0001 * MASHTAB
                                        End If
                                        ' The second brace pair, 31 and 44, follows distance 13 in
                                        ' the same way that 35 and 46 follow distance 15.
                                        If vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                            If ComboBox15.SelectedIndex = 0 Then
                                                vardynamicblockpropertiesBlPAM(31).value = TextBox17.Text * MASHTAB / 2 'ширина опоры 2-лед
                                                vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                            End If
                                            If ComboBox15.SelectedIndex = 1 Then
                                                vardynamicblockpropertiesBlPAM(44).value = TextBox17.Text * MASHTAB / 2 'ширина опоры 2
                                                vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                            End If
                                        Else
                                            ' When 13 is collapsed, the newer block can still size
                                            ' 31 and 44. This happens when TextBox4 is not "0",
                                            ' brace width 52 spans the gap and brace width 54 does
                                            ' not; the pair then takes half of TextBox17 according
                                            ' to the brace shape. Every other combination
                                            ' collapses the pair.
                                            If NOVIYBlock = 1 Then
                                                If TextBox4.Text <> "0" Then
                                                    If vardynamicblockpropertiesBlPAM(52).value + 0.1 >= 2 * vardynamicblockpropertiesBlPAM(15).value Then
                                                        If vardynamicblockpropertiesBlPAM(54).value + 0.1 >= 2 * vardynamicblockpropertiesBlPAM(15).value Then
                                                            vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                                            vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                                        Else
                                                            If ComboBox15.SelectedIndex = 0 Then
                                                                vardynamicblockpropertiesBlPAM(31).value = TextBox17.Text * MASHTAB / 2 'ширина опоры 2-лед
                                                                vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                                            End If
                                                            If ComboBox15.SelectedIndex = 1 Then
                                                                vardynamicblockpropertiesBlPAM(44).value = TextBox17.Text * MASHTAB / 2 'ширина опоры 2
                                                                vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                                            End If
                                                        End If
                                                    Else
                                                        vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                                        vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                                    End If
                                                Else
                                                    vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                                    vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                                End If
                                            Else
                                                vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                                vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                            End If
                                        End If
                                    End If
                                    ' The round branch repeats the square branch with 48 and 33
                                    ' swapped, and sizes the brace pairs 35/46 and 31/44 by the
                                    ' same rules.
                                    If ComboBox12.SelectedIndex = 1 Then
                                        ComboBox15.Enabled = False
                                        vardynamicblockpropertiesBlPAM(48).value = TextBox15.Text * MASHTAB / 2 'диаметр опоры-лед
                                        vardynamicblockpropertiesBlPAM(33).value = 0.0001 * MASHTAB 'диаметр опоры

                                        If NOVIYBlock = 1 Then
                                            vardynamicblockpropertiesBlPAM(58).value = 0.0001 * MASHTAB 'диаметр опоры

                                        End If
                                        If vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                                            If ComboBox15.SelectedIndex = 0 Then
                                                vardynamicblockpropertiesBlPAM(35).value = TextBox17.Text * MASHTAB / 2    'диаметр подкоса-лед
                                                vardynamicblockpropertiesBlPAM(46).value = 0.0001 * MASHTAB
                                            End If
                                            If ComboBox15.SelectedIndex = 1 Then
                                                vardynamicblockpropertiesBlPAM(46).value = TextBox17.Text * MASHTAB / 2    'диаметр подкоса
                                                vardynamicblockpropertiesBlPAM(35).value = 0.0001 * MASHTAB
                                            End If
                                        Else
                                            vardynamicblockpropertiesBlPAM(35).value = 0.0001 * MASHTAB
                                            vardynamicblockpropertiesBlPAM(46).value = 0.0001 * MASHTAB
                                        End If
                                        If vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                            If ComboBox15.SelectedIndex = 0 Then
                                                vardynamicblockpropertiesBlPAM(31).value = TextBox17.Text * MASHTAB / 2    'диаметр опоры 2-лед
                                                vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                            End If
                                            If ComboBox15.SelectedIndex = 1 Then
                                                vardynamicblockpropertiesBlPAM(44).value = TextBox17.Text * MASHTAB / 2    'диаметр опоры 2
                                                vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                            End If
                                        Else
                                            If NOVIYBlock = 1 Then
                                                If TextBox4.Text <> "0" Then
                                                    If vardynamicblockpropertiesBlPAM(52).value + 0.1 >= 2 * vardynamicblockpropertiesBlPAM(15).value Then
                                                        If vardynamicblockpropertiesBlPAM(54).value + 0.1 >= 2 * vardynamicblockpropertiesBlPAM(15).value Then
                                                            vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                                            vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                                        Else
                                                            If ComboBox15.SelectedIndex = 0 Then
                                                                vardynamicblockpropertiesBlPAM(31).value = TextBox17.Text * MASHTAB / 2    'диаметр опоры 2-лед
                                                                vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                                            End If
                                                            If ComboBox15.SelectedIndex = 1 Then
                                                                vardynamicblockpropertiesBlPAM(44).value = TextBox17.Text * MASHTAB / 2    'диаметр опоры 2
                                                                vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                                            End If
                                                        End If
                                                    Else
                                                        vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                                        vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                                    End If
                                                Else
                                                    vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                                    vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                                End If
                                            Else
                                                vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                                vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                            End If
                                        End If
                                    End If
                                    ' The triangular branch leaves ComboBox15 enabled and writes
                                    ' 58 regardless of NOVIYBlock. It has no fallback for a
                                    ' collapsed 13, so the second pair is collapsed whenever 13 is
                                    ' 0.1 or less.
                                    If ComboBox12.SelectedIndex = 2 Then
                                        ComboBox15.Enabled = True
                                        vardynamicblockpropertiesBlPAM(48).value = 0.0001 * MASHTAB
                                        vardynamicblockpropertiesBlPAM(33).value = 0.0001 * MASHTAB
                                        vardynamicblockpropertiesBlPAM(58).value = TextBox15.Text * MASHTAB / 2
                                        If vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                                            If ComboBox15.SelectedIndex = 0 Then
                                                vardynamicblockpropertiesBlPAM(35).value = TextBox17.Text * MASHTAB / 2
                                                vardynamicblockpropertiesBlPAM(46).value = 0.0001 * MASHTAB
                                            End If
                                            If ComboBox15.SelectedIndex = 1 Then
                                                vardynamicblockpropertiesBlPAM(46).value = TextBox17.Text * MASHTAB / 2
                                                vardynamicblockpropertiesBlPAM(35).value = 0.0001 * MASHTAB
                                            End If
                                        Else
                                            vardynamicblockpropertiesBlPAM(35).value = 0.0001 * MASHTAB
                                            vardynamicblockpropertiesBlPAM(46).value = 0.0001 * MASHTAB
                                        End If
                                        If vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                            If ComboBox15.SelectedIndex = 0 Then
                                                vardynamicblockpropertiesBlPAM(31).value = TextBox17.Text * MASHTAB / 2
                                                vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                            End If
                                            If ComboBox15.SelectedIndex = 1 Then
                                                vardynamicblockpropertiesBlPAM(44).value = TextBox17.Text * MASHTAB / 2
                                                vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                            End If
                                        Else
                                            vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                            vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                        End If
                                    End If
                                Catch
                                End Try

                                Try
                                    ' When both brace distances are below 0.1, the brace shape and
                                    ' size controls are hidden; otherwise they are shown. For
                                    ' square and round supports, ComboBox15 is then set to the
                                    ' support's index. That copy happens after the brace sizes
                                    ' above were written, so this click's sizing used the brace
                                    ' shape taken from column 19.
                                    If vardynamicblockpropertiesBlPAM(15).value < 0.1 And vardynamicblockpropertiesBlPAM(13).value < 0.1 Then
                                        Label34.Visible = False
                                        Label37.Visible = False
                                        ComboBox15.Visible = False
                                        TextBox17.Visible = False
                                    Else
                                        Label34.Visible = True
                                        Label37.Visible = True
                                        ComboBox15.Visible = True
                                        TextBox17.Visible = True
                                        If ComboBox12.SelectedIndex <> 2 Then
                                            ComboBox15.SelectedIndex = ComboBox12.SelectedIndex

                                        End If
                                    End If
                                Catch
                                End Try
                                ' The second update applies the shape sizes. It runs even when an
                                ' earlier Try in this phase failed, because each of those has its
                                ' own catch.
                                BlockPAM.Update()
                            End If

                        Catch
                        End Try
                        ' Exit For is reached whether or not the resize phase succeeded, so only
                        ' the first matching row is ever used.
                        Exit For

                    End If
                End If
            Next

            ' The toast follows the loop, so it also appears when no row matched. It is skipped
            ' only when the handler returned early or the outer Try caught a throw; a failure
            ' inside this Try itself is swallowed silently.
            Try
                Dim tooast1 As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With {.Height = rng.Next(100, 100)}
                tooast1.Show()
            Catch
            End Try
        Catch
        End Try
    End Sub
End Class
