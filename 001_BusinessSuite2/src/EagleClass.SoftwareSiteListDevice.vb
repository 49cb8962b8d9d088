' Inserts, updates and checks rows of the DirectoryList, SoftwareSiteList and Device tables in SQL
' Server, opening a fresh connection from fxGetEagleString for each statement and closing it in a
' Finally block. Each maintain routine first resets pbSuccess to False and sets sPopTitle. It
' validates its inputs, asks 查存在 or 取證 whether the row is already there, and only then builds and
' runs one UPDATE or INSERT. Results go back through shared members rather than return values:
' pbSuccess, psMessage, pbExist, piSoftwareSiteID and piDeviceID, so callers read them right after
' the call. The ePOP argument picks how a database error is surfaced: a message box for SYSTEM and
' ALL, a rethrow for THROW_EX, and only a log entry for any other value.
Imports LanleRen.Nebula
Imports System.Data.SqlClient

Partial Public Class EagleClass

#Region "Class Const"

#End Region

#Region "Class Var"

#End Region


#Region "Class Func"
#Region "Maintain"
#Region "Maintain DirectoryList"

    ''' <summary>
    ''' Rewrites every editable column of one DirectoryList row. iurlCheckDirectoryURL is never
    ''' written to the table; it is used only in the duplicate check before the update.
    ''' </summary>
    Public Sub 改目錄表(ByVal iDirectoryListID As Integer, ByVal iDirectoryTypeID As Integer, ByVal sDirectoryName As String, ByVal iurlDirectoryURL As String, ByVal iurlCheckDirectoryURL As String, ByVal sDirectoryRemark As String, ByVal sDirectoryDesigner As String, ByVal iDirectoryScore As Integer, ByVal bFreeDirectory As Boolean, ByVal bLinkDirectory As Boolean, ByVal bGoCategoryFirst As Boolean, ByVal bDisconDirectory As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Correct DirectoryList")
        ' Cleared first so that a caller reading pbSuccess after any early exit (a blank field, an
        ' unknown ID, a duplicate or a failed query) sees False.
        pbSuccess = False

        ' VB's And evaluates every operand, so all four strings must be non-Nothing even when the
        ' ID is 0. A blank name, URL or check URL, or an ID of 0 or less, ends in the message box
        ' on the Else branch.
        If iDirectoryListID > 0 And sDirectoryName.Trim <> "" And iurlDirectoryURL.Trim <> "" And iurlCheckDirectoryURL.Trim <> "" Then
            ' The first call passes only the ID. A False result means there is no row to update.
            If 查存在(eTable.DIRECTORYLIST, iDirectoryListID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                ' The second call also passes the check URL. The update goes ahead only when this
                ' returns False; a True result is reported to the user as an existing name or URL.
                If Not 查存在(eTable.DIRECTORYLIST, iDirectoryListID, iurlCheckDirectoryURL, "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                    Dim sbDirectoryList As New Text.StringBuilder
                    Dim conDirectoryList As New SqlConnection(fxGetEagleString)
                    Dim comDirectoryList As SqlCommand
                    sbDirectoryList.Append("UPDATE DirectoryList SET ")
                    sbDirectoryList.Append("DirectoryTypeID='" & iDirectoryTypeID.ToString & "', ")
                    ' Text values are trimmed and have single quotes doubled before being placed
                    ' inside N'…' literals. Numbers and flags are embedded as quoted text.
                    sbDirectoryList.Append("DirectoryName= N'" & sDirectoryName.Replace("'", "''").Trim & "', ")
                    sbDirectoryList.Append("DirectoryURL= N'" & iurlDirectoryURL.Replace("'", "''").Trim & "', ")
                    sbDirectoryList.Append("DirectoryRemark= N'" & sDirectoryRemark.Replace("'", "''").Trim & "', ")
                    sbDirectoryList.Append("DirectoryDesigner= N'" & sDirectoryDesigner.Replace("'", "''").Trim & "', ")
                    sbDirectoryList.Append("DirectoryScore='" & iDirectoryScore.ToString & "', ")
                    sbDirectoryList.Append("FreeDirectory='" & fxBoolToBit(bFreeDirectory) & "', ")
                    sbDirectoryList.Append("LinkDirectory='" & fxBoolToBit(bLinkDirectory) & "', ")
                    sbDirectoryList.Append("GoCategoryFirst='" & fxBoolToBit(bGoCategoryFirst) & "', ")
                    sbDirectoryList.Append("DisconDirectoryList='" & fxBoolToBit(bDisconDirectory) & "' ")
                    ' The WHERE clause is built from the integer ID, so at most the row with that
                    ' ID is changed.
                    sbDirectoryList.Append("WHERE DirectoryListID=" & iDirectoryListID.ToString)

                    comDirectoryList = New SqlCommand(sbDirectoryList.ToString, conDirectoryList)
                    Try
                        conDirectoryList.Open()
                        comDirectoryList.ExecuteNonQuery()
                        pbSuccess = True
                    Catch ex As Exception
                        ' For THROW_EX the exception leaves the method here, so the log-file call
                        ' below is skipped. For SYSTEM and ALL the user sees the message and the
                        ' error is also logged. Any other ePOP value only logs.
                        Select Case ePopMessage
                            Case ePOP.SYSTEM, ePOP.ALL
                                MsgBox(ex.Message, , sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                        End Select
                        加程式錯誤至文件檔("改目錄表", ex.Message, False)
                    Finally
                        conDirectoryList.Close()
                    End Try
                Else
                    ' The validation and duplicate messages on this and the following Else
                    ' branches are shown whatever ePopMessage holds.
                    MessageBox.Show(譯整段句子("Directory Name") & " '" & sDirectoryName & "' or '" & 譯整段句子("Directory URL") & " '" & iurlDirectoryURL & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("DirectoryListID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show(譯整段句子("Directory Name") & ", " & 譯整段句子("Directory URL") & " and Check Directory URL MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    'iurlURLSlash: Directory URL Slash
    Public Function 查目錄表網址副網址_已增(ByVal iExcludeDirectoryListID As Integer, ByVal iurlURLSlash As String) As Boolean

        ' True from this function means a matching URL was found or the check could not be made;
        ' psMessage holds the reason. False means no other row's URL starts with the given text.
        psMessage = ""
        If iurlURLSlash.Trim = "" Then
            psMessage = "No URL provided"
            ' A blank URL counts as already present, so a caller that adds only on False will not
            ' add it.
            Return True
        End If
        iurlURLSlash = iurlURLSlash.Replace("http://", "")
        iurlURLSlash = iurlURLSlash.Replace("www.", "")
        Dim conCustomCheckDirectory As New SqlConnection(fxGetEagleString)
        ' LIKE with a trailing '%' makes this a starts-with match. The excluded ID lets an edit
        ' check its new URL without matching its own row; a value such as 0 matches no existing
        ' row if IDs are positive.
        Dim strSQL As String = "SELECT TOP 1 DirectoryURL FROM DirectoryList WHERE DirectoryURL LIKE @URLSlash + N'%' AND DirectoryListID <>" & iExcludeDirectoryListID.ToString
        Dim comCustomCheckDirectory As New SqlCommand(strSQL, conCustomCheckDirectory)
        ' The URL is passed as a parameter rather than concatenated, so quotes in it need no
        ' escaping here.
        comCustomCheckDirectory.Parameters.AddWithValue("@URLSlash", iurlURLSlash)
        Dim readerData As SqlDataReader
        Try
            conCustomCheckDirectory.Open()
            readerData = comCustomCheckDirectory.ExecuteReader
            If readerData.Read Then
                ' The first matching stored URL is reported so the user can see which entry
                ' collides.
                psMessage = readerData.GetString(0) & 譯句子(" Directory URL Added")
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' A database failure is also returned as True, with the exception text in psMessage,
            ' so a failed check never reads as "not added".
            psMessage = ex.Message
            Return True
        Finally
            ' Runs after each Return in the Try block as well, so the connection is closed on
            ' every path.
            conCustomCheckDirectory.Close()
        End Try

    End Function

#End Region

#Region "Maintain SoftwareSiteList"

    ''' <summary>
    ''' Adds a SoftwareSiteList row and leaves its new ID in piSoftwareSiteID, or -1 when nothing
    ''' was inserted. pbExist is set only in the silent duplicate case.
    ''' </summary>
    Public Sub 增下載站表(ByVal sSoftwareSiteName As String, ByVal iurlSoftwareSiteURL As String, ByVal iurlCheckSoftwareSiteURL As String, ByVal sSoftwareSiteRemark As String, ByVal iSoftwareSiteScore As Integer, ByVal sSoftwareSiteDesigner As String, ByVal iSoftwareSiteDayTake As Integer, ByVal bSoftwareForm As Boolean, ByVal bSoftwareLogin As Boolean, ByVal bDisconSoftwareSite As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Add SoftwareSiteList")

        piSoftwareSiteID = -1
        pbExist = False

        pbSuccess = False

        If sSoftwareSiteName.Trim <> "" And iurlSoftwareSiteURL.Trim <> "" And iurlCheckSoftwareSiteURL.Trim <> "" Then
            ' 取證 is looked up by the check URL. The branch below treats a negative result as "no
            ' such site yet"; any other value is left in piSoftwareSiteID as the existing site's
            ' ID.
            piSoftwareSiteID = 取證(eTable.SOFTWARESITELIST, iurlCheckSoftwareSiteURL, "", 0, 0, 0, 0, #1/1/2000#)
            '未曾增於this software
            If piSoftwareSiteID < 0 Then
                ' The value from 取下證 becomes the SoftwareSiteID written by the INSERT. It stays in
                ' piSoftwareSiteID as the result when the insert succeeds.
                piSoftwareSiteID = 取下證(eTable.SOFTWARESITELIST, 0, eGetInteger.LEAD_ID)

                Dim sbSoftwareSiteList As New Text.StringBuilder
                Dim conSoftwareSiteList As New SqlConnection(fxGetEagleString)
                Dim comSoftwareSiteList As SqlCommand

                ' The check URL is used only for the lookup above. SoftwareSiteURL stores
                ' iurlSoftwareSiteURL.
                sbSoftwareSiteList.Append("INSERT INTO SoftwareSiteList (SoftwareSiteID, SoftwareSiteName, SoftwareSiteURL, SoftwareSiteRemark, SoftwareSiteScore, SoftwareSiteDesigner, SoftwareSiteDayTake, SoftwareForm, SoftwareLogin, DisconSoftwareSite) VALUES ")
                sbSoftwareSiteList.Append("('" & piSoftwareSiteID.ToString & "', ")
                sbSoftwareSiteList.Append("N'" & sSoftwareSiteName.Replace("'", "''").Trim & "', ")
                sbSoftwareSiteList.Append("N'" & iurlSoftwareSiteURL.Replace("'", "''").Trim & "', ")
                sbSoftwareSiteList.Append("N'" & sSoftwareSiteRemark.Replace("'", "''").Trim & "', ")
                sbSoftwareSiteList.Append("'" & iSoftwareSiteScore.ToString & "', ")
                sbSoftwareSiteList.Append("N'" & sSoftwareSiteDesigner.Replace("'", "''").Trim & "', ")
                sbSoftwareSiteList.Append("'" & iSoftwareSiteDayTake.ToString & "', ")
                sbSoftwareSiteList.Append("'" & fxBoolToBit(bSoftwareForm) & "', ")
                sbSoftwareSiteList.Append("'" & fxBoolToBit(bSoftwareLogin) & "', ")
                sbSoftwareSiteList.Append("'" & fxBoolToBit(bDisconSoftwareSite) & "')")

                comSoftwareSiteList = New SqlCommand(sbSoftwareSiteList.ToString, conSoftwareSiteList)
                Try
                    conSoftwareSiteList.Open()
                    comSoftwareSiteList.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    ' Reset so callers cannot mistake the reserved ID for a row that was written.
                    piSoftwareSiteID = -1

                    Select Case ePopMessage
                        Case ePOP.SYSTEM, ePOP.ALL
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("增下載站表", ex.Message, False)
                Finally
                    conSoftwareSiteList.Close()
                End Try
            Else
                ' With ePOP.NONE the duplicate is reported only through pbExist, and
                ' piSoftwareSiteID keeps the existing site's ID from 取證. With any other value a
                ' message box is shown and pbExist stays False.
                If ePopMessage = ePOP.NONE Then
                    pbExist = True
                Else
                    MessageBox.Show(譯整段句子("Software Name") & " '" & sSoftwareSiteName & "' and " & 譯整段句子("Software Site URL") & " '" & iurlSoftwareSiteURL & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Else
            MessageBox.Show(譯整段句子("Software Name") & ", " & 譯整段句子("Software Site URL") & " and Check Software Site URL MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' Updates one SoftwareSiteList row by ID after the same existence and duplicate checks as
    ''' 改目錄表. The check URL is again used only by the second 查存在 call and is not stored.
    ''' </summary>
    Public Sub 改下載站表(ByVal iSoftwareSiteID As Integer, ByVal sSoftwareSiteName As String, ByVal iurlSoftwareSiteURL As String, ByVal iurlCheckSoftwareSiteURL As String, ByVal sSoftwareSiteRemark As String, ByVal iSoftwareSiteScore As Integer, ByVal sSoftwareSiteDesigner As String, ByVal iSoftwareSiteDayTake As Integer, ByVal bSoftwareForm As Boolean, ByVal bSoftwareLogin As Boolean, ByVal bDisconSoftwareSite As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Correct SoftwareSiteList")
        pbSuccess = False

        If iSoftwareSiteID > 0 And sSoftwareSiteName.Trim <> "" And iurlSoftwareSiteURL.Trim <> "" And iurlCheckSoftwareSiteURL.Trim <> "" Then
            If 查存在(eTable.SOFTWARESITELIST, iSoftwareSiteID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                If Not 查存在(eTable.SOFTWARESITELIST, iSoftwareSiteID, iurlCheckSoftwareSiteURL, "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                    Dim sbSoftwareSiteList As New Text.StringBuilder
                    Dim conSoftwareSiteList As New SqlConnection(fxGetEagleString)
                    Dim comSoftwareSiteList As SqlCommand
                    sbSoftwareSiteList.Append("UPDATE SoftwareSiteList SET ")
                    sbSoftwareSiteList.Append("SoftwareSiteName= N'" & sSoftwareSiteName.Replace("'", "''").Trim & "', ")
                    sbSoftwareSiteList.Append("SoftwareSiteURL= N'" & iurlSoftwareSiteURL.Replace("'", "''").Trim & "', ")
                    sbSoftwareSiteList.Append("SoftwareSiteRemark= N'" & sSoftwareSiteRemark.Replace("'", "''").Trim & "', ")
                    sbSoftwareSiteList.Append("SoftwareSiteScore='" & iSoftwareSiteScore.ToString & "', ")
                    sbSoftwareSiteList.Append("SoftwareSiteDesigner= N'" & sSoftwareSiteDesigner.Replace("'", "''").Trim & "', ")
                    sbSoftwareSiteList.Append("SoftwareSiteDayTake='" & iSoftwareSiteDayTake.ToString & "', ")
                    sbSoftwareSiteList.Append("SoftwareForm='" & fxBoolToBit(bSoftwareForm) & "', ")
                    sbSoftwareSiteList.Append("SoftwareLogin='" & fxBoolToBit(bSoftwareLogin) & "', ")
                    sbSoftwareSiteList.Append("DisconSoftwareSite='" & fxBoolToBit(bDisconSoftwareSite) & "' ")
                    sbSoftwareSiteList.Append("WHERE SoftwareSiteID=" & iSoftwareSiteID.ToString)

                    comSoftwareSiteList = New SqlCommand(sbSoftwareSiteList.ToString, conSoftwareSiteList)
                    Try
                        conSoftwareSiteList.Open()
                        comSoftwareSiteList.ExecuteNonQuery()
                        pbSuccess = True
                    Catch ex As Exception
                        ' THROW_EX is tested first here, but the outcome is the same as in the
                        ' other routines: rethrow without logging, show the message and log, or
                        ' only log.
                        Select Case ePopMessage
                            Case ePOP.THROW_EX
                                Throw ex
                            Case ePOP.SYSTEM, ePOP.ALL
                                MsgBox(ex.Message, , sPopTitle)
                        End Select
                        加程式錯誤至文件檔("改下載站表", ex.Message, False)
                    Finally
                        conSoftwareSiteList.Close()
                    End Try
                Else
                    MessageBox.Show(譯整段句子("Software Site Name") & " '" & sSoftwareSiteName & "' or '" & 譯整段句子("Software Site URL") & " '" & iurlSoftwareSiteURL & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("SoftwareSiteID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show(譯整段句子("Software Site Name") & ", " & 譯整段句子("Software Site URL") & " and Check Software Site URL MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' Reads the stored URL for one site ID.
    ''' </summary>
    Public Function 取下載站網址(ByVal iSoftwareSiteID As Integer) As String
        Dim conDirectoryList As New SqlConnection(fxGetEagleString)
        Dim strSQL As String = "SELECT SoftwareSiteURL FROM SoftwareSiteList WHERE SoftwareSiteID= " & iSoftwareSiteID.ToString
        Dim comDirectoryList As New SqlCommand(strSQL, conDirectoryList)
        Dim readerData As SqlDataReader

        Try
            conDirectoryList.Open()
            readerData = comDirectoryList.ExecuteReader
            If readerData.Read Then
                ' A NULL column raises on GetString, and that is handled by the Catch below, so
                ' the caller also gets Nothing in that case.
                Return readerData.GetString(0)
            Else
                ' Nothing, not an empty string, signals that no row has this ID. Callers must test
                ' for Nothing before using the result.
                Return Nothing
            End If
        Catch ex As Exception
            ' This function has no ePOP argument. Errors always show a message box and are not
            ' written to the log file.
            MsgBox(ex.Message, , 譯句子("Get next Software Site URL"))
            Return Nothing
        Finally
            conDirectoryList.Close()
        End Try
    End Function

    'iurlURLSlash: Software Site URL Slash
    Public Function 查下載站表網址副網址_已增(ByVal iExcludeSoftwareSiteID As Integer, ByVal iurlURLSlash As String) As Boolean

        ' Same prefix check as 查目錄表網址副網址_已增, run against SoftwareSiteList. True means found, blank
        ' input or error, with psMessage saying which.
        psMessage = ""
        If iurlURLSlash.Trim = "" Then
            psMessage = "No URL provided"
            Return True
        End If
        iurlURLSlash = iurlURLSlash.Replace("http://", "")
        iurlURLSlash = iurlURLSlash.Replace("www.", "")
        Dim conCustomCheckDirectory As New SqlConnection(fxGetEagleString)
        ' The excluded site ID keeps a row from matching its own URL during an edit.
        Dim strSQL As String = "SELECT TOP 1 SoftwareSiteURL FROM SoftwareSiteList WHERE SoftwareSiteURL LIKE @URLSlash + N'%' AND SoftwareSiteID <>" & iExcludeSoftwareSiteID.ToString
        Dim comCustomCheckDirectory As New SqlCommand(strSQL, conCustomCheckDirectory)
        comCustomCheckDirectory.Parameters.AddWithValue("@URLSlash", iurlURLSlash)
        Dim readerData As SqlDataReader
        Try
            conCustomCheckDirectory.Open()
            readerData = comCustomCheckDirectory.ExecuteReader
            If readerData.Read Then
                psMessage = readerData.GetString(0) & 譯句子(" Software Site URL Added")
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            psMessage = ex.Message
            Return True
        Finally
            conCustomCheckDirectory.Close()
        End Try

    End Function

#End Region

#Region "Maintain Device"

    ''' <summary>
    ''' Records a device visit. A known device gets today's LastLogDate; an unknown one is inserted
    ''' as not discontinued, with all three dates filled. In both cases piDeviceID is left set to
    ''' its ID.
    ''' </summary>
    Public Sub 維設備(ByVal sUUID As String, ByVal sProcessorID As String, ByVal yInstallDate As Date, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Maintain Device")
        pbSuccess = False
        Dim sbDevice As New Text.StringBuilder

        ' And binds tighter than Or. The test passes when the UUID is non-blank and differs from
        ' the literal here, or when the processor ID alone is non-blank. Both strings must be
        ' non-Nothing because every operand is evaluated.
        If sUUID.Trim <> "" And sUUID.Trim <> "00000000-0000-0000-0000-000000000000" Or sProcessorID.Trim <> "" Then
            ' The existence check and the ID lookup both use the UUID and processor ID pair. Two
            ' queries run before the statement is built.
            If 查存在(eTable.DEVICE, 0, sUUID, sProcessorID, 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                piDeviceID = 取證(eTable.DEVICE, sUUID, sProcessorID, 0, 0, 0, 0, #1/1/2000#)
                sbDevice.Append("UPDATE Device SET ")
                sbDevice.Append("LastLogDate='" & Today.ToString("yyy-MM-dd") & "' ")
                sbDevice.Append("WHERE DeviceID=" & piDeviceID.ToString)
            Else
                ' The value from 取下證 becomes the key of the new Device row and stays in
                ' piDeviceID.
                piDeviceID = 取下證(eTable.DEVICE, 0, eGetInteger.LEAD_ID)
                sbDevice.Append("INSERT INTO Device (DeviceID, UUID, ProcessorID, FirstLogDate, LastLogDate, LicenseCheckDate, DisconDevice) VALUES ")
                sbDevice.Append("('" & piDeviceID.ToString & "', ")
                sbDevice.Append("N'" & sUUID.Replace("'", "''") & "', ")
                sbDevice.Append("N'" & sProcessorID.Replace("'", "''") & "', ")
                ' An install date later than today is clamped. For example, if today is the 10th
                ' and the install date is the 12th, FirstLogDate is stored as the 10th; an earlier
                ' install date is stored as given.
                If yInstallDate > Today Then
                    sbDevice.Append("'" & Today.ToString("yyy-MM-dd") & "', ")
                Else
                    sbDevice.Append("'" & yInstallDate.ToString("yyy-MM-dd") & "', ")
                End If
                ' LastLogDate and LicenseCheckDate both start as today for a new device.
                sbDevice.Append("'" & Today.ToString("yyy-MM-dd") & "', ")
                sbDevice.Append("'" & Today.ToString("yyy-MM-dd") & "', ")
                sbDevice.Append("'0')")
            End If

            sPopTitle = 譯句子("Maintain Device")
            Dim conDevice As New SqlConnection(fxGetEagleString)
            Dim comDevice As New SqlCommand(sbDevice.ToString, conDevice)
            Try
                conDevice.Open()
                comDevice.ExecuteNonQuery()
                pbSuccess = True
            Catch ex As Exception
                Select Case ePopMessage
                    Case ePOP.SYSTEM, ePOP.ALL
                        MsgBox(ex.Message, , sPopTitle)
                    Case ePOP.THROW_EX
                        Throw ex
                End Select
                加程式錯誤至文件檔("維設備", ex.Message, False)
            Finally
                conDevice.Close()
            End Try
        Else
            MessageBox.Show("Mandatory Data MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' Sets the discontinued flag for a device. Unlike the license-date routine, an unknown device
    ''' is inserted with today for all three dates and the given flag, so a device can be recorded
    ''' as discontinued on its first contact.
    ''' </summary>
    Public Sub 維設備_終止(ByVal sUUID As String, ByVal sProcessorID As String, ByVal bDisconDevice As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Maintain Discon Device")
        pbSuccess = False
        Dim sbDevice As New Text.StringBuilder

        If sUUID.Trim <> "" And sUUID.Trim <> "00000000-0000-0000-0000-000000000000" Or sProcessorID.Trim <> "" Then
            ' Same lookup order as 維設備: confirm the device exists, then fetch its ID into
            ' piDeviceID for the WHERE clause.
            If 查存在(eTable.DEVICE, 0, sUUID, sProcessorID, 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                piDeviceID = 取證(eTable.DEVICE, sUUID, sProcessorID, 0, 0, 0, 0, #1/1/2000#)
                sbDevice.Append("UPDATE Device SET ")
                sbDevice.Append("DisconDevice='" & fxBoolToBit(bDisconDevice) & "' ")
                sbDevice.Append("WHERE DeviceID=" & piDeviceID.ToString)
            Else
                piDeviceID = 取下證(eTable.DEVICE, 0, eGetInteger.LEAD_ID)
                sbDevice.Append("INSERT INTO Device (DeviceID, UUID, ProcessorID, FirstLogDate, LastLogDate, LicenseCheckDate, DisconDevice) VALUES ")
                sbDevice.Append("('" & piDeviceID.ToString & "', ")
                sbDevice.Append("N'" & sUUID.Replace("'", "''") & "', ")
                sbDevice.Append("N'" & sProcessorID.Replace("'", "''") & "', ")
                sbDevice.Append("'" & Today.ToString("yyy-MM-dd") & "', ")
                sbDevice.Append("'" & Today.ToString("yyy-MM-dd") & "', ")
                sbDevice.Append("'" & Today.ToString("yyy-MM-dd") & "', ")
                sbDevice.Append("'" & fxBoolToBit(bDisconDevice) & "')")
            End If

            ' The title is reset to the 維設備 title, so database errors here show "Maintain Device"
            ' rather than the discontinue title set at the start.
            sPopTitle = 譯句子("Maintain Device")
            Dim conDevice As New SqlConnection(fxGetEagleString)
            Dim comDevice As New SqlCommand(sbDevice.ToString, conDevice)
            Try
                conDevice.Open()
                comDevice.ExecuteNonQuery()
                pbSuccess = True
            Catch ex As Exception
                Select Case ePopMessage
                    Case ePOP.SYSTEM, ePOP.ALL
                        MsgBox(ex.Message, , sPopTitle)
                    Case ePOP.THROW_EX
                        Throw ex
                End Select
                加程式錯誤至文件檔("維設備_終止", ex.Message, False)
            Finally
                conDevice.Close()
            End Try
        Else
            MessageBox.Show("Mandatory Data MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' Stamps today as LicenseCheckDate for a device that already exists. Unlike the two routines
    ''' above, it never inserts, so an unknown device only produces the "Device Not Exist." message
    ''' and pbSuccess stays False.
    ''' </summary>
    Public Sub 改設備_執照檢查日(ByVal sUUID As String, ByVal sProcessorID As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Maintain License Checking Date")
        pbSuccess = False
        Dim sbDevice As New Text.StringBuilder

        If sUUID.Trim <> "" And sUUID.Trim <> "00000000-0000-0000-0000-000000000000" Or sProcessorID.Trim <> "" Then
            ' piDeviceID is updated only when the device is found. On the not-found path it keeps
            ' whatever an earlier call left there.
            If 查存在(eTable.DEVICE, 0, sUUID, sProcessorID, 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                piDeviceID = 取證(eTable.DEVICE, sUUID, sProcessorID, 0, 0, 0, 0, #1/1/2000#)
                sbDevice.Append("UPDATE Device SET ")
                sbDevice.Append("LicenseCheckDate='" & Today.ToString("yyy-MM-dd") & "' ")
                sbDevice.Append("WHERE DeviceID=" & piDeviceID.ToString)

                sPopTitle = 譯句子("Maintain License Checking Date")
                Dim conDevice As New SqlConnection(fxGetEagleString)
                Dim comDevice As New SqlCommand(sbDevice.ToString, conDevice)
                Try
                    conDevice.Open()
                    comDevice.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.SYSTEM, ePOP.ALL
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("改設備_執照檢查日", ex.Message, False)
                Finally
                    conDevice.Close()
                End Try
            Else
                MessageBox.Show("Device Not Exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("Mandatory Data MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

#End Region

#End Region
#End Region
End Class
