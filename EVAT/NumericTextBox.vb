Imports System.ComponentModel
Imports System.Globalization

''' <summary>
''' A TextBox for a number between MinimumValue and MaximumValue. Keys that cannot be part of a
''' number are refused, and text that is not such a number does not pass validation, so Validated
''' is raised only for a valid number. Empty text becomes DefaultValue when SetToDefaultIfEmpty.
''' </summary>
Public MustInherit Class NumericTextBox
    Inherits TextBox

    Public Property SetToDefaultIfEmpty As Boolean

    ''' <summary>
    ''' True when the text is a number of the box's kind within its limits.
    ''' </summary>
    Protected MustOverride Function IsValid(text As String) As Boolean

    Protected MustOverride ReadOnly Property DefaultText As String

    Protected Overridable ReadOnly Property AllowsDecimals As Boolean
        Get
            Return False
        End Get
    End Property

    Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
        Dim isSeparator As Boolean = e.KeyChar.ToString = NumberFormatInfo.CurrentInfo.NumberDecimalSeparator
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "-"c AndAlso Not (isSeparator AndAlso AllowsDecimals) Then e.Handled = True
        MyBase.OnKeyPress(e)
    End Sub

    Protected Overrides Sub OnValidating(e As CancelEventArgs)
        If SetToDefaultIfEmpty AndAlso Text.Trim = String.Empty Then Text = DefaultText
        If Not IsValid(Text.Trim) Then e.Cancel = True
        MyBase.OnValidating(e)
    End Sub

End Class

Public Class IntegerTextBox
    Inherits NumericTextBox

    Public Property DefaultValue As Integer
    Public Property MinimumValue As Integer = Integer.MinValue
    Public Property MaximumValue As Integer = Integer.MaxValue

    Protected Overrides ReadOnly Property DefaultText As String
        Get
            Return DefaultValue.ToString
        End Get
    End Property

    Protected Overrides Function IsValid(text As String) As Boolean
        Dim value As Integer
        Return Integer.TryParse(text, NumberStyles.Integer, CultureInfo.CurrentCulture, value) AndAlso value >= MinimumValue AndAlso value <= MaximumValue
    End Function

End Class

Public Class DoubleTextBox
    Inherits NumericTextBox

    Public Property DefaultValue As Double
    Public Property MinimumValue As Double = Double.MinValue
    Public Property MaximumValue As Double = Double.MaxValue

    ''' <summary>
    ''' The most digits allowed after the decimal separator.
    ''' </summary>
    Public Property DecimalDigitsAllowed As Integer = 2

    ''' <summary>
    ''' Whether the text keeps zeros after the last significant decimal; the text is kept as typed.
    ''' </summary>
    Public Property ShowTrailingZeros As Boolean

    Protected Overrides ReadOnly Property AllowsDecimals As Boolean
        Get
            Return DecimalDigitsAllowed > 0
        End Get
    End Property

    Protected Overrides ReadOnly Property DefaultText As String
        Get
            Return DefaultValue.ToString
        End Get
    End Property

    Protected Overrides Function IsValid(text As String) As Boolean
        Dim value As Double
        If Not Double.TryParse(text, NumberStyles.Float, CultureInfo.CurrentCulture, value) Then Return False
        Dim separator As Integer = text.IndexOf(NumberFormatInfo.CurrentInfo.NumberDecimalSeparator)
        If separator >= 0 AndAlso text.Length - separator - 1 > DecimalDigitsAllowed Then Return False
        Return value >= MinimumValue AndAlso value <= MaximumValue
    End Function

End Class
