Imports DrataRex
Imports System.Reflection

Public Class StartTests
    Inherits AlignedInstall

    ''' <summary>
    ''' Runs the private operator check on a tOper holding the credentials, then reads the level
    ''' back from args(0). The result therefore comes through the argument array: 2 for the accepted
    ''' logins below, -1 for the refused ones.
    ''' </summary>
    Private Function LoginLevel(uid As String, pwd As String) As Integer
        Dim args As Object() = {New tOper With {.UID = uid, .PWD = pwd}, myCfg.DirExe}
        Using login As New fLogin_WELVANOR
            GetType(fLogin_WELVANOR).GetMethod("myCheckOper", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(login, args)
        End Using
        Return CType(args(0), tOper).LVL
    End Function

    <Fact>
    Public Sub LoginTakesAdminUntilOperatorSavesNewCredentials()
        ' A fresh install accepts admin/admin. Saving other credentials in fUsr_WELVANOR replaces
        ' them, so admin is refused afterwards.
        Assert.Equal(2, LoginLevel("admin", "admin"))
        Assert.Equal(-1, LoginLevel("admin", "wrong"))
        Using usr As New fUsr_WELVANOR
            usr.Show()
            usr.txtUid.Text = "tech"
            usr.txtPwd.Text = "s3cret"
            usr.btnOK.PerformClick()
        End Using
        Assert.Equal(-1, LoginLevel("admin", "admin"))
        Assert.Equal(2, LoginLevel("tech", "s3cret"))
    End Sub

    <Fact>
    Public Sub MainMenuSavesSettingsAndSwitchesLanguage()
        ' Loads the install's general settings into myCfgGeneral before the main form is shown.
        Get_CfgGeneral(myCfg.DirSys, myCfgGeneral, "")
        Dim main = DrataRex.My.MyProject.Forms.fMain_WELVANOR
        main.Show()
        Assert.Equal("System language", main.mnuLang.Text)
        main.mnuIcon16.PerformClick()
        main.mnuTrash2.PerformClick()
        main.mnuMDI.PerformClick()
        Dim saved As tCfgGeneral
        ' Each menu click is stored at once, since the settings are read back from disk while the
        ' form is still open.
        Get_CfgGeneral(myCfg.DirSys, saved, "")
        Assert.Equal(16, saved.icon_size)
        Assert.Equal(0, saved.trash)
        Assert.Equal(0, saved.mdi)
        ' With trash at 0 the trash menu is hidden. Clicking mnuTrash2 and mnuMDI again sets both
        ' back to 1 and shows it.
        Assert.False(main.mnuTrash.Available)
        main.mnuIcon48.PerformClick()
        main.mnuTrash2.PerformClick()
        main.mnuMDI.PerformClick()
        Get_CfgGeneral(myCfg.DirSys, saved, "")
        Assert.Equal({48, 1, 1}, {saved.icon_size, saved.trash, saved.mdi})
        Assert.True(main.mnuTrash.Available)

        ' The install was made with language 2. The first entry of the language menu switches to
        ' language 1, renames the menu and saves the choice.
        main.mnuLang.DropDownItems(0).PerformClick()
        Assert.Equal("Lingua di sistema", main.mnuLang.Text)
        Assert.Equal(1, Get_CfgLanguage(myCfg.DirSys, ""))
        main.Dispose()
    End Sub

    <Fact>
    Public Sub HelpHandsTheManualToTheDesktopsOpener()
        Dim manual As String = IO.Path.Combine(myCfg.DirSys, "manuals", "manual.pdf")
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(manual))
        IO.File.WriteAllText(manual, "%PDF-1.4")
        ' xdg-open hands a file that no program is set for to $BROWSER: here a script that records it
        Dim opened As String = IO.Path.Combine(myCfg.DirSys, "opened.txt")
        Dim browser As String = IO.Path.Combine(myCfg.DirSys, "browser.sh")
        IO.File.WriteAllText(browser, "#!/bin/sh" & vbLf & "echo ""$1"" > """ & opened & """" & vbLf)
        ' chmod makes the script executable so that it can be run.
        System.Diagnostics.Process.Start("chmod", "+x """ & browser & """").WaitForExit()
        Environment.SetEnvironmentVariable("BROWSER", browser)
        Get_CfgGeneral(myCfg.DirSys, myCfgGeneral, "")
        Dim main = DrataRex.My.MyProject.Forms.fMain_WELVANOR
        main.Show()
        Using box As New Answer(Windows.Forms.DialogResult.OK)
            main.mnuHelp.PerformClick()
            ' The opener runs in another process, so messages are pumped for up to 10 s until the
            ' script has written its file. No message box may appear meanwhile.
            WaitFor(Function() IO.File.Exists(opened))
            Assert.Empty(box.Seen)
        End Using
        ' Trim drops the newline that echo adds.
        Assert.Equal(manual, IO.File.ReadAllText(opened).Trim)
        Assert.True(main.Visible)
        main.Dispose()
    End Sub

End Class
