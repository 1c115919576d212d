Imports System.IO

''' <summary>
''' The event memory of a panel (.mem: byte 0 the model, then each event as its length and its
''' bytes, byte 0 of an event its protocol), decoded through cEvents; the names of the objects come
''' from the programming file when one is given.
''' </summary>
Public Class fMem_WELVANOR
    Inherits Form

    Public myPrgFile As String
    Public myMemFile As String

    Friend WithEvents mnu As New MenuStrip
    Friend WithEvents mnuFile As New ToolStripMenuItem("0012 File")
    Friend WithEvents mnuClose As New ToolStripMenuItem("0040 Chiudi")
    Friend WithEvents tlb As New ToolStrip
    Friend WithEvents btnClose As New ToolStripButton("0040 Chiudi", My.Resources.ax16_close)
    Friend WithEvents lsw As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}

    Public Sub New()
        Name = "fMem_WELVANOR"
        Size = New Size(760, 420)
        mnuFile.DropDownItems.Add(mnuClose)
        mnu.Items.Add(mnuFile)
        tlb.Items.Add(btnClose)
        For Each c In {"7005 Data", "7006 Ora", "7007 Codice", "7008 Evento", "7009 Oggetto", "7010 Categoria"}
            lsw.Columns.Add(c, 110)
        Next
        lsw.Columns(3).Width = 220
        Controls.AddRange({lsw, tlb, mnu})
        MainMenuStrip = mnu
    End Sub

    Private Sub fMem_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GetAllTXT(Me, Nothing, cnMain)
        Set_Toolbar_Size(tlb, myCfgGeneral.icon_size)
        Set_Toolbar_MDI(tlb, myCfgGeneral.mdi)
        Set_Menu_MDI(mnu, myCfgGeneral.mdi)
        SetFormLayout(Me, fMain_WELVANOR, myCfgDrawing, 1)
        Text = Path.GetFileName(myMemFile)
        LoadEvents()
    End Sub

    Private Sub LoadEvents()
        Dim mem() As Byte = File.ReadAllBytes(myMemFile)
        Dim prg As List(Of Byte) = Nothing
        If File.Exists(myPrgFile) Then prg = New List(Of Byte)(File.ReadAllBytes(myPrgFile))
        Dim ev As New cEvents(cnMain.ConnectionString)
        lsw.Items.Clear()
        Dim p As Integer = 1
        Do While p < mem.Length
            Dim rec As New List(Of Byte)(mem.Skip(p + 1).Take(mem(p)))
            p += 1 + mem(p)
            If rec.Count = 0 Then Continue Do
            Dim e As cEvents.tEvent = ev.GetEvent(rec, mem(0), myCpy, cnMain)
            Dim obj As String = ""
            If prg IsNot Nothing AndAlso e.DataDB.Obj <> "" AndAlso e.Detail > 0 Then obj = Prg_GetObjTxt2(e.DataDB.Obj, e.Detail, prg, "obj")
            Dim it As ListViewItem = lsw.Items.Add(e.SenderDate)
            Dim c As Integer
            it.SubItems.AddRange({e.SenderTime, e.Code, e.Text, obj, GetEolCat(e.DataDB.Cat, c)})
            If c <> 0 Then it.BackColor = RgbColor(c)
        Loop
    End Sub

    Private Sub CloseMem(sender As Object, e As EventArgs) Handles mnuClose.Click, btnClose.Click
        Close()
    End Sub
End Class
