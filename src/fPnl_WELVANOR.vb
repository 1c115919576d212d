' Edits one row of the impianti table (id = myID) and manages a folder of files named after that
' id under DirDataPanel. Text boxes on tabdata are bound to columns by their Tag: FillFields reads
' the row into them and SaveFields writes them back. The folder's files are shown in lsw, grouped
' by extension, and the .prg files are also listed in cmb. The .prg named in txtPrg is the
' favourite, shown in group gfav, and it is the file the start commands open. Load order matters:
' myDir is set first, then the fields are filled so txtPrg is known, then the files are listed,
' then the folder watcher starts and myLoading is cleared so later edits mark the form dirty.
Imports System.Data.OleDb
Imports System.IO

Public Class fPnl_WELVANOR
    ''' <summary>
    ''' Id of the impianti row, also the name of this record's folder under DirDataPanel; 0 means no
    ''' row is read on load.
    ''' </summary>
    Public myID As Long
    ''' <summary>
    ''' Set in fPnl_Load; until then it is Nothing, which DataChanged checks.
    ''' </summary>
    Private myDir As String
    ''' <summary>
    ''' Stays True until the end of fPnl_Load, so text set by FillFields does not mark the form as
    ''' changed.
    ''' </summary>
    Private myLoading As Boolean = True
    ''' <summary>
    ''' Set by text edits after loading, cleared by SaveFields and undo, and checked when the form
    ''' closes.
    ''' </summary>
    Private mySomethingToSave As Boolean = False

    ''' <summary>
    ''' Shows the trash pair when the trash setting is nonzero and the delete pair when it is zero,
    ''' so exactly one of each pair is visible.
    ''' </summary>
    Public Sub Set_Trash()
        cmnuTrash.Visible = mCfg.myCfgGeneral.trash
        btnTrash.Visible = mCfg.myCfgGeneral.trash

        cmnuDel.Visible = (mCfg.myCfgGeneral.trash = 0)
        btnDel.Visible = (mCfg.myCfgGeneral.trash = 0)
    End Sub

    ' // Creates a copy file for all selected items
    Private Function LSW_CreateCopy() As String
        Dim pthOriginal As String = ""
        Dim pthCopy As String = ""
        Dim lsw_item As ListViewItem

        For Each kk In lsw.SelectedItems
            pthOriginal = Path.Combine(myDir, kk.Name)
            If File.Exists(pthOriginal) Then
                pthCopy = GetFirstFileName(myDir, kk.Name)
                File.Copy(pthOriginal, pthCopy)
                ' The copy gets its group and icon by the same rule as files listed on load, using
                ' the current favourite name.
                lsw_item = LSW_LoadFile(pthCopy, txtPrg.Text, lsw)
                lsw_item.Selected = True
                kk.selected = False
            End If
        Next
        Return pthCopy
    End Function


    ''' <summary>
    ''' Copies the selected files that exist into a folder the user picks, each under the name
    ''' GetFirstFileName gives for that folder, then opens that folder in the shell. Returns the
    ''' chosen folder, or "" when cancelled.
    ''' </summary>
    Private Function LSW_Export() As String
        FBD.Description = GetTXT(1262, cnMain)
        ' A cancelled dialog stops before any file is copied, whatever path it kept from before.
        If FBD.ShowDialog() <> DialogResult.OK Then Return ""
        Dim pth As String = FBD.SelectedPath
        ' An empty selection returns "" before any copy or shell call.
        If pth.Length = 0 Then Return pth
        ' // Files
        Dim pthOriginal As String = ""
        Dim pthCopy As String = ""

        For Each kk In lsw.SelectedItems
            pthOriginal = Path.Combine(myDir, kk.Name)
            If File.Exists(pthOriginal) Then
                pthCopy = GetFirstFileName(pth, kk.Name)
                File.Copy(pthOriginal, pthCopy)
            End If
        Next
        ' Starting a process on a folder path opens it in the system file browser.
        Process.Start(pth)
        Return pth
    End Function

    ''' <summary>
    ''' Deletes the selected files for good after confirmation. An item whose file cannot be deleted
    ''' stays in the list. An item whose file is already missing is simply dropped from the list.
    ''' </summary>
    Private Sub LSW_Del()
        Dim fName As String = ""
        Dim myPos As Integer
        If lsw.SelectedItems.Count = 0 Then Return
        ' DefaultButton2 makes Cancel the default, so pressing Enter does not delete.
        myPos = MsgBox(GetTXT(725, cnMain), MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2)
        If myPos = vbCancel Then Exit Sub

        For Each kk In lsw.SelectedItems
            fName = Path.Combine(myDir, kk.name)
            Dim bRemove As Boolean = True
            ' A missing file leaves bRemove True, so the stale item is still removed from the list
            ' and combo.
            If File.Exists(fName) Then
                Try
                    File.Delete(fName)
                Catch ex As Exception
                    bRemove = False
                End Try
            End If
            If Not bRemove Then GoTo NextFile
            ' Clearing txtPrg runs DataChanged, which marks the form dirty and disables the start
            ' buttons, because an empty name points at no file.
            If kk.name = txtPrg.Text Then txtPrg.Text = ""
            kk.remove()
            ' The removed item still carries its Name, so the matching combo entry can be found
            ' and dropped.
            myPos = cmb.FindStringExact(kk.name)
            If myPos > -1 Then cmb.Items.RemoveAt(myPos)
NextFile:
        Next
    End Sub

    ''' <summary>
    ''' Moves the selected files into the shared "recycled" folder instead of deleting them, after
    ''' confirmation. Each trashed name is prefixed with the record id; for example id 12 and
    ''' "a.prg" give "[12]a.prg" before GetFirstFileName picks a free name. A file that cannot be
    ''' moved keeps its list item.
    ''' </summary>
    Private Sub LSW_MoveToTrash()
        Dim fName As String = ""
        Dim myPos As Integer
        If lsw.SelectedItems.Count = 0 Then Return
        myPos = MsgBox(GetTXT(1848, cnMain), MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2)
        If myPos = vbCancel Then Exit Sub

        Dim pthTrash As String = Path.Combine(myCfg.DirDataPanel, "recycled")
        ' The recycled folder is created on first use.
        If Not Directory.Exists(pthTrash) Then Directory.CreateDirectory(pthTrash)
        
        Dim newName As String
        Dim trashName As String
        For Each kk In lsw.SelectedItems
            fName = Path.Combine(myDir, kk.name)
            Dim bRemove As Boolean = True
            If File.Exists(fName) Then
                Try
                    newName = "[" + myID.ToString + "]" + Path.GetFileName(fName)
                    trashName = GetFirstFileName(pthTrash, newName)
                    File.Move(fName, trashName)
                Catch ex As Exception
                    bRemove = False
                End Try
            End If
            If Not bRemove Then GoTo NextFile
            If kk.name = txtPrg.Text Then txtPrg.Text = ""
            kk.remove()
            myPos = cmb.FindStringExact(kk.name)
            If myPos > -1 Then cmb.Items.RemoveAt(myPos)
NextFile:
        Next

        ' // Se c'è la finestra del cestino aperta sistema gli elementi
        For Each k In Application.OpenForms
            If LCase(k.name) = "ftrash_welvanor" Then
                k.LoadTblItems(AnagType.obFile)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Only the first selected item is renamed. The selection is narrowed to it because
    ''' lsw_AfterLabelEdit reads SelectedItems(0). LabelEdit is switched on just for this edit and
    ''' switched off again in lsw_AfterLabelEdit.
    ''' </summary>
    Private Sub LSW_RenameFile()
        If lsw.SelectedItems.Count = 0 Then Exit Sub

        ' // rinomino il primo elemento della selezione
        Dim myItem As ListViewItem = lsw.SelectedItems(0)
        LSW_SelectOneItem(myItem)
        lsw.LabelEdit = True
        myItem.BeginEdit()
    End Sub

    ''' <summary>
    ''' Leaves exactly one item selected and repaints the list at once.
    ''' </summary>
    Private Sub LSW_SelectOneItem(ByVal it As ListViewItem)
        lsw.SelectedItems.Clear()
        it.Selected = True
        lsw.Refresh()
    End Sub

    ' // Setta un file come favourite
    Private Sub SetAsFavourite(ByVal sFavName As String)
        If lsw.Items.Count = 0 Then Exit Sub

        ' // Controlliamo prima che il file esista
        Dim fullFavName As String = Path.Combine(myDir, sFavName)
        If Not File.Exists(fullFavName) Then Exit Sub

        ' // Nella LSW
        If lsw.Items.ContainsKey(sFavName) Then
            ' // Cambiamo da gfav a gprg l' eventuale vecchia icona e la spostiamo nel gprg
            If lsw.Groups("gfav").Items.Count > 0 Then
                Dim t As ListViewItem = lsw.Groups("gfav").Items.Item(0)
                t.Group = lsw.Groups("gprg")
                t.ImageKey = "prg"
            End If
            ' // Spostiamo il nuovo item nel gruppo gfav
            lsw.Items(sFavName).Group = lsw.Groups("gfav")
            lsw.Items(sFavName).ImageKey = "fav"

            ' Looks up the item by txtPrg, so callers set txtPrg to sFavName before calling.
            lblCMB.Text = Space(3) + lsw.FindItemWithText(txtPrg.Text).SubItems(1).Text
        End If

        ' // Sistemiamo il combo
        If cmb.Items.Count = 0 Then GoTo ComboDone
        Dim i As Integer = cmb.FindStringExact(sFavName)
        If i > -1 Then cmb.SelectedIndex = i

ComboDone:
        ' // Salviamo la var favourite
        SaveFields()
    End Sub

    ''' <summary>
    ''' Adds only files whose extension is exactly ".prg" (the check is case-sensitive), and never
    ''' adds the same name twice.
    ''' </summary>
    Private Sub CMB_LoadFile(ByVal sFilePath As String, ByRef cmb As ComboBox)
        If Path.GetExtension(sFilePath) <> ".prg" Then Exit Sub
        Dim sFavName As String = Path.GetFileName(sFilePath)
        If cmb.Items.Contains(sFavName) = False Then cmb.Items.Add(sFavName)
    End Sub


    ' // Gestisce il caricamento di un file nell' lsw
    Private Function LSW_LoadFile(ByVal sFilePath As String, ByVal sFavName As String, ByRef lsw As ListView) As ListViewItem
        Try
            Dim sTxt As String = ""
            ' // Controlliamo che non si tenti di aggiungere un db nell' lsw
            If Path.GetExtension(sFilePath) = ".ldb" Then Return Nothing

            If IsNothing(lsw) Then Return Nothing

            sTxt = Path.GetFileName(sFilePath)

            Dim lswItem As ListViewItem
            If lsw.Items.ContainsKey(sTxt) Then

                lswItem = lsw.Items(sTxt)

            Else

                ' Key and text are both the file name. The image index 0 is replaced by the
                ' ImageKey set below.
                lswItem = lsw.Items.Add(sTxt, sTxt, 0)
                lswItem.SubItems.Add("")
                lswItem.SubItems.Add(File.GetLastWriteTime(sFilePath))
                lswItem.SubItems.Add(GetFileSize(sFilePath))

            End If

            ' Only the shown text is lower-cased; the key keeps the file's own case.
            lswItem.Text = LCase(lswItem.Text)

            ' // Se è un prg...
            Select Case Path.GetExtension(sFilePath)
                Case ".prg"
                    ' The favourite match ignores case, so "Main.prg" matches a stored "main.prg".
                    If LCase(sTxt) = LCase(sFavName) Then
                        lswItem.Group = lsw.Groups("gfav")
                        lswItem.ImageKey = "fav"
                    Else
                        lswItem.Group = lsw.Groups("gprg")
                        lswItem.ImageKey = "prg"
                    End If
                    ' The description is read from the .prg on every load, even for an existing
                    ' item.
                    Dim sDes As String = GetPnlNameAndPnlCodeFromPrg(sFilePath, cnMain)
                    lswItem.SubItems(1).Text = sDes
                Case ".mem"
                    lswItem.Group = lsw.Groups("gmem")
                    lswItem.ImageKey = "mem"
                Case ".mw"
                    lswItem.Group = lsw.Groups("gmw")
                    lswItem.ImageKey = "mw"
                Case Else
                    ' Any other extension uses the extension itself as the image key, e.g. ".txt",
                    ' and goes in group gdoc.
                    LoadFileIco(sFilePath, lsw.SmallImageList)
                    lswItem.ImageKey = Path.GetExtension(sFilePath)
                    lswItem.Group = lsw.Groups("gdoc")
            End Select
            Return lswItem
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ' // Carica i files nella listview
    Private Sub LSW_LoadFiles(ByVal sFavName As String)
        For Each filePath As String In Directory.GetFiles(myDir)
            Dim lswItem As ListViewItem = LSW_LoadFile(filePath, sFavName, lsw)
            ' A file that LSW_LoadFile skipped or failed on is also kept out of the combo.
            If IsNothing(lswItem) Then Continue For
            CMB_LoadFile(filePath, cmb)
        Next
    End Sub

    ''' <summary>
    ''' Empties only the TextBox controls placed directly on tabdata, matched by type name.
    ''' </summary>
    Private Sub ClearFields()
        For Each ctl In tabdata.Controls
            If ctl.GetType().Name.ToLower = "textbox" Then ctl.text = ""
        Next
    End Sub


    ' // Riempe i campi della form partendo da un myid
    Public Sub FillFields()
        ' // Carica i dati
        Dim sqlSTR As String = "SELECT * FROM impianti WHERE id=" & myID
        ' Reads the row with id = myID. Each TextBox on tabdata with a non-empty Tag gets the
        ' column named by that Tag. A DBNull value leaves the box as ClearFields left it.
        Dim sqlCMD As OleDbCommand = New OleDbCommand(sqlSTR, cnMain)
        Dim sqlRD As OleDbDataReader = sqlCMD.ExecuteReader
        If sqlRD.HasRows Then
            sqlRD.Read()
            For Each ctl In tabdata.Controls
                If ctl.GetType().Name.ToLower = "textbox" Then
                    If Not ctl.tag Is Nothing Then
                        Select Case LCase(ctl.tag)
                            Case ""
                            Case Else
                                ' Every non-empty Tag must name a column of impianti, or reading
                                ' it throws.
                                If Not IsDBNull(sqlRD.Item(ctl.tag)) Then ctl.text = sqlRD.Item(ctl.tag)
                        End Select
                    End If
                End If
            Next
        End If
        sqlRD.Close()
        sqlCMD.Dispose()

        ' // Porzione da cambiare all' eventuale aggiunta nuova funzione di recording
        If Val(txtOPT.Text) = 0 Then
            optSAIG.Checked = True
        Else
            optByWeb.Checked = True
        End If

    End Sub

    ' // Salva i campi della form
    Private Sub SaveFields()
        ' Id 0 has no row, and then nothing is written. The id is a Long, so it is inserted as a
        ' bare number.
        Dim sqlSTR As String = "SELECT * FROM impianti WHERE id=" & myID
        ' The command builder derives the UPDATE from this SELECT, so the query must return
        ' impianti's key column for Update to work.
        Dim sqlCMD As OleDbDataAdapter = New OleDbDataAdapter(sqlSTR, cnMain)
        Dim sqlUPD As OleDbCommandBuilder = New OleDbCommandBuilder(sqlCMD)
        Dim TBL As DataTable = New DataTable
        sqlCMD.Fill(TBL)
        If TBL.Rows.Count = 0 Then
            ' With no row, the dirty flag is left as it was.
            TBL.Dispose() : sqlUPD.Dispose() : sqlCMD.Dispose()
            Return
        End If

        For Each ctl In tabdata.Controls
            If ctl.GetType().Name.ToLower = "textbox" Then
                If Not ctl.tag Is Nothing Then
                    Select Case LCase(ctl.tag)
                        ' The key column and fav are never written from the form.
                        Case "", "id", "fav"
                            ' // Non gestiti
                        Case "idr", "eol0", "eol1", "tm0", "tm1", "fw0", "fw1"
                            TBL.Rows(0).Item(ctl.tag) = Val(ctl.text)
                        Case Else
                            TBL.Rows(0).Item(ctl.tag) = ctl.text
                    End Select
                End If
            End If
        Next

        sqlCMD.Update(TBL)
        TBL.Dispose()
        sqlUPD.Dispose()
        sqlCMD.Dispose()

        ' // Aggiorna il datagridview
        For Each k In Application.OpenForms
            Select Case LCase(k.name)
                Case "fanag_welvanor"
                    If Val(k.mytype) = AnagType.obGuest Then k.GRD_RefreshData()
                Case Else
            End Select
        Next

        ' The flag is cleared only after Update returns; an exception above leaves it set.
        mySomethingToSave = False
    End Sub

    ''' <summary>
    ''' Opens the list form modally and hands it txtAUX as txtCaller. Any text that arrives in
    ''' txtAUX is handled by txtAUX_TextChanged. Clearing txtAUX first means choosing the same id
    ''' twice in a row still raises TextChanged; the clear itself is ignored there because the text
    ''' is empty.
    ''' </summary>
    Private Sub OpenPnlList()
        Dim objF As fPnlList_WELVANOR = New fPnlList_WELVANOR
        txtAUX.Text = ""
        objF.txtCaller = txtAUX
        objF.ShowDialog()
    End Sub

    ' // Handler del menu
    Private Sub MenuHandler()
        ' // Controlli generali
        mnuNewFav.Visible = False
        mnuNewDoc.Visible = False
        mnuView1.Checked = False
        mnuView2.Checked = False

        ' // Disabilitiamo qualsiasi voce del toolbar che non sia salva
        Dim tlb As ToolStrip
        ' With mdi 0 the form's own toolbar is used; otherwise the items are found on
        ' fMain_WELVANOR.tlb and compared by Name.
        If mCfg.myCfgGeneral.mdi = 0 Then
            tlb = Me.tlb
        Else
            tlb = fMain_WELVANOR.tlb
        End If
        For i = 0 To tlb.Items.Count - 1
            If tlb.Items(i).Name <> btnSave.Name And tlb.Items(i).Name <> btnUndo.Name Then tlb.Items(i).Enabled = False
        Next

        ' // Abilita le voci in base alla tab selezionata
        If tbs.SelectedTab Is tbs.TabPages("tabdata") Then
            mnuNewFav.Visible = True
            mnuEdit.Enabled = False
            mnuView1.Checked = True
        ElseIf tbs.SelectedTab Is tbs.TabPages("tabdoc") Then
            mnuNewDoc.Visible = True
            mnuEdit.DropDown = cmnuDoc
            mnuEdit.Enabled = True
            mnuView2.Checked = True

            For i = 0 To tlb.Items.Count - 1
                ' On tabdoc every toolbar item except btnSave is re-enabled; btnSave keeps its
                ' current state.
                If tlb.Items(i).Name <> btnSave.Name Then tlb.Items(i).Enabled = True
            Next
        ElseIf tbs.SelectedTab Is tbs.TabPages("tabatt") Then
            mnuEdit.DropDown = Nothing
        End If
    End Sub

    ''' <summary>
    ''' F5 reloads the file list and F2 starts a rename, only while tabdoc is selected.
    ''' </summary>
    Private Sub fPnl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case tbs.SelectedTab.Name
            Case tabdoc.Name
                Select Case e.KeyCode
                    Case Keys.F5 : LSW_LoadFiles(txtPrg.Text)
                    Case Keys.F2 : LSW_RenameFile()
                End Select
        End Select
    End Sub

    Private Sub fPnl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' // Carica i testi
        GetAllTXT(Me, TT, cnMain)
        GetAllTXT(cmnuDoc, Nothing, cnMain)
        ' These two captions are set in code after GetAllTXT, so they are not replaced by the text
        ' lookup.
        optSAIG.Text = "01712.1 Gateway By-alarm"
        optByWeb.Text = "01712 Web Server By-me"

        Set_Toolbar_Size(Me.tlb, mCfg.myCfgGeneral.icon_size)
        Set_Toolbar_MDI(tlb, mCfg.myCfgGeneral.mdi)
        Set_Menu_MDI(mnu, mCfg.myCfgGeneral.mdi)
        Set_Trash()

        ' /// Carica le impostazioni form
        SetFormLayout(Me, fMain_WELVANOR, mCfg.myCfgDrawing, 1)
        ' The original caption is kept in Tag so txtName_TextChanged can rebuild the title from
        ' it.
        Me.Tag = Me.Text

        ' // Recupera la dir del file
        myDir = Path.Combine(mEnvironment.myCfg.DirDataPanel, myID)

        If Not Directory.Exists(myDir) Then Directory.CreateDirectory(myDir)


        TT.SetToolTip(Me.lblFLD, lblFLD.Text + " (" + myDir + ")")

        ClearFields()
        ' Fields are filled before files are listed, so txtPrg already holds the favourite when
        ' groups are assigned.
        If Not myID = 0 Then FillFields()

        LSW_LoadFiles(txtPrg.Text)

        lblCMB.Text = ""
        ' FindItemWithText matches the start of an item's text, so the label gets the description
        ' of the first item that begins with txtPrg.
        Dim lswItem As ListViewItem = lsw.FindItemWithText(txtPrg.Text)
        If Not IsNothing(lswItem) Then
            lblCMB.Text = Space(3) + lswItem.SubItems(1).Text
        End If

        ' // Sistemiamo il combo
        If cmb.Items.Count = 0 Then GoTo ComboDone
        Dim i As Integer = cmb.FindStringExact(txtPrg.Text)
        If i > -1 Then cmb.SelectedIndex = i

ComboDone:

        ' // Impostazioni grafiche
        tbs.SelectedTab = tbs.TabPages("tabdata")
        MenuHandler()

        ' The watcher starts only after loading, so files created above do not trigger reloads.
        ' Each Changed event reloads the whole list.
        FSW.Path = myDir
        FSW.EnableRaisingEvents = True

        myLoading = False

    End Sub

    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ' For example name "Home", caption "Panel" and id 7 give "Home - Panel [ID 7]".
        Me.Text = sender.text + " - " + Me.Tag + " [ID " + CStr(myID) + "]"
        If Not myLoading Then mySomethingToSave = True
    End Sub

    Private Sub Save(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave.Click, btnSave.Click
        ' Switches from tabdoc to tabdata before saving.
        If tbs.SelectedTab Is tbs.TabPages(tabdoc.Name) Then tbs.SelectedTab = tbs.TabPages(tabdata.Name)

        ' // Salva i campi
        SaveFields()
    End Sub


    Private Sub lsw_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lsw.ItemSelectionChanged
        ' // Abilita l' opzione favourite se viene selezionato un file che può essere preferito
        If lsw.SelectedItems.Count <> 1 Then
            cmnuFav.Enabled = False
        Else
            cmnuFav.Enabled = (lsw.SelectedItems(0).Group.Name = "gprg")
        End If
    End Sub

    Private Sub lsw_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles lsw.AfterLabelEdit
        lsw.LabelEdit = False
        ' The edit is always cancelled, so the list never takes the typed label directly. On
        ' success the code sets the item's name and text itself. A Nothing label means nothing was
        ' changed.
        e.CancelEdit = True
        If e.Label = Nothing Then Exit Sub

        Dim PathAndFileName As String = Path.Combine(myDir, lsw.SelectedItems(0).Name)
        Dim sExt As String = Path.GetExtension(PathAndFileName)
        ' The new name must end with the old extension (case-sensitive), e.g. "plan.prg" to
        ' "plan.txt" is ignored. The final name comes from GetFirstFileName.
        If e.Label.EndsWith(sExt) Then
            If File.Exists(PathAndFileName) Then
                Dim newFileName As String = GetFirstFileName(myDir, e.Label)
                newFileName = Path.GetFileName(newFileName)
                Try
                    My.Computer.FileSystem.RenameFile(PathAndFileName, newFileName)
                    ' The item's key is updated too, so later lookups by file name still find it.
                    lsw.SelectedItems(0).name = newFileName
                    lsw.SelectedItems(0).text = newFileName

                    ' // Gestiamo ora il combobox dove veniva caricato solo il file prg
                    Dim i As Integer = cmb.FindStringExact(Path.GetFileName(PathAndFileName))
                    If i > -1 Then cmb.Items.RemoveAt(i)
                    CMB_LoadFile(newFileName, cmb)

                    ' For the favourite, txtPrg follows the new name. Selecting the combo entry
                    ' runs PrgFavChange, which saves the record.
                    If lsw.SelectedItems(0).Group Is lsw.Groups("gfav") Then
                        txtPrg.Text = newFileName
                        i = cmb.FindStringExact(Path.GetFileName(newFileName))
                        If i > -1 Then cmb.SelectedIndex = i
                    End If

                    ' A companion folder named after the file with "_" in place of the dot is
                    ' renamed along with it, e.g. renaming a.prg to b.prg renames folder a_prg to
                    ' b_prg if it exists.
                    sExt = Replace(Path.GetExtension(PathAndFileName), ".", "_")

                    PathAndFileName = Path.GetFileNameWithoutExtension(PathAndFileName) + sExt
                    PathAndFileName = Path.Combine(myDir, PathAndFileName)

                    If Directory.Exists(PathAndFileName) Then
                        newFileName = Path.GetFileNameWithoutExtension(newFileName) + sExt
                        My.Computer.FileSystem.RenameDirectory(PathAndFileName, newFileName)
                    End If

                Catch ex As Exception
                    MsgBox(ex.Message)
                    Exit Sub
                End Try
            Else
                ' // Se si rinomina in modo errato il file preferito, e non esiste più il prg allora lo togliamo dal combo
                If lsw.SelectedItems(0).Group Is lsw.Groups("gfav") Then
                    txtPrg.Text = ""
                    cmb.Items.RemoveAt(cmb.SelectedIndex)
                    cmb.SelectedIndex = -1
                    SaveFields()
                End If
                ' Reached when the file is gone from disk, so the stale item is dropped.
                lsw.SelectedItems(0).Remove()
            End If
        End If
    End Sub

    Private Sub lsw_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lsw.MouseDoubleClick
        ' Opening the selected files happens in tmr_Tick when the timer fires, not inside the
        ' mouse event.
        tmr.Tag = "EDIT"
        tmr.Enabled = True
    End Sub


    Private Sub mnuGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuGroup.Click
        ' Grouping follows the menu check state.
        lsw.ShowGroups = cmnuGroup.Checked
    End Sub

    Private Sub mnuFav_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuFav.Click
        If lsw.SelectedItems.Count = 0 Then Return

        Dim PathAndFileName As String = Path.Combine(myDir, lsw.SelectedItems(0).Name)
        ' // Ci assicuriamo che il file esista
        If Not File.Exists(PathAndFileName) Then Exit Sub

        If Path.GetExtension(PathAndFileName) <> ".prg" Then Exit Sub

        ' txtPrg is set first because SetAsFavourite reads it for the label.
        txtPrg.text = lsw.selecteditems(0).name

        SetAsFavourite(txtPrg.Text)
    End Sub

    Private Sub mnuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpen.Click
        ' // Loop attraverso tutti gli item selezionati
        For Each kk In lsw.SelectedItems
            ' Each selected file is opened with the form's caption and the favourite's full path
            ' as context.
            OpenFile(myCpy, Path.Combine(myDir, kk.name), fMain_WELVANOR, Text, Path.Combine(myDir, txtPrg.Text))
        Next
    End Sub

    Private Sub tbs_Selected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles tbs.Selected
        MenuHandler()
    End Sub

    Private Sub mnuOpenFav_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpenFav.Click
        tbs.SelectedTab = tbs.TabPages("tabdoc")
        ' Switches to tabdoc and opens the favourite.
        OpenFile(myCpy, Path.Combine(myDir, txtPrg.Text), fMain_WELVANOR, Text, Path.Combine(myDir, txtPrg.Text))
    End Sub

    ' // Gestione menu Visualizza
    Private Sub ViewTab(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuView1.Click, mnuView2.Click
        ' Both handlers call MenuHandler so the menu matches the tab shown.
        If sender Is mnuView1 Then tbs.SelectedTab = tbs.TabPages("tabdata")
        If sender Is mnuView2 Then tbs.SelectedTab = tbs.TabPages("tabdoc")

        MenuHandler()
    End Sub

    Private Sub mnuForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuForward2.Click
        tbs.SelectedTab = tbs.TabPages("tabforward")
    End Sub

    Private Sub mnuForward_DropDownOpened(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuForward2.DropDownOpened
        tbs.SelectedTab = tbs.TabPages("tabforward")
    End Sub

    Private Sub mnuAtt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAtt.Click
        tbs.SelectedTab = tbs.TabPages("tabatt")
    End Sub

    Private Sub mnuAtt_DropDownOpened(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAtt.DropDownOpened
        tbs.SelectedTab = tbs.TabPages("tabatt")
    End Sub

    Private Sub cmnuSetTile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSetTile.Click
        ' Each view item checks itself and clears the other three, so only one stays checked.
        cmnuSetTile.Checked = True
        cmnuSetIco.Checked = False
        cmnuSetList.Checked = False
        cmnuSetDetail.Checked = False
        lsw.View = View.Tile
    End Sub

    Private Sub cmnuSetDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSetDetail.Click
        cmnuSetTile.Checked = False
        cmnuSetIco.Checked = False
        cmnuSetList.Checked = False
        cmnuSetDetail.Checked = True
        lsw.View = View.Details
    End Sub
    Private Sub cmnuSetList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSetList.Click
        cmnuSetTile.Checked = False
        cmnuSetIco.Checked = False
        cmnuSetList.Checked = True
        cmnuSetDetail.Checked = False
        lsw.View = View.List
    End Sub

    Private Sub cmnuSetIco_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSetIco.Click
        cmnuSetTile.Checked = False
        cmnuSetIco.Checked = True
        cmnuSetList.Checked = False
        cmnuSetDetail.Checked = False
        lsw.View = View.LargeIcon
    End Sub

    ' // Gestione elementi fav
    Private Sub PrgFavOpen(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditFav.Click, mnuEditFav.Click
        ' Opens the favourite after showing tabdata.
        tbs.SelectedTab = tbs.TabPages(tabdata.Name)
        OpenFile(myCpy, Path.Combine(myDir, txtPrg.Text), fMain_WELVANOR, Text, Path.Combine(myDir, txtPrg.Text))
    End Sub

    Private Sub PrgFavDir(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblFLD.LinkClicked
        Process.Start(myDir)
    End Sub
    Private Sub PrgFavNew(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewFav.Click, mnuNewFav.Click
        ' "FAV" tells txtAUX_TextChanged to make the new copy the favourite.
        txtAUX.Tag = "FAV"
        OpenPnlList()
    End Sub
    Private Sub PrgFavChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb.SelectedIndexChanged
        ' Takes the chosen combo entry as the favourite and saves through SetAsFavourite.
        txtPrg.Text = cmb.Text
        SetAsFavourite(txtPrg.Text)
    End Sub

    ' // Gestione variabile di appoggio
    Private Sub txtAUX_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAUX.TextChanged
        ' Text is expected to be a non-zero id; empty text and 0 are ignored.
        If txtAUX.Text = "" Then Exit Sub
        If CInt(txtAUX.Text) = 0 Then Exit Sub

        ' // Base per la copia
        Dim pthDefault As String = Path.Combine(myCfg.DirSys, "l" + myCfg.SoftwareLanguage.ToString + "_" + txtAUX.Text + ".prg")

        If Not File.Exists(pthDefault) Then Exit Sub

        ' // Recupera il nome dell' impianto e gli aggiunge la parola default.prg
        Dim sTxt As String = ""

        ' The new file's base name is the localized txt_large text of the pnl row, or its txt
        ' column when that text is empty.
        sTxt = GetFieldValue("SELECT txt_large FROM pnl WHERE id=" + CStr(CInt(txtAUX.Text)), "txt_large", cnMain)
        sTxt = ExtractTxtByLang(sTxt, myCfg.SoftwareLanguage)
        If sTxt.Length = 0 Then sTxt = GetFieldValue("SELECT txt FROM pnl WHERE id=" + CStr(CInt(txtAUX.Text)), "txt", cnMain)
        ' A base name "X" gives "X Default.prg" in myDir, passed to GetFirstFileName before
        ' copying.
        sTxt = Path.Combine(myDir, sTxt + " Default.prg")

        ' // Verifichiamo che il file esista
        sTxt = GetFirstFileName(myDir, sTxt)

        ' // Copia
        File.Copy(pthDefault, sTxt)

        ' // Se il file esiste allora lo carichiamo nella listview, così selezioniamo anche l' elemento creato
        If Not File.Exists(sTxt) Then Exit Sub

        ' The new file is listed and made the only selection.
        Dim lswItem As ListViewItem = LSW_LoadFile(sTxt, txtPrg.Text, lsw)
        LSW_SelectOneItem(lswItem)

        ' // Carica il file nella combobox
        CMB_LoadFile(sTxt, cmb)

        ' // Se arriviamo da un cambio favourite allora selezioniamo l' elemento
        If txtAUX.Tag = "FAV" Then
            ' // Inseriamolo nel combo e settiamolo come favourite
            txtPrg.Text = Path.GetFileName(sTxt)
            SetAsFavourite(txtPrg.Text)
            ' SetAsFavourite has already saved once; this saves again after txtPrg changed.
            SaveFields()
        End If

        ' Clearing the text and tag resets txtAUX for the next choice; the clear is ignored by the
        ' check at the top.
        txtAUX.Text = ""
        txtAUX.Tag = ""

    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        ' Opens the selected files only on tabdoc; other tabs do nothing.
        Select Case tbs.SelectedTab.Name

            Case tabdoc.Name
                For Each kk In lsw.SelectedItems
                    OpenFile(myCpy, Path.Combine(myDir, kk.name), fMain_WELVANOR, Text, Path.Combine(myDir, txtPrg.Text))
                Next

            Case Else

        End Select

    End Sub

    Private Sub cmnuTrash_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrash.Click, cmnuTrash.Click
        ' Trash acts only on tabdoc.
        Select Case tbs.SelectedTab.Name

            Case tabdoc.Name
                LSW_MoveToTrash()

            Case Else

        End Select
    End Sub

    Private Sub cmnuDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuDel.Click, btnDel.Click
        ' Delete is not limited to a tab; LSW_Del uses whatever is selected in lsw.
        LSW_Del()
    End Sub

    Private Sub tmr_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr.Tick
        ' One-shot timer: it disables itself and acts once on the pending tag.
        tmr.Enabled = False

        Select Case tmr.Tag
            Case "EDIT"
                tmr.Tag = ""
                For Each kk In lsw.SelectedItems
                    OpenFile(myCpy, Path.Combine(myDir, kk.name), fMain_WELVANOR, Text, Path.Combine(myDir, txtPrg.Text))
                Next
        End Select
    End Sub

    ' // Gestisce l' import di files nella directory dell' impianto
    Private Sub cmnuImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuImport.Click
        OFD.FileName = ""
        OFD.Multiselect = True
        OFD.InitialDirectory = myDir

        If OFD.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

        Dim newFileName As String
        For Each sourceFile In OFD.FileNames
            If Path.GetDirectoryName(sourceFile) = myDir Then
                ' // It is the same directory
                newFileName = sourceFile
            Else
                newFileName = Path.GetFileName(sourceFile)
                newFileName = GetFirstFileName(myDir, newFileName)
                File.Copy(sourceFile, newFileName)
            End If

            ' Only files that exist after the copy are listed.
            If File.Exists(newFileName) Then LSW_LoadFile(newFileName, txtPrg.Text, lsw)
        Next

    End Sub

    Private Sub cmnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCopy.Click
        ' Copies from the context menu work on any tab, while btnCopy works only on tabdoc.
        LSW_CreateCopy()
    End Sub

    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        Select Case tbs.SelectedTab.Name
            Case tabdoc.Name
                LSW_CreateCopy()
            Case Else

        End Select
    End Sub

    Private Sub cmnuRen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuRen.Click
        LSW_RenameFile()
    End Sub

    Private Sub mnuClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClose.Click
        Me.Close()
    End Sub

    Private Sub FSW_Changed(ByVal sender As System.Object, ByVal e As System.IO.FileSystemEventArgs) Handles FSW.Changed
        ' Every change in the folder reloads the list with the current favourite.
        LSW_LoadFiles(txtPrg.Text)
    End Sub

    ''' <summary>
    ''' Any edit after loading marks the form dirty. For txtPrg, the start buttons and menus are
    ''' enabled only when that file exists in myDir; before Load sets myDir they stay disabled.
    ''' </summary>
    Private Sub DataChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged, txtPrg.TextChanged, txtTEL.TextChanged, txtIP.TextChanged
        If Not myLoading Then mySomethingToSave = True
        If sender Is txtPrg Then
            If IsNothing(myDir) Then
                btnGoCOM.Enabled = False
            Else
                btnGoCOM.Enabled = File.Exists(Path.Combine(myDir, txtPrg.Text))
            End If
            btnGoNET.Enabled = btnGoCOM.Enabled
            mnuStartCOM.Enabled = btnGoCOM.Enabled
            mnuStartNET.Enabled = btnGoCOM.Enabled
        End If
    End Sub

    ''' <summary>
    ''' Asks only when something changed. Yes saves, Cancel keeps the form open, and any other
    ''' answer closes it without saving.
    ''' </summary>
    Private Sub fPnl_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If mySomethingToSave Then
            Dim myMsg As Integer = MsgBox(GetTXT(723, cnMain), MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton3, myCfg.SoftwareName)
            If myMsg = vbYes Then
                SaveFields()
            ElseIf myMsg = vbCancel Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads the fields from the database, dropping unsaved edits, and clears the dirty flag.
    ''' </summary>
    Private Sub mnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click, btnUndo.Click
        ClearFields()
        If Not myID = 0 Then FillFields()
        mySomethingToSave = False
    End Sub


    ''' <summary>
    ''' Needs an address in txtIP; opens the favourite through OpenPrg and starts communication with
    ''' that address and the optByWeb choice.
    ''' </summary>
    Private Sub GoRemoteNET(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGoNET.Click, mnuStartNET.Click
        If txtIP.Text.Length = 0 Then Exit Sub

        Dim objF As New fPrg_WELVANOR
        objF = OpenPrg(Path.Combine(myDir, txtPrg.Text), fMain_WELVANOR)

        objF.StartComm(txtIP.Text, optByWeb.Checked, "")
    End Sub

    ''' <summary>
    ''' Same as GoRemoteNET but uses txtTEL as the target and needs no check.
    ''' </summary>
    Private Sub GoLocalNET(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGoCOM.Click, mnuStartCOM.Click
        Dim objF As New fPrg_WELVANOR
        objF = OpenPrg(Path.Combine(myDir, txtPrg.Text), fMain_WELVANOR)

        objF.StartComm(txtTEL.Text, optByWeb.Checked, "")

    End Sub


    Private Sub lsw_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsw.SelectedIndexChanged

    End Sub

    Private Sub cmnuExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuExport.Click
        LSW_Export()
    End Sub

    Private Sub cmnuNewDoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click, cmnuNewDoc.Click, mnuNewDoc.Click
        txtAUX.Tag = ""
        OpenPnlList()
    End Sub

    Private Sub optByWeb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optByWeb.CheckedChanged
        ' CInt(True) is -1 in VB, so Abs gives 1 for checked and 0 for unchecked. The choice is
        ' saved immediately.
        txtOPT.Text = Math.Abs(CInt(optByWeb.Checked))
        SaveFields()
    End Sub
End Class
