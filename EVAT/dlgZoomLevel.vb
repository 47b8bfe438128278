''' <summary>
''' Asks for the zoom level of the diagram, in percent.
''' </summary>
Public Class dlgZoomLevel

    Public Property ZoomLevel As Single
        Get
            Return CSng(numZoomLevel.Value)
        End Get
        Set(value As Single)
            numZoomLevel.Value = Math.Min(numZoomLevel.Maximum, Math.Max(numZoomLevel.Minimum, CDec(value)))
        End Set
    End Property

End Class
