Public Class fPnlList_WELVANOR
    Inherits Form
    Public txtCaller As TextBox
End Class
