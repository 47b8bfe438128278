Imports System.Globalization
Imports System.Xml
Imports ALNETO.Helpers

''' <summary>
''' The flow of one resource on a link, with its yearly quantity.
''' </summary>
Public Class FlowDefinition

    Private _link As Link
    Private _resource As Resource

    Friend Sub New(link As Link, resource As Resource, quantity As Double)
        _link = link
        _resource = resource
        Me.Quantity = quantity
    End Sub

    Public ReadOnly Property Link As Link
        Get
            Return _link
        End Get
    End Property

    Public ReadOnly Property Resource As Resource
        Get
            Return _resource
        End Get
    End Property

    Public Property Quantity As Double

    Public Property Name As String = String.Empty

    ''' <summary>
    ''' How the quantity is derived from the node's other flows; kept as text.
    ''' </summary>
    Public Property Formula As String = String.Empty

    ''' <summary>
    ''' True when the quantity is entered by hand rather than calculated.
    ''' </summary>
    Public Property Manual As Boolean = True

    Friend Function SerializeToXml(xDoc As XmlDocument) As XmlNode
        Dim xNode As XmlNode = xDoc.CreateElement("Flow")
        XmlHelper.SaveString(xDoc, xNode, "Resource", _resource.Id)
        XmlHelper.SaveString(xDoc, xNode, "Quantity", Quantity.ToString(CultureInfo.InvariantCulture))
        XmlHelper.SaveString(xDoc, xNode, "Name", Name)
        XmlHelper.SaveString(xDoc, xNode, "Formula", Formula)
        XmlHelper.SaveString(xDoc, xNode, "Manual", Manual.ToString)
        Return xNode
    End Function

End Class

''' <summary>
''' A stock of one resource kept at a junction.
''' </summary>
Public Class StockDefinition

    Public Sub New(resource As Resource)
        Me.Resource = resource
    End Sub

    Public ReadOnly Property Resource As Resource

    ''' <summary>
    ''' The quantity at the start of the period.
    ''' </summary>
    Public Property Quantity As Double

    ''' <summary>
    ''' The quantity at the end of the period.
    ''' </summary>
    Public Property FinalQuantity As Double

    Public Property Enabled As Boolean

    ''' <summary>
    ''' When the stock is drawn: 0 never, 1 always, 2 on demand, 3 on supply.
    ''' </summary>
    Public Property Consume As Integer

End Class
