Imports DrataRex
Imports System.Windows.Forms

''' <summary>
''' A programming file made from the model in installation 1's folder, for the editor's tests.
''' </summary>
Public MustInherit Class EditorFixture
    Inherits AlignedInstall

    ''' <summary>
    ''' Path of this test's own copy of the model file. Each fixture builds a new install under a
    ''' fresh temporary folder, so File.Copy without overwrite never meets an earlier copy.
    ''' </summary>
    Protected ReadOnly prg As String

    Public Sub New()
        Dim d As String = IO.Path.Combine(myCfg.DirDataPanel, "1")
        IO.Directory.CreateDirectory(d)
        prg = IO.Path.Combine(d, "test.prg")
        IO.File.Copy(IO.Path.Combine(myCfg.DirSys, "l2_31.prg"), prg)
    End Sub

    ''' <summary>
    ''' Opens the file and selects block b of the tree (its first instance when it has them).
    ''' </summary>
    Protected Function Open(b As Integer) As fPrg_WELVANOR
        ' The tests read the grid and trw2 as soon as this returns, so they rely on this selection
        ' change to fill them.
        Dim f As fPrg_WELVANOR = OpenPrg(prg, Nothing)
        f.trw1.SelectedNode = f.trw1.Nodes(b)
        Return f
    End Function

    Protected Function Cell(f As fPrg_WELVANOR, row As Integer) As DataGridViewCell
        Return f.grd.Rows(row).Cells(1)
    End Function

    ''' <summary>
    ''' Edits a cell as the grid's "Open" entry does.
    ''' </summary>
    Protected Sub Edit(f As fPrg_WELVANOR, row As Integer)
        ' The menu entry acts on the grid's current cell, so that cell is made current first.
        f.grd.CurrentCell = Cell(f, row)
        f.cmnuGrdEdit.PerformClick()
    End Sub

    Protected Sub Type(f As fPrg_WELVANOR, text As String)
        ' Enables the save timer and pumps messages until its tick turns it off. If the timer
        ' never turns off, the method returns after 3 s without failing, and the asserts that
        ' follow catch it.
        f.txtAUX.Text = text
        f.tmrSaveData.Enabled = True
        Dim t0 As Date = Now
        Do While f.tmrSaveData.Enabled And Now < t0.AddSeconds(3)
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    Protected Function Bytes() As Byte()
        ' Reads the whole file from disk on each call, so it shows what was last saved, not what
        ' the form holds in memory.
        Return IO.File.ReadAllBytes(prg)
    End Function

End Class

Public Class EditorTests
    Inherits EditorFixture

    <Fact>
    Public Sub ZoneCellsOfEachTypeAreWrittenSavedAndReadBack()
        Dim f = Open(1)
        Assert.Equal("001 - Zone 1", f.trw2.SelectedNode.Text)
        Edit(f, 0) : Type(f, "Ingresso")
        Assert.Equal("001 - Ingresso", f.trw2.SelectedNode.Text)
        Edit(f, 1) : f.cmnuDdw.Items(2).PerformClick()
        Edit(f, 2)
        Edit(f, 3)
        ' Typing 200 into row 3 brings up exactly one modal window, answered OK. The text box
        ' stays open afterwards, and 45 is typed in its place.
        Using a As New Answer(DialogResult.OK)
            Type(f, "200")
            Assert.Single(a.Seen)
        End Using
        Assert.True(f.txtAUX.Visible)
        Type(f, "45")
        Edit(f, 4) : f.lsw.Items(2).Checked = True
        f.mnuSave.PerformClick()
        f.Close()

        Dim b() As Byte = Bytes()
        ' Ingresso fills exactly the 8 bytes from offset 16, so this check does not show how a
        ' shorter name is padded.
        Assert.Equal("Ingresso", Text.Encoding.ASCII.GetString(b, 16, 8))
        Assert.Equal({2, 0, 45, 5}, b.Skip(32).Take(4).Select(Function(x) CInt(x)))
        f = Open(1)
        Assert.Equal({"Ingresso", "Delayed", "-", "45", "1,3"}, Enumerable.Range(0, 5).Select(Function(r) Cell(f, r).Value.ToString))
        f.Close()
    End Sub

    <Fact>
    Public Sub TextCellKeepsTheWordsOfTheCheckBoxes()
        Dim f = Open(0)
        Edit(f, 0) : Type(f, "OR")
        Assert.Equal("OR", Cell(f, 0).Value)
        ' The form is closed with no Answer running, so it depends on this tag to close without
        ' the save question that ClosingWithChangesAsksToSave answers.
        f.Tag = "FORCECLOSING"
        f.Close()
    End Sub

    <Fact>
    Public Sub ColourCellTakesTheDialogsColour()
        Dim f = Open(2)
        ' prepare sets the dialog's colour and returns False, so Answer still closes it with OK
        ' and row 1 takes 10,20,30.
        Using New Answer(DialogResult.OK, Function(d)
                                              f.CD.Color = Drawing.Color.FromArgb(10, 20, 30)
                                              Return False
                                          End Function)
            Edit(f, 1)
        End Using
        Assert.Equal("10,20,30", Cell(f, 1).Value)
        ' painted with no current cell
        f.grd.CurrentCell = Nothing
        f.grd.DrawToBitmap(New Drawing.Bitmap(f.grd.Width, f.grd.Height), f.grd.ClientRectangle)
        f.mnuSave.PerformClick()
        f.Close()
        ' The saved colour lies in bytes 224 to 226, in red, green, blue order.
        Assert.Equal({10, 20, 30}, Bytes.Skip(224).Take(3).Select(Function(x) CInt(x)))
    End Sub

    <Fact>
    Public Sub ClosingWithChangesAsksToSave()
        Dim f = Open(0)
        Edit(f, 3)
        Using New Answer(DialogResult.Cancel)
            ' Cancel keeps the form open and undisposed. Yes, below, saves and then closes it.
            f.Close()
        End Using
        Assert.False(f.IsDisposed)
        Using New Answer(DialogResult.Yes)
            f.Close()
        End Using
        Assert.True(f.IsDisposed)
        ' After the save, the lowest bit of byte 3 is set and a .mw file of the same name sits
        ' beside the programming file.
        Assert.Equal(1, Bytes()(3) And 1)
        Assert.True(IO.File.Exists(IO.Path.ChangeExtension(prg, ".mw")))
    End Sub

End Class
