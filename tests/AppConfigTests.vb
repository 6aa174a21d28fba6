''' <summary>
''' Checks that a missing key reads as Nothing and that SetValue both adds a new key and changes an
''' existing one, which a second AppConfig, reading the file afresh, sees while the untouched key
''' keeps its written value.
''' </summary>
Public Class AppConfigTests

    <Fact>
    Sub GetValueIsNothingForAMissingKeyAndSetValueAddsOrChangesAKey()
        WriteConfig("/forms/local", "/forms/server", "http://forms.test/")
        Dim config As New AppConfig With {.ConfigType = ConfigFileType.AppConfig}
        Assert.Null(config.GetValue("NoSuchKey"))

        config.SetValue("NewKey", "new value")
        config.SetValue("DefaultServerDir", "/forms/other")

        Dim fresh As New AppConfig With {.ConfigType = ConfigFileType.AppConfig}
        Assert.Equal("new value", fresh.GetValue("NewKey"))
        Assert.Equal("/forms/other", fresh.GetValue("DefaultServerDir"))
        Assert.Equal("/forms/local", fresh.GetValue("DefaultLocalDir"))
    End Sub

End Class
