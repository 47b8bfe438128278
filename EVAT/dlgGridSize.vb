''' <summary>
''' Asks for the horizontal and vertical size of the diagram grid.
''' </summary>
Public Class dlgGridSize

    Public Property SizeX As Single
        Get
            Return CSng(numSizeX.Value)
        End Get
        Set(value As Single)
            numSizeX.Value = Math.Min(numSizeX.Maximum, Math.Max(numSizeX.Minimum, CDec(value)))
        End Set
    End Property

    Public Property SizeY As Single
        Get
            Return CSng(numSizeY.Value)
        End Get
        Set(value As Single)
            numSizeY.Value = Math.Min(numSizeY.Maximum, Math.Max(numSizeY.Minimum, CDec(value)))
        End Set
    End Property

End Class
