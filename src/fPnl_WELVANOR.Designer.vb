<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fPnl_WELVANOR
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fPnl_WELVANOR))
        Dim ListViewGroup1 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("1755 Programmazione predefinita", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup2 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("0045 Files di programmazione", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup3 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("1390 Memorie eventi (*.mem)", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup4 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("0047 Analisi di sistema (*.pr_)", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup5 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("MyWeb", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup6 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("1776 Altri documenti (*.*)", System.Windows.Forms.HorizontalAlignment.Left)
        Me.cmnuDoc = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnuViewDoc = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuSetDetail = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuSetTile = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuSetIco = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuSetList = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmnuFav = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmnuNewDoc = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmnuCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmnuImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmnuTrash = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuDel = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuRen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNewDoc = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAtt = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDocDOC = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuForward2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.iml = New System.Windows.Forms.ImageList(Me.components)
        Me.tabdoc = New System.Windows.Forms.TabPage()
        Me.lsw = New System.Windows.Forms.ListView()
        Me.cname = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cdetail = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clastmodified = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.csize = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbs = New System.Windows.Forms.TabControl()
        Me.tabdata = New System.Windows.Forms.TabPage()
        Me.txtOPT = New System.Windows.Forms.TextBox()
        Me.optSAIG = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.optByWeb = New System.Windows.Forms.RadioButton()
        Me.cmb = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btnGoNET = New System.Windows.Forms.Button()
        Me.txtIP = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.btnGoCOM = New System.Windows.Forms.Button()
        Me.txtTEL = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtAUX = New System.Windows.Forms.TextBox()
        Me.lblCMB = New System.Windows.Forms.Label()
        Me.lblFLD = New System.Windows.Forms.LinkLabel()
        Me.btnEditFav = New System.Windows.Forms.Button()
        Me.btnNewFav = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtPrg = New System.Windows.Forms.TextBox()
        Me.txtID = New System.Windows.Forms.TextBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.mnu = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNewFav = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditFav = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuStartCOM = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuStartNET = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlb = New System.Windows.Forms.ToolStrip()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnUndo = New System.Windows.Forms.ToolStripButton()
        Me.btnSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.btnCopy = New System.Windows.Forms.ToolStripButton()
        Me.btnEdit = New System.Windows.Forms.ToolStripButton()
        Me.btnSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnTrash = New System.Windows.Forms.ToolStripButton()
        Me.btnDel = New System.Windows.Forms.ToolStripButton()
        Me.mnuPnl = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOpenFav = New System.Windows.Forms.ToolStripMenuItem()
        Me.TT = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmr = New System.Windows.Forms.Timer(Me.components)
        Me.OFD = New System.Windows.Forms.OpenFileDialog()
        Me.FSW = New System.IO.FileSystemWatcher()
        Me.FBD = New System.Windows.Forms.FolderBrowserDialog()
        Me.cmnuDoc.SuspendLayout()
        Me.tabdoc.SuspendLayout()
        Me.tbs.SuspendLayout()
        Me.tabdata.SuspendLayout()
        Me.mnu.SuspendLayout()
        Me.tlb.SuspendLayout()
        CType(Me.FSW, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmnuDoc
        '
        Me.cmnuDoc.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmnuDoc.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuViewDoc, Me.cmnuGroup, Me.ToolStripSeparator11, Me.cmnuFav, Me.ToolStripSeparator10, Me.cmnuNewDoc, Me.cmnuOpen, Me.ToolStripSeparator9, Me.cmnuCopy, Me.cmnuCut, Me.cmnuPaste, Me.ToolStripSeparator4, Me.cmnuImport, Me.cmnuExport, Me.ToolStripSeparator1, Me.cmnuTrash, Me.cmnuDel, Me.cmnuRen})
        Me.cmnuDoc.Name = "mnuDoc"
        Me.cmnuDoc.OwnerItem = Me.mnuEdit
        Me.cmnuDoc.Size = New System.Drawing.Size(261, 320)
        '
        'cmnuViewDoc
        '
        Me.cmnuViewDoc.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuSetDetail, Me.cmnuSetTile, Me.cmnuSetIco, Me.cmnuSetList})
        Me.cmnuViewDoc.Name = "cmnuViewDoc"
        Me.cmnuViewDoc.Size = New System.Drawing.Size(260, 22)
        Me.cmnuViewDoc.Text = "0030 Visualizza"
        '
        'cmnuSetDetail
        '
        Me.cmnuSetDetail.Checked = True
        Me.cmnuSetDetail.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cmnuSetDetail.Name = "cmnuSetDetail"
        Me.cmnuSetDetail.Size = New System.Drawing.Size(159, 22)
        Me.cmnuSetDetail.Text = "1768 Dettagli"
        '
        'cmnuSetTile
        '
        Me.cmnuSetTile.Name = "cmnuSetTile"
        Me.cmnuSetTile.Size = New System.Drawing.Size(159, 22)
        Me.cmnuSetTile.Text = "1767 Titoli"
        '
        'cmnuSetIco
        '
        Me.cmnuSetIco.Name = "cmnuSetIco"
        Me.cmnuSetIco.Size = New System.Drawing.Size(159, 22)
        Me.cmnuSetIco.Text = "1770 Icone"
        '
        'cmnuSetList
        '
        Me.cmnuSetList.Name = "cmnuSetList"
        Me.cmnuSetList.Size = New System.Drawing.Size(159, 22)
        Me.cmnuSetList.Text = "1769 Elenco"
        '
        'cmnuGroup
        '
        Me.cmnuGroup.Checked = True
        Me.cmnuGroup.CheckOnClick = True
        Me.cmnuGroup.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cmnuGroup.Name = "cmnuGroup"
        Me.cmnuGroup.Size = New System.Drawing.Size(260, 22)
        Me.cmnuGroup.Text = "1766 Raggruppa"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(257, 6)
        '
        'cmnuFav
        '
        Me.cmnuFav.Image = CType(resources.GetObject("cmnuFav.Image"), System.Drawing.Image)
        Me.cmnuFav.Name = "cmnuFav"
        Me.cmnuFav.Size = New System.Drawing.Size(260, 22)
        Me.cmnuFav.Text = "0074 Imposta come preferita"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(257, 6)
        '
        'cmnuNewDoc
        '
        Me.cmnuNewDoc.Name = "cmnuNewDoc"
        Me.cmnuNewDoc.Size = New System.Drawing.Size(260, 22)
        Me.cmnuNewDoc.Text = "1759 Nuova programmazione"
        '
        'cmnuOpen
        '
        Me.cmnuOpen.Name = "cmnuOpen"
        Me.cmnuOpen.Size = New System.Drawing.Size(260, 22)
        Me.cmnuOpen.Text = "1204 Apri"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(257, 6)
        '
        'cmnuCopy
        '
        Me.cmnuCopy.Name = "cmnuCopy"
        Me.cmnuCopy.Size = New System.Drawing.Size(260, 22)
        Me.cmnuCopy.Text = "0062 Crea copia"
        '
        'cmnuCut
        '
        Me.cmnuCut.Name = "cmnuCut"
        Me.cmnuCut.Size = New System.Drawing.Size(260, 22)
        Me.cmnuCut.Text = "0109 Taglia"
        Me.cmnuCut.Visible = False
        '
        'cmnuPaste
        '
        Me.cmnuPaste.Name = "cmnuPaste"
        Me.cmnuPaste.Size = New System.Drawing.Size(260, 22)
        Me.cmnuPaste.Text = "0124 Incolla"
        Me.cmnuPaste.Visible = False
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(257, 6)
        '
        'cmnuImport
        '
        Me.cmnuImport.Name = "cmnuImport"
        Me.cmnuImport.Size = New System.Drawing.Size(260, 22)
        Me.cmnuImport.Text = "0042 Importa"
        '
        'cmnuExport
        '
        Me.cmnuExport.Name = "cmnuExport"
        Me.cmnuExport.Size = New System.Drawing.Size(260, 22)
        Me.cmnuExport.Text = "0077 Export"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(257, 6)
        '
        'cmnuTrash
        '
        Me.cmnuTrash.Name = "cmnuTrash"
        Me.cmnuTrash.Size = New System.Drawing.Size(260, 22)
        Me.cmnuTrash.Text = "1904 Elimina (cestino)"
        '
        'cmnuDel
        '
        Me.cmnuDel.Name = "cmnuDel"
        Me.cmnuDel.Size = New System.Drawing.Size(260, 22)
        Me.cmnuDel.Text = "0026 elimina"
        '
        'cmnuRen
        '
        Me.cmnuRen.Name = "cmnuRen"
        Me.cmnuRen.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.cmnuRen.Size = New System.Drawing.Size(260, 22)
        Me.cmnuRen.Text = "0069 Rinomina"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDown = Me.cmnuDoc
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(97, 20)
        Me.mnuEdit.Text = "0024 Modifica"
        '
        'mnuNewDoc
        '
        Me.mnuNewDoc.Name = "mnuNewDoc"
        Me.mnuNewDoc.Size = New System.Drawing.Size(295, 22)
        Me.mnuNewDoc.Text = "1765 Nuova"
        '
        'mnuAtt
        '
        Me.mnuAtt.Name = "mnuAtt"
        Me.mnuAtt.Size = New System.Drawing.Size(250, 22)
        Me.mnuAtt.Text = "Eventi attesi"
        '
        'mnuDocDOC
        '
        Me.mnuDocDOC.Name = "mnuDocDOC"
        Me.mnuDocDOC.Size = New System.Drawing.Size(250, 22)
        Me.mnuDocDOC.Text = "Documenti"
        '
        'mnuForward2
        '
        Me.mnuForward2.Name = "mnuForward2"
        Me.mnuForward2.Size = New System.Drawing.Size(250, 22)
        Me.mnuForward2.Text = "Regole per deviazione eventi"
        '
        'iml
        '
        Me.iml.ImageStream = CType(resources.GetObject("iml.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.iml.TransparentColor = System.Drawing.Color.Transparent
        Me.iml.Images.SetKeyName(0, "fav")
        Me.iml.Images.SetKeyName(1, "prg")
        Me.iml.Images.SetKeyName(2, "mem")
        Me.iml.Images.SetKeyName(3, "mw")
        '
        'tabdoc
        '
        Me.tabdoc.BackColor = System.Drawing.SystemColors.Window
        Me.tabdoc.Controls.Add(Me.lsw)
        Me.tabdoc.Location = New System.Drawing.Point(4, 29)
        Me.tabdoc.Name = "tabdoc"
        Me.tabdoc.Size = New System.Drawing.Size(1146, 493)
        Me.tabdoc.TabIndex = 0
        Me.tabdoc.Text = "0048 Doc"
        '
        'lsw
        '
        Me.lsw.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lsw.BackColor = System.Drawing.SystemColors.Info
        Me.lsw.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lsw.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.cname, Me.cdetail, Me.clastmodified, Me.csize})
        Me.lsw.ContextMenuStrip = Me.cmnuDoc
        Me.lsw.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsw.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lsw.FullRowSelect = True
        ListViewGroup1.Header = "1755 Programmazione predefinita"
        ListViewGroup1.Name = "gfav"
        ListViewGroup2.Header = "0045 Files di programmazione"
        ListViewGroup2.Name = "gprg"
        ListViewGroup3.Header = "1390 Memorie eventi (*.mem)"
        ListViewGroup3.Name = "gmem"
        ListViewGroup4.Header = "0047 Analisi di sistema (*.pr_)"
        ListViewGroup4.Name = "gana"
        ListViewGroup5.Header = "MyWeb"
        ListViewGroup5.Name = "gmw"
        ListViewGroup6.Header = "1776 Altri documenti (*.*)"
        ListViewGroup6.Name = "gdoc"
        Me.lsw.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup1, ListViewGroup2, ListViewGroup3, ListViewGroup4, ListViewGroup5, ListViewGroup6})
        Me.lsw.HideSelection = False
        Me.lsw.LargeImageList = Me.iml
        Me.lsw.Location = New System.Drawing.Point(0, 0)
        Me.lsw.Name = "lsw"
        Me.lsw.Size = New System.Drawing.Size(1146, 493)
        Me.lsw.SmallImageList = Me.iml
        Me.lsw.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lsw.TabIndex = 18
        Me.lsw.TileSize = New System.Drawing.Size(284, 74)
        Me.lsw.UseCompatibleStateImageBehavior = False
        Me.lsw.View = System.Windows.Forms.View.Details
        '
        'cname
        '
        Me.cname.Text = "0012 File"
        Me.cname.Width = 382
        '
        'cdetail
        '
        Me.cdetail.Text = "1768 Dettagli"
        Me.cdetail.Width = 180
        '
        'clastmodified
        '
        Me.clastmodified.Text = "0050 Ultima modifica"
        Me.clastmodified.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.clastmodified.Width = 120
        '
        'csize
        '
        Me.csize.Text = "0049 Dimensione"
        Me.csize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.csize.Width = 115
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 23)
        '
        'tbs
        '
        Me.tbs.Controls.Add(Me.tabdata)
        Me.tbs.Controls.Add(Me.tabdoc)
        Me.tbs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbs.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbs.Location = New System.Drawing.Point(0, 79)
        Me.tbs.Name = "tbs"
        Me.tbs.Padding = New System.Drawing.Point(6, 6)
        Me.tbs.SelectedIndex = 0
        Me.tbs.Size = New System.Drawing.Size(1154, 526)
        Me.tbs.TabIndex = 19
        '
        'tabdata
        '
        Me.tabdata.BackColor = System.Drawing.SystemColors.Control
        Me.tabdata.Controls.Add(Me.txtOPT)
        Me.tabdata.Controls.Add(Me.optSAIG)
        Me.tabdata.Controls.Add(Me.Label4)
        Me.tabdata.Controls.Add(Me.optByWeb)
        Me.tabdata.Controls.Add(Me.cmb)
        Me.tabdata.Controls.Add(Me.Label11)
        Me.tabdata.Controls.Add(Me.btnGoNET)
        Me.tabdata.Controls.Add(Me.txtIP)
        Me.tabdata.Controls.Add(Me.Label15)
        Me.tabdata.Controls.Add(Me.btnGoCOM)
        Me.tabdata.Controls.Add(Me.txtTEL)
        Me.tabdata.Controls.Add(Me.Label14)
        Me.tabdata.Controls.Add(Me.Label1)
        Me.tabdata.Controls.Add(Me.txtAUX)
        Me.tabdata.Controls.Add(Me.lblCMB)
        Me.tabdata.Controls.Add(Me.lblFLD)
        Me.tabdata.Controls.Add(Me.btnEditFav)
        Me.tabdata.Controls.Add(Me.btnNewFav)
        Me.tabdata.Controls.Add(Me.Label2)
        Me.tabdata.Controls.Add(Me.Label3)
        Me.tabdata.Controls.Add(Me.txtPrg)
        Me.tabdata.Controls.Add(Me.txtID)
        Me.tabdata.Controls.Add(Me.txtName)
        Me.tabdata.Location = New System.Drawing.Point(4, 29)
        Me.tabdata.Name = "tabdata"
        Me.tabdata.Size = New System.Drawing.Size(1146, 493)
        Me.tabdata.TabIndex = 3
        Me.tabdata.Text = "1109 Dati principali"
        '
        'txtOPT
        '
        Me.txtOPT.BackColor = System.Drawing.SystemColors.Window
        Me.txtOPT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOPT.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOPT.Location = New System.Drawing.Point(326, 107)
        Me.txtOPT.Name = "txtOPT"
        Me.txtOPT.Size = New System.Drawing.Size(45, 22)
        Me.txtOPT.TabIndex = 98
        Me.txtOPT.Tag = "tcp"
        Me.txtOPT.Text = "0"
        Me.txtOPT.Visible = False
        '
        'optSAIG
        '
        Me.optSAIG.AutoSize = True
        Me.optSAIG.Checked = True
        Me.optSAIG.Location = New System.Drawing.Point(56, 135)
        Me.optSAIG.Name = "optSAIG"
        Me.optSAIG.Size = New System.Drawing.Size(196, 18)
        Me.optSAIG.TabIndex = 95
        Me.optSAIG.TabStop = True
        Me.optSAIG.Text = "01712.1 Gateway By-alarm"
        Me.optSAIG.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(35, 109)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(220, 14)
        Me.Label4.TabIndex = 97
        Me.Label4.Text = "3045 Interfaccia di collegamentop"
        '
        'optByWeb
        '
        Me.optByWeb.AutoSize = True
        Me.optByWeb.Location = New System.Drawing.Point(56, 159)
        Me.optByWeb.Name = "optByWeb"
        Me.optByWeb.Size = New System.Drawing.Size(186, 18)
        Me.optByWeb.TabIndex = 96
        Me.optByWeb.Text = "01712 Web Server By-me"
        Me.optByWeb.UseVisualStyleBackColor = True
        '
        'cmb
        '
        Me.cmb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb.FormattingEnabled = True
        Me.cmb.Location = New System.Drawing.Point(455, 65)
        Me.cmb.Name = "cmb"
        Me.cmb.Size = New System.Drawing.Size(291, 22)
        Me.cmb.TabIndex = 8
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("AxFt01", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(454, 148)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(218, 23)
        Me.Label11.TabIndex = 90
        Me.Label11.Tag = "hdr"
        Me.Label11.Text = "1758 Gestione di rete"
        '
        'btnGoNET
        '
        Me.btnGoNET.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGoNET.Image = Global.DrataRex.My.Resources.Resources.ax24_start
        Me.btnGoNET.Location = New System.Drawing.Point(787, 245)
        Me.btnGoNET.Name = "btnGoNET"
        Me.btnGoNET.Size = New System.Drawing.Size(32, 32)
        Me.btnGoNET.TabIndex = 87
        Me.TT.SetToolTip(Me.btnGoNET, "1763 Avvia connessione Internet")
        Me.btnGoNET.UseVisualStyleBackColor = True
        '
        'txtIP
        '
        Me.txtIP.BackColor = System.Drawing.SystemColors.Window
        Me.txtIP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIP.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIP.Location = New System.Drawing.Point(457, 251)
        Me.txtIP.Name = "txtIP"
        Me.txtIP.Size = New System.Drawing.Size(327, 22)
        Me.txtIP.TabIndex = 86
        Me.txtIP.Tag = "ip"
        Me.txtIP.Text = "http://www.sample-host.example:8080"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(457, 235)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(145, 14)
        Me.Label15.TabIndex = 89
        Me.Label15.Text = "1296 Indirizzo IP/DNS"
        '
        'btnGoCOM
        '
        Me.btnGoCOM.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGoCOM.Image = Global.DrataRex.My.Resources.Resources.ax24_start
        Me.btnGoCOM.Location = New System.Drawing.Point(787, 194)
        Me.btnGoCOM.Name = "btnGoCOM"
        Me.btnGoCOM.Size = New System.Drawing.Size(32, 32)
        Me.btnGoCOM.TabIndex = 85
        Me.TT.SetToolTip(Me.btnGoCOM, "1762 Avvia connessione su rete locale")
        Me.btnGoCOM.UseVisualStyleBackColor = True
        '
        'txtTEL
        '
        Me.txtTEL.BackColor = System.Drawing.SystemColors.Window
        Me.txtTEL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTEL.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTEL.Location = New System.Drawing.Point(457, 200)
        Me.txtTEL.Name = "txtTEL"
        Me.txtTEL.Size = New System.Drawing.Size(327, 22)
        Me.txtTEL.TabIndex = 84
        Me.txtTEL.Tag = "tel"
        Me.txtTEL.Text = "000 0000000"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(457, 184)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(112, 14)
        Me.Label14.TabIndex = 88
        Me.Label14.Text = "1084 indirizzo IP"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("AxFt01", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(35, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(149, 23)
        Me.Label1.TabIndex = 69
        Me.Label1.Tag = "hdr"
        Me.Label1.Text = "0034 impianto"
        '
        'txtAUX
        '
        Me.txtAUX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAUX.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAUX.Location = New System.Drawing.Point(921, 17)
        Me.txtAUX.Name = "txtAUX"
        Me.txtAUX.Size = New System.Drawing.Size(108, 22)
        Me.txtAUX.TabIndex = 66
        Me.txtAUX.Visible = False
        '
        'lblCMB
        '
        Me.lblCMB.AutoSize = True
        Me.lblCMB.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCMB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCMB.Image = CType(resources.GetObject("lblCMB.Image"), System.Drawing.Image)
        Me.lblCMB.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCMB.Location = New System.Drawing.Point(455, 50)
        Me.lblCMB.Name = "lblCMB"
        Me.lblCMB.Size = New System.Drawing.Size(77, 13)
        Me.lblCMB.TabIndex = 65
        Me.lblCMB.Tag = "NOTE"
        Me.lblCMB.Text = "   DETTAGLI"
        Me.lblCMB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFLD
        '
        Me.lblFLD.AutoEllipsis = True
        Me.lblFLD.BackColor = System.Drawing.SystemColors.Control
        Me.lblFLD.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFLD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFLD.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lblFLD.LinkColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblFLD.Location = New System.Drawing.Point(544, 85)
        Me.lblFLD.Name = "lblFLD"
        Me.lblFLD.Size = New System.Drawing.Size(202, 18)
        Me.lblFLD.TabIndex = 62
        Me.lblFLD.TabStop = True
        Me.lblFLD.Tag = "NOTE"
        Me.lblFLD.Text = "1756 APRI PERCORSO FILE"
        Me.lblFLD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblFLD.VisitedLinkColor = System.Drawing.SystemColors.ControlText
        '
        'btnEditFav
        '
        Me.btnEditFav.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEditFav.Image = Global.DrataRex.My.Resources.Resources.ax24_edit
        Me.btnEditFav.Location = New System.Drawing.Point(785, 59)
        Me.btnEditFav.Name = "btnEditFav"
        Me.btnEditFav.Size = New System.Drawing.Size(32, 32)
        Me.btnEditFav.TabIndex = 9
        Me.TT.SetToolTip(Me.btnEditFav, "1204 Apri")
        Me.btnEditFav.UseVisualStyleBackColor = True
        '
        'btnNewFav
        '
        Me.btnNewFav.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewFav.Image = Global.DrataRex.My.Resources.Resources.ax24_add
        Me.btnNewFav.Location = New System.Drawing.Point(752, 59)
        Me.btnNewFav.Name = "btnNewFav"
        Me.btnNewFav.Size = New System.Drawing.Size(32, 32)
        Me.btnNewFav.TabIndex = 10
        Me.TT.SetToolTip(Me.btnNewFav, "1759 Nuova programmazione")
        Me.btnNewFav.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(38, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 14)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "0063 Nome"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("AxFt01", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(452, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(335, 23)
        Me.Label3.TabIndex = 47
        Me.Label3.Tag = "hdr"
        Me.Label3.Text = "1755 Programmazione predefinita"
        '
        'txtPrg
        '
        Me.txtPrg.BackColor = System.Drawing.SystemColors.Window
        Me.txtPrg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPrg.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrg.Location = New System.Drawing.Point(834, 17)
        Me.txtPrg.Name = "txtPrg"
        Me.txtPrg.Size = New System.Drawing.Size(81, 22)
        Me.txtPrg.TabIndex = 46
        Me.txtPrg.Tag = "prg"
        Me.txtPrg.Text = "Example Company"
        Me.txtPrg.Visible = False
        '
        'txtID
        '
        Me.txtID.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtID.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtID.Location = New System.Drawing.Point(219, 41)
        Me.txtID.Name = "txtID"
        Me.txtID.Size = New System.Drawing.Size(86, 22)
        Me.txtID.TabIndex = 39
        Me.txtID.Tag = "id"
        Me.txtID.Text = "ID"
        Me.txtID.Visible = False
        '
        'txtName
        '
        Me.txtName.BackColor = System.Drawing.SystemColors.Window
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.Location = New System.Drawing.Point(38, 65)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(333, 22)
        Me.txtName.TabIndex = 0
        Me.txtName.Tag = "name"
        Me.txtName.Text = "Example Company"
        '
        'mnu
        '
        Me.mnu.AllowDrop = True
        Me.mnu.AllowMerge = False
        Me.mnu.BackColor = System.Drawing.SystemColors.Control
        Me.mnu.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuView})
        Me.mnu.Location = New System.Drawing.Point(0, 0)
        Me.mnu.Name = "mnu"
        Me.mnu.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.mnu.Size = New System.Drawing.Size(1154, 24)
        Me.mnu.TabIndex = 24
        Me.mnu.Text = "mnuAnag"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewDoc, Me.mnuNewFav, Me.mnuUndo, Me.mnuSave, Me.ToolStripSeparator13, Me.mnuEditFav, Me.mnuStartCOM, Me.mnuStartNET, Me.ToolStripSeparator14, Me.mnuClose})
        Me.mnuFile.MergeAction = System.Windows.Forms.MergeAction.MatchOnly
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(70, 20)
        Me.mnuFile.Text = "0012 File"
        '
        'mnuNewFav
        '
        Me.mnuNewFav.Name = "mnuNewFav"
        Me.mnuNewFav.Size = New System.Drawing.Size(295, 22)
        Me.mnuNewFav.Text = "1759 Nuova programmazione"
        '
        'mnuUndo
        '
        Me.mnuUndo.Name = "mnuUndo"
        Me.mnuUndo.Size = New System.Drawing.Size(295, 22)
        Me.mnuUndo.Text = "0120 Undo"
        '
        'mnuSave
        '
        Me.mnuSave.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.mnuSave.MergeIndex = 2
        Me.mnuSave.Name = "mnuSave"
        Me.mnuSave.Size = New System.Drawing.Size(295, 22)
        Me.mnuSave.Text = "0119 Salva"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(292, 6)
        '
        'mnuEditFav
        '
        Me.mnuEditFav.Name = "mnuEditFav"
        Me.mnuEditFav.Size = New System.Drawing.Size(295, 22)
        Me.mnuEditFav.Text = "1764 Apri programmazione predefinita"
        '
        'mnuStartCOM
        '
        Me.mnuStartCOM.Name = "mnuStartCOM"
        Me.mnuStartCOM.Size = New System.Drawing.Size(295, 22)
        Me.mnuStartCOM.Text = "1762 Avvia connessione telefonica"
        '
        'mnuStartNET
        '
        Me.mnuStartNET.Name = "mnuStartNET"
        Me.mnuStartNET.Size = New System.Drawing.Size(295, 22)
        Me.mnuStartNET.Text = "1763 Avvia connessione di rete"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(292, 6)
        '
        'mnuClose
        '
        Me.mnuClose.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.mnuClose.MergeIndex = 3
        Me.mnuClose.Name = "mnuClose"
        Me.mnuClose.Size = New System.Drawing.Size(295, 22)
        Me.mnuClose.Text = "0040 Esci"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuView1, Me.mnuView2})
        Me.mnuView.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.mnuView.MergeIndex = 2
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(107, 20)
        Me.mnuView.Text = "0030 Visualizza"
        '
        'mnuView1
        '
        Me.mnuView1.Name = "mnuView1"
        Me.mnuView1.Size = New System.Drawing.Size(184, 22)
        Me.mnuView1.Text = "1109 Dati principali"
        '
        'mnuView2
        '
        Me.mnuView2.Checked = True
        Me.mnuView2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuView2.Name = "mnuView2"
        Me.mnuView2.Size = New System.Drawing.Size(184, 22)
        Me.mnuView2.Text = "0048 Documenti"
        '
        'tlb
        '
        Me.tlb.BackColor = System.Drawing.SystemColors.Control
        Me.tlb.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tlb.GripMargin = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.tlb.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tlb.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSave, Me.btnUndo, Me.btnSep1, Me.btnNew, Me.btnCopy, Me.btnEdit, Me.btnSep2, Me.btnTrash, Me.btnDel})
        Me.tlb.Location = New System.Drawing.Point(0, 24)
        Me.tlb.Name = "tlb"
        Me.tlb.Padding = New System.Windows.Forms.Padding(0)
        Me.tlb.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.tlb.Size = New System.Drawing.Size(1154, 55)
        Me.tlb.TabIndex = 21
        '
        'btnSave
        '
        Me.btnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSave.Image = Global.DrataRex.My.Resources.Resources.ax48_save
        Me.btnSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSave.Margin = New System.Windows.Forms.Padding(4, 1, 0, 2)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(52, 52)
        Me.btnSave.Text = "0119 Salva"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnUndo
        '
        Me.btnUndo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnUndo.Image = CType(resources.GetObject("btnUndo.Image"), System.Drawing.Image)
        Me.btnUndo.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnUndo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.Size = New System.Drawing.Size(52, 52)
        Me.btnUndo.Text = "ToolStripButton1"
        Me.btnUndo.ToolTipText = "0120 Undo"
        '
        'btnSep1
        '
        Me.btnSep1.Name = "btnSep1"
        Me.btnSep1.Size = New System.Drawing.Size(6, 55)
        '
        'btnNew
        '
        Me.btnNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNew.Image = Global.DrataRex.My.Resources.Resources.ax48_add
        Me.btnNew.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(52, 52)
        Me.btnNew.Text = "0023 Nuovo"
        Me.btnNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnCopy
        '
        Me.btnCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnCopy.Image = Global.DrataRex.My.Resources.Resources.ax48_copy
        Me.btnCopy.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(52, 52)
        Me.btnCopy.Text = "0062 Crea copia"
        Me.btnCopy.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnEdit
        '
        Me.btnEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnEdit.Image = CType(resources.GetObject("btnEdit.Image"), System.Drawing.Image)
        Me.btnEdit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(52, 52)
        Me.btnEdit.Text = "1204 Apri"
        Me.btnEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnSep2
        '
        Me.btnSep2.Name = "btnSep2"
        Me.btnSep2.Size = New System.Drawing.Size(6, 55)
        '
        'btnTrash
        '
        Me.btnTrash.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnTrash.Image = Global.DrataRex.My.Resources.Resources.ax48_trash
        Me.btnTrash.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnTrash.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnTrash.Name = "btnTrash"
        Me.btnTrash.Size = New System.Drawing.Size(52, 52)
        Me.btnTrash.Text = "0026 Elimina"
        Me.btnTrash.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnDel
        '
        Me.btnDel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDel.Image = Global.DrataRex.My.Resources.Resources.ax48_delete
        Me.btnDel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnDel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(52, 52)
        Me.btnDel.Text = "0026 Elimina"
        '
        'mnuPnl
        '
        Me.mnuPnl.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOpenFav, Me.mnuDocDOC, Me.mnuAtt, Me.mnuForward2})
        Me.mnuPnl.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.mnuPnl.MergeIndex = 1
        Me.mnuPnl.Name = "mnuPnl"
        Me.mnuPnl.Size = New System.Drawing.Size(135, 20)
        Me.mnuPnl.Text = "Scheda impianto 0034"
        '
        'mnuOpenFav
        '
        Me.mnuOpenFav.Name = "mnuOpenFav"
        Me.mnuOpenFav.Size = New System.Drawing.Size(250, 22)
        Me.mnuOpenFav.Text = "Apri programmazione predefinita"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Checked = True
        Me.ToolStripMenuItem1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(199, 22)
        Me.ToolStripMenuItem1.Tag = "tabdata"
        Me.ToolStripMenuItem1.Text = "1109 Dati impianto"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(199, 22)
        Me.ToolStripMenuItem2.Tag = "tabdoc"
        Me.ToolStripMenuItem2.Text = "0048 Documenti"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(199, 22)
        Me.ToolStripMenuItem3.Tag = "tabeol"
        Me.ToolStripMenuItem3.Text = "1178 EOL"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(199, 22)
        Me.ToolStripMenuItem4.Tag = "tabatt"
        Me.ToolStripMenuItem4.Text = "1177 Att"
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(165, 22)
        Me.ToolStripMenuItem14.Text = "Programmazione"
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(165, 22)
        Me.ToolStripMenuItem15.Text = "Analisi di sistema"
        '
        'tmr
        '
        Me.tmr.Interval = 15
        '
        'OFD
        '
        Me.OFD.FileName = "OpenFileDialog1"
        '
        'FSW
        '
        Me.FSW.EnableRaisingEvents = True
        Me.FSW.SynchronizingObject = Me
        '
        'fPnl_WELVANOR
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1154, 605)
        Me.Controls.Add(Me.tbs)
        Me.Controls.Add(Me.tlb)
        Me.Controls.Add(Me.mnu)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.Name = "fPnl_WELVANOR"
        Me.Text = "0034 Scheda impianto"
        Me.cmnuDoc.ResumeLayout(False)
        Me.tabdoc.ResumeLayout(False)
        Me.tbs.ResumeLayout(False)
        Me.tabdata.ResumeLayout(False)
        Me.tabdata.PerformLayout()
        Me.mnu.ResumeLayout(False)
        Me.mnu.PerformLayout()
        Me.tlb.ResumeLayout(False)
        Me.tlb.PerformLayout()
        CType(Me.FSW, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents iml As System.Windows.Forms.ImageList

    Friend WithEvents cmnuDoc As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tabdoc As System.Windows.Forms.TabPage
    Friend WithEvents lsw As System.Windows.Forms.ListView
    Friend WithEvents cname As System.Windows.Forms.ColumnHeader
    Friend WithEvents cdetail As System.Windows.Forms.ColumnHeader
    Friend WithEvents csize As System.Windows.Forms.ColumnHeader
    Friend WithEvents tbs As System.Windows.Forms.TabControl
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents clastmodified As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmnuCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuTrash As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuRen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuFav As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPnl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuForward2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuOpenFav As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDocDOC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAtt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TT As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents txtPrg As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tabdata As System.Windows.Forms.TabPage
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmb As System.Windows.Forms.ComboBox
    Friend WithEvents btnEditFav As System.Windows.Forms.Button
    Friend WithEvents btnNewFav As System.Windows.Forms.Button
    Friend WithEvents lblFLD As System.Windows.Forms.LinkLabel
    Friend WithEvents lblCMB As System.Windows.Forms.Label
    Friend WithEvents txtAUX As System.Windows.Forms.TextBox
    Friend WithEvents tlb As System.Windows.Forms.ToolStrip
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnTrash As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnu As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmnuViewDoc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuSetTile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuSetIco As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmnuGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmnuImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmnuPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmr As System.Windows.Forms.Timer
    Friend WithEvents OFD As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmnuSetDetail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuSetList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEditFav As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuStartCOM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuStartNET As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuNewFav As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNewDoc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnDel As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmnuDel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FSW As System.IO.FileSystemWatcher
    Friend WithEvents cmnuNewDoc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUndo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnUndo As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnGoNET As System.Windows.Forms.Button
    Friend WithEvents txtIP As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents btnGoCOM As System.Windows.Forms.Button
    Friend WithEvents txtTEL As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmnuExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FBD As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents txtOPT As System.Windows.Forms.TextBox
    Friend WithEvents optSAIG As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents optByWeb As System.Windows.Forms.RadioButton
End Class
