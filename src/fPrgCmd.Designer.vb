<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fPrgCmd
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
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fPrgCmd))
Dim ListViewGroup1 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("0100 Sistema", System.Windows.Forms.HorizontalAlignment.Left)
Dim ListViewGroup2 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("0154 ingressi", System.Windows.Forms.HorizontalAlignment.Left)
Dim ListViewGroup3 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("0197 Utente", System.Windows.Forms.HorizontalAlignment.Left)
Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("0517 Imposta Data/ora", 0)
Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("0333 Riavvio", 6)
Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("1973 Test comunicazione (autotest)", 3)
Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("1971 Simula codice utente su tastiera", 1)
Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("1972 Simula codice utente su lettore di prossimità", 2)
Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("2027 Walk test", 4)
Dim ListViewItem7 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("2028 Stop Walk Test", 5)
Me.DT = New System.Windows.Forms.DateTimePicker()
Me.btnPrevious = New System.Windows.Forms.Button()
Me.btnOK = New System.Windows.Forms.Button()
Me.cmb = New System.Windows.Forms.ComboBox()
Me.cmb2 = New System.Windows.Forms.ComboBox()
Me.lbl = New System.Windows.Forms.Label()
Me.img = New System.Windows.Forms.PictureBox()
Me.lsw = New System.Windows.Forms.ListView()
Me.iml = New System.Windows.Forms.ImageList(Me.components)
Me.pnl = New System.Windows.Forms.Panel()
Me.btnNext = New System.Windows.Forms.Button()
Me.btnCancel = New System.Windows.Forms.Button()
CType(Me.img, System.ComponentModel.ISupportInitialize).BeginInit()
Me.pnl.SuspendLayout()
Me.SuspendLayout()
'
'DT
'
Me.DT.CustomFormat = "ddd dd MMM yyyy, HH:mm:ss"
Me.DT.Format = System.Windows.Forms.DateTimePickerFormat.Custom
Me.DT.Location = New System.Drawing.Point(68, 76)
Me.DT.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
Me.DT.Name = "DT"
Me.DT.Size = New System.Drawing.Size(236, 22)
Me.DT.TabIndex = 0
Me.DT.Visible = False
'
'btnPrevious
'
Me.btnPrevious.DialogResult = System.Windows.Forms.DialogResult.Cancel
Me.btnPrevious.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.btnPrevious.Location = New System.Drawing.Point(0, 395)
Me.btnPrevious.Name = "btnPrevious"
Me.btnPrevious.Size = New System.Drawing.Size(128, 33)
Me.btnPrevious.TabIndex = 3
Me.btnPrevious.Text = "1290 Indietro"
Me.btnPrevious.UseVisualStyleBackColor = True
'
'btnOK
'
Me.btnOK.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.btnOK.Location = New System.Drawing.Point(194, 395)
Me.btnOK.Name = "btnOK"
Me.btnOK.Size = New System.Drawing.Size(128, 33)
Me.btnOK.TabIndex = 4
Me.btnOK.Text = "0625 Avvia"
Me.btnOK.UseVisualStyleBackColor = True
'
'cmb
'
Me.cmb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.cmb.FormattingEnabled = True
Me.cmb.Location = New System.Drawing.Point(68, 173)
Me.cmb.Name = "cmb"
Me.cmb.Size = New System.Drawing.Size(236, 22)
Me.cmb.TabIndex = 6
'
'cmb2
'
Me.cmb2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.cmb2.FormattingEnabled = True
Me.cmb2.Location = New System.Drawing.Point(68, 120)
Me.cmb2.Name = "cmb2"
Me.cmb2.Size = New System.Drawing.Size(236, 22)
Me.cmb2.TabIndex = 7
'
'lbl
'
Me.lbl.Location = New System.Drawing.Point(65, 13)
Me.lbl.Name = "lbl"
Me.lbl.Size = New System.Drawing.Size(243, 48)
Me.lbl.TabIndex = 13
Me.lbl.Tag = "HDR"
Me.lbl.Text = "Simulazione codice utente su tastiera"
'
'img
'
Me.img.Image = CType(resources.GetObject("img.Image"), System.Drawing.Image)
Me.img.Location = New System.Drawing.Point(8, 13)
Me.img.Name = "img"
Me.img.Size = New System.Drawing.Size(48, 48)
Me.img.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
Me.img.TabIndex = 22
Me.img.TabStop = False
'
'lsw
'
Me.lsw.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.lsw.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
Me.lsw.FullRowSelect = True
ListViewGroup1.Header = "0100 Sistema"
ListViewGroup1.Name = "gSY"
ListViewGroup2.Header = "0154 ingressi"
ListViewGroup2.Name = "gZO"
ListViewGroup3.Header = "0197 Utente"
ListViewGroup3.Name = "gCU"
Me.lsw.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup1, ListViewGroup2, ListViewGroup3})
Me.lsw.HideSelection = False
ListViewItem1.Group = ListViewGroup1
ListViewItem1.Tag = "15"
ListViewItem2.Group = ListViewGroup1
ListViewItem2.Tag = "133"
ListViewItem3.Group = ListViewGroup1
ListViewItem3.Tag = "123"
ListViewItem4.Group = ListViewGroup3
ListViewItem4.Tag = "121"
ListViewItem5.Group = ListViewGroup3
ListViewItem5.Tag = "122"
ListViewItem6.Group = ListViewGroup2
ListViewItem6.Tag = "128"
ListViewItem7.Group = ListViewGroup2
ListViewItem7.Tag = "129"
Me.lsw.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5, ListViewItem6, ListViewItem7})
Me.lsw.LargeImageList = Me.iml
Me.lsw.Location = New System.Drawing.Point(12, 12)
Me.lsw.MultiSelect = False
Me.lsw.Name = "lsw"
Me.lsw.Size = New System.Drawing.Size(322, 380)
Me.lsw.SmallImageList = Me.iml
Me.lsw.TabIndex = 0
Me.lsw.TileSize = New System.Drawing.Size(250, 48)
Me.lsw.UseCompatibleStateImageBehavior = False
Me.lsw.View = System.Windows.Forms.View.Tile
'
'iml
'
Me.iml.ImageStream = CType(resources.GetObject("iml.ImageStream"), System.Windows.Forms.ImageListStreamer)
Me.iml.TransparentColor = System.Drawing.Color.Transparent
Me.iml.Images.SetKeyName(0, "ax48_clock.png")
Me.iml.Images.SetKeyName(1, "ax48_user.png")
Me.iml.Images.SetKeyName(2, "ax48_user2.png")
Me.iml.Images.SetKeyName(3, "ax48_comm.png")
Me.iml.Images.SetKeyName(4, "ax48_wt.png")
Me.iml.Images.SetKeyName(5, "ax48_wt_stop.png")
Me.iml.Images.SetKeyName(6, "ax24_reset.png")
'
'pnl
'
Me.pnl.Controls.Add(Me.img)
Me.pnl.Controls.Add(Me.btnPrevious)
Me.pnl.Controls.Add(Me.btnOK)
Me.pnl.Controls.Add(Me.DT)
Me.pnl.Controls.Add(Me.lbl)
Me.pnl.Controls.Add(Me.cmb)
Me.pnl.Controls.Add(Me.cmb2)
Me.pnl.Location = New System.Drawing.Point(361, 12)
Me.pnl.Name = "pnl"
Me.pnl.Size = New System.Drawing.Size(322, 438)
Me.pnl.TabIndex = 27
'
'btnNext
'
Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
Me.btnNext.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.btnNext.Location = New System.Drawing.Point(206, 407)
Me.btnNext.Name = "btnNext"
Me.btnNext.Size = New System.Drawing.Size(128, 33)
Me.btnNext.TabIndex = 28
Me.btnNext.Text = "0004 OK"
Me.btnNext.UseVisualStyleBackColor = True
'
'btnCancel
'
Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
Me.btnCancel.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.btnCancel.Location = New System.Drawing.Point(12, 407)
Me.btnCancel.Name = "btnCancel"
Me.btnCancel.Size = New System.Drawing.Size(128, 33)
Me.btnCancel.TabIndex = 29
Me.btnCancel.Text = "0005 Annulla"
Me.btnCancel.UseVisualStyleBackColor = True
'
'fPrgCmd
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.CancelButton = Me.btnCancel
Me.ClientSize = New System.Drawing.Size(345, 452)
Me.Controls.Add(Me.pnl)
Me.Controls.Add(Me.btnCancel)
Me.Controls.Add(Me.btnNext)
Me.Controls.Add(Me.lsw)
Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
Me.MaximizeBox = False
Me.MinimizeBox = False
Me.Name = "fPrgCmd"
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
Me.Text = "1974 Comandi di test"
Me.TopMost = True
CType(Me.img, System.ComponentModel.ISupportInitialize).EndInit()
Me.pnl.ResumeLayout(False)
Me.pnl.PerformLayout()
Me.ResumeLayout(False)

End Sub
    Friend WithEvents DT As DateTimePicker
    Friend WithEvents btnPrevious As Button
    Friend WithEvents btnOK As Button
    Friend WithEvents cmb As ComboBox
    Friend WithEvents cmb2 As ComboBox
    Friend WithEvents lbl As Label
    Friend WithEvents img As PictureBox
    Friend WithEvents lsw As ListView
    Friend WithEvents iml As ImageList
    Friend WithEvents pnl As Panel
    Friend WithEvents btnNext As Button
    Friend WithEvents btnCancel As Button
End Class
