Imports System.Data.OleDb
Imports System.IO
Imports System.Windows.Forms

Module mMenu

#Region "Generalitàt"
  Private Const cOBJ_MENU As String = "X2"

  Public cnMenu As OleDbConnection

  ''' <summary>
  ''' Returns the id of the first non-deleted MENU row under the node's id, or an empty string when
  ''' there is none.
  ''' </summary>
  Public Function IsMenuTree(ByVal nP As TreeNode, cn As OleDbConnection) As String
    Dim sRis As String = ""
    Dim pnlAnagId As Long = 0
    Dim cmd As OleDbCommand
    Dim ris As OleDbDataReader

    ' A null node leaves pnlAnagId at 0, so the lookup runs over top-level rows.
    If nP IsNot Nothing Then pnlAnagId = Val(GetParameter(nP.Tag, cID))

    cmd = New OleDbCommand("SELECT * FROM struct WHERE del=0 AND idp=" & pnlAnagId.ToString & " AND idh='MENU'", cn)
    ris = cmd.ExecuteReader
    If ris.HasRows Then
      ris.Read()
      sRis = ris("id").ToString
    End If
    ris.Close()
    cmd.Dispose()

    Return sRis
  End Function
#End Region

#Region "Database"
  ''' <summary>
  ''' Crea (se non esiste già) il database Menu in Data e ritorna il suo path completo
  ''' </summary>
  ''' <param name="cfg"></param>
  ''' <returns></returns>
  Public Function Menu_CreateDB(ByVal pnlanagid As Long, ByVal cfg As tCfg) As String
    Dim dbPath As String = "_TMP"
    dbPath = Path.Combine(cfg.DirDataPanel, dbPath)
    If Not Directory.Exists(dbPath) Then Directory.CreateDirectory(dbPath)

    ' Each panel gets its own copy, for example id 12 gives _TMP\12obmenu.mdb under DirDataPanel.
    dbPath = Path.Combine(dbPath, pnlanagid.ToString & "obmenu.mdb")
    ' An existing copy is kept, so the template in DirSys is copied only when the panel has no
    ' file yet.
    If Not File.Exists(dbPath) Then
      Dim fDbMenu As String = Path.Combine(cfg.DirSys, "obmenu.mdb")
      File.Copy(fDbMenu, dbPath)
    End If

    Return dbPath
  End Function

  ''' <summary>
  ''' Carica tutti i nodi dell'oggetto dal DB-Pannello al DB-Menu
  ''' </summary>
  Public Sub DB_LoadAllMenu(ByVal buf As List(Of Byte), ByVal cn As OleDbConnection, ByVal cnM As OleDbConnection)
    Dim sCmd As String

    Dim cmd As OleDbCommand
    ' Pulizia database
    sCmd = "DELETE * FROM menu"
    ' The table is emptied first, so the four fixed folders and the buffer records are rebuilt
    ' from scratch on every load.
    cmd = New OleDbCommand(sCmd, cnM)
    cmd.ExecuteNonQuery()
    cmd.Dispose()

    ' Primo livello
    sCmd = " INSERT INTO menu (id, idp, ord, txt, img) VALUES (1, 0, 1, ?, 'fld')"
    cmd = New OleDbCommand(sCmd, cnM)
    ' Top-level folders have fixed ids 1 to 4 with idp 0; a missing text is stored as an empty
    ' string.
    cmd.Parameters.AddWithValue("@txt", If(GetTXT(1250, cnMain), ""))
    cmd.ExecuteNonQuery()
    sCmd = " INSERT INTO menu (id, idp, ord, txt, img) VALUES (2, 0, 2, ?, 'fld')"
    cmd = New OleDbCommand(sCmd, cnM)
    cmd.Parameters.AddWithValue("@txt", If(GetTXT(591, cnMain), ""))
    cmd.ExecuteNonQuery()
    sCmd = " INSERT INTO menu (id, idp, ord, txt, img) VALUES (3, 0, 3, ?, 'fld')"
    cmd = New OleDbCommand(sCmd, cnM)
    cmd.Parameters.AddWithValue("@txt", If(GetTXT(593, cnMain), ""))
    cmd.ExecuteNonQuery()
    sCmd = " INSERT INTO menu (id, idp, ord, txt, img) VALUES (4, 0, 4, ?, 'fld')"
    cmd = New OleDbCommand(sCmd, cnM)
    cmd.Parameters.AddWithValue("@txt", If(GetTXT(961, cnMain), ""))
    cmd.ExecuteNonQuery()
    cmd.Dispose()

    Dim sbM As Long = 0
    Dim offsetM As Integer = 0
    Dim maxM As Integer = 0
    ' buf(0) holds the panel number used to find the menu layout in pnl_obj.
    sCmd = "SELECT * FROM pnl_obj WHERE pnl=" & buf(0).ToString & " AND obj='" & cOBJ_MENU & "'"
    cmd = New OleDbCommand(sCmd, cnMain)
    Dim ris As OleDbDataReader
    ris = cmd.ExecuteReader
    If ris.HasRows Then
      ris.Read()
      sbM = ris("sb")
      offsetM = ris("offset")
      maxM = ris("maxI")
    End If
    ris.Close()
    cmd.Dispose()
    ' With no layout row, or a zero start, record size or count, only the four fixed folders are
    ' left.
    If maxM = 0 Or sbM = 0 Or offsetM = 0 Then Exit Sub

    ' Trasferimento dati da PLC al database Menu
    For ix As Integer = 1 To maxM
      ' Records are numbered from 1; record ix starts at sbM + offsetM*(ix-1).
      DB_AddMenu(ix, buf, cn, cnM, sbM, offsetM)
    Next
  End Sub

  ''' <summary>
  ''' Ritorna il testo di un nodo menu da DB-menu nel corretto linguaggio
  ''' </summary>
  Public Function TRW_GetNodeText(ByVal ix As Integer, ByVal buf As List(Of Byte), ByVal cn As OleDbConnection,
                                  Optional ByVal sbM As Long = 0, Optional ByVal offsetM As Integer = 0) As String
    Dim txt As String = "???"
    Dim tbl As String = ""
    Dim cmd As OleDbCommand
    Dim ris As OleDbDataReader

    Dim bFound As Boolean = False

    ' When both values are given, sbM must already be the record start and ix is not used.
    If sbM = 0 Or offsetM = 0 Then
      sbM = Val(mEnvironment.GetFieldValue("SELECT * FROM struct WHERE idh LIKE '%MENUID%'", "sb", cn))
      offsetM = Val(mEnvironment.GetFieldValue("SELECT * FROM struct WHERE idh LIKE '%MENUID%'", "offsetp", cn))
      ' For example sb 100, offsetp 10 and ix 3 give a record start of 120.
      sbM = sbM + (offsetM * (ix - 1))
    End If

    ' Record bytes are id, idp, ord, txtID, objID, objIX, cmdID; a zero txtID lets objID win over
    ' cmdID.
    If buf(sbM + 3) = 0 Then
      If buf(sbM + 4) <> 0 Then
        ' E' un comando menu: MENU[buf(sbM+4)].STS
        tbl = mEnvironment.GetFieldValue("SELECT * FROM struct WHERE idh LIKE '%MENUOBJ%'", "tbl", cn)
        ' A missing struct row returns the ??? placeholder.
        If tbl.Length = 0 Then Return txt

        cmd = New OleDbCommand("SELECT * FROM tbl WHERE (idP=" & tbl & ") AND (map=" & buf(sbM + 4).ToString & ")", cn)
        ris = cmd.ExecuteReader
        If ris.HasRows Then
          ris.Read()
          ' Byte 5, objIX, picks the element inside the object selected by objID.
          txt = mEnvironment.Prg_GetObjTxt(buf(sbM + 5), 0, ris("nbr"), ris("sbr"), ris("offsetr"), buf)
        End If
        ris.Close()
        cmd.Dispose()
        bFound = True
      Else
        If buf(sbM + 6) <> 0 Then
          ' E' un comando: TAB4.tCMD[buf(sbM+6)].TEXT*[#]
          tbl = mEnvironment.GetFieldValue("SELECT * FROM struct WHERE idh LIKE '%MENUCMD%'", "tbl", cn)
          If tbl.Length = 0 Then Return txt

          txt = mEnvironment.GetFieldValue("SELECT txt FROM tbl WHERE (idP=" & tbl & ") AND (map=" & buf(sbM + 6).ToString & ")", "txt", cn)
          bFound = True
        End If
      End If
    End If

    ' Reached with a nonzero txtID, or with objID and cmdID both zero; both use the MENUTXT table.
    If bFound Then Return txt

    txt = "???"
    tbl = mEnvironment.GetFieldValue("SELECT * FROM struct WHERE idh LIKE '%MENUTXT%'", "tbl", cn)
    If tbl.Length = 0 Then Return txt

    ' Takes the exact map or the nearest lower map with rip>0; for example txtID 7 with no row 7
    ' but row 5 with rip 3 uses row 5.
    cmd = New OleDbCommand("SELECT * FROM tbl WHERE (idP=" & tbl & ") AND ((map=" & buf(sbM + 3).ToString & ") OR (map<" &
                           buf(sbM + 3).ToString & " AND rip>0)) ORDER BY map DESC", cn)
    ris = cmd.ExecuteReader
    If ris.HasRows Then
      ris.Read()
      ' rip>0 marks a repeated range, so the text comes from the object data indexed by txtID
      ' instead of the stored txt.
      If ris("rip") > 0 Then
        txt = mEnvironment.Prg_GetObjTxt(buf(sbM + 3), 0, ris("nbr"), ris("sbr"), ris("offsetr"), buf)
      Else
        txt = ris("txt")
      End If
    End If
    ris.Close()
    cmd.Dispose()

    Return txt
  End Function

  ''' <summary>
  ''' Aggiunge un nuodo al database Menu (copia la colonna dal PLC al database Menu)
  ''' </summary>
  ''' <param name="ix"></param>
  ''' <returns>Ritorna l'id del nuovo nodo inserito (0 se non ce n'è stato inserimento)</returns>
  Private Function DB_AddMenu(ByVal ix As Integer, ByVal buf As List(Of Byte), ByVal cn As OleDbConnection, ByVal cnM As OleDbConnection,
                              Optional ByVal sbM As Long = 0, Optional ByVal offsetM As Integer = 0) As Long

    ' sbM turns from the area start into this record's start.
    sbM = sbM + (offsetM * (ix - 1))

    ' Se non è vivo non vado a prendere i dati salvati
    If buf(sbM + 1) = 0 Then Return -1

    Dim txt As String
    ' Each value is one byte, so ids, parents and order stay within 0..255; records with idp 0
    ' returned -1 above, so no root ever comes from the buffer.
    Dim sCmd As String = " INSERT INTO menu (id, idp, ord, txtID, objID, objIX, cmdID, txt, img) VALUES ("
    ' id, idp, ord, vid, oid, ix, cid, txt
    For ln As Integer = 0 To 6
      ' Solo 0..6
      sCmd &= buf(sbM + ln).ToString & ", "
    Next

    ' Costruisco il testo del nodo
    txt = TRW_GetNodeText(ix - 4, buf, cn, sbM, offsetM)

    sCmd &= "?, 'fld')"
    Dim cmd As OleDbCommand
    cmd = New OleDbCommand(sCmd, cnM)
    cmd.Parameters.AddWithValue("@txt", If(txt, ""))
    cmd.ExecuteNonQuery()

    ' Returns the record's id byte, or -1 when the record is unused.
    Return buf(sbM)
  End Function

  ''' <summary>
  ''' Cancella ricorsivamente dal DB-Menu il nodo/figli del nodo/foglie di riferimento.
  ''' Resetta a 0 il range sul buffer
  ''' </summary>
  Private Sub DB_DelMenu(ByVal ix As Integer, ByVal sb As Long, ByVal offset As Integer, ByVal buf As Byte(), ByVal cn As OleDbConnection)
    ' Trovo tutti i figli e li cancello ricorsivamente
    Dim ixC As Integer = -1
    ' Child ids are collected and the reader closed before recursing, so only one reader is open
    ' on cn at a time.
    Dim elC() As Long

    Dim cmd As OleDbCommand
    cmd = New OleDbCommand("SELECT * FROM menu WHERE idp=" & ix.ToString, cn)
    Dim ris As OleDbDataReader
    ris = cmd.ExecuteReader
    If ris.HasRows Then
      While ris.Read
        ixC += 1
        ReDim Preserve elC(ixC)
        elC(ixC) = ris("id")
      End While
    End If
    ris.Close()
    cmd.Dispose()

    ' Chiamata ricorsiva x ogni nodo figlio
    For ix2 As Integer = 0 To ixC
      ' Children go first, so every descendant is cleared before its parent.
      DB_DelMenu(elC(ix2), sb, offset, buf, cn)
    Next

    ' Cancellazione del nodo nel DB PLC
    sb = sb + (offset * (ix - 1))
    ' The menu id doubles as the record index; for example sb 100, offset 10 and id 3 clear bytes
    ' 120 to 129, zeroing idp too.
    For ix2 As Integer = 0 To offset - 1
      buf(sb + ix2) = 0
    Next

    ' Cancellazione del nodo nel DB Menu
    cmd = New OleDbCommand("DELETE * FROM menu WHERE id=" & ix.ToString, cn)
    cmd.ExecuteNonQuery()
    cmd.Dispose()
  End Sub
#End Region

#Region "TreeW"
  Public Sub TRW_LoadAll(ByVal trw As TreeView, ByVal cnM As OleDbConnection)
    Dim ixP As Integer = -1
    Dim nP() As TreeNode

    Dim cmd As OleDbCommand
    cmd = New OleDbCommand("SELECT * FROM menu WHERE idp=0 ORDER BY ord", cnM)
    Dim ris As OleDbDataReader
    ris = cmd.ExecuteReader
    If ris.HasRows Then
      While ris.Read
        ixP += 1
        ReDim Preserve nP(ixP)
        ' The node Name holds the menu id, which child queries and buffer writes read back.
        nP(ixP) = trw.Nodes.Add(ris("id").ToString, ris("txt"))
        nP(ixP).ImageKey = "fld"
        nP(ixP).SelectedImageKey = nP(ixP).ImageKey
      End While
    End If
    ris.Close()
    cmd.Dispose()

    ' Carico eventuali nodo figli
    If ixP >= 0 Then
      ' Roots are expanded only after their children load; deeper levels stay collapsed.
      For ix As Integer = 0 To nP.Count - 1
        TRW_LoadChildren(nP(ix), cnM)
        nP(ix).Expand()
      Next
    End If
  End Sub

  ''' <summary>
  ''' Carica/ricarica l'albero sul Tree passato come parametro (da Database)
  ''' </summary>
  ''' <param name="nP"></param>
  Private Sub TRW_LoadChildren(ByVal nP As TreeNode, ByVal cnM As OleDbConnection)
    If IsNothing(nP) Then Exit Sub

    Dim ixP As Integer = -1
    Dim nfP() As TreeNode

    Dim cmd As OleDbCommand
    cmd = New OleDbCommand("SELECT * FROM menu WHERE idp=" & nP.Name & " ORDER BY ord", cnM)
    Dim ris As OleDbDataReader
    ris = cmd.ExecuteReader
    If ris.HasRows Then
      While ris.Read
        ixP += 1
        ReDim Preserve nfP(ixP)
        nfP(ixP) = nP.Nodes.Add(ris("id").ToString, ris("txt"))
      End While
    End If
    ris.Close()
    cmd.Dispose()

    ' Carico eventuali nodo figli
    If ixP >= 0 Then
      For ix As Integer = 0 To nfP.Count - 1
        TRW_LoadChildren(nfP(ix), cnM)
      Next
    End If
  End Sub

  Public Function TRW_AddNode(ByVal nP As TreeNode, ByRef buf As List(Of Byte), ByVal cn As OleDbConnection, ByVal cnM As OleDbConnection) As TreeNode
    TRW_AddNode = Nothing

    ' Calcolo l'ix della colonna
    Dim ixC As Integer = GetNextField("id", "menu", cnM)
    ' The value is both the new menu id and the buffer record index; 0 aborts with Nothing.
    If ixC = 0 Then Exit Function

    ' Leggo l'offset per gli elementi
    Dim offsetM As Integer = -1
    Dim sbM As Long = -1
    Dim cmd As OleDbCommand
    Dim ris As OleDbDataReader
    cmd = New OleDbCommand("SELECT * FROM pnl_obj WHERE pnl=" & buf(0).ToString & " AND obj='" & cOBJ_MENU & "'", cnMain)
    ris = cmd.ExecuteReader
    If ris.HasRows Then
      ris.Read()
      offsetM = ris("offset")
      sbM = ris("sb")
    End If
    ris.Close()
    cmd.Dispose()
    ' The -1 sentinels survive only when pnl_obj has no menu row.
    If offsetM < 0 Or sbM < 0 Then Exit Function

    ' Pulisco tutto il blocco nel database PLC
    Dim ixB As Long = sbM + (offsetM * (ixC - 1))
    For ix As Integer = 0 To offsetM - 1
      buf(ixB + ix) = 0
    Next
    ' Creo il nodo e lo imposto come vivo
    buf(ixB + 0) = ixC
    ' A nonzero parent is what DB_AddMenu treats as a live record.
    buf(ixB + 1) = nP.Name
    buf(ixB + 2) = GetNextField("ord", "menu WHERE idp=" & nP.Name.ToString, cnM)

    ' DB_AddMenu reads these bytes back, so they must be written first; the node text then comes
    ' from the inserted row.
    DB_AddMenu(ixC, buf, cn, cnM, sbM, offsetM)

    ' Aggiungo al database menu e al TreeView
    ' Imposto i campi obbligati
    TRW_AddNode = nP.Nodes.Add(ixC.ToString, GetFieldValue("SELECT txt FROM menu WHERE id=" & ixC.ToString, "txt", cnM))
  End Function

  Public Function TRW_CopyNode(ByVal sName As String, ByVal nP As TreeNode, ByRef buf As List(Of Byte),
                               ByVal cn As OleDbConnection, ByVal cnM As OleDbConnection) As TreeNode
    TRW_CopyNode = Nothing

    ' Calcolo l'ix della colonna
    Dim ixC As Integer = GetNextField("id", "menu", cnM)
    If ixC = 0 Then Exit Function

    ' Leggo l'offset per gli elementi
    Dim offsetM As Integer
    Dim sbM As Long
    offsetM = GetFieldValue("SELECT * FROM pnl_obj WHERE pnl=" & buf(0).ToString & " AND obj='" & cOBJ_MENU & "'", "offset", cnMain)
    sbM = GetFieldValue("SELECT * FROM pnl_obj WHERE pnl=" & buf(0).ToString & " AND obj='" & cOBJ_MENU & "'", "sb", cnMain)

    ' sName is the source node id; its whole record is copied, then bytes 0 to 2 are overwritten
    ' with the new id, parent and order.
    Dim sbCopy As Long = sbM + (offsetM * (sName - 1))
    Dim ixB As Long = sbM + (offsetM * (ixC - 1))
    For ix As Integer = 0 To offsetM - 1
      buf(ixB + ix) = buf(sbCopy + ix)
    Next
    ' Creo il nodo e lo imposto come vivo
    buf(ixB + 0) = ixC
    buf(ixB + 1) = nP.Name
    buf(ixB + 2) = GetNextField("ord", "menu WHERE idp=" & nP.Name.ToString, cnM)

    DB_AddMenu(ixC, buf, cn, cnM, sbM, offsetM)

    ' Aggiungo al database menu e al TreeView
    ' Imposto i campi obbligati
    TRW_CopyNode = nP.Nodes.Add(ixC.ToString, GetFieldValue("SELECT txt FROM menu WHERE id=" & ixC.ToString, "txt", cnM))

    ' Riseleziono il nuovo elemento
    If Not IsNothing(TRW_CopyNode) Then
      If Not TRW_CopyNode.Parent.IsExpanded Then TRW_CopyNode.Parent.Expand()
      TRW_CopyNode.TreeView.SelectedNode = TRW_CopyNode
    End If
  End Function

  Public Sub TRW_DelNode(ByVal n As TreeNode, ByRef buf As Byte(), ByVal cnM As OleDbConnection)
    If IsNothing(n) Then Exit Sub
    ' Roots have no Parent and are never deleted, which keeps the four fixed folders.
    If IsNothing(n.Parent) Then Exit Sub

    Dim offset As Integer = -1
    Dim sb As Long = -1
    Dim cmd As OleDbCommand
    cmd = New OleDbCommand("SELECT * FROM pnl_obj WHERE pnl=" & buf(0).ToString & " AND obj='" & cOBJ_MENU & "'", cnMain)
    Dim ris As OleDbDataReader
    ris = cmd.ExecuteReader
    If ris.HasRows Then
      ris.Read()
      offset = ris("offset")
      sb = ris("sb")
    End If
    ris.Close()
    cmd.Dispose()
    If offset < 0 Or sb < 0 Then Exit Sub

    ' Modifica ricorsiva nel buffer e nel database
    DB_DelMenu(n.Name, sb, offset, buf, cnM)

    ' The tree node is removed only after buffer and database are cleared.
    n.Remove()
  End Sub
#End Region

End Module
