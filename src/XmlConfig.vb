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

    Private Function FindSection(ByVal section As String) As XmlElement
        For Each element As XmlElement In Document.DocumentElement.SelectNodes("section")
            If element.GetAttribute("name") = section Then Return element
        Next
        Return Nothing
    End Function

    Private Function FindKey(ByVal sectionElement As XmlElement, ByVal key As String) As XmlElement
        If sectionElement Is Nothing Then Return Nothing
        For Each element As XmlElement In sectionElement.SelectNodes("key")
            If element.GetAttribute("name") = key Then Return element
        Next
        Return Nothing
    End Function

    Public Sub WriteValue(ByVal section As String, ByVal key As String, ByVal value As String)
        Dim sectionElement As XmlElement = FindSection(section)
        If sectionElement Is Nothing Then
            sectionElement = Document.CreateElement("section")
            sectionElement.SetAttribute("name", section)
            Document.DocumentElement.AppendChild(sectionElement)
        End If
        Dim keyElement As XmlElement = FindKey(sectionElement, key)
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
        Dim keyElement As XmlElement = FindKey(FindSection(section), key)
        If keyElement Is Nothing Then Return defaultValue
        Return keyElement.GetAttribute("value")
    End Function

    ''' <summary>
    ''' With "" the names of all sections, otherwise the names of the keys in that section.
    ''' </summary>
    Public Function GetSectionNames(ByVal section As String) As List(Of String)
        Dim names As New List(Of String)
        Dim sectionElement As XmlElement = FindSection(section)
        Dim nodes As XmlNodeList
        If section = "" Then
            nodes = Document.DocumentElement.SelectNodes("section")
        ElseIf sectionElement IsNot Nothing Then
            nodes = sectionElement.SelectNodes("key")
        Else
            Return names
        End If
        For Each element As XmlElement In nodes
            names.Add(element.GetAttribute("name"))
        Next
        Return names
    End Function

    Public Sub SaveToFile(ByVal path As String)
        Document.Save(path)
    End Sub
End Class
