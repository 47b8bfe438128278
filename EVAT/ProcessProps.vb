' Adapts a Process and its ShapeNode to the inherited NodeProps properties, with Define wiring
' both before use. A nested string converter offers a fixed list of calculation methods.
Imports System.ComponentModel
Imports ALNETO.ProcessNetwork
Imports MindFusion.Diagramming

Public Class ProcessProps
    Inherits NodeProps

    Protected _process As Process = Nothing

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The same object goes into _process and _node, so the inherited Name property renames this
    ''' process.
    ''' </summary>
    Public Sub Define(ByVal process As Process, ByVal shapeNode As ShapeNode)
        _process = process
        _node = process
        _shapeNode = shapeNode
    End Sub


    ''' <summary>
    ''' Offers the fixed choices "Using Factors" and "Using Script"; being exclusive, a grid shows
    ''' them as a drop-down and accepts no other text.
    ''' </summary>
    Private Class CalculationMethodConverter
        Inherits StringConverter

        Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function
        Public Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function
        Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
            ' a normal string with a list of values
            Dim values() As String = {"Using Factors", "Using Script"}
            Return New TypeConverter.StandardValuesCollection(values)
        End Function

    End Class

End Class
