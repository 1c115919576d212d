Public Class fTrash_WELVANOR
    Inherits Form
    Friend WithEvents mnu As New MenuStrip
    Friend WithEvents tlb As New ToolStrip

    Public Sub LoadTblItems(t As Integer)
    End Sub
End Class
