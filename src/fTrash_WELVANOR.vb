Imports System.Data.OleDb
Imports System.IO

''' <summary>
''' The trash: files moved to DirDataPanel\recycled (named "[id]name") and the installations and
''' customers marked deleted; each is restored or deleted for good.
''' </summary>
Public Class fTrash_WELVANOR

    ''' <summary>
    ''' The three kinds are loaded one after another at startup. Each call fills only the list group
    ''' named after its kind, so the order does not matter.
    ''' </summary>
    Private Sub fTrash_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GetAllTXT(Me, Nothing, cnMain)
        Set_Toolbar_Size(tlb, myCfgGeneral.icon_size)
        Set_Toolbar_MDI(tlb, myCfgGeneral.mdi)
        Set_Menu_MDI(mnu, myCfgGeneral.mdi)
        SetFormLayout(Me, fMain_WELVANOR, myCfgDrawing, 1)
        For Each t In {AnagType.obFile, AnagType.obPnl, AnagType.obCust}
            LoadTblItems(t)
        Next
    End Sub

    ''' <summary>
    ''' Reloads the items of one kind: obFile the recycled files, obPnl and obCust the deleted rows.
    ''' </summary>
    Public Sub LoadTblItems(t As Integer)
        ' The group is found by the enum name, so each AnagType value shown needs a list group of
        ' that name; RestoreOrDelete parses the same name back into the kind.
        Dim g As ListViewGroup = lsw.Groups(CType(t, AnagType).ToString)
        ' Going backwards keeps the indexes still to be checked valid after RemoveAt; items of
        ' other groups stay in the list.
        For i As Integer = lsw.Items.Count - 1 To 0 Step -1
            If lsw.Items(i).Group Is g Then lsw.Items.RemoveAt(i)
        Next
        If t = AnagType.obFile Then
            For Each f In Directory.GetFiles(Path.Combine(myCfg.DirDataPanel, cDIR_PNL_TRASH))
                ' For a file, the item key is its full path. RestoreOrDelete moves or deletes that
                ' path; the second column shows the last write time.
                Dim it As ListViewItem = lsw.Items.Add(f, Path.GetFileName(f), "")
                it.SubItems.Add(File.GetLastWriteTime(f).ToString)
                it.Group = g
            Next
        Else
            ' For the other kinds, the item key is the row id as text, which RestoreOrDelete reads
            ' back with Val. The date column stays empty.
            Dim cmd As New OleDbCommand(GetSQL(-t), cnMain)
            Dim rec As OleDbDataReader = cmd.ExecuteReader
            Do While rec.Read
                Dim it As ListViewItem = lsw.Items.Add(rec("id").ToString, rec("name").ToString, "")
                it.SubItems.Add("")
                it.Group = g
            Loop
            rec.Close()
            cmd.Dispose()
        End If
    End Sub

    Private Sub RestoreOrDelete(sender As Object, e As EventArgs) Handles mnuRestore.Click, btnRestore.Click, mnuDel.Click, btnDel.Click
        ' Restore and delete share one handler: any sender other than the two restore controls
        ' means delete.
        Dim restore As Boolean = (sender Is mnuRestore Or sender Is btnRestore)
        If lsw.SelectedItems.Count = 0 Then Exit Sub
        ' Only deleting asks first, and Cancel stops before any item is touched.
        If Not restore AndAlso MsgBox(GetTXT(725, cnMain), MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, myCfg.SoftwareName) = MsgBoxResult.Cancel Then Exit Sub
        ' Each kind met is kept once, so each group is reloaded only once after the loop.
        Dim kinds As New List(Of Integer)
        For Each it As ListViewItem In lsw.SelectedItems
            Dim t As Integer = [Enum].Parse(GetType(AnagType), it.Group.Name)
            If Not kinds.Contains(t) Then kinds.Add(t)
            If t = AnagType.obFile Then
                If restore Then
                    ' "[42]a (1).prg" goes back to installation 42's folder as "a (1).prg".
                    Dim n As String = Path.GetFileName(it.Name)
                    ' Mid takes the characters between the leading "[" and the "]" as the folder
                    ' name. The folder is created again if it no longer exists.
                    Dim dirPnl As String = Path.Combine(myCfg.DirDataPanel, Mid(n, 2, n.IndexOf("]") - 1))
                    Directory.CreateDirectory(dirPnl)
                    File.Move(it.Name, GetFirstFileName(dirPnl, n.Substring(n.IndexOf("]") + 1)))
                Else
                    File.Delete(it.Name)
                End If
            Else
                ' Restoring sets del back to 0, while deleting removes the row. The table name
                ' comes from GetTbl for the item's kind.
                Dim cmd As New OleDbCommand(If(restore, "UPDATE " & GetTbl(t) & " SET del=0 WHERE id=?", "DELETE FROM " & GetTbl(t) & " WHERE id=?"), cnMain)
                cmd.Parameters.AddWithValue("id", Val(it.Name))
                cmd.ExecuteNonQuery()
                cmd.Dispose()
            End If
        Next
        For Each t In kinds
            LoadTblItems(t)
        Next
        ' Every open form named fanag_welvanor refreshes its grid so restored or removed rows show
        ' there; the call is late-bound on the form object.
        For Each k In Application.OpenForms
            If LCase(k.name) = "fanag_welvanor" Then k.GRD_RefreshData()
        Next
    End Sub

End Class
