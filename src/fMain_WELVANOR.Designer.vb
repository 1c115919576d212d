<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fMain_WELVANOR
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fMain_WELVANOR))
        Me.mnu = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSep = New System.Windows.Forms.ToolStripSeparator()
        Me.ApriToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuOpenAnag = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuTrash = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLang = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTrash2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuIcon16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuIcon32 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuIcon48 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMDI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCfgLayout = New System.Windows.Forms.ToolStripMenuItem()
        Me.sep9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuOper = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWin = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWinCascata = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWinVert = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWinHor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuWeb = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuInfoSW = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnOpen = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnuArchive = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlb = New System.Windows.Forms.ToolStrip()
        Me.btnSep = New System.Windows.Forms.ToolStripSeparator()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.EventiAttesiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu.SuspendLayout()
        Me.tlb.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnu
        '
        Me.mnu.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnu.GripMargin = New System.Windows.Forms.Padding(0)
        Me.mnu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuWin, Me.mnuInfo})
        Me.mnu.Location = New System.Drawing.Point(0, 0)
        Me.mnu.MdiWindowListItem = Me.mnuWin
        Me.mnu.Name = "mnu"
        Me.mnu.Padding = New System.Windows.Forms.Padding(0)
        Me.mnu.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.mnu.ShowItemToolTips = True
        Me.mnu.Size = New System.Drawing.Size(984, 34)
        Me.mnu.Stretch = False
        Me.mnu.TabIndex = 4
        Me.mnu.Text = "mnu"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSep, Me.ApriToolStripMenuItem, Me.mnuTrash, Me.ToolStripSeparator5, Me.ToolStripMenuItem1, Me.ToolStripSeparator7, Me.mnuExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Padding = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.mnuFile.Size = New System.Drawing.Size(83, 34)
        Me.mnuFile.Text = "0012 File"
        '
        'mnuSep
        '
        Me.mnuSep.Name = "mnuSep"
        Me.mnuSep.Size = New System.Drawing.Size(261, 6)
        '
        'ApriToolStripMenuItem
        '
        Me.ApriToolStripMenuItem.DropDown = Me.cmnuOpenAnag
        Me.ApriToolStripMenuItem.Name = "ApriToolStripMenuItem"
        Me.ApriToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.ApriToolStripMenuItem.Text = "1331 Elenco impianti"
        '
        'cmnuOpenAnag
        '
        Me.cmnuOpenAnag.Name = "cmnuOpenAnag"
        Me.cmnuOpenAnag.Size = New System.Drawing.Size(61, 4)
        '
        'mnuTrash
        '
        Me.mnuTrash.Image = CType(resources.GetObject("mnuTrash.Image"), System.Drawing.Image)
        Me.mnuTrash.Name = "mnuTrash"
        Me.mnuTrash.Size = New System.Drawing.Size(264, 22)
        Me.mnuTrash.Text = "1847 Apri cestino"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(261, 6)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLang, Me.mnuTrash2, Me.ToolStripSeparator8, Me.ToolStripMenuItem2, Me.mnuMDI, Me.ToolStripSeparator12, Me.mnuCfgLayout, Me.sep9, Me.mnuOper})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(264, 22)
        Me.ToolStripMenuItem1.Text = "1062 impostazioni di sistema"
        '
        'mnuLang
        '
        Me.mnuLang.Name = "mnuLang"
        Me.mnuLang.Size = New System.Drawing.Size(319, 22)
        Me.mnuLang.Text = "0107 Lingua di sistema"
        '
        'mnuTrash2
        '
        Me.mnuTrash2.Checked = True
        Me.mnuTrash2.CheckOnClick = True
        Me.mnuTrash2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuTrash2.Name = "mnuTrash2"
        Me.mnuTrash2.Size = New System.Drawing.Size(319, 22)
        Me.mnuTrash2.Text = "1915 Cestino attivo"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(316, 6)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuIcon16, Me.mnuIcon32, Me.mnuIcon48})
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(319, 22)
        Me.ToolStripMenuItem2.Text = "1916 Visualizza icone"
        '
        'mnuIcon16
        '
        Me.mnuIcon16.CheckOnClick = True
        Me.mnuIcon16.Name = "mnuIcon16"
        Me.mnuIcon16.Size = New System.Drawing.Size(159, 22)
        Me.mnuIcon16.Text = "1917 Piccole"
        '
        'mnuIcon32
        '
        Me.mnuIcon32.CheckOnClick = True
        Me.mnuIcon32.Name = "mnuIcon32"
        Me.mnuIcon32.Size = New System.Drawing.Size(159, 22)
        Me.mnuIcon32.Text = "1918 Medie"
        '
        'mnuIcon48
        '
        Me.mnuIcon48.CheckOnClick = True
        Me.mnuIcon48.Name = "mnuIcon48"
        Me.mnuIcon48.Size = New System.Drawing.Size(159, 22)
        Me.mnuIcon48.Text = "1919 Grandi"
        '
        'mnuMDI
        '
        Me.mnuMDI.Checked = True
        Me.mnuMDI.CheckOnClick = True
        Me.mnuMDI.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuMDI.Name = "mnuMDI"
        Me.mnuMDI.Size = New System.Drawing.Size(319, 22)
        Me.mnuMDI.Text = "1914 Strumenti su finestra principale"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(316, 6)
        '
        'mnuCfgLayout
        '
        Me.mnuCfgLayout.Name = "mnuCfgLayout"
        Me.mnuCfgLayout.Size = New System.Drawing.Size(319, 22)
        Me.mnuCfgLayout.Text = "1238 Layout documenti"
        '
        'sep9
        '
        Me.sep9.Name = "sep9"
        Me.sep9.Size = New System.Drawing.Size(316, 6)
        '
        'mnuOper
        '
        Me.mnuOper.Image = CType(resources.GetObject("mnuOper.Image"), System.Drawing.Image)
        Me.mnuOper.Name = "mnuOper"
        Me.mnuOper.Size = New System.Drawing.Size(319, 22)
        Me.mnuOper.Text = "0011 Operatore"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(261, 6)
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(264, 22)
        Me.mnuExit.Text = "1888 Esci"
        '
        'mnuWin
        '
        Me.mnuWin.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuWinCascata, Me.mnuWinVert, Me.mnuWinHor})
        Me.mnuWin.Name = "mnuWin"
        Me.mnuWin.Size = New System.Drawing.Size(110, 34)
        Me.mnuWin.Text = "1771 Finestra"
        '
        'mnuWinCascata
        '
        Me.mnuWinCascata.Name = "mnuWinCascata"
        Me.mnuWinCascata.Size = New System.Drawing.Size(276, 22)
        Me.mnuWinCascata.Text = "1772 Disponi a cascata"
        '
        'mnuWinVert
        '
        Me.mnuWinVert.Name = "mnuWinVert"
        Me.mnuWinVert.Size = New System.Drawing.Size(276, 22)
        Me.mnuWinVert.Text = "1773 Affianca verticalmente"
        '
        'mnuWinHor
        '
        Me.mnuWinHor.Name = "mnuWinHor"
        Me.mnuWinHor.Size = New System.Drawing.Size(276, 22)
        Me.mnuWinHor.Text = "1774 Affianca orizzontalmente"
        '
        'mnuInfo
        '
        Me.mnuInfo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelp, Me.ToolStripSeparator1, Me.mnuWeb, Me.ToolStripSeparator2, Me.mnuInfoSW})
        Me.mnuInfo.Name = "mnuInfo"
        Me.mnuInfo.Size = New System.Drawing.Size(27, 34)
        Me.mnuInfo.Text = "?"
        '
        'mnuHelp
        '
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.mnuHelp.Size = New System.Drawing.Size(219, 22)
        Me.mnuHelp.Text = "0804 Help On Line"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(216, 6)
        '
        'mnuWeb
        '
        Me.mnuWeb.Name = "mnuWeb"
        Me.mnuWeb.Size = New System.Drawing.Size(219, 22)
        Me.mnuWeb.Text = "0033 Taltavio sul web"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(216, 6)
        '
        'mnuInfoSW
        '
        Me.mnuInfoSW.Name = "mnuInfoSW"
        Me.mnuInfoSW.Size = New System.Drawing.Size(219, 22)
        Me.mnuInfoSW.Text = "0006 Info..."
        '
        'btnOpen
        '
        Me.btnOpen.DropDown = Me.cmnuOpenAnag
        Me.btnOpen.Image = CType(resources.GetObject("btnOpen.Image"), System.Drawing.Image)
        Me.btnOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(88, 36)
        Me.btnOpen.Text = "Apri..."
        Me.btnOpen.Visible = False
        '
        'mnuArchive
        '
        Me.mnuArchive.Name = "mnuArchive"
        Me.mnuArchive.Size = New System.Drawing.Size(236, 22)
        Me.mnuArchive.Text = "1435 Archivio"
        '
        'tlb
        '
        Me.tlb.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tlb.GripMargin = New System.Windows.Forms.Padding(2, 5, 5, 5)
        Me.tlb.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tlb.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tlb.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnOpen, Me.btnSep})
        Me.tlb.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tlb.Location = New System.Drawing.Point(0, 34)
        Me.tlb.Name = "tlb"
        Me.tlb.Padding = New System.Windows.Forms.Padding(0)
        Me.tlb.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.tlb.Size = New System.Drawing.Size(984, 25)
        Me.tlb.TabIndex = 14
        Me.tlb.Text = "Barra di navigazione"
        '
        'btnSep
        '
        Me.btnSep.Name = "btnSep"
        Me.btnSep.Size = New System.Drawing.Size(6, 25)
        Me.btnSep.Visible = False
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 34)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(984, 0)
        Me.FlowLayoutPanel1.TabIndex = 18
        '
        'EventiAttesiToolStripMenuItem
        '
        Me.EventiAttesiToolStripMenuItem.Name = "EventiAttesiToolStripMenuItem"
        Me.EventiAttesiToolStripMenuItem.Size = New System.Drawing.Size(301, 22)
        Me.EventiAttesiToolStripMenuItem.Text = "1178 Eventi Attesi"
        '
        'fMain_WELVANOR
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(984, 438)
        Me.Controls.Add(Me.tlb)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.mnu)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.mnu
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "fMain"
        Me.Text = "fMain"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.mnu.ResumeLayout(False)
        Me.mnu.PerformLayout()
        Me.tlb.ResumeLayout(False)
        Me.tlb.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mnu As MenuStrip
    Friend WithEvents mnuInfo As ToolStripMenuItem
    Friend WithEvents mnuHelp As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents mnuWeb As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents mnuInfoSW As ToolStripMenuItem
    Friend WithEvents mnuArchive As ToolStripMenuItem
    Friend WithEvents mnuWin As ToolStripMenuItem
    Friend WithEvents mnuWinCascata As ToolStripMenuItem
    Friend WithEvents mnuWinVert As ToolStripMenuItem
    Friend WithEvents mnuWinHor As ToolStripMenuItem
    Friend WithEvents tlb As ToolStrip
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents btnOpen As ToolStripDropDownButton
    Friend WithEvents cmnuOpenAnag As ContextMenuStrip
    Friend WithEvents mnuFile As ToolStripMenuItem
    Friend WithEvents ApriToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents mnuLang As ToolStripMenuItem
    Friend WithEvents mnuCfgLayout As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents mnuTrash As ToolStripMenuItem
    Friend WithEvents mnuExit As ToolStripMenuItem
    Friend WithEvents btnSep As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents mnuIcon32 As ToolStripMenuItem
    Friend WithEvents mnuIcon16 As ToolStripMenuItem
    Friend WithEvents mnuIcon48 As ToolStripMenuItem
    Friend WithEvents mnuMDI As ToolStripMenuItem
    Friend WithEvents mnuTrash2 As ToolStripMenuItem
    Friend WithEvents mnuSep As ToolStripSeparator
    Friend WithEvents ToolStripSeparator12 As ToolStripSeparator
    Friend WithEvents sep9 As ToolStripSeparator
    Friend WithEvents mnuOper As ToolStripMenuItem
    Friend WithEvents EventiAttesiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
End Class
