Imports System.Globalization
Imports System.Xml
Imports ALNETO.Helpers

''' <summary>
''' Represents an actor in the process network.
''' </summary>
Public Class Actor
    Inherits Entity

    ''' <summary>
    ''' The list of ownerships
    ''' </summary>
    Private _ownerships As New List(Of Ownership)

    ''' <summary>
    ''' The color of the actor
    ''' </summary>
    Private _color As String = String.Empty

    ''' <summary>
    ''' Creates a new instance of the actor class.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Creates a new instance of the actor class.
    ''' </summary>
    Public Sub New(name As String)
        ' Only this constructor sets a default colour string; the parameterless one leaves
        ' Color empty until it is set or loaded.
        MyBase.New(name)
        _color = "#E0E0E0"
    End Sub

    ''' <summary>
    ''' Gets or sets the color of this actor.
    ''' </summary>
    Public Property Color As String
        Get
            Return Me._color
        End Get
        Set(value As String)
            Me._color = value
        End Set
    End Property

    ''' <summary>
    ''' Gets a read only collection of the ownership relations with a phase of the actor.
    ''' </summary>
    ''' <returns>The read only collection of ownerships</returns>
    Public Function ownerships() As Collections.ObjectModel.ReadOnlyCollection(Of Ownership)
        Return Me._ownerships.AsReadOnly
    End Function

    ''' <summary>
    ''' Creates a new ownership for this actor.
    ''' </summary>
    ''' <param name="phase">the phase</param>
    ''' <param name="ownType">the type of ownership</param>
    ''' <param name="percentage">the percentage of ownership</param>
    ''' <returns></returns>
    Public Function CreateOwnership(phase As Phase, ownType As OwnershipTypeEnum, percentage As Double) As Ownership
        ' Ownerships are only allowed once the actor belongs to a model, and the phase must
        ' belong to that same model instance.
        If Me._model Is Nothing Then
            Throw New InvalidOperationException("Adding an ownership to a stand alone actor is not allowed.")
        End If
        If phase.Model IsNot Me._model Then
            Throw New ArgumentException("The phase belongs to a different model.")
        End If
        ' Each call appends a new ownership, even when this actor already owns the phase. The
        ' percentage is stored as given, with no range check.
        Dim ownership As Ownership = New Ownership(Me, phase, ownType, percentage)
        Me._ownerships.Add(ownership)
        Return ownership
    End Function

    ''' <summary>
    ''' Removes the ownership from this actor.
    ''' </summary>
    ''' <param name="ownership">the ownership to remove</param>
    ''' <returns><c>true</c> if the ownership was removed</returns>
    Public Function RemoveOwnership(ownership As Ownership) As Boolean
        ' Returns false if the ownership is not in the list.
        Return Me._ownerships.Remove(ownership)
    End Function

    ''' <summary>
    ''' Removes all ownerships from this actor.
    ''' </summary>
    Public Sub ClearOwnerships()
        ' Removing from the end means no remaining items shift. Going through RemoveOwnership
        ' keeps one removal path.
        Do While Me._ownerships.Count > 0
            Me.RemoveOwnership(Me._ownerships(Me._ownerships.Count - 1))
        Loop
    End Sub

    ''' <summary>
    ''' Serializes this instance to its XmlNode representation.
    ''' </summary>
    ''' <param name="xDoc">the XmlDoucment</param>
    ''' <param name="version">the serialization version</param>
    ''' <returns>the XmlNode</returns>
    Friend Overrides Function SerializeToXml(xDoc As XmlDocument, version As String) As XmlNode
        Dim xResult As XmlNode = MyBase.SerializeToXml(xDoc, version)

        ' type name
        XmlHelper.SaveString(xDoc, xResult, "Type", Me.GetType.Name)

        ' color
        XmlHelper.SaveString(xDoc, xResult, "Color", Me._color)

        ' ownerships
        For Each ownership As Ownership In Me._ownerships
            Dim xNode As XmlNode = xDoc.CreateElement("Ownership")

            ' The phase is saved only by its Id, so the phase must be findable by that Id when
            ' the file is loaded.
            XmlHelper.SaveString(xDoc, xNode, "Phase", ownership.Phase.Id)
            XmlHelper.SaveString(xDoc, xNode, "OwnershipType", ownership.Ownership_Type.ToString)
            ' The invariant culture keeps the decimal point fixed. For example, 12.5 is
            ' written as "12.5" on every machine, never "12,5".
            xNode.Attributes.Append(xDoc.CreateAttribute("Percentage")).Value = ownership.Percentage.ToString(CultureInfo.InvariantCulture)
            xResult.AppendChild(xNode)
        Next

        Return xResult
    End Function

    ''' <summary>
    ''' De-serializes from the specified XmlNode.
    ''' </summary>
    ''' <param name="xNode">the XmlNode</param>
    ''' <param name="version">the serialization version</param>
    Friend Overrides Sub DeSerializeFromXml(xNode As XmlNode, version As String)
        MyBase.DeSerializeFromXml(xNode, version)

        ' color
        If xNode.Attributes("Color") IsNot Nothing Then
            Me._color = xNode.Attributes("Color").Value
        End If
    End Sub
End Class
