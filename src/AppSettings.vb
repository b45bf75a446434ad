Public Class AppSettings

    Private _configFileName As String
    Private _configFileType As Config

    Enum Config
        SharedFile
        PrivateFile
    End Enum

    ''' <summary>
    ''' Creating the object also creates the settings folder and a default file on disk if they are
    ''' missing.
    ''' </summary>
    Public Sub New(ByVal ConfigFileType As Config)
        _configFileType = ConfigFileType
        InitializeConfigFile()
    End Sub

    Private Sub InitializeConfigFile()
        Dim path As New System.Text.StringBuilder

        ' Build the proper path for the config file
        ' Will be of format:  [Common Application Data]\<Product Name>\<Product Name>.config
        '                     [User Application Data]\<Product Name>\<Product Name>.config
        Select Case _configFileType
            ' PrivateFile is kept per user. SharedFile lives in the common application data folder
            ' and is shared by every user of the machine.
            Case Config.PrivateFile
                path.Append(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData))
            Case Config.SharedFile
                path.Append(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData))
        End Select
        path.Append("\")
        path.Append(Application.ProductName)
        ' Make sure the path exists
        If Not System.IO.Directory.Exists(path.ToString()) Then
            ' The folder must exist before File.Open, or opening the file fails.
            System.IO.Directory.CreateDirectory(path.ToString())
        End If
        path.Append("\")
        path.Append(Application.ProductName)
        path.Append(".config")
        _configFileName = path.ToString()
        ' If the config file does not exist, create the default file
        If Not System.IO.File.Exists(_configFileName) Then
            Dim configFileWriter = New System.IO.StreamWriter(System.IO.File.Open(_configFileName, System.IO.FileMode.Create))

            configFileWriter.WriteLine("<?xml version=""1.0"" encoding=""utf-8""?>")
            configFileWriter.WriteLine("<configuration>")
            configFileWriter.WriteLine("  <appSettings>")
            configFileWriter.WriteLine("    <!--   User application and configured property settings go here.-->")
            configFileWriter.WriteLine("    <!--   Example: <add key=""settingName"" value=""settingValue""/> -->")
            configFileWriter.WriteLine("  </appSettings>")
            configFileWriter.WriteLine("</configuration>")
            configFileWriter.Close()
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing when no add element has this key. If the key appears more than once, the
    ''' first match wins.
    ''' </summary>
    Public Function GetSetting(ByVal key As String) As String
        Dim result As String = Nothing
        Dim appSettingNode As Xml.XmlNode
        ' Load the Xml dom and get the appSetting node for the given key
        Dim xmlDoc As Xml.XmlDocument = New Xml.XmlDocument()
        ' The file is read again on every call, so nothing is cached between calls.
        xmlDoc.Load(_configFileName)
        appSettingNode = xmlDoc.DocumentElement.SelectSingleNode("/configuration/appSettings/add[@key=""" & key & """]")

        ' If a node was found set the result to the value found in the node
        If Not appSettingNode Is Nothing Then
            result = appSettingNode.Attributes.GetNamedItem("value").Value
        End If

        Return result
    End Function

    Public Sub SaveSetting(ByVal key As String, ByVal value As String)
        Dim newAppSetting As Xml.XmlElement
        Dim xmlDoc As Xml.XmlDocument = New Xml.XmlDocument()

        ' Load the config document
        xmlDoc.Load(_configFileName)
        ' Get the setting for the key 
        newAppSetting = CType(xmlDoc.DocumentElement.SelectSingleNode("/configuration/appSettings/add[@key=""" & key & """]"), Xml.XmlElement)

        ' If the setting was found change the value.  Otherwise add a new node
        If Not newAppSetting Is Nothing Then
            newAppSetting.Attributes.GetNamedItem("value").Value = value
        Else
            newAppSetting = xmlDoc.CreateElement("add")
            newAppSetting.SetAttribute("key", key)
            newAppSetting.SetAttribute("value", value)

            Dim settingsNode As Xml.XmlNode
            settingsNode = xmlDoc.DocumentElement.SelectSingleNode("/configuration/appSettings")
            If Not settingsNode Is Nothing Then
                settingsNode.AppendChild(newAppSetting)
            Else
                ' Rebuilds a missing appSettings element. If /configuration itself is absent, the
                ' failure is wrapped as "Could not set value".
                Try
                    settingsNode = xmlDoc.DocumentElement.SelectSingleNode("/configuration")
                    settingsNode.AppendChild(xmlDoc.CreateElement("appSettings"))
                    settingsNode = xmlDoc.DocumentElement.SelectSingleNode("/configuration/appSettings")
                    settingsNode.AppendChild(newAppSetting)
                Catch ex As Exception
                    Throw New Exception("Could not set value", ex)
                End Try
            End If
        End If
        ' Writes the whole document back, replacing the file.
        xmlDoc.Save(_configFileName)

    End Sub
End Class
