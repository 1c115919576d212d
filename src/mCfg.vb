''' <summary>
''' Keeps the program's settings in public structures that forms read directly, and saves each group
''' as its own .cfg file through ReadCfg and WriteCfg. A Get_ call reads its file, takes a fixed
''' default for each missing key and converts numbers with Val, so a missing file gives all
''' defaults. A Set_ call rewrites the whole file from the structure passed in. The page margins of
''' the layout are set in code and never read from the file. SetFormLayout applies the drawing
''' settings to a form and then, recursively, to all of its controls.
''' </summary>
Module mCfg

    Public Structure tCfgGeneral
        Dim icon_size As Integer
        Dim mdi As Integer
        Dim trash As Integer
    End Structure

    Public Structure tCfgDrawing
        Dim Font As Font
        Dim FontBold As Font
        Dim HdrFont As Font
        Dim NoteFont As Font
        Dim BackColor As Color
        Dim ForeColor As Color
        Dim NoteBackColor As Color
        Dim NoteForeColor As Color
    End Structure

    ''' <summary>
    ''' The four panel flags hold 0 or 1, one for each list of the CDIR page, and default to 1, so
    ''' all four lists show when there is no file.
    ''' </summary>
    Public Structure tCfgPrg
        Dim cdir_p1 As Integer
        Dim cdir_p2 As Integer
        Dim cdir_p3 As Integer
        Dim cdir_p4 As Integer
        Dim adv As Integer
    End Structure

    ''' <summary>
    ''' Page geometry in points: the margins and the top of the body below the header image.
    ''' </summary>
    Public Structure tPage
        Dim MarginL As Double
        Dim MarginR As Double
        Dim MarginT As Double
        Dim MarginB As Double
        Dim BodyT As Double
    End Structure

    Public Structure tCfgLayout
        Dim p As tPage
        Dim imgHdr As String
        Dim imgLogo As String
        Dim signature As String
        Dim link As String
    End Structure

    Public myCfgGeneral As tCfgGeneral
    Public myCfgDrawing As tCfgDrawing
    Public myCfgPrg As tCfgPrg
    Public myCfglayout As tCfgLayout

    ' Each group of settings is a file of "key=value" lines in the system folder (WriteCfg takes
    ' them as key, value, key, value...); "%", CR and LF of a value are written as %25, %0D and
    ' %0A, so a value of several lines comes back whole.
    Private Function ReadCfg(ByVal sDir As String, ByVal sName As String) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        Dim f As String = IO.Path.Combine(sDir, sName & ".cfg")
        If IO.File.Exists(f) Then
            For Each l In IO.File.ReadAllLines(f, Text.Encoding.UTF8)
                ' Only the first "=" splits the line, so a value may itself contain "=". A line
                ' with no "=", or with "=" first, is skipped, and a repeated key keeps its last
                ' value.
                Dim i As Integer = l.IndexOf("="c)
                If i > 0 Then d(l.Substring(0, i)) = Uri.UnescapeDataString(l.Substring(i + 1))
            Next
        End If
        Return d
    End Function

    Private Sub WriteCfg(ByVal sDir As String, ByVal sName As String, ByVal ParamArray kv() As String)
        Dim lines As New List(Of String)
        ' Step 2 pairs each key with the value after it. With five arguments, i takes only 0 and
        ' 2, so a trailing key with no value is dropped.
        For i As Integer = 0 To kv.Length - 2 Step 2
            ' "%" is escaped first so the "%" in the %0D and %0A written next is not escaped
            ' again. A Nothing value is written as an empty value.
            lines.Add(kv(i) & "=" & If(kv(i + 1), "").Replace("%", "%25").Replace(vbCr, "%0D").Replace(vbLf, "%0A"))
        Next
        ' The file is replaced as a whole, so a key left out of kv is gone on the next read.
        IO.File.WriteAllLines(IO.Path.Combine(sDir, sName & ".cfg"), lines, Text.Encoding.UTF8)
    End Sub

    Private Function Item(ByVal d As Dictionary(Of String, String), ByVal k As String, ByVal def As String) As String
        Return If(d.ContainsKey(k), d(k), def)
    End Function

    Public Sub Get_CfgGeneral(ByVal sDir As String, ByRef cfg As tCfgGeneral, ByVal s As String)
        Dim d = ReadCfg(sDir, "general")
        ' Val gives 0 for a value that is not numeric. For example, "abc" gives 0 and not the
        ' default 32, which is used only when the key is missing.
        cfg.icon_size = Val(Item(d, "icon_size", "32"))
        cfg.mdi = Val(Item(d, "mdi", "1"))
        cfg.trash = Val(Item(d, "trash", "1"))
    End Sub

    Public Sub Set_CfgGeneral(ByVal sDir As String, ByVal cfg As tCfgGeneral, ByVal s As String)
        WriteCfg(sDir, "general", "icon_size", cfg.icon_size, "mdi", cfg.mdi, "trash", cfg.trash)
    End Sub

    Public Function Get_CfgLanguage(ByVal sDir As String, ByVal s As String) As Integer
        Return Val(Item(ReadCfg(sDir, "language"), "lng", "1"))
    End Function

    Public Sub Set_CfgLanguage(ByVal sDir As String, ByVal lng As Integer, ByVal s As String)
        WriteCfg(sDir, "language", "lng", lng)
    End Sub

    ''' <summary>
    ''' The page is A4 (595 x 842 points); the body starts below the header band.
    ''' </summary>
    Public Sub Get_CfgLayout(ByVal sDir As String, ByRef cfg As tCfgLayout, ByVal cpy As String)
        Dim d = ReadCfg(sDir, "layout")
        cfg.imgHdr = Item(d, "imgHdr", "")
        cfg.imgLogo = Item(d, "imgLogo", "")
        cfg.signature = Item(d, "signature", "")
        cfg.link = Item(d, "link", My.Resources.WELVANOR_WEBSITE)
        ' With these margins the text width is 595 - 40 - 40 = 515 points.
        cfg.p.MarginL = 40 : cfg.p.MarginR = 40 : cfg.p.MarginT = 30 : cfg.p.MarginB = 40
        cfg.p.BodyT = 130
    End Sub

    Public Sub Set_CfgLayout(ByVal sDir As String, ByVal cfg As tCfgLayout, ByVal s As String)
        WriteCfg(sDir, "layout", "imgHdr", cfg.imgHdr, "imgLogo", cfg.imgLogo, "signature", cfg.signature, "link", cfg.link)
    End Sub

    Public Sub Get_CfgPrg(ByVal sDir As String, ByRef cfg As tCfgPrg)
        Dim d = ReadCfg(sDir, "prg")
        cfg.cdir_p1 = Val(Item(d, "cdir_p1", "1"))
        cfg.cdir_p2 = Val(Item(d, "cdir_p2", "1"))
        cfg.cdir_p3 = Val(Item(d, "cdir_p3", "1"))
        cfg.cdir_p4 = Val(Item(d, "cdir_p4", "1"))
        cfg.adv = Val(Item(d, "adv", "0"))
    End Sub

    Public Sub Set_CfgPrg(ByVal sDir As String, ByVal cfg As tCfgPrg)
        WriteCfg(sDir, "prg", "cdir_p1", cfg.cdir_p1, "cdir_p2", cfg.cdir_p2, "cdir_p3", cfg.cdir_p3, "cdir_p4", cfg.cdir_p4, "adv", cfg.adv)
    End Sub

    ''' <summary>
    ''' The form takes the font and colours of drw; controls tagged "hdr" take the header font and
    ''' those tagged "NOTE" the note font and colours. mode 1 is a main or MDI window, 0 a dialog.
    ''' </summary>
    Public Sub SetFormLayout(ByVal frm As Form, ByVal fParent As Form, ByVal drw As tCfgDrawing, ByVal mode As Integer)
        If drw.Font IsNot Nothing Then frm.Font = drw.Font
        frm.BackColor = drw.BackColor
        frm.ForeColor = drw.ForeColor
        If fParent IsNot Nothing AndAlso fParent IsNot frm Then frm.Icon = fParent.Icon
        If mode = 0 Then frm.StartPosition = FormStartPosition.CenterScreen
        SetControlsLayout(frm, drw)
    End Sub

    Private Sub SetControlsLayout(ByVal c As Control, ByVal drw As tCfgDrawing)
        For Each ch As Control In c.Controls
            ' The tag is compared in upper case, so "note" and "Hdr" also match, and a Nothing tag
            ' becomes an empty string. Other tags change nothing.
            Select Case If(ch.Tag, "").ToString.ToUpper
                Case "HDR"
                    If drw.HdrFont IsNot Nothing Then ch.Font = drw.HdrFont
                Case "NOTE"
                    If drw.NoteFont IsNot Nothing Then ch.Font = drw.NoteFont
                    ch.BackColor = drw.NoteBackColor
                    ch.ForeColor = drw.NoteForeColor
            End Select
            ' The recursion reaches controls nested in panels and containers at any depth,
            ' whatever the parent's tag.
            SetControlsLayout(ch, drw)
        Next
    End Sub

End Module
