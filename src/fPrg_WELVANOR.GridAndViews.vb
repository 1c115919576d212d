' Handles user input around the program byte image held in myComm.Prg. It custom-paints colour
' cells in the grd grid and sends double-click, Enter and F2 to EditData. It shows, hides and
' saves the four CDIR list panels, and copies, pastes, adds and deletes trw2 blocks. Checking
' items in the lsw list writes values into the image. Block paste copies bytes between two indexes
' of one block inside myComm.Prg, then reloads grd and refreshes nodeTrw2. Several handlers read
' grd.CurrentCell's Tag through GetParameter, so a current cell must exist before they run.
Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports System.IO
Partial Public Class fPrg_WELVANOR
    Inherits System.Windows.Forms.Form

#Region "*** Griglia celle ***"
    ''' <summary>
    ''' Only text-box cells whose table parameter is 14 and whose value is non-empty are drawn here.
    ''' Each gets its background, a grid border, a colour swatch from GetColor(value) and the value
    ''' text. Handled is then set so default painting is skipped; every other cell returns early and
    ''' paints normally.
    ''' </summary>
    Private Sub grd_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs)
        ' Header cells arrive with index -1 and keep default painting.
        If e.RowIndex < 0 Or e.ColumnIndex < 0 Then Exit Sub
        Dim s As String
        With Me.grd.Rows(e.RowIndex).Cells(e.ColumnIndex)
            'control stringe 
            s = GetParameter(.Tag, cSTRUCT_TYPE)
            If Val(s) <> cType_TextBox Then Exit Sub
            s = GetParameter(.Tag, cSTRUCT_TBL)
            If Val(s) <> 14 Then Exit Sub
            s = GetParameter(.Tag, cVALUE)
            If s = "" Then Exit Sub
            'calcolo colore
            Dim myCol As Color = GetColor(s)

            ' disegna cella 
            Dim rec As New Rectangle(e.CellBounds.X - 1, e.CellBounds.Y - 1, e.CellBounds.Width, e.CellBounds.Height)
            Dim brush As New SolidBrush(e.CellStyle.BackColor)
            ' The current cell is filled with the highlight colour instead of its own back colour.
            If Not IsNothing(Me.grd.CurrentCell) AndAlso Me.grd.CurrentCell.RowIndex = e.RowIndex AndAlso Me.grd.CurrentCell.ColumnIndex = e.ColumnIndex Then
                brush.Dispose()
                brush = New SolidBrush(SystemColors.Highlight)
            End If
            e.Graphics.FillRectangle(brush, rec)
            brush.Dispose()
            ' bordo 
            Dim pen = New Pen(Me.grd.GridColor)
            e.Graphics.DrawRectangle(pen, rec)
            pen.Dispose()
            ' icona  
            rec = New Rectangle(e.CellBounds.X + e.CellBounds.Width - 18, e.CellBounds.Y + 1, 16, e.CellBounds.Height - 3)
            brush = New SolidBrush(myCol)
            e.Graphics.FillRectangle(brush, rec)
            brush.Dispose()
            ' testo
            brush = New SolidBrush(e.CellStyle.ForeColor)
            Dim stringSize As SizeF = e.Graphics.MeasureString(s, e.CellStyle.Font, e.CellBounds.Width)
            ' The text is centred vertically. With a cell height of 22 and a measured text height
            ' of 14, the offset is (22-14)\2 = 4 pixels below the cell top.
            e.Graphics.DrawString(s, e.CellStyle.Font, brush, e.CellBounds.X + 1, e.CellBounds.Y + CLng(e.CellBounds.Height - stringSize.Height) \ 2, StringFormat.GenericDefault)
            brush.Dispose()
            e.Handled = True
        End With
    End Sub
    ''' <summary>
    ''' F2, Enter and double-click all lead to the same EditData call on the current cell.
    ''' </summary>
    Private Sub grd_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.F2 Then EditData(Me.grd.CurrentCell.RowIndex, Me.grd.CurrentCell.ColumnIndex)
    End Sub
    ''' <summary>
    ''' Cells in column 0, and cells styled with the column-header style, cannot stay in a
    ''' selection. Errors raised while walking the selection are ignored and then cleared.
    ''' </summary>
    Private Sub grd_SelectionChanged(sender As Object, e As EventArgs)
        On Error Resume Next
        If Not Me.grd.Enabled Then Exit Sub
        If grd.SelectedCells.Count = 0 Then Exit Sub
        For i As Integer = 0 To Me.grd.SelectedCells.Count - 1
            If Me.grd.SelectedCells(i).ColumnIndex = 0 Or (Me.grd.SelectedCells(i).Style Is grd.ColumnHeadersDefaultCellStyle) Then
                Me.grd.SelectedCells(i).Selected = False
            End If
        Next
        Err.Clear()
    End Sub
    ''' <summary>
    ''' The same rule applies to the current cell: it stays current but is not shown as selected.
    ''' </summary>
    Private Sub grd_CurrentCellChanged(sender As Object, e As EventArgs)
        If Me.grd.CurrentCell Is Nothing Then Exit Sub
        If Me.grd.CurrentCell.ColumnIndex = 0 Then
            Me.grd.CurrentCell.Selected = False
        End If
        If Me.grd.CurrentCell.Style Is grd.ColumnHeadersDefaultCellStyle Then
            Me.grd.CurrentCell.Selected = False
        End If
    End Sub
    Private Sub grd_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
        EditData(e.RowIndex, e.ColumnIndex)
    End Sub
    Private Sub grd_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' Character code 13 is the Enter key.
        If Asc(e.KeyChar) = 13 Then EditData(Me.grd.CurrentCell.RowIndex, Me.grd.CurrentCell.ColumnIndex)
    End Sub


#End Region

#Region "*** Menu Vista Pannelli o Pagine ***"
    ''' <summary>
    ''' If this changes the tab, tbsMain_Selected also runs, so CmdMenuHandler is called from both
    ''' places.
    ''' </summary>
    Private Sub mnuViewPrg_Click(sender As Object, e As EventArgs) Handles mnuViewPrg.Click
        Me.tbsMain.SelectedTab = Me.tabPRG
        CmdMenuHandler()
    End Sub
    Private Sub mnuViewCdir_Click(sender As Object, e As EventArgs) Handles mnuViewCdir.Click
        Me.tbsMain.SelectedTab = Me.tabCDIR
        CmdMenuHandler()
    End Sub

    ''' <summary>
    ''' The two view menu items act as exclusive check marks; any tab other than tabPRG checks the
    ''' CDIR item.
    ''' </summary>
    Private Sub tbsMain_Selected(sender As Object, e As TabControlEventArgs) Handles tbsMain.Selected
        Me.mnuViewPrg.Checked = Me.tbsMain.SelectedTab Is Me.tabPRG
        Me.mnuViewCdir.Checked = Not (Me.mnuViewPrg.Checked)
        CmdMenuHandler()
    End Sub


    ''' <summary>
    ''' Close buttons uncheck their panel's menu item, then the collapse state of every splitter is
    ''' rebuilt from the four checks. Panels 1 and 2 form the left half and panels 3 and 4 the right
    ''' half. When the opposite half is already collapsed, closing a panel re-checks its sibling.
    ''' For example, with the right half collapsed, closing panel 1 re-checks panel 2.
    ''' </summary>
    Private Sub ViewPanel(sender As Object, e As EventArgs) Handles btnClose1.Click, btnClose2.Click, btnClose3.Click, btnClose4.Click, mnuViewCdir1.Click, mnuViewCdir2.Click, mnuViewCdir3.Click, mnuViewCdir4.Click
        If sender Is btnClose1 Then
            mnuViewCdir1.Checked = False
            If spCDIR.Panel2Collapsed = True And mnuViewCdir2.Checked = False Then mnuViewCdir2.Checked = True
        End If
        If sender Is btnClose2 Then
            mnuViewCdir2.Checked = False
            If spCDIR.Panel2Collapsed = True And mnuViewCdir1.Checked = False Then mnuViewCdir1.Checked = True
            mCfg.myCfgPrg.cdir_p2 = 0
        End If
        If sender Is btnClose3 Then
            mnuViewCdir3.Checked = False
            If spCDIR.Panel1Collapsed = True And mnuViewCdir4.Checked = False Then mnuViewCdir4.Checked = True
        End If
        If sender Is btnClose4 Then
            mnuViewCdir4.Checked = False
            If spCDIR.Panel1Collapsed = True And mnuViewCdir3.Checked = False Then mnuViewCdir3.Checked = True
        End If

        ' A half collapses only when both of its panels are unchecked; its inner splitter is set
        ' only while the half is shown.
        spCDIR.Panel1Collapsed = Not (mnuViewCdir1.Checked Or mnuViewCdir2.Checked)
        If spCDIR.Panel1Collapsed = False Then
            spcLeft.Panel1Collapsed = Not (mnuViewCdir1.Checked)
            spcLeft.Panel2Collapsed = Not (mnuViewCdir2.Checked)
        End If
        spCDIR.Panel2Collapsed = Not (mnuViewCdir3.Checked Or mnuViewCdir4.Checked)
        If spCDIR.Panel2Collapsed = False Then
            spcRight.Panel1Collapsed = Not (mnuViewCdir3.Checked)
            spcRight.Panel2Collapsed = Not (mnuViewCdir4.Checked)
        End If
        ' After any panel change, editing is disabled and the CDIR tab is brought forward.
        Me.mnuEdit.Enabled = False
        Me.tbsMain.SelectedTab = Me.tabCDIR

        ' The four check states are saved to the program configuration on every change. cdir_p2 is
        ' rewritten here from the menu state, after the close-button branch above set it to 0.
        mCfg.myCfgPrg.cdir_p1 = Math.Abs(Val(mnuViewCdir1.Checked))
        mCfg.myCfgPrg.cdir_p2 = Math.Abs(Val(mnuViewCdir2.Checked))
        mCfg.myCfgPrg.cdir_p3 = Math.Abs(Val(mnuViewCdir3.Checked))
        mCfg.myCfgPrg.cdir_p4 = Math.Abs(Val(mnuViewCdir4.Checked))
        Set_CfgPrg(mEnvironment.myCfg.DirSys, mCfg.myCfgPrg)
    End Sub

    ''' <summary>
    ''' Each button flips its own list between Tile and Details and swaps its image to match the new
    ''' state.
    ''' </summary>
    Private Sub ViewList(sender As Object, e As EventArgs) Handles btnView1.Click, btnView2.Click, btnView3.Click, btnView4.Click
        Dim lsw As ListView = Nothing
        If sender Is btnView1 Then lsw = lsw1
        If sender Is btnView2 Then lsw = lsw2
        If sender Is btnView3 Then lsw = lsw3
        If sender Is btnView4 Then lsw = lsw4
        If lsw.View = View.Tile Then
            lsw.View = View.Details
            sender.image = My.Resources.ax16_viewicons
        Else
            lsw.View = View.Tile
            sender.image = My.Resources.ax16_viewdetails
        End If

    End Sub

    Private Sub ListKeyDown(sender As Object, e As KeyEventArgs) Handles lsw1.KeyDown, lsw2.KeyDown, lsw3.KeyDown, lsw4.KeyDown

    End Sub

    ''' <summary>
    ''' In a two-column list, the first column gets half the width and the second the rest minus 22
    ''' pixels. A 300-pixel list gives 150 and 128. Exceptions are ignored.
    ''' </summary>
    Private Sub ListSizeChanged(sender As Object, e As EventArgs) Handles lsw1.SizeChanged, lsw2.SizeChanged, lsw3.SizeChanged, lsw4.SizeChanged
        Dim lsw As ListView = Nothing
        If sender Is lsw1 Then lsw = lsw1
        If sender Is lsw2 Then lsw = lsw2
        If sender Is lsw3 Then lsw = lsw3
        If sender Is lsw4 Then lsw = lsw4
        Try

            If lsw.Columns.Count = 2 Then
                lsw.Columns(0).Width = lsw.Width / 2
                lsw.Columns(1).Width = lsw.Width - lsw.Columns(0).Width - 22
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Each uncheck button clears its list and context menu. It then unchecks every
    ''' ToolStripMenuItem in its dropdown button and removes the toolbar items not tagged
    ''' "DONOTDELETE".
    ''' </summary>
    Private Sub DeleteAllObj(sender As Object, e As EventArgs) Handles btnObj1_Uncheck.Click, btnObj2_Uncheck.Click, btnObj3_Uncheck.Click, btnObj4_Uncheck.Click
        Dim lsw As ToolStrip
        Dim btn As ToolStripDropDownButton
        If sender Is btnObj1_Uncheck Then
            ' disabilita obj
            lsw1.Items.Clear()
            cmnuLsw1.Items.Clear()
            lsw = tlb1
            btn = btnObj1
        ElseIf sender Is btnObj2_Uncheck Then
            lsw2.Items.Clear()
            cmnuLsw2.Items.Clear()
            lsw = tlb2
            btn = btnObj2
        ElseIf sender Is btnObj3_Uncheck Then
            lsw3.Items.Clear()
            cmnuLsw3.Items.Clear()
            lsw = tlb3
            btn = btnObj3
        ElseIf sender Is btnObj4_Uncheck Then
            lsw4.Items.Clear()
            cmnuLsw4.Items.Clear()
            lsw = tlb4
            btn = btnObj4
        Else
            Exit Sub
        End If
        For Each m As Object In btn.DropDownItems
            If m.GetType().Name.ToLower = "toolstripmenuitem" Then m.checked = False
        Next
        ' The loop runs backwards because disposing a ToolStrip item removes it from Items, which
        ' would shift the indexes still to be visited.
        For i As Integer = lsw.Items.Count - 1 To 0 Step -1
            If lsw.Items(i).Tag <> "DONOTDELETE" Then
                lsw.Items(i).Dispose()
            End If
        Next
    End Sub
#End Region

#Region "*** Log Out ***"
    Private Sub mnuLog_CheckedChanged(sender As Object, e As EventArgs) Handles mnuLog.CheckedChanged
        Me.spLog.Panel2Collapsed = Not (Me.mnuLog.Checked)
    End Sub

    ''' <summary>
    ''' The whole image is written to myPrgFile in one step, and the pending-save flag is cleared.
    ''' </summary>
    Private Sub SavePrg(sender As Object, e As EventArgs) Handles mnuSave.Click, btnSave.Click
        IO.File.WriteAllBytes(myPrgFile, myComm.Prg.ToArray())
        SomethingToSave = False
    End Sub
    Private Sub btnMonitorClear_Click(sender As Object, e As EventArgs) Handles btnMonitorClear.Click
        RTB.Text = ""
    End Sub
    Private Sub btnMonitorClose_Click(sender As Object, e As EventArgs) Handles btnMonitorClose.Click
        Me.mnuLog.Checked = False
        Me.spLog.Panel2Collapsed = True
    End Sub

#End Region

#Region "*** Copia/incolla blocchi ***"
    ''' <summary>
    ''' The copied key follows the tree's mode: the node Name when trw2.Tag is non-empty, else the
    ''' node Tag. Paste compares using the same rule.
    ''' </summary>
    Private Sub cmnuCopy_Click(sender As Object, e As EventArgs) Handles cmnuTrw2Copy.Click
        ' copia del blocco selezionato
        If IsNothing(Me.trw2.SelectedNode) Then Exit Sub
        If trw2.Tag <> "" Then
            sNodeTagToCopy = trw2.SelectedNode.Name
        Else
            sNodeTagToCopy = trw2.SelectedNode.Tag
        End If
        cmnuTrw2Paste.Enabled = True
    End Sub
    Private Sub cmnuPaste_Click(sender As Object, e As EventArgs) Handles cmnuTrw2Paste.Click
        ' incolla del blocco selezionato
        If IsNothing(Me.trw2.SelectedNode) Then Exit Sub
        ' Pasting onto the node that was copied does nothing.
        If sNodeTagToCopy = If(trw2.Tag <> "", trw2.SelectedNode.Name, trw2.SelectedNode.Tag) Then Exit Sub

        If trw2.Tag <> "" Then
            TRW_CopyNode(sNodeTagToCopy, trw2.SelectedNode, myComm.Prg, myCN, cnMenu)
        Else
            ' The cIX values are 1-based, so both indexes are made 0-based; cIX 3 becomes 2.
            Dim id1 As Integer = GetParameter(sNodeTagToCopy, cIX) - 1
            Dim id2 As Integer = GetParameter(trw2.SelectedNode.Tag, cIX) - 1
            Dim s = GetParameter(sNodeTagToCopy, cID)
            'copiatura struct delle condizioni
            Dim cmd As New OleDbCommand("SELECT * from structd WHERE copia<>0 And idp=?", myCN)
            cmd.Parameters.AddWithValue("@idp", Val(s))
            Dim res As OleDbDataReader = cmd.ExecuteReader()
            Dim i1, i2 As Long
            If (res.HasRows()) Then
                While res.Read()
                    If res("nrip") = 0 Then
                        ' The start address is sb plus index times offset. With sb=100, offset=4
                        ' and id1=2, i1 is 108; offset2 may then add a per-index byte shift.
                        i1 = res("sb") + id1 * res("offset") : i2 = res("sb") + id2 * res("offset")
                        Select Case res("offset2")
                            Case cOffset_Div8
                                ' cOffset_Div8 adds one byte for every 8 indexes (index 10 adds 1).
                                ' cOffset_Mod8 adds the index modulo 8 (index 10 adds 2).
                                i1 = i1 + (id1 \ 8)
                                i2 = i2 + (id2 \ 8)
                            Case cOffset_Mod8
                                i1 = i1 + (id1 Mod 8)
                                i2 = i2 + (id2 Mod 8)
                        End Select
                        For i As Object = 1 To res("nb")
                            ' copia del bit
                            If res("mb") = cMB_IxMask Then
                                Dim wbit As Integer = 0
                                If myComm.Prg(i1 + i - 1) And (2 ^ (id1 Mod 8)) Then wbit = 1
                                myComm.Prg(i2 + i - 1) = (myComm.Prg(i2 + i - 1) And Not (2 ^ (id2 Mod 8))) Or (wbit * (2 ^ (id2 Mod 8)))
                            Else
                                ' Otherwise only the bits set in mb are taken from the source
                                ' byte, and the target's other bits are kept. For a mask of &H0F,
                                ' a target of &HA5 and a source of &H3C, the result is &HA0 Or
                                ' &H0C = &HAC.
                                myComm.Prg(i2 + i - 1) = (myComm.Prg(i2 + i - 1) And Not (res("mb"))) Or (myComm.Prg(i1 + i - 1) And res("mb"))
                            End If
                        Next
                    Else
                        ' Rows with nrip above zero repeat nrip times, each copy offsetrip bytes
                        ' further on, and every repeat is copied like the single case.
                        For j As Object = 0 To res("nrip") - 1
                            i1 = res("sb") + id1 * res("offset") + j * res("offsetrip")
                            i2 = res("sb") + id2 * res("offset") + j * res("offsetrip")
                            Select Case res("offset2")
                                Case cOffset_Div8
                                    i1 = i1 + (id1 \ 8)
                                    i2 = i2 + (id2 \ 8)
                                Case cOffset_Mod8
                                    i1 = i1 + (id1 Mod 8)
                                    i2 = i2 + (id2 Mod 8)
                            End Select
                            For i As Object = 1 To res("nb")
                                ' copia del bit
                                If res("mb") = cMB_IxMask Then
                                    Dim wbit As Integer = 0
                                    If myComm.Prg(i1 + i - 1) And (2 ^ (id1 Mod 8)) Then wbit = 1
                                    myComm.Prg(i2 + i - 1) = (myComm.Prg(i2 + i - 1) And Not (2 ^ (id2 Mod 8))) Or (wbit * (2 ^ (id2 Mod 8)))
                                Else
                                    myComm.Prg(i2 + i - 1) = (myComm.Prg(i2 + i - 1) And Not (res("mb"))) Or (myComm.Prg(i1 + i - 1) And res("mb"))
                                End If
                            Next
                        Next
                    End If
                End While
            End If
            res.Close() : cmd.Dispose()
            ' visualizza i dati copiati
            s = GetParameter(nodeTrw2.Tag, cID)
            id2 = GetParameter(nodeTrw2.Tag, cIX)
            LoadData(Val(s), id2, myCN, Me.grd, myComm.Prg)
            RefreshNode2(nodeTrw2, myCN, myComm.Prg)
        End If
    End Sub


    Private Sub cmnuNew_Click(sender As Object, e As EventArgs) Handles cmnuTrw2New.Click
        If IsNothing(Me.trw2.SelectedNode) Then Exit Sub
        ' The new node is added under the selected one, which is expanded before the new node is
        ' selected.
        Dim n As TreeNode = TRW_AddNode(trw2.SelectedNode, myComm.Prg, myCN, cnMenu)
        trw2.SelectedNode.Expand() : trw2.SelectedNode = n
    End Sub

    Private Sub cmnuDel_Click(sender As Object, e As EventArgs) Handles cmnuTrw2Del.Click
        If IsNothing(Me.trw2.SelectedNode) Then Exit Sub
        ' TRW_DelNode clears the records in the array it is given: the image takes them back.
        Dim buf() As Byte = myComm.Prg.ToArray
        TRW_DelNode(trw2.SelectedNode, buf, cnMenu)
        ' The list object itself is kept, so other holders of myComm.Prg see the updated bytes.
        myComm.Prg.Clear() : myComm.Prg.AddRange(buf)
    End Sub
#End Region

#Region "*** Table 14 obj ***"
    ''' <summary>
    ''' Check changes made while LoadingData is set are ignored. Otherwise the tbl row is found by
    ''' the current cell's table parameter and value. Checked writes Chr(164) with a bold font,
    ''' Unchecked writes "-" with the normal font. The item's 1-based position is passed to
    ''' Prg_SetValue. If no tbl row matches, nothing is written.
    ''' </summary>
    Private Sub lsw_ItemCheck(sender As Object, e As System.Windows.Forms.ItemCheckEventArgs) Handles lsw.ItemCheck
        If LoadingData Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        ' aggiornamento dati da visualizzare nella lista
        Dim idt As String = GetParameter(Me.grd.Rows(Me.grd.CurrentCell.RowIndex).Cells(Me.grd.CurrentCell.ColumnIndex).Tag, cSTRUCT_TBL)
        Dim vlu As String = GetParameter(Me.grd.Rows(Me.grd.CurrentCell.RowIndex).Cells(Me.grd.CurrentCell.ColumnIndex).Tag, cVALUE)
        Dim cmd As New OleDbCommand("SELECT * FROM tbl WHERE idP=? And map=?", myCN)
        cmd.Parameters.AddWithValue("@idP", Val(idt))
        cmd.Parameters.AddWithValue("@map", Val(vlu))
        Dim res As OleDbDataReader = cmd.ExecuteReader()
        If res.HasRows Then
            res.Read()
            Dim value As String = "-"
            If e.NewValue = CheckState.Unchecked Then
                lsw.Items(e.Index).Font = myCfgDrawing.Font
            ElseIf e.NewValue = CheckState.Checked Then
                value = Chr(164)
                lsw.Items(e.Index).Font = myCfgDrawing.FontBold
            End If
            Dim ix As Integer = 0
            ' The block index comes from trw2's selected node while trw2 has nodes, else from the
            ' current grid cell.
            If trw2.Nodes.Count > 0 Then
                ix = Val(GetParameter(trw2.SelectedNode.Tag, cIX))
            Else
                ix = Val(GetParameter(Me.grd.Rows(Me.grd.CurrentCell.RowIndex).Cells(Me.grd.CurrentCell.ColumnIndex).Tag, cIX))
            End If
            Prg_SetValue(value, e.Index + 1, ix, res, myCN, myComm.Prg)

        End If
        res.Close() : cmd.Dispose()
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Setting Checked on each item raises ItemCheck for it, so every item is written to the image
    ''' one at a time.
    ''' </summary>
    Private Sub chk_Click(sender As Object, e As EventArgs) Handles chk.Click
        For i As Integer = 0 To lsw.Items.Count - 1
            lsw.Items(i).Checked = True
        Next
    End Sub

    Private Sub unchk_Click(sender As Object, e As EventArgs) Handles unchk.Click
        For i As Integer = 0 To lsw.Items.Count - 1
            lsw.Items(i).Checked = False
        Next
    End Sub

    ''' <summary>
    ''' Counts the structd rows with rip nonzero for the selected block's id, and returns 0 when no
    ''' node is selected.
    ''' </summary>
    Private Function GetNumRipBlock(trw As TreeView) As Integer
        Dim n As Integer = 0
        If IsNothing(trw.SelectedNode) Then Return n
        Dim idp As Long = GetParameter(trw.SelectedNode.Tag, cID)
        Dim cmd As New OleDbCommand("SELECT count(id) FROM structd WHERE rip<>0 And idp=" & idp.ToString(), myCN)
        Dim res As OleDbDataReader = cmd.ExecuteReader()
        If res.HasRows Then
            res.Read() : n = res(0)
        End If
        res.Close() : cmd.Dispose()
        Return n
    End Function
    Private Sub SendCommandBlockParameter(ByVal cmdix As Integer, ByVal trw As TreeView)
        ' salvataggio breve prima di inviare
        IO.File.WriteAllBytes(myPrgFile, myComm.Prg.ToArray())
        Dim num As Integer = GetNumRipBlock(trw)
        If num = 0 Then Exit Sub
        Dim idp As Long = GetParameter(trw.SelectedNode.Tag, cID)
        Dim ixp As Long = GetParameter(trw.SelectedNode.Tag, cIX)
        Dim i As Integer
        ' dati successivi blocco di comando, se presenti 
        Dim cmd As New OleDbCommand("SELECT * FROM structd WHERE rip<>0 And idp=" & idp.ToString() & " ORDER BY id", myCN)
        Dim res As OleDbDataReader = cmd.ExecuteReader()
        If res.HasRows Then
            ' The bytes sent start at the lowest row address and end at the highest address plus
            ' that row's byte count, using at least 1. Rows at 200 with nb 2 and at 210 with nb 0
            ' give a start of 200 and a length of 11.
            i = 0
            ' The block is the span of its rows for this instance, sent as one run of bytes.
            Dim a0 As Long = Long.MaxValue, a1 As Long = 0
            While res.Read()
                a0 = Math.Min(a0, Prg_Address(res, ixp, 0))
                a1 = Math.Max(a1, Prg_Address(res, ixp, 0) + Math.Max(CInt(res("nb")), 1))
            End While
            ' The text passed with the command is chosen by whether cmdix is 42.
            SendCommandBytes(cmdix, a0, a1 - a0, 255, GetTXT(If(cmdix = 42, 1236, 1237), cnMain))
        End If
        res.Close() : cmd.Dispose()
    End Sub

    ''' <summary>
    ''' Maps an object name to an audio index from 1 to 7, and returns 0 for unknown names. The
    ''' first matching Case wins, so if two GetObj results are equal, the earlier index is returned.
    ''' </summary>
    Public Function GetAudioIndexByObj(ByVal obj As String) As Integer
        Dim ix As Integer = 0
        Select Case obj
            Case GetObj(52) : ix = 1
            Case GetObj(61) : ix = 2
            Case GetObj(50) : ix = 3
            Case GetObj(53) : ix = 4
            Case "VOXIA" : ix = 5
            Case "RFA" : ix = 6
            Case "VOCABOLARIO" : ix = 7
        End Select
        Return ix
    End Function
#End Region

End Class
