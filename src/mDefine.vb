''' <summary>
''' Gathers the program's shared enumerations, constants and module-level variables in one place:
''' item kind codes, command and control type codes, TFTP opcodes and port, folder, file-extension,
''' database and table names, and key prefixes. A Module's members can be used anywhere in the
''' project without qualifying them by the module name. It has no methods, so nothing here depends
''' on call order. The only mutable shared state is the four Public variables, which any code can
''' reassign at runtime.
''' </summary>
Module mDefine
    ''' <summary>
    ''' Unassigned members take the previous value plus one, so sEolC7 is 9, sEolCat is 29,
    ''' sPnlSerie is 24 and obMdm is 37. Explicit values make obEolGroups equal sEolC2 (both 4) and
    ''' obGuest equal obPnl (both 33). Any comparison on the number alone treats each such pair as
    ''' the same value.
    ''' </summary>
    Public Enum AnagType
        sTxt = 0
        sImg
        sEol
        sEolC1
        sEolC2
        sEolC3
        sEolC4
        sEolC5
        sEolC6
        sEolC7
        sEolAtt = 27
        sEolPro
        sEolCat
        sEolCID = 50
        sEolSIA = 51
        sEolTCP = 52
        sObj = 10
        sObjPrg
        sObjStsMap
        sObjSts
        sObjStsUsr
        sObjStsLvl
        sObjCmd
        sObjSty
        sObjStySts
        sAudio
        sPnl
        sPnlObj
        sPnlTbl
        sPnlTblCalc
        sPnlSerie
        obOper = 30
        obOperID
        obCust
        obPnl
        obAtt
        obEolGroups = 4
        obRpt = 35
        obFile
        obMdm
        obGuest = 33
        mwStyle = 70
    End Enum

    Public Const cMW_OBJ = 1
    Public Const cMW_CMD = 2
    Public Const cMW_STY = 3
    ''' <summary>
    ''' This is a Public variable, not a Const, so other code can change it. mwCmdPfx2 begins with
    ''' the same character and space as this prefix, so a StartsWith test against this one also
    ''' matches text that carries mwCmdPfx2.
    ''' </summary>
    Public mwCmdPfx1 As String = Chr(187) & " "
    Public mwCmdPfx2 As String = Chr(187) & " (!) "
    ''' <summary>
    ''' This is a shared mutable field rather than a constant, so a change made anywhere applies to
    ''' every later reader.
    ''' </summary>
    Public AdvColor As System.Drawing.Color = Color.DarkOrange
    Public cBULLET As String = Chr(183)

    'Cmd Type
    Public Const cmdNone = 0
    ''' <summary>
    ''' The command codes here are zero or negative, each one distinct from cmdNone.
    ''' </summary>
    Public Const cmdPage = -1
    Public Const cmdHtml = -2
    Public Const cmdPage2 = -3
    Public Const cmdPopup = -4

    ''' <summary>
    ''' These values match the opcode numbers of the standard TFTP protocol, and 69 is its
    ''' well-known UDP port.
    ''' </summary>
    Public Const TFTP_READ As Integer = 1
    Public Const TFTP_WRITE As Integer = 2
    Public Const TFTP_DATA As Integer = 3
    Public Const TFTP_ACK As Integer = 4
    Public Const TFTP_ERROR As Integer = 5
    Public Const TFTP_PORT As Integer = 69

    Public Const cSEP_SQR1 As String = Chr(91)
    Public Const cSEP_SQR2 As String = Chr(93)

    Public Const cOB_UID As String = "123456"
    Public Const cOB_PWD As String = "YOUR_DB_PASSWORD"

    ''' <summary>
    ''' These are bare folder names with no path separators, so callers must join them to a base
    ''' path themselves.
    ''' </summary>
    Public Const cDIR_IMG As String = "images"
    Public Const cDIR_CSS As String = "css"
    Public Const cDIR_BIN As String = "bin"
    Public Const cDIR_PRJ As String = "prj"
    Public Const cDIR_DEF As String = "def"
    Public Const cDIR_IMG_SMALL As String = "small"
    Public Const cDIR_MW As String = "mw"
    Public Const cDIR_HLP As String = "manuals"
    Public Const cDIR_BCK As String = "backup"
    Public Const cDIR_PNL_TRASH As String = "recycled"

    Public Const cDIR_USR As String = "usr"

    Public Const cEXT_PRG As String = ".prg"
    Public Const cEXT_MEM As String = ".mem"
    Public Const cEXT_MDB As String = ".mdb"
    Public Const cEXT_LDB As String = ".ldb"
    Public Const cEXT_TXT As String = ".txt"
    Public Const cEXT_PDF As String = ".pdf"
    Public Const cEXT_XML As String = ".xml"
    Public Const cEXT_HTM As String = ".htm"
    Public Const cEXT_WAV As String = ".wav"
    Public Const cEXT_MW As String = ".mw"
    Public Const cEXT_MWS As String = ".mws"
    Public Const cEXT_MWX As String = ".mwx"
    Public Const cEXT_MWB As String = ".mwb"

    Public Const cDB_Menu As String = "obmenu.mdb"
    Public Const cDB_MW As String = "mw.mdb"

    Public Const cFile_Lang As String = "lang.txt"

    Public Const cfile_Ita As String = "01.txt"

    ''' <summary>
    ''' Both operator and customer tables resolve to the same table name, so the two kinds of
    ''' records are read from one table.
    ''' </summary>
    Public Const cTBL_Oper As String = "rubrica"
    Public Const cTBL_Cust As String = "rubrica"
    Public Const cTBL_Pnl As String = "impianti"
    Public Const cTBL_Eol As String = "eol"
    Public Const cTBL_Att As String = "att"
    Public Const cTBL_EolGroups As String = "eolgroups"
    Public Const cTBL_Rpt As String = "rpt"

#Region "DB Interfaces"
    Public Const cOffset_None As Integer = 0
    Public Const cOffset_Div8 As Integer = 1
    Public Const cOffset_Mod8 As Integer = 2
    Public Const cOffset_Div2Low As Integer = 3
    Public Const cOffset_Div2High As Integer = 4
    Public Const cMB_IxMask As Integer = -1
    Public Const cMB_IxpMask As Integer = -2


    'Tab types
    Public Const cType_None = 0
    ''' <summary>
    ''' These are the field-type codes; each type has its own sub-type list below, and the sub-type
    ''' values overlap across types, so a sub-type is meaningful only together with its type.
    ''' </summary>
    Public Const cType_TextBox As Integer = 1
    Public Const cType_CheckBox As Integer = 2
    Public Const cType_DropDown As Integer = 3
    Public Const cType_DropDownSpecial As Integer = 4
    Public Const cType_Object As Integer = 5
    ' Added 20/07/16
    Public Const cType_DropDownStato As Integer = 6

    'Sub-types: cType_TextBox
    Public Const cTxt_Generic As Integer = 0
    Public Const cTxt_Pwd As Integer = 1
    Public Const cTxt_Num As Integer = 2
    Public Const cTxt_NumPwd As Integer = 3
    Public Const cTxt_NumCode As Integer = 4
    Public Const cTxt_NumCodePwd As Integer = 5
    Public Const cTxt_Tel As Integer = 6
    Public Const cTxt_IP As Integer = 7
    Public Const cTxt_TCP As Integer = 8
    Public Const cTxt_Data As Integer = 9
    Public Const cTxt_Ora As Integer = 10
    Public Const cTxt_Temp As Integer = 11
    Public Const cTxt_IP_Special As Integer = 12
    Public Const cTxt_TCP_Special As Integer = 13
    Public Const cTxt_RGB As Integer = 14
    Public Const cTxt_Versione As Integer = 15
    Public Const cTxt_Axeta As Integer = 16
    'Sub-types: cType_DropDown
    Public Const cDdw_None As Integer = 0
    Public Const cDdw_WithText As Integer = 1
    Public Const cDdw_WithList As Integer = 2
    Public Const cDdw_WithObject As Integer = 3
    ''' <summary>
    ''' The numbering jumps from 3 to 7, so the values 4 to 6 are not used by any drop-down
    ''' sub-type.
    ''' </summary>
    Public Const cDdw_WithList2 As Integer = 7
    Public Const cDdw_Indexed As Integer = 8
    Public Const cDdw_Tbl As Integer = 9

    'Sub-types: cType_CheckBox
    Public Const cCbx_Standard As Integer = 0
    Public Const cCbx_48 As Integer = 1
    Public Const cCbx_OFF_OIP As Integer = 2
    Public Const cCbx_Test As Integer = 3
    Public Const cCbx_HL As Integer = 4
    Public Const cCbx_ANDOR As Integer = 5
    Public Const cCbx_MINSEC As Integer = 6
    Public Const cCbx_01 As Integer = 7

    ''' <summary>
    ''' This is stored as a numeric character code, while cUNCHK is kept as a string.
    ''' </summary>
    Public Const cAsc_Chk As Integer = 164
    Public Const cUNCHK As String = "-"
    Public Const cHIGH As String = "High"
    Public Const cLOW As String = "Low"
    Public Const cAND As String = "AND"
    Public Const cOR As String = "OR"
    Public Const cMIN As String = "min"
    Public Const cSEC As String = "s"

#End Region
    Public Const cViewTRW1 As Integer = 0
    Public Const cViewTRW2 As Integer = 1
    Public Const cViewGRD As Integer = 2
    Public Const cViewLSW As Integer = 3

#Region "db strutturale"
    ''' <summary>
    ''' Each tag includes its own trailing colon.
    ''' </summary>
    Public Const cID As String = "id:"
    Public Const cIX As String = "ix:"
    Public Const cIXP As String = "ixp:"
    Public Const cVALUE As String = "value:"

    Public Const cSTRUCT_OBJ As String = "obj:"
    Public Const cSTRUCT_TYPE As String = "type:"
    Public Const cSTRUCT_TYPE2 As String = "type2:"
    Public Const cSTRUCT_TBL As String = "tbl:"

    Public Const cSTRUCT_MINV As String = "minv:"
    Public Const cSTRUCT_MAXV As String = "maxv:"

    Public Const cSTRUCT_AUDIO As String = "audio:"
    Public Const cSTRUCT_REFRESH As String = "refresh:"
    Public Const cSTRUCT_XML As String = "xml:"

    ''' <summary>
    ''' It follows the same trailing-colon form as the tags above.
    ''' </summary>
    Public Const cRecAuto As String = "auto:"
#End Region

End Module
