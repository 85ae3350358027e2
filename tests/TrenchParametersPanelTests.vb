' The open trench page's button beside the trench picture (Button12) folds and unfolds the
' route-building parameters next to it, as the same button of the road crossing page does.
Public Class TrenchParametersPanelTests
    <Fact>
    Public Sub OpenTrenchParametersFoldAndUnfold()
        Dim f As New TELREVAN.Редактор_траншеи()
        Try
            f.Show()
            f.Button12.PerformClick()
            Assert.True(f.SplitContainer3.Panel2Collapsed)
            f.Button12.PerformClick()
            Assert.False(f.SplitContainer3.Panel2Collapsed)
        Finally
            f.Close()
        End Try
    End Sub
End Class
