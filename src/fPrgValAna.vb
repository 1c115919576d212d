''' <summary>
''' The analog readings of the panel that a programming session is connected to: the voltage and
''' the raw ADC value of the latest reading.
''' </summary>
Public Class fPrgValAna

    Public Caller As cComm2

    Private Sub fPrgValAna_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetFormLayout(Me, fMain_WELVANOR, myCfgDrawing, 0)
        Text = IO.Path.GetFileName(Tag)
        lblA.Font = New Font(Font.FontFamily, 20, FontStyle.Bold)
    End Sub

    Public Sub SetValue(A As Single, Adc As Integer)
        lblA.Text = A.ToString("0.00") & " V"
        lblAdc.Text = "ADC " & Adc.ToString
    End Sub
End Class
