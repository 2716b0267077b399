' Loads a flat key/value map from app.config in an S1CLOfficeClient folder under the roaming
' AppData folder. The folder is created if it is missing, and the file is written from an embedded
' template if it does not exist.
Imports System.IO
Imports System.Xml

Public Class clsS1CLOfficeClientSetting
    Inherits Dictionary(Of String, String)

    Public Sub New()
        Dim appFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData),
                                           "S1CLOfficeClient")


        If (Not (System.IO.Directory.Exists(appFolder))) Then
            System.IO.Directory.CreateDirectory(appFolder)
        End If


        Dim settingFile As String = Path.Combine(appFolder, "app.config")


        If (Not (File.Exists(settingFile))) Then
            File.WriteAllText(settingFile, My.Resources.S1CLCMSettingsTemplate, Text.Encoding.UTF8)
        End If


        Using reader As XmlReader = XmlReader.Create(settingFile)
            Dim key As String = Nothing
            Dim value As String = Nothing
            Do While (reader.Read)


                Select Case reader.NodeType
                    Case XmlNodeType.Element
                        ' The key is the most recent element name, so text inside an element is
                        ' stored under that element's local name; attributes and elements without
                        ' text add nothing.
                        key = reader.LocalName
                    Case XmlNodeType.Text
                        value = reader.Value
                        ' Add throws if the same element name has text twice, so each name must be
                        ' unique in the file.
                        Me.Add(key, value)

                End Select
            Loop
        End Using
    End Sub


End Class
