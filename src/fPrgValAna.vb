''' <summary>
''' The analog readings of the panel that a programming session is connected to: the voltage and
''' the raw ADC value of the latest reading.
''' </summary>
Public Class fPrgValAna
    Inherits Form

    Public Caller As cComm2
    Friend WithEvents lblA As New Label With {.Dock = DockStyle.Top, .Height = 48, .TextAlign = ContentAlignment.MiddleCenter}
    Friend WithEvents lblAdc As New Label With {.Dock = DockStyle.Top, .Height = 28, .TextAlign = ContentAlignment.MiddleCenter}

    Public Sub New()
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        ClientSize = New Size(240, 80)
        Controls.AddRange({lblAdc, lblA})
    End Sub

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
