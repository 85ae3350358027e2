Imports System.Reflection

' J16: equipment and loads on the poles of the pole list (Опора), through the program's own
' forms, which write into the default instance of Опора as in the program.
Public Class LightingTests
    Private Shared Function Форма(name As String) As Object
        Dim my As Type = GetType(TELREVAN.Опора).Assembly.GetType("TELREVAN.My.MyProject")
        Dim forms As Object = my.GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return forms.GetType().GetProperty(name).GetValue(forms)
    End Function

    ' Answers the program's next message box with Yes, as a user at the screen would.
    Private Shared Sub ОтветитьДа()
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                   For Each b In f.Controls.OfType(Of Button)()
                                       If b.Text.Replace("&", "") = "Yes" Then
                                           t.Stop()
                                           b.PerformClick()
                                           Exit Sub
                                       End If
                                   Next
                               Next
                           End Sub
        t.Start()
    End Sub

    ' J16: a ticked item of the pole's specification is added to the pole as equipment, with the
    ' ticked column's number, and the pole shows it as added.
    <Fact>
    Public Sub TickedEquipmentIsAddedToPole()
        Dim опора As TELREVAN.Опора = Форма("Опора")
        опора.DataGridView1.Rows.Clear()
        опора.DataGridView1.Rows.Add()
        опора.DataGridView1(15, 0).Value = "[2]Зажим*5^Изолятор*3"
        опора.DataGridView1(16, 0).Value = ""
        Dim f As New TELREVAN.Оборудование1 With {.stroka = 0}
        f.Show()
        f.DataGridView1.Rows.Add("Зажим", True)
        ОтветитьДа()
        f.Button2.PerformClick()
        Assert.Equal("[2]Зажим;1*5", опора.DataGridView1(16, 0).Value)
        Assert.Equal("Добавлено", опора.DataGridView1(6, 0).Value)
    End Sub

    ' The loads of each pole are packed as "P*cos" into column 7 of the pole list; a row with
    ' nothing filled stores an empty string.
    <Fact>
    Public Sub LoadsArePackedIntoPoleList()
        Dim опора As TELREVAN.Опора = Форма("Опора")
        опора.DataGridView1.Rows.Clear()
        опора.DataGridView1.Rows.Add(2)
        Dim f As New TELREVAN.Опора_нагрузка
        f.Show()
        f.DataGridView1.Rows.Add("П1", "12,5", "0,9")
        f.DataGridView1.Rows.Add("П2", "", "")
        f.Button2.PerformClick()
        Assert.Equal("12,5*0,9", опора.DataGridView1(7, 0).Value)
        Assert.Equal("", опора.DataGridView1(7, 1).Value)
    End Sub
End Class
