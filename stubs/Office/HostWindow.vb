' Part of the Word and Excel stand-ins: the person at the screen. A Word or Excel that the program
' makes visible shows this small window; it lists the documents left open and saves or closes (unsaved)
' the chosen one, as the user does in the host program. Not the host's own window.
Imports System.Windows.Forms

Namespace TELREVAN.OfficeStub

    Friend Class HostWindow
        Inherits Form
        Private ReadOnly _documents As Func(Of IEnumerable(Of Object))
        Private ReadOnly _list As New ListBox With {.Dock = DockStyle.Fill, .DisplayMember = "Name"}
        Private ReadOnly _timer As New Timer With {.Interval = 1000, .Enabled = True}

        Friend Sub New(title As String, documents As Func(Of IEnumerable(Of Object)), save As Action(Of Object))
            _documents = documents
            Text = title
            Dim button As New Button With {.Text = "Сохранить", .Dock = DockStyle.Bottom}
            AddHandler button.Click, Sub() If _list.SelectedItem IsNot Nothing Then save(_list.SelectedItem)
            Dim close As New Button With {.Text = "Закрыть", .Dock = DockStyle.Bottom}
            AddHandler close.Click, Sub() If _list.SelectedItem IsNot Nothing Then _list.SelectedItem.Close() : Fill()
            AddHandler _timer.Tick, Sub() Fill()
            Controls.Add(_list)
            Controls.Add(button)
            Controls.Add(close)
            Size = New Drawing.Size(360, 190)
            Fill()
        End Sub

        Private Sub Fill()
            Dim docs = _documents().ToList()
            If docs.SequenceEqual(_list.Items.Cast(Of Object)) Then Exit Sub
            _list.Items.Clear()
            _list.Items.AddRange(docs.ToArray())
            If docs.Count > 0 Then _list.SelectedIndex = docs.Count - 1
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _timer.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
