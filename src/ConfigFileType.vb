''' <summary>
''' Names two configuration file kinds; the settings form sets AppConfig before reading or writing
''' values.
''' </summary>
Public Enum ConfigFileType
    WebConfig = 0
    AppConfig = 1
End Enum
