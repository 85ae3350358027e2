' The extra pole window (Редактор_опоры_дополнительно) shows no "Выноска провода" switch:
' ДОБАВИТЬ draws the wire leader from the line's settings and no code reads CheckBox1.
Public Class RouteEditorExtraPoleCaptionTests
    <Fact>
    Public Sub UnreadSwitchCarriesNoCaption()
        Using f As New TELREVAN.Редактор_опоры_дополнительно()
            Assert.Equal("", f.CheckBox1.Text)
        End Using
    End Sub
End Class
