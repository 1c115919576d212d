''' <summary>
''' Builds an XML configuration file as UTF-8 bytes from a tree of rows in table struct, filling
''' values from the byte buffer comm.Prg. In struct, each row's idp names its parent and ord sets
''' sibling order. XML_GetDataFile writes the root and network elements, then myXMLGetTags recurses
''' through view2=0 rows as elements, taking each element's attributes from its view2=3 children
''' through myXMLGetAttributes. A row with maxi above zero is emitted once per index, and rows that
''' CheckCalcValue flags or whose attributes become NOTVISIBLE are left out.
''' </summary>
Module mXML_WELVANOR

    ''' <summary>
    ''' SC serves twice: as the view2 code that marks attribute rows and as the number of spaces per
    ''' indent level.
    ''' </summary>
    Const SC As Integer = 3
    Const cSEP2 As String = "-"
    Const cXmlID As String = "id"
    Const cXmlTXT As String = "descrizione"

    ''' <summary>
    ''' Returns the text between the first "&lt;xml" (any case) and the next "/&gt;", so
    ''' "&lt;xmltimed/&gt;" gives "timed". With no "/&gt;" it returns everything after "&lt;xml",
    ''' and with no "&lt;xml" it returns an empty string.
    ''' </summary>
    Private Function myXMLGetString(ByVal s As String) As String
        Dim ix As Integer
        Dim rVal As String

        rVal = ""
        If s <> "" Then
            ix = InStr(1, s, "<xml", vbTextCompare)
            If ix > 0 Then
                rVal = Mid(s, ix + Len("<xml"))
                ix = InStr(1, rVal, "/>", vbTextCompare)
                If ix > 0 Then
                    rVal = Mid(rVal, 1, ix - 1)
                End If
            End If
        End If

        myXMLGetString = rVal
    End Function
    ''' <summary>
    ''' Cuts the name at the first "[" and lower-cases it, so "Relay[4]" gives "relay"; a name
    ''' without "[" is only lower-cased.
    ''' </summary>
    Public Function myXMLGetTag(ByVal s As String) As String
        Dim ix As Integer, txt As String

        ix = InStr(1, s, "[", vbTextCompare)
        If ix > 0 Then
            txt = Mid(s, 1, ix - 1)
        Else
            txt = s
        End If
        Return txt.ToLower
    End Function
    Public Function myXMLGetNetParam(ByVal comm As cComm2) As String
        Dim s As String

        s = "ip=" & Chr(34) & comm.Prg_Ip & Chr(34)
        s = s & " tcp1=" & Chr(34) & comm.Prg_Tcp.ToString & Chr(34)
        s = s & " tcp2=" & Chr(34) & comm.Prg_Tcp2.ToString & Chr(34)
        Return s
    End Function
    ''' <summary>
    ''' Builds one element's attribute list from its view2=SC child rows in ord order, each as
    ''' name="value" with a leading space. The name comes from the row's txt, and the value comes
    ''' from Prg_GetValue using the element index ix and the parent index ixP.
    ''' </summary>
    Private Function myXMLGetAttributes(ix As Integer, ixP As Integer, idP As Long, buf As List(Of Byte), ByVal cn As OleDb.OleDbConnection) As String
        Dim rVal As String = ""
        Dim txt As String = ""
        Dim txtTAG As String = ""
        Dim t As String = ""

        Dim r As OleDb.OleDbCommand
        Dim rs As OleDb.OleDbDataReader
        r = New OleDb.OleDbCommand("SELECT * FROM struct WHERE (idp=" & idP.ToString & ") AND (view2=" & SC & ") ORDER BY ord", cn)
        rs = r.ExecuteReader
        Do While rs.Read
            txt = myXMLGetString(rs("txt"))
            txtTAG = Prg_GetValue(ix, ixP, rs, cn, buf)

            ' A timed attribute holds a code: the tbl row whose txt is '<xmltimed/>' gives a
            ' parent id, and that parent's child whose map equals the code supplies the text; if
            ' none is found the value becomes empty.
            If txt.ToLower = "timed" Then
                t = GetFieldValue("SELECT id FROM tbl WHERE txt='<xmltimed/>'", cXmlID, cn)
                t = GetFieldValue("SELECT txt FROM tbl WHERE idp=" & t & " AND map=" & txtTAG, "txt", cn)
                If t.Length > 0 Then
                    txtTAG = t
                Else
                    txtTAG = ""
                End If
            End If

            rVal = rVal & " " & myXMLGetTag(txt) & "=" & Chr(34) & txtTAG & Chr(34)
        Loop

        ' The marker replaces the whole list only when a timed attribute exists and on, int and
        ' par all read "0", adjacent and in that order, which depends on their ord values.
        If InStr(rVal.ToLower, "timed", vbTextCompare) > 0 Then
            If InStr(rVal.ToLower, "on=" & Chr(34) & "0" & Chr(34) & " int=" & Chr(34) & "0" & Chr(34) & " par=" & Chr(34) & "0", vbTextCompare) > 0 Then rVal = "NOTVISIBLE"
        End If

        rs.Close()
        r.Dispose()

        Return rVal
    End Function
    Private Function myXMLHasChildren(ByVal idP As Long, ByVal cn As OleDb.OleDbConnection) As Boolean
        Return (Val(GetFieldValue("Select count(id) As totale FROM struct WHERE view2=0 And idp=" & idP.ToString, "totale", cn)) > 0)
    End Function
    ''' <summary>
    ''' Overload used by myXMLGetTags; buf, cn and ix are not read, so the tag depends only on the
    ''' row's txt.
    ''' </summary>
    Private Function myXMLGetTag(buf As List(Of Byte), ByVal dr As OleDb.OleDbDataReader, ByVal cn As OleDb.OleDbConnection, Optional ix As Integer = 0) As String
        Dim txt As String
        Dim Tag As String

        txt = myXMLGetString(dr("txt"))

        Tag = myXMLGetTag(txt)

        Return Tag
    End Function
    Private Function myXMLGetTags(ixP As Integer, idP As Long, buf As List(Of Byte), ByVal cn As OleDb.OleDbConnection, Optional ByVal indent As Integer = 0) As String
        Dim rVal As String = ""
        Dim txt As String = ""
        Dim t As String = ""
        Dim Attributes As String = ""
        Dim goAhead As Boolean = False
        Dim r As OleDb.OleDbCommand
        Dim rs As OleDb.OleDbDataReader

        r = New OleDb.OleDbCommand("Select * FROM struct WHERE (idp=" & idP.ToString & ") And (view2=0) ORDER BY ord", cn)
        rs = r.ExecuteReader
        Do While rs.Read
            ' A row with maxi above zero repeats: with maxi=3, up to three sibling elements with
            ' id "1" to "3" come out, and each n is passed down as the parent index of its
            ' children.
            If rs("maxi") > 0 Then
                For n = 1 To rs("maxi")
                    goAhead = True
                    If Not IsDBNull(rs("tblcalc2")) Then
                        If rs("tblcalc2") > 0 Then
                            ' A True result from CheckCalcValue suppresses only this copy; the
                            ' loop continues with the next n.
                            If CheckCalcValue(n, rs("tblcalc2"), cn, buf) Then goAhead = False
                        End If
                    End If

                    If goAhead Then
                        txt = myXMLGetTag(buf, rs, cn, n)
                        Attributes = cXmlID & "=" & Chr(34) & n.ToString & Chr(34) & " " & cXmlTXT & "=" & Chr(34) & System.Security.SecurityElement.Escape(Prg_GetObjTxt(n, rs("tblr"), rs("nbr"), rs("sbr"), rs("offsetr"), buf)) & Chr(34)
                        Attributes = Attributes & " " & myXMLGetAttributes(n, ixP, rs(cXmlID), buf, cn).Trim
                        If InStr(Attributes, "NOTVISIBLE", vbTextCompare) > 0 Then
                            goAhead = False
                        End If

                        If goAhead Then
                            If myXMLHasChildren(rs(cXmlID), cn) Then
                                ' Each level indents by indent*SC spaces, so the top level (indent
                                ' 1) gets 3 spaces and its children get 6.
                                t = StrDup(indent * SC, " ") & "<" & txt & " " & Attributes & ">" & vbNewLine
                                t = t & myXMLGetTags(n, rs(cXmlID), buf, cn, indent + 1)
                                t = t & StrDup(indent * SC, " ") & "</" & txt & ">" & vbNewLine
                            Else
                                t = StrDup(indent * SC, " ") & "<" & txt & " " & Attributes & " />" & vbNewLine
                            End If
                            rVal = rVal & t
                        End If
                    End If
                Next
            Else
                ' A single-instance row reuses the parent's index ixP as its own and passes 0 as
                ' the parent index for its attributes; it gets no id or descrizione attribute.
                goAhead = True
                If Not IsDBNull(rs("tblcalc2")) Then
                    If rs("tblcalc2") > 0 Then
                        If CheckCalcValue(ixP, rs("tblcalc2"), cn, buf) Then goAhead = False
                    End If
                End If

                If goAhead Then
                    txt = myXMLGetTag(buf, rs, cn, ixP)

                    Attributes = myXMLGetAttributes(ixP, 0, rs(cXmlID), buf, cn).Trim

                    ' The NOTVISIBLE marker drops the element here too.
                    If InStr(Attributes, "NOTVISIBLE", vbTextCompare) > 0 Then
                        t = ""
                    ElseIf myXMLHasChildren(rs(cXmlID), cn) Then
                        t = StrDup(indent * SC, " ") & "<" & txt & " " & Attributes & ">" & vbNewLine
                        t = t & myXMLGetTags(ixP, rs(cXmlID), buf, cn, indent + 1)
                        t = t & StrDup(indent * SC, " ") & "</" & txt & ">" & vbNewLine
                    Else
                        t = StrDup(indent * SC, " ") & "<" & txt & " " & Attributes & " />" & vbNewLine
                    End If
                    rVal = rVal & t
                End If
            End If
        Loop

        rs.Close()
        r.Dispose()

        Return rVal
    End Function
    Public Function XML_GetDataFile(ByVal comm As cComm2, ByVal cn As OleDb.OleDbConnection, ByVal cnM As OleDb.OleDbConnection) As Array
        Dim rVal As Array = Nothing
        Dim txt As String
        Dim ixH As Long
        Dim d() As Byte
        Dim ENCODER As System.Text.UTF8Encoding

        txt = "<?xml version=" & Chr(34) & "1.0" & Chr(34) & " ?>"
        ' The model name comes from the pnl table on the cnM connection, looked up by the first
        ' buffer byte.
        txt = txt & "<centrale modello=" & Chr(34) & GetFieldValue("Select txt FROM pnl WHERE id=" & comm.Prg(0), "txt", cnM) & Chr(34) & ">" 'modello centrale
        txt = txt & StrDup(SC, " ") & "<cfgnet " & myXMLGetNetParam(comm) & " />"
        ' The tree starts at the struct row whose txt is 'XML'; if Val of the lookup is 0, the
        ' function returns Nothing.
        ixH = Val(GetFieldValue("Select id FROM struct WHERE txt='XML'", cXmlID, cn))
        If ixH = 0 Then Return rVal
        txt = txt & myXMLGetTags(0, ixH, comm.Prg, cn, 1)
        txt = txt & "</centrale>"

        ENCODER = New System.Text.UTF8Encoding(True)
        d = ENCODER.GetBytes(txt)
        rVal = d

        Return rVal
    End Function

End Module
