''' <summary>
''' Price of a flow, input, product, emission, and water can be defined as a constant numeric value or as a range with an interval of minimum and maximum quantities of the flow. 
''' A range of price is employed when the price of each unit is different from other units depending on the total amount of mentioned unit.
''' </summary>
''' <remarks>Economic analysis in the manual section 3.3</remarks>
Public Class PriceRange

    ''' <summary>
    ''' All fields default to 0, so a range built with the parameterless constructor has a price of
    ''' 0.
    ''' </summary>
    Private _min As Double = 0

    Private _max As Double = 0

    Private _value As Double = 0

    Public Sub New()

    End Sub

    Public Sub New(ByVal value As Double)

        _value = value

    End Sub

    ''' <summary>
    ''' The upper bound stays 0 here. The constructors write the fields directly, so they skip the
    ''' non-negative checks in Min and Max.
    ''' </summary>
    Public Sub New(ByVal minValue As Double, ByVal value As Double)

        _min = minValue
        _max = 0
        _value = value

    End Sub

    Public Sub New(ByVal minValue As Double, ByVal maxValue As Double, ByVal value As Double)

        _min = minValue
        _max = maxValue
        _value = value

    End Sub

    ''' <summary>
    ''' Minimum amount of the flow that has the same price.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Minimum value must be set to equal or more than 0 and less than the maximum amount of its flow.</remarks>
    Public Property Min() As Double
        Get
            Return _min
        End Get
        Set(ByVal Value As Double)
            ' Only the sign is checked. Nothing here keeps Min below Max.
            If Value < 0 Then Throw New ArgumentException("Negative value as price range minimum value.")
            _min = Value
        End Set
    End Property

    ''' <summary>
    ''' Maximum amount of the flow that has the same price.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Maximum value must be set to equal or more than 0 and more than the minimum amount of its flow.</remarks>
    Public Property Max() As Double
        Get
            Return _max
        End Get
        Set(ByVal Value As Double)
            If Value < 0 Then Throw New ArgumentException("Negative value as price range maximum value.")
            _max = Value
        End Set
    End Property

    ''' <summary>
    ''' Price of the flow for the defined interval of amount.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Value() As Double
        Get
            Return _value
        End Get
        Set(ByVal Val As Double)
            _value = Val
        End Set
    End Property

End Class
