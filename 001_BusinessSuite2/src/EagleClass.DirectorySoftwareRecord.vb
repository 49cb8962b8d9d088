' Stores and edits directory and software listing records in SQL Server, and runs one invoice
' correction through a stored procedure. Each add, update or delete opens its own connection for
' one statement and reports through shared members such as pbSuccess, pbExist, piDirectoryAddID
' and piSoftwareAddID. An add looks for an existing key with 取證 and takes a fresh key from 取下證
' only when none is found; an update calls 查存在 twice before it writes. Selection methods fill a
' new DataSet, save methods write it with schema to XML under _PROGRAM_DIRECTORY, and open methods
' read that file back into the shared dsDataset.
Imports System.Data.SqlClient
Imports System.Text
Imports System.IO 'Input Output (Provides read From and write To files Or streams., By Extension methods for COM stream types that enable data from a Stream To be read into a System.IO.Packaging.PackagePart.)

Partial Public Class EagleClass
#Region "*** Global ***"

    '訊息
#End Region

#Region "*** 訊息 ***"
#End Region

#Region " --- Invoice Item ---"
    ''' <summary>
    ''' Runs CustomerInvoice_Credit_Correct for one invoice and passes its integer return code to
    ''' 資料庫回覆, along with the captions and the ePopMessage choice. Unlike the record methods below,
    ''' it checks no input before the call and never sets pbSuccess to True itself.
    ''' </summary>
    Public Sub 改交貨不符退款(ByVal iInvoiceID As Integer, _
                            ByVal tInvoiceNote As String, _
                            Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        ' Cleared first so that a True left on this shared object by an earlier operation is not
        ' read as this call's result.
        pbSuccess = False

        Dim cn As New SqlConnection(fxGetEagleString)
        Dim cmd As New SqlCommand
        With cmd
            .Connection = cn
            ' CommandType.StoredProcedure makes CommandText a procedure name, and the parameters
            ' below are handed to that procedure by name.
            .CommandText = "CustomerInvoice_Credit_Correct" 'stored procedure name ----------------
            .CommandType = CommandType.StoredProcedure
        End With

        Try
            With cmd.Parameters
                ' Clear has nothing to remove on a newly built command, but it keeps the
                ' collection to exactly the three parameters added here.
                .Clear()
                .Add(New SqlParameter("@InvoiceID", SqlDbType.Int)).Value = iInvoiceID
                .Add(New SqlParameter("@InvoiceNote", SqlDbType.NVarChar)).Value = tInvoiceNote

                '如果你的Stored Procedure是回傳一個值，該怎麼做呢？
                .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue
                'http://msdn.microsoft.com/zh-tw/library/System.Data.SqlClient.SqlCommand.CommandText(v=vs.71).aspx
            End With

            cn.Open()
            ' The ReturnValue parameter is filled only once ExecuteNonQuery has finished, so the
            ' read that follows must stay after this call; CInt turns it into the code that 資料庫回覆
            ' receives.
            cmd.ExecuteNonQuery()
            '響應Stored Procedure 有信息

            資料庫回覆(CInt(cmd.Parameters("RETURN").Value), _
                       譯整段句子("Invoice Item"), _
                       "Correct Invoice Item", _
                       ePopMessage)
        Catch ex As Exception
            ' ALL and SYSTEM show the same box, and THROW_EX rethrows after Finally has closed the
            ' connection. Any other value, such as NONE, drops the exception with no message and
            ' no log entry.
            Select Case ePopMessage
                Case ePOP.ALL
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Correct Invoice Item"))
                Case ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Correct Invoice Item"))
                Case ePOP.THROW_EX
                    Throw ex
            End Select
        Finally
            ' Finally runs on every path, the rethrow included, and closing a connection that
            ' never opened does not fail.
            cn.Close()
        End Try
    End Sub

#End Region

#Region "*** 目錄 ***"
    ''' <summary>
    ''' Adds one DirectoryRecord row for a directory list and web ID unless a matching row already
    ''' exists. On return piDirectoryAddID holds the key that was found, the new key, or -1.
    ''' pbSuccess is True only when a row was inserted, and pbExist is True only for a duplicate
    ''' under ePOP.NONE.
    ''' </summary>
    Public Sub 增目錄紀錄(ByVal iDirectoryListID As Integer, _
                          ByVal iWebID As Integer, _
                          ByVal yDirectoryAddDate As Date, _
                          ByVal sDirectoryAddCategory As String, _
                          ByVal sDirectoryAddNote As String, _
                          ByVal bDirectoryListed As Boolean, _
                          Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        ' The translated title goes into the shared sPopTitle, and every message box this method
        ' shows uses it.
        sPopTitle = 譯句子("Add DirectoryRecord")
        ' These are reset before any check, so a caller reading them after an early exit sees -1,
        ' False and False rather than values left by an earlier call.
        piDirectoryAddID = -1
        pbExist = False
        pbSuccess = False

        ' Both IDs must be above zero. A zero or negative value reaches the final message box,
        ' which shows whatever ePopMessage says and leaves piDirectoryAddID at -1.
        If iDirectoryListID > 0 And iWebID > 0 Then

            ' 取證 is given the list ID, web ID and date. A negative result means no match; any
            ' other result is the key of the record found. For example, a result of 12 skips the
            ' insert and leaves piDirectoryAddID at 12.
            piDirectoryAddID = 取證(eTable.DIRECTORYRECORD, "", "", iDirectoryListID, iWebID, 0, 0, yDirectoryAddDate)

            If piDirectoryAddID < 0 Then
                ' The key comes from 取下證 rather than from the database, so DirectoryAddID is
                ' supplied explicitly in the INSERT below.
                piDirectoryAddID = 取下證(eTable.DIRECTORYRECORD, 0, eGetInteger.LEAD_ID)

                Dim cmd As SqlCommand
                Dim cn As SqlConnection

                ' This local StringBuilder hides the class member selEagle that the delete methods
                ' write. Only named markers are appended to it, so the values reach SQL Server
                ' through the parameters alone.
                Dim selEagle As New StringBuilder
                selEagle.Append("INSERT INTO DirectoryRecord (DirectoryAddID, DirectoryListID, WebID, DirectoryAddDate, DirectoryAddCategory, DirectoryAddNote, DirectoryListed) VALUES ")
                selEagle.Append("(@DirectoryAddID, ")
                selEagle.Append("@DirectoryListID, ")
                selEagle.Append("@WebID, ")
                selEagle.Append("@DirectoryAddDate, ")
                selEagle.Append("@DirectoryAddCategory, ")
                selEagle.Append("@DirectoryAddNote, ")
                selEagle.Append("@DirectoryListed) ")

                cn = New SqlConnection(fxGetEagleString)
                cmd = New SqlCommand(selEagle.ToString, cn)
                ' SqlClient binds text-command parameters by name, so the order of these Add calls
                ' need not follow the column list.
                With cmd.Parameters
                    .Add(New SqlParameter("@DirectoryAddID", SqlDbType.Int)).Value = piDirectoryAddID
                    .Add(New SqlParameter("@DirectoryListID", SqlDbType.Int)).Value = iDirectoryListID
                    .Add(New SqlParameter("@WebID", SqlDbType.Int)).Value = iWebID
                    ' Only the date part is stored: a time of 14:30 is dropped and midnight is
                    ' written instead.
                    .Add(New SqlParameter("@DirectoryAddDate", SqlDbType.DateTime)).Value = yDirectoryAddDate.Date
                    ' Trim runs before the Try. A Nothing category or note therefore raises a
                    ' NullReferenceException out of this method, whatever ePopMessage is, and no
                    ' row is inserted.
                    .Add(New SqlParameter("@DirectoryAddCategory", SqlDbType.NVarChar)).Value = sDirectoryAddCategory.Trim
                    .Add(New SqlParameter("@DirectoryAddNote", SqlDbType.NVarChar)).Value = sDirectoryAddNote.Trim
                    ' fxBoolToBit converts the flag first, and AddWithValue then infers the SQL
                    ' type from the converted value rather than being given one.
                    .AddWithValue("@DirectoryListed", fxBoolToBit(bDirectoryListed))
                End With

                Try
                    cn.Open()
                    cmd.ExecuteNonQuery()
                    ' Set only after ExecuteNonQuery returns without an exception.
                    pbSuccess = True
                Catch ex As Exception
                    ' The key taken from 取下證 is dropped on failure, so callers do not receive a
                    ' key for a row that was not written.
                    piDirectoryAddID = -1
                    ' ALL and SYSTEM show the message. THROW_EX rethrows before the log call and
                    ' so writes no log entry. Any other value, such as NONE, is silent and only
                    ' logs through 加程式錯誤至文件檔.
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("增目錄紀錄", ex.Message, False)
                Finally
                    cn.Close()
                End Try
            Else
                ' Under NONE a duplicate is reported only through pbExist. Every other ePOP value,
                ' THROW_EX included, shows an error box instead and leaves pbExist False.
                If ePopMessage = ePOP.NONE Then
                    pbExist = True
                Else
                    MessageBox.Show(譯整段句子("Directory Record") & " existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) 'Warning? Question? Error? Information?
                End If
            End If
        Else
            MessageBox.Show("DirectoryListID and WebID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) 'Warning? Question? Error? Information?        
        End If

    End Sub

    ''' <summary>
    ''' Rewrites every column of one DirectoryRecord row, chosen by iDirectoryAddID; the key itself
    ''' is not changed. pbSuccess is the only outcome flag this method sets.
    ''' </summary>
    Public Sub 改目錄紀錄(ByVal iDirectoryAddID As Integer, _
                            ByVal iDirectoryListID As Integer, _
                            ByVal iWebID As Integer, _
                            ByVal yDirectoryAddDate As Date, _
                            ByVal sDirectoryAddCategory As String, _
                            ByVal sDirectoryAddNote As String, _
                            ByVal bDirectoryListed As Boolean, _
                        Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        sPopTitle = 譯句子("Update DirectoryRecord")
        pbSuccess = False

        ' All three IDs must be positive. If any one is not, the last box in this method shows,
        ' whatever ePopMessage says.
        If iDirectoryAddID > 0 And _
            iDirectoryListID > 0 And _
            iWebID > 0 Then

            ' The first 查存在 call passes only the key, with empty strings, zeros and a fixed date,
            ' so the row must exist before its new values are checked.
            If 查存在(eTable.DIRECTORYRECORD, iDirectoryAddID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then

                ' The second call passes the new list ID, web ID and date with the same key. A
                ' True result is treated as a clash with an existing record, and the update is
                ' refused with the existed message.
                If 查存在(eTable.DIRECTORYRECORD, iDirectoryAddID, "", "", iDirectoryListID, iWebID, 0, 0, yDirectoryAddDate, eExist.LEAD_ID) = False Then

                    Dim cmd As SqlCommand
                    Dim cn As SqlConnection

                    ' This local selEagle also hides the class member; the key appears only in the
                    ' WHERE clause, so it is never rewritten.
                    Dim selEagle As New StringBuilder
                    selEagle.Append("UPDATE DirectoryRecord SET ")
                    selEagle.Append("DirectoryListID=@DirectoryListID, ")
                    selEagle.Append("WebID=@WebID, ")
                    selEagle.Append("DirectoryAddDate=@DirectoryAddDate, ")
                    selEagle.Append("DirectoryAddCategory=@DirectoryAddCategory, ")
                    selEagle.Append("DirectoryAddNote=@DirectoryAddNote, ")
                    selEagle.Append("DirectoryListed=@DirectoryListed ")
                    selEagle.Append("WHERE DirectoryAddID=@DirectoryAddID")

                    cn = New SqlConnection(fxGetEagleString)
                    cmd = New SqlCommand(selEagle.ToString, cn)
                    With cmd.Parameters
                        .Add(New SqlParameter("@DirectoryListID", SqlDbType.Int)).Value = iDirectoryListID
                        .Add(New SqlParameter("@WebID", SqlDbType.Int)).Value = iWebID
                        ' The time part is dropped here as in the add.
                        .Add(New SqlParameter("@DirectoryAddDate", SqlDbType.DateTime)).Value = yDirectoryAddDate.Date
                        .Add(New SqlParameter("@DirectoryAddCategory", SqlDbType.NVarChar)).Value = sDirectoryAddCategory.Trim
                        .Add(New SqlParameter("@DirectoryAddNote", SqlDbType.NVarChar)).Value = sDirectoryAddNote.Trim
                        .AddWithValue("@DirectoryListed", fxBoolToBit(bDirectoryListed))
                        .Add(New SqlParameter("@DirectoryAddID", SqlDbType.Int)).Value = iDirectoryAddID
                    End With

                    Try
                        cn.Open()
                        cmd.ExecuteNonQuery()
                        ' The row count from ExecuteNonQuery is not read. pbSuccess becomes True
                        ' even if the row was removed between the checks and the write and nothing
                        ' changed.
                        pbSuccess = True
                    Catch ex As Exception
                        ' Same dispatch as in the add: NONE only logs, and THROW_EX rethrows
                        ' before the log call.
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM
                                MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                        End Select
                        加程式錯誤至文件檔("改目錄紀錄", ex.Message, False)
                    Finally
                        cn.Close()
                    End Try
                Else
                    ' This box and the two below show even under NONE or THROW_EX, so a caller
                    ' counting on silence or on an exception gets neither here, and pbSuccess
                    ' stays False.
                    MessageBox.Show(譯整段句子("Directory Record") & " existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) 'Warning? Question? Error? Information?
                End If
            Else
                MessageBox.Show("DirectoryAddID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) 'Warning? Question? Error? Information?
            End If
        Else
            MessageBox.Show("DirectoryListID and WebID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) 'Warning? Question? Error? Information?        
        End If

    End Sub

    ''' <summary>
    ''' Deletes the DirectoryRecord rows whose DirectoryAddID equals the given value. Any nonzero
    ''' value is accepted, negatives included, and the row count is not checked, so pbSuccess is
    ''' True even when nothing matched.
    ''' </summary>
    Public Sub 刪目錄紀錄(ByVal iDirectoryAddID As Integer, _
                        Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        '刪目錄紀錄

        sPopTitle = 譯句子("Delete DirectoryRecord")
        pbSuccess = False

        If iDirectoryAddID <> 0 Then

            ' selEagle is not declared in this method, so this text is written to the class member
            ' of that name. The integer becomes part of the statement, e.g. DELETE FROM
            ' DirectoryRecord WHERE DirectoryAddID=15.
            selEagle = "DELETE FROM DirectoryRecord WHERE DirectoryAddID=" & iDirectoryAddID.ToString
            '資料庫名稱後的User可解作在資料庫內的所有者
            'EX: AdventureWorks2008R2.dbo.Product 是合法 --------------------------------------
            '<Resolved>
            'The name 'AdventureWorks' is not permitted in this context. Valid expressions are constants, constrained variables, and constrained table column names.
            'The correct syntax is AdventureWorks.dbo.Employee.EmployeeID = ....
            'Instead of AdventureWorks.Employee.EmployeeID = .... (The error is thrown db name not allowed to specified here) 
            '</Resolved>

            Dim cmd As SqlCommand
            Dim cn As SqlConnection
            cn = New SqlConnection(fxGetEagleString)
            cmd = New SqlCommand(selEagle, cn)

            Try
                cn.Open()
                cmd.ExecuteNonQuery()
                pbSuccess = True
            Catch ex As Exception
                ' Same dispatch as the other record methods: NONE only logs, and THROW_EX rethrows
                ' before the log call.
                Select Case ePopMessage
                    Case ePOP.ALL, ePOP.SYSTEM
                        MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                    Case ePOP.THROW_EX
                        Throw ex
                End Select
                加程式錯誤至文件檔("刪目錄紀錄", ex.Message, False)
            Finally
                cn.Close()
            End Try
        Else
            MessageBox.Show("DirectoryAddID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) 'Warning? Question? Error? Information?        
        End If
    End Sub

    ''' <summary>
    ''' Deletes every DirectoryRecord row for one WebID in a single statement. With 7, the text
    ''' becomes DELETE FROM DirectoryRecord WHERE WebID=7, which may remove several rows at once or
    ''' none, and either way pbSuccess ends True.
    ''' </summary>
    Public Sub 刪去目錄紀錄_依目錄內容(ByVal iWebID As Integer, _
                        Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        sPopTitle = 譯句子("Delete DirectoryRecord By WebID")
        pbSuccess = False

        If iWebID <> 0 Then

            ' After this call, the shared selEagle member holds this statement until another
            ' delete method overwrites it.
            selEagle = "DELETE FROM DirectoryRecord WHERE WebID=" & iWebID.ToString

            Dim cmd As SqlCommand
            Dim cn As SqlConnection
            cn = New SqlConnection(fxGetEagleString)
            cmd = New SqlCommand(selEagle, cn)

            Try
                cn.Open()
                cmd.ExecuteNonQuery()
                pbSuccess = True
            Catch ex As Exception
                Select Case ePopMessage
                    Case ePOP.ALL, ePOP.SYSTEM
                        MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                    Case ePOP.THROW_EX
                        Throw ex
                End Select
                加程式錯誤至文件檔("刪去目錄紀錄_依目錄內容", ex.Message, False)
            Finally
                cn.Close()
            End Try
        Else
            ' Shown whatever ePopMessage is, including NONE.
            MessageBox.Show("WebID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) 'Warning? Question? Error? Information?        
        End If
    End Sub

    '功能搜尋用 --------------------------------------
    Public Function 選目錄紀錄_給XML(ByVal iDirectoryListID As Integer, _
                    ByVal iWebID As Integer) As DataSet

        ' Returns a new DataSet with table dtDirectoryRecord filled from vDirectoryRecord. On any
        ' error it returns Nothing, stores the text in psMessage and shows a message box; there is
        ' no ePOP choice here.
        psMessage = ""

        Dim myConnection As SqlConnection
        Dim myDataAdapter As SqlDataAdapter
        Dim myDataSet As DataSet
        Dim sDirectoryListID As String
        Dim sWebID As String


        ' Each filter maps its argument the same way: 0 matches IDs above zero, -2 matches zero,
        ' -3 matches zero or above, and any other number, -1 included, matches that exact value.
        Select Case iDirectoryListID
            Case 0
                sDirectoryListID = "DirectoryListID >0"
            Case Is = -2
                sDirectoryListID = "DirectoryListID =0"
            Case Is = -3
                sDirectoryListID = "DirectoryListID >=0"
            Case Else
                sDirectoryListID = "DirectoryListID =" & iDirectoryListID.ToString
        End Select

        ' The web filter begins with AND because it is always appended after the list filter.
        ' Passing 0 and 7 gives SELECT * FROM vDirectoryRecord WHERE DirectoryListID >0 AND WebID
        ' =7.
        Select Case iWebID
            Case 0
                sWebID = " AND WebID >0"
            Case Is = -2
                sWebID = " AND WebID =0"
            Case Is = -3
                sWebID = " AND WebID >=0"
            Case Else
                sWebID = " AND WebID =" & iWebID.ToString
        End Select

        myConnection = New SqlConnection(fxGetEagleString)
        Dim selEagle As String = "SELECT * FROM vDirectoryRecord WHERE " & sDirectoryListID & sWebID

        myDataAdapter = New SqlDataAdapter(selEagle, myConnection)
        myDataSet = New DataSet

        Try
            ' Fill opens a closed connection itself and closes it again, so no Open call is
            ' needed; the Close in Finally then has nothing left to do.
            myDataAdapter.Fill(myDataSet, "dtDirectoryRecord")
            Return myDataSet
        Catch ex As Exception
            psMessage = ex.Message
            MsgBox(ex.Message)
            Return Nothing
        Finally
            myConnection.Close()
        End Try

    End Function

    ''' <summary>
    ''' Writes the current selection to DirectoryRecord.xml with its schema, so the open method can
    ''' rebuild the same column types with ReadSchema. The path is _PROGRAM_DIRECTORY joined
    ''' directly to the file name, with no separator added.
    ''' </summary>
    Public Sub 存目錄紀錄XML( _
                ByVal iDirectoryListID As Integer, _
                ByVal iWebID As Integer)

        psMessage = ""

        ' If the selection fails it returns Nothing, and WriteXml then raises a
        ' NullReferenceException that is caught here. The user sees two message boxes, and
        ' psMessage ends up holding the second error's text.
        Try
            選目錄紀錄_給XML(iDirectoryListID, iWebID).WriteXml(_PROGRAM_DIRECTORY & "DirectoryRecord.xml", XmlWriteMode.WriteSchema)
        Catch ex As Exception
            psMessage = ex.Message
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Loads DirectoryRecord.xml into dsDataset. A missing file returns Nothing with psMessage
    ''' empty and no message; a read error returns Nothing with the text stored and shown.
    ''' </summary>
    Public Function 開目錄紀錄XML() As DataSet

        psMessage = ""

        Try
            If File.Exists(_PROGRAM_DIRECTORY & "DirectoryRecord.xml") Then
                ' dsDataset is one instance shared with 開軟件紀錄XML, and both return that same
                ' object. A later load from either file replaces the rows a caller already holds.
                ' Reset removes the rows and the tables from earlier loads.
                dsDataset.Reset()
                ' ReadSchema applies the schema that the save method wrote, so the columns get the
                ' saved query's types instead of all being read as strings.
                dsDataset.ReadXml(_PROGRAM_DIRECTORY & "DirectoryRecord.xml", XmlReadMode.ReadSchema)
                Return dsDataset
            Else
                Return Nothing
            End If
        Catch ex As Exception
            psMessage = ex.Message
            MsgBox(ex.Message)
            Return Nothing
        End Try

    End Function
#End Region '目錄

#Region "*** 軟件紀錄 ***"
    ''' <summary>
    ''' Software counterpart of the directory add, checked on site ID, software ID and date. The
    ''' version string is stored but not passed to 取證, so two records that differ only in version
    ''' count as the same record.
    ''' </summary>
    Public Sub 增軟件紀錄(ByVal iSoftwareSiteID As Integer, _
                          ByVal iSoftwareID As Integer, _
                          ByVal sSoftwareVersion As String, _
                          ByVal ySoftwareAddDate As Date, _
                          ByVal sSoftwareAddCategory As String, _
                          ByVal sSoftwareAddNote As String, _
                          ByVal bSoftwareListed As Boolean, _
                          Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        sPopTitle = 譯句子("Add SoftwareRecord")
        piSoftwareAddID = -1
        pbExist = False
        pbSuccess = False

        If iSoftwareSiteID > 0 And iSoftwareID > 0 Then

            ' For example, when 取證 returns -1 a new key is drawn and inserted; when it returns 8,
            ' no insert runs and piSoftwareAddID stays 8.
            piSoftwareAddID = 取證(eTable.SOFTWARERECORD, "", "", iSoftwareSiteID, iSoftwareID, 0, 0, ySoftwareAddDate)

            If piSoftwareAddID < 0 Then
                piSoftwareAddID = 取下證(eTable.SOFTWARERECORD, 0, eGetInteger.LEAD_ID)

                Dim cmd As SqlCommand
                Dim cn As SqlConnection

                Dim selEagle As New StringBuilder
                selEagle.Append("INSERT INTO SoftwareRecord (SoftwareAddID, SoftwareSiteID, SoftwareID, SoftwareVersion, SoftwareAddDate, SoftwareAddCategory, SoftwareAddNote, SoftwareListed) VALUES ")
                selEagle.Append("(@SoftwareAddID, ")
                selEagle.Append("@SoftwareSiteID, ")
                selEagle.Append("@SoftwareID, ")
                selEagle.Append("@SoftwareVersion, ")
                selEagle.Append("@SoftwareAddDate, ")
                selEagle.Append("@SoftwareAddCategory, ")
                selEagle.Append("@SoftwareAddNote, ")
                selEagle.Append("@SoftwareListed) ")

                cn = New SqlConnection(fxGetEagleString)
                cmd = New SqlCommand(selEagle.ToString, cn)
                With cmd.Parameters
                    .Add(New SqlParameter("@SoftwareAddID", SqlDbType.Int)).Value = piSoftwareAddID
                    .Add(New SqlParameter("@SoftwareSiteID", SqlDbType.Int)).Value = iSoftwareSiteID
                    .Add(New SqlParameter("@SoftwareID", SqlDbType.Int)).Value = iSoftwareID
                    ' The version is trimmed before the Try like the other strings, so a Nothing
                    ' version raises out of the method, whatever ePopMessage is.
                    .Add(New SqlParameter("@SoftwareVersion", SqlDbType.NVarChar)).Value = sSoftwareVersion.Trim
                    .Add(New SqlParameter("@SoftwareAddDate", SqlDbType.DateTime)).Value = ySoftwareAddDate.Date
                    .Add(New SqlParameter("@SoftwareAddCategory", SqlDbType.NVarChar)).Value = sSoftwareAddCategory.Trim
                    .Add(New SqlParameter("@SoftwareAddNote", SqlDbType.NVarChar)).Value = sSoftwareAddNote.Trim
                    .AddWithValue("@SoftwareListed", fxBoolToBit(bSoftwareListed))
                End With

                Try
                    cn.Open()
                    cmd.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    ' Reset to -1 so callers never see a key for a row that failed to insert.
                    piSoftwareAddID = -1
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("增軟件紀錄", ex.Message, False)
                Finally
                    cn.Close()
                End Try
            Else
                ' As in the directory add, only NONE turns a duplicate into pbExist; other values
                ' show the box.
                If ePopMessage = ePOP.NONE Then
                    pbExist = True
                Else
                    MessageBox.Show(譯整段句子("Software Record") & " existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Else
            MessageBox.Show("SoftwareSiteID and SoftwareID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) 'Warning? Question? Error? Information?        
        End If

    End Sub

    ''' <summary>
    ''' Rewrites all columns of one SoftwareRecord row by key. Passing 查存在 both IDs and the date but
    ''' not the version means a change of version alone is checked the same way as any other change.
    ''' </summary>
    Public Sub 改軟件紀錄(ByVal iSoftwareAddID As Integer, _
                            ByVal iSoftwareSiteID As Integer, _
                          ByVal iSoftwareID As Integer, _
                          ByVal sSoftwareVersion As String, _
                          ByVal ySoftwareAddDate As Date, _
                          ByVal sSoftwareAddCategory As String, _
                          ByVal sSoftwareAddNote As String, _
                          ByVal bSoftwareListed As Boolean, _
                        Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        sPopTitle = 譯句子("Update SoftwareRecord")
        pbSuccess = False

        ' All three IDs must be positive; otherwise the last box shows, whatever ePopMessage says.
        If iSoftwareAddID > 0 And _
            iSoftwareSiteID > 0 And _
            iSoftwareID > 0 Then

            ' Confirms the key exists, using only the key, empty strings, zeros and a fixed date.
            If 查存在(eTable.SOFTWARERECORD, iSoftwareAddID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then

                ' A True result for the new site, software and date is treated as a clash, and the
                ' update is refused with the existed message.
                If 查存在(eTable.SOFTWARERECORD, iSoftwareAddID, "", "", iSoftwareSiteID, iSoftwareID, 0, 0, ySoftwareAddDate, eExist.LEAD_ID) = False Then

                    Dim cmd As SqlCommand
                    Dim cn As SqlConnection

                    Dim selEagle As New StringBuilder
                    selEagle.Append("UPDATE SoftwareRecord SET ")
                    selEagle.Append("SoftwareSiteID=@SoftwareSiteID, ")
                    selEagle.Append("SoftwareID=@SoftwareID, ")
                    selEagle.Append("SoftwareVersion=@SoftwareVersion, ")
                    selEagle.Append("SoftwareAddDate=@SoftwareAddDate, ")
                    selEagle.Append("SoftwareAddCategory=@SoftwareAddCategory, ")
                    selEagle.Append("SoftwareAddNote=@SoftwareAddNote, ")
                    selEagle.Append("SoftwareListed=@SoftwareListed ")
                    selEagle.Append("WHERE SoftwareAddID=@SoftwareAddID")

                    cn = New SqlConnection(fxGetEagleString)
                    cmd = New SqlCommand(selEagle.ToString, cn)
                    With cmd.Parameters
                        .Add(New SqlParameter("@SoftwareSiteID", SqlDbType.Int)).Value = iSoftwareSiteID
                        .Add(New SqlParameter("@SoftwareID", SqlDbType.Int)).Value = iSoftwareID
                        .Add(New SqlParameter("@SoftwareVersion", SqlDbType.NVarChar)).Value = sSoftwareVersion.Trim
                        .Add(New SqlParameter("@SoftwareAddDate", SqlDbType.DateTime)).Value = ySoftwareAddDate.Date
                        .Add(New SqlParameter("@SoftwareAddCategory", SqlDbType.NVarChar)).Value = sSoftwareAddCategory.Trim
                        .Add(New SqlParameter("@SoftwareAddNote", SqlDbType.NVarChar)).Value = sSoftwareAddNote.Trim
                        .AddWithValue("@SoftwareListed", fxBoolToBit(bSoftwareListed))
                        .Add(New SqlParameter("@SoftwareAddID", SqlDbType.Int)).Value = iSoftwareAddID
                    End With

                    Try
                        cn.Open()
                        cmd.ExecuteNonQuery()
                        ' The row count is not read, so True means only that no exception
                        ' occurred.
                        pbSuccess = True
                    Catch ex As Exception
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM
                                MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                        End Select
                        加程式錯誤至文件檔("改軟件紀錄", ex.Message, False)
                    Finally
                        cn.Close()
                    End Try
                Else
                    ' Shown even under NONE or THROW_EX, as are the two boxes below.
                    MessageBox.Show(譯整段句子("Software Record") & " existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) 'Warning? Question? Error? Information?
                End If
            Else
                MessageBox.Show("SoftwareAddID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) 'Warning? Question? Error? Information?
            End If
        Else
            MessageBox.Show("SoftwareSiteID and SoftwareID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) 'Warning? Question? Error? Information?        
        End If

    End Sub

    ''' <summary>
    ''' Deletes by SoftwareAddID; any nonzero value is accepted, and pbSuccess is True even when no
    ''' row matched.
    ''' </summary>
    Public Sub 刪軟件紀錄(ByVal iSoftwareAddID As Integer, _
                          Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        '刪軟件紀錄

        sPopTitle = 譯句子("Delete SoftwareRecord")
        pbSuccess = False

        If iSoftwareAddID <> 0 Then

            ' Writes the class member selEagle, e.g. DELETE FROM SoftwareRecord WHERE
            ' SoftwareAddID=15.
            selEagle = "DELETE FROM SoftwareRecord WHERE SoftwareAddID=" & iSoftwareAddID.ToString
            '資料庫名稱後的User可解作在資料庫內的所有者
            'EX: AdventureWorks2008R2.dbo.Product 是合法 --------------------------------------
            '<Resolved>
            'The name 'AdventureWorks' is not permitted in this context. Valid expressions are constants, constrained variables, and constrained table column names.
            'The correct syntax is AdventureWorks.dbo.Employee.EmployeeID = ....
            'Instead of AdventureWorks.Employee.EmployeeID = .... (The error is thrown db name not allowed to specified here) 
            '</Resolved>

            Dim cmd As SqlCommand
            Dim cn As SqlConnection
            cn = New SqlConnection(fxGetEagleString)
            cmd = New SqlCommand(selEagle, cn)

            Try
                cn.Open()
                cmd.ExecuteNonQuery()
                pbSuccess = True
            Catch ex As Exception
                Select Case ePopMessage
                    Case ePOP.ALL, ePOP.SYSTEM
                        MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                    Case ePOP.THROW_EX
                        Throw ex
                End Select
                加程式錯誤至文件檔("刪軟件紀錄", ex.Message, False)
            Finally
                cn.Close()
            End Try
        Else
            MessageBox.Show("SoftwareAddID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) 'Warning? Question? Error? Information?        
        End If
    End Sub

    ''' <summary>
    ''' Removes every SoftwareRecord row for one SoftwareID across all sites. With 4, the text
    ''' becomes DELETE FROM SoftwareRecord WHERE SoftwareID=4.
    ''' </summary>
    Public Sub 刪去軟件紀錄_依軟件(ByVal iSoftwareID As Integer, _
                        Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        sPopTitle = 譯句子("Delete SoftwareRecord By SoftwareID")
        pbSuccess = False

        If iSoftwareID <> 0 Then

            selEagle = "DELETE FROM SoftwareRecord WHERE SoftwareID=" & iSoftwareID.ToString

            Dim cmd As SqlCommand
            Dim cn As SqlConnection
            cn = New SqlConnection(fxGetEagleString)
            cmd = New SqlCommand(selEagle, cn)

            Try
                cn.Open()
                cmd.ExecuteNonQuery()
                pbSuccess = True
            Catch ex As Exception
                ' NONE only logs, and THROW_EX rethrows before the log call, as in the other
                ' record methods.
                Select Case ePopMessage
                    Case ePOP.ALL, ePOP.SYSTEM
                        MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                    Case ePOP.THROW_EX
                        Throw ex
                End Select
                加程式錯誤至文件檔("刪去軟件紀錄_依軟件", ex.Message, False)
            Finally
                cn.Close()
            End Try
        Else
            MessageBox.Show("SoftwareID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) 'Warning? Question? Error? Information?        
        End If
    End Sub

    '功能搜尋用 --------------------------------------
    Public Function 選軟件紀錄_給XML(ByVal iSoftwareSiteID As Integer, _
                    ByVal iSoftwareID As Integer) As DataSet

        ' Returns a new DataSet with table dtSoftwareRecord from vSoftwareRecord, or Nothing with
        ' psMessage set and a message box shown.
        psMessage = ""

        Dim myConnection As SqlConnection
        Dim myDataAdapter As SqlDataAdapter
        Dim myDataSet As DataSet
        Dim sSoftwareSiteID As String
        Dim sSoftwareID As String


        ' Uses the same 0, -2, -3 mapping as the directory selection. Passing -3 and 0 gives
        ' SELECT * FROM vSoftwareRecord WHERE SoftwareSiteID >=0 AND SoftwareID >0.
        Select Case iSoftwareSiteID
            Case 0
                sSoftwareSiteID = "SoftwareSiteID >0"
            Case Is = -2
                sSoftwareSiteID = "SoftwareSiteID =0"
            Case Is = -3
                sSoftwareSiteID = "SoftwareSiteID >=0"
            Case Else
                sSoftwareSiteID = "SoftwareSiteID =" & iSoftwareSiteID.ToString
        End Select

        Select Case iSoftwareID
            Case 0
                sSoftwareID = " AND SoftwareID >0"
            Case Is = -2
                sSoftwareID = " AND SoftwareID =0"
            Case Is = -3
                sSoftwareID = " AND SoftwareID >=0"
            Case Else
                sSoftwareID = " AND SoftwareID =" & iSoftwareID.ToString
        End Select

        myConnection = New SqlConnection(fxGetEagleString)
        Dim selEagle As String = "SELECT * FROM vSoftwareRecord WHERE " & sSoftwareSiteID & sSoftwareID

        myDataAdapter = New SqlDataAdapter(selEagle, myConnection)
        myDataSet = New DataSet

        Try
            ' Fill opens and closes the connection itself.
            myDataAdapter.Fill(myDataSet, "dtSoftwareRecord")
            Return myDataSet
        Catch ex As Exception
            psMessage = ex.Message
            MsgBox(ex.Message)
            Return Nothing
        Finally
            myConnection.Close()
        End Try

    End Function

    ''' <summary>
    ''' Writes the selection with its schema to SoftwareRecord.xml, joined directly to
    ''' _PROGRAM_DIRECTORY.
    ''' </summary>
    Public Sub 存軟件紀錄XML( _
                ByVal iSoftwareSiteID As Integer, _
                ByVal iSoftwareID As Integer)

        psMessage = ""

        ' A failed selection returns Nothing, so WriteXml fails as well, and two message boxes
        ' follow.
        Try
            選軟件紀錄_給XML(iSoftwareSiteID, iSoftwareID).WriteXml(_PROGRAM_DIRECTORY & "SoftwareRecord.xml", XmlWriteMode.WriteSchema)
        Catch ex As Exception
            psMessage = ex.Message
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Reads SoftwareRecord.xml into dsDataset and returns it. A missing file returns Nothing
    ''' silently; a read error returns Nothing with psMessage set and shown.
    ''' </summary>
    Public Function 開軟件紀錄XML() As DataSet

        psMessage = ""

        Try
            If File.Exists(_PROGRAM_DIRECTORY & "SoftwareRecord.xml") Then
                dsDataset.Reset()
                ' ReadSchema restores the column types that the save method wrote with the data.
                dsDataset.ReadXml(_PROGRAM_DIRECTORY & "SoftwareRecord.xml", XmlReadMode.ReadSchema)
                Return dsDataset
            Else
                Return Nothing
            End If
        Catch ex As Exception
            psMessage = ex.Message
            MsgBox(ex.Message)
            Return Nothing
        End Try

    End Function
#End Region '軟件紀錄
End Class
