' Exposes a TimeSeries model object to a property grid: name, description, step count and resource
' name. Define stores the series, and the getters read it directly. The two setters raise
' PropertyChanged with Nothing as the diagram object because no diagram element is involved.
Imports System.ComponentModel
Imports ALNETO.ProcessNetwork

Public Class TimeseriesProps
    Protected _timeseries As TimeSeries = Nothing

#Region "Properties"
    Public Event PropertyChanged(ByVal modelObject As Object, ByVal diagramObject As Object, ByVal propertyName As String)
    Protected Overridable Sub OnPropertyChanged(ByVal modelObject As Object, ByVal diagramObject As Object, ByVal propertyName As String)
        RaiseEvent PropertyChanged(modelObject, diagramObject, propertyName)
    End Sub

    ''' <summary>
    ''' Must run before any property is read; every getter dereferences _timeseries.
    ''' </summary>
    Public Sub Define(ByVal timeseries As TimeSeries)
        _timeseries = timeseries
    End Sub

    <Category("Timeseries")> _
    <Description("The name of the timeseries.")> _
    <DisplayName("Name")> _
    <[ReadOnly](True)> _
    Public Property Name() As String
        Get
            Return _timeseries.Name
        End Get
        Set(ByVal value As String)
            ' Blank or Nothing input leaves the name unchanged and raises no event; Description
            ' below uses the same rule.
            If Not String.IsNullOrWhiteSpace(value) Then
                _timeseries.Name = value
                ' Passing Nothing as the diagram object tells handlers there is no diagram element
                ' to update.
                OnPropertyChanged(_timeseries, Nothing, "Name")
            End If
        End Set
    End Property

    <Category("Timeseries")> _
     <Description("The description of the timeseries.")> _
     <DisplayName("Description")> _
    <[ReadOnly](True)> _
     Public Property Description() As String
        Get
            Return _timeseries.Description
        End Get
        Set(ByVal value As String)
            If Not String.IsNullOrWhiteSpace(value) Then
                _timeseries.Description = value
                OnPropertyChanged(_timeseries, Nothing, "Description")
            End If
        End Set
    End Property

    <Category("Timeseries")> _
        <Description("Number of steps in the timeseries")> _
        <[ReadOnly](True)> _
        <DisplayName("Step Count")> _
    Public ReadOnly Property stepCount() As Integer
        Get
            ' The step count is the series' NumPeriods, read on every access rather than cached.
            Return _timeseries.NumPeriods
        End Get
    End Property

    <Category("Timeseries")> _
 <Description("Resource of the timeseries")> _
 <[ReadOnly](True)> _
 <DisplayName("Resource")> _
    Public ReadOnly Property resource() As String
        Get
            Dim s As String
            ' A series with no resource shows an empty string instead of throwing.
            If _timeseries.Resource Is Nothing Then
                s = String.Empty
            Else
                s = _timeseries.Resource.Name
            End If
            Return s
        End Get
    End Property
#End Region


End Class
