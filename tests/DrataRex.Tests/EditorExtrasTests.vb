Imports DrataRex
Imports System.Windows.Forms

''' <summary>
''' Each test opens the programming editor on a node, acts through its menus and, after saving,
''' checks the programming file's bytes through Bytes.
''' </summary>
Public Class EditorExtrasTests
    Inherits EditorFixture

    <Fact>
    Public Sub ZoneBlockPastedOnAnotherTakesItsValues()
        ' Zone blocks are 24 bytes apart; block 0 is pasted onto block 5 (trw2 index 5), and after
        ' saving the 8 bytes at 32 + 120 = 152 equal those at 32, while the name at 16 + 120 stays
        ' "Zone 6".
        Dim f = Open(1)
        f.trw2.SelectedNode = f.trw2.Nodes(0)
        f.cmnuTrw2Copy.PerformClick()
        f.trw2.SelectedNode = f.trw2.Nodes(5)
        f.cmnuTrw2Paste.PerformClick()
        f.mnuSave.PerformClick()
        f.Close()
        Assert.Equal(Bytes.Skip(32).Take(8), Bytes.Skip(32 + 5 * 24).Take(8))
        Assert.Equal("Zone 6", Text.Encoding.ASCII.GetString(Bytes, 16 + 5 * 24, 6))
    End Sub

    <Fact>
    Public Sub ResetGivesTheCopiedRowsTheTemplatesValues()
        Dim f = Open(1)
        ' The name and parameter 3 (byte 34) are edited, then reset: the name keeps "Ingresso"
        ' while parameter 3 goes back to 0, in the grid and in the saved file.
        Edit(f, 0) : Type(f, "Ingresso")
        Edit(f, 3) : Type(f, "45")
        f.cmnuTrw2Reset.PerformClick()
        Assert.Equal({"Ingresso", "0"}, {Cell(f, 0).Value, Cell(f, 3).Value})
        f.mnuSave.PerformClick()
        f.Close()
        Assert.Equal(0, Bytes()(34))
    End Sub

    <Fact>
    Public Sub AdvancedViewShowsMoreParameters()
        Dim f = Open(0)
        ' The grid starts with 5 rows; btnAdvPlus shows one more and btnAdvMinus goes back to 5.
        Assert.Equal(5, f.grd.Rows.Count)
        f.btnAdvPlus.PerformClick()
        Assert.Equal(6, f.grd.Rows.Count)
        f.btnAdvMinus.PerformClick()
        Assert.Equal(5, f.grd.Rows.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub KeypadMenuItemsAddedCopiedAndDeletedAreSaved()
        Dim f = Open(4)
        ' Menu item records are 8 bytes each from offset 640, with id n at 640 + 8*(n - 1), so id
        ' 9 starts at 704; rec gives the first three bytes.
        Dim rec = Function(id As Integer) Bytes.Skip(640 + 8 * (id - 1)).Take(3).Select(Function(x) CInt(x)).ToArray
        f.trw2.SelectedNode = f.trw2.Nodes("2")
        ' The new item under folder 2 gets the name 9; setting field 2 to 2 and choosing the
        ' second drop-down entry for field 1 makes its text "Zone 2".
        f.cmnuTrw2New.PerformClick()
        Assert.Equal("9", f.trw2.SelectedNode.Name)
        Edit(f, 2) : Type(f, "2")
        Edit(f, 1) : f.cmnuDdw.Items(1).PerformClick()
        Assert.Equal("Zone 2", f.trw2.SelectedNode.Text)
        ' The copy pasted under folder 3 becomes id 10, whose record differs from id 9's only in
        ' the 3 where id 9 has 2; deleting item 5 under folder 1 zeroes record 5.
        f.cmnuTrw2Copy.PerformClick()
        f.trw2.SelectedNode = f.trw2.Nodes("3")
        f.cmnuTrw2Paste.PerformClick()
        f.trw2.SelectedNode = f.trw2.Nodes("1").Nodes("5")
        f.cmnuTrw2Del.PerformClick()
        f.mnuSave.PerformClick()
        f.Close()
        Assert.Equal({9, 2, 2}, rec(9))
        Assert.Equal({10, 3, 2}, rec(10))
        ' Bytes 4 and 5 of record 10 (offset 640 + 72 + 4 = 716) are read.
        Assert.Equal({1, 2}, Bytes.Skip(640 + 8 * 9 + 4).Take(2).Select(Function(x) CInt(x)))
        Assert.Equal({0, 0, 0}, rec(5))

        ' with only the four folders left, a folder copied under another takes the next id
        f = Open(4)
        ' Deleting the first child until none is left empties each root, leaving only the four
        ' folders.
        For Each root As TreeNode In f.trw2.Nodes
            Do While root.Nodes.Count > 0
                f.trw2.SelectedNode = root.Nodes(0)
                f.cmnuTrw2Del.PerformClick()
            Loop
        Next
        f.trw2.SelectedNode = f.trw2.Nodes("2")
        f.cmnuTrw2Copy.PerformClick()
        f.trw2.SelectedNode = f.trw2.Nodes("3")
        f.cmnuTrw2Paste.PerformClick()
        Assert.Equal("5", f.trw2.SelectedNode.Name)
        Assert.Equal(4, f.trw2.Nodes.Count)
        f.mnuSave.PerformClick()
        f.Close()
        ' The pasted folder is saved as record 5 with the values 5, 3, 1.
        Assert.Equal({5, 3, 1}, rec(5))
    End Sub

    <Fact>
    Public Sub ObjectNamesExportedEditedAndImportedShowInTheTree()
        Dim f = Open(1)
        Dim dir As String = IO.Path.GetDirectoryName(prg)
        ' With no file given, the dialog exports the zone names to Zone.txt in the programming's
        ' folder, one per line.
        Using New Answer(DialogResult.OK, Function(d) TextsDialog(d, ""))
            f.mnuTxtExport.PerformClick()
        End Using
        Dim names As String = IO.Path.Combine(dir, "Zone.txt")
        Assert.Equal("Zone 1", IO.File.ReadAllLines(names)(0))
        ' Only two zone names are written, so zone 3 keeps its own name; Group.txt beside it is
        ' read as well, though only the zone file is named.
        IO.File.WriteAllLines(names, {"Front door", "Garage"})
        IO.File.WriteAllLines(IO.Path.Combine(dir, "Group.txt"), {"Ground floor"})
        Using New Answer(DialogResult.OK, Function(d) TextsDialog(d, names))
            f.mnuTxtImport.PerformClick()
        End Using
        f.trw1.SelectedNode = f.trw1.Nodes(1)
        Assert.Equal({"001 - Front door", "002 - Garage", "003 - Zone 3"}, f.trw2.Nodes.Cast(Of TreeNode).Take(3).Select(Function(n) n.Text))
        ' each type read its own file
        f.trw1.SelectedNode = f.trw1.Nodes(2)
        Assert.Equal({"001 - Ground floor", "002 - Group 2"}, f.trw2.Nodes.Cast(Of TreeNode).Take(2).Select(Function(n) n.Text))
        f.mnuSave.PerformClick()
        f.Close()
    End Sub

    ''' <summary>
    ''' In the texts dialog the user picks the zones and groups (and the file to import) and confirms.
    ''' </summary>
    Private Function TextsDialog(d As Form, file As String) As Boolean
        ' Answers only fPrgTxt dialogs and returns False for any other. The work is posted with
        ' BeginInvoke so it runs on the dialog's thread after this returns: a given file goes into
        ' txtFolder, zones and groups are checked, OK is clicked, and DialogResult is then set to
        ' OK even if the click threw.
        If TypeOf d IsNot fPrgTxt Then Return False
        Dim t As fPrgTxt = d
        t.BeginInvoke(Sub()
                          If file <> "" Then t.txtFolder.Text = file
                          t.lsw.Items("ZO").Checked = True
                          t.lsw.Items("GR").Checked = True
                          Try
                              t.btnOK.PerformClick()
                          Catch ex As System.ComponentModel.Win32Exception
                              ' the export then shows the folder, which Mono cannot hand to the desktop
                          End Try
                          t.DialogResult = DialogResult.OK
                      End Sub)
        Return True
    End Function

    <Fact>
    Public Sub XmlHoldsTheProgrammedZonesAndGroups()
        Dim img() As Byte = Bytes()
        ' Zone 3's name gets &, <, " and > so the test can check that they are escaped in the XML.
        Text.Encoding.ASCII.GetBytes("Zone 3 & <""3"">").CopyTo(img, 16 + 2 * 24)
        IO.File.WriteAllBytes(prg, img)
        Dim f = Open(0)
        f.mnuFileXMLExport.PerformClick()
        f.Close()
        Dim xml As String = IO.File.ReadAllText(IO.Path.ChangeExtension(prg, ".xml"))
        ' Zone 4 is written with all its attributes, while zone 5 does not appear.
        Assert.Contains("<zona id=""4"" descrizione=""Zone 4"" tipo=""1"" ritardo=""0"" gruppi=""1"" />", xml)
        Assert.DoesNotContain("<zona id=""5""", xml)
        Assert.Contains("descrizione=""Zone 3 &amp; &lt;&quot;3&quot;&gt;""", xml)
        Assert.Contains("<gruppo id=""2"" descrizione=""Group 2"" colore=""0,128,0"" />", xml)
    End Sub

    <Fact>
    Public Sub PdfOfTheProgrammingHoldsItsValuesUnderTheLayoutHeader()
        ' A 60x20 PNG becomes the layout header; the layout with its link is saved and read back
        ' into myCfglayout before printing.
        Using b As New Drawing.Bitmap(60, 20)
            b.Save(IO.Path.Combine(myCfg.DirImg, "hdr.png"), Drawing.Imaging.ImageFormat.Png)
        End Using
        Set_CfgLayout(myCfg.DirSys, New tCfgLayout With {.imgHdr = "hdr.png", .link = "https://example.org/"}, "")
        Get_CfgLayout(myCfg.DirSys, myCfglayout, myCpy)
        Dim f = Open(0)
        Try
            f.btnPrint.PerformClick()
        Catch ex As System.ComponentModel.Win32Exception
            ' Mono cannot hand the written PDF to a viewer
        End Try
        f.Close()
        Dim pdf As String = IO.Path.ChangeExtension(prg, ".pdf")
        ' Code page 28591 maps each byte to one character, so the raw PDF can be searched for an
        ' image object.
        Assert.Matches("/Subtype\s*/Image", Text.Encoding.GetEncoding(28591).GetString(IO.File.ReadAllBytes(pdf)))
        Dim body As String = PdfText(pdf)
        Assert.Contains("Installation name: Home", body)
        Assert.Contains("Zones - 004", body)
        Assert.Contains("https://example.org/", body)
    End Sub

    <Fact>
    Public Sub SavingBuildsTheNavigationFileOfGroupsAndZones()
        Dim img() As Byte = Bytes()
        ' 5 is 1 + 4, the bits of groups 1 and 3, so zone 2 is listed under both groups in the
        ' navigation file (struct ids 3 and 5).
        img(35 + 24) = 5 ' zone 2 in groups 1 and 3
        IO.File.WriteAllBytes(prg, img)
        Dim f = Open(0)
        f.mnuSave.PerformClick()
        f.Close()
        Dim mw As Object = Nothing
        OpenConnection(IO.Path.ChangeExtension(prg, ".mw"), mw)
        Assert.Equal("31", GetFieldValue("SELECT pnl FROM options", "pnl", mw))
        Assert.Equal("Group 1", GetFieldValue("SELECT txt FROM struct WHERE idp=0 AND id=3", "txt", mw))
        Assert.Equal("4", GetFieldValue("SELECT COUNT(*) AS n FROM struct WHERE idp=3 AND obj='ZO'", "n", mw))
        Assert.Equal("Group 3", GetFieldValue("SELECT txt FROM struct WHERE idp=0 AND id=5", "txt", mw))
        Assert.Equal("8", GetFieldValue("SELECT COUNT(*) AS n FROM base WHERE obj='ZO'", "n", mw))
        EraseConnection(mw, False)
    End Sub

End Class
