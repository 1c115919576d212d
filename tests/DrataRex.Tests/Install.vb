Imports DrataRex

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A fresh install tree in a temporary folder, made from the build's sys/ files, with the main
''' database opened as the program's start does.
''' </summary>
Friend Module Install

    Private Function BuildSys() As String
        Dim d As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c)
        Do Until IO.File.Exists(IO.Path.Combine(d, "build", "sys", "obsys.mdb"))
            d = IO.Path.GetDirectoryName(d)
        Loop
        Return IO.Path.Combine(d, "build", "sys")
    End Function

    Public Function NewInstall(Optional lang As Integer = 2) As String
        Dim root As String = IO.Path.Combine(IO.Path.GetTempPath(), "dratarex-" & Guid.NewGuid.ToString("N"))
        Dim sys As String = IO.Path.Combine(root, "sys")
        IO.Directory.CreateDirectory(IO.Path.Combine(sys, "cfg"))
        For Each f In IO.Directory.GetFiles(BuildSys()).Where(Function(x) {".mdb", ".prg"}.Contains(IO.Path.GetExtension(x)))
            IO.File.Copy(f, IO.Path.Combine(sys, IO.Path.GetFileName(f)))
        Next
        For Each f In IO.Directory.GetFiles(IO.Path.Combine(BuildSys(), "cfg"))
            IO.File.Copy(f, IO.Path.Combine(sys, "cfg", IO.Path.GetFileName(f)))
        Next
        ' a started build has marked its system database aligned: this install starts unaligned
        Dim sysDb As Object = Nothing
        OpenConnection(IO.Path.Combine(sys, "obsys.mdb"), sysDb)
        GetFieldValue("UPDATE opt SET upg=0", "", sysDb)
        EraseConnection(sysDb, False)
        mEnvironment.myCpy = "WELVANOR"
        myCfg = New mEnvironment.tCfg With {.DirExe = IO.Path.Combine(sys, "bin"), .DirSys = sys, .SoftwareLanguage = lang,
            .DirBck = IO.Path.Combine(root, "backup"), .DirData = IO.Path.Combine(root, "archive"), .SoftwareName = "DrataRex",
            .DirImg = IO.Path.Combine(sys, "images"), .DirImgSmall = IO.Path.Combine(sys, "images", "small"), .DirCfg = IO.Path.Combine(sys, "cfg")}
        myCfg.PathDbSys = IO.Path.Combine(myCfg.DirData, "obmain.mdb")
        myCfg.PathDbMain = myCfg.PathDbSys
        IO.Directory.CreateDirectory(myCfg.DirExe)
        CheckSetupProgramDirectories(myCpy, myCfg)
        CheckSetupProgramFiles(myCpy, myCfg)
        OpenConnection(myCfg.PathDbMain, cnMain)
        Return root
    End Function

    ''' <summary>
    ''' Runs AllineaDati as the start does, choosing the first language in its dialog.
    ''' </summary>
    Public Sub Align()
        Dim t As New System.Windows.Forms.Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form).ToList
                                   If f.GetType.Name = "fCfgLng" Then f.Close()
                               Next
                           End Sub
        t.Start()
        mMain.AllineaDati(myCfg, cnMain)
        t.Dispose()
    End Sub

    ''' <summary>
    ''' Runs sql on the main database through the program's own reader; column v of the first row.
    ''' </summary>
    Public Function Scalar(sql As String) As String
        Return GetFieldValue(sql, "v", cnMain)
    End Function

    ''' <summary>
    ''' In a file dialog the user types path into the name box and clicks Open.
    ''' </summary>
    Public Function PickFile(d As System.Windows.Forms.Form, path As String) As Boolean
        Dim all As New List(Of System.Windows.Forms.Control) From {d}
        For i As Integer = 0 To Integer.MaxValue
            If i >= all.Count Then Exit For
            all.AddRange(all(i).Controls.Cast(Of System.Windows.Forms.Control))
        Next
        all.OfType(Of System.Windows.Forms.ComboBox).First(Function(c) c.DropDownStyle <> System.Windows.Forms.ComboBoxStyle.DropDownList).Text = path
        all.OfType(Of System.Windows.Forms.Button).First(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
        Return True
    End Function

    ''' <summary>
    ''' Lets the forms run until cond holds (at most 10 s), then asserts it; unchecked, waits 1 s at most.
    ''' </summary>
    Public Sub WaitFor(cond As Func(Of Boolean), Optional check As Boolean = True)
        Dim t0 As Date = Now
        Do Until cond() Or Now > t0.AddSeconds(If(check, 10, 1))
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        If check Then Assert.True(cond())
    End Sub

    ''' <summary>
    ''' The text of a PDF file as poppler's pdftotext reads it.
    ''' </summary>
    Public Function PdfText(pdf As String) As String
        Using p As System.Diagnostics.Process = System.Diagnostics.Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Return p.StandardOutput.ReadToEnd
        End Using
    End Function

End Module


''' <summary>
''' Answers each modal window that the code opens (a message box, a dialog) once, with result, as
''' the user's click would; a window that prepare handles itself (it returns True) is left to it.
''' </summary>
Friend Class Answer
    Implements IDisposable
    Private ReadOnly t As New System.Windows.Forms.Timer With {.Interval = 200}
    Private ReadOnly done As New HashSet(Of System.Windows.Forms.Form)
    Public Seen As New List(Of String)

    Public Sub New(result As System.Windows.Forms.DialogResult, Optional prepare As Func(Of System.Windows.Forms.Form, Boolean) = Nothing)
        AddHandler t.Tick, Sub()
                               For Each f In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form).ToList
                                   If f.Modal AndAlso f.Visible AndAlso done.Add(f) Then
                                       Seen.Add(String.Join(" ", f.Controls.Cast(Of System.Windows.Forms.Control).Select(Function(c) c.Text)) & f.Text)
                                       If prepare Is Nothing OrElse Not prepare(f) Then f.DialogResult = result
                                   End If
                               Next
                           End Sub
        t.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        t.Dispose()
    End Sub
End Class

''' <summary>
''' The tests of a fresh, aligned install; Finish runs before the main database closes.
''' </summary>
Public MustInherit Class AlignedInstall
    Implements IDisposable

    Public Sub New()
        NewInstall()
        Align()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Finish()
        EraseConnection(cnMain, False)
    End Sub

    Protected Overridable Sub Finish()
    End Sub
End Class
