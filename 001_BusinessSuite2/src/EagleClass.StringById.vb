' Looks up one text value for a record id: a table selector and a field selector pick a
' single-column SELECT, which runs against the connection string from fxGetEagleString, and the
' first column of the first row comes back as a string. The method keeps its working values in
' variables declared outside it and rewrites all of them on every call: selEagle holds the query,
' sTableName the caption text, sFailString the fallback and sSubPop the message title. The first
' Select Case only builds the query text, and the second picks the fallback. A connection is
' opened only when the query text is not blank. A missing row or NULL gives the fallback, a blank
' query shows a message and gives the fallback, and a database error is shown, passed to 加程式錯誤至文件檔
' and gives an empty string.
Imports System.Data.SqlClient

Partial Public Class EagleClass

    ''' <summary>
    ''' eStringName defaults to KEY, but SUPPLIER, CUSTOMER, ACCOUNT and FORM have no KEY branch. A
    ''' call such as 取字串_依證(eTable.SUPPLIER, 5) therefore builds no query, shows "Table Not
    ''' available" and returns "".
    ''' </summary>
    Public Function 取字串_依證(ByVal eTableName As eTable, ByVal iLeadID As Integer, Optional ByVal eStringName As eGetString = eGetString.KEY) As String
        ' Clearing the query first is what routes an unmatched table or field selector to the "not
        ' available" branch. Without it, the query left by the previous call would run against the
        ' wrong id.
        selEagle = ""

        ' Each branch appends the id as Integer text, so iLeadID 42 gives "... WHERE NumberID =42"
        ' and a negative id keeps its minus sign. sTableName only feeds the caption built further
        ' down.
        Select Case eTableName

            Case eTable.AUTONUMBER
                sTableName = "AutoNumber"
                selEagle = "SELECT NumberName FROM AutoNumber WHERE NumberID =" + iLeadID.ToString
            Case eTable.OPTIONAL
                sTableName = "Optional"
                selEagle = "SELECT OptionKey FROM Optional WHERE OptionID =" + iLeadID.ToString
            Case eTable.REPORTTYPE
                sTableName = "ReportType"
                selEagle = "SELECT ReportTypeName FROM ReportType WHERE ReportTypeID =" + iLeadID.ToString
            Case eTable.MAILSERVER
                sTableName = "MailServer"
                selEagle = "SELECT MailServerName FROM MailServer WHERE MailServerID =" + iLeadID.ToString
            Case eTable.SALUTE
                sTableName = "Salute"
                selEagle = "SELECT SaluteName FROM Salute WHERE SaluteID =" + iLeadID.ToString
            Case eTable.GENDER
                sTableName = "Gender"
                selEagle = "SELECT GenderName FROM Gender WHERE GenderID =" + iLeadID.ToString
            Case eTable.JOBTITLE
                sTableName = "JobTitle"
                selEagle = "SELECT TitleName FROM JobTitle WHERE TitleID =" + iLeadID.ToString
            Case eTable.DEPARTMENT
                sTableName = "Department"
                selEagle = "SELECT DepartmentName FROM Department WHERE DepartmentID =" + iLeadID.ToString
            Case eTable.CATEGORY
                sTableName = "Category"
                selEagle = "SELECT CategoryName FROM Category WHERE CategoryID =" + iLeadID.ToString
            Case eTable.FIELD
                sTableName = "Field"
                selEagle = "SELECT FieldName FROM Field WHERE FieldID =" + iLeadID.ToString
            Case eTable.COUNTRY
                sTableName = "Country"
                selEagle = "SELECT CountryName FROM Country WHERE CountryID =" + iLeadID.ToString
            Case eTable.STATE
                sTableName = "State"
                selEagle = "SELECT StateName FROM State WHERE StateID =" + iLeadID.ToString
            Case eTable.CITY
                sTableName = "City"
                selEagle = "SELECT CityName FROM City WHERE CityID =" + iLeadID.ToString
            Case eTable.ACCOUNTTYPE
                sTableName = "AccountType"
                selEagle = "SELECT AccountTypeName FROM AccountType WHERE AccountTypeID =" + iLeadID.ToString
            Case eTable.UNIT
                sTableName = "Unit"
                ' The inner Select Case blocks have no Case Else. A field selector a table does
                ' not handle, such as UNIT with CURRENCY_NAME, leaves selEagle empty.
                Select Case eStringName
                    Case eGetString.KEY
                        selEagle = "SELECT UnitSign FROM Unit WHERE UnitID =" + iLeadID.ToString
                    Case eGetString.UNIT_NAME
                        selEagle = "SELECT UnitName FROM Unit WHERE UnitID =" + iLeadID.ToString
                End Select
            Case eTable.CURRENCY
                sTableName = "Currency"
                Select Case eStringName
                    Case eGetString.KEY
                        selEagle = "SELECT Symbol FROM Currency WHERE CurrencyID =" + iLeadID.ToString
                    Case eGetString.CURRENCY_NAME
                        selEagle = "SELECT CurrencyName FROM Currency WHERE CurrencyID =" + iLeadID.ToString
                End Select
            Case eTable.PAYMENT
                sTableName = "Payment"
                selEagle = "SELECT PaymentMode FROM Payment WHERE PaymentID =" + iLeadID.ToString
            Case eTable.SHIP
                sTableName = "Ship"
                selEagle = "SELECT ShipMethod FROM Ship WHERE ShipID =" + iLeadID.ToString
            Case eTable.ORGANIZATION
                sTableName = "Organization"
                Select Case eStringName
                    Case eGetString.KEY
                        selEagle = "SELECT CompanyID FROM Organization WHERE OrganizationID=" + iLeadID.ToString
                    Case eGetString.COMPANY_NAME
                        ' Every organisation field except KEY is read from
                        ' vOrganization_Communication rather than the Organization table. The
                        ' WHERE clause still filters on OrganizationID.
                        selEagle = "SELECT CompanyName FROM vOrganization_Communication WHERE OrganizationID=" + iLeadID.ToString
                    Case eGetString.COMPANY_NAME_BRANCH
                        selEagle = "SELECT CompanyNameBranch FROM vOrganization_Communication WHERE OrganizationID=" + iLeadID.ToString
                    Case eGetString.LOCATION_CONTACT
                        selEagle = "SELECT LocationContact FROM vOrganization_Communication WHERE OrganizationID=" + iLeadID.ToString
                    Case eGetString.MAIL_ADDRESS
                        selEagle = "SELECT MailAddress FROM vOrganization_Communication WHERE OrganizationID=" + iLeadID.ToString
                End Select
            Case eTable.DOCUMENT
                sTableName = "Document"
                selEagle = "SELECT DocumentName FROM Document WHERE DocumentID =" + iLeadID.ToString
            Case eTable.DIRECTORYCONTENT
                sTableName = "DirectoryContent"
                Select Case eStringName
                    Case eGetString.KEY
                        selEagle = "SELECT WebURL FROM DirectoryContent WHERE DirectoryContentID =" + iLeadID.ToString
                    Case eGetString.WEB_TITLE
                        selEagle = "SELECT WebTitle FROM DirectoryContent WHERE DirectoryContentID =" + iLeadID.ToString
                End Select
            Case eTable.SOFTWARE
                sTableName = "Software"
                Select Case eStringName
                    Case eGetString.KEY
                        selEagle = "SELECT SoftwareName FROM Software WHERE SoftwareID =" + iLeadID.ToString
                    Case eGetString.PAD_URL
                        selEagle = "SELECT PADURL FROM Software WHERE SoftwareID =" + iLeadID.ToString
                End Select
            Case eTable.PERSON
                sTableName = "Person"
                Select Case eStringName
                    Case eGetString.KEY
                        selEagle = "SELECT FullName FROM Person WHERE PersonID =" + iLeadID.ToString
                    Case eGetString.MAIL_ADDRESS
                        selEagle = "SELECT MailAddress FROM vPerson_Communication WHERE PersonID=" + iLeadID.ToString
                End Select
            Case eTable.EMPLOYEE
                sTableName = "Employee"
                selEagle = "SELECT EmployeeNo FROM Employee WHERE EmployeeID =" + iLeadID.ToString
            Case eTable.ITEM
                sTableName = "Item"
                Select Case eStringName
                    Case eGetString.KEY
                        ' KEY joins name and number with one space, so ItemName "Bolt" and ItemNo
                        ' "B-10" give "Bolt B-10". Under SQL Server's default setting, a NULL in
                        ' either column makes the whole value NULL, so the fallback is returned.
                        selEagle = "SELECT ItemName + ' ' + ItemNo FROM Item WHERE ItemID =" + iLeadID.ToString
                    Case eGetString.BARCODE
                        selEagle = "SELECT Barcode FROM Item WHERE ItemID =" + iLeadID.ToString
                    Case eGetString.ITEM_NAME
                        selEagle = "SELECT ItemName FROM Item WHERE ItemID =" + iLeadID.ToString
                    Case eGetString.ITEM_NO
                        selEagle = "SELECT ItemNo FROM Item WHERE ItemID =" + iLeadID.ToString
                End Select
            Case eTable.COMPANY
                sTableName = "Company"
                Select Case eStringName
                    Case eGetString.KEY
                        ' KEY appends the branch in brackets, so CompanyName "Alpha" and
                        ' CompanyBranch "East" give "Alpha(East)". A NULL branch makes the value
                        ' NULL under the default setting.
                        selEagle = "SELECT CompanyName + '(' + CompanyBranch + ')' FROM Company WHERE CompanyID =" + iLeadID.ToString
                    Case eGetString.COMPANY_NAME
                        selEagle = "SELECT CompanyName FROM Company WHERE CompanyID =" + iLeadID.ToString
                    Case eGetString.COMPANY_BRANCH
                        selEagle = "SELECT CompanyBranch FROM Company WHERE CompanyID =" + iLeadID.ToString
                    Case eGetString.MAIL_ADDRESS
                        selEagle = "SELECT MailAddress FROM vCompany_Communication WHERE CompanyID=" + iLeadID.ToString
                End Select
            Case eTable.SUPPLIER
                sTableName = "Supplier"
                Select Case eStringName
                    Case eGetString.CURRENCY_NAME
                        ' The inner join returns no row when the supplier's CurrencyID matches no
                        ' Currency row. CURRENCY_NAME then yields the fallback "Dollar" rather
                        ' than an error.
                        selEagle = "SELECT CurrencyName FROM Supplier INNER JOIN Currency ON Supplier.CurrencyID = Currency.CurrencyID WHERE SupplierID=" + iLeadID.ToString
                    Case eGetString.MAIL_ADDRESS
                        selEagle = "SELECT MailAddress FROM vSupplier_Communication WHERE SupplierID=" + iLeadID.ToString
                    Case eGetString.SYMBOL
                        selEagle = "SELECT Symbol FROM Supplier INNER JOIN Currency ON Supplier.CurrencyID = Currency.CurrencyID WHERE SupplierID=" + iLeadID.ToString
                End Select
            Case eTable.CUSTOMER
                sTableName = "Customer"
                Select Case eStringName
                    Case eGetString.CURRENCY_NAME
                        selEagle = "SELECT CurrencyName FROM Customer INNER JOIN Currency ON Customer.CurrencyID = Currency.CurrencyID WHERE CustomerID=" + iLeadID.ToString
                    Case eGetString.MAIL_ADDRESS
                        selEagle = "SELECT MailAddress FROM vCustomer_Communication WHERE CustomerID=" + iLeadID.ToString
                    Case eGetString.SYMBOL
                        selEagle = "SELECT Symbol FROM Customer INNER JOIN Currency ON Customer.CurrencyID = Currency.CurrencyID WHERE CustomerID=" + iLeadID.ToString
                End Select
            Case eTable.ACCOUNT
                sTableName = "Account"
                Select Case eStringName
                    Case eGetString.CURRENCY_NAME
                        selEagle = "SELECT CurrencyName FROM Account INNER JOIN Currency ON Account.CurrencyID = Currency.CurrencyID WHERE AccountID=" + iLeadID.ToString
                    Case eGetString.SYMBOL
                        selEagle = "SELECT Symbol FROM Account INNER JOIN Currency ON Account.CurrencyID = Currency.CurrencyID WHERE AccountID=" + iLeadID.ToString
                End Select
            Case eTable.QUOTATION
                sTableName = "Quotation"
                selEagle = "SELECT QuoteNo FROM Quotation WHERE QuoteID =" + iLeadID.ToString

            Case eTable.MATERIALRECEIVEINSTRUCTION
                sTableName = "MaterialReceiveInstruction"
                selEagle = "SELECT ReceiveNo FROM MaterialReceiveInstruction WHERE ReceiveInstID =" + iLeadID.ToString
            Case eTable.SUPPLIERBILLINSTRUCTION
                sTableName = "SupplierBillInstruction"
                selEagle = "SELECT BillNo FROM SupplierBillInstruction WHERE BillInstID =" + iLeadID.ToString
            Case eTable.MATERIALBUYINSTRUCTION
                sTableName = "MaterialBuyInstruction"
                selEagle = "SELECT BuyNo FROM MaterialBuyInstruction WHERE BuyInstID =" + iLeadID.ToString

            Case eTable.CUSTOMERORDERINSTRUCTION
                sTableName = "CustomerOrderInstruction"
                selEagle = "SELECT OrderNo FROM CustomerOrderInstruction WHERE OrderInstID =" + iLeadID.ToString
            Case eTable.FORM
                sTableName = "Form"
                Select Case eStringName
                    ' FORM answers only FORM_NAME and FORM_FILE, so it needs an explicit field
                    ' selector.
                    Case eGetString.FORM_NAME
                        selEagle = "SELECT FormName FROM Form WHERE FormID=" + iLeadID.ToString
                    Case eGetString.FORM_FILE
                        selEagle = "SELECT FormFile FROM Form WHERE FormID=" + iLeadID.ToString
                End Select

            ' An unlisted table leaves the caption as "Get  Name / No" with a double space. The
            ' empty query sends the call to the message-box branch.
            Case Else
                sTableName = ""
                selEagle = ""
        End Select

        ' The fallback depends only on the field selector, not on the table. For example, a
        ' customer with no row and CURRENCY_NAME returns "Dollar", and SYMBOL returns "$".
        Select Case eStringName
            Case eGetString.CURRENCY_NAME
                sFailString = "Dollar"
            Case eGetString.SYMBOL
                sFailString = "$"
            Case Else
                sFailString = ""
        End Select
        ' The caption is built before any query runs, so the message-box title is ready for both
        ' the "not available" path and the exception path.
        sSubPop = 譯句子("Get " + sTableName + " Name / No")

        ' Trim treats a query made only of spaces the same as an empty one.
        If selEagle.Trim <> "" Then
            ' The connection is created here but opened only inside Try. A failure to open is
            ' therefore caught and reported like any other database error.
            Dim Connect As New SqlConnection(fxGetEagleString), Command As New SqlCommand(selEagle, Connect), DR As SqlDataReader
            Try
                Connect.Open()
                DR = Command.ExecuteReader()

                ' Only the first row is read. If an id matched several rows, the later ones would
                ' be ignored.
                If DR.Read Then
                    ' Checking IsDBNull first keeps a NULL column from being turned into text. A
                    ' NULL returns the fallback, so a currency request still gets "Dollar" or "$".
                    If DR.IsDBNull(0) Then
                        Return sFailString
                    Else
                        ' A number column, such as the organisation's CompanyID, is returned as its text.
                        Return DR.GetValue(0).ToString
                    End If

                Else
                    ' An id with no matching row, for example 0 in a table whose ids start at 1,
                    ' returns the same fallback as a NULL column.
                    Return sFailString
                End If

            Catch ex As Exception
                ' The error is shown to the user before it is passed on to 加程式錯誤至文件檔, with the
                ' same caption as the message-box title.
                MsgBox(ex.Message, MsgBoxStyle.OkOnly, sSubPop)
                加程式錯誤至文件檔(sSubPop, ex.Message, False)
                ' The error path returns an empty string even when the field selector is
                ' CURRENCY_NAME or SYMBOL. Callers cannot tell an error apart from a table whose
                ' fallback is "".
                Return ""
            Finally
                ' Finally runs after each Return inside Try and after the Catch, so the connection
                ' is closed on the success, empty-result and error paths alike.
                Connect.Close()
            End Try
        Else
            ' This branch covers both an unlisted table and a table whose inner Select Case does
            ' not handle the requested field. The caller gets the field's fallback either way.
            MsgBox("Table Not available", MsgBoxStyle.OkOnly, sSubPop)
            Return sFailString
        End If

    End Function

End Class
