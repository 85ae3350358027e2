' The stamp editor's surname lists hold each signer of its list whole, an initial with its
' surname ("Зимин А.", "Зимин В."), so the one chosen goes into the frame's ФАМИЛИЯ1 as it stands
' (the lists were split at every space: "Зимин" twice and "А." on its own).
Public Class StampSignerListTests
    <Fact>
    Public Sub SignerWithInitialGoesWholeIntoFrame()
        Dim file As String = Path.Combine(Path.GetTempPath(), "stamp_signer_" & Guid.NewGuid().ToString("N") & ".dwg")
        IO.File.WriteAllText(file, "TELREVAN CAD stand-in drawing" & vbLf & PrintingTests.Рамка("1C0", "План", "ТЛ-01", "1"))
        Dim doc As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application").Documents.Open(file)
        TELREVAN.My.MyProject.Forms.Form10.ramka = doc.HandleToObject("1C0")
        Dim stamp = TELREVAN.My.MyProject.Forms.Редактирование_штампа
        stamp.Show()
        stamp.ComboBox22.SelectedIndex = stamp.ComboBox22.Items.IndexOf("Зимин А.")
        Using New Ответчик(DialogResult.OK)
            stamp.ToolStripButton1.PerformClick()
        End Using
        Assert.Equal("Зимин А.", doc.HandleToObject("1C0").GetAttributes()(7).TextString)
        doc.Close(False)
    End Sub
End Class
