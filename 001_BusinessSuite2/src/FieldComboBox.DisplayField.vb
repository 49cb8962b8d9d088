' Maps a chosen eField value to a SQL SELECT text in selEagle and to a MaxLength limit for the
' combo box's editable text. The setter only builds the text and runs no query, so whatever reads
' selEagle does the loading. Filter members such as fsFindORGANIZATION_ID and fsFindDiscon, and
' Date.Today in two cases, are read at the moment the property is set. They must hold their
' intended values before DisplayField is assigned, and it must be assigned again after they
' change. Most queries end with an OR on ID 0, so a row with ID 0, if present, comes back beside
' the filtered rows.
Imports System.Text
Imports System.ComponentModel

Partial Public Class FieldComboBox
    Inherits ComboBox

#Region " Public Enumerator Property "
    ''' <summary>
    ''' Write-only designer property, listed under the _Configure category with the shown
    ''' description. Assigning it records the choice in _DisplayField and runs one branch below.
    ''' There is no getter, so other code must read _DisplayField for the current choice. An eField
    ''' value with no matching Case leaves both selEagle and MaxLength as they were.
    ''' </summary>
    <Description("Select field to display"), Category("_Configure")> _
    Public WriteOnly Property DisplayField() As eField
        Set(ByVal Value As eField)
            ' Used only by the DepartmentWithEmployee branch; every other branch concatenates
            ' strings directly.
            Dim sb As New StringBuilder
            ' Stored before the Select, so the field is updated even when no branch matches or a
            ' branch leaves selEagle unchanged.
            Me._DisplayField = Value
            ' Each branch pairs a MaxLength, which in a ComboBox caps the characters a user can
            ' type into the edit portion, with the SQL for that lookup. PurchaseNoBillPaymentDone,
            ' OrderNoCollectionDone and OrderNoInvoiceInstPrint set no MaxLength, so they keep
            ' whatever limit an earlier assignment left.
            Select Case Value
                Case eField.AccessLevel
                    Me.MaxLength = 15
                    ' Here fsFindLicenseFor follows WHERE directly, with no base condition before
                    ' it, so for the statement to parse it must supply a complete condition on its
                    ' own.
                    selEagle = "SELECT AccessID, UserLevel FROM AccessLevel WHERE " & fsFindLicenseFor & _
                                " ORDER BY AccessID"

                Case eField.Salute
                    Me.MaxLength = 15
                    ' Salute, Gender, Field and Category have no WHERE and no ORDER BY, so every
                    ' row comes back in whatever order the database returns.
                    selEagle = "SELECT SaluteID, SaluteName FROM Salute"

                Case eField.Gender
                    Me.MaxLength = 15
                    selEagle = "SELECT GenderID, GenderName FROM Gender"

                Case eField.Field
                    Me.MaxLength = 50
                    selEagle = "SELECT FieldID, FieldName FROM Field"

                Case eField.FieldWithCompany
                    Me.MaxLength = 50
                    ' The appended fragments sit between the base test and the trailing OR. SQL
                    ' gives AND higher precedence than OR, so any AND conditions they add group
                    ' with FieldID >0. The statement then reads (FieldID >0 AND ...) OR FieldID
                    ' =0, and the zero row survives every filter. The same shape recurs in most
                    ' branches below.
                    selEagle = "SELECT DISTINCT FieldID, FieldName FROM vFieldWithCompany WHERE FieldID >0 " & _
                                fsFindCompanyGroup & fsFindDisconMasters & fsFindByMasterORGANIZATION_ID & " OR FieldID =0"

                Case eField.Category
                    Me.MaxLength = 50
                    selEagle = "SELECT CategoryID, CategoryName FROM Category"

                Case eField.CategoryWithItem
                    Me.MaxLength = 50
                    selEagle = "SELECT DISTINCT CategoryID, CategoryName FROM vCategoryWithItem WHERE CategoryID >0 " & _
                                fsFindItemGroup & fsFindDisconMasters & fsFindByMasterORGANIZATION_ID & " OR CategoryID =0"

                Case eField.CountryWithCompany
                    Me.MaxLength = 100
                    ' The country variants differ only in the view queried and in which
                    ' organisation and discontinued filters are appended. All sort by CountryName.
                    selEagle = "SELECT DISTINCT CountryID, CountryName FROM vCountryWithCompany WHERE CountryID >0 " & _
                                fsFindCompanyGroup & fsFindDisconMasters & fsFindByMasterORGANIZATION_ID & " OR CountryID =0 ORDER BY CountryName"

                Case eField.CountryWithEmployee
                    Me.MaxLength = 100
                    selEagle = "SELECT DISTINCT CountryID, CountryName FROM vCountryWithEmployee WHERE CountryID >0 " & _
                                fsFindDiscon & fsFindORGANIZATION_ID & " OR CountryID =0 ORDER BY CountryName"

                Case eField.CountryWithPerson
                    Me.MaxLength = 100
                    selEagle = "SELECT DISTINCT CountryID, CountryName FROM vCountryWithPerson WHERE CountryID >0 " & _
                                fsFindDiscon & fsFindByMasterORGANIZATION_ID & " OR CountryID =0 ORDER BY CountryName"

                Case eField.CountryName
                    Me.MaxLength = 100
                    ' Plain lookup tables use >= 0 instead of the >0 ... OR =0 pattern. With
                    ' nothing appended in between, both return the same rows, ID 0 included.
                    selEagle = "SELECT CountryID, CountryName FROM Country WHERE CountryID >= 0 ORDER BY CountryName"

                Case eField.StateName
                    Me.MaxLength = 100
                    selEagle = "SELECT StateID, StateName FROM State WHERE StateID >= 0 ORDER BY StateName"

                Case eField.CityName
                    Me.MaxLength = 100
                    selEagle = "SELECT CityID, CityName FROM City WHERE CityID >= 0 ORDER BY CityName"

                Case eField.DepartmentName
                    Me.MaxLength = 50
                    selEagle = "SELECT DepartmentID, DepartmentName FROM Department WHERE DepartmentID >= 0 ORDER BY DepartmentName"

                Case eField.DepartmentWithEmployee
                    Me.MaxLength = 50
                    ' DISTINCT runs over four columns, including OrganizationID and
                    ' DisconEmployee. A department therefore appears once per distinct combination
                    ' of those values among its employees, not once per department. For example,
                    ' staff in two organisations can yield two rows unless the appended filters
                    ' narrow it.
                    sb.Append("SELECT DISTINCT Department.DepartmentID, Department.DepartmentName, Employee.OrganizationID, Employee.DisconEmployee ")
                    ' The inner joins drop departments with no job position tied to an employee.
                    ' The trailing OR Department.DepartmentID=0 is applied after the joins, so the
                    ' zero department appears only if it too has such a link.
                    sb.Append("FROM Department INNER JOIN JobPosition ON Department.DepartmentID = JobPosition.DepartmentID " & _
                              "INNER JOIN Employee ON JobPosition.EmployeeID = Employee.EmployeeID ")
                    sb.Append("WHERE Department.DepartmentID >0 " & fsFindDiscon & fsFindORGANIZATION_ID & _
                              " OR Department.DepartmentID=0 ORDER BY Department.DepartmentName")
                    selEagle = sb.ToString

                Case eField.TitleName
                    Me.MaxLength = 50
                    selEagle = "SELECT TitleID, TitleName FROM JobTitle WHERE TitleID >= 0 ORDER BY TitleName"

                Case eField.TitleWithEmployee
                    Me.MaxLength = 50
                    selEagle = "SELECT DISTINCT TitleID, TitleName FROM vTitleWithEmployee WHERE TitleID >0 " & fsFindDiscon & _
                               fsFindORGANIZATION_ID & " OR TitleID=0 ORDER BY TitleName"

                Case eField.FormTypeName
                    Me.MaxLength = 50
                    ' CAST to Char(2) pads one-digit IDs with a trailing space. FormTypeID 5 named
                    ' Sales gives '5  - Sales' with two spaces, while 12 gives '12 - Sales'. The
                    ' result is a third column beside the raw ID and name.
                    selEagle = "SELECT FormTypeID, FormTypeName, CAST(FormTypeID AS Char(2)) + ' - ' + FormTypeName AS FormTypeIDName " & _
                               "FROM FormType WHERE FormTypeID >= 0 ORDER BY FormTypeID "

                Case eField.ReportTypeName
                    Me.MaxLength = 50
                    selEagle = "SELECT ReportTypeID, ReportTypeName FROM ReportType " & _
                            "WHERE ReportTypeID >= 0 ORDER BY ReportTypeName "

                Case eField.AccountTypeName
                    Me.MaxLength = 50
                    selEagle = "SELECT AccountTypeID, AccountTypeName FROM AccountType " & _
                            "WHERE AccountTypeID >= 0 ORDER BY AccountTypeName "

                Case eField.AccountTypeWithAccount
                    Me.MaxLength = 50
                    selEagle = "SELECT DISTINCT AccountTypeID, AccountTypeName FROM vAccountTypeWithAccount WHERE AccountTypeID >0 " & _
                               fsFindDiscon & fsFindORGANIZATION_ID & " OR AccountTypeID =0 ORDER BY AccountTypeName "

                Case eField.SoftwareGroup
                    Me.MaxLength = 15
                    selEagle = "SELECT SoftwareGroupID, SoftwareGroupName FROM SoftwareGroup ORDER BY SoftwareGroupName "

                Case eField.SoftwareCategory
                    Me.MaxLength = 15
                    selEagle = "SELECT SoftwareCategoryID, SoftwareCategoryName FROM SoftwareCategory ORDER BY SoftwareCategoryName "

                Case eField.UnitSign
                    Me.MaxLength = 10
                    ' fsFindUnitID is appended after the base test and before ORDER BY, with no OR
                    ' on ID 0, so whatever it filters applies to every row.
                    selEagle = "SELECT UnitID, UnitSign, UnitName FROM Unit WHERE UnitID >= 0 " & fsFindUnitID & _
                               " ORDER BY UnitID "

                Case eField.CurrencyName
                    Me.MaxLength = 50
                    ' Currency and Payment return a third column (CurrencyName, PaymentTerm)
                    ' beside the ID and shown text, and both sort by ID rather than by name.
                    selEagle = "SELECT CurrencyID, Symbol, CurrencyName FROM Currency WHERE CurrencyID >= 0 ORDER BY CurrencyID "

                Case eField.PaymentMode
                    Me.MaxLength = 50
                    selEagle = "SELECT PaymentID, PaymentMode, PaymentTerm FROM Payment WHERE PaymentID >= 0 ORDER BY PaymentID "

                Case eField.ShipMethod
                    Me.MaxLength = 50
                    selEagle = "SELECT ShipID, ShipMethod FROM Ship WHERE ShipID >= 0 ORDER BY ShipID"

                Case eField.OrganizationWithPerson
                    Me.MaxLength = 205
                    ' This lookup has no OR on ID 0. With >= 0 as the base test, the zero row is
                    ' kept only if it passes all five appended filters.
                    selEagle = "SELECT DISTINCT OrganizationID, CompanyNameBranch, CompanyNameRegistration FROM " & _
                                "vOrganizationWithPerson WHERE OrganizationID >= 0 " & fsFindORGANIZATION_ID & fsFindDiscon & _
                                fsFindDisconMasters & fsFindMasterPersonID & fsFindPersonGroup & " ORDER BY OrganizationID "

                Case eField.Company
                    Me.MaxLength = 205
                    ' Seven columns come back: branch name, code, plain name, branch, website and
                    ' registration text for each company, all in one result. The zero row is added
                    ' after all six filters through the trailing OR.
                    selEagle = "SELECT DISTINCT CompanyID, CompanyNameBranch, CompanyCode, CompanyName, CompanyBranch, WebSite, " & _
                                "CompanyNameRegistrationNo FROM vCompany_Communication WHERE CompanyID > 0 " & fsFindCompanyGroup & _
                                fsFindByMasterORGANIZATION_ID & fsFindDisconMasters & fsFindWebSite & fsFindDiscon & " OR CompanyID =0 ORDER BY CompanyNameBranch "
                Case eField.Person
                    Me.MaxLength = 135
                    ' There is no ORDER BY here, unlike PersonForAllOrganization below, so row
                    ' order is left to the database. The extra ID columns tie each person to
                    ' incharge, organisation, bank, supplier, customer and employee records.
                    ' fsFindSupplierID and fsFindCustomerID are appended only in this branch.
                    selEagle = "SELECT DISTINCT PersonID, InchargeComID, OrganizationComID, BankID, SupplierID, CustomerID, " & _
                                "EmployeeOrgID, FullName, FullNameIdentity, SaluteSurname, SaluteFullName, SurnameSalute, " & _
                                "FullNameSalute, GivenNameSurname, SurnameGivenName FROM vPerson_Incharge_Employee " & _
                                "WHERE PersonID > 0 " & fs濾PersonGroup & fsFindByMasterORGANIZATION_ID & fsFindMasterCompanyID & _
                                fsFindSupplierID & fsFindCustomerID & fsFindORGANIZATION_ID & fsFindDisconMasters & fsFindDiscon & " OR PersonID =0 "


                Case eField.PersonForAllOrganization
                    Me.MaxLength = 135
                    ' Same view as Person, but with fewer columns, without the supplier and
                    ' customer filters, and sorted by FullName.
                    selEagle = "SELECT DISTINCT PersonID, FullName, FullNameIdentity, SaluteSurname, SaluteFullName, " & _
                               "SurnameSalute, FullNameSalute, GivenNameSurname, SurnameGivenName FROM vPerson_Incharge_Employee " & _
                                "WHERE PersonID > 0 " & fs濾PersonGroup & fsFindByMasterORGANIZATION_ID & fsFindMasterCompanyID & fsFindORGANIZATION_ID & fsFindDisconMasters & _
                                fsFindDiscon & " OR PersonID =0 ORDER BY FullName "

                Case eField.Bank
                    Me.MaxLength = 205
                    ' Bank rows carry OrganizationID and CommunicationID alongside the name
                    ' columns. Only the organisation and discontinued filters are appended.
                    selEagle = "SELECT BankID, CommunicationID, OrganizationID, CompanyNameBranch, CompanyCode, CompanyName, " & _
                                "CompanyBranch FROM vBank_Communication WHERE BankID > 0 " & fsFindORGANIZATION_ID & fsFindDiscon & _
                                " OR BankID =0 ORDER BY CompanyNameBranch "

                Case eField.CompanyWithAccount
                    Me.MaxLength = 205
                    ' Only fsFindORGANIZATION_ID narrows this list; no discontinued filter is
                    ' appended.
                    selEagle = "SELECT DISTINCT CompanyID, CompanyNameBranch, OrganizationID FROM vCompanyWithAccount " & _
                               "WHERE CompanyID >0 " & fsFindORGANIZATION_ID & " OR CompanyID =0 " & _
                               "ORDER BY CompanyNameBranch "

                Case eField.AccountNo
                    Me.MaxLength = 120
                    ' Six filter members are chained: cheque book, currency, company group,
                    ' discontinued and two organisation filters. The account list narrows by
                    ' whatever each of them contributes when the property is set.
                    selEagle = "SELECT DISTINCT AccountID, CompanyID, OrganizationComID, AccountTypeID, ReportID, " & _
                              "OrganizationID, AccountNo , AccountCodeNo, AccountNameNo, CompanyCodeAccountNameNo, " & _
                              "Repay, ChequeBook FROM vAccount_Company " & _
                              "WHERE AccountID > 0 " & fsFindChequeBook & fsFindCurrencyID & fsFindCompanyGroup & _
                              fsFindDiscon & fsFindORGANIZATION_ID & fsFindByMasterORGANIZATION_ID & _
                              " OR AccountID =0 ORDER BY AccountCodeNo "

                Case eField.AccountWithTransact
                    Me.MaxLength = 120
                    selEagle = "SELECT AccountID, CompanyID, AccountTypeID, ReportID, CompanyCodeAccountNo, " & _
                               "AccountCodeNo, AccountNameNo, CompanyCodeAccountNameNo " & _
                               "FROM vAccountWithTransact WHERE AccountID > 0 " & fsFindDiscon & fsFindORGANIZATION_ID & " OR AccountID =0 " & _
                               "ORDER BY AccountCodeNo "

                Case eField.Employee
                    Me.MaxLength = 135
                    selEagle = "SELECT EmployeeID, GenderID, TitleID, CommunicationID, EmployeeNoName, EmployeeNameIdentity, " & _
                                "EmployeeNo, FullName, GenderName " & _
                                "FROM vEmployee_Communication WHERE EmployeeID > 0 " & fsFindDiscon & fsFindORGANIZATION_ID & _
                                " OR EmployeeID =0 "

                Case eField.Position
                    Me.MaxLength = 135
                    ' LTRIM removes the leading space when DepartmentName is empty, so '' + ' ' +
                    ' 'Clerk' shows as 'Clerk' rather than ' Clerk'.
                    selEagle = "SELECT PositionID, EmployeeID, LTRIM(DepartmentName + ' ' + TitleName) AS DepartmentTitleName " & _
                                "FROM vJobPosition_Employee WHERE PositionID > 0 " & fsFindDiscon & fsFindORGANIZATION_ID & _
                                " OR PositionID =0 "

                Case eField.FormName
                    Me.MaxLength = 50
                    selEagle = "SELECT FormID, FormTypeID, FormName, FormFile FROM Form " & _
                               "WHERE FormID >= 0 OR FormID =0  ORDER BY FormName"

                Case eField.ReportName
                    Me.MaxLength = 50
                    ' fsFindReportTypeID and fsFindShowReport sit only on the left of the OR, so
                    ' ReportID 0 stays listed whatever they select.
                    selEagle = "SELECT ReportID, ReportName, ReportFile, ReportTypeID FROM Report WHERE ReportID >= 0 " & fsFindReportTypeID & fsFindShowReport & " OR ReportID =0 ORDER BY ReportName "

                Case eField.Document
                    Me.MaxLength = 50
                    selEagle = "SELECT DocumentID, DocumentName, ReportID FROM Document WHERE DocumentID >= 0 ORDER BY DocumentName"

                Case eField.DirectoryContent
                    Me.MaxLength = 205
                    ' With bUseXML True, this branch sets only MaxLength and leaves selEagle
                    ' holding whatever query was set before. The Software branch behaves the same
                    ' way.
                    If bUseXML = False Then
                        selEagle = "SELECT WebID, WebURL, WebTitle FROM DirectoryContent WHERE WebID >= 0 " & fsFindORGANIZATION_ID
                    End If

                Case eField.Software
                    Me.MaxLength = 205
                    If bUseXML = False Then
                        selEagle = "SELECT SoftwareID, PADURL, SoftwareName FROM Software WHERE SoftwareID >= 0 " & fsFindORGANIZATION_ID
                    End If

                Case eField.Supplier
                    Me.MaxLength = 205
                    selEagle = "SELECT SupplierID, CommunicationID, CompanyNameBranch, CompanyCode, CompanyName, FieldID FROM " & _
                                "vSupplier_Communication WHERE SupplierID > 0 " & fsFindORGANIZATION_ID & fsFindDiscon & _
                                " OR SupplierID =0 ORDER BY CompanyNameBranch "

                Case eField.SupplierWithQuote
                    Me.MaxLength = 205
                    ' The as-at date and expiry filters combine with the organisation filter.
                    ' There is no ORDER BY here, unlike the CustomerWithOffer counterpart.
                    selEagle = "SELECT DISTINCT SupplierID, FieldID, CompanyNameBranch, CompanyName FROM vSupplierWithQuote " & _
                               "WHERE SupplierID > 0 " & fsFindDateAsAt & fsFindExpired & fsFindORGANIZATION_ID & " OR SupplierID =0 "
                Case eField.SupplierWithQuotePurchase
                    Me.MaxLength = 205
                    ' Date.Today is formatted and embedded as a quoted literal, so the comparison
                    ' uses the day the property was set, not the day the query runs. A supplier
                    ' qualifies if a quote is valid today or later, or has expired while its
                    ' purchase is neither printed nor cleared. The second parenthesised group adds
                    ' rows matching the as-at date and organisation filters. For example, a quote
                    ' valid until yesterday whose purchase instruction is already printed fails
                    ' the first group.
                    selEagle = "SELECT DISTINCT SupplierID, FieldID, CompanyNameBranch, CompanyName FROM vSupplierWithQuotePurchase " & _
                               "WHERE SupplierID > 0 AND (((QuoteWETill >='" & Date.Today.ToString("yyy-MM-dd") & "' OR (QuoteWETill <'" & Date.Today.ToString("yyy-MM-dd") & "' AND PurchaseInstPrint =0 AND PurchaseInstClear =0)) " & fsFindORGANIZATION_ID & ") OR (" & fsFindDateAsAt & fsFindORGANIZATION_ID & ")) " & _
                               "OR SupplierID =0 ORDER BY CompanyNameBranch "

                Case eField.SupplierWithPurchase
                    Me.MaxLength = 205
                    ' Each stage variant appends its own mix of fsFindPrint, fsFindClear,
                    ' fsFindDone and fsFindBill. All keep the same SupplierID, FieldID and two
                    ' name columns, so their results share one shape.
                    selEagle = "SELECT DISTINCT SupplierID, FieldID, CompanyNameBranch, CompanyName FROM vSupplierWithPurchase " & _
                                "WHERE SupplierID > 0 " & fsFindPrint & fsFindClear & fsFindORGANIZATION_ID & " OR SupplierID =0 " & _
                                "ORDER BY CompanyNameBranch "

                Case eField.SupplierWithPurchaseUnBill
                    Me.MaxLength = 205
                    ' Keeps printed purchases that are either uncleared or cleared without a
                    ' completed bill. A printed, cleared row with InstBillDone 1 is dropped. A row
                    ' with InstBillDone NULL is kept, because NULL would fail an = 0 test on its
                    ' own.
                    selEagle = "SELECT DISTINCT SupplierID, FieldID, CompanyNameBranch, CompanyName FROM vSupplierWithPurchaseUnBill " & _
                                "WHERE SupplierID > 0 AND PurchaseInstPrint =1 AND (PurchaseInstClear =0 OR (PurchaseInstClear =1 AND (InstBillDone=0 OR InstBillDone IS NULL))) " & _
                                fsFindORGANIZATION_ID & " OR SupplierID =0 " & _
                                "ORDER BY CompanyNameBranch "

                Case eField.SupplierWithReceive
                    Me.MaxLength = 205
                    selEagle = "SELECT DISTINCT SupplierID, FieldID, CompanyNameBranch, CompanyName FROM vSupplierWithReceive " & _
                                "WHERE SupplierID > 0 " & fsFindReceive & fsFindDone & fsFindORGANIZATION_ID & " OR SupplierID =0 " & _
                                "ORDER BY CompanyNameBranch "

                Case eField.SupplierWithReceiveUnPaid
                    Me.MaxLength = 205
                    selEagle = "SELECT DISTINCT SupplierID, FieldID, CompanyNameBranch, CompanyName FROM vSupplierWithReceiveUnPaid " & _
                                "WHERE SupplierID > 0 " & fsFindDone & fsFindORGANIZATION_ID & " OR SupplierID =0 " & _
                                "ORDER BY CompanyNameBranch "

                Case eField.SupplierWithBuy
                    Me.MaxLength = 205
                    selEagle = "SELECT DISTINCT SupplierID, FieldID, CompanyNameBranch, CompanyName FROM vSupplierWithBuy " & _
                                "WHERE SupplierID > 0 " & fsFindDone & fsFindORGANIZATION_ID & " OR SupplierID =0 " & _
                                "ORDER BY CompanyNameBranch "

                Case eField.SupplierWithDiscrepancy
                    Me.MaxLength = 205
                    ' All four discrepancy action filters are chained with the clear and
                    ' organisation filters, so a supplier is listed only when its rows pass each
                    ' of them as they stand at set time.
                    selEagle = "SELECT DISTINCT SupplierID, FieldID, CompanyNameBranch, CompanyName FROM vSupplierWithDiscrepancy " & _
                       "WHERE SupplierID > 0 " & fsFindClear & fsFindToDebitCredit & fsFindToReturn & fsFindToDispose & fsFindToReplace & fsFindORGANIZATION_ID & " OR SupplierID =0 " & _
                       "ORDER BY CompanyNameBranch "

                Case eField.SupplierWithDiscrepancyUnPaid
                    Me.MaxLength = 205
                    ' BillPaymentDone IS NULL is tested beside = 0 because NULL never equals 0;
                    ' rows with no payment value yet would otherwise be dropped.
                    selEagle = "SELECT DISTINCT SupplierID, FieldID, CompanyNameBranch, CompanyName FROM vSupplierWithDiscrepancyUnPaid " & _
                       "WHERE SupplierID > 0 AND (BillPaymentDone =0 OR BillPaymentDone IS NULL) " & fsFindToDebitCredit & fsFindToReturn & fsFindToDispose & fsFindToReplace & fsFindORGANIZATION_ID & " OR SupplierID =0 " & _
                       "ORDER BY CompanyNameBranch "

                Case eField.SupplierWithReturn
                    Me.MaxLength = 205
                    selEagle = "SELECT DISTINCT SupplierID, FieldID, CompanyNameBranch, CompanyName FROM vSupplierWithReturn " & _
                                "WHERE SupplierID > 0 " & fsFindPrint & fsFindClear & fsFindORGANIZATION_ID & " OR SupplierID =0 " & _
                                "ORDER BY CompanyNameBranch "

                Case eField.SupplierWithBillDebit
                    Me.MaxLength = 205
                    selEagle = "SELECT DISTINCT SupplierID, FieldID, CompanyNameBranch, CompanyName FROM vSupplierWithBillDebit " & _
                               "WHERE SupplierID >0 " & fsFindPrint & fsFindDone & fsFindBill & fsFindORGANIZATION_ID & " OR SupplierID =0 " & _
                               "ORDER BY CompanyNameBranch "

                Case eField.Customer
                    Me.MaxLength = 205
                    selEagle = "SELECT CustomerID, CommunicationID, CompanyNameBranch, CompanyCode, CompanyName, FieldID FROM " & _
                                "vCustomer_Communication WHERE CustomerID > 0 " & fsFindORGANIZATION_ID & fsFindDiscon & _
                                " OR CustomerID =0 ORDER BY CompanyNameBranch "

                Case eField.CustomerWithSale
                    Me.MaxLength = 205
                    selEagle = "SELECT DISTINCT CustomerID, FieldID, CompanyNameBranch, CompanyName FROM vCustomerWithSale " & _
                            "WHERE CustomerID > 0 " & fsFindPrint & fsFindDone & fsFindORGANIZATION_ID & " OR CustomerID =0 " & _
                            "ORDER BY CompanyNameBranch "

                Case eField.CustomerWithOffer
                    Me.MaxLength = 205
                    selEagle = "SELECT DISTINCT CustomerID, FieldID, CompanyNameBranch, CompanyName FROM vCustomerWithOffer " & _
                               "WHERE CustomerID > 0 " & fsFindDateAsAt & fsFindExpired & fsFindORGANIZATION_ID & " OR CustomerID =0 " & _
                               "ORDER BY CompanyNameBranch "

                Case eField.CustomerWithOfferOrder
                    Me.MaxLength = 205
                    ' Customer counterpart of the supplier quote query. An offer valid today or
                    ' later qualifies, as does an expired one whose order instruction is not
                    ' cleared. It checks only OrderInstClear, where the supplier version checks
                    ' both print and clear.
                    selEagle = "SELECT DISTINCT CustomerID, FieldID, CompanyNameBranch, CompanyName FROM vCustomerWithOfferOrder " & _
                               "WHERE CustomerID > 0 AND (((OfferWETill >='" & Date.Today.ToString("yyy-MM-dd") & "' OR (OfferWETill <'" & Date.Today.ToString("yyy-MM-dd") & "' AND OrderInstClear =0)) " & fsFindORGANIZATION_ID & ") OR (" & fsFindDateAsAt & fsFindORGANIZATION_ID & ")) " & _
                               "OR CustomerID =0 ORDER BY CompanyNameBranch "

                Case eField.CustomerWithOrder
                    Me.MaxLength = 205
                    selEagle = "SELECT DISTINCT CustomerID, FieldID, CompanyNameBranch, CompanyName FROM vCustomerWithOrder " & _
                            "WHERE CustomerID > 0 " & fsFindPrint & fsFindClear & fsFindORGANIZATION_ID & " OR CustomerID =0 " & _
                            "ORDER BY CompanyNameBranch "

                Case eField.CustomerWithOrderUnPrint
                    Me.MaxLength = 205
                    ' Keeps orders that are not cleared, or cleared but with an unprinted or NULL
                    ' delivery print flag. For example, OrderInstClear 1 with DeliveryInstPrint
                    ' NULL is kept.
                    selEagle = "SELECT DISTINCT CustomerID, FieldID, CompanyNameBranch, CompanyName FROM vCustomerWithOrderUnPrint " & _
                                "WHERE CustomerID > 0 AND (OrderInstClear =0 or (OrderInstClear =1 AND (DeliveryInstPrint =0 OR DeliveryInstPrint IS NULL))) " & _
                                fsFindORGANIZATION_ID & " OR CustomerID =0 " & _
                                "ORDER BY CompanyNameBranch "

                Case eField.CustomerWithDelivery
                    Me.MaxLength = 205
                    selEagle = "SELECT DISTINCT CustomerID, FieldID, CompanyNameBranch, CompanyName FROM vCustomerWithDelivery " & _
                               "WHERE CustomerID > 0 " & fsFindPrint & fsFindDone & fsFindORGANIZATION_ID & " OR CustomerID =0 " & _
                               "ORDER BY CompanyNameBranch "

                Case eField.CustomerWithDeliveryUnCollect
                    Me.MaxLength = 205
                    ' Only printed deliveries qualify, and fsFindDone then narrows them further.
                    selEagle = "SELECT DISTINCT CustomerID, FieldID, CompanyNameBranch, CompanyName FROM vCustomerWithDeliveryUnCollect " & _
                               "WHERE CustomerID > 0  AND DeliveryInstPrint =1 " & fsFindDone & fsFindORGANIZATION_ID & " OR CustomerID =0 " & _
                               "ORDER BY CompanyNameBranch "

                Case eField.CustomerWithInvoice
                    Me.MaxLength = 205
                    selEagle = "SELECT DISTINCT CustomerID, FieldID, CompanyNameBranch, CompanyName FROM vCustomerWithInvoice " & _
                            "WHERE CustomerID > 0 " & fsFindPrint & fsFindDone & fsFindORGANIZATION_ID & " OR CustomerID =0 " & _
                            "ORDER BY CompanyNameBranch "

                Case eField.Material
                    Me.MaxLength = 105
                    ' fsFindIntangibleItem comes first for both Material and Product. Both sort by
                    ' ItemNameNo and share MaxLength 105.
                    selEagle = "SELECT MaterialID, ItemID, ItemNameNo, CategoryID FROM vMaterial_Item WHERE MaterialID >0 " & fsFindIntangibleItem & _
                               fsFindDiscon & fsFindORGANIZATION_ID & " OR MaterialID =0 ORDER BY ItemNameNo"

                Case eField.Product
                    Me.MaxLength = 105
                    selEagle = "SELECT ProductID, ItemID, ItemNameNo, CategoryID FROM vProduct_Item WHERE ProductID >0 " & _
                                fsFindIntangibleItem & fsFindDiscon & fsFindORGANIZATION_ID & " OR ProductID =0 ORDER BY ItemNameNo"

                Case eField.QuoteNo
                    Me.MaxLength = 15
                    ' Quote and offer number lists return the owning SupplierID or CustomerID with
                    ' each number and have no ORDER BY.
                    selEagle = "SELECT DISTINCT QuoteID, SupplierID, QuoteNo FROM Quotation WHERE QuoteID > 0 " _
                                & fsFindExpired & fsFindORGANIZATION_ID & " OR QuoteID =0 "

                Case eField.OfferNo
                    Me.MaxLength = 15
                    selEagle = "SELECT DISTINCT OfferID, CustomerID, OfferNo FROM Offer WHERE OfferID > 0 " _
                                & fsFindExpired & fsFindORGANIZATION_ID & " OR OfferID =0 "

                Case eField.PurchaseNo
                    Me.MaxLength = 15
                    ' Purchase instructions also pass through fsFindShipOrgID and fsFindBillOrgID
                    ' beside the organisation filter. PurchaseInstDeposit comes back with each
                    ' number.
                    selEagle = "SELECT PurchaseInstID, SupplierID, PurchaseNo, PurchaseInstDeposit FROM PurchaseOrderInstruction " & _
                                "WHERE PurchaseInstID >0 " & fsFindPrint & fsFindClear & fsFindPeriod & fsFindORGANIZATION_ID & fsFindShipOrgID & fsFindBillOrgID & _
                                " OR PurchaseInstID =0 "

                Case eField.PurchaseNoBillPaymentDone
                    ' Keeps a purchase until it is printed, cleared and bill-paid. Any one flag at
                    ' 0, or a NULL payment value, keeps it listed.
                    selEagle = "SELECT DISTINCT PurchaseInstID, SupplierID, PurchaseNo FROM vPurchaseOrderInstruction_BillPaymentDone WHERE PurchaseInstID >0 " & _
                               "AND (PurchaseInstPrint =0 OR PurchaseInstClear =0 OR BillPaymentDone =0 OR BillPaymentDone IS NULL) " & fsFindPeriod & fsFindORGANIZATION_ID & " OR PurchaseInstID =0 "

                Case eField.PurchaseNoToBill
                    Me.MaxLength = 15
                    ' When BillAfterInstClear is 1, a purchase must be cleared before it
                    ' qualifies; when 0, it qualifies at once. For example, BillAfterInstClear 1
                    ' with PurchaseInstClear 0 is excluded. Here fsFindBillOrgID is appended
                    ' instead of fsFindORGANIZATION_ID.
                    selEagle = "SELECT DISTINCT PurchaseInstID, SupplierID, PurchaseNo FROM vPurchaseOrderInstruction_InstBillDone WHERE PurchaseInstID >0 " & _
                               "AND ((BillAfterInstClear =1 AND PurchaseInstClear =1) OR BillAfterInstClear =0) AND (BillPaymentDone =0 OR BillPaymentDone IS NULL) " & fsFindPeriod & fsFindBillOrgID & " OR PurchaseInstID =0 "

                Case eField.OrderNo
                    Me.MaxLength = 15
                    selEagle = "SELECT OrderInstID, CustomerID, DeliveryCusID, OrderNo, OrderInstDeposit FROM CustomerOrderInstruction " & _
                                "WHERE OrderInstID >0 " & fsFindPrint & fsFindClear & fsFindPeriod & fsFindORGANIZATION_ID & _
                                " OR OrderInstID =0 "
                Case eField.OrderNoToInvoice
                    Me.MaxLength = 15
                    ' Applies the same clearance rule through InvoiceAfterInstClear and
                    ' OrderInstClear. An order also stays listed after its invoice is done while
                    ' that invoice is unprinted, as with InstInvoiceDone 1 and InvoiceInstPrint 0.
                    selEagle = "SELECT DISTINCT OrderInstID, CustomerID, InvoiceCusID, OrderNo FROM vCustomerOrderInstruction_InstInvoiceDone WHERE OrderInstID >0 " & _
                               "AND ((InvoiceAfterInstClear =1 AND OrderInstClear =1) OR InvoiceAfterInstClear =0) AND (InstInvoiceDone =0 OR (InstInvoiceDone =1 AND InvoiceInstPrint=0)) " & fsFindPeriod & fsFindORGANIZATION_ID & " OR OrderInstID =0 "

                Case eField.OrderNoCollectionDone
                    ' This branch and the next assign no MaxLength, so the earlier limit stays.
                    selEagle = "SELECT DISTINCT OrderInstID, CustomerID, OrderNo FROM vCustomerOrderInstruction_CollectionDone WHERE OrderInstID >0 " & _
                               fsFindDone & fsFindPeriod & fsFindORGANIZATION_ID & " OR OrderInstID =0 "


                Case eField.OrderNoInvoiceInstPrint
                    ' An order stays listed until order print, order clear and invoice print are
                    ' all set; a NULL InvoiceInstPrint counts as not printed.
                    selEagle = "SELECT DISTINCT OrderInstID, CustomerID, OrderNo FROM vCustomerOrderInstruction_InvoiceInstPrint WHERE OrderInstID >0 " & _
                               "AND (OrderInstPrint =0 OR OrderInstClear =0 OR InvoiceInstPrint =0 OR InvoiceInstPrint IS NULL) " & fsFindPeriod & fsFindORGANIZATION_ID & " OR OrderInstID =0 "


                Case eField.ReceiveNo
                    Me.MaxLength = 15
                    selEagle = "SELECT ReceiveInstID, SupplierID, ReceiveNo FROM MaterialReceiveInstruction " & _
                                "WHERE ReceiveInstID >0 " & fsFindDone & fsFindPeriod & fsFindORGANIZATION_ID & _
                                " OR ReceiveInstID =0 "

                Case eField.ReceiveNoToBill
                    Me.MaxLength = 15
                    ' Adds InstDiscrepancy=0 to the billing rule, so a receipt with a non-zero
                    ' discrepancy value is not returned. fsFindBillOrgID is appended here too.
                    selEagle = "SELECT DISTINCT ReceiveInstID, SupplierID, ReceiveNo FROM vMaterialReceiveInstruction_BillPaymentDone WHERE ReceiveInstID >0 " & _
                                "AND ((BillAfterInstClear =1 AND PurchaseInstClear =1) OR BillAfterInstClear =0) AND InstDiscrepancy=0 AND (BillPaymentDone =0 OR BillPaymentDone IS NULL) " & fsFindPeriod & fsFindBillOrgID & _
                                " OR ReceiveInstID =0 "


                Case eField.BuyNo
                    Me.MaxLength = 15
                    selEagle = "SELECT BuyInstID, SupplierID, BuyNo, BuyInstPaid FROM MaterialBuyInstruction " & _
                                "WHERE BuyInstID >0 " & fsFindDone & fsFindPeriod & fsFindORGANIZATION_ID & _
                                " OR BuyInstID =0 "

                Case eField.BillDebitNo
                    Me.MaxLength = 15
                    ' BillNo and DebitNo both come back from SupplierBillInstruction, along with
                    ' BillInstPaid. fsFindBill is chained after the done, print and period
                    ' filters.
                    selEagle = "SELECT BillInstID, SupplierID, BillNo, DebitNo, BillInstPaid FROM SupplierBillInstruction " & _
                               "WHERE BillInstID >0 " & fsFindDone & fsFindPrint & fsFindPeriod & fsFindBill & fsFindORGANIZATION_ID & _
                               " OR BillInstID =0 "

                Case eField.DiscrepancyNo
                    Me.MaxLength = 15
                    ' The discrepancy, return, dispose and replace number lists read from views
                    ' and share the done, period and organisation filters.
                    selEagle = "SELECT DISTINCT DiscrepancyInstID, SupplierID, DiscrepancyNo FROM vReceiveDiscrepancyNo WHERE DiscrepancyInstID >0 " & _
                                fsFindDone & fsFindToDebitCredit & _
                                fsFindToReturn & fsFindToDispose & fsFindToReplace & fsFindPeriod & fsFindORGANIZATION_ID & " OR DiscrepancyInstID =0 "

                Case eField.MaterialReturnNo
                    Me.MaxLength = 15
                    selEagle = "SELECT DISTINCT ReturnInstID, SupplierID, ReturnNo FROM vMaterialReturnNo WHERE ReturnInstID >0 " & _
                                fsFindPrint & fsFindDone & fsFindPeriod & fsFindORGANIZATION_ID & " OR ReturnInstID =0 "

                Case eField.MaterialDisposeNo
                    Me.MaxLength = 15
                    selEagle = "SELECT DisposeInstID, SupplierID, DisposeNo FROM vMaterialDisposeNo WHERE DisposeInstID >0 " & _
                               fsFindDone & fsFindPeriod & fsFindORGANIZATION_ID & " OR DisposeInstID =0 "

                Case eField.MaterialReplaceNo
                    Me.MaxLength = 15
                    selEagle = "SELECT DISTINCT ReplaceInstID, SupplierID, ReplaceNo FROM vMaterialReplaceNo WHERE ReplaceInstID >0 " & _
                               fsFindDone & fsFindPeriod & fsFindORGANIZATION_ID & " OR ReplaceInstID =0 "

                Case eField.DeliveryNo
                    Me.MaxLength = 15
                    selEagle = "SELECT DeliveryInstID, CustomerID, DeliveryNo FROM DeliveryOrderInstruction " & _
                                "WHERE DeliveryInstID >0 " & fsFindPrint & fsFindDone & fsFindPeriod & fsFindORGANIZATION_ID & _
                                " OR DeliveryInstID =0 "

                Case eField.DeliveryNoToInvoice
                    Me.MaxLength = 15
                    ' CustomerID is the first column here, unlike the other number lists where the
                    ' instruction ID leads, so anything reading columns by position sees it before
                    ' DeliveryInstID. Only printed deliveries with InstInvoiceDone 0 that pass the
                    ' clearance rule qualify.
                    selEagle = "SELECT DISTINCT CustomerID, DeliveryInstID, InvoiceCusID, DeliveryNo FROM vDeliveryOrderInstruction_InvoiceCusID " & _
                                "WHERE DeliveryInstID >0 AND ((InvoiceAfterInstClear =1 AND OrderInstClear =1) OR InvoiceAfterInstClear =0) AND DeliveryInstPrint =1 AND InstInvoiceDone =0 " & fsFindPeriod & fsFindORGANIZATION_ID & _
                                " OR DeliveryInstID =0 "

                Case eField.InvoiceNo
                    Me.MaxLength = 15
                    selEagle = "SELECT InvoiceInstID, CustomerID, InvoiceNo, InvoiceInstReceived FROM CustomerInvoiceInstruction " & _
                                "WHERE InvoiceInstID >0 " & fsFindPrint & fsFindDone & fsFindPeriod & fsFindORGANIZATION_ID & _
                                " OR InvoiceInstID =0 "

                Case eField.SaleNo
                    Me.MaxLength = 15
                    selEagle = "SELECT SaleInstID, CustomerID, SaleNo, SaleInstReceived FROM ProductSaleInstruction " & _
                                "WHERE SaleInstID >0 " & fsFindPrint & fsFindDone & fsFindPeriod & fsFindORGANIZATION_ID & _
                                " OR SaleInstID =0 "

                Case eField.VoucherNo
                    Me.MaxLength = 15
                    ' fsFindVoucherType is appended ahead of the print, period and organisation
                    ' filters. TransactID comes back with each voucher number.
                    selEagle = "SELECT VoucherID, VoucherNo, TransactID FROM vTransact_Voucher " & _
                                "WHERE VoucherID >0 " & fsFindVoucherType & fsFindPrint & fsFindPeriod & fsFindORGANIZATION_ID & _
                                " OR VoucherID =0 "

                Case eField.DirectoryType
                    Me.MaxLength = 15
                    ' VarChar(5) does not pad, so DirectoryTypeID 7 named Web gives '7 - Web'.
                    ' With no WHERE and no ORDER BY, every type is listed in database order.
                    selEagle = "SELECT DirectoryTypeID, DirectoryTypeName, " & _
                               "CAST(DirectoryTypeID AS VarChar(5)) + ' - ' + DirectoryTypeName AS DirectoryTypeIDName " & _
                               "FROM DirectoryType "

            End Select
        End Set
    End Property
#End Region

End Class
