' Runs SQL Server statements for the Document, DirectoryContent and Software tables, and saves or
' loads the DirectoryContent rows as an XML file. Results go back through class fields, not return
' values. pbSuccess is cleared first and set only after a statement runs, piWebID or piSoftwareID
' holds the new key or -1, and the read methods clear their fields before filling them and setting
' pbDataRead. An add checks for a duplicate with 取證, takes the next key from 取下證, then inserts.
' Each database method opens its own connection and closes it in Finally, and ePOP decides how a
' failure is reported.
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text
Imports NebulaClassLibrary
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Math
Imports System.Xml

Partial Public Class EagleClass

#Region "文件 Document"
    ''' <summary>
    ''' Deletes one Document row after two guards. pbSuccess is cleared before the guards, so every
    ''' early exit leaves it False. Only zero is rejected here, so a negative ID still reaches the
    ''' DELETE.
    ''' </summary>
    Public Sub 刪文件(ByVal iDocumentID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Delete Document")
        pbSuccess = False

        If iDocumentID = 0 Then
            MessageBox.Show("DocumentID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End If

        ' Refuses the delete when 查已使用 reports the ID as referenced, so no row that another table
        ' relies on is removed here.
        If 查已使用(eTable.DOCUMENT, iDocumentID) Then
            MessageBox.Show(譯整段句子("Document") & " is used in other table. " & 譯整段句子("Delete") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End If
        ' selEagle has no local declaration in this method, unlike in 讀文件, so this assigns a
        ' member outside the method.
        selEagle = "DELETE FROM Document WHERE DocumentID=" & iDocumentID.ToString
        Dim sqlConnection As New SqlConnection(fxGetEagleString)
        Dim command As New SqlCommand(selEagle, sqlConnection)

        Try
            sqlConnection.Open()
            'Run statement.
            command.ExecuteNonQuery()
            ' The affected-row count is ignored, so an ID that matches no row still ends with
            ' pbSuccess True.
            pbSuccess = True
        Catch ex As Exception
            ' ALL and SYSTEM show the message, and NONE stays silent. THROW_EX rethrows through
            ' Throw ex, which leaves Catch before the log call below, so that failure is not
            ' logged here; Finally still closes the connection.
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
                Case ePOP.NONE
            End Select
            加程式錯誤至文件檔("刪文件", ex.Message, False)
        Finally
            sqlConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Loads one Document into the p-fields. Every field is reset first, so a missing row or a
    ''' failed read never leaves values from an earlier call.
    ''' </summary>
    Public Sub 讀文件(ByVal iDocumentID As Integer)
        psDocumentName = ""
        pgDocumentImageFront = Nothing
        pgDocumentImageBack = Nothing
        pbDisconDocument = False
        pbDataRead = False
        Dim sqlConnection As New SqlConnection(fxGetEagleString)
        Dim command As SqlCommand
        Dim reader As SqlDataReader
        Dim selEagle As String = "SELECT DocumentName, " & _
                               "DocumentImageFront, " & _
                               "DocumentImageBack, " & _
                               "DisconDocument " & _
                               "FROM Document " & _
                               "WHERE DocumentID= " & _
                               iDocumentID.ToString
        command = New SqlCommand(selEagle, sqlConnection)

        Try
            sqlConnection.Open()
            'Run statement and retrieve results.
            reader = command.ExecuteReader
            ' Only the first row is read. If the ID matches nothing, the fields keep their reset
            ' values and pbDataRead stays False.
            With reader

                'Read the rows of the result.
                If .Read() Then
                    ' GetString and GetBoolean throw on a NULL column, but GetValue returns DBNull
                    ' instead. A NULL DocumentName therefore aborts before anything is set. A NULL
                    ' DisconDocument leaves the name and both images filled while pbDataRead stays
                    ' False.
                    psDocumentName = .GetString(0)
                    pgDocumentImageFront = .GetValue(1)
                    pgDocumentImageBack = .GetValue(2)
                    pbDisconDocument = .GetBoolean(3)
                    pbDataRead = True
                End If

            End With
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Read Document"))
        Finally
            sqlConnection.Close()
        End Try
    End Sub
#End Region

#Region "目錄內容 DirectoryContent"
    ''' <summary>
    ''' Inserts a DirectoryContent row and leaves its new WebID in piWebID, or -1 when nothing was
    ''' inserted.
    ''' </summary>
    Public Sub 增目錄內容(ByVal ORGANIZATION_ID As Integer,
                     ByVal sWebURL As String,
                     ByVal sWebTitle As String,
                     ByVal sWebCategory As String,
                     ByVal sWebOwner As String,
                     ByVal sWebEmail As String,
                     ByVal sWebKeyword As String,
                     ByVal sWebDescription As String,
                     ByVal sWebPassword As String,
                     ByVal sWebAddress As String,
                     ByVal sWebCity As String,
                     ByVal sWebState As String,
                     ByVal sWebPostalCode As String,
                     ByVal sWebPhoneNo As String,
                     Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Add DirectoryContent")
        piWebID = -1
        pbSuccess = False

        ' Or evaluates both operands, so a Nothing URL or title throws here, outside any Try,
        ' before a message can show.
        If sWebURL.Trim = "" Or sWebTitle.Trim = "" Then
            MessageBox.Show(譯整段句子("Web URL") & " and " & 譯整段句子("Web Title") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End If

        ' Only the URL and title change in this lookup; the other arguments are fixed. Any
        ' non-negative result counts as an existing row and blocks the insert, and a negative one
        ' lets it continue.
        piWebID = 取證(eTable.DIRECTORYCONTENT, sWebURL, sWebTitle, 0, 0, 0, 0, #1/1/2000#)
        If piWebID >= 0 Then
            MessageBox.Show(譯整段句子("Web URL") & " '" & sWebURL & "' and " & 譯整段句子("Web Title") & " '" & sWebTitle & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End If

        ' The next key comes from 取下證 before the INSERT is built. It stays in piWebID so the
        ' caller can read the new ID once pbSuccess is True.
        piWebID = 取下證(eTable.DIRECTORYCONTENT, 0, eGetInteger.LEAD_ID)

        Dim sql As New StringBuilder()

        sql.Append("INSERT INTO DirectoryContent (WebID, OrganizationID, WebURL, WebTitle, WebCategory, WebOwner, WebEmail, WebKeyword, WebDescription, WebPassword, WebAddress, WebCity, WebState, WebPostalCode, WebPhoneNo) VALUES ")
        ' The key and organisation ID are written into the SQL text as quoted literals, while
        ' every user-supplied string goes in as a parameter.
        sql.Append("('" & piWebID.ToString & "', ")
        sql.Append("'" & ORGANIZATION_ID.ToString & "', ")
        sql.Append("@WebURL, ")
        sql.Append("@WebTitle, ")
        sql.Append("@WebCategory, ")
        sql.Append("@WebOwner, ")
        sql.Append("@WebEmail, ")
        sql.Append("@WebKeyword, ")
        sql.Append("@WebDescription, ")
        sql.Append("@WebPassword, ")
        sql.Append("@WebAddress, ")
        sql.Append("@WebCity, ")
        sql.Append("@WebState, ")
        sql.Append("@WebPostalCode, ")
        sql.Append("@WebPhoneNo)")

        Dim sqlConnection As New SqlConnection(fxGetEagleString)
        Dim command As New SqlCommand(sql.ToString, sqlConnection)
        ' Every value is trimmed before it is stored, whereas the duplicate check above received
        ' the strings as passed.
        command.Parameters.AddWithValue("@WebURL", sWebURL.Trim)
        command.Parameters.AddWithValue("@WebTitle", sWebTitle.Trim)
        command.Parameters.AddWithValue("@WebCategory", sWebCategory.Trim)
        command.Parameters.AddWithValue("@WebOwner", sWebOwner.Trim)
        command.Parameters.AddWithValue("@WebEmail", sWebEmail.Trim)
        command.Parameters.AddWithValue("@WebKeyword", sWebKeyword.Trim)
        command.Parameters.AddWithValue("@WebDescription", sWebDescription.Trim)
        command.Parameters.AddWithValue("@WebPassword", sWebPassword.Trim)
        command.Parameters.AddWithValue("@WebAddress", sWebAddress.Trim)
        command.Parameters.AddWithValue("@WebCity", sWebCity.Trim)
        command.Parameters.AddWithValue("@WebState", sWebState.Trim)
        command.Parameters.AddWithValue("@WebPostalCode", sWebPostalCode.Trim)
        command.Parameters.AddWithValue("@WebPhoneNo", sWebPhoneNo.Trim)

        Try
            sqlConnection.Open()
            'Run statement.
            command.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            ' The key is reset before the ePOP branch, so even a rethrown failure never leaves an
            ' unused ID in piWebID.
            piWebID = -1
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
                Case ePOP.NONE
            End Select
            加程式錯誤至文件檔("增目錄內容", ex.Message, False)
        Finally
            sqlConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites every editable column of an existing DirectoryContent row; the organisation is
    ''' not changed.
    ''' </summary>
    Public Sub 改目錄內容(ByVal iWebID As Integer,
                     ByVal sWebURL As String,
                     ByVal sWebTitle As String,
                     ByVal sWebCategory As String,
                     ByVal sWebOwner As String,
                     ByVal sWebEmail As String,
                     ByVal sWebKeyword As String,
                     ByVal sWebDescription As String,
                     ByVal sWebPassword As String,
                     ByVal sWebAddress As String,
                     ByVal sWebCity As String,
                     ByVal sWebState As String,
                     ByVal sWebPostalCode As String,
                     ByVal sWebPhoneNo As String,
                     Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Correct DirectoryContent")
        pbSuccess = False

        ' A zero or negative ID is rejected here too, although the message speaks only of the URL
        ' and title.
        If iWebID <= 0 Or sWebURL.Trim = "" Or sWebTitle.Trim = "" Then
            MessageBox.Show(譯整段句子("Web URL") & " and " & 譯整段句子("Web Title") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End If

        ' With empty URL and title, this call only confirms that the WebID row exists.
        If Not 查存在(eTable.DIRECTORYCONTENT, iWebID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
            MessageBox.Show("WebID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End If

        ' The same ID is passed with the new URL and title, and a True result blocks the update as
        ' a clash.
        If 查存在(eTable.DIRECTORYCONTENT, iWebID, sWebURL, sWebTitle, 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
            MessageBox.Show(譯整段句子("Web URL") & " '" & sWebURL & "' or '" & 譯整段句子("Web Title") & " '" & sWebTitle & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End If

        Dim sql As New StringBuilder()

        sql.Append("UPDATE DirectoryContent SET ")
        sql.Append("WebURL= @WebURL, ")
        sql.Append("WebTitle= @WebTitle, ")
        sql.Append("WebCategory= @WebCategory, ")
        sql.Append("WebOwner= @WebOwner, ")
        sql.Append("WebEmail= @WebEmail, ")
        sql.Append("WebKeyword= @WebKeyword, ")
        sql.Append("WebDescription= @WebDescription, ")
        sql.Append("WebPassword= @WebPassword, ")
        sql.Append("WebAddress= @WebAddress, ")
        sql.Append("WebCity= @WebCity, ")
        sql.Append("WebState= @WebState, ")
        sql.Append("WebPostalCode= @WebPostalCode, ")
        sql.Append("WebPhoneNo= @WebPhoneNo ")
        ' The key is concatenated into the WHERE clause, while the new column values go in as the
        ' parameters below.
        sql.Append("WHERE WebID=" & iWebID.ToString)

        Dim sqlConnection As New SqlConnection(fxGetEagleString)
        Dim command As New SqlCommand(sql.ToString, sqlConnection)
        command.Parameters.AddWithValue("@WebURL", sWebURL.Trim)
        command.Parameters.AddWithValue("@WebTitle", sWebTitle.Trim)
        command.Parameters.AddWithValue("@WebCategory", sWebCategory.Trim)
        command.Parameters.AddWithValue("@WebOwner", sWebOwner.Trim)
        command.Parameters.AddWithValue("@WebEmail", sWebEmail.Trim)
        command.Parameters.AddWithValue("@WebKeyword", sWebKeyword.Trim)
        command.Parameters.AddWithValue("@WebDescription", sWebDescription.Trim)
        command.Parameters.AddWithValue("@WebPassword", sWebPassword.Trim)
        command.Parameters.AddWithValue("@WebAddress", sWebAddress.Trim)
        command.Parameters.AddWithValue("@WebCity", sWebCity.Trim)
        command.Parameters.AddWithValue("@WebState", sWebState.Trim)
        command.Parameters.AddWithValue("@WebPostalCode", sWebPostalCode.Trim)
        command.Parameters.AddWithValue("@WebPhoneNo", sWebPhoneNo.Trim)

        Try
            sqlConnection.Open()
            'Run statement.
            command.ExecuteNonQuery()
            ' As with delete, success means the statement ran, not that a row changed.
            pbSuccess = True
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
                Case ePOP.NONE
            End Select
            加程式錯誤至文件檔("改目錄內容", ex.Message, False)
        Finally
            sqlConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes one DirectoryContent row with the same zero check, in-use check and ePOP handling as
    ''' the Document delete.
    ''' </summary>
    Public Sub 刪目錄內容(ByVal iWebID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Delete DirectoryContent")
        pbSuccess = False

        If iWebID = 0 Then
            MessageBox.Show("WebID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End If

        ' 查已使用 is asked about DIRECTORYCONTENT, so rows referenced elsewhere are kept.
        If 查已使用(eTable.DIRECTORYCONTENT, iWebID) Then
            MessageBox.Show(譯整段句子("Directory Content") & " is used in other table. " & 譯整段句子("Delete") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End If

        selEagle = "DELETE FROM DirectoryContent WHERE WebID=" & iWebID.ToString
        Dim sqlConnection As New SqlConnection(fxGetEagleString)
        Dim command As New SqlCommand(selEagle, sqlConnection)

        Try
            sqlConnection.Open()
            'Run statement.
            command.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
                Case ePOP.NONE
            End Select
            加程式錯誤至文件檔("刪目錄內容", ex.Message, False)
        Finally
            sqlConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Loads one DirectoryContent row into the p-fields, clearing all thirteen first so a missing
    ''' row leaves them empty.
    ''' </summary>
    Public Sub 讀目錄內容(ByVal iWebID As Integer)
        psWebURL = ""
        psWebTitle = ""
        psWebCategory = ""
        psWebOwner = ""
        psWebEmail = ""
        psWebKeyword = ""
        ptWebDescription = ""
        psWebPassword = ""
        psWebAddress = ""
        psWebCity = ""
        psWebState = ""
        psWebPostalCode = ""
        psWebPhoneNo = ""
        pbDataRead = False
        Dim sqlConnection As New SqlConnection(fxGetEagleString)
        Dim command As SqlCommand
        Dim reader As SqlDataReader
        Dim selEagle As String = "SELECT WebURL, " & _
                               "WebTitle, " & _
                               "WebCategory, " & _
                               "WebOwner, " & _
                               "WebEmail, " & _
                               "WebKeyword, " & _
                               "WebDescription, " & _
                               "WebPassword, " & _
                               "WebAddress, " & _
                               "WebCity, " & _
                               "WebState, " & _
                               "WebPostalCode, " & _
                               "WebPhoneNo " & _
                               "FROM DirectoryContent " & _
                               "WHERE WebID=" & iWebID.ToString
        command = New SqlCommand(selEagle, sqlConnection)

        Try
            sqlConnection.Open()
            'Run statement and retrieve results.
            reader = command.ExecuteReader()
            'Read the rows of the result.
            If reader.Read() Then
                ' GetString throws on the first NULL column and stops there. For example, a NULL
                ' WebEmail at index 4 leaves URL, title, category and owner filled, the rest
                ' empty, and pbDataRead False.
                With reader
                    psWebURL = .GetString(0)
                    psWebTitle = .GetString(1)
                    psWebCategory = .GetString(2)
                    psWebOwner = .GetString(3)
                    psWebEmail = .GetString(4)
                    psWebKeyword = .GetString(5)
                    ptWebDescription = .GetString(6)
                    psWebPassword = .GetString(7)
                    psWebAddress = .GetString(8)
                    psWebCity = .GetString(9)
                    psWebState = .GetString(10)
                    psWebPostalCode = .GetString(11)
                    psWebPhoneNo = .GetString(12)
                    pbDataRead = True
                End With
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Directory Content"))
        Finally
            sqlConnection.Close()
        End Try
    End Sub
#End Region

#Region "目錄內容XML DirectoryContent XML"
    ''' <summary>
    ''' Returns DirectoryContent rows in a table named dtDirectoryContent, or Nothing on failure
    ''' with psMessage holding the error.
    ''' </summary>
    Public Function 選目錄內容_給XML(ByVal iWebID As Integer) As DataSet
        psMessage = ""
        Dim sqlConnection As SqlConnection
        Dim dscmdEagle As SqlDataAdapter
        Dim dsDataset As DataSet
        Dim sWhereWebID As String

        ' The argument picks the filter. 0 gives every positive WebID, -2 only WebID 0, and -3
        ' every non-negative one. Anything else matches exactly, so 5 gives "WebID =5" and -1
        ' gives "WebID =-1".
        Select Case iWebID
            Case 0 ' 全部資料
                sWhereWebID = "WebID >0"
            Case -2
                sWhereWebID = "WebID =0"
            Case -3
                sWhereWebID = "WebID >=0"
            Case Else
                sWhereWebID = "WebID =" & iWebID.ToString
        End Select

        sqlConnection = New SqlConnection(fxGetEagleString)
        Dim selEagle As String = "SELECT * " + _
                   "FROM DirectoryContent " + _
                   "WHERE " & sWhereWebID

        dscmdEagle = New SqlDataAdapter(selEagle, sqlConnection)
        dsDataset = New DataSet

        Try
            ' The adapter opens the closed connection itself for Fill and closes it again, so
            ' there is no explicit Open.
            dscmdEagle.Fill(dsDataset, "dtDirectoryContent")
            Return dsDataset
        Catch ex As Exception
            psMessage = ex.Message
            MsgBox(ex.Message)
            Return Nothing
        Finally
            sqlConnection.Close()
        End Try

    End Function

    ''' <summary>
    ''' Writes the rows chosen by iWebID, with the same codes as 選目錄內容_給XML, to DirectoryContent.xml
    ''' beside the program. The schema is included so 開目錄內容XML can read it back with its types.
    ''' </summary>
    Public Sub 存目錄內容XML(ByVal iWebID As Integer)
        psMessage = ""

        ' On a query failure 選目錄內容_給XML returns Nothing after showing its own message. WriteXml
        ' then fails on Nothing, and that second error is shown and stored in psMessage here. The
        ' path is plain concatenation, so _PROGRAM_DIRECTORY must already end with a separator.
        Try
            選目錄內容_給XML(iWebID).WriteXml(_PROGRAM_DIRECTORY & "DirectoryContent.xml", XmlWriteMode.WriteSchema)
        Catch ex As Exception
            psMessage = ex.Message
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the saved DirectoryContent rows, or Nothing. A missing file leaves psMessage empty,
    ''' while an error fills it, so callers can tell the two apart.
    ''' </summary>
    Public Function 開目錄內容XML() As DataSet
        psMessage = ""
        Try
            If File.Exists(_PROGRAM_DIRECTORY & "DirectoryContent.xml") Then
                ' dsDataset here is the class field, not the local in 選目錄內容_給XML. Reset removes
                ' its rows and tables, and every call returns this same instance, so a later load
                ' also replaces the rows a caller still holds.
                dsDataset.Reset()
                ' ReadSchema uses the schema written inline by 存目錄內容XML, so columns come back with
                ' their saved types instead of as plain strings.
                dsDataset.ReadXml(_PROGRAM_DIRECTORY & "DirectoryContent.xml", XmlReadMode.ReadSchema)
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
#End Region

#Region "軟件 Software"
    ''' <summary>
    ''' Inserts a Software row the way 增目錄內容 inserts a web entry, with the name and PAD URL as the
    ''' pair that must be new. The new key is left in piSoftwareID, or -1.
    ''' </summary>
    Public Sub 增軟件(ByVal ORGANIZATION_ID As Integer,
                     ByVal sSoftwareName As String,
                     ByVal sSoftwareVersion As String,
                     ByVal iurlPADURL As String,
                     ByVal sSoftwareUserID As String,
                     ByVal sSoftwarePassword As String,
                     ByVal sSoftwareCategory As String,
                     ByVal iurlSoftwareBackLink As String,
                     Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Add Software")
        piSoftwareID = -1
        pbSuccess = False

        ' Both operands of Or run, so a Nothing name or PAD URL throws here before any message.
        If sSoftwareName.Trim = "" Or iurlPADURL.Trim = "" Then
            MessageBox.Show(譯整段句子("Software Name") & " and " & 譯整段句子("PAD URL") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End If

        ' A non-negative result means this name and PAD URL pair is already stored, so the insert
        ' stops.
        piSoftwareID = 取證(eTable.SOFTWARE, sSoftwareName, iurlPADURL, 0, 0, 0, 0, #1/1/2000#)
        If piSoftwareID >= 0 Then
            MessageBox.Show(譯整段句子("Software Name") & " '" & sSoftwareName & "' and " & 譯整段句子("PAD URL") & " '" & iurlPADURL & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End If

        ' The key is taken before the INSERT and kept in piSoftwareID for the caller.
        piSoftwareID = 取下證(eTable.SOFTWARE, 0, eGetInteger.LEAD_ID)

        Dim sql As New StringBuilder()

        sql.Append("INSERT INTO Software (SoftwareID, OrganizationID, SoftwareName, SoftwareVersion, PADURL, SoftwareUserID, SoftwarePassword, SoftwareCategory, SoftwareBackLink) VALUES ")
        ' The key and organisation ID are written into the SQL text, and the seven strings below
        ' are trimmed and passed as parameters.
        sql.Append("('" & piSoftwareID.ToString & "', ")
        sql.Append("'" & ORGANIZATION_ID.ToString & "', ")
        sql.Append("@SoftwareName, ")
        sql.Append("@SoftwareVersion, ")
        sql.Append("@PADURL, ")
        sql.Append("@SoftwareUserID, ")
        sql.Append("@SoftwarePassword, ")
        sql.Append("@SoftwareCategory, ")
        sql.Append("@SoftwareBackLink)")

        Dim sqlConnection As New SqlConnection(fxGetEagleString)
        Dim command As New SqlCommand(sql.ToString, sqlConnection)
        command.Parameters.AddWithValue("@SoftwareName", sSoftwareName.Trim)
        command.Parameters.AddWithValue("@SoftwareVersion", sSoftwareVersion.Trim)
        command.Parameters.AddWithValue("@PADURL", iurlPADURL.Trim)
        command.Parameters.AddWithValue("@SoftwareUserID", sSoftwareUserID.Trim)
        command.Parameters.AddWithValue("@SoftwarePassword", sSoftwarePassword.Trim)
        command.Parameters.AddWithValue("@SoftwareCategory", sSoftwareCategory.Trim)
        command.Parameters.AddWithValue("@SoftwareBackLink", iurlSoftwareBackLink.Trim)

        Try
            sqlConnection.Open()
            'Run statement.
            command.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            ' The key is cleared before any ePOP branch, so a failed insert never reports an ID.
            piSoftwareID = -1
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
                Case ePOP.NONE
            End Select
            加程式錯誤至文件檔("增軟件", ex.Message, False)
        Finally
            sqlConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites every editable Software column for an existing SoftwareID; the organisation is
    ''' left as it is.
    ''' </summary>
    Public Sub 改軟件(ByVal iSoftwareID As Integer,
                     ByVal sSoftwareName As String,
                     ByVal sSoftwareVersion As String,
                     ByVal iurlPADURL As String,
                     ByVal sSoftwareUserID As String,
                     ByVal sSoftwarePassword As String,
                     ByVal sSoftwareCategory As String,
                     ByVal iurlSoftwareBackLink As String,
                     Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Correct Software")
        pbSuccess = False

        ' A zero or negative ID is caught here under the blank-field message.
        If iSoftwareID <= 0 Or sSoftwareName.Trim = "" Or iurlPADURL.Trim = "" Then
            MessageBox.Show(譯整段句子("Software Name") & " and " & 譯整段句子("PAD URL") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End If

        ' The first 查存在 call, with empty strings, only checks that the SoftwareID row exists.
        If Not 查存在(eTable.SOFTWARE, iSoftwareID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
            MessageBox.Show("SoftwareID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End If

        ' The second call adds the new name and PAD URL for the same ID, and True blocks the
        ' update as a clash.
        If 查存在(eTable.SOFTWARE, iSoftwareID, sSoftwareName, iurlPADURL, 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
            MessageBox.Show(譯整段句子("Software Name") & " '" & sSoftwareName & "' or '" & 譯整段句子("PAD URL") & " '" & iurlPADURL & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End If

        Dim sql As New StringBuilder()

        sql.Append("UPDATE Software SET ")
        sql.Append("SoftwareName= @SoftwareName, ")
        sql.Append("SoftwareVersion= @SoftwareVersion, ")
        sql.Append("PADURL= @PADURL, ")
        sql.Append("SoftwareUserID= @SoftwareUserID, ")
        sql.Append("SoftwarePassword= @SoftwarePassword, ")
        sql.Append("SoftwareCategory= @SoftwareCategory, ")
        sql.Append("SoftwareBackLink= @SoftwareBackLink ")
        ' Only the key is concatenated into the SQL; the new values travel as the parameters
        ' below.
        sql.Append("WHERE SoftwareID=" & iSoftwareID.ToString)

        Dim sqlConnection As New SqlConnection(fxGetEagleString)
        Dim command As New SqlCommand(sql.ToString, sqlConnection)
        command.Parameters.AddWithValue("@SoftwareName", sSoftwareName.Trim)
        command.Parameters.AddWithValue("@SoftwareVersion", sSoftwareVersion.Trim)
        command.Parameters.AddWithValue("@PADURL", iurlPADURL.Trim)
        command.Parameters.AddWithValue("@SoftwareUserID", sSoftwareUserID.Trim)
        command.Parameters.AddWithValue("@SoftwarePassword", sSoftwarePassword.Trim)
        command.Parameters.AddWithValue("@SoftwareCategory", sSoftwareCategory.Trim)
        command.Parameters.AddWithValue("@SoftwareBackLink", iurlSoftwareBackLink.Trim)

        Try
            sqlConnection.Open()
            'Run statement.
            command.ExecuteNonQuery()
            ' pbSuccess marks that the UPDATE ran, whether or not a row changed.
            pbSuccess = True
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
                Case ePOP.NONE
            End Select
            加程式錯誤至文件檔("改軟件", ex.Message, False)
        Finally
            sqlConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes one Software row with the same zero check, in-use check and ePOP handling as the
    ''' other deletes.
    ''' </summary>
    Public Sub 刪軟件(ByVal iSoftwareID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Delete Software")
        pbSuccess = False

        If iSoftwareID = 0 Then
            MessageBox.Show("SoftwareID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End If

        ' A Software row that another table references is refused before any DELETE is sent.
        If 查已使用(eTable.SOFTWARE, iSoftwareID) Then
            MessageBox.Show(譯整段句子("Software") & " is used in other table. " & 譯整段句子("Delete") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End If

        selEagle = "DELETE FROM Software WHERE SoftwareID=" & iSoftwareID.ToString
        Dim sqlConnection As New SqlConnection(fxGetEagleString)
        Dim command As New SqlCommand(selEagle, sqlConnection)

        Try
            sqlConnection.Open()
            'Run statement.
            command.ExecuteNonQuery()
            ' The row count is not checked, so deleting a missing ID still sets pbSuccess True.
            pbSuccess = True
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
                Case ePOP.NONE
            End Select
            加程式錯誤至文件檔("刪軟件", ex.Message, False)
        Finally
            sqlConnection.Close()
        End Try
    End Sub
#End Region

End Class
