Imports DrataRex

''' <summary>
''' Calls NewInstall and Align itself instead of inheriting an aligned install, so it sees the first
''' and second runs of the alignment.
''' </summary>
Public Class DataTests

    <Fact>
    Public Sub AlignmentRunsOnceAndLoadsTexts()
        NewInstall()
        ' A new install's main database has upg 0.
        Assert.Equal("0", GetFieldValue("SELECT upg FROM opt", "upg", cnMain))
        ' a reference row the main database lacks is put back by the alignment
        Scalar("DELETE * FROM obj WHERE obj='ZO'")
        Align()
        Assert.Equal("Zone", Scalar("SELECT txt AS v FROM obj WHERE obj='ZO'"))
        ' GetTXT reads text 726 from the main database once the alignment has filled the texts.
        Assert.Equal("Wrong user name or password", GetTXT(726, cnMain))
        Dim sysDb As Object = Nothing
        ' The system database obsys.mdb gets its own connection; its upg reads 1 after the first
        ' alignment.
        OpenConnection(IO.Path.Combine(myCfg.DirSys, "obsys.mdb"), sysDb)
        Assert.Equal("1", GetFieldValue("SELECT upg FROM opt", "upg", sysDb))
        EraseConnection(sysDb, False)

        ' a second run finds upg set and leaves the main database alone
        Scalar("DELETE * FROM obj WHERE obj='ZO'")
        Align()
        ' Scalar gives an empty string because the deleted row was not put back.
        Assert.Equal("", Scalar("SELECT txt AS v FROM obj WHERE obj='ZO'"))
        EraseConnection(cnMain, False)
    End Sub

End Class

''' <summary>
''' Works on the aligned install's main database cnMain.
''' </summary>
Public Class CatalogueTests
    Inherits AlignedInstall

    <Fact>
    Public Sub EventsOfEachProtocolTakeTheirCatalogueText()
        ' cEvents is built from a connection string; GetEvent turns a raw byte list, 31 and myCpy
        ' into an event whose text and catalogue data (category, restore code) are read through
        ' cnMain.
        Dim ev As New cEvents(cnMain.ConnectionString)
        Dim native = ev.GetEvent(New List(Of Byte) From {0, 15, 12, 10, 30, 5, 1, 0, 3}, 31, myCpy, cnMain)
        Assert.Equal("Zone alarm 3", native.Text)
        Assert.Equal(CInt(EolCategories.Allarmi), native.DataDB.Cat)
        Assert.Equal("0002", native.DataDB.RestoreEventCode)

        ' Each list below is a different event form, some followed by ASCII text; only the
        ' resulting text is checked.
        Dim cid As New List(Of Byte) From {1, 0, 1, 10, 30, 15, 12, 1, 2, 3, 4, 0, 0, 1, 1, 3, 0}
        cid.AddRange(Text.Encoding.ASCII.GetBytes("05"))
        Assert.Equal("Burglary 5", ev.GetEvent(cid, 31, myCpy, cnMain).Text)

        Dim sia As New List(Of Byte) From {4, 0, 7, 10, 30, 15, 12}
        sia.AddRange(Text.Encoding.ASCII.GetBytes("123456NBA12"))
        sia.Add(0)
        Assert.Equal("Burglary alarm 12", ev.GetEvent(sia, 31, myCpy, cnMain).Text)

        ' An event with no catalogue entry gets "UNKNOWN" followed by all its bytes,
        ' comma-separated in brackets.
        Dim unknown = ev.GetEvent(New List(Of Byte) From {0, 15, 12, 10, 30, 5, 99, 0, 1}, 31, myCpy, cnMain)
        Assert.Equal("UNKNOWN [0,15,12,10,30,5,99,0,1]", unknown.Text)

        ' an SMS with nothing after its code's second '#'
        Dim sms As New List(Of Byte) From {6, 0, 1, 10, 30, 15, 12, &H21, &H43, &H65, &H87, 0, 0, 0, 0}
        sms.AddRange(Text.Encoding.ASCII.GetBytes("#BA#"))
        sms.Add(0)
        Assert.Equal("Burglary alarm", ev.GetEvent(sms, 31, myCpy, cnMain).Text)

        ' a database that cannot be opened leaves the events their codes
        Dim lost As New cEvents("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & IO.Path.Combine(myCfg.DirSys, "none.mdb"))
        lost.Enqueue(New List(Of Byte) From {0, 15, 12, 10, 30, 5, 1, 0, 3}, 31, myCpy)
        Assert.Equal("[0001,3] ", lost.TryDequeue.Text)
    End Sub

    <Fact>
    Public Sub ListsReturnTheSeededRows()
        ' count wraps a GetSQL list in SELECT COUNT(*); the figures are the rows of the install,
        ' with zero for AccessTable and for a negated type.
        Dim count = Function(t As Integer) Scalar("SELECT COUNT(*) AS v FROM (" & GetSQL(t) & ")")
        Assert.Equal("2", count(eTblType.Impianto))
        Assert.Equal("Mario Rossi", Scalar("SELECT cliente AS v FROM (" & GetSQL(eTblType.Impianto) & ") WHERE id=1"))
        Assert.Equal("0", count(eTblType.AccessTable))
        Assert.Equal("2", count(eTblType.Rubrica))
        Assert.Equal("0", count(-eTblType.Impianto))
        Assert.Equal("3", count(eTblType.MultiCentraliAllarmi))
        Assert.Equal("3", count(eTblType.MultiCentraliSysPP))
    End Sub

End Class
