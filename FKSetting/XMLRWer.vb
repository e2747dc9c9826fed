Imports System.IO
Imports System.Xml

''' <summary>
''' Reads and writes the program's setting files (FKConfig.xml, FKLIESET.XML). A value is the inner
''' text of an element of a section that carries the key in an attribute:
''' &lt;config&gt;&lt;item name="HideTree"&gt;True&lt;/item&gt;&lt;/config&gt;, or below the root
''' &lt;LieSetup&gt;&lt;BiaoSetup&gt;&lt;item Biao="iniKMlie"&gt;…&lt;/item&gt;&lt;/BiaoSetup&gt;&lt;/LieSetup&gt;.
''' A section named like the root is the root itself. A missing file, section or key reads as "".
''' </summary>
Public Class XMLRWer

    Private ReadOnly sFile As String
    Private ReadOnly sRoot As String

    ''' <param name="sPath">the file; a backslash path is taken as the program writes it on Windows</param>
    ''' <param name="bCreate">create the file (an empty root element) when it is missing</param>
    ''' <param name="sRootName">the root element of a new file</param>
    ''' <param name="bExist">passed by the callers (always False); it changes nothing here</param>
    Public Sub New(ByVal sPath As String, ByVal bCreate As Boolean, ByVal sRootName As String, ByVal bExist As Boolean)
        If Path.DirectorySeparatorChar <> "\"c Then sPath = sPath.Replace("\"c, Path.DirectorySeparatorChar)
        sFile = sPath
        sRoot = sRootName.Trim()
        If bCreate AndAlso Not File.Exists(sFile) Then
            Dim doc As New XmlDocument
            doc.AppendChild(doc.CreateXmlDeclaration("1.0", "utf-8", Nothing))
            doc.AppendChild(doc.CreateElement(sRoot))
            doc.Save(sFile)
        End If
    End Sub

    Public Function Read(ByVal sKey As String, ByVal sAttr As String, ByVal sSection As String) As String
        If Not File.Exists(sFile) Then Return ""
        Dim doc As New XmlDocument
        doc.Load(sFile)
        Dim item As XmlElement = FindItem(FindSection(doc, sSection, False), sKey, sAttr, False)
        If item Is Nothing Then Return ""
        Return item.InnerText
    End Function

    Public Sub SaveInnerText(ByVal sKey As String, ByVal sValue As String, ByVal sAttr As String, ByVal sSection As String)
        Dim doc As New XmlDocument
        If File.Exists(sFile) Then
            doc.Load(sFile)
        Else
            doc.AppendChild(doc.CreateElement(sRoot))
        End If
        FindItem(FindSection(doc, sSection, True), sKey, sAttr, True).InnerText = sValue
        doc.Save(sFile)
    End Sub

    Private Shared Function FindSection(ByVal doc As XmlDocument, ByVal sSection As String, ByVal bAdd As Boolean) As XmlElement
        Dim root As XmlElement = doc.DocumentElement
        If root.Name = sSection Then Return root
        Dim node As XmlElement = TryCast(root.GetElementsByTagName(sSection).Item(0), XmlElement)
        If node Is Nothing AndAlso bAdd Then node = CType(root.AppendChild(doc.CreateElement(sSection)), XmlElement)
        Return node
    End Function

    Private Shared Function FindItem(ByVal section As XmlElement, ByVal sKey As String, ByVal sAttr As String, ByVal bAdd As Boolean) As XmlElement
        If section Is Nothing Then Return Nothing
        For Each node As XmlNode In section.ChildNodes
            Dim el As XmlElement = TryCast(node, XmlElement)
            If el IsNot Nothing AndAlso el.GetAttribute(sAttr) = sKey Then Return el
        Next
        If Not bAdd Then Return Nothing
        Dim item As XmlElement = section.OwnerDocument.CreateElement("item")
        item.SetAttribute(sAttr, sKey)
        Return CType(section.AppendChild(item), XmlElement)
    End Function

End Class
