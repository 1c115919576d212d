Imports System.Data.OleDb

''' <summary>
''' The panel models (pnl): the chosen id goes back to the caller through txtCaller.
''' </summary>
Public Class fPnlList_WELVANOR
    Inherits Form

    Public txtCaller As TextBox
    Friend WithEvents lsw As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .MultiSelect = False}
    Friend WithEvents btnOK As New Button With {.Text = "OK", .Dock = DockStyle.Bottom, .Height = 32}

    Public Sub New()
        Text = "1759 Nuova programmazione"
        Size = New Size(420, 300)
        lsw.Columns.Add("", 240)
        lsw.Columns.Add("", 140)
        Controls.AddRange({lsw, btnOK})
        AcceptButton = btnOK
    End Sub

    Private Sub fPnlList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GetAllTXT(Me, Nothing, cnMain)
        SetFormLayout(Me, fMain_WELVANOR, myCfgDrawing, 0)
        Dim cmd As New OleDbCommand(GetSQL(eTblType.Centrale), cnMain)
        Dim rec As OleDbDataReader = cmd.ExecuteReader
        Do While rec.Read
            Dim s As String = ExtractTxtByLang(rec("txt_large").ToString, myCfg.SoftwareLanguage)
            If s = "" Then s = rec("txt").ToString
            lsw.Items.Add(rec("id").ToString, s, "").SubItems.Add(rec("serie").ToString)
        Loop
        rec.Close()
        cmd.Dispose()
        If lsw.Items.Count > 0 Then lsw.Items(0).Selected = True
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click, lsw.DoubleClick
        If lsw.SelectedItems.Count > 0 Then txtCaller.Text = lsw.SelectedItems(0).Name
        Close()
    End Sub
End Class
