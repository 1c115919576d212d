<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fUsr_WELVANOR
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
  'Non modificarla nell'editor del codice.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.txtPwd = New System.Windows.Forms.TextBox()
    Me.lblUsrOB = New System.Windows.Forms.Label()
    Me.lblPwdOB = New System.Windows.Forms.Label()
    Me.txtUid = New System.Windows.Forms.TextBox()
    Me.btnOK = New System.Windows.Forms.Button()
    Me.btnCancel = New System.Windows.Forms.Button()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.SuspendLayout()
    '
    'txtPwd
    '
    Me.txtPwd.BackColor = System.Drawing.SystemColors.Window
    Me.txtPwd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.txtPwd.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtPwd.Location = New System.Drawing.Point(43, 160)
    Me.txtPwd.Name = "txtPwd"
    Me.txtPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
    Me.txtPwd.Size = New System.Drawing.Size(420, 22)
    Me.txtPwd.TabIndex = 87
    Me.txtPwd.Tag = "pwd"
    '
    'lblUsrOB
    '
    Me.lblUsrOB.AutoSize = True
    Me.lblUsrOB.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblUsrOB.Location = New System.Drawing.Point(42, 88)
    Me.lblUsrOB.Name = "lblUsrOB"
    Me.lblUsrOB.Size = New System.Drawing.Size(107, 14)
    Me.lblUsrOB.TabIndex = 84
    Me.lblUsrOB.Text = "0063 Username"
    '
    'lblPwdOB
    '
    Me.lblPwdOB.AutoSize = True
    Me.lblPwdOB.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblPwdOB.Location = New System.Drawing.Point(40, 143)
    Me.lblPwdOB.Name = "lblPwdOB"
    Me.lblPwdOB.Size = New System.Drawing.Size(105, 14)
    Me.lblPwdOB.TabIndex = 86
    Me.lblPwdOB.Text = "0003 Password"
    '
    'txtUid
    '
    Me.txtUid.BackColor = System.Drawing.SystemColors.Window
    Me.txtUid.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.txtUid.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtUid.Location = New System.Drawing.Point(43, 106)
    Me.txtUid.Name = "txtUid"
    Me.txtUid.Size = New System.Drawing.Size(421, 22)
    Me.txtUid.TabIndex = 85
    Me.txtUid.Tag = "uid"
    '
    'btnOK
    '
    Me.btnOK.Location = New System.Drawing.Point(43, 208)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(186, 39)
    Me.btnOK.TabIndex = 89
    Me.btnOK.Text = "0004 OK"
    Me.btnOK.UseVisualStyleBackColor = True
    '
    'btnCancel
    '
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.Location = New System.Drawing.Point(277, 208)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(186, 39)
    Me.btnCancel.TabIndex = 88
    Me.btnCancel.Text = "0005 Annulla"
    Me.btnCancel.UseVisualStyleBackColor = True
    '
    'Label1
    '
    Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label1.Location = New System.Drawing.Point(42, 22)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(422, 47)
    Me.Label1.TabIndex = 90
    Me.Label1.Text = "0345 Inserisci le nuove credenziali e conferma con 'OK'. Le impostazioni saranno " &
    "subito attive"
    '
    'fUsr_WELVANOR
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.CancelButton = Me.btnCancel
    Me.ClientSize = New System.Drawing.Size(506, 276)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.btnOK)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.txtPwd)
    Me.Controls.Add(Me.lblUsrOB)
    Me.Controls.Add(Me.lblPwdOB)
    Me.Controls.Add(Me.txtUid)
    Me.Font = New System.Drawing.Font("Axel FT01", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "fUsr_WELVANOR"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "0011 Operatore"
    Me.TopMost = True
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents txtPwd As TextBox
  Friend WithEvents lblUsrOB As Label
  Friend WithEvents lblPwdOB As Label
  Friend WithEvents txtUid As TextBox
  Friend WithEvents btnOK As Button
  Friend WithEvents btnCancel As Button
  Friend WithEvents Label1 As Label
End Class
