Module mProcedure

    ''' <summary>
    ''' A colour stored as a number, red in the high byte (0xRRGGBB, as eol_cat and obj_sty_sts keep it).
    ''' </summary>
    Public Function RgbColor(ByVal v As Integer) As Color
        Return Color.FromArgb(255, (v >> 16) And 255, (v >> 8) And 255, v And 255)
    End Function

    ''' <summary>
    ''' The full path of sName in sDir, or of "name (n).ext" with the first n that is free.
    ''' </summary>
    Public Function GetFirstFileName(ByVal sDir As String, ByVal sName As String) As String
        Dim p As String = IO.Path.Combine(sDir, sName)
        Dim n As Integer = 0
        Do While IO.File.Exists(p) Or IO.Directory.Exists(p)
            n += 1
            p = IO.Path.Combine(IO.Path.GetDirectoryName(IO.Path.Combine(sDir, sName)), IO.Path.GetFileNameWithoutExtension(sName) & " (" & n.ToString & ")" & IO.Path.GetExtension(sName))
        Loop
        Return p
    End Function

    Public Function GetFileSize(ByVal sPath As String) As String
        Return Math.Ceiling(New IO.FileInfo(sPath).Length / 1024).ToString("#,##0") & " KB"
    End Function

    ''' <summary>
    ''' Adds the icon of the file's type to iml under its extension, once.
    ''' </summary>
    Public Sub LoadFileIco(ByVal sPath As String, ByVal iml As ImageList)
        Try
            Dim k As String = IO.Path.GetExtension(sPath)
            If Not iml.Images.ContainsKey(k) Then iml.Images.Add(k, Icon.ExtractAssociatedIcon(sPath))
        Catch
        End Try
    End Sub

End Module
