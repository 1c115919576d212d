<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fCfgLayout
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtHDR = New System.Windows.Forms.TextBox()
        Me.btnHDR = New System.Windows.Forms.Button()
        Me.grp1 = New System.Windows.Forms.GroupBox()
        Me.lblHdr = New System.Windows.Forms.LinkLabel()
        Me.grp2 = New System.Windows.Forms.GroupBox()
        Me.lblLogo = New System.Windows.Forms.LinkLabel()
        Me.txtLogo = New System.Windows.Forms.TextBox()
        Me.btnLogo = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSignature = New System.Windows.Forms.TextBox()
        Me.txtLink = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.OFD = New System.Windows.Forms.OpenFileDialog()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.grp1.SuspendLayout()
        Me.grp2.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtHDR
        '
        Me.txtHDR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHDR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHDR.Location = New System.Drawing.Point(10, 33)
        Me.txtHDR.Name = "txtHDR"
        Me.txtHDR.Size = New System.Drawing.Size(412, 23)
        Me.txtHDR.TabIndex = 1
        '
        'btnHDR
        '
        Me.btnHDR.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHDR.Image = My.Resources.Resources.ax24_find
        Me.btnHDR.Location = New System.Drawing.Point(428, 28)
        Me.btnHDR.Name = "btnHDR"
        Me.btnHDR.Size = New System.Drawing.Size(32, 32)
        Me.btnHDR.TabIndex = 2
        Me.btnHDR.UseVisualStyleBackColor = True
        '
        'grp1
        '
        Me.grp1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grp1.Controls.Add(Me.lblHdr)
        Me.grp1.Controls.Add(Me.txtHDR)
        Me.grp1.Controls.Add(Me.btnHDR)
        Me.grp1.Location = New System.Drawing.Point(12, 22)
        Me.grp1.Name = "grp1"
        Me.grp1.Size = New System.Drawing.Size(473, 82)
        Me.grp1.TabIndex = 62
        Me.grp1.TabStop = False
        Me.grp1.Text = "0701 Intestazione"
        '
        'lblHdr
        '
        Me.lblHdr.AutoEllipsis = True
        Me.lblHdr.AutoSize = True
        Me.lblHdr.BackColor = System.Drawing.SystemColors.Control
        Me.lblHdr.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHdr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHdr.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lblHdr.LinkColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblHdr.Location = New System.Drawing.Point(10, 59)
        Me.lblHdr.Name = "lblHdr"
        Me.lblHdr.Size = New System.Drawing.Size(130, 13)
        Me.lblHdr.TabIndex = 63
        Me.lblHdr.TabStop = True
        Me.lblHdr.Tag = "NOTE"
        Me.lblHdr.Text = "0727 Il file non esiste"
        Me.lblHdr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblHdr.Visible = False
        Me.lblHdr.VisitedLinkColor = System.Drawing.SystemColors.ControlText
        '
        'grp2
        '
        Me.grp2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grp2.Controls.Add(Me.lblLogo)
        Me.grp2.Controls.Add(Me.txtLogo)
        Me.grp2.Controls.Add(Me.btnLogo)
        Me.grp2.Controls.Add(Me.Label1)
        Me.grp2.Controls.Add(Me.txtSignature)
        Me.grp2.Location = New System.Drawing.Point(13, 110)
        Me.grp2.Name = "grp2"
        Me.grp2.Size = New System.Drawing.Size(471, 164)
        Me.grp2.TabIndex = 63
        Me.grp2.TabStop = False
        Me.grp2.Text = "1229 Firma"
        '
        'lblLogo
        '
        Me.lblLogo.AutoEllipsis = True
        Me.lblLogo.AutoSize = True
        Me.lblLogo.BackColor = System.Drawing.SystemColors.Control
        Me.lblLogo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLogo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLogo.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lblLogo.LinkColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblLogo.Location = New System.Drawing.Point(9, 142)
        Me.lblLogo.Name = "lblLogo"
        Me.lblLogo.Size = New System.Drawing.Size(130, 13)
        Me.lblLogo.TabIndex = 64
        Me.lblLogo.TabStop = True
        Me.lblLogo.Tag = "NOTE"
        Me.lblLogo.Text = "0727 Il file non esiste"
        Me.lblLogo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLogo.Visible = False
        Me.lblLogo.VisitedLinkColor = System.Drawing.SystemColors.ControlText
        '
        'txtLogo
        '
        Me.txtLogo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLogo.Location = New System.Drawing.Point(9, 116)
        Me.txtLogo.Name = "txtLogo"
        Me.txtLogo.Size = New System.Drawing.Size(412, 23)
        Me.txtLogo.TabIndex = 4
        '
        'btnLogo
        '
        Me.btnLogo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLogo.Image = My.Resources.Resources.ax24_find
        Me.btnLogo.Location = New System.Drawing.Point(427, 110)
        Me.btnLogo.Name = "btnLogo"
        Me.btnLogo.Size = New System.Drawing.Size(32, 32)
        Me.btnLogo.TabIndex = 5
        Me.btnLogo.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 97)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "0700 logo"
        '
        'txtSignature
        '
        Me.txtSignature.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSignature.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSignature.Location = New System.Drawing.Point(9, 31)
        Me.txtSignature.Multiline = True
        Me.txtSignature.Name = "txtSignature"
        Me.txtSignature.Size = New System.Drawing.Size(450, 49)
        Me.txtSignature.TabIndex = 3
        '
        'txtLink
        '
        Me.txtLink.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLink.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLink.Location = New System.Drawing.Point(22, 309)
        Me.txtLink.Name = "txtLink"
        Me.txtLink.Size = New System.Drawing.Size(450, 23)
        Me.txtLink.TabIndex = 6
        Me.txtLink.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(19, 290)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 16)
        Me.Label2.TabIndex = 64
        Me.Label2.Text = "1230 Link"
        Me.Label2.Visible = False
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(248, 351)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(109, 34)
        Me.btnSave.TabIndex = 8
        Me.btnSave.Text = "0004 OK"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(363, 351)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(109, 34)
        Me.btnCancel.TabIndex = 0
        Me.btnCancel.Text = "0005 Annulla"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'OFD
        '
        Me.OFD.FileName = "OpenFileDialog1"
        '
        'btnPreview
        '
        Me.btnPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPreview.Location = New System.Drawing.Point(22, 351)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(109, 34)
        Me.btnPreview.TabIndex = 7
        Me.btnPreview.Text = "0510 Antep"
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'fCfgLayout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(498, 397)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.grp2)
        Me.Controls.Add(Me.grp1)
        Me.Controls.Add(Me.txtLink)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "fCfgLayout"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "1238 Layout"
        Me.grp1.ResumeLayout(False)
        Me.grp1.PerformLayout()
        Me.grp2.ResumeLayout(False)
        Me.grp2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtHDR As System.Windows.Forms.TextBox
    Friend WithEvents btnHDR As System.Windows.Forms.Button
    Friend WithEvents grp1 As System.Windows.Forms.GroupBox
    Friend WithEvents grp2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtLogo As System.Windows.Forms.TextBox
    Friend WithEvents btnLogo As System.Windows.Forms.Button
    Friend WithEvents txtLink As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSignature As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents OFD As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblHdr As System.Windows.Forms.LinkLabel
    Friend WithEvents lblLogo As System.Windows.Forms.LinkLabel
    Friend WithEvents btnPreview As System.Windows.Forms.Button
End Class
