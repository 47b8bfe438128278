' A user control that shows and edits which actors hold Investment and O&M ownership of one phase
' of a model. Populate stores the model and phase, hides the control when there is no phase or the
' phase has no model, refills both actor combo boxes, and rebuilds two grid lists by scanning
' every actor's ownerships for that phase and type string. The add and delete buttons change an
' actor's ownerships, then call Populate again and raise ModelModified; grid cell edits raise the
' same event. Populate must run first, because the buttons and drop-downs read the stored model
' and phase.
Option Strict On
Option Explicit On

Imports ALNETO.ProcessNetwork

Public Class uctPhaseActorSpecification
    ''' <summary>
    ''' Set only by Populate and Nothing until its first call; every handler below works against
    ''' these two fields.
    ''' </summary>
    Private thePhase As Phase = Nothing
    Private theModel As EvatModel = Nothing


    'Defining a class for objects that would be added to the grids
    Private Class GridDataItem
        ''' <summary>
        ''' The wrapped Ownership is the model's own object, so a grid edit to Percentage changes
        ''' the model directly with no copy-back step.
        ''' </summary>
        Private _ownership As Ownership

        Public Sub New(ByVal ownership As Ownership)
            _ownership = ownership
        End Sub

        Public ReadOnly Property Ownership() As Ownership
            Get
                Return _ownership
            End Get
        End Property
        Public ReadOnly Property Actor() As String
            Get
                Return _ownership.Actor.Name
            End Get
        End Property

        ''' <summary>
        ''' Only 0 to 100 inclusive is accepted: 100 is stored, 100.5 or -1 throws ArgumentException
        ''' before anything is written.
        ''' </summary>
        Public Property Percentage() As Double
            Get
                Return Ownership.Percentage
            End Get
            Set(ByVal value As Double)
                If value < 0 Then Throw New ArgumentException("Percentage cannot be negative.")
                If value > 100 Then Throw New ArgumentException("Percentage cannot be above 100.")
                _ownership.Percentage = value
            End Set
        End Property

    End Class


    Public Event ModelModified()


    Private Sub uctPhaseActorSpecification_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnAddOAndMActor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddOAndMActor.Click
        
        ' With no actor chosen the click does nothing; the combo is reset to index -1 after each
        ' add and by Populate.
        If cboOAndMActorName.SelectedItem Is Nothing Then Exit Sub

        Dim actor As Actor = DirectCast(cboOAndMActorName.SelectedItem, Actor)
        Dim ownershipType As OwnershipTypeEnum = OwnershipTypeEnum.OpAndMaint
        Dim possibleOwnership As Ownership

        ' Check if the combination of actor has already ownership in the selected phase
        For Each possibleOwnership In actor.ownerships
            If possibleOwnership.Phase Is thePhase Then
                If possibleOwnership.Ownership_Type = "O&M" Then
                    MessageBox.Show("Actor """ & actor.Name & """ already has " & possibleOwnership.Ownership_Type & " ownership in stage """ & thePhase.Name & """", "Ownership already exists", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If
        Next

        ' A new ownership starts at 100 percent; Populate then rebuilds the grids so the row
        ' appears, and the combo is cleared.
        actor.CreateOwnership(thePhase, ownershipType, 100)
        Populate(theModel, thePhase)
        cboOAndMActorName.SelectedIndex = -1
        RaiseEvent ModelModified()
    End Sub

    ''' <summary>
    ''' Same steps as the O&amp;M add, with the duplicate test matching the type string
    ''' "Investment".
    ''' </summary>
    Private Sub btnAddInvestActor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddInvestActor.Click

        If cboInvestActorName.SelectedItem Is Nothing Then Exit Sub

        Dim actor As Actor = DirectCast(cboInvestActorName.SelectedItem, Actor)
        Dim ownershipType As OwnershipTypeEnum = OwnershipTypeEnum.Investment
        Dim possibleOwnership As Ownership

        ' Check if the combination of actor has already ownership in the selected phase
        For Each possibleOwnership In actor.ownerships
            If possibleOwnership.Phase Is thePhase Then
                If possibleOwnership.Ownership_Type = "Investment" Then
                    MessageBox.Show("Actor """ & actor.Name & """ already has " & possibleOwnership.Ownership_Type & " ownership in stage """ & thePhase.Name & """", "Ownership already exists", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If
        Next

        actor.CreateOwnership(thePhase, ownershipType, 100)
        Populate(theModel, thePhase)
        cboInvestActorName.SelectedIndex = -1
        RaiseEvent ModelModified()
    End Sub

    Private Sub btnRepositoryDeleteOAndMOwn_Click(sender As System.Object, e As System.EventArgs) Handles btnRepositoryDeleteOAndMOwn.Click

        ' The focused grid value is cast to Ownership; on cancel the editor is closed and the
        ' selection cleared, leaving the model unchanged.
        Dim selOwn As Ownership = DirectCast(grdViewOAndMOwnerships.FocusedValue, Ownership)
        Dim selActor As Actor = selOwn.Actor

        If MessageBox.Show("Are you sure you want to remove " & "ownership" & " of actor """ & selOwn.Actor.Name & """?", "Delete Flow", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> System.Windows.Forms.DialogResult.Yes Then
            grdViewOAndMOwnerships.HideEditor()
            grdViewOAndMOwnerships.ClearSelection()
            Exit Sub
        End If

        ' The actor was saved in selActor beforehand because this line clears selOwn.Actor before
        ' RemoveOwnership is called on that actor.
        selOwn.Actor = Nothing
        selActor.RemoveOwnership(selOwn)

        ' Unlike the add handlers, the event is raised here before the grids are rebuilt.
        RaiseEvent ModelModified()
        Populate(theModel, thePhase)

    End Sub

    ''' <summary>
    ''' Investment counterpart of the O&amp;M delete, with the same confirmation, unlink and rebuild
    ''' steps.
    ''' </summary>
    Private Sub btnRepositoryDeleteOwn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRepositoryDeleteInvestOwn.Click
        Dim selOwn As Ownership = DirectCast(grdViewInvestOwnerships.FocusedValue, Ownership)
        Dim selActor As Actor = selOwn.Actor

        If MessageBox.Show("Are you sure you want to remove " & "ownership" & " of actor """ & selOwn.Actor.Name & """?", "Delete Flow", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> System.Windows.Forms.DialogResult.Yes Then
            grdViewInvestOwnerships.HideEditor()
            grdViewInvestOwnerships.ClearSelection()
            Exit Sub
        End If

        selOwn.Actor = Nothing
        selActor.RemoveOwnership(selOwn)

        RaiseEvent ModelModified()
        Populate(theModel, thePhase)
    End Sub

    Public Sub Populate(ByVal model As EvatModel, ByVal phase As Phase)
        theModel = model
        thePhase = phase

        ' The fields are stored before this test, so a later Repopulate with a Nothing phase hides
        ' and disables the control again.
        If thePhase Is Nothing OrElse thePhase.Model Is Nothing Then
            Me.Enabled = False
            Me.Visible = False
            Exit Sub

        End If

        Me.Enabled = True
        Me.Visible = True

        ' Each combo gets its own freshly fetched actor list with no item selected.
        cboInvestActorName.DataSource = theModel.Actors()
        cboInvestActorName.DisplayMember = "Name"
        cboInvestActorName.SelectedIndex = -1

        cboOAndMActorName.DataSource = theModel.Actors()
        cboOAndMActorName.DisplayMember = "Name"
        cboOAndMActorName.SelectedIndex = -1


        Dim invest As Actor
        Dim investOwnership As Ownership
        Dim investDataItems As New List(Of GridDataItem)
        For Each invest In theModel.Actors
            For Each investOwnership In invest.ownerships
                ' And evaluates both tests every time; rows come in actor order, then in each
                ' actor's ownership order.
                If investOwnership.Phase Is thePhase And investOwnership.Ownership_Type = "Investment" Then
                    investDataItems.Add(New GridDataItem(investOwnership))
                End If
            Next
        Next

        Dim OAndM As Actor
        Dim OAndMOwnership As Ownership
        Dim OAndMDataItems As New List(Of GridDataItem)
        For Each OAndM In theModel.Actors
            For Each OAndMOwnership In OAndM.ownerships
                If OAndMOwnership.Phase Is thePhase And OAndMOwnership.Ownership_Type = "O&M" Then
                    OAndMDataItems.Add(New GridDataItem(OAndMOwnership))
                End If
            Next
        Next


        ' The grids are bound to new lists on every call, so rows from the previous phase do not
        ' remain.
        grdInvestOwnerships.DataSource = investDataItems
        grdOAndMOwnerships.DataSource = OAndMDataItems


    End Sub

    ''' <summary>
    ''' Rebuilds everything from the stored model and phase, so it gives the same result as the last
    ''' Populate call unless the model changed in between.
    ''' </summary>
    Public Sub Repopulate()
        Populate(theModel, thePhase)
    End Sub

    ''' <summary>
    ''' By the time this fires the new value is already in the Ownership through GridDataItem; the
    ''' handler only notifies.
    ''' </summary>
    Private Sub grdViewInvestOwnerships_CellValueChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles grdViewInvestOwnerships.CellValueChanged
        RaiseEvent ModelModified()
    End Sub

    Private Sub grdViewOAndMOwnerships_CellValueChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles grdViewOAndMOwnerships.CellValueChanged
        RaiseEvent ModelModified()
    End Sub

    ''' <summary>
    ''' One handler serves the column-header menus of both grids and hides every item whose caption,
    ''' upper-cased, contains "REMOVE" or "CHOOSER", so the match ignores case.
    ''' </summary>
    Private Sub grd_PopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles grdViewInvestOwnerships.PopupMenuShowing, grdViewOAndMOwnerships.PopupMenuShowing
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim subMenu As DevExpress.Utils.Menu.DXSubMenuItem
            Dim menuItem As DevExpress.Utils.Menu.DXMenuItem
            subMenu = CType(e.Menu, DevExpress.Utils.Menu.DXSubMenuItem)
            For Each menuItem In subMenu.Items
                If menuItem.Caption.ToUpper.Contains("REMOVE") OrElse _
                    menuItem.Caption.ToUpper.Contains("CHOOSER") Then menuItem.Visible = False
            Next
        End If
    End Sub

    ''' <summary>
    ''' The list is re-fetched each time it opens, so actors added since Populate appear; this needs
    ''' theModel to be set.
    ''' </summary>
    Private Sub cboInvestActorName_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInvestActorName.DropDown
        cboInvestActorName.DataSource = theModel.Actors()
        cboInvestActorName.DisplayMember = "Name"
        cboInvestActorName.SelectedIndex = -1

    End Sub

    ''' <summary>
    ''' O&amp;M counterpart of the Investment drop-down refresh, also clearing the selection each
    ''' time.
    ''' </summary>
    Private Sub cboOAndMActorName_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboOAndMActorName.DropDown
        cboOAndMActorName.DataSource = theModel.Actors()
        cboOAndMActorName.DisplayMember = "Name"
        cboOAndMActorName.SelectedIndex = -1
    End Sub
End Class
