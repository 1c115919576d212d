' Starts the application, brings the main Access database in line with the system database, and
' manages the application's windows. Main fills the shared myCfg paths and opens cnMain, then
' calls AllineaDati. AllineaDati does its work only until the opt.upg flag in the system database
' is set, and sets that flag itself when it finishes. GetTbl and GetSQL turn a table-type code
' into a table name or a SELECT string. The Open* functions bring forward an open form that
' matches a key before they create a new one. NewMW builds a .mw database from a program file's
' bytes, and the Set_* routines switch every open child form between merged MDI menus and toolbars
' and standalone ones.
Imports System.Data.OleDb
Imports System.IO

Module mMain

    ''' <summary>
    ''' File name of the system database. It is always combined with cfg.DirSys, and INSERT ...
    ''' SELECT statements attach it as an external source written [full path].table.
    ''' </summary>
    Public Const cDB_Sys As String = "obsys.mdb"

    ''' <summary>
    ''' Each member has an explicit integer value, so a stored number keeps the same meaning if
    ''' members are added or reordered.
    ''' </summary>
    Public Enum EolCategories As Integer
        Allarmi = 1
        Tecnici = 2
        ONOFF = 3
        Autotest = 4

        Vari = 5
        Codici = 6
        Ripristini = 7

    End Enum

    ''' <summary>
    ''' Returns the segment of txt marked for language lng. Segments start with "|l" plus the number
    ''' plus a colon, and run to the next bar or to the end of the string. Example: for
    ''' "|l1:Ciao|l2:Hello" and lng 2 the marker "|l2:" is found at position 9, Mid from 13 gives
    ''' "Hello", and no further bar follows, so the result is "Hello". For lng 1 the remainder
    ''' "Ciao|l2:Hello" is cut before the bar, giving "Ciao". If the marker is absent, txt comes
    ''' back whole.
    ''' </summary>
    Public Function ExtractTxtByLang(ByVal txt As String, ByVal lng As Integer) As String

        Dim out As String = ""
        ' The trailing colon stops language 1 from matching a "|l10:" marker.
        Dim s As String = "|l" & lng.ToString & ":"

        ' InStr is 1-based and returns 0 when the marker is not found. The Text compare makes
        ' "|L2:" match as well.
        Dim ix As Integer = InStr(txt, s, CompareMethod.Text)

        If ix > 0 Then

            ' ix plus the marker length is the first character after the colon.
            txt = Mid(txt, ix + s.Length)

            ix = InStr(txt, "|", CompareMethod.Text)

            ' Taking ix - 1 characters leaves out the bar that starts the next segment.
            If ix > 0 Then out = Left(txt, ix - 1) Else out = txt

        Else

            out = txt

        End If

        Return out

    End Function

    ''' <summary>
    ''' Aligns the main database cn with the system database. It asks for a language and imports
    ''' texts. It then patches, drops or refills each table of cn, copies in tables that exist only
    ''' in the system database, and copies translated texts into each panel database. Last, it
    ''' writes opt.upg=1 so that later starts return at once.
    ''' </summary>
    Public Sub AllineaDati(ByVal cfg As mEnvironment.tCfg, ByRef cn As OleDbConnection)

        Dim cnSys As New OleDbConnection
        OpenConnection(IO.Path.Combine(cfg.DirSys, cDB_Sys), cnSys)

        Dim cmd As New OleDbCommand("SELECT upg FROM opt", cnSys)
        Dim rec As OleDbDataReader = cmd.ExecuteReader
        ' A non-zero upg in the first opt row means alignment has already run, so everything is
        ' closed and the sub returns. An empty opt table falls through and alignment runs.
        If rec.HasRows Then

            rec.Read()

            If rec(0) <> 0 Then
                rec.Close() : cmd.Dispose() : EraseConnection(cnSys, False)
                Exit Sub
            End If

        End If
        rec.Close()
        cmd.Dispose()

        ' The language is read back from myCfg after the dialog closes and copied into cfg before
        ' the first import.
        fCfgLng.ShowDialog()

        cfg.SoftwareLanguage = myCfg.SoftwareLanguage

        ' First of two LanguageImport calls. The second, after the tables are copied, passes the
        ' two flags the other way round.
        LanguageImport(cfg, cn, True, False)

        ' DoEvents lets the progress form paint before the long schema work holds the UI thread.
        fPB_WELVANOR.Show()
        System.Windows.Forms.Application.DoEvents()

        ' With all four restrictions Nothing, the schema lists every object. Column 2 is the table
        ' name and column 3 the type, and keeping only "TABLE" leaves out views and system tables.
        Dim dt1 As DataTable = cnSys.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, {Nothing, Nothing, Nothing, Nothing})

        Dim lst1 As New ArrayList

        For i As Integer = 0 To dt1.Rows.Count - 1

            If dt1.Rows(i)(3) = "TABLE" Then

                lst1.Add(dt1.Rows(i)(2))

            End If

        Next

        Dim dt2 As DataTable = cn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, {Nothing, Nothing, Nothing, Nothing})

        Dim lst2 As New ArrayList

        For i As Integer = 0 To dt2.Rows.Count - 1

            If dt2.Rows(i)(3) = "TABLE" Then

                lst2.Add(dt2.Rows(i)(2))

            End If

        Next

        ' lstadd collects tables that exist in the system database but not in cn. opt is skipped
        ' so the upgrade flag stays only in the system database. Contains compares names exactly,
        ' so case matters.
        Dim lstadd As New ArrayList

        For i As Integer = 0 To lst1.Count - 1

            If lst1(i).ToString.ToLower <> "opt" Then

                If lst2.Contains(lst1(i)) = False Then

                    lstadd.Add(lst1(i))

                End If

            End If

        Next

        ' Every table of cn goes through one branch chosen by its lower-cased name. The label
        ' shows its Tag text followed by the table name being processed.
        For i As Integer = 0 To lst2.Count - 1

            fPB_WELVANOR.Label2.Text = fPB_WELVANOR.Label2.Tag + " " + lst2(i)

            System.Windows.Forms.Application.DoEvents()

            Select Case lst2(i).ToString.ToLower
                ' att gets eight columns p0..p7 when p0 is missing. The presence of p0 is taken to
                ' mean all eight exist.
                Case "att"

                    Dim dt As DataTable = cn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, {Nothing, Nothing, lst2(i), Nothing})
                    Dim found As Boolean = False
                    For j As Integer = 0 To dt.Rows.Count - 1
                        If dt.Rows(j)("COLUMN_NAME").ToString = "p0" Then found = True
                    Next

                    If Not found Then

                        Dim cmt As New OleDbCommand("", cn)

                        For kk As Integer = 0 To 7

                            ' Each new column is set to 0 at once, so existing rows don't keep
                            ' Null in it.
                            cmt.CommandText = "ALTER TABLE " & lst2(i) & " ADD COLUMN p" & kk.ToString & " SMALLINT UNSIGNED"
                            cmt.ExecuteNonQuery()
                            cmt.CommandText = "UPDATE " & lst2(i) & " SET p" & kk.ToString & "=0"
                            cmt.ExecuteNonQuery()

                        Next

                        cmt.Dispose()

                    End If

                    Dim cmd2 As New OleDbCommand("", cn)
                    ' dt0 is widened to VARCHAR(255) every time, whether or not the p columns were
                    ' just added.
                    cmd2.CommandText = "ALTER TABLE att ALTER COLUMN dt0 VARCHAR(255)"
                    cmd2.ExecuteNonQuery()


                ' These tables keep their data; no statement is run on them.
                Case "rubrica", "impianti", "rec", "txt", "opt"

                Case "txtpad", "txt_all", "txt_all_copia"

                    Dim cmd2 As New OleDbCommand("DROP TABLE " & lst2(i).ToString, cn)
                    cmd2.ExecuteNonQuery()
                    cmd2.Dispose()

                ' Rows with id>0 are replaced by every row of the table of the same name in the
                ' system database. Rows with id<=0 remain. SELECT * needs both tables to have the
                ' same columns in the same order.
                Case "eol", "mdm"

                    Dim cmd2 As New OleDbCommand("DELETE * FROM " & lst2(i) & " WHERE id>0", cn)
                    cmd2.ExecuteNonQuery()
                    cmd2.CommandText = "INSERT INTO " & lst2(i) & " SELECT * FROM [" & IO.Path.Combine(cfg.DirSys, cDB_Sys) & "]." & lst2(i)
                    cmd2.ExecuteNonQuery()
                    cmd2.Dispose()

                ' A missing cpy column is added first, so the table has it before the DELETE and
                ' the SELECT * refill run.
                Case "img", "obj_sty"

                    Dim dt As DataTable = cn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, {Nothing, Nothing, lst2(i), Nothing})
                    Dim found As Boolean = False
                    For j As Integer = 0 To dt.Rows.Count - 1
                        If dt.Rows(j)("COLUMN_NAME").ToString.ToLower = "cpy" Then found = True
                    Next

                    If Not found Then

                        Dim cmd3 As New OleDbCommand("", cn)
                        cmd3.CommandText = "ALTER TABLE " & lst2(i).ToString & " ADD COLUMN cpy VARCHAR(255)"
                        cmd3.ExecuteNonQuery()
                        cmd3.Dispose()

                    End If

                    Dim cmd2 As New OleDbCommand("DELETE * FROM " & lst2(i) & " WHERE id>0", cn)
                    cmd2.ExecuteNonQuery()
                    cmd2.CommandText = "INSERT INTO " & lst2(i) & " SELECT * FROM [" & IO.Path.Combine(cfg.DirSys, cDB_Sys) & "]." & lst2(i)
                    cmd2.ExecuteNonQuery()
                    cmd2.Dispose()

                ' Builds a list of every column except id, deletes the rows with sty>0, and
                ' inserts the system rows using that list. Example: columns id, sty and col give
                ' ",sty,col", and Mid from 2 gives "sty,col".
                Case "obj_sty_sts"

                    Dim dt As DataTable = cn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, {Nothing, Nothing, lst2(i), Nothing})
                    Dim flds As String = ""
                    For j As Integer = 0 To dt.Rows.Count - 1
                        If dt.Rows(j)("COLUMN_NAME").ToString <> "id" Then flds &= "," & dt.Rows(j)("COLUMN_NAME").ToString
                    Next

                    ' A table with no column besides id is left as it is.
                    If flds.Length > 0 Then

                        flds = Mid(flds, 2)

                        Dim cmd2 As New OleDbCommand("DELETE * FROM " & lst2(i).ToString & " WHERE sty>0", cn)
                        cmd2.ExecuteNonQuery()
                        cmd2.CommandText = "INSERT INTO " & lst2(i) & " SELECT " & flds & " FROM [" & IO.Path.Combine(cfg.DirSys, cDB_Sys) & "]." & lst2(i)
                        cmd2.ExecuteNonQuery()
                        cmd2.Dispose()

                    End If

                Case Else

                    ' Tables whose names start with an underscore are dropped instead of refilled.
                    If lst2(i).ToString.StartsWith("_") Then

                        Dim cmdDrop As New OleDbCommand("DROP TABLE " & lst2(i), cn)
                        cmdDrop.ExecuteNonQuery()
                        cmdDrop.Dispose()

                    Else

                        If lst2(i) = "pnl" Then
                            Dim dt As DataTable = cn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, {Nothing, Nothing, lst2(i), Nothing})
                            ' Three flags, indexes 0 to 2, record whether fw, chkv and chkvv
                            ' exist. Only the missing ones are added before the refill.
                            Dim flds(2) As Boolean
                            For j As Integer = 0 To dt.Rows.Count - 1
                                Select Case dt.Rows(j)("COLUMN_NAME").ToString.ToLower
                                    Case "fw"
                                        flds(0) = True
                                    Case "chkv"
                                        flds(1) = True
                                    Case "chkvv"
                                        flds(2) = True
                                End Select
                            Next
                            Dim cmdAlter As New OleDbCommand("", cn)
                            If flds(0) = False Then
                                cmdAlter.CommandText = "ALTER TABLE pnl ADD COLUMN fw SMALLINT UNSIGNED"
                                cmdAlter.ExecuteNonQuery()
                            End If
                            If flds(1) = False Then
                                cmdAlter.CommandText = "ALTER TABLE pnl ADD COLUMN chkv SMALLINT UNSIGNED"
                                cmdAlter.ExecuteNonQuery()
                            End If
                            If flds(2) = False Then
                                cmdAlter.CommandText = "ALTER TABLE pnl ADD COLUMN chkvv SMALLINT UNSIGNED"
                                cmdAlter.ExecuteNonQuery()
                            End If
                            cmdAlter.Dispose()
                        ElseIf lst2(i) = "pnl_serie" Then
                            Dim dt As DataTable = cn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, {Nothing, Nothing, lst2(i), Nothing})
                            Dim flds1 As Boolean = False
                            Dim flds2 As Boolean = False
                            For j As Integer = 0 To dt.Rows.Count - 1
                                If dt.Rows(j)("COLUMN_NAME").ToString.ToLower = "cpy" Then flds1 = True
                                If dt.Rows(j)("COLUMN_NAME").ToString.ToLower = "cvt" Then flds2 = True
                            Next
                            Dim cmdAlter As New OleDbCommand("", cn)
                            If flds1 = False Then
                                cmdAlter.CommandText = "ALTER TABLE pnl_serie ADD COLUMN cpy VARCHAR(255)"
                                cmdAlter.ExecuteNonQuery()
                            End If
                            If flds2 = False Then
                                cmdAlter.CommandText = "ALTER TABLE pnl_serie ADD COLUMN cvt SMALLINT UNSIGNED"
                                cmdAlter.ExecuteNonQuery()
                            End If
                            cmdAlter.Dispose()
                        End If

                        ' Every other table is emptied completely and refilled from the system
                        ' table of the same name.
                        Dim cmd3 As New OleDbCommand("DELETE * FROM " & lst2(i).ToString, cn)
                        cmd3.ExecuteNonQuery()
                        cmd3.CommandText = "INSERT INTO " & lst2(i).ToString & " SELECT * FROM [" & IO.Path.Combine(cfg.DirSys, cDB_Sys) & "]." & lst2(i)
                        cmd3.ExecuteNonQuery()
                        cmd3.Dispose()

                    End If


            End Select

        Next

        ' SELECT INTO creates each missing table in cn with the structure and rows of the system
        ' table.
        Dim cmd4 As New OleDbCommand
        cmd4.Connection = cn
        For i As Integer = 0 To lstadd.Count - 1

            cmd4.CommandText = "SELECT * INTO " & lstadd(i).ToString & " FROM [" & IO.Path.Combine(cfg.DirSys, cDB_Sys) & "]." & lstadd(i)
            cmd4.ExecuteNonQuery()

        Next

        cmd4.Dispose()

        ' Each pnl id names a panel database file called "<id>.mdb" in myCfg.DirSys. Files that
        ' don't exist are skipped below.
        Dim lst As New ArrayList
        cmd = New OleDbCommand("SELECT * FROM pnl", cnSys)
        rec = cmd.ExecuteReader
        Do While rec.Read
            lst.Add(rec("id"))
        Loop
        rec.Close()
        cmd.Dispose()

        ' The system connection is closed here, because cnSys is reused for each panel database
        ' and later reopened for the flag.
        EraseConnection(cnSys, False)

        Dim dbfile As String = ""
        For i As Integer = 0 To lst.Count - 1
            dbfile = Path.Combine(myCfg.DirSys, lst(i).ToString & ".mdb")
            If File.Exists(dbfile) Then
                cnSys = New OleDbConnection
                Call OpenConnection(dbfile, cnSys)
                ' Creates a temporary txt table in the panel database and fills it from the main
                ' database's txt. It is used to copy text into struct.txt and tbl.txt by matching
                ' lng to txt.id, and is then dropped.
                Dim cmd5 As New OleDbCommand("CREATE TABLE txt (id INT, txt VARCHAR(255))", cnSys)
                cmd5.ExecuteNonQuery()

                cmd5.CommandText = "INSERT INTO txt (id,txt) SELECT * FROM [" & cfg.PathDbMain & "].txt"
                cmd5.ExecuteNonQuery()

                ' Only rows with a positive lng are changed. Rows with lng 0 or below keep their
                ' own text.
                cmd5.CommandText = "UPDATE (struct LEFT JOIN txt ON struct.lng=txt.id) SET struct.txt=txt.txt WHERE struct.lng>0"
                cmd5.ExecuteNonQuery()

                cmd5.CommandText = "UPDATE (tbl LEFT JOIN txt ON tbl.lng=txt.id) SET tbl.txt=txt.txt WHERE tbl.lng>0"
                cmd5.ExecuteNonQuery()

                cmd5.CommandText = "DROP TABLE txt"
                cmd5.ExecuteNonQuery()

                cmd5.Dispose()
                EraseConnection(cnSys, False)
            End If
        Next

        ' Text 1373 from cn is shown on the progress form during the second language import.
        fPB_WELVANOR.Label2.Text = GetTXT(1373, cn)
        System.Windows.Forms.Application.DoEvents()

        LanguageImport(cfg, cn, False, True)

        fPB_WELVANOR.Close()

        ' The system database is reopened only to set upg=1. This is the last step, so an
        ' exception earlier leaves the flag at 0 and alignment runs again on the next start.
        OpenConnection(IO.Path.Combine(cfg.DirSys, cDB_Sys), cnSys)
        Dim cmd6 As New OleDbCommand("UPDATE opt SET upg=1", cnSys)
        cmd6.ExecuteNonQuery()
        cmd6.Dispose()

        EraseConnection(cnSys, False)

    End Sub

    ''' <summary>
    ''' Entry point. It derives every path from the executable folder: the parent folder is DirSys,
    ''' and its parent is the installation folder holding backup and archive. It then sets drawing
    ''' defaults, reads configuration and language, opens cnMain, aligns data and loads the layout.
    ''' Example: DirExe X\sys\bin without a trailing separator gives DirSys X\sys, installation
    ''' folder X, and database X\archive\obmain.mdb.
    ''' </summary>
    Public Sub Main()

        myCpy = "WELVANOR"

        ' AppContext switches are set before any other startup code runs, so the switch values are
        ' in place before that code runs.
        AppContext.SetSwitch("TestSwitch.LocalAppContext.DisableCaching", True)
        AppContext.SetSwitch("Switch.System.Net.DontEnableSchSendAuxRecord", True)

        Dim pth As String = GetCommandLine()

        ' Val gives 0 for a missing or non-numeric -test: value, which leaves TestMode off. Any
        ' non-zero number turns it on.
        myCfg.TestMode = Not Val(GetParameter(pth, "-test:")) = 0

        myCfg.DirExe = GetDirExe()
        myCfg.DirSys = Directory.GetParent(myCfg.DirExe).FullName
        Dim DirInstaz As String = Directory.GetParent(myCfg.DirSys).FullName

        myCfg.SoftwareName = GetSoftwareName(myCpy)

        myCfg.DirBck = Path.Combine(DirInstaz, "backup")
        myCfg.DirData = Path.Combine(DirInstaz, "archive")

        myCfg.DirImg = Path.Combine(myCfg.DirSys, "images")
        myCfg.DirImgSmall = Path.Combine(myCfg.DirImg, "small")
        ' Runs after all the directory fields are set and before the database paths are filled in.
        ' CheckSetupProgramFiles runs after those paths.
        CheckSetupProgramDirectories(myCpy, myCfg)

        ' Both database paths point to the same obmain.mdb in the archive folder.
        myCfg.PathDbSys = Path.Combine(myCfg.DirData, "obmain.mdb")
        myCfg.PathDbMain = Path.Combine(myCfg.DirData, "obmain.mdb")

        CheckSetupProgramFiles(myCpy, myCfg)

        With myCfgDrawing
            .Font = New System.Drawing.Font("AxFt01", 9.0!, System.Drawing.FontStyle.Regular)
            .FontBold = New System.Drawing.Font("AxFt01", 9.0!, System.Drawing.FontStyle.Bold)
            .HdrFont = New System.Drawing.Font("AxFt01", 14.0!, System.Drawing.FontStyle.Regular)
            .NoteFont = New System.Drawing.Font("AxFt01", 7.0!, System.Drawing.FontStyle.Regular)
            .BackColor = System.Drawing.SystemColors.Control
            .ForeColor = System.Drawing.SystemColors.ControlText
            .NoteBackColor = System.Drawing.SystemColors.ControlLight
            .NoteBackColor = System.Drawing.SystemColors.ControlDarkDark
            .NoteBackColor = System.Drawing.SystemColors.Control
            .NoteForeColor = System.Drawing.SystemColors.ControlDarkDark
        End With

        Get_CfgGeneral(myCfg.DirSys, myCfgGeneral, "")

        myCfg.SoftwareLanguage = Get_CfgLanguage(myCfg.DirSys, "")

        ' End stops the process when OpenConnection leaves cnMain as Nothing.
        OpenConnection(myCfg.PathDbSys, cnMain)
        If IsNothing(cnMain) Then End

        OpenConnection(myCfg.PathDbMain, cnMain)
        If IsNothing(cnMain) Then End

        myCfg.DirCfg = Path.Combine(myCfg.DirSys, "cfg")

        ' Runs on every start. Once opt.upg is non-zero, AllineaDati returns right after its first
        ' query.
        AllineaDati(myCfg, cnMain)

        If Directory.Exists(myCfg.DirCfg) = False Then Directory.CreateDirectory(myCfg.DirCfg)

        myCfg.SoftwareVersionID = 102

        Get_CfgLayout(myCfg.DirSys, myCfglayout, myCpy)

    End Sub

    ''' <summary>
    ''' Maps a table-type code to its base table name, and returns "" for codes not listed. Rubrica
    ''' and AccessTable both use rubrica; GetSQL tells their rows apart by lvl. The To range relies
    ''' on the numeric order of the enum members.
    ''' </summary>
    Public Function GetTbl(ByVal aType As Integer) As String

        Dim tbl As String = ""
        Select Case aType
            Case DrataRex.eTblType.Rubrica
                tbl = "rubrica"
            Case DrataRex.eTblType.AccessTable
                tbl = "rubrica"
            Case DrataRex.eTblType.Impianto
                tbl = "impianti"
            Case DrataRex.eTblType.Attivit
                tbl = "att"
            Case DrataRex.eTblType.EolGroup
                tbl = "eolgroup"
            Case DrataRex.eTblType.Rapportino
                tbl = "rpt"
            Case DrataRex.eTblType.Modem
                tbl = "mdm"
            Case DrataRex.eTblType.LingueVoci
                tbl = "txt"
            Case DrataRex.eTblType.Oggetto
                tbl = "obj"
            Case DrataRex.eTblType.Mappa
                tbl = "obj_map"
            Case DrataRex.eTblType.Stato
                tbl = "obj_sts"
            Case DrataRex.eTblType.Comando
                tbl = "obj_cmd"
            Case DrataRex.eTblType.Centrale
                tbl = "pnl"
            Case DrataRex.eTblType.Oggetto_Centrale
                tbl = "pnl_obj"
            Case DrataRex.eTblType.TblCentrale
                tbl = "tbl"
            Case DrataRex.eTblType.TblCalcCentrale
                tbl = "tblcalc"
            Case DrataRex.eTblType.MultiCentrali, _
                DrataRex.eTblType.MultiCentraliAllarmi To DrataRex.eTblType.MultiCentraliRipristini
                tbl = "eol"
            Case DrataRex.eTblType.Object_Style
                tbl = "obj_sty"
        End Select

        Return tbl

    End Function

    ''' <summary>
    ''' Builds the SELECT for a table-type code. A negative code selects rows with del&lt;&gt;0, and
    ''' a positive one rows with del&lt;=0. The sign is then dropped. Example: minus Rubrica gives
    ''' "SELECT * FROM rubrica WHERE del&lt;&gt;0 And lvl&lt;&gt;'...'". Only the rubrica, impianti
    ''' and att cases use the del filter; the other codes give the same SQL for either sign. Unknown
    ''' codes return "".
    ''' </summary>
    Public Function GetSQL(ByVal aType As Integer, Optional ByVal operid As Long = 0) As String

        Dim noc As String = ""
        If aType < 0 Then noc = "del<>0" Else noc = "del<=0"
        aType = Math.Abs(aType)

        Dim sSQL As String = ""

        Select Case aType

            Case DrataRex.eTblType.Rubrica
                ' lvl is stored through DB_Crypto, so the GUEST level name is passed through it
                ' before comparing. Rubrica excludes guest rows, while AccessTable keeps only
                ' them.
                sSQL = "SELECT * FROM rubrica WHERE " & noc & " And lvl<>'" & DB_Crypto(DrataRex.eLivelli.GUEST.ToString) & "'"
            Case DrataRex.eTblType.RubricaByID
                sSQL = "SELECT * FROM rubrica WHERE " & noc & " AND id=" & operid.ToString
            Case DrataRex.eTblType.AccessTable
                sSQL = "SELECT * FROM rubrica WHERE " & noc & " AND lvl='" & DB_Crypto(DrataRex.eLivelli.GUEST.ToString) & "'"
            Case DrataRex.eTblType.Impianto
                ' The prefix keeps del unambiguous, because the joined rubrica table also has a
                ' del column.
                noc = "impianti." & noc
                sSQL = "SELECT impianti.*, rubrica.name AS cliente FROM (impianti LEFT JOIN rubrica ON impianti.idr=rubrica.id) WHERE " & noc
            Case DrataRex.eTblType.Attivit
                sSQL = "SELECT * FROM att WHERE " & noc
            Case DrataRex.eTblType.EolGroup
                sSQL = "SELECT * FROM eolgroup"
            Case DrataRex.eTblType.Rapportino
                ' Inner joins leave out any rpt row whose group, contact or site row is missing.
                sSQL = "SELECT rpt.*, eolgroup.txt, rubrica.name AS contatto, rubrica.to0, rubrica.gsm, rubrica.email, impianti.name AS impianto FROM (((rpt INNER JOIN eolgroup ON rpt.ideolgroup=eolgroup.id) INNER JOIN rubrica ON rpt.idr=rubrica.id) INNER JOIN impianti ON rpt.idI=impianti.id)"
            Case DrataRex.eTblType.Modem
                sSQL = "SELECT * FROM mdm"
            Case DrataRex.eTblType.LingueVoci
                sSQL = "SELECT * FROM txt"
            Case DrataRex.eTblType.Oggetto
                sSQL = "SELECT * FROM obj"
            Case DrataRex.eTblType.Mappa
                ' Object rows come in the owning object's ord, then in their own obj_ord within
                ' the object.
                sSQL = "SELECT obj_map.* FROM (obj_map LEFT JOIN obj ON obj_map.obj=obj.obj) ORDER BY obj.ord, obj_map.obj_ord"
            Case DrataRex.eTblType.Stato
                sSQL = "SELECT obj_sts.* FROM (obj_sts LEFT JOIN obj ON obj_sts.obj=obj.obj) ORDER BY obj.ord, obj_sts.obj_ord"
            Case DrataRex.eTblType.Comando
                sSQL = "SELECT obj_cmd.* FROM (obj_cmd LEFT JOIN obj ON obj_cmd.obj=obj.obj) ORDER BY obj.ord, obj_cmd.obj_ord"
            Case DrataRex.eTblType.Centrale
                sSQL = "SELECT pnl.*, pnl_serie.txt AS serie FROM (pnl LEFT JOIN pnl_serie ON pnl.serie=pnl_serie.id)"
            Case DrataRex.eTblType.Oggetto_Centrale
                ' The inner join keeps only panel objects that have a matching obj row.
                Dim fields As String = "(pnl_obj INNER JOIN obj ON pnl_obj.obj=obj.obj)"
                sSQL = "SELECT pnl_obj.id, obj.ord, obj.obj, obj.txt, pnl_obj.maxi, pnl_obj.sb FROM " & fields
            Case DrataRex.eTblType.TblCentrale
                sSQL = "SELECT * FROM tbl WHERE idp=0"
            Case DrataRex.eTblType.TblCalcCentrale
                sSQL = "SELECT * FROM tblcalc WHERE idp=0"
            ' Multi-panel queries share one base. It joins eol to its category and protocol with
            ' inner joins, and to obj with a left join so that events without an object remain,
            ' with a Null link. It keeps only rows with eol.ob<>0. Each subtype then adds one
            ' filter, and a code with no case below gets none.
            Case DrataRex.eTblType.MultiCentrali, _
                DrataRex.eTblType.MultiCentraliAllarmi To DrataRex.eTblType.MultiCentraliRipristini, _
                DrataRex.eTblType.MultiCentraliSysPP To DrataRex.eTblType.MultiCentraliSysGS
                Dim fields As String
                fields = "(eol INNER JOIN eol_cat ON eol.cat=eol_cat.id)"
                fields = "(" & fields & " INNER JOIN eol_pro ON eol.prot=eol_pro.id)"
                fields = "(" & fields & " LEFT JOIN obj ON eol.obj=obj.obj)"
                sSQL = "SELECT eol.*, eol_pro.txt as protocollo, eol_cat.txt as categoria, eol_cat.backcolor, obj.txt AS link FROM " & fields & " WHERE eol.ob<>0"
                Select Case aType
                    Case DrataRex.eTblType.MultiCentraliAllarmi
                        sSQL &= " AND eol.cat=" & CInt(DrataRex.EolCategories.Allarmi)
                    Case DrataRex.eTblType.MultiCentraliTecnici
                        sSQL &= " AND eol.cat=" & CInt(DrataRex.EolCategories.Tecnici)
                    Case DrataRex.eTblType.MultiCentraliVari
                        sSQL &= " AND eol.cat=" & CInt(DrataRex.EolCategories.Vari)
                    Case DrataRex.eTblType.MultiCentraliCodici
                        sSQL &= " AND eol.cat=" & CInt(DrataRex.EolCategories.Codici)
                    Case DrataRex.eTblType.MultiCentraliRipristini
                        sSQL &= " AND eol.cat=" & CInt(DrataRex.EolCategories.Ripristini)
                    Case DrataRex.eTblType.MultiCentraliAutotest
                        sSQL &= " AND eol.cat=" & CInt(DrataRex.EolCategories.Autotest)
                    Case DrataRex.eTblType.MultiCentraliONOFF
                        sSQL &= " AND eol.cat=" & CInt(DrataRex.EolCategories.ONOFF)
                    Case DrataRex.eTblType.MultiCentraliZonaMancante
                        ' Rows with an empty or Null code_att are left out.
                        sSQL &= " AND eol.code_att<>''"
                    Case DrataRex.eTblType.MultiCentraliSysPP
                        sSQL &= " AND eol.prot=1"
                    Case DrataRex.eTblType.MultiCentraliSysPB
                        sSQL &= " AND eol.prot=4"
                    ' Both subtypes select protocol 0.
                    Case DrataRex.eTblType.MultiCentraliSysGS, DrataRex.eTblType.MultiCentraliSysTL
                        sSQL &= " AND eol.prot=0"
                End Select
            Case DrataRex.eTblType.Object_Style
                sSQL = "SELECT obj_sty.* FROM (obj_sty LEFT JOIN obj ON obj_sty.obj=obj.obj) ORDER BY obj.ord"
        End Select

        Return sSQL

    End Function

    ''' <summary>
    ''' Brings forward an open form of the same type whose Tag equals sSQL, so one SQL string never
    ''' opens two windows. Otherwise it creates the form as an MDI child of fParent, with the SQL in
    ''' Tag as its key. fm is Object, so Tag is read late-bound.
    ''' </summary>
    Public Function OpenAnag(ByRef vCN As OleDbConnection, sSQL As String, AnagType As Integer, fParent As Form) As fAnag_WELVANOR

        For Each fm As Object In System.Windows.Forms.Application.OpenForms

            If fm.GetType.Name.ToLower = "fanag_welvanor" Then
                If fm.Tag = sSQL Then
                    fm.Focus()
                    Return fm
                End If
            End If

        Next

        Dim apt As New fAnag_WELVANOR
        apt.myCn = vCN
        apt.mySql = sSQL
        apt.myType = AnagType
        apt.Tag = sSQL
        apt.MdiParent = fParent
        apt.Show()
        Return apt

    End Function

    ''' <summary>
    ''' Same reuse rule keyed on the file path in Tag. The new form is not given an MDI parent, so
    ''' it opens as a top-level window.
    ''' </summary>
    Public Function OpenPrgValAna(ByVal sPrgFile As String, comm As cComm2) As fPrgValAna

        For Each fm As Object In System.Windows.Forms.Application.OpenForms

            If fm.GetType.Name.ToLower = "fprgvalana" Then
                If fm.Tag = sPrgFile Then
                    fm.Focus()
                    Return fm
                End If
            End If

        Next

        Dim apt As New fPrgValAna
        apt.Tag = sPrgFile
        apt.Caller = comm
        apt.Show()
        Return apt

    End Function

    ''' <summary>
    ''' Closes every open form of this type, whatever its Tag. The loop runs backwards because Close
    ''' removes the form from OpenForms and shifts the later indexes.
    ''' </summary>
    Public Sub ClosePrgValAna(ByVal sPrgFile As String)

        For i As Integer = Application.OpenForms.Count - 1 To 0 Step -1

            If System.Windows.Forms.Application.OpenForms(i).GetType.Name.ToLower = "fprgvalana" Then
                Application.OpenForms(i).Close()
            End If

        Next

    End Sub

    ''' <summary>
    ''' Opens a file by extension and returns silently for an empty or missing path. For .prg and
    ''' .mem files the first byte is a panel id, which must exist in pnl; a .prg must also match
    ''' cpy. Other extensions are passed to the shell through Process.Start.
    ''' </summary>
    Public Sub OpenFile(ByVal cpy As String, ByVal sPath As String, fParent As Form, Optional ByVal sAnagName As String = "", Optional ByVal sFavPath As String = "")

        If sPath = "" Then Exit Sub

        If Not File.Exists(sPath) Then Exit Sub

        ' Wait cursor for the file read and query. It is restored at the end on every path that
        ' gets past the two early exits.
        Cursor.Current = Cursors.WaitCursor

        Select Case My.Computer.FileSystem.GetFileInfo(sPath).Extension.ToLower
            Case ".prg"

                Dim buf() As Byte = File.ReadAllBytes(sPath)

                ' Single quotes in cpy are doubled so the value stays inside the literal. LIKE
                ' lets cpy contain wildcards.
                Dim cnd As String = "(cpy LIKE '" & Replace(cpy, "'", "''") & "')"

                ' Example: a .prg whose first byte is 12 queries pnl for id 12, and the file opens
                ' only if the id read back is 12.
                cnd = "SELECT id FROM pnl WHERE (id=" & buf(0).ToString & ") AND " & cnd

                Dim itm As Long = Val(GetFieldValue(cnd, "id", cnMain))

                If itm = buf(0) Then

                    OpenPrg(sPath, fParent)

                Else

                    ' Message 816 is shown when the panel id is not found. The returned text is
                    ' not used further.
                    Dim result As String = MsgBox(GetTXT(816, cnMain), MsgBoxStyle.OkOnly, myCfg.SoftwareName).ToString.ToLower

                End If

            Case ".mem"

                Dim buf() As Byte = File.ReadAllBytes(sPath)

                ' .mem files are checked on the panel id alone, with no cpy condition.
                Dim itm As Long = Val(GetFieldValue("SELECT id FROM pnl WHERE id=" & buf(0).ToString, "id", cnMain))

                If itm = buf(0) Then

                    If File.Exists(sFavPath) Then

                        buf = File.ReadAllBytes(sFavPath)

                        ' The optional program file must begin with the same panel byte as the
                        ' memory file. If not, it is dropped with message 2096, and OpenMem
                        ' receives an empty program path.
                        If Not buf(0) = itm Then

                            sFavPath = ""
                            Dim result As String = MsgBox(GetTXT(2096, cnMain), MsgBoxStyle.OkOnly, myCfg.SoftwareName).ToString.ToLower

                        End If

                    End If

                    OpenMem(sPath, sFavPath, fParent)

                Else

                    Dim result As String = MsgBox(GetTXT(816, cnMain), MsgBoxStyle.OkOnly, myCfg.SoftwareName).ToString.ToLower

                End If

            Case Else

                Call Process.Start(sPath)

        End Select

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Brings forward an open form of this type showing panel id, or creates one as an MDI child.
    ''' myID is read late-bound through Object, and late-bound names ignore case.
    ''' </summary>
    Public Function OpenPnl_WELVANOR(id As Long, fParent As Form) As fPnl_WELVANOR

        For Each fm As Object In System.Windows.Forms.Application.OpenForms

            If fm.GetType.Name.ToLower = "fpnl_welvanor" Then
                If fm.myID = id Then
                    fm.Focus()
                    Return fm
                End If
            End If

        Next

        Dim app As New fPnl_WELVANOR
        app.myID = id
        app.MdiParent = fParent
        app.Show()

        Return app

    End Function

    ''' <summary>
    ''' Keyed on the program file path. fm.myprgfile reaches myPrgFile because late-bound member
    ''' names ignore case.
    ''' </summary>
    Public Function OpenPrg(prgpath As String, fParent As Form) As fPrg_WELVANOR

        For Each fm As Object In System.Windows.Forms.Application.OpenForms

            If fm.GetType.Name.ToLower = "fprg_welvanor" Then
                If fm.myprgfile = prgpath Then
                    fm.Focus()
                    Return fm
                End If
            End If

        Next

        Dim app As New fPrg_WELVANOR
        app.myPrgFile = prgpath
        app.MdiParent = fParent
        app.Show()

        Return app

    End Function

    ''' <summary>
    ''' Keyed on the pair of memory and program paths, so the same memory file with a different
    ''' program file opens a separate window.
    ''' </summary>
    Public Function OpenMem(mempath As String, prgpath As String, fParent As Form) As fMem_WELVANOR

        For Each fm As Object In System.Windows.Forms.Application.OpenForms

            If fm.GetType.Name.ToLower = "fmem_welvanor" Then
                If fm.mymemfile = mempath And fm.myprgfile = prgpath Then
                    fm.Focus()
                    Return fm
                End If
            End If

        Next

        Dim app As New fMem_WELVANOR
        app.myPrgFile = prgpath
        app.myMemFile = mempath
        app.MdiParent = fParent
        app.Show()

        Return app

    End Function

    ''' <summary>
    ''' Adds four command rows under the struct node id, taken from the GR commands with mw=1 in
    ''' obj_ord order. They get ids id+1 to id+4, ord 0 to 3 and upper-cased text; cmd is the
    ''' command id and cmdix is ix. NewMW spaces group nodes five ids apart, so these four ids are
    ''' always free. Example: node 20 gets commands 21 to 24.
    ''' </summary>
    Private Sub InsertGroupCommand(ix As Integer, id As Long, ByVal cmd As OleDbCommand)

        Dim cmd2 As New OleDbCommand("SELECT * FROM obj_cmd WHERE mw=1 AND obj='GR' ORDER BY obj_ord", cnMain)
        Dim rec2 As OleDbDataReader = cmd2.ExecuteReader
        If rec2.HasRows Then

            rec2.Read()
            ' Quotes in the command text are doubled so the literal stays intact.
            cmd.CommandText = "INSERT INTO struct (id,idp,ord,txt,obj,objix, cmd, cmdix) VALUES (" & (id + 1).ToString & "," & id.ToString & ",0,'" & Replace(rec2("txt").ToString.ToUpper, "'", "''") & "','',0," & rec2("id").ToString & "," & ix.ToString & ")"
            cmd.ExecuteNonQuery()

            rec2.Read()
            cmd.CommandText = "INSERT INTO struct (id,idp,ord,txt,obj,objix, cmd, cmdix) VALUES (" & (id + 2).ToString & "," & id.ToString & ",1,'" & Replace(rec2("txt").ToString.ToUpper, "'", "''") & "','',0," & rec2("id").ToString & "," & ix.ToString & ")"
            cmd.ExecuteNonQuery()

            rec2.Read()
            cmd.CommandText = "INSERT INTO struct (id,idp,ord,txt,obj,objix, cmd, cmdix) VALUES (" & (id + 3).ToString & "," & id.ToString & ",2,'" & Replace(rec2("txt").ToString.ToUpper, "'", "''") & "','',0," & rec2("id").ToString & "," & ix.ToString & ")"
            cmd.ExecuteNonQuery()

            rec2.Read()
            cmd.CommandText = "INSERT INTO struct (id,idp,ord,txt,obj,objix, cmd, cmdix) VALUES (" & (id + 4).ToString & "," & id.ToString & ",3,'" & Replace(rec2("txt").ToString.ToUpper, "'", "''") & "','',0," & rec2("id").ToString & "," & ix.ToString & ")"
            cmd.ExecuteNonQuery()

            rec2.Read()

        End If
        rec2.Close()
        cmd2.Dispose()

    End Sub

    ''' <summary>
    ''' Same as the group version, but with the first three ZO commands at id+1 to id+3. This fits
    ''' the four-id spacing of zone nodes in NewMW.
    ''' </summary>
    Private Sub InsertZoneCommand(ix As Integer, id As Long, ByVal cmd As OleDbCommand)

        Dim cmd2 As New OleDbCommand("SELECT * FROM obj_cmd WHERE mw=1 AND obj='ZO' ORDER BY obj_ord", cnMain)
        Dim rec2 As OleDbDataReader = cmd2.ExecuteReader
        If rec2.HasRows Then

            rec2.Read()
            cmd.CommandText = "INSERT INTO struct (id,idp,ord,txt,obj,objix, cmd, cmdix) VALUES (" & (id + 1).ToString & "," & id.ToString & ",0,'" & Replace(rec2("txt").ToString.ToUpper, "'", "''") & "','',0," & rec2("id").ToString & "," & ix.ToString & ")"
            cmd.ExecuteNonQuery()

            rec2.Read()
            cmd.CommandText = "INSERT INTO struct (id,idp,ord,txt,obj,objix, cmd, cmdix) VALUES (" & (id + 2).ToString & "," & id.ToString & ",1,'" & Replace(rec2("txt").ToString.ToUpper, "'", "''") & "','',0," & rec2("id").ToString & "," & ix.ToString & ")"
            cmd.ExecuteNonQuery()

            rec2.Read()
            cmd.CommandText = "INSERT INTO struct (id,idp,ord,txt,obj,objix, cmd, cmdix) VALUES (" & (id + 3).ToString & "," & id.ToString & ",2,'" & Replace(rec2("txt").ToString.ToUpper, "'", "''") & "','',0," & rec2("id").ToString & "," & ix.ToString & ")"
            cmd.ExecuteNonQuery()

        End If
        rec2.Close()
        cmd2.Dispose()

    End Sub

    ''' <summary>
    ''' Creates a .mw database next to the program file from the template mw.mdb and returns its
    ''' path, or "" on any early exit. It reads the zone-to-group bitmaps from the program bytes. It
    ''' then builds the struct tree: HOME and INFO, root group nodes, groups with commands under
    ''' HOME, each zone under its first group, and fixed status nodes under INFO. Last, it rebuilds
    ''' base with one row per object instance.
    ''' </summary>
    Public Function NewMW(prg As String, buf As List(Of Byte), cn As OleDbConnection, sysdir As String, cnS As OleDbConnection) As String

        If Not File.Exists(prg) Then Return ""

        Dim flds As String = ""
        Dim flds2 As String = ""
        Dim i As Integer = 0

        Dim sysmwfile As String = IO.Path.Combine(sysdir, "mw.mdb")

        If Not File.Exists(sysmwfile) Then Return ""

        Dim mwfile As String = Path.GetFileNameWithoutExtension(prg) & ".mw"

        ' GetFirstFileName picks the target name in the program's folder, based on the program's
        ' name with the .mw extension.
        mwfile = GetFirstFileName(Path.GetDirectoryName(prg), mwfile)

        File.Copy(sysmwfile, mwfile)

        If Not File.Exists(mwfile) Then Return ""

        ' If the caller passes no bytes, the whole program file is read. Byte 0 is the panel id
        ' used throughout.
        If buf Is Nothing Then

            buf = New List(Of Byte)
            buf.AddRange(System.IO.File.ReadAllBytes(prg))

        End If

        ' Without a caller connection, the panel's own "<byte 0>.mdb" in sysdir is opened.
        ' closeconn then makes sure that connection is closed once the offsets are read.
        Dim closeconn As Boolean = cn Is Nothing

        If closeconn Then

            sysmwfile = IO.Path.Combine(sysdir, buf(0).ToString & ".mdb")
            If Not File.Exists(sysmwfile) Then Return ""

            cn = New OleDbConnection
            OpenConnection(sysmwfile, cn)

        End If

        Dim obj As String = "GR"
        Dim objpath As String = ""
        Dim rec As OleDbDataReader
        Dim cmd As OleDbCommand
        Dim ofs1_tempi As Integer = 0
        Dim ofs2_tempi As Integer = 0
        Dim ofs3_tempi As Integer = 0
        Dim totM As Integer = 0

        ' tblcalc2 of the struct row with idH '[cdir GR txt]' is the parent id of the tblcalc rows
        ' describing the group bitmaps. An empty value aborts.
        sysmwfile = GetFieldValue("SELECT tblcalc2 FROM struct WHERE idH='[cdir " & obj & " txt]'", "tblcalc2", cn)

        If sysmwfile.Length = 0 Then
            If closeconn Then EraseConnection(cn, False)
            Return ""
        End If

        ' The first three rows by id give the byte offsets (sb) of three bitmaps. The third row's
        ' offsetrip gives totM, the number of bytes between one zone's entries and the next.
        cmd = New OleDbCommand("SELECT * FROM tblcalc WHERE idP=" & sysmwfile & " ORDER BY id", cn)
        rec = cmd.ExecuteReader

        If rec.HasRows Then

            rec.Read()
            ofs1_tempi = rec("sb")

            rec.Read()
            ofs2_tempi = rec("sb")

            rec.Read()
            ofs3_tempi = rec("sb")
            totM = rec("offsetrip")

        End If

        rec.Close()
        cmd.Dispose()

        If closeconn Then EraseConnection(cn, False)

        ' Any zero means the layout is unknown, so no bit test is attempted.
        If ofs1_tempi = 0 Or ofs2_tempi = 0 Or ofs3_tempi = 0 Or totM = 0 Then Return ""

        Dim cmnew As OleDbConnection
        cmnew = New OleDbConnection
        OpenConnection(mwfile, cmnew)
        cmd = New OleDbCommand
        cmd.Connection = cmnew

        ' The template's options row takes this panel id, and its struct content is cleared before
        ' the tree is built.
        cmd.CommandText = "UPDATE options SET pnl=" & buf(0).ToString
        cmd.ExecuteNonQuery()
        cmd.ExecuteNonQuery()
        cmd.CommandText = "DELETE * FROM struct"
        cmd.ExecuteNonQuery()

        Dim id As Long = 1
        objpath = "HOME"
        cmd.CommandText = "INSERT INTO struct (id,idp,ord,txt,ho) VALUES (" & id.ToString & ",0," & (id - 1).ToString & ",'" & objpath & "',1)"
        cmd.ExecuteNonQuery()

        id = 2
        objpath = "INFO"
        cmd.CommandText = "INSERT INTO struct (id,idp,ord,txt,ho) VALUES (" & id.ToString & ",0," & (id - 1).ToString & ",'" & objpath & "',2)"
        cmd.ExecuteNonQuery()

        ' maxi is a count, so subtracting 1 gives the last 0-based index. The arrays below hold
        ' maxi entries per dimension.
        Dim lastZone As Integer = GetFieldValue("SELECT maxi FROM pnl_obj WHERE obj='ZO' AND pnl=" & buf(0).ToString, "maxi", cnS) - 1
        Dim lastGroup As Integer = GetFieldValue("SELECT maxi FROM pnl_obj WHERE obj='GR' AND pnl=" & buf(0).ToString, "maxi", cnS) - 1

        Dim tblzg(lastZone, lastGroup) As Integer
        Dim G(lastGroup) As Byte
        Dim sG(lastGroup) As String
        Dim Z(lastZone, lastGroup) As Byte

        For jz As Integer = 0 To lastZone
            For jg As Integer = 0 To lastGroup

                ' Zone jz belongs to group jg if bit jg is set in any of the three bitmaps.
                ' Example: totM 4, jz 2 and jg 11 read byte offset+8+1 with mask 2^3 = 8.
                If ((buf(ofs1_tempi + totM * jz + (jg \ 8)) And (2 ^ (jg Mod 8))) <> 0) _
                    Or ((buf(ofs2_tempi + totM * jz + (jg \ 8)) And (2 ^ (jg Mod 8))) <> 0) _
                    Or ((buf(ofs3_tempi + totM * jz + (jg \ 8)) And (2 ^ (jg Mod 8))) <> 0) Then
                    G(jg) = 1
                    Z(jz, jg) = 1

                Else

                    Z(jz, jg) = 0

                End If

            Next
        Next

        Dim id0 As Integer = 3
        Dim id0c As Integer = 0
        Dim ix As Integer = 0

        ' G has lastGroup+1 entries, so every group index is visited.
        For jg As Integer = 0 To G.Count - 1

            If G(jg) = 1 Then

                ' A root node's id is 3 plus the group index, even when earlier groups are
                ' skipped. Only ord (id0c) is packed. Zone nodes later use jg+3 as their parent
                ' id.
                id = id0 + jg
                sG(jg) = Prg_GetObjTxt2(obj, jg + 1, buf, "obj")

                cmd.CommandText = "INSERT INTO struct (id,idp,ord,txt) VALUES (" & id.ToString & ",0," & id0c.ToString & ",'" & Replace(sG(jg), "'", "''") & "')"
                id0c += 1
                cmd.ExecuteNonQuery()

            End If

        Next

        ' The next free id is one past the highest id already in struct.
        id0 = GetFieldValue("SELECT max(id) AS totale FROM struct", "totale", cmnew)
        id0 += 1

        obj = "GR"

        id0c = 0

        Dim idt_obj As Long = GetFieldValue("SELECT id FROM obj_sty WHERE obj='" & obj & "' AND def=1", "id", cnS)

        For jg As Integer = 0 To G.Count - 1

            If G(jg) = 1 Then

                ' Group nodes under HOME (idp 1) are five ids apart: the node plus the four rows
                ' from InsertGroupCommand. Example: id0 8 gives group 0 id 8 with commands 9 to
                ' 12, and group 1 id 13.
                id = id0 + 5 * jg

                ' cmd -1 with cmdix jg+3 links this node to the group's root node created above.
                cmd.CommandText = "INSERT INTO struct (id,idp,ord,txt,sty,obj,objix,cmd,cmdix) VALUES (" & id.ToString & ",1," & id0c.ToString & ",'" & Replace(sG(jg), "'", "''") & "'," & idt_obj.ToString & ",'" & obj & "'," & (jg + 1).ToString & "," & (-1).ToString & "," & (jg + 3).ToString & ")"

                cmd.ExecuteNonQuery()

                InsertGroupCommand(jg + 1, id, cmd)

                id0c += 1

            End If

        Next

        obj = "ZO"
        id0c = 0
        ' Zones take the first ZO style in ord order, while groups took the style marked def=1.
        idt_obj = GetFieldValue("SELECT id FROM obj_sty WHERE obj='" & obj & "' ORDER BY ord", "id", cnS)
        id0 = GetFieldValue("SELECT max(id) AS totale FROM struct", "totale", cmnew)
        id0 += 1

        For jz As Integer = 0 To lastZone

            For jg As Integer = 0 To lastGroup

                ' Exit For adds each zone only once, under the first group that contains it, at
                ' parent id jg+3. Zones in no group are not added.
                If Z(jz, jg) = 1 Then

                    ' Zone ids are four apart: the node plus three rows from InsertZoneCommand.
                    id = id0 + 4 * jz
                    objpath = Prg_GetObjTxt2(obj, jz + 1, buf, "obj")

                    cmd.CommandText = "INSERT INTO struct (id,idp,ord,txt,sty,obj,objix,cmd,cmdix) VALUES (" & id.ToString & "," & (jg + 3).ToString & "," & id0c.ToString & ",'" & Replace(objpath, "'", "''") & "'," & idt_obj.ToString & ",'" & obj & "'," & (jz + 1).ToString & ",0,0)"

                    cmd.ExecuteNonQuery()

                    InsertZoneCommand(jz + 1, id, cmd)

                    id0c += 1

                    Exit For

                End If

            Next

        Next

        ' The INFO children (idp 2) are appended after the highest id, one at a time with ord 0 to
        ' 4. Each takes its style from obj_sty except the first, which uses style 1, cmd 38 and
        ' cmdix 1.
        id0 = GetFieldValue("SELECT max(id) AS totale FROM struct", "totale", cmnew)
        id0 += 1

        id = id0
        id0c = 0
        obj = ""
        objpath = "Memoria eventi"
        idt_obj = 1
        cmd.CommandText = "INSERT INTO struct (id,idp,ord,txt,sty,obj,objix,cmd,cmdix) VALUES (" & id.ToString & ",2," & id0c.ToString & ",'" & objpath & "', " & idt_obj.ToString & ",'" & obj & "',0,38,1)"
        cmd.ExecuteNonQuery()

        id0 = GetFieldValue("SELECT max(id) AS totale FROM struct", "totale", cmnew)
        id0 += 1
        id = id0
        id0c = 1
        obj = "PP"
        objpath = "Alimentazione centrale"
        idt_obj = GetFieldValue("SELECT id FROM obj_sty WHERE obj='PP'", "id", cnS)

        cmd.CommandText = "INSERT INTO struct (id,idp,ord,txt,sty,obj,objix,cmd,cmdix) VALUES (" & id.ToString & ",2," & id0c.ToString & ",'" & objpath & "', " & idt_obj.ToString & ",'" & obj & "',1,0,0)"
        cmd.ExecuteNonQuery()

        id0 = GetFieldValue("SELECT max(id) AS totale FROM struct", "totale", cmnew)
        id0 += 1
        id = id0
        id0c = 2
        obj = "PB"
        objpath = "Batteria centrale"
        idt_obj = GetFieldValue("SELECT id FROM obj_sty WHERE obj='PB'", "id", cnS)

        cmd.CommandText = "INSERT INTO struct (id,idp,ord,txt,sty,obj,objix,cmd,cmdix) VALUES (" & id.ToString & ",2," & id0c.ToString & ",'" & objpath & "', " & idt_obj.ToString & ",'" & obj & "',1,0,0)"
        cmd.ExecuteNonQuery()

        id0 = GetFieldValue("SELECT max(id) AS totale FROM struct", "totale", cmnew)
        id0 += 1
        id = id0
        id0c = 3
        obj = "TL"
        objpath = "Linea PSTN"
        idt_obj = GetFieldValue("SELECT id FROM obj_sty WHERE obj='TL'", "id", cnS)

        cmd.CommandText = "INSERT INTO struct (id,idp,ord,txt,sty,obj,objix,cmd,cmdix) VALUES (" & id.ToString & ",2," & id0c.ToString & ",'" & objpath & "', " & idt_obj.ToString & ",'" & obj & "',1,0,0)"
        cmd.ExecuteNonQuery()

        id0 = GetFieldValue("SELECT max(id) AS totale FROM struct", "totale", cmnew)
        id0 += 1

        id = id0
        id0c = 4
        obj = "GS"
        objpath = "Segnale GSM"
        idt_obj = GetFieldValue("SELECT id FROM obj_sty WHERE obj='GS'", "id", cnS)

        cmd.CommandText = "INSERT INTO struct (id,idp,ord,txt,sty,obj,objix,cmd,cmdix) VALUES (" & id.ToString & ",2," & id0c.ToString & ",'" & objpath & "', " & idt_obj.ToString & ",'" & obj & "',1,0,0)"
        cmd.ExecuteNonQuery()

        ' base is rebuilt from scratch from the panel's objects.
        cmd.CommandText = "DELETE * FROM base"
        cmd.ExecuteNonQuery()

        Dim cmdS As OleDbCommand
        cmdS = New OleDbCommand
        cmdS.Connection = cnS

        Dim recS As OleDbDataReader

        ' Objects configured for this panel with mw<>0, in obj.ord. maxi gives the number of
        ' instances of each.
        Dim cmdP As New OleDbCommand("SELECT * FROM (pnl_obj INNER JOIN obj ON pnl_obj.obj=obj.obj) WHERE pnl_obj.pnl=" & buf(0).ToString & " AND obj.mw<>0 ORDER BY obj.ord", cnS)
        Dim recP As OleDbDataReader = cmdP.ExecuteReader

        While recP.Read

            Dim instances As Integer = recP("maxi")
            ' maxi 0 is treated as a single instance.
            If instances = 0 Then instances = 1

            flds = ""
            flds2 = ""
            ix = 0

            ' Builds the column list and the value list together, so each cmd column stays paired
            ' with its text. obj_ord 0 maps to column cmd1.
            cmdS.CommandText = "SELECT * FROM obj_cmd WHERE obj='" & recP("obj.obj") & "' AND mw<>0 ORDER BY obj_ord"
            recS = cmdS.ExecuteReader
            If recS.HasRows Then
                Do While recS.Read
                    flds &= ", cmd" & (recS("obj_ord") + 1).ToString
                    flds2 &= ", '" & Replace(recS("txt").ToString.ToUpper, "'", "''") & "'"
                    ix += 1
                Loop

            End If
            recS.Close()

            Dim desc As String = ""

            For jx As Integer = 1 To instances

                ' sb 0 means the program bytes hold no name for this object. The generic obj.txt
                ' is used, numbered when there is more than one instance.
                If recP("sb") = 0 Then
                    objpath = GetFieldValue("SELECT txt FROM obj WHERE obj='" & recP("obj.obj") & "'", "txt", cnMain)
                    If instances > 1 Then objpath &= " " & jx.ToString
                    desc = objpath
                Else
                    ' Otherwise the name is read from the program buffer, and the description gets
                    ' a zero-padded instance number. Example: 120 instances and jx 7 give width 3,
                    ' "0007" trimmed to "007", then "007 - name".
                    objpath = Prg_GetObjTxt(jx, recP("tbl"), recP("nb"), recP("sb"), recP("offset"), buf)
                    desc = Right(StrDup(instances.ToString.Length, "0") & jx.ToString, instances.ToString.Length) & " - " & objpath
                End If

                cmd.CommandText = "INSERT INTO base (obj, objix, txtprg, txt " & flds & ") VALUES ('" & recP("obj.obj") & "'," & CStr(jx) & ",'" & Replace(desc, "'", "''") & "','" & Replace(objpath, "'", "''") & "'" & flds2 & ")"

                cmd.ExecuteNonQuery()

            Next

        End While

        cmdS.Dispose()
        recP.Close()
        cmdP.Dispose()

        cmd.Dispose()

        EraseConnection(cmnew, False)

        Return mwfile

    End Function

    ''' <summary>
    ''' Tag holds the last applied size, so a repeated call returns early. Sizes other than 16 and
    ''' 48 become 32.
    ''' </summary>
    Public Sub Set_Toolbar_Size(tlb As ToolStrip, iconsize As Integer)

        If Val(tlb.Tag) = iconsize Then Exit Sub

        If iconsize <> 16 And iconsize <> 48 Then iconsize = 32
        Dim sz As New Size(iconsize, iconsize)
        tlb.ImageScalingSize = sz
        For i As Integer = 0 To tlb.Items.Count - 1
            ' Setting ImageScaling to None and then back to SizeToFit makes each item pick up the
            ' new ImageScalingSize.
            tlb.Items(i).ImageScaling = ToolStripItemImageScaling.None
            tlb.Items(i).ImageScaling = ToolStripItemImageScaling.SizeToFit
        Next

        tlb.Tag = iconsize.ToString

    End Sub

    ''' <summary>
    ''' Undoes any earlier merge into the main toolbar and shows that toolbar only in MDI mode. In
    ''' MDI mode it merges in the toolbar of the active child, if the child is one of the five known
    ''' form types.
    ''' </summary>
    Public Sub Set_MainToolbar_MDI(mdi As Integer)

        ToolStripManager.RevertMerge(fMain_WELVANOR.tlb)

        fMain_WELVANOR.tlb.Visible = (mdi <> 0)

        If Not IsNothing(fMain_WELVANOR.ActiveMdiChild) And mdi <> 0 Then

            Select Case LCase(fMain_WELVANOR.ActiveMdiChild.Name)
                Case "fanag_welvanor"
                    Dim frm As fAnag_WELVANOR = fMain_WELVANOR.ActiveMdiChild
                    ToolStripManager.Merge(frm.tlb, fMain_WELVANOR.tlb)
                Case "fpnl_welvanor"
                    Dim frm As fPnl_WELVANOR = fMain_WELVANOR.ActiveMdiChild
                    ToolStripManager.Merge(frm.tlb, fMain_WELVANOR.tlb)
                Case "fprg_welvanor"
                    Dim frm As fPrg_WELVANOR = fMain_WELVANOR.ActiveMdiChild
                    ToolStripManager.Merge(frm.tlb, fMain_WELVANOR.tlb)
                Case "fmem_welvanor"
                    Dim frm As fMem_WELVANOR = fMain_WELVANOR.ActiveMdiChild
                    ToolStripManager.Merge(frm.tlb, fMain_WELVANOR.tlb)
                Case "ftrash_welvanor"
                    Dim frm As fTrash_WELVANOR = fMain_WELVANOR.ActiveMdiChild
                    ToolStripManager.Merge(frm.tlb, fMain_WELVANOR.tlb)
            End Select

        End If

    End Sub

    Public Sub Set_Toolbar_MDI(tlb As ToolStrip, mdi As Integer)

        ' In MDI mode the child's toolbar is hidden, because its items are merged into the main
        ' toolbar.
        tlb.Visible = (mdi = 0)

    End Sub

    Public Sub Set_MainMenu_MDI(mdi As Integer)

        Dim itm As ToolStripMenuItem
        itm = fMain_WELVANOR.mnu.Items(0)
        ' The separator shows only in MDI mode with at least one form open besides the main one.
        fMain_WELVANOR.mnuSep.Visible = (mdi <> 0 And System.Windows.Forms.Application.OpenForms.Count > 1)

    End Sub

    ''' <summary>
    ''' In MDI mode the menu is hidden and set to merge. Its first item matches the main menu's
    ''' first item, and the dropdown items and the other top-level items are inserted at their own
    ''' index. Otherwise every item appends and the menu stays visible. With no items, only
    ''' visibility and AllowMerge change.
    ''' </summary>
    Public Sub Set_Menu_MDI(mnu As MenuStrip, mdi As Integer)

        mnu.AllowMerge = (mdi <> 0)
        mnu.Visible = (mdi = 0)
        If mnu.Items.Count = 0 Then Exit Sub
        Dim itm As ToolStripMenuItem
        itm = mnu.Items(0)

        If mdi = 0 Then

            itm.MergeAction = MergeAction.Append
            For j As Integer = 0 To itm.DropDownItems.Count - 1
                itm.DropDownItems(j).MergeAction = MergeAction.Append
            Next

            For i As Integer = 1 To mnu.Items.Count - 1
                mnu.Items(i).MergeAction = MergeAction.Append
            Next

        Else

            itm.MergeAction = MergeAction.MatchOnly
            For j As Integer = 0 To itm.DropDownItems.Count - 1
                itm.DropDownItems(j).MergeAction = MergeAction.Insert
                itm.DropDownItems(j).MergeIndex = j
            Next

            For i As Integer = 1 To mnu.Items.Count - 1
                mnu.Items(i).MergeAction = MergeAction.Insert
                mnu.Items(i).MergeIndex = i
            Next

        End If

    End Sub

    ''' <summary>
    ''' In MDI mode only the main toolbar is resized, because the child toolbars are merged into it.
    ''' Otherwise the toolbar of each open child of the five known types is resized, with layout
    ''' suspended around the change.
    ''' </summary>
    Public Sub Set_TLB(iconsize As Integer, mdi As Integer)

        If mdi <> 0 Then

            Set_Toolbar_Size(fMain_WELVANOR.tlb, iconsize)

        Else

            For Each fm As Object In System.Windows.Forms.Application.OpenForms

                Select Case LCase(fm.name)
                    Case "fanag_welvanor"

                        Dim frm As fAnag_WELVANOR = fm
                        frm.SuspendLayout()
                        Set_Toolbar_Size(frm.tlb, iconsize)
                        frm.ResumeLayout()

                    Case "fpnl_welvanor"

                        Dim frm As fPnl_WELVANOR = fm
                        frm.SuspendLayout()
                        Set_Toolbar_Size(frm.tlb, iconsize)
                        frm.ResumeLayout()

                    Case "fprg_welvanor"

                        Dim frm As fPrg_WELVANOR = fm
                        frm.SuspendLayout()
                        Set_Toolbar_Size(frm.tlb, iconsize)
                        frm.ResumeLayout()

                    Case "fmem_welvanor"

                        Dim frm As fMem_WELVANOR = fm
                        frm.SuspendLayout()
                        Set_Toolbar_Size(frm.tlb, iconsize)
                        frm.ResumeLayout()

                    Case "ftrash_welvanor"

                        Dim frm As fTrash_WELVANOR = fm
                        frm.SuspendLayout()
                        Set_Toolbar_Size(frm.tlb, iconsize)
                        frm.ResumeLayout()

                End Select

            Next

        End If

    End Sub

    ''' <summary>
    ''' Applies the MDI setting first to the main menu and toolbar, then to the menu and toolbar of
    ''' every open child.
    ''' </summary>
    Public Sub Set_MDI(mdi As Integer)

        Dim fm As Form
        Dim flocation As Point

        fMain_WELVANOR.SuspendLayout()

        Set_MainMenu_MDI(mdi)
        Set_MainToolbar_MDI(mdi)

        For Each fm In System.Windows.Forms.Application.OpenForms

            Select Case LCase(fm.name)
                Case "fanag_welvanor"

                    Dim frm As fAnag_WELVANOR = fm
                    frm.SuspendLayout()
                    Set_Menu_MDI(frm.mnu, mdi)
                    Set_Toolbar_MDI(frm.tlb, mdi)
                    frm.ResumeLayout()

                Case "fpnl_welvanor"

                    Dim frm As fPnl_WELVANOR = fm
                    frm.SuspendLayout()
                    Set_Menu_MDI(frm.mnu, mdi)
                    Set_Toolbar_MDI(frm.tlb, mdi)
                    frm.ResumeLayout()

                Case "fprg_welvanor"

                    Dim frm As fPrg_WELVANOR = fm
                    frm.SuspendLayout()
                    Set_Menu_MDI(frm.mnu, mdi)
                    Set_Toolbar_MDI(frm.tlb, mdi)
                    frm.ResumeLayout()

                Case "fmem_welvanor"

                    Dim frm As fMem_WELVANOR = fm
                    frm.SuspendLayout()
                    Set_Menu_MDI(frm.mnu, mdi)
                    Set_Toolbar_MDI(frm.tlb, mdi)
                    frm.ResumeLayout()

                Case "ftrash_welvanor"

                    Dim frm As fTrash_WELVANOR = fm
                    frm.SuspendLayout()
                    Set_Menu_MDI(frm.mnu, mdi)
                    Set_Toolbar_MDI(frm.tlb, mdi)
                    frm.ResumeLayout()

            End Select

        Next

        ' Hiding and re-showing the active child re-activates it so the new merge settings take
        ' effect. Its Location is saved first and put back so it does not move.
        fm = fMain_WELVANOR.ActiveMdiChild
        If fm IsNot Nothing Then
            flocation = fm.Location
            fm.Hide()
            fm.Show()
            fm.Location = flocation
        End If

        fMain_WELVANOR.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Calls Set_Trash on every open form of the two types that have that method. Other forms are
    ''' skipped.
    ''' </summary>
    Public Sub Set_Trash()
        For Each fm As Object In System.Windows.Forms.Application.OpenForms
            Select Case LCase(fm.name)
                Case "fanag_welvanor"
                    Dim frm As fAnag_WELVANOR = fm
                    frm.Set_Trash()
                Case "fpnl_welvanor"
                    Dim frm As fPnl_WELVANOR = fm
                    frm.Set_Trash()
            End Select
        Next
    End Sub

End Module
