Public Class fMem_WELVANOR
    Inherits Form
    Friend WithEvents mnu As New MenuStrip
    Friend WithEvents tlb As New ToolStrip
    Public myPrgFile As String
    Public myMemFile As String
End Class
