Imports System.Reflection

' The as-built document list's "Сохранить вариант" stores every document of the set as the
' code the list reads back, the acts and protocols of its example set among them.
Public Class PrintingAsBuiltSetSaveTests
    <Fact>
    Public Sub SavedSetKeepsEveryDocument()
        TELREVAN.My.MySettings.Default.Исполнительная = "Вариант*ИД2*ИД10*ИД22*ИД30"
        Using list As New TELREVAN.Исполнительная_список(), user As New Ответчик(DialogResult.Yes)
            list.Show()
            Assert.Equal({"Ведомость опор ВЛ", "Акт технической готовности", "Протокол проверки сопротивления изоляции", "Заключение"}, list.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(1).Value).ToArray)
            list.ToolStripButton3.PerformClick()
        End Using
        Assert.Equal("Вариант*ИД2*ИД10*ИД22*ИД30", TELREVAN.My.MySettings.Default.Исполнительная)
    End Sub
End Class

' The stamp editor's tool strip shows no button that does nothing.
Public Class PrintingStampToolbarTests
    <Fact>
    Public Sub EveryShownButtonActs()
        Dim key As Object = GetType(ToolStripItem).GetFields(BindingFlags.NonPublic Or BindingFlags.Static).First(Function(f) f.Name = "ClickEvent" Or f.Name = "EventClick").GetValue(Nothing)
        Using f As New TELREVAN.Редактирование_штампа()
            f.Show()
            For Each b In f.ToolStrip1.Items.OfType(Of ToolStripButton).Where(Function(x) x.Available And x.Text <> "")
                Dim events = CType(GetType(System.ComponentModel.Component).GetProperty("Events", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(b), System.ComponentModel.EventHandlerList)
                Assert.True(events(key) IsNot Nothing, b.Text)
            Next
        End Using
    End Sub
End Class

' A right click on a cell of the print list or the as-built document list opens its
' column's menu under Mono (printer, signatures, marking the as-built documents), and the menu acts.
Public Class PrintingColumnMenuTests
    Private Shared Sub RightClick(grid As DataGridView, column As Integer)
        Dim right As New DataGridViewCellMouseEventArgs(column, 0, 5, 5, New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
        For Each m In {"OnCellMouseDown", "OnCellMouseUp", "OnCellMouseClick"}
            GetType(DataGridView).GetMethod(m, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {right})
        Next
    End Sub

    <Fact>
    Public Sub PrinterColumnOpensPrinterMenu()
        Using f As New TELREVAN.Печать()
            f.Show()
            f.DataGridView2.RowCount = 1
            RightClick(f.DataGridView2, 2)
            Assert.True(f.ContextMenuStrip3.Visible)
            f.ContextMenuStrip3.Close()
        End Using
    End Sub

    <Fact>
    Public Sub AsBuiltTickColumnSelectsAsBuiltDocuments()
        Using f As New TELREVAN.Исполнительная()
            f.Show()
            f.DataGridView1.Rows.Add(False, "00 Акт.docx", "ИД")
            f.DataGridView1.Rows.Add(False, "01 Схема.docx", "")
            RightClick(f.DataGridView1, 0)
            Assert.True(f.ContextMenuStrip5.Visible)
            f.ToolStripMenuItem22.PerformClick()
            Assert.Equal({True, False}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CBool(r.Cells(0).Value)).ToArray)
        End Using
    End Sub
End Class
