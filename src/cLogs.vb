''' <summary>
''' The session log of the editor, which holds one (myLogs) and writes nothing to it.
''' </summary>
Public Class cLogs
End Class
