''' <summary>
''' "0006 Info...": program name, release and website.
''' </summary>
Public Class fAbout_WELVANOR
    Inherits Form

    Friend WithEvents lblT As New Label With {.Dock = DockStyle.Top, .Height = 40, .TextAlign = ContentAlignment.MiddleCenter}
    Friend WithEvents lblV As New Label With {.Dock = DockStyle.Top, .Height = 24, .TextAlign = ContentAlignment.MiddleCenter, .Text = "3025 versione"}
    Friend WithEvents lblWeb As New LinkLabel With {.AutoSize = True, .Top = 68}
    Friend WithEvents btnOK As New Button With {.Text = "OK", .Dock = DockStyle.Bottom, .Height = 30}

    Public Sub New()
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        MaximizeBox = False
        MinimizeBox = False
        ClientSize = New Size(320, 130)
        Controls.AddRange({btnOK, lblWeb, lblV, lblT})
        AcceptButton = btnOK
    End Sub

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
