''' <summary>
''' On load, clears the panel background unless myCpy starts with "AX", sizes the form to the panel,
''' and fills control texts through GetAllTXT.
''' </summary>
Public Class fPB_WELVANOR
    Private Sub fPB_Load(sender As Object, e As EventArgs) Handles Me.Load

        If myCpy.StartsWith("AX") = False Then Panel1.BackgroundImage = Nothing

        Me.Size = Panel1.Size
        GetAllTXT(Me, Nothing, cnMain)
        ' Saved after GetAllTXT so Tag keeps whatever text that call left, before the ellipsis
        ' replaces it.
        Label2.Tag = Label2.Text
        Label2.Text = "..."
    End Sub

End Class
