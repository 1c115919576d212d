Imports System.Collections.Concurrent
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' The link to the panel. It holds the programming image also without a connection. Commands
''' queued by SetCommand go out in turn from Run, the worker's loop: transfers of the programming,
''' the event memory, the XML and the firmware over TFTP (RFC 1350, mDefine's TFTP_*), the rest as
''' frames on the command channel (0xA5, command, length high and low, data). An address
''' "host[:port]" is a network panel; "COMn" the local port of the card, with the same framing.
''' </summary>
Public Class cComm2
    Public Const cPortCmd As Integer = 10001
    ''' <summary>The firmware update: the file's bytes go to the panel as "fw".</summary>
    Public Const cCmdFirmware As Integer = 200
    Private Const cBlock As Integer = 512

    Public Prg As New List(Of Byte)
    Public Stato As New Dictionary(Of String, Integer)
    Public AnalogicValues As New ConcurrentQueue(Of List(Of Byte))
    Public Memory As New List(Of Byte)
    Public Prg_Ip As String = ""
    Public Prg_Tcp As Integer
    Public Prg_Tcp2 As Integer

    ''' <summary>A line for the log; isError marks failures.</summary>
    Public Event LogLine(text As String, isError As Boolean)
    ''' <summary>The link came up or went down.</summary>
    Public Event RunningChanged()
    ''' <summary>A transfer (10, 11, 14, 16, 17, cCmdFirmware) has ended; ok is False when it was stopped or failed.</summary>
    Public Event TransferDone(cmd As Integer, ok As Boolean)
    ''' <summary>A frame from the panel: the reply of 42/43 and whatever the panel reports.</summary>
    Public Event FrameReceived(cmd As Integer, data As List(Of Byte))

    Private ReadOnly queue As New ConcurrentQueue(Of Tuple(Of Integer, List(Of Byte), String))
    Private host As String = ""
    Private link As IO.Stream
    Private serial As IO.Ports.SerialPort
    Private running As Boolean
    Private stopping As Boolean
    Private abortTransfer As Boolean

    Public ReadOnly Property IsRunning As Boolean
        Get
            Return running
        End Get
    End Property

    ''' <summary>
    ''' Queues a command; the stop commands (35 programming out, 36 in, 37 memory) break the
    ''' transfer that is running at once.
    ''' </summary>
    Public Sub SetCommand(ByVal cmd As Integer, ByVal value As List(Of Byte), ByVal caption As String)
        If cmd = 35 Or cmd = 36 Or cmd = 37 Then
            abortTransfer = True
            RaiseEvent LogLine(caption, False)
            Exit Sub
        End If
        abortTransfer = False
        queue.Enqueue(Tuple.Create(cmd, If(value, New List(Of Byte)), caption))
    End Sub

    Public Sub StopComm()
        stopping = True
        abortTransfer = True
    End Sub

    ''' <summary>
    ''' Connects and runs the session until StopComm; returns when the link is down.
    ''' </summary>
    Public Sub Run(ByVal address As String)
        stopping = False
        Dim port As Integer = cPortCmd
        host = address.Trim
        If host.Contains("://") Then host = host.Substring(host.IndexOf("://") + 3)
        host = host.TrimEnd("/"c)
        If host.Contains(":") Then
            port = Val(host.Substring(host.LastIndexOf(":") + 1))
            host = host.Substring(0, host.LastIndexOf(":"))
        End If
        Dim tcp As New TcpClient
        Try
            If host.ToUpper.StartsWith("COM") Then
                serial = New IO.Ports.SerialPort(host, 115200)
                serial.Open()
                link = serial.BaseStream
            Else
                If Not tcp.ConnectAsync(host, port).Wait(3000) Then Throw New SocketException(10060)
                link = tcp.GetStream
                Prg_Ip = host : Prg_Tcp = port : Prg_Tcp2 = TFTP_PORT
            End If
        Catch ex As Exception
            RaiseEvent LogLine(address & ": " & If(ex.InnerException, ex).Message, True)
            tcp.Close()
            Exit Sub
        End Try
        running = True
        RaiseEvent RunningChanged()
        RaiseEvent LogLine(address, False)
        Dim inbuf As New List(Of Byte)
        Try
            Do Until stopping
                Dim c As Tuple(Of Integer, List(Of Byte), String) = Nothing
                Do While Not stopping AndAlso queue.TryDequeue(c)
                    RaiseEvent LogLine(c.Item3, False)
                    Execute(c.Item1, c.Item2)
                Loop
                If If(serial IsNot Nothing, serial.BytesToRead, tcp.Available) > 0 Then ReadFrames(inbuf)
                If serial Is Nothing AndAlso tcp.Client.Poll(0, SelectMode.SelectRead) AndAlso tcp.Available = 0 Then Throw New IO.IOException(host & ": link closed")
                Threading.Thread.Sleep(20)
            Loop
        Catch ex As Exception
            RaiseEvent LogLine(ex.Message, True)
        End Try
        link.Close()
        tcp.Close()
        running = False
        RaiseEvent RunningChanged()
    End Sub

    Private Sub ReadFrames(inbuf As List(Of Byte))
        Dim b(4095) As Byte
        Dim n As Integer = link.Read(b, 0, b.Length)
        If n = 0 Then Throw New IO.IOException("link closed")
        For i As Integer = 0 To n - 1
            inbuf.Add(b(i))
        Next
        Do While inbuf.Count >= 4
            Dim len As Integer = inbuf(2) * 256 + inbuf(3)
            If inbuf.Count < 4 + len Then Exit Do
            Dim cmd As Integer = inbuf(1)
            Dim data As List(Of Byte) = inbuf.GetRange(4, len)
            inbuf.RemoveRange(0, 4 + len)
            If cmd = 62 Then AnalogicValues.Enqueue(data)
            RaiseEvent FrameReceived(cmd, data)
        Loop
    End Sub

    Private Sub SendFrame(ByVal cmd As Integer, ByVal data As List(Of Byte))
        Dim f As New List(Of Byte)
        f.Add(&HA5) : f.Add(cmd And 255) : f.Add(data.Count \ 256) : f.Add(data.Count Mod 256)
        f.AddRange(data)
        link.Write(f.ToArray, 0, f.Count)
    End Sub

    Private Sub Execute(ByVal cmd As Integer, ByVal value As List(Of Byte))
        Dim ok As Boolean = True
        Select Case cmd
            Case 10
                ok = TftpGetInto("prg", Prg)
            Case 11, 17
                ok = TftpPut(If(cmd = 11, "prg", "prgnocode"), Prg.ToArray)
            Case 14
                ok = TftpPut("xml", value.ToArray)
            Case cCmdFirmware
                ok = TftpPut("fw", value.ToArray)
            Case 16
                ok = TftpGetInto("mem", Memory)
            Case Else
                SendFrame(cmd, value)
                Exit Sub
        End Select
        RaiseEvent TransferDone(cmd, ok)
    End Sub

    ''' <summary>
    ''' Sends a file to the panel over TFTP (the firmware update uses it with "fw").
    ''' </summary>
    Private Function TftpPut(ByVal name As String, ByVal data As Byte()) As Boolean
        Using u As New UdpClient(New IPEndPoint(IPAddress.Any, 0))
            u.Client.ReceiveTimeout = 3000
            Dim server As IPEndPoint = TftpServer()
            Dim req As Byte() = TftpRequest(TFTP_WRITE, name)
            Dim blk As Integer = 0
            Dim pkt As Byte() = req
            Do
                If abortTransfer Then Return TftpAbort(u, server)
                If Not TftpExchange(u, pkt, server, TFTP_ACK, blk) Then Return False
                If blk > 0 AndAlso pkt.Length - 4 < cBlock Then Exit Do
                blk += 1
                Dim n As Integer = Math.Min(cBlock, data.Length - (blk - 1) * cBlock)
                pkt = New Byte(3 + n) {}
                pkt(1) = TFTP_DATA : pkt(2) = blk \ 256 : pkt(3) = blk Mod 256
                Array.Copy(data, (blk - 1) * cBlock, pkt, 4, n)
                If blk Mod Math.Max(data.Length \ cBlock \ 10, 16) = 0 Then RaiseEvent LogLine(name & " " & Math.Min(blk * cBlock, data.Length) & "/" & data.Length, False)
            Loop
            RaiseEvent LogLine(name & " " & data.Length & "/" & data.Length, False)
            Return True
        End Using
    End Function

    ''' <summary>
    ''' A file of the panel replaces the contents of target; False when the transfer failed.
    ''' </summary>
    Private Function TftpGetInto(ByVal name As String, ByVal target As List(Of Byte)) As Boolean
        Dim b As Byte() = TftpGet(name)
        If b Is Nothing Then Return False
        target.Clear()
        target.AddRange(b)
        Return True
    End Function

    Private Function TftpGet(ByVal name As String) As Byte()
        Using u As New UdpClient(New IPEndPoint(IPAddress.Any, 0))
            u.Client.ReceiveTimeout = 3000
            Dim server As IPEndPoint = TftpServer()
            Dim got As New List(Of Byte)
            Dim pkt As Byte() = TftpRequest(TFTP_READ, name)
            Dim blk As Integer = 1
            Do
                If abortTransfer Then
                    TftpAbort(u, server)
                    Return Nothing
                End If
                Dim data As Byte() = Nothing
                If Not TftpExchange(u, pkt, server, TFTP_DATA, blk, data) Then Return Nothing
                got.AddRange(data)
                pkt = {0, TFTP_ACK, blk \ 256, blk Mod 256}
                If data.Length < cBlock Then
                    u.Send(pkt, pkt.Length, server)
                    Exit Do
                End If
                blk += 1
            Loop
            RaiseEvent LogLine(name & " " & got.Count & "/" & got.Count, False)
            Return got.ToArray
        End Using
    End Function

    ''' <summary>
    ''' The panel's TFTP server: the first IPv4 address of host.
    ''' </summary>
    Private Function TftpServer() As IPEndPoint
        For Each a As IPAddress In Dns.GetHostAddresses(host)
            If a.AddressFamily = AddressFamily.InterNetwork Then Return New IPEndPoint(a, TFTP_PORT)
        Next
        Return Nothing
    End Function

    Private Shared Function TftpRequest(ByVal op As Integer, ByVal name As String) As Byte()
        Dim b As New List(Of Byte)
        b.Add(0) : b.Add(op)
        b.AddRange(Text.Encoding.ASCII.GetBytes(name & Chr(0) & "octet" & Chr(0)))
        Return b.ToArray
    End Function

    ''' <summary>
    ''' Sends pkt (again after a timeout, three times) until the packet of type op and number blk
    ''' comes back; the first answer fixes the server's port (its TID).
    ''' </summary>
    Private Function TftpExchange(u As UdpClient, pkt As Byte(), ByRef server As IPEndPoint, op As Integer, blk As Integer, Optional ByRef data As Byte() = Nothing) As Boolean
        For tries As Integer = 1 To 3
            u.Send(pkt, pkt.Length, server)
            Try
                Do
                    Dim from As New IPEndPoint(IPAddress.Any, 0)
                    Dim a As Byte() = u.Receive(from)
                    If a.Length < 4 Then Continue Do
                    If a(1) = TFTP_ERROR Then
                        RaiseEvent LogLine(Text.Encoding.ASCII.GetString(a, 4, a.Length - 4).TrimEnd(Chr(0)), True)
                        Return False
                    End If
                    If a(1) = op AndAlso a(2) * 256 + a(3) = blk Then
                        server = from
                        data = New Byte(a.Length - 5) {}
                        Array.Copy(a, 4, data, 0, a.Length - 4)
                        Return True
                    End If
                Loop
            Catch ex As SocketException
            End Try
        Next
        RaiseEvent LogLine(host & ": TFTP timeout", True)
        Return False
    End Function

    Private Function TftpAbort(u As UdpClient, server As IPEndPoint) As Boolean
        Dim e As Byte() = {0, TFTP_ERROR, 0, 0, 0}
        u.Send(e, e.Length, server)
        Return False
    End Function
End Class
