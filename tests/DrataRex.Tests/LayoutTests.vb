Imports DrataRex
Imports System.Reflection

Public Class LayoutTests
    Inherits AlignedInstall

    ''' <summary>
    ''' Writes two blank 60 by 20 PNGs into the image folder, so the names that Filled types refer
    ''' to files that exist.
    ''' </summary>
    Public Sub New()
        For Each n In {"hdr.png", "logo.png"}
            Using b As New Drawing.Bitmap(60, 20)
                b.Save(IO.Path.Combine(myCfg.DirImg, n), Drawing.Imaging.ImageFormat.Png)
            End Using
        Next
    End Sub

    ''' <summary>
    ''' Shows the form, fills it with valid settings and returns the same form, so a caller can save
    ''' or preview it.
    ''' </summary>
    Private Function Filled(f As fCfgLayout) As fCfgLayout
        f.Show()
        f.txtHDR.Text = "hdr.png"
        f.txtLogo.Text = "logo.png"
        f.txtSignature.Text = "The installer" & vbCrLf & "Via Roma 1"
        f.txtLink.Text = "https://example.org/"
        Return f
    End Function

    <Fact>
    Public Sub SaveKeepsLayoutAndMissingImageTurnsRed()
        Using f As New fCfgLayout
            f.Show()
            ' A name with no file behind it turns the box red and sets the label's message. Filled
            ' then replaces it with existing names before the save.
            f.txtLogo.Text = "none.png"
            Assert.Equal(Drawing.Color.Red, f.txtLogo.BackColor)
            Assert.StartsWith("The file does not exist", f.lblLogo.Text)
            Filled(f).btnSave.PerformClick()
        End Using
        Dim saved As tCfgLayout
        Get_CfgLayout(myCfg.DirSys, saved, myCpy)
        Assert.Equal({"hdr.png", "logo.png", "The installer" & vbCrLf & "Via Roma 1", "https://example.org/"}, {saved.imgHdr, saved.imgLogo, saved.signature, saved.link})
    End Sub

    <Fact>
    Public Sub PickedImageNamedLikeOneInTheFolderIsUsedAsItsCopy()
        ' The picked file sits in a new temporary folder but has the same name as the header image
        ' already in the image folder.
        Dim picked As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString("N"), "hdr.png")
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(picked))
        IO.File.Copy(IO.Path.Combine(myCfg.DirImg, "logo.png"), picked)
        Using f As New fCfgLayout
            f.Show()
            ' PickFile types the path, clicks Open and returns True, so Answer sets no result on
            ' the file dialog.
            Using New Answer(Windows.Forms.DialogResult.OK, Function(d) PickFile(d, picked))
                f.btnHDR.PerformClick()
            End Using
            ' The name clash is settled by copying under a numbered name instead of overwriting.
            Assert.Equal("hdr (1).png", f.txtHDR.Text)
        End Using
        Assert.True(IO.File.Exists(IO.Path.Combine(myCfg.DirImg, "hdr (1).png")))
    End Sub

    <Fact>
    Public Sub PreviewHoldsImagesAndFooterLink()
        Dim pdf As String
        Using f = Filled(New fCfgLayout)
            f.btnSave.PerformClick()
        End Using
        ' reopened, the window and the preview take the saved settings
        Using f As New fCfgLayout
            f.Show()
            Assert.Equal({"The installer", "Via Roma 1"}, f.txtSignature.Lines)
            ' The private preview writer is called through reflection, and its return value is
            ' taken as the PDF's path.
            pdf = GetType(fCfgLayout).GetMethod("WritePDF_Preview", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, Nothing)
        End Using
        ' Code page 28591 maps each byte to one character, so the binary PDF can be searched as
        ' text for its two images.
        Dim body As String = Text.Encoding.GetEncoding(28591).GetString(IO.File.ReadAllBytes(pdf))
        Assert.Equal(2, Text.RegularExpressions.Regex.Matches(body, "/Subtype\s*/Image").Count)
        Assert.Matches("The installer\s*\n\s*Via Roma 1[\s\S]*https://example.org/", PdfText(pdf))
    End Sub

End Class
