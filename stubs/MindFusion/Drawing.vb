' Stand-in for the MindFusion diagramming library (MindFusion.Drawing): written only from how EVAT
' calls it, with only those members.
Namespace MindFusion.Drawing

    Public MustInherit Class Brush
    End Class

    ''' <summary>
    ''' A brush of one colour, made from a Color or from an "#AARRGGBB" / "#RRGGBB" string.
    ''' </summary>
    Public Class SolidBrush
        Inherits Brush

        Public Sub New(color As Color)
            Me.Color = color
        End Sub

        Public Sub New(color As String)
            Me.Color = ParseColor(color)
        End Sub

        Public Property Color As Color

        Public Overrides Function ToString() As String
            Return FormatColor(Color)
        End Function

        Friend Shared Function ParseColor(text As String) As Color
            Dim hex As String = text.TrimStart("#"c)
            If hex.Length = 6 Then hex = "FF" & hex
            Return Color.FromArgb(Convert.ToInt32(hex, 16))
        End Function

        Friend Shared Function FormatColor(color As Color) As String
            Return "#" & color.ToArgb.ToString("X8")
        End Function

    End Class

    Public Class Pen

        Public Sub New(color As Color, width As Single)
            Me.Color = color
            Me.Width = width
        End Sub

        Public Property Color As Color
        Public Property Width As Single
        Public Property DashStyle As Drawing2D.DashStyle = Drawing2D.DashStyle.Solid

        Friend Function ToGdiPen() As System.Drawing.Pen
            Return New System.Drawing.Pen(Color, Width) With {.DashStyle = DashStyle}
        End Function

    End Class

End Namespace
