''' <summary>
''' First-run language choice: the languages of cfg\lang.txt whose texts file exists.
''' </summary>
Public Class fCfgLng

    ''' <summary>
    ''' Each line is split by GetKeyWords; k(0) is the language code and k(1) the name shown.
    ''' </summary>
    Private Sub fCfgLng_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lst.Items.Clear()
        Dim dirCfg As String = IO.Path.Combine(myCfg.DirSys, "cfg")
        Dim f As String = IO.Path.Combine(dirCfg, cFile_Lang)
        If Not IO.File.Exists(f) Then Exit Sub
        For Each l In IO.File.ReadAllLines(f, System.Text.Encoding.UTF8)
            Dim k() As String
            GetKeyWords(l, k, "")
            ' Lines with fewer than two fields are skipped, and so are languages with no texts
            ' file in cfg.
            If k.Length < 2 OrElse Not IO.File.Exists(IO.Path.Combine(dirCfg, k(0) & cEXT_TXT)) Then Continue For
            lst.Items.Add(New KeyValuePair(Of String, String)(k(0), k(1)))
            If Val(k(0)) = myCfg.SoftwareLanguage Then lst.SelectedIndex = lst.Items.Count - 1
        Next
        lst.DisplayMember = "Value"
        ' Without a match for the current language, the first listed one is preselected.
        If lst.SelectedIndex < 0 AndAlso lst.Items.Count > 0 Then lst.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' The key is turned into a number with Val and the texts are reloaded at once; the form closes
    ''' even when nothing is chosen.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click, lst.DoubleClick
        If lst.SelectedItem IsNot Nothing Then
            myCfg.SoftwareLanguage = Val(CType(lst.SelectedItem, KeyValuePair(Of String, String)).Key)
            Set_CfgLanguage(myCfg.DirSys, myCfg.SoftwareLanguage, "")
        End If
        Close()
    End Sub
End Class
