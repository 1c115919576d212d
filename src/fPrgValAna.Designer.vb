<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fPrgValAna
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblA = New System.Windows.Forms.Label()
        Me.lblAdc = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblA
        '
        Me.lblA.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblA.Location = New System.Drawing.Point(0, 0)
        Me.lblA.Name = "lblA"
        Me.lblA.Size = New System.Drawing.Size(240, 48)
        Me.lblA.TabIndex = 1
        Me.lblA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAdc
        '
        Me.lblAdc.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblAdc.Location = New System.Drawing.Point(0, 48)
        Me.lblAdc.Name = "lblAdc"
        Me.lblAdc.Size = New System.Drawing.Size(240, 28)
        Me.lblAdc.TabIndex = 0
        Me.lblAdc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fPrgValAna
        '
        Me.ClientSize = New System.Drawing.Size(240, 80)
        Me.Controls.Add(Me.lblAdc)
        Me.Controls.Add(Me.lblA)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "fPrgValAna"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblA As System.Windows.Forms.Label
    Friend WithEvents lblAdc As System.Windows.Forms.Label
End Class
