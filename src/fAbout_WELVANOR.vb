''' <summary>
''' "0006 Info...": program name, release and website.
''' </summary>
Public Class fAbout_WELVANOR

    Private Sub fAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GetAllTXT(Me, Nothing, cnMain)
        Owner = fMain_WELVANOR
        Text = myCfg.SoftwareName
        lblT.Font = New Font(Font.FontFamily, 14, FontStyle.Bold)
        lblT.Text = myCfg.SoftwareName
        lblV.Text = lblV.Text & " " & GetSoftwareRelease(myCpy, "")
        lblWeb.Text = My.Resources.WELVANOR_WEBSITE
        lblWeb.LinkArea = New LinkArea(0, lblWeb.Text.Length)
        ' Mono paints a centred LinkLabel's text cut off: the label takes its text's width and is
        ' centred instead.
        lblWeb.Left = (ClientSize.Width - lblWeb.Width) \ 2
    End Sub

    Private Sub lblWeb_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblWeb.LinkClicked
        Process.Start(lblWeb.Text)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Close()
    End Sub
End Class
