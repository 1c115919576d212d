Imports DrataRex
Imports System.Windows.Forms

Public Class MemTests
    Inherits EditorFixture

    Private ReadOnly mem As String
    Private ReadOnly main As fMain_WELVANOR

    Public Sub New()
        mem = IO.Path.ChangeExtension(prg, ".mem")
        ' The file is a leading 31 followed by three records, each preceded by its length. The
        ' lengths are 9, 9 and 19, the last being 7 bytes, 11 ASCII characters and a 0, for 41
        ' bytes in all.
        Dim b As New List(Of Byte) From {31}
        Dim sia As New List(Of Byte) From {4, 0, 7, 10, 30, 15, 12}
        sia.AddRange(Text.Encoding.ASCII.GetBytes("123456NBA12"))
        sia.Add(0)
        For Each ev In {New Byte() {0, 15, 12, 10, 30, 5, 1, 0, 2}, New Byte() {0, 15, 12, 10, 31, 0, 99, 0, 1}, sia.ToArray}
            b.Add(ev.Length)
            b.AddRange(ev)
        Next
        IO.File.WriteAllBytes(mem, b.ToArray)
        ' The shared default instance of the main form. Finish disposes of it before
        ' AlignedInstall closes the main database.
        main = DrataRex.My.MyProject.Forms.fMain_WELVANOR
        main.Show()
    End Sub

    Protected Overrides Sub Finish()
        main.Dispose()
    End Sub

    Private Function Viewer() As fMem_WELVANOR
        ' Single fails unless exactly one viewer is open, which is why each test closes its own.
        Return Application.OpenForms.OfType(Of fMem_WELVANOR).Single
    End Function

    <Fact>
    Public Sub EventsShowCatalogueTextColourAndObjectName()
        OpenFile(myCpy, mem, main, "", prg)
        Dim rows = Viewer().lsw.Items
        Assert.Equal({"15/12", "10:30:05", "0001", "Zone alarm 2", "Zone 2", "Alarms"}, rows(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(x) x.Text))
        Assert.Equal(Drawing.Color.FromArgb(255, 255, 102, 102), rows(0).BackColor)
        ' The second record's nine bytes, the same as the second array built above, are listed
        ' after UNKNOWN.
        Assert.StartsWith("UNKNOWN [0,15,12,10,31,0,99,0,1]", rows(1).SubItems(3).Text)
        ' zone 12 is beyond the model's 8 zones: no name of the image, whatever lies there
        Assert.Equal("Zone 12", rows(2).SubItems(4).Text)
        Viewer.Close()
    End Sub

    <Fact>
    Public Sub ProgrammingOfAnotherModelIsDropped()
        Dim other As String = IO.Path.Combine(IO.Path.GetDirectoryName(prg), "other.prg")
        IO.File.WriteAllBytes(other, {32, 0, 0})
        Using a As New Answer(DialogResult.OK)
            ' Opening with this three-byte file brings up exactly one message. The viewer then
            ' holds no programming file and shows no object name.
            OpenFile(myCpy, mem, main, "", other)
            Assert.Single(a.Seen)
        End Using
        Assert.Equal("", Viewer.myPrgFile)
        Assert.Equal("", Viewer.lsw.Items(0).SubItems(4).Text)
        Viewer.Close()
    End Sub

End Class
