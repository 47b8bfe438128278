''' <summary>
''' This class acts as a bridge between Actor and phase, so that the user may define the ownerships in phases. For example, a farmer Farmer1 may
''' own a phase Farm1 and he may own a phase pipeline AB. Ownership may be either of investment or operation and maintenance (O&M) type.
''' </summary>
''' <remarks></remarks>
Public Class Ownership

    ''' <summary>
    ''' The constructors reject a null actor or phase, but the Actor and Phase setters store any
    ''' value they are given, Nothing included.
    ''' </summary>
    Dim _actor As Actor = Nothing
    Dim _phase As Phase = Nothing
    ''' <summary>
    ''' Only Investment and OpAndMaint map to a text in Ownership_Type. Any other value reads back
    ''' as Nothing.
    ''' </summary>
    Dim _ownerType As OwnershipTypeEnum
    Dim _percentage As Double = 0

    ''' <summary>
    ''' Instantiates an ownership with a given actor and a given phase. The default ownership type is investment type and percentage is set to 100% 
    ''' </summary>
    ''' <param name="actor"></param>
    ''' <param name="phase"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal actor As Actor, ByVal phase As Phase)
        If actor Is Nothing Then Throw New ArgumentException("Null actor in ownership.")
        If phase Is Nothing Then Throw New ArgumentException("Null phase in ownership.")
        _actor = actor
        _phase = phase
        ' When no type or share is given, the ownership is an investment ownership at 100 percent.
        _ownerType = OwnershipTypeEnum.Investment
        _percentage = 100
    End Sub

    ''' <summary>
    ''' Instantiates an ownership with a given actor, a given phase, and a given ownership type. The default percentage is set to 100%
    ''' </summary>
    ''' <param name="actor"></param>
    ''' <param name="phase"></param>
    ''' <param name="ownerType"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal actor As Actor, ByVal phase As Phase, ByVal ownerType As OwnershipTypeEnum)
        If actor Is Nothing Then Throw New ArgumentException("Null actor in ownership.")
        If phase Is Nothing Then Throw New ArgumentException("Null phase in ownership.")
        _actor = actor
        _phase = phase
        _ownerType = ownerType
        _percentage = 100
    End Sub

    ''' <summary>
    ''' Instantiates an ownership with a given actor, a given phase, a given ownership type, and a given ownership percentage.
    ''' </summary>
    ''' <param name="actor"></param>
    ''' <param name="phase"></param>
    ''' <param name="ownerType"></param>
    ''' <param name="percentage"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal actor As Actor, ByVal phase As Phase, ByVal ownerType As OwnershipTypeEnum, ByVal percentage As Double)
        If actor Is Nothing Then Throw New ArgumentException("Null actor in ownership.")
        If phase Is Nothing Then Throw New ArgumentException("Null phase in ownership.")
        _actor = actor
        _phase = phase
        _ownerType = ownerType
        ' The percentage is stored as given, with no range check here or in the setter.
        _percentage = percentage
    End Sub

    ''' <summary>
    ''' An actor that owns the phase defined for the ownership.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Actor() As Actor
        Get
            If _actor Is Nothing Then Return Nothing
            Return _actor
        End Get
        Set(ByVal value As Actor)
            _actor = value
        End Set
    End Property

    ''' <summary>
    ''' Phase owned by the actor defined for this ownership. Note that there is a many-to-many relationship between actors and phases.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Section 3.2 in the manual.</remarks>
    Public Property Phase() As Phase
        Get
            Return _phase
        End Get
        Set(ByVal value As Phase)
            _phase = value
        End Set
    End Property

    ''' <summary>
    ''' The type of ownership: either an investment ownership or an operation and maintenance (O&M) ownership.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Ownership type options are “Investment” and “O&M” (default is Investment)</remarks>
    Public Property Ownership_Type() As String
        Get
            ' PhaseEvatDefinition matches these exact strings when it gathers investment and O&M
            ' ownerships, so changing them changes which ownerships those lists find.
            Select Case _ownerType
                Case OwnershipTypeEnum.Investment : Return "Investment"
                Case OwnershipTypeEnum.OpAndMaint : Return "O&M"
                Case Else : Return Nothing
            End Select
        End Get
        Set(ByVal value As String)
            Select Case value
                Case "Investment" : _ownerType = OwnershipTypeEnum.Investment
                Case "O&M" : _ownerType = OwnershipTypeEnum.OpAndMaint
                Case Else : _ownerType = Nothing
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Percentage of ownership that the actor has on the phase. It indicates what portion of investment for the phase, is paid by the actor. Default value is 100.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Percentage of ownership must be numeric and set between 0 and 100%.</remarks>
    Public Property Percentage() As Double
        Get
            Return _percentage
        End Get
        Set(ByVal value As Double)
            ' Stored without checking the 0 to 100 range named in the remarks.
            _percentage = value
        End Set
    End Property

End Class
