<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fPrgTxt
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
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Ingressi")
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Uscite")
        Me.lsw = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.pnlHDR = New System.Windows.Forms.Panel()
        Me.lblHDR = New System.Windows.Forms.Label()
        Me.txtFolder = New System.Windows.Forms.TextBox()
        Me.lbl = New System.Windows.Forms.Label()
        Me.btnHDR = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.tlbLSW = New System.Windows.Forms.ToolStrip()
        Me.unchk = New System.Windows.Forms.ToolStripButton()
        Me.chk = New System.Windows.Forms.ToolStripButton()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.FBD = New System.Windows.Forms.FolderBrowserDialog()
        Me.OFD = New System.Windows.Forms.OpenFileDialog()
        Me.pnlHDR.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tlbLSW.SuspendLayout()
        Me.SuspendLayout()
        '
        'lsw
        '
        Me.lsw.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lsw.CheckBoxes = True
        Me.lsw.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lsw.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsw.FullRowSelect = True
        Me.lsw.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        ListViewItem3.StateImageIndex = 0
        ListViewItem4.StateImageIndex = 0
        Me.lsw.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem3, ListViewItem4})
        Me.lsw.Location = New System.Drawing.Point(0, 25)
        Me.lsw.Name = "lsw"
        Me.lsw.Size = New System.Drawing.Size(408, 236)
        Me.lsw.TabIndex = 4
        Me.lsw.UseCompatibleStateImageBehavior = False
        Me.lsw.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Width = 393
        '
        'pnlHDR
        '
        Me.pnlHDR.Controls.Add(Me.lblHDR)
        Me.pnlHDR.Controls.Add(Me.txtFolder)
        Me.pnlHDR.Controls.Add(Me.lbl)
        Me.pnlHDR.Controls.Add(Me.btnHDR)
        Me.pnlHDR.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHDR.Location = New System.Drawing.Point(0, 0)
        Me.pnlHDR.Name = "pnlHDR"
        Me.pnlHDR.Size = New System.Drawing.Size(460, 115)
        Me.pnlHDR.TabIndex = 10
        '
        'lblHDR
        '
        Me.lblHDR.Location = New System.Drawing.Point(21, 14)
        Me.lblHDR.Name = "lblHDR"
        Me.lblHDR.Size = New System.Drawing.Size(411, 51)
        Me.lblHDR.TabIndex = 6
        Me.lblHDR.Text = "2098 Imposta il percorso della cartella nella quale esportare i dati, seleziona gl" & _
    "i oggetti di interesse e clicca sul pulsante ""Esporta""."
        '
        'txtFolder
        '
        Me.txtFolder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFolder.Location = New System.Drawing.Point(24, 82)
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.ReadOnly = True
        Me.txtFolder.Size = New System.Drawing.Size(358, 22)
        Me.txtFolder.TabIndex = 1
        '
        'lbl
        '
        Me.lbl.AutoSize = True
        Me.lbl.Location = New System.Drawing.Point(21, 65)
        Me.lbl.Name = "lbl"
        Me.lbl.Size = New System.Drawing.Size(21, 14)
        Me.lbl.TabIndex = 5
        Me.lbl.Text = "lbl"
        '
        'btnHDR
        '
        Me.btnHDR.Image = My.Resources.Resources.ax24_find
        Me.btnHDR.Location = New System.Drawing.Point(388, 66)
        Me.btnHDR.Name = "btnHDR"
        Me.btnHDR.Size = New System.Drawing.Size(44, 39)
        Me.btnHDR.TabIndex = 2
        Me.btnHDR.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lsw)
        Me.Panel1.Controls.Add(Me.tlbLSW)
        Me.Panel1.Location = New System.Drawing.Point(24, 124)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(408, 261)
        Me.Panel1.TabIndex = 8
        '
        'tlbLSW
        '
        Me.tlbLSW.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tlbLSW.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tlbLSW.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.unchk, Me.chk})
        Me.tlbLSW.Location = New System.Drawing.Point(0, 0)
        Me.tlbLSW.Name = "tlbLSW"
        Me.tlbLSW.Size = New System.Drawing.Size(408, 25)
        Me.tlbLSW.TabIndex = 3
        Me.tlbLSW.Text = "ToolStrip1"
        '
        'unchk
        '
        Me.unchk.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.unchk.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.unchk.Image = My.Resources.Resources.ax16_empty
        Me.unchk.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.unchk.Name = "unchk"
        Me.unchk.Size = New System.Drawing.Size(23, 22)
        Me.unchk.Text = "1748 Deseleziona tutti"
        '
        'chk
        '
        Me.chk.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.chk.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.chk.Image = My.Resources.Resources.ax16_ok2
        Me.chk.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.chk.Name = "chk"
        Me.chk.Size = New System.Drawing.Size(23, 22)
        Me.chk.Text = "1747 Seleziona tutti"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(305, 404)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(127, 39)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "0005 Annulla"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(24, 404)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(123, 39)
        Me.btnOK.TabIndex = 9
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'OFD
        '
        Me.OFD.FileName = "OpenFileDialog1"
        '
        'fPrgTxt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(460, 455)
        Me.Controls.Add(Me.pnlHDR)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "fPrgTxt"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "fPrgTxt"
        Me.pnlHDR.ResumeLayout(False)
        Me.pnlHDR.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.tlbLSW.ResumeLayout(False)
        Me.tlbLSW.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lsw As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents pnlHDR As System.Windows.Forms.Panel
    Friend WithEvents lblHDR As System.Windows.Forms.Label
    Friend WithEvents txtFolder As System.Windows.Forms.TextBox
    Friend WithEvents lbl As System.Windows.Forms.Label
    Friend WithEvents btnHDR As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents tlbLSW As System.Windows.Forms.ToolStrip
    Friend WithEvents unchk As System.Windows.Forms.ToolStripButton
    Friend WithEvents chk As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents FBD As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents OFD As System.Windows.Forms.OpenFileDialog
End Class
