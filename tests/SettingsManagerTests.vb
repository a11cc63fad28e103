''' <summary>
''' Writes settings with one manager and reads them with a new one on the same path, checks that the
''' first default passed for a missing key is stored, and checks that a file that cannot be read is
''' deleted after a message box.
''' </summary>
Public Class SettingsManagerTests
    <Fact>
    Public Sub SavedSettingsAreReadBackByANewManager()
        Dim Path As String = NewPath()
        Dim First As New clsSettingsManager(Path)
        First("InfoLeft") = "120"
        ' <, > and & must survive the round trip through the XML file.
        First("Name") = "Wohnzimmer <Licht> & Flur"
        First.Save()

        Dim Second As New clsSettingsManager(Path)
        Assert.Equal("120", Second("InfoLeft"))
        Assert.Equal("Wohnzimmer <Licht> & Flur", Second("Name"))
        Assert.False(Second.SettingExists("Unbekannt"))
    End Sub

    <Fact>
    Public Sub GetSettingWithDefaultStoresTheFirstDefaultAndKeepsIt()
        Dim Manager As New clsSettingsManager(NewPath())
        Assert.Equal("2500", Manager.GetSettingWithDefault("InfoAnzeigeDauer", "2500"))
        Assert.True(Manager.SettingExists("InfoAnzeigeDauer"))
        ' The stored "2500" wins over the later default "100".
        Assert.Equal("2500", Manager.GetSettingWithDefault("InfoAnzeigeDauer", "100"))
    End Sub

    <Fact>
    Public Sub ABrokenFileIsDeletedAndTheSettingsStartEmpty()
        Dim Path As String = NewPath()
        ' The root is never closed and the name "a" appears twice.
        IO.File.WriteAllText(Path, "<Settings><Setting Name=""a"" Value=""1""/><Setting Name=""a"" Value=""2""/>")
        Dim Told As Boolean
        ' Set up before the constructor, because the message box is shown modally while the
        ' manager is being built.
        AnswerDialog(Of Form)(Sub(Box)
                                  Told = True
                                  Click(Box, "OK")
                              End Sub)

        Dim Manager As New clsSettingsManager(Path)

        Assert.True(Told)
        Assert.False(IO.File.Exists(Path))
        Assert.False(Manager.SettingExists("a"))
    End Sub
End Class
