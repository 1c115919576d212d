Imports DrataRex

Public Class EventTests

    Private Shared Function Bytes(ParamArray b As Integer()) As List(Of Byte)
        Return b.Select(Function(x) CByte(x)).ToList
    End Function

    <Fact>
    Public Sub NativeEventOfNewPanelIsDecodedWithoutConnection()
        Dim ev As New cEvents("")
        ' protocol 0, date 15/12, time 10:30:05, code 1, detail 3
        Dim e = ev.GetEvent(Bytes(0, 15, 12, 10, 30, 5, 1, 0, 3), 31, "WELVANOR", Nothing)
        Assert.Equal("15/12", e.SenderDate)
        Assert.Equal("10:30:05", e.SenderTime)
        Assert.Equal("0001", e.Code)
        Assert.Equal(3, e.Detail)
        Assert.Equal("[0001,3] ", e.Text)
    End Sub

    <Fact>
    Public Sub SiaEventIsDecodedWithoutConnection()
        Dim ev As New cEvents("")
        Dim b As New List(Of Byte) From {4, 0, 7, 10, 30, 15, 12}
        b.AddRange(Text.Encoding.ASCII.GetBytes("123456NBA12"))
        b.Add(0)
        Dim e = ev.GetEvent(b, 31, "WELVANOR", Nothing)
        Assert.Equal(4, e.Protocol2)
        Assert.Equal("123456", e.SenderCode)
        Assert.Equal("BA", e.Code)
        Assert.Equal(12, e.Detail)
    End Sub

    <Fact>
    Public Sub TooShortEventIsFlagged()
        Dim ev As New cEvents("")
        Dim e = ev.GetEvent(Bytes(0, 15, 12), 31, "WELVANOR", Nothing)
        Assert.Equal(-1 Or 1024, e.DataDB.Cat)
        Assert.Equal("", e.Code)
    End Sub

End Class
