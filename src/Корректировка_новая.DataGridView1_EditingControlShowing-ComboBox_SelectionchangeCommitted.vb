' Colors the third cell of the edited row in DataGridView1 white or red, depending on a flag for
' the value chosen in that row's first-column combo box. The EditingControlShowing handler hooks
' the commit handler onto the combo box editor. On commit, the chosen text is looked up in
' DataGridView5 of TELREVAN.Первоначальная_База, and that row's "^"-separated flag list is read at
' the position where ComboBox3V's text appears among that form's DataGridView1 rows.
Option Infer On

Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Drawing.Printing 'для работы с принтером
Imports System.Net.Mail
Imports iTextSharp.text    'импортируем простанство имен iTextSharp.text из проделанной предварительно установки пакета
Imports iTextSharp.text.pdf 'импортируем простанство имен iTextSharp.text.pdf из проделанной предварительно установки пакета
Imports System.Data.SqlServerCe

Partial Public Class Корректировка_новая
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView1_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView1.EditingControlShowing
        If DataGridView1.CurrentCell.ColumnIndex = 0 Then
            Dim editingComboBox As ComboBox = CType(e.Control, ComboBox)
            If editingComboBox IsNot Nothing Then
                ' The grid reuses its editing control, so the handler is removed before it is
                ' added; this keeps one subscription however often the cell is edited.
                RemoveHandler editingComboBox.SelectionChangeCommitted, AddressOf ComboBox_SelectionchangeCommitted
                AddHandler editingComboBox.SelectionChangeCommitted, AddressOf ComboBox_SelectionchangeCommitted
            End If
        End If
    End Sub
    '*Проверка наличия данных*
    Private Sub ComboBox_SelectionchangeCommitted(sender As Object, e As EventArgs)
        Try
            ' The check runs only while stolbec2 is 0; otherwise the cell color is left as it is.
            If stolbec2 = 0 Then
                Dim comboBoxV As ComboBox = CType(sender, ComboBox)
                If comboBoxV IsNot Nothing Then
                    Dim stop1 As Integer = 0
                    For i As Integer = 0 To TELREVAN.Первоначальная_База.DataGridView5.Rows.Count - 1 Step +1
                        ' A reference row matches when its columns 1 and 2, joined by one space,
                        ' equal the selected item.
                        If (TELREVAN.Первоначальная_База.DataGridView5(1, i).Value.ToString & " " & TELREVAN.Первоначальная_База.DataGridView5(2, i).Value.ToString) = CType(comboBoxV, ComboBox).SelectedItem Then
                            For idw = 0 To TELREVAN.Первоначальная_База.DataGridView1.Rows.Count - 1 Step +1
                                ' The first row whose column 1 equals ComboBox3V.Text gives idw,
                                ' the index into the flag list.
                                If ComboBox3V.Text = TELREVAN.Первоначальная_База.DataGridView1(1, idw).Value Then
                                    Try
                                        Dim d As String
                                        d = TELREVAN.Первоначальная_База.DataGridView5(10, i).Value.ToString
                                        ' For example, "0^1^0" with idw = 1 gives "1" and the cell
                                        ' turns white, while idw = 2 gives "0" and the cell turns
                                        ' red.
                                        Dim dSplit As String() = d.Split(New Char() {"^"c})
                                        'дальше пробегаемся по значениям массива
                                        For w As Integer = 0 To dSplit.Length - 1
                                            If dSplit(idw) = "1" Then
                                                DataGridView1(2, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.White
                                                stop1 = 1
                                                Exit For
                                            End If
                                        Next
                                    Catch ex As Exception
                                        ' If idw is past the end of the flag list, the exception
                                        ' ends the handler and leaves the color unchanged.
                                        Exit Sub
                                    End Try
                                    Exit For
                                End If
                            Next idw
                            ' This branch runs when no ComboBox3V match was found or the flag was
                            ' not "1".
                            If stop1 = 0 Then
                                DataGridView1(2, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.Red
                            End If
                            Exit For
                        Else
                            ' Red is set when no reference row matched, or when a matched entry's
                            ' flag is not "1".
                            If (i = TELREVAN.Первоначальная_База.DataGridView5.Rows.Count - 1) And (stop1 = 0) Then
                                DataGridView1(2, DataGridView1.CurrentCell.RowIndex).Style.BackColor = Color.Red
                            End If
                        End If
                    Next i
                End If
            End If
        Catch ex As Exception
            ' Any other failure, such as an empty cell value, ends the handler silently.
            Exit Sub
        End Try
    End Sub
End Class
