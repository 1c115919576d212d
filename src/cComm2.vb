Imports System.Collections.Concurrent

''' <summary>
''' The link to the panel. It holds the programming image also without a connection.
''' </summary>
Public Class cComm2
    Public Prg As New List(Of Byte)
    Public Stato As New Dictionary(Of String, Integer)
    Public AnalogicValues As New ConcurrentQueue(Of List(Of Byte))
    Public Memory As New List(Of Byte)
    Public Prg_Ip As String = ""
    Public Prg_Tcp As Integer
    Public Prg_Tcp2 As Integer

    Public ReadOnly Property IsRunning As Boolean
        Get
            Return False
        End Get
    End Property

    Public Sub SetCommand(ByVal cmd As Integer, ByVal value As List(Of Byte), ByVal caption As String)
    End Sub
End Class
