''' <summary>
''' The session log of the editor: each line that the log pane shows is also appended, with its
''' time, to a text file beside the programming.
''' </summary>
Public Class cLogs
    Private ReadOnly myFile As String

    Public Sub New(ByVal sFile As String)
        myFile = sFile
    End Sub

    Public Sub Write(ByVal sLog As String)
        IO.File.AppendAllText(myFile, Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & sLog & Environment.NewLine)
    End Sub
End Class
