Imports System.Data.OleDb

''' <summary>
''' The panel models (pnl): the chosen id goes back to the caller through txtCaller.
''' </summary>
Public Class fPnlList_WELVANOR

    ''' <summary>
    ''' Must be set before OK, since the selected model id is written into its Text.
    ''' </summary>
    Public txtCaller As TextBox

    Private Sub fPnlList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GetAllTXT(Me, Nothing, cnMain)
        SetFormLayout(Me, fMain_WELVANOR, myCfgDrawing, 0)
        Dim cmd As New OleDbCommand(GetSQL(eTblType.Centrale), cnMain)
        Dim rec As OleDbDataReader = cmd.ExecuteReader
        Do While rec.Read
            ' The text in the program's language comes first, and the plain txt field is used when
            ' that is empty.
            Dim s As String = ExtractTxtByLang(rec("txt_large").ToString, myCfg.SoftwareLanguage)
            If s = "" Then s = rec("txt").ToString
            ' The item key is the id, so Name carries the value OK returns.
            lsw.Items.Add(rec("id").ToString, s, "").SubItems.Add(rec("serie").ToString)
        Loop
        rec.Close()
        cmd.Dispose()
        If lsw.Items.Count > 0 Then lsw.Items(0).Selected = True
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click, lsw.DoubleClick
        ' With nothing selected the caller's text stays unchanged.
        If lsw.SelectedItems.Count > 0 Then txtCaller.Text = lsw.SelectedItems(0).Name
        Close()
    End Sub
End Class
