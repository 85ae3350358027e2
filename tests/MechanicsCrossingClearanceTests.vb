Public Class MechanicsCrossingClearanceTests
    ' A crossing added in the pole editor ("Опора...", "Добавить пересечение") takes the
    ' permissible clearance of its kind for the class of the pole's project (ВЛ 0,4кВ: road 7 m,
    ' river 6 m); the editor was never told the class, so the column stayed empty.
    <Fact>
    Public Sub CrossingTakesProjectClearance()
        Dim work As String = Nothing
        Using f = MechanicsPoleMarkTests.Редактор(2, work)
            Try
                For Each kind In {"Автодорога", "Река"}
                    f.ComboBox6.Text = kind
                    f.Button12.PerformClick()
                Next
                Assert.Equal({"7", "6"}, {CStr(f.DataGridView51R.Item(6, 0).Value), CStr(f.DataGridView51R.Item(6, 1).Value)})
            Finally
                TELREVAN.My.MyProject.Forms.Механика.Dispose()
                IO.File.Delete(work)
            End Try
        End Using
    End Sub
End Class
