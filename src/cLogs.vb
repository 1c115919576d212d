''' <summary>
''' The log of a programming session.
''' </summary>
Public Class cLogs
End Class
