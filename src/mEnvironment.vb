Imports System.Data.OleDb

Module mEnvironment

    Public Structure tCfg
        Dim DirExe As String
        Dim DirSys As String
        Dim DirBck As String
        Dim DirData As String
        Dim DirDataPanel As String
        Dim DirImg As String
        Dim DirImgSmall As String
        Dim DirCfg As String
        Dim PathDbSys As String
        Dim PathDbMain As String
        Dim SoftwareName As String
        Dim SoftwareLanguage As Integer
        Dim SoftwareVersionID As Integer
        Dim TestMode As Boolean
    End Structure

    ''' <summary>
    ''' LVL 2 has every right; 0 and -1 refuse the login.
    ''' </summary>
    Public Structure tOper
        Dim ID As Long
        Dim UID As String
        Dim PWD As String
        Dim LVL As Integer
        Dim IMG As String
    End Structure

    ''' <summary>
    ''' The GetObj indices of the objects that the test commands name.
    ''' </summary>
    Public Enum tObjIx
        tObjUser = 3
        tObjKeyb = 9
        tObjPrx = 12
        tObjOutput = 15
    End Enum

    ''' <summary>
    ''' Query and table types of GetSQL and GetTbl. Rubrica to Impianto match AnagType obOper to
    ''' obPnl; the event lists stay inside Allarmi..Ripristini and SysPP..SysGS.
    ''' </summary>
    Public Enum eTblType
        LingueVoci = 1
        MultiCentrali = 2
        EolGroup = 4
        Oggetto = 10
        Mappa = 12
        Stato = 13
        Comando = 16
        Object_Style = 17
        Centrale = 20
        Oggetto_Centrale = 21
        TblCentrale = 22
        TblCalcCentrale = 23
        AccessTable = 30
        RubricaByID = 31
        Rubrica = 32
        Impianto = 33
        Attivit = 34
        Rapportino = 35
        Modem = 37
        MultiCentraliAllarmi = 41
        MultiCentraliTecnici = 42
        MultiCentraliONOFF = 43
        MultiCentraliAutotest = 44
        MultiCentraliVari = 45
        MultiCentraliCodici = 46
        MultiCentraliZonaMancante = 47
        MultiCentraliRipristini = 48
        MultiCentraliSysPP = 49
        MultiCentraliSysPB = 50
        MultiCentraliSysTL = 51
        MultiCentraliSysGS = 52
    End Enum

    Public Enum eLivelli
        GUEST = 0
        [OPERATOR] = 1
        ADMIN = 2
    End Enum

    Public Structure tColor
        Dim id As Long
        Dim col As Color
    End Structure

    Public myCfg As tCfg
    Public myCpy As String = ""
    Public cnMain As OleDbConnection
    Public myOper As tOper

    ' Object codes (aObjCode) by the index (aObjIx) that the events, the lists and the commands use.
    Private ReadOnly aObjIx() As Integer = {1, 2, 3, 5, 7, 9, 12, 15, 16, 17, 24, 50, 52, 53, 55, 61}
    Private ReadOnly aObjCode() As String = {"ZO", "GR", "US", "EX", "RD", "KB", "PX", "OU", "PN", "TM", "SR", "MS", "VC", "VM", "TN", "VF"}

    Public Function GetObj(ByVal ix As Integer) As String
        Dim i As Integer = Array.IndexOf(aObjIx, ix)
        Return If(i < 0, "?" & ix.ToString, aObjCode(i))
    End Function

    Public Function GetObjID(ByVal obj As String) As Integer
        Dim i As Integer = Array.IndexOf(aObjCode, obj)
        Return If(i < 0, 0, aObjIx(i))
    End Function

    Public Function GetTXT(ByVal ID As Long, ByVal cn As OleDbConnection) As String
        Return GetFieldValue("SELECT txt FROM txt WHERE id=?", "txt", cn, ID)
    End Function

    ''' <summary>
    ''' Column sField of the first row of sSQL, whose "?" take the values in turn, or "" when there
    ''' is no row, the value is null or the query fails.
    ''' </summary>
    Public Function GetFieldValue(ByVal sSQL As String, ByVal sField As String, ByVal cn As OleDbConnection, ByVal ParamArray values() As Object) As String
        Try
            Dim cmd As New OleDbCommand(sSQL, cn)
            For Each v In values
                cmd.Parameters.AddWithValue("@p", v)
            Next
            Dim rd As OleDbDataReader = cmd.ExecuteReader
            GetFieldValue = ""
            If rd.Read AndAlso Not IsDBNull(rd(sField)) Then GetFieldValue = rd(sField).ToString
            rd.Close()
            cmd.Dispose()
        Catch
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' MAX(sField)+1 over "FROM sFrom"; 0 when the query fails.
    ''' </summary>
    Public Function GetNextField(ByVal sField As String, ByVal sFrom As String, ByVal cn As OleDbConnection) As Integer
        Try
            Dim cmd As New OleDbCommand("SELECT MAX(" & sField & ") AS m FROM " & sFrom, cn)
            Dim v As Object = cmd.ExecuteScalar
            Return If(IsDBNull(v) OrElse v Is Nothing, 0, CInt(v)) + 1
        Catch
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' The text after sKey ("id:", "-test:" ...) up to the next space, or "".
    ''' </summary>
    Public Function GetParameter(ByVal s As String, ByVal sKey As String) As String
        If s Is Nothing Then Return ""
        Dim i As Integer = s.IndexOf(sKey, StringComparison.OrdinalIgnoreCase)
        If i < 0 Then Return ""
        Dim v As String = s.Substring(i + sKey.Length)
        Dim j As Integer = v.IndexOf(" "c)
        Return If(j < 0, v, v.Substring(0, j))
    End Function

    Public Function GetKeyWords(ByVal s As String, ByRef k() As String, ByVal sep As String) As Integer
        k = If(s, "").Split({If(sep = "", "|", sep)}, StringSplitOptions.None)
        Return k.Length
    End Function

    Public Function GetSoftwareName(ByVal cpy As String) As String
        Return "DrataRex"
    End Function

    Public Function GetSoftwareRelease(ByVal cpy As String, ByVal s As String) As String
        Return GetType(mEnvironment).Assembly.GetName.Version.ToString(3)
    End Function

    Public Function GetCommandLine() As String
        Return Command()
    End Function

    Public Function GetDirExe() As String
        Return IO.Path.GetDirectoryName(GetType(mEnvironment).Assembly.Location)
    End Function

    Public Sub CheckSetupProgramDirectories(ByVal cpy As String, ByRef cfg As tCfg)
        cfg.DirDataPanel = IO.Path.Combine(cfg.DirData, "pnl")
        For Each d In {cfg.DirBck, cfg.DirData, cfg.DirImg, cfg.DirImgSmall, IO.Path.Combine(cfg.DirSys, cDIR_HLP),
                       cfg.DirDataPanel, IO.Path.Combine(cfg.DirDataPanel, cDIR_PNL_TRASH), IO.Path.Combine(cfg.DirDataPanel, "_TMP")}
            IO.Directory.CreateDirectory(d)
        Next
    End Sub

    ''' <summary>
    ''' On a first run the main database is made from the system database.
    ''' </summary>
    Public Sub CheckSetupProgramFiles(ByVal cpy As String, ByRef cfg As tCfg)
        If Not IO.File.Exists(cfg.PathDbMain) Then IO.File.Copy(IO.Path.Combine(cfg.DirSys, cDB_Sys), cfg.PathDbMain)
    End Sub

    Public Sub SetLogin(ByVal op As tOper, ByVal sDirExe As String)
        IO.File.WriteAllText(IO.Path.Combine(sDirExe, "_lgn"), DB_Crypto(op.UID & "|" & op.PWD))
    End Sub

    ''' <summary>
    ''' The text of event category cat (eol_cat); back takes its colour, 0 when it has none.
    ''' </summary>
    Public Function GetEolCat(ByVal cat As Integer, ByRef back As Integer) As String
        Dim cmd As New OleDbCommand("SELECT txt, backcolor FROM eol_cat WHERE id=?", cnMain)
        cmd.Parameters.AddWithValue("@id", cat)
        Dim rd As OleDbDataReader = cmd.ExecuteReader
        GetEolCat = ""
        back = 0
        If rd.Read Then
            GetEolCat = rd("txt").ToString
            back = Val(rd("backcolor").ToString)
        End If
        rd.Close()
        cmd.Dispose()
    End Function

    Public Function GetPnlNameAndPnlCodeFromPrg(ByVal sPrgFile As String, ByVal cn As OleDbConnection) As String
        Try
            Dim id As Integer
            Using f As IO.FileStream = IO.File.OpenRead(sPrgFile)
                id = f.ReadByte
            End Using
            Return GetFieldValue("SELECT txt FROM pnl WHERE id=?", "txt", cn, id)
        Catch
            Return ""
        End Try
    End Function

    ' ----- programming image: the record of instance ix starts at sb + offset*(ix-1) -----

    Public Function Prg_GetObjTxt(ByVal ix As Integer, ByVal tbl As Integer, ByVal nb As Integer, ByVal sb As Long, ByVal offset As Integer, ByVal buf As List(Of Byte)) As String
        Dim p As Long = sb + CLng(offset) * (ix - 1)
        Return Text.Encoding.GetEncoding(28591).GetString(buf.GetRange(p, nb).ToArray).Replace(Chr(0), " ").Trim
    End Function

    Public Sub Prg_SetObjTxt(ByVal txt As String, ByVal ix As Integer, ByVal tbl As Integer, ByVal nb As Integer, ByVal sb As Long, ByVal offset As Integer, ByVal buf As List(Of Byte))
        Dim p As Long = sb + CLng(offset) * (ix - 1)
        Dim b() As Byte = Text.Encoding.GetEncoding(28591).GetBytes(Left(txt & Space(nb), nb))
        For i As Integer = 0 To nb - 1
            buf(p + i) = b(i)
        Next
    End Sub

    Public Function Prg_GetObjTxt2(ByVal obj As String, ByVal ix As Integer, ByVal buf As List(Of Byte), ByVal sField As String) As String
        Dim cmd As New OleDbCommand("SELECT * FROM pnl_obj WHERE pnl=? AND " & sField & "=?", cnMain)
        cmd.Parameters.AddWithValue("@pnl", CInt(buf(0)))
        cmd.Parameters.AddWithValue("@obj", obj)
        Dim rd As OleDbDataReader = cmd.ExecuteReader
        Prg_GetObjTxt2 = ""
        If rd.Read AndAlso Val(rd("sb").ToString) > 0 AndAlso ix <= Val(rd("maxi").ToString) Then Prg_GetObjTxt2 = Prg_GetObjTxt(ix, Val(rd("tbl").ToString), Val(rd("nb").ToString), Val(rd("sb").ToString), Val(rd("offset").ToString), buf)
        rd.Close()
        If Prg_GetObjTxt2 = "" Then Prg_GetObjTxt2 = GetFieldValue("SELECT txt FROM obj WHERE obj=?", "txt", cnMain, obj) & " " & ix.ToString
    End Function

    ''' <summary>
    ''' Where the value of a struct, structd or tbl row lies for instance ix (1-based, 0 = none) inside
    ''' parent instance ixP: sb + offset*(ix-1), moved by offset2 (cOffset_Div8 one byte every 8
    ''' instances, cOffset_Mod8) and by offsetrip*(ixP-1).
    ''' </summary>
    Public Function Prg_Address(ByVal rs As OleDbDataReader, ByVal ix As Integer, ByVal ixP As Integer) As Long
        Dim i As Integer = Math.Max(ix, 1) - 1
        Dim p As Long = rs("sb") + CLng(rs("offset")) * i
        Select Case rs("offset2")
            Case cOffset_Div8 : p += i \ 8
            Case cOffset_Mod8 : p += i Mod 8
        End Select
        If ixP > 0 Then p += CLng(rs("offsetrip")) * (ixP - 1)
        Return p
    End Function

    ''' <summary>
    ''' The bits of the byte that hold the value: mb, or the instance's own bit for cMB_IxMask and
    ''' the parent's for cMB_IxpMask; 0 and 255 mean the whole nb bytes.
    ''' </summary>
    Public Function Prg_Mask(ByVal rs As OleDbDataReader, ByVal ix As Integer, ByVal ixP As Integer) As Integer
        Select Case rs("mb")
            Case cMB_IxMask : Return 1 << ((Math.Max(ix, 1) - 1) Mod 8)
            Case cMB_IxpMask : Return 1 << ((Math.Max(ixP, 1) - 1) Mod 8)
            Case 255 : Return 0
            Case Else : Return rs("mb") And 255
        End Select
    End Function

    Private Function Prg_IsText(ByVal rs As OleDbDataReader) As Boolean
        If rs("type") <> cType_TextBox Then Return False
        Select Case rs("type2")
            Case cTxt_Num, cTxt_NumPwd, cTxt_RGB : Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' The raw value: the text of a text box, "R,G,B" for a colour, otherwise the number (masked
    ''' bits shifted down, or nb bytes high byte first).
    ''' </summary>
    Public Function Prg_GetValue(ByVal ix As Integer, ByVal ixP As Integer, ByVal rs As OleDbDataReader, ByVal cn As OleDbConnection, ByVal buf As List(Of Byte)) As String
        Dim p As Long = Prg_Address(rs, ix, ixP)
        Dim nb As Integer = Math.Max(CInt(rs("nb")), 1)
        If Prg_IsText(rs) Then Return Prg_GetObjTxt(1, 0, nb, p, 0, buf)
        If rs("type") = cType_TextBox AndAlso rs("type2") = cTxt_RGB Then Return String.Join(",", buf.GetRange(p, 3))
        Dim m As Integer = Prg_Mask(rs, ix, ixP)
        Dim v As Long = 0
        If m <> 0 Then
            v = buf(p) And m
            Do While (m And 1) = 0
                m >>= 1 : v >>= 1
            Loop
        Else
            For i As Integer = 0 To nb - 1
                v = v * 256 + buf(p + i)
            Next
        End If
        Return v.ToString
    End Function

    ''' <summary>
    ''' Writes a value as Prg_GetValue reads it; outside text rows the check marks and the
    ''' High/AND/min pairs of the check boxes stand for 1 and 0.
    ''' </summary>
    Public Sub Prg_SetValue(ByVal value As String, ByVal ix As Integer, ByVal ixP As Integer, ByVal rs As OleDbDataReader, ByVal cn As OleDbConnection, ByVal buf As List(Of Byte))
        If Not Prg_IsText(rs) Then
            Select Case value
                Case Chr(cAsc_Chk), cHIGH, cAND, cMIN : value = "1"
                Case cUNCHK, cLOW, cOR, cSEC : value = "0"
            End Select
        End If
        Dim p As Long = Prg_Address(rs, ix, ixP)
        Dim nb As Integer = Math.Max(CInt(rs("nb")), 1)
        If Prg_IsText(rs) Then
            Prg_SetObjTxt(value, 1, 0, nb, p, 0, buf)
        ElseIf rs("type") = cType_TextBox AndAlso rs("type2") = cTxt_RGB Then
            Dim c() As String = value.Split(","c)
            For i As Integer = 0 To Math.Min(c.Length, 3) - 1
                buf(p + i) = CByte(Val(c(i)) And 255)
            Next
        ElseIf Prg_Mask(rs, ix, ixP) <> 0 Then
            Dim m As Integer = Prg_Mask(rs, ix, ixP), k As Integer = m, v As Integer = Val(value)
            Do While (k And 1) = 0
                k >>= 1 : v <<= 1
            Loop
            buf(p) = (buf(p) And Not m) Or (v And m)
        Else
            Dim v As Long = Val(value)
            For i As Integer = nb - 1 To 0 Step -1
                buf(p + i) = v And 255 : v >>= 8
            Next
        End If
    End Sub

    ''' <summary>
    ''' True (leave instance ix out) when every tblcalc row of group idCalc finds its value in the
    ''' masked byte sb + offsetrip*(ix-1).
    ''' </summary>
    Public Function CheckCalcValue(ByVal ix As Integer, ByVal idCalc As Long, ByVal cn As OleDbConnection, ByVal buf As List(Of Byte)) As Boolean
        Dim cmd As New OleDbCommand("SELECT * FROM tblcalc WHERE idP=? ORDER BY id", cn)
        cmd.Parameters.AddWithValue("@idP", idCalc)
        Dim rd As OleDbDataReader = cmd.ExecuteReader
        Dim skip As Boolean = rd.HasRows
        Do While rd.Read
            Dim p As Long = rd("sb") + CLng(rd("offsetrip")) * (Math.Max(ix, 1) - 1)
            Dim m As Integer = If(rd("mb") = 0, 255, rd("mb"))
            If p >= buf.Count OrElse (buf(p) And m) <> rd("value") Then skip = False
        Loop
        rd.Close()
        cmd.Dispose()
        Return skip
    End Function

End Module
