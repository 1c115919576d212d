' Stand-in for a gap of Mono: its Process.Start(name) of a document, folder or web address finds
' the desktop's opener (xdg-open) but never runs it, and raises a Win32Exception. The program's
' calls reach this class first (it is in the program's own namespace); each is handed on to the
' real Process.Start, and only where that fails is the name handed to xdg-open directly.
Public NotInheritable Class Process
    Public Shared Sub Start(fileName As String)
        Try
            System.Diagnostics.Process.Start(fileName)
        Catch ex As System.ComponentModel.Win32Exception
            Dim psi As New ProcessStartInfo("xdg-open", """" & fileName & """")
            psi.UseShellExecute = False
            System.Diagnostics.Process.Start(psi)
        End Try
    End Sub
End Class
