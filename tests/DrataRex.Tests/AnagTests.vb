Imports DrataRex
Imports System.Windows.Forms

''' <summary>
''' Each test drives the main window and its child forms by clicking their buttons, then checks the
''' result both on screen and in the database through Scalar queries.
''' </summary>
Public Class AnagTests
    Inherits AlignedInstall

    ''' <summary>
    ''' Passed as the parent of every list, card and trash window opened here; shown in the
    ''' constructor and disposed in Finish.
    ''' </summary>
    Private ReadOnly main As fMain_WELVANOR

    Public Sub New()
        ' The general configuration is read from the system folder before the main form is first
        ' reached.
        Get_CfgGeneral(myCfg.DirSys, myCfgGeneral, "")
        ' The My.Forms property hands back a new default instance whenever the previous one has
        ' been disposed, so each test gets a fresh main form.
        main = DrataRex.My.MyProject.Forms.fMain_WELVANOR
        main.Show()
    End Sub

    Protected Overrides Sub Finish()
        ' Disposing the main form is what lets the next constructor get a new default instance
        ' through My.Forms.
        main.Dispose()
    End Sub

    ''' <summary>
    ''' Shows the trash window as an MDI child of the main form and returns it, so a test can select
    ''' its items; the items are grouped under AnagType names.
    ''' </summary>
    Private Function Trash() As fTrash_WELVANOR
        Dim t = DrataRex.My.MyProject.Forms.fTrash_WELVANOR
        t.MdiParent = main
        t.Show()
        Return t
    End Function

    <Fact>
    Public Sub NewInstallationOpensItsCardAndGoesToTrashAndBack()
        ' The installations list starts with two rows, so the new installation is expected to get
        ' id 3 and make the grid three rows long.
        Dim list = OpenAnag(cnMain, GetSQL(33, 0), 33, main)
        list.btnNew.PerformClick()
        ' A new installation opens its card at once, and the card's myID is the id of the new row.
        Assert.Contains(Application.OpenForms.Cast(Of Form), Function(f) TypeOf f Is fPnl_WELVANOR AndAlso CType(f, fPnl_WELVANOR).myID = 3)
        Assert.Equal(3, list.grd.Rows.Count)

        ' Answering OK to the trash confirmation only flags the row with del=1; the row stays in
        ' impianti but leaves the grid, which drops back to two rows.
        Using New Answer(DialogResult.OK)
            list.btnTrash.PerformClick()
        End Using
        Assert.Equal("1", Scalar("SELECT del AS v FROM impianti WHERE id=3"))
        Assert.Equal(2, list.grd.Rows.Count)

        Dim t = Trash()
        ' The installation is the single item in the obPnl group, so selecting it and restoring
        ' sets del back to 0 and the grid shows three rows again.
        Dim row As ListViewItem = Assert.Single(t.lsw.Groups(AnagType.obPnl.ToString).Items.Cast(Of ListViewItem))
        row.Selected = True
        t.btnRestore.PerformClick()
        Assert.Equal("0", Scalar("SELECT del AS v FROM impianti WHERE id=3"))
        Assert.Equal(3, list.grd.Rows.Count)

        ' deleted for good, its id is not given again
        list.btnNew.PerformClick()
        ' One OK answers both the trash confirmation and the confirmation to delete for good;
        ' trash items are keyed by their id text, so installation 4 is item "4".
        Using New Answer(DialogResult.OK)
            list.btnTrash.PerformClick()
            t.lsw.Items("4").Selected = True
            t.btnDel.PerformClick()
        End Using
        ' Scalar gives an empty string when no row matches, as it does here once row 4 is removed.
        Assert.Equal("", Scalar("SELECT id AS v FROM impianti WHERE id=4"))
        list.btnNew.PerformClick()
        ' The ids used so far are 1 to 4; with row 4 gone, MAX(id) reads 5 only if the new row did
        ' not take 4 again.
        Assert.Equal("5", Scalar("SELECT MAX(id) AS v FROM impianti"))
    End Sub

    <Fact>
    Public Sub CustomersListEditsItsRowsInPlace()
        ' The second item of the main form's open-list menu opens the customers list, which is
        ' found among the open forms by its myType being obCust.
        main.cmnuOpenAnag.Items(1).PerformClick()
        Dim list As fAnag_WELVANOR = Application.OpenForms.OfType(Of fAnag_WELVANOR).Single(Function(f) f.myType = AnagType.obCust)
        ' There are two customers, so the new row is id 3; its name is typed into the grid's
        ' editing control, and EndEdit is the step the test expects to write it to rubrica.
        Assert.Equal(2, list.grd.Rows.Count)
        list.btnNew.PerformClick()
        list.grd.EditingControl.Text = "Luigi Verdi"
        list.grd.EndEdit()
        Assert.Equal("Luigi Verdi", Scalar("SELECT name AS v FROM rubrica WHERE id=3"))
    End Sub

    <Fact>
    Public Sub CardDataAreSavedUndoneAndAskedForOnClosing()
        Dim card = OpenPnl_WELVANOR(1, main)
        card.txtName.Text = "Villa Verdi"
        card.btnSave.PerformClick()
        Assert.Equal("Villa Verdi", Scalar("SELECT name AS v FROM impianti WHERE id=1"))
        ' Undo brings back the stored phone number, dropping the unsaved 111.
        card.txtTEL.Text = "111"
        card.btnUndo.PerformClick()
        Assert.Equal("000 0000000", card.txtTEL.Text)
        ' An unsaved change makes closing ask first: Cancel keeps the card open, and Yes saves and
        ' closes it, as the tel column then shows.
        card.txtTEL.Text = "COM1"
        Using New Answer(DialogResult.Cancel)
            card.Close()
        End Using
        Assert.False(card.IsDisposed)
        Using New Answer(DialogResult.Yes)
            card.Close()
        End Using
        Assert.True(card.IsDisposed)
        Assert.Equal("COM1", Scalar("SELECT tel AS v FROM impianti WHERE id=1"))

        ' a card with no row of its own (id 0) takes its edits without saving them anywhere
        Dim blank = OpenPnl_WELVANOR(0, main)
        blank.optByWeb.Checked = True
        blank.txtName.Text = "Nowhere"
        Using New Answer(DialogResult.Yes)
            blank.Close()
        End Using
        Assert.True(blank.IsDisposed)
    End Sub

    <Fact>
    Public Sub CardDocumentsAreCopiedRenamedAndSetAsDefault()
        ' An installation's documents are kept in a folder named after its id under DirDataPanel;
        ' a system programming file is copied there as a.prg.
        Dim dir As String = IO.Path.Combine(myCfg.DirDataPanel, "1")
        IO.Directory.CreateDirectory(dir)
        IO.File.Copy(IO.Path.Combine(myCfg.DirSys, "l2_31.prg"), IO.Path.Combine(dir, "a.prg"))
        Dim card = OpenPnl_WELVANOR(1, main)
        ' The documents list lsw is on the tabdoc tab, which is selected before its items and
        ' context menu are used.
        card.tbs.SelectedTab = card.tabdoc
        card.lsw.Items("a.prg").Selected = True
        card.cmnuCopy.PerformClick()
        ' Copying the selected file gives the copy a " (1)" suffix before the extension.
        Assert.True(IO.File.Exists(IO.Path.Combine(dir, "a (1).prg")))
        card.cmnuRen.PerformClick()
        ' the user types the new name over the copy's
        GetType(fPnl_WELVANOR).GetMethod("lsw_AfterLabelEdit", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(card, {card.lsw, New LabelEditEventArgs(card.lsw.Items("a (1).prg").Index, "b.prg")})
        Assert.True(IO.File.Exists(IO.Path.Combine(dir, "b.prg")))
        Assert.False(IO.File.Exists(IO.Path.Combine(dir, "a (1).prg")))
        ' With b.prg selected, cmnuFav is enabled; clicking it stores the file name in
        ' impianti.prg, and after that btnGoNET is enabled.
        Assert.True(card.cmnuFav.Enabled)
        card.cmnuFav.PerformClick()
        Assert.Equal("b.prg", Scalar("SELECT prg AS v FROM impianti WHERE id=1"))
        Assert.True(card.btnGoNET.Enabled)

        ' exported once, then the folder dialog is cancelled: nothing more is copied
        Dim out As String = IO.Path.Combine(myCfg.DirData, "out")
        IO.Directory.CreateDirectory(out)
        card.lsw.Items("b.prg").Selected = True
        ' SelectedPath is set beforehand, so the OK answer to the folder dialog exports into out.
        card.FBD.SelectedPath = out
        Using New Answer(DialogResult.OK)
            card.cmnuExport.PerformClick()
        End Using
        Assert.True(IO.File.Exists(IO.Path.Combine(out, "b.prg")))
        Using New Answer(DialogResult.Cancel)
            card.cmnuExport.PerformClick()
        End Using
        Assert.False(IO.File.Exists(IO.Path.Combine(out, "b (1).prg")))
        card.Close()
    End Sub

    <Fact>
    Public Sub CardMakesProgrammingFromModelAndTrashKeepsItsFolder()
        ' The trash is opened first, so its list is already there when the card's file is trashed.
        Dim t = Trash()
        Dim card = OpenPnl_WELVANOR(1, main)
        ' The handler gets the dialog opened by btnNewFav, clicks OK on that fPnlList_WELVANOR and
        ' returns True, so the default model is taken.
        Using New Answer(DialogResult.OK, Function(d)
                                              CType(d, fPnlList_WELVANOR).btnOK.PerformClick()
                                              Return True
                                          End Function)
            card.btnNewFav.PerformClick()
        End Using
        ' The new programming is written into installation 1's folder with the same bytes as the
        ' system file l2_31.prg, and it becomes the installation's default prg.
        Dim made As String = IO.Path.Combine(myCfg.DirDataPanel, "1", "DR 8 control panel Default.prg")
        Assert.Equal(IO.File.ReadAllBytes(IO.Path.Combine(myCfg.DirSys, "l2_31.prg")), IO.File.ReadAllBytes(made))
        Assert.Equal("DR 8 control panel Default.prg", Scalar("SELECT prg AS v FROM impianti WHERE id=1"))

        card.tbs.SelectedTab = card.tabdoc
        card.lsw.Items(0).Selected = True
        Using New Answer(DialogResult.OK)
            card.cmnuTrash.PerformClick()
        End Using
        Assert.False(IO.File.Exists(made))
        ' A file trashed from a card shows in the obFile group with its installation id in
        ' brackets before its name; restoring it puts the file back in the folder.
        Dim item As ListViewItem = Assert.Single(t.lsw.Groups(AnagType.obFile.ToString).Items.Cast(Of ListViewItem))
        Assert.Equal("[1]DR 8 control panel Default.prg", item.Text)
        item.Selected = True
        t.btnRestore.PerformClick()
        Assert.True(IO.File.Exists(made))
    End Sub

End Class
