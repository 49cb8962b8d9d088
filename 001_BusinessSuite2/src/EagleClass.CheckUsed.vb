Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Text
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Net.Sockets
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices

Partial Public Class EagleClass
    ''' <summary>
    ''' Returns True when the row with id iLeadID in the table chosen by eTableName is still
    ''' referred to by another table, and also when the check cannot be made: unknown table, no
    ''' result row, or any exception. A caller that deletes only on False therefore never deletes
    ''' after a failed check.
    ''' </summary>
    Function 查已使用(ByVal eTableName As eTable, ByVal iLeadID As Integer) As Boolean
        ' The builder holds one T-SQL batch: an IF over one or more OR-ed EXISTS subqueries, then
        ' a SELECT for each branch. For SALUTE with iLeadID 7 the finished text is "IF EXISTS
        ' (SELECT * FROM Person WHERE SaluteID =7)  SELECT CAST(1 AS bit) ELSE SELECT CAST(0 AS
        ' bit) ". The id is an Integer, so a negative value such as -3 still gives valid text,
        ' "=-3".
        Dim sbEagle As New System.Text.StringBuilder
        ' Each case sets sTableName and appends the clauses for the referring tables of the chosen
        ' table. sTableName, sSubPop and selEagle are not declared here, so they are class
        ' members, and every call overwrites them. The clauses are joined by OR, so their order
        ' within a case does not change the result.
        Select Case eTableName
            Case eTable.REPORTTYPE
                ' sTableName feeds only the caption built after the Select. The query names its
                ' tables in the fragments themselves, so renaming a table in the database means
                ' editing the fragment text as well as this string.
                sTableName = "ReportType"
                ' Only the first clause of each case starts with IF; every later one starts with
                ' OR. Each fragment ends in a space so the next one does not run into it. A new
                ' referring table goes in as another "OR EXISTS (...) " line.
                sbEagle.Append("IF EXISTS (SELECT * FROM Report WHERE ReportTypeID =" & iLeadID.ToString() & ") ")
            Case eTable.SALUTE
                sTableName = "Salute"
                ' Salute rows are checked only against Person, so a salutation that no person uses
                ' returns False and can be removed.
                sbEagle.Append("IF EXISTS (SELECT * FROM Person WHERE SaluteID =" & iLeadID.ToString() & ") ")
            Case eTable.JOBTITLE
                sTableName = "JobTitle"
                sbEagle.Append("IF EXISTS (SELECT * FROM JobPosition WHERE TitleID =" & iLeadID.ToString() & ") ")
                ' With iLeadID 4, a matching Incharge row and no JobPosition row, the second
                ' EXISTS is true. The batch selects bit 1 and the function returns True.
                sbEagle.Append("OR EXISTS (SELECT * FROM Incharge WHERE TitleID =" & iLeadID.ToString() & ") ")
            Case eTable.DEPARTMENT
                sTableName = "Department"
                ' This case checks the same two tables as JOBTITLE, with DepartmentID as the
                ' column.
                sbEagle.Append("IF EXISTS (SELECT * FROM JobPosition WHERE DepartmentID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Incharge WHERE DepartmentID =" & iLeadID.ToString() & ") ")
            Case eTable.CATEGORY
                sTableName = "Category"
                ' Item appears under three cases. It is checked here for CategoryID and under UNIT
                ' for UnitID. Under ITEM it is itself the table being checked, against Material
                ' and Product.
                sbEagle.Append("IF EXISTS (SELECT * FROM Item WHERE CategoryID =" & iLeadID.ToString() & ") ")
            Case eTable.FIELD
                sTableName = "Field"
                ' A field counts as in use only when a Company row carries its FieldID.
                sbEagle.Append("IF EXISTS (SELECT * FROM Company WHERE FieldID =" & iLeadID.ToString() & ") ")
            Case eTable.COUNTRY
                sTableName = "Country"
                ' A country counts as in use when either a currency or a communication record
                ' points to it.
                sbEagle.Append("IF EXISTS (SELECT * FROM Currency WHERE CountryID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Communication WHERE CountryID =" & iLeadID.ToString() & ") ")
            Case eTable.STATE
                sTableName = "State"
                ' STATE and CITY are checked only against Communication. COUNTRY also checks
                ' Currency.
                sbEagle.Append("IF EXISTS (SELECT * FROM Communication WHERE StateID =" & iLeadID.ToString() & ") ")
            Case eTable.CITY
                sTableName = "City"
                sbEagle.Append("IF EXISTS (SELECT * FROM Communication WHERE CityID =" & iLeadID.ToString() & ") ")
            Case eTable.ACCOUNTTYPE
                sTableName = "AccountType"
                ' An account type is in use when any Account row carries its AccountTypeID.
                sbEagle.Append("IF EXISTS (SELECT * FROM Account WHERE AccountTypeID =" & iLeadID.ToString() & ") ")
            Case eTable.UNIT
                sTableName = "Unit"
                sbEagle.Append("IF EXISTS (SELECT * FROM Item WHERE UnitID =" & iLeadID.ToString() & ") ")
            Case eTable.CURRENCY
                sTableName = "Currency"
                ' CURRENCY has eight clauses, covering both trading parties, cost and price rows,
                ' organizations, accounts and two instruction tables. A match in any one of them
                ' makes the batch select 1.
                sbEagle.Append("IF EXISTS (SELECT * FROM Supplier WHERE CurrencyID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Customer WHERE CurrencyID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM UnitCost WHERE CurrencyID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM UnitPrice WHERE CurrencyID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Organization WHERE CurrencyID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Account WHERE CurrencyID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM MaterialBuyInstruction WHERE CurrencyID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM ProductSaleInstruction WHERE CurrencyID =" & iLeadID.ToString() & ") ")
            Case eTable.PAYMENT
                sTableName = "Payment"
                ' PAYMENT has ten clauses, all on the column PaymentID. Supplier-side and
                ' customer-side tables are both listed, so a payment term used on either side
                ' blocks removal.
                sbEagle.Append("IF EXISTS (SELECT * FROM Supplier WHERE PaymentID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Quotation WHERE PaymentID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM PurchaseOrderInstruction WHERE PaymentID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM SupplierBillInstruction WHERE PaymentID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM MaterialBuyInstruction WHERE PaymentID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Customer WHERE PaymentID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Offer WHERE PaymentID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM CustomerOrderInstruction WHERE PaymentID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM CustomerInvoiceInstruction WHERE PaymentID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM ProductSaleInstruction WHERE PaymentID =" & iLeadID.ToString() & ") ")
            Case eTable.SHIP
                sTableName = "Ship"
                ' SHIP has ten clauses, all on ShipID, over quotation, offer and the instruction
                ' tables.
                sbEagle.Append("IF EXISTS (SELECT * FROM Quotation WHERE ShipID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM PurchaseOrderInstruction WHERE ShipID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM MaterialBuyInstruction WHERE ShipID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM MaterialReturnInstruction WHERE ShipID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Offer WHERE ShipID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM CustomerOrderInstruction WHERE ShipID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM DeliveryOrderInstruction WHERE ShipID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM ProductSaleInstruction WHERE ShipID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM ProductResendInstruction WHERE ShipID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM ProductWithdrawInstruction WHERE ShipID =" & iLeadID.ToString() & ") ")
            Case eTable.ORGANIZATION
                sTableName = "Organization"
                ' ORGANIZATION is the longest case, with thirty-six EXISTS clauses. They cover
                ' setup tables such as AutoNumber, Optional, PrintSetting and UserLevel as well as
                ' master data and every instruction table. A single match anywhere makes the
                ' organization count as in use.
                sbEagle.Append("IF EXISTS (SELECT * FROM AutoNumber WHERE OrganizationID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Optional WHERE OrganizationID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Employee WHERE OrganizationID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Material WHERE OrganizationID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Product WHERE OrganizationID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Bank WHERE OrganizationID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Supplier WHERE OrganizationID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Customer WHERE OrganizationID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Account WHERE OrganizationID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Quotation WHERE OrganizationID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Offer WHERE OrganizationID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Page WHERE OrganizationID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM PurchaseOrderInstruction WHERE OrganizationID =" & iLeadID.ToString() & ") ")
                ' An organization can be linked to a purchase order in three roles, so
                ' PurchaseOrderInstruction is checked on OrganizationID, ShipOrgID and BillOrgID;
                ' any one of them counts.
                sbEagle.Append("OR EXISTS (SELECT * FROM PurchaseOrderInstruction WHERE ShipOrgID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM PurchaseOrderInstruction WHERE BillOrgID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM MaterialReceiveInstruction WHERE OrganizationID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Warehouse WHERE OrganizationID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM SupplierBillInstruction WHERE OrganizationID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM MaterialBuyInstruction WHERE OrganizationID =" & iLeadID.ToString() & ") ")
                ' MaterialBuyInstruction is checked on both OrganizationID and ReceptionOrgID.
                sbEagle.Append("OR EXISTS (SELECT * FROM MaterialBuyInstruction WHERE ReceptionOrgID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM ReceiveDiscrepancyInstruction WHERE OrganizationID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM MaterialReplaceInstruction WHERE OrganizationID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM MaterialDisposeInstruction WHERE OrganizationID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM MaterialReturnInstruction WHERE OrganizationID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM CustomerOrderInstruction WHERE OrganizationID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM DeliveryOrderInstruction WHERE OrganizationID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM ProductStore WHERE OrganizationID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM CustomerInvoiceInstruction WHERE OrganizationID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM ProductSaleInstruction WHERE OrganizationID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM DeliveryVarianceInstruction WHERE OrganizationID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM ProductWithdrawInstruction WHERE OrganizationID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM ProductResendInstruction WHERE OrganizationID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM ProductScrapInstruction WHERE OrganizationID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Voucher WHERE OrganizationID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM PrintSetting WHERE OrganizationID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM UserLevel WHERE OrganizationID =" & iLeadID.ToString() & ") ")
            Case eTable.DOCUMENT
                sTableName = "Document"
                ' A document is in use when an Account row or a PrintSetting row carries its
                ' DocumentID. PrintSetting is checked against both Document and Organization.
                sbEagle.Append("IF EXISTS (SELECT * FROM Account WHERE DocumentID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM PrintSetting WHERE DocumentID =" & iLeadID.ToString() & ") ")
            Case eTable.DIRECTORYCONTENT
                sTableName = "DirectoryContent"
                ' DirectoryRecord refers to DirectoryContent through a column named WebID, not
                ' DirectoryContentID.
                sbEagle.Append("IF EXISTS (SELECT * FROM DirectoryRecord WHERE WebID =" & iLeadID.ToString() & ") ")
            Case eTable.SOFTWARE
                sTableName = "Software"
                ' A software row is in use when any SoftwareRecord row carries its SoftwareID.
                sbEagle.Append("IF EXISTS (SELECT * FROM SoftwareRecord WHERE SoftwareID =" & iLeadID.ToString() & ") ")
            Case eTable.COMMUNICATION
                sTableName = "Communication"
                ' Communication sits in the middle of a chain: Country, State and City are blocked
                ' while a Communication row points to them, and a Communication row is blocked
                ' while a Person or Company points to it. The rows must therefore be removed from
                ' the top of the chain down.
                sbEagle.Append("IF EXISTS (SELECT * FROM Person WHERE CommunicationID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Company WHERE CommunicationID =" & iLeadID.ToString() & ") ")
            Case eTable.PERSON
                sTableName = "Person"
                ' PERSON has twenty-one clauses. The first four use the column PersonID; the rest
                ' use role columns in the instruction and offer tables.
                sbEagle.Append("IF EXISTS (SELECT * FROM Incharge WHERE PersonID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Employee WHERE PersonID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM UserLevel WHERE PersonID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Transact WHERE PersonID =" & iLeadID.ToString() & ") ")
                ' A person is referred to from instruction tables through role-specific columns
                ' rather than PersonID. Each role column has its own clause, and a match in any of
                ' them counts as use.
                sbEagle.Append("OR EXISTS (SELECT * FROM PurchaseOrderInstruction WHERE PurchasePerID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM PurchaseOrderInstruction WHERE ShipPerID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM PurchaseOrderInstruction WHERE BillPerID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM ReceiveDiscrepancyInstruction WHERE DiscrepancyPerID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM MaterialReturnInstruction WHERE ReturnPerID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM SupplierBillInstruction WHERE DebitPerID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Offer WHERE OfferPerID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM CustomerOrderInstruction WHERE OrderPerID =" & iLeadID.ToString() & ") ")
                ' CustomerOrderInstruction names a person in three roles: OrderPerID,
                ' DeliveryPerID and InvoicePerID. Each has its own clause, so clearing one role
                ' column is not enough to free the person.
                sbEagle.Append("OR EXISTS (SELECT * FROM CustomerOrderInstruction WHERE DeliveryPerID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM CustomerOrderInstruction WHERE InvoicePerID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM DeliveryOrderInstruction WHERE DeliveryPerID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM CustomerInvoiceInstruction WHERE InvoicePerID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM ProductSaleInstruction WHERE SalePerID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM ProductSaleInstruction WHERE SendPerID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM ProductWithdrawInstruction WHERE WithdrawPerID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM ProductScrapInstruction WHERE ScrapPerID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM ProductResendInstruction WHERE ResendPerID =" & iLeadID.ToString() & ") ")
            Case eTable.EMPLOYEE
                sTableName = "Employee"
                ' EMPLOYEE has twenty-three clauses, and every one uses the column EmployeeID,
                ' unlike PERSON, which uses role columns.
                sbEagle.Append("IF EXISTS (SELECT * FROM JobPosition WHERE EmployeeID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Quotation WHERE EmployeeID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Offer WHERE EmployeeID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM PurchaseOrderInstruction WHERE EmployeeID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM MaterialReceiveInstruction WHERE EmployeeID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Warehouse WHERE EmployeeID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM SupplierBillInstruction WHERE EmployeeID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM MaterialBuyInstruction WHERE EmployeeID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM ReceiveDiscrepancyInstruction WHERE EmployeeID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM MaterialReplaceInstruction WHERE EmployeeID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM MaterialDisposeInstruction WHERE EmployeeID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM MaterialReturnInstruction WHERE EmployeeID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM CustomerOrderInstruction WHERE EmployeeID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM DeliveryOrderInstruction WHERE EmployeeID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM ProductStore WHERE EmployeeID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM CustomerInvoiceInstruction WHERE EmployeeID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM ProductSaleInstruction WHERE EmployeeID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM DeliveryVarianceInstruction WHERE EmployeeID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM ProductWithdrawInstruction WHERE EmployeeID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM ProductResendInstruction WHERE EmployeeID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM ProductScrapInstruction WHERE EmployeeID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Transact WHERE EmployeeID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Voucher WHERE EmployeeID =" & iLeadID.ToString() & ") ")
            Case eTable.ITEM
                sTableName = "Item"
                ' An item is in use when it backs a Material or a Product row. Both of those are
                ' checked in their own cases, against cost, price, stock and detail tables.
                sbEagle.Append("IF EXISTS (SELECT * FROM Material WHERE ItemID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Product WHERE ItemID =" & iLeadID.ToString() & ") ")
            Case eTable.MATERIAL
                sTableName = "Material"
                ' MATERIAL is checked in the detail table MaterialBuy, not in
                ' MaterialBuyInstruction.
                sbEagle.Append("IF EXISTS (SELECT * FROM UnitCost WHERE MaterialID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Warehouse WHERE MaterialID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM MaterialBuy WHERE MaterialID =" & iLeadID.ToString() & ") ")
            Case eTable.PRODUCT
                sTableName = "Product"
                ' PRODUCT checks price and page rows, and also the detail tables ProductStore and
                ' ProductSale rather than ProductSaleInstruction.
                sbEagle.Append("IF EXISTS (SELECT * FROM UnitPrice WHERE ProductID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM ProductPage WHERE ProductID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM ProductStore WHERE ProductID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM ProductSale WHERE ProductID =" & iLeadID.ToString() & ") ")
            Case eTable.COMPANY
                sTableName = "Company"
                ' COMPANY has seven clauses. A company named by an Organization row counts as in
                ' use, and so do companies linked to Incharge, Bank, Supplier, Customer, Account
                ' or Transact rows.
                sbEagle.Append("IF EXISTS (SELECT * FROM Account WHERE CompanyID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Organization WHERE CompanyID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Incharge WHERE CompanyID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Bank WHERE CompanyID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Supplier WHERE CompanyID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Customer WHERE CompanyID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Transact WHERE CompanyID =" & iLeadID.ToString() & ") ")
            Case eTable.BANK
                sTableName = "Bank"
                ' BANK, CUSTOMER and SUPPLIER are looked up in vAccount_Company rather than in a
                ' base table; the view must expose these id columns or the query fails and the
                ' record is reported as in use.
                sbEagle.Append("IF EXISTS (SELECT * FROM vAccount_Company WHERE BankID =" & iLeadID.ToString() & ") ")
            Case eTable.CUSTOMER
                sTableName = "Customer"
                ' CUSTOMER has fourteen clauses in total. The view is checked first, then offers,
                ' pages and every customer-side instruction table.
                sbEagle.Append("IF EXISTS (SELECT * FROM vAccount_Company WHERE CustomerID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Offer WHERE CustomerID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM CustomerPage WHERE CustomerID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM CustomerOrderInstruction WHERE CustomerID =" & iLeadID.ToString() & ") ")
                ' CustomerOrderInstruction is checked on CustomerID, DeliveryCusID and
                ' InvoiceCusID, so a customer used only as delivery or invoice party still counts.
                sbEagle.Append("OR EXISTS (SELECT * FROM CustomerOrderInstruction WHERE DeliveryCusID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM CustomerOrderInstruction WHERE InvoiceCusID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM DeliveryOrderInstruction WHERE CustomerID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM CustomerInvoiceInstruction WHERE CustomerID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM ProductSaleInstruction WHERE CustomerID =" & iLeadID.ToString() & ") ")
                ' ProductSaleInstruction is checked on both CustomerID and SendCusID.
                sbEagle.Append("OR EXISTS (SELECT * FROM ProductSaleInstruction WHERE SendCusID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM DeliveryVarianceInstruction WHERE CustomerID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM ProductResendInstruction WHERE CustomerID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM ProductScrapInstruction WHERE CustomerID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM ProductWithdrawInstruction WHERE CustomerID =" & iLeadID.ToString() & ") ")
            Case eTable.SUPPLIER
                sTableName = "Supplier"
                ' SUPPLIER has ten clauses: the view, then Quotation and every supplier-side
                ' instruction table, each on SupplierID.
                sbEagle.Append("IF EXISTS (SELECT * FROM vAccount_Company WHERE SupplierID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM Quotation WHERE SupplierID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM PurchaseOrderInstruction WHERE SupplierID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM MaterialReceiveInstruction WHERE SupplierID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM SupplierBillInstruction WHERE SupplierID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM MaterialBuyInstruction WHERE SupplierID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM ReceiveDiscrepancyInstruction WHERE SupplierID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM MaterialDisposeInstruction WHERE SupplierID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM MaterialReplaceInstruction WHERE SupplierID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM MaterialReturnInstruction WHERE SupplierID =" & iLeadID.ToString() & ") ")
            Case eTable.ACCOUNT
                sTableName = "Account"
                ' An account is in use once any Transact row carries its AccountID. Transact is in
                ' turn checked against Voucher under TRANSACT.
                sbEagle.Append("IF EXISTS (SELECT * FROM Transact WHERE AccountID =" & iLeadID.ToString() & ") ")
            Case eTable.QUOTATION
                ' Worked example: iLeadID 12 gives "WHERE QuoteID >0 AND QuoteID =12". iLeadID 0
                ' gives "QuoteID >0 AND QuoteID =0", which no row can satisfy, so the batch
                ' selects 0 and the function returns False.
                sTableName = "Quotation"
                ' PurchaseOrder carries only CostID, so the quotation is reached through UnitCost.
                ' QuoteID is unqualified and must exist in only one of the two joined tables, or
                ' the query fails and the quotation is reported as in use.
                sbEagle.Append("IF EXISTS (SELECT * FROM PurchaseOrder INNER JOIN UnitCost ON PurchaseOrder.CostID = UnitCost.CostID WHERE QuoteID >0 AND QuoteID =" & iLeadID.ToString() & ") ")
            Case eTable.UNITCOST
                sTableName = "UnitCost"
                ' UNITCOST checks PurchaseOrder directly on CostID, the same link the QUOTATION
                ' join follows.
                sbEagle.Append("IF EXISTS (SELECT * FROM PurchaseOrder WHERE CostID =" & iLeadID.ToString() & ") ")
            Case eTable.OFFER
                sTableName = "Offer"
                ' Same pattern as QUOTATION: CustomerOrder is linked to OfferID only through
                ' UnitPrice on PriceID, and ids of zero or below never match.
                sbEagle.Append("IF EXISTS (SELECT * FROM CustomerOrder INNER JOIN UnitPrice ON CustomerOrder.PriceID = UnitPrice.PriceID WHERE OfferID >0 AND OfferID =" & iLeadID.ToString() & ") ")
            Case eTable.UNITPRICE
                sTableName = "UnitPrice"
                ' UNITPRICE checks CustomerOrder directly on PriceID, the link the OFFER join
                ' follows.
                sbEagle.Append("IF EXISTS (SELECT * FROM CustomerOrder WHERE PriceID =" & iLeadID.ToString() & ") ")
            Case eTable.MATERIALRECEIVE
                sTableName = "MaterialReceive"
                ' MATERIALRECEIVE counts as in use when either warehouse stock or a supplier bill
                ' refers to it.
                sbEagle.Append("IF EXISTS (SELECT * FROM Warehouse WHERE ReceiveID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM SupplierBill WHERE ReceiveID =" & iLeadID.ToString() & ") ")
            Case eTable.MATERIALBUY
                sTableName = "MaterialBuy"
                ' A MaterialBuy row is in use once a Warehouse row carries its BuyID. Warehouse is
                ' also checked under MATERIAL, on MaterialID, and under MATERIALRECEIVE, on
                ' ReceiveID.
                sbEagle.Append("IF EXISTS (SELECT * FROM Warehouse WHERE BuyID =" & iLeadID.ToString() & ") ")
            Case eTable.DELIVERYORDER
                sTableName = "DeliveryOrder"
                ' A delivery order is in use when stock in ProductStore or a CustomerInvoice row
                ' refers to its DeliveryID.
                sbEagle.Append("IF EXISTS (SELECT * FROM ProductStore WHERE DeliveryID =" & iLeadID.ToString() & ") ")
                sbEagle.Append("OR EXISTS (SELECT * FROM CustomerInvoice WHERE DeliveryID =" & iLeadID.ToString() & ") ")
            Case eTable.PRODUCTSALE
                sTableName = "ProductSale"
                ' A product sale is in use when any ProductStore row carries its SaleID.
                sbEagle.Append("IF EXISTS (SELECT * FROM ProductStore WHERE SaleID =" & iLeadID.ToString() & ") ")
            Case eTable.TRANSACT
                sTableName = "Transact"
                ' A transaction is in use when a Voucher row carries its TransactID. This
                ' completes the chain in which Account is blocked by Transact and Transact is
                ' blocked by Voucher.
                sbEagle.Append("IF EXISTS (SELECT * FROM Voucher WHERE TransactID =" & iLeadID.ToString() & ") ")
            Case Else
                ' An empty name leaves the builder empty, which sends control to the "Table Not
                ' available" branch below.
                sTableName = ""
        End Select
        ' The closing SELECT is added only when a case built an IF clause; after Case Else the
        ' builder stays empty, so no query is run.
        If sbEagle.ToString.Trim <> "" Then
            ' CAST to bit makes the result column readable by GetBoolean; an int column would
            ' throw there, the Catch would return True, and every record would look in use.
            sbEagle.Append(" SELECT CAST(1 AS bit) ELSE SELECT CAST(0 AS bit) ")
        End If

        ' The caption is built before the query so that the error branch and the unknown-table
        ' branch both use it; with an empty sTableName it reads "Verify ID is used by other".
        sSubPop = 譯句子("Verify " & sTableName & "ID is used by other")
        ' selEagle is assigned on every path. After Case Else it holds the empty builder text, and
        ' it keeps its value after the function returns.
        selEagle = sbEagle.ToString
        ' This test matches the earlier one on the builder, so the query runs exactly when a case
        ' appended an IF clause and the closing SELECT.
        If selEagle.Trim <> "" Then
            ' A new connection is opened for every call and closed in Finally.
            Dim sqlConnection1 As New SqlConnection(fxGetEagleString)
            ' The whole IF/ELSE batch goes in as command text. Both its branches return a single
            ' bit column, so the result has one shape whatever the outcome.
            Dim cmd As New SqlCommand(selEagle, sqlConnection1)
            Dim reader As SqlDataReader
            ' Open sits inside Try, so a connection failure also reaches the Catch, shows the
            ' message, and returns True.
            Try
                ' Open the connection.
                sqlConnection1.Open()
                ' The server evaluates the EXISTS clauses and returns one result set holding one
                ' row with one bit value. Only the first column of the first row is read.
                reader = cmd.ExecuteReader()
                ' The IF/ELSE batch always selects one row, so an empty reader is not expected; it
                ' is still treated as in use.
                If reader.Read Then
                    ' A value of 1 means at least one EXISTS clause matched.
                    Return reader.GetBoolean(0)
                Else
                    ' No row means the result is unknown. Returning True here keeps the same rule
                    ' as the error path: a doubtful check counts as in use.
                    Return True
                End If
            Catch e As Exception
                ' The message box comes before logging, so the log entry is written only after the
                ' user closes the box.
                MsgBox(e.Message, , sSubPop)
                加程式錯誤至文件檔(sSubPop, e.Message, False)
                ' An error counts as in use, so a failed check blocks removal instead of allowing
                ' it.
                Return True
            Finally
                ' Finally also runs after the Return statements inside Try, so the connection is
                ' closed on every path, including errors.
                sqlConnection1.Close()
            End Try
        Else
            'Table not in used
            MsgBox("Table Not available", , sSubPop)
            ' An eTable value with no case lands here. The message uses the caption built with an
            ' empty sTableName, and True tells a caller that deletes only on False to keep the
            ' record.
            Return True
        End If
    End Function
End Class
