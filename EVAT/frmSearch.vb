Imports ALNETO.ProcessNetwork
Imports MindFusion.Diagramming
Imports MindFusion.Diagramming.WinForms

''' <summary>
''' The search window of the Edit menu. frmMain makes it ready for each model; the menu that would
''' open it is hidden.
''' </summary>
Public Class frmSearch
    Inherits System.Windows.Forms.Form

    Public theDiagram As Diagram
    Public theView As DiagramView
    Public theModel As EvatModel

    ''' <summary>
    ''' frmMain shows and at once hides this form only to have it ready. Under a window manager
    ''' Mono can map the window after the hide, so that first show only creates the window.
    ''' </summary>
    Protected Overrides Sub SetVisibleCore(value As Boolean)
        If value AndAlso Not IsHandleCreated Then
            CreateHandle()
            Return
        End If
        MyBase.SetVisibleCore(value)
    End Sub

End Class
