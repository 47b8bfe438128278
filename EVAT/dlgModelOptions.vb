Imports ALNETO.ProcessNetwork

''' <summary>
''' The model options dialog of the Edit menu, whose menu item is hidden.
''' </summary>
Public Class dlgModelOptions
    Inherits System.Windows.Forms.Form

    Public theModel As EvatModel

End Class
