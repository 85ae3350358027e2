' Collects the neighbouring support blocks around the reference block BlockPAM in the active
' AutoCAD document and lists them in DataGridView5. A named selection set is rebuilt around
' BlockPAM's insertion point. Each matching block's attributes and dynamic properties are parsed
' into "Абонент" or "Магистраль" rows, and each row gets a combo box of choices taken from
' DataGridView1. The rows are then sorted with TypeNameRowComparer. Tab pages of TabControl2 are
' shown or hidden based on the result and on a lookup in Первоначальная_База, and BlockPAM is
' reselected in AutoCAD.
Imports System.Data.SqlServerCe
Imports System.ComponentModel
Imports System.Threading
Imports System.Data.SQLite
Imports Newtonsoft.Json
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices.ComTypes
Imports System.Runtime.InteropServices

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripButton23_Click(sender As Object, e As EventArgs) Handles ToolStripButton23.Click
        ' Timer1 stays stopped and koff stays 1 for the whole run. Both are reset at the end even
        ' when the outer Try swallows an exception.
        Timer1.Stop()
        koff = 1
        Try
            DataGridView5.RowCount = 0
            Dim p1(2) As Double
            Dim p2(2) As Double
            Dim ssobj As Object
            Dim ss As Object
            ' A selection set named "Sokol750" left over from an earlier run is deleted first,
            ' because SelectionSets.Add fails when the name already exists.
            ss = Activdoc.SelectionSets
            For Each ssobj In ss
                If ssobj.Name = "Sokol750" Then
                    ssobj.Delete()
                    Exit For
                End If
            Next

            ' DXF group 0 limits the selection to block inserts, and group 2 limits it to the two
            ' support block names or names matching "`*U*". The backquote escapes the asterisk, so
            ' that pattern matches anonymous names starting with *U, which dynamic blocks get.
            ' EffectiveName is checked later for that reason.
            Dim FilterType(1) As Short
            Dim FilterData(1) As Object

            FilterType(0) = 0
            FilterData(0) = "insert"
            FilterType(1) = 2
            FilterData(1) = "Блок_Опора_Talrivio,Блок_Опора_Нилед,`*U*"

            ssobj = Activdoc.SelectionSets.Add("Sokol750")

            ' The crossing window extends 2 drawing units around the insertion point. For example,
            ' an insertion point of (100,50) gives corners (98,48) and (102,52). Z stays 0 from
            ' the array defaults.
            p1(0) = BlockPAM.Insertionpoint(0) - 2
            p1(1) = BlockPAM.Insertionpoint(1) - 2

            p2(0) = BlockPAM.Insertionpoint(0) + 2
            p2(1) = BlockPAM.Insertionpoint(1) + 2
            ' Mode 1 is the crossing selection of the AutoCAD ActiveX Select method, so blocks
            ' that only touch the window are included too.
            ssobj.Select(1, p1, p2, FilterType, FilterData)


            If ssobj.Count = 0 Then
            Else
                For Each v In ssobj
                    If v.ObjectName = "AcDbBlockReference" Then
                        If v.EffectiveName = "Блок_Опора_Talrivio" Or v.EffectiveName = "Блок_Опора_Нилед" Then
                            ' Skips BlockPAM itself, since its own insert also lies inside the
                            ' window.
                            If BlockPAM.Handle <> v.Handle Then
                                Dim ATR = v.GetAttributes
                                Dim dyn = v.GetDynamicBlockProperties
                                ' Only blocks whose dynamic property at index 23 is one of the two
                                ' branch values are listed; all other supports in the window are
                                ' ignored.
                                If dyn(23).value = "3. Ответвление" Or dyn(23).value = "6. Ответвление (без выноски провода)" Then
                                    Dim str As String = ATR(1).TextString
                                    Try
                                        ' Strip the \W…; or \W…} codes. If neither terminator
                                        ' exists, stripping stops and str is kept as it was stripped
                                        ' so far.
                                        While str.Contains("\W")
                                            ' For example, "\W0.8;ABC" gives a=0 and b=5, and
                                            ' removing 6 characters leaves "ABC". A semicolon
                                            ' anywhere after a is preferred over a closing brace,
                                            ' even if the brace comes first.
                                            Dim a As Integer = str.IndexOf("\W")
                                            Dim b As Integer
                                            If str.IndexOf(";", a) >= 0 Then
                                                b = str.IndexOf(";", a)
                                            Else
                                                b = str.IndexOf("}", a)
                                            End If
                                            If b < 0 Then Exit While
                                            str = str.Remove(a, b - a + 1)
                                        End While
                                    Catch ex As Exception

                                    End Try
                                    ' Text containing "Отв." produces a single "Абонент" row; any
                                    ' other text produces one "Магистраль" row per entry in
                                    ' attribute 8.
                                    If str.Contains("Отв.") Then
                                        DataGridView5.Rows.Add()
                                        DataGridView5.Item(1, DataGridView5.RowCount - 1).Value = "Абонент"
                                        DataGridView5.Item(2, DataGridView5.RowCount - 1).Value = v.Handle
                                        ' Keeps only the text before the first paragraph break and
                                        ' removes the formatting codes. For example, "{\LОтв.
                                        ' №3}\P..." becomes "3".
                                        DataGridView5.Item(3, DataGridView5.RowCount - 1).Value = str.Substring(0, str.IndexOf("\P")).Replace("{\L", "").Replace("}", "").Replace("%%U", "").Replace("Отв. №", "")
                                        If ATR(10).TextString <> "" And ATR(10).TextString <> "0" Then
                                            ' Attribute 10 is read as "x;value", and the second
                                            ' field becomes column 4. For example, "a;2" stores
                                            ' "2".
                                            Dim tmp() As String = ATR(10).TextString.ToString.Split(";")
                                            If tmp(1) <> "" Then
                                                DataGridView5.Item(4, DataGridView5.RowCount - 1).Value = tmp(1)
                                            End If
                                        End If
                                    Else
                                        If ATR(8).TextString <> "" And ATR(8).TextString <> "0" Then
                                            ' Attribute 8 holds entries separated by "^", each in
                                            ' the form "x*y;value". For example, "a*b;1^c*d;2"
                                            ' yields two rows: layer "(1)" with column 4 "1", and
                                            ' layer "(2)" with column 4 "2".
                                            Dim lnstr() As String = ATR(8).TextString.ToString.Split("^")
                                            Dim i_ln As Integer
                                            For i_ln = 0 To lnstr.Length - 1
                                                Dim ln() As String = lnstr(i_ln).Split("*")
                                                Dim lt() As String = ln(1).Split(";")
                                                DataGridView5.Rows.Add()
                                                DataGridView5.Item(1, DataGridView5.RowCount - 1).Value = "Магистраль"
                                                DataGridView5.Item(2, DataGridView5.RowCount - 1).Value = v.Handle
                                                DataGridView5.Item(3, DataGridView5.RowCount - 1).Value = v.Layer + " (" + CStr(i_ln + 1) + ")"

                                                If lt(1) <> "" Then
                                                    DataGridView5.Item(4, DataGridView5.RowCount - 1).Value = lt(1)
                                                End If
                                                ' Magistral rows keep the cleaned label text in
                                                ' column 5 instead of column 3, because column 3
                                                ' holds the layer name and entry number.
                                                DataGridView5.Item(5, DataGridView5.RowCount - 1).Value = str.Substring(0, str.IndexOf("\P")).Replace("{\L", "").Replace("}", "").Replace("%%U", "").Replace("Отв. №", "")
                                            Next

                                        End If
                                    End If


                                End If
                            End If
                        End If

                    End If

                Next

                Try
                    If DataGridView5.RowCount <> 0 Then
                        For i = 0 To DataGridView5.RowCount - 1
                            ' Each row's combo box lists "1" or "1","2" when DataGridView1's
                            ' column 1 is visible, depending on whether its first value is above
                            ' 5. Otherwise it lists one number per DataGridView1 row. For example,
                            ' 3 rows give "1","2","3".
                            Dim cbc As DataGridViewComboBoxCell = DataGridView5.Item(0, i)
                            If DataGridView1.Columns(1).Visible = True Then
                                If CInt(DataGridView1.Item(1, 0).Value) > 5 Then
                                    cbc.Items.Add("1")
                                    cbc.Items.Add("2")
                                Else
                                    cbc.Items.Add("1")
                                End If
                            Else
                                For ii = 0 To DataGridView1.RowCount - 1
                                    cbc.Items.Add(CStr(ii + 1))
                                Next
                            End If
                            ' The number parsed into column 4 is preselected only when it is one
                            ' of the offered items. Otherwise the combo cell stays empty.
                            If cbc.Items.Contains(DataGridView5.Item(4, i).Value) Then
                                DataGridView5.Item(0, i).Value = DataGridView5.Item(4, i).Value
                            End If
                        Next
                    End If
                Catch ex As Exception

                End Try

                If DataGridView5.RowCount <> 0 Then
                    ' Pages are first passed with True and positions 0 to 6, then TabPage10 and
                    ' TabPage11 with False. The empty branch repeats this order and also passes
                    ' TabPage13 with False.
                    TabShow(TabControl2, TabPage4, True, 0)
                    TabShow(TabControl2, TabPage5, True, 1)
                    TabShow(TabControl2, TabPage10, True, 2)
                    TabShow(TabControl2, TabPage11, True, 3)
                    TabShow(TabControl2, TabPage12, True, 4)
                    TabShow(TabControl2, TabPage13, True, 5)
                    TabShow(TabControl2, TabPage15, True, 6)
                    TabShow(TabControl2, TabPage10, False, 0)
                    TabShow(TabControl2, TabPage11, False, 0)
                    ' Sorting happens after all rows and combo items exist, so each row's cells
                    ' move together.
                    DataGridView5.Sort(New TypeNameRowComparer())
                    DataGridView5.CurrentCell = Nothing
                    DataGridView5.ClearSelection()
                    Try
                        ' rng.Next(2000, 2000) always returns 2000, because Random.Next returns
                        ' the lower bound when both bounds are equal. Likewise the height is
                        ' always 100.
                        Dim toastForm = New ToastForm(rng.[Next](2000, 2000), "Команда выполнена успешно!!!") With {
                        .Height = rng.[Next](100, 100)
                    }
                        toastForm.Show()
                    Catch ex As Exception

                    End Try
                    Try
                        TabControl2.SelectedIndex = 3
                    Catch ex As Exception

                    End Try


                Else
                    TabShow(TabControl2, TabPage4, True, 0)
                    TabShow(TabControl2, TabPage5, True, 1)
                    TabShow(TabControl2, TabPage10, True, 2)
                    TabShow(TabControl2, TabPage11, True, 3)
                    TabShow(TabControl2, TabPage12, True, 4)
                    TabShow(TabControl2, TabPage13, True, 5)
                    TabShow(TabControl2, TabPage15, True, 6)
                    TabShow(TabControl2, TabPage10, False, 0)
                    TabShow(TabControl2, TabPage11, False, 0)
                    TabShow(TabControl2, TabPage13, False, 0)
                    Try
                        Dim toastForm = New ToastForm(rng.[Next](2000, 2000), "Абонентов на опоре НЕТ!!!") With {
                        .Height = rng.[Next](100, 100)
                    }
                        toastForm.Show()
                    Catch ex As Exception

                    End Try
                End If

                Try
                    ' Finds the first Первоначальная_База row matching both ComboBox3 (column 11)
                    ' and ComboBox4 (column 1). If that row's column 3 has no "+", TabPage15 is
                    ' hidden. The loop stops after the first match whether or not the page was
                    ' hidden.
                    For ii = 0 To My.Forms.Первоначальная_База.DataGridView3.Rows.Count - 1
                        If My.Forms.Первоначальная_База.DataGridView3.Item(11, ii).Value = ComboBox3.Text Then
                            If My.Forms.Первоначальная_База.DataGridView3.Item(1, ii).Value = ComboBox4.Text Then
                                Try
                                    If Not My.Forms.Первоначальная_База.DataGridView3.Item(3, ii).Value.ToString.Contains("+") Then
                                        TabShow(TabControl2, TabPage15, False, 0)
                                    End If
                                Catch ex As Exception
                                End Try
                                Exit For
                            End If
                        End If
                    Next
                Catch ex As Exception

                End Try
                Try
                    If progIDstr = "AutoCAD.Application" Then
                        ' The handent expression turns BlockPAM's handle back into an entity, so
                        ' the SELECT command reselects the reference block in the drawing.
                        Dim command_Select As String = "(handent " & Chr(34) & BlockPAM.Handle & Chr(34) & ")" & Chr(13)
                        Try
                            Dim pickadd As Object = Activdoc.GetVariable("PICKADD")
                            ' PICKADD is set to 2 before the command is sent, and a failure to
                            ' read or set it does not prevent sending the command.
                            If pickadd <> CShort(2) Then Activdoc.SetVariable("PICKADD", CShort(2))
                        Catch ex As Exception
                        End Try
                        Activdoc.SendCommand("_SELECT" + Chr(13) + "_O" + Chr(13) + command_Select + Chr(13))
                    End If
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
        ' Runs after the outer Try, so it executes whether the scan finished or stopped at an
        ' exception.
        Timer1.Start()
        koff = 0
    End Sub

    ''' <summary>
    ''' Orders rows by type text in column 1, then by column 3, with culture-sensitive string
    ''' comparison. This groups all "Абонент" rows apart from "Магистраль" rows.
    ''' </summary>
    Private Class TypeNameRowComparer
        Implements System.Collections.IComparer
        Public Function Compare(x As Object, y As Object) As Integer Implements System.Collections.IComparer.Compare
            Dim rx As DataGridViewRow = CType(x, DataGridViewRow)
            Dim ry As DataGridViewRow = CType(y, DataGridViewRow)
            Dim c As Integer = String.Compare(CStr(rx.Cells(1).Value), CStr(ry.Cells(1).Value))
            ' Ties on type fall back to column 3, which holds the branch number for Абонент rows
            ' and the layer name with entry index for Магистраль rows.
            If c = 0 Then c = String.Compare(CStr(rx.Cells(3).Value), CStr(ry.Cells(3).Value))
            Return c
        End Function
    End Class
End Class
