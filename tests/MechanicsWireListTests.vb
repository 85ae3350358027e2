Public Class MechanicsWireListTests
    ' The wires dialog of a pole ("Провода на опоре") offers each wire of the line once in a
    ' row's list, as its first row's own list is filled.
    <Fact>
    Public Sub WireDialogListsEachWireOnce()
        Dim work As String = Nothing
        Dim m = TELREVAN.My.MyProject.Forms.Механика
        Dim names As String() = Nothing
        Try
            MechanicsPoleMarkTests.Редактор(1, work).Dispose()
            Using timer As New Timer With {.Interval = 300}
                AddHandler timer.Tick, Sub()
                                           For Each d In Application.OpenForms.OfType(Of TELREVAN.Механика_провода)().ToList()
                                               timer.Stop()
                                               d.ToolStripButton1.PerformClick()
                                               names = CType(d.DataGridView50.Item(3, 0), DataGridViewComboBoxCell).Items.Cast(Of String)().ToArray()
                                               d.Close()
                                           Next
                                       End Sub
                timer.Start()
                GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(m.PictureBox1, {EventArgs.Empty})
            End Using
            Assert.Equal({"СИП-2 3х35+1х54,6 - №1"}, names)
        Finally
            m.Dispose()
            IO.File.Delete(work)
        End Try
    End Sub
End Class

Public Class MechanicsPoleFixingTests
    ' A pole of the drawn line holds its catalogue post (row 14) and that post's height Hст
    ' (row 6), so the pole editor shows the П1 pole's fixing СВ95-3 НИЛЕД and marks neither it nor
    ' the height red as missing from the catalogue.
    <Fact>
    Public Sub PoleEditorTakesCataloguePost()
        Dim work As String = Nothing
        Try
            Using p = MechanicsPoleMarkTests.Редактор(2, work)
                Assert.Equal({"СВ95-3 НИЛЕД", "0"}, {p.ComboBox4.Text, p.TextBox1.Text})
                Assert.NotEqual(System.Drawing.Color.Red, p.Label4.BackColor)
                Assert.NotEqual(System.Drawing.Color.Red, p.Label5.BackColor)
            End Using
        Finally
            TELREVAN.My.MyProject.Forms.Механика.Dispose()
            IO.File.Delete(work)
        End Try
    End Sub
End Class
