' Reads and writes employee and item rows in a SQL Server database through the shared partial
' class, opening a fresh connection per call and closing it in a Finally block. The write routines
' share one shape: reset pbSuccess and sPopTitle, check inputs and run 查存在 or 查已使用 lookups, build
' the SQL text, bind the free-text and image values as parameters, execute, then set pbSuccess
' only after the statement runs. Callers read pbSuccess, pbExist, piItemID or the p-prefixed
' employee fields after each call rather than a return value. Failures during execution are routed
' by ePopMessage: ALL and SYSTEM show a message box and then log, THROW_EX rethrows before
' logging, and any other value only logs.
Imports System.Data
Imports System.Data.SqlClient

Partial Public Class EagleClass


    'Public ptEmployeeNote As String

#Region "員工"

    ''' <summary>
    ''' Updates an existing employee row's dates, contact texts, note, leave flag, photo and
    ''' signature. PersonID and ORGANIZATION_ID are used only by the duplicate check below and are
    ''' never written by the UPDATE. Validation failures always show a message box whatever
    ''' ePopMessage says; only execution errors follow ePopMessage.
    ''' </summary>
    Public Sub 改員工(ByVal EMPLOYEE_ID As Integer, ByVal iPersonID As Integer, ByVal ORGANIZATION_ID As Integer, _
                      ByVal yDateBirth As Date, ByVal yDateJoin As Date, ByVal yDateLeft As Date, _
                      ByVal sEmergencyContact As String, ByVal sContactPerson As String, ByVal tEmployeeNote As String, _
                      ByVal bDisconEmployee As Boolean, ByVal gEmployeePhoto As Byte(), ByVal gSignature As Byte(), _
                      Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Correct Employee")
        ' Reset before any check so a caller never sees a True left over from an earlier call; it
        ' turns True only after ExecuteNonQuery returns.
        pbSuccess = False
        ' Both ids must be positive; a zero or negative value for either one shows the "MUST NOT
        ' Zero" message and nothing is written.
        If EMPLOYEE_ID > 0 And iPersonID > 0 Then
            ' The row must already exist under the eExist.LEAD_ID lookup; a False result ends the
            ' update with "EmployeeID NOT exist."
            If 查存在(eTable.EMPLOYEE, EMPLOYEE_ID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                ' A True result from this lookup with the person and organisation ids is reported
                ' as the employee already existing, and the update is blocked.
                If Not 查存在(eTable.EMPLOYEE, EMPLOYEE_ID, "", "", iPersonID, ORGANIZATION_ID, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                    Dim sqlcmd As SqlClient.SqlCommand
                    Dim sqLcon As SqlClient.SqlConnection
                    Dim sUpdate As New System.Text.StringBuilder
                    sUpdate.Append("UPDATE Employee SET ")
                    ' Only the date portion is used, and the dates are placed into the SQL text as
                    ' quoted literals, while the text fields go through parameters.
                    sUpdate.Append("DateBirth='" & yDateBirth.Date.ToString("yyy-MM-dd") & "', ")
                    sUpdate.Append("DateJoin='" & yDateJoin.Date.ToString("yyy-MM-dd") & "', ")
                    ' DateLeft is stored only for a discontinued employee; clearing
                    ' bDisconEmployee writes NULL, which removes any leave date already saved.
                    If bDisconEmployee Then
                        sUpdate.Append("DateLeft='" & yDateLeft.Date.ToString("yyy-MM-dd") & "', ")
                    Else
                        sUpdate.Append("DateLeft=NULL, ")
                    End If
                    sUpdate.Append("EmergencyContact=@EmergencyContact, ")
                    sUpdate.Append("ContactPerson=@ContactPerson, ")
                    sUpdate.Append("EmployeeNote=@EmployeeNote, ")
                    sUpdate.Append("DisconEmployee='" & fxBoolToBit(bDisconEmployee) & "', ")
                    sUpdate.Append("EmployeePhoto=@EmployeePhoto, Signature=@Signature ")
                    ' The id is appended as text after the SET list, so every row with this
                    ' EmployeeID is affected.
                    sUpdate.Append("WHERE EmployeeID=" & EMPLOYEE_ID.ToString)
                    sqLcon = New SqlClient.SqlConnection(fxGetEagleString)
                    sqlcmd = New SqlClient.SqlCommand(sUpdate.ToString, sqLcon)
                    Try
                        With sqlcmd.Parameters
                            .Clear()
                            ' The three text values are trimmed before saving, so "  Ann  " is
                            ' stored as "Ann".
                            .Add("@EmergencyContact", SqlDbType.NVarChar).Value = sEmergencyContact.Trim
                            .Add("@ContactPerson", SqlDbType.NVarChar).Value = sContactPerson.Trim
                            .Add("@EmployeeNote", SqlDbType.NVarChar).Value = tEmployeeNote.Trim
                            ' A Nothing array is sent as DBNull, so passing no photo or signature
                            ' clears the stored image instead of keeping the old one.
                            .Add(New SqlClient.SqlParameter("@EmployeePhoto", SqlDbType.Image)).Value = IIf(gEmployeePhoto Is Nothing, DBNull.Value, gEmployeePhoto)
                            .Add(New SqlClient.SqlParameter("@Signature", SqlDbType.Image)).Value = IIf(gSignature Is Nothing, DBNull.Value, gSignature)
                        End With
                        sqLcon.Open()
                        sqlcmd.ExecuteNonQuery()
                        pbSuccess = True
                    Catch ex As Exception
                        ' THROW_EX rethrows before the logging call below, so that mode leaves no
                        ' log entry; the Finally block still closes the connection.
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM
                                MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                        End Select
                        加程式錯誤至文件檔("改員工", ex.Message, False)
                    Finally
                        sqLcon.Close()
                    End Try
                Else
                    MessageBox.Show(譯整段句子("Employee") & " existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("EmployeeID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("EmployeeID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Replaces only the Signature column of one employee, leaving all other columns alone; a
    ''' Nothing array stores NULL.
    ''' </summary>
    Public Sub 改員工_簽名(ByVal EMPLOYEE_ID As Integer, ByVal gSignature As Byte(), Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Correct Employee's Signature")
        pbSuccess = False
        If EMPLOYEE_ID > 0 Then
            If 查存在(eTable.EMPLOYEE, EMPLOYEE_ID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                ' The statement is kept in the shared selEagle field, so it remains there after
                ' the call.
                selEagle = "UPDATE Employee SET Signature=@Signature WHERE EmployeeID=" & EMPLOYEE_ID.ToString
                Dim sqlcmd As SqlClient.SqlCommand
                Dim sqLcon As New SqlClient.SqlConnection(fxGetEagleString)
                sqlcmd = New SqlClient.SqlCommand(selEagle, sqLcon)
                Try
                    With sqlcmd.Parameters
                        .Clear()
                        ' Same Nothing-to-DBNull conversion as in 改員工, so passing Nothing clears
                        ' the signature.
                        .Add(New SqlClient.SqlParameter("@Signature", SqlDbType.Image)).Value = IIf(gSignature Is Nothing, DBNull.Value, gSignature)
                    End With
                    sqLcon.Open()
                    sqlcmd.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("改員工", ex.Message, False)
                Finally
                    sqLcon.Close()
                End Try
            Else
                MessageBox.Show("EmployeeID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("EmployeeID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Deletes one employee row unless 查已使用 reports it as used elsewhere.
    ''' </summary>
    Public Sub 刪員工(ByVal EMPLOYEE_ID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Delete Employee")
        pbSuccess = False
        ' Only zero is rejected here; any other id, negative ones included, goes on to the usage
        ' check.
        If Not EMPLOYEE_ID = 0 Then
            ' A True result blocks the delete with the "used in other table" message and no SQL
            ' runs.
            If Not 查已使用(eTable.EMPLOYEE, EMPLOYEE_ID) Then
                selEagle = "DELETE FROM Employee WHERE EmployeeID=" & EMPLOYEE_ID.ToString
                Dim sqlcmd As SqlClient.SqlCommand
                Dim sqLcon As New SqlClient.SqlConnection(fxGetEagleString)
                sqlcmd = New SqlClient.SqlCommand(selEagle, sqLcon)
                Try
                    sqLcon.Open()
                    sqlcmd.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("刪員工", ex.Message, False)
                Finally
                    sqLcon.Close()
                End Try
            Else
                MessageBox.Show(譯整段句子("Employee") & " is used in other table. " & 譯整段句子("Delete") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("EmployeeID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Loads one employee from the vEmployee_Communication view into the shared p-prefixed fields,
    ''' with pbDataRead telling the caller whether a row was found.
    ''' </summary>
    Public Sub 讀員工(ByVal EMPLOYEE_ID As Integer)
        ' Every output field is reset first, so when no row matches, callers see empty strings,
        ' zero ids, today's date and Nothing images instead of the previous employee's data.
        piCommunicationID = 0
        piPersonID = 0
        piSaluteID = 0
        piGenderID = 0
        psEmployeeNo = ""
        psFullName = ""
        psGivenName = ""
        psSurname = ""
        psIdentityNo = ""
        pyDateBirth = Today
        pyDateJoin = Today
        psEmergencyContact = ""
        psContactPerson = ""
        ptEmployeeNote = ""
        pgEmployeePhoto = Nothing
        pgSignature = Nothing
        pbDataRead = False
        Dim sqlcmd As SqlClient.SqlCommand
        Dim sqLcon As New SqlClient.SqlConnection(fxGetEagleString)
        Dim reader As SqlClient.SqlDataReader
        ' The column order here fixes the ordinals used by the Get calls below; adding or
        ' reordering a column means renumbering them.
        Dim sSelect As String = "SELECT CommunicationID, PersonID, SaluteID, GenderID, EmployeeNo, FullName, GivenName, " & _
                   "Surname, IdentityNo, DateBirth, DateJoin, EmergencyContact, ContactPerson, EmployeeNote, " & _
                   "EmployeePhoto, Signature FROM vEmployee_Communication WHERE EmployeeID= " & EMPLOYEE_ID.ToString
        sqlcmd = New SqlClient.SqlCommand(sSelect, sqLcon)
        Try
            sqLcon.Open()
            reader = sqlcmd.ExecuteReader()
            ' Only the first row is read; any further rows the view returns for this id are
            ' ignored.
            If reader.Read() Then
                With reader
                    piCommunicationID = .GetInt32(0)
                    piPersonID = .GetInt32(1)
                    piSaluteID = .GetInt32(2)
                    piGenderID = .GetInt32(3)
                    psEmployeeNo = .GetString(4)
                    psFullName = .GetString(5)
                    psGivenName = .GetString(6)
                    psSurname = .GetString(7)
                    psIdentityNo = .GetString(8)
                    pyDateBirth = .GetDateTime(9)
                    pyDateJoin = .GetDateTime(10)
                    psEmergencyContact = .GetString(11)
                    psContactPerson = .GetString(12)
                    ptEmployeeNote = .GetString(13)
                    ' GetValue returns the raw column object, so a NULL image comes back as DBNull
                    ' rather than Nothing.
                    pgEmployeePhoto = .GetValue(14)
                    pgSignature = .GetValue(15)
                End With
                ' Set only after all sixteen columns have been copied, so an exception partway
                ' leaves it False even though some fields may already hold new values.
                pbDataRead = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Read Employee"))
        Finally
            sqLcon.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the stored signature bytes, or Nothing when the employee is missing, the column is
    ''' NULL, or the query fails (after a message box).
    ''' </summary>
    Public Function 取員工簽名(ByVal EMPLOYEE_ID As Integer) As Byte()
        Dim sqlcmd As SqlClient.SqlCommand
        Dim sqLcon As New SqlClient.SqlConnection(fxGetEagleString)
        Dim reader As SqlClient.SqlDataReader
        Dim sSelect As String = "SELECT Signature FROM Employee WHERE EmployeeID= " & EMPLOYEE_ID.ToString
        sqlcmd = New SqlClient.SqlCommand(sSelect, sqLcon)
        Try
            sqLcon.Open()
            reader = sqlcmd.ExecuteReader()
            ' The IsDBNull test makes a NULL column return Nothing instead of a DBNull value.
            If reader.Read() AndAlso Not reader.IsDBNull(0) Then
                Return reader.GetValue(0)
            Else
                Return Nothing
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Get Employee's Signature"))
            Return Nothing
        Finally
            sqLcon.Close()
        End Try
    End Function


    ''' <summary>
    ''' Builds a filtered employee list of EmployeeID, FullName and Email and returns it in a
    ''' DataSet table named "dtEmployeeEmail", or Nothing if the query fails.
    ''' </summary>
    Public Function 選員工電郵(ByVal iCountryID As Integer, ByVal ORGANIZATION_ID As Integer, _
                               ByVal sFullName As String, ByVal bDisconEmployee As Boolean, _
                               Optional ByVal ePopMessage As ePOP = ePOP.ALL) As DataSet
        Dim sqLcon As New SqlClient.SqlConnection(fxGetEagleString)
        Dim sqlDa As SqlClient.SqlDataAdapter
        Dim dsEmail As DataSet
        Dim sCountry As String
        ' A country id of 0 means "any country"; every other value adds an equality filter.
        If iCountryID = 0 Then
            sCountry = ""
        Else
            sCountry = " AND CountryID=" & iCountryID.ToString
        End If
        Dim sDisconEmployee, sFullNameSearch, sOrganization As String
        ' Only a negative organisation id drops the filter, so 0 still filters on
        ' OrganizationID=0.
        If ORGANIZATION_ID < 0 Then
            sOrganization = ""
        Else
            sOrganization = " AND OrganizationID=" & ORGANIZATION_ID.ToString
        End If
        ' A blank or all-space name adds no filter; otherwise the name becomes a parameter inside
        ' a contains-style LIKE.
        If sFullName.Trim = "" Then
            sFullNameSearch = ""
        Else
            sFullNameSearch = " AND FullName LIKE N'%' + @FullName + N'%' "
        End If
        ' The discontinued flag always filters, so one call returns either current or discontinued
        ' employees, never both.
        If bDisconEmployee Then
            sDisconEmployee = " AND DisconEmployee=1 "
        Else
            sDisconEmployee = " AND DisconEmployee=0 "
        End If
        Dim sSQL As String
        ' Example: iCountryID=0, ORGANIZATION_ID=5, sFullName="Chan", bDisconEmployee=False gives
        ' WHERE EmployeeID >0 AND OrganizationID=5 AND FullName LIKE N'%' + @FullName + N'%' AND
        ' DisconEmployee=0. DISTINCT removes repeated rows of the three columns.
        sSQL = "SELECT DISTINCT EmployeeID, FullName, Email FROM vEmployee_Communication " & _
               "WHERE EmployeeID >0 " & sCountry & sOrganization & sFullNameSearch & sDisconEmployee
        sqlDa = New SqlClient.SqlDataAdapter(sSQL, sqLcon)
        ' The parameter is added only when the placeholder is in the SQL text; it receives the
        ' untrimmed name, so surrounding spaces stay part of the pattern.
        If sFullNameSearch <> "" Then
            sqlDa.SelectCommand.Parameters.Add("@FullName", SqlDbType.NVarChar, 4000).Value = sFullName
        End If
        dsEmail = New DataSet
        Try
            ' Fill opens and closes the connection itself; the Close in Finally covers the failure
            ' path.
            sqlDa.Fill(dsEmail, "dtEmployeeEmail")
            Return dsEmail
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Select Employee's Email"))
            Return Nothing
        Finally
            sqLcon.Close()
        End Try
    End Function

#End Region

#Region "項目"

    ''' <summary>
    ''' Inserts a new item after checking that its name and number pair, code and barcode are not
    ''' already in use. On success piItemID holds the new id; when the name and number pair already
    ''' exists, piItemID holds the found id.
    ''' </summary>
    Public Sub 增項目(ByVal eUpdateField As eUpdate, ByVal iUnitID As Integer, ByVal iCategoryID As Integer, _
                     ByVal sItemCode As String, ByVal sItemName As String, ByVal sItemNo As String, ByVal bIntangibleItem As Boolean, _
                     Optional ByVal sItemBarCode As String = "", _
                     Optional ByVal tItemFeature As String = "", _
                     Optional ByVal tItemSpecification As String = "", _
                     Optional ByVal tItemNote As String = "", _
                     Optional ByVal gItemPhoto As Byte() = Nothing, _
                     Optional ByVal bDisconItem As Boolean = False, _
                     Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Add Item")
        ' -1 marks "no item"; it is overwritten by the lookup below and restored to -1 if the
        ' insert fails.
        piItemID = -1
        pbSuccess = False
        ' A unit id of 0 is accepted; only negative units, or a blank name or number, are
        ' rejected.
        If iUnitID >= 0 And Not sItemName.Trim = "" And Not sItemNo.Trim = "" Then
            ' A result below 0 from 取證 means no item with this name and number was found, and only
            ' that case goes on to insert.
            piItemID = 取證(eTable.ITEM, sItemName, sItemNo, 0, 0, 0, 0, #1/1/2000#)
            If piItemID < 0 Then
                ' The code and barcode checks run even when these values are empty strings, so an
                ' empty value is checked like any other.
                If Not 查存在(eTable.ITEM, 0, sItemCode, "", 0, 0, 0, 0, #1/1/2000#, eExist.ITEM_CODE) Then
                    If Not 查存在(eTable.ITEM, 0, sItemBarCode, "", 0, 0, 0, 0, #1/1/2000#, eExist.ITEM_BARCODE) Then
                        ' The new id comes from 取下證 and is written explicitly into ItemID rather
                        ' than generated by the INSERT.
                        piItemID = 取下證(eTable.ITEM, 0, eGetInteger.LEAD_ID)
                        Dim sqlcmd As SqlClient.SqlCommand
                        Dim sqLcon As SqlClient.SqlConnection
                        Dim sInsert As New System.Text.StringBuilder
                        ' eUpdate.All fills all thirteen columns; eUpdate.Basic writes seven and
                        ' leaves CategoryID, feature, specification, note, photo and DisconItem to
                        ' whatever the table supplies.
                        Select Case eUpdateField
                            Case eUpdate.All
                                sInsert.Append("INSERT INTO Item (ItemID, UnitID, CategoryID, ItemCode, ItemName, ItemNo, IntangibleItem, ItemBarCode, " & _
                                               "ItemFeature, ItemSpecification, ItemNote, ItemPhoto, DisconItem) VALUES ")
                                sInsert.Append("('" & piItemID.ToString & "', ")
                                sInsert.Append("'" & iUnitID.ToString & "', ")
                                sInsert.Append("'" & iCategoryID.ToString & "', ")
                                sInsert.Append("@ItemCode, ")
                                sInsert.Append("@ItemName, ")
                                sInsert.Append("@ItemNo, ")
                                sInsert.Append("'" & fxBoolToBit(bIntangibleItem) & "', ")
                                sInsert.Append("@ItemBarCode, ")
                                sInsert.Append("@ItemFeature, ")
                                sInsert.Append("@ItemSpecification, ")
                                sInsert.Append("@ItemNote, ")
                                sInsert.Append("@ItemPhoto, ")
                                sInsert.Append("'" & fxBoolToBit(bDisconItem) & "')")
                            Case eUpdate.Basic
                                sInsert.Append("INSERT INTO Item (ItemID, UnitID, ItemCode, ItemName, ItemNo, IntangibleItem, ItemBarCode) VALUES ")
                                sInsert.Append("('" & piItemID.ToString & "', ")
                                sInsert.Append("'" & iUnitID.ToString & "', ")
                                sInsert.Append("@ItemCode, ")
                                sInsert.Append("@ItemName, ")
                                sInsert.Append("@ItemNo, ")
                                sInsert.Append("'" & fxBoolToBit(bIntangibleItem) & "',")
                                sInsert.Append("@ItemBarCode)")
                        End Select
                        sqLcon = New SqlClient.SqlConnection(fxGetEagleString)
                        sqlcmd = New SqlClient.SqlCommand(sInsert.ToString, sqLcon)
                        Try
                            ' The four extra parameters are bound only in All mode because only
                            ' that SQL text contains their placeholders.
                            If eUpdateField = eUpdate.All Then
                                With sqlcmd.Parameters
                                    .Clear()
                                    .Add(New SqlClient.SqlParameter("@ItemPhoto", SqlDbType.Image)).Value = IIf(gItemPhoto Is Nothing, DBNull.Value, gItemPhoto)
                                    .Add("@ItemFeature", SqlDbType.NVarChar).Value = tItemFeature.Trim
                                    .Add("@ItemSpecification", SqlDbType.NVarChar).Value = tItemSpecification.Trim
                                    .Add("@ItemNote", SqlDbType.NVarChar).Value = tItemNote.Trim
                                End With
                            End If
                            ' These four placeholders occur in both insert forms, so they are
                            ' always bound. The barcode is sent as non-Unicode VarChar while the
                            ' other texts are NVarChar.
                            With sqlcmd.Parameters
                                .Add("@ItemCode", SqlDbType.NVarChar).Value = sItemCode.Trim
                                .Add("@ItemName", SqlDbType.NVarChar).Value = sItemName.Trim
                                .Add("@ItemNo", SqlDbType.NVarChar).Value = sItemNo.Trim
                                .Add("@ItemBarCode", SqlDbType.VarChar).Value = sItemBarCode.Trim
                            End With
                            sqLcon.Open()
                            sqlcmd.ExecuteNonQuery()
                            pbSuccess = True
                        Catch ex As Exception
                            ' Clearing the id on failure keeps callers from treating the id from
                            ' 取下證 as a saved item.
                            piItemID = -1
                            Select Case ePopMessage
                                Case ePOP.ALL, ePOP.SYSTEM
                                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                                Case ePOP.THROW_EX
                                    Throw ex
                            End Select
                            加程式錯誤至文件檔("增項目", ex.Message, False)
                        Finally
                            sqLcon.Close()
                        End Try
                    Else
                        MessageBox.Show(譯整段句子("Barcode") & " '" & sItemBarCode & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Else
                    MessageBox.Show(譯整段句子("ItemCode") & " '" & sItemCode & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                ' With NONE or SYSTEM, an existing item is reported silently through pbExist, and
                ' piItemID still holds that item's id; pbSuccess stays False.
                If ePopMessage = ePOP.NONE Or ePopMessage = ePOP.SYSTEM Then
                    pbExist = True
                Else
                    MessageBox.Show(譯整段句子("Item") & " '" & sItemName & " " & sItemNo & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Else
            MessageBox.Show(譯整段句子("Item Name") & " and " & 譯整段句子("Item No") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Updates an existing item. eUpdateField selects which columns change, and the parameter
    ''' binding below must match the placeholders each mode puts into the SQL text.
    ''' </summary>
    Public Sub 改項目(ByVal eUpdateField As eUpdate, ByVal iItemID As Integer, ByVal iUnitID As Integer, ByVal iCategoryID As Integer, _
                    ByVal sItemCode As String, ByVal sItemName As String, ByVal sItemNo As String, ByVal bIntangibleItem As Boolean, _
                    Optional ByVal sItemBarCode As String = "", _
                    Optional ByVal tItemFeature As String = "", _
                    Optional ByVal tItemSpecification As String = "", _
                    Optional ByVal tItemNote As String = "", _
                    Optional ByVal gItemPhoto As Byte() = Nothing, _
                    Optional ByVal bDisconItem As Boolean = False, _
                    Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Correct Item")
        pbSuccess = False
        ' The item id must be positive, the unit non-negative, and the name and number non-blank;
        ' otherwise nothing is checked or written.
        If iItemID > 0 And iUnitID >= 0 And Not sItemName.Trim = "" And Not sItemNo.Trim = "" Then
            If 查存在(eTable.ITEM, iItemID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                ' The three uniqueness lookups run in order (name and number, then code, then
                ' barcode), each with iItemID passed in; the first True result shows its "existed"
                ' message and stops the update.
                If Not 查存在(eTable.ITEM, iItemID, sItemName, sItemNo, 0, 0, 0, 0, #1/1/2000#, eExist.ITEM_NAME_NO) Then
                    If Not 查存在(eTable.ITEM, iItemID, sItemCode, "", 0, 0, 0, 0, #1/1/2000#, eExist.ITEM_CODE) Then
                        If Not 查存在(eTable.ITEM, iItemID, sItemBarCode, "", 0, 0, 0, 0, #1/1/2000#, eExist.ITEM_BARCODE) Then
                            Dim sqlcmd As SqlClient.SqlCommand
                            Dim sqLcon As SqlClient.SqlConnection
                            Dim sUpdate As New System.Text.StringBuilder
                            ' All sets every column; Main leaves out ItemNote and DisconItem;
                            ' Basic changes only UnitID, name, number, IntangibleItem and barcode.
                            Select Case eUpdateField
                                Case eUpdate.All
                                    sUpdate.Append("UPDATE Item SET ")
                                    sUpdate.Append("UnitID='" & iUnitID.ToString & "', ")
                                    sUpdate.Append("CategoryID='" & iCategoryID.ToString & "', ")
                                    sUpdate.Append("ItemCode=@ItemCode, ")
                                    sUpdate.Append("ItemName=@ItemName, ")
                                    sUpdate.Append("ItemNo=@ItemNo, ")
                                    sUpdate.Append("IntangibleItem='" & fxBoolToBit(bIntangibleItem) & "', ")
                                    sUpdate.Append("ItemBarCode=@ItemBarCode, ")
                                    sUpdate.Append("ItemFeature=@ItemFeature, ")
                                    sUpdate.Append("ItemSpecification=@ItemSpecification, ")
                                    sUpdate.Append("ItemNote=@ItemNote, ")
                                    sUpdate.Append("ItemPhoto=@ItemPhoto, ")
                                    sUpdate.Append("DisconItem='" & fxBoolToBit(bDisconItem) & "' ")
                                    sUpdate.Append("WHERE ItemID=" & iItemID.ToString)
                                ' Main still writes ItemPhoto, so passing Nothing in this mode
                                ' clears the stored photo.
                                Case eUpdate.Main
                                    sUpdate.Append("UPDATE Item SET ")
                                    sUpdate.Append("UnitID='" & iUnitID.ToString & "', ")
                                    sUpdate.Append("CategoryID='" & iCategoryID.ToString & "', ")
                                    sUpdate.Append("ItemCode=@ItemCode, ")
                                    sUpdate.Append("ItemName=@ItemName, ")
                                    sUpdate.Append("ItemNo=@ItemNo, ")
                                    sUpdate.Append("IntangibleItem='" & fxBoolToBit(bIntangibleItem) & "', ")
                                    sUpdate.Append("ItemBarCode=@ItemBarCode, ")
                                    sUpdate.Append("ItemFeature=@ItemFeature, ")
                                    sUpdate.Append("ItemSpecification=@ItemSpecification, ")
                                    sUpdate.Append("ItemPhoto=@ItemPhoto ")
                                    sUpdate.Append("WHERE ItemID=" & iItemID.ToString)
                                ' Basic leaves ItemCode unchanged even though the code uniqueness
                                ' check above still ran with sItemCode.
                                Case eUpdate.Basic
                                    sUpdate.Append("UPDATE Item SET ")
                                    sUpdate.Append("UnitID='" & iUnitID.ToString & "', ")
                                    sUpdate.Append("ItemName=@ItemName, ")
                                    sUpdate.Append("ItemNo=@ItemNo, ")
                                    sUpdate.Append("IntangibleItem='" & fxBoolToBit(bIntangibleItem) & "', ")
                                    sUpdate.Append("ItemBarCode=@ItemBarCode ")
                                    sUpdate.Append("WHERE ItemID=" & iItemID.ToString)
                            End Select
                            sqLcon = New SqlClient.SqlConnection(fxGetEagleString)
                            sqlcmd = New SqlClient.SqlCommand(sUpdate.ToString, sqLcon)
                            Try
                                ' Photo, code, feature and specification placeholders appear in
                                ' both All and Main, so they are bound for every mode except
                                ' Basic.
                                If Not eUpdateField = eUpdate.Basic Then
                                    With sqlcmd.Parameters
                                        .Clear()
                                        .Add(New SqlClient.SqlParameter("@ItemPhoto", SqlDbType.Image)).Value = IIf(gItemPhoto Is Nothing, DBNull.Value, gItemPhoto)
                                        .Add("@ItemCode", SqlDbType.NVarChar).Value = sItemCode.Trim
                                        .Add("@ItemFeature", SqlDbType.NVarChar).Value = tItemFeature.Trim
                                        .Add("@ItemSpecification", SqlDbType.NVarChar).Value = tItemSpecification.Trim
                                    End With
                                End If
                                ' ItemNote appears only in the All text; binding it in other modes
                                ' would leave an extra parameter that the statement does not use.
                                If eUpdateField = eUpdate.All Then
                                    sqlcmd.Parameters.Add("@ItemNote", SqlDbType.NVarChar).Value = tItemNote.Trim
                                End If
                                ' Name, number and barcode appear in all three forms, so they are
                                ' bound unconditionally; a placeholder without a bound parameter
                                ' would make SQL Server reject the statement at execution.
                                With sqlcmd.Parameters
                                    .Add("@ItemName", SqlDbType.NVarChar).Value = sItemName.Trim
                                    .Add("@ItemNo", SqlDbType.NVarChar).Value = sItemNo.Trim
                                    .Add("@ItemBarCode", SqlDbType.VarChar).Value = sItemBarCode.Trim
                                End With
                                sqLcon.Open()
                                sqlcmd.ExecuteNonQuery()
                                pbSuccess = True
                            Catch ex As Exception
                                Select Case ePopMessage
                                    Case ePOP.ALL, ePOP.SYSTEM
                                        MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                                    Case ePOP.THROW_EX
                                        Throw ex
                                End Select
                                加程式錯誤至文件檔("改項目", ex.Message, False)
                            Finally
                                sqLcon.Close()
                            End Try
                        Else
                            MessageBox.Show(譯整段句子("Item Barcode") & " '" & sItemBarCode & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    Else
                        MessageBox.Show(譯整段句子("Item Code") & " '" & sItemCode & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Else
                    MessageBox.Show(譯整段句子("Item") & " '" & sItemName & " " & sItemNo & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("ItemID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show(譯整段句子("Item Name") & " and " & 譯整段句子("Item No") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub


#End Region

End Class
