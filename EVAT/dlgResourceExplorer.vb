' Lets the user view and edit which resource types each resource EVAT definition covers. The
' constructor binds the supplied definitions to one list, showing each by its Resource member.
' Selecting a definition sets each resource-type checkbox from that definition's
' ContainsResourceType. Checking or unchecking a box writes the change back through
' AddResourceType or RemoveResourceType. The currently selected definition is the state both
' handlers share.
Imports ALNETO.ProcessNetwork
Imports DevExpress.XtraEditors.Controls
Imports System.Collections.ObjectModel

Public Class dlgResourceExplorer

    ''' <summary>
    ''' The read-only wrapper fixes which definitions are listed, while the check handler still
    ''' changes the resource types held by the selected one.
    ''' </summary>
    Private _resourceEvatDefinitions As ReadOnlyCollection(Of ResourceEvatDefinition)
    Private _resourceTypes() As Integer

    Public Sub New(ByVal resourceEvatDefinitions As ReadOnlyCollection(Of ResourceEvatDefinition))
        MyBase.New()
        InitializeComponent()

        _resourceEvatDefinitions = resourceEvatDefinitions

        Me.lstBoxResourceTypes.DataSource = _resourceTypes
        Me.lstBoxResourceEvatDefinitions.DataSource = _resourceEvatDefinitions
        ' Each definition is shown by its Resource member, and both handlers read SelectedItem
        ' back as a ResourceEvatDefinition.
        Me.lstBoxResourceEvatDefinitions.DisplayMember = "Resource"

    End Sub

    ''' <summary>
    ''' Refreshes the checkboxes from the newly selected definition. Items are matched by their
    ''' Description text, so the captions must be exactly Water, Emission, Productive Input and
    ''' Product. An item with any other caption keeps whatever state it had.
    ''' </summary>
    Private Sub lstBoxResourceEvatDefinitions_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstBoxResourceEvatDefinitions.SelectedIndexChanged
        Dim SelezionatoResourceEvatDefinition As ResourceEvatDefinition = CType(lstBoxResourceEvatDefinitions.SelectedItem, ResourceEvatDefinition)

        Dim lci As CheckedListBoxItem
        For Each lci In lstBoxResourceTypes.Items
            Select Case lci.Description
                Case "Water"
                    If SelezionatoResourceEvatDefinition.ContainsResourceType(ResourceTypeEnum.Water) Then
                        lci.CheckState = CheckState.Checked
                    Else
                        lci.CheckState = CheckState.Unchecked
                    End If

                Case "Emission"
                    If SelezionatoResourceEvatDefinition.ContainsResourceType(ResourceTypeEnum.Emission) Then
                        lci.CheckState = CheckState.Checked
                    Else
                        lci.CheckState = CheckState.Unchecked
                    End If
                Case "Productive Input"
                    If SelezionatoResourceEvatDefinition.ContainsResourceType(ResourceTypeEnum.ProductiveInput) Then
                        lci.CheckState = CheckState.Checked
                    Else
                        lci.CheckState = CheckState.Unchecked
                    End If
                Case "Product"
                    If SelezionatoResourceEvatDefinition.ContainsResourceType(ResourceTypeEnum.Product) Then
                        lci.CheckState = CheckState.Checked
                    Else
                        lci.CheckState = CheckState.Unchecked
                    End If
            End Select
        Next


    End Sub

    ''' <summary>
    ''' Applies a check change to the selected definition, choosing the resource type by item
    ''' position rather than caption: index 0 is Water, 1 Product, 2 Emission, 3 Productive Input.
    ''' For example, checking the second item adds Product, and unchecking it removes Product. A
    ''' Checked state adds the type and any other state removes it. An index above 3 changes
    ''' nothing.
    ''' </summary>
    Private Sub lstBoxResourceTypes_ItemCheck(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ItemCheckEventArgs) Handles lstBoxResourceTypes.ItemCheck
        Dim SelezionatoResourceEvatDefinition As ResourceEvatDefinition = CType(lstBoxResourceEvatDefinitions.SelectedItem, ResourceEvatDefinition)
        Select Case e.Index
                Case 0 'Water
                    If e.State = CheckState.Checked Then
                        SelezionatoResourceEvatDefinition.AddResourceType(ResourceTypeEnum.Water)
                    Else
                        SelezionatoResourceEvatDefinition.RemoveResourceType(ResourceTypeEnum.Water)
                    End If
                Case 1 'Product
                    If e.State = CheckState.Checked Then
                        SelezionatoResourceEvatDefinition.AddResourceType(ResourceTypeEnum.Product)
                    Else
                        SelezionatoResourceEvatDefinition.RemoveResourceType(ResourceTypeEnum.Product)
                    End If

            Case 2 'Emission
                If e.State = CheckState.Checked Then
                    SelezionatoResourceEvatDefinition.AddResourceType(ResourceTypeEnum.Emission)
                Else
                    SelezionatoResourceEvatDefinition.RemoveResourceType(ResourceTypeEnum.Emission)
                End If
            Case 3 'Productive Input
                If e.State = CheckState.Checked Then
                    SelezionatoResourceEvatDefinition.AddResourceType(ResourceTypeEnum.ProductiveInput)
                Else
                    SelezionatoResourceEvatDefinition.RemoveResourceType(ResourceTypeEnum.ProductiveInput)
                End If

        End Select
    End Sub
End Class
