Imports ALNETO.ProcessNetwork

''' <summary>
''' Lists the inputs and outputs of a stage: the flows on the links that cross its border, into its
''' nodes from outside and out of them to outside.
''' </summary>
Public Class uctPhaseInOut

    Public Sub Populate(ByVal phase As Phase)

        If phase Is Nothing Then
            Me.Enabled = False
            Me.Visible = False
            Exit Sub
        End If

        Me.Enabled = True
        Me.Visible = True

        Dim inputs As New List(Of ReportHelper.NodeInOut_GridDataItem)
        Dim outputs As New List(Of ReportHelper.NodeInOut_GridDataItem)
        For Each node As Node In phase.Nodes
            For Each inLink As Link In node.InLinks
                If inLink.Source.Phase IsNot phase Then
                    For Each flow As FlowDefinition In inLink.Flows
                        inputs.Add(New ReportHelper.NodeInOut_GridDataItem(node, flow))
                    Next
                End If
            Next
            For Each outLink As Link In node.OutLinks
                If outLink.Target.Phase IsNot phase Then
                    For Each flow As FlowDefinition In outLink.Flows
                        outputs.Add(New ReportHelper.NodeInOut_GridDataItem(node, flow))
                    Next
                End If
            Next
        Next

        grdInputs.DataSource = inputs
        grdOutputs.DataSource = outputs

    End Sub

End Class
