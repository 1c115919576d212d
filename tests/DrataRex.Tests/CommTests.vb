Imports DrataRex
Imports System.Windows.Forms

''' <summary>
''' The editor connected from installation 1's card to the stand-in panel on 127.0.0.1.
''' </summary>
Public Class CommTests
    Inherits EditorFixture

    Private ReadOnly panel As DrataRexPanel.Panel
    Private ReadOnly main As fMain_WELVANOR

    Public Sub New()
        panel = New DrataRexPanel.Panel(IO.Path.Combine(myCfg.DirData, "panel"))
        Dim img() As Byte = Bytes()
        Text.Encoding.ASCII.GetBytes("Panel zone 1    ").CopyTo(img, 16)
        IO.File.WriteAllBytes(panel.FilePath("prg"), img)
        panel.Start()
        Scalar("UPDATE impianti SET prg='test.prg', ip='127.0.0.1' WHERE id=1")
        main = DrataRex.My.MyProject.Forms.fMain_WELVANOR
        main.Show()
    End Sub

    Protected Overrides Sub Finish()
        panel.Stop()
        main.Dispose()
    End Sub

    Private Shared Sub WaitFor(cond As Func(Of Boolean), Optional check As Boolean = True)
        Dim t0 As Date = Now
        Do Until cond() Or Now > t0.AddSeconds(If(check, 10, 1))
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        If check Then Assert.True(cond())
    End Sub

    ''' <summary>
    ''' The card's network button opens the default programming and connects.
    ''' </summary>
    Private Function Connect() As fPrg_WELVANOR
        OpenPnl_WELVANOR(1, main).btnGoNET.PerformClick()
        Dim f As fPrg_WELVANOR = Application.OpenForms.OfType(Of fPrg_WELVANOR).Single
        WaitFor(Function() f.btnStop.Enabled)
        Return f
    End Function

    Private Sub Disconnect(f As fPrg_WELVANOR)
        f.btnStop.PerformClick()
        WaitFor(Function() Not f.BGWConnect.IsBusy)
        f.Tag = "FORCECLOSING"
        f.Close()
    End Sub

    <Fact>
    Public Sub ReceivedProgrammingReplacesTheEditorsImage()
        Dim f = Connect()
        WaitFor(Function() f.RTB.Text.Contains("Firmware version: 1.00"), False)
        Assert.Contains("Firmware version: 1.00", f.RTB.Text)
        f.trw1.SelectedNode = f.trw1.Nodes(1)
        f.btnDownload.PerformClick()
        WaitFor(Function() f.RTB.Text.Contains("prg 768/768"))
        WaitFor(Function() f.trw2.Nodes.Count = 0)
        f.trw1.SelectedNode = f.trw1.Nodes(1)
        Assert.Equal("001 - Panel zone 1", f.trw2.Nodes(0).Text)
        Disconnect(f)
    End Sub

    <Fact>
    Public Sub SentProgrammingIsThePanelsFileWithOrWithoutCodes()
        IO.File.WriteAllBytes(panel.FilePath("prg"), Bytes.Select(Function(b, i) If(i >= 320 And i < 326, CByte(AscW("9"c)), b)).ToArray)
        Dim f = Connect()
        f.trw1.SelectedNode = f.trw1.Nodes(1)
        Edit(f, 3) : Type(f, "12")
        Using New Answer(DialogResult.OK)
            f.btnUpload.PerformClick()
            WaitFor(Function() panel.Image()(34) = 12)
        End Using
        Assert.Equal("999999", Text.Encoding.ASCII.GetString(panel.Image, 320, 6))
        Using New Answer(DialogResult.OK)
            f.mnuSend.PerformClick()
            WaitFor(Function() Text.Encoding.ASCII.GetString(panel.Image, 320, 6) = "123456")
        End Using
        Assert.Equal(Bytes, panel.Image)
        Disconnect(f)
    End Sub

    <Fact>
    Public Sub OneParameterGoesBothWays()
        Dim f = Connect()
        f.trw1.SelectedNode = f.trw1.Nodes(1)
        f.grd.CurrentCell = Cell(f, 0)
        f.cmnuGrdRec.PerformClick()
        WaitFor(Function() Cell(f, 0).Value = "Panel zone 1")
        Edit(f, 3) : Type(f, "7")
        f.cmnuGrdSend.PerformClick()
        WaitFor(Function() panel.Image()(34) = 7)
        Disconnect(f)
    End Sub

    <Fact>
    Public Sub StopInterruptsTheTransfer()
        Dim f = Connect()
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
        WaitFor(Function() Application.OpenForms.OfType(Of fMem_WELVANOR).Any)
        Dim m As fMem_WELVANOR = Application.OpenForms.OfType(Of fMem_WELVANOR).Single
        Assert.Equal(IO.Path.GetDirectoryName(prg), IO.Path.GetDirectoryName(m.myMemFile))
        Assert.Equal(prg, m.myPrgFile)
        Assert.Equal(6, m.lsw.Items.Count)
        Assert.Equal("Zone alarm 2", m.lsw.Items(0).SubItems(3).Text)
        m.Close()
        Disconnect(f)
    End Sub

    <Fact>
    Public Sub PanelNotRunningIsReported()
        panel.Stop()
        OpenPnl_WELVANOR(1, main).btnGoNET.PerformClick()
        Dim f As fPrg_WELVANOR = Application.OpenForms.OfType(Of fPrg_WELVANOR).Single
        WaitFor(Function() Not f.BGWConnect.IsBusy AndAlso f.RTB.Text.Contains("127.0.0.1: "))
        Assert.True(f.btnStart.Enabled)
        f.Tag = "FORCECLOSING"
        f.Close()
        panel.Start()
    End Sub

End Class
