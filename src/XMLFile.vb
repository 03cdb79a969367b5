''' <summary>
''' Reads and writes the program's XML files (ZWPM-Config.xml, the picture, wallpaper and effect
''' indexes). A path such as "xml/config" names elements from the root; index picks among the
''' matches of the same name. A missing element or attribute gives Nothing.
''' </summary>
Public Class XMLFile
    Private doc As Xml.XmlDocument

    Public Sub OpenFile(ByVal fichier As String)
        doc = New Xml.XmlDocument
        Using lecteur As New IO.StreamReader(fichier)
            doc.Load(lecteur)
        End Using
    End Sub

    Public Sub CreateRoot(ByVal nom As String)
        doc = New Xml.XmlDocument
        doc.AppendChild(doc.CreateXmlDeclaration("1.0", "utf-8", Nothing))
        doc.AppendChild(doc.CreateElement(nom))
    End Sub

    Private Function Noeud(ByVal chemin As String, ByVal index As Integer) As Xml.XmlElement
        Return doc.SelectNodes(chemin).Item(index)
    End Function

    Public Sub CreateElement(ByVal chemin As String, ByVal nom As String, ByVal valeur As String, ByVal index As Integer)
        Dim element As Xml.XmlElement = doc.CreateElement(nom)
        If valeur IsNot Nothing Then element.InnerText = valeur
        Noeud(chemin, index).AppendChild(element)
    End Sub

    Public Sub CreateAttribute(ByVal chemin As String, ByVal nom As String, ByVal valeur As String, ByVal index As Integer)
        Noeud(chemin, index).SetAttribute(nom, valeur)
    End Sub

    Public Function GetElementValue(ByVal chemin As String, ByVal nom As String, ByVal index As Integer) As String
        Dim element As Xml.XmlElement = Noeud(chemin & "/" & nom, index)
        If element Is Nothing Then Return Nothing
        Return element.InnerText
    End Function

    Public Function GetAttribute(ByVal chemin As String, ByVal nom As String, ByVal index As Integer) As String
        Dim element As Xml.XmlElement = Noeud(chemin, index)
        If element Is Nothing OrElse Not element.HasAttribute(nom) Then Return Nothing
        Return element.GetAttribute(nom)
    End Function

    Public Sub SaveFile(ByVal fichier As String)
        Using ecrivain As New IO.StreamWriter(fichier)
            doc.Save(ecrivain)
        End Using
    End Sub

    Public Sub CloseFile()
        doc = Nothing
    End Sub
End Class
