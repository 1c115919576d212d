Imports System.Runtime.CompilerServices
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf

Module mPrint

    Public fBody As XFont
    Public fTitle As XFont
    Public fFooter As XFont

    ''' <summary>
    ''' PDFsharp's Core build finds no fonts by itself on Linux: this resolver reads the TrueType
    ''' files of the machine's font folders, a regular and a bold face.
    ''' </summary>
    Private Class cFontResolver
        Implements IFontResolver

        ''' <summary>
        ''' Gives the path of a .ttf file. It searches the fonts folders and all their subfolders,
        ''' tries the preferred names in order, then takes any TrueType file found, or gives Nothing
        ''' when there is none.
        ''' </summary>
        Private Shared Function FindFont(bold As Boolean) As String
            Dim dirs() As String = {Environment.GetFolderPath(Environment.SpecialFolder.Fonts), "/usr/share/fonts", "/usr/local/share/fonts"}
            Dim files As New List(Of String)
            For Each d In dirs
                ' The special Fonts folder can come back as "", so an empty path is skipped before
                ' Exists.
                If d <> "" AndAlso System.IO.Directory.Exists(d) Then files.AddRange(System.IO.Directory.GetFiles(d, "*.ttf", System.IO.SearchOption.AllDirectories))
            Next
            Dim names As String() = If(bold, {"DejaVuSans-Bold.ttf", "arialbd.ttf", "LiberationSans-Bold.ttf"}, {"DejaVuSans.ttf", "arial.ttf", "LiberationSans-Regular.ttf"})
            For Each n In names
                For Each f In files
                    If String.Equals(System.IO.Path.GetFileName(f), n, StringComparison.OrdinalIgnoreCase) Then Return f
                Next
            Next
            If files.Count = 0 Then Return Nothing
            Return files(0)
        End Function

        Public Function ResolveTypeface(familyName As String, bold As Boolean, italic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
            ' Every family and style maps to one of two face names, "body" or "body-bold". Italic
            ' is ignored, and GetFont turns the name back into a file.
            Return New FontResolverInfo(If(bold, "body-bold", "body"))
        End Function

        Public Function GetFont(faceName As String) As Byte() Implements IFontResolver.GetFont
            Return System.IO.File.ReadAllBytes(FindFont(faceName = "body-bold"))
        End Function
    End Class

    ''' <summary>
    ''' Core PDFsharp has no conversion from System.Drawing.Point to XPoint.
    ''' </summary>
    <Extension>
    Public Sub DrawString(gfx As XGraphics, s As String, font As XFont, brush As XBrush, pt As System.Drawing.Point)
        ' TopLeft makes pt the top-left corner of the text, as in the other drawing calls here.
        gfx.DrawString(s, font, brush, New XPoint(pt.X, pt.Y), XStringFormats.TopLeft)
    End Sub

    ''' <summary>
    ''' The image is read through System.Drawing and handed on as a plain PNG, which PDFsharp's own
    ''' importer reads whatever the file's format or depth was.
    ''' </summary>
    Private Function LoadImage(ByVal f As String) As XImage
        Dim ms As New System.IO.MemoryStream
        ' The bitmap is disposed once it has been saved to the stream, which lets go of the file.
        Using bmp As New System.Drawing.Bitmap(f)
            bmp.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
        End Using
        ' The stream is rewound so that the importer reads the PNG from its first byte.
        ms.Position = 0
        Return XImage.FromStream(ms)
    End Function

    Public Sub PDF_SetLayout(ByRef cfg As tCfgLayout, ByVal sDirImg As String)
        ' The resolver is set only once, before the first XFont is made; without it a Core build
        ' finds no font for "Body".
        If GlobalFontSettings.FontResolver Is Nothing Then GlobalFontSettings.FontResolver = New cFontResolver
        fBody = New XFont("Body", 7, XFontStyleEx.Regular)
        fTitle = New XFont("Body", 16, XFontStyleEx.Bold)
        fFooter = New XFont("Body", 8, XFontStyleEx.Regular)
    End Sub

    Public Function PDF_NewDocument(ByVal s1 As String, ByVal s2 As String, ByVal s3 As String) As PdfDocument
        Dim doc As New PdfDocument
        doc.Info.Title = s1
        ' An empty author falls back to the software name.
        doc.Info.Author = If(s2 = "", myCfg.SoftwareName, s2)
        doc.Info.Subject = s3
        Return doc
    End Function

    Public Function PDF_AddPage(ByVal doc As PdfDocument, ByVal cfg As tCfgLayout) As PdfPage
        Dim page As PdfPage = doc.AddPage
        page.Size = PdfSharp.PageSize.A4
        Return page
    End Function

    ''' <summary>
    ''' Draws the title and, below it, the file name and the extra line; y moves past them.
    ''' </summary>
    Public Sub PDF_DrawTitle(ByVal gfx As XGraphics, ByVal page As PdfPage, ByVal cfg As tCfgLayout, ByRef y As Double, ByVal sTitle As String, ByVal sFile As String, ByVal sExtra As String)
        gfx.DrawString(sTitle, fTitle, XBrushes.Black, New XPoint(cfg.p.MarginL, y), XStringFormats.TopLeft)
        ' y is the top of the next line: it moves by the title's height plus 4 points, then by
        ' each line's height, then by a 10-point gap.
        y += gfx.MeasureString(sTitle, fTitle).Height + 4
        For Each s In {System.IO.Path.GetFileName(sFile), sExtra}
            If s = "" Then Continue For
            gfx.DrawString(s, fFooter, XBrushes.DimGray, New XPoint(cfg.p.MarginL, y), XStringFormats.TopLeft)
            y += gfx.MeasureString(s, fFooter).Height
        Next
        y += 10
    End Sub

    ''' <summary>
    ''' The logo image and, below it, the signature text at (x,y) on the last page.
    ''' </summary>
    Public Sub PDF_DrawSignature(ByVal x As Double, ByVal y As Double, ByVal doc As PdfDocument, ByVal cfg As tCfgLayout, ByVal sDirImg As String)
        ' Append draws over what the last page already holds, so this runs after the body has been
        ' drawn.
        Using gfx As XGraphics = XGraphics.FromPdfPage(doc.Pages(doc.PageCount - 1), XGraphicsPdfPageOptions.Append)
            Dim f As String = System.IO.Path.Combine(sDirImg, If(cfg.imgLogo, ""))
            If cfg.imgLogo <> "" AndAlso System.IO.File.Exists(f) Then
                Using img As XImage = LoadImage(f)
                    ' The logo is at most 80 points high and keeps its proportions; for example, a
                    ' 200 x 100 pt logo is drawn 160 x 80 pt, and a smaller one keeps its own
                    ' size.
                    Dim h As Double = Math.Min(80, img.PointHeight)
                    Dim w As Double = img.PointWidth * h / img.PointHeight
                    gfx.DrawImage(img, x, y, w, h)
                    y += h + 4
                End Using
            End If
            ' CRLF is listed before LF so that a Windows line break leaves no trailing CR, and
            ' each line moves down by the height of "X".
            For Each l In If(cfg.signature, "").Split({vbCrLf, vbLf}, StringSplitOptions.None)
                gfx.DrawString(l, fBody, XBrushes.Black, New XPoint(x, y), XStringFormats.TopLeft)
                y += gfx.MeasureString("X", fBody).Height
            Next
        End Using
    End Sub

    ''' <summary>
    ''' On every page: the header image across the top, and a footer with the link.
    ''' </summary>
    Public Sub PDF_DrawHdrFtr(ByVal doc As PdfDocument, ByVal cfg As tCfgLayout, ByVal sDirImg As String)
        Dim f As String = System.IO.Path.Combine(sDirImg, If(cfg.imgHdr, ""))
        ' Only pages that already exist get the header and footer, so this runs after the last
        ' page has been added.
        For i As Integer = 0 To doc.PageCount - 1
            Dim page As PdfPage = doc.Pages(i)
            Dim w As Double = page.Width.Point, h As Double = page.Height.Point
            Using gfx As XGraphics = XGraphics.FromPdfPage(page, XGraphicsPdfPageOptions.Append)
                If cfg.imgHdr <> "" AndAlso System.IO.File.Exists(f) Then
                    Using img As XImage = LoadImage(f)
                        Dim iw As Double = w - cfg.p.MarginL - cfg.p.MarginR
                        ' The height is the smaller of the space above the body less 10 points and
                        ' the height at full width; the width then follows from that height. For
                        ' example, with 515 pt free, a 1030 x 200 pt image and 70 pt of space, it
                        ' is drawn 360.5 x 70 pt.
                        Dim ih As Double = Math.Min(cfg.p.BodyT - cfg.p.MarginT - 10, img.PointHeight * iw / img.PointWidth)
                        gfx.DrawImage(img, cfg.p.MarginL, cfg.p.MarginT, img.PointWidth * ih / img.PointHeight, ih)
                    End Using
                End If
                Dim yF As Double = h - cfg.p.MarginB
                gfx.DrawLine(XPens.Gray, cfg.p.MarginL, yF - 4, w - cfg.p.MarginR, yF - 4)
                If cfg.link <> "" Then gfx.DrawString(cfg.link, fFooter, XBrushes.Blue, New XPoint(cfg.p.MarginL, yF), XStringFormats.TopLeft)
            End Using
        Next
    End Sub

End Module
