Imports System.Data.OleDb

Module mOledb

    ''' <summary>
    ''' Opens a connection to the database file at sPath, reusing cn if it exists and closing it
    ''' first if open. On failure the error and the path are shown, and cn comes back as Nothing, so
    ''' callers must test cn before using it.
    ''' </summary>
    Public Sub OpenConnection(ByVal sPath As String, ByRef cn As OleDbConnection)
        Try
            If cn Is Nothing Then cn = New OleDbConnection
            If cn.State <> ConnectionState.Closed Then cn.Close()
            cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sPath
            cn.Open()
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & sPath, MsgBoxStyle.Critical, myCfg.SoftwareName)
            cn = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Closes, disposes and clears cn; a Nothing connection is left alone, so this can be called
    ''' more than once.
    ''' </summary>
    Public Sub EraseConnection(ByRef cn As OleDbConnection, ByVal bOption As Boolean)
        If cn Is Nothing Then Exit Sub
        cn.Close()
        cn.Dispose()
        cn = Nothing
    End Sub

    ''' <summary>
    ''' b1 loads the texts of cfg.SoftwareLanguage from cfg\NN.txt ("id|text" lines) into table txt;
    ''' b2 copies them into the txt column of every table that names a text by its lng column.
    ''' </summary>
    Public Sub LanguageImport(ByVal cfg As tCfg, ByVal cn As OleDbConnection, ByVal b1 As Boolean, ByVal b2 As Boolean)
        If b1 Then
            ' The file name is the language number as two digits, so language 3 reads "03.txt"; 0
            ' or a negative value is raised to 1 and reads "01.txt".
            Dim f As String = IO.Path.Combine(IO.Path.Combine(cfg.DirSys, "cfg"), Right("00" & Math.Max(cfg.SoftwareLanguage, 1).ToString, 2) & ".txt")
            ' With no file, the txt table keeps its old texts and step b2 is skipped as well.
            If Not IO.File.Exists(f) Then Exit Sub
            Dim cmd As New OleDbCommand("DELETE * FROM txt", cn)
            cmd.ExecuteNonQuery()
            cmd.CommandText = "INSERT INTO txt (id,txt) VALUES (?,?)"
            For Each l In IO.File.ReadAllLines(f, Text.Encoding.UTF8)
                Dim i As Integer = l.IndexOf("|"c)
                ' Lines with no "|" or with nothing before it are skipped; Val turns the text
                ' before the bar into the id.
                If i <= 0 Then Continue For
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@id", CLng(Val(l.Substring(0, i))))
                cmd.Parameters.AddWithValue("@txt", l.Substring(i + 1))
                cmd.ExecuteNonQuery()
            Next
            cmd.Dispose()
        End If
        If b2 Then
            Dim cols As DataTable = cn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, {Nothing, Nothing, Nothing, Nothing})
            For Each t As DataRow In cn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, {Nothing, Nothing, Nothing, Nothing}).Rows
                Dim tbl As String = t("TABLE_NAME").ToString
                If tbl.ToLower = "txt" Then Continue For
                ' Only tables that have both an lng and a txt column get past this check.
                If cols.Select("TABLE_NAME='" & tbl & "' AND (COLUMN_NAME='lng' OR COLUMN_NAME='txt')").Length < 2 Then Continue For
                ' Rows with lng 0 or less keep their own txt.
                Dim cmd As New OleDbCommand("UPDATE (" & tbl & " LEFT JOIN txt ON " & tbl & ".lng=txt.id) SET " & tbl & ".txt=txt.txt WHERE " & tbl & ".lng>0", cn)
                cmd.ExecuteNonQuery()
                cmd.Dispose()
            Next
        End If
    End Sub

    Private Function IsCoded(ByVal s As Object) As Boolean
        ' A code is a string whose first four characters read as a number, such as "0063 Nome
        ' utente".
        Return TypeOf s Is String AndAlso CStr(s).Length >= 4 AndAlso IsNumeric(Left(CStr(s), 4))
    End Function

    Private Function Translate(ByVal s As String, ByVal cn As OleDbConnection) As String
        If Not IsCoded(s) Then Return s
        Dim t As String = GetTXT(Val(Left(s, 4)), cn)
        ' Unknown codes keep the coded text, because GetTXT gives "" when there is no row.
        Return If(t = "", s, t)
    End Function

    ''' <summary>
    ''' Every text that starts with a 4-digit code ("0063 Nome utente") becomes text 63 of table
    ''' txt: the control, its children, its menu and toolbar items, tab pages, list columns and
    ''' groups, and its tooltip.
    ''' </summary>
    Public Sub GetAllTXT(ByVal ctl As Object, ByVal tt As ToolTip, ByVal cn As OleDbConnection)
        ' Tool strip items are not controls, so they are handled here, along with their drop-down
        ' items, before the control cast below.
        If TypeOf ctl Is ToolStripItem Then
            Dim it As ToolStripItem = ctl
            it.Text = Translate(it.Text, cn)
            it.ToolTipText = Translate(it.ToolTipText, cn)
            If TypeOf it Is ToolStripDropDownItem Then
                For Each d In CType(it, ToolStripDropDownItem).DropDownItems
                    GetAllTXT(d, tt, cn)
                Next
            End If
            Exit Sub
        End If
        Dim c As Control = ctl
        ' Text box text is what the user typed, so it is not translated.
        If Not TypeOf c Is TextBox Then c.Text = Translate(c.Text, cn)
        If tt IsNot Nothing Then tt.SetToolTip(c, Translate(tt.GetToolTip(c), cn))
        If TypeOf c Is ToolStrip Then
            For Each it In CType(c, ToolStrip).Items
                GetAllTXT(it, tt, cn)
            Next
        End If
        If TypeOf c Is ListView Then
            For Each h As ColumnHeader In CType(c, ListView).Columns
                h.Text = Translate(h.Text, cn)
            Next
            For Each g As ListViewGroup In CType(c, ListView).Groups
                g.Header = Translate(g.Header, cn)
            Next
        End If
        For Each ch As Control In c.Controls
            GetAllTXT(ch, tt, cn)
        Next
    End Sub

    ''' <summary>
    ''' Keeps each coded text in the Tag of its control or item, so that it can be translated again.
    ''' </summary>
    Public Sub TXTonTAG(ByVal ctl As Object)
        For Each o In TextHolders(ctl)
            ' Only an empty Tag is filled, so a second call keeps the first coded text. This must
            ' run before GetAllTXT, which replaces the code with the text.
            If IsCoded(o.Text) AndAlso (o.Tag Is Nothing OrElse o.Tag.ToString = "") Then o.Tag = o.Text
        Next
    End Sub

    ''' <summary>
    ''' Puts the coded texts kept by TXTonTAG back, before a language switch.
    ''' </summary>
    Public Sub TAGonTXT(ByVal ctl As Object)
        For Each o In TextHolders(ctl)
            ' The text gets its code back so that a later GetAllTXT can translate it into the new
            ' language.
            If IsCoded(o.Tag) Then o.Text = o.Tag
        Next
    End Sub

    ''' <summary>
    ''' Flattens ctl, its drop-down and tool strip items and its child controls into one list;
    ''' ListView columns and groups are not collected.
    ''' </summary>
    Private Function TextHolders(ByVal ctl As Object) As List(Of Object)
        Dim l As New List(Of Object)
        l.Add(ctl)
        If TypeOf ctl Is ToolStripDropDownItem Then
            For Each d In CType(ctl, ToolStripDropDownItem).DropDownItems
                l.AddRange(TextHolders(d))
            Next
        ElseIf TypeOf ctl Is Control Then
            If TypeOf ctl Is ToolStrip Then
                For Each it In CType(ctl, ToolStrip).Items
                    l.AddRange(TextHolders(it))
                Next
            End If
            For Each ch In CType(ctl, Control).Controls
                l.AddRange(TextHolders(ch))
            Next
        End If
        Return l
    End Function

End Module
