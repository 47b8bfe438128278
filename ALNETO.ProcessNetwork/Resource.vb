Imports System.Xml
Imports ALNETO.Helpers

''' <summary>
''' A resource that flows through the network, measured in its unit.
''' </summary>
Public Class Resource
    Inherits Entity

    Public Sub New()
    End Sub

    Public Sub New(name As String, unit As String)
        MyBase.New(name)
        Me.Unit = unit
    End Sub

    Public Property Unit As String = String.Empty

    Friend Overrides Function SerializeToXml(xDoc As XmlDocument, version As String) As XmlNode
        ' The base element already holds Type, Id, Name and Description, and Unit is added as one
        ' more attribute.
        Dim xResult As XmlNode = MyBase.SerializeToXml(xDoc, version)
        XmlHelper.SaveString(xDoc, xResult, "Unit", Unit)
        Return xResult
    End Function

    Friend Overrides Sub DeSerializeFromXml(xNode As XmlNode, version As String)
        MyBase.DeSerializeFromXml(xNode, version)
        ' A missing Unit attribute reads as LoadString's default, an empty string.
        Unit = XmlHelper.LoadString(xNode, "Unit")
    End Sub

End Class
