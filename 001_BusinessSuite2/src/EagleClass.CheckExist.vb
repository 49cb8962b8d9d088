Imports System
Imports System.Data
Imports System.Math
Imports System.Drawing.Printing
Imports System.Security.Cryptography
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class EagleClass


    Public Function 查存在(ByVal eTableName As eTable, ByVal iLeadID As Integer, _
                         Optional ByVal sKeyText As String = "", _
                         Optional ByVal sSubText As String = "", _
                         Optional ByVal i1stID As Integer = 0, _
                         Optional ByVal i2ndID As Integer = 0, _
                         Optional ByVal i3rdID As Integer = 0, _
                         Optional ByVal i4thID As Integer = 0, _
                         Optional ByVal yDate As Date = #1/1/2000#, _
                         Optional ByVal eExistName As eExist = eExist.LEAD_ID) As Boolean

        ' Each apostrophe is doubled so that it stays inside the N'...' string literals built
        ' below; a key such as Men's Wear becomes Men''s Wear. Both texts are trimmed here. A key
        ' made only of spaces therefore counts as empty in the tests that follow and picks the ID
        ' lookup.
        sKeyText = sKeyText.Replace("'", "''").Trim
        sSubText = sSubText.Replace("'", "''").Trim

        ' Only the first matching row is requested, because the function tests existence only.
        ' sqlLimit stays empty. Both pieces are wrapped around the table-specific text just before
        ' the query runs.
        sqlTOP = " TOP 1 "
        sqlLimit = ""

        Select Case eTableName

            Case eTable.AUTONUMBER
                sTableName = "AutoNumber"
                ' With an empty key this looks up AutoNumber row iLeadID. Otherwise NumberName
                ' must be unique within organization i1stID. Example: when editing row 7, a name
                ' that another row of the same organization uses gives True, while row 7's own
                ' current name does not, because of NumberID <>7.
                If sKeyText.Trim = "" Then
                    selEagle = " * FROM AutoNumber WHERE NumberID =" & iLeadID.ToString
                Else
                    selEagle = " * FROM AutoNumber WHERE NumberID <>" & iLeadID.ToString & _
                        " AND OrganizationID=" & i1stID.ToString & _
                        " AND NumberName= N'" & sKeyText & "' "
                End If

            Case eTable.OPTIONAL
                sTableName = "Optional"
                ' Same two modes as AutoNumber, with OptionKey unique within organization i1stID.
                If sKeyText.Trim = "" Then
                    selEagle = " * FROM Optional WHERE OptionID =" & iLeadID.ToString
                Else
                    selEagle = " * FROM Optional WHERE OptionID <>" & iLeadID.ToString & _
                        " AND OrganizationID=" & i1stID.ToString & _
                        " AND OptionKey= N'" & sKeyText & "' "
                End If

            Case eTable.REPORTTYPE
                sTableName = "ReportType"
                ' ReportType compares only one text column and has no organization filter, so its
                ' names must be unique across the whole table. Salute, Gender, JobTitle,
                ' Department, Category, Field, Country, State, City, AccountType, Unit, Payment
                ' and Ship below follow the same pattern.
                If sKeyText.Trim = "" Then
                    selEagle = " * FROM ReportType WHERE ReportTypeID =" & iLeadID.ToString
                Else
                    selEagle = " * FROM ReportType WHERE ReportTypeID <>" & iLeadID.ToString & _
                        " AND ReportTypeName= N'" & sKeyText & "' "
                End If

            Case eTable.MAILSERVER
                sTableName = "MailServer"
                If sKeyText.Trim = "" Then
                    selEagle = " * FROM MailServer WHERE MailServerID =" & iLeadID.ToString
                Else
                    ' A mail server counts as a duplicate if another row has the same name, or has
                    ' both the same port i1stID and the same URL in sSubText. Example: a new
                    ' server with a different name but with a port and URL equal to an existing
                    ' row still gives True.
                    selEagle = " * FROM MailServer WHERE MailServerID <>" & iLeadID.ToString & _
                        " AND (MailServerName= N'" & sKeyText & "' OR (PortNo=" & _
                        i1stID.ToString & " AND MailServerURL= N'" & sSubText & "')) "
                End If

            Case eTable.SALUTE
                sTableName = "Salute"
                If sKeyText.Trim = "" Then
                    selEagle = " * FROM Salute WHERE SaluteID =" & iLeadID.ToString
                Else
                    selEagle = " * FROM Salute WHERE SaluteID <>" & iLeadID.ToString & _
                        " AND SaluteName= N'" & sKeyText & "' "
                End If

            Case eTable.GENDER
                sTableName = "Gender"
                If sKeyText.Trim = "" Then
                    selEagle = " * FROM Gender WHERE GenderID =" & iLeadID.ToString
                Else
                    selEagle = " * FROM Gender WHERE GenderID <>" & iLeadID.ToString & _
                        " AND GenderName= N'" & sKeyText & "' "
                End If


            Case eTable.JOBTITLE
                sTableName = "JobTitle"
                If sKeyText.Trim = "" Then
                    selEagle = " * FROM JobTitle WHERE TitleID =" & iLeadID.ToString
                Else
                    selEagle = " * FROM JobTitle WHERE TitleID <>" & iLeadID.ToString & _
                        " AND TitleName= N'" & sKeyText & "' "
                End If

            Case eTable.DEPARTMENT
                sTableName = "Department"
                If sKeyText.Trim = "" Then
                    selEagle = " * FROM Department WHERE DepartmentID =" & iLeadID.ToString
                Else
                    selEagle = " * FROM Department WHERE DepartmentID <>" & iLeadID.ToString & _
                        " AND DepartmentName= N'" & sKeyText & "' "
                End If

            Case eTable.CATEGORY
                sTableName = "Category"
                If sKeyText.Trim = "" Then
                    selEagle = " * FROM Category WHERE CategoryID =" & iLeadID.ToString
                Else
                    selEagle = " * FROM Category WHERE CategoryID <>" & iLeadID.ToString & _
                        " AND CategoryName= N'" & sKeyText & "' "
                End If

            Case eTable.FIELD
                sTableName = "Field"
                If sKeyText.Trim = "" Then
                    selEagle = " * FROM Field WHERE FieldID =" & iLeadID.ToString
                Else
                    selEagle = " * FROM Field WHERE FieldID <>" & iLeadID.ToString & _
                        " AND FieldName= N'" & sKeyText & "' "
                End If

            Case eTable.COUNTRY
                sTableName = "Country"
                If sKeyText.Trim = "" Then
                    selEagle = " * FROM Country WHERE CountryID =" & iLeadID.ToString
                Else
                    selEagle = " * FROM Country WHERE CountryID <>" & iLeadID.ToString & _
                        " AND CountryName= N'" & sKeyText & "' "
                End If

            Case eTable.STATE
                sTableName = "State"
                If sKeyText.Trim = "" Then
                    selEagle = " * FROM State WHERE StateID =" & iLeadID.ToString
                Else
                    selEagle = " * FROM State WHERE StateID <>" & iLeadID.ToString & _
                        " AND StateName= N'" & sKeyText & "' "
                End If

            Case eTable.CITY
                sTableName = "City"
                If sKeyText.Trim = "" Then
                    selEagle = " * FROM City WHERE CityID =" & iLeadID.ToString
                Else
                    selEagle = " * FROM City WHERE CityID <>" & iLeadID.ToString & _
                        " AND CityName= N'" & sKeyText & "' "
                End If

            Case eTable.ACCOUNTTYPE
                sTableName = "AccountType"
                If sKeyText.Trim = "" Then
                    selEagle = " * FROM AccountType WHERE AccountTypeID =" & iLeadID.ToString
                Else
                    selEagle = " * FROM AccountType WHERE AccountTypeID <>" & iLeadID.ToString & _
                        " AND AccountTypeName= N'" & sKeyText & "' "
                End If

            Case eTable.UNIT
                sTableName = "Unit"
                If sKeyText.Trim = "" Then
                    selEagle = " * FROM Unit WHERE UnitID =" & iLeadID.ToString
                Else
                    selEagle = " * FROM Unit WHERE UnitID <>" & iLeadID.ToString & _
                        " AND UnitSign= N'" & sKeyText & "' "
                End If

            Case eTable.CURRENCY
                sTableName = "Currency"
                If sKeyText.Trim = "" Then
                    selEagle = " * FROM Currency WHERE CurrencyID =" & iLeadID.ToString
                Else
                    ' Symbol and name must both match another row. A second currency with the same
                    ' symbol but a different name is not a duplicate.
                    selEagle = " * FROM Currency WHERE CurrencyID <>" & iLeadID.ToString & _
                        " AND Symbol= N'" & sKeyText & "' AND CurrencyName= N'" & sSubText & "' "
                End If

            Case eTable.FOREX
                sTableName = "Forex"
                ' Here the mode is chosen by i1stID, the CurrencyID, and not by the key text. A
                ' rate is a duplicate when another row has the same currency and the same start
                ' date, taken from yDate with its time part dropped.
                If i1stID = 0 Then
                    selEagle = " * FROM Forex WHERE RateID =" & iLeadID.ToString
                Else
                    selEagle = " * FROM Forex WHERE RateID <>" & iLeadID.ToString & _
                        " AND CurrencyID='" & i1stID.ToString & _
                        "' AND RateWEFrom='" & yDate.Date.ToString("yyy-MM-dd") & "' "
                End If

            Case eTable.PAYMENT
                sTableName = "Payment"
                If sKeyText.Trim = "" Then
                    selEagle = " * FROM Payment WHERE PaymentID =" & iLeadID.ToString
                Else
                    selEagle = " * FROM Payment WHERE PaymentID <>" & iLeadID.ToString & _
                        " AND PaymentMode= N'" & sKeyText & "' "
                End If

            Case eTable.SHIP
                sTableName = "Ship"
                If sKeyText.Trim = "" Then
                    selEagle = " * FROM Ship WHERE ShipID =" & iLeadID.ToString
                Else
                    selEagle = " * FROM Ship WHERE ShipID <>" & iLeadID.ToString & _
                        " AND ShipMethod= N'" & sKeyText & "' "
                End If

            Case eTable.ORGANIZATION
                sTableName = "Organization"
                ' With a nonzero i1stID, any other organization whose CompanyID is i1stID gives
                ' True, so the check rejects a second organization for the same company. The key
                ' text plays no part for this table.
                If i1stID = 0 Then
                    selEagle = " * FROM Organization WHERE OrganizationID =" & iLeadID.ToString
                Else
                    selEagle = " * FROM Organization WHERE OrganizationID <>" & iLeadID.ToString & _
                        " AND CompanyID='" & i1stID.ToString & "' "
                End If

            Case eTable.DOCUMENT
                sTableName = "Document"
                If sKeyText.Trim = "" Then
                    ' With an empty key, eExistName picks the column. LEAD_ID looks up document
                    ' iLeadID. REPORT_ID uses i1stID and i2ndID instead and ignores iLeadID.
                    Select Case eExistName
                        Case eExist.LEAD_ID
                            selEagle = " * FROM Document WHERE DocumentID =" & iLeadID.ToString
                        Case eExist.REPORT_ID
                            ' With i2ndID at 0 this asks whether document i1stID exists. Otherwise
                            ' the result is True only when document i2ndID exists and differs from
                            ' i1stID. Example: 3 and 5 test document 5, while 5 and 5 always give
                            ' False.
                            If i2ndID = 0 Then
                                selEagle = " * FROM Document WHERE DocumentID =" & i1stID.ToString
                            Else
                                selEagle = " * FROM Document WHERE DocumentID <>" & i1stID.ToString & _
                                        " AND DocumentID =" & i2ndID.ToString
                            End If
                    End Select
                Else
                    ' Document names must be unique across all documents, with no organization
                    ' filter.
                    selEagle = " * FROM Document WHERE DocumentID <>" & iLeadID.ToString & _
                        " AND DocumentName= N'" & sKeyText & "' "
                End If

            Case eTable.DIRECTORYCONTENT
                sTableName = "DirectoryContent"
                If sKeyText.Trim = "" Then
                    selEagle = " * FROM DirectoryContent WHERE WebID =" & iLeadID.ToString
                Else
                    ' A web entry is a duplicate only when both its URL and its title match
                    ' another row; the same URL with another title is allowed.
                    selEagle = " * FROM DirectoryContent WHERE WebID <>" & iLeadID.ToString & _
                        " AND WebURL= N'" & sKeyText & "' AND WebTitle= N'" & sSubText & "' "
                End If

            Case eTable.SOFTWARE
                sTableName = "Software"
                If sKeyText.Trim = "" Then
                    selEagle = " * FROM Software WHERE SoftwareID =" & iLeadID.ToString
                Else
                    ' Software follows the same rule: the name and the PAD URL must match
                    ' together.
                    selEagle = " * FROM Software WHERE SoftwareID <>" & iLeadID.ToString & _
                        " AND SoftwareName= N'" & sKeyText & "' AND PADURL= N'" & sSubText & "' "
                End If


            Case eTable.COMMUNICATION
                sTableName = "Communication"
                ' Communication has only the ID lookup. The key texts and the other IDs are not
                ' used.
                selEagle = " * FROM Communication WHERE CommunicationID =" & iLeadID.ToString

            Case eTable.PERSON
                sTableName = "Person"
                ' For Person the mode depends only on eExistName, not on whether the key is empty.
                Select Case eExistName
                    Case eExist.LEAD_ID
                        selEagle = " * FROM Person WHERE PersonID =" & iLeadID.ToString
                    Case eExist.FULL_NAME
                        sStringName = "FullName"
                        ' A person is a duplicate by full name, or by identity number. The
                        ' IdentityNo <>'' test means an empty sSubText never matches. Rows without
                        ' an identity number are therefore compared by full name only.
                        selEagle = " * FROM Person WHERE PersonID <>" & iLeadID.ToString & _
                                    " AND (FullName= N'" & sKeyText & "' OR (IdentityNo <>'' AND IdentityNo= N'" & sSubText & "')) "
                    Case eExist.USER_NAME
                        sStringName = "UserName"
                        ' User names must be unique across every person row.
                        selEagle = " * FROM Person WHERE PersonID <>" & iLeadID.ToString & _
                                    " AND UserName= N'" & sKeyText & "' "
                End Select

            Case eTable.EMPLOYEE
                sTableName = "Employee"
                ' There are three modes. The ID lookup runs when the key is empty and i1stID is 0.
                ' EmployeeNo uniqueness is checked when only a key is given. When i1stID is
                ' nonzero, the check asks whether person i1stID already has another employee row
                ' in organization i2ndID, whatever the key.
                If sKeyText.Trim = "" And i1stID = 0 Then
                    selEagle = " * FROM Employee WHERE EmployeeID =" & iLeadID.ToString
                ElseIf i1stID = 0 Then
                    selEagle = " * FROM Employee WHERE EmployeeID <>" & iLeadID.ToString & _
                        " AND EmployeeNo= N'" & sKeyText & "' "
                Else
                    selEagle = " * FROM Employee WHERE EmployeeID <>" & iLeadID.ToString & _
                        " AND PersonID=" & i1stID.ToString & " AND OrganizationID=" & i2ndID.ToString
                End If

            Case eTable.ITEM
                sTableName = "Item"
                ' For Item the mode depends only on eExistName.
                Select Case eExistName
                    Case eExist.LEAD_ID
                        selEagle = " * FROM Item WHERE ItemID =" & iLeadID.ToString
                    Case eExist.ITEM_NAME_NO
                        ' Name and number must both match, so the same item name with another
                        ' number is allowed.
                        selEagle = " * FROM Item WHERE ItemID <>" & iLeadID.ToString & _
                            " AND ItemName= N'" & sKeyText & "' AND ItemNo= N'" & sSubText & "' "
                    Case eExist.ITEM_CODE
                        ' The ItemCode<>'' guard means an empty code never matches. Example: an
                        ' empty sKeyText yields ItemCode<>'' AND ItemCode='', which no row meets,
                        ' so items without a code never clash with one another.
                        selEagle = " * FROM Item WHERE ItemID <>" & iLeadID.ToString & _
                            " AND (ItemCode<>'' AND ItemCode= N'" & sKeyText & "') "
                    Case eExist.ITEM_BARCODE
                        ' The barcode uses the same guard, so blank barcodes never count as
                        ' duplicates.
                        selEagle = " * FROM Item WHERE ItemID <>" & iLeadID.ToString & _
                            " AND (ItemBarCode<>'' AND ItemBarCode='" & sKeyText & "') "
                End Select

            Case eTable.MATERIAL
                sTableName = "Material"
                ' Material, and Product below, share this rule. With i1stID set, another row for
                ' item i1stID in organization i2ndID is a duplicate.
                If i1stID = 0 Then
                    selEagle = " * FROM Material WHERE MaterialID =" & iLeadID.ToString
                Else
                    selEagle = " * FROM Material WHERE MaterialID <>" & iLeadID.ToString & _
                        " AND ItemID=" & i1stID.ToString & _
                        " AND OrganizationID=" & i2ndID.ToString
                End If

            Case eTable.PRODUCT
                sTableName = "Product"
                If i1stID = 0 Then
                    selEagle = " * FROM Product WHERE ProductID =" & iLeadID.ToString
                Else
                    selEagle = " * FROM Product WHERE ProductID <>" & iLeadID.ToString & _
                        " AND ItemID=" & i1stID.ToString & _
                        " AND OrganizationID=" & i2ndID.ToString
                End If

            Case eTable.COMPANY
                sTableName = "Company"
                If sKeyText.Trim = "" Then
                    selEagle = " * FROM Company WHERE CompanyID =" & iLeadID.ToString
                Else
                    selEagle = " * FROM Company WHERE CompanyID <>" & iLeadID.ToString & _
                        " AND CompanyName= N'" & sKeyText & "' AND CompanyBranch= N'" & sSubText & "' "
                End If

            Case eTable.BANK
                sTableName = "Bank"
                If i1stID = 0 Then
                    ' Bank, and Supplier and Customer below, use the same pattern with CompanyID
                    ' i1stID and OrganizationID i2ndID. A company already held in that role within
                    ' the same organization gives True.
                    selEagle = " * FROM Bank WHERE BankID =" & iLeadID.ToString
                Else
                    selEagle = " * FROM Bank WHERE BankID <>" & iLeadID.ToString & _
                        " AND CompanyID=" & i1stID.ToString & _
                        " AND OrganizationID=" & i2ndID.ToString
                End If

            Case eTable.SUPPLIER
                sTableName = "Supplier"
                If i1stID = 0 Then
                    selEagle = " * FROM Supplier WHERE SupplierID =" & iLeadID.ToString
                Else
                    selEagle = " * FROM Supplier WHERE SupplierID <>" & iLeadID.ToString & _
                        " AND CompanyID=" & i1stID.ToString & _
                        " AND OrganizationID=" & i2ndID.ToString
                End If

            Case eTable.CUSTOMER
                sTableName = "Customer"
                If i1stID = 0 Then
                    selEagle = " * FROM Customer WHERE CustomerID =" & iLeadID.ToString
                Else
                    selEagle = " * FROM Customer WHERE CustomerID <>" & iLeadID.ToString & _
                        " AND CompanyID=" & i1stID.ToString & _
                        " AND OrganizationID=" & i2ndID.ToString
                End If

            Case eTable.USERLEVEL
                sTableName = "UserLevel"
                ' The lookup goes by PersonID, so iLeadID here is a person, not a UserLevel row
                ' key.
                selEagle = " * FROM UserLevel WHERE PersonID =" & iLeadID.ToString

            Case eTable.sysusers
                sTableName = "SysUsers"
                ' sysusers is the SQL Server catalog view of database users and roles. Its name
                ' column is compared with sKeyText, and iLeadID is not used.
                selEagle = " * FROM sysusers WHERE name ='" & sKeyText & "' "

            Case eTable.PRINTSETTING
                sTableName = "PrintSetting"
                ' With i1stID at 0 the key is ReportObjectID iLeadID. Otherwise i1stID is a
                ' ReportID, and eExistName picks the check.
                If i1stID = 0 Then
                    selEagle = " * FROM PrintSetting WHERE ReportObjectID =" & iLeadID.ToString
                Else
                    Select Case eExistName
                        Case eExist.LEAD_ID
                            ' An object name must be unique within one combination of report
                            ' i1stID, document i2ndID and organization i3rdID. The same name may
                            ' appear again for another document or organization.
                            selEagle = " * FROM PrintSetting WHERE ReportObjectID <>" & iLeadID.ToString & _
                            " AND ReportObject= N'" & sKeyText & "' AND ReportID=" & i1stID.ToString & _
                            " AND DocumentID=" & i2ndID.ToString & " AND OrganizationID=" & i3rdID.ToString
                        Case eExist.REPORT_ID
                            ' REPORT_ID asks whether any setting uses report i1stID. With i2ndID
                            ' set, it asks whether report i2ndID has settings while differing from
                            ' i1stID, traced the same way as for Document above.
                            If i2ndID = 0 Then
                                selEagle = " * FROM PrintSetting WHERE ReportID =" & i1stID.ToString
                            Else
                                selEagle = " * FROM PrintSetting WHERE ReportID <>" & i1stID.ToString & _
                                        " AND ReportID =" & i2ndID.ToString
                            End If
                    End Select
                End If

            Case eTable.ACCOUNT
                sTableName = "Account"
                ' REPORT_ID takes this branch even when i1stID is nonzero, because i1stID then
                ' holds the ReportID. With LEAD_ID and i1stID at 0 it is the plain ID lookup.
                If i1stID = 0 OrElse eExistName = eExist.REPORT_ID Then
                    Select Case eExistName
                        Case eExist.LEAD_ID
                            selEagle = " * FROM Account WHERE AccountID =" & iLeadID.ToString
                        Case eExist.REPORT_ID
                            If i2ndID = 0 Then
                                selEagle = " * FROM Account WHERE ReportID =" & i1stID.ToString
                            Else
                                selEagle = " * FROM Account WHERE ReportID <>" & i1stID.ToString & _
                                        " AND ReportID =" & i2ndID.ToString
                            End If
                    End Select
                Else
                    ' This branch runs when i1stID is set and the mode is not REPORT_ID. Name and
                    ' number must both match another account of company i1stID in organization
                    ' i2ndID.
                    selEagle = " * FROM Account WHERE AccountID <>" & iLeadID.ToString & _
                        " AND CompanyID=" & i1stID.ToString & _
                        " AND OrganizationID=" & i2ndID.ToString & _
                        " AND AccountName= N'" & sKeyText & "' AND AccountNo= N'" & sSubText & "' "
                End If

            Case eTable.INCHARGE
                sTableName = "Incharge"
                If i1stID = 0 Then
                    selEagle = " * FROM Incharge WHERE InchargeID=" & iLeadID.ToString
                Else
                    ' All four IDs must match for a duplicate: person, company, department and
                    ' title. The same person may hold another title or department.
                    selEagle = " * FROM Incharge WHERE InchargeID<>" & iLeadID.ToString & _
                            " AND PersonID=" & i1stID.ToString & _
                            " AND CompanyID=" & i2ndID.ToString & _
                            " AND DepartmentID=" & i3rdID.ToString & _
                            " AND TitleID=" & i4thID.ToString
                End If

            Case eTable.JOBPOSITION
                sTableName = "JobPosition"
                Select Case eExistName
                    Case eExist.LEAD_ID
                        If i1stID = 0 Then
                            selEagle = " * FROM JobPosition WHERE PositionID=" & iLeadID.ToString
                        Else
                            ' Only rows whose OldPosition is '0' are compared. A matching row with
                            ' any other OldPosition value does not make this check True.
                            selEagle = " * FROM JobPosition WHERE PositionID<>" & iLeadID.ToString & _
                                " AND EmployeeID=" & i1stID.ToString & _
                                " AND DepartmentID=" & i2ndID.ToString & _
                                " AND TitleID=" & i3rdID.ToString & _
                                " AND OldPosition='0' "
                        End If

                    Case eExist.EMPLOYEE_ID
                        ' EMPLOYEE_ID asks whether employee i1stID has any position row at all;
                        ' iLeadID is ignored.
                        selEagle = " * FROM JobPosition WHERE EmployeeID=" & i1stID.ToString
                End Select

            Case eTable.QUOTATION
                sTableName = "Quotation"
                If sKeyText.Trim = "" Then
                    selEagle = " * FROM Quotation WHERE QuoteID =" & iLeadID.ToString
                Else
                    ' Quote numbers are unique per supplier i1stID, so the same number under
                    ' another supplier is allowed.
                    selEagle = " * FROM Quotation WHERE QuoteID <>" & iLeadID.ToString & _
                        " AND QuoteNo= N'" & sKeyText & "' AND SupplierID=" & i1stID.ToString
                End If

            Case eTable.UNITCOST
                sTableName = "UnitCost"
                Select Case eExistName
                    Case eExist.LEAD_ID
                        selEagle = " * FROM UnitCost WHERE CostID =" & iLeadID.ToString
                    Case eExist.QUOTE_ID
                        ' QUOTE_ID is True when quote i1stID has any cost row other than iLeadID.
                        ' Example: with iLeadID 12, a quote whose only cost row is 12 gives False.
                        selEagle = " * FROM UnitCost WHERE CostID <>" & iLeadID.ToString & _
                                " AND QuoteID=" & i1stID.ToString
                End Select

            Case eTable.OFFER
                sTableName = "Offer"
                If sKeyText.Trim = "" Then
                    selEagle = " * FROM Offer WHERE OfferID =" & iLeadID.ToString
                Else
                    selEagle = " * FROM Offer WHERE OfferID <>" & iLeadID.ToString & _
                        " AND OfferNo= N'" & sKeyText & "' "
                End If

            Case eTable.UNITPRICE
                sTableName = "UnitPrice"
                Select Case eExistName
                    Case eExist.LEAD_ID
                        selEagle = " * FROM UnitPrice WHERE PriceID =" & iLeadID.ToString
                    Case eExist.OFFER_ID
                        ' Prices follow the same rule under offer i1stID.
                        selEagle = " * FROM UnitPrice WHERE PriceID <>" & iLeadID.ToString & _
                                " AND OfferID=" & i1stID.ToString
                End Select

            Case eTable.PRODUCTCONTENT
                sTableName = "ProductContent"
                Select Case eExistName
                    Case eExist.LEAD_ID
                        If i1stID = 0 Then
                            selEagle = " * FROM ProductContent WHERE ProductContentID =" & iLeadID.ToString
                        Else
                            ' A product may list each material once: another row with product
                            ' i1stID and material i2ndID is a duplicate.
                            selEagle = " * FROM ProductContent WHERE ProductContentID <>" & iLeadID.ToString & _
                                " AND ProductID=" & i1stID.ToString & _
                                " AND MaterialID=" & i2ndID.ToString
                        End If

                    Case eExist.MATERIAL_ID
                        ' MATERIAL_ID, and PRODUCT_ID below, ask whether any content row other
                        ' than iLeadID refers to material or product i1stID.
                        selEagle = " * FROM ProductContent WHERE ProductContentID <>" & iLeadID.ToString & _
                                " AND MaterialID=" & i1stID.ToString
                    Case eExist.PRODUCT_ID
                        selEagle = " * FROM ProductContent WHERE ProductContentID <>" & iLeadID.ToString & _
                                " AND ProductID=" & i1stID.ToString
                End Select

            Case eTable.PRODUCTPAGE
                sTableName = "ProductPage"
                ' ProductPage, like PurchaseOrder, MaterialReceive, MaterialBuy, CustomerOrder,
                ' DeliveryOrder, CustomerInvoice and ProductSale, has only the ID lookup.
                selEagle = " * FROM ProductPage WHERE ProductPageID =" & iLeadID.ToString


            Case eTable.PURCHASEORDERINSTRUCTION
                sTableName = "PurchaseOrderInstruction"
                If sKeyText.Trim = "" Then
                    selEagle = " * FROM PurchaseOrderInstruction WHERE PurchaseInstID =" & iLeadID.ToString
                Else
                    ' Purchase numbers are unique across all purchase instructions. Receive, buy,
                    ' bill and customer order numbers below are unique only within the supplier or
                    ' customer given in i1stID.
                    selEagle = " * FROM PurchaseOrderInstruction WHERE PurchaseInstID <>" & iLeadID.ToString & _
                        " AND PurchaseNo= N'" & sKeyText & "' "
                End If

            Case eTable.PURCHASEORDER
                sTableName = "PurchaseOrder"
                selEagle = " * FROM PurchaseOrder WHERE PurchaseID =" & iLeadID.ToString

            Case eTable.MATERIALRECEIVEINSTRUCTION
                sTableName = "MaterialReceiveInstruction"
                If sKeyText.Trim = "" Then
                    selEagle = " * FROM MaterialReceiveInstruction WHERE ReceiveInstID =" & iLeadID.ToString
                Else
                    selEagle = " * FROM MaterialReceiveInstruction WHERE ReceiveInstID <>" & iLeadID.ToString & _
                        " AND ReceiveNo= N'" & sKeyText & "' AND SupplierID=" & i1stID.ToString
                End If

            Case eTable.MATERIALRECEIVE
                sTableName = "MaterialReceive"
                selEagle = " * FROM MaterialReceive WHERE ReceiveID =" & iLeadID.ToString

            Case eTable.WAREHOUSE
                sTableName = "Warehouse"
                ' The Warehouse mode is chosen by the two IDs. When either is nonzero, another row
                ' with the same receive i1stID and buy i2ndID pair is a duplicate. Example: i1stID
                ' 4 with i2ndID 0 looks for ReceiveID 4 together with BuyID 0.
                If i1stID = 0 And i2ndID = 0 Then
                    selEagle = " * FROM Warehouse WHERE WarehouseID =" & iLeadID.ToString
                Else
                    selEagle = " * FROM Warehouse WHERE WarehouseID <>" & iLeadID.ToString & _
                        " AND ReceiveID=" & i1stID.ToString & _
                        " AND BuyID=" & i2ndID.ToString
                End If

            Case eTable.SUPPLIERBILLINSTRUCTION
                sTableName = "SupplierBillInstruction"
                ' A yDate left at its default selects the first two modes. With any other yDate,
                ' the third mode asks whether supplier i1stID has any bill instruction with
                ' PaymentDate on or before yDate. The key and iLeadID are then ignored.
                If sKeyText.Trim = "" And yDate = #1/1/2000# Then
                    selEagle = " * FROM SupplierBillInstruction WHERE BillInstID =" & iLeadID.ToString
                ElseIf yDate = #1/1/2000# Then
                    selEagle = " * FROM SupplierBillInstruction WHERE BillInstID <>" & iLeadID.ToString & _
                        " AND BillNo= N'" & sKeyText & "' AND SupplierID=" & i1stID.ToString
                Else
                    selEagle = " * FROM SupplierBillInstruction WHERE SupplierID=" & i1stID.ToString & _
                        " AND PaymentDate<='" & yDate.Date.ToString("yyy-MM-dd") & "' "
                End If

            Case eTable.SUPPLIERBILL
                sTableName = "SupplierBill"
                If i1stID = 0 Then
                    selEagle = " * FROM SupplierBill WHERE BillID =" & iLeadID.ToString
                Else
                    ' With i1stID set, this asks whether any bill exists for receive i1stID,
                    ' ignoring iLeadID.
                    selEagle = " * FROM SupplierBill WHERE ReceiveID=" & i1stID.ToString
                End If

            Case eTable.MATERIALBUYINSTRUCTION
                sTableName = "MaterialBuyInstruction"
                If sKeyText.Trim = "" Then
                    selEagle = " * FROM MaterialBuyInstruction WHERE BuyInstID =" & iLeadID.ToString
                Else
                    selEagle = " * FROM MaterialBuyInstruction WHERE BuyInstID <>" & iLeadID.ToString & _
                        " AND BuyNo= N'" & sKeyText & "' AND SupplierID=" & i1stID.ToString
                End If

            Case eTable.MATERIALBUY
                sTableName = "MaterialBuy"
                selEagle = " * FROM MaterialBuy WHERE BuyID =" & iLeadID.ToString

            Case eTable.CUSTOMERORDERINSTRUCTION
                sTableName = "CustomerOrderInstruction"
                If sKeyText.Trim = "" Then
                    selEagle = " * FROM CustomerOrderInstruction WHERE OrderInstID =" & iLeadID.ToString
                Else
                    selEagle = " * FROM CustomerOrderInstruction WHERE OrderInstID <>" & iLeadID.ToString & _
                        " AND OrderNo= N'" & sKeyText & "' AND CustomerID=" & i1stID.ToString
                End If

            Case eTable.CUSTOMERORDER
                sTableName = "CustomerOrder"
                selEagle = " * FROM CustomerOrder WHERE OrderID =" & iLeadID.ToString

            Case eTable.DELIVERYORDERINSTRUCTION
                sTableName = "DeliveryOrderInstruction"
                If sKeyText.Trim = "" Then
                    selEagle = " * FROM DeliveryOrderInstruction WHERE DeliveryInstID =" & iLeadID.ToString
                Else
                    selEagle = " * FROM DeliveryOrderInstruction WHERE DeliveryInstID <>" & iLeadID.ToString & _
                        " AND DeliveryNo= N'" & sKeyText & "' "
                End If

            Case eTable.DELIVERYORDER
                sTableName = "DeliveryOrder"
                selEagle = " * FROM DeliveryOrder WHERE DeliveryID =" & iLeadID.ToString

            Case eTable.PRODUCTSTORE
                sTableName = "ProductStore"
                ' Product stores use the same pair rule as Warehouse, with DeliveryID and SaleID.
                If i1stID = 0 And i2ndID = 0 Then
                    selEagle = " * FROM ProductStore WHERE ProductStoreID =" & iLeadID.ToString
                Else
                    selEagle = " * FROM ProductStore WHERE ProductStoreID <>" & iLeadID.ToString & _
                        " AND DeliveryID=" & i1stID.ToString & _
                        " AND SaleID=" & i2ndID.ToString
                End If

            Case eTable.CUSTOMERINVOICEINSTRUCTION
                sTableName = "CustomerInvoiceInstruction"
                If sKeyText.Trim = "" Then
                    selEagle = " * FROM CustomerInvoiceInstruction WHERE InvoiceInstID =" & iLeadID.ToString
                Else
                    selEagle = " * FROM CustomerInvoiceInstruction WHERE InvoiceInstID <>" & iLeadID.ToString & _
                        " AND InvoiceNo= N'" & sKeyText & "' "
                End If

            Case eTable.CUSTOMERINVOICE
                sTableName = "CustomerInvoice"
                selEagle = " * FROM CustomerInvoice WHERE InvoiceID =" & iLeadID.ToString

            Case eTable.PRODUCTSALEINSTRUCTION
                sTableName = "ProductSaleInstruction"
                If sKeyText.Trim = "" Then
                    selEagle = " * FROM ProductSaleInstruction WHERE SaleInstID =" & iLeadID.ToString
                Else
                    selEagle = " * FROM ProductSaleInstruction WHERE SaleInstID <>" & iLeadID.ToString & _
                        " AND SaleNo= N'" & sKeyText & "' "
                End If

            Case eTable.PRODUCTSALE
                sTableName = "ProductSale"
                selEagle = " * FROM ProductSale WHERE SaleID =" & iLeadID.ToString

            Case eTable.DIRECTORYLIST
                sTableName = "DirectoryList"
                If sKeyText.Trim = "" Then
                    selEagle = " * FROM DirectoryList WHERE DirectoryListID =" & iLeadID.ToString
                Else
                    ' With % on both sides, LIKE matches the key anywhere in the URL, so key abc
                    ' matches xabcy. Any % or _ typed in the key also acts as a wildcard.
                    selEagle = " * FROM DirectoryList WHERE DirectoryListID <>" & iLeadID.ToString & _
                        " AND DirectoryURL LIKE N'%" & sKeyText & "%' "
                End If

            Case eTable.DIRECTORYRECORD
                sTableName = "DirectoryRecord"
                If i1stID = 0 Then
                    ' With i1stID at 0, LEAD_ID looks up record iLeadID, and WEB_ID asks whether
                    ' web entry iLeadID has any record. Otherwise a record is a duplicate when
                    ' list i1stID, web entry i2ndID and the date part of yDate all match.
                    Select Case eExistName
                        Case eExist.LEAD_ID
                            selEagle = " * FROM DirectoryRecord WHERE DirectoryAddID =" & iLeadID.ToString
                        Case eExist.WEB_ID
                            selEagle = " * FROM DirectoryRecord WHERE WebID =" & iLeadID.ToString
                    End Select
                Else
                    selEagle = " * FROM DirectoryRecord WHERE DirectoryAddID <>" & iLeadID.ToString & _
                        " AND DirectoryListID=" & i1stID.ToString & _
                        " AND WebID=" & i2ndID.ToString & _
                        " AND DirectoryAddDate='" & yDate.Date.ToString("yyy-MM-dd") & "' "
                End If


            Case eTable.SOFTWARESITELIST
                sTableName = "SoftwareSiteList"
                If sKeyText.Trim = "" Then
                    selEagle = " * FROM SoftwareSiteList WHERE SoftwareSiteID =" & iLeadID.ToString
                Else
                    ' Only a trailing % is added here, so the key must be a prefix of the site
                    ' URL.
                    selEagle = " * FROM SoftwareSiteList WHERE SoftwareSiteID <>" & iLeadID.ToString & _
                        " AND SoftwareSiteURL LIKE N'" & sKeyText & "%' "
                End If

            Case eTable.SOFTWARERECORD
                sTableName = "SoftwareRecord"
                ' Software records follow the same rules as directory records, with SOFTWARE_ID
                ' treating iLeadID as a SoftwareID.
                If i1stID = 0 Then
                    Select Case eExistName
                        Case eExist.LEAD_ID
                            selEagle = " * FROM SoftwareRecord WHERE SoftwareAddID =" & iLeadID.ToString
                        Case eExist.SOFTWARE_ID
                            selEagle = " * FROM SoftwareRecord WHERE SoftwareID =" & iLeadID.ToString
                    End Select
                Else
                    selEagle = " * FROM SoftwareRecord WHERE SoftwareAddID <>" & iLeadID.ToString & _
                        " AND SoftwareSiteID=" & i1stID.ToString & _
                        " AND SoftwareID=" & i2ndID.ToString & _
                        " AND SoftwareAddDate='" & yDate.Date.ToString("yyy-MM-dd") & "' "
                End If


            Case eTable.VOUCHER
                sTableName = "Voucher"
                If sKeyText.Trim = "" Then
                    selEagle = " * FROM Voucher WHERE VoucherID =" & iLeadID.ToString
                Else
                    selEagle = " * FROM Voucher WHERE VoucherID <>" & iLeadID.ToString & _
                        " AND VoucherNo= N'" & sKeyText & "' "
                End If

            Case eTable.REMITTANCE
                sTableName = "Remittance"
                ' A remittance is a duplicate when another row links the same from and to
                ' transactions, i1stID and i2ndID.
                If i1stID = 0 And i2ndID = 0 Then
                    selEagle = " * FROM Remittance WHERE RemitID =" & iLeadID.ToString
                Else
                    selEagle = " * FROM Remittance WHERE RemitID <>" & iLeadID.ToString & _
                        " AND FromTransactID=" & i1stID.ToString & _
                        " AND ToTransactID=" & i2ndID.ToString
                End If

            Case eTable.TRANSACT
                sTableName = "Transact"
                If sKeyText.Trim = "" Then
                    selEagle = " * FROM Transact WHERE TransactID =" & iLeadID.ToString
                Else
                    selEagle = " * FROM Transact WHERE TransactID <>" & iLeadID.ToString & _
                        " AND TransactNo= N'" & sKeyText & "' "
                End If

            Case eTable.INSTALMENT
                sTableName = "Instalment"
                If i1stID = 0 And i2ndID = 0 Then
                    selEagle = " * FROM Instalment WHERE InstalmentID =" & iLeadID.ToString
                Else
                    ' i1stID is matched against either side of an instalment, and the <>0 guards
                    ' keep zero transaction IDs from matching. i2ndID only takes part in choosing
                    ' the mode and is not placed in the query.
                    selEagle = " * FROM Instalment WHERE InstalmentID <>" & iLeadID.ToString & _
                        " AND ((FromTransactID <>0 AND FromTransactID=" & i1stID.ToString & ") OR " & _
                        "(ToTransactID <>0 AND ToTransactID=" & i1stID.ToString & ")) "
                End If

            Case eTable.DEVICE
                sTableName = "Device"
                ' Empty key and sub text mean an ID lookup. A key that is neither empty nor the
                ' all-zero UUID is compared with UUID. In all other cases the ProcessorID in
                ' sSubText is compared.
                If sKeyText.Trim = "" And sSubText.Trim = "" Then
                    selEagle = " * FROM Device WHERE DeviceID =" & iLeadID.ToString
                ElseIf sKeyText.Trim <> "" And sKeyText.Trim <> "00000000-0000-0000-0000-000000000000" Then
                    selEagle = " * FROM Device WHERE DeviceID <>" & iLeadID.ToString & _
                        " AND UUID ='" & sKeyText & "' "
                Else
                    selEagle = " * FROM Device WHERE DeviceID <>" & iLeadID.ToString & _
                        " AND ProcessorID ='" & sSubText & "' "
                End If

            Case eTable.FORM
                sTableName = "Form"
                If sKeyText.Trim = "" Then
                    selEagle = " * FROM Form WHERE FormID =" & iLeadID.ToString
                Else
                    ' With a key, FORM_NAME_FILE finds a duplicate when another form has the same
                    ' name or the same file, either one being enough. MENU_TEXT compares only the
                    ' menu text.
                    Select Case eExistName
                        Case eExist.FORM_NAME_FILE
                            selEagle = " * FROM Form WHERE FormID <>" & iLeadID.ToString & _
                                " AND (FormName= N'" & sKeyText & "' OR  FormFile= N'" & sSubText & "') "
                        Case eExist.MENU_TEXT
                            selEagle = " * FROM Form WHERE FormID <>" & iLeadID.ToString & _
                                " AND MenuText= N'" & sKeyText & "' "
                    End Select
                End If

            Case eTable.REPORT
                sTableName = "Report"
                If sKeyText.Trim = "" Then
                    selEagle = " * FROM Report WHERE ReportID =" & iLeadID.ToString
                Else
                    ' A report clashes with another when either its name or its file matches.
                    selEagle = " * FROM Report WHERE ReportID <>" & iLeadID.ToString & _
                        " AND (ReportName= N'" & sKeyText & "' OR ReportFile= N'" & sSubText & "') "
                End If

            Case eTable.HELPTIP
                sTableName = "HelpTip"
                If sKeyText.Trim = "" Then
                    ' iLeadID is not used for help tips. i1stID is the FormID, and an empty key
                    ' asks whether that form has any tip at all.
                    selEagle = " * FROM HelpTip WHERE FormID=" & i1stID.ToString
                Else
                    selEagle = " * FROM HelpTip WHERE ControlName= N'" & sKeyText & "' AND FormID=" & i1stID.ToString
                End If

            Case eTable.TRANSLATE
                sTableName = "Translate"
                ' Translate has no ID lookup. It asks whether control sKeyText already has a row
                ' in organization i1stID.
                selEagle = " * FROM Translate WHERE ControlName= N'" & sKeyText & "' AND OrganizationID=" & i1stID.ToString

            ' For an unknown table both values are cleared, so the check below shows a message
            ' instead of running a query.
            Case Else
                sTableName = ""
                selEagle = ""
        End Select

        ' The title is built from the sTableName set by the chosen case, and is used for both the
        ' message boxes and the error log below.
        sSubPop = 譯句子("Verify " & sTableName & " Existance")
        ' An empty query shows a message and returns False without opening a connection.
        If selEagle.Trim = "" Then
            MsgBox("Table Not available", MsgBoxStyle.OkOnly, sSubPop)
            Return False
        End If
        ' Each case builds only the text after SELECT. Example: " * FROM Unit WHERE UnitID =4"
        ' becomes "SELECT  TOP 1  * FROM Unit WHERE UnitID =4".
        selEagle = "SELECT " & sqlTOP & selEagle & sqlLimit

        ' Each call opens its own connection from fxGetEagleString and closes it in Finally.
        Dim bbsConn As SqlConnection = New SqlConnection(fxGetEagleString)
        Dim bbsComm As SqlCommand = New SqlCommand(selEagle, bbsConn)
        Dim bbsRead As SqlDataReader

        '-----執行SQL指令-------
        Try
            bbsConn.Open()
            ' Only whether a row comes back matters; no column of the reader is read.
            bbsRead = bbsComm.ExecuteReader()

            '-----判斷資料是否存在-----
            If bbsRead.Read() Then
                Return True
            Else
                Return False
            End If


        Catch ex As Exception
            ' An error is shown, passed to 加程式錯誤至文件檔, and reported as False. The caller therefore
            ' gets the same result as for a row that does not exist.
            MsgBox(ex.Message, , sSubPop)
            加程式錯誤至文件檔(sSubPop, ex.Message, False)
            Return False
        Finally
            ' Finally also runs on each Return inside Try, so the connection is closed on every
            ' path.
            bbsConn.Close()
        End Try

    End Function


End Class
