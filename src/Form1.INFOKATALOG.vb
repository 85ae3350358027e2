' Fills the shared Инфо form with the details of one catalog entry whose display key equals ima,
' then shows that form. The key is first compared against rows of
' Первоначальная_База.DataGridView2 (column 1, a space, then column DISTANCE). Only if none
' matches is it compared against the post rows of DataGridView4 (column 1, a space, then column
' 11). Record columns pack several values joined with "^", and component entries also use "*";
' these are split into the label/value rows of Инфо.DataGridView2 and the lists in DataGridView1
' and DataGridView3. The local flag FF tells each later stage whether an earlier one already found
' a row, and when neither search matches, a toast reports the miss.
Imports System
Imports System.IO
Imports System.Drawing
Imports System.Data.Sql
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.ComponentModel
Imports System.Net.Mail
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Data.OleDb
Imports System.Management
Imports DocumentFormat.OpenXml.Packaging
Imports System.Math

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Every failure is swallowed by an empty Catch, so the caller never sees an error. At worst,
    ''' some cells keep empty or earlier values.
    ''' </summary>
    Public Sub INFOKATALOG(ByVal ima As String)
        ' Set to 1 by whichever search fills the form. It stays 0 when the first search raises
        ' before reaching a match, which also lets the post search run.
        Dim FF As Integer = 0

        ' This reset runs before any row is matched, so even a miss leaves the form in read-only
        ' catalog mode: both combo boxes disabled, edit buttons and context menus removed, and key
        ' grid columns locked.
        Try
            Инфо.PictureBox1.Visible = True
            Инфо.ComboBox1.Enabled = False
            Инфо.ComboBox10.Enabled = False
            Инфо.SplitContainer10.Panel2Collapsed = False
            Инфо.Button1.Visible = False
            Инфо.Button2.Visible = False
            Инфо.Button3.Visible = False
            Инфо.Button4.Visible = False
            Инфо.ToolStripButton2.Visible = False
            Инфо.ToolStripButton1.Visible = True
            Инфо.PictureBox1.ContextMenuStrip = Nothing
            Инфо.DataGridView2.ContextMenuStrip = Nothing
            Инфо.DataGridView2.Columns(0).ReadOnly = True
            Инфо.DataGridView2.Columns(1).ReadOnly = True
            Инфо.DataGridView3.Columns(1).ReadOnly = True
            Инфо.DataGridView1.Columns(0).ReadOnly = True
            Инфо.DataGridView1.Columns(1).ReadOnly = True
            Инфо.DataGridView1.Columns(2).Visible = False
            Инфо.DataGridView3.Columns(3).Visible = False

            Инфо.FOTO = 0
            Инфо.TableLayoutPanel2.Visible = True


            ' This is a linear scan. The Exit For at the end of the match stops at the first row
            ' whose key equals ima, so when keys are duplicated only the earliest row is shown.
            For I As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1

                ' The key is built by joining the two cells with one space. For example, column 1
                ' = A and column DISTANCE = B match only ima = "A B".
                If Первоначальная_База.DataGridView2.Item(1, I).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, I).Value = ima Then
                    Инфо.Text = Первоначальная_База.DataGridView2.Item(2, I).Value + " " + Первоначальная_База.DataGridView2.Item(1, I).Value
                    ' Optional fields sit in their own Try blocks, so a bad value there does not
                    ' stop the rest of the card from filling.
                    Try
                        Инфо.ComboBox1.Text = Первоначальная_База.DataGridView2.Item(6, I).Value
                    Catch ex As Exception
                    End Try
                    Try
                        ' The previous image is kept and disposed only after the new one is
                        ' assigned, so the PictureBox never points at a disposed image.
                        Dim OldImage As Image = Инфо.PictureBox1.Image
                        ' Column 11 is joined to База_данных.put by plain concatenation, so put
                        ' must already end with any separator the path needs.
                        If System.IO.File.Exists(База_данных.put + Первоначальная_База.DataGridView2.Item(11, I).Value) Then
                            ' Copying into a new Bitmap and disposing the loaded one releases the
                            ' file, which Image.FromFile keeps open for the life of the image.
                            ' FOTO = 1 records that a real photo, not the placeholder, is on
                            ' screen.
                            Using FileImage As Image = Bitmap.FromFile(База_данных.put + Первоначальная_База.DataGridView2.Item(11, I).Value)
                                Инфо.PictureBox1.Image = New Bitmap(FileImage)
                            End Using
                            Инфо.FOTO = 1
                        Else
                            Инфо.PictureBox1.Image = My.Resources.Resources.photo
                        End If
                        If OldImage IsNot Nothing Then OldImage.Dispose()

                    Catch ex As Exception
                    End Try


                    ' Rebuilds the property card from scratch as fourteen rows, with the label in
                    ' cell 0 and the record value in cell 1. Row DISTANCE sits among these rows as
                    ' the decoding of the standard name.
                    Try


                        Инфо.DataGridView2.Rows.Clear()
                        Инфо.DataGridView2.RowCount = 14
                        Инфо.DataGridView2.Rows(0).Cells(0).Value = "Позиция, тип, марка..."
                        Инфо.DataGridView2.Rows(0).Cells(1).Value = Первоначальная_База.DataGridView2.Item(1, I).Value
                        Инфо.DataGridView2.Rows(1).Cells(0).Value = "Наименование"
                        Инфо.DataGridView2.Rows(1).Cells(1).Value = Первоначальная_База.DataGridView2.Item(2, I).Value
                        Инфо.DataGridView2.Rows(2).Cells(0).Value = "Завод-изготовитель"
                        Инфо.DataGridView2.Rows(2).Cells(1).Value = Первоначальная_База.DataGridView2.Item(DISTANCE, I).Value
                        Инфо.DataGridView2.Rows(3).Cells(0).Value = "Назначение"
                        Инфо.DataGridView2.Rows(3).Cells(1).Value = Первоначальная_База.DataGridView2.Item(3, I).Value
                        Инфо.DataGridView2.Rows(4).Cells(0).Value = "Масса, г"
                        Инфо.DataGridView2.Rows(4).Cells(1).Value = Первоначальная_База.DataGridView2.Item(4, I).Value
                        Инфо.DataGridView2.Rows(5).Cells(0).Value = "Нагрузка (MPH), кН"
                        Инфо.DataGridView2.Rows(5).Cells(1).Value = Первоначальная_База.DataGridView2.Item(5, I).Value
                        Инфо.DataGridView2.Rows(6).Cells(0).Value = "Напряжение, кВ"
                        Инфо.DataGridView2.Rows(6).Cells(1).Value = Первоначальная_База.DataGridView2.Item(15, I).Value
                        Инфо.DataGridView2.Rows(7).Cells(0).Value = "ГОСТ"
                        Инфо.DataGridView2.Rows(7).Cells(1).Value = Первоначальная_База.DataGridView2.Item(12, I).Value
                        Инфо.DataGridView2.Rows(8).Cells(0).Value = "Единица измерения"
                        Инфо.DataGridView2.Rows(8).Cells(1).Value = Первоначальная_База.DataGridView2.Item(13, I).Value
                        Инфо.DataGridView2.Rows(9).Cells(0).Value = "Наименование СТО"
                        Инфо.DataGridView2.Rows(DISTANCE).Cells(0).Value = "Расшифровка наименования СТО"
                        ' Column 18 holds "name^decoding". An empty string blanks rows 9 and
                        ' DISTANCE, and DBNull leaves them as the freshly created empty rows. A
                        ' value without "^" fills row 9 only.
                        If Not Первоначальная_База.DataGridView2.Item(18, I).Value Is DBNull.Value Then
                            If Первоначальная_База.DataGridView2.Item(18, I).Value = "" Then
                                Инфо.DataGridView2.Rows(9).Cells(1).Value = ""
                                Инфо.DataGridView2.Rows(DISTANCE).Cells(1).Value = ""

                            Else
                                Dim MASSIMA() As String
                                ' For example, "abc^def" puts abc in row 9 and def in row
                                ' DISTANCE. Any parts after the second are ignored.
                                MASSIMA = Первоначальная_База.DataGridView2.Item(18, I).Value.Split("^")
                                Инфо.DataGridView2.Rows(9).Cells(1).Value = MASSIMA(0)
                                If MASSIMA.Length > 1 Then Инфо.DataGridView2.Rows(DISTANCE).Cells(1).Value = MASSIMA(1)
                            End If

                        End If

                        Инфо.DataGridView2.Rows(11).Cells(0).Value = "Позиция заменена на..."
                        ' Row 11 stays empty when the replacement column is DBNull, because the
                        ' rows were just recreated.
                        If Not Первоначальная_База.DataGridView2.Item(19, I).Value Is DBNull.Value Then
                            Инфо.DataGridView2.Rows(11).Cells(1).Value = Первоначальная_База.DataGridView2.Item(19, I).Value
                        End If
                        Инфо.DataGridView3.RowCount = 0
                        ' Column 20 lists components as "^"-separated entries, and each entry is
                        ' either a bare name or name*quantity*unit. DataGridView3 was emptied just
                        ' above, so an item without components shows none from the previous one.
                        If Not Первоначальная_База.DataGridView2.Item(20, I).Value Is DBNull.Value Then
                            ' GroupBox1 is shown and tab 1 selected only when the component list
                            ' is non-empty.
                            If Первоначальная_База.DataGridView2.Item(20, I).Value <> "" Then
                                Инфо.GroupBox1.Visible = True
                                Инфо.DataGridView3.RowCount = 0
                                Dim SplitSplit() As String
                                SplitSplit = Первоначальная_База.DataGridView2.Item(20, I).Value.Split("^")

                                For ND As Integer = 0 To SplitSplit.Length - 1
                                    Dim SplitSplitSplit() As String
                                    ' For example, "A^B*2*m" adds two rows: (A, 1, шт.) and (B, 2,
                                    ' m).
                                    SplitSplitSplit = SplitSplit(ND).Split("*")

                                    ' A bare name gets quantity 1 and unit шт. An entry with two
                                    ' parts, or more than three, matches neither test and is
                                    ' skipped without a row.
                                    If SplitSplitSplit.Length = 1 Then
                                        Инфо.DataGridView3.Rows.Add()
                                        Инфо.DataGridView3.Rows(Инфо.DataGridView3.Rows.Count - 1).Cells(0).Value = SplitSplitSplit(0)
                                        Инфо.DataGridView3.Rows(Инфо.DataGridView3.Rows.Count - 1).Cells(1).Value = "1"
                                        Инфо.DataGridView3.Rows(Инфо.DataGridView3.Rows.Count - 1).Cells(2).Value = "шт."
                                    End If

                                    If SplitSplitSplit.Length = 3 Then
                                        Инфо.DataGridView3.Rows.Add()
                                        Инфо.DataGridView3.Rows(Инфо.DataGridView3.Rows.Count - 1).Cells(0).Value = SplitSplitSplit(0)
                                        Инфо.DataGridView3.Rows(Инфо.DataGridView3.Rows.Count - 1).Cells(1).Value = SplitSplitSplit(1)
                                        Инфо.DataGridView3.Rows(Инфо.DataGridView3.Rows.Count - 1).Cells(2).Value = SplitSplitSplit(2)
                                    End If

                                Next


                                Инфо.TabControl1.SelectedIndex = 1
                            End If
                        End If

                        Инфо.DataGridView2.Rows(12).Cells(0).Value = "Код продукции"
                        Инфо.DataGridView2.Rows(13).Cells(0).Value = "Артикул"
                        Инфо.DataGridView2.Rows(12).Cells(1).Value = ""
                        Инфо.DataGridView2.Rows(13).Cells(1).Value = ""
                        ' Column 2 of the card gets fixed marker strings on selected rows, the
                        ' same for every item, and is painted as a coloured strip.
                        Try


                            Инфо.DataGridView2.Rows(0).Cells(2).Value = "3 (2)"
                            Инфо.DataGridView2.Rows(1).Cells(2).Value = "2"
                            Инфо.DataGridView2.Rows(2).Cells(2).Value = "5"
                            Инфо.DataGridView2.Rows(4).Cells(2).Value = "8"
                            Инфо.DataGridView2.Rows(8).Cells(2).Value = "6"
                            Инфо.DataGridView2.Rows(7).Cells(2).Value = "9"
                            Инфо.DataGridView2.Rows(12).Cells(2).Value = "4"
                            ' Every row of column 2 gets white text. The background depends on
                            ' Первоначальная.STILLEPRPO: 0 gives green, 1 gives grey (64,64,64)
                            ' and 2 gives maroon. Any other value leaves the background unchanged.
                            For ND As Integer = 0 To Инфо.DataGridView2.RowCount - 1
                                Инфо.DataGridView2(2, ND).Style.ForeColor = Color.White
                                Инфо.DataGridView2(2, ND).Style.SelectionForeColor = Color.White


                                If Первоначальная.STILLEPRPO = 0 Then
                                    Инфо.DataGridView2(2, ND).Style.BackColor = Color.Green
                                    Инфо.DataGridView2(2, ND).Style.SelectionBackColor = Color.Green
                                End If

                                If Первоначальная.STILLEPRPO = 1 Then
                                    Инфо.DataGridView2(2, ND).Style.BackColor = Color.FromArgb(64, 64, 64)
                                    Инфо.DataGridView2(2, ND).Style.SelectionBackColor = Color.FromArgb(64, 64, 64)
                                End If

                                If Первоначальная.STILLEPRPO = 2 Then
                                    Инфо.DataGridView2(2, ND).Style.BackColor = Color.Maroon
                                    Инфо.DataGridView2(2, ND).Style.SelectionBackColor = Color.Maroon
                                End If


                            Next
                        Catch ex As Exception
                        End Try

                        ' Column 21 packs the product code and the article as code^article.
                        If Not Первоначальная_База.DataGridView2.Item(21, I).Value Is DBNull.Value Then

                            If Первоначальная_База.DataGridView2.Item(21, I).Value <> "" Then
                                Dim DataROZBOR() As String
                                DataROZBOR = Первоначальная_База.DataGridView2.Item(21, I).Value.Split("^")
                                ' Two or three parts fill both rows, with a third part ignored.
                                ' One part fills the code only. Four or more parts leave both rows
                                ' blank from the reset above.
                                If DataROZBOR.Length = 2 Or DataROZBOR.Length = 3 Then
                                    Инфо.DataGridView2.Rows(12).Cells(1).Value = DataROZBOR(0)
                                    Инфо.DataGridView2.Rows(13).Cells(1).Value = DataROZBOR(1)
                                End If
                                If DataROZBOR.Length = 1 Then
                                    Инфо.DataGridView2.Rows(12).Cells(1).Value = DataROZBOR(0)
                                End If

                            End If
                        End If




                        ' Columns 8 and 9 are parallel "^"-lists of characteristic names and
                        ' values. The grid is cleared first, so a skipped or failed fill leaves it
                        ' empty instead of showing the previous item's data.
                        Try


                            Инфо.DataGridView1.RowCount = 0
                            ' Both columns must be non-empty for the table to be filled.
                            If Первоначальная_База.DataGridView2.Item(8, I).Value <> "" And Первоначальная_База.DataGridView2.Item(9, I).Value <> "" Then
                                Dim OneTT() As String
                                Dim TwoTT() As String

                                OneTT = Первоначальная_База.DataGridView2.Item(8, I).Value.Split("^")
                                TwoTT = Первоначальная_База.DataGridView2.Item(9, I).Value.Split("^")

                                ' Lists of different lengths cannot be paired, so the whole table
                                ' is skipped. For example, names a^b with values 1^2 give the rows
                                ' (a, 1) and (b, 2), and "мм2" inside a name is shown as "мм²".
                                If OneTT.Length = TwoTT.Length Then

                                    For ND As Integer = 0 To OneTT.Length - 1
                                        Инфо.DataGridView1.Rows.Add()
                                        Инфо.DataGridView1.Rows(Инфо.DataGridView1.Rows.Count - 1).Cells(0).Value = OneTT(ND).Replace("мм2", "мм²")
                                        Инфо.DataGridView1.Rows(Инфо.DataGridView1.Rows.Count - 1).Cells(1).Value = TwoTT(ND)
                                    Next

                                End If
                            End If

                        Catch ex As Exception
                        End Try

                        ' These values go into Инфо fields rather than grids. STOICA is cleared
                        ' first so that a DBNull in column 22 does not leave the previous item's
                        ' value behind.
                        Try

                            Инфо.ANALOG = Первоначальная_База.DataGridView2.Item(14, I).Value
                            Инфо.MAGIS = Первоначальная_База.DataGridView2.Item(16, I).Value
                            Инфо.OTVETV = Первоначальная_База.DataGridView2.Item(17, I).Value
                            Инфо.STOICA = ""
                            If Not Первоначальная_База.DataGridView2.Item(22, I).Value Is DBNull.Value Then Инфо.STOICA = Первоначальная_База.DataGridView2.Item(22, I).Value
                        Catch ex As Exception
                        End Try

                        ' Assigned separately so that a failure here does not skip the selection
                        ' reset below.
                        Try
                            Инфо.ComboBox10.Text = Первоначальная_База.DataGridView2.Item(23, I).Value
                        Catch ex As Exception
                        End Try


                        Инфо.DataGridView3.CurrentCell = Nothing
                        Инфо.DataGridView2.CurrentCell = Инфо.DataGridView2(2, 0)
                        Инфо.DataGridView1.CurrentCell = Nothing
                        Инфо.DataGridView3.ClearSelection()
                        Инфо.DataGridView2.ClearSelection()
                        Инфо.DataGridView1.ClearSelection()
                    Catch ex As Exception
                    End Try
                    ' A minimized Инфо is restored. Otherwise it is shown, owned by this form,
                    ' only if hidden, so an open window is reused rather than opened again.
                    If Инфо.WindowState = FormWindowState.Minimized Then
                        Инфо.WindowState = FormWindowState.Normal
                    Else
                        If Инфо.Visible = False Then
                            Инфо.Show(Me)
                        End If
                    End If
                    ' FF is set even when parts of the card failed, because those failures were
                    ' caught. This keeps the post search from also running.
                    FF = 1
                    Exit For
                End If
            Next


        Catch ex As Exception
        End Try

        ' Fallback: the key is looked up among posts in DataGridView4. Their card uses the
        ' placeholder image, collapses the second panel and hides TableLayoutPanel2.
        If FF = 0 Then

            Try


                Инфо.PictureBox1.Visible = True
                Инфо.PictureBox1.Image = My.Resources.Resources.photo
                Инфо.ToolStripButton1.Visible = False
                Инфо.SplitContainer10.Panel2Collapsed = True
                For I As Integer = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1
                    ' Posts are keyed by column 1, a space and column 11. Column 11 is also shown
                    ' as the manufacturer in row 9.
                    If Первоначальная_База.DataGridView4.Item(1, I).Value + " " + Первоначальная_База.DataGridView4.Item(11, I).Value = ima Then
                        Инфо.Text = "Стойка: " + Первоначальная_База.DataGridView4.Item(1, I).Value
                        Инфо.DataGridView2.Rows.Clear()
                        Инфо.DataGridView2.RowCount = DISTANCE
                        Инфо.DataGridView2.Refresh()

                        Инфо.DataGridView2.Rows(0).Cells(0).Value = "Марка стойки"
                        Инфо.DataGridView2.Rows(0).Cells(1).Value = Первоначальная_База.DataGridView4.Item(1, I).Value
                        Инфо.DataGridView2.Rows(1).Cells(0).Value = "Тип стойки"
                        Инфо.DataGridView2.Rows(1).Cells(1).Value = Первоначальная_База.DataGridView4.Item(2, I).Value

                        Инфо.DataGridView2.Rows(2).Cells(0).Value = "Длина стойки, мм"
                        Инфо.DataGridView2.Rows(2).Cells(1).Value = Первоначальная_База.DataGridView4.Item(3, I).Value
                        Инфо.DataGridView2.Rows(3).Cells(0).Value = "Объем стойки, м³"
                        Инфо.DataGridView2.Rows(3).Cells(1).Value = Первоначальная_База.DataGridView4.Item(4, I).Value
                        Инфо.DataGridView2.Rows(4).Cells(0).Value = "Масса стойки, т"
                        Инфо.DataGridView2.Rows(4).Cells(1).Value = Первоначальная_База.DataGridView4.Item(5, I).Value

                        Инфо.DataGridView2.Rows(5).Cells(0).Value = "Изгибающий момент, тс·м"
                        Инфо.DataGridView2.Rows(5).Cells(1).Value = Первоначальная_База.DataGridView4.Item(6, I).Value

                        Инфо.DataGridView2.Rows(6).Cells(0).Value = "Морозостойкость"
                        Инфо.DataGridView2.Rows(7).Cells(0).Value = "Водонепроницаемость"

                        ' Column 7 packs frost resistance and water resistance as a^b. One part
                        ' fills frost resistance only, and three or more parts leave both empty.
                        Dim massit() As String = Первоначальная_База.DataGridView4.Item(7, I).Value.Split("^")


                        If massit.Length = 1 Then Инфо.DataGridView2.Rows(6).Cells(1).Value = massit(0)
                        If massit.Length = 2 Then
                            Инфо.DataGridView2.Rows(6).Cells(1).Value = massit(0)
                            Инфо.DataGridView2.Rows(7).Cells(1).Value = massit(1)
                        End If

                        Инфо.DataGridView2.Rows(8).Cells(0).Value = "ГОСТ"
                        Инфо.DataGridView2.Rows(8).Cells(1).Value = Первоначальная_База.DataGridView4.Item(12, I).Value
                        Инфо.DataGridView2.Rows(9).Cells(0).Value = "Завод-изготовитель"
                        Инфо.DataGridView2.Rows(9).Cells(1).Value = Первоначальная_База.DataGridView4.Item(11, I).Value

                        ' The post's column DISTANCE value is added to ComboBox1's items when it
                        ' is missing, and is then selected. Repeated lookups therefore add each
                        ' distinct value only once.
                        If Инфо.ComboBox1.Items.Contains(Первоначальная_База.DataGridView4.Item(DISTANCE, I).Value) Then
                            Инфо.ComboBox1.Text = Первоначальная_База.DataGridView4.Item(DISTANCE, I).Value
                        Else
                            Инфо.ComboBox1.Items.Add(Первоначальная_База.DataGridView4.Item(DISTANCE, I).Value)
                            Инфо.ComboBox1.Text = Первоначальная_База.DataGridView4.Item(DISTANCE, I).Value
                        End If


                        ' Here the form is shown before the marker column is styled, unlike on the
                        ' item path. The styling below still applies to the visible grid.
                        If Инфо.WindowState = FormWindowState.Minimized Then
                            Инфо.WindowState = FormWindowState.Normal
                        Else
                            If Инфо.Visible = False Then
                                Инфо.Show(Me)
                            End If
                        End If
                        Try
                            Инфо.DataGridView2.Rows(0).Cells(2).Value = "3"
                            Инфо.DataGridView2.Rows(1).Cells(2).Value = "2"

                            Инфо.DataGridView2.Rows(9).Cells(2).Value = "5"
                            Инфо.DataGridView2.Rows(4).Cells(2).Value = "8"
                            Инфо.DataGridView2.Rows(8).Cells(2).Value = "9"
                            ' This uses the same colour rule as for items, but the background is
                            ' set to green first, so an unknown STILLEPRPO shows green here. The
                            ' selection foreground colour is not set on this path.
                            For ND As Integer = 0 To Инфо.DataGridView2.RowCount - 1
                                Инфо.DataGridView2(2, ND).Style.BackColor = Color.Green
                                Инфо.DataGridView2(2, ND).Style.ForeColor = Color.White

                                If Первоначальная.STILLEPRPO = 0 Then
                                    Инфо.DataGridView2(2, ND).Style.BackColor = Color.Green
                                    Инфо.DataGridView2(2, ND).Style.SelectionBackColor = Color.Green
                                End If

                                If Первоначальная.STILLEPRPO = 1 Then
                                    Инфо.DataGridView2(2, ND).Style.BackColor = Color.FromArgb(64, 64, 64)
                                    Инфо.DataGridView2(2, ND).Style.SelectionBackColor = Color.FromArgb(64, 64, 64)
                                End If

                                If Первоначальная.STILLEPRPO = 2 Then
                                    Инфо.DataGridView2(2, ND).Style.BackColor = Color.Maroon
                                    Инфо.DataGridView2(2, ND).Style.SelectionBackColor = Color.Maroon
                                End If
                            Next
                        Catch ex As Exception
                        End Try

                        Инфо.TableLayoutPanel2.Visible = False


                        Инфо.DataGridView2.CurrentCell = Nothing
                        Инфо.DataGridView2.ClearSelection()

                        ' Marks the post as found, so the miss handling below is skipped.
                        FF = 1
                        Exit For
                    End If
                Next
            Catch ex As Exception
            End Try
        End If

        ' Reached when neither search matched, or when both raised before matching.
        If FF = 0 Then
            Try
                ' Random.Next with equal bounds returns that bound, so the toast always gets 2000
                ' and a height of 100. Its text says the position is not in the database.
                Dim TF As New ToastForm(rng.Next(2000, 2000), "В БАЗЕ нет такой позиции!!!") With {.Height = rng.Next(100, 100)}
                TF.Show()
            Catch ex As Exception
            End Try
            ' Only a minimized Инфо is closed. A visible one keeps the card it already showed, now
            ' with the read-only reset applied at the start.
            If Инфо.WindowState = FormWindowState.Minimized Then
                Инфо.Close()
            End If

        End If
    End Sub

End Class
