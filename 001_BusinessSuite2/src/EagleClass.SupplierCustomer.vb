' Adds, updates, deletes and reads supplier and customer rows in SQL Server, and lists their
' e-mail rows, as two parallel sets of members on EagleClass that differ only in table, view and
' column names. Each write method first checks its IDs and calls the lookup helpers 取證, 查存在, 查已開始
' or 查已使用, then builds one SQL statement, runs it on a new SqlConnection from fxGetEagleString and
' closes that connection in Finally. Results come back through class fields rather than return
' values: pbSuccess marks a write that ran, piSupplierID or piCustomerID hold a new key, and the
' read methods fill the pi/ps/pt fields and set pbDataRead. Callers must read those fields
' straight after the call, before another member overwrites them. Write errors are shown, rethrown
' or suppressed according to ePOP, and logged through 加程式錯誤至文件檔 unless rethrown.
Imports System.Data.SqlClient
Imports System.Text

Imports Microsoft.Win32
Imports NebulaClassLibrary.NebulaGeneralClass
Imports NebulaClassLibrary.NebulaClass


Partial Public Class EagleClass
#Region "Const"
#End Region



    'Public ptSupplierNote As String
    'Public ptCustomerNote As String

    '----------------------------------------------------------------------------------------------------------------------- Supplier
    Public Sub 增供應商(ByVal iCompanyID As Integer, ByVal iCurrencyID As Integer, ByVal ORGANIZATION_ID As Integer, ByVal iPaymentID As Integer, _
               ByVal tSupplierNote As String, ByVal bDisconSupplier As Boolean, Optional ePopMessage As ePOP = ePOP.ALL)

        '建新
        sPopTitle = 譯句子("Add Supplier")
        ' Reset first so that a caller reading piSupplierID after a failed add sees -1 and not an
        ' ID left by an earlier call.
        piSupplierID = -1

        ' Set True only after ExecuteNonQuery returns, so every rejection and every failure leaves
        ' it False.
        pbSuccess = False
        ' Zero and negative company IDs are both turned away here, and the message box appears
        ' whatever ePopMessage is.
        If iCompanyID > 0 Then
            ' A non-negative result means a supplier already exists for this company and
            ' organization. In that case nothing is inserted, and piSupplierID keeps that found
            ' value while pbSuccess stays False.
            piSupplierID = 取證(eTable.SUPPLIER, "", "", iCompanyID, ORGANIZATION_ID, 0, 0, #1/1/2000#)
            If piSupplierID < 0 Then '還沒有
                ' The key comes from 取下證 and not from the database, so the INSERT below has to
                ' supply SupplierID itself.
                piSupplierID = 取下證(eTable.SUPPLIER, 0, eGetInteger.LEAD_ID)

                Dim selEagle As New StringBuilder
                selEagle.Append("INSERT INTO Supplier (SupplierID, CompanyID, CurrencyID, OrganizationID, PaymentID, SupplierNote, DisconSupplier) VALUES ")
                ' Numbers are written as quoted literals, for example '12', which leaves it to SQL
                ' Server to convert them to the integer columns.
                selEagle.Append("('" & piSupplierID.ToString & "', ")
                selEagle.Append("'" & iCompanyID.ToString & "', ")
                selEagle.Append("'" & iCurrencyID.ToString & "', ")
                selEagle.Append("'" & ORGANIZATION_ID.ToString & "', ")
                selEagle.Append("'" & iPaymentID.ToString & "', ")
                ' The note is trimmed and each single quote doubled, so O'Neil becomes N'O''Neil'.
                ' The N prefix keeps non-ASCII text as Unicode.
                selEagle.Append("N'" & tSupplierNote.Replace("'", "''").Trim & "', ")
                ' The flag is converted by fxBoolToBit for the bit column.
                selEagle.Append("'" & fxBoolToBit(bDisconSupplier) & "')")

                Dim Eagle As New SqlConnection(fxGetEagleString)
                Dim cmdEagle As New SqlCommand(selEagle.ToString, Eagle)

                Try
                    Eagle.Open()
                    cmdEagle.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    ' On failure the allocated key is dropped, so callers do not mistake it for a
                    ' stored supplier.
                    piSupplierID = -1
                    ' ALL and SYSTEM show the error. THROW_EX passes it to the caller, which skips
                    ' the log call below. NONE stays silent but still logs.
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                        Case ePOP.NONE
                    End Select
                    加程式錯誤至文件檔("增供應商", ex.Message, False)
                Finally
                    ' Runs on success, failure and rethrow, so the connection opened for this
                    ' single statement is released in every case.
                    Eagle.Close()
                End Try
            Else 'iSupplierID <> 0
                ' Reached when the lookup above found an existing supplier for the same company
                ' and organization.
                MessageBox.Show(譯整段句子("Company") & " existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If '查名
        Else
            ' Also reached for negative IDs, because the test above is > 0.
            MessageBox.Show("CompanyID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub 'Sub 增Supplier(增Supplier)

    ''' <summary>
    ''' eUpdateField picks the columns. All also writes PaymentID and SupplierNote, while Basic
    ''' leaves both untouched. With All, the optional defaults (0, empty note, False) are written as
    ''' they are, so callers must pass real values.
    ''' </summary>
    Public Sub 改供應商(ByVal eUpdateField As eUpdate, ByVal iSupplierID As Integer, ByVal iCompanyID As Integer, ByVal iCurrencyID As Integer, _
                ByVal ORGANIZATION_ID As Integer, Optional ByVal iPaymentID As Integer = 0, Optional ByVal tSupplierNote As String = "", _
                Optional ByVal bDisconSupplier As Boolean = False, Optional ePopMessage As ePOP = ePOP.ALL)

        sPopTitle = 譯句子("Correct Supplier")
        pbSuccess = False
        ' Both the supplier ID and the company ID must be positive; either one at zero or below
        ' ends in the message at the bottom.
        If iSupplierID > 0 And iCompanyID > 0 Then
            ' This first lookup passes only the ID, with zeros and a fixed date for the other
            ' filters, and confirms that the supplier row exists.
            If 查存在(eTable.SUPPLIER, iSupplierID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                ' The second lookup adds company and organization. The update goes ahead only when
                ' it returns False; otherwise the "existed" message is shown.
                If Not 查存在(eTable.SUPPLIER, iSupplierID, "", "", iCompanyID, ORGANIZATION_ID, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then '未有同名

                    Dim selEagle As New StringBuilder
                    ' When eUpdateField is neither All nor Basic, selEagle stays empty and the
                    ' empty command makes ExecuteNonQuery throw into the Catch below.
                    Select Case eUpdateField
                        Case eUpdate.All
                            ' In both branches CurrencyID is written only when 查已開始 with QUOTE
                            ' returns True; otherwise the stored currency is kept. So All with
                            ' True sets six columns, and with False sets five.
                            If 查已開始(eTable.SUPPLIER, iSupplierID, eStarted.QUOTE) Then
                                selEagle.Append("UPDATE Supplier SET ")
                                selEagle.Append("CompanyID='" & iCompanyID.ToString & "', ")
                                selEagle.Append("CurrencyID='" & iCurrencyID.ToString & "', ")
                                selEagle.Append("OrganizationID='" & ORGANIZATION_ID.ToString & "', ")
                                selEagle.Append("PaymentID='" & iPaymentID.ToString & "', ")
                                selEagle.Append("SupplierNote= N'" & tSupplierNote.Replace("'", "''").Trim & "', ")
                                selEagle.Append("DisconSupplier='" & fxBoolToBit(bDisconSupplier) & "' ")
                                ' The unquoted ID is the only filter, so only rows with this
                                ' SupplierID change.
                                selEagle.Append("WHERE SupplierID=" & iSupplierID.ToString)
                            Else '查已開始
                                selEagle.Append("UPDATE Supplier SET ")
                                selEagle.Append("CompanyID='" & iCompanyID.ToString & "', ")
                                selEagle.Append("OrganizationID='" & ORGANIZATION_ID.ToString & "', ")
                                selEagle.Append("PaymentID='" & iPaymentID.ToString & "', ")
                                selEagle.Append("SupplierNote= N'" & tSupplierNote.Replace("'", "''").Trim & "', ")
                                selEagle.Append("DisconSupplier='" & fxBoolToBit(bDisconSupplier) & "' ")
                                selEagle.Append("WHERE SupplierID=" & iSupplierID.ToString)
                            End If '查已開始
                        ' Basic ignores iPaymentID and tSupplierNote. It uses the same 查已開始 test
                        ' to decide whether CurrencyID is written.
                        Case eUpdate.Basic
                            If 查已開始(eTable.SUPPLIER, iSupplierID, eStarted.QUOTE) Then
                                selEagle.Append("UPDATE Supplier SET ")
                                selEagle.Append("CompanyID='" & iCompanyID.ToString & "', ")
                                selEagle.Append("CurrencyID='" & iCurrencyID.ToString & "', ")
                                selEagle.Append("OrganizationID='" & ORGANIZATION_ID.ToString & "', ")
                                selEagle.Append("DisconSupplier='" & fxBoolToBit(bDisconSupplier) & "' ")
                                selEagle.Append("WHERE SupplierID=" & iSupplierID.ToString)
                            Else '查已開始
                                selEagle.Append("UPDATE Supplier SET ")
                                selEagle.Append("CompanyID='" & iCompanyID.ToString & "', ")
                                selEagle.Append("OrganizationID='" & ORGANIZATION_ID.ToString & "', ")
                                selEagle.Append("DisconSupplier='" & fxBoolToBit(bDisconSupplier) & "' ")
                                selEagle.Append("WHERE SupplierID=" & iSupplierID.ToString)
                            End If '查已開始
                    End Select

                    ' The same open, execute and close pattern as the add. Unlike the add,
                    ' piSupplierID is neither set nor cleared here.
                    Dim Eagle As New SqlConnection(fxGetEagleString)
                    Dim cmdEagle As New SqlCommand(selEagle.ToString, Eagle)
                    Try
                        Eagle.Open()
                        cmdEagle.ExecuteNonQuery()
                        pbSuccess = True
                    Catch ex As Exception
                        ' The same ePOP handling as the add: the message, a rethrow, or silence,
                        ' with a log entry unless rethrown.
                        Select Case ePopMessage
                            Case ePOP.ALL, EagleClass.ePOP.SYSTEM
                                MsgBox(ex.Message, , sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                            Case ePOP.NONE
                        End Select
                        加程式錯誤至文件檔("改供應商", ex.Message, False)
                    Finally
                        Eagle.Close()
                    End Try
                Else '查名
                    ' Reached when the second lookup returned True for this company and
                    ' organization.
                    MessageBox.Show(譯整段句子("Supplier") & " existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If '查名
            Else '查存在(eTable.Supplier
                MessageBox.Show("SupplierID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If '查存在(eTable.Supplier,
        Else '(SupplierID = 0) 
            ' Also shown when only the company ID is zero or negative, because both IDs are tested
            ' together.
            MessageBox.Show("SupplierID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If '(SupplierID = 0) 
    End Sub 'Sub 改Supplier(改Supplier

    ''' <summary>
    ''' Deletes only after 查已使用 reports the supplier as unused. The ID test is &lt;&gt; 0, so a
    ''' negative ID passes it, unlike in the add and update.
    ''' </summary>
    Public Sub 刪供應商(ByVal iSupplierID As Integer, Optional ePopMessage As ePOP = ePOP.ALL)

        sPopTitle = 譯句子("Delete Supplier")
        pbSuccess = False
        If iSupplierID <> 0 Then
            If Not 查已使用(eTable.SUPPLIER, iSupplierID) Then
                ' selEagle is not declared locally here, so it refers to a string member of
                ' EagleClass and each delete overwrites it.
                selEagle = "DELETE FROM Supplier WHERE SupplierID=" & iSupplierID.ToString
                Dim Eagle As New SqlConnection(fxGetEagleString)
                Dim cmdEagle As New SqlCommand(selEagle.ToString, Eagle)

                Try
                    Eagle.Open()
                    cmdEagle.ExecuteNonQuery()
                    ' Set even when no row matched the ID, because the number of affected rows is
                    ' not checked.
                    pbSuccess = True
                Catch ex As Exception

                    Select Case ePopMessage
                        Case ePOP.ALL, EagleClass.ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                        Case ePOP.NONE
                    End Select
                    加程式錯誤至文件檔("刪供應商", ex.Message, False)
                Finally
                    Eagle.Close()
                End Try
            Else '查已使用 
                ' The refusal message appears whatever ePopMessage is, and pbSuccess stays False.
                MessageBox.Show(譯整段句子("Supplier") & " is used in other table. " & 譯整段句子("Delete") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If '查已使用 
        Else '(iSupplierID = 0) 
            MessageBox.Show("SupplierID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If 'iSupplierID = 0 
    End Sub 'Sub 刪Supplier(刪Supplier)

    ''' <summary>
    ''' Every output field is reset first: IDs to 0, currency, payment and organization to -1, and
    ''' strings to empty. So with no matching row, or after an error, callers get these defaults and
    ''' pbDataRead False.
    ''' </summary>
    Public Sub 讀供應商(ByVal iSupplierID As Integer)
        piFieldID = 0
        piCurrencyID = -1
        piCompanyID = 0
        piCommunicationID = 0
        piPaymentID = -1
        psCompanyCode = ""
        psCompanyName = ""
        psCompanyBranch = ""
        ptSupplierNote = ""
        ptMailAddress = ""
        piOrganizationID = -1
        pbDataRead = False

        Dim Eagle As New SqlConnection(fxGetEagleString)
        ' The ordinal indexes used below depend on this exact column order in the view query.
        Dim sEagle As String = "SELECT FieldID, CurrencyID, CompanyID, CommunicationID, PaymentID, CompanyCode, CompanyName, CompanyBranch, " & _
                                            "SupplierNote, MailAddress, OrganizationID FROM vSupplier_Communication WHERE SupplierID= " & _
                                             iSupplierID.ToString
        Dim cmdEagle As New SqlCommand(sEagle, Eagle)
        Try
            Eagle.Open()
            Dim oReader As SqlDataReader
            oReader = cmdEagle.ExecuteReader()
            ' Only the first row is read, even if the view returns several for one supplier.
            If oReader.Read() Then
                With oReader
                    ' GetInt32 and GetString throw on a NULL column. The fields set before that
                    ' point keep their new values, and pbDataRead stays False.
                    piFieldID = .GetInt32(0)
                    piCurrencyID = .GetInt32(1)
                    piCompanyID = .GetInt32(2)
                    piCommunicationID = .GetInt32(3)
                    piPaymentID = .GetInt32(4)
                    psCompanyCode = .GetString(5)
                    psCompanyName = .GetString(6)
                    psCompanyBranch = .GetString(7)
                    ptSupplierNote = .GetString(8)
                    ptMailAddress = .GetString(9)
                    piOrganizationID = .GetInt32(10)

                End With
                pbDataRead = True
            End If
        Catch ex As Exception
            ' Read errors are only shown: they are not logged, and ePOP is not consulted.
            MsgBox(ex.Message, , 譯句子("Read Supplier"))
        Finally
            Eagle.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Filters are added only when given. FieldID 0 and CountryID 0 mean no filter; an organization
    ''' filter is added only for values of zero or more; a blank name means no name filter. The
    ''' discontinued flag is always applied, so one call returns either discontinued or active
    ''' suppliers, never both.
    ''' </summary>
    Public Function 選供應商電郵(ByVal iFieldID As Integer, ByVal iCountryID As Integer, ByVal ORGANIZATION_ID As Integer, _
            ByVal sCompanyNameBranch As String, ByVal bDisconSupplier As Boolean, _
            Optional ePopMessage As ePOP = ePOP.ALL) As DataSet


        Dim Eagle As New SqlConnection(fxGetEagleString)

        Dim sFieldID As String
        If iFieldID = 0 Then
            sFieldID = ""
        Else
            sFieldID = " AND FieldID=" & iFieldID.ToString
        End If
        Dim sCountryID As String
        If iCountryID = 0 Then
            sCountryID = ""
        Else
            sCountryID = " AND CountryID=" & iCountryID.ToString
        End If
        Dim sOrganizationID As String
        ' Zero here is a real filter value, unlike FieldID and CountryID, where zero means no
        ' filter.
        If ORGANIZATION_ID < 0 Then
            sOrganizationID = ""
        Else
            sOrganizationID = " AND OrganizationID=" & ORGANIZATION_ID.ToString
        End If

        Dim sCompany As String
        If sCompanyNameBranch.Trim = "" Then
            sCompany = ""
        Else
            ' The name goes in as a parameter and is matched as a substring. For example, "abc"
            ' matches any CompanyNameBranch that contains abc.
            sCompany = " AND CompanyNameBranch LIKE N'%' + @CompanyNameBranch + N'%' "
        End If

        Dim sDisconSupplier As String
        If bDisconSupplier Then
            sDisconSupplier = " AND DisconSupplier=1 "
        Else
            sDisconSupplier = " AND DisconSupplier=0 "
        End If

        ' For example, (5, 0, -1, "abc", False) gives WHERE SupplierID >0 AND FieldID=5 plus the
        ' name LIKE test plus DisconSupplier=0. DISTINCT collapses identical rows.
        Dim sEagle As String = "SELECT DISTINCT SupplierID, CompanyID, CompanyCode, Email " & _
               "FROM vSupplier_Communication WHERE SupplierID >0 " & sFieldID & sCountryID & sOrganizationID & _
                                             sCompany & sDisconSupplier

        Dim daEagle As New SqlDataAdapter(sEagle, Eagle)
        ' The parameter is added even when the name filter is left out; the unused parameter is
        ' simply not referenced by the query.
        daEagle.SelectCommand.Parameters.AddWithValue("@CompanyNameBranch", sCompanyNameBranch)
        Dim dsEagle As New DataSet
        Try
            ' Fill opens the closed connection itself and closes it again, so no Open call is
            ' needed. The rows land in a table named dtSupplierEmail.
            daEagle.Fill(dsEagle, "dtSupplierEmail")

            Return dsEagle
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Select Supplier Email"))
            ' Callers must check for Nothing, because this error path returns no DataSet.
            Return Nothing
        Finally
            Eagle.Close()
        End Try

    End Function


    '----------------------------------------------------------------------------------------------------------------------- Customer
    Public Sub 增客戶(ByVal iCompanyID As Integer, ByVal iCurrencyID As Integer, ByVal ORGANIZATION_ID As Integer, ByVal iPaymentID As Integer, _
               ByVal tCustomerNote As String, ByVal bDisconCustomer As Boolean, Optional ePopMessage As ePOP = ePOP.ALL)

        '建新
        sPopTitle = 譯句子("Add Customer")
        ' Mirrors the supplier add: -1 tells the caller that no customer was created.
        piCustomerID = -1

        pbSuccess = False
        If iCompanyID > 0 Then
            ' A non-negative result means a customer already exists for this company and
            ' organization. It is left in piCustomerID and no row is inserted.
            piCustomerID = 取證(eTable.CUSTOMER, "", "", iCompanyID, ORGANIZATION_ID, 0, 0, #1/1/2000#)
            If piCustomerID < 0 Then '還沒有
                ' The new CustomerID comes from 取下證 and is written explicitly in the INSERT.
                piCustomerID = 取下證(eTable.CUSTOMER, 0, eGetInteger.LEAD_ID)

                Dim selEagle As New StringBuilder
                selEagle.Append("INSERT INTO Customer (CustomerID, CompanyID, CurrencyID, OrganizationID, PaymentID, CustomerNote, DisconCustomer) VALUES ")
                selEagle.Append("('" & piCustomerID.ToString & "', ")
                selEagle.Append("'" & iCompanyID.ToString & "', ")
                selEagle.Append("'" & iCurrencyID.ToString & "', ")
                selEagle.Append("'" & ORGANIZATION_ID.ToString & "', ")
                selEagle.Append("'" & iPaymentID.ToString & "', ")
                ' Quotes are doubled and the text trimmed and kept as Unicode, as in the supplier
                ' note.
                selEagle.Append("N'" & tCustomerNote.Replace("'", "''").Trim & "', ")
                selEagle.Append("'" & fxBoolToBit(bDisconCustomer) & "')")

                Dim Eagle As New SqlConnection(fxGetEagleString)
                Dim cmdEagle As New SqlCommand(selEagle.ToString, Eagle)
                Try
                    Eagle.Open()
                    cmdEagle.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    ' The allocated key is cleared on failure, so callers do not treat it as
                    ' stored.
                    piCustomerID = -1
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                        Case ePOP.NONE
                    End Select
                    加程式錯誤至文件檔("增客戶", ex.Message, False)
                Finally
                    ' Closes the connection on success, failure and rethrow alike.
                    Eagle.Close()
                End Try
            Else 'iCustomerID <> 0
                MessageBox.Show(譯整段句子("Company") & " existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If '查名
        Else
            MessageBox.Show("CompanyID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub 'Sub 增Customer(增Customer)

    ''' <summary>
    ''' The same column rules as the supplier update, except that the currency test uses
    ''' eStarted.OFFER. With All, the optional defaults overwrite PaymentID, CustomerNote and
    ''' DisconCustomer.
    ''' </summary>
    Public Sub 改客戶(ByVal eUpdateField As eUpdate, ByVal iCustomerID As Integer, ByVal iCompanyID As Integer, ByVal iCurrencyID As Integer, _
                ByVal ORGANIZATION_ID As Integer, Optional ByVal iPaymentID As Integer = 0, Optional ByVal tCustomerNote As String = "", _
                Optional ByVal bDisconCustomer As Boolean = False, Optional ePopMessage As ePOP = ePOP.ALL)

        sPopTitle = 譯句子("Correct Customer")
        pbSuccess = False
        If iCustomerID > 0 And iCompanyID > 0 Then
            If 查存在(eTable.CUSTOMER, iCustomerID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                ' The update proceeds only when this lookup, with company and organization added,
                ' returns False.
                If Not 查存在(eTable.CUSTOMER, iCustomerID, "", "", iCompanyID, ORGANIZATION_ID, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then '未有同名

                    Dim selEagle As New StringBuilder
                    Select Case eUpdateField
                        Case eUpdate.All
                            ' CurrencyID is written only when this check returns True. That is the
                            ' only difference between the two branches.
                            If 查已開始(eTable.CUSTOMER, iCustomerID, eStarted.OFFER) Then
                                selEagle.Append("UPDATE Customer SET ")
                                selEagle.Append("CompanyID='" & iCompanyID.ToString & "', ")
                                selEagle.Append("CurrencyID='" & iCurrencyID.ToString & "', ")
                                selEagle.Append("OrganizationID='" & ORGANIZATION_ID.ToString & "', ")
                                selEagle.Append("PaymentID='" & iPaymentID.ToString & "', ")
                                selEagle.Append("CustomerNote= N'" & tCustomerNote.Replace("'", "''").Trim & "', ")
                                selEagle.Append("DisconCustomer='" & fxBoolToBit(bDisconCustomer) & "' ")
                                selEagle.Append("WHERE CustomerID=" & iCustomerID.ToString)
                            Else '查已開始
                                selEagle.Append("UPDATE Customer SET ")
                                selEagle.Append("CompanyID='" & iCompanyID.ToString & "', ")
                                selEagle.Append("OrganizationID='" & ORGANIZATION_ID.ToString & "', ")
                                selEagle.Append("PaymentID='" & iPaymentID.ToString & "', ")
                                selEagle.Append("CustomerNote= N'" & tCustomerNote.Replace("'", "''").Trim & "', ")
                                selEagle.Append("DisconCustomer='" & fxBoolToBit(bDisconCustomer) & "' ")
                                selEagle.Append("WHERE CustomerID=" & iCustomerID.ToString)
                            End If '查已開始
                        Case eUpdate.Basic
                            ' Basic never writes PaymentID or CustomerNote, whatever values are
                            ' passed.
                            If 查已開始(eTable.CUSTOMER, iCustomerID, eStarted.OFFER) Then
                                selEagle.Append("UPDATE Customer SET ")
                                selEagle.Append("CompanyID='" & iCompanyID.ToString & "', ")
                                selEagle.Append("CurrencyID='" & iCurrencyID.ToString & "', ")
                                selEagle.Append("OrganizationID='" & ORGANIZATION_ID.ToString & "', ")
                                selEagle.Append("DisconCustomer='" & fxBoolToBit(bDisconCustomer) & "' ")
                                selEagle.Append("WHERE CustomerID=" & iCustomerID.ToString)
                            Else '查已開始
                                selEagle.Append("UPDATE Customer SET ")
                                selEagle.Append("CompanyID='" & iCompanyID.ToString & "', ")
                                selEagle.Append("OrganizationID='" & ORGANIZATION_ID.ToString & "', ")
                                selEagle.Append("DisconCustomer='" & fxBoolToBit(bDisconCustomer) & "' ")
                                selEagle.Append("WHERE CustomerID=" & iCustomerID.ToString)
                            End If '查已開始
                    End Select

                    ' Any exception, including the one from an empty command when eUpdateField
                    ' matches neither case, goes to the Catch below.
                    Dim Eagle As New SqlConnection(fxGetEagleString)
                    Dim cmdEagle As New SqlCommand(selEagle.ToString, Eagle)
                    Try
                        Eagle.Open()
                        cmdEagle.ExecuteNonQuery()
                        pbSuccess = True
                    Catch ex As Exception
                        ' Follows ePOP as in the other write methods; a rethrow skips the log
                        ' call.
                        Select Case ePopMessage
                            Case ePOP.ALL, EagleClass.ePOP.SYSTEM
                                MsgBox(ex.Message, , sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                            Case ePOP.NONE
                        End Select
                        加程式錯誤至文件檔("改客戶", ex.Message, False)
                    Finally
                        Eagle.Close()
                    End Try
                Else '查名
                    MessageBox.Show(譯整段句子("Customer") & " existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If '查名
            Else '查存在(eTable.Customer
                MessageBox.Show("CustomerID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If '查存在(eTable.Customer,
        Else '(CustomerID = 0) 
            ' Also shown when only iCompanyID is zero or negative.
            MessageBox.Show("CustomerID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If '(CustomerID = 0) 
    End Sub 'Sub 改Customer(改Customer

    Public Sub 刪客戶(ByVal iCustomerID As Integer, Optional ePopMessage As ePOP = ePOP.ALL)

        sPopTitle = 譯句子("Delete Customer")
        pbSuccess = False
        ' Negative IDs pass this test; only zero is turned away.
        If iCustomerID <> 0 Then
            ' Deletion is refused whenever 查已使用 returns True, leaving pbSuccess False.
            If Not 查已使用(eTable.CUSTOMER, iCustomerID) Then
                selEagle = "DELETE FROM Customer WHERE CustomerID=" & iCustomerID.ToString
                Dim Eagle As New SqlConnection(fxGetEagleString)
                Dim cmdEagle As New SqlCommand(selEagle.ToString, Eagle)

                Try
                    Eagle.Open()
                    cmdEagle.ExecuteNonQuery()
                    ' True means the statement ran, not that a row was removed.
                    pbSuccess = True
                Catch ex As Exception

                    Select Case ePopMessage
                        Case ePOP.ALL, EagleClass.ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                        Case ePOP.NONE
                    End Select
                    加程式錯誤至文件檔("刪客戶", ex.Message, False)
                Finally
                    Eagle.Close()
                End Try
            Else '查已使用 
                MessageBox.Show(譯整段句子("Customer") & " is used in other table. " & 譯整段句子("Delete") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If '查已使用 
        Else '(iCustomerID = 0) 
            MessageBox.Show("CustomerID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If 'iCustomerID = 0 
    End Sub 'Sub 刪Customer(刪Customer)

    ''' <summary>
    ''' The same reset, read and flag pattern as 讀供應商, reading from vCustomer_Communication into
    ''' ptCustomerNote.
    ''' </summary>
    Public Sub 讀客戶(ByVal iCustomerID As Integer)
        piFieldID = 0
        piCurrencyID = -1
        piCompanyID = 0
        piCommunicationID = 0
        piPaymentID = -1
        psCompanyCode = ""
        psCompanyName = ""
        psCompanyBranch = ""
        ptCustomerNote = ""
        ptMailAddress = ""
        piOrganizationID = -1
        pbDataRead = False

        Dim Eagle As New SqlConnection(fxGetEagleString)
        Dim sEagle As String = "SELECT FieldID, CurrencyID, CompanyID, CommunicationID, PaymentID, CompanyCode, CompanyName, CompanyBranch, " & _
                                            "CustomerNote, MailAddress, OrganizationID FROM vCustomer_Communication WHERE CustomerID= " & _
                                             iCustomerID.ToString
        Dim cmdEagle As New SqlCommand(sEagle, Eagle)
        Try
            Eagle.Open()
            Dim oReader As SqlDataReader
            oReader = cmdEagle.ExecuteReader()
            ' Only the first matching row is used.
            If oReader.Read() Then
                With oReader
                    ' A NULL in any column throws part way through the assignments, so pbDataRead
                    ' stays False while the fields set before it keep their values.
                    piFieldID = .GetInt32(0)
                    piCurrencyID = .GetInt32(1)
                    piCompanyID = .GetInt32(2)
                    piCommunicationID = .GetInt32(3)
                    piPaymentID = .GetInt32(4)
                    psCompanyCode = .GetString(5)
                    psCompanyName = .GetString(6)
                    psCompanyBranch = .GetString(7)
                    ptCustomerNote = .GetString(8)
                    ptMailAddress = .GetString(9)
                    piOrganizationID = .GetInt32(10)

                End With
                pbDataRead = True
            End If
        Catch ex As Exception
            ' Shown only; these errors are neither logged nor governed by ePOP.
            MsgBox(ex.Message, , 譯句子("Select Customer"))
        Finally
            Eagle.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The same filter rules as 選供應商電郵: 0 skips FieldID or CountryID, a negative value skips
    ''' OrganizationID, a blank name skips the name test, and the discontinued flag always filters.
    ''' </summary>
    Public Function 選客戶電郵(ByVal iFieldID As Integer, ByVal iCountryID As Integer, ByVal ORGANIZATION_ID As Integer, _
            ByVal sCompanyNameBranch As String, ByVal bDisconCustomer As Boolean, _
            Optional ePopMessage As ePOP = ePOP.ALL) As DataSet


        Dim Eagle As New SqlConnection(fxGetEagleString)

        Dim sFieldID As String
        If iFieldID = 0 Then
            sFieldID = ""
        Else
            sFieldID = " AND FieldID=" & iFieldID.ToString
        End If
        Dim sCountryID As String
        If iCountryID = 0 Then
            sCountryID = ""
        Else
            sCountryID = " AND CountryID=" & iCountryID.ToString
        End If
        Dim sOrganizationID As String
        If ORGANIZATION_ID < 0 Then
            sOrganizationID = ""
        Else
            sOrganizationID = " AND OrganizationID=" & ORGANIZATION_ID.ToString
        End If

        Dim sCompany As String
        If sCompanyNameBranch.Trim = "" Then
            sCompany = ""
        Else
            ' The parameterised substring match, for example "Ltd", finds every CompanyNameBranch
            ' that contains Ltd.
            sCompany = " AND CompanyNameBranch LIKE N'%' + @CompanyNameBranch + N'%' "
        End If

        Dim sDisconCustomer As String
        If bDisconCustomer Then
            sDisconCustomer = " AND DisconCustomer=1 "
        Else
            sDisconCustomer = " AND DisconCustomer=0 "
        End If

        ' The result columns are CustomerID, CompanyID, CompanyCode and Email, with duplicate rows
        ' removed.
        Dim sEagle As String = "SELECT DISTINCT CustomerID, CompanyID, CompanyCode, Email " & _
               "FROM vCustomer_Communication WHERE CustomerID >0 " & sFieldID & sCountryID & sOrganizationID & _
                                             sCompany & sDisconCustomer

        Dim daEagle As New SqlDataAdapter(sEagle, Eagle)
        daEagle.SelectCommand.Parameters.AddWithValue("@CompanyNameBranch", sCompanyNameBranch)
        Dim dsEagle As New DataSet
        Try
            ' Fill manages the connection itself and names the table dtCustomerEmail, which
            ' callers look up by that name.
            daEagle.Fill(dsEagle, "dtCustomerEmail")

            Return dsEagle
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Select Customer Email"))
            ' Nothing signals failure, so callers must test for it before using the DataSet.
            Return Nothing
        Finally
            Eagle.Close()
        End Try

    End Function

End Class
