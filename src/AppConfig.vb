''' <summary>
''' Reads and writes the appSettings entries of the configuration file that ConfigType names. The file is
''' read afresh on every call, so a value saved by one instance is seen by the next.
''' </summary>
Public Class AppConfig

    Public ConfigType As ConfigFileType

    ''' <summary>
    ''' AppConfig is the program's own FormTemplatePublisher.exe.config; WebConfig is web.config beside it.
    ''' </summary>
    Private Function ConfigFilePath() As String
        Dim programPath As String = System.Reflection.Assembly.GetExecutingAssembly().Location
        If ConfigType = ConfigFileType.WebConfig Then
            Return System.IO.Path.Combine(System.IO.Path.GetDirectoryName(programPath), "web.config")
        End If
        Return programPath & ".config"
    End Function

    Private Function FindSetting(ByVal configDom As System.Xml.XmlDocument, ByVal key As String) As System.Xml.XmlElement
        For Each setting As System.Xml.XmlElement In configDom.SelectNodes("/configuration/appSettings/add")
            If setting.GetAttribute("key") = key Then
                Return setting
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns Nothing where the key is absent.
    ''' </summary>
    Public Function GetValue(ByVal key As String) As String
        Dim configDom As New System.Xml.XmlDocument
        configDom.Load(ConfigFilePath())
        Dim setting As System.Xml.XmlElement = FindSetting(configDom, key)
        If setting Is Nothing Then
            Return Nothing
        End If
        Return setting.GetAttribute("value")
    End Function

    ''' <summary>
    ''' Changes the key's value, adding the key (and appSettings) where it is not there yet.
    ''' </summary>
    Public Sub SetValue(ByVal key As String, ByVal value As String)
        Dim configDom As New System.Xml.XmlDocument
        configDom.Load(ConfigFilePath())
        Dim setting As System.Xml.XmlElement = FindSetting(configDom, key)
        If setting Is Nothing Then
            Dim appSettings As System.Xml.XmlNode = configDom.SelectSingleNode("/configuration/appSettings")
            If appSettings Is Nothing Then
                appSettings = configDom.DocumentElement.AppendChild(configDom.CreateElement("appSettings"))
            End If
            setting = appSettings.AppendChild(configDom.CreateElement("add"))
            setting.SetAttribute("key", key)
        End If
        setting.SetAttribute("value", value)
        configDom.Save(ConfigFilePath())
    End Sub

End Class
