' Edits a panel's programming image (a byte list read from myPrgFile into myComm.Prg) against a
' model database opened as myCN, and drives a live link to the panel through cComm2. The model
' tree trw1 selects a struct block, trw2 lists its instances, and the grid shows one row per
' structd parameter; edits go through SaveCell into the image and are redrawn by FillCell. The
' link runs on BGWConnect, and its events are marshalled back to the UI thread before they touch
' the form. Frames update the image, the object lists of the four interactive panels and the log.
' fPrg_Load must run first, because every other method relies on the objects it creates.
Imports System.ComponentModel
Imports System.Data.OleDb

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class fPrg_WELVANOR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the designer's components for disposal.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents mnuSend As ToolStripMenuItem
    Friend WithEvents mnuSendNoCode As ToolStripMenuItem
    Friend WithEvents mnuRec As ToolStripMenuItem
    Friend WithEvents mnuMemSep As ToolStripSeparator
    Friend WithEvents mnuMem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents mnuPrint As ToolStripMenuItem
    Friend WithEvents cmnuTrw2Reset As ToolStripMenuItem
    Friend WithEvents BGW As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnPrint As ToolStripButton
    Friend WithEvents mnuMemStop As ToolStripMenuItem
    Friend WithEvents mnuSendStop As ToolStripMenuItem
    Friend WithEvents mnuRecStop As ToolStripMenuItem
    Friend WithEvents sepT As ToolStripSeparator
    Friend WithEvents btnTest As ToolStripButton
    Friend WithEvents mnuRecSep As ToolStripSeparator
    Friend WithEvents mnuTest As ToolStripMenuItem
    Friend WithEvents mnuTxtExport As ToolStripMenuItem
    Friend WithEvents mnuTxtImport As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents mnuAdvPlus As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents btnAdvPlus As ToolStripButton
    Friend WithEvents sepAdv As ToolStripSeparator
    Friend WithEvents btnAdvMinus As ToolStripButton
    Friend WithEvents mnuAdvMinus As ToolStripMenuItem
    Friend WithEvents mnuFileXMLExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuViewOnlyProgrammedItems As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAdvOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrSaveData As System.Windows.Forms.Timer
    Friend WithEvents mnuSepUpdateFW As ToolStripSeparator
    Friend WithEvents mnuUpdateFW As ToolStripMenuItem
    Friend WithEvents mnuStopUpdateFW As ToolStripMenuItem
    Friend WithEvents mnuSendXML As ToolStripMenuItem
    Friend WithEvents BGWConnect As BackgroundWorker

#Region " Private Variables, Costants ..."
    ''' <summary>
    ''' Created in fPrg_Load. It owns the image (Prg), the object states (Stato) and the link. All
    ''' transfer commands go through its SetCommand.
    ''' </summary>
    Private myComm As cComm2
    ''' <summary>
    ''' Queue for live panel events (frame 61), built on the main database's connection string.
    ''' </summary>
    Private myEvents As cEvents
    Private myLogs As cLogs
    ''' <summary>
    ''' Keys such as "ZO3" whose state changed in the latest status frame, for RefreshStatoChanged.
    ''' It is cleared when a full redraw replaces the lists.
    ''' </summary>
    Private vIT As List(Of String)
    ''' <summary>
    ''' Text shown in the status column of an object until its first state arrives.
    ''' </summary>
    Private sNotConnected As String
    ''' <summary>
    ''' Tag of a copied trw2 node. TRW2_SetMenu enables Paste only while it is not empty.
    ''' </summary>
    Private sNodeTagToCopy As String
    ''' <summary>
    ''' Path of the programming file. It must be set before the form loads, since fPrg_Load reads
    ''' the image from it and the window title, the PDF, XML and navigation files are all derived
    ''' from it.
    ''' </summary>
    Public myPrgFile As String
    '------------------------------------------------------
    Private myCN As OleDbConnection
    '------------------------------------------------------
    Private aMNU() As ToolStripMenuItem, aBTN() As ToolStripDropDownButton, aCMD() As ToolStripMenuItem, aCMNU() As ToolStripMenuItem
    '------------------------------------------------------
#End Region

    ''' <summary>
    ''' The grid and both trees are created in code in fPrg_Load, not by the designer.
    ''' </summary>
    Friend WithEvents grd As mClasses.cGRD
    Friend WithEvents trw1 As mClasses.cTRW
    Friend WithEvents trw2 As mClasses.cTRW

    ''' <summary>
    ''' Disposed in fPrg_FormClosing.
    ''' </summary>
    Friend WithEvents sps As New Speech.Synthesis.SpeechSynthesizer

    ''' <summary>
    ''' Connects to the panel at address (IP or name with an optional port, or the COM port of the
    ''' card); the link runs in BGWConnect until it is stopped.
    ''' </summary>
    Public Sub StartComm(address As String, byWeb As Boolean, s As String)
        ' The address is remembered even when a link is already running, so the Start button
        ' reuses the last one.
        StartConnectionAddress = address
        ' Only one link at a time: a second start while the worker is busy does nothing.
        If BGWConnect.IsBusy Then Exit Sub
        ' Clears the old states before connecting, so the first status frame after this counts as
        ' full (Stato empty) and redraws the lists.
        ResetStato()
        mnuLog.Checked = True
        RTB_WriteLog(GetTXT(507, cnMain) & " " & address)
        ' The address becomes e.Argument in BGWConnect_DoWork.
        BGWConnect.RunWorkerAsync(address)
    End Sub

    Private Sub StartStop(sender As Object, e As EventArgs) Handles btnStart.Click, mnuStart.Click, btnStop.Click, mnuStop.Click
        ' Start reconnects to the address of the previous StartComm. Stop ends the link first and
        ' then asks the worker to cancel.
        If sender Is btnStart Or sender Is mnuStart Then
            StartComm(StartConnectionAddress, False, "")
        Else
            RTB_WriteLog(GetTXT(509, cnMain))
            myComm.StopComm()
            BGWConnect.CancelAsync()
        End If
    End Sub

    Private Sub BGWConnect_DoWork(sender As Object, e As DoWorkEventArgs) Handles BGWConnect.DoWork
        ' Run occupies the worker thread for the whole link. The cComm2 events it raises can
        ' arrive on that thread, which is why every handler below checks InvokeRequired.
        myComm.Run(e.Argument)
    End Sub

    Private Sub Comm_LogLine(text As String, isError As Boolean)
        ' BeginInvoke re-enters this handler on the UI thread without making the worker wait for
        ' it.
        If InvokeRequired Then
            BeginInvoke(New cComm2.LogLineEventHandler(AddressOf Comm_LogLine), text, isError)
            Exit Sub
        End If
        ' Errors get a light red background with dark red text; normal lines keep the log's own
        ' colours.
        RTB_WriteLog(text, If(isError, Color.MistyRose, RTB.BackColor), If(isError, Color.DarkRed, RTB.ForeColor))
    End Sub

    Private Sub Comm_RunningChanged()
        If InvokeRequired Then
            BeginInvoke(New MethodInvoker(AddressOf Comm_RunningChanged))
            Exit Sub
        End If
        ' Enables and disables the commands first, then handles the link state.
        CmdMenuHandler()
        If myComm.IsRunning Then
            ' A new link asks the panel for its firmware version, which comes back as frame 52.
            AskForFwVersion()
        Else
            ResetStato()
            ' On disconnection the states shown are reset and the file's analog view is closed.
            ClosePrgValAna(myPrgFile)
        End If
    End Sub

    ''' <summary>
    ''' A received programming replaces what the editor shows; a downloaded memory opens.
    ''' </summary>
    Private Sub Comm_TransferDone(cmd As Integer, ok As Boolean)
        If InvokeRequired Then
            BeginInvoke(New cComm2.TransferDoneEventHandler(AddressOf Comm_TransferDone), cmd, ok)
            Exit Sub
        End If
        ' Failed transfers change nothing on screen.
        If Not ok Then Exit Sub
        Select Case cmd
            Case 10
                ' The image has been replaced, so the tree, the instance list and the grid are
                ' rebuilt from scratch.
                SomethingToSave = True
                TRW1_Load()
                ClearNodes(trw2)
                grd.Rows.Clear()
                ' Called with Nothing: the handler only rebuilds the checked pickers, so the
                ' object lists take their names from the new image.
                mnuViewOnlyProgrammedItems_Click(Nothing, Nothing)
            Case 16
                OpenMemory()
        End Select
    End Sub

    ''' <summary>
    ''' 43 brings bytes of the image back (WriteBlockPrg); 52 is the panel's firmware version.
    ''' </summary>
    Private Sub Comm_FrameReceived(cmd As Integer, data As List(Of Byte))
        If InvokeRequired Then
            BeginInvoke(New cComm2.FrameReceivedEventHandler(AddressOf Comm_FrameReceived), cmd, data)
            Exit Sub
        End If
        Select Case cmd
            Case 43
                ' WriteBlockPrg works on an array copy. The result is then copied back into the
                ' same List, so every holder of myComm.Prg sees it.
                Dim b() As Byte = myComm.Prg.ToArray
                WriteBlockPrg(data, b)
                myComm.Prg.Clear() : myComm.Prg.AddRange(b)
                SomethingToSave = True
                ' The received block may contain the instance's name, so the node text and the
                ' node display are refreshed.
                If trw2.SelectedNode IsNot Nothing Then RefreshNode2(trw2.SelectedNode, myCN, myComm.Prg)
                RefreshNode()
            Case 52
                ' The version bytes are shown as ASCII text.
                Comm_LogLine(GetTXT(652, cnMain) & ": " & System.Text.Encoding.ASCII.GetString(data.ToArray), False)
            Case 60
                ' The status of the objects: code, count, one state a byte, for each object type. The
                ' first after connecting redraws the lists as a whole.
                Dim full As Boolean = (myComm.Stato.Count = 0)
                ' Example: bytes "ZO",2,5,7 give ZO1=5 and ZO2=7, and p then moves on by 3+2=5 to
                ' the next object type.
                Dim p As Integer = 0
                Do While p + 3 <= data.Count
                    Dim code As String = System.Text.Encoding.ASCII.GetString(data.ToArray, p, 2)
                    For i As Integer = 1 To data(p + 2)
                        ' A count longer than the remaining data stops at the last byte; p still
                        ' jumps past the whole count, which ends the loop.
                        If p + 2 + i >= data.Count Then Exit For
                        Dim key As String = code & i.ToString
                        ' A key is collected when it is new or its state byte differs from the
                        ' stored one.
                        If Not myComm.Stato.ContainsKey(key) OrElse myComm.Stato(key) <> data(p + 2 + i) Then vIT.Add(key)
                        myComm.Stato(key) = data(p + 2 + i)
                    Next
                    p += 3 + data(p + 2)
                Loop
                If full Then
                    ' After a full frame there is nothing to compare with, so the change list is
                    ' dropped and every list is redrawn.
                    vIT.Clear()
                    RefreshStato()
                Else
                    RefreshStatoChanged()
                End If
            Case 61
                ' A live event of the panel, in the log with its category's colour.
                myEvents.Enqueue(data, myComm.Prg(0), myCpy)
                Dim ev As cEvents.tEvent = myEvents.TryDequeue()
                Dim c As Integer
                ' c receives the category's colour; 0 keeps the log's background.
                GetEolCat(ev.DataDB.Cat, c)
                RTB_WriteLog(ev.SenderDate & " " & ev.SenderTime & " " & ev.Text, If(c = 0, RTB.BackColor, RgbColor(c)), Color.Black)
            Case 62
                RefreshAnalogicValue()
        End Select
    End Sub

    ''' <summary>
    ''' The object types of the model (pnl_obj) in the pickers of the four lists of the interactive
    ''' panel, and the layout of the lists as it was saved.
    ''' </summary>
    Private Sub CDIR_Load()
        ' One object list per button: the k in the loop below picks btns(k-1).
        Dim btns() As ToolStripDropDownButton = {btnObj1, btnObj2, btnObj3, btnObj4}
        ' Only object types with at least one object on this model (maxi>0) and marked for the
        ' lists (ob<>0) are offered, in obj.ord order.
        Dim cmd As New OleDbCommand("SELECT pnl_obj.*, obj.txt FROM (pnl_obj INNER JOIN obj ON pnl_obj.obj=obj.obj) WHERE pnl_obj.pnl=? AND pnl_obj.maxi>0 AND obj.ob<>0 ORDER BY obj.ord", cnMain)
        cmd.Parameters.AddWithValue("@pnl", CInt(myComm.Prg(0)))
        Dim rd As OleDbDataReader = cmd.ExecuteReader
        Dim n As Integer = 0
        Do While rd.Read
            For k As Integer = 1 To 4
                Dim m As New ToolStripMenuItem(rd("txt").ToString)
                ' The name carries the list number at character 4 and the type code. Example:
                ' "obj3|ZO" is read by ObjPicked as list 3.
                m.Name = "obj" & k & "|" & rd("obj").ToString
                m.Tag = rd("obj").ToString
                m.CheckOnClick = True
                AddHandler m.CheckedChanged, AddressOf ObjPicked
                ' Inserting at n keeps the query order and puts these items before any entries the
                ' button already had.
                btns(k - 1).DropDownItems.Insert(n, m)
                ' Grows the array by one element. The first time, when it is Nothing, ReDim(0)
                ' creates a single slot.
                ReDim Preserve aMNU(If(aMNU Is Nothing, 0, aMNU.Length))
                aMNU(aMNU.Length - 1) = m
            Next
            n += 1
        Loop
        rd.Close()
        cmd.Dispose()
        ' Restores which of the four lists were visible when the layout was saved. ViewPanel then
        ' applies it.
        mnuViewCdir1.Checked = myCfgPrg.cdir_p1 <> 0 : mnuViewCdir2.Checked = myCfgPrg.cdir_p2 <> 0
        mnuViewCdir3.Checked = myCfgPrg.cdir_p3 <> 0 : mnuViewCdir4.Checked = myCfgPrg.cdir_p4 <> 0
        ViewPanel(Nothing, Nothing)
        tbsMain.SelectedTab = tabPRG
    End Sub

    ''' <summary>
    ''' A picked object type lists its objects in that list (name "ZO3", the status beside) with
    ''' its commands (obj_cmd) on the list's toolbar and menu; unpicked, they go.
    ''' </summary>
    Private Sub ObjPicked(sender As Object, e As EventArgs)
        ' Example: "obj2|AB" gives k = 2, and lsw2, tlb2 and cmnuLsw2 are used.
        Dim k As Integer = Val(Mid(sender.Name, 4, 1))
        Dim code As String = sender.Tag
        Dim lsw As ListView = {lsw1, lsw2, lsw3, lsw4}(k - 1)
        Dim tlb As ToolStrip = {tlb1, tlb2, tlb3, tlb4}(k - 1)
        Dim cmnu As ContextMenuStrip = {cmnuLsw1, cmnuLsw2, cmnuLsw3, cmnuLsw4}(k - 1)
        ' Any earlier content of this type is removed first, so calling this again on a checked
        ' item rebuilds it. mnuViewOnlyProgrammedItems_Click relies on this.
        If lsw.Groups(code) IsNot Nothing Then
            ' Indices run backwards because items are removed while looping.
            For i As Integer = lsw.Items.Count - 1 To 0 Step -1
                If lsw.Items(i).Group Is lsw.Groups(code) Then lsw.Items.RemoveAt(i)
            Next
            lsw.Groups.Remove(lsw.Groups(code))
            If tlb.Items.ContainsKey("btn" & k & "|" & code) Then tlb.Items(tlb.Items.IndexOfKey("btn" & k & "|" & code)).Dispose()
            ' The context menu entries are found by their Tag, which holds the type code.
            For i As Integer = cmnu.Items.Count - 1 To 0 Step -1
                If cmnu.Items(i).Tag = code Then cmnu.Items(i).Dispose()
            Next
        End If
        If Not sender.Checked Then Exit Sub

        ' An object without a name in the image is not programmed ("only programmed items").
        Dim maxi As Integer = 0, tbl As Integer = 0, nb As Integer = 0, sb As Long = 0, ofs As Integer = 0
        Dim cmd As New OleDbCommand("SELECT * FROM pnl_obj WHERE pnl=? AND obj=?", cnMain)
        cmd.Parameters.AddWithValue("@pnl", CInt(myComm.Prg(0)))
        cmd.Parameters.AddWithValue("@obj", code)
        Dim rd As OleDbDataReader = cmd.ExecuteReader
        If rd.Read Then
            ' maxi is the object count. tbl, nb, sb and offset locate the objects' names in the
            ' image, and sb = 0 means the names are not stored there.
            maxi = rd("maxi") : tbl = rd("tbl") : nb = rd("nb") : sb = rd("sb") : ofs = rd("offset")
        End If
        rd.Close()
        Dim g As New ListViewGroup(code, CStr(sender.Text))
        ' The group's Tag starts with the object count.
        g.Tag = maxi.ToString & "|"
        lsw.Groups.Add(g)
        lsw.BeginUpdate()
        For ix As Integer = 1 To maxi
            Dim name As String = ""
            ' Names are read from the image only when the model stores them (sb > 0).
            If sb > 0 Then name = Prg_GetObjTxt(ix, tbl, nb, sb, ofs, myComm.Prg)
            If name = "" Then
                ' With "only programmed items" an unnamed object is skipped, but only where names
                ' exist at all; with sb = 0 every object is listed under a numbered name.
                If mnuViewOnlyProgrammedItems.Checked AndAlso sb > 0 Then Continue For
                name = sender.Text & " " & ix.ToString
            End If
            ' The key code & ix matches the Stato keys built from frame 60, which lets RefreshItem
            ' and the status updates find the item. The text is zero-padded, e.g. "007 - name".
            Dim it As ListViewItem = lsw.Items.Add(code & ix.ToString, Format(ix, "000") & " - " & name, 0)
            it.Group = g
            it.SubItems.Add(sNotConnected)
            ' The item shows a state only if one was already received; otherwise it keeps
            ' sNotConnected.
            RefreshItem(it, lsw.SmallImageList, myComm.Stato, myComm.Prg(0), cnMain)
        Next
        lsw.EndUpdate()

        Dim btn As New ToolStripDropDownButton(CStr(sender.Text))
        btn.Name = "btn" & k & "|" & code
        cmd = New OleDbCommand("SELECT * FROM obj_cmd WHERE obj=? ORDER BY obj_ord", cnMain)
        cmd.Parameters.AddWithValue("@obj", code)
        rd = cmd.ExecuteReader
        Do While rd.Read
            ' Each command stands on the list's toolbar button and in its context menu.
            Dim m As New ToolStripMenuItem(rd("txt").ToString)
            ' Names "cmd<k>|<code>|<id>" (toolbar) and "cmn<k>|<code>|<id>" (context menu) carry
            ' the list, type and command id to aCMD_Click.
            m.Name = "cmd" & k & "|" & code & "|" & rd("id").ToString
            AddHandler m.Click, AddressOf aCMD_Click
            btn.DropDownItems.Add(m)
            m = New ToolStripMenuItem(rd("txt").ToString)
            m.Name = "cmn" & k & "|" & code & "|" & rd("id").ToString
            ' Tag = code lets the removal loop above find this entry.
            m.Tag = code
            AddHandler m.Click, AddressOf aCMD_Click
            cmnu.Items.Add(m)
        Loop
        rd.Close()
        cmd.Dispose()
        ' A type without commands gets no toolbar button.
        If btn.DropDownItems.Count > 0 Then tlb.Items.Add(btn)
    End Sub

    Private Sub mnuViewOnlyProgrammedItems_Click(sender As Object, e As EventArgs) Handles mnuViewOnlyProgrammedItems.Click
        ' Rebuilds every checked type so the filter applies at once. Unchecked types stay empty.
        For Each m In aMNU
            If m.Checked Then ObjPicked(m, e)
        Next
    End Sub

    ''' <summary>
    ''' An object of the lists as its state in Stato says: the state's text (obj_sts) and the colours
    ''' of its style (obj_sty_sts), with a dot of that colour as its image.
    ''' </summary>
    Private Sub RefreshItem(it As ListViewItem, iml As ImageList, stato As Object, pnl As Byte, cn As OleDbConnection)
        ' Items without a received state are left as they are.
        If stato Is Nothing OrElse Not stato.ContainsKey(it.Name) Then Exit Sub
        ' The type code is the key without its trailing digits. Example: "ZO12" gives "ZO".
        Dim code As String = it.Name.TrimEnd("0123456789".ToCharArray)
        ' Left joins keep the state's text even when no style colours are defined for it; the
        ' missing colours then read as 0 through Val.
        Dim cmd As New OleDbCommand("SELECT obj_sts.id, obj_sts.txt, obj_sty_sts.backcolor, obj_sty_sts.forecolor FROM ((obj_sts LEFT JOIN obj_sty ON obj_sty.obj=obj_sts.obj) LEFT JOIN obj_sty_sts ON (obj_sty_sts.sty=obj_sty.id AND obj_sty_sts.sts=obj_sts.id)) WHERE obj_sts.obj=? AND obj_sts.obj_ord=?", cn)
        cmd.Parameters.AddWithValue("@obj", code)
        ' The state byte received for the object selects the obj_sts row by its obj_ord.
        cmd.Parameters.AddWithValue("@ord", CInt(stato(it.Name)))
        Dim rd As OleDbDataReader = cmd.ExecuteReader
        If rd.Read Then
            Dim c As Integer = Val(rd("backcolor").ToString), f As Integer = Val(rd("forecolor").ToString)
            Dim back As Color = RgbColor(c)
            Dim key As String = "sts" & rd("id").ToString
            ' One dot image per state id is drawn and cached in the image list; later items reuse
            ' it by key.
            If Not iml.Images.ContainsKey(key) Then
                Dim b As New Bitmap(iml.ImageSize.Width, iml.ImageSize.Height)
                Using gr As Graphics = Graphics.FromImage(b)
                    ' The dot fills the image with a 2-pixel border; the outline is one pixel
                    ' smaller so it stays inside the bitmap.
                    gr.FillEllipse(New SolidBrush(back), 2, 2, b.Width - 4, b.Height - 4)
                    gr.DrawEllipse(Pens.Black, 2, 2, b.Width - 5, b.Height - 5)
                End Using
                iml.Images.Add(key, b)
            End If
            it.ImageKey = key
            it.BackColor = back
            it.ForeColor = RgbColor(f)
            it.SubItems(1).Text = rd("txt").ToString
        End If
        rd.Close()
        cmd.Dispose()
    End Sub

    ''' <summary>
    ''' A firmware file chosen by the user goes to the panel over TFTP; the stop entry breaks it.
    ''' </summary>
    Private Sub mnuUpdateFW_Click(sender As Object, e As EventArgs) Handles mnuUpdateFW.Click, mnuStopUpdateFW.Click
        ' Needs a running link.
        If Not myComm.IsRunning Then Exit Sub
        If sender Is mnuStopUpdateFW Then
            ' Command 35 carries no payload; the item's text goes with it as the command's label.
            myComm.SetCommand(35, Nothing, mnuStopUpdateFW.Text)
            Exit Sub
        End If
        Using ofd As New OpenFileDialog
            ofd.Title = mnuUpdateFW.Text
            ' The whole file is sent as the payload of cCmdFirmware.
            If ofd.ShowDialog() = DialogResult.OK Then myComm.SetCommand(cComm2.cCmdFirmware, New List(Of Byte)(IO.File.ReadAllBytes(ofd.FileName)), mnuUpdateFW.Text)
        End Using
    End Sub

    ''' <summary>
    ''' The parameter of the current cell goes to (42) or comes from (43) the panel: n bytes at its
    ''' address under its bit mask, the file saved first.
    ''' </summary>
    Private Sub SendCommandSingleParameter(cmdix As Integer, text As String)
        ' Needs a link and a current cell that was filled by FillCell; only such cells have a Tag.
        If Not myComm.IsRunning OrElse grd.CurrentCell Is Nothing OrElse grd.CurrentCell.Tag Is Nothing Then Exit Sub
        ' Saves the image to disk before the transfer.
        IO.File.WriteAllBytes(myPrgFile, myComm.Prg.ToArray())
        Dim rd As OleDbDataReader = CellRow(grd.CurrentCell)
        If rd.Read Then
            Dim ix As Integer = Val(GetParameter(grd.CurrentCell.Tag, cIX))
            Dim mask As Integer = Prg_Mask(rd, ix, 0)
            ' At least one byte is sent. A zero mask becomes 255, so every bit of the byte is
            ' included.
            SendCommandBytes(cmdix, Prg_Address(rd, ix, 0), Math.Max(CInt(rd("nb")), 1), If(mask = 0, 255, mask), text)
        End If
        rd.Close()
    End Sub

    ''' <summary>
    ''' n bytes of the image at address a, under mask, go to (42) or come from (43) the panel: n,
    ''' the address high and low, the mask, no stride, one block, then for 42 the bytes.
    ''' </summary>
    Private Sub SendCommandBytes(cmdix As Integer, a As Long, n As Integer, mask As Integer, text As String)
        Dim payload As New List(Of Byte)
        ' The address is split high/low. Example: a = 300 gives 1 and 44. The byte after the mask
        ' is 0 (no stride).
        payload.Add(n) : payload.Add(a \ 256) : payload.Add(a Mod 256) : payload.Add(mask) : payload.Add(0) : payload.Add(0)
        ' Only a write (42) carries the n image bytes starting at a; a read (43) sends the header
        ' alone.
        If cmdix = 42 Then payload.AddRange(myComm.Prg.GetRange(a, n))
        myComm.SetCommand(cmdix, payload, text)
    End Sub

    ''' <summary>
    ''' The value list that a drop-down cell offers, shown under the cell.
    ''' </summary>
    Friend cmnuDdw As New ContextMenuStrip
    ''' <summary>
    ''' Whether rows marked adv are shown in the tree and grid. SetAdvanced keeps it in step with
    ''' the buttons.
    ''' </summary>
    Private ShowAdv As Boolean = False
    ''' <summary>
    ''' Checked by both AfterSelect handlers, which return at once while a tree is being cleared.
    ''' </summary>
    Private LoadingTree As Boolean = False

    ''' <summary>
    ''' Mono selects, one after the other, the nodes that a Clear is removing: no selection handler
    ''' runs meanwhile.
    ''' </summary>
    Private Sub ClearNodes(t As TreeView)
        LoadingTree = True
        t.Nodes.Clear()
        LoadingTree = False
    End Sub

    Private Sub fPrg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Texts of the form and of each context menu are loaded before any layout is applied.
        GetAllTXT(Me, Nothing, cnMain)
        For Each m In {cmnuTRW1, cmnuTRW2, cmnuGRD, cmnuLsw1, cmnuLsw2, cmnuLsw3, cmnuLsw4}
            GetAllTXT(m, Nothing, cnMain)
        Next
        Set_Toolbar_Size(tlb, myCfgGeneral.icon_size)
        Set_Toolbar_MDI(tlb, myCfgGeneral.mdi)
        Set_Menu_MDI(mnu, myCfgGeneral.mdi)
        SetFormLayout(Me, fMain_WELVANOR, myCfgDrawing, 1)

        myComm = New cComm2
        ' The image must be loaded before the model database is opened, because its first byte
        ' selects the database.
        myComm.Prg.AddRange(IO.File.ReadAllBytes(myPrgFile))
        myCN = New OleDbConnection
        ' Example: a first byte of 12 opens "12" & cEXT_MDB in the system folder.
        OpenConnection(IO.Path.Combine(myCfg.DirSys, myComm.Prg(0).ToString & cEXT_MDB), myCN)
        vIT = New List(Of String)
        sNotConnected = GetTXT(7003, cnMain)
        myEvents = New cEvents(cnMain.ConnectionString)
        ' The handlers are attached before any link can start, so no event is missed.
        AddHandler myComm.LogLine, AddressOf Comm_LogLine
        AddHandler myComm.RunningChanged, AddressOf Comm_RunningChanged
        AddHandler myComm.TransferDone, AddressOf Comm_TransferDone
        AddHandler myComm.FrameReceived, AddressOf Comm_FrameReceived

        ' The grid is read-only: values change only through EditData and SaveCell.
        grd = New mClasses.cGRD
        grd.Dock = DockStyle.Fill
        grd.ContextMenuStrip = cmnuGRD
        grd.ReadOnly = True
        grd.AllowUserToAddRows = False
        grd.AllowUserToDeleteRows = False
        grd.AllowUserToResizeRows = False
        grd.RowHeadersVisible = False
        grd.MultiSelect = False
        grd.SelectionMode = DataGridViewSelectionMode.CellSelect
        grd.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        pGrd.Controls.Add(grd)
        trw1 = New mClasses.cTRW
        trw1.Dock = DockStyle.Fill
        trw1.HideSelection = False
        trw1.ContextMenuStrip = cmnuTRW1
        sp1.Panel1.Controls.Add(trw1)
        trw2 = New mClasses.cTRW
        trw2.Dock = DockStyle.Fill
        trw2.HideSelection = False
        trw2.ContextMenuStrip = cmnuTRW2
        sp1.Panel2.Controls.Add(trw2)
        lsw.Dock = DockStyle.Fill
        lsw.BringToFront()
        ' These events are attached by hand because grd is created at run time.
        AddHandler grd.CellPainting, AddressOf grd_CellPainting
        AddHandler grd.KeyDown, AddressOf grd_KeyDown
        AddHandler grd.SelectionChanged, AddressOf grd_SelectionChanged
        AddHandler grd.CurrentCellChanged, AddressOf grd_CurrentCellChanged
        AddHandler grd.CellDoubleClick, AddressOf grd_CellDoubleClick
        AddHandler grd.KeyPress, AddressOf grd_KeyPress
        AddHandler btnTest.Click, AddressOf btnTest_Click
        AddHandler mnuTest.Click, AddressOf btnTest_Click
        AddHandler mnuTxtExport.Click, AddressOf mnuTxtExport_Click
        AddHandler mnuTxtImport.Click, AddressOf mnuTxtImport_Click
        ' Attached after mnuTxtImport_Click, so the instance names refresh after the import
        ' handler has run.
        AddHandler mnuTxtImport.Click, AddressOf TextsImported

        Text = IO.Path.GetFileName(myPrgFile)
        lblPath.Text = ""
        sp2.Panel2Collapsed = True
        spLog.Panel2Collapsed = Not mnuLog.Checked
        pRTB.Dock = DockStyle.Fill
        RTB.Dock = DockStyle.Fill
        Get_CfgPrg(myCfg.DirSys, myCfgPrg)
        mnuAdvOpen.Checked = myCfgPrg.adv <> 0
        ' SetAdvanced reads trw1 and trw2, so it has to come after they are created above.
        SetAdvanced(mnuAdvOpen.Checked)
        TRW1_Load()
        ' CDIR_Load reads myComm.Prg(0) and must follow the loading of the image.
        CDIR_Load()
        CmdMenuHandler()
    End Sub

    Private Sub mnuClose_Click(sender As Object, e As EventArgs) Handles mnuClose.Click
        Close()
    End Sub

    Private Sub fPrg_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' A Tag of "FORCECLOSING" closes without asking.
        If Tag <> "FORCECLOSING" AndAlso SomethingToSave Then
            Dim myMsg As Integer = MsgBox(GetTXT(723, cnMain), MsgBoxStyle.YesNoCancel Or MsgBoxStyle.DefaultButton3, myCfg.SoftwareName)
            If myMsg = vbYes Then
                ' Yes saves through the Save command's handlers before closing; Cancel keeps the
                ' form open.
                mnuSave.PerformClick()
            ElseIf myMsg = vbCancel Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        ' The link is stopped and the connections released on every close that is not cancelled.
        myComm.StopComm()
        BGWConnect.CancelAsync()
        ClosePrgValAna(myPrgFile)
        If cnMenu IsNot Nothing Then EraseConnection(cnMenu, False)
        EraseConnection(myCN, False)
        sps.Dispose()
    End Sub

    Private Sub fPrg_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape hides the cell editor and the object check list.
            txtAUX.Visible = False
            sp2.Panel2Collapsed = True
        End If
    End Sub

    ''' <summary>
    ''' The tree of the model: the struct elements (view2 0) under each parent, the XML
    ''' description left out.
    ''' </summary>
    Private Sub TRW1_Load()
        ClearNodes(trw1)
        TRW1_AddNodes(trw1.Nodes, 0)
    End Sub

    ''' <summary>
    ''' Recursive: the roots have idp 0, and every node loads its own children the same way.
    ''' </summary>
    Private Sub TRW1_AddNodes(nodes As TreeNodeCollection, idp As Long)
        Dim cmd As New OleDbCommand("SELECT * FROM struct WHERE idp=? AND view2=0 AND del=0 AND txt<>'XML' ORDER BY ord", myCN)
        cmd.Parameters.AddWithValue("@idp", idp)
        Dim rd As OleDbDataReader = cmd.ExecuteReader
        Do While rd.Read
            ' Advanced rows are left out unless ShowAdv is on.
            If rd("adv") <> 0 And Not ShowAdv Then Continue Do
            ' A text id in lng takes the translated text; otherwise the stored txt is used.
            Dim n As TreeNode = nodes.Add(rd("id").ToString, If(rd("lng") > 0, GetTXT(rd("lng"), cnMain), rd("txt").ToString))
            n.Tag = cID & rd("id").ToString
            TRW1_AddNodes(n.Nodes, rd("id"))
        Loop
        rd.Close()
        cmd.Dispose()
    End Sub

    ''' <summary>
    ''' A block with instances lists them in trw2 and shows the first; any other node shows its own
    ''' parameters.
    ''' </summary>
    Private Sub trw1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles trw1.AfterSelect
        ' Also ignores events raised while ClearNodes empties the tree.
        If e.Node Is Nothing OrElse e.Node.TreeView Is Nothing OrElse LoadingTree Then Exit Sub
        nodeTrw1 = e.Node
        txtAUX.Visible = False
        sp2.Panel2Collapsed = True
        ClearNodes(trw2)
        trw2.Tag = ""
        Dim id As Long = Val(GetParameter(nodeTrw1.Tag, cID))
        ' maxi is the number of instances of the block; 0 means the node has its parameters
        ' directly.
        Dim maxi As Integer = Val(GetFieldValue("SELECT maxi FROM struct WHERE id=?", "maxi", myCN, id))
        Dim menuId As String = IsMenuTree(nodeTrw1, myCN)
        If menuId <> "" Then
            If cnMenu Is Nothing Then cnMenu = New OleDbConnection
            ' The menu database is opened once and reused. Its name comes from the number in the
            ' name of the folder that holds the programming file.
            If cnMenu.State <> ConnectionState.Open Then OpenConnection(Menu_CreateDB(Val(IO.Path.GetFileName(IO.Path.GetDirectoryName(myPrgFile))), myCfg), cnMenu)
            DB_LoadAllMenu(myComm.Prg, myCN, cnMenu)
            TRW_LoadAll(trw2, cnMenu)
            ' A non-empty trw2.Tag switches trw2, RefreshNode2 and TRW2_SetMenu into menu-record
            ' mode.
            trw2.Tag = menuId
        End If
        For ix As Integer = 1 To maxi
            Dim n As TreeNode = trw2.Nodes.Add("")
            ' The Tag carries both the block id and the instance number. Example: block 40,
            ' instance 2 gives cID & "40 " & cIX & "2".
            n.Tag = cID & id.ToString & " " & cIX & ix.ToString
            RefreshNode2(n, myCN, myComm.Prg)
        Next
        ' The instance panel is hidden when there are no instances.
        sp1.Panel2Collapsed = (trw2.Nodes.Count = 0)
        lblPath.Text = nodeTrw1.FullPath
        If trw2.Nodes.Count > 0 Then
            ' Selecting the first instance fills the grid through trw2_AfterSelect.
            trw2.SelectedNode = trw2.Nodes(0)
        Else
            LoadData(id, 0, myCN, grd, myComm.Prg)
        End If
        CmdMenuHandler()
    End Sub

    Private Sub trw2_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles trw2.AfterSelect
        If e.Node Is Nothing OrElse e.Node.TreeView Is Nothing OrElse LoadingTree Then Exit Sub
        nodeTrw2 = e.Node
        txtAUX.Visible = False
        sp2.Panel2Collapsed = True
        lblPath.Text = nodeTrw1.FullPath & " \ " & nodeTrw2.Text
        ' In menu mode the record number is the node's Name.
        If trw2.Tag <> "" Then
            ' A keypad menu record: the fixed folders 1-4 have no parameters.
            LoadData(Val(trw2.Tag), If(Val(nodeTrw2.Name) < 5, -1, Val(nodeTrw2.Name)), myCN, grd, myComm.Prg)
        Else
            LoadData(Val(GetParameter(nodeTrw2.Tag, cID)), Val(GetParameter(nodeTrw2.Tag, cIX)), myCN, grd, myComm.Prg)
        End If
        TRW2_SetMenu()
    End Sub

    Private Sub trw_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles trw1.NodeMouseClick, trw2.NodeMouseClick
        ' A right click selects the node first, so the context menu acts on the node under the
        ' mouse.
        If e.Button = MouseButtons.Right Then sender.SelectedNode = e.Node
    End Sub

    ''' <summary>
    ''' The parameters of struct node id for instance ix: the label, then the value as the cell
    ''' type shows it; the Tag keeps the keys that EditData and the painting read.
    ''' </summary>
    Private Sub LoadData(id As Long, ix As Integer, cn As OleDbConnection, g As mClasses.cGRD, buf As List(Of Byte))
        ' While LoadingData is True, handlers such as lsw_ItemChecked ignore the changes made
        ' here.
        LoadingData = True
        g.Rows.Clear()
        ' The columns are rebuilt on every call, so the same method serves the form's grid and the
        ' temporary grid of PrintPDF.
        g.Columns.Clear()
        g.Columns.Add("txt", "")
        g.Columns.Add("value", "")
        If ix < 0 Then id = -1
        Dim cmd As New OleDbCommand("SELECT * FROM structd WHERE idp=? ORDER BY ord", cn)
        cmd.Parameters.AddWithValue("@idp", id)
        Dim rd As OleDbDataReader = cmd.ExecuteReader
        Do While rd.Read
            If rd("adv") <> 0 And Not ShowAdv Then Continue Do
            Dim r As Integer = g.Rows.Add(If(rd("lng") > 0, GetTXT(rd("lng"), cnMain), rd("txt").ToString), "")
            ' The label cell takes the header style.
            g.Rows(r).Cells(0).Style = g.ColumnHeadersDefaultCellStyle
            ' Advanced parameters that are shown are marked with AdvColor.
            If rd("adv") <> 0 Then g.Rows(r).Cells(1).Style.ForeColor = AdvColor
            FillCell(g.Rows(r).Cells(1), rd, ix, cn, buf)
        Loop
        rd.Close()
        cmd.Dispose()
        g.AutoResizeColumns()
        LoadingData = False
    End Sub

    Private Sub FillCell(c As DataGridViewCell, rd As OleDbDataReader, ix As Integer, cn As OleDbConnection, buf As List(Of Byte))
        Dim t As Integer = rd("type"), t2 As Integer = rd("type2")
        ' For an object parameter the stored "value" is type2, the map of its tbl row; any other
        ' type reads the image.
        Dim v As String = If(t = cType_Object, t2.ToString, Prg_GetValue(ix, 0, rd, cn, buf))
        ' The Tag holds the keys that GetParameter reads back: id, instance, type, table, range
        ' and value. Spaces are taken out of the value because the fields are separated by spaces.
        c.Tag = cID & rd("id").ToString & " " & cIX & ix.ToString & " " & cIXP & "0 " & cSTRUCT_TYPE & t.ToString & " " & cSTRUCT_TYPE2 & t2.ToString &
            " " & cSTRUCT_TBL & rd("tbl").ToString & " " & cSTRUCT_MINV & rd("minv").ToString & " " & cSTRUCT_MAXV & rd("maxv").ToString & " " & cVALUE & v.Replace(" ", "")
        Dim s As String = v
        Select Case t
            Case cType_TextBox
                Select Case t2
                    ' Password types show one asterisk per character of the value.
                    Case cTxt_Pwd, cTxt_NumPwd, cTxt_NumCodePwd : s = StrDup(v.Length, "*")
                End Select
            Case cType_CheckBox
                Dim pair() As String = {Chr(cAsc_Chk), cUNCHK}
                Select Case t2
                    Case cCbx_HL : pair = {cHIGH, cLOW}
                    Case cCbx_ANDOR : pair = {cAND, cOR}
                    Case cCbx_MINSEC : pair = {cMIN, cSEC}
                    Case cCbx_01 : pair = {"1", "0"}
                End Select
                ' Only "0" shows the second text. Example: with cCbx_HL, "1" shows cHIGH and "0"
                ' shows cLOW.
                s = If(v = "0", pair(1), pair(0))
            Case cType_DropDown, cType_DropDownSpecial, cType_DropDownStato
                s = GetFieldValue("SELECT txt FROM tbl WHERE idP=? AND map=?", "txt", cn, Val(rd("tbl")), Val(v))
                ' A value with no matching map shows as it is.
                If s = "" Then s = v
            Case cType_Object
                Dim l As New List(Of String)
                Dim cmd As New OleDbCommand("SELECT * FROM tbl WHERE idP=? AND map=?", cn)
                cmd.Parameters.AddWithValue("@idP", Val(rd("tbl")))
                cmd.Parameters.AddWithValue("@map", t2)
                Dim rt As OleDbDataReader = cmd.ExecuteReader
                If rt.Read Then
                    ' rip is the number of objects. Every object whose value is not "0" is listed,
                    ' e.g. "1,4,7".
                    For i As Integer = 1 To rt("rip")
                        If Prg_GetValue(i, ix, rt, cn, buf) <> "0" Then l.Add(i.ToString)
                    Next
                End If
                rt.Close()
                cmd.Dispose()
                s = String.Join(",", l)
        End Select
        c.Value = s
    End Sub

    ''' <summary>
    ''' The editor that fits the cell: a text box over it, a toggle, the list of values or the
    ''' check list of objects.
    ''' </summary>
    Private Sub EditData(row As Integer, col As Integer)
        ' Column 0 holds the labels and a negative row is the header, so both are ignored.
        If row < 0 Or col < 1 Then Exit Sub
        Dim c As DataGridViewCell = grd.Rows(row).Cells(col)
        If c.Tag Is Nothing Then Exit Sub
        ' Remembered for the drop-down click and the delayed commit of the text box.
        EditCellRow = row : EditCellColumn = col
        grd.CurrentCell = c
        Dim v As String = GetParameter(c.Tag, cVALUE)
        Select Case Val(GetParameter(c.Tag, cSTRUCT_TYPE))
            Case cType_TextBox
                If Val(GetParameter(c.Tag, cSTRUCT_TYPE2)) = cTxt_RGB Then
                    CD.Color = GetColor(v)
                    ' A colour is stored as "R,G,B" text.
                    If CD.ShowDialog() = DialogResult.OK Then SaveCell(c, CD.Color.R & "," & CD.Color.G & "," & CD.Color.B)
                    Exit Sub
                End If
                ' The cell's rectangle goes to screen coordinates and then into the box's parent,
                ' so the box lies exactly over the cell.
                txtAUX.Bounds = txtAUX.Parent.RectangleToClient(grd.RectangleToScreen(grd.GetCellDisplayRectangle(col, row, False)))
                ' A masked value (only asterisks) opens with the real value from the Tag instead
                ' of the stars.
                txtAUX.Text = If(c.Value.ToString.Trim("*"c) = "", v, c.Value)
                txtAUX.Visible = True
                txtAUX.BringToFront()
                txtAUX.Focus()
                txtAUX.SelectAll()
            Case cType_CheckBox
                ' A check box toggles at once between "0" and "1".
                SaveCell(c, If(v = "0", "1", "0"))
            Case cType_DropDown, cType_DropDownSpecial, cType_DropDownStato
                cmnuDdw.Items.Clear()
                Dim cmd As New OleDbCommand("SELECT * FROM tbl WHERE idP=? ORDER BY map", myCN)
                cmd.Parameters.AddWithValue("@idP", Val(GetParameter(c.Tag, cSTRUCT_TBL)))
                Dim rd As OleDbDataReader = cmd.ExecuteReader
                Do While rd.Read
                    Dim map As String = rd("map").ToString
                    Dim it As New ToolStripMenuItem(rd("txt").ToString, Nothing, AddressOf cmnuDdw_Click)
                    it.Tag = map
                    ' The current value's entry is checked.
                    it.Checked = (map = v)
                    cmnuDdw.Items.Add(it)
                Loop
                rd.Close()
                cmd.Dispose()
                Dim r As Rectangle = grd.GetCellDisplayRectangle(col, row, False)
                cmnuDdw.Show(grd, r.Left, r.Bottom)
            Case cType_Object
                ' The check list is filled with LoadingData set, so the checks applied here do not
                ' count as edits.
                LoadingData = True
                lsw.Items.Clear()
                Dim cmd As New OleDbCommand("SELECT * FROM tbl WHERE idP=? AND map=?", myCN)
                cmd.Parameters.AddWithValue("@idP", Val(GetParameter(c.Tag, cSTRUCT_TBL)))
                cmd.Parameters.AddWithValue("@map", Val(v))
                Dim rd As OleDbDataReader = cmd.ExecuteReader
                If rd.Read Then
                    For i As Integer = 1 To rd("rip")
                        ' Each object shows its name from the image, and a checked object is drawn
                        ' bold.
                        Dim it As ListViewItem = lsw.Items.Add(Format(i, "000") & " - " & Prg_GetObjTxt(i, 0, rd("nbr"), rd("sbr"), rd("offsetr"), myComm.Prg))
                        it.Checked = Prg_GetValue(i, Val(GetParameter(c.Tag, cIX)), rd, myCN, myComm.Prg) <> "0"
                        it.Font = If(it.Checked, myCfgDrawing.FontBold, myCfgDrawing.Font)
                    Next
                End If
                rd.Close()
                cmd.Dispose()
                sp2.Panel2Collapsed = False
                LoadingData = False
        End Select
    End Sub

    ''' <summary>
    ''' A value picked in the list of a drop-down cell goes into the cell that is being edited.
    ''' </summary>
    Private Sub cmnuDdw_Click(sender As Object, e As EventArgs)
        ' The menu item carries only its map, so the target cell is the one remembered by
        ' EditData.
        SaveCell(grd.Rows(EditCellRow).Cells(EditCellColumn), sender.Tag)
    End Sub

    ''' <summary>
    ''' Writes a value into the image through the cell's structd row, then shows it again.
    ''' </summary>
    Private Sub SaveCell(c As DataGridViewCell, value As String)
        Dim rd As OleDbDataReader = CellRow(c)
        If rd.Read Then
            Dim ix As Integer = Val(GetParameter(c.Tag, cIX))
            ' Writes into myComm.Prg with the same reader row that FillCell then reads back, so
            ' the cell shows the stored result.
            Prg_SetValue(value, ix, 0, rd, myCN, myComm.Prg)
            FillCell(c, rd, ix, myCN, myComm.Prg)
            grd.AutoResizeColumns()
            SomethingToSave = True
        End If
        rd.Close()
        ' The instance name may be among the parameters, so the node's text is refreshed.
        If trw2.SelectedNode IsNot Nothing Then RefreshNode2(trw2.SelectedNode, myCN, myComm.Prg)
    End Sub

    Private Sub txtAUX_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAUX.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter does not reach the box. The commit is left to tmrSaveData, so it runs after
            ' this key event has finished.
            e.SuppressKeyPress = True
            tmrSaveData.Enabled = True
        ElseIf e.KeyCode = Keys.Escape Then
            txtAUX.Visible = False
            grd.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Commits the text box: numbers stay within minv..maxv, codes are digits with minv..maxv of
    ''' them; anything else is refused with text 7004 and the box stays open.
    ''' </summary>
    Private Sub tmrSaveData_Tick(sender As Object, e As EventArgs) Handles tmrSaveData.Tick
        ' One-shot: the timer is switched off before the commit.
        tmrSaveData.Enabled = False
        If Not txtAUX.Visible Or EditCellRow < 0 Then Exit Sub
        Dim c As DataGridViewCell = grd.Rows(EditCellRow).Cells(EditCellColumn)
        Dim s As String = txtAUX.Text
        Dim minv As Integer = Val(GetParameter(c.Tag, cSTRUCT_MINV)), maxv As Integer = Val(GetParameter(c.Tag, cSTRUCT_MAXV))
        Dim ok As Boolean = True
        Select Case Val(GetParameter(c.Tag, cSTRUCT_TYPE2))
            Case cTxt_Num, cTxt_NumPwd
                ' maxv <= minv turns the range check off. Example: minv = 1, maxv = 99 refuses "0"
                ' and "100".
                ok = IsNumeric(s) AndAlso (maxv <= minv OrElse (Val(s) >= minv And Val(s) <= maxv))
            Case cTxt_NumCode, cTxt_NumCodePwd
                ' Codes accept digits only and limit their length. Example: minv = 4, maxv = 6
                ' accepts "1234" and refuses "12a4" and "123".
                ok = Not (s Like "*[!0-9]*") AndAlso (maxv <= minv OrElse (s.Length >= minv And s.Length <= maxv))
        End Select
        If Not ok Then
            MsgBox(GetTXT(7004, cnMain), MsgBoxStyle.Exclamation, myCfg.SoftwareName)
            txtAUX.Focus()
            Exit Sub
        End If
        txtAUX.Visible = False
        ' Saves only after the check passes; a refused value leaves the box open with its text.
        SaveCell(c, s)
        grd.Focus()
    End Sub

    Private Sub lsw_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles lsw.ItemChecked
        ' Ignored while a list is being filled by EditData or LoadData.
        If LoadingData Or grd.CurrentCell Is Nothing Then Exit Sub
        SomethingToSave = True
        Dim rd As OleDbDataReader = CellRow(grd.CurrentCell)
        If rd.Read Then FillCell(grd.CurrentCell, rd, Val(GetParameter(grd.CurrentCell.Tag, cIX)), myCN, myComm.Prg)
        rd.Close()
    End Sub

    ''' <summary>
    ''' The structd row of a grid cell (the "id:" of its Tag), not read yet.
    ''' </summary>
    Private Function CellRow(c As DataGridViewCell) As OleDbDataReader
        Using cmd As New OleDbCommand("SELECT * FROM structd WHERE id=?", myCN)
            cmd.Parameters.AddWithValue("@id", Val(GetParameter(c.Tag, cID)))
            ' The caller must call Read and then Close on the reader, as SaveCell and
            ' SendCommandSingleParameter do.
            Return cmd.ExecuteReader
        End Using
    End Function

    ''' <summary>
    ''' An instance node reads "001 - name" from the image (or the block text and the number).
    ''' </summary>
    Private Sub RefreshNode2(n As TreeNode, cn As OleDbConnection, buf As List(Of Byte))
        If trw2.Tag <> "" Then
            ' In menu mode the text comes from the menu record whose number is the node's Name.
            n.Text = TRW_GetNodeText(Val(n.Name), buf, cn)
            Exit Sub
        End If
        Dim ix As Integer = Val(GetParameter(n.Tag, cIX))
        Dim cmd As New OleDbCommand("SELECT * FROM struct WHERE id=?", cn)
        cmd.Parameters.AddWithValue("@id", Val(GetParameter(n.Tag, cID)))
        Dim rd As OleDbDataReader = cmd.ExecuteReader
        If rd.Read Then
            ' With names in the image (nbr > 0) the instance shows its stored name. Example with
            ' none: instance 3 of block "Zone" reads "003 - Zone 3".
            Dim s As String = If(rd("nbr") > 0, Prg_GetObjTxt(ix, rd("tblr"), rd("nbr"), rd("sbr"), rd("offsetr"), buf), rd("txt").ToString & " " & ix.ToString)
            n.Text = Format(ix, "000") & " - " & s
        End If
        rd.Close()
        cmd.Dispose()
    End Sub

    Private Sub TRW2_SetMenu()
        Dim menuMode As Boolean = trw2.Tag <> ""
        ' New and Delete exist only for menu records.
        cmnuTrw2New.Visible = menuMode
        cmnuTrw2Del.Visible = menuMode
        cmnuTrw2Copy.Enabled = trw2.SelectedNode IsNot Nothing
        cmnuTrw2Paste.Enabled = sNodeTagToCopy <> ""
        ' Reading or sending a block needs a link and a block with repeated instances.
        cmnuTrw2Rec.Enabled = myComm.IsRunning AndAlso GetNumRipBlock(trw2) > 0
        cmnuTrw2Send.Enabled = cmnuTrw2Rec.Enabled
        ' The Edit menu now shows trw2's context menu; CmdMenuHandler puts the grid's menu back on
        ' the programming tab.
        mnuEdit.DropDown = cmnuTRW2
        mnuEdit.Enabled = True
    End Sub

    ''' <summary>
    ''' The commands follow the tab and the link: the transfers only while connected, the
    ''' advanced view only on the programming tab.
    ''' </summary>
    Private Sub CmdMenuHandler()
        ' False while myComm is Nothing, so the link commands start disabled.
        Dim run As Boolean = myComm IsNot Nothing AndAlso myComm.IsRunning
        btnStart.Enabled = Not run : mnuStart.Enabled = Not run
        btnStop.Enabled = run : mnuStop.Enabled = run
        ' Every transfer, test and firmware command follows the link state.
        For Each it As ToolStripItem In {btnMem, btnMemStop, btnDownload, btnDownloadStop, btnUpload, btnUploadStop, btnTest, mnuMem, mnuMemStop,
                                         mnuSend, mnuSendNoCode, mnuSendStop, mnuRec, mnuRecStop, mnuTest, mnuSendXML, mnuUpdateFW, mnuStopUpdateFW}
            it.Enabled = run
        Next
        Dim prg As Boolean = tbsMain.SelectedTab Is tabPRG
        btnAdvPlus.Enabled = prg : btnAdvMinus.Enabled = prg : mnuAdvPlus.Enabled = prg : mnuAdvMinus.Enabled = prg
        If prg Then mnuEdit.DropDown = cmnuGRD
        mnuEdit.Enabled = prg
    End Sub

    ''' <summary>
    ''' A colour value is "R,G,B"; anything else paints black.
    ''' </summary>
    Private Function GetColor(s As String) As Color
        Dim c() As String = s.Split(","c)
        ' Exactly three parts are needed. Example: "255,128,0" gives orange, while "1,2" gives
        ' black.
        If c.Length <> 3 Then Return Color.Black
        For Each x In c
            If Not IsNumeric(x) Then Return Color.Black
        Next
        ' Each part keeps its low 8 bits. Example: 300 becomes 44.
        Return Color.FromArgb(Val(c(0)) And 255, Val(c(1)) And 255, Val(c(2)) And 255)
    End Function

    ''' <summary>
    ''' The advanced parameters (adv rows) are shown or hidden, and the tree and grid reload.
    ''' </summary>
    Private Sub SetAdvanced(show As Boolean)
        ShowAdv = show
        ' Only the button for the opposite action is visible.
        btnAdvPlus.Visible = Not show : mnuAdvPlus.Visible = Not show
        btnAdvMinus.Visible = show : mnuAdvMinus.Visible = show
        If trw2.SelectedNode IsNot Nothing Then
            ' Re-selecting reloads the grid so that adv rows appear or disappear.
            trw2_AfterSelect(trw2, New TreeViewEventArgs(trw2.SelectedNode))
        ElseIf trw1.SelectedNode IsNot Nothing Then
            LoadData(Val(GetParameter(trw1.SelectedNode.Tag, cID)), 0, myCN, grd, myComm.Prg)
        End If
    End Sub

    Private Sub AdvToggle(sender As Object, e As EventArgs) Handles btnAdvPlus.Click, btnAdvMinus.Click, mnuAdvPlus.Click, mnuAdvMinus.Click
        ' Plus shows the advanced rows; Minus hides them.
        SetAdvanced(sender Is btnAdvPlus Or sender Is mnuAdvPlus)
    End Sub

    Private Sub mnuAdvOpen_Click(sender As Object, e As EventArgs) Handles mnuAdvOpen.Click
        ' The checked state is stored in the programming configuration and read back by fPrg_Load,
        ' which opens the next form with it.
        myCfgPrg.adv = Math.Abs(Val(mnuAdvOpen.Checked))
        Set_CfgPrg(myCfg.DirSys, myCfgPrg)
    End Sub

    ''' <summary>
    ''' Names imported by fPrgTxt went straight into the image: the instances show them.
    ''' </summary>
    Private Sub TextsImported(sender As Object, e As EventArgs)
        ' Marks the image as modified and refreshes every instance name.
        SomethingToSave = True
        For Each n As TreeNode In trw2.Nodes
            RefreshNode2(n, myCN, myComm.Prg)
        Next
    End Sub

    ''' <summary>
    ''' The copied rows (copia) of the selected instance take the values of the model's template.
    ''' </summary>
    Private Sub cmnuTrw2Reset_Click(sender As Object, e As EventArgs) Handles cmnuTrw2Reset.Click
        ' Not for menu records.
        If trw2.SelectedNode Is Nothing OrElse trw2.Tag <> "" Then Exit Sub
        ' The template file depends on the language and the model. Example: language 1 and model
        ' 12 give "l1_12" & cEXT_PRG in the system folder.
        Dim def As String = IO.Path.Combine(myCfg.DirSys, "l" & myCfg.SoftwareLanguage.ToString & "_" & myComm.Prg(0).ToString & cEXT_PRG)
        ' Without the template nothing changes.
        If Not IO.File.Exists(def) Then Exit Sub
        Dim src As New List(Of Byte)(IO.File.ReadAllBytes(def))
        Dim ix As Integer = Val(GetParameter(trw2.SelectedNode.Tag, cIX))
        Dim cmd As New OleDbCommand("SELECT * FROM structd WHERE copia<>0 AND idp=?", myCN)
        cmd.Parameters.AddWithValue("@idp", Val(GetParameter(trw2.SelectedNode.Tag, cID)))
        Dim rd As OleDbDataReader = cmd.ExecuteReader
        Do While rd.Read
            ' Each copia parameter is read from the template at the same instance number and
            ' written into the image.
            Prg_SetValue(Prg_GetValue(ix, 0, rd, myCN, src), ix, 0, rd, myCN, myComm.Prg)
        Loop
        rd.Close()
        cmd.Dispose()
        SomethingToSave = True
        ' Re-selecting redraws the grid with the new values.
        trw2_AfterSelect(trw2, New TreeViewEventArgs(trw2.SelectedNode))
        RefreshNode2(trw2.SelectedNode, myCN, myComm.Prg)
    End Sub

    Private Sub mnuFileXMLExport_Click(sender As Object, e As EventArgs) Handles mnuFileXMLExport.Click
        Dim d As Array = XML_GetDataFile(myComm, myCN, cnMain)
        ' Written beside the programming file with the XML extension; nothing is written when no
        ' data comes back.
        If d IsNot Nothing Then IO.File.WriteAllBytes(IO.Path.ChangeExtension(myPrgFile, cEXT_XML), d)
    End Sub

    ''' <summary>
    ''' The navigation file beside the programming is built again from the saved image.
    ''' </summary>
    Private Sub SaveMW(sender As Object, e As EventArgs) Handles mnuSave.Click, btnSave.Click
        Dim mw As String = IO.Path.ChangeExtension(myPrgFile, cEXT_MW)
        ' The old navigation file is deleted before NewMW builds it again.
        If IO.File.Exists(mw) Then IO.File.Delete(mw)
        NewMW(myPrgFile, myComm.Prg, myCN, myCfg.DirSys, cnMain)
    End Sub

    ''' <summary>
    ''' The programming as a PDF beside the file, with the layout's header, footer and signature:
    ''' every node of the tree with each instance's parameters as the grid shows them.
    ''' </summary>
    Private Sub PrintPDF(sender As Object, e As EventArgs) Handles btnPrint.Click, mnuPrint.Click
        Dim fOut As String = IO.Path.ChangeExtension(myPrgFile, cEXT_PDF)
        PDF_SetLayout(myCfglayout, myCfg.DirImg)
        Dim doc As PdfSharp.Pdf.PdfDocument = PDF_NewDocument(Text, "", "")
        Dim page As PdfSharp.Pdf.PdfPage = PDF_AddPage(doc, myCfglayout)
        Dim gfx As PdfSharp.Drawing.XGraphics = PdfSharp.Drawing.XGraphics.FromPdfPage(page)
        ' y is the drawing position on the page in points, starting at the top of the body.
        Dim y As Double = myCfglayout.p.BodyT
        PDF_DrawTitle(gfx, page, myCfglayout, y, GetTXT(1738, cnMain), myPrgFile, GetPnlNameAndPnlCodeFromPrg(myPrgFile, cnMain))
        ' A separate grid gets the data, so the one on screen keeps what it shows.
        Dim g As New mClasses.cGRD
        g.AllowUserToAddRows = False
        Dim nodes As New List(Of TreeNode)
        AddNodes(trw1.Nodes, nodes)
        For Each n In nodes
            Dim id As Long = Val(GetParameter(n.Tag, cID))
            Dim maxi As Integer = Val(GetFieldValue("SELECT maxi FROM struct WHERE id=?", "maxi", myCN, id))
            ' A block with instances prints each one from 1 to maxi; a block with none (maxi 0)
            ' prints once as instance 0.
            For ix As Integer = If(maxi > 0, 1, 0) To maxi
                LoadData(id, ix, myCN, g, myComm.Prg)
                ' Nodes without visible parameters are skipped.
                If g.Rows.Count = 0 Then Continue For
                Dim lines As New List(Of String)
                lines.Add(n.FullPath & If(ix > 0, " - " & Format(ix, "000"), ""))
                For Each r As DataGridViewRow In g.Rows
                    ' Each line reads "label: value" as the grid shows it, including masked
                    ' passwords.
                    lines.Add(r.Cells(0).Value & ": " & r.Cells(1).Value)
                Next
                For i As Integer = 0 To lines.Count - 1
                    ' A new page starts when the next line would come within 30 points of the
                    ' bottom margin.
                    If y > page.Height.Point - myCfglayout.p.MarginB - 30 Then
                        gfx.Dispose()
                        page = PDF_AddPage(doc, myCfglayout)
                        gfx = PdfSharp.Drawing.XGraphics.FromPdfPage(page)
                        y = myCfglayout.p.BodyT
                    End If
                    ' The title line uses fTitle at the margin, and the parameter lines use fBody
                    ' indented 12 points.
                    gfx.DrawString(lines(i), If(i = 0, fTitle, fBody), PdfSharp.Drawing.XBrushes.Black, New PdfSharp.Drawing.XPoint(myCfglayout.p.MarginL + If(i = 0, 0, 12), y), PdfSharp.Drawing.XStringFormats.TopLeft)
                    y += gfx.MeasureString(lines(i), If(i = 0, fTitle, fBody)).Height + If(i = 0, 2, 0)
                Next
                ' 6 points separate one block from the next.
                y += 6
            Next
        Next
        gfx.Dispose()
        ' Header and footer are drawn on every page only after all pages exist.
        PDF_DrawHdrFtr(doc, myCfglayout, myCfg.DirImg)
        doc.Save(fOut)
        doc.Close()
        ' Opens the PDF with the program associated with the file type.
        Process.Start(fOut)
    End Sub

    ''' <summary>
    ''' Every node of c and of its branches, in the order of the tree.
    ''' </summary>
    Private Sub AddNodes(c As TreeNodeCollection, nodes As List(Of TreeNode))
        For Each n As TreeNode In c
            ' Parent before children (depth first), which puts the PDF in the order of the tree.
            nodes.Add(n)
            AddNodes(n.Nodes, nodes)
        Next
    End Sub

End Class
