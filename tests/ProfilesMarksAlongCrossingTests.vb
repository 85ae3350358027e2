' The closed-crossing profile made from the shipped template is read by the cable window's
' "Расставить отметки ЗП": the crossing's entry and exit points (точка ГНБ shown "С ТОЧКОЙ", at
' x 15 and 65) bound the profile, so the first plan point of a crossing 50 long takes the bore's
' mark at the entry, 20 above the reference level 100.
Public Class ProfilesMarksAlongCrossingTests
    <Fact>
    Public Sub CrossingMarksComeFromTheTemplateProfile()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim profile As String = Path.Combine(Path.GetTempPath(), "telrevan_zp_" & Guid.NewGuid().ToString("N") & ".dwg")
        IO.File.Copy(Path.Combine(Path.GetDirectoryName(GetType(ProfilesMarksAlongCrossingTests).Assembly.Location), "Файлы", "Профиль ГНБ.dwg"), profile)
        Dim crossing As String = "BLOCK" & vbTab & "Пикетаж" & vbLf & vbTab & "ATTDEF" & vbTab & "A0" & vbTab & "" & vbLf &
            "ENTITY" & vbTab & "7F" & vbTab & "AcDbBlockReference" & vbTab & "*Model_Space" & vbTab & "Layer=КЛ1" & vbTab & "Name=ГНБ" & vbTab & "InsertionPoint=0,0,0" & vbLf
        For i = 0 To 5
            crossing &= vbTab & "DYNPROP" & vbTab & "P" & i & vbTab & If(i = 4, "50", "0") & vbLf
        Next
        Dim plan As Object = ProfilesTests.OpenDrawing(crossing)
        TELREVAN.Marshal.GetActiveObject("AutoCAD.Application").ActiveDocument = plan
        Dim cable = TELREVAN.My.MyProject.Forms.Кабель_основная
        cable.progIDstr = "AutoCAD.Application"
        ProfilesTests.Picks("7F 0,0")
        Using timer As New Timer With {.Interval = 200}
            AddHandler timer.Tick, Sub()
                                       For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                           If TypeOf f Is TELREVAN.Отметки_ЗП Then DirectCast(f, TELREVAN.Отметки_ЗП).Button1.PerformClick()
                                           If f.GetType().Name = "MessageBoxForm" Then f.DialogResult = DialogResult.Yes
                                           Dim controls = Descendants(f)
                                           Dim open = controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text = "Open")
                                           If open Is Nothing Then Continue For
                                           For Each box In controls.OfType(Of ComboBox).Where(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                                               box.Text = profile
                                           Next
                                           open.PerformClick()
                                       Next
                                   End Sub
            timer.Start()
            cable.ToolStripMenuItem26.PerformClick()
        End Using
        Dim marks = CType(plan.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.Name = "Пикетаж").ToList()
        Assert.Equal("120,00 в.тр.", marks(0).GetAttributes()(0).TextString)
        plan.Close(False)
        IO.File.Delete(profile)
    End Sub

    Private Shared Function Descendants(parent As Control) As List(Of Control)
        Dim all As New List(Of Control)
        For Each c As Control In parent.Controls
            all.Add(c)
            all.AddRange(Descendants(c))
        Next
        Return all
    End Function
End Class
