Imports System.Data.OleDb

''' <summary>
''' The list of the rows of mySql (installations, customers): new, open, delete or move to the
''' trash as the trash setting says.
''' </summary>
Public Class fAnag_WELVANOR

    ''' <summary>
    ''' Set by the caller before the form loads: myCn runs every query and command here, mySql fills
    ''' the grid, and myType picks the table through GetTbl and switches between customer and panel
    ''' behaviour.
    ''' </summary>
    Public myCn As OleDbConnection
    Public mySql As String
    Public myType As Integer

    ''' <summary>
    ''' Exactly one pair of entries is shown: with trash 0 only delete appears, and any other value
    ''' shows only trash.
    ''' </summary>
    Public Sub Set_Trash()
        mnuTrash.Visible = myCfgGeneral.trash
        btnTrash.Visible = myCfgGeneral.trash
        mnuDel.Visible = (myCfgGeneral.trash = 0)
        btnDel.Visible = (myCfgGeneral.trash = 0)
    End Sub

    ''' <summary>
    ''' The selected id is read before the reload so the same record can be made current again
    ''' afterwards; if it is 0 or no longer listed, the grid keeps its default current cell.
    ''' </summary>
    Public Sub GRD_RefreshData()
        Dim id As Long = SelectedID()
        Dim dt As New DataTable
        Using da As New OleDbDataAdapter(mySql, myCn)
            da.Fill(dt)
        End Using
        grd.DataSource = dt
        grd.AutoResizeColumns()
        For Each c As DataGridViewColumn In grd.Columns
            Select Case c.Name.ToLower
                ' These four columns stay hidden, yet they remain in the grid so SelectedID and
                ' the reselect loop can still read id.
                Case "id", "del", "lvl", "fav" : c.Visible = False
                Case Else : c.Visible = True
            End Select
            ' Only the customer list is edited in place; for panels every column is read-only, and
            ' changes go through the panel card instead.
            c.ReadOnly = (myType <> AnagType.obCust)
        Next
        For Each r As DataGridViewRow In grd.Rows
            ' The query must return both id and name columns, because this lookup and NewRow index
            ' cells by those names.
            If Val(r.Cells("id").Value) = id Then grd.CurrentCell = r.Cells("name")
        Next
    End Sub

    ''' <summary>
    ''' Returns 0 when there is no current row or no id column, and callers treat 0 as nothing
    ''' selected.
    ''' </summary>
    Private Function SelectedID() As Long
        If grd.CurrentRow Is Nothing OrElse Not grd.Columns.Contains("id") Then Return 0
        Return Val(grd.CurrentRow.Cells("id").Value)
    End Function

    ''' <summary>
    ''' GRD_RefreshData runs last, after the trash buttons and layout are set, so it needs myCn and
    ''' mySql to be assigned already.
    ''' </summary>
    Private Sub fAnag_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If myType = AnagType.obCust Then Text = "7001 Elenco clienti" Else Text = "1331 Elenco impianti"
        GetAllTXT(Me, Nothing, cnMain)
        Set_Toolbar_Size(tlb, myCfgGeneral.icon_size)
        Set_Toolbar_MDI(tlb, myCfgGeneral.mdi)
        Set_Menu_MDI(mnu, myCfgGeneral.mdi)
        Set_Trash()
        SetFormLayout(Me, fMain_WELVANOR, myCfgDrawing, 1)
        GRD_RefreshData()
    End Sub

    ''' <summary>
    ''' A card's menu handler disables what stands on the main toolbar while it opens, this list's
    ''' buttons among them: they come back when the list is active again.
    ''' </summary>
    Private Sub fAnag_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        For Each it As ToolStripItem In tlb.Items
            it.Enabled = True
        Next
    End Sub

    ''' <summary>
    ''' Inserts a record with default name text 23 and del 0, then takes the largest id as the new
    ''' record's id.
    ''' </summary>
    Private Sub NewRow(sender As Object, e As EventArgs) Handles mnuNew.Click, btnNew.Click
        Dim cmd As New OleDbCommand("INSERT INTO " & GetTbl(myType) & " (name, del) VALUES (?, 0)", myCn)
        cmd.Parameters.AddWithValue("name", GetTXT(23, cnMain))
        ' ExecuteNonQuery does not open the connection itself, so myCn must already be open here.
        cmd.ExecuteNonQuery()
        cmd.CommandText = "SELECT MAX(id) AS id FROM " & GetTbl(myType)
        Dim id As Long = Val(cmd.ExecuteScalar)
        cmd.Dispose()
        GRD_RefreshData()
        For Each r As DataGridViewRow In grd.Rows
            If Val(r.Cells("id").Value) = id Then grd.CurrentCell = r.Cells("name")
        Next
        ' A new panel opens in its card; a new customer starts editing its name cell in the grid.
        If myType = AnagType.obPnl Then OpenPnl_WELVANOR(id, fMain_WELVANOR) Else grd.BeginEdit(True)
    End Sub

    Private Sub OpenRow(sender As Object, e As EventArgs) Handles mnuOpen.Click, btnOpen.Click, grd.DoubleClick
        ' Customers have no card to open, so only panels react here.
        If myType = AnagType.obPnl AndAlso SelectedID() > 0 Then OpenPnl_WELVANOR(SelectedID(), fMain_WELVANOR)
    End Sub

    ''' <summary>
    ''' An edited customer cell is written to its column at once.
    ''' </summary>
    Private Sub grd_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles grd.CellEndEdit
        ' The grid column name is put straight into the SQL, so grid columns must carry the
        ' table's column names.
        Dim cmd As New OleDbCommand("UPDATE " & GetTbl(myType) & " SET " & grd.Columns(e.ColumnIndex).Name & "=? WHERE id=?", myCn)
        ' OleDb binds parameters by position, so the value must be added before the id to match
        ' the two question marks.
        cmd.Parameters.AddWithValue("v", grd.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
        cmd.Parameters.AddWithValue("id", SelectedID())
        cmd.ExecuteNonQuery()
        cmd.Dispose()
    End Sub

    ''' <summary>
    ''' Trash marks the row deleted (GetSQL with the negative type lists it); delete removes it.
    ''' </summary>
    Private Sub DeleteRow(sender As Object, e As EventArgs) Handles mnuTrash.Click, btnTrash.Click, mnuDel.Click, btnDel.Click
        Dim id As Long = SelectedID()
        If id = 0 Then Exit Sub
        ' The sender decides the action; a trashed row keeps its data with del=1, while delete
        ' removes it for good.
        Dim toTrash As Boolean = (sender Is mnuTrash Or sender Is btnTrash)
        ' The default button is Cancel, and text 1848 or 725 matches the chosen action.
        If MsgBox(GetTXT(If(toTrash, 1848, 725), cnMain), MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, myCfg.SoftwareName) = MsgBoxResult.Cancel Then Exit Sub
        Dim cmd As New OleDbCommand(If(toTrash, "UPDATE " & GetTbl(myType) & " SET del=1 WHERE id=?", "DELETE FROM " & GetTbl(myType) & " WHERE id=?"), myCn)
        cmd.Parameters.AddWithValue("id", id)
        cmd.ExecuteNonQuery()
        cmd.Dispose()
        GRD_RefreshData()
        ' Any open trash window reloads its items for this type, so it shows the change without
        ' reopening.
        For Each k In Application.OpenForms
            If LCase(k.name) = "ftrash_welvanor" Then k.LoadTblItems(myType)
        Next
    End Sub

End Class
