Public Class fPrgValAna
    Inherits Form
    Public Caller As cComm2

    Public Sub SetValue(A As Single, Adc As Integer)
    End Sub
End Class
