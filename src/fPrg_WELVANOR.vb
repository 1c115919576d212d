Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Data.Odbc

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class fPrg_WELVANOR
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents mnuSend As ToolStripMenuItem
    Friend WithEvents mnuSendNoCode As ToolStripMenuItem
    Friend WithEvents mnuRec As ToolStripMenuItem
    Friend WithEvents mnuMemSep As ToolStripSeparator
    Friend WithEvents mnuMem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents mnuPrint As ToolStripMenuItem
    Friend WithEvents cmnuTrw2Reset As ToolStripMenuItem
    ''' <summary>
    ''' DoWork runs on a thread-pool thread, so its handler must not touch controls directly.
    ''' ProgressChanged and RunWorkerCompleted come back on the UI thread when RunWorkerAsync is
    ''' called from the UI thread.
    ''' </summary>
    Friend WithEvents BGW As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnPrint As ToolStripButton
    Friend WithEvents mnuMemStop As ToolStripMenuItem
    Friend WithEvents mnuSendStop As ToolStripMenuItem
    Friend WithEvents mnuRecStop As ToolStripMenuItem
    Friend WithEvents sepT As ToolStripSeparator
    Friend WithEvents btnTest As ToolStripButton
    Friend WithEvents mnuRecSep As ToolStripSeparator
    Friend WithEvents mnuTest As ToolStripMenuItem
    Friend WithEvents mnuTxtExport As ToolStripMenuItem
    Friend WithEvents mnuTxtImport As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents mnuAdvPlus As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents btnAdvPlus As ToolStripButton
    Friend WithEvents sepAdv As ToolStripSeparator
    Friend WithEvents btnAdvMinus As ToolStripButton
    Friend WithEvents mnuAdvMinus As ToolStripMenuItem
    Friend WithEvents mnuFileXMLExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuViewOnlyProgrammedItems As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAdvOpen As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread through the message loop. A Tick handler
    ''' may touch controls, but it is delayed while the UI thread is busy.
    ''' </summary>
    Friend WithEvents tmrSaveData As System.Windows.Forms.Timer
    Friend WithEvents mnuSepUpdateFW As ToolStripSeparator
    Friend WithEvents mnuUpdateFW As ToolStripMenuItem
    Friend WithEvents mnuStopUpdateFW As ToolStripMenuItem
    Friend WithEvents mnuSendXML As ToolStripMenuItem
    ''' <summary>
    ''' This is a second worker, separate from BGW, so both can run at once. Calling RunWorkerAsync
    ''' on either worker while its IsBusy is True throws InvalidOperationException.
    ''' </summary>
    Friend WithEvents BGWConnect As BackgroundWorker

#Region " Private Variables, Costants ..."
    Private myComm As cComm2
    Private myEvents As cEvents
    Private myLogs As cLogs
    ''' <summary>
    ''' This list is Nothing until assigned, so any member call on it before then throws
    ''' NullReferenceException.
    ''' </summary>
    Private vIT As List(Of String)
    Private sNotConnected As String
    Private sNodeTagToCopy As String
    ''' <summary>
    ''' This field is public and starts as Nothing. Any caller may overwrite it, and nothing here
    ''' checks the value.
    ''' </summary>
    Public myPrgFile As String
    '------------------------------------------------------
    Private myCN As OleDbConnection
    '------------------------------------------------------
    Private aMNU() As ToolStripMenuItem, aBTN() As ToolStripDropDownButton, aCMD() As ToolStripMenuItem, aCMNU() As ToolStripMenuItem
    '------------------------------------------------------
#End Region

    ''' <summary>
    ''' With WithEvents, assigning a new instance moves every Handles-clause handler to it.
    ''' Assigning Nothing detaches them, so events from the old instance stop reaching this form.
    ''' </summary>
    Friend WithEvents grd As mClasses.cGRD
    Friend WithEvents trw1 As mClasses.cTRW
    Friend WithEvents trw2 As mClasses.cTRW

    ''' <summary>
    ''' SpeechSynthesizer is IDisposable and holds audio output. SpeakAsync returns before speaking
    ''' ends, and SpeakCompleted marks the end.
    ''' </summary>
    Friend WithEvents sps As New Speech.Synthesis.SpeechSynthesizer

    ' Filled with the programming editor and the panel link.
    Public Sub StartComm(address As String, byWeb As Boolean, s As String)
    End Sub

    Private Sub LoadData(id As Long, ix As Integer, cn As OleDbConnection, g As mClasses.cGRD, buf As List(Of Byte))
    End Sub

    Private Sub EditData(row As Integer, col As Integer)
    End Sub

    Private Sub RefreshNode2(n As TreeNode, cn As OleDbConnection, buf As List(Of Byte))
    End Sub

    Private Sub TRW2_SetMenu1()
    End Sub

    Private Sub CmdMenuHandler()
    End Sub

    Private Sub SendCommandSingleParameter(cmdix As Integer, text As String)
    End Sub

    Private Sub RefreshItem(it As ListViewItem, iml As ImageList, stato As Object, pnl As Byte, cn As OleDbConnection)
    End Sub

    Private Function GetColor(s As String) As Color
        Return Color.Empty
    End Function

End Class
