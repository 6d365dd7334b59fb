Imports ValreRen

Public Class LibraryTests

    <Fact>
    Public Sub SettingsXml_SetThenGet()
        Dim pts As New PTSClass
        Dim f As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xml")
        Assert.Equal("", pts.GetPARAM("PRT", "KK1", f))
        pts.SetPARAM("PRT", "KK1", "2", f)
        Assert.Equal("2", pts.GetPARAM("PRT", "KK1", f))
        Assert.Equal("2", New PTSClass().GetPARAM("PRT", "KK1", f))
    End Sub

End Class
