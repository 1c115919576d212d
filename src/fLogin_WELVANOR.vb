Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

''' <summary>
''' Shows the login window and checks the entered credentials before opening the main window. On
''' load it runs mMain.Main, loads texts through cnMain, sizes the form to the panel's background
''' image and pre-fills both boxes when no _lgn file exists beside the executable. Enter moves focus
''' from the user box to the password box to OK. OK copies both values into the shared myOper, lets
''' myCheckOper set its level, then either shows a message or calls SetLogin and shows
''' fMain_WELVANOR.
''' </summary>
Public Class fLogin_WELVANOR

#Region "X - form control"

    ''' <summary>
    ''' Sets op.LVL to 2 (ID -1, empty IMG) when UID and PWD both match the expected pair, otherwise
    ''' to -1. The pair is admin/admin if _lgn is missing; otherwise the first two entries
    ''' GetKeyWords puts into k after decrypting the file. Any exception, such as a read failure or
    ''' k with fewer than two entries, also gives -1.
    ''' </summary>
    Private Sub myCheckOper(ByRef op As tOper, ByVal sDirExe As String)
        Dim k() As String
        Dim _fileName As String = Path.Combine(sDirExe, "_lgn")
        Try
            If System.IO.File.Exists(_fileName) = False Then
                ReDim k(1)
                k(0) = "admin"
                k(1) = "admin"
            Else
                Dim myStreamReader As New StreamReader(_fileName)
                ' _fileName is reused from here on and holds the file contents, not the path.
                _fileName = myStreamReader.ReadToEnd
                myStreamReader.Close()
                myStreamReader.Dispose()
                _fileName = mCrypto.DB_Decrypto(_fileName)
                Call mEnvironment.GetKeyWords(_fileName, k, "")
            End If
            If op.UID = k(0) And op.PWD = k(1) Then
                op.ID = -1
                op.LVL = 2
                op.IMG = ""
            Else
                op.LVL = (-1)
            End If

        Catch ex As Exception
            op.LVL = (-1)
        End Try
    End Sub

    Private Sub fLogin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' End stops the whole application, not just this form.
        If e.KeyCode = Keys.Escape Then End
    End Sub

    Private Sub fLogin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Call mMain.Main()
        Call mOledb.GetAllTXT(Me, Nothing, cnMain)

        Me.Text = myCfg.SoftwareName & " - Login"

        Dim _img As Image = pnlPIC.BackgroundImage
        Me.Size = pnlPIC.Size

        ' Centers on the primary screen, e.g. a 1920-wide screen and a 600-wide form give x = 660.
        Me.SetDesktopLocation((Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2, (Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2)
        lblT.Text = myCfg.SoftwareName
        lblV.Text = lblV.Text & " " & GetSoftwareRelease(myCpy, "")

        lblTaltavio.Text = My.Resources.WELVANOR_WEBSITE

        Me.BackColor = Color.Gold
        pnlPIC.BackColor = Me.BackColor
        ' The extra height leaves room for the link label below the image.
        pnlPIC.SetBounds(0, 0, _img.Width, _img.Height + lblTaltavio.Height)

        Me.Opacity = 1

        ' Matches the default pair in myCheckOper, so pressing OK on a fresh install succeeds.
        If File.Exists(IO.Path.Combine(myCfg.DirExe, "_lgn")) = False Then
            txtUID.Text = "admin"
            txtPWD.Text = "admin"
        End If
    End Sub

    Private Sub txtUID_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUID.GotFocus
        ' Selecting all text on focus lets typing replace the old value; sender is used
        ' late-bound.
        sender.selectionstart = 0
        sender.selectionlength = Len(sender.text)
    End Sub

    Private Sub txtUID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUID.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then txtPWD.Focus()
    End Sub

    Private Sub txtPWD_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPWD.GotFocus
        sender.selectionstart = 0
        sender.selectionlength = Len(sender.text)
    End Sub

    Private Sub txtPWD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPWD.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then btnOK.Focus()
    End Sub

    Private Sub lblTaltavio_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblTaltavio.LinkClicked
        Process.Start(sender.Text)
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Form.Opacity is clamped to 1, so repeated 0.05 steps end at 1 and the timer then
        ' disables itself.
        Me.Opacity = Me.Opacity + 0.05
        Timer1.Enabled = (Me.Opacity <> 1)
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        myOper.UID = txtUID.Text
        myOper.PWD = txtPWD.Text

        Call Me.myCheckOper(myOper, myCfg.DirExe)
        ' On rejection, message 726 is read through cnMain and focus returns to the user box for
        ' another try.
        If myOper.LVL = 0 Or myOper.LVL = -1 Then
            MsgBox(GetTXT(726, cnMain), MsgBoxStyle.Information, myCfg.SoftwareName)
            txtUID.Focus()
        Else
            Call SetLogin(myOper, myCfg.DirExe)
            fMain_WELVANOR.Show()
            Me.Close()
        End If
    End Sub

    Private Sub SetFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUID.GotFocus, txtPWD.GotFocus
        sender.backcolor = Color.Gold
        sender.forecolor = Color.Black
        ' The Tag marks the focused box so txtMouseLeave keeps its highlight.
        sender.tag = "FOCUSED"
    End Sub

    Private Sub ResetFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUID.LostFocus, txtPWD.LostFocus
        sender.backcolor = Color.White
        sender.forecolor = Color.Black
        sender.tag = ""
    End Sub

    Private Sub txtMouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUID.MouseEnter, txtPWD.MouseEnter
        sender.backcolor = Color.Gold
        sender.forecolor = Color.Black
    End Sub

    Private Sub txtMouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUID.MouseLeave, txtPWD.MouseLeave
        ' A non-empty Tag means the box has focus, so the gold highlight stays.
        If sender.tag <> "" Then Exit Sub
        sender.backcolor = Color.White
        sender.forecolor = Color.Black
    End Sub

    Private Sub pnlPIC_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlPIC.Paint
        Dim myPen As New Pen(Drawing.Color.DarkGray, 1)

        ' The panel draws only its top, left and right edges, using the form's height for the
        ' sides; the form's own Paint draws the full rectangle.
        e.Graphics.DrawLine(myPen, 0, 0, pnlPIC.Width - 1, 0)
        e.Graphics.DrawLine(myPen, 0, 0, 0, Me.Height - 1)
        e.Graphics.DrawLine(myPen, pnlPIC.Width - 1, 0, pnlPIC.Width - 1, Me.Height - 1)
        myPen.Dispose()
    End Sub


    Private Sub fLogin_WELVANOR_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim myPen As New Pen(Drawing.Color.DarkGray, 1)
        e.Graphics.DrawRectangle(myPen, 0, 0, pnlPIC.Width - 1, Me.Height - 1)
        myPen.Dispose()
    End Sub


#End Region

End Class
