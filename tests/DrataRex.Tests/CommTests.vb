Imports DrataRex
Imports System.Windows.Forms

''' <summary>
''' The editor connected from installation 1's card to the stand-in panel on 127.0.0.1.
''' </summary>
Public Class CommTests
    Inherits EditorFixture

    ''' <summary>
    ''' The panel keeps its files under DirData\panel, and FilePath gives the file for each kind;
    ''' the tests read its Image, States, Clock and WalkTest to see what the editor did.
    ''' </summary>
    Private ReadOnly panel As DrataRexPanel.Panel
    Private ReadOnly main As fMain_WELVANOR

    Public Sub New()
        panel = New DrataRexPanel.Panel(IO.Path.Combine(myCfg.DirData, "panel"))
        ' The panel's programming is Bytes with the 16-byte name at offset 16 replaced, so a name
        ' that came from the panel can be told apart from the local "Zone 1".
        Dim img() As Byte = Bytes()
        Text.Encoding.ASCII.GetBytes("Panel zone 1    ").CopyTo(img, 16)
        IO.File.WriteAllBytes(panel.FilePath("prg"), img)
        panel.Start()
        ' Installation 1 is pointed at test.prg and the loopback address, so the network button on
        ' its card reaches the panel started above.
        Scalar("UPDATE impianti SET prg='test.prg', ip='127.0.0.1' WHERE id=1")
        main = DrataRex.My.MyProject.Forms.fMain_WELVANOR
        main.Show()
    End Sub

    Protected Overrides Sub Finish()
        ' The panel is stopped before the main form is disposed.
        panel.Stop()
        main.Dispose()
    End Sub

    ''' <summary>
    ''' The card's network button opens the default programming and connects.
    ''' </summary>
    Private Function StartFromCard() As fPrg_WELVANOR
        ' btnGoNET on installation 1's card is expected to open exactly one editor, which Single
        ' checks.
        OpenPnl_WELVANOR(1, main).btnGoNET.PerformClick()
        Return Application.OpenForms.OfType(Of fPrg_WELVANOR).Single
    End Function

    Private Function Connect() As fPrg_WELVANOR
        Dim f = StartFromCard()
        ' btnStop becoming enabled is taken as the sign that the connection is up.
        WaitFor(Function() f.btnStop.Enabled)
        Return f
    End Function

    Private Shared Sub CloseEditor(f As fPrg_WELVANOR)
        f.Tag = "FORCECLOSING"
        f.Close()
    End Sub

    Private Sub Disconnect(f As fPrg_WELVANOR)
        f.btnStop.PerformClick()
        ' Stop ends the connection; the editor is closed only after BGWConnect is no longer busy.
        WaitFor(Function() Not f.BGWConnect.IsBusy)
        CloseEditor(f)
    End Sub

    <Fact>
    Public Sub ReceivedProgrammingReplacesTheEditorsImage()
        Dim f = Connect()
        ' Once connected, the panel's firmware version appears in the RTB log.
        WaitFor(Function() f.RTB.Text.Contains("Firmware version: 1.00"), False)
        Assert.Contains("Firmware version: 1.00", f.RTB.Text)
        ' Zones are picked in interactive list 1 before the download, so the test can see the
        ' received names reach that list too.
        Dim zones = Pick(f, 1, "ZO")
        ' Node 1 of trw1 lists the zone blocks in trw2 as "nnn - name".
        f.trw1.SelectedNode = f.trw1.Nodes(1)
        f.btnDownload.PerformClick()
        ' The log reports all 768 bytes received and trw2 is emptied; selecting node 1 again
        ' refills it from the received image.
        WaitFor(Function() f.RTB.Text.Contains("prg 768/768"))
        WaitFor(Function() f.trw2.Nodes.Count = 0)
        f.trw1.SelectedNode = f.trw1.Nodes(1)
        Assert.Equal("001 - Panel zone 1", f.trw2.Nodes(0).Text)
        Assert.Equal("001 - Panel zone 1", zones.Items("ZO1").Text)
        Disconnect(f)
    End Sub

    <Fact>
    Public Sub SentProgrammingIsThePanelsFileWithOrWithoutCodes()
        ' Bytes 320 to 325 of the panel's file are set to '9', so the later wait for "123456"
        ' there can pass only once the editor has sent its own image.
        IO.File.WriteAllBytes(panel.FilePath("prg"), Bytes.Select(Function(b, i) If(i >= 320 And i < 326, CByte(AscW("9"c)), b)).ToArray)
        Dim f = Connect()
        f.trw1.SelectedNode = f.trw1.Nodes(1)
        ' Parameter 3 of zone 1 is the value the panel holds at byte 34 of its image.
        Edit(f, 3) : Type(f, "12")
        Using New Answer(DialogResult.OK)
            f.btnUpload.PerformClick()
            WaitFor(Function() panel.Image()(34) = 12)
        End Using
        Using New Answer(DialogResult.OK)
            f.mnuSend.PerformClick()
            ' mnuSend sends the whole programming; afterwards the panel's image equals Bytes byte
            ' for byte.
            WaitFor(Function() Text.Encoding.ASCII.GetString(panel.Image, 320, 6) = "123456")
        End Using
        Assert.Equal(Bytes, panel.Image)
        Disconnect(f)
    End Sub

    <Fact>
    Public Sub OneParameterGoesBothWays()
        Dim f = Connect()
        f.trw1.SelectedNode = f.trw1.Nodes(1)
        ' Cell 0 is the name; receiving that one parameter brings the panel's "Panel zone 1" into
        ' it, and then parameter 3 is sent back as 7.
        f.grd.CurrentCell = Cell(f, 0)
        f.cmnuGrdRec.PerformClick()
        WaitFor(Function() Cell(f, 0).Value = "Panel zone 1")
        Edit(f, 3) : Type(f, "7")
        f.cmnuGrdSend.PerformClick()
        WaitFor(Function() panel.Image()(34) = 7)
        Disconnect(f)
    End Sub

    <Fact>
    Public Sub OneBlockGoesBothWays()
        Dim f = Connect()
        f.trw1.SelectedNode = f.trw1.Nodes(1)
        ' Receiving the selected block renames the zone's node; sending it back writes byte 34 and
        ' leaves the panel's 16-byte name at offset 16 unchanged.
        f.cmnuTrw2Rec.PerformClick()
        WaitFor(Function() f.trw2.Nodes(0).Text = "001 - Panel zone 1")
        Edit(f, 3) : Type(f, "9")
        f.cmnuTrw2Send.PerformClick()
        WaitFor(Function() panel.Image()(34) = 9)
        Assert.Equal("Panel zone 1    ", Text.Encoding.ASCII.GetString(panel.Image, 16, 16))
        Disconnect(f)
    End Sub

    <Fact>
    Public Sub StopInterruptsTheTransfer()
        Dim f = Connect()
        ' Stop comes right after the download starts; after half a second and DoEvents, the tree
        ' still shows the local "Zone 1", so no received image replaced it.
        f.btnDownload.PerformClick()
        f.btnDownloadStop.PerformClick()
        Threading.Thread.Sleep(500)
        Application.DoEvents()
        f.trw1.SelectedNode = f.trw1.Nodes(1)
        Assert.Equal("001 - Zone 1", f.trw2.Nodes(0).Text)
        Disconnect(f)
    End Sub

    <Fact>
    Public Sub DownloadedMemoryOpensBesideTheProgramming()
        Dim f = Connect()
        f.btnMem.PerformClick()
        ' The memory window opens once the memory is downloaded; its file sits in the
        ' programming's folder, it refers to prg, and it lists six items.
        WaitFor(Function() Application.OpenForms.OfType(Of fMem_WELVANOR).Any)
        Dim m As fMem_WELVANOR = Application.OpenForms.OfType(Of fMem_WELVANOR).Single
        Assert.Equal(IO.Path.GetDirectoryName(prg), IO.Path.GetDirectoryName(m.myMemFile))
        Assert.Equal(prg, m.myPrgFile)
        Assert.Equal(6, m.lsw.Items.Count)
        m.Close()
        Disconnect(f)
    End Sub

    ''' <summary>
    ''' Picks an object type for list k of the interactive panel and returns the list.
    ''' </summary>
    Private Function Pick(f As fPrg_WELVANOR, k As Integer, code As String) As ListView
        ' k runs from 1 to 4 and picks the button and list at index k - 1; the drop-down items are
        ' keyed "obj" & k & "|" & code, such as "obj1|ZO".
        Dim btn As ToolStripDropDownButton = {f.btnObj1, f.btnObj2, f.btnObj3, f.btnObj4}(k - 1)
        btn.DropDownItems("obj" & k & "|" & code).PerformClick()
        Return {f.lsw1, f.lsw2, f.lsw3, f.lsw4}(k - 1)
    End Function

    ''' <summary>
    ''' Selects the item, then takes k from the list's name after its first three characters (lsw1
    ''' gives 1) and the object code by trimming the trailing digits (ZO2 gives ZO); it then clicks
    ''' "cmd1|ZO|5" in the drop-down "btn1|ZO" of toolbar k.
    ''' </summary>
    Private Sub Command(f As fPrg_WELVANOR, lsw As ListView, item As String, cmd As String)
        lsw.Items(item).Selected = True
        Dim k As Integer = Val(lsw.Name.Substring(3))
        Dim code As String = item.TrimEnd("0123456789".ToCharArray)
        Dim tlb As ToolStrip = {f.tlb1, f.tlb2, f.tlb3, f.tlb4}(k - 1)
        CType(tlb.Items("btn" & k & "|" & code), ToolStripDropDownButton).DropDownItems("cmd" & k & "|" & code & "|" & cmd).PerformClick()
    End Sub

    <Fact>
    Public Sub ObjectsShowTheirStateAndCommandsChangeIt()
        Dim f = Connect()
        Dim zones = Pick(f, 1, "ZO")
        ' A zone's state shows in sub-item 1; command 5 on ZO2 turns it to "Esclusa", and the
        ' panel stores 2 at index 1 for that second zone.
        WaitFor(Function() zones.Items("ZO2").SubItems(1).Text = "Riposo")
        Command(f, zones, "ZO2", "5")
        WaitFor(Function() zones.Items("ZO2").SubItems(1).Text = "Esclusa")
        Assert.Equal(2, panel.States("ZO")(1))
        ' ZO2 is deselected so that only ZO3 is selected when command 7 is sent; the resulting
        ' event is logged as "Zone alarm 3".
        zones.Items("ZO2").Selected = False
        Command(f, zones, "ZO3", "7")
        WaitFor(Function() f.RTB.Text.Contains("Zone alarm 3"))
        Dim outputs = Pick(f, 3, "OU")
        ' The output's icon leaves index 0 once states arrive; command 8 sets the panel's first
        ' output to 1.
        WaitFor(Function() outputs.Items("OU1").ImageIndex <> 0)
        Command(f, outputs, "OU1", "8")
        WaitFor(Function() panel.States("OU")(0) = 1)
        WaitFor(Function() outputs.Items("OU1").SubItems(1).Text = "Attiva")
        Disconnect(f)
        ' After disconnecting, the list stays open and its states read "Not connected".
        Assert.Equal("Not connected", zones.Items("ZO2").SubItems(1).Text)
    End Sub

    <Fact>
    Public Sub TestCommandsReachThePanel()
        Dim f = Connect()
        ' Each call opens a new fPrgCmd from btnTest (Last takes the newest), selects the command
        ' whose Tag equals tag, and moves on; the dialog it returns holds that command's options.
        Dim test = Function(tag As Integer) As fPrgCmd
                       f.btnTest.PerformClick()
                       Dim t As fPrgCmd = Application.OpenForms.OfType(Of fPrgCmd).Last
                       t.lsw.Items.Cast(Of ListViewItem).First(Function(x) Val(x.Tag) = tag).Selected = True
                       t.btnNext.PerformClick()
                       Return t
                   End Function
        Dim d = test(15)
        d.DT.Value = New Date(2030, 1, 2, 3, 4, 0)
        d.btnOK.PerformClick()
        ' The panel clock may differ from the set date by up to two minutes.
        WaitFor(Function() Math.Abs((panel.Clock - New Date(2030, 1, 2, 3, 4, 0)).TotalMinutes) < 2)
        Dim u = test(121)
        u.cmb.SelectedIndex = 1
        u.btnOK.PerformClick()
        WaitFor(Function() f.RTB.Text.Contains("User code 2"))
        Dim o = test(123)
        o.cmb.SelectedIndex = 3
        o.btnOK.PerformClick()
        ' Combo index 3 sets panel output index 3 to 1, and the command with tag 133 later brings
        ' it back to 0.
        WaitFor(Function() panel.States("OU")(3) = 1)
        test(128)
        ' The command with tag 128 needs no options; the panel's WalkTest flag shows that it
        ' arrived.
        WaitFor(Function() panel.WalkTest)
        test(133)
        WaitFor(Function() panel.States("OU")(3) = 0)
        Disconnect(f)
    End Sub

    <Fact>
    Public Sub AnalogReadingsOpenTheValuesWindow()
        Dim f = Connect()
        ' The values window opens with no click once the editor is connected, shows a reading
        ' ending in " V", and is closed by the disconnection.
        WaitFor(Function() Application.OpenForms.OfType(Of fPrgValAna).Any)
        Assert.EndsWith(" V", Application.OpenForms.OfType(Of fPrgValAna).Single.lblA.Text)
        Disconnect(f)
        Assert.Empty(Application.OpenForms.OfType(Of fPrgValAna))
    End Sub

    <Fact>
    Public Sub FirmwareFileSentIsThePanelsFile()
        Dim fw As String = IO.Path.Combine(myCfg.DirData, "fw.bin")
        ' 1500 bytes of a repeating pattern with "2.05" at the start.
        Dim img() As Byte = Enumerable.Range(0, 1500).Select(Function(i) CByte(i Mod 251)).ToArray
        Text.Encoding.ASCII.GetBytes("2.05").CopyTo(img, 0)
        IO.File.WriteAllBytes(fw, img)
        Dim f = Connect()
        ' PickFile answers the file dialog with fw.
        Using New Answer(DialogResult.OK, Function(d) PickFile(d, fw))
            f.mnuUpdateFW.PerformClick()
        End Using
        ' The length check waits for all 1500 bytes, not just for the file to appear.
        WaitFor(Function() IO.File.Exists(panel.FilePath("fw")) AndAlso IO.File.ReadAllBytes(panel.FilePath("fw")).Length = 1500)
        Assert.Equal(IO.File.ReadAllBytes(fw), IO.File.ReadAllBytes(panel.FilePath("fw")))
        Disconnect(f)
        ' connected again, the editor shows the version of the firmware sent
        f = Connect()
        WaitFor(Function() f.RTB.Text.Contains("Firmware version: 2.05"))
        Disconnect(f)
    End Sub

    <Fact>
    Public Sub XmlSentToThePanelCarriesTheLink()
        Dim f = Connect()
        f.mnuSendXML.PerformClick()
        WaitFor(Function() IO.File.Exists(panel.FilePath("xml")))
        Dim xml As String = IO.File.ReadAllText(panel.FilePath("xml"))
        ' The XML holds the panel's address and two TCP ports, along with the zone descriptions
        ' from the programming.
        Assert.Contains("<cfgnet ip=""127.0.0.1"" tcp1=""10001"" tcp2=""69"" />", xml)
        Assert.Contains("descrizione=""Zone 4""", xml)
        Disconnect(f)
    End Sub

    <Fact>
    Public Sub PanelNotRunningIsReported()
        ' With the panel stopped, the connect worker ends on its own; the log gets a line starting
        ' with the address, and the lists read "Not connected". The panel is started again at the
        ' end, so Finish can stop it.
        panel.Stop()
        Dim f = StartFromCard()
        WaitFor(Function() Not f.BGWConnect.IsBusy)
        Assert.Contains("127.0.0.1: ", f.RTB.Text)
        Assert.Equal("Not connected", Pick(f, 1, "ZO").Items("ZO1").SubItems(1).Text)
        CloseEditor(f)
        panel.Start()
    End Sub

End Class
