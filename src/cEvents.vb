' Decodes raw byte frames from alarm panels into tEvent records, enriches them from an OLE DB
' table of event definitions, and buffers them in a concurrent queue. The constructor opens the
' connection that Enqueue passes to GetEvent, and a consumer drains the queue with TryDequeue.
' GetEvent starts from ResetEvent defaults, checks the frame against GetEventMinLength, and
' decodes fields according to the first byte. It then looks up the code in the eol/txt tables,
' splits and relabels the detail number, and builds the display text. Without a connection,
' parsing stops after the raw code and detail text are built.
Imports System.Data.OleDb
Imports System.Collections.Concurrent

Public Class cEvents
    Private Const cEolCustomPX As String = "[*]"

    Private cn As OleDbConnection
    ''' <summary>
    ''' Shared between producers calling Enqueue and consumers calling TryDequeue; Enqueue trims the
    ''' oldest item once the count reaches 100.
    ''' </summary>
    Public Items As New ConcurrentQueue(Of tEvent)

    Public Enum eProtocol
        Dir = 0
        ContactId = 1
        AxiaMem = 2
        Axia = 3
        Sia = 4
        TcpIp = 5
        Sms = 6
        Testo = 7
        TcpIp2 = 8
        DirMem = 9
    End Enum

    ''' <summary>
    ''' Subset of eProtocol numbers that is written to Protocol2 and used as the prot filter in the
    ''' lookup queries; protocols that never set Protocol2 keep Dir (0).
    ''' </summary>
    Public Enum eProtocol2
        Dir = 0
        ContactId = 1
        Sia = 4
    End Enum

    Public Structure tEvent
        Dim DateTime As Date

        Dim SenderDate As String
        Dim SenderTime As String
        Dim SenderCode As String
        Dim SenderGSMNumber As String
        Dim SenderAnagID As Long

        Dim DailyCounter As Integer

        Dim Protocol As Integer
        Dim Protocol2 As Integer

        Dim OldNew As String
        Dim Code As String
        Dim Detail As Integer
        Dim Detail2 As Integer

        Dim Text As String
        Dim Info As String

        ''' <summary>
        ''' Filled only by the database lookup in GetEvent; id stays -1 when no lookup ran or no row
        ''' matched.
        ''' </summary>
        Dim DataDB As tEventDBData
    End Structure

    Public Structure tEventDBData
        Dim id As Long
        Dim Cat As Integer

        Dim Obj As String
        Dim Obj2 As String

        Dim RestoreEventCode As String
        Dim RestoreEventCat As Integer
    End Structure

    ''' <summary>
    ''' Categories 1 to 7 get fixed colours and any other value prints dark gray; the foreground is
    ''' set back to white afterwards so later output is not tinted.
    ''' </summary>
    Public Sub WriteEventOnConsole(cat As Integer, text As String)
        Dim col As ConsoleColor = ConsoleColor.DarkGray
        Select Case cat
            Case 1
                col = ConsoleColor.Red
            Case 2
                col = ConsoleColor.Yellow
            Case 3
                col = ConsoleColor.Green
            Case 4
                col = ConsoleColor.Cyan
            Case 5
                col = ConsoleColor.Blue
            Case 6, 7
                col = ConsoleColor.White
        End Select
        Console.ForegroundColor = col
        Console.WriteLine(text)
        Console.ForegroundColor = ConsoleColor.White
    End Sub

    ''' <summary>
    ''' Returns the caller's fallback text when cn is Nothing, so the fixed wording is used when no
    ''' database is open; otherwise the text comes from mEnvironment.GetTXT by ID.
    ''' </summary>
    Public Function GetTXT2(ID As Long, cn As OleDb.OleDbConnection, txt As String) As String
        GetTXT2 = txt
        If Not IsNothing(cn) Then GetTXT2 = mEnvironment.GetTXT(ID, cn)
    End Function

    ''' <summary>
    ''' Formats each byte as two digits joined by sep, then removes the trailing separator, e.g.
    ''' {12,5} with "/" gives "12/05". With reverse set, the passed list is reversed in place first,
    ''' so {30,14} with ":" gives "14:30".
    ''' </summary>
    Public Function GetEolDateTimeString(b As List(Of Byte), sep As String, Optional reverse As Boolean = False) As String
        GetEolDateTimeString = ""
        If reverse = True Then b.Reverse()
        For i = 0 To b.Count - 1
            GetEolDateTimeString = GetEolDateTimeString & b(i).ToString("00") & sep
        Next
        If GetEolDateTimeString.Length > 0 Then GetEolDateTimeString = GetEolDateTimeString.Remove(GetEolDateTimeString.Length - sep.Length, sep.Length)
    End Function

    ''' <summary>
    ''' Concatenates each byte's decimal value with no padding or separator, e.g. {1,1,3,0} gives
    ''' "1130".
    ''' </summary>
    Public Function GetStringData(b As List(Of Byte)) As String
        GetStringData = ""

        For i = 0 To b.Count - 1
            GetStringData = GetStringData & b(i).ToString
        Next
    End Function

    Public Sub Enqueue(b As List(Of Byte), pnl As Integer, cpy As String, Optional AnagID As Long = 0)
        ' Parses with the connection opened in the constructor, so the lookup is skipped when that
        ' open failed or no connection string was given.
        Dim ev As tEvent = GetEvent(b, pnl, cpy, cn)

        ev.SenderAnagID = AnagID
        Items.Enqueue(ev)
        ' Drops the oldest queued event once the count reaches 100, so a missing consumer cannot
        ' grow the queue without limit.
        If Items.Count >= 100 Then Items.TryDequeue(ev)
    End Sub

    Public Function TryDequeue() As tEvent
        ' When the queue is empty the result is the default tEvent, with Nothing strings and zero
        ' numbers rather than the ResetEvent values.
        Items.TryDequeue(TryDequeue)
    End Function

    ''' <summary>
    ''' Gives every string field an empty value and the database fields -1, so later code can test
    ''' lengths and DataDB.id &gt; 0 without null checks; DailyCounter and SenderAnagID keep their
    ''' default of 0.
    ''' </summary>
    Public Function ResetEvent() As tEvent
        ResetEvent.DateTime = Now
        ResetEvent.SenderDate = ""
        ResetEvent.SenderTime = ""
        ResetEvent.SenderCode = ""
        ResetEvent.SenderGSMNumber = ""
        ResetEvent.Protocol = eProtocol.Dir
        ResetEvent.Protocol2 = eProtocol.Dir
        ResetEvent.OldNew = ""
        ResetEvent.Code = ""
        ResetEvent.Detail = 0
        ResetEvent.Detail2 = 0
        ResetEvent.Text = ""
        ResetEvent.Info = ""
        ResetEvent.DataDB.id = -1
        ResetEvent.DataDB.Cat = -1
        ResetEvent.DataDB.Obj = ""
        ResetEvent.DataDB.Obj2 = ""
        ResetEvent.DataDB.RestoreEventCode = ""
        ResetEvent.DataDB.RestoreEventCat = -1
    End Function

    'converte un evento grezzo da sistema pannello al formato strutturato
    Public Function GetEvent(b As List(Of Byte), pnl As Integer, cpy As String, cn As OleDb.OleDbConnection) As tEvent

        Dim sd As Integer
        Dim lv1 As Integer
        Dim lv2 As Integer

        Dim txt As String = ""

        GetEvent = ResetEvent()
        ' An empty frame is tagged with category 1024 and returned before b(0) is read.
        If b.Count = 0 Then
            GetEvent.DataDB.Cat = 1024L
            Return GetEvent
        End If
        ' Protocol is stored before the length check, so even a rejected short frame reports which
        ' protocol it claimed.
        GetEvent.Protocol = b(0)
        ' GetEventMinLength gives the highest byte index each branch below reads plus one, so the
        ' GetRange and index calls cannot run past the end.
        If b.Count < GetEventMinLength(b, pnl) Then
            GetEvent.DataDB.Cat = 1024L
            Return GetEvent
        End If

        ' The lv1/lv2 pairs decoded below share one rule: a lv1 of 7 folds both into the code,
        ' e.g. 7 and 3 give "7003" with Detail 0; otherwise lv1 1 with lv2 258 gives Code "0001"
        ' and Detail 258.
        Select Case GetEvent.Protocol
            Case 8                  'Protocollo TCP/IP Memorizzato
                GetEvent.SenderCode = System.Text.Encoding.ASCII.GetString(b.GetRange(1, 6).ToArray())
                GetEvent.SenderDate = GetEolDateTimeString(b.GetRange(7, 2), "/")
                GetEvent.SenderTime = GetEolDateTimeString(b.GetRange(9, 3), ":")

                lv1 = b(12)
                ' Two-byte big-endian detail: b(13)=1, b(14)=2 gives 258.
                lv2 = 256 * b(13) + b(14)

                If lv1 = 7 Then
                    GetEvent.Code = (lv1 * 1000 + lv2).ToString
                    GetEvent.Detail = 0
                Else
                    GetEvent.Code = lv1.ToString("0000")
                    GetEvent.Detail = lv2
                End If
            Case 5
                GetEvent.SenderCode = System.Text.Encoding.ASCII.GetString(b.GetRange(1, 6).ToArray())
                GetEvent.SenderDate = GetEolDateTimeString(b.GetRange(9, 2), "/")
                GetEvent.SenderTime = GetEolDateTimeString(b.GetRange(7, 2), ":", True)

                lv1 = b(11)
                lv2 = b(12)

                ' Panel type 20 sends a two-byte detail, which is why its minimum length is one
                ' byte longer.
                If pnl = 20 Then
                    lv2 = 256 * b(12) + b(13)
                End If

                If lv1 = 7 Then
                    GetEvent.Code = (lv1 * 1000 + lv2).ToString
                    GetEvent.Detail = 0
                Else
                    GetEvent.Code = lv1.ToString("0000")
                    GetEvent.Detail = lv2
                End If
            Case 0, 9               'Eventi nativi di centrale
                ' Panel types 24 and up, except 25, 29 and 30, send date, a three-byte time and a
                ' two-byte detail; sd records where the trailing bitmap starts for the DirMem
                ' listing at the end.
                If pnl >= 24 And pnl <> 29 _
                    And pnl <> 30 And pnl <> 25 Then

                    GetEvent.SenderDate = GetEolDateTimeString(b.GetRange(1, 2), "/")
                    GetEvent.SenderTime = GetEolDateTimeString(b.GetRange(3, 3), ":")

                    lv1 = b(6)
                    lv2 = 256 * b(7) + b(8)

                    sd = 10
                ElseIf pnl >= 11 Then
                    GetEvent.SenderDate = GetEolDateTimeString(b.GetRange(3, 2), "/")
                    GetEvent.SenderTime = GetEolDateTimeString(b.GetRange(1, 2), ":", True)

                    lv1 = b(5)
                    lv2 = b(6)

                    sd = 7

                    If pnl = 20 Then
                        lv2 = 256 * b(6) + b(7)
                        sd = 8
                    End If
                Else
                    ' Older panels pack date and time into bits: b(3)=0x35 gives "03/05", and when
                    ' bit 7 of b(2) is set the high nibble gains 16, giving "19/05". Hours are the
                    ' low 5 bits of b(2) and minutes the low 6 bits of b(1).
                    If (b(2) And 128) Then
                        GetEvent.SenderDate = (((b(3) And 240) \ 16) + 16).ToString("00") + "/" + (b(3) And 15).ToString("00")
                    Else
                        GetEvent.SenderDate = ((b(3) And 240) \ 16).ToString("00") + "/" + (b(3) And 15).ToString("00")
                    End If
                    GetEvent.SenderTime = (b(2) And 31).ToString("00") + ":" + (b(1) And 63).ToString("00")

                    lv1 = b(4)
                    lv2 = b(5)

                    sd = 6
                End If

                If lv1 = 7 Then
                    GetEvent.Code = (lv1 * 1000 + lv2).ToString
                    GetEvent.Detail = 0
                Else
                    GetEvent.Code = lv1.ToString("0000")
                    GetEvent.Detail = lv2
                End If
            Case 1
                GetEvent.Protocol2 = 1
                ' Daily counter is big-endian in bytes 1 and 2, e.g. 1 and 44 give 300.
                GetEvent.DailyCounter = b(1) * 256 + b(2)

                GetEvent.SenderCode = GetStringData(b.GetRange(7, 4))
                GetEvent.Code = GetStringData(b.GetRange(13, 4))

                GetEvent.SenderDate = GetEolDateTimeString(b.GetRange(5, 2), "/")
                GetEvent.SenderTime = GetEolDateTimeString(b.GetRange(3, 2), ":")

                ' Detail is the numeric value of two ASCII characters, plus the numeric value of
                ' any characters after them; Val yields 0 for non-numeric text.
                GetEvent.Detail = Val(System.Text.Encoding.ASCII.GetString(b.GetRange(17, 2).ToArray))
                If b.Count > 19 Then GetEvent.Detail = GetEvent.Detail + Val(System.Text.Encoding.ASCII.GetString(b.GetRange(19, b.Count - 19).ToArray))

            Case 2
                GetEvent.DailyCounter = b(1) * 256 + b(2)
                GetEvent.SenderDate = GetEolDateTimeString(b.GetRange(5, 2), "/")
                GetEvent.SenderTime = GetEolDateTimeString(b.GetRange(3, 2), ":")
                GetEvent.SenderCode = System.Text.Encoding.ASCII.GetString(b.GetRange(7, 6).ToArray())

                ' sd is first used as a selector taken from the character at byte 13 and is then
                ' overwritten with the offset of the trailing bitmap.
                sd = 0

                Select Case b(13)
                    Case Asc("S")
                        sd = 24
                    Case Asc("Z"), Asc("z")                 'in antico i ciclici nativi d'impianto erano codificati
                        sd = 11                             'con protocollo zn + nick pannello + 4 byte di allarme
                    Case Asc("i")
                        sd = 3
                    Case Asc("I")
                        sd = 7                              'in antico gli eventi circuito inserito escluso
                    Case Else               'in antico gli eventi non gestiti erano codificati
                        sd = 8              'con protocollo zn + nick pannello + 3 byte di allarme
                End Select

                ' "S" selects the long layout with a three-byte time and two-byte detail; "Z", "z"
                ' and "i" select the reversed two-byte time; "I" and any other character fall to
                ' the packed-bit layout at bytes 14 to 18.
                If sd >= 11 Or sd = 3 Then
                    If sd >= 24 Then
                        GetEvent.SenderDate = GetEolDateTimeString(b.GetRange(14, 2), "/")
                        GetEvent.SenderTime = GetEolDateTimeString(b.GetRange(16, 3), ":")

                        lv1 = b(19)
                        lv2 = 256 * b(20) + b(21)

                        sd = 23
                    Else
                        GetEvent.SenderDate = GetEolDateTimeString(b.GetRange(16, 2), "/")
                        GetEvent.SenderTime = GetEolDateTimeString(b.GetRange(14, 2), ":", True)

                        lv1 = b(18)
                        lv2 = b(19)

                        sd = 20

                        If pnl = 20 Then
                            lv2 = 256 * b(19) + b(20)
                            sd = 21
                        End If
                    End If
                Else
                    ' Same packed date and time decoding as the older native panels, shifted to
                    ' start at byte 14.
                    If (b(15) And 128) Then
                        GetEvent.SenderDate = (((b(16) And 240) \ 16) + 16).ToString("00") + "/" + (b(16) And 15).ToString("00")
                    Else
                        GetEvent.SenderDate = ((b(16) And 240) \ 16).ToString("00") + "/" + (b(16) And 15).ToString("00")
                    End If
                    GetEvent.SenderTime = (b(15) And 31).ToString("00") + ":" + (b(14) And 63).ToString("00")

                    lv1 = b(17)
                    lv2 = b(18)

                    sd = 19
                End If

                If lv1 = 7 Then
                    GetEvent.Code = (lv1 * 1000 + lv2).ToString
                    GetEvent.Detail = 0
                Else
                    GetEvent.Code = lv1.ToString("0000")
                    GetEvent.Detail = lv2
                End If
            Case 3, 4
                GetEvent.Protocol2 = 4
                GetEvent.DailyCounter = b(1) * 256 + b(2)
                GetEvent.SenderDate = GetEolDateTimeString(b.GetRange(5, 2), "/")
                GetEvent.SenderTime = GetEolDateTimeString(b.GetRange(3, 2), ":")
                GetEvent.SenderCode = System.Text.Encoding.ASCII.GetString(b.GetRange(7, 6).ToArray())

                ' Code is two ASCII characters after the single old/new marker at byte 13.
                GetEvent.Code = System.Text.Encoding.ASCII.GetString(b.GetRange(14, 2).ToArray)
                GetEvent.OldNew = System.Text.Encoding.ASCII.GetString(b.GetRange(13, 1).ToArray())

                ' The detail text runs from byte 16 up to but not including the final byte.
                If b.Count > 16 Then GetEvent.Detail = CInt(Val(System.Text.Encoding.ASCII.GetString(b.GetRange(16, b.Count - 17).ToArray)))
            Case 6
                GetEvent.Protocol2 = 4
                GetEvent.DailyCounter = b(1) * 256 + b(2)
                GetEvent.SenderDate = GetEolDateTimeString(b.GetRange(5, 2), "/")
                GetEvent.SenderTime = GetEolDateTimeString(b.GetRange(3, 2), ":")

                ' Eight bytes hold sixteen digits, low nibble first: byte 0x21 contributes "12".
                For i = 7 To 14
                    lv2 = b(i) And 15
                    GetEvent.SenderGSMNumber = GetEvent.SenderGSMNumber & lv2.ToString

                    lv2 = (b(i) And 240) \ 16
                    GetEvent.SenderGSMNumber = GetEvent.SenderGSMNumber & lv2.ToString

                Next

                ' Message text runs from byte 15 and leaves out the final byte; it must look like
                ' "#code#detail", otherwise the event is tagged 1024 and returned.
                GetEvent.Text = System.Text.Encoding.ASCII.GetString(b.GetRange(15, b.Count - 16).ToArray).Trim
                If GetEvent.Text.StartsWith("#") = False Then
                    GetEvent.DataDB.Cat = 1024L
                    Return GetEvent
                End If

                lv2 = GetEvent.Text.IndexOf("#", 1)
                If lv2 < 0 Then
                    GetEvent.DataDB.Cat = 1024L
                    Return GetEvent
                End If

                ' For "#1234#5" the second "#" is at index 5, so Code is "1234" and Detail is 5.
                GetEvent.Code = GetEvent.Text.Remove(lv2).Remove(0, 1)
                GetEvent.Detail = CInt(Val(GetEvent.Text.Remove(0, lv2 + 1)))

            Case 7
                ' Spaces are collapsed repeatedly until no double space remains, so the first six
                ' characters are reliably the sender and the rest the message.
                txt = System.Text.Encoding.ASCII.GetString(b.GetRange(1, b.Count - 2).ToArray).Trim
                lv2 = txt.IndexOf("  ")
                While lv2 >= 0
                    txt = txt.Replace("  ", " ")
                    lv2 = txt.IndexOf("  ")
                End While

                GetEvent.SenderCode = Mid(txt, 1, 6)
                GetEvent.Text = Mid(txt, 7)
        End Select

        ' Short sender codes are left-padded with zeros to six characters, e.g. "123" becomes
        ' "000123"; an empty code stays empty.
        If GetEvent.SenderCode.Length > 0 And GetEvent.SenderCode.Length < 6 Then
            GetEvent.SenderCode = Microsoft.VisualBasic.Right("000000" & GetEvent.SenderCode, 6)
        End If

        ' Codes 108 to 117 are moved up by 10, e.g. "0110" becomes "0120", unless cpy matches the
        ' one excluded value; codes such as "7003" are outside the range.
        If (Val(GetEvent.Code) >= 108 And Val(GetEvent.Code) <= 117) AndAlso cpy <> "WELVANOR" Then      'questa riassegnazione gestisce la duplicazione dei codici segnalazione che provengono da un sistema analogico.
            GetEvent.Code = Microsoft.VisualBasic.Right("0000" & (Val(GetEvent.Code) + 10).ToString, 4)                  'al momento sono applicati solo su zone tripla e quadrupla bilanciatura
        End If
        ' Provisional text used when no database is available; it is replaced by the looked-up or
        ' UNKNOWN text below.
        GetEvent.Text = "[" + GetEvent.Code + "," + GetEvent.Detail.ToString + "] "

        If IsNothing(cn) Then Return GetEvent

        ' Rows with a negative id are tried first; Protocol2 is an integer joined into the SQL,
        ' while the code travels as a parameter.
        Dim strCmd As String = "SELECT eol.*, txt.txt FROM (eol INNER JOIN txt ON eol.lng=txt.id) WHERE eol.id<0 AND prot=" & GetEvent.Protocol2.ToString & " AND code=?"
        Dim cmd As OleDbCommand = New OleDbCommand(strCmd, cn)
        cmd.Parameters.AddWithValue("code", GetEvent.Code)
        Dim row As OleDbDataReader = cmd.ExecuteReader()

        If row.HasRows = False Then
            row.Close() : cmd.Dispose()

            ' Second attempt without the id filter, accepting any row with the same protocol and
            ' code.
            strCmd = "SELECT eol.*, txt.txt FROM (eol INNER JOIN txt ON eol.lng=txt.id) WHERE prot=" & GetEvent.Protocol2.ToString & " AND code=?"
            cmd = New OleDbCommand(strCmd, cn)   'anomalia gestita: AURORA eventi ricevuti con zn-xy (zone 1-99) vengono convertite come zn-001-xy 
            cmd.Parameters.AddWithValue("code", GetEvent.Code)
            row = cmd.ExecuteReader()
        End If

        If row.HasRows = False Then                         'stesso tipo anomalia gestita: ON|net (Bitron) manda zn-199-xy per convalide. 
            ' For Contact ID codes beginning with "6", the lookup retries with the first digit
            ' replaced by "1", e.g. "6130" becomes "1130".
            If GetEvent.Protocol2 = eProtocol2.ContactId And GetEvent.Code.StartsWith("6") Then
                row.Close() : cmd.Dispose()
                strCmd = "SELECT eol.*, txt.txt FROM (eol INNER JOIN txt ON eol.lng=txt.id) WHERE prot=" & GetEvent.Protocol2.ToString & " AND code=?"
                cmd = New OleDbCommand(strCmd, cn)
                cmd.Parameters.AddWithValue("code", "1" + GetEvent.Code.Remove(0, 1))
                row = cmd.ExecuteReader()
            End If
        End If

        ' An unmatched frame is shown as its raw bytes, e.g. {1,2,3} gives "UNKNOWN [1,2,3]".
        If row.HasRows = False Then
            txt = ""
            For i = 0 To b.Count - 1
                txt = (txt & b(i).ToString & ",")
            Next
            txt = "[" & txt.Remove(txt.Length - 1) & "]"
            txt = "UNKNOWN " & txt
            GetEvent.Text = txt.Trim
        Else
            row.Read()
            GetEvent.DataDB.id = row("id")
            If IsDBNull(row("cat")) = False Then GetEvent.DataDB.Cat = row("cat")
            If IsDBNull(row("obj")) = False Then GetEvent.DataDB.Obj = row("obj")
            If IsDBNull(row("obj2")) = False Then GetEvent.DataDB.Obj2 = row("obj2")
            ' A non-null code_att marks the row as having a restore event, and its category is
            ' fixed at 128.
            If IsDBNull(row("code_att")) = False Then
                GetEvent.DataDB.RestoreEventCode = row("code_att")
                GetEvent.DataDB.RestoreEventCat = 128
            End If

            ' Events matched through the "6" to "1" retry, or stored with a "6" code, get OldNew
            ' "0".
            If GetEvent.Protocol2 = eProtocol2.ContactId And GetEvent.Code.StartsWith("6") Then GetEvent.OldNew = "0"

            If IsDBNull(row("txt.txt")) = False Then GetEvent.Text = row("txt.txt").trim
        End If

        row.Close() : cmd.Dispose()

        ' Only rows with a positive id go on to the detail post-processing; rows from the first
        ' query have negative ids and stop here.
        If Not (GetEvent.DataDB.id > 0) Then Return GetEvent

        Select Case GetEvent.DataDB.Obj
            Case mEnvironment.GetObj(1)
                ' Detail 12005 becomes Detail 12 and Detail2 5 for this object, with Obj2 set to
                ' GetObj(5).
                If GetEvent.Detail >= 1000 Then
                    GetEvent.DataDB.Obj2 = mEnvironment.GetObj(5)
                    GetEvent.Detail2 = GetEvent.Detail Mod 1000
                    GetEvent.Detail = GetEvent.Detail \ 1000
                End If
            Case mEnvironment.GetObj(2)
                ' The split is the other way round here: 12005 gives Detail 5 and Detail2 12, with
                ' Obj2 set to GetObj(1).
                If GetEvent.Detail >= 1000 Then
                    GetEvent.DataDB.Obj2 = mEnvironment.GetObj(1)
                    GetEvent.Detail2 = GetEvent.Detail \ 1000
                    GetEvent.Detail = GetEvent.Detail Mod 1000
                End If
            Case mEnvironment.GetObj(12)
                GetEvent.Detail = GetEvent.Detail Mod 1000
                ' A detail that is a multiple of 1000 switches the object to GetObj(16).
                If GetEvent.Detail = 0 Then GetEvent.DataDB.Obj = mEnvironment.GetObj(16)
            Case Else
                GetEvent.Detail = GetEvent.Detail Mod 1000
        End Select

        txt = ""
        Select Case GetEvent.Code
            Case "0006"
                ' On panel types below 24, bit 7 of the detail flags the alternate text: 133
                ' becomes 5 with text 335.
                If pnl < 24 AndAlso (GetEvent.Detail And 128) = 128 Then
                    GetEvent.Detail -= 128
                    GetEvent.Text = GetTXT2(335, cn, "Codice di emergenza")
                End If

            Case "0008", "0009", "0010"
                ' The raw protocol byte is prefixed to the text, and sender date and time are
                ' blanked.
                GetEvent.Text = "(" & b(0) & ") " & GetEvent.Text
                GetEvent.SenderDate = ""
                GetEvent.SenderTime = ""

            Case "0012", "0013"
                ' Details 161 to 179 are rebased, e.g. 165 becomes 5, and reassigned to GetObj(7).
                If GetEvent.Detail > 160 And GetEvent.Detail < 180 Then
                    GetEvent.Detail = GetEvent.Detail - 160
                    GetEvent.DataDB.Obj = mEnvironment.GetObj(7)
                End If

            Case "0014", "0015"
                ' Details 180 to 189 are rebased to 1 to 10 under GetObj(12).
                If GetEvent.Detail >= 180 And GetEvent.Detail < 190 Then
                    GetEvent.Detail = GetEvent.Detail - 179
                    GetEvent.DataDB.Obj = mEnvironment.GetObj(12)
                End If

            Case "0081", "0082"
                ' The top three bits carry a threshold: 69 And 224 is 64, giving "[Soglia 2]", and
                ' the detail keeps its low five bits, 5. A zero threshold switches the object to
                ' GetObj(9) instead.
                If (GetEvent.Detail And 224) = 0 Then
                    GetEvent.DataDB.Obj = mEnvironment.GetObj(9)
                Else
                    txt = "[" + GetTXT2(404, cn, "Soglia") + " " + ((GetEvent.Detail And 224) \ 32).ToString + "] "
                    GetEvent.Info = txt.Trim
                End If

                GetEvent.Detail = (GetEvent.Detail And 31)

            Case "0051", "0052", "0053", "0054"
                ' Same split as above, labelled with the level text.
                If (GetEvent.Detail And 224) = 0 Then
                    GetEvent.DataDB.Obj = mEnvironment.GetObj(9)
                Else
                    txt = "[" + GetTXT2(2984, cn, "Livello") + " " + ((GetEvent.Detail And 224) \ 32).ToString + "] "
                    GetEvent.Info = txt.Trim
                End If

                GetEvent.Detail = (GetEvent.Detail And 31)

        End Select

        If GetEvent.Detail > 0 Then GetEvent.Text = GetEvent.Text & " " & GetEvent.Detail.ToString
        ' Info is folded into Text and cleared, so afterwards Info holds only the bitmap list
        ' built for memory protocols.
        If GetEvent.Info.Length > 0 Then
            GetEvent.Text = GetEvent.Text & " " & GetEvent.Info.ToString
            GetEvent.Info = ""
        End If

        ' Each set bit from offset sd onward yields a 1-based number: b(sd)=5 gives "1|3", and
        ' b(sd+1)=1 adds "9".
        If GetEvent.Protocol = eProtocol.AxiaMem Or GetEvent.Protocol = eProtocol.DirMem Then
            txt = ""
            For i = sd To b.Count - 1
                If b(i) <> 0 Then
                    For bit = 0 To 7
                        If (b(i) And (2 ^ bit)) Then
                            txt = txt + "|" + ((i - sd) * 8 + bit + 1).ToString
                        End If
                    Next
                End If
            Next
            If txt <> "" Then
                ' Removes the leading separator left by the first match.
                If Microsoft.VisualBasic.Left(txt, 1) = "|" Then
                    txt = Mid(txt, Len("|") + 1)
                End If
            End If
            GetEvent.Info = Trim(txt)
        End If

        Return GetEvent
    End Function

    ''' <summary>
    ''' Returns the shortest frame each GetEvent branch can read without going out of range; for
    ''' protocol 2, frames under 14 bytes return 14 before b(13) is examined.
    ''' </summary>
    Private Function GetEventMinLength(b As List(Of Byte), pnl As Integer) As Integer
        Select Case b(0)
            Case 8
                Return 15
            Case 5
                Return If(pnl = 20, 14, 13)
            Case 0, 9
                If pnl >= 24 And pnl <> 29 And pnl <> 30 And pnl <> 25 Then Return 9
                If pnl >= 11 Then Return If(pnl = 20, 8, 7)
                Return 6
            Case 1
                Return 19
            Case 2
                If b.Count < 14 Then Return 14
                Select Case b(13)
                    Case Asc("S")
                        Return 22
                    Case Asc("Z"), Asc("z"), Asc("i")
                        Return If(pnl = 20, 21, 20)
                    Case Else
                        Return 19
                End Select
            Case 3, 4, 6
                Return 16
            Case 7
                Return 2
        End Select
        ' Unlisted protocols only need the protocol byte itself.
        Return 1
    End Function

    Public Sub New(sConnectionString As String)
        ' An empty connection string leaves cn Nothing, so events are parsed without the database
        ' lookup.
        If sConnectionString.Length = 0 Then Exit Sub
        Try
            cn = New OleDbConnection(sConnectionString)
            cn.Open()
        Catch
            ' A database that cannot be opened is not kept: events are then parsed without it.
            cn = Nothing
        End Try
    End Sub
End Class
