' Second Load handler for the search form: it colours the panels and grid header by the theme in
' Первоначальная.STILLEPRPO and fills ComboBox20, whose text FILTR matches against column 4 of
' each support. While База_данных.ZAC is 0, closing is intercepted so the form is hidden rather
' than disposed.
Imports System.Windows.Forms
Imports System

Imports System.Data.SqlServerCe
Imports System.Security.Cryptography
Imports System.Drawing.Printing
Imports System.Globalization.CultureInfo
Imports System.Data.OleDb


Partial Public Class База_данных_поиск
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel


    Private Sub База_данных_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Theme 1 gives dark grey (64,64,64), theme 2 maroon, and any other value leaves the
            ' designer colours.
            If Первоначальная.STILLEPRPO = 1 Then
                Panel2.BackColor = Color.FromArgb(CType(64, Byte), CType(64, Byte), CType(64, Byte))
                Panel3.BackColor = Color.FromArgb(CType(64, Byte), CType(64, Byte), CType(64, Byte))
                DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(CType(64, Byte), CType(64, Byte), CType(64, Byte))
            End If

            If Первоначальная.STILLEPRPO = 2 Then


                Panel2.BackColor = Color.Maroon
                Panel3.BackColor = Color.Maroon
                DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.Maroon
            End If


        Catch ex As Exception

        End Try
        Try

            ' Adds each distinct value from column 1 of DataGridView4, and Contains compares the
            ' cell values so duplicates are skipped.
            For ff As Integer = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1

                If ComboBox20.Items.Contains(Первоначальная_База.DataGridView4.Item(1, ff).Value) = False Then
                    ComboBox20.Items.Add(Первоначальная_База.DataGridView4.Item(1, ff).Value)
                End If
            Next
        Catch ex As Exception

        End Try


    End Sub

    Private Sub База_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Cancelling and hiding keeps this instance and its filter choices for the next Show.
            If База_данных.ZAC = 0 Then
                e.Cancel = True
                Hide()

            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
