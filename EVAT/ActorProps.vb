' Presents an Actor to a property grid: Define binds the actor, and each property reads from or
' writes straight into it. Define must run first, because every getter and setter dereferences the
' bound actor. Setters that change a value raise PropertyChanged with the actor as the model
' object and Nothing as the diagram object.
Imports ALNETO.ProcessNetwork
Imports System.ComponentModel

Public Class ActorProps
    Inherits Object
    Protected _actor As Actor = Nothing

    Public Sub New()
    End Sub

    Public Sub Define(ByVal actor As Actor)
        Me._actor = actor
    End Sub

    ''' <summary>
    ''' The name of the Actor.
    ''' </summary>
    <CategoryAttribute("Actor"), _
    DisplayName("Name"), _
    Description("The name of the actor.")> _
    Public Property Name() As String
        Get
            Return _actor.Name
        End Get
        Set(ByVal value As String)
            ' Blank or whitespace names are ignored, so the old name stays and no event is raised.
            If Not String.IsNullOrWhiteSpace(value) Then
                _actor.Name = value
                OnPropertyChanged(_actor, Nothing, "Name")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The color used to fill the actor.
    ''' </summary>
    <CategoryAttribute("Appearance"), _
    DisplayName("Color"), _
    Description("The color used to fill the actor.")> _
    Public Property Color() As Color
        Get
            ' The actor keeps its colour as an HTML colour string such as #FF0000, which is
            ' converted to and from Color on each access.
            Return ColorTranslator.FromHtml(_actor.Color)
        End Get
        Set(ByVal value As Color)
            _actor.Color = ColorTranslator.ToHtml(value)
            OnPropertyChanged(_actor, Nothing, "Color")
        End Set
    End Property

    Public Event PropertyChanged(ByVal modelObject As Object, ByVal diagramObject As Object, ByVal propertyName As String)

    ''' <summary>
    ''' Raise the PropertyChanged event.
    ''' </summary>
    Protected Overridable Sub OnPropertyChanged(ByVal modelObject As Object, ByVal diagramObject As Object, ByVal propertyName As String)
        RaiseEvent PropertyChanged(modelObject, diagramObject, propertyName)
    End Sub
End Class
