' Adds, updates, deletes and reads Company and Bank rows in the SQL Server database reached
' through fxGetEagleString, and builds e-mail lists from the vCompany_Communication and
' vBank_Communication views. Each write method first sets sPopTitle and resets pbSuccess. It then
' checks its inputs and existing rows with 取證, 查存在 or 查已使用, builds SQL text, opens a new
' connection, runs one command and closes the connection in Finally. Results come back through
' shared fields of the partial class rather than return values: piCompanyID, piBankID, pbSuccess
' and pbExist for writes, and the ps, pt, pi and pb fields plus pbDataRead for the two read
' methods. A caller reads those fields before calling another method that sets the same fields.
' The ePOP argument decides whether a database error is shown, rethrown or only passed to
' 加程式錯誤至文件檔.
Imports System.Data.SqlClient
Imports System.Text

Partial Public Class EagleClass
    'Public ptCompanyNote As String
    'Public ptBankNote As String

#Region "Company"

    ''' <summary>
    ''' Inserts a company unless 取證 already finds one with the same name and branch. On success
    ''' piCompanyID holds the new ID and pbSuccess is True. When the pair exists, piCompanyID keeps
    ''' the ID 取證 returned, so a caller using ePOP.NONE can check pbExist and reuse that row.
    ''' pbExist is only ever set to True in this method, never cleared.
    ''' </summary>
    Public Sub 增公司(ByVal iCommunicationID As Integer, ByVal iFieldID As Integer,
    ByVal sCompanyCode As String, ByVal sCompanyName As String, ByVal sCompanyBranch As String,
    ByVal sRegistrationNo As String, ByVal tCompanyNote As String, ByVal bDisconCompany As Boolean,
    Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Add Company")
        ' Starts at -1 so that a blank name leaves a negative ID for the caller.
        piCompanyID = -1
        pbSuccess = False
        ' Only the trimmed name is required; code, branch, registration number and note may be
        ' empty. A blank name shows the error box whatever ePopMessage is.
        If sCompanyName.Trim <> "" Then
            ' A negative result is what leads to the insert; any other value is taken as the ID of
            ' an existing company with this name and branch.
            piCompanyID = 取證(eTable.COMPANY, sCompanyName, sCompanyBranch)
            If piCompanyID < 0 Then
                ' The key is taken from 取下證 before the insert and written into CompanyID, so
                ' piCompanyID already holds it when the insert succeeds.
                piCompanyID = 取下證(eTable.COMPANY)
                Dim Sql As New StringBuilder
                Sql.Append("INSERT INTO Company (CompanyID, CommunicationID, FieldID, CompanyCode, CompanyName, CompanyBranch, RegistrationNo, CompanyNote, DisconCompany) VALUES ")
                ' IDs are written as quoted literals such as '12'. Text values have each single
                ' quote doubled and are then trimmed, so O'Neil becomes N'O''Neil'. The N prefix
                ' keeps non-Latin characters.
                Sql.Append("('" + piCompanyID.ToString + "', ")
                Sql.Append("'" + iCommunicationID.ToString + "', ")
                Sql.Append("'" + iFieldID.ToString + "', ")
                Sql.Append("N'" + sCompanyCode.Replace("'", "''").Trim + "', ")
                Sql.Append("N'" + sCompanyName.Replace("'", "''").Trim + "', ")
                Sql.Append("N'" + sCompanyBranch.Replace("'", "''").Trim + "', ")
                Sql.Append("N'" + sRegistrationNo.Replace("'", "''").Trim + "', ")
                Sql.Append("N'" + tCompanyNote.Replace("'", "''").Trim + "', ")
                Sql.Append("'" + fxBoolToBit(bDisconCompany) + "')")

                ' A new connection for each call; Finally closes it whether the command succeeds
                ' or throws.
                Dim cn As SqlConnection = New SqlConnection(fxGetEagleString())
                Dim myCommand As New SqlCommand(Sql.ToString, cn)
                Try
                    cn.Open()
                    myCommand.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    ' Clears the ID taken from 取下證 so the caller doesn't treat the failed row as
                    ' created.
                    piCompanyID = -1
                    Select Case ePopMessage
                        ' ALL and SYSTEM show the database message; NONE and any other value show
                        ' nothing and only log.
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX
                            ' THROW_EX rethrows here, so the log call below runs only for the
                            ' other modes; Finally still closes the connection.
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("增公司", ex.Message)
                Finally : cn.Close()
                End Try
            Else
                ' With NONE the duplicate is silent and reported through pbExist; in every case
                ' pbSuccess stays False.
                If ePopMessage <> ePOP.NONE Then
                    MessageBox.Show(譯整段句子("Company") + " '" + sCompanyName + " (" + sCompanyBranch + ")' existed.", sPopTitle,
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    pbExist = True
                End If
            End If
        Else
            MessageBox.Show(譯整段句子("Company Name") + " MUST NOT Blank.", sPopTitle,
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    ''' <summary>
    ''' Updates one company chosen by iCompanyID. eUpdateField picks the columns. All writes every
    ''' column, Main leaves out the note and DisconCompany, and Basic also leaves out FieldID and
    ''' RegistrationNo. The note and DisconCompany default to empty and False, and All writes those
    ''' defaults over the stored values when they are omitted.
    ''' </summary>
    Public Sub 改公司(ByVal eUpdateField As eUpdate, ByVal iCompanyID As Integer, ByVal iCommunicationID As Integer, ByVal iFieldID As Integer,
    ByVal sCompanyCode As String, ByVal sCompanyName As String, ByVal sCompanyBranch As String,
    ByVal sRegistrationNo As String, Optional ByVal tCompanyNote As String = "", Optional ByVal bDisconCompany As Boolean = False,
    Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Correct Company")
        pbSuccess = False
        ' Both conditions are evaluated (And, not AndAlso). An ID of zero or below gets the same
        ' blank-name message as an empty name.
        If iCompanyID > 0 And sCompanyName.Trim <> "" Then
            ' This first 查存在 call, given only the ID, must return True, so this method never
            ' creates a row.
            If 查存在(eTable.COMPANY, iCompanyID, , , , , , , , eExist.LEAD_ID) Then
                ' The second call adds name and branch. A True result is reported as an existing
                ' company and nothing is written.
                If Not 查存在(eTable.COMPANY, iCompanyID, sCompanyName, sCompanyBranch, , , , , , eExist.LEAD_ID) Then
                    Dim Sql As New StringBuilder
                    ' An eUpdate value other than All, Main or Basic leaves the builder empty, so
                    ' the command text is empty.
                    Select Case eUpdateField
                        Case eUpdate.All
                            Sql.Append("UPDATE Company SET ")
                            Sql.Append("CommunicationID='" + iCommunicationID.ToString + "', ")
                            Sql.Append("FieldID='" + iFieldID.ToString + "', ")
                            Sql.Append("CompanyCode= N'" + sCompanyCode.Replace("'", "''").Trim + "', ")
                            Sql.Append("CompanyName= N'" + sCompanyName.Replace("'", "''").Trim + "', ")
                            Sql.Append("CompanyBranch= N'" + sCompanyBranch.Replace("'", "''").Trim + "', ")
                            Sql.Append("RegistrationNo= N'" + sRegistrationNo.Replace("'", "''").Trim + "', ")
                            Sql.Append("CompanyNote= N'" + tCompanyNote.Replace("'", "''").Trim + "', ")
                            Sql.Append("DisconCompany='" + fxBoolToBit(bDisconCompany) + "' ")
                            ' The ID is unquoted here, and only rows with this CompanyID are
                            ' changed.
                            Sql.Append("WHERE CompanyID=" + iCompanyID.ToString)

                        ' Main keeps the stored note and DisconCompany.
                        Case eUpdate.Main
                            Sql.Append("UPDATE Company SET ")
                            Sql.Append("CommunicationID='" + iCommunicationID.ToString + "', ")
                            Sql.Append("FieldID='" + iFieldID.ToString + "', ")
                            Sql.Append("CompanyCode= N'" + sCompanyCode.Replace("'", "''").Trim + "', ")
                            Sql.Append("CompanyName= N'" + sCompanyName.Replace("'", "''").Trim + "', ")
                            Sql.Append("CompanyBranch= N'" + sCompanyBranch.Replace("'", "''").Trim + "', ")
                            Sql.Append("RegistrationNo= N'" + sRegistrationNo.Replace("'", "''").Trim + "' ")
                            Sql.Append("WHERE CompanyID=" + iCompanyID.ToString)

                        ' Basic keeps the stored FieldID, RegistrationNo, note and DisconCompany.
                        Case eUpdate.Basic
                            Sql.Append("UPDATE Company SET ")
                            Sql.Append("CommunicationID='" + iCommunicationID.ToString + "', ")
                            Sql.Append("CompanyCode= N'" + sCompanyCode.Replace("'", "''").Trim + "', ")
                            Sql.Append("CompanyName= N'" + sCompanyName.Replace("'", "''").Trim + "', ")
                            Sql.Append("CompanyBranch= N'" + sCompanyBranch.Replace("'", "''").Trim + "' ")
                            Sql.Append("WHERE CompanyID=" + iCompanyID.ToString)
                    End Select

                    Dim cn As SqlConnection = New SqlConnection(fxGetEagleString())
                    Dim myCommand As New SqlCommand(Sql.ToString, cn)
                    Try
                        cn.Open()
                        myCommand.ExecuteNonQuery()
                        pbSuccess = True
                    Catch ex As Exception
                        ' Unlike 增公司, no ID is reset on failure; only pbSuccess stays False.
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM
                                MsgBox(ex.Message, , sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                        End Select
                        加程式錯誤至文件檔("改公司", ex.Message)
                    Finally : cn.Close()
                    End Try
                Else
                    MessageBox.Show(譯整段句子("Company") + " '" + sCompanyName + " (" + sCompanyBranch + ")' existed.",
                    sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("CompanyID NOT exist.",
                sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show(譯整段句子("Company Name") + " MUST NOT Blank.",
            sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    ''' <summary>
    ''' Deletes a company only when 查已使用 reports it unused. Any nonzero ID passes the first check,
    ''' including a negative one, whereas 改公司 needs a positive ID.
    ''' </summary>
    Public Sub 刪公司(ByVal iCompanyID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Delete Company")
        pbSuccess = False
        If iCompanyID <> 0 Then
            If Not 查已使用(eTable.COMPANY, iCompanyID) Then
                ' The statement is kept in the shared selEagle field, which still holds it after
                ' the call.
                selEagle = "DELETE FROM Company WHERE CompanyID=" + iCompanyID.ToString

                Dim cn As SqlConnection = New SqlConnection(fxGetEagleString())
                Dim myCommand As New SqlCommand(selEagle, cn)
                Try
                    cn.Open()
                    myCommand.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("刪公司", ex.Message)
                Finally : cn.Close()
                End Try
            Else
                ' A company still referenced elsewhere is left in place and pbSuccess stays False.
                MessageBox.Show(譯整段句子("Company") + " is used in other table. " + 譯整段句子("Delete") + " is not allowed.",
                sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("CompanyID MUST NOT Zero.",
            sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    ''' <summary>
    ''' Loads one company from vCompany_Communication into the shared fields. Every field is reset
    ''' first, so after an unknown ID callers see zeros, empty strings, pbDisconCompany True and
    ''' pbDataRead False.
    ''' </summary>
    Public Sub 讀公司(ByVal iCompanyID As Integer)
        piCommunicationID = 0 : piFieldID = 0
        psRegistrationNo = "" : psCompanyCode = "" : psCompanyName = "" : psCompanyBranch = ""
        ptCompanyNote = "" : ptMailAddress = ""
        ' pbDisconCompany defaults to True, so a company that was not read looks discontinued
        ' rather than active.
        pbDisconCompany = True : pbDataRead = False

        Dim cn As SqlConnection = New SqlConnection(fxGetEagleString())
        Dim sqlString As String = "SELECT CommunicationID, FieldID, RegistrationNo, CompanyCode, CompanyName, CompanyBranch, " +
                    "CompanyNote, MailAddress, DisconCompany FROM vCompany_Communication WHERE CompanyID= " + iCompanyID.ToString

        Dim myCommand As New SqlCommand(sqlString, cn)
        Try
            cn.Open()
            Dim myReader As SqlDataReader = myCommand.ExecuteReader()
            ' Only the first row is used. The column order in the SELECT must match the ordinals 0
            ' to 8 below.
            If myReader.Read Then
                With myReader
                    ' GetInt32, GetString and GetBoolean throw on a database NULL. Control then
                    ' goes to Catch with pbDataRead still False and the fields before that column
                    ' already assigned.
                    piCommunicationID = .GetInt32(0)
                    piFieldID = .GetInt32(1)
                    psRegistrationNo = .GetString(2)
                    psCompanyCode = .GetString(3)
                    psCompanyName = .GetString(4)
                    psCompanyBranch = .GetString(5)
                    ptCompanyNote = .GetString(6)
                    ptMailAddress = .GetString(7)
                    pbDisconCompany = .GetBoolean(8)
                End With
                pbDataRead = True
            End If
        Catch ex As Exception
            ' Errors are always shown here, because the method has no ePOP argument.
            MsgBox(ex.Message, , 譯句子("Read Company"))
        Finally : cn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Returns a DataSet whose table dtCompanyEmail holds distinct CompanyID, CompanyCode and Email
    ''' rows, or Nothing after an error. Field or country ID 0 and a negative organization ID turn
    ''' those filters off. For example, field 3, country 0, organization -1, an empty name and False
    ''' give WHERE CompanyID &gt;0 AND FieldID=3 AND DisconCompany=0.
    ''' </summary>
    Public Overloads Function 選公司電郵(ByVal iFieldID As Integer, ByVal iCountryID As Integer,
        ByVal ORGANIZATION_ID As Integer,
        ByVal sCompanyNameBranch As String, ByVal bDisconCompany As Boolean,
        Optional ByVal ePopMessage As ePOP = ePOP.ALL) As DataSet

        Dim Conn As New SqlConnection(fxGetEagleString())
        Dim sFieldFilter, sCountryFilter, sOrgFilter, sNameFilter As String
        If iFieldID = 0 Then sFieldFilter = "" Else sFieldFilter = " AND FieldID=" + iFieldID.ToString
        If iCountryID = 0 Then sCountryFilter = "" Else sCountryFilter = " AND CountryID=" + iCountryID.ToString
        ' ORGANIZATION_ID 0 still filters; only a negative value turns the filter off.
        If ORGANIZATION_ID < 0 Then
            sOrgFilter = ""
        Else
            ' Matches the ID in any of the four organization columns. Rows where all four are NULL
            ' are kept whatever ID is given.
            sOrgFilter = " AND (BankOrgID = " + ORGANIZATION_ID.ToString +
                " OR SupplierOrgID = " + ORGANIZATION_ID.ToString +
                " OR CustomerOrgID = " + ORGANIZATION_ID.ToString +
                " OR OrganizationOrgID = " + ORGANIZATION_ID.ToString +
                " OR (BankOrgID IS NULL AND SupplierOrgID IS NULL AND CustomerOrgID IS NULL AND OrganizationOrgID IS NULL)) "
        End If

        If sCompanyNameBranch.Trim = "" Then
            sNameFilter = ""
        Else
            ' The text is passed as @CompanyNameBranch and wrapped in % on the server, so Lee
            ' matches any CompanyNameBranch containing Lee.
            sNameFilter = " AND CompanyNameBranch LIKE N'%' + @CompanyNameBranch + N'%' "
        End If

        ' The DisconCompany condition is always added, so one call returns either active or
        ' discontinued companies, never both.
        If bDisconCompany Then sNameFilter += " AND DisconCompany=1 " Else sNameFilter += " AND DisconCompany=0 "

        Dim sqlString As String = "SELECT DISTINCT CompanyID, CompanyCode, Email FROM vCompany_Communication " +
                "WHERE CompanyID >0 " + sFieldFilter + sCountryFilter + sOrgFilter + sNameFilter
        Dim da As New SqlDataAdapter(sqlString, Conn)
        ' The parameter is added even when the name filter is absent; the query text then doesn't
        ' refer to it.
        da.SelectCommand.Parameters.AddWithValue("@CompanyNameBranch", sCompanyNameBranch)
        Dim ds As New DataSet

        Try
            ' Fill opens the closed connection itself and closes it afterwards; the Close in
            ' Finally also covers the error path.
            da.Fill(ds, "dtCompanyEmail")
            Return ds
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Select Company's Email"))
            Return Nothing
        Finally
            Conn.Close()
        End Try

    End Function
    ''' <summary>
    ''' Returns True when no row in vCompany_Bank_Supplier_Customer_Organization for this company
    ''' has any of its four Discon flags at 0. A company with no rows there also gives True, and a
    ''' database error gives False.
    ''' </summary>
    Public Function 查全部銀行供應商客組織戶已中止(ByVal iCompanyID As Integer) As Boolean
        Dim cn As SqlConnection = New SqlConnection(fxGetEagleString())
        selEagle = "SELECT CompanyID FROM vCompany_Bank_Supplier_Customer_Organization WHERE " +
        "(DisconBank=0 OR DisconSupplier=0 OR DisconCustomer=0 OR DisconOrganization=0) AND CompanyID =" + iCompanyID.ToString

        Dim myCommand As New SqlCommand(selEagle, cn)
        Try
            cn.Open()
            Dim myReader As SqlDataReader = myCommand.ExecuteReader()
            ' One row with any flag at 0 is enough to return False.
            If myReader.Read Then Return False
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Check all Company discontinued"))
            Return False
        Finally : cn.Close()
        End Try
    End Function

#End Region

#Region "Bank"

    ''' <summary>
    ''' Inserts a bank row for iCompanyID and ORGANIZATION_ID when 取證 finds none for that pair.
    ''' piBankID returns the new ID, or -1 after a failed insert. Unlike 增公司, the duplicate message
    ''' appears whatever ePopMessage is, and pbExist is not set.
    ''' </summary>
    Public Sub 增銀行(ByVal iCompanyID As Integer, ByVal ORGANIZATION_ID As Integer, ByVal tBankNote As String,
    ByVal bDisconBank As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Add Bank")
        piBankID = -1
        pbSuccess = False
        If iCompanyID > 0 Then
            ' 取證 is given the company and organization IDs rather than a name.
            piBankID = 取證(eTable.BANK, , , iCompanyID, ORGANIZATION_ID)
            If piBankID < 0 Then
                ' Same key scheme as 增公司: the ID comes from 取下證 and is written explicitly into
                ' BankID.
                piBankID = 取下證(eTable.BANK)
                Dim Sql As New StringBuilder
                Sql.Append("INSERT INTO Bank (BankID, CompanyID, OrganizationID, BankNote, DisconBank) VALUES ")
                Sql.Append("('" + piBankID.ToString + "', ")
                Sql.Append("'" + iCompanyID.ToString + "', ")
                Sql.Append("'" + ORGANIZATION_ID.ToString + "', ")
                ' The note gets the same quote doubling and trimming as the company texts.
                Sql.Append("N'" + tBankNote.Replace("'", "''").Trim + "', ")
                Sql.Append("'" + fxBoolToBit(bDisconBank) + "')")

                Dim cn As SqlConnection = New SqlConnection(fxGetEagleString())
                Dim myCommand As New SqlCommand(Sql.ToString, cn)
                Try
                    cn.Open()
                    myCommand.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    ' Clears the ID taken from 取下證 when the insert fails.
                    piBankID = -1
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("增銀行", ex.Message)
                Finally : cn.Close()
                End Try
            Else
                MessageBox.Show(譯整段句子("Company") + " existed.", sPopTitle,
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("CompanyID MUST NOT Zero.", sPopTitle,
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    ''' <summary>
    ''' Updates one bank row. All writes CompanyID, OrganizationID, BankNote and DisconBank, and
    ''' Basic writes all but BankNote. There is no Main case, so eUpdate.Main leaves the statement
    ''' empty. bDisconBank defaults to False, so a call that omits it marks the bank active in both
    ''' modes.
    ''' </summary>
    Public Sub 改銀行(ByVal eUpdateField As eUpdate, ByVal iBankID As Integer, ByVal iCompanyID As Integer, ByVal ORGANIZATION_ID As Integer,
    Optional ByVal tBankNote As String = "", Optional ByVal bDisconBank As Boolean = False, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Correct Bank")
        pbSuccess = False
        ' Both IDs must be positive; either one failing gives the BankID message.
        If iBankID > 0 And iCompanyID > 0 Then
            ' The BankID must already exist; this method never inserts.
            If 查存在(eTable.BANK, iBankID, , , , , , , , eExist.LEAD_ID) Then
                ' A True result for this ID with this company and organization is reported as an
                ' existing bank and nothing is written.
                If Not 查存在(eTable.BANK, iBankID, , , iCompanyID, ORGANIZATION_ID, , , , eExist.LEAD_ID) Then
                    Dim Sql As New StringBuilder
                    Select Case eUpdateField
                        Case eUpdate.All
                            Sql.Append("UPDATE Bank SET ")
                            Sql.Append("CompanyID='" + iCompanyID.ToString + "', ")
                            Sql.Append("OrganizationID='" + ORGANIZATION_ID.ToString + "', ")
                            Sql.Append("BankNote= N'" + tBankNote.Replace("'", "''").Trim + "', ")
                            Sql.Append("DisconBank='" + fxBoolToBit(bDisconBank) + "' ")
                            Sql.Append("WHERE BankID=" + iBankID.ToString)

                        Case eUpdate.Basic
                            Sql.Append("UPDATE Bank SET ")
                            Sql.Append("CompanyID='" + iCompanyID.ToString + "', ")
                            Sql.Append("OrganizationID='" + ORGANIZATION_ID.ToString + "', ")
                            Sql.Append("DisconBank='" + fxBoolToBit(bDisconBank) + "' ")
                            Sql.Append("WHERE BankID=" + iBankID.ToString)
                    End Select

                    Dim cn As SqlConnection = New SqlConnection(fxGetEagleString())
                    Dim myCommand As New SqlCommand(Sql.ToString, cn)
                    Try
                        cn.Open()
                        myCommand.ExecuteNonQuery()
                        pbSuccess = True
                    Catch ex As Exception
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM
                                MsgBox(ex.Message, , sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                        End Select
                        加程式錯誤至文件檔("改銀行", ex.Message)
                    Finally : cn.Close()
                    End Try
                Else
                    MessageBox.Show(譯整段句子("Bank") + " existed.",
                    sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("BankID NOT exist.",
                sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("BankID MUST NOT Zero.",
            sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    ''' <summary>
    ''' Same flow as 刪公司: any nonzero ID, and the row is deleted only when 查已使用 returns False.
    ''' </summary>
    Public Sub 刪銀行(ByVal iBankID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Delete Bank")
        pbSuccess = False
        If iBankID <> 0 Then
            If Not 查已使用(eTable.BANK, iBankID) Then
                selEagle = "DELETE FROM Bank WHERE BankID=" + iBankID.ToString

                Dim cn As SqlConnection = New SqlConnection(fxGetEagleString())
                Dim myCommand As New SqlCommand(selEagle, cn)
                Try
                    cn.Open()
                    myCommand.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("刪銀行", ex.Message)
                Finally : cn.Close()
                End Try
            Else
                MessageBox.Show(譯整段句子("Bank") + " is used in other table. " + 譯整段句子("Delete") + " is not allowed.",
                sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("BankID MUST NOT Zero.",
            sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    ''' <summary>
    ''' Loads one bank from vBank_Communication into shared fields, including the company fields, so
    ''' it overwrites what 讀公司 left there. DisconBank is not read, and pbDisconCompany keeps its
    ''' earlier value.
    ''' </summary>
    Public Sub 讀銀行(ByVal iBankID As Integer)
        piFieldID = 0 : piCompanyID = 0 : piCommunicationID = 0 : psCompanyCode = ""
        psCompanyName = "" : psCompanyBranch = "" : psRegistrationNo = "" : ptBankNote = "" : ptMailAddress = ""
        ' piOrganizationID starts at -1, so a failed read leaves a value that no positive ID
        ' matches.
        piOrganizationID = -1 : pbDataRead = False

        Dim cn As SqlConnection = New SqlConnection(fxGetEagleString())
        Dim sqlString As String = "SELECT FieldID, CompanyID, CommunicationID, CompanyCode, CompanyName, " +
                   "CompanyBranch, RegistrationNo, BankNote, MailAddress, OrganizationID FROM vBank_Communication WHERE BankID= " + iBankID.ToString

        Dim myCommand As New SqlCommand(sqlString, cn)
        Try
            cn.Open()
            Dim myReader As SqlDataReader = myCommand.ExecuteReader()
            ' The ordinals 0 to 9 must follow the SELECT column order; a NULL in any column throws
            ' into Catch.
            If myReader.Read Then
                With myReader
                    piFieldID = .GetInt32(0)
                    piCompanyID = .GetInt32(1)
                    piCommunicationID = .GetInt32(2)
                    psCompanyCode = .GetString(3)
                    psCompanyName = .GetString(4)
                    psCompanyBranch = .GetString(5)
                    psRegistrationNo = .GetString(6)
                    ptBankNote = .GetString(7)
                    ptMailAddress = .GetString(8)
                    piOrganizationID = .GetInt32(9)
                End With
                pbDataRead = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Read Bank"))
        Finally : cn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same filter scheme as 選公司電郵, but on vBank_Communication, and returns table
    ''' dtBankEmail with BankID, CompanyID, CompanyCode and Email.
    ''' </summary>
    Public Overloads Function 選銀行電郵(ByVal iFieldID As Integer, ByVal iCountryID As Integer,
        ByVal ORGANIZATION_ID As Integer,
        ByVal sCompanyNameBranch As String, ByVal bDisconBank As Boolean,
        Optional ByVal ePopMessage As ePOP = ePOP.ALL) As DataSet

        Dim Conn As New SqlConnection(fxGetEagleString())
        Dim sFieldFilter, sCountryFilter, sOrgFilter, sNameFilter As String
        If iFieldID = 0 Then sFieldFilter = "" Else sFieldFilter = " AND FieldID=" + iFieldID.ToString
        If iCountryID = 0 Then sCountryFilter = "" Else sCountryFilter = " AND CountryID=" + iCountryID.ToString
        ' Only the OrganizationID column is matched, with no NULL case; 0 still filters and a
        ' negative value turns the filter off.
        If ORGANIZATION_ID < 0 Then sOrgFilter = "" Else sOrgFilter = " AND OrganizationID=" + ORGANIZATION_ID.ToString

        If sCompanyNameBranch.Trim = "" Then
            sNameFilter = ""
        Else
            sNameFilter = " AND CompanyNameBranch LIKE N'%' + @CompanyNameBranch + N'%' "
        End If

        ' The DisconBank condition is always added, so active and discontinued banks never come
        ' back together.
        If bDisconBank Then sNameFilter += " AND DisconBank=1 " Else sNameFilter += " AND DisconBank=0 "

        Dim sqlString As String = "SELECT DISTINCT BankID, CompanyID, CompanyCode, Email FROM vBank_Communication " +
                "WHERE BankID >0 " + sFieldFilter + sCountryFilter + sOrgFilter + sNameFilter
        Dim da As New SqlDataAdapter(sqlString, Conn)
        da.SelectCommand.Parameters.AddWithValue("@CompanyNameBranch", sCompanyNameBranch)
        Dim ds As New DataSet

        Try
            ' As above, Fill manages the connection; Nothing is returned when it throws.
            da.Fill(ds, "dtBankEmail")
            Return ds
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Select Bank Email"))
            Return Nothing
        Finally
            Conn.Close()
        End Try

    End Function

#End Region

End Class
