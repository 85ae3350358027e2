' J17: a wire new to the current catalogue, of a project the older .db catalogue adds, merged in the
' settings window ("Добавить изменения из пользовательской базы"): it is listed for that project, at
' the project's place in the current catalogue, and for no other.
Public Class X4ImportJ17NewWireProjectsTests
    <Fact>
    Public Sub NewWireIsListedOnlyForItsNewProject()
        Assert.Equal("СИП-2 1^0 | АС 0^1", ImportJ17MergeTests.Merge("DELETE FROM Проект; INSERT INTO Проект (Номер, Шифр, Статус) VALUES (1, 'ВЛ 10кВ АС', '2'); UPDATE Провод SET TELREVAN = 'АС', [Марка провода] = '50/8', Проект = '1', Статус = '2'",
                                                                 "SELECT group_concat(TELREVAN || ' ' || Проект, ' | ') FROM Провод"))
    End Sub
End Class
