' The main window of the program: it holds the menus and toolbar, opens the list forms through
' OpenAnag, saves layout options through Set_CfgGeneral and switches the interface language.
' LoadLanguages turns each valid line of cfg/lang.txt into a menu item whose Tag is the language
' code. Clicking one runs aMNU_Click, which closes the other forms, reloads the texts, reopens
' cnMain, rebuilds the menu and reopens the list. The handlers share the module-level myCfg,
' myCfgGeneral and cnMain. Closing the window asks for confirmation, while Exit closes the other
' forms and ends the program directly.
Imports System.IO
Public Class fMain_WELVANOR

    ' MENU FILE
    Private Sub aMNU_Click(sender As Object, e As EventArgs)

        ' The clicked item's Tag is the code taken from lang.txt, so tag "02" needs cfg/02.txt,
        ' the same file LoadLanguages checked before it created the item.
        Dim p As String = Path.Combine(myCfg.DirSys, "cfg")
        p = Path.Combine(p, sender.tag + ".txt")
        If IO.File.Exists(p) = False Then
            p = p + vbCrLf + "Program system file not found. The procedure will stop."
            MessageBox.Show(p, myCfg.SoftwareName, MessageBoxButtons.OK)
            Exit Sub
        End If
        ' Closing a form removes it from OpenForms, so the forms are copied into an array first to
        ' keep the indices stable while they close.
        Dim cntFrm As Integer = 0
        Dim iFrm As Integer = Application.OpenForms.Count - 1
        Dim objFrm(iFrm) As Form
        For Each o In Application.OpenForms
            objFrm(cntFrm) = o
            cntFrm = cntFrm + 1
        Next

        For cntFrm = 0 To iFrm
            ' Names are compared case-insensitively, and only this main form stays open.
            If Not objFrm(cntFrm).Name.ToString.ToLower = Me.Name.ToLower Then
                ' Only fprg_welvanor gets the FORCECLOSING tag. It is set before Close, so the tag is
                ' already there when that form's closing handlers run.
                If objFrm(cntFrm).Name.ToString.ToLower = "fprg_welvanor" Then objFrm(cntFrm).Tag = "FORCECLOSING"
                objFrm(cntFrm).Close()
            End If
        Next
        Cursor.Current = Cursors.WaitCursor
        ' Val reads the numeric code from the tag, so "02" becomes 2; a non-numeric tag gives 0.
        myCfg.SoftwareLanguage = Val(sender.tag)
        Set_CfgLanguage(myCfg.DirSys, myCfg.SoftwareLanguage, "")
        ' LanguageImport still uses the old connection, so cnMain is closed and reopened on
        ' PathDbSys only after the import.
        LanguageImport(myCfg, cnMain, True, True)
        cnMain.Close()
        OpenConnection(myCfg.PathDbSys, cnMain)
        TAGonTXT(Me)
        GetAllTXT(Me, Nothing, cnMain)
        Me.Text = myCfg.SoftwareName
        ' LoadLanguages only adds items, so the old ones are cleared first to avoid duplicates.
        mnuLang.DropDownItems.Clear()
        LoadLanguages()
        Cursor.Current = Cursors.Default
        OpenAnag(cnMain, GetSQL(eTblType.Impianto, 0), AnagType.obPnl, Me)
        ' This uses the snapshot taken before the switch, so the list opened just above is not
        ' disposed.
        For cntFrm = 0 To iFrm
            If Not objFrm(cntFrm).Name.ToString.ToLower = Me.Name.ToLower Then
                objFrm(cntFrm).Dispose()
            End If
        Next

    End Sub
    Private Sub LoadLanguages()
        Dim p As String = Path.Combine(myCfg.DirSys, "cfg")
        p = Path.Combine(p, "lang.txt")
        Dim i, i0 As Integer
        Dim aMNU() As ToolStripMenuItem
        If IO.File.Exists(p) = False Then
            p = p + vbCrLf + "Program system file not found. " + myCfg.SoftwareName + " will stop."
            MessageBox.Show(p, myCfg.SoftwareName, MessageBoxButtons.OK)
            Exit Sub
        Else
            ' i0 is the index of the last item created, and -1 means no language was accepted yet.
            i0 = -1
            Dim lR As New StreamReader(p)
            Do
                ' Each line reads as code|caption[|more]. For example, "02|English|x" gives Tag
                ' "02" and Text "English". An empty file gives Nothing here, which InStr treats as
                ' having no separator, so no item is added.
                p = lR.ReadLine
                i = InStr(p, "|", CompareMethod.Text)
                If i > 0 Then
                    Dim pTXT As String = System.IO.Path.Combine(myCfg.DirSys, "cfg")
                    pTXT = System.IO.Path.Combine(pTXT, Microsoft.VisualBasic.Left(p, i - 1) + ".txt")
                    If Not System.IO.File.Exists(pTXT) = False Then
                        i0 += 1
                        ReDim Preserve aMNU(i0)
                        aMNU(i0) = New ToolStripMenuItem()
                        aMNU(i0).Tag = Microsoft.VisualBasic.Left(p, i - 1)
                        p = Mid(p, i + Len("|"))
                        i = InStr(p, "|", CompareMethod.Text)
                        If i > 0 Then
                            aMNU(i0).Text = Microsoft.VisualBasic.Left(p, i - 1)
                        Else
                            aMNU(i0).Text = p
                        End If
                        ' A language of 0 is treated as 1 before the comparison, so the first
                        ' language can still get the check mark.
                        If myCfg.SoftwareLanguage = 0 Then myCfg.SoftwareLanguage = 1
                        ' Tag and setting are compared as numbers, so tag "02" matches
                        ' SoftwareLanguage 2.
                        If Val(aMNU(i0).Tag) = myCfg.SoftwareLanguage Then aMNU(i0).Checked = True
                        AddHandler aMNU(i0).Click, AddressOf aMNU_Click
                    End If
                End If
                If lR.EndOfStream Then Exit Do
            Loop
            lR.Close()
            ' If no line was accepted, the menu stays empty.
            If i0 < 0 Then Exit Sub
            For i = 0 To i0
                mnuLang.DropDownItems.Add(aMNU(i))
            Next i

        End If

    End Sub
    Private Sub fMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' MsgBox returns 2 for Cancel. DefaultButton2 makes Cancel the default, so pressing Enter
        ' keeps the window open.
        Dim i As Integer = MsgBox(GetTXT(3015, cnMain), MsgBoxStyle.OkCancel + MsgBoxStyle.Information + MsgBoxStyle.DefaultButton2, myCfg.SoftwareName)
        e.Cancel = (i = 2)
        If Not e.Cancel Then
            ' The connection is erased only when the close goes ahead.
            EraseConnection(cnMain, False)
        End If
    End Sub
    Private Sub fMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Set_Toolbar_Size(tlb, myCfgGeneral.icon_size)
        Set_MainMenu_MDI(myCfgGeneral.mdi)
        Set_MainToolbar_MDI(myCfgGeneral.mdi)
        ' Any size other than 16 or 48 shows up as 32, which matches mnuSetIconSize.
        Select Case myCfgGeneral.icon_size
            Case 16
                mnuIcon16.Checked = True
            Case 48
                mnuIcon48.Checked = True
            Case Else
                mnuIcon32.Checked = True
        End Select
        ' Not Not leaves the stored number as it is, and the conversion to Boolean checks the item
        ' for any nonzero value.
        mnuMDI.Checked = (Not Not myCfgGeneral.mdi)
        mnuTrash2.Checked = Not Not myCfgGeneral.trash
        mnuTrash.Visible = mnuTrash2.Checked
        cmnuOpenAnag.Items.Add("1331 Elenco impianti", Nothing, AddressOf OpenPanels)
        cmnuOpenAnag.Items.Add("7001 Elenco clienti", Nothing, AddressOf OpenCust)
        ' Mono raises no MdiChildActivate when a child closes: the removal of the child does it.
        For Each c As Control In Controls
            ' Here sender is the MdiClient and not this form, but fMain_MdiChildActivate ignores
            ' its arguments.
            If TypeOf c Is MdiClient Then AddHandler c.ControlRemoved, AddressOf fMain_MdiChildActivate
        Next
        ' The texts are applied after the context menu items exist, and LoadLanguages runs last so
        ' that its own captions come from lang.txt.
        TXTonTAG(Me)
        SetFormLayout(Me, Me, myCfgDrawing, 1)
        GetAllTXT(Me, Nothing, cnMain)
        LoadLanguages()
        Me.Text = myCfg.SoftwareName
    End Sub
    ''' <summary>
    ''' The lists' menu is also the hidden toolbar button's: Mono paints it only from the item it
    ''' opens under.
    ''' </summary>
    Private Sub ApriToolStripMenuItem_DropDownOpening(sender As Object, e As EventArgs) Handles ApriToolStripMenuItem.DropDownOpening
        cmnuOpenAnag.OwnerItem = ApriToolStripMenuItem
    End Sub
    Private Sub fMain_MdiChildActivate(sender As Object, e As EventArgs) Handles Me.MdiChildActivate
        ' The menu and toolbar are set again on every activation or child removal, because what
        ' they show depends on the MDI setting and the open children.
        Set_MainMenu_MDI(myCfgGeneral.mdi)
        Set_MainToolbar_MDI(myCfgGeneral.mdi)
    End Sub
    Private Sub fMain_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' The eTblType.Impianto list opens only after the window has been shown, and at each
        ' language change in aMNU_Click.
        OpenAnag(cnMain, GetSQL(eTblType.Impianto, 0), AnagType.obPnl, Me)

        Select Case myCfg.SoftwareVersionID
            Case 103

            Case Else

        End Select

    End Sub
    Private Sub mnuExit_Click(sender As Object, e As EventArgs) Handles mnuExit.Click
        ' This uses the same snapshot-and-close sequence as aMNU_Click, so fprg_welvanor is tagged
        ' before it closes.
        Dim cntFrm As Integer = 0
        Dim iFrm As Integer = Application.OpenForms.Count - 1
        Dim objFrm(iFrm) As Form
        For Each o In Application.OpenForms
            objFrm(cntFrm) = o
            cntFrm = cntFrm + 1
        Next

        For cntFrm = 0 To iFrm
            If Not objFrm(cntFrm).Name.ToString.ToLower = Me.Name.ToLower Then
                If objFrm(cntFrm).Name.ToString.ToLower = "fprg_welvanor" Then objFrm(cntFrm).Tag = "FORCECLOSING"
                objFrm(cntFrm).Close()
            End If
        Next

        ' End stops the program at once, and this form's FormClosing prompt does not run, so the
        ' connection is erased here instead.
        EraseConnection(cnMain, False)
        End
    End Sub
    Private Sub mnuWinCascata_Click(sender As Object, e As EventArgs) Handles mnuWinCascata.Click
        Me.LayoutMdi(MdiLayout.Cascade)
    End Sub
    Private Sub mnuWinVert_Click(sender As Object, e As EventArgs) Handles mnuWinVert.Click
        Me.LayoutMdi(MdiLayout.TileVertical)
    End Sub
    Private Sub mnuWinHor_Click(sender As Object, e As EventArgs) Handles mnuWinHor.Click
        Me.LayoutMdi(MdiLayout.TileHorizontal)
    End Sub
    Private Sub OpenPanels(sender As Object, e As EventArgs)
        ' OpenAnag returns the list form, and Normal is set afterwards so that a minimised or
        ' maximised list is restored.
        Dim frm As fAnag_WELVANOR = OpenAnag(cnMain, GetSQL(eTblType.Impianto, 0), AnagType.obPnl, Me)
        frm.WindowState = FormWindowState.Normal
    End Sub
    Private Sub OpenCust(sender As Object, e As EventArgs)
        Dim frm As fAnag_WELVANOR = OpenAnag(cnMain, GetSQL(eTblType.Rubrica, 0), AnagType.obCust, Me)
        frm.WindowState = FormWindowState.Normal
    End Sub
    Private Sub OpenAxelweb(sender As Object, e As EventArgs) Handles mnuWeb.Click
        Process.Start(My.Resources.WELVANOR_WEBSITE)
    End Sub
    Private Sub OpenCfgLayout(sender As Object, e As EventArgs) Handles mnuCfgLayout.Click
        Dim dialog As New fCfgLayout()
        dialog.ShowDialog()
    End Sub
    Private Sub OpenTrash(sender As Object, e As EventArgs) Handles mnuTrash.Click
        ' The default instance of fTrash_WELVANOR is used, so repeated clicks show the same form
        ' again.
        fTrash_WELVANOR.MdiParent = Me
        fTrash_WELVANOR.Show()
        fTrash_WELVANOR.Focus()
        fTrash_WELVANOR.WindowState = FormWindowState.Normal
    End Sub
    ''' <summary>
    ''' One handler serves all three items. It unchecks the other two, and any sender other than the
    ''' 16 or 48 item means 32. The setting is saved before Set_TLB applies it.
    ''' </summary>
    Private Sub mnuSetIconSize(sender As Object, e As EventArgs) Handles mnuIcon16.Click, mnuIcon32.Click, mnuIcon48.Click
        If sender Is mnuIcon16 Then
            mnuIcon32.Checked = False
            mnuIcon48.Checked = False
            myCfgGeneral.icon_size = 16
        ElseIf sender Is mnuIcon48 Then
            mnuIcon16.Checked = False
            mnuIcon32.Checked = False
            myCfgGeneral.icon_size = 48
        Else
            mnuIcon16.Checked = False
            mnuIcon48.Checked = False
            myCfgGeneral.icon_size = 32
        End If
        Set_CfgGeneral(myCfg.DirSys, myCfgGeneral, "")
        Set_TLB(myCfgGeneral.icon_size, myCfgGeneral.mdi)
    End Sub
    Private Sub mnuMDI_Click(sender As Object, e As EventArgs) Handles mnuMDI.Click
        ' The check state is stored as a non-negative number, which fMain_Load turns back into the
        ' check state on the next start.
        myCfgGeneral.mdi = Math.Abs(Val(mnuMDI.Checked))
        Set_CfgGeneral(myCfg.DirSys, myCfgGeneral, "")
        Set_MDI(myCfgGeneral.mdi)
    End Sub
    Private Sub mnuTrash2_Click(sender As Object, e As EventArgs) Handles mnuTrash2.Click
        myCfgGeneral.trash = Math.Abs(Val(mnuTrash2.Checked))
        Set_CfgGeneral(myCfg.DirSys, myCfgGeneral, "")
        ' The trash item is visible only while the option is checked, just as in fMain_Load.
        mnuTrash.Visible = mnuTrash2.Checked
        Set_Trash()
    End Sub
    Private Sub mnuOper_Click(sender As Object, e As EventArgs) Handles mnuOper.Click
        ' The prefix of myCpy decides between the operator list and the standalone user form.
        If myCpy.StartsWith("AX") Then
            Dim fPnl As fAnag_WELVANOR
            ' ADMIN lists every operator with AccessTable. Other levels use RubricaByID filtered
            ' by their own ID, and both open as list type obOper.
            If myOper.LVL = eLivelli.ADMIN Then
                fPnl = OpenAnag(cnMain, GetSQL(eTblType.AccessTable, 0), AnagType.obOper, Me)
            Else
                fPnl = OpenAnag(cnMain, GetSQL(eTblType.RubricaByID, myOper.ID), AnagType.obOper, Me)
            End If
            fPnl.WindowState = FormWindowState.Normal
        Else
            Dim fUser As fUsr_WELVANOR = New fUsr_WELVANOR()
            fUser.Show()
        End If
    End Sub
    Private Sub mnuInfoSW_Click(sender As Object, e As EventArgs) Handles mnuInfoSW.Click
        fAbout_WELVANOR.Show()
    End Sub
    Private Sub mnuHelp_Click(sender As Object, e As EventArgs) Handles mnuHelp.Click
        Dim sFile, sFr As String
        Dim frmActive As Form
        sFile = ""
        sFr = ""
        frmActive = Me.ActiveMdiChild
        sFr = Path.Combine(myCfg.DirSys, "cfg")
        sFr = Path.Combine(sFr, "lang.txt")
        If Not IO.File.Exists(sFr) = False Then
            Dim sR As System.IO.TextReader = New StreamReader(sFr)
            Dim strAr() As String
            Do
                sFr = sR.ReadLine
                If sFr Is Nothing Then
                    Exit Do
                Else
                    ' The code is padded to two digits, so language 2 looks for lines starting
                    ' "02" and 12 for "12". The first matching line wins.
                    If sFr.StartsWith(Microsoft.VisualBasic.Right("00" + myCfg.SoftwareLanguage.ToString, 2)) Then
                        ' Field 2 names the general manual and field 3 the manual for fprg_welvanor.
                        GetKeyWords(sFr, strAr, "")
                        If IsNothing(frmActive) Then
                            sFile = Path.Combine("manuals", strAr(2))
                            sFile = Path.Combine(myCfg.DirSys, sFile)
                        Else
                            If frmActive.Name.ToLower = "fprg_welvanor" Then
                                sFile = Path.Combine("manuals", strAr(3))
                                sFile = Path.Combine(myCfg.DirSys, sFile)
                            Else
                                sFile = Path.Combine("manuals", strAr(2))
                                sFile = Path.Combine(myCfg.DirSys, sFile)
                            End If
                        End If
                        Exit Do
                    End If
                End If
            Loop
            sR.Close()
            sR.Dispose()

            ' With no matching line, sFile stays empty and the handler returns without a message.
            If Len(sFile) = 0 Then Exit Sub
            If IO.File.Exists(sFile) = True Then
                Process.Start(sFile)
            Else
                ' A missing manual file is reported with text 2044 instead of a Process.Start
                ' error.
                MsgBox(GetTXT(2044, cnMain), MsgBoxStyle.Information, myCfg.SoftwareName)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Clicking the item itself, and not its drop-down, opens the same Impianto list as OpenPanels.
    ''' </summary>
    Private Sub ApriToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ApriToolStripMenuItem.Click
        Dim frm As fAnag_WELVANOR = OpenAnag(cnMain, GetSQL(eTblType.Impianto, 0), AnagType.obPnl, Me)
        frm.WindowState = FormWindowState.Normal
    End Sub
End Class
