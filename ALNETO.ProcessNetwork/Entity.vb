Imports System.Xml
Imports ALNETO.Helpers

''' <summary>
''' Base of every named object of the process network: it carries a unique id, a name, a
''' description and the model it belongs to.
''' </summary>
Public Class Entity

    Private _id As String = Guid.NewGuid.ToString
    Private _name As String = String.Empty
    Private _description As String = String.Empty

    ''' <summary>
    ''' The model this entity belongs to, or Nothing for a stand alone entity.
    ''' </summary>
    Protected _model As Model = Nothing

    Public Sub New()
    End Sub

    Public Sub New(name As String)
        _name = name
    End Sub

    Public ReadOnly Property Id As String
        Get
            Return _id
        End Get
    End Property

    Public Property Name As String
        Get
            Return _name
        End Get
        Set(value As String)
            _name = value
        End Set
    End Property

    Public Property Description As String
        Get
            Return _description
        End Get
        Set(value As String)
            _description = value
        End Set
    End Property

    ''' <summary>
    ''' Free for the program's use; the diagram item that shows the entity is kept here.
    ''' </summary>
    Public Property Tag As Object

    Public ReadOnly Property Model As Model
        Get
            Return _model
        End Get
    End Property

    Friend Sub fSetModel(model As Model)
        _model = model
    End Sub

    Public Overrides Function ToString() As String
        Return _name
    End Function

    ''' <summary>
    ''' Writes an Entity element holding the type name and the common fields as attributes.
    ''' </summary>
    Friend Overridable Function SerializeToXml(xDoc As XmlDocument, version As String) As XmlNode
        Dim xNode As XmlNode = xDoc.CreateElement("Entity")
        XmlHelper.SaveString(xDoc, xNode, "Type", Me.GetType.Name)
        XmlHelper.SaveString(xDoc, xNode, "Id", _id)
        XmlHelper.SaveString(xDoc, xNode, "Name", _name)
        XmlHelper.SaveString(xDoc, xNode, "Description", _description)
        Return xNode
    End Function

    Friend Overridable Sub DeSerializeFromXml(xNode As XmlNode, version As String)
        _id = XmlHelper.LoadString(xNode, "Id", _id)
        _name = XmlHelper.LoadString(xNode, "Name")
        _description = XmlHelper.LoadString(xNode, "Description")
    End Sub

End Class
