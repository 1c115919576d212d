' Turns the operator's clicks in this form into device commands queued through myComm.SetCommand,
' and keeps four ListView panels, a grid and a log box in step with the state myComm holds.
' Dynamic command buttons carry the panel, item group and command number in their control name,
' and aCMD_Click builds the byte payload from the items selected in that group. The refresh,
' analog-value, memory and node methods re-run themselves through Invoke when called off the UI
' thread, so they only touch controls on it. WriteBlockPrg merges a received data block into a
' byte buffer under a bit mask.
Imports System.IO
Imports System.Speech.Synthesis

Partial Public Class fPrg_WELVANOR
	Inherits System.Windows.Forms.Form

	'============================================================================
	' Command Click
	'============================================================================
	Private Sub aCMD_Click(sender As Object, e As EventArgs)
		If Not myComm.IsRunning Then Return
		' The sender name is parsed as "<prefix><panel digit>|<group>|<command>", so "cmd3|ABC|5"
		' gives panel lsw3, group "ABC" and objN 5; a name without both separators does nothing.
		Dim p As Integer = InStr(sender.name, "|", CompareMethod.Text)
		If p <= 0 Then Return
		Dim namePart As String = Mid(sender.name, p + Len("|"))
		Dim p2 As Integer = InStr(namePart, "|", CompareMethod.Text)
		If p2 <= 0 Then Return
		Dim gr As String = Strings.Left(namePart, p2 - 1)
		Dim objID As Integer = GetObjID(gr)
		Dim objN As Integer = Val(Mid(namePart, p2 + Len("|")))

		'ASSOCIA PANNELLO CORRETTO
		namePart = Strings.Left(sender.name, p - 1)
		Dim lsw As ListView
		Select Case Val(Strings.Right(namePart, 1))
			Case 2 : lsw = lsw2
			Case 3 : lsw = lsw3
			Case 4 : lsw = lsw4
			Case Else : lsw = lsw1
		End Select

		'DESELEZIONA VECCHIE SELEZIONI 
		For p = 0 To lsw.Items.Count - 1
			If lsw.Items(p).Group Is lsw.Groups(gr) And lsw.Items(p).ImageIndex <> 0 Then
			Else
				lsw.Items(p).Selected = False
			End If
		Next
		If lsw.SelectedItems.Count = 0 Then Return

		'ESEGUZIONE IN FUNZIONE DEL COMANDO
		Dim mySingle As Boolean = False
		' Only objID 2 with objN 9, or objID 5, 9, 16, 17, 24 and 55, is sent per item; every
		' other case is packed as one bitmap for the whole group.
		Select Case objID
			Case 2 : mySingle = objN = 9
			Case 5, 9, 16, 17, 24, 55 : mySingle = True
		End Select

		Dim Value As New List(Of Byte)
		If mySingle Then
			'COMANDO SINGOLO (O NON INTERPRETABILE COME SINGOLO)
			Select Case objID
				' No payload is built here; the empty list is sent as is.
				Case 16, 55 : myComm.SetCommand(objN, Value, sender.text)
				Case 2
					'COMANDO A GRUPPO MA PROGRAMMABILE SINGOLO
					For Each s In lsw.SelectedItems
						If s.imageindex = 0 Then Continue For
						Value.Clear()
						Value.Add(1)
						' The item number is the name suffix after the group name, sent as a 1
						' followed by its high and low byte, so item 300 gives 1, 1, 44.
						Value.Add(Val(Mid(s.name, gr.Length + 1)) \ 256)
						Value.Add(Val(Mid(s.name, gr.Length + 1)) Mod 256)
						myComm.SetCommand(objN, Value, sender.text)
					Next
				Case 5, 9, 17, 24
					For Each s In lsw.SelectedItems
						If s.imageindex = 0 Then Continue For
						Value.Clear()
						Value.Add(Val(Mid(s.name, gr.Length + 1)))
						myComm.SetCommand(objN, Value, sender.text)
					Next
			End Select
		Else
			'COMANDO A GRUPPO 
			Dim keyw() As String : GetKeyWords(lsw.Groups(gr).Tag, keyw, "")
			' The first keyword of the group's Tag gives the number of items that the bitmap must
			' cover.
			Dim num_item As Integer = Val(keyw(0))

			Select Case objID
				Case 3
					' With 10 items this fills 3 bytes, and item n sets bit (n-1) Mod 8 of byte
					' (n-1)\8 + 1, so byte 0 stays zero and item 1 sets bit 0 of byte 1.
					Dim num_byte As Integer = num_item \ 8

					'PRESET BUFFER
					For p = 0 To num_byte : Value.Add(0) : Next
					If num_item Mod 8 Then Value.Add(0)

					'ASSEGNA BIT
					For Each s In lsw.SelectedItems
						If s.imageindex = 0 Then Continue For
						p = Val(Mid(s.name, gr.Length + 1)) - 1
						Value(p \ 8 + 1) = Value(p \ 8 + 1) Or 2 ^ (p Mod 8)
					Next
				Case 15
					'PRESET BUFFER
					num_item = GetFieldValue("SELECT maxi FROM pnl_obj WHERE obj='" & GetObj(3) & "' AND pnl=" & myComm.Prg(0).ToString, "maxi", cnMain)
					Dim num_byte As Integer = num_item \ 8
					For p = 0 To num_byte : Value.Add(0) : Next
					If num_item Mod 8 Then Value.Add(0)

					'ASSEGNA BIT
					For Each s In lsw.SelectedItems
						If s.imageindex = 0 Then Continue For
						p = Val(Mid(s.name, gr.Length + 1)) - 1
						Value(p \ 8) = Value(p \ 8) Or 2 ^ (p Mod 8)
					Next
				Case Else
					'PRESET BUFFER
					Dim num_byte As Integer = num_item \ 8 - 1
					For p = 0 To num_byte : Value.Add(0) : Next
					If num_item Mod 8 Then Value.Add(0)

					'ASSEGNA BIT
					For Each s In lsw.SelectedItems
						If s.imageindex = 0 Then Continue For
						p = Val(Mid(s.name, gr.Length + 1)) - 1
						Value(p \ 8) = Value(p \ 8) Or 2 ^ (p Mod 8)
					Next
			End Select
			myComm.SetCommand(objN, Value, sender.text)
		End If
	End Sub

	'============================================================================
	Private Sub SendCommand(sender As Object, e As EventArgs) Handles btnUpload.Click, btnDownload.Click, btnMem.Click, btnMemStop.Click, btnUploadStop.Click, btnDownloadStop.Click, mnuMem.Click, mnuMemStop.Click, mnuSend.Click, mnuSendNoCode.Click, mnuSendStop.Click, mnuRec.Click, mnuRecStop.Click, mnuSendXML.Click
		If Not myComm.IsRunning Then Return
		' Toolbar buttons without text fall back to their tooltip as the label passed along with
		' the command.
		Dim myType As String = sender.text
		If Len(myType) = 0 Then myType = sender.tooltiptext
		Dim Value As New List(Of Byte)
		Select Case sender.name
			Case btnMem.Name, mnuMem.Name
				myComm.SetCommand(16, Nothing, myType)
			Case btnMemStop.Name, mnuMemStop.Name
				myComm.SetCommand(37, Nothing, myType)

			Case btnUpload.Name, mnuSendNoCode.Name, mnuSend.Name
				' Before an upload the user must confirm, and the current program buffer is saved
				' to myPrgFile; Cancel sends nothing.
				If MsgBox(GetTXT(1782, cnMain), MsgBoxStyle.OkCancel Or MsgBoxStyle.Information Or MsgBoxStyle.DefaultButton2, myCfg.SoftwareName) = MsgBoxResult.Cancel Then Return
				File.WriteAllBytes(myPrgFile, myComm.Prg.ToArray)
				If sender.name = mnuSend.Name Then
					myComm.SetCommand(11, Nothing, myType)
				Else
					myComm.SetCommand(17, Nothing, myType)
				End If
			Case btnUploadStop.Name, mnuSendStop.Name
				myComm.SetCommand(35, Nothing, myType)

			Case btnDownload.Name, mnuRec.Name
				myComm.SetCommand(10, Nothing, myType)
			Case btnDownloadStop.Name, mnuRecStop.Name
				myComm.SetCommand(36, Nothing, myType)

			Case mnuSendXML.Name
				Dim Value1 As New List(Of Byte)
				' The XML data file bytes are sent as the payload of command 14.
				Value1.AddRange(XML_GetDataFile(myComm, myCN, cnMain))
				myComm.SetCommand(14, Value1, myType)

			Case Else : Return
		End Select
	End Sub

	'============================================================================
	Private Sub ResetStato()
		Dim lsw As ListView
		For p = 1 To 4
			Select Case p
				Case 1 : lsw = lsw1
				Case 2 : lsw = lsw2
				Case 3 : lsw = lsw3
				Case 4 : lsw = lsw4
			End Select
			lsw.BeginUpdate()
			For Each i As ListViewItem In lsw.Items
				i.ImageIndex = 0
				i.ForeColor = lsw.ForeColor : i.BackColor = lsw.BackColor
				' A non-empty Tag holds text to put back on the item; it is emptied so that the
				' item shows that text from now on.
				If i.Tag <> "" Then
					i.Text = i.Tag
					i.Tag = ""
				End If
				i.SubItems(1).Text = sNotConnected
			Next
			lsw.EndUpdate()
		Next
		' The status collection is cleared after the panels are reset so that later refreshes
		' start from nothing.
		If Not IsNothing(myComm.Stato) Then myComm.Stato.Clear()
	End Sub

	'============================================================================
	Private Sub RefreshStato()
		If Me.InvokeRequired Then
			Me.Invoke(New MethodInvoker(AddressOf RefreshStato))
		Else
			Dim lsw As ListView

			For p = 1 To 4
				Select Case p
					Case 1 : lsw = lsw1
					Case 2 : lsw = lsw2
					Case 3 : lsw = lsw3
					Case 4 : lsw = lsw4
				End Select
				lsw.BeginUpdate()
				For Each i In lsw.Items
					' Errors from a single item are swallowed so that the remaining items and
					' panels are still refreshed.
					Try
						RefreshItem(i, lsw.SmallImageList, myComm.Stato, myComm.Prg(0), cnMain)
					Catch
					End Try
				Next
				lsw.EndUpdate()
			Next
		End If
	End Sub
	Private Sub RefreshStatoChanged()
		' vIT lists the changed items; each entry is looked up in all four panels, and lookups
		' that return Nothing are skipped.
		If IsNothing(vIT) Then Return
		If Me.InvokeRequired Then
			Me.Invoke(New MethodInvoker(AddressOf RefreshStatoChanged))
		Else
			Dim lsw As ListView
			Dim lsi As ListViewItem

			For p = 1 To 4
				Select Case p
					Case 1 : lsw = lsw1
					Case 2 : lsw = lsw2
					Case 3 : lsw = lsw3
					Case 4 : lsw = lsw4
				End Select
				For pp = 0 To vIT.Count - 1
					lsi = lsw.Items(vIT(pp))
					If Not IsNothing(lsi) Then
						RefreshItem(lsi, lsw.SmallImageList, myComm.Stato, myComm.Prg(0), cnMain)
						lsi = Nothing
					End If
				Next
			Next
			' The list is emptied after the pass so each change is refreshed only once.
			vIT.Clear()
		End If
	End Sub

	Private Sub RefreshAnalogicValue()
		Dim A As Single = 0.0, Adc As Integer = 0
		If Me.InvokeRequired Then
			Me.Invoke(New MethodInvoker(AddressOf RefreshAnalogicValue))
		Else
			' The count is read once, so only the values queued when the loop starts are handled;
			' failed or short dequeues are skipped.
			For p = 0 To myComm.AnalogicValues.Count - 1
				Dim buf As List(Of Byte)
				If Not myComm.AnalogicValues.TryDequeue(buf) OrElse IsNothing(buf) OrElse buf.Count < 4 Then Continue For
				' The ADC reading is the big-endian pair in bytes 1 and 2; byte 3 is scaled by a
				' factor chosen by the panel type in Prg(0), so 200 gives 2.59 from type 24 up.
				Adc = buf(1) * 256 + buf(2)
				If myComm.Prg(0) >= 24 Then
					A = Math.Round(0.012941176470588235 * buf(3), 2)
				Else
					A = Math.Round(0.019411764705882354 * buf(3), 2)
				End If
				Dim f As fPrgValAna = OpenPrgValAna(myPrgFile, myComm)
				f.SetValue(A, Adc)
			Next
		End If
	End Sub

	Private Sub AskForFwVersion()
		' Panel types below 11 are not asked for a firmware version.
		If myComm.Prg(0) < 11 Then Return
		Dim Value As New List(Of Byte)
		Value.Add(1) : Value.Add(0) : Value.Add(1) : Value.Add(&HFF) : Value.Add(0) : Value.Add(0) : Value.Add(1) : Value.Add(1)
		myComm.SetCommand(43, Value, GetTXT(652, cnMain))
	End Sub

	'============================================================================
	Private Sub WriteBlockPrg(al As List(Of Byte), ByVal buf() As Byte)
		' The six-byte header is: byte count, big-endian start address, bit mask, stride between
		' blocks and number of blocks; the data bytes follow from index 6.
		If al.Count < 6 Then Return
		Dim n As Integer = al(0)
		Dim add As Long = al(1) * 256L + al(2)
		Dim nr As Integer = al(3)
		Dim hys As Integer = al(4)
		Dim NumBlock As Integer = al(5)

		If IsNothing(buf) Then Return

		'SET BUFFER
		If NumBlock = 0 Then
			'SINGLE BYTE
			If n > 0 AndAlso (add + n > buf.Length OrElse 6 + n > al.Count) Then Return
			For p = 0 To n - 1
				' Only the bits set in nr are taken from the received data, so buffer &HF0, data
				' &H0F and mask &H3C give &HCC.
				buf(add + p) = (buf(add + p) And Not nr) Or (al(6 + p) And nr)
			Next
		Else
			'MULTY BLOCK
			If n > 0 Then
				' The bounds are checked on the last byte written and the last byte read, so a
				' block that would overrun either list is dropped whole.
				If add + (n - 1) + (NumBlock - 1) * CLng(hys) > buf.Length - 1 Then Return
				If 6 + (n - 1) + (NumBlock - 1) * n > al.Count - 1 Then Return
			End If
			For g = 0 To NumBlock - 1
				For p = 0 To n - 1
					' Block g is written at add + g*hys. Its data is read from index 6+p+g*n.
					buf(add + p + g * hys) = (buf(add + p + g * hys) And Not nr) Or (al(6 + p + g * n) And nr)
				Next
			Next
		End If
	End Sub

	'============================================================================
	Private Sub OpenMemory()
		If Me.InvokeRequired Then
			Me.Invoke(New MethodInvoker(AddressOf OpenMemory))
		Else
			Try
				' The file is named from the current date and time, passed through
				' GetFirstFileName in the program file's folder, then filled with the memory dump
				' and opened.
				Dim s As String = "MEM   " & Now.ToString("ddd d MMM yyyy   HH-mm-ss") & ".mem"
				s = GetFirstFileName(System.IO.Path.GetDirectoryName(myPrgFile), s)

				'CREA E APRE FILE MEM
				File.WriteAllBytes(s, myComm.Memory.ToArray)
				OpenFile(myCpy, s, fMain_WELVANOR, Me.Text, myPrgFile)
			Catch ex As Exception
				MsgBox(ex.Message, MsgBoxStyle.Critical, myCfg.SoftwareName)
			End Try
		End If
	End Sub

	Private Sub RefreshNode()
		If Me.InvokeRequired Then
			Me.Invoke(New MethodInvoker(AddressOf RefreshNode))
		Else
			'IMPLEMENTATO SOLO PER OPERAZIONI DA GRIGLIA

			If IsNothing(grd.CurrentCell) Then Return

			' The current cell is kept so the same position can be selected again after the grid
			' is reloaded.
			Dim rx As Integer = grd.CurrentCell.RowIndex
			Dim cx As Integer = grd.CurrentCell.ColumnIndex
			If trw2.Nodes.Count = 0 Then
				sp1.Panel2Collapsed = True
				sp2.Panel2Collapsed = True
				Dim id As String = GetParameter(trw1.SelectedNode.Tag, cID)
				LoadData(id, 0, myCN, grd, myComm.Prg)
			Else
				sp2.Panel2Collapsed = True
				Dim id As String
				Dim ix As String
				If trw2.Tag <> "" Then
					'SELEZIONATO ELEMENTO FIGLIO SINGOLO
					id = trw2.Tag
					ix = trw2.SelectedNode.Name
					' A child node whose name is below 5 clears the grid and returns without
					' reloading data.
					If Val(ix) < 5 Then
						grd.Rows.Clear()
						grd.Columns.Clear()
						Me.Cursor = Cursors.Default
						Return
					End If
				Else
					'SELEZIONATO ELEMENTO PADRE
					id = GetParameter(trw2.SelectedNode.Tag, cID)
					ix = GetParameter(trw2.SelectedNode.Tag, cIX)
				End If

				LoadData(Val(id), Val(ix), myCN, grd, myComm.Prg)

				TRW2_SetMenu()
			End If
			grd.CurrentCell = grd.Rows(rx).Cells(cx)
		End If
	End Sub

	Private Sub RTB_WriteLog(ByVal sLog As String, Optional bc As Color = Nothing, Optional fc As Color = Nothing)
		Dim s As String = sLog & " "
		'TERMINA RIGA CON CRLF E NE SCRIVE UNA NUOVA PER SEPARARE I BLOCCHI
		If RTB.Lines.Count > 0 Then s = vbCrLf & s
		RTB.SuspendLayout()
		RTB.SelectionStart = RTB.TextLength
		'APPENDE TESTO
		RTB.AppendText(s)
		If Not bc.IsEmpty And Not fc.IsEmpty Then
			' EVIDENZIA TESTO
			RTB.SelectionStart = RTB.TextLength - sLog.Length - 1
			RTB.SelectionLength = sLog.Length
			RTB.SelectionBackColor = bc
			RTB.SelectionColor = fc
		End If
		RTB.ResumeLayout()
	End Sub
	Private Sub RTB_TextChanged(sender As Object, e As EventArgs) Handles RTB.TextChanged
		' Each change scrolls the box to the caret, which AppendText leaves at the end.
		RTB.ScrollToCaret()
	End Sub

	'============================================================================
	Private Sub cmnuTrw1Rec_Click(sender As Object, e As EventArgs) Handles cmnuTrw1Rec.Click
		' Command 43 reads a parameter block and 42 writes one; the tree passed selects where the
		' block comes from.
		SendCommandBlockParameter(43, trw1)
	End Sub
	Private Sub cmnuTrw1Send_Click(sender As Object, e As EventArgs) Handles cmnuTrw1Send.Click
		SendCommandBlockParameter(42, trw1)
	End Sub
	Private Sub cmnuTrw2Rec_Click(sender As Object, e As EventArgs) Handles cmnuTrw2Rec.Click
		SendCommandBlockParameter(43, trw2)
	End Sub
	Private Sub cmnuTrw2Send_Click(sender As Object, e As EventArgs) Handles cmnuTrw2Send.Click
		SendCommandBlockParameter(42, trw2)
	End Sub
	Private Sub cmnuGrdRec_Click(sender As Object, e As EventArgs) Handles cmnuGrdRec.Click
		' The grid commands pass the lowercased menu text as the parameter label.
		SendCommandSingleParameter(43, sender.text.ToString.ToLower)
	End Sub
	Private Sub cmnuGrdSend_Click(sender As Object, e As EventArgs) Handles cmnuGrdSend.Click
		SendCommandSingleParameter(42, sender.text.ToString.ToLower)
	End Sub

	'============================================================================
	Private Sub btnTest_Click(sender As Object, e As EventArgs)
		Dim f As New fPrgCmd
		f.myCaller = myComm
		f.Show()
	End Sub

	'============================================================================
	Private Sub mnuTxtExport_Click(sender As Object, e As EventArgs)
		' Export and import share the same dialog and buffer, and Operation selects the direction:
		' 0 from the export menu, 1 from the import menu.
		fPrgTxt.Operation = 0
		fPrgTxt.myDir = Directory.GetParent(myPrgFile).FullName
		fPrgTxt.myBuf = myComm.Prg
		fPrgTxt.ShowDialog()
	End Sub
	Private Sub mnuTxtImport_Click(sender As Object, e As EventArgs)
		fPrgTxt.Operation = 1
		fPrgTxt.myDir = Directory.GetParent(myPrgFile).FullName
		fPrgTxt.myBuf = myComm.Prg
		fPrgTxt.ShowDialog()
	End Sub

	'============================================================================
	Private Sub cmnuGrdEdit_Click(sender As Object, e As EventArgs) Handles cmnuGrdEdit.Click
		If IsNothing(grd.CurrentCell) Then Return
		' Negative row or column indices are rejected before EditData is called.
		If (grd.CurrentCell.RowIndex) < 0 Then Return
		If (grd.CurrentCell.ColumnIndex) < 0 Then Return

		EditData(grd.CurrentCell.RowIndex, grd.CurrentCell.ColumnIndex)
	End Sub


End Class
