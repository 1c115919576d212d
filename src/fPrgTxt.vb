''' <summary>
''' Exports or imports per-object-family text lines from or into the shared byte buffer, with
''' Operation choosing the direction. Load sets the captions, fills the list with the families of
''' the panel named by the first byte of myBuf, and fills the path box. OK then works through the
''' checked rows. On export it writes one .txt file per row, with one Prg_GetObjTxt line per index.
''' On import it feeds each file line to Prg_SetObjTxt. Operation, myBuf and myDir must be set
''' before the form is shown, because Load reads all three.
''' </summary>
Public Class fPrgTxt

    ''' <summary>
    ''' Only 0 is tested, so any other value acts as import.
    ''' </summary>
    Public Operation As Integer ' contenuto: 0=export - 1=import
    ''' <summary>
    ''' Element 0 picks the panel in the family query, and the whole list is handed to the per-line
    ''' get and set routines.
    ''' </summary>
    Public myBuf As List(Of Byte)
    ''' <summary>
    ''' Kept in txtFolder.Tag, so import can still start its file dialog here after the box is
    ''' cleared.
    ''' </summary>
    Public myDir As String

#Region "Form init"

    ''' <summary>
    ''' Lists only families whose maxi, sb and ob are all above zero, in obj.ord order. Sub-items 1
    ''' to 5 sit at fixed positions that btnOK_Click reads back through Val, so their order must not
    ''' change.
    ''' </summary>
    Private Sub LoadObjFamily()


        lsw.Items.Clear()

        ' The panel number is joined into the SQL text, so an empty myBuf throws here.
        Dim cmd As New OleDb.OleDbCommand("SELECT pnl_obj.*, txt.txt FROM (pnl_obj INNER JOIN (obj INNER JOIN txt ON obj.lng=txt.id) ON pnl_obj.obj=obj.obj) WHERE pnl=" & myBuf(0).ToString & " AND maxi>0 AND sb>0 AND ob>0 ORDER BY obj.ord", cnMain)
        Dim rd As OleDb.OleDbDataReader
        Dim lsi As ListViewItem
        rd = cmd.ExecuteReader
        If rd.HasRows = True Then

            Do While rd.Read

                ' The item key is the obj id and the shown text is the family's text, which also
                ' becomes the file name.
                lsi = lsw.Items.Add(CStr(rd.Item("obj")), CStr(rd.Item("txt")), 0)

                lsi.SubItems.Add(rd.Item("maxi"))  ' 1 = N
                lsi.SubItems.Add(rd.Item("tbl"))   ' 2 = tbl
                lsi.SubItems.Add(rd.Item("nb"))    ' 3 = nb (p)
                lsi.SubItems.Add(rd.Item("sb"))    ' 4 = sb (ind/file)
                lsi.SubItems.Add(rd.Item("offset"))    ' 5 = offset (ind)

            Loop

        End If
        rd.Close()
        cmd.Dispose()
    End Sub

#End Region

#Region "Form Button"
    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub fPrgTxt_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        If Operation = 0 Then

            Me.Text = "1977"
            Me.lblHDR.Text = "2098"
            Me.lbl.Text = "0675"
            Me.btnOK.Text = "0077"

        Else

            Me.Text = "1976"
            Me.lblHDR.Text = "2097"
            Me.lbl.Text = "0012"
            Me.btnOK.Text = "0042"

        End If

        ' recupero linguaggio del form
        mOledb.GetAllTXT(Me, Nothing, cnMain)
        mOledb.GetAllTXT(Me.pnlHDR, Nothing, cnMain)

        mCfg.SetFormLayout(Me, My.Forms.fMain_WELVANOR, mCfg.myCfgDrawing, 0)

        ' Tag keeps the starting folder whatever is later typed or picked.
        txtFolder.Tag = myDir

        If Operation = 0 Then
            txtFolder.Text = CStr(txtFolder.Tag)
        Else
            txtFolder.Text = ""
        End If

        LoadObjFamily()

    End Sub


    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click

        ' inizializzazioni
        Dim exported As Boolean = False
        Dim r As Integer ' ciclo righe
        Dim n As Integer ' ciclo dati
        Dim devCanWrite As Boolean
        Dim sFullPSW As String = ""
        Dim swOUT As IO.StreamWriter
        Dim sr As IO.StreamReader

        If Operation = 0 Then

            ' exporting zone

            For r = 0 To lsw.Items.Count - 1

                If lsw.Items(r).Checked = True Then

                    ' One file per family, named after its shown text, inside the chosen folder.
                    sFullPSW = IO.Path.Combine(txtFolder.Text, lsw.Items(r).Text & ".txt")

                    devCanWrite = True
                    Try
                        ' Delete the file if it exists. 
                        If (IO.File.Exists(sFullPSW)) Then IO.File.Delete(sFullPSW)
                    Catch ex As Exception
                        ' A file that cannot be deleted, e.g. one open elsewhere, makes this type
                        ' be skipped, and the user is told so.
                        MsgBox(ex.Message, MsgBoxStyle.Exclamation, myCfg.SoftwareName)
                        devCanWrite = False
                    End Try

                    If devCanWrite = True Then

                        exported = True

                        ' Created only after any old file has been removed, so the file holds just
                        ' this run's lines.
                        swOUT = IO.File.CreateText(sFullPSW)

                        ' Writes lines for indices 1 through N. For example, N "3" gives three
                        ' lines for n = 1, 2 and 3, and a value that is not a number gives 0
                        ' lines.
                        For n = 1 To CInt(Val(lsw.Items(r).SubItems(1).Text))
                            swOUT.WriteLine(Prg_GetObjTxt(n, CInt(Val(lsw.Items(r).SubItems(2).Text)), CInt(Val(lsw.Items(r).SubItems(3).Text)), CLng(Val(lsw.Items(r).SubItems(4).Text)), CInt(Val(lsw.Items(r).SubItems(5).Text)), myBuf))
                        Next n

                        swOUT.Close()

                    End If

                End If

            Next r

            ' opening export folder
            If exported = True Then Process.Start(txtFolder.Text)

        Else

            ' importing zone
            For r = 0 To lsw.Items.Count - 1

                If lsw.Items(r).Checked = True Then

                    ' One checked type reads the chosen file from its first line; with more, each
                    ' reads its own file as the export names it, beside the chosen one.
                    sFullPSW = txtFolder.Text
                    If sFullPSW <> "" And lsw.CheckedItems.Count > 1 Then sFullPSW = IO.Path.Combine(IO.Path.GetDirectoryName(sFullPSW), lsw.Items(r).Text & ".txt")

                    If IO.File.Exists(sFullPSW) Then
                        exported = True
                        sr = IO.File.OpenText(sFullPSW)
                        ' n counts the lines read. If the file has fewer than N lines, the
                        ' remaining indices are not touched, and lines past N are ignored.
                        n = 0
                        While Not sr.EndOfStream

                            n += 1
                            If n <= Val(lsw.Items(r).SubItems(1).Text) Then
                                ' The path variable now holds the line text. This is harmless,
                                ' because the next row rebuilds the path from txtFolder.Text.
                                sFullPSW = sr.ReadLine
                                Prg_SetObjTxt(sFullPSW, n, CInt(Val(lsw.Items(r).SubItems(2).Text)), CInt(Val(lsw.Items(r).SubItems(3).Text)), CLng(Val(lsw.Items(r).SubItems(4).Text)), CInt(Val(lsw.Items(r).SubItems(5).Text)), myBuf)
                            Else
                                Exit While
                            End If

                        End While

                        sr.Close()
                    End If


                End If


            Next r

            ' Shown once, if at least one checked family had an existing file.
            If exported = True Then
                MsgBox(GetTXT(1923, cnMain), MsgBoxStyle.Information, myCfg.SoftwareName)
            End If

        End If ' If Operation = 0

    End Sub

    ''' <summary>
    ''' Checks every family row.
    ''' </summary>
    Private Sub chk_Click(sender As System.Object, e As System.EventArgs) Handles chk.Click
        Dim r As Integer
        For r = 0 To lsw.Items.Count - 1
            lsw.Items(r).Checked = True
        Next r
    End Sub


    ''' <summary>
    ''' Unchecks every family row.
    ''' </summary>
    Private Sub unchk_Click(sender As System.Object, e As System.EventArgs) Handles unchk.Click
        Dim r As Integer
        For r = 0 To lsw.Items.Count - 1
            lsw.Items(r).Checked = False
        Next r
    End Sub

    Private Sub btnHDR_Click(sender As Object, e As EventArgs) Handles btnHDR.Click
        Dim myFolder As String = ""

        ' Export asks for a folder, and import asks for a single .txt file.
        If Operation = 0 Then

            FBD.Description = Me.Text
            FBD.RootFolder = Environment.SpecialFolder.Desktop
            FBD.SelectedPath = txtFolder.Text
            FBD.ShowDialog()
            myFolder = FBD.SelectedPath

        Else

            OFD.FileName = ""
            OFD.Title = Me.Text
            OFD.InitialDirectory = CStr(txtFolder.Tag)
            OFD.Filter = "txt files (*.txt)|*.txt"
            OFD.FilterIndex = 1

            OFD.ShowDialog()
            myFolder = OFD.FileName

        End If

        ' A cancelled file dialog leaves the name empty, so the box keeps its old value.
        If myFolder = "" Then Exit Sub
        txtFolder.Text = myFolder

    End Sub

#End Region

End Class
