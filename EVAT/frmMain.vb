' Holds the main form's state: the model being edited with its file name and unsaved-change flag,
' the view mode, and one property object for each selectable element kind. The constructor only
' builds the designer controls.
Imports MindFusion.Diagramming
Imports MindFusion.Diagramming.WinForms

Imports ALNETO.ProcessNetwork
Imports ALNETO.Configuration

Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository

Imports System.Drawing.Drawing2D

Partial Public Class frmMain

#Region "Class variable declarations"
    Public model As New EvatModel

    Private modelModified As Boolean = False

    Public modelFileName As String = String.Empty

    Private viewMode As ViewModeEnum = ViewModeEnum.DefaultView

    Private modelXMLString As String = String.Empty
    Private nextActorNum As Long = 1
#End Region

#Region "Delegate property declarations"
    ''' <summary>
    ''' Declared WithEvents so that Handles clauses in this class receive these objects' events, and
    ''' created with the form so none is Nothing at first.
    ''' </summary>
    Private WithEvents selProcessProps As New ProcessProps
    Private WithEvents selInputNodeProps As New InputNodeProps
    Private WithEvents selOutputNodeProps As New OutputNodeProps
    Private WithEvents selJunctionProps As New JunctionProps
    Private WithEvents selLinkProps As New LinkProps
    Private WithEvents selPhaseProps As New PhaseProps
    Private WithEvents selResourceProps As New ResourceProps
    Private WithEvents selActorProps As New ActorProps
#End Region

    Private searchForm As frmSearch

#Region "Booleans to control disabling of certain events and flagging of whether data is unsaved"
    ''' <summary>
    ''' All three start False, so the related events run normally until code sets them.
    ''' </summary>
    Private disableDiagramDeleteEvents As Boolean = False
    Private disableDiagramActivateEvents As Boolean = False
    Private disableTreesSelectEvents As Boolean = False
#End Region

#Region "Tab page stuff"
    Private oldSpecificationTab As TabPage
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
