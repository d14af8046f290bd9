Imports System.Xml

''' <summary>
''' A settings file of sections holding keys and values:
''' &lt;settings&gt;&lt;section name="..."&gt;&lt;key name="..." value="..."/&gt;&lt;/section&gt;&lt;/settings&gt;
''' </summary>
Public Class XmlConfig
    Private ReadOnly Document As New XmlDocument

    ''' <summary>
    ''' Reads the file where it exists; a file that is no such XML throws.
    ''' </summary>
    Public Sub New(ByVal path As String)
        If IO.File.Exists(path) Then
            Document.Load(path)
        Else
            Document.AppendChild(Document.CreateElement("settings"))
        End If
    End Sub

    ''' <summary>
    ''' The child element of parent with that tag and name attribute; Nothing where none is, or
    ''' where parent is Nothing.
    ''' </summary>
    Private Function FindChild(ByVal parent As XmlElement, ByVal tagName As String, ByVal name As String) As XmlElement
        If parent Is Nothing Then Return Nothing
        For Each element As XmlElement In parent.SelectNodes(tagName)
            If element.GetAttribute("name") = name Then Return element
        Next
        Return Nothing
    End Function

    Public Sub WriteValue(ByVal section As String, ByVal key As String, ByVal value As String)
        Dim sectionElement As XmlElement = FindChild(Document.DocumentElement, "section", section)
        If sectionElement Is Nothing Then
            sectionElement = Document.CreateElement("section")
            sectionElement.SetAttribute("name", section)
            Document.DocumentElement.AppendChild(sectionElement)
        End If
        Dim keyElement As XmlElement = FindChild(sectionElement, "key", key)
        If keyElement Is Nothing Then
            keyElement = Document.CreateElement("key")
            keyElement.SetAttribute("name", key)
            sectionElement.AppendChild(keyElement)
        End If
        keyElement.SetAttribute("value", If(value, ""))
    End Sub

    ''' <summary>
    ''' Gives defaultValue only where the key is missing.
    ''' </summary>
    Public Function ReadString(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        Dim keyElement As XmlElement = FindChild(FindChild(Document.DocumentElement, "section", section), "key", key)
        If keyElement Is Nothing Then Return defaultValue
        Return keyElement.GetAttribute("value")
    End Function

    ''' <summary>
    ''' With "" the names of all sections, otherwise the names of the keys in that section.
    ''' </summary>
    Public Function GetSectionNames(ByVal section As String) As List(Of String)
        Dim names As New List(Of String)
        Dim parent As XmlElement = If(section = "", Document.DocumentElement, FindChild(Document.DocumentElement, "section", section))
        If parent Is Nothing Then Return names
        For Each element As XmlElement In parent.SelectNodes(If(section = "", "section", "key"))
            names.Add(element.GetAttribute("name"))
        Next
        Return names
    End Function

    Public Sub SaveToFile(ByVal path As String)
        Document.Save(path)
    End Sub
End Class
