Imports System.IO
Imports System.Xml
Imports System.Configuration

''' <summary>
''' Every call reloads the file at sConfigFilePath and keeps nothing cached, so sConfigFilePath
''' must be set before either method is called.
''' </summary>
Public Class clsConfig

    Public objLog As New clsLog
    Public sConfigFilePath As String


    ''' <summary>
    ''' Given the key of an Application Setting in the Config file, return the Value of the setting
    ''' </summary>
    ''' <param name="sKeyName">the key whose value you want to know</param>
    ''' <param name="sDefaultValue">an optional default value in case the key or its value is empty</param>
    ''' <returns>the expected value, else sDefaultValue</returns>
    Public Function GetAppKeyValue(ByVal sKeyName As String, Optional ByVal sDefaultValue As String = "") As String
        Dim sRetVal As String

        ' The default is returned if the file can't be loaded, the key is absent, or anything
        ' throws.
        sRetVal = sDefaultValue

        Try
            Dim doc As XmlDocument
            Dim nodeKeyValue As XmlNode

            doc = New XmlDocument()
            doc.Load(sConfigFilePath)
            ' When a key appears more than once, only the first matching add element is read.
            nodeKeyValue = doc.SelectSingleNode("//configuration/appSettings/add[@key=""" & sKeyName & """]")
            If (Not nodeKeyValue Is Nothing) Then
                Dim sOriginalValue As String = CType(nodeKeyValue.Attributes("value").Value, String)
                ' An empty value counts as missing, so the default is returned.
                If sOriginalValue.Length = 0 Then
                    sOriginalValue = sDefaultValue
                End If
                sRetVal = sOriginalValue
                nodeKeyValue = Nothing
            End If
            doc = Nothing

        Catch ex As Exception
            ' Errors are logged and swallowed, so callers can't tell a failure from a default.
            objLog.Log(ex.Message & " (" & ex.StackTrace & ")", True)
        End Try

        Return sRetVal
    End Function

    ''' <summary>
    ''' Set an Application Setting to have a new Value.
    ''' If a Setting of the given key does not yet exist we create it.
    ''' </summary>
    ''' <param name="sKeyName">The key of the setting we wish to add/modify</param>
    ''' <param name="sKeyValue">The value to be associated to the key</param>
    Public Sub SetAppKeyValue(ByVal sKeyName As String, ByVal sKeyValue As String)
        Try
            Dim doc As XmlDocument
            Dim nodeKeyValue As XmlNode

            doc = New XmlDocument()
            doc.Load(sConfigFilePath)
            ' If the matching element has no value attribute, the update throws and the file
            ' is not saved.
            nodeKeyValue = doc.SelectSingleNode("//configuration/appSettings/add[@key=""" & sKeyName & """]")
            If nodeKeyValue Is Nothing Then
                nodeKeyValue = doc.SelectSingleNode("//configuration/appSettings")
                If nodeKeyValue Is Nothing Then
                    objLog.Log("failed to create node '" & sKeyName & "'", True)
                Else
                    ' add settings
                    ' Inserts a XmlNodeType.Element after the last child of the nodeKeyValue node.
                    nodeKeyValue = nodeKeyValue.InsertAfter(doc.CreateNode(XmlNodeType.Element, "add", Nothing), _
                            nodeKeyValue.LastChild)
                    ' nodeKeyValue now refers to the new add element, so both attributes are
                    ' set on it.
                    Dim attrNewKey As XmlAttribute
                    attrNewKey = doc.CreateAttribute("key")
                    attrNewKey.Value = sKeyName
                    nodeKeyValue.Attributes.Append(attrNewKey)
                    attrNewKey = doc.CreateAttribute("value")
                    attrNewKey.Value = sKeyValue
                    nodeKeyValue.Attributes.Append(attrNewKey)
                    attrNewKey = Nothing
                End If
            Else
                ' modify value
                nodeKeyValue.Attributes("value").Value = sKeyValue
            End If
            ' This runs even when appSettings was missing and nothing changed.
            doc.Save(sConfigFilePath)
            nodeKeyValue = Nothing
            doc = Nothing
        Catch ex As Exception
            objLog.Log(ex.Message & " (" & ex.StackTrace & ")", True)
        End Try
    End Sub


End Class
