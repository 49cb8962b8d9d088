Imports BusinessSuite2

Namespace BusinessSuite2

    ''' <summary>
    ''' The EagleClass rules the editing jobs rest on, against the SQL Server stand-in with the shipped
    ''' schema (see Db): new IDs, the "exists" and "used" checks the editors ask before adding or
    ''' deleting, and how a stored procedure's return code reaches the caller through 資料庫回覆.
    ''' </summary>
    <Collection("BusinessSuite2")>
    Public Class EagleClassTests

        <Fact>
        Public Sub NextID_IsTheHighestPlusOne_AndAddTakesIt()
            Dim clsEagle As EagleClass = Db.NewEagle()
            Dim iNext As Integer = clsEagle.取下證(EagleClass.eTable.STATE)
            Assert.True(iNext > 0)
            clsEagle.增州(Db.Unique("State "), EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess)
            Assert.Equal(iNext, clsEagle.piStateID)
            Assert.Equal(iNext + 1, clsEagle.取下證(EagleClass.eTable.STATE))
        End Sub

        <Fact>
        Public Sub Exists_ByIDOrByNameOnAnotherRow()
            Dim clsEagle As EagleClass = Db.NewEagle()
            Dim sState As String = Db.Unique("State ")
            clsEagle.增州(sState, EagleClass.ePOP.NONE)
            Dim iStateID As Integer = clsEagle.piStateID
            Assert.True(clsEagle.查存在(EagleClass.eTable.STATE, iStateID))
            Assert.False(clsEagle.查存在(EagleClass.eTable.STATE, iStateID + 1000))
            ' A name counts as taken only on another row: renaming a row to its own name is allowed.
            Assert.True(clsEagle.查存在(EagleClass.eTable.STATE, 0, sState))
            Assert.False(clsEagle.查存在(EagleClass.eTable.STATE, iStateID, sState))
            ' Adding the same name again adds no row and hands back the one there.
            clsEagle.增州(sState, EagleClass.ePOP.NONE)
            Assert.Equal(iStateID, clsEagle.piStateID)
        End Sub

        <Fact>
        Public Sub Used_OnceAnotherTableRefersToTheRow()
            Dim clsEagle As EagleClass = Db.NewEagle()
            clsEagle.增州(Db.Unique("State "), EagleClass.ePOP.NONE)
            Dim iStateID As Integer = clsEagle.piStateID
            Assert.False(clsEagle.查已使用(EagleClass.eTable.STATE, iStateID))
            clsEagle.增通訊("1 Harbour Road", "10000", 0, iStateID, 0, "", "", "", "", "", "", 0, EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess)
            Assert.True(clsEagle.查已使用(EagleClass.eTable.STATE, iStateID))
        End Sub

        <Fact>
        Public Sub DatabaseReply_CodeOfTheProcedureDecidesSuccess()
            Dim clsEagle As EagleClass = Db.NewEagle()
            Dim sNo As String = Db.Unique("D")
            ' -106 (data error): no supplier. The code is kept and the call fails.
            clsEagle.新接收差異指示(0, 0, 0, 1, sNo, Date.Today, "", "", "", False, EagleClass.ePOP.NONE)
            Assert.False(clsEagle.pbSuccess)
            Assert.Equal(-106, clsEagle.piSQLReturn)
            ' 0: a new instruction with its new ID.
            clsEagle.新接收差異指示(1, 0, 0, 1, sNo, Date.Today, "", "", "", False, EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess)
            Dim iInstID As Integer = clsEagle.piDiscrepancyInstID
            Assert.True(iInstID > 0)
            Assert.False(clsEagle.pbExist)
            ' -100 (exists) on this job is a success that hands back the instruction already there.
            clsEagle.新接收差異指示(1, 0, 0, 1, sNo, Date.Today, "", "", "", False, EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess)
            Assert.True(clsEagle.pbExist)
            Assert.Equal(iInstID, clsEagle.piDiscrepancyInstID)
        End Sub

        <Fact>
        Public Sub DatabaseReply_NegativeCodeLeavesSuccessAsItWas()
            ' Callers clear pbSuccess first; only a code of zero or above sets it.
            Dim clsEagle As New EagleClass
            clsEagle.pbSuccess = False
            clsEagle.資料庫回覆(-103, "Unit", "Delete Unit", EagleClass.ePOP.NONE)
            Assert.False(clsEagle.pbSuccess)
            Assert.Equal(-103, clsEagle.piSQLReturn)
            clsEagle.資料庫回覆(0, "Unit", "Delete Unit", EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess)
        End Sub

        <Fact>
        Public Sub ProductStore_RowOfADeliveryAndASale_IsUpdated()
            Dim clsEagle As EagleClass = Db.NewEagle()
            Dim iID As Integer = clsEagle.取下證(EagleClass.eTable.PRODUCTSTORE) + 500000
            clsEagle.維產品貨倉_依直接出倉(iID, iID, Date.Today, 0, 1, 0, 0, 5D, "", "", EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess)
            ' The row is there now, so the same delivery and sale update it.
            clsEagle.維產品貨倉_依直接出倉(iID, iID, Date.Today, 0, 1, 0, 0, 7D, "", "", EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess)
        End Sub

        <Fact>
        Public Sub ExchangeRate_IsStoredWhateverTheDecimalSeparator()
            Dim clsEagle As EagleClass = Db.NewEagle()
            Dim iCurrencyID As Integer = clsEagle.取下證(EagleClass.eTable.FOREX) + 700000
            Dim ciThread As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
            Try
                clsEagle.增兌換(iCurrencyID, 1.25D, #1/1/2030#, EagleClass.ePOP.NONE)
            Finally
                Threading.Thread.CurrentThread.CurrentCulture = ciThread
            End Try
            Assert.True(clsEagle.pbSuccess)
        End Sub

        <Fact>
        Public Sub Position_InsideALongerOne_Overlaps()
            Dim clsEagle As EagleClass = Db.NewEagle()
            Dim iEmployeeID As Integer = clsEagle.取下證(EagleClass.eTable.JOBPOSITION) + 900000
            clsEagle.增職位(iEmployeeID, 1, 1, #1/1/2030#, #12/31/2030#, "", False, EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess)
            Assert.True(clsEagle.查職位_有重疊(0, iEmployeeID, 1, 1, #3/1/2030#, #4/30/2030#))
            Assert.False(clsEagle.查職位_有重疊(0, iEmployeeID, 1, 1, #1/1/2031#, #3/31/2031#))
        End Sub

        <Fact>
        Public Sub XmlLoads_EachGiveTheTableOfTheirOwnFile()
            Dim clsEagle As EagleClass = Db.NewEagle()
            Dim sDir As String = IO.Path.Combine(IO.Path.GetTempPath(), "bs2xml" & Guid.NewGuid.ToString("N")) & IO.Path.DirectorySeparatorChar
            IO.Directory.CreateDirectory(sDir)
            clsEagle.PROGRAM_DIRECTORY = sDir
            clsEagle.存目錄紀錄XML(-3, -3)
            clsEagle.存軟件XML(-3)
            clsEagle.存目錄內容XML(-3)
            ' The loaders share one DataSet, loaded one after another and the last one twice.
            Assert.Equal("dtDirectoryRecord", clsEagle.開目錄紀錄XML().Tables(0).TableName)
            Assert.Equal("dtSoftware", clsEagle.開軟件XML().Tables(0).TableName)
            Assert.Equal("dtDirectoryContent", clsEagle.開目錄內容XML().Tables(0).TableName)
            Assert.Equal(1, clsEagle.開目錄內容XML().Tables.Count)
        End Sub
    End Class
End Namespace
