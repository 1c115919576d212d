<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fLogin_WELVANOR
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fLogin_WELVANOR))
        Me.txtUID = New System.Windows.Forms.TextBox()
        Me.txtPWD = New System.Windows.Forms.TextBox()
        Me.lblUID = New System.Windows.Forms.Label()
        Me.lblPWD = New System.Windows.Forms.Label()
        Me.lblV = New System.Windows.Forms.Label()
        Me.lblTaltavio = New System.Windows.Forms.LinkLabel()
        Me.pnlPIC = New System.Windows.Forms.Panel()
        Me.lblT = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.pnlPIC.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtUID
        '
        Me.txtUID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUID.Font = New System.Drawing.Font("AxFt01", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUID.Location = New System.Drawing.Point(79, 244)
        Me.txtUID.Name = "txtUID"
        Me.txtUID.Size = New System.Drawing.Size(344, 22)
        Me.txtUID.TabIndex = 0
        Me.txtUID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPWD
        '
        Me.txtPWD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPWD.Font = New System.Drawing.Font("AxFt01", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPWD.Location = New System.Drawing.Point(79, 298)
        Me.txtPWD.Name = "txtPWD"
        Me.txtPWD.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPWD.Size = New System.Drawing.Size(344, 22)
        Me.txtPWD.TabIndex = 1
        Me.txtPWD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblUID
        '
        Me.lblUID.BackColor = System.Drawing.Color.Transparent
        Me.lblUID.Font = New System.Drawing.Font("AxFt01", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUID.Location = New System.Drawing.Point(79, 227)
        Me.lblUID.Name = "lblUID"
        Me.lblUID.Size = New System.Drawing.Size(344, 13)
        Me.lblUID.TabIndex = 2
        Me.lblUID.Text = "0063 Nome utente"
        Me.lblUID.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblPWD
        '
        Me.lblPWD.BackColor = System.Drawing.Color.Transparent
        Me.lblPWD.Font = New System.Drawing.Font("AxFt01", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPWD.Location = New System.Drawing.Point(79, 282)
        Me.lblPWD.Name = "lblPWD"
        Me.lblPWD.Size = New System.Drawing.Size(344, 12)
        Me.lblPWD.TabIndex = 3
        Me.lblPWD.Text = "0003 Password"
        Me.lblPWD.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblV
        '
        Me.lblV.BackColor = System.Drawing.Color.Transparent
        Me.lblV.Font = New System.Drawing.Font("AxFt01", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblV.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblV.Location = New System.Drawing.Point(100, 181)
        Me.lblV.Name = "lblV"
        Me.lblV.Size = New System.Drawing.Size(298, 16)
        Me.lblV.TabIndex = 6
        Me.lblV.Text = "3025 versione"
        Me.lblV.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTaltavio
        '
        Me.lblTaltavio.BackColor = System.Drawing.Color.Transparent
        Me.lblTaltavio.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblTaltavio.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaltavio.ForeColor = System.Drawing.Color.Black
        Me.lblTaltavio.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lblTaltavio.LinkColor = System.Drawing.Color.Black
        Me.lblTaltavio.Location = New System.Drawing.Point(0, 392)
        Me.lblTaltavio.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTaltavio.Name = "lblTaltavio"
        Me.lblTaltavio.Size = New System.Drawing.Size(500, 34)
        Me.lblTaltavio.TabIndex = 9
        Me.lblTaltavio.TabStop = True
        Me.lblTaltavio.Text = "Contoso Srl - www.contoso.example"
        Me.lblTaltavio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlPIC
        '
        Me.pnlPIC.BackColor = System.Drawing.Color.Gold
        Me.pnlPIC.BackgroundImage = CType(resources.GetObject("pnlPIC.BackgroundImage"), System.Drawing.Image)
        Me.pnlPIC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlPIC.Controls.Add(Me.lblT)
        Me.pnlPIC.Controls.Add(Me.btnOK)
        Me.pnlPIC.Controls.Add(Me.lblV)
        Me.pnlPIC.Controls.Add(Me.lblTaltavio)
        Me.pnlPIC.Controls.Add(Me.txtPWD)
        Me.pnlPIC.Controls.Add(Me.txtUID)
        Me.pnlPIC.Controls.Add(Me.lblUID)
        Me.pnlPIC.Controls.Add(Me.lblPWD)
        Me.pnlPIC.Location = New System.Drawing.Point(0, 0)
        Me.pnlPIC.Name = "pnlPIC"
        Me.pnlPIC.Size = New System.Drawing.Size(500, 426)
        Me.pnlPIC.TabIndex = 11
        '
        'lblT
        '
        Me.lblT.BackColor = System.Drawing.Color.Transparent
        Me.lblT.Font = New System.Drawing.Font("AxFt01", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblT.Location = New System.Drawing.Point(3, 131)
        Me.lblT.Name = "lblT"
        Me.lblT.Size = New System.Drawing.Size(494, 43)
        Me.lblT.TabIndex = 10
        Me.lblT.Text = "By-alarm Manager"
        Me.lblT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnOK
        '
        Me.btnOK.AutoSize = True
        Me.btnOK.BackColor = System.Drawing.SystemColors.Control
        Me.btnOK.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnOK.FlatAppearance.BorderSize = 0
        Me.btnOK.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnOK.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnOK.Location = New System.Drawing.Point(182, 342)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(130, 33)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "0004 OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 1
        '
        'fLogin_WELVANOR
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.SteelBlue
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(715, 505)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlPIC)
        Me.Font = New System.Drawing.Font("AxFt01", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fLogin_WELVANOR"
        Me.Opacity = 0R
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Login"
        Me.TransparencyKey = System.Drawing.Color.SteelBlue
        Me.pnlPIC.ResumeLayout(False)
        Me.pnlPIC.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtUID As System.Windows.Forms.TextBox
    Friend WithEvents txtPWD As System.Windows.Forms.TextBox
    Friend WithEvents lblUID As System.Windows.Forms.Label
    Friend WithEvents lblPWD As System.Windows.Forms.Label
    Friend WithEvents lblV As System.Windows.Forms.Label
    Friend WithEvents lblTaltavio As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlPIC As System.Windows.Forms.Panel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblT As Label
End Class
