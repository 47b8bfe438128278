Imports System.Globalization
Imports System.Xml

''' <summary>
''' This class represents a time series.
''' </summary>
Public Class TimeSeries
    Inherits Entity

    ''' <summary>
    ''' The list of values
    ''' </summary>
    Private _values As List(Of Double)

    ''' <summary>
    ''' The resource that is represented by this time series
    ''' </summary>
    Private _resource As Resource

    ''' <summary>
    ''' Creates a new instance of the TimeSeries class.
    ''' </summary>
    Public Sub New()
        ' Every constructor chains to the three-argument one. Without a period count, the
        ' series gets one period.
        Me.New(String.Empty, 1, 0.0)
    End Sub

    ''' <summary>
    ''' Creates a new instance of the TimeSeries class.
    ''' </summary>
    ''' <param name="fillValue">the value to use to fill the time series</param>
    Public Sub New(fillValue As Double)
        Me.New(String.Empty, 1, fillValue)
    End Sub

    ''' <summary>
    ''' Creates a new instance of the TimeSeries class.
    ''' </summary>
    ''' <param name="numPeriods">the number of periods</param>
    Public Sub New(numPeriods As Integer)
        Me.New(String.Empty, numPeriods, 0.0)
    End Sub

    ''' <summary>
    ''' Creates a new instance of the TimeSeries class.
    ''' </summary>
    ''' <param name="numPeriods">the number of periods</param>
    ''' <param name="fillValue">the value to use to fill the time series</param>
    Public Sub New(numPeriods As Integer, fillValue As Double)
        Me.New(String.Empty, numPeriods, fillValue)
    End Sub

    ''' <summary>
    ''' Creates a new instance of the TimeSeries class.
    ''' </summary>
    ''' <param name="name">the name of the time series</param>
    Public Sub New(name As String)
        Me.New(name, 1, 0.0)
    End Sub

    ''' <summary>
    ''' Creates a new instance of the TimeSeries class.
    ''' </summary>
    ''' <param name="name">the name of the time series</param>
    ''' <param name="fillValue">the value to fill the time series</param>
    Public Sub New(name As String, fillValue As Double)
        Me.New(name, 1, fillValue)
    End Sub

    ''' <summary>
    ''' Creates a new instance of the TimeSeries class.
    ''' </summary>
    ''' <param name="name">the name of the time series</param>
    ''' <param name="numPeriods">the number of periods</param>
    Public Sub New(name As String, numPeriods As Integer)
        Me.New(name, numPeriods, 0.0)
    End Sub

    ''' <summary>
    ''' Creates a new instance of the TimeSeries class.
    ''' </summary>
    ''' <param name="name">the name of the time series</param>
    ''' <param name="numPeriods">the number of periods</param>
    ''' <param name="fillValue">the value to use to fill the time series</param>
    Public Sub New(name As String, numPeriods As Integer, fillValue As Double)
        MyBase.New(name)

        ' A series built here needs at least one period, so zero or a negative count throws.
        ' Values and DeSerializeFromXml do not enforce this minimum and accept any length,
        ' including none.
        If numPeriods < 1 Then
            Throw New ArgumentOutOfRangeException("numPeriods", "Out of range.")
        End If

        ' create the list of values
        Me._values = New List(Of Double)
        ' For example, numPeriods 3 with fillValue 2.5 gives {2.5, 2.5, 2.5}.
        For i As Integer = 0 To numPeriods - 1
            Me._values.Add(fillValue)
        Next
    End Sub

    ''' <summary>
    ''' Gets or sets the resource belonging to this time series.
    ''' </summary>
    Public Property Resource As Resource
        Get
            Return Me._resource
        End Get
        Set(value As Resource)
            Me._resource = value
        End Set
    End Property

    ''' <summary>
    ''' Gets the number of periods.
    ''' </summary>
    Public ReadOnly Property NumPeriods As Integer
        Get
            Return Me._values.Count
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the value at a specified period.
    ''' </summary>
    ''' <param name="period">the period</param>
    Default Public Property ValueAt(period As Integer) As Double
        Get
            ' Periods are zero-based, from 0 to NumPeriods - 1. Any other index throws
            ' ArgumentOutOfRangeException from the list.
            Return Me._values(period)
        End Get
        Set(fillValue As Double)
            Me._values(period) = fillValue
        End Set
    End Property

    ''' <summary>
    ''' Gets an array of the time series value items.
    ''' </summary>
    ''' <returns>the time series value items</returns>
    Public Property Values As Double()
        Get
            ' Returns a copy, so changing the array does not change the series.
            Return Me._values.ToArray
        End Get
        Set(vals As Double())
            ' Copies the array, so later changes to the caller's array do not reach the
            ' series. The new length becomes NumPeriods.
            Me._values = New List(Of Double)(vals)
        End Set
    End Property

    ''' <summary>
    ''' Serializes this instance to its XmlNode representation.
    ''' </summary>
    ''' <param name="xDoc">the XmlDoucment</param>
    ''' <param name="version">the serialization version</param>
    ''' <returns>the XmlNode</returns>
    Friend Overrides Function SerializeToXml(xDoc As XmlDocument, version As String) As XmlNode
        Dim result As XmlNode = MyBase.SerializeToXml(xDoc, version)

        ' set the type
        result.Attributes("Type").Value = "TimeSeries"

        ' save the resource
        If Me._resource IsNot Nothing Then
            result.Attributes.Append(xDoc.CreateAttribute("Resource")).Value = Me._resource.Id
        End If

        ' save the values
        For i As Integer = 0 To Me._values.Count - 1
            ' create element for value
            Dim xNode As XmlNode = xDoc.CreateElement("item")

            ' One item per period, in period order, written with the invariant culture so the
            ' loader can parse it back.
            xNode.InnerText = Me._values(i).ToString(CultureInfo.InvariantCulture)

            ' add to content node
            result.AppendChild(xNode)
        Next

        Return result
    End Function

    ''' <summary>
    ''' De-serializes from the specified XmlNode.
    ''' </summary>
    ''' <param name="xNode">the XmlNode</param>
    ''' <param name="version">the serialization version</param>
    Friend Overrides Sub DeSerializeFromXml(xNode As XmlNode, version As String)
        MyBase.DeSerializeFromXml(xNode, version)

        Dim values As New List(Of Double)
        ' Every child node is parsed as a value, so the node must hold only item elements.
        ' Empty or non-numeric text throws FormatException. AllowThousands also accepts text
        ' such as "1,234.5" as 1234.5.
        For Each xItem As XmlNode In xNode.ChildNodes
            values.Add(Double.Parse(xItem.InnerText, NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.InvariantCulture))
        Next

        ' The list is replaced as a whole, so NumPeriods becomes the number of children read.
        ' No children gives an empty series.
        Me._values = values
    End Sub
End Class
