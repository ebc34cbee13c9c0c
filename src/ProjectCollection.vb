' Serializes a list of projects under a ProjectList root element.
Imports System.Collections.ObjectModel
Imports System.Xml.Serialization

<XmlRoot(ElementName:="ProjectList")>
Public Class ProjectCollection
    Inherits Collection(Of Project)
End Class
