' Edits the page layout settings (header image, logo, signature and link) and can render a
' one-page PDF preview from them. On load the stored layout is read into the shared
' mCfg.myCfglayout object and copied into the text boxes. Save and Preview copy the boxes back
' into that object and write it with Set_CfgLayout, so a preview is built from exactly what was
' just saved. Image names are kept relative to the configured image folder: a file chosen outside
' it is copied in first, and the header and logo boxes turn red while their file is missing there.
Imports System.IO
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf

Public Class fCfgLayout

    ''' <summary>
    ''' Applies the layout, draws a title and three fixed sample lines, adds the signature and
    ''' header/footer, then saves the document and returns the path actually written.
    ''' </summary>
    Private Function WritePDF_Preview() As String
        Dim fOut As String = Path.Combine(mEnvironment.myCfg.DirSys, "preview.pdf")

        ' Any earlier preview is removed before a new one is written; one still open in a viewer
        ' stays, and the new one takes a free name beside it.
        Try
            If File.Exists(fOut) Then File.Delete(fOut)
        Catch ex As IOException
            fOut = mProcedure.GetFirstFileName(mEnvironment.myCfg.DirSys, "preview.pdf")
        End Try
        mPrint.PDF_SetLayout(mCfg.myCfglayout, mEnvironment.myCfg.DirImg)

        Dim myDoc As PdfDocument = mPrint.PDF_NewDocument("", "", "")
        Dim myPage As PdfPage = mPrint.PDF_AddPage(myDoc, mCfg.myCfglayout)
        Dim myGraphics As XGraphics

        Dim x As Double
        Dim y As Double

        myGraphics = XGraphics.FromPdfPage(myPage)

        ' Drawing starts at the left margin and the top of the body area. After the title, y grows
        ' by each line's measured height so the lines stack; with BodyT 100 and a 14-point line,
        ' the second line goes at 114. CInt rounds each coordinate to a whole point.
        x = mCfg.myCfglayout.p.MarginL
        y = mCfg.myCfglayout.p.BodyT
        mPrint.PDF_DrawTitle(myGraphics, myPage, mCfg.myCfglayout, y, mEnvironment.GetTXT(510, mEnvironment.cnMain), fOut, "")

        Dim testo As String = "Lorem ipsum dolor sit amet, consectetur adipiscing elit, sed do eiusmod tempor incididunt ut labore et dolore magna aliqua. Ut enim ad minim veniam,"
        Dim myPoint As New Point(CInt(x), CInt(y))
        myGraphics.DrawString(testo, mPrint.fBody, XBrushes.Black, myPoint)
        myPoint = Nothing
        y += myGraphics.MeasureString(testo, mPrint.fBody).Height

        testo = "quis nostrud exercitation ullamco laboris nisi ut aliquip ex ea commodo consequat. Duis aute irure dolor in reprehenderit in voluptate velit esse"
        myPoint = New Point(CInt(x), CInt(y))
        myGraphics.DrawString(testo, mPrint.fBody, XBrushes.Black, myPoint)
        myPoint = Nothing
        y += myGraphics.MeasureString(testo, mPrint.fBody).Height

        testo = "cillum dolore eu fugiat nulla pariatur. Excepteur sint occaecat cupidatat non proident, sunt in culpa qui officia deserunt mollit anim id est laborum"
        myPoint = New Point(CInt(x), CInt(y))
        myGraphics.DrawString(testo, mPrint.fBody, XBrushes.Black, myPoint)
        myPoint = Nothing
        ' The extra 30 points leave a gap above the signature, which is placed at the resulting y.
        y += myGraphics.MeasureString(testo, mPrint.fBody).Height + 30

        ' The page graphics are released before the signature and header/footer calls, which work
        ' from the document rather than from this graphics object.
        myGraphics.Dispose()
        mPrint.PDF_DrawSignature(x, y, myDoc, mCfg.myCfglayout, mEnvironment.myCfg.DirImg)

        mPrint.PDF_DrawHdrFtr(myDoc, mCfg.myCfglayout, mEnvironment.myCfg.DirImg)

        myDoc.Save(fOut)
        myDoc.Close()
        Return fOut

    End Function
    ''' <summary>
    ''' Opens the file dialog on the image folder with s preselected, and returns an empty string on
    ''' cancel. A file already in the image folder is used as it is. A file from elsewhere is copied
    ''' in under the name GetFirstFileName gives, so the layout can name it by file name alone.
    ''' </summary>
    Private Function OFD_GetImgFile(s As String) As String
        Dim fOut As String = ""

        OFD.Multiselect = False
        OFD.InitialDirectory = mEnvironment.myCfg.DirImg
        OFD.FileName = s

        If OFD.ShowDialog() = DialogResult.OK Then
            If Path.GetDirectoryName(OFD.FileName) = mEnvironment.myCfg.DirImg Then
                fOut = OFD.FileName
            Else
                fOut = mProcedure.GetFirstFileName(mEnvironment.myCfg.DirImg, Path.GetFileName(OFD.FileName))
                File.Copy(OFD.FileName, fOut)
            End If
        End If
        Return fOut
    End Function
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' Box values go into the shared layout object, which is written out before the form
        ' closes.
        mCfg.myCfglayout.imgHdr = txtHDR.Text
        mCfg.myCfglayout.imgLogo = txtLogo.Text
        mCfg.myCfglayout.signature = txtSignature.Text
        mCfg.myCfglayout.link = txtLink.Text

        mCfg.Set_CfgLayout(mEnvironment.myCfg.DirSys, mCfg.myCfglayout, "")
        Me.Close()
    End Sub

    ''' <summary>
    ''' Texts and styling are applied first, then the stored layout is read. Filling the boxes
    ''' afterwards fires the header and logo existence checks.
    ''' </summary>
    Private Sub fCfgLayout_Load(sender As Object, e As EventArgs) Handles Me.Load
        mOledb.GetAllTXT(Me, Nothing, mEnvironment.cnMain)
        mCfg.SetFormLayout(Me, My.Forms.fMain_WELVANOR, mCfg.myCfgDrawing, 0)
        mCfg.Get_CfgLayout(mEnvironment.myCfg.DirSys, mCfg.myCfglayout, mEnvironment.myCpy)

        txtHDR.Text = mCfg.myCfglayout.imgHdr
        txtLogo.Text = mCfg.myCfglayout.imgLogo
        txtSignature.Text = mCfg.myCfglayout.signature
        txtLink.Text = mCfg.myCfglayout.link
    End Sub

    Private Sub btnHDR_Click(sender As Object, e As EventArgs) Handles btnHDR.Click
        Dim fImg As String = OFD_GetImgFile(txtHDR.Text)
        ' Only the file name is kept, because OFD_GetImgFile returns a path inside the image
        ' folder.
        If fImg <> "" Then txtHDR.Text = Path.GetFileName(fImg)
    End Sub

    Private Sub btnLogo_Click(sender As Object, e As EventArgs) Handles btnLogo.Click
        Dim fImg As String = OFD_GetImgFile(txtLogo.Text)
        If fImg <> "" Then txtLogo.Text = Path.GetFileName(fImg)
    End Sub

    ''' <summary>
    ''' Rechecks on every change whether the named header exists in the image folder. A missing file
    ''' colours the box red and shows the missing-file text with the full path. An empty box
    ''' combines to the folder path itself, which File.Exists reports as absent.
    ''' </summary>
    Private Sub txtHDR_TextChanged(sender As Object, e As EventArgs) Handles txtHDR.TextChanged
        Dim s As String = Path.Combine(mEnvironment.myCfg.DirImg, txtHDR.Text)

        If File.Exists(s) Then
            txtHDR.BackColor = mCfg.myCfgDrawing.BackColor
            lblHdr.Text = s
        Else
            txtHDR.BackColor = Color.Red
            lblHdr.Text = mEnvironment.GetTXT(727, mEnvironment.cnMain) & " (" & s & ")" 'Il file non esiste
        End If
        lblHdr.Visible = True
    End Sub

    Private Sub txtLogo_TextChanged(sender As Object, e As EventArgs) Handles txtLogo.TextChanged
        Dim s As String = Path.Combine(mEnvironment.myCfg.DirImg, txtLogo.Text)

        If File.Exists(s) Then
            txtLogo.BackColor = mCfg.myCfgDrawing.BackColor
            lblLogo.Text = s
        Else
            txtLogo.BackColor = Color.Red
            lblLogo.Text = mEnvironment.GetTXT(727, mEnvironment.cnMain) & " (" & s & ")" 'Il file non esiste
        End If
        lblLogo.Visible = True
    End Sub
    ''' <summary>
    ''' Opens the header image with its associated program, but only while the file exists.
    ''' </summary>
    Private Sub lblHdr_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblHdr.LinkClicked
        Dim s As String = Path.Combine(mEnvironment.myCfg.DirImg, txtHDR.Text)
        If File.Exists(s) Then Process.Start(s)
    End Sub
    Private Sub lblLogo_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblLogo.LinkClicked
        Dim s As String = Path.Combine(mEnvironment.myCfg.DirImg, txtLogo.Text)
        If File.Exists(s) Then Process.Start(s)
    End Sub

    ''' <summary>
    ''' Saves the current box values before rendering, then opens the returned PDF with the default
    ''' viewer.
    ''' </summary>
    Private Sub btnPreview_Click(sender As Object, e As EventArgs) Handles btnPreview.Click
        mCfg.myCfglayout.imgHdr = txtHDR.Text
        mCfg.myCfglayout.signature = txtSignature.Text
        mCfg.myCfglayout.imgLogo = txtLogo.Text
        mCfg.myCfglayout.link = txtLink.Text
        mCfg.Set_CfgLayout(mEnvironment.myCfg.DirSys, mCfg.myCfglayout, "")

        Dim f As String = WritePDF_Preview()
        Process.Start(f)

    End Sub
End Class
