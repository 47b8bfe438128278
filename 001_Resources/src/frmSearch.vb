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

End Class
