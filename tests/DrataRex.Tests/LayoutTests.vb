Imports DrataRex
Imports System.Reflection

Public Class LayoutTests
    Inherits AlignedInstall

    Public Sub New()
        For Each n In {"hdr.png", "logo.png"}
            Using b As New Drawing.Bitmap(60, 20)
                b.Save(IO.Path.Combine(myCfg.DirImg, n), Drawing.Imaging.ImageFormat.Png)
            End Using
        Next
    End Sub

    Private Function Filled(f As fCfgLayout) As fCfgLayout
        f.Show()
        f.txtHDR.Text = "hdr.png"
        f.txtLogo.Text = "logo.png"
        f.txtSignature.Text = "The installer"
        f.txtLink.Text = "https://example.org/"
        Return f
    End Function

    <Fact>
    Public Sub SaveKeepsLayoutAndMissingImageTurnsRed()
        Using f As New fCfgLayout
            f.Show()
            f.txtLogo.Text = "none.png"
            Assert.Equal(Drawing.Color.Red, f.txtLogo.BackColor)
            Assert.StartsWith("The file does not exist", f.lblLogo.Text)
            Filled(f).btnSave.PerformClick()
        End Using
        Dim saved As tCfgLayout
        Get_CfgLayout(myCfg.DirSys, saved, myCpy)
        Assert.Equal({"hdr.png", "logo.png", "The installer", "https://example.org/"}, {saved.imgHdr, saved.imgLogo, saved.signature, saved.link})
    End Sub

    <Fact>
    Public Sub PreviewHoldsImagesAndFooterLink()
        Dim pdf As String
        Using f = Filled(New fCfgLayout)
            f.btnSave.PerformClick()
            pdf = GetType(fCfgLayout).GetMethod("WritePDF_Preview", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, Nothing)
        End Using
        Dim body As String = Text.Encoding.GetEncoding(28591).GetString(IO.File.ReadAllBytes(pdf))
        Assert.Equal(2, Text.RegularExpressions.Regex.Matches(body, "/Subtype\s*/Image").Count)
        Assert.Contains("(https://example.org/)", body)
    End Sub

End Class
