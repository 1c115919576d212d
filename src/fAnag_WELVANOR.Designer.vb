<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fAnag_WELVANOR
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
        Me.mnu = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTrash = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDel = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlb = New System.Windows.Forms.ToolStrip()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.btnOpen = New System.Windows.Forms.ToolStripButton()
        Me.btnTrash = New System.Windows.Forms.ToolStripButton()
        Me.btnDel = New System.Windows.Forms.ToolStripButton()
        Me.grd = New Global.DrataRex.mClasses.cGRD()
        Me.mnu.SuspendLayout()
        Me.tlb.SuspendLayout()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'mnu
        '
        Me.mnu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile})
        Me.mnu.Name = "mnu"
        Me.mnu.Text = "mnuAnag"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.mnuOpen, Me.mnuTrash, Me.mnuDel})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Text = "0012 File"
        '
        'mnuNew
        '
        Me.mnuNew.Name = "mnuNew"
        Me.mnuNew.Text = "0023 Nuovo"
        '
        'mnuOpen
        '
        Me.mnuOpen.Name = "mnuOpen"
        Me.mnuOpen.Text = "1204 Apri"
        '
        'mnuTrash
        '
        Me.mnuTrash.Name = "mnuTrash"
        Me.mnuTrash.Text = "1904 Elimina (cestino)"
        '
        'mnuDel
        '
        Me.mnuDel.Name = "mnuDel"
        Me.mnuDel.Text = "0026 Elimina"
        '
        'tlb
        '
        Me.tlb.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnOpen, Me.btnTrash, Me.btnDel})
        Me.tlb.Name = "tlb"
        '
        'btnNew
        '
        Me.btnNew.Image = Global.DrataRex.My.Resources.Resources.ax48_add
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Text = "0023 Nuovo"
        '
        'btnOpen
        '
        Me.btnOpen.Image = Global.DrataRex.My.Resources.Resources.ax48_edit
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Text = "1204 Apri"
        '
        'btnTrash
        '
        Me.btnTrash.Image = Global.DrataRex.My.Resources.Resources.ax48_trash
        Me.btnTrash.Name = "btnTrash"
        Me.btnTrash.Text = "1904 Elimina (cestino)"
        '
        'btnDel
        '
        Me.btnDel.Image = Global.DrataRex.My.Resources.Resources.ax48_delete
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Text = "0026 Elimina"
        '
        'grd
        '
        Me.grd.AllowUserToAddRows = False
        Me.grd.AllowUserToDeleteRows = False
        Me.grd.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd.MultiSelect = False
        Me.grd.Name = "grd"
        Me.grd.RowHeadersVisible = False
        Me.grd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'fAnag_WELVANOR
        '
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.tlb)
        Me.Controls.Add(Me.mnu)
        Me.MainMenuStrip = Me.mnu
        Me.Name = "fAnag_WELVANOR"
        Me.Size = New System.Drawing.Size(640, 400)
        Me.mnu.ResumeLayout(False)
        Me.mnu.PerformLayout()
        Me.tlb.ResumeLayout(False)
        Me.tlb.PerformLayout()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents mnu As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTrash As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlb As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnTrash As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDel As System.Windows.Forms.ToolStripButton
    Friend WithEvents grd As Global.DrataRex.mClasses.cGRD
End Class
