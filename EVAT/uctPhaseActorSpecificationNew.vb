' A user control that shows and edits which actor holds the investment ownership and which holds
' the O&M ownership of one phase. Populate binds both combo boxes to the model's actors and
' preselects the actor whose ownership matches the phase and type. A committed selection removes
' every ownership of that type on the phase, gives the chosen actor one ownership of 100.0, then
' raises ModelModified. The handlers rely on the model and phase that Populate stored.
Imports ALNETO.ProcessNetwork

Public Class uctPhaseActorSpecificationNew

    Dim thePhase As Phase = Nothing
    Dim theModel As EvatModel = Nothing

    Public Event ModelModified()

    Public Sub Populate(ByVal model As EvatModel, ByVal phase As Phase)

        theModel = model
        thePhase = phase

        ' The model and phase are stored before this check, so a later Repopulate can show the
        ' control again once the phase has a model.
        If thePhase Is Nothing OrElse thePhase.Model Is Nothing Then
            Me.Enabled = False
            Me.Visible = False
            Return
        Else
            Me.Enabled = True
            Me.Visible = True
        End If

        cmbInvestActors.DataSource = theModel.Actors()
        cmbInvestActors.DisplayMember = "Name"
        ' Clearing the index leaves no actor shown when none owns the phase.
        cmbInvestActors.SelectedIndex = -1

        cmbOpAndMaintActors.DataSource = theModel.Actors()
        cmbOpAndMaintActors.DisplayMember = "Name"
        cmbOpAndMaintActors.SelectedIndex = -1

        ' Set investment ownership
        For Each actr As Actor In theModel.Actors
            For Each ownrshp As Ownership In actr.ownerships
                ' The loops do not stop at a match, so if several actors hold an investment
                ' ownership of this phase, the last one in actor order is shown.
                If ownrshp.Phase Is thePhase And ownrshp.Ownership_Type = "Investment" Then
                    Me.cmbInvestActors.SelectedItem = actr
                End If
            Next
        Next

        For Each actr As Actor In theModel.Actors
            For Each ownrshp As Ownership In actr.ownerships
                ' As with investment, the last matching O&M owner in actor order wins.
                If ownrshp.Phase Is thePhase And ownrshp.Ownership_Type = "O&M" Then
                    Me.cmbOpAndMaintActors.SelectedItem = actr
                End If
            Next
        Next

    End Sub


    ''' <summary>
    ''' Reruns Populate with the stored model and phase, so the lists and selections reflect changes
    ''' made elsewhere.
    ''' </summary>
    Public Sub Repopulate()
        Populate(theModel, thePhase)
    End Sub

    Private Sub cmbInvestActors_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbInvestActors.DropDown

        ' The list is rebuilt on each opening so newly added actors appear; the selection is
        ' restored by actor, at its place in the current list.
        Dim idx As Integer = theModel.Actors.IndexOf(CType(cmbInvestActors.SelectedItem, Actor))
        cmbInvestActors.DataSource = theModel.Actors()
        cmbInvestActors.DisplayMember = "Name"
        ' If nothing was selected, or the actor is no longer listed, IndexOf returns -1 and the
        ' selection is cleared.
        cmbInvestActors.SelectedIndex = idx

    End Sub

    Private Sub cmbInvestActors_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbInvestActors.SelectionChangeCommitted

        Dim oldOwnerships As New List(Of Ownership)

        ' Find old ownerships for this phase and remove them
        For Each actr As Actor In theModel.Actors
            For Each ownrshp As Ownership In actr.ownerships()
                If ownrshp.Ownership_Type = "Investment" Then
                    If ownrshp.Phase Is thePhase Then
                        oldOwnerships.Add(ownrshp)
                    End If
                End If
            Next
        Next

        ' Removal waits until after the loop so no actor's ownership list changes while it is
        ' being enumerated; every share of the phase is removed.
        For Each oldOwnership As Ownership In oldOwnerships
            oldOwnership.Actor.RemoveOwnership(oldOwnership)
        Next

        Dim newActor As Actor = CType(cmbInvestActors.SelectedItem, Actor)
        ' After the removals, the chosen actor is the phase's only investment owner, holding
        ' 100.0.
        newActor.CreateOwnership(thePhase, OwnershipTypeEnum.Investment, 100.0)

        ' Listeners are told only after both the removal and the creation have happened.
        RaiseEvent ModelModified()

    End Sub

    Private Sub cmbOpAndMaintActors_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOpAndMaintActors.DropDown

        ' Same rebuild-and-restore step as the investment list, so newly added actors appear here
        ' too.
        Dim idx As Integer = theModel.Actors.IndexOf(CType(cmbOpAndMaintActors.SelectedItem, Actor))
        cmbOpAndMaintActors.DataSource = theModel.Actors()
        cmbOpAndMaintActors.DisplayMember = "Name"
        cmbOpAndMaintActors.SelectedIndex = idx

    End Sub


    Private Sub cmbOpAndMaintActors_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOpAndMaintActors.SelectionChangeCommitted

        Dim oldOwnerships As New List(Of Ownership)

        ' Find old ownerships for this phase and remove them
        For Each actr As Actor In theModel.Actors
            For Each ownrshp As Ownership In actr.ownerships()
                If ownrshp.Ownership_Type = "O&M" Then
                    If ownrshp.Phase Is thePhase Then
                        oldOwnerships.Add(ownrshp)
                    End If
                End If
            Next
        Next

        ' Collected first and removed afterwards, for the same reason as in the investment
        ' handler.
        For Each oldOwnership As Ownership In oldOwnerships
            oldOwnership.Actor.RemoveOwnership(oldOwnership)
        Next

        Dim newActor As Actor = CType(cmbOpAndMaintActors.SelectedItem, Actor)
        ' The chosen actor becomes the phase's only O&M owner, holding 100.0.
        newActor.CreateOwnership(thePhase, OwnershipTypeEnum.OpAndMaint, 100.0)

        RaiseEvent ModelModified()

    End Sub

End Class
