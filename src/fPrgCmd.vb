' A dialog lets the user pick a command from a list view, gather any parameters it needs, and pass
' the command code, a byte payload and the item text to the calling cComm2 through SetCommand.
' Next, double-click or item activation reads the code from the selected item's Tag. Codes 128,
' 129 and 133 are handed over at once. Codes 15, 121, 122 and 123 open a parameter panel, and
' btnOK then packs its date or combo choices into bytes.
Imports System.Data.OleDb
Public Class fPrgCmd
    ''' <summary>
    ''' Set in btnNext_Click; btnOK_Click relies on it to choose how the payload is built.
    ''' </summary>
    Private myCmd As Integer

    Public myCaller As cComm2

    Private Sub LoadObj(sKey As String, ByRef cb As ComboBox)
        cb.Visible = False
        cb.Items.Clear()
        Dim sSQL As String
        ' The panel number is concatenated from myCaller.Prg(0), while the object key is a
        ' parameter; a Nothing key becomes an empty string.
        sSQL = "SELECT * FROM pnl_obj WHERE pnl=" & myCaller.Prg(0).ToString & " AND obj=?"
        Dim cmd As New OleDbCommand(sSQL, cnMain)
        cmd.Parameters.AddWithValue("@obj", If(sKey, ""))
        Dim rd As OleDbDataReader = cmd.ExecuteReader()
        rd.Read()
        ' With no matching row the combo is shown empty, so SelectedIndex is -1 and btnOK would
        ' send 0 for it.
        If Not rd.HasRows Then
            rd.Close()
            cmd.Dispose()
            cb.Visible = True
            Exit Sub
        End If
        ' The digit count of maxi sets the zero padding: maxi 120 gives width 3, so object 7 is
        ' listed as "007 - ...".
        Dim lMax As Integer = rd("maxi").ToString.Length
        Dim sFill As String = StrDup(lMax, "0")

        ' List index i-1 holds object number i; btnOK adds 1 back to recover the number.
        For i = 1 To rd("maxi")
            cb.Items.Add(Strings.Right(sFill & i.ToString, lMax) & " - " & Prg_GetObjTxt(i, rd("tbl"), rd("nb"), rd("sb"), rd("offset"), myCaller.Prg))
        Next
        rd.Close()
        cmd.Dispose()
        If cb.Items.Count > 0 Then cb.SelectedIndex = 0
        cb.Visible = True
    End Sub
    Private Sub ShowCommand(ix As Integer)
        DT.Visible = False
        cmb.Visible = False
        cmb2.Visible = False
        Select Case ix
            Case 15 'imposta data/ora:
                DT.Value = Now
                DT.Visible = True
            Case 121 'simula codice su tastiera:
                LoadObj(GetObj(tObjIx.tObjUser), cmb)
                LoadObj(GetObj(tObjIx.tObjKeyb), cmb2)
            Case 122 'simula codice su lettore di prossimità:
                LoadObj(GetObj(tObjIx.tObjUser), cmb)
                LoadObj(GetObj(tObjIx.tObjPrx), cmb2)
            Case 123 'test comunicazione, comando  con indirizzo
                LoadObj(GetObj(tObjIx.tObjOutput), cmb)
            Case Else
                Exit Sub
        End Select
        ' Reached only for codes that have a panel; the panel's title and icon come from the
        ' selected list item.
        lbl.Text = lsw.SelectedItems(0).Text
        img.Image = iml.Images(lsw.SelectedItems(0).ImageIndex)
        pnl.Visible = True
    End Sub


    Private Sub fPrgCmd_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Select Case myCaller.Prg(0) '<< console model
            ' For these console models every item except the first is removed.
            Case 0 To 25, 29, 30
                For i = lsw.Items.Count - 1 To 1 Step -1
                    lsw.Items.RemoveAt(i)
                Next
        End Select

        Select Case myCmd
            Case 15 'imposta data/ora:
                lbl.Text = "0517"
            Case 121 'simula codice su tastiera:
                lbl.Text = "1971"
            Case 122 'simula codice su lettore di prossimità:
                lbl.Text = "1972"
            Case 128
                lbl.Text = "2027"
            Case 133
                lbl.Text = "0333"
        End Select
        GetAllTXT(Me, Nothing, cnMain)
        For i = 0 To lsw.Items.Count - 1
            ' The first four characters of each item's text are a lookup key, and the text is
            ' replaced by what GetTXT returns.
            lsw.Items(i).Text = GetTXT(Strings.Left(lsw.Items(i).Text, 4), cnMain)
        Next
        SetFormLayout(Me, fMain_WELVANOR, myCfgDrawing, 0)
        ' DT and cmb share a position because ShowCommand never shows both at once.
        cmb.Location = DT.Location
        pnl.Location = lsw.Location
        DT.Visible = False
        cmb.Visible = False
        cmb2.Visible = False
        pnl.Visible = False
        lsw.Focus()
    End Sub

    Private Sub btnPrevious_Click(sender As Object, e As EventArgs) Handles btnPrevious.Click
        pnl.Visible = False
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim lst As New List(Of Byte)
        Select Case myCmd
            Case 15 'date
                lst.Add(DT.Value.Day)
                lst.Add(DT.Value.Month)
                ' Only the last two digits of the year are kept, so each value fits in a byte.
                lst.Add(DT.Value.Year Mod 100)
                lst.Add(DT.Value.Hour)
                lst.Add(DT.Value.Minute)
            Case 121, 122 'test legge utente   command emo48 sobr[x]enk, sobr[1]enk, ut
                lst.Add(cmb.SelectedIndex + 1)
                lst.Add(cmb2.SelectedIndex + 1)
            Case 123
                lst.Add(cmb.SelectedIndex + 1)
            Case Else
                Exit Sub
        End Select
        ' Payload order must match what SetCommand expects for this code.
        myCaller.SetCommand(myCmd, lst, lsw.SelectedItems(0).Text)
        Me.Close()
    End Sub

    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click, lsw.DoubleClick, lsw.ItemActivate
        If lsw.SelectedItems.Count = 0 Then Exit Sub
        myCmd = Val(lsw.SelectedItems(0).Tag)
        Select Case myCmd
            Case 15, 121, 122, 123
                ShowCommand(myCmd)
            Case 128, 129, 133
                myCaller.SetCommand(myCmd, Nothing, lsw.SelectedItems(0).Text)
                Me.Close()
        End Select
    End Sub
    ''' <summary>
    ''' Switching to another window closes the dialog without sending anything.
    ''' </summary>
    Private Sub fPrgCmd_Deactivate(sender As Object, e As EventArgs) Handles MyBase.Deactivate
        Me.Close()
    End Sub
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
