''' <summary>
''' Holds the price attached to one flow and works out its value either as a single stored number or
''' from quantity bands plus a fixed charge. The constructor seeds the range list with one
''' PriceRange built from the initial value, so the list starts non-empty; later setting Value does
''' not touch that range. The Value getter chooses the calculation by PricingType, and any type
''' other than quantity-based returns the stored number.
''' </summary>
Public Class FlowEvatDefinition
    Private _flow As FlowDefinition
    Private _value As Double
    Private _waterImportCost As Double
    Private _fixedCharge As Double
    Private _rangeValues As List(Of PriceRange)
    Private _pricingType As PricingTypeEnum

    Public Sub New(ByVal owner As FlowDefinition, ByVal value As Double)
        _flow = owner
        _value = value
        _fixedCharge = 0
        _waterImportCost = 0
        _pricingType = PricingTypeEnum.FlatPricing

        _rangeValues = New List(Of PriceRange)
        _rangeValues.Add(New PriceRange(_value))
    End Sub

    Public Property Flow() As FlowDefinition
        Get
            Return _flow
        End Get
        Set(ByVal Value As FlowDefinition)
            _flow = Value
        End Set
    End Property

    Public Property PricingType() As PricingTypeEnum
        Get
            Return _pricingType
        End Get
        Set(ByVal Value As PricingTypeEnum)
            _pricingType = Value
        End Set
    End Property

    Public Property Value() As Double
        Get
            If _pricingType = PricingTypeEnum.FlatPricing Then
                Return _value
            ElseIf _pricingType = PricingTypeEnum.QuantityBasedPricing Then
                Return CalculateQuantityValue()
            Else
                Return _value
            End If

        End Get
        Set(ByVal Value As Double)
            _value = Value
        End Set
    End Property

    Public Property WaterImportCost() As Double
        Get
            Return _waterImportCost
        End Get
        Set(ByVal Value As Double)
            _waterImportCost = Value
        End Set
    End Property

    Public Property FixedCharge() As Double
        Get
            Return _fixedCharge
        End Get
        Set(ByVal Value As Double)
            _fixedCharge = Value
        End Set
    End Property

    Public ReadOnly Property NumberOfRanges() As Integer
        Get
            Return _rangeValues.Count
        End Get
    End Property

    Public Property RangeValues() As List(Of PriceRange)
        Get
            Return _rangeValues
        End Get
        Set(ByVal Value As List(Of PriceRange))
            _rangeValues = Value
        End Set
    End Property


    ''' <summary>
    ''' Starts from the fixed charge and adds, for each band, the part of the flow quantity inside
    ''' it times the band's rate; a Max of 0 marks an open-ended band. For example, fixed charge 10,
    ''' quantity 150, bands (0, 100, 2) and (100, 0, 1) give 10 + 100*2 + 50*1 = 260. The loop stops
    ''' at the first band whose Min is above the quantity, so bands must be in ascending order.
    ''' </summary>
    Private Function CalculateQuantityValue() As Double
        Dim total As Double = _fixedCharge
        For Each prcrange As PriceRange In _rangeValues
            If _flow.Quantity < prcrange.Min Then Exit For
            If prcrange.Max <> 0 Then
                total = total + (Math.Min(_flow.Quantity, prcrange.Max) - prcrange.Min) * prcrange.Value
            Else
                total = total + (_flow.Quantity - prcrange.Min) * prcrange.Value
            End If
        Next
        Return total
    End Function
    ''' <summary>
    ''' Resets only the stored number; pricing type, fixed charge, water import cost and ranges are
    ''' kept.
    ''' </summary>
    Friend Sub clearFlowEvatdefinition()
        _value = 0
    End Sub

End Class
