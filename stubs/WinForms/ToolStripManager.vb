' Stand-in for a gap of Mono's Windows Forms: its ToolStripManager.RevertMerge(target) throws when
' nothing is merged into target, where .NET returns False. The program's calls reach this class
' first (it is in the program's own namespace) and are handed on to the real one.
Public NotInheritable Class ToolStripManager
    Public Shared Function Merge(sourceToolStrip As ToolStrip, targetToolStrip As ToolStrip) As Boolean
        Return System.Windows.Forms.ToolStripManager.Merge(sourceToolStrip, targetToolStrip)
    End Function

    Public Shared Function RevertMerge(targetToolStrip As ToolStrip) As Boolean
        Try
            Return System.Windows.Forms.ToolStripManager.RevertMerge(targetToolStrip)
        Catch ex As ArgumentNullException
            Return False
        End Try
    End Function
End Class
