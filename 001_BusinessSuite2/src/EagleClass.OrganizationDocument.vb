' Reads and writes rows of the Ship, Organization and Document tables in SQL Server, and hands
' every result back through shared public fields instead of return values. Each read method first
' resets its output fields and pbDataRead, then fills them from the first row returned. Each write
' method clears pbSuccess, checks its arguments and runs existence lookups, builds SQL with
' integer values inlined and text and image data passed as parameters, and sets pbSuccess only
' after the statement runs. Callers must read pbDataRead, pbSuccess, piOrganizationID or
' piDocumentID straight after the call, because the next call overwrites them, and sPopTitle is
' rewritten by every write method.
Imports System.Data.SqlClient
Imports System.Text

Partial Public Class EagleClass

    'Public ptOrganizationNote As String
    'Public ptShipNote As String

    Public Sub 讀運送(ByVal iShipID As Integer)
        ' Every output field is reset before the query so that values left by an earlier read
        ' cannot be mistaken for this one when no row matches or the query fails.
        psShipMethod = ""
        pmShipFee = 0
        pcShipCharge = 0
        ptShipNote = ""
        pbDataRead = False

        Dim sqlConnect As SqlConnection = New SqlConnection(fxGetEagleString)
        Dim sqlReader As SqlDataReader
        Dim sqlCmd As SqlCommand
        Dim sSQL As String
        ' The integer ID is formatted straight into the SQL text, so ShipID 7 gives "... WHERE
        ' ShipID= 7", and only the first returned row is used.
        sSQL = "SELECT ShipMethod, ShipFee, ShipCharge, ShipNote FROM Ship WHERE ShipID= " & iShipID.ToString
        sqlCmd = New SqlCommand(sSQL, sqlConnect)
        Try
            sqlConnect.Open()
            sqlReader = sqlCmd.ExecuteReader
            ' When no row matches, the fields keep the defaults set above and pbDataRead stays
            ' False, which is how callers tell a miss from a hit.
            If sqlReader.Read() = True Then
                ' GetString and GetDecimal throw on a NULL column, so a partly filled row ends in
                ' the Catch with some fields assigned and pbDataRead still False.
                psShipMethod = sqlReader.GetString(0)
                pmShipFee = sqlReader.GetDecimal(1)
                pcShipCharge = sqlReader.GetDecimal(2)
                ptShipNote = sqlReader.GetString(3)
                pbDataRead = True
            End If
        Catch ex As Exception
            ' Read errors always go to a message box; unlike the write methods, this one takes no
            ' ePopMessage and never rethrows or logs.
            MsgBox(ex.Message, vbOKOnly, 譯句子("Read Ship Method"))
        Finally
            ' Closing in Finally releases the connection on success, on a miss and on error alike.
            sqlConnect.Close()
        End Try
    End Sub

    Public Sub 增組織(ByVal iCompanyID As Integer, ByVal iCurrencyID As Integer, ByVal tOrganizationNote As String, ByVal tLocationContact As String, ByVal gLogo() As Byte,
                      ByVal gArtisticName() As Byte, ByVal gAccreditor() As Byte, ByVal gCertificationBody() As Byte, ByVal gTradeMark() As Byte,
                      ByVal iLogoWidth As Integer, ByVal iLogoHeight As Integer, ByVal iArtisticNameWidth As Integer, ByVal iArtisticNameHeight As Integer,
                      ByVal iAccreditorWidth As Integer, ByVal iAccreditorHeight As Integer, ByVal iCertificationBodyWidth As Integer, ByVal iCertificationBodyHeight As Integer,
                      ByVal iTradeMarkWidth As Integer, ByVal iTradeMarkHeight As Integer, Optional ByVal ePopMessage As EagleClass.ePOP = EagleClass.ePOP.ALL)
        ' The translated title is kept in sPopTitle and reused by every message box this method
        ' shows.
        sPopTitle = 譯句子("Add Organization")
        ' -1 means no organization was created, and it stays -1 after any validation failure or
        ' database error, so callers can test it together with pbSuccess.
        piOrganizationID = -1
        pbSuccess = False

        ' Only a positive company ID is accepted, so zero and negatives both show the message at
        ' the end.
        If iCompanyID > 0 Then
            ' The code treats a negative result from 取證 as no organization existing for this
            ' company, so each company can get only one organization through this method.
            piOrganizationID = 取證(EagleClass.eTable.ORGANIZATION, "", "", iCompanyID, 0, 0, 0, #1/1/2000#)
            If piOrganizationID < 0 Then
                ' The new OrganizationID comes from 取下證 and is written explicitly in the INSERT
                ' rather than being generated by the database.
                piOrganizationID = 取下證(EagleClass.eTable.ORGANIZATION, 0, EagleClass.eGetInteger.LEAD_ID)
                Dim sqlConnect As SqlConnection
                Dim sqlCmd As SqlCommand
                Dim sbSQL As StringBuilder = New StringBuilder
                ' The column list has twenty entries, and the VALUES list built below must follow
                ' it in the same order, one value per column.
                sbSQL.Append("INSERT INTO Organization (OrganizationID, CompanyID, CurrencyID, OrganizationNote, LocationContact, Logo, ArtisticName, Accreditor, " +
                                                      "CertificationBody, TradeMark, LogoWidth, LogoHeight, ArtisticNameWidth, ArtisticNameHeight, " +
                                                      "AccreditorWidth, AccreditorHeight, CertificationBodyWidth, CertificationBodyHeight, TradeMarkWidth, TradeMarkHeight) VALUES ")
                ' Integers are written as quoted literals and left to SQL Server's implicit
                ' conversion, for example a logo width of 120 becomes '120'.
                sbSQL.Append("('" & piOrganizationID.ToString & "', ")
                sbSQL.Append("'" & iCompanyID.ToString & "', ")
                sbSQL.Append("'" & iCurrencyID.ToString & "', ")
                ' Text and binary values go through named parameters, and each name appended here
                ' must match a parameter added inside the Try.
                sbSQL.Append("@OrganizationNote, ")
                sbSQL.Append("@LocationContact, ")
                sbSQL.Append("@Logo, @ArtisticName, @Accreditor, @CertificationBody, @TradeMark, ")
                sbSQL.Append("'" & iLogoWidth.ToString & "', ")
                sbSQL.Append("'" & iLogoHeight.ToString & "', ")
                sbSQL.Append("'" & iArtisticNameWidth.ToString & "', ")
                sbSQL.Append("'" & iArtisticNameHeight.ToString & "', ")
                sbSQL.Append("'" & iAccreditorWidth.ToString & "', ")
                sbSQL.Append("'" & iAccreditorHeight.ToString & "', ")
                sbSQL.Append("'" & iCertificationBodyWidth.ToString & "', ")
                sbSQL.Append("'" & iCertificationBodyHeight.ToString & "', ")
                sbSQL.Append("'" & iTradeMarkWidth.ToString & "', ")
                sbSQL.Append("'" & iTradeMarkHeight.ToString & "')")
                sqlConnect = New SqlConnection(fxGetEagleString())
                sqlCmd = New SqlCommand(sbSQL.ToString, sqlConnect)
                Try
                    ' The parameters are filled inside the Try, so an exception from Trim on a
                    ' Nothing note or contact is caught and handled like any database error.
                    With sqlCmd.Parameters
                        .Clear()
                        .Add(New SqlParameter("@OrganizationNote", SqlDbType.NVarChar)).Value = tOrganizationNote.Trim
                        .Add(New SqlParameter("@LocationContact", SqlDbType.NVarChar)).Value = tLocationContact.Trim
                        ' The image columns are passed as SqlDbType.Image with the byte arrays
                        ' unchanged.
                        .Add(New SqlParameter("@Logo", SqlDbType.Image)).Value = gLogo
                        .Add(New SqlParameter("@ArtisticName", SqlDbType.Image)).Value = gArtisticName
                        .Add(New SqlParameter("@Accreditor", SqlDbType.Image)).Value = gAccreditor
                        .Add(New SqlParameter("@CertificationBody", SqlDbType.Image)).Value = gCertificationBody
                        .Add(New SqlParameter("@TradeMark", SqlDbType.Image)).Value = gTradeMark
                    End With
                    sqlConnect.Open()
                    sqlCmd.ExecuteNonQuery()
                    ' pbSuccess is set only after ExecuteNonQuery returns without an exception.
                    pbSuccess = True
                Catch ex As Exception
                    ' The ID taken from 取下證 is discarded on failure so callers never see an ID for
                    ' a row that was not written.
                    piOrganizationID = -1
                    With ePopMessage
                        ' ALL and SYSTEM show the error and then log it; THROW_EX rethrows before
                        ' the log call, so nothing is logged and only Finally runs; any other
                        ' value skips the box and just logs.
                        Select Case ePopMessage
                            Case EagleClass.ePOP.ALL, EagleClass.ePOP.SYSTEM
                                MsgBox(ex.Message, vbOKOnly, sPopTitle)
                            Case EagleClass.ePOP.THROW_EX
                                Throw ex
                        End Select
                    End With
                    加程式錯誤至文件檔("增組織", ex.Message, False)
                Finally
                    sqlConnect.Close()
                End Try
            Else
                ' This branch is reached when 取證 found an organization for the company; validation
                ' messages use MessageBox.Show whatever ePopMessage is.
                MessageBox.Show("CompanyID  existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("CompanyID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Public Sub 改組織(ByVal ORGANIZATION_ID As Integer, ByVal iCompanyID As Integer, ByVal iCurrencyID As Integer, ByVal tOrganizationNote As String, ByVal tLocationContact As String, ByVal bDisconOrganization As Boolean,
                      ByVal gLogo() As Byte, ByVal gArtisticName() As Byte, ByVal gAccreditor() As Byte, ByVal gCertificationBody() As Byte, ByVal gTradeMark() As Byte,
                      ByVal iLogoWidth As Integer, ByVal iLogoHeight As Integer, ByVal iArtisticNameWidth As Integer, ByVal iArtisticNameHeight As Integer,
                      ByVal iAccreditorWidth As Integer, ByVal iAccreditorHeight As Integer, ByVal iCertificationBodyWidth As Integer, ByVal iCertificationBodyHeight As Integer,
                      ByVal iTradeMarkWidth As Integer, ByVal iTradeMarkHeight As Integer, Optional ByVal ePopMessage As EagleClass.ePOP = EagleClass.ePOP.ALL)
        ' Unlike the add method, this one leaves piOrganizationID untouched, so only pbSuccess
        ' reports the outcome.
        sPopTitle = 譯句子("Correct Organization")
        pbSuccess = False

        ' The organization ID may be zero here but the company ID must be positive; And evaluates
        ' both sides, which is harmless for these comparisons.
        If (ORGANIZATION_ID >= 0) And (iCompanyID > 0) Then
            ' The first lookup passes only the ID and confirms that the row to update exists.
            If 查存在(EagleClass.eTable.ORGANIZATION, ORGANIZATION_ID, "", "", 0, 0, 0, 0, #1/1/2000#, EagleClass.eExist.LEAD_ID) Then
                ' The second lookup also passes iCompanyID, and a True result is treated as a
                ' clash that blocks the update with the "existed" message.
                If 查存在(EagleClass.eTable.ORGANIZATION, ORGANIZATION_ID, "", "", iCompanyID, 0, 0, 0, #1/1/2000#, EagleClass.eExist.LEAD_ID) = False Then
                    Dim sqlConnect As SqlConnection
                    Dim sqlCmd As SqlCommand
                    Dim sbSQL As StringBuilder = New StringBuilder
                    sbSQL.Append("UPDATE Organization SET ")
                    sbSQL.Append("CompanyID='" & iCompanyID.ToString & "', ")
                    sbSQL.Append("CurrencyID='" & iCurrencyID.ToString & "', ")
                    sbSQL.Append("OrganizationNote=@OrganizationNote, ")
                    sbSQL.Append("LocationContact=@LocationContact, ")
                    ' fxBoolToBit turns the flag into the bit literal written inside the quotes.
                    sbSQL.Append("DisconOrganization='" & fxBoolToBit(bDisconOrganization) & "', ")
                    ' Every image and every width and height is overwritten, so a caller changing
                    ' only the note must still pass the current images and sizes, for example
                    ' those loaded by 讀組織標誌尺寸.
                    sbSQL.Append("Logo=@Logo, ArtisticName=@ArtisticName, Accreditor=@Accreditor, CertificationBody=@CertificationBody, TradeMark=@TradeMark, ")
                    sbSQL.Append("LogoWidth='" & iLogoWidth.ToString & "', ")
                    sbSQL.Append("LogoHeight='" & iLogoHeight.ToString & "', ")
                    sbSQL.Append("ArtisticNameWidth='" & iArtisticNameWidth.ToString & "', ")
                    sbSQL.Append("ArtisticNameHeight='" & iArtisticNameHeight.ToString & "', ")
                    sbSQL.Append("AccreditorWidth='" & iAccreditorWidth.ToString & "', ")
                    sbSQL.Append("AccreditorHeight='" & iAccreditorHeight.ToString & "', ")
                    sbSQL.Append("CertificationBodyWidth='" & iCertificationBodyWidth.ToString & "', ")
                    sbSQL.Append("CertificationBodyHeight='" & iCertificationBodyHeight.ToString & "', ")
                    sbSQL.Append("TradeMarkWidth='" & iTradeMarkWidth.ToString & "', ")
                    sbSQL.Append("TradeMarkHeight='" & iTradeMarkHeight.ToString & "' ")
                    ' The WHERE clause limits the update to the single row with this ID.
                    sbSQL.Append("WHERE OrganizationID=" & ORGANIZATION_ID.ToString)
                    sqlConnect = New SqlConnection(fxGetEagleString())
                    sqlCmd = New SqlCommand(sbSQL.ToString, sqlConnect)
                    Try
                        With sqlCmd.Parameters
                            .Clear()
                            .Add(New SqlParameter("@OrganizationNote", SqlDbType.NVarChar)).Value = tOrganizationNote.Trim
                            .Add(New SqlParameter("@LocationContact", SqlDbType.NVarChar)).Value = tLocationContact.Trim
                            .Add(New SqlParameter("@Logo", SqlDbType.Image)).Value = gLogo
                            .Add(New SqlParameter("@ArtisticName", SqlDbType.Image)).Value = gArtisticName
                            .Add(New SqlParameter("@Accreditor", SqlDbType.Image)).Value = gAccreditor
                            .Add(New SqlParameter("@CertificationBody", SqlDbType.Image)).Value = gCertificationBody
                            .Add(New SqlParameter("@TradeMark", SqlDbType.Image)).Value = gTradeMark
                        End With
                        sqlConnect.Open()
                        ' The affected-row count is ignored, so success depends only on the
                        ' absence of an exception.
                        sqlCmd.ExecuteNonQuery()
                        pbSuccess = True
                    Catch ex As Exception
                        With ePopMessage
                            Select Case ePopMessage
                                Case EagleClass.ePOP.ALL, EagleClass.ePOP.SYSTEM
                                    MsgBox(ex.Message, vbOKOnly, sPopTitle)
                                Case EagleClass.ePOP.THROW_EX
                                    Throw ex
                            End Select
                        End With
                        加程式錯誤至文件檔("改組織", ex.Message, False)
                    Finally
                        sqlConnect.Close()
                    End Try
                Else
                    MessageBox.Show(譯整段句子("Organization") & " existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("OrganizationID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("OrganizationID and CompanyID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Public Sub 刪組織(ByVal ORGANIZATION_ID As Integer, Optional ByVal ePopMessage As EagleClass.ePOP = EagleClass.ePOP.ALL)
        ' Only pbSuccess reports the result; no ID field is changed by a delete.
        sPopTitle = 譯句子("Delete Organization")
        pbSuccess = False

        ' Only zero is rejected here, so negative IDs go on to the usage check and the DELETE.
        If ORGANIZATION_ID <> 0 Then
            ' 查已使用 must return False before deleting, so an organization in use elsewhere is kept
            ' and the message below is shown.
            If 查已使用(EagleClass.eTable.ORGANIZATION, ORGANIZATION_ID) = False Then
                ' The SQL text is stored in the shared selEagle field, which overwrites whatever
                ' another method left there.
                selEagle = "DELETE FROM Organization WHERE OrganizationID=" & ORGANIZATION_ID.ToString
                Dim sqlConnect As SqlConnection = New SqlConnection(fxGetEagleString)
                Dim sqlCmd As SqlCommand = New SqlCommand(selEagle, sqlConnect)
                Try
                    sqlConnect.Open()
                    sqlCmd.ExecuteNonQuery()
                    ' pbSuccess becomes True even if no row matched, because the affected-row
                    ' count is not checked.
                    pbSuccess = True
                Catch ex As Exception
                    With ePopMessage
                        Select Case ePopMessage
                            Case EagleClass.ePOP.ALL, EagleClass.ePOP.SYSTEM
                                MsgBox(ex.Message, vbOKOnly, sPopTitle)
                            Case EagleClass.ePOP.THROW_EX
                                Throw ex
                        End Select
                    End With
                    加程式錯誤至文件檔("刪組織", ex.Message, False)
                Finally
                    sqlConnect.Close()
                End Try
            Else
                ' The entity name and the word for delete are translated separately and joined
                ' around fixed English text.
                MessageBox.Show(譯整段句子("Organization") & " is used in other table. " & 譯整段句子("Delete") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("OrganizationID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Public Sub 讀組織(ByVal ORGANIZATION_ID As Integer)
        ' CurrencyID is reset to -1 while the other IDs are reset to 0, so callers can tell an
        ' unread currency apart from a currency ID of zero.
        piFieldID = 0
        piCurrencyID = -1
        piCompanyID = 0
        piCommunicationID = 0
        psCompanyCode = ""
        psCompanyName = ""
        psCompanyBranch = ""
        psRegistrationNo = ""
        ptOrganizationNote = ""
        ptLocationContact = ""
        ptMailAddress = ""
        pbDisconOrganization = False
        pbDataRead = False

        Dim sqlConnect As SqlConnection = New SqlConnection(fxGetEagleString)
        Dim sqlReader As SqlDataReader
        Dim sqlCmd As SqlCommand
        Dim sSQL As String
        ' The read goes through the vOrganization_Communication view, which supplies company and
        ' communication columns next to the organization's own note, contact and discontinued
        ' flag.
        sSQL = "SELECT FieldID, CurrencyID, CompanyID, CommunicationID, CompanyCode, CompanyName, CompanyBranch, RegistrationNo, OrganizationNote, LocationContact, MailAddress, DisconOrganization " +
               "FROM vOrganization_Communication " +
               "WHERE OrganizationID= " & ORGANIZATION_ID.ToString
        sqlCmd = New SqlCommand(sSQL, sqlConnect)

        Try
            sqlConnect.Open()
            sqlReader = sqlCmd.ExecuteReader
            If sqlReader.Read() = True Then
                With sqlReader
                    ' Ordinals follow the SELECT list exactly, so adding or reordering a column
                    ' there means renumbering every getter below.
                    piFieldID = .GetInt32(0)
                    piCurrencyID = .GetInt32(1)
                    piCompanyID = .GetInt32(2)
                    piCommunicationID = .GetInt32(3)
                    psCompanyCode = .GetString(4)
                    psCompanyName = .GetString(5)
                    psCompanyBranch = .GetString(6)
                    psRegistrationNo = .GetString(7)
                    ptOrganizationNote = .GetString(8)
                    ptLocationContact = .GetString(9)
                    ptMailAddress = .GetString(10)
                    ' GetBoolean reads the discontinued flag as a bit column; a NULL in any of
                    ' these columns throws and lands in the Catch.
                    pbDisconOrganization = .GetBoolean(11)
                End With
                pbDataRead = True
            End If
        Catch ex As Exception
            ' As with the shipping read, errors only show a message box and leave pbDataRead
            ' False.
            MsgBox(ex.Message, vbOKOnly, 譯句子("Read Organization"))
        Finally
            sqlConnect.Close()
        End Try
    End Sub

    Public Sub 讀組織標誌尺寸(ByVal ORGANIZATION_ID As Integer)
        ' All ten sizes go back to 0 and all five images to Nothing, so a failed or empty read
        ' never leaves the previous organization's graphics behind.
        piLogoWidth = 0
        piLogoHeight = 0
        piArtisticNameWidth = 0
        piArtisticNameHeight = 0
        piAccreditorWidth = 0
        piAccreditorHeight = 0
        piCertificationBodyWidth = 0
        piCertificationBodyHeight = 0
        piTradeMarkWidth = 0
        piTradeMarkHeight = 0
        pgLogo = Nothing
        pgArtisticName = Nothing
        pgAccreditor = Nothing
        pgCertificationBody = Nothing
        pgTradeMark = Nothing
        pbDataRead = False

        Dim sqlConnect As SqlConnection = New SqlConnection(fxGetEagleString)
        Dim sqlReader As SqlDataReader
        Dim sqlCmd As SqlCommand
        Dim sSQL As String
        ' Sizes come first at ordinals 0 to 9 and the images follow at 10 to 14, which is the
        ' numbering the getters below depend on.
        sSQL = "SELECT LogoWidth, LogoHeight, ArtisticNameWidth, ArtisticNameHeight, AccreditorWidth, AccreditorHeight, " +
               "CertificationBodyWidth, CertificationBodyHeight, TradeMarkWidth, TradeMarkHeight, " +
               "Logo, ArtisticName, Accreditor, CertificationBody, TradeMark " +
               "FROM Organization " +
               "WHERE OrganizationID=" & ORGANIZATION_ID.ToString
        sqlCmd = New SqlCommand(sSQL, sqlConnect)

        Try
            sqlConnect.Open()
            sqlReader = sqlCmd.ExecuteReader
            If sqlReader.Read() = True Then
                ' Widths and heights are read with GetInt32, so a NULL size column throws and the
                ' rest of the row is not loaded.
                piLogoWidth = sqlReader.GetInt32(0)
                piLogoHeight = sqlReader.GetInt32(1)
                piArtisticNameWidth = sqlReader.GetInt32(2)
                piArtisticNameHeight = sqlReader.GetInt32(3)
                piAccreditorWidth = sqlReader.GetInt32(4)
                piAccreditorHeight = sqlReader.GetInt32(5)
                piCertificationBodyWidth = sqlReader.GetInt32(6)
                piCertificationBodyHeight = sqlReader.GetInt32(7)
                piTradeMarkWidth = sqlReader.GetInt32(8)
                piTradeMarkHeight = sqlReader.GetInt32(9)
                ' The image columns are read with GetValue instead of a typed getter, which yields
                ' DBNull.Value for a NULL column instead of throwing.
                pgLogo = sqlReader.GetValue(10)
                pgArtisticName = sqlReader.GetValue(11)
                pgAccreditor = sqlReader.GetValue(12)
                pgCertificationBody = sqlReader.GetValue(13)
                pgTradeMark = sqlReader.GetValue(14)
                ' pbDataRead turns True only after all fifteen columns have been read without
                ' error.
                pbDataRead = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, vbOKOnly, 譯句子("Read Organization image size"))
        Finally
            sqlConnect.Close()
        End Try
    End Sub

    Public Sub 增文件(ByVal iReportID As Integer, ByVal sDocumentName As String, ByVal gDocumentImageFront() As Byte, ByVal gDocumentImageBack() As Byte, Optional ByVal ePopMessage As EagleClass.ePOP = EagleClass.ePOP.ALL)
        sPopTitle = 譯句子("Add Document")
        ' -1 means no document was created, and it stays -1 on validation failure or database
        ' error.
        piDocumentID = -1
        pbSuccess = False

        ' A name that is blank after trimming, or a report ID of zero or less, is rejected, though
        ' the message mentions only the name.
        If (sDocumentName.Trim <> "") And (iReportID > 0) Then
            ' The lookup is by document name alone, with the report ID set to zero, so the code
            ' treats a name already used under any report as taken.
            piDocumentID = 取證(EagleClass.eTable.DOCUMENT, sDocumentName, "", 0, 0, 0, 0, #1/1/2000#)
            If piDocumentID < 0 Then
                ' The new DocumentID comes from 取下證 and is written explicitly rather than
                ' generated by the database.
                piDocumentID = 取下證(EagleClass.eTable.DOCUMENT, 0, EagleClass.eGetInteger.LEAD_ID)
                Dim sqlConnect As SqlConnection
                Dim sqlCmd As SqlCommand
                Dim sbSQL As StringBuilder = New StringBuilder
                sbSQL.Append("INSERT INTO Document (DocumentID, ReportID, DocumentName, DocumentImageFront, DocumentImageBack, DisconDocument) VALUES ")
                sbSQL.Append("('" & piDocumentID.ToString & "', ")
                sbSQL.Append("'" & iReportID.ToString & "', ")
                sbSQL.Append("@DocumentName, ")
                ' A new document always starts with DisconDocument set to '0'.
                sbSQL.Append("@DocumentImageFront, @DocumentImageBack, '0')")
                sqlConnect = New SqlConnection(fxGetEagleString())
                sqlCmd = New SqlCommand(sbSQL.ToString, sqlConnect)
                Try
                    With sqlCmd.Parameters
                        .Clear()
                        ' The name is trimmed before storing, so " Invoice " is saved as
                        ' "Invoice".
                        .Add(New SqlParameter("@DocumentName", SqlDbType.NVarChar)).Value = sDocumentName.Trim
                        .Add(New SqlParameter("@DocumentImageFront", SqlDbType.Image)).Value = gDocumentImageFront
                        .Add(New SqlParameter("@DocumentImageBack", SqlDbType.Image)).Value = gDocumentImageBack
                    End With
                    sqlConnect.Open()
                    sqlCmd.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    ' The ID taken from 取下證 is discarded on failure so it is never reported for a
                    ' row that was not written.
                    piDocumentID = -1
                    With ePopMessage
                        Select Case ePopMessage
                            Case EagleClass.ePOP.ALL, EagleClass.ePOP.SYSTEM
                                MsgBox(ex.Message, vbOKOnly, sPopTitle)
                            Case EagleClass.ePOP.THROW_EX
                                Throw ex
                        End Select
                    End With
                    加程式錯誤至文件檔("增文件", ex.Message, False)
                Finally
                    sqlConnect.Close()
                End Try
            Else
                ' The message shows the name as passed in, without trimming.
                MessageBox.Show(譯整段句子("Document Name") & " '" & sDocumentName & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show(譯整段句子("Document Name") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Public Sub 改文件(ByVal iDocumentID As Integer, ByVal iReportID As Integer, ByVal sDocumentName As String, ByVal gDocumentImageFront() As Byte, ByVal gDocumentImageBack() As Byte,
                      ByVal bDisconDocument As Boolean, Optional ByVal ePopMessage As EagleClass.ePOP = EagleClass.ePOP.ALL)
        sPopTitle = 譯句子("Correct Document")
        pbSuccess = False

        ' The report ID is not checked here, so any integer, zero included, is written to
        ' ReportID.
        If (iDocumentID > 0) And (sDocumentName.Trim <> "") Then
            ' The first lookup by ID confirms that the document exists before anything else is
            ' checked.
            If 查存在(EagleClass.eTable.DOCUMENT, iDocumentID, "", "", 0, 0, 0, 0, #1/1/2000#, EagleClass.eExist.LEAD_ID) Then
                ' The second lookup adds the name, and a True result is treated as a name clash
                ' that blocks the update.
                If 查存在(EagleClass.eTable.DOCUMENT, iDocumentID, sDocumentName, "", 0, 0, 0, 0, #1/1/2000#, EagleClass.eExist.LEAD_ID) = False Then
                    Dim sqlConnect As SqlConnection
                    Dim sqlCmd As SqlCommand
                    Dim sbSQL As StringBuilder = New StringBuilder
                    sbSQL.Append("UPDATE Document SET ")
                    sbSQL.Append("ReportID='" & iReportID.ToString & "', ")
                    sbSQL.Append("DocumentName=@DocumentName, ")
                    ' Both images are always replaced, so a caller changing only the name must
                    ' pass the current front and back images again.
                    sbSQL.Append("DocumentImageFront=@DocumentImageFront, DocumentImageBack=@DocumentImageBack, ")
                    ' The discontinued flag is written from the argument each time, so passing
                    ' False reactivates a discontinued document.
                    sbSQL.Append("DisconDocument='" & fxBoolToBit(bDisconDocument) & "' ")
                    sbSQL.Append("WHERE DocumentID=" & iDocumentID.ToString)
                    sqlConnect = New SqlConnection(fxGetEagleString())
                    sqlCmd = New SqlCommand(sbSQL.ToString, sqlConnect)
                    Try
                        With sqlCmd.Parameters
                            .Clear()
                            .Add(New SqlParameter("@DocumentName", SqlDbType.NVarChar)).Value = sDocumentName.Trim
                            .Add(New SqlParameter("@DocumentImageFront", SqlDbType.Image)).Value = gDocumentImageFront
                            .Add(New SqlParameter("@DocumentImageBack", SqlDbType.Image)).Value = gDocumentImageBack
                        End With
                        sqlConnect.Open()
                        ' The affected-row count is ignored, and success rests only on the absence
                        ' of an exception.
                        sqlCmd.ExecuteNonQuery()
                        pbSuccess = True
                    Catch ex As Exception
                        With ePopMessage
                            Select Case ePopMessage
                                Case EagleClass.ePOP.ALL, EagleClass.ePOP.SYSTEM
                                    MsgBox(ex.Message, vbOKOnly, sPopTitle)
                                Case EagleClass.ePOP.THROW_EX
                                    Throw ex
                            End Select
                        End With
                        加程式錯誤至文件檔("改文件", ex.Message, False)
                    Finally
                        sqlConnect.Close()
                    End Try
                Else
                    MessageBox.Show(譯整段句子("Document Name") & " '" & sDocumentName & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("DocumentID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show(譯整段句子("Document Name") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Public Sub 改文件_報告碼(ByVal iOldReportID As Integer, ByVal iNewReportID As Integer, Optional ByVal ePopMessage As EagleClass.ePOP = EagleClass.ePOP.ALL)
        ' The method moves documents from one report ID to another instead of editing a single
        ' document.
        sPopTitle = 譯句子("Correct Document's Report")
        pbSuccess = False

        ' Both report IDs must be positive.
        If (iOldReportID > 0) And (iNewReportID > 0) Then
            ' The first lookup with only the old report ID checks that at least one document
            ' belongs to it, otherwise "ReportID NOT exist." is shown.
            If 查存在(EagleClass.eTable.DOCUMENT, 0, "", "", iOldReportID, 0, 0, 0, #1/1/2000#, EagleClass.eExist.LEAD_ID) Then
                ' The second lookup passes both report IDs, and a True result is treated as a
                ' clash that blocks the move.
                If 查存在(EagleClass.eTable.DOCUMENT, 0, "", "", iOldReportID, iNewReportID, 0, 0, #1/1/2000#, EagleClass.eExist.LEAD_ID) = False Then
                    Dim sqlConnect As SqlConnection
                    Dim sqlCmd As SqlCommand
                    Dim sbSQL As StringBuilder = New StringBuilder
                    sbSQL.Append("UPDATE Document SET ")
                    sbSQL.Append("ReportID='" & iNewReportID.ToString & "' ")
                    ' Every document with the old report ID is changed in a single statement, for
                    ' example old 5 and new 9 gives "UPDATE Document SET ReportID='9' WHERE
                    ' ReportID=5".
                    sbSQL.Append("WHERE ReportID=" & iOldReportID.ToString)
                    sqlConnect = New SqlConnection(fxGetEagleString())
                    sqlCmd = New SqlCommand(sbSQL.ToString, sqlConnect)
                    Try
                        sqlConnect.Open()
                        sqlCmd.ExecuteNonQuery()
                        ' pbSuccess does not say how many documents moved, since the affected-row
                        ' count is discarded.
                        pbSuccess = True
                    Catch ex As Exception
                        With ePopMessage
                            Select Case ePopMessage
                                Case EagleClass.ePOP.ALL, EagleClass.ePOP.SYSTEM
                                    MsgBox(ex.Message, vbOKOnly, sPopTitle)
                                Case EagleClass.ePOP.THROW_EX
                                    Throw ex
                            End Select
                        End With
                        加程式錯誤至文件檔("改文件_報告碼", ex.Message, False)
                    Finally
                        sqlConnect.Close()
                    End Try
                Else
                    ' The clash message names the report only and shows neither ID.
                    MessageBox.Show(譯整段句子("Report") & " existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("ReportID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("ReportID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

End Class
