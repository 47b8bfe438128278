Imports System.Xml

Namespace Global.ALNETO.Helpers

    ''' <summary>
    ''' Small helpers shared by the serializers of the process network.
    ''' </summary>
    Public NotInheritable Class XmlHelper

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Sets the named attribute of the node, adding it when the node does not have it yet.
        ''' </summary>
        Public Shared Sub SaveString(xDoc As XmlDocument, xNode As XmlNode, name As String, value As String)
            Dim xAttr As XmlAttribute = xNode.Attributes(name)
            If xAttr Is Nothing Then xAttr = xNode.Attributes.Append(xDoc.CreateAttribute(name))
            xAttr.Value = value
        End Sub

        ''' <summary>
        ''' Reads the named attribute of the node, or the default when the node does not have it.
        ''' </summary>
        Public Shared Function LoadString(xNode As XmlNode, name As String, Optional defaultValue As String = "") As String
            If xNode.Attributes(name) Is Nothing Then Return defaultValue
            Return xNode.Attributes(name).Value
        End Function

    End Class

End Namespace
