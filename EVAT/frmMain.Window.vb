Imports ALNETO.ProcessNetwork
Imports ALNETO.Configuration
Imports MindFusion.Diagramming
Imports MindFusion.Diagramming.WinForms
Imports MindFusion.Diagramming.WinForms.Overview
Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Central UI Controls"
#End Region

#Region "Properties to hanlde references to specific selections, among diagrams and trees"

#End Region


#Region "Form Starting Point"
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Setting different imagelists for the different treeviews. This allow to include different icons on different treeviews
        With TreeNodeImageList
            .Images.Add("Actor", My.Resources.Actor16x16)
            .Images.Add("Ownership", My.Resources.Ownership16x16)
            .Images.Add("Network", My.Resources.Network16x16)
            .Images.Add("Process", My.Resources.Process16x16)
            .Images.Add("Processes", My.Resources.Processes16x16)
            .Images.Add("InputNode", My.Resources.InputNode16x16)
            .Images.Add("InputNodes", My.Resources.InputNodes16x16)
            .Images.Add("OutputNode", My.Resources.OutputNode16x16)
            .Images.Add("OutputNodes", My.Resources.OutputNodes16x16)
            .Images.Add("Junction", My.Resources.Junction16x16)
            .Images.Add("Junctions", My.Resources.Junctions16x16)
            .Images.Add("Link", My.Resources.Link16x16)
            .Images.Add("Links", My.Resources.Links16x16)
            .Images.Add("Phase", My.Resources.Phase16x16)
            .Images.Add("Phases", My.Resources.Phases16x16)
            .Images.Add("Resource", My.Resources.Resource16x16)
            .Images.Add("Resources", My.Resources.Resources16x16)
        End With

        With TabImageList
            .Images.Add("Edit", My.Resources.Edit16x16)
            .Images.Add("Table", My.Resources.Table16x16)
        End With

        'Dock style of some UserControls
        uctPhaseActorSpecificationNew.Dock = DockStyle.Fill
        uctFinancialCost.Dock = DockStyle.Fill
        uctPhaseIncome.Dock = DockStyle.Fill
        uctPhaseInOut.Dock = DockStyle.Fill
        uctSystemSummary.Dock = DockStyle.Fill

        'Setting the previous window state
        Me.WindowState = IIf(My.Application.AppSettings.GetBooleanSetting("MainForm", "Maximized", False) = True, FormWindowState.Maximized, FormWindowState.Normal)

        'Setting the previous window size and location
        Me.Size = New Size(My.Application.AppSettings.GetIntegerSetting("MainForm", "Width", (Screen.PrimaryScreen.WorkingArea.Width * 0.8)), My.Application.AppSettings.GetIntegerSetting("MainForm", "Height", (Screen.PrimaryScreen.WorkingArea.Height * 0.8)))
        Me.Location = New Point(My.Application.AppSettings.GetIntegerSetting("MainForm", "X", 50), My.Application.AppSettings.GetIntegerSetting("MainForm", "Y", 50))

        'Setting the previous spliters Positions
        SplitContainerHorizontal.SplitterDistance = My.Application.AppSettings.GetIntegerSetting("MainForm", "SplitterHorizontalDistance", (Me.Bounds.Width * 0.85))
        SplitContainerVerticalContent.SplitterDistance = My.Application.AppSettings.GetIntegerSetting("MainForm", "SpliterVerticalContentDistance", (Me.Bounds.Height * 0.65))
        SplitContainerVerticalRight.SplitterDistance = My.Application.AppSettings.GetIntegerSetting("MainForm", "SpliterVerticalRightDistance", (Me.Bounds.Height * 0.3))

        'The fit all option of the overview is True by default and can only be resetted here
        OverviewModel.DiagramView = DiagramView
        OverviewModel.SmoothingMode = Drawing2D.SmoothingMode.None
        OverviewModel.FitAll = True

        'Resetting the environment
        ResetEnvironment()

    End Sub

    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'Saving current window state (don't save if the window is minimized
        If Me.WindowState <> FormWindowState.Minimized Then My.Application.AppSettings.SaveBooleanSetting("MainForm", "Maximized", Me.WindowState = FormWindowState.Maximized)

        'Saving current spliter positions
        My.Application.AppSettings.SaveIntegerSetting("MainForm", "SplitterHorizontalDistance", SplitContainerHorizontal.SplitterDistance)
        My.Application.AppSettings.SaveIntegerSetting("MainForm", "SpliterVerticalContentDistance", SplitContainerVerticalContent.SplitterDistance)
        My.Application.AppSettings.SaveIntegerSetting("MainForm", "SpliterVerticalRightDistance", SplitContainerVerticalRight.SplitterDistance)
    End Sub

    Private Sub frmMain_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        'Save window size (only if window is normal!
        If Me.WindowState = FormWindowState.Normal Then
            My.Application.AppSettings.SaveIntegerSetting("MainForm", "Width", Me.Size.Width)
            My.Application.AppSettings.SaveIntegerSetting("MainForm", "Height", Me.Size.Height)
        End If
    End Sub

    Private Sub frmMain_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        'Store location and state

        If Me.WindowState = FormWindowState.Normal Then
            'If normal state save location and set maximized to false
            My.Application.AppSettings.SaveBooleanSetting("MainForm", "Maximized", False)
            My.Application.AppSettings.SaveIntegerSetting("MainForm", "X", Me.Location.X)
            My.Application.AppSettings.SaveIntegerSetting("MainForm", "Y", Me.Location.Y)
        ElseIf Me.WindowState = FormWindowState.Maximized Then
            'If maximized save location and set maximized to true
            My.Application.AppSettings.SaveBooleanSetting("MainForm", "Maximized", True)
        End If

    End Sub
#End Region

#Region "Form Ending Point"
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is cancelled whenever ValidateModelClose returns False.
        e.Cancel = Not ValidateModelClose()
    End Sub
#End Region

#Region "Actions when changes occur on the model definition"
    ''' <summary>
    ''' Edits made in these controls only mark the model as modified; the trees are left as they
    ''' are.
    ''' </summary>
    Private Sub OnModelModified() Handles uctFinancialCost.ModelModified, uctPhaseIncome.ModelModified, uctWaterServices.ModelModified
        'Changes on the model from here (Phase Income, Phase Expenses, Phase CostSpecification controls) imply OnModelModified
        modelModified = True
    End Sub

    ''' <summary>
    ''' Stage specification edits change the actor and stage colors, so both trees are rebuilt, not
    ''' only flagged as modified.
    ''' </summary>
    Private Sub OnModelModified_FromPhaseSpecs() Handles uctPhaseActorSpecificationNew.ModelModified
        'Changes on the model from 'Stage Specs' (Water Requirements Specification) implies OnModelModified and actor/phase Colors changes.

        modelModified = True
        'Reset trvActors node colors
        RepopulateTrvActors()

        'Reset trvPhases colors
        RepopulateTrvPhases()

    End Sub

    Private Sub OnPropertyChanged(ByVal modelObject As Object, ByVal diagramObject As Object, ByVal propertyName As String) Handles selProcessProps.PropertyChanged, selInputNodeProps.PropertyChanged, selOutputNodeProps.PropertyChanged, selJunctionProps.PropertyChanged, selLinkProps.PropertyChanged, selPhaseProps.PropertyChanged, selResourceProps.PropertyChanged, selActorProps.PropertyChanged
        'This routine handles the changes that occur on the diagram model.

        modelModified = True

        'Property Name change_______________________________________________________________________
        If propertyName.ToUpper = "NAME" Then
            'Changes to Name properties must be reflected on Phases tree or Actors tree
            Select Case modelObject.GetType
                Case GetType(InputNode)
                    'Input node: ProcessesTree and ActorsTree Must be updated
                    Dim modInputNode As InputNode = modelObject
                    ' A node that is not found in the tree is skipped, so the rename only updates
                    ' the model object.
                    Dim viewInputNode As TreeNode = FindInputNodeOnPhasesTree(modInputNode)
                    If viewInputNode IsNot Nothing Then viewInputNode.Text = modInputNode.Name

                Case GetType(OutputNode)
                    'Output node: ProcessesTree and ActorsTree Must be updated
                    Dim modOutputNode As OutputNode = modelObject
                    Dim viewOutputNode As TreeNode = FindOutputNodeOnPhasesTree(modOutputNode)
                    If viewOutputNode IsNot Nothing Then viewOutputNode.Text = modOutputNode.Name

                Case GetType(Process)
                    'Process: ProcessesTree and ActorsTree Must be updated
                    Dim modProcess As Process = modelObject
                    Dim viewProcess As TreeNode = FindProcessOnPhasesTree(modProcess)
                    If viewProcess IsNot Nothing Then viewProcess.Text = modProcess.Name

                Case GetType(Junction)
                    'Junction: ProcessesTree and ActorsTree Must be updated
                    Dim modJunction As Junction = modelObject
                    Dim viewJunction As TreeNode = FindJunctionOnPhasesTree(modJunction)
                    If viewJunction IsNot Nothing Then viewJunction.Text = modJunction.Name

                Case GetType(Phase)
                    'Phase: PhasesTree Must be updated
                    Dim modPhase As Phase = modelObject
                    Dim viewPhase As TreeNode = FindPhaseOnPhasesTree(modPhase)
                    If viewPhase IsNot Nothing Then viewPhase.Text = modPhase.Name

                Case GetType(Actor)
                    'Actor: ActorsTree Must be updated
                    Dim modActor As Actor = modelObject
                    Dim viewActor As TreeNode = FindActorOnActorsTree(modActor)
                    If viewActor IsNot Nothing Then viewActor.Text = modActor.Name

            End Select

        End If

        'Property Color change_______________________________________________________________________
        If propertyName.ToUpper = "COLOR" Then
            'Changes the diagramObjects color
            'Changes to Color properties is only implemented for node-actors, in the actors physicallink tab and in the actors diagram auxiliar tab
            Select Case modelObject.GetType()

                Case GetType(Actor)
                    'Actor: ActorsTree Must be updated
                    UpdateDiagramActors(DiagramActors)

            End Select

        End If


    End Sub
#End Region

#Region "Zoom Control Methods"
    Private Sub ZoomCommandChanges(ByRef zoomFactor As Single)
        'Zoom factor minimum: 10, maximum: 1000
        Select Case zoomFactor
            Case Is <= 10
                'Set Zoomfactor minimum
                StripButtonZoomOut.Enabled = False
                MenuItemZoomOut.Enabled = False
                StripButtonZoomIn.Enabled = True
                MenuItemZoomIn.Enabled = True
                zoomFactor = 10

            Case Is < 1000
                StripButtonZoomOut.Enabled = True
                MenuItemZoomOut.Enabled = True
                StripButtonZoomIn.Enabled = True
                MenuItemZoomIn.Enabled = True

            Case Is >= 1000
                'Set Zoomfactor maximum
                StripButtonZoomOut.Enabled = True
                MenuItemZoomOut.Enabled = True
                StripButtonZoomIn.Enabled = False
                MenuItemZoomIn.Enabled = False
                zoomFactor = 1000

        End Select
    End Sub

    Private Sub ZoomAtCenter(ByVal isZoomIn As Boolean)
        Dim isZoomOut As Boolean = False

        Dim ClientRectangle As RectangleF = DiagramView.ClientToDoc(DiagramView.ClientRectangle)

        ' With isZoomOut always False, this branch runs when isZoomIn is False. It enlarges the
        ' visible document area by 10% on each side, so 500 units wide becomes 600 and the view
        ' zooms out.
        If isZoomIn = isZoomOut Then
            ClientRectangle.Inflate(ClientRectangle.Width * 0.1F, ClientRectangle.Height * 0.1F)

        ElseIf isZoomIn = Not isZoomOut Then
            ' Shrinking the area by 10% on each side (500 wide becomes 400) zooms in around the
            ' same centre.
            ClientRectangle.Inflate(-ClientRectangle.Width * 0.1F, -ClientRectangle.Height * 0.1F)

        End If

        DiagramView.ZoomToRect(ClientRectangle)
        ' ZoomFactor is a property passed ByRef, so VB writes the clamped value back to the view
        ' when the call returns.
        ZoomCommandChanges(DiagramView.ZoomFactor)

    End Sub
#End Region

#Region "Drag and Drop on DiagramView"

    Private Sub DiagramView_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles DiagramView.DragEnter
        ' Only file drops get an effect; anything else keeps the default None, so DragDrop is not
        ' raised for it.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.Link
    End Sub

    Private Sub DiagramView_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles DiagramView.DragDrop
        Dim files As String() = e.Data.GetData(DataFormats.FileDrop)

        ' The current model is captured as text before loading so that a failed load can put it
        ' back.
        Dim currentModel As String = Me.SaveModelToString

        Dim isPmfFile As Boolean

        ' The extension is checked on the first file before the count is known, and the match
        ' ignores case, so ".PMF" is accepted as well.
        isPmfFile = files(0).EndsWith(".pmf", True, Nothing)


        ' A drop of more than one file, or of a file without the .pmf extension, is ignored with
        ' no message.
        If files.GetLength(0) = 1 Then

            If isPmfFile = True Then
                ' As File > Open does, the user may first save or keep the current model.
                If Not Me.ValidateModelClose Then Exit Sub

                Try
                    Me.LoadModelFromString(System.IO.File.ReadAllText(files(0)))
                    ' As File > Open does after a successful load.
                    Me.modelFileName = files(0)
                    Me.modelModified = False
                    Me.modelXMLString = System.IO.File.ReadAllText(files(0))
                    ResetEnvironment()
                    Exit Try
                Catch em As Exception
                    ' The previous model is reloaded first and the environment reset afterwards,
                    ' so the user is left on the model they had before the drop.
                    Me.LoadModelFromString(currentModel)
                    Console.WriteLine(em)
                    ResetEnvironment()
                    MessageBox.Show(Path.GetFileName(files(0)) + " is not a valid " + My.Application.Info.ProductName + " file!", My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If

        'Else: nothing is done, no error message is promped

    End Sub

#End Region

#Region "Zooming in and out the Diagram view"
    'Zoom with the mouse wheel:  If CTRL key is pressed zoom-in/out ELSE Scroll-up/down
    Private Sub DiagramView_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DiagramView.MouseWheel
        ' Only Ctrl on its own zooms; Ctrl with Shift or Alt falls through to scrolling.
        If Control.ModifierKeys = Keys.Control Then
            'The zoom is applied in the center of the diagramView (Diagram and/or devicescreen)

            ' get mouse wheel location
            Dim p As PointF = DiagramView.ClientToDoc(e.Location)

            ' increase or decrease the zoom factor
            Dim zoomFactor As Single = e.Delta * SystemInformation.MouseWheelScrollLines / 120

            Dim newZoomFactor As Single = DiagramView.ZoomFactor + zoomFactor

            ' The factor is clamped here before it is applied, so the view never goes past the
            ' 10..1000 range.
            ZoomCommandChanges(newZoomFactor)

            DiagramView.ZoomFactor = newZoomFactor

            ' restore the old point under the mouse
            Dim p2 As PointF = DiagramView.ClientToDoc(e.Location)
            DiagramView.ScrollX -= p2.X - p.X
            DiagramView.ScrollY -= p2.Y - p.Y
        Else
            'The scroll is done upwards and downwards only.
            'Zoom in and out is done with CTRL and mouse scroll
            Dim newValue As Double = DiagramView.ScrollY - e.Delta / 50

            Select Case (newValue)
                Case Is > 1
                    DiagramView.ScrollY = newValue
                Case Else
                    DiagramView.ScrollY = 0
            End Select
        End If
    End Sub
#End Region

#Region "Diagram View Mouse Double-Click"
    Private Sub DiagramView_MouseDoubleCLick(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DiagramView.MouseDoubleClick
        ' A middle button double-click fits the whole diagram, but only while the view has focus.
        If e.Button = System.Windows.Forms.MouseButtons.Middle And DiagramView.ContainsFocus = True Then
            DiagramView.ZoomToFit()
        End If
    End Sub
#End Region

    Private Sub Diagram_Clicked(ByVal sender As Object, ByVal e As MindFusion.Diagramming.DiagramEventArgs) Handles Diagram.Clicked

        'Here we are going to restart properties
        Diagram.Selection.Clear()

        'Also, we have to start the other tabs
        Me.uctPhaseActorSpecificationNew.Populate(Nothing, Nothing)
        Me.uctFinancialCost.Populate(Nothing, Nothing)
        Me.uctPhaseIncome.Populate(Nothing, Nothing)
        Me.uctPhaseInOut.Populate(Nothing)

        ' The tabs that belong to a selected object are taken off until an object is selected
        ' again.
        Me.tabSpecification.TabPages.Remove(Me.TabPagePhaseSpecification)
        Me.tabSpecification.TabPages.Remove(Me.TabPageCostSpecification)
        Me.tabSpecification.TabPages.Remove(Me.TabPageStageIncome)
        Me.tabSpecification.TabPages.Remove(Me.TabPagePhaseInOut)

    End Sub


End Class
