' Stand-in for System.Speech, which Mono does not have: the programming editor holds a
' SpeechSynthesizer for its voice messages; this one only declares the type so that the form can
' be created.
Namespace Global.System.Speech.Synthesis
    Public Class SpeechSynthesizer
        Implements IDisposable

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
