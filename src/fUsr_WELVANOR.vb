' Dialog that shows the current operator's UID and password, copies edits into myOper and calls
' SetLogin on OK, and leaves myOper unchanged on Cancel.
Imports System.Windows.Forms

Public Class fUsr_WELVANOR

  Private Sub fUsr_WELVANOR_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    mOledb.GetAllTXT(Me, Nothing, cnMain)
    SetFormLayout(Me, fMain_WELVANOR, myCfgDrawing, 0)
    txtUid.Text = myOper.UID
    txtPwd.Text = myOper.PWD
  End Sub

  Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
    myOper.UID = txtUid.Text
    myOper.PWD = txtPwd.Text
    ' myOper is updated first so SetLogin gets the edited values.
    SetLogin(myOper, myCfg.DirExe)
    Close()
  End Sub

  Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
    Close()
  End Sub

End Class
