''' <summary>
''' Stand-in for the alarm panel, a device that is not rebuilt here. It listens on this machine
''' only: the command channel on TCP 127.0.0.1:10001 and TFTP (RFC 1350) on UDP 127.0.0.1:69.
''' It keeps its programming image (panel.prg), event memory (panel.mem), firmware (panel.fw)
''' and web-server XML (panel.xml) in its data folder and answers each command for real.
''' A frame of the command channel is 0xA5, command, length (2 bytes, high first), data.
''' </summary>
Public Class Panel
    Public Const CommandPort As Integer = 10001
    Public Const TftpPort As Integer = 69
    Private Const BlockSize As Integer = 512

    Public ReadOnly Dir As String
    Private tcp As TcpListener
    Private udp As UdpClient
    Private running As Boolean
    Private ReadOnly lockImage As New Object
    Private ReadOnly clients As New List(Of Stream)

    ''' <summary>The states of the objects: zones 0 rest, 1 alarm, 2 bypassed; groups and outputs 0 off, 1 on.</summary>
    Public ReadOnly States As New Dictionary(Of String, Integer())
    Public ClockOffset As TimeSpan
    Public WalkTest As Boolean

    Public ReadOnly Property Clock As Date
        Get
            Return Now + ClockOffset
        End Get
    End Property

    Public Sub New(dataDir As String)
        Dir = dataDir
        Directory.CreateDirectory(Dir)
    End Sub

    Public Function FilePath(name As String) As String
        Return Path.Combine(Dir, "panel." & name)
    End Function

    ''' <summary>
    ''' The version of the firmware that the panel holds: the text at the head of panel.fw, up to
    ''' its first byte that is not printable.
    ''' </summary>
    Public Function FirmwareVersion() As String
        Dim b As Byte() = File.ReadAllBytes(FilePath("fw"))
        Dim n As Integer = 0
        Do While n < b.Length AndAlso b(n) >= 32 AndAlso b(n) < 127
            n += 1
        Loop
        Return Text.Encoding.ASCII.GetString(b, 0, n)
    End Function

    Public Function Image() As Byte()
        SyncLock lockImage
            Return If(File.Exists(FilePath("prg")), File.ReadAllBytes(FilePath("prg")), New Byte() {})
        End SyncLock
    End Function

    Private Sub SaveImage(b As Byte())
        SyncLock lockImage
            File.WriteAllBytes(FilePath("prg"), b)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Appends an event to the memory: byte 0 of the file is the model, then each event as its
    ''' length and its bytes (byte 0 its protocol: 0 the panel's own, 1 Contact ID, 4 SIA).
    ''' </summary>
    Public Sub AddEvent(ev As Byte())
        SyncLock lockImage
            Dim m As New List(Of Byte)
            If File.Exists(FilePath("mem")) Then m.AddRange(File.ReadAllBytes(FilePath("mem"))) Else m.Add(Image()(0))
            m.Add(ev.Length)
            m.AddRange(ev)
            File.WriteAllBytes(FilePath("mem"), m.ToArray)
        End SyncLock
    End Sub

    ''' <summary>
    ''' An event of the panel's own protocol, stamped now: day, month, hour, minute, second,
    ''' code, 0, detail (the zone, group or user).
    ''' </summary>
    Public Function NativeEvent(code As Integer, detail As Integer) As Byte()
        Dim t As Date = Clock
        Return {0, t.Day, t.Month, t.Hour, t.Minute, t.Second, code, 0, detail}
    End Function

    Public Sub Start()
        For Each o In {"ZO", "GR", "OU"}
            States(o) = New Integer(If(o = "ZO", 7, 3)) {}
        Next
        If Not File.Exists(FilePath("mem")) AndAlso File.Exists(FilePath("prg")) Then
            ' A first memory of events of each protocol and category, and one the catalogue lacks.
            Dim t As Date = Now
            Dim sia As New List(Of Byte)(New Byte() {4, 0, 7, t.Hour, t.Minute, t.Day, t.Month})
            sia.AddRange(Text.Encoding.ASCII.GetBytes("123456NBA12"))
            sia.Add(0)
            For Each ev In {NativeEvent(1, 2), NativeEvent(2, 2), NativeEvent(12, 1), NativeEvent(99, 1),
                            New Byte() {1, 0, 1, t.Hour, t.Minute, t.Day, t.Month, 1, 2, 3, 4, 0, 0, 1, 1, 3, 0, 48, 53}, sia.ToArray}
                AddEvent(ev)
            Next
        End If
        ' The panel leaves the factory with firmware 1.00.
        If Not File.Exists(FilePath("fw")) Then File.WriteAllBytes(FilePath("fw"), Text.Encoding.ASCII.GetBytes("1.00" & Chr(0)))
        running = True
        tcp = New TcpListener(IPAddress.Loopback, CommandPort)
        tcp.Start()
        udp = New UdpClient(New IPEndPoint(IPAddress.Loopback, TftpPort))
        StartThread(AddressOf AcceptLoop, Nothing)
        StartThread(AddressOf TftpLoop, Nothing)
        StartThread(AddressOf AnalogLoop, Nothing)
    End Sub

    Private Shared Sub StartThread(work As ParameterizedThreadStart, arg As Object)
        Dim t As New Thread(work)
        t.IsBackground = True
        t.Start(arg)
    End Sub

    ''' <summary>
    ''' Every five seconds the battery reading goes to the connected programs (62: channel, ADC high
    ''' and low, voltage step).
    ''' </summary>
    Private Sub AnalogLoop()
        Dim r As New Random
        Do While running
            Thread.Sleep(5000)
            Dim adc As Integer = 2900 + r.Next(40)
            Push(62, {0, adc \ 256, adc Mod 256, 200 + r.Next(5)})
        Loop
    End Sub

    Private Sub Push(cmd As Integer, data As Byte())
        SyncLock clients
            For Each c In clients.ToArray
                Try
                    Send(c, cmd, data)
                Catch ex As IOException
                    clients.Remove(c)
                End Try
            Next
        End SyncLock
    End Sub

    ''' <summary>
    ''' The status of every object (60): for each, its code, the count and one state a byte.
    ''' </summary>
    Private Sub PushStatus()
        Dim d As New List(Of Byte)
        For Each kv In States
            d.AddRange(Text.Encoding.ASCII.GetBytes(kv.Key))
            d.Add(kv.Value.Length)
            For Each x In kv.Value
                d.Add(x)
            Next
        Next
        Push(60, d.ToArray)
    End Sub

    ''' <summary>An event goes into the memory and, live, to the connected programs (61).</summary>
    Private Sub Report(ev As Byte())
        AddEvent(ev)
        Push(61, ev)
    End Sub

    Public Sub [Stop]()
        running = False
        tcp.Stop()
        udp.Close()
    End Sub

    ' ----- command channel -----

    Private Sub AcceptLoop()
        Do While running
            Dim c As TcpClient
            Try
                c = tcp.AcceptTcpClient()
            Catch
                Exit Do
            End Try
            StartThread(AddressOf Serve, c)
        Loop
    End Sub

    Private Sub Serve(client As Object)
        Using c As TcpClient = client
            Dim s As NetworkStream = c.GetStream()
            SyncLock clients
                clients.Add(s)
            End SyncLock
            PushStatus()
            Try
                Do While running
                    Dim h(3) As Byte
                    If Not ReadAll(s, h) OrElse h(0) <> &HA5 Then Exit Do
                    Dim data(h(2) * 256 + h(3) - 1) As Byte
                    If Not ReadAll(s, data) Then Exit Do
                    Console.WriteLine("command " & h(1) & " (" & data.Length & " bytes)")
                    ' A read of one byte at 1 that carries data asks for the firmware version (52).
                    If h(1) = 43 AndAlso data.Length > 6 AndAlso data(1) = 0 AndAlso data(2) = 1 Then
                        Send(s, 52, Text.Encoding.ASCII.GetBytes(FirmwareVersion))
                        Continue Do
                    End If
                    Command(h(1), data)
                    Dim reply As Byte() = Execute(h(1), data)
                    If reply IsNot Nothing Then Send(s, h(1), reply)
                Loop
            Catch ex As IOException
            End Try
            SyncLock clients
                clients.Remove(s)
            End SyncLock
        End Using
    End Sub

    Private Shared Function ReadAll(s As Stream, b As Byte()) As Boolean
        Dim n As Integer = 0
        Do While n < b.Length
            Dim k As Integer = s.Read(b, n, b.Length - n)
            If k = 0 Then Return False
            n += k
        Loop
        Return True
    End Function

    Private Shared Sub Send(s As Stream, cmd As Integer, data As Byte())
        Dim f As New List(Of Byte)
        f.Add(&HA5) : f.Add(cmd) : f.Add(data.Length \ 256) : f.Add(data.Length Mod 256)
        f.AddRange(data)
        SyncLock s
            s.Write(f.ToArray, 0, f.Count)
        End SyncLock
    End Sub

    ''' <summary>
    ''' The objects named by a bitmap, from byte 'first' of d: item i is bit i-1.
    ''' </summary>
    Private Shared Function Items(d As Byte(), first As Integer, count As Integer) As List(Of Integer)
        Dim l As New List(Of Integer)
        For i As Integer = 0 To count - 1
            If first + i \ 8 < d.Length AndAlso (d(first + i \ 8) And (1 << (i Mod 8))) <> 0 Then l.Add(i)
        Next
        Return l
    End Function

    ''' <summary>
    ''' The object commands (the ids of obj_cmd: 1-4 groups, 5-7 zones, 8-9 outputs, their objects
    ''' as a bitmap), the date (15), a user code on a keypad or reader (121, 122), the output test
    ''' (123), the walk test (128, 129) and the reboot (133) change the panel, which reports
    ''' the events and its new status.
    ''' </summary>
    Private Sub Command(cmd As Integer, d As Byte())
        Select Case cmd
            Case 1, 2, 3
                For Each g In Items(d, 0, 4)
                    States("GR")(g) = If(cmd = 3, 0, 1)
                    Report(NativeEvent(If(cmd = 3, 13, 12), g + 1))
                Next
            Case 4
                For z As Integer = 0 To 7
                    If States("ZO")(z) = 1 Then States("ZO")(z) = 0
                Next
            Case 5, 6, 7
                For Each z In Items(d, 0, 8)
                    States("ZO")(z) = {2, 0, 1}(cmd - 5)
                    If cmd = 7 Then Report(NativeEvent(1, z + 1))
                Next
            Case 8, 9
                For Each o In Items(d, 0, 4)
                    States("OU")(o) = If(cmd = 8, 1, 0)
                Next
            Case 15
                If d.Length >= 5 Then ClockOffset = New Date(2000 + d(2), d(1), d(0), d(3), d(4), 0) - Now
            Case 121, 122
                If d.Length >= 1 Then Report(NativeEvent(6, d(0)))
            Case 123
                If d.Length >= 1 AndAlso d(0) >= 1 AndAlso d(0) <= 4 Then States("OU")(d(0) - 1) = 1
            Case 128, 129
                WalkTest = (cmd = 128)
            Case 133
                For Each v In States.Values
                    Array.Clear(v, 0, v.Length)
                Next
            Case Else
                Exit Sub
        End Select
        PushStatus()
    End Sub

    ''' <summary>
    ''' 42 writes and 43 reads bytes of the image: n, address (high, low), bit mask, stride,
    ''' number of blocks (0 = one), then the data; the reply of 43 carries the image's bytes.
    ''' </summary>
    Private Function Execute(cmd As Integer, d As Byte()) As Byte()
        Select Case cmd
            Case 42, 43
                If d.Length < 6 Then Return Nothing
                Dim n As Integer = d(0), addr As Integer = d(1) * 256 + d(2), mask As Integer = d(3), stride As Integer = d(4)
                Dim blocks As Integer = Math.Max(CInt(d(5)), 1)
                Dim img As Byte() = Image()
                Dim reply As New List(Of Byte)(d)
                reply.RemoveRange(6, d.Length - 6)
                For g As Integer = 0 To blocks - 1
                    For p As Integer = 0 To n - 1
                        Dim a As Integer = addr + g * stride + p
                        If a >= img.Length Then Return Nothing
                        If cmd = 42 AndAlso 6 + g * n + p < d.Length Then img(a) = (img(a) And Not mask) Or (d(6 + g * n + p) And mask)
                        reply.Add(img(a))
                    Next
                Next
                If cmd = 42 Then SaveImage(img)
                Return reply.ToArray
        End Select
        Return Nothing
    End Function

    ' ----- TFTP -----

    Private Sub TftpLoop()
        Do While running
            Dim from As New IPEndPoint(IPAddress.Any, 0)
            Dim p As Byte()
            Try
                p = udp.Receive(from)
            Catch
                Exit Do
            End Try
            If p.Length < 4 OrElse p(0) <> 0 OrElse (p(1) <> 1 And p(1) <> 2) Then Continue Do
            Dim name As String = Text.Encoding.ASCII.GetString(p, 2, Array.IndexOf(p, CByte(0), 2) - 2)
            Dim isRead As Boolean = p(1) = 1
            Dim peer As IPEndPoint = from
            StartThread(AddressOf Transfer, New Object() {isRead, name, peer})
        Loop
    End Sub

    ''' <summary>
    ''' One transfer of a request: a {isRead, name, peer} of TftpLoop.
    ''' </summary>
    Private Sub Transfer(request As Object)
        Dim isRead As Boolean = request(0), name As String = request(1), peer As IPEndPoint = request(2)
        Using u As New UdpClient(New IPEndPoint(IPAddress.Loopback, 0))
            u.Client.ReceiveTimeout = 3000
            Console.WriteLine(If(isRead, "read ", "write ") & name)
            Try
                If isRead Then
                    Dim data As Byte() = If(name = "prg", Image(), If(File.Exists(FilePath(name)), File.ReadAllBytes(FilePath(name)), New Byte() {}))
                    Dim blk As Integer = 1
                    Do
                        Dim len As Integer = Math.Min(BlockSize, data.Length - (blk - 1) * BlockSize)
                        Dim pkt(3 + len) As Byte
                        pkt(1) = 3 : pkt(2) = blk \ 256 : pkt(3) = blk Mod 256
                        Array.Copy(data, (blk - 1) * BlockSize, pkt, 4, len)
                        If Not SendAndAck(u, pkt, peer, blk) Then Exit Sub
                        If len < BlockSize Then Exit Do
                        blk += 1
                    Loop
                Else
                    Dim got As New List(Of Byte)
                    Dim blk As Integer = 0
                    u.Send({0, 4, 0, 0}, 4, peer)
                    Do
                        Dim from As New IPEndPoint(IPAddress.Any, 0)
                        Dim p As Byte() = u.Receive(from)
                        If p(1) = 5 Then Exit Sub
                        If p(1) <> 3 Then Continue Do
                        Dim n As Integer = p(2) * 256 + p(3)
                        If n = blk + 1 Then
                            For i As Integer = 4 To p.Length - 1
                                got.Add(p(i))
                            Next
                            blk = n
                        End If
                        u.Send({0, 4, p(2), p(3)}, 4, peer)
                        If n = blk AndAlso p.Length - 4 < BlockSize Then Exit Do
                    Loop
                    Store(name, got.ToArray)
                End If
            Catch ex As SocketException
                Console.WriteLine("transfer of " & name & " timed out")
            End Try
        End Using
    End Sub

    Private Shared Function SendAndAck(u As UdpClient, pkt As Byte(), peer As IPEndPoint, blk As Integer) As Boolean
        For tries As Integer = 1 To 3
            u.Send(pkt, pkt.Length, peer)
            Try
                Do
                    Dim from As New IPEndPoint(IPAddress.Any, 0)
                    Dim a As Byte() = u.Receive(from)
                    If a(1) = 5 Then Return False
                    If a(1) = 4 AndAlso a(2) * 256 + a(3) = blk Then Return True
                Loop
            Catch ex As SocketException
            End Try
        Next
        Return False
    End Function

    ''' <summary>
    ''' "prgnocode" replaces the image but keeps the panel's own user codes (model 31: six bytes at
    ''' 320 in each of the 8 user records of 24 bytes).
    ''' </summary>
    Private Sub Store(name As String, data As Byte())
        Select Case name
            Case "prg" : SaveImage(data)
            Case "prgnocode"
                Dim old As Byte() = Image()
                For u As Integer = 0 To 7
                    For i As Integer = 320 + 24 * u To 325 + 24 * u
                        If i < old.Length And i < data.Length Then data(i) = old(i)
                    Next
                Next
                SaveImage(data)
            Case Else : File.WriteAllBytes(FilePath(name), data)
        End Select
        Console.WriteLine("stored " & name & " (" & data.Length & " bytes)")
    End Sub

End Class

Public Module Program
    ''' <summary>
    ''' DrataRexPanel [data folder] [programming file to start from]
    ''' </summary>
    Public Sub Main(args As String())
        Dim p As New Panel(If(args.Length > 0, args(0), "panel-data"))
        If args.Length > 1 AndAlso Not File.Exists(p.FilePath("prg")) Then File.Copy(args(1), p.FilePath("prg"))
        p.Start()
        Console.WriteLine("panel on 127.0.0.1:" & Panel.CommandPort & " (TFTP " & Panel.TftpPort & "), data in " & Path.GetFullPath(p.Dir) & "; Enter stops it")
        ' Without a console (started in the background) it runs until it is killed.
        If Console.ReadLine() Is Nothing Then Thread.Sleep(Timeout.Infinite)
        p.Stop()
    End Sub
End Module
