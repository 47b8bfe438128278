' Exposes the name and unit of the resource held by a ResourceEvatDefinition as read-only grid
' properties. Define stores the definition, and both getters read through its Resource. A nested
' string converter offers a fixed list of resource types.
Imports System.ComponentModel
Imports ALNETO.ProcessNetwork

Public Class ResourceProps

    ''' <summary>
    ''' Nothing until Define runs; both getters throw a NullReferenceException if Define has not run
    ''' or the definition's Resource is Nothing.
    ''' </summary>
    Protected _resourceEvatDef As ResourceEvatDefinition = Nothing

    Public Event PropertyChanged(ByVal modelObject As Object, ByVal diagramObject As Object, ByVal propertyName As String)
    Protected Overridable Sub OnPropertyChanged(ByVal modelObject As Object, ByVal diagramObject As Object, ByVal propertyName As String)
        RaiseEvent PropertyChanged(modelObject, diagramObject, propertyName)
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub Define(ByVal resourceEvatDef As ResourceEvatDefinition)
        _resourceEvatDef = resourceEvatDef
    End Sub


    ''' <summary>
    ''' Having no setter already makes the grid show this as read-only, so no ReadOnlyAttribute is
    ''' needed.
    ''' </summary>
    <Category("Resource")> _
    <Description("The name of the resource.")> _
    <DisplayName("Name")> _
    Public ReadOnly Property Name() As String
        Get
            Return _resourceEvatDef.Resource.Name
        End Get
    End Property

    <Category("Resource")> _
    <Description("The measurement unit of the resource.")> _
    <DisplayName("Unit")> _
    Public ReadOnly Property Unit() As String
        Get
            Return _resourceEvatDef.Resource.Unit
        End Get
    End Property

    ''' <summary>
    ''' Exclusive standard values restrict an attached property to "Water", "Product" or "Other",
    ''' shown as a drop-down.
    ''' </summary>
    Private Class ResourceTypeConverter
        Inherits StringConverter

        Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function
        Public Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function
        Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
            ' a normal string with a list of values
            Dim values() As String = {"Water", "Product", "Other"}
            Return New TypeConverter.StandardValuesCollection(values)
        End Function

    End Class

End Class
