Public Class fAnag_WELVANOR
    Inherits Form
    Friend WithEvents mnu As New MenuStrip
    Friend WithEvents tlb As New ToolStrip
    Public myCn As System.Data.OleDb.OleDbConnection
    Public mySql As String
    Public myType As Integer

    Public Sub Set_Trash()
    End Sub

    Public Sub GRD_RefreshData()
    End Sub
End Class
