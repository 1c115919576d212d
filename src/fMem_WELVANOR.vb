Imports System.IO

''' <summary>
''' The event memory of a panel (.mem: byte 0 the model, then each event as its length and its
''' bytes, byte 0 of an event its protocol), decoded through cEvents; the names of the objects come
''' from the programming file when one is given.
''' </summary>
Public Class fMem_WELVANOR

    Public myPrgFile As String
    Public myMemFile As String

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
        Dim all As New List(Of Byte)(mem)
        Dim p As Integer = 1
        Do While p < mem.Length
            Dim rec As List(Of Byte) = all.GetRange(p + 1, mem(p))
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
