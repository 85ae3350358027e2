' Handles a menu item click by passing five TabControl2 pages to TabShow, each with True and a
' position from 0 to 4.
Imports System.Data.OleDb
Imports System.Net.Mail
Imports System.Management
Imports System.Math
Imports System.Data.SQLite
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Friend WithEvents TabControl2 As TabControl
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents TabPage1 As TabPage

    Private Sub ToolStripMenuItem56_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem56.Click
        Try
            ' Each page is paired with its own position; if any call throws, the remaining calls
            ' are skipped and the exception is discarded.
            TabShow(TabControl2, TabPage2, True, 0)
            TabShow(TabControl2, TabPage7, True, 1)
            TabShow(TabControl2, TabPage4, True, 2)
            TabShow(TabControl2, TabPage1, True, 3)
            TabShow(TabControl2, TabPage23, True, 4)

        Catch ex As Exception
        End Try
    End Sub
End Class
