-- Eagle2 database: views (SQL Server T-SQL; batches end with GO). Run after 01-Tables.sql.
-- Grids, combo boxes and readers select from these views by column name; every column they cast is
-- given a value (ISNULL) so CInt/CDec/CBool/CStr and the reader's GetXxx never meet NULL.
-- Amounts follow the program's own sums (EagleClass.HashtableSettings.vb/.ItemTotalEnums.vb):
-- extended = (price + fee) * (1 + charge) * quantity,
-- discount sum = extended * (1 + discount) * (1 + tax + GST); discounts are stored as -0.xx.
CREATE VIEW vAccountTypeWithAccount
AS
SELECT DISTINCT 
    ISNULL(a0.AccountTypeID, 0) AS AccountTypeID,
    ISNULL(a1.AccountTypeName, N'') AS AccountTypeName,
    ISNULL(a0.DisconAccount, 0) AS DisconAccount,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID
FROM Account a0
    LEFT JOIN AccountType a1 ON a1.AccountTypeID = a0.AccountTypeID
GO

CREATE VIEW vAccountWithTransact
AS
SELECT DISTINCT 
    ISNULL(a0.AccountID, 0) AS AccountID,
    ISNULL(a1.AccountTypeID, 0) AS AccountTypeID,
    ISNULL(a1.CompanyID, 0) AS CompanyID,
    ISNULL(a1.ReportID, 0) AS ReportID,
    ISNULL(ISNULL(a1.AccountCode, N'') + N' ' + ISNULL(a1.AccountNo, N''), N'') AS AccountCodeNo,
    ISNULL(ISNULL(a1.AccountName, N'') + N' (' + ISNULL(a1.AccountNo, N'') + N')', N'') AS AccountNameNo,
    ISNULL(ISNULL(a2.CompanyCode, N'') + N' ' + ISNULL(a1.AccountName, N'') + N' (' + ISNULL(a1.AccountNo, N'') + N')', N'') AS CompanyCodeAccountNameNo,
    ISNULL(ISNULL(a2.CompanyCode, N'') + N' ' + ISNULL(a1.AccountNo, N''), N'') AS CompanyCodeAccountNo,
    ISNULL(a1.DisconAccount, 0) AS DisconAccount,
    ISNULL(a1.OrganizationID, 0) AS OrganizationID
FROM Transact a0
    LEFT JOIN Account a1 ON a1.AccountID = a0.AccountID
    LEFT JOIN Company a2 ON a2.CompanyID = a1.CompanyID
GO

CREATE VIEW vAccount_Company
AS
SELECT 
    ISNULL(a0.AccountID, 0) AS AccountID,
    ISNULL(a0.AccountTypeID, 0) AS AccountTypeID,
    ISNULL(a0.CurrencyID, 0) AS CurrencyID,
    ISNULL(a0.ReportID, 0) AS ReportID,
    ISNULL(a0.DocumentID, 0) AS DocumentID,
    ISNULL(a0.CompanyID, 0) AS CompanyID,
    ISNULL(a2.CompanyID, 0) AS BankComID,
    ISNULL(a3.CompanyID, 0) AS SupplierComID,
    ISNULL(a4.CompanyID, 0) AS CustomerComID,
    ISNULL(a5.CompanyID, 0) AS OrgComID,
    ISNULL(a2.OrganizationID, 0) AS BankOrgID,
    ISNULL(a3.OrganizationID, 0) AS SupplierOrgID,
    ISNULL(a4.OrganizationID, 0) AS CustomerOrgID,
    ISNULL(a5.OrganizationID, 0) AS OrganizationOrgID,
    ISNULL(ISNULL(a1.CompanyName, N'') + N'(' + ISNULL(a1.CompanyBranch, N'') + N')', N'') AS CompanyNameBranch,
    ISNULL(a0.AccountCode, N'') AS AccountCode,
    ISNULL(a0.AccountName, N'') AS AccountName,
    ISNULL(a0.AccountNo, N'') AS AccountNo,
    ISNULL(a0.Repay, N'') AS Repay,
    ISNULL(a6.CurrencyName, N'') AS CurrencyName,
    ISNULL(a7.AccountTypeName, N'') AS AccountTypeName,
    ISNULL(a0.RepayNote, N'') AS RepayNote,
    ISNULL(a0.AccountNote, N'') AS AccountNote,
    ISNULL(a0.ChequeBook, 0) AS ChequeBook,
    ISNULL(a1.DisconCompany, 0) AS DisconCompany,
    ISNULL(a2.DisconBank, 0) AS DisconBank,
    ISNULL(a3.DisconSupplier, 0) AS DisconSupplier,
    ISNULL(a4.DisconCustomer, 0) AS DisconCustomer,
    ISNULL(a5.DisconOrganization, 0) AS DisconOrganization,
    ISNULL(a0.DisconAccount, 0) AS DisconAccount,
    a2.BankID AS BankID,
    a4.CustomerID AS CustomerID,
    a5.CompanyID AS OrganizationComID,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID,
    a3.SupplierID AS SupplierID,
    ISNULL(ISNULL(a0.AccountCode, N'') + N' ' + ISNULL(a0.AccountNo, N''), N'') AS AccountCodeNo,
    ISNULL(ISNULL(a0.AccountName, N'') + N' (' + ISNULL(a0.AccountNo, N'') + N')', N'') AS AccountNameNo,
    ISNULL(ISNULL(a1.CompanyCode, N'') + N' ' + ISNULL(a0.AccountName, N'') + N' (' + ISNULL(a0.AccountNo, N'') + N')', N'') AS CompanyCodeAccountNameNo
FROM Account a0
    LEFT JOIN Company a1 ON a1.CompanyID = a0.CompanyID
    LEFT JOIN Bank a2 ON a2.CompanyID = a0.CompanyID
    LEFT JOIN Supplier a3 ON a3.CompanyID = a0.CompanyID
    LEFT JOIN Customer a4 ON a4.CompanyID = a0.CompanyID
    LEFT JOIN Organization a5 ON a5.CompanyID = a0.CompanyID
    LEFT JOIN Currency a6 ON a6.CurrencyID = a0.CurrencyID
    LEFT JOIN AccountType a7 ON a7.AccountTypeID = a0.AccountTypeID
GO

CREATE VIEW vAccount_Transact
AS
SELECT 
    ISNULL(a1.TransactID, 0) AS TransactID,
    a1.TransactDate AS TransactDate,
    ISNULL(a1.TransactDescription, N'') AS TransactDescription,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID
FROM Account a0
    LEFT JOIN Transact a1 ON a1.AccountID = a0.AccountID
GO

CREATE VIEW vBank_Communication
AS
SELECT 
    ISNULL(a0.BankID, 0) AS BankID,
    ISNULL(a1.FieldID, 0) AS FieldID,
    ISNULL(a0.CompanyID, 0) AS CompanyID,
    ISNULL(a1.CommunicationID, 0) AS CommunicationID,
    ISNULL(a2.CityID, 0) AS CityID,
    ISNULL(a2.StateID, 0) AS StateID,
    ISNULL(a2.CountryID, 0) AS CountryID,
    ISNULL(ISNULL(a1.CompanyName, N'') + N'(' + ISNULL(a1.CompanyBranch, N'') + N')', N'') AS CompanyNameBranch,
    ISNULL(a1.CompanyCode, N'') AS CompanyCode,
    ISNULL(a1.CompanyName, N'') AS CompanyName,
    ISNULL(a1.CompanyBranch, N'') AS CompanyBranch,
    ISNULL(a1.RegistrationNo, N'') AS RegistrationNo,
    ISNULL(a2.Place, N'') AS Place,
    ISNULL(a2.PostalCode, N'') AS PostalCode,
    ISNULL(a3.CityName, N'') AS CityName,
    ISNULL(a4.StateName, N'') AS StateName,
    ISNULL(a5.CountryName, N'') AS CountryName,
    ISNULL(a2.PhoneNo, N'') AS PhoneNo,
    ISNULL(a2.FaxNo, N'') AS FaxNo,
    ISNULL(a2.Email, N'') AS Email,
    ISNULL(a2.HandPhone, N'') AS HandPhone,
    ISNULL(a2.WebSite, N'') AS WebSite,
    ISNULL(a0.BankNote, N'') AS BankNote,
    ISNULL(a1.CompanyNote, N'') AS CompanyNote,
    ISNULL(a2.MailAddress, N'') AS MailAddress,
    ISNULL(a2.AddressFormat, 0) AS AddressFormat,
    ISNULL(a0.DisconBank, 0) AS DisconBank,
    ISNULL(a1.DisconCompany, 0) AS DisconCompany,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID
FROM Bank a0
    LEFT JOIN Company a1 ON a1.CompanyID = a0.CompanyID
    LEFT JOIN Communication a2 ON a2.CommunicationID = a1.CommunicationID
    LEFT JOIN City a3 ON a3.CityID = a2.CityID
    LEFT JOIN State a4 ON a4.StateID = a2.StateID
    LEFT JOIN Country a5 ON a5.CountryID = a2.CountryID
GO

CREATE VIEW vCategoryWithItem
AS
SELECT DISTINCT 
    ISNULL(a0.CategoryID, 0) AS CategoryID,
    a2.ItemID AS MaterialItmID,
    ISNULL(a2.OrganizationID, 0) AS MaterialOrgID,
    a3.ItemID AS ProductItmID,
    ISNULL(a3.OrganizationID, 0) AS ProductOrgID,
    ISNULL(a1.CategoryName, N'') AS CategoryName,
    ISNULL(a0.DisconItem, 0) AS DisconItem,
    a2.DisconMaterial AS DisconMaterial,
    a3.DisconProduct AS DisconProduct
FROM Item a0
    LEFT JOIN Category a1 ON a1.CategoryID = a0.CategoryID
    LEFT JOIN Material a2 ON a2.ItemID = a0.ItemID
    LEFT JOIN Product a3 ON a3.ItemID = a0.ItemID
GO

CREATE VIEW vCommunication_Unuse
AS
SELECT c.CommunicationID AS CommunicationID
FROM Communication c
WHERE NOT EXISTS (SELECT * FROM Company co WHERE co.CommunicationID = c.CommunicationID)
    AND NOT EXISTS (SELECT * FROM Person pe WHERE pe.CommunicationID = c.CommunicationID)
GO

CREATE VIEW vCompanyWithAccount
AS
SELECT DISTINCT 
    ISNULL(a0.CompanyID, 0) AS CompanyID,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID,
    ISNULL(ISNULL(a1.CompanyName, N'') + N'(' + ISNULL(a1.CompanyBranch, N'') + N')', N'') AS CompanyNameBranch
FROM Account a0
    LEFT JOIN Company a1 ON a1.CompanyID = a0.CompanyID
GO

CREATE VIEW vCompany_Bank_Supplier_Customer_Organization
AS
SELECT 
    ISNULL(a0.CompanyID, 0) AS CompanyID,
    a1.DisconBank AS DisconBank,
    a3.DisconCustomer AS DisconCustomer,
    a4.DisconOrganization AS DisconOrganization,
    a2.DisconSupplier AS DisconSupplier
FROM Company a0
    LEFT JOIN Bank a1 ON a1.CompanyID = a0.CompanyID
    LEFT JOIN Supplier a2 ON a2.CompanyID = a0.CompanyID
    LEFT JOIN Customer a3 ON a3.CompanyID = a0.CompanyID
    LEFT JOIN Organization a4 ON a4.CompanyID = a0.CompanyID
GO

CREATE VIEW vCompany_Communication
AS
SELECT 
    ISNULL(a0.CompanyID, 0) AS CompanyID,
    ISNULL(a0.FieldID, 0) AS FieldID,
    ISNULL(a1.CityID, 0) AS CityID,
    ISNULL(a1.StateID, 0) AS StateID,
    ISNULL(a1.CountryID, 0) AS CountryID,
    ISNULL(a0.CommunicationID, 0) AS CommunicationID,
    ISNULL(ISNULL(a0.CompanyName, N'') + N'(' + ISNULL(a0.CompanyBranch, N'') + N')', N'') AS CompanyNameBranch,
    ISNULL(a0.CompanyBranch, N'') AS CompanyBranch,
    ISNULL(a0.CompanyName, N'') AS CompanyName,
    ISNULL(a6.FieldName, N'') AS FieldName,
    ISNULL(a0.RegistrationNo, N'') AS RegistrationNo,
    ISNULL(a0.CompanyCode, N'') AS CompanyCode,
    ISNULL(a0.CompanyNote, N'') AS CompanyNote,
    ISNULL(a1.Place, N'') AS Place,
    ISNULL(a1.PostalCode, N'') AS PostalCode,
    ISNULL(a7.CityName, N'') AS CityName,
    ISNULL(a8.StateName, N'') AS StateName,
    ISNULL(a9.CountryName, N'') AS CountryName,
    ISNULL(a1.PhoneNo, N'') AS PhoneNo,
    ISNULL(a1.FaxNo, N'') AS FaxNo,
    ISNULL(a1.Email, N'') AS Email,
    ISNULL(a1.HandPhone, N'') AS HandPhone,
    ISNULL(a1.WebSite, N'') AS WebSite,
    ISNULL(a1.MailAddress, N'') AS MailAddress,
    ISNULL(a1.AddressFormat, 0) AS AddressFormat,
    ISNULL(a0.DisconCompany, 0) AS DisconCompany,
    a2.BankID AS BankID,
    a2.OrganizationID AS BankOrgID,
    a4.CustomerID AS CustomerID,
    a4.OrganizationID AS CustomerOrgID,
    a5.OrganizationID AS OrganizationOrgID,
    a3.SupplierID AS SupplierID,
    a3.OrganizationID AS SupplierOrgID,
    ISNULL(ISNULL(a0.CompanyName, N'') + N' (' + ISNULL(a0.RegistrationNo, N'') + N')', N'') AS CompanyNameRegistrationNo,
    a2.DisconBank AS DisconBank,
    a4.DisconCustomer AS DisconCustomer,
    a5.DisconOrganization AS DisconOrganization,
    a3.DisconSupplier AS DisconSupplier
FROM Company a0
    LEFT JOIN Communication a1 ON a1.CommunicationID = a0.CommunicationID
    LEFT JOIN Bank a2 ON a2.CompanyID = a0.CompanyID
    LEFT JOIN Supplier a3 ON a3.CompanyID = a0.CompanyID
    LEFT JOIN Customer a4 ON a4.CompanyID = a0.CompanyID
    LEFT JOIN Organization a5 ON a5.CompanyID = a0.CompanyID
    LEFT JOIN Field a6 ON a6.FieldID = a0.FieldID
    LEFT JOIN City a7 ON a7.CityID = a1.CityID
    LEFT JOIN State a8 ON a8.StateID = a1.StateID
    LEFT JOIN Country a9 ON a9.CountryID = a1.CountryID
GO

CREATE VIEW vCountryWithCompany
AS
SELECT DISTINCT 
    a3.BankID AS BankID,
    a3.OrganizationID AS BankOrgID,
    ISNULL(a1.CountryID, 0) AS CountryID,
    a5.CustomerID AS CustomerID,
    a5.OrganizationID AS CustomerOrgID,
    a6.OrganizationID AS OrganizationOrgID,
    a4.SupplierID AS SupplierID,
    a4.OrganizationID AS SupplierOrgID,
    ISNULL(a2.CountryName, N'') AS CountryName,
    a3.DisconBank AS DisconBank,
    ISNULL(a0.DisconCompany, 0) AS DisconCompany,
    a5.DisconCustomer AS DisconCustomer,
    a6.DisconOrganization AS DisconOrganization,
    a4.DisconSupplier AS DisconSupplier
FROM Company a0
    LEFT JOIN Communication a1 ON a1.CommunicationID = a0.CommunicationID
    LEFT JOIN Country a2 ON a2.CountryID = a1.CountryID
    LEFT JOIN Bank a3 ON a3.CompanyID = a0.CompanyID
    LEFT JOIN Supplier a4 ON a4.CompanyID = a0.CompanyID
    LEFT JOIN Customer a5 ON a5.CompanyID = a0.CompanyID
    LEFT JOIN Organization a6 ON a6.CompanyID = a0.CompanyID
GO

CREATE VIEW vCountryWithEmployee
AS
SELECT DISTINCT 
    ISNULL(a2.CountryID, 0) AS CountryID,
    ISNULL(a3.CountryName, N'') AS CountryName,
    a0.DisconEmployee AS DisconEmployee,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID
FROM Employee a0
    LEFT JOIN Person a1 ON a1.PersonID = a0.PersonID
    LEFT JOIN Communication a2 ON a2.CommunicationID = a1.CommunicationID
    LEFT JOIN Country a3 ON a3.CountryID = a2.CountryID
GO

CREATE VIEW vCountryWithPerson
AS
SELECT DISTINCT 
    a5.OrganizationID AS BankOrgID,
    ISNULL(a1.CountryID, 0) AS CountryID,
    a7.OrganizationID AS CustomerOrgID,
    a4.OrganizationID AS EmployeeOrgID,
    a6.OrganizationID AS SupplierOrgID,
    ISNULL(a2.CountryName, N'') AS CountryName,
    ISNULL(a0.DisconPerson, 0) AS DisconPerson
FROM Person a0
    LEFT JOIN Communication a1 ON a1.CommunicationID = a0.CommunicationID
    LEFT JOIN Country a2 ON a2.CountryID = a1.CountryID
    LEFT JOIN Incharge a3 ON a3.PersonID = a0.PersonID
    LEFT JOIN Employee a4 ON a4.PersonID = a0.PersonID
    LEFT JOIN Bank a5 ON a5.CompanyID = a3.CompanyID
    LEFT JOIN Supplier a6 ON a6.CompanyID = a3.CompanyID
    LEFT JOIN Customer a7 ON a7.CompanyID = a3.CompanyID
GO

CREATE VIEW vCurrency_Forex
AS
SELECT 
    ISNULL(a0.CurrencyID, 0) AS CurrencyID,
    ISNULL(a0.CountryID, 0) AS CountryID,
    ISNULL(a1.RateID, 0) AS RateID,
    ISNULL(a2.CountryName, N'') AS CountryName,
    ISNULL(a0.Symbol, N'') AS Symbol,
    ISNULL(a0.CurrencyName, N'') AS CurrencyName,
    ISNULL(a0.SmallerUnit, N'') AS SmallerUnit,
    ISNULL(a1.ExchangeRate, 0) AS ExchangeRate,
    a1.RateWEFrom AS RateWEFrom,
    a1.RateWETill AS RateWETill,
    ISNULL(a1.OldRate, 0) AS OldRate
FROM Currency a0
    LEFT JOIN Forex a1 ON a1.CurrencyID = a0.CurrencyID
    LEFT JOIN Country a2 ON a2.CountryID = a0.CountryID
GO

CREATE VIEW vCustomerInvoiceInstruction
AS
SELECT 
    ISNULL(a0.InvoiceInstID, 0) AS InvoiceInstID,
    ISNULL(a0.CustomerID, 0) AS CustomerID,
    ISNULL(a1.CurrencyID, 0) AS CurrencyID,
    ISNULL(a0.InvoiceNo, N'') AS InvoiceNo,
    a0.InvoiceDate AS InvoiceDate,
    a0.CollectionDate AS CollectionDate,
    ISNULL(a2.Symbol, N'') AS Symbol,
    ISNULL(a0.InvoiceInstAmount, 0) AS InvoiceInstAmount,
    ISNULL(a0.InvoiceInstReceived, 0) AS InvoiceInstReceived,
    ISNULL(a0.InvoiceInstAmount - a0.InvoiceInstReceived, 0) AS InvoiceInstBalance,
    ISNULL(a2.CurrencyName, N'') AS CurrencyName,
    ISNULL(a0.InvoiceRemark, N'') AS InvoiceRemark,
    ISNULL(a0.CollectionDone, 0) AS CollectionDone,
    ISNULL(a3.FieldID, 0) AS FieldID,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID,
    a0.InvoiceInstPrint AS InvoiceInstPrint
FROM CustomerInvoiceInstruction a0
    LEFT JOIN Customer a1 ON a1.CustomerID = a0.CustomerID
    LEFT JOIN Currency a2 ON a2.CurrencyID = a1.CurrencyID
    LEFT JOIN Company a3 ON a3.CompanyID = a1.CompanyID
GO

CREATE VIEW vCustomerInvoice_DeliveryOrder
AS
SELECT 
    ISNULL(a0.InvoiceID, 0) AS InvoiceID,
    ISNULL(a0.DeliveryID, 0) AS DeliveryID,
    ISNULL(a1.DeliveryInstID, 0) AS DeliveryInstID,
    ISNULL(a2.OrderInstID, 0) AS OrderInstID,
    ISNULL(a1.OrderID, 0) AS OrderID,
    ISNULL(a3.InvoiceCusID, 0) AS InvoiceCusID,
    ISNULL(a4.CurrencyID, 0) AS CurrencyID,
    ISNULL(a3.EmployeeID, 0) AS EmployeeID,
    ISNULL(a3.OrganizationID, 0) AS OrganizationID,
    ISNULL(a5.InvoiceNo, N'') AS InvoiceNo,
    ISNULL(a6.DeliveryNo, N'') AS DeliveryNo,
    ISNULL(a3.OrderNo, N'') AS OrderNo,
    ISNULL(a7.OfferNo, N'') AS OfferNo,
    a5.InvoiceDate AS InvoiceDate,
    a5.CollectionDate AS CollectionDate,
    ISNULL(a1.DeliveryQuantity, 0) AS DeliveryQuantity,
    ISNULL(a10.UnitSign, N'') AS UnitSign,
    ISNULL(a11.Symbol, N'') AS Symbol,
    ISNULL(a2.OrderPrice, 0) AS OrderPrice,
    ISNULL(a2.OrderFee, 0) AS OrderFee,
    ISNULL(a2.OrderCharge, 0) AS OrderCharge,
    ISNULL(a7.OfferTax, 0) AS OfferTax,
    ISNULL(a7.OfferGST, 0) AS OfferGST,
    ISNULL((a2.OrderPrice + a2.OrderFee) * (1 + a2.OrderCharge) * a1.DeliveryQuantity, 0) AS InvoiceExtended,
    ISNULL(a0.InvoiceDiscountSum, 0) AS InvoiceDiscountSum,
    ISNULL(a0.InvoiceNote, N'') AS InvoiceNote,
    ISNULL(ISNULL(a13.CompanyName, N'') + N'(' + ISNULL(a13.CompanyBranch, N'') + N')', N'') AS CompanyNameBranch,
    ISNULL(ISNULL(a9.ItemName, N'') + N' ' + ISNULL(a9.ItemNo, N''), N'') AS ProductNameNo,
    ISNULL(a5.InvoiceInstPrint, 0) AS InvoiceInstPrint,
    ISNULL(a5.CollectionDone, 0) AS CollectionDone,
    ISNULL(a1.InvoiceDone, 0) AS DeliveryClear,
    ISNULL(a1.InvoiceDone, 0) AS InvoiceDone,
    ISNULL(a3.InvoiceAfterInstClear, 0) AS InvoiceAfterInstClear,
    ISNULL(a3.OrderInstClear, 0) AS OrderInstClear,
    a3.CustomerID AS CustomerID,
    ISNULL(a13.FieldID, 0) AS FieldID,
    ISNULL(a3.PaymentID, 0) AS PaymentID,
    ISNULL(a5.InvoiceInstPrint, 0) AS InvoicePrint,
    ISNULL(a0.InvoiceInstID, 0) AS InvoiceInstID
FROM CustomerInvoice a0
    LEFT JOIN DeliveryOrder a1 ON a1.DeliveryID = a0.DeliveryID
    LEFT JOIN CustomerOrder a2 ON a2.OrderID = a1.OrderID
    LEFT JOIN CustomerOrderInstruction a3 ON a3.OrderInstID = a2.OrderInstID
    LEFT JOIN UnitPrice a4 ON a4.PriceID = a2.PriceID
    LEFT JOIN CustomerInvoiceInstruction a5 ON a5.InvoiceInstID = a0.InvoiceInstID
    LEFT JOIN DeliveryOrderInstruction a6 ON a6.DeliveryInstID = a1.DeliveryInstID
    LEFT JOIN Offer a7 ON a7.OfferID = a4.OfferID
    LEFT JOIN Product a8 ON a8.ProductID = a4.ProductID
    LEFT JOIN Item a9 ON a9.ItemID = a8.ItemID
    LEFT JOIN Unit a10 ON a10.UnitID = a9.UnitID
    LEFT JOIN Currency a11 ON a11.CurrencyID = a4.CurrencyID
    LEFT JOIN Customer a12 ON a12.CustomerID = a3.CustomerID
    LEFT JOIN Company a13 ON a13.CompanyID = a12.CompanyID
GO

CREATE VIEW vCustomerOrderInstruction_CollectionDone
AS
SELECT 
    a0.CustomerID AS CustomerID,
    ISNULL(a0.OrderInstID, 0) AS OrderInstID,
    CAST(CASE WHEN EXISTS (SELECT * FROM CustomerOrder co INNER JOIN DeliveryOrder d ON d.OrderID = co.OrderID INNER JOIN CustomerInvoice ci ON ci.DeliveryID = d.DeliveryID INNER JOIN CustomerInvoiceInstruction cii ON cii.InvoiceInstID = ci.InvoiceInstID WHERE co.OrderInstID = a0.OrderInstID AND cii.CollectionDone = 1) THEN 1 ELSE 0 END AS bit) AS CollectionDone,
    ISNULL(a0.OrderNo, N'') AS OrderNo
FROM CustomerOrderInstruction a0
GO

CREATE VIEW vCustomerOrderInstruction_InstInvoiceDone
AS
SELECT 
    a0.CustomerID AS CustomerID,
    ISNULL(a0.InvoiceCusID, 0) AS InvoiceCusID,
    ISNULL(a0.OrderInstID, 0) AS OrderInstID,
    ISNULL(CAST(CASE WHEN EXISTS (SELECT * FROM CustomerOrder co INNER JOIN DeliveryOrder d ON d.OrderID = co.OrderID INNER JOIN DeliveryOrderInstruction di ON di.DeliveryInstID = d.DeliveryInstID WHERE co.OrderInstID = a0.OrderInstID AND di.InstInvoiceDone = 1) THEN 1 ELSE 0 END AS bit), 0) AS InstInvoiceDone,
    ISNULL(a0.InvoiceAfterInstClear, 0) AS InvoiceAfterInstClear,
    CAST(CASE WHEN EXISTS (SELECT * FROM CustomerOrder co INNER JOIN DeliveryOrder d ON d.OrderID = co.OrderID INNER JOIN CustomerInvoice ci ON ci.DeliveryID = d.DeliveryID INNER JOIN CustomerInvoiceInstruction cii ON cii.InvoiceInstID = ci.InvoiceInstID WHERE co.OrderInstID = a0.OrderInstID AND cii.InvoiceInstPrint = 1) THEN 1 ELSE 0 END AS bit) AS InvoiceInstPrint,
    a0.OrderDate AS OrderDate,
    ISNULL(a0.OrderInstClear, 0) AS OrderInstClear,
    ISNULL(a0.OrderNo, N'') AS OrderNo,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID
FROM CustomerOrderInstruction a0
GO

CREATE VIEW vCustomerOrderInstruction_InvoiceInstPrint
AS
SELECT 
    a0.CustomerID AS CustomerID,
    ISNULL(a0.OrderInstID, 0) AS OrderInstID,
    CAST(CASE WHEN EXISTS (SELECT * FROM CustomerOrder co INNER JOIN DeliveryOrder d ON d.OrderID = co.OrderID INNER JOIN CustomerInvoice ci ON ci.DeliveryID = d.DeliveryID INNER JOIN CustomerInvoiceInstruction cii ON cii.InvoiceInstID = ci.InvoiceInstID WHERE co.OrderInstID = a0.OrderInstID AND cii.InvoiceInstPrint = 1) THEN 1 ELSE 0 END AS bit) AS InvoiceInstPrint,
    ISNULL(a0.OrderInstClear, 0) AS OrderInstClear,
    ISNULL(a0.OrderInstPrint, 0) AS OrderInstPrint,
    ISNULL(a0.OrderNo, N'') AS OrderNo,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID
FROM CustomerOrderInstruction a0
GO

CREATE VIEW vCustomerOrder_Instalment
AS
SELECT 
    ISNULL(a0.OrderInstID, 0) AS OrderInstID,
    ISNULL(a6.InvoiceInstID, ISNULL(a0.InvoiceInstID, 0)) AS InvoiceInstID,
    ISNULL(a1.AccountID, 0) AS AccountID,
    ISNULL(a2.CurrencyID, 0) AS CurrencyID,
    ISNULL(a3.OrderNo, N'') AS OrderNo,
    a1.TransactDate AS TransactDate,
    ISNULL(a4.Symbol, N'') AS Symbol,
    ISNULL(a1.TransactDebit, 0) AS TransactDebit,
    ISNULL(a1.TransactCredit, 0) AS TransactCredit,
    ISNULL(a5.InvoiceNo, N'') AS InvoiceNo,
    ISNULL(a5.InvoiceInstAmount, 0) AS InvoiceInstDiscountSum,
    ISNULL(a2.AccountNo, N'') AS AccountNo,
    ISNULL(ISNULL(a2.AccountCode, N'') + N' ' + ISNULL(a2.AccountNo, N''), N'') AS AccountCodeNo,
    ISNULL(a3.OrganizationID, 0) AS OrganizationID,
    ISNULL(a1.SystemCredit, 0) AS SystemCredit
FROM Instalment a0
    LEFT JOIN Transact a1 ON a1.TransactID = a0.ToTransactID
    LEFT JOIN Account a2 ON a2.AccountID = a1.AccountID
    LEFT JOIN CustomerOrderInstruction a3 ON a3.OrderInstID = a0.OrderInstID
    LEFT JOIN Currency a4 ON a4.CurrencyID = a2.CurrencyID
    LEFT JOIN (SELECT DISTINCT co.OrderInstID, ci.InvoiceInstID FROM CustomerOrder co INNER JOIN DeliveryOrder d ON d.OrderID = co.OrderID INNER JOIN CustomerInvoice ci ON ci.DeliveryID = d.DeliveryID) a6 ON a6.OrderInstID = a0.OrderInstID AND a0.InvoiceInstID = 0
    LEFT JOIN CustomerInvoiceInstruction a5 ON a5.InvoiceInstID = ISNULL(a6.InvoiceInstID, a0.InvoiceInstID)
WHERE a0.OrderInstID > 0
GO

CREATE VIEW vCustomerOrder_Price_Store
AS
SELECT 
    ISNULL(a0.OrderID, 0) AS OrderID,
    ISNULL(a0.OrderInstID, 0) AS OrderInstID,
    ISNULL(a2.CustomerID, 0) AS CustomerID,
    ISNULL(a1.ProductID, 0) AS ProductID,
    ISNULL(a1.OfferID, 0) AS OfferID,
    ISNULL(a0.PriceID, 0) AS PriceID,
    ISNULL(a2.EmployeeID, 0) AS EmployeeID,
    ISNULL(a2.DeliveryPerID, 0) AS DeliveryPerID,
    ISNULL(a2.OrganizationID, 0) AS OrganizationID,
    ISNULL(a2.PaymentID, 0) AS PaymentID,
    ISNULL(a2.ShipID, 0) AS ShipID,
    ISNULL(a2.OrderNo, N'') AS OrderNo,
    ISNULL(a3.OfferNo, N'') AS OfferNo,
    a2.OrderDate AS OrderDate,
    ISNULL(ISNULL(a5.CompanyName, N'') + N'(' + ISNULL(a5.CompanyBranch, N'') + N')', N'') AS CompanyNameBranch,
    ISNULL(ISNULL(a7.ItemName, N'') + N' ' + ISNULL(a7.ItemNo, N''), N'') AS ProductNameNo,
    ISNULL(a0.OrderQuantity, 0) AS OrderQuantity,
    ISNULL(a8.UnitSign, N'') AS UnitSign,
    ISNULL(a9.Symbol, N'') AS Symbol,
    ISNULL(a9.CurrencyName, N'') AS CurrencyName,
    ISNULL(a0.OrderPrice, 0) AS OrderPrice,
    ISNULL(a0.OrderFee, 0) AS OrderFee,
    ISNULL(a0.OrderCharge, 0) AS OrderCharge,
    ISNULL(a3.OfferTax, 0) AS OfferTax,
    ISNULL(a3.OfferGST, 0) AS OfferGST,
    ISNULL((a0.OrderPrice + a0.OrderFee) * (1 + a0.OrderCharge) * a0.OrderQuantity, 0) AS OrderExtended,
    ISNULL((a0.OrderPrice + a0.OrderFee) * (1 + a0.OrderCharge) * a0.OrderQuantity * (1 + a2.OrderDiscount) * (1 + a3.OfferTax + a3.OfferGST), 0) AS OrderDiscountSum,
    a0.OrderETA AS OrderETA,
    ISNULL(a1.ProductMOQ, 0) AS ProductMOQ,
    ISNULL(a0.ClearQuantity, 0) AS ClearQuantity,
    ISNULL((SELECT sum(ps.ProductIn - ps.ProductOut) FROM ProductStore ps WHERE ps.ProductID = a1.ProductID), 0) AS ProductStock,
    ISNULL(a0.OrderQuantity - a0.ClearQuantity, 0) AS OrderBalance,
    ISNULL(a1.ProductTolerance, 0) AS ProductTolerance,
    ISNULL(a2.DeliveryAttention, N'') AS DeliveryAttention,
    ISNULL(a2.DeliveryTo, N'') AS DeliveryTo,
    ISNULL(a2.DeliveryAddress, N'') AS DeliveryAddress,
    ISNULL(a0.OrderNote, N'') AS OrderNote,
    ISNULL(a0.OrderClear, 0) AS OrderClear,
    ISNULL(a0.Forecast, 0) AS Forecast,
    ISNULL(a7.IntangibleItem, 0) AS IntangibleItem,
    ISNULL(a2.DeliveryCusID, 0) AS DeliveryCusID,
    ISNULL(a5.FieldID, 0) AS FieldID,
    a2.OrganizationID AS ProductStoreOrgID,
    ISNULL(a2.OrderSurcharge, 0) AS OrderSurcharge,
    ISNULL((a0.OrderPrice + a0.OrderFee) * (1 + a0.OrderCharge) * a0.OrderQuantity * (1 + a3.OfferTax + a3.OfferGST), 0) AS OrderTaxedSum,
    ISNULL(a7.CategoryID, 0) AS CategoryID
FROM CustomerOrder a0
    LEFT JOIN UnitPrice a1 ON a1.PriceID = a0.PriceID
    LEFT JOIN CustomerOrderInstruction a2 ON a2.OrderInstID = a0.OrderInstID
    LEFT JOIN Offer a3 ON a3.OfferID = a1.OfferID
    LEFT JOIN Customer a4 ON a4.CustomerID = a2.CustomerID
    LEFT JOIN Company a5 ON a5.CompanyID = a4.CompanyID
    LEFT JOIN Product a6 ON a6.ProductID = a1.ProductID
    LEFT JOIN Item a7 ON a7.ItemID = a6.ItemID
    LEFT JOIN Unit a8 ON a8.UnitID = a7.UnitID
    LEFT JOIN Currency a9 ON a9.CurrencyID = a1.CurrencyID
GO

CREATE VIEW vCustomerWithDelivery
AS
SELECT DISTINCT 
    a0.CustomerID AS CustomerID,
    ISNULL(a3.FieldID, 0) AS FieldID,
    ISNULL(a3.CompanyName, N'') AS CompanyName,
    ISNULL(ISNULL(a3.CompanyName, N'') + N'(' + ISNULL(a3.CompanyBranch, N'') + N')', N'') AS CompanyNameBranch,
    a0.DeliveryInstPrint AS DeliveryInstPrint,
    ISNULL(a2.InvoiceDone, 0) AS InvoiceDone,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID
FROM DeliveryOrderInstruction a0
    LEFT JOIN Customer a1 ON a1.CustomerID = a0.CustomerID
    LEFT JOIN DeliveryOrder a2 ON a2.DeliveryInstID = a0.DeliveryInstID
    LEFT JOIN Company a3 ON a3.CompanyID = a1.CompanyID
GO

CREATE VIEW vCustomerWithDeliveryUnCollect
AS
SELECT DISTINCT 
    a0.CustomerID AS CustomerID,
    ISNULL(a5.FieldID, 0) AS FieldID,
    a4.CollectionDone AS CollectionDone,
    ISNULL(a5.CompanyName, N'') AS CompanyName,
    ISNULL(ISNULL(a5.CompanyName, N'') + N'(' + ISNULL(a5.CompanyBranch, N'') + N')', N'') AS CompanyNameBranch,
    a0.DeliveryInstPrint AS DeliveryInstPrint,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID
FROM DeliveryOrderInstruction a0
    LEFT JOIN Customer a1 ON a1.CustomerID = a0.CustomerID
    LEFT JOIN DeliveryOrder a2 ON a2.DeliveryInstID = a0.DeliveryInstID
    LEFT JOIN CustomerInvoice a3 ON a3.DeliveryID = a2.DeliveryID
    LEFT JOIN CustomerInvoiceInstruction a4 ON a4.InvoiceInstID = a3.InvoiceInstID
    LEFT JOIN Company a5 ON a5.CompanyID = a1.CompanyID
GO

CREATE VIEW vCustomerWithInvoice
AS
SELECT DISTINCT 
    a0.CustomerID AS CustomerID,
    ISNULL(a2.FieldID, 0) AS FieldID,
    a0.CollectionDone AS CollectionDone,
    ISNULL(a2.CompanyName, N'') AS CompanyName,
    ISNULL(ISNULL(a2.CompanyName, N'') + N'(' + ISNULL(a2.CompanyBranch, N'') + N')', N'') AS CompanyNameBranch,
    a0.InvoiceInstPrint AS InvoiceInstPrint,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID
FROM CustomerInvoiceInstruction a0
    LEFT JOIN Customer a1 ON a1.CustomerID = a0.CustomerID
    LEFT JOIN Company a2 ON a2.CompanyID = a1.CompanyID
GO

CREATE VIEW vCustomerWithOffer
AS
SELECT DISTINCT 
    a0.CustomerID AS CustomerID,
    ISNULL(a2.FieldID, 0) AS FieldID,
    ISNULL(a2.CompanyName, N'') AS CompanyName,
    ISNULL(ISNULL(a2.CompanyName, N'') + N'(' + ISNULL(a2.CompanyBranch, N'') + N')', N'') AS CompanyNameBranch,
    a0.OfferDate AS OfferDate,
    a0.OfferWETill AS OfferWETill,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID
FROM Offer a0
    LEFT JOIN Customer a1 ON a1.CustomerID = a0.CustomerID
    LEFT JOIN Company a2 ON a2.CompanyID = a1.CompanyID
GO

CREATE VIEW vCustomerWithOfferOrder
AS
SELECT DISTINCT 
    a0.CustomerID AS CustomerID,
    ISNULL(a2.FieldID, 0) AS FieldID,
    ISNULL(a2.CompanyName, N'') AS CompanyName,
    ISNULL(ISNULL(a2.CompanyName, N'') + N'(' + ISNULL(a2.CompanyBranch, N'') + N')', N'') AS CompanyNameBranch,
    a0.OfferDate AS OfferDate,
    a0.OfferWETill AS OfferWETill,
    ISNULL(CAST(CASE WHEN EXISTS (SELECT * FROM UnitPrice up INNER JOIN CustomerOrder co ON co.PriceID = up.PriceID INNER JOIN CustomerOrderInstruction coi ON coi.OrderInstID = co.OrderInstID WHERE up.OfferID = a0.OfferID AND coi.OrderInstClear = 1) THEN 1 ELSE 0 END AS bit), 0) AS OrderInstClear,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID
FROM Offer a0
    LEFT JOIN Customer a1 ON a1.CustomerID = a0.CustomerID
    LEFT JOIN Company a2 ON a2.CompanyID = a1.CompanyID
GO

CREATE VIEW vCustomerWithOrder
AS
SELECT DISTINCT 
    a0.CustomerID AS CustomerID,
    ISNULL(a3.FieldID, 0) AS FieldID,
    ISNULL(a3.CompanyName, N'') AS CompanyName,
    ISNULL(ISNULL(a3.CompanyName, N'') + N'(' + ISNULL(a3.CompanyBranch, N'') + N')', N'') AS CompanyNameBranch,
    ISNULL(a2.OrderClear, 0) AS OrderClear,
    ISNULL(a0.OrderInstPrint, 0) AS OrderInstPrint,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID
FROM CustomerOrderInstruction a0
    LEFT JOIN Customer a1 ON a1.CustomerID = a0.CustomerID
    LEFT JOIN CustomerOrder a2 ON a2.OrderInstID = a0.OrderInstID
    LEFT JOIN Company a3 ON a3.CompanyID = a1.CompanyID
GO

CREATE VIEW vCustomerWithOrderUnPrint
AS
SELECT DISTINCT 
    a0.CustomerID AS CustomerID,
    ISNULL(a2.FieldID, 0) AS FieldID,
    ISNULL(a2.CompanyName, N'') AS CompanyName,
    ISNULL(ISNULL(a2.CompanyName, N'') + N'(' + ISNULL(a2.CompanyBranch, N'') + N')', N'') AS CompanyNameBranch,
    CAST(CASE WHEN EXISTS (SELECT * FROM CustomerOrder co INNER JOIN DeliveryOrder d ON d.OrderID = co.OrderID INNER JOIN DeliveryOrderInstruction di ON di.DeliveryInstID = d.DeliveryInstID WHERE co.OrderInstID = a0.OrderInstID AND di.DeliveryInstPrint = 1) THEN 1 ELSE 0 END AS bit) AS DeliveryInstPrint,
    ISNULL(a0.OrderInstClear, 0) AS OrderInstClear,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID
FROM CustomerOrderInstruction a0
    LEFT JOIN Customer a1 ON a1.CustomerID = a0.CustomerID
    LEFT JOIN Company a2 ON a2.CompanyID = a1.CompanyID
GO

CREATE VIEW vCustomerWithSale
AS
SELECT DISTINCT 
    a0.CustomerID AS CustomerID,
    ISNULL(a2.FieldID, 0) AS FieldID,
    ISNULL(a2.CompanyName, N'') AS CompanyName,
    ISNULL(ISNULL(a2.CompanyName, N'') + N'(' + ISNULL(a2.CompanyBranch, N'') + N')', N'') AS CompanyNameBranch,
    ISNULL(a0.SaleCollectionDone, 0) AS SaleCollectionDone,
    ISNULL(a0.SaleInstPrint, 0) AS SaleInstPrint,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID
FROM ProductSaleInstruction a0
    LEFT JOIN Customer a1 ON a1.CustomerID = a0.CustomerID
    LEFT JOIN Company a2 ON a2.CompanyID = a1.CompanyID
GO

CREATE VIEW vCustomer_Communication
AS
SELECT 
    ISNULL(a0.CustomerID, 0) AS CustomerID,
    ISNULL(a1.FieldID, 0) AS FieldID,
    ISNULL(a0.CurrencyID, 0) AS CurrencyID,
    ISNULL(a2.CityID, 0) AS CityID,
    ISNULL(a2.StateID, 0) AS StateID,
    ISNULL(a2.CountryID, 0) AS CountryID,
    ISNULL(a0.CompanyID, 0) AS CompanyID,
    ISNULL(a1.CommunicationID, 0) AS CommunicationID,
    ISNULL(a0.PaymentID, 0) AS PaymentID,
    ISNULL(ISNULL(a1.CompanyName, N'') + N'(' + ISNULL(a1.CompanyBranch, N'') + N')', N'') AS CompanyNameBranch,
    ISNULL(a1.CompanyCode, N'') AS CompanyCode,
    ISNULL(a1.CompanyName, N'') AS CompanyName,
    ISNULL(a1.CompanyBranch, N'') AS CompanyBranch,
    ISNULL(a1.RegistrationNo, N'') AS RegistrationNo,
    ISNULL(a3.CurrencyName, N'') AS CurrencyName,
    ISNULL(a0.CustomerNote, N'') AS CustomerNote,
    ISNULL(a2.Place, N'') AS Place,
    ISNULL(a2.PostalCode, N'') AS PostalCode,
    ISNULL(a4.CityName, N'') AS CityName,
    ISNULL(a5.StateName, N'') AS StateName,
    ISNULL(a6.CountryName, N'') AS CountryName,
    ISNULL(a2.PhoneNo, N'') AS PhoneNo,
    ISNULL(a2.FaxNo, N'') AS FaxNo,
    ISNULL(a2.Email, N'') AS Email,
    ISNULL(a2.HandPhone, N'') AS HandPhone,
    ISNULL(a2.WebSite, N'') AS WebSite,
    ISNULL(a1.CompanyNote, N'') AS CompanyNote,
    ISNULL(a2.MailAddress, N'') AS MailAddress,
    ISNULL(a2.AddressFormat, 0) AS AddressFormat,
    ISNULL(a0.DisconCustomer, 0) AS DisconCustomer,
    ISNULL(a1.DisconCompany, 0) AS DisconCompany,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID
FROM Customer a0
    LEFT JOIN Company a1 ON a1.CompanyID = a0.CompanyID
    LEFT JOIN Communication a2 ON a2.CommunicationID = a1.CommunicationID
    LEFT JOIN Currency a3 ON a3.CurrencyID = a0.CurrencyID
    LEFT JOIN City a4 ON a4.CityID = a2.CityID
    LEFT JOIN State a5 ON a5.StateID = a2.StateID
    LEFT JOIN Country a6 ON a6.CountryID = a2.CountryID
GO

CREATE VIEW vDeliveryOrderInstruction_InvoiceCusID
AS
SELECT DISTINCT 
    a0.CustomerID AS CustomerID,
    ISNULL(a0.DeliveryInstID, 0) AS DeliveryInstID,
    ISNULL(a3.InvoiceCusID, 0) AS InvoiceCusID,
    a0.DeliveryDate AS DeliveryDate,
    a0.DeliveryInstPrint AS DeliveryInstPrint,
    ISNULL(a0.DeliveryNo, N'') AS DeliveryNo,
    ISNULL(a0.InstInvoiceDone, 0) AS InstInvoiceDone,
    ISNULL(a3.InvoiceAfterInstClear, 0) AS InvoiceAfterInstClear,
    ISNULL(a3.OrderInstClear, 0) AS OrderInstClear,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID
FROM DeliveryOrderInstruction a0
    LEFT JOIN DeliveryOrder a1 ON a1.DeliveryInstID = a0.DeliveryInstID
    LEFT JOIN CustomerOrder a2 ON a2.OrderID = a1.OrderID
    LEFT JOIN CustomerOrderInstruction a3 ON a3.OrderInstID = a2.OrderInstID
GO

CREATE VIEW vDeliveryOrder_CustomerOrder
AS
SELECT 
    ISNULL(a0.DeliveryID, 0) AS DeliveryID,
    ISNULL(a0.DeliveryInstID, 0) AS DeliveryInstID,
    ISNULL(a1.OrderInstID, 0) AS OrderInstID,
    ISNULL(a0.OrderID, 0) AS OrderID,
    ISNULL(a2.CustomerID, 0) AS CustomerID,
    ISNULL(a3.ProductID, 0) AS ProductID,
    ISNULL(a3.OfferID, 0) AS OfferID,
    ISNULL(a4.PaymentID, 0) AS PaymentID,
    ISNULL(a4.InvoiceCusID, 0) AS InvoiceCusID,
    ISNULL(a4.InvoicePerID, 0) AS InvoicePerID,
    ISNULL(a2.EmployeeID, 0) AS EmployeeID,
    ISNULL(a2.OrganizationID, 0) AS OrganizationID,
    ISNULL(a2.DeliveryNo, N'') AS DeliveryNo,
    a2.DeliveryDate AS DeliveryDate,
    ISNULL(a0.DeliveryQuantity, 0) AS DeliveryQuantity,
    ISNULL(a0.DeliveryNote, N'') AS DeliveryNote,
    ISNULL(a4.OrderNo, N'') AS OrderNo,
    ISNULL(a5.Symbol, N'') AS Symbol,
    ISNULL(a1.OrderPrice, 0) AS OrderPrice,
    ISNULL(a1.OrderFee, 0) AS OrderFee,
    ISNULL(a1.OrderCharge, 0) AS OrderCharge,
    ISNULL(a6.OfferTax, 0) AS OfferTax,
    ISNULL(a6.OfferGST, 0) AS OfferGST,
    ISNULL((a1.OrderPrice + a1.OrderFee) * (1 + a1.OrderCharge) * a0.DeliveryQuantity, 0) AS DeliveryExtended,
    ISNULL((a1.OrderPrice + a1.OrderFee) * (1 + a1.OrderCharge) * a0.DeliveryQuantity * (1 + a4.OrderDiscount) * (1 + a6.OfferTax + a6.OfferGST), 0) AS DeliveryDiscountSum,
    ISNULL(a1.OrderQuantity, 0) AS OrderQuantity,
    ISNULL(a1.ClearQuantity, 0) AS ClearQuantity,
    ISNULL(a9.UnitSign, N'') AS UnitSign,
    ISNULL(a1.OrderQuantity - a1.ClearQuantity, 0) AS OrderBalance,
    ISNULL(a3.ProductTolerance, 0) AS ProductTolerance,
    ISNULL(ISNULL(a11.CompanyName, N'') + N'(' + ISNULL(a11.CompanyBranch, N'') + N')', N'') AS CompanyNameBranch,
    ISNULL(ISNULL(a8.ItemName, N'') + N' ' + ISNULL(a8.ItemNo, N''), N'') AS ProductNameNo,
    ISNULL(a12.PaymentMode, N'') AS PaymentMode,
    ISNULL(a12.PaymentTerm, 0) AS PaymentTerm,
    ISNULL(a4.InvoiceAttention, N'') AS InvoiceAttention,
    ISNULL(a4.InvoiceTo, N'') AS InvoiceTo,
    ISNULL(a4.InvoiceAddress, N'') AS InvoiceAddress,
    ISNULL(a0.ShipFromStock, 0) AS ShipFromStock,
    ISNULL(a1.OrderClear, 0) AS OrderClear,
    ISNULL(a0.InvoiceDone, 0) AS InvoiceDone,
    ISNULL(a4.InvoiceAfterInstClear, 0) AS InvoiceAfterInstClear,
    ISNULL(a4.OrderInstClear, 0) AS OrderInstClear,
    ISNULL(a8.IntangibleItem, 0) AS IntangibleItem,
    ISNULL(a11.FieldID, 0) AS FieldID,
    ISNULL(a0.InvoiceDone, 0) AS DeliveryClear,
    a2.DeliveryInstPrint AS DeliveryInstPrint,
    ISNULL(a8.CategoryID, 0) AS CategoryID
FROM DeliveryOrder a0
    LEFT JOIN CustomerOrder a1 ON a1.OrderID = a0.OrderID
    LEFT JOIN DeliveryOrderInstruction a2 ON a2.DeliveryInstID = a0.DeliveryInstID
    LEFT JOIN UnitPrice a3 ON a3.PriceID = a1.PriceID
    LEFT JOIN CustomerOrderInstruction a4 ON a4.OrderInstID = a1.OrderInstID
    LEFT JOIN Currency a5 ON a5.CurrencyID = a3.CurrencyID
    LEFT JOIN Offer a6 ON a6.OfferID = a3.OfferID
    LEFT JOIN Product a7 ON a7.ProductID = a3.ProductID
    LEFT JOIN Item a8 ON a8.ItemID = a7.ItemID
    LEFT JOIN Unit a9 ON a9.UnitID = a8.UnitID
    LEFT JOIN Customer a10 ON a10.CustomerID = a2.CustomerID
    LEFT JOIN Company a11 ON a11.CompanyID = a10.CompanyID
    LEFT JOIN Payment a12 ON a12.PaymentID = a4.PaymentID
GO

CREATE VIEW vDeliveryOrder_Value
AS
SELECT 
    ISNULL(a0.DeliveryID, 0) AS DeliveryID,
    ISNULL(a0.DeliveryInstID, 0) AS DeliveryInstID,
    ISNULL(a3.InvoiceCusID, 0) AS InvoiceCusID,
    ISNULL(a1.InvoiceID, 0) AS InvoiceID,
    ISNULL(a1.InvoiceInstID, 0) AS InvoiceInstID,
    ISNULL(a0.OrderID, 0) AS OrderID,
    ISNULL(a2.OrderInstID, 0) AS OrderInstID,
    ISNULL(a4.ProductID, 0) AS ProductID,
    ISNULL((a2.OrderPrice + a2.OrderFee) * (1 + a2.OrderCharge) * a0.DeliveryQuantity * (1 + a3.OrderDiscount) * (1 + a5.OfferTax + a5.OfferGST), 0) AS DeliveryDiscountSum,
    ISNULL(a0.DeliveryQuantity, 0) AS DeliveryQuantity,
    ISNULL(a3.InvoiceAfterInstClear, 0) AS InvoiceAfterInstClear,
    ISNULL(a0.InvoiceDone, 0) AS InvoiceDone,
    a6.InvoiceInstPrint AS InvoiceInstPrint,
    ISNULL(a6.InvoiceInstReceived, 0) AS InvoiceInstReceived,
    ISNULL(a3.OrderInstClear, 0) AS OrderInstClear,
    ISNULL(a4.ProductTolerance, 0) AS ProductTolerance,
    ISNULL(a0.ShipFromStock, 0) AS ShipFromStock,
    ISNULL(a0.ToCredit, 0) AS ToCredit
FROM DeliveryOrder a0
    LEFT JOIN CustomerInvoice a1 ON a1.DeliveryID = a0.DeliveryID
    LEFT JOIN CustomerOrder a2 ON a2.OrderID = a0.OrderID
    LEFT JOIN CustomerOrderInstruction a3 ON a3.OrderInstID = a2.OrderInstID
    LEFT JOIN UnitPrice a4 ON a4.PriceID = a2.PriceID
    LEFT JOIN Offer a5 ON a5.OfferID = a4.OfferID
    LEFT JOIN CustomerInvoiceInstruction a6 ON a6.InvoiceInstID = a1.InvoiceInstID
GO

CREATE VIEW vDirectoryRecord
AS
SELECT 
    ISNULL(a0.DirectoryAddID, 0) AS DirectoryAddID,
    ISNULL(a0.DirectoryListID, 0) AS DirectoryListID,
    ISNULL(a0.WebID, 0) AS WebID,
    ISNULL(a1.OrganizationID, 0) AS OrganizationID,
    ISNULL(a1.WebTitle, N'') AS WebTitle,
    ISNULL(a2.DirectoryName, N'') AS DirectoryName,
    a0.DirectoryAddDate AS DirectoryAddDate,
    ISNULL(a0.DirectoryAddCategory, N'') AS DirectoryAddCategory,
    ISNULL(a0.DirectoryAddNote, N'') AS DirectoryAddNote,
    ISNULL(a0.DirectoryListed, 0) AS DirectoryListed
FROM DirectoryRecord a0
    LEFT JOIN DirectoryContent a1 ON a1.WebID = a0.WebID
    LEFT JOIN DirectoryList a2 ON a2.DirectoryListID = a0.DirectoryListID
GO

CREATE VIEW vEmployee_Communication
AS
SELECT 
    ISNULL(a0.EmployeeID, 0) AS EmployeeID,
    ISNULL(a0.PersonID, 0) AS PersonID,
    ISNULL(a2.CityID, 0) AS CityID,
    ISNULL(a2.StateID, 0) AS StateID,
    ISNULL(a2.CountryID, 0) AS CountryID,
    ISNULL(a1.CommunicationID, 0) AS CommunicationID,
    ISNULL(a1.SaluteID, 0) AS SaluteID,
    ISNULL(a1.GenderID, 0) AS GenderID,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID,
    ISNULL(a0.EmployeeNo, N'') AS EmployeeNo,
    ISNULL(a1.FullName, N'') AS FullName,
    ISNULL(a3.SaluteName, N'') AS SaluteName,
    ISNULL(a1.GivenName, N'') AS GivenName,
    ISNULL(a1.Surname, N'') AS Surname,
    ISNULL(a1.UserName, N'') AS UserName,
    ISNULL(a4.GenderName, N'') AS GenderName,
    ISNULL(a1.IdentityNo, N'') AS IdentityNo,
    a0.DateBirth AS DateBirth,
    a0.DateJoin AS DateJoin,
    a0.DateLeft AS DateLeft,
    ISNULL(a2.Place, N'') AS Place,
    ISNULL(a2.PostalCode, N'') AS PostalCode,
    ISNULL(a5.CityName, N'') AS CityName,
    ISNULL(a6.StateName, N'') AS StateName,
    ISNULL(a7.CountryName, N'') AS CountryName,
    ISNULL(a2.PhoneNo, N'') AS PhoneNo,
    ISNULL(a2.FaxNo, N'') AS FaxNo,
    ISNULL(a2.HandPhone, N'') AS HandPhone,
    ISNULL(a2.Email, N'') AS Email,
    ISNULL(a2.WebSite, N'') AS WebSite,
    ISNULL(a0.EmergencyContact, N'') AS EmergencyContact,
    ISNULL(a0.ContactPerson, N'') AS ContactPerson,
    ISNULL(a0.EmployeeNote, N'') AS EmployeeNote,
    ISNULL(a1.PersonNote, N'') AS PersonNote,
    ISNULL(a2.MailAddress, N'') AS MailAddress,
    ISNULL(a2.AddressFormat, 0) AS AddressFormat,
    ISNULL(a1.DisconPerson, 0) AS DisconPerson,
    ISNULL(a0.DisconEmployee, 0) AS DisconEmployee,
    a0.EmployeePhoto AS EmployeePhoto,
    a0.Signature AS Signature,
    ISNULL((SELECT max(jp.TitleID) FROM JobPosition jp WHERE jp.EmployeeID = a0.EmployeeID AND jp.OldPosition = 0), 0) AS TitleID,
    ISNULL(ISNULL(a1.FullName, N'') + N' (' + ISNULL(a1.IdentityNo, N'') + N')', N'') AS EmployeeNameIdentity,
    ISNULL(ISNULL(a0.EmployeeNo, N'') + N' ' + ISNULL(a1.FullName, N''), N'') AS EmployeeNoName,
    ISNULL(a6.StateName, N'') AS State
FROM Employee a0
    LEFT JOIN Person a1 ON a1.PersonID = a0.PersonID
    LEFT JOIN Communication a2 ON a2.CommunicationID = a1.CommunicationID
    LEFT JOIN Salute a3 ON a3.SaluteID = a1.SaluteID
    LEFT JOIN Gender a4 ON a4.GenderID = a1.GenderID
    LEFT JOIN City a5 ON a5.CityID = a2.CityID
    LEFT JOIN State a6 ON a6.StateID = a2.StateID
    LEFT JOIN Country a7 ON a7.CountryID = a2.CountryID
GO

CREATE VIEW vFieldWithCompany
AS
SELECT DISTINCT 
    a2.BankID AS BankID,
    a2.OrganizationID AS BankOrgID,
    a4.CustomerID AS CustomerID,
    a4.OrganizationID AS CustomerOrgID,
    ISNULL(a0.FieldID, 0) AS FieldID,
    a5.OrganizationID AS OrganizationOrgID,
    a3.SupplierID AS SupplierID,
    a3.OrganizationID AS SupplierOrgID,
    a2.DisconBank AS DisconBank,
    ISNULL(a0.DisconCompany, 0) AS DisconCompany,
    a4.DisconCustomer AS DisconCustomer,
    a5.DisconOrganization AS DisconOrganization,
    a3.DisconSupplier AS DisconSupplier,
    ISNULL(a1.FieldName, N'') AS FieldName
FROM Company a0
    LEFT JOIN Field a1 ON a1.FieldID = a0.FieldID
    LEFT JOIN Bank a2 ON a2.CompanyID = a0.CompanyID
    LEFT JOIN Supplier a3 ON a3.CompanyID = a0.CompanyID
    LEFT JOIN Customer a4 ON a4.CompanyID = a0.CompanyID
    LEFT JOIN Organization a5 ON a5.CompanyID = a0.CompanyID
GO

CREATE VIEW vForm
AS
SELECT 
    ISNULL(a0.FormID, 0) AS FormID,
    ISNULL(a0.FormTypeID, 0) AS FormTypeID,
    ISNULL(a1.FormTypeName, N'') AS FormTypeName,
    ISNULL(a0.FormName, N'') AS FormName,
    ISNULL(a0.FormFile, N'') AS FormFile,
    ISNULL(a0.MenuText, N'') AS MenuText,
    ISNULL(a0.Purchasing, 0) AS Purchasing,
    ISNULL(a0.Invoicing, 0) AS Invoicing,
    ISNULL(a0.Inventory, 0) AS Inventory,
    ISNULL(a0.ProductSale, 0) AS ProductSale,
    ISNULL(a0.FinanceTool, 0) AS FinanceTool,
    ISNULL(a0.Contact, 0) AS Contact,
    ISNULL(a0.IsGlobal, 0) AS IsGlobal,
    ISNULL(a0.HideMenu, 0) AS HideMenu
FROM Form a0
    LEFT JOIN FormType a1 ON a1.FormTypeID = a0.FormTypeID
GO

CREATE VIEW vHelpTip
AS
SELECT 
    ISNULL(a0.FormID, 0) AS FormID,
    ISNULL(a0.ControlName, N'') AS ControlName,
    ISNULL(a1.FormFile, N'') AS FormFile,
    ISNULL(a0.HelpNote, N'') AS HelpNote,
    ISNULL(a0.HelpTitle, N'') AS HelpTitle
FROM HelpTip a0
    LEFT JOIN Form a1 ON a1.FormID = a0.FormID
GO

CREATE VIEW vIncharge_Person
AS
SELECT 
    ISNULL(a0.InchargeID, 0) AS InchargeID,
    ISNULL(a0.PersonID, 0) AS PersonID,
    ISNULL(a0.CompanyID, 0) AS CompanyID,
    ISNULL(a0.DepartmentID, 0) AS DepartmentID,
    ISNULL(a0.TitleID, 0) AS TitleID,
    ISNULL(a1.FullName, N'') AS FullName,
    ISNULL(a1.IdentityNo, N'') AS IdentityNo,
    ISNULL(a6.DepartmentName, N'') AS DepartmentName,
    ISNULL(a7.TitleName, N'') AS TitleName,
    ISNULL(a0.InchargeNote, N'') AS InchargeNote,
    ISNULL(a1.DisconPerson, 0) AS DisconPerson,
    a2.OrganizationID AS BankOrgID,
    a4.OrganizationID AS CustomerOrgID,
    a5.OrganizationID AS OrganizationOrgID,
    a3.SupplierID AS SupplierID,
    a3.OrganizationID AS SupplierOrgID
FROM Incharge a0
    LEFT JOIN Person a1 ON a1.PersonID = a0.PersonID
    LEFT JOIN Bank a2 ON a2.CompanyID = a0.CompanyID
    LEFT JOIN Supplier a3 ON a3.CompanyID = a0.CompanyID
    LEFT JOIN Customer a4 ON a4.CompanyID = a0.CompanyID
    LEFT JOIN Organization a5 ON a5.CompanyID = a0.CompanyID
    LEFT JOIN Department a6 ON a6.DepartmentID = a0.DepartmentID
    LEFT JOIN JobTitle a7 ON a7.TitleID = a0.TitleID
GO

CREATE VIEW vInstalment_Transact
AS
SELECT 
    ISNULL(a0.InstalmentID, 0) AS InstalmentID,
    ISNULL(a0.FromTransactID, 0) AS FromTransactID,
    ISNULL(a0.ToTransactID, 0) AS ToTransactID,
    ISNULL(a0.PurchaseInstID, 0) AS PurchaseInstID,
    ISNULL(a0.OrderInstID, 0) AS OrderInstID,
    ISNULL(a1.AccountID, 0) AS FromAccID,
    ISNULL(a2.AccountID, 0) AS ToAccID,
    ISNULL(a3.CurrencyID, 0) AS FromCurID,
    ISNULL(a4.CurrencyID, 0) AS ToCurID,
    a1.TransactDate AS FromTransactDate,
    ISNULL(a1.TransactNo, N'') AS FromTransactNo,
    a2.TransactDate AS ToTransactDate,
    ISNULL(a2.TransactNo, N'') AS ToTransactNo,
    ISNULL(a5.BillNo, N'') AS BillNo,
    ISNULL(a6.InvoiceNo, N'') AS InvoiceNo,
    ISNULL(a1.TransactDescription, N'') AS FromTransactDescription,
    ISNULL(a2.TransactDescription, N'') AS ToTransactDescription,
    ISNULL(ISNULL(a3.AccountCode, N'') + N' ' + ISNULL(a3.AccountNo, N''), N'') AS FromAccountCodeNo,
    ISNULL(a3.OrganizationID, 0) AS FromAccountOrgID,
    ISNULL(a7.Symbol, N'') AS FromSymbol,
    ISNULL(a1.SystemDebit, 0) AS SystemDebit,
    ISNULL(a1.TransactDebit, 0) AS TransactDebit,
    ISNULL(ISNULL(a4.AccountCode, N'') + N' ' + ISNULL(a4.AccountNo, N''), N'') AS ToAccountCodeNo,
    ISNULL(a4.OrganizationID, 0) AS ToAccountOrgID,
    ISNULL(a8.Symbol, N'') AS ToSymbol,
    ISNULL(a6.InvoicePerID, 0) AS InvoicePerID,
    ISNULL(a6.InvoiceAttention, N'') AS InvoiceAttention,
    ISNULL(a2.SystemCredit, 0) AS SystemCredit,
    ISNULL(a2.TransactCredit, 0) AS TransactCredit,
    ISNULL(a1.TransactNote, N'') AS FromTransactNote,
    ISNULL(a2.TransactNote, N'') AS ToTransactNote,
    ISNULL(a3.AccountNo, N'') AS FromAccountNo,
    ISNULL(a4.AccountNo, N'') AS ToAccountNo,
    ISNULL(a1.ChequeOut, 0) AS ChequeOut,
    ISNULL(a0.BillInstID, 0) AS BillInstID,
    ISNULL(a9.BillOrgID, 0) AS BillOrgID,
    ISNULL(a0.BuyInstID, 0) AS BuyInstID,
    a6.CustomerID AS CustomerID,
    ISNULL(a0.InvoiceInstID, 0) AS InvoiceInstID,
    ISNULL(a6.OrganizationID, 0) AS InvoiceOrgID,
    ISNULL(a0.SaleInstID, 0) AS SaleInstID,
    a5.SupplierID AS SupplierID,
    a5.BillPaymentDone AS BillPaymentDone,
    a6.CollectionDate AS CollectionDate,
    a6.CollectionDone AS CollectionDone,
    a6.InvoiceInstPrint AS InvoiceInstPrint,
    a5.PaymentDate AS PaymentDate
FROM Instalment a0
    LEFT JOIN Transact a1 ON a1.TransactID = a0.FromTransactID
    LEFT JOIN Transact a2 ON a2.TransactID = a0.ToTransactID
    LEFT JOIN Account a3 ON a3.AccountID = a1.AccountID
    LEFT JOIN Account a4 ON a4.AccountID = a2.AccountID
    LEFT JOIN SupplierBillInstruction a5 ON a5.BillInstID = a0.BillInstID
    LEFT JOIN CustomerInvoiceInstruction a6 ON a6.InvoiceInstID = a0.InvoiceInstID
    LEFT JOIN Currency a7 ON a7.CurrencyID = a3.CurrencyID
    LEFT JOIN Currency a8 ON a8.CurrencyID = a4.CurrencyID
    LEFT JOIN PurchaseOrderInstruction a9 ON a9.PurchaseInstID = a0.PurchaseInstID
GO

CREATE VIEW vItem_Material_Product
AS
SELECT 
    ISNULL(a0.ItemID, 0) AS ItemID,
    ISNULL(a1.MaterialID, 0) AS MaterialID,
    ISNULL(a1.OrganizationID, 0) AS MaterialOrgID,
    ISNULL(a2.ProductID, 0) AS ProductID,
    ISNULL(a2.OrganizationID, 0) AS ProductOrgID,
    a1.DisconMaterial AS DisconMaterial,
    a2.DisconProduct AS DisconProduct
FROM Item a0
    LEFT JOIN Material a1 ON a1.ItemID = a0.ItemID
    LEFT JOIN Product a2 ON a2.ItemID = a0.ItemID
GO

CREATE VIEW vJobPosition_Employee
AS
SELECT 
    ISNULL(a0.PositionID, 0) AS PositionID,
    ISNULL(a0.EmployeeID, 0) AS EmployeeID,
    ISNULL(a0.DepartmentID, 0) AS DepartmentID,
    ISNULL(a0.TitleID, 0) AS TitleID,
    ISNULL(a1.OrganizationID, 0) AS OrganizationID,
    ISNULL(a1.EmployeeNo, N'') AS EmployeeNo,
    ISNULL(a2.FullName, N'') AS FullName,
    ISNULL(a2.IdentityNo, N'') AS IdentityNo,
    ISNULL(a3.DepartmentName, N'') AS DepartmentName,
    ISNULL(a4.TitleName, N'') AS TitleName,
    a0.PositionWEFrom AS PositionWEFrom,
    a0.PositionWETill AS PositionWETill,
    ISNULL(a0.JobDescription, N'') AS JobDescription,
    ISNULL(a0.OldPosition, 0) AS OldPosition,
    a1.DisconEmployee AS DisconEmployee
FROM JobPosition a0
    LEFT JOIN Employee a1 ON a1.EmployeeID = a0.EmployeeID
    LEFT JOIN Person a2 ON a2.PersonID = a1.PersonID
    LEFT JOIN Department a3 ON a3.DepartmentID = a0.DepartmentID
    LEFT JOIN JobTitle a4 ON a4.TitleID = a0.TitleID
GO

CREATE VIEW vMaterialBuy
AS
SELECT 
    ISNULL(a0.BuyID, 0) AS BuyID,
    ISNULL(a0.MaterialID, 0) AS MaterialID,
    ISNULL(a1.SupplierID, 0) AS SupplierID,
    ISNULL(a1.PaymentID, 0) AS PaymentID,
    ISNULL(a1.OrganizationID, 0) AS OrganizationID,
    ISNULL(a1.BuyNo, N'') AS BuyNo,
    a1.BuyDate AS BuyDate,
    ISNULL(a1.BuyTax, 0) AS BuyTax,
    ISNULL(a1.BuyGST, 0) AS BuyGST,
    ISNULL(CAST(a1.BuySurcharge AS nvarchar(40)), N'') AS BuySurchage,
    ISNULL(a1.BuyDiscount, 0) AS BuyDiscount,
    ISNULL(ISNULL(a3.ItemName, N'') + N' ' + ISNULL(a3.ItemNo, N''), N'') AS MaterialNameNo,
    ISNULL(a0.BuyCost, 0) AS BuyCost,
    ISNULL(a0.BuyFee, 0) AS BuyFee,
    ISNULL(a0.BuyCharge, 0) AS BuyCharge,
    ISNULL(a0.BuyQuantity, 0) AS BuyQuantity,
    ISNULL(a0.BuyNote, N'') AS BuyNote,
    ISNULL(a4.Symbol, N'') AS Symbol,
    ISNULL((a0.BuyCost + a0.BuyFee) * (1 + a0.BuyCharge) * a0.BuyQuantity, 0) AS BuyExtended,
    ISNULL((a0.BuyCost + a0.BuyFee) * (1 + a0.BuyCharge) * a0.BuyQuantity * (1 + a1.BuyDiscount) * (1 + a1.BuyTax + a1.BuyGST), 0) AS BuyDiscountSum,
    ISNULL(a5.UnitSign, N'') AS UnitSign,
    ISNULL(a4.CurrencyName, N'') AS CurrencyName,
    ISNULL(a6.PaymentMode, N'') AS PaymentMode,
    ISNULL(a6.PaymentTerm, 0) AS PaymentTerm,
    ISNULL(a0.ShipToStock, 0) AS ShipToStock,
    ISNULL(a1.BuyPaymentDone, 0) AS BuyPaymentDone,
    ISNULL(a3.IntangibleItem, 0) AS IntangibleItem,
    ISNULL(a0.BuyInstID, 0) AS BuyInstID,
    ISNULL(a8.FieldID, 0) AS FieldID,
    ISNULL(a1.BuySurcharge, 0) AS BuySurcharge,
    ISNULL(a3.CategoryID, 0) AS CategoryID
FROM MaterialBuy a0
    LEFT JOIN MaterialBuyInstruction a1 ON a1.BuyInstID = a0.BuyInstID
    LEFT JOIN Material a2 ON a2.MaterialID = a0.MaterialID
    LEFT JOIN Item a3 ON a3.ItemID = a2.ItemID
    LEFT JOIN Currency a4 ON a4.CurrencyID = a1.CurrencyID
    LEFT JOIN Unit a5 ON a5.UnitID = a3.UnitID
    LEFT JOIN Payment a6 ON a6.PaymentID = a1.PaymentID
    LEFT JOIN Supplier a7 ON a7.SupplierID = a1.SupplierID
    LEFT JOIN Company a8 ON a8.CompanyID = a7.CompanyID
GO

CREATE VIEW vMaterialBuy_Warehouse
AS
SELECT 
    ISNULL(a0.BuyInstID, 0) AS BuyInstID,
    ISNULL(a1.OrganizationID, 0) AS OrganizationID,
    ISNULL(a0.BuyQuantity, 0) AS BuyQuantity,
    ISNULL(a3.IntangibleItem, 0) AS IntangibleItem,
    ISNULL((SELECT sum(w.MaterialIn - w.MaterialOut) FROM Warehouse w WHERE w.MaterialID = a0.MaterialID), 0) AS MaterialStock
FROM MaterialBuy a0
    LEFT JOIN Warehouse a1 ON a1.BuyID = a0.BuyID
    LEFT JOIN Material a2 ON a2.MaterialID = a0.MaterialID
    LEFT JOIN Item a3 ON a3.ItemID = a2.ItemID
GO

CREATE VIEW vMaterialDisposeNo
AS
SELECT 
    ISNULL(a0.DisposeInstID, 0) AS DisposeInstID,
    a0.SupplierID AS SupplierID,
    ISNULL(a1.BillDone, 0) AS BillDone,
    a0.DisposeDate AS DisposeDate,
    ISNULL(a0.DisposeNo, N'') AS DisposeNo,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID
FROM MaterialDisposeInstruction a0
    LEFT JOIN MaterialReceive a1 ON a1.DisposeInstID = a0.DisposeInstID
GO

CREATE VIEW vMaterialReceiveInstruction_BillPaymentDone
AS
SELECT DISTINCT 
    ISNULL(a3.BillOrgID, 0) AS BillOrgID,
    ISNULL(a0.ReceiveInstID, 0) AS ReceiveInstID,
    a0.SupplierID AS SupplierID,
    ISNULL(a3.BillAfterInstClear, 0) AS BillAfterInstClear,
    a5.BillPaymentDone AS BillPaymentDone,
    ISNULL(a0.InstDiscrepancy, 0) AS InstDiscrepancy,
    ISNULL(a3.PurchaseInstClear, 0) AS PurchaseInstClear,
    a0.ReceiveDate AS ReceiveDate,
    ISNULL(a0.ReceiveNo, N'') AS ReceiveNo
FROM MaterialReceiveInstruction a0
    LEFT JOIN MaterialReceive a1 ON a1.ReceiveInstID = a0.ReceiveInstID
    LEFT JOIN PurchaseOrder a2 ON a2.PurchaseID = a1.PurchaseID
    LEFT JOIN PurchaseOrderInstruction a3 ON a3.PurchaseInstID = a2.PurchaseInstID
    LEFT JOIN SupplierBill a4 ON a4.ReceiveID = a1.ReceiveID
    LEFT JOIN SupplierBillInstruction a5 ON a5.BillInstID = a4.BillInstID
GO

CREATE VIEW vMaterialReceive_PurchaseOrder
AS
SELECT 
    ISNULL(a0.ReceiveID, 0) AS ReceiveID,
    ISNULL(a0.ReceiveInstID, 0) AS ReceiveInstID,
    ISNULL(a0.DiscrepancyInstID, 0) AS DiscrepancyInstID,
    ISNULL(a0.PurchaseID, 0) AS PurchaseID,
    ISNULL(a1.PurchaseInstID, 0) AS PurchaseInstID,
    ISNULL(ISNULL(a4.SupplierID, a2.SupplierID), 0) AS SupplierID,
    ISNULL(a3.MaterialID, 0) AS MaterialID,
    ISNULL(a3.CurrencyID, 0) AS CurrencyID,
    ISNULL(a3.QuoteID, 0) AS QuoteID,
    ISNULL(a4.PaymentID, 0) AS PaymentID,
    ISNULL(CASE WHEN a0.ReceiveInstID > 0 THEN a5.EmployeeID ELSE a2.EmployeeID END, 0) AS EmployeeID,
    ISNULL(CASE WHEN a0.ReceiveInstID > 0 THEN a5.OrganizationID ELSE a2.OrganizationID END, 0) AS OrganizationID,
    ISNULL(a5.ReceiveNo, N'') AS ReceiveNo,
    a5.ReceiveDate AS ReceiveDate,
    ISNULL(a2.DiscrepancyNo, N'') AS DiscrepancyNo,
    ISNULL((a1.PurchaseCost + a1.PurchaseFee) * (1 + a1.PurchaseCharge) * a0.ReceiveQuantity, 0) AS ReceiveExtended,
    ISNULL((a1.PurchaseCost + a1.PurchaseFee) * (1 + a1.PurchaseCharge) * a0.ReceiveQuantity * (1 + a4.PurchaseDiscount) * (1 + a6.QuoteTax + a6.QuoteGST), 0) AS ReceiveDiscountSum,
    ISNULL(a0.ReceiveQuantity, 0) AS ReceiveQuantity,
    ISNULL(a4.PurchaseNo, N'') AS PurchaseNo,
    ISNULL(a1.PurchaseQuantity, 0) AS PurchaseQuantity,
    ISNULL(a1.ClearQuantity, 0) AS ClearQuantity,
    ISNULL(a1.PurchaseQuantity - a1.ClearQuantity, 0) AS PurchaseBalance,
    ISNULL(a3.MaterialTolerance, 0) AS MaterialTolerance,
    ISNULL(ISNULL(a8.CompanyName, N'') + N'(' + ISNULL(a8.CompanyBranch, N'') + N')', N'') AS CompanyNameBranch,
    ISNULL(ISNULL(a10.ItemName, N'') + N' ' + ISNULL(a10.ItemNo, N''), N'') AS MaterialNameNo,
    ISNULL(a11.UnitSign, N'') AS UnitSign,
    ISNULL(a0.ReceiveNote, N'') AS ReceiveNote,
    ISNULL(a12.Symbol, N'') AS Symbol,
    ISNULL(a1.PurchaseCost, 0) AS PurchaseCost,
    ISNULL(a6.QuoteTax, 0) AS QuoteTax,
    ISNULL(a6.QuoteGST, 0) AS QuoteGST,
    ISNULL(a1.PurchaseCharge, 0) AS PurchaseCharge,
    ISNULL(a1.PurchaseFee, 0) AS PurchaseFee,
    ISNULL(a4.PurchaseDiscount, 0) AS PurchaseDiscount,
    ISNULL(a4.PurchaseSurcharge, 0) AS PurchaseSurcharge,
    ISNULL(a13.PaymentMode, N'') AS PaymentMode,
    ISNULL(a13.PaymentTerm, 0) AS PaymentTerm,
    ISNULL(a0.ShipToStock, 0) AS ShipToStock,
    ISNULL(a1.PurchaseClear, 0) AS PurchaseClear,
    ISNULL(a0.DiscrepancyClear, 0) AS DiscrepancyClear,
    ISNULL(a0.BillDone, 0) AS BillDone,
    ISNULL(a4.BillAfterInstClear, 0) AS BillAfterInstClear,
    ISNULL(a4.PurchaseInstClear, 0) AS PurchaseInstClear,
    ISNULL(a10.IntangibleItem, 0) AS IntangibleItem,
    ISNULL(a0.ToDebit, 0) AS ToDebit,
    ISNULL(a0.ToReturn, 0) AS ToReturn,
    ISNULL(a0.ToReplace, 0) AS ToReplace,
    ISNULL(a0.ToDispose, 0) AS ToDispose,
    ISNULL(a4.BillOrgID, 0) AS BillOrgID,
    ISNULL(a8.FieldID, 0) AS FieldID,
    ISNULL(a10.CategoryID, 0) AS CategoryID
FROM MaterialReceive a0
    LEFT JOIN PurchaseOrder a1 ON a1.PurchaseID = a0.PurchaseID
    LEFT JOIN ReceiveDiscrepancyInstruction a2 ON a2.DiscrepancyInstID = a0.DiscrepancyInstID
    LEFT JOIN UnitCost a3 ON a3.CostID = a1.CostID
    LEFT JOIN PurchaseOrderInstruction a4 ON a4.PurchaseInstID = a1.PurchaseInstID
    LEFT JOIN MaterialReceiveInstruction a5 ON a5.ReceiveInstID = a0.ReceiveInstID
    LEFT JOIN Quotation a6 ON a6.QuoteID = a3.QuoteID
    LEFT JOIN Supplier a7 ON a7.SupplierID = ISNULL(a4.SupplierID, a2.SupplierID)
    LEFT JOIN Company a8 ON a8.CompanyID = a7.CompanyID
    LEFT JOIN Material a9 ON a9.MaterialID = a3.MaterialID
    LEFT JOIN Item a10 ON a10.ItemID = a9.ItemID
    LEFT JOIN Unit a11 ON a11.UnitID = a10.UnitID
    LEFT JOIN Currency a12 ON a12.CurrencyID = a3.CurrencyID
    LEFT JOIN Payment a13 ON a13.PaymentID = a4.PaymentID
GO

CREATE VIEW vMaterialReceive_Value
AS
SELECT 
    ISNULL(a1.BillID, 0) AS BillID,
    ISNULL(a1.BillInstID, 0) AS BillInstID,
    ISNULL(a0.DiscrepancyInstID, 0) AS DiscrepancyInstID,
    ISNULL(a3.MaterialID, 0) AS MaterialID,
    ISNULL(a0.PurchaseID, 0) AS PurchaseID,
    ISNULL(a2.PurchaseInstID, 0) AS PurchaseInstID,
    ISNULL(a0.ReceiveID, 0) AS ReceiveID,
    ISNULL(a0.ReceiveInstID, 0) AS ReceiveInstID,
    ISNULL(a4.BillAfterInstClear, 0) AS BillAfterInstClear,
    ISNULL(a0.BillDone, 0) AS BillDone,
    ISNULL(a5.BillInstPaid, 0) AS BillInstPaid,
    ISNULL(a3.MaterialTolerance, 0) AS MaterialTolerance,
    ISNULL(a4.PurchaseInstClear, 0) AS PurchaseInstClear,
    ISNULL((a2.PurchaseCost + a2.PurchaseFee) * (1 + a2.PurchaseCharge) * a0.ReceiveQuantity * (1 + a4.PurchaseDiscount) * (1 + a6.QuoteTax + a6.QuoteGST), 0) AS ReceiveDiscountSum,
    ISNULL(a0.ReceiveQuantity, 0) AS ReceiveQuantity,
    ISNULL(a0.ShipToStock, 0) AS ShipToStock,
    ISNULL(a0.ToDebit, 0) AS ToDebit
FROM MaterialReceive a0
    LEFT JOIN SupplierBill a1 ON a1.ReceiveID = a0.ReceiveID
    LEFT JOIN PurchaseOrder a2 ON a2.PurchaseID = a0.PurchaseID
    LEFT JOIN UnitCost a3 ON a3.CostID = a2.CostID
    LEFT JOIN PurchaseOrderInstruction a4 ON a4.PurchaseInstID = a2.PurchaseInstID
    LEFT JOIN SupplierBillInstruction a5 ON a5.BillInstID = a1.BillInstID
    LEFT JOIN Quotation a6 ON a6.QuoteID = a3.QuoteID
GO

CREATE VIEW vMaterialReceive_Warehouse
AS
SELECT 
    ISNULL(a1.OrganizationID, 0) AS OrganizationID,
    ISNULL(a0.ReceiveInstID, 0) AS ReceiveInstID,
    ISNULL(a3.IntangibleItem, 0) AS IntangibleItem,
    ISNULL((SELECT sum(w.MaterialIn - w.MaterialOut) FROM Warehouse w WHERE w.MaterialID = a1.MaterialID), 0) AS MaterialStock,
    ISNULL(a0.ReceiveQuantity, 0) AS ReceiveQuantity
FROM MaterialReceive a0
    LEFT JOIN Warehouse a1 ON a1.ReceiveID = a0.ReceiveID
    LEFT JOIN Material a2 ON a2.MaterialID = a1.MaterialID
    LEFT JOIN Item a3 ON a3.ItemID = a2.ItemID
GO

CREATE VIEW vMaterialReplaceNo
AS
SELECT 
    ISNULL(a0.ReplaceInstID, 0) AS ReplaceInstID,
    a0.SupplierID AS SupplierID,
    ISNULL(a1.BillDone, 0) AS BillDone,
    a0.ReplaceDate AS ReplaceDate,
    ISNULL(a0.ReplaceNo, N'') AS ReplaceNo,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID
FROM MaterialReplaceInstruction a0
    LEFT JOIN MaterialReceive a1 ON a1.ReplaceInstID = a0.ReplaceInstID
GO

CREATE VIEW vMaterialReturnNo
AS
SELECT 
    ISNULL(a0.ReturnInstID, 0) AS ReturnInstID,
    a0.SupplierID AS SupplierID,
    ISNULL(a1.BillDone, 0) AS BillDone,
    a0.ReturnDate AS ReturnDate,
    ISNULL(a0.ReturnInstPrint, 0) AS ReturnInstPrint,
    ISNULL(a0.ReturnNo, N'') AS ReturnNo,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID
FROM MaterialReturnInstruction a0
    LEFT JOIN MaterialReceive a1 ON a1.ReturnInstID = a0.ReturnInstID
GO

CREATE VIEW vMaterial_Cost_Warehouse
AS
SELECT 
    ISNULL(a1.CostID, 0) AS CostID,
    ISNULL(a1.QuoteID, 0) AS QuoteID,
    ISNULL(a2.CategoryID, 0) AS CategoryID,
    ISNULL(a0.MaterialID, 0) AS MaterialID,
    ISNULL(a3.SupplierID, 0) AS SupplierID,
    ISNULL(a1.CurrencyID, 0) AS CurrencyID,
    ISNULL(a3.EmployeeID, 0) AS EmployeeID,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID,
    ISNULL(a3.PaymentID, 0) AS PaymentID,
    ISNULL(a3.ShipID, 0) AS ShipID,
    ISNULL(a4.Symbol, N'') AS Symbol,
    ISNULL(a1.Cost, 0) AS Cost,
    ISNULL(a1.MaterialCharge, 0) AS MaterialCharge,
    ISNULL(a1.MaterialFee, 0) AS MaterialFee,
    ISNULL(a3.QuoteTax, 0) AS QuoteTax,
    ISNULL(a3.QuoteGST, 0) AS QuoteGST,
    ISNULL(a1.MaterialMOQ, 0) AS MaterialMOQ,
    ISNULL(a1.MaterialTolerance, 0) AS MaterialTolerance,
    ISNULL(a4.CurrencyName, N'') AS CurrencyName,
    ISNULL(a3.QuoteNo, N'') AS QuoteNo,
    a3.QuoteDate AS QuoteDate,
    a3.QuoteWETill AS QuoteWETill,
    ISNULL(a6.CompanyCode, N'') AS SupplierCode,
    ISNULL(ISNULL(a6.CompanyName, N'') + N'(' + ISNULL(a6.CompanyBranch, N'') + N')', N'') AS CompanyNameBranch,
    ISNULL(ISNULL(a2.ItemName, N'') + N' ' + ISNULL(a2.ItemNo, N''), N'') AS MaterialNameNo,
    ISNULL(a2.ItemBarCode, N'') AS ItemBarCode,
    ISNULL(a7.PaymentMode, N'') AS PaymentMode,
    ISNULL(a8.ShipMethod, N'') AS ShipMethod,
    ISNULL(a1.ShipIn, 0) AS ShipIn,
    ISNULL((SELECT sum(w.MaterialIn - w.MaterialOut) FROM Warehouse w WHERE w.MaterialID = a0.MaterialID), 0) AS MaterialStock,
    ISNULL(a9.UnitSign, N'') AS UnitSign,
    ISNULL(a3.QuoteRemark, N'') AS QuoteRemark,
    ISNULL(a1.CostNote, N'') AS CostNote,
    ISNULL(a0.DisconMaterial, 0) AS DisconMaterial,
    ISNULL(a2.IntangibleItem, 0) AS IntangibleItem,
    ISNULL(a6.FieldID, 0) AS FieldID
FROM Material a0
    INNER JOIN UnitCost a1 ON a1.MaterialID = a0.MaterialID
    LEFT JOIN Item a2 ON a2.ItemID = a0.ItemID
    LEFT JOIN Quotation a3 ON a3.QuoteID = a1.QuoteID
    LEFT JOIN Currency a4 ON a4.CurrencyID = a1.CurrencyID
    LEFT JOIN Supplier a5 ON a5.SupplierID = a3.SupplierID
    LEFT JOIN Company a6 ON a6.CompanyID = a5.CompanyID
    LEFT JOIN Payment a7 ON a7.PaymentID = a3.PaymentID
    LEFT JOIN Ship a8 ON a8.ShipID = a3.ShipID
    LEFT JOIN Unit a9 ON a9.UnitID = a2.UnitID
GO

CREATE VIEW vMaterial_Item
AS
SELECT 
    ISNULL(a0.MaterialID, 0) AS MaterialID,
    ISNULL(a0.ItemID, 0) AS ItemID,
    ISNULL(a1.CategoryID, 0) AS CategoryID,
    ISNULL(a1.UnitID, 0) AS UnitID,
    ISNULL(a1.ItemCode, N'') AS ItemCode,
    ISNULL(ISNULL(a1.ItemName, N'') + N' ' + ISNULL(a1.ItemNo, N''), N'') AS ItemNameNo,
    ISNULL(a1.ItemName, N'') AS ItemName,
    ISNULL(a1.ItemNo, N'') AS ItemNo,
    ISNULL(a1.ItemBarCode, N'') AS ItemBarCode,
    ISNULL(a0.LeadTime, 0) AS LeadTime,
    ISNULL(a2.UnitSign, N'') AS UnitSign,
    ISNULL(a1.ItemFeature, N'') AS ItemFeature,
    ISNULL(a1.ItemSpecification, N'') AS ItemSpecification,
    ISNULL(a0.MaterialNote, N'') AS MaterialNote,
    ISNULL(a1.ItemNote, N'') AS ItemNote,
    ISNULL(CAST(CASE WHEN EXISTS (SELECT * FROM Product p WHERE p.ItemID = a0.ItemID) THEN 1 ELSE 0 END AS bit), 0) AS IsProduct,
    ISNULL(a1.IntangibleItem, 0) AS IntangibleItem,
    ISNULL(a0.DisconMaterial, 0) AS DisconMaterial,
    ISNULL(a1.DisconItem, 0) AS DisconItem,
    a1.ItemPhoto AS ItemPhoto,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID
FROM Material a0
    LEFT JOIN Item a1 ON a1.ItemID = a0.ItemID
    LEFT JOIN Unit a2 ON a2.UnitID = a1.UnitID
GO

CREATE VIEW vOffer_Price
AS
SELECT 
    ISNULL(a1.CurrencyID, 0) AS CurrencyID,
    a0.CustomerID AS CustomerID,
    ISNULL(a2.ItemID, 0) AS ItemID,
    ISNULL(a0.OfferID, 0) AS OfferID,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID,
    ISNULL(a1.ProductID, 0) AS ProductID,
    ISNULL(a1.DeliveryIn, 0) AS DeliveryIn,
    a2.DisconProduct AS DisconProduct,
    a0.OfferDate AS OfferDate,
    a0.OfferWETill AS OfferWETill,
    ISNULL(a1.Price, 0) AS Price,
    ISNULL(a1.PriceNote, N'') AS PriceNote,
    ISNULL(a1.ProductCharge, 0) AS ProductCharge,
    ISNULL(a1.ProductFee, 0) AS ProductFee,
    ISNULL(a1.ProductMOQ, 0) AS ProductMOQ,
    ISNULL(a1.ProductTolerance, 0) AS ProductTolerance
FROM Offer a0
    LEFT JOIN UnitPrice a1 ON a1.OfferID = a0.OfferID
    LEFT JOIN Product a2 ON a2.ProductID = a1.ProductID
GO

CREATE VIEW vOrganizationWithPerson
AS
SELECT
    o.OrganizationID AS OrganizationID,
    ISNULL(c.CompanyName, N'') + N'(' + ISNULL(c.CompanyBranch, N'') + N')' AS CompanyNameBranch,
    ISNULL(c.CompanyName, N'') + N' (' + ISNULL(c.RegistrationNo, N'') + N')' AS CompanyNameRegistration,
    ISNULL(o.DisconOrganization, 0) AS DisconOrganization,
    CAST(NULL AS int) AS EmployeePerID,
    CAST(NULL AS int) AS BankPerID,
    CAST(NULL AS int) AS SupplierPerID,
    CAST(NULL AS int) AS CustomerPerID,
    CAST(NULL AS bit) AS DisconEmployee,
    CAST(NULL AS bit) AS DisconBank,
    CAST(NULL AS bit) AS DisconSupplier,
    CAST(NULL AS bit) AS DisconCustomer
FROM Organization o
    LEFT JOIN Company c ON c.CompanyID = o.CompanyID
UNION ALL
SELECT
    o.OrganizationID AS OrganizationID,
    ISNULL(c.CompanyName, N'') + N'(' + ISNULL(c.CompanyBranch, N'') + N')' AS CompanyNameBranch,
    ISNULL(c.CompanyName, N'') + N' (' + ISNULL(c.RegistrationNo, N'') + N')' AS CompanyNameRegistration,
    ISNULL(o.DisconOrganization, 0) AS DisconOrganization,
    i.PersonID AS EmployeePerID,
    CAST(NULL AS int) AS BankPerID,
    CAST(NULL AS int) AS SupplierPerID,
    CAST(NULL AS int) AS CustomerPerID,
    i.DisconEmployee AS DisconEmployee,
    CAST(NULL AS bit) AS DisconBank,
    CAST(NULL AS bit) AS DisconSupplier,
    CAST(NULL AS bit) AS DisconCustomer
FROM Organization o
    LEFT JOIN Company c ON c.CompanyID = o.CompanyID
    INNER JOIN Employee i ON i.OrganizationID = o.OrganizationID
UNION ALL
SELECT
    o.OrganizationID AS OrganizationID,
    ISNULL(c.CompanyName, N'') + N'(' + ISNULL(c.CompanyBranch, N'') + N')' AS CompanyNameBranch,
    ISNULL(c.CompanyName, N'') + N' (' + ISNULL(c.RegistrationNo, N'') + N')' AS CompanyNameRegistration,
    ISNULL(o.DisconOrganization, 0) AS DisconOrganization,
    CAST(NULL AS int) AS EmployeePerID,
    i.PersonID AS BankPerID,
    CAST(NULL AS int) AS SupplierPerID,
    CAST(NULL AS int) AS CustomerPerID,
    CAST(NULL AS bit) AS DisconEmployee,
    x.DisconBank AS DisconBank,
    CAST(NULL AS bit) AS DisconSupplier,
    CAST(NULL AS bit) AS DisconCustomer
FROM Organization o
    LEFT JOIN Company c ON c.CompanyID = o.CompanyID
    INNER JOIN Bank x ON x.OrganizationID = o.OrganizationID
    INNER JOIN Incharge i ON i.CompanyID = x.CompanyID
UNION ALL
SELECT
    o.OrganizationID AS OrganizationID,
    ISNULL(c.CompanyName, N'') + N'(' + ISNULL(c.CompanyBranch, N'') + N')' AS CompanyNameBranch,
    ISNULL(c.CompanyName, N'') + N' (' + ISNULL(c.RegistrationNo, N'') + N')' AS CompanyNameRegistration,
    ISNULL(o.DisconOrganization, 0) AS DisconOrganization,
    CAST(NULL AS int) AS EmployeePerID,
    CAST(NULL AS int) AS BankPerID,
    i.PersonID AS SupplierPerID,
    CAST(NULL AS int) AS CustomerPerID,
    CAST(NULL AS bit) AS DisconEmployee,
    CAST(NULL AS bit) AS DisconBank,
    x.DisconSupplier AS DisconSupplier,
    CAST(NULL AS bit) AS DisconCustomer
FROM Organization o
    LEFT JOIN Company c ON c.CompanyID = o.CompanyID
    INNER JOIN Supplier x ON x.OrganizationID = o.OrganizationID
    INNER JOIN Incharge i ON i.CompanyID = x.CompanyID
UNION ALL
SELECT
    o.OrganizationID AS OrganizationID,
    ISNULL(c.CompanyName, N'') + N'(' + ISNULL(c.CompanyBranch, N'') + N')' AS CompanyNameBranch,
    ISNULL(c.CompanyName, N'') + N' (' + ISNULL(c.RegistrationNo, N'') + N')' AS CompanyNameRegistration,
    ISNULL(o.DisconOrganization, 0) AS DisconOrganization,
    CAST(NULL AS int) AS EmployeePerID,
    CAST(NULL AS int) AS BankPerID,
    CAST(NULL AS int) AS SupplierPerID,
    i.PersonID AS CustomerPerID,
    CAST(NULL AS bit) AS DisconEmployee,
    CAST(NULL AS bit) AS DisconBank,
    CAST(NULL AS bit) AS DisconSupplier,
    x.DisconCustomer AS DisconCustomer
FROM Organization o
    LEFT JOIN Company c ON c.CompanyID = o.CompanyID
    INNER JOIN Customer x ON x.OrganizationID = o.OrganizationID
    INNER JOIN Incharge i ON i.CompanyID = x.CompanyID
GO

CREATE VIEW vOrganization_Communication
AS
SELECT 
    ISNULL(a0.OrganizationID, 0) AS OrganizationID,
    ISNULL(a0.CurrencyID, 0) AS CurrencyID,
    ISNULL(a1.FieldID, 0) AS FieldID,
    ISNULL(a2.CityID, 0) AS CityID,
    ISNULL(a2.StateID, 0) AS StateID,
    ISNULL(a2.CountryID, 0) AS CountryID,
    ISNULL(a0.CompanyID, 0) AS CompanyID,
    ISNULL(a1.CommunicationID, 0) AS CommunicationID,
    ISNULL(a1.CompanyCode, N'') AS CompanyCode,
    ISNULL(a1.CompanyName, N'') AS CompanyName,
    ISNULL(a1.CompanyBranch, N'') AS CompanyBranch,
    ISNULL(a1.RegistrationNo, N'') AS RegistrationNo,
    ISNULL(a3.CurrencyName, N'') AS CurrencyName,
    ISNULL(a0.OrganizationNote, N'') AS OrganizationNote,
    ISNULL(a0.LocationContact, N'') AS LocationContact,
    ISNULL(a2.Place, N'') AS Place,
    ISNULL(a2.PostalCode, N'') AS PostalCode,
    ISNULL(a4.CityName, N'') AS CityName,
    ISNULL(a5.StateName, N'') AS StateName,
    ISNULL(a6.CountryName, N'') AS CountryName,
    ISNULL(a2.PhoneNo, N'') AS PhoneNo,
    ISNULL(a2.FaxNo, N'') AS FaxNo,
    ISNULL(a2.Email, N'') AS Email,
    ISNULL(a2.HandPhone, N'') AS HandPhone,
    ISNULL(a2.WebSite, N'') AS WebSite,
    ISNULL(a1.CompanyNote, N'') AS CompanyNote,
    ISNULL(a2.MailAddress, N'') AS MailAddress,
    ISNULL(a2.AddressFormat, 0) AS AddressFormat,
    ISNULL(a0.DisconOrganization, 0) AS DisconOrganization,
    ISNULL(a1.DisconCompany, 0) AS DisconCompany,
    a0.Logo AS Logo,
    a0.ArtisticName AS ArtisticName,
    a0.Accreditor AS Accreditor,
    a0.CertificationBody AS CertificationBody,
    a0.TradeMark AS TradeMark,
    ISNULL(a0.LogoWidth, 0) AS LogoWidth,
    ISNULL(a0.LogoHeight, 0) AS LogoHeight,
    ISNULL(a0.ArtisticNameWidth, 0) AS ArtisticNameWidth,
    ISNULL(a0.ArtisticNameHeight, 0) AS ArtisticNameHeight,
    ISNULL(a0.AccreditorWidth, 0) AS AccreditorWidth,
    ISNULL(a0.AccreditorHeight, 0) AS AccreditorHeight,
    ISNULL(a0.CertificationBodyWidth, 0) AS CertificationBodyWidth,
    ISNULL(a0.CertificationBodyHeight, 0) AS CertificationBodyHeight,
    ISNULL(a0.TradeMarkWidth, 0) AS TradeMarkWidth,
    ISNULL(a0.TradeMarkHeight, 0) AS TradeMarkHeight,
    ISNULL(ISNULL(a1.CompanyName, N'') + N'(' + ISNULL(a1.CompanyBranch, N'') + N')', N'') AS CompanyNameBranch
FROM Organization a0
    LEFT JOIN Company a1 ON a1.CompanyID = a0.CompanyID
    LEFT JOIN Communication a2 ON a2.CommunicationID = a1.CommunicationID
    LEFT JOIN Currency a3 ON a3.CurrencyID = a0.CurrencyID
    LEFT JOIN City a4 ON a4.CityID = a2.CityID
    LEFT JOIN State a5 ON a5.StateID = a2.StateID
    LEFT JOIN Country a6 ON a6.CountryID = a2.CountryID
GO

CREATE VIEW vPerson_Communication
AS
SELECT 
    ISNULL(a0.PersonID, 0) AS PersonID,
    ISNULL(a0.CommunicationID, 0) AS CommunicationID,
    ISNULL(a0.SaluteID, 0) AS SaluteID,
    ISNULL(a0.GenderID, 0) AS GenderID,
    ISNULL(a1.CityID, 0) AS CityID,
    ISNULL(a1.StateID, 0) AS StateID,
    ISNULL(a1.CountryID, 0) AS CountryID,
    ISNULL(a0.FullName, N'') AS FullName,
    ISNULL(ISNULL(a0.FullName, N'') + N' (' + ISNULL(a0.IdentityNo, N'') + N')', N'') AS FullNameIdentity,
    ISNULL(a0.GivenName, N'') AS GivenName,
    ISNULL(a0.Surname, N'') AS Surname,
    ISNULL(a0.IdentityNo, N'') AS IdentityNo,
    ISNULL(a0.UserName, N'') AS UserName,
    ISNULL(a1.Place, N'') AS Place,
    ISNULL(a1.PostalCode, N'') AS PostalCode,
    ISNULL(a7.CityName, N'') AS CityName,
    ISNULL(a8.StateName, N'') AS StateName,
    ISNULL(a9.CountryName, N'') AS CountryName,
    ISNULL(a1.PhoneNo, N'') AS PhoneNo,
    ISNULL(a1.FaxNo, N'') AS FaxNo,
    ISNULL(a1.Email, N'') AS Email,
    ISNULL(a1.HandPhone, N'') AS HandPhone,
    ISNULL(a1.WebSite, N'') AS WebSite,
    ISNULL(a0.PersonNote, N'') AS PersonNote,
    ISNULL(a1.MailAddress, N'') AS MailAddress,
    ISNULL(a1.AddressFormat, 0) AS AddressFormat,
    ISNULL(a0.DisconPerson, 0) AS DisconPerson,
    a4.BankID AS BankID,
    a4.OrganizationID AS BankOrgID,
    ISNULL(a2.CompanyID, 0) AS CompanyID,
    a6.CustomerID AS CustomerID,
    a6.OrganizationID AS CustomerOrgID,
    a3.OrganizationID AS EmployeeOrgID,
    a5.SupplierID AS SupplierID,
    a5.OrganizationID AS SupplierOrgID,
    a3.EmployeeID AS EmployeeID
FROM Person a0
    LEFT JOIN Communication a1 ON a1.CommunicationID = a0.CommunicationID
    LEFT JOIN Incharge a2 ON a2.PersonID = a0.PersonID
    LEFT JOIN Employee a3 ON a3.PersonID = a0.PersonID
    LEFT JOIN Bank a4 ON a4.CompanyID = a2.CompanyID
    LEFT JOIN Supplier a5 ON a5.CompanyID = a2.CompanyID
    LEFT JOIN Customer a6 ON a6.CompanyID = a2.CompanyID
    LEFT JOIN City a7 ON a7.CityID = a1.CityID
    LEFT JOIN State a8 ON a8.StateID = a1.StateID
    LEFT JOIN Country a9 ON a9.CountryID = a1.CountryID
GO

CREATE VIEW vPerson_Incharge_Employee
AS
SELECT 
    ISNULL(a0.PersonID, 0) AS PersonID,
    ISNULL(a0.FullName, N'') AS FullName,
    ISNULL(a0.IdentityNo, N'') AS IdentityNo,
    ISNULL(a0.UserName, N'') AS UserName,
    ISNULL(a0.PersonnelDept, 0) AS PersonnelDept,
    ISNULL(a0.DisconPerson, 0) AS DisconPerson,
    a3.BankID AS BankID,
    a3.OrganizationID AS BankOrgID,
    CASE WHEN a3.BankID IS NOT NULL THEN a1.PersonID END AS BankPerID,
    a5.CustomerID AS CustomerID,
    a5.OrganizationID AS CustomerOrgID,
    CASE WHEN a5.CustomerID IS NOT NULL THEN a1.PersonID END AS CustomerPerID,
    ISNULL(ISNULL(a1.DepartmentID, (SELECT max(jp.DepartmentID) FROM JobPosition jp WHERE jp.EmployeeID = a2.EmployeeID AND jp.OldPosition = 0)), 0) AS DepartmentID,
    a2.OrganizationID AS EmployeeOrgID,
    a2.PersonID AS EmployeePerID,
    a1.CompanyID AS InchargeComID,
    a6.CompanyID AS OrganizationComID,
    a4.SupplierID AS SupplierID,
    a4.OrganizationID AS SupplierOrgID,
    CASE WHEN a4.SupplierID IS NOT NULL THEN a1.PersonID END AS SupplierPerID,
    ISNULL(ISNULL(a1.TitleID, (SELECT max(jp.TitleID) FROM JobPosition jp WHERE jp.EmployeeID = a2.EmployeeID AND jp.OldPosition = 0)), 0) AS TitleID,
    a3.DisconBank AS DisconBank,
    a5.DisconCustomer AS DisconCustomer,
    a2.DisconEmployee AS DisconEmployee,
    a4.DisconSupplier AS DisconSupplier,
    ISNULL(ISNULL(a0.FullName, N'') + N' (' + ISNULL(a0.IdentityNo, N'') + N')', N'') AS FullNameIdentity,
    ISNULL(ISNULL(a0.FullName, N'') + N' ' + ISNULL(a7.SaluteName, N''), N'') AS FullNameSalute,
    ISNULL(a0.GivenName, N'') AS GivenName,
    ISNULL(ISNULL(a0.GivenName, N'') + N' ' + ISNULL(a0.FullName, N''), N'') AS GivenNameFullName,
    ISNULL(ISNULL(a0.GivenName, N'') + N' ' + ISNULL(a0.Surname, N''), N'') AS GivenNameSurname,
    ISNULL(ISNULL(a7.SaluteName, N'') + N' ' + ISNULL(a0.FullName, N''), N'') AS SaluteFullName,
    ISNULL(ISNULL(a7.SaluteName, N'') + N' ' + ISNULL(a0.Surname, N''), N'') AS SaluteSurname,
    ISNULL(ISNULL(a0.Surname, N'') + N' ' + ISNULL(a0.GivenName, N''), N'') AS SurnameGivenName,
    ISNULL(ISNULL(a0.Surname, N'') + N' ' + ISNULL(a7.SaluteName, N''), N'') AS SurnameSalute
FROM Person a0
    LEFT JOIN Incharge a1 ON a1.PersonID = a0.PersonID
    LEFT JOIN Employee a2 ON a2.PersonID = a0.PersonID
    LEFT JOIN Bank a3 ON a3.CompanyID = a1.CompanyID
    LEFT JOIN Supplier a4 ON a4.CompanyID = a1.CompanyID
    LEFT JOIN Customer a5 ON a5.CompanyID = a1.CompanyID
    LEFT JOIN Organization a6 ON a6.OrganizationID = a2.OrganizationID
    LEFT JOIN Salute a7 ON a7.SaluteID = a0.SaluteID
GO

CREATE VIEW vPerson_UserLevel
AS
SELECT 
    ISNULL(a2.EmployeeID, 0) AS EmployeeID,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID,
    ISNULL(a0.PersonID, 0) AS PersonID,
    ISNULL(a1.AllowRemote, 0) AS AllowRemote,
    ISNULL(a1.FullName, N'') AS FullName,
    a1.LastLoginDate AS LastLoginDate,
    ISNULL(a1.PersonnelDept, 0) AS PersonnelDept,
    ISNULL(a1.UserName, N'') AS UserName,
    a1.UserPassword AS UserPassword
FROM UserLevel a0
    LEFT JOIN Person a1 ON a1.PersonID = a0.PersonID
    LEFT JOIN Employee a2 ON a2.PersonID = a0.PersonID
GO

CREATE VIEW vProductContent_MaterialCost
AS
SELECT 
    ISNULL(a2.CurrencyID, 0) AS CurrencyID,
    ISNULL(a1.OrganizationID, 0) AS OrganizationID,
    ISNULL(a0.ProductID, 0) AS ProductID,
    ISNULL(a0.MaterialVolume * ISNULL((SELECT max(uc.Cost) FROM UnitCost uc WHERE uc.MaterialID = a0.MaterialID), 0), 0) AS SubTotalCost
FROM ProductContent a0
    LEFT JOIN Material a1 ON a1.MaterialID = a0.MaterialID
    LEFT JOIN Organization a2 ON a2.OrganizationID = a1.OrganizationID
GO

CREATE VIEW vProductPage
AS
SELECT 
    ISNULL(a1.OfferID, 0) AS OfferID,
    ISNULL(a0.ProductID, 0) AS ProductID,
    ISNULL(a0.ProductPageID, 0) AS ProductPageID,
    a2.DisconProduct AS DisconProduct,
    ISNULL(a0.ShowProduct, 0) AS ShowProduct
FROM ProductPage a0
    LEFT JOIN UnitPrice a1 ON a1.ProductID = a0.ProductID
    LEFT JOIN Product a2 ON a2.ProductID = a0.ProductID
GO

CREATE VIEW vProductSale
AS
SELECT 
    ISNULL(a0.SaleID, 0) AS SaleID,
    ISNULL(a0.ProductID, 0) AS ProductID,
    ISNULL(a1.CustomerID, 0) AS CustomerID,
    ISNULL(a1.PaymentID, 0) AS PaymentID,
    ISNULL(a1.OrganizationID, 0) AS OrganizationID,
    ISNULL(a1.SaleNo, N'') AS SaleNo,
    a1.SaleDate AS SaleDate,
    ISNULL(a1.SaleTax, 0) AS SaleTax,
    ISNULL(a1.SaleGST, 0) AS SaleGST,
    ISNULL(CAST(a1.SaleSurcharge AS nvarchar(40)), N'') AS SaleSurchage,
    ISNULL(a1.SaleDiscount, 0) AS SaleDiscount,
    ISNULL(ISNULL(a3.ItemName, N'') + N' ' + ISNULL(a3.ItemNo, N''), N'') AS ProductNameNo,
    ISNULL(a3.ItemBarCode, N'') AS ItemBarCode,
    ISNULL(a0.SalePrice, 0) AS SalePrice,
    ISNULL(a0.SaleFee, 0) AS SaleFee,
    ISNULL(a0.SaleCharge, 0) AS SaleCharge,
    ISNULL(a0.SaleQuantity, 0) AS SaleQuantity,
    ISNULL(a0.SaleNote, N'') AS SaleNote,
    ISNULL(a4.Symbol, N'') AS Symbol,
    ISNULL((a0.SalePrice + a0.SaleFee) * (1 + a0.SaleCharge) * a0.SaleQuantity, 0) AS SaleExtended,
    ISNULL((a0.SalePrice + a0.SaleFee) * (1 + a0.SaleCharge) * a0.SaleQuantity * (1 + a1.SaleDiscount) * (1 + a1.SaleTax + a1.SaleGST), 0) AS SaleDiscountSum,
    ISNULL(a5.UnitSign, N'') AS UnitSign,
    ISNULL(a4.CurrencyName, N'') AS CurrencyName,
    ISNULL(a6.PaymentMode, N'') AS PaymentMode,
    ISNULL(a6.PaymentTerm, 0) AS PaymentTerm,
    ISNULL(a0.ShipFromStock, 0) AS ShipFromStock,
    ISNULL(a1.SaleInstPrint, 0) AS SaleInstPrint,
    ISNULL(a3.IntangibleItem, 0) AS IntangibleItem,
    ISNULL(a8.FieldID, 0) AS FieldID,
    ISNULL(a0.SaleInstID, 0) AS SaleInstID,
    ISNULL(a1.SaleCollectionDone, 0) AS SaleCollectionDone,
    ISNULL(a1.SaleSurcharge, 0) AS SaleSurcharge,
    ISNULL(a3.CategoryID, 0) AS CategoryID
FROM ProductSale a0
    LEFT JOIN ProductSaleInstruction a1 ON a1.SaleInstID = a0.SaleInstID
    LEFT JOIN Product a2 ON a2.ProductID = a0.ProductID
    LEFT JOIN Item a3 ON a3.ItemID = a2.ItemID
    LEFT JOIN Currency a4 ON a4.CurrencyID = a1.CurrencyID
    LEFT JOIN Unit a5 ON a5.UnitID = a3.UnitID
    LEFT JOIN Payment a6 ON a6.PaymentID = a1.PaymentID
    LEFT JOIN Customer a7 ON a7.CustomerID = a1.CustomerID
    LEFT JOIN Company a8 ON a8.CompanyID = a7.CompanyID
GO

CREATE VIEW vProductStore
AS
SELECT 
    ISNULL(a0.ProductStoreID, 0) AS ProductStoreID,
    ISNULL(a0.ProductID, 0) AS ProductID,
    ISNULL(a0.DeliveryID, 0) AS DeliveryID,
    ISNULL(a0.SaleID, 0) AS SaleID,
    ISNULL(a0.EmployeeID, 0) AS EmployeeID,
    ISNULL(a2.CategoryID, 0) AS CategoryID,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID,
    a0.ProductStoreDate AS ProductStoreDate,
    ISNULL(a0.ProductIn, 0) AS ProductIn,
    ISNULL(a0.ProductOut, 0) AS ProductOut,
    ISNULL(a0.ProductStoreReference, N'') AS ProductStoreReference,
    ISNULL(a0.ProductStoreNote, N'') AS ProductStoreNote,
    ISNULL(ISNULL(a2.ItemName, N'') + N' ' + ISNULL(a2.ItemNo, N''), N'') AS ProductNameNo,
    ISNULL(a3.UnitSign, N'') AS UnitSign,
    ISNULL(a1.ItemID, 0) AS ItemID
FROM ProductStore a0
    LEFT JOIN Product a1 ON a1.ProductID = a0.ProductID
    LEFT JOIN Item a2 ON a2.ItemID = a1.ItemID
    LEFT JOIN Unit a3 ON a3.UnitID = a2.UnitID
GO

CREATE VIEW vProductStore_Stock
AS
SELECT
    ps.ProductID AS ProductID,
    ps.OrganizationID AS OrganizationID,
    ISNULL(i.CategoryID, 0) AS CategoryID,
    ISNULL((SELECT min(m.MaterialID) FROM Material m WHERE m.ItemID = p.ItemID), 0) AS MaterialID,
    ISNULL(i.ItemName, N'') + N' ' + ISNULL(i.ItemNo, N'') AS ProductNameNo,
    ISNULL(sum(ps.ProductIn - ps.ProductOut), 0) AS ProductStock,
    ISNULL(u.UnitSign, N'') AS UnitSign,
    ISNULL(p.DisconProduct, 0) AS DisconProduct
FROM ProductStore ps
    LEFT JOIN Product p ON p.ProductID = ps.ProductID
    LEFT JOIN Item i ON i.ItemID = p.ItemID
    LEFT JOIN Unit u ON u.UnitID = i.UnitID
GROUP BY ps.ProductID, ps.OrganizationID, p.ItemID, i.CategoryID, i.ItemName, i.ItemNo, u.UnitSign, p.DisconProduct
GO

CREATE VIEW vProduct_Content_Material
AS
SELECT 
    ISNULL(a1.ProductContentID, 0) AS ProductContentID,
    ISNULL(a0.ProductID, 0) AS ProductID,
    ISNULL(a1.MaterialID, 0) AS MaterialID,
    ISNULL(a0.ItemID, 0) AS ProductItemID,
    ISNULL(a2.ItemID, 0) AS MaterialItemID,
    ISNULL(ISNULL(a3.ItemName, N'') + N' ' + ISNULL(a3.ItemNo, N''), N'') AS ProductNameNo,
    ISNULL(ISNULL(a5.ItemName, N'') + N' ' + ISNULL(a5.ItemNo, N''), N'') AS MaterialNameNo,
    ISNULL(a1.MaterialVolume, 0) AS MaterialVolume,
    ISNULL(a4.UnitSign, N'') AS PrdUnit,
    ISNULL(a6.UnitSign, N'') AS MatUnit,
    ISNULL(a5.ItemFeature, N'') AS MaterialFeature,
    ISNULL(a5.ItemSpecification, N'') AS MaterialSpecification,
    ISNULL(a3.ItemFeature, N'') AS ProductFeature,
    ISNULL(a3.ItemSpecification, N'') AS ProductSpecification,
    ISNULL(a0.ProductNote, N'') AS ProductNote,
    ISNULL(a0.DisconProduct, 0) AS DisconProduct,
    ISNULL(a2.DisconMaterial, 0) AS DisconMaterial,
    ISNULL(a2.OrganizationID, 0) AS MaterialOrgID,
    ISNULL(a0.OrganizationID, 0) AS ProductOrgID
FROM Product a0
    LEFT JOIN ProductContent a1 ON a1.ProductID = a0.ProductID
    LEFT JOIN Material a2 ON a2.MaterialID = a1.MaterialID
    LEFT JOIN Item a3 ON a3.ItemID = a0.ItemID
    LEFT JOIN Unit a4 ON a4.UnitID = a3.UnitID
    LEFT JOIN Item a5 ON a5.ItemID = a2.ItemID
    LEFT JOIN Unit a6 ON a6.UnitID = a5.UnitID
GO

CREATE VIEW vProduct_Item
AS
SELECT 
    ISNULL(a0.ProductID, 0) AS ProductID,
    ISNULL(a0.ItemID, 0) AS ItemID,
    ISNULL(a1.CategoryID, 0) AS CategoryID,
    ISNULL(a1.UnitID, 0) AS UnitID,
    ISNULL(a1.ItemCode, N'') AS ItemCode,
    ISNULL(ISNULL(a1.ItemName, N'') + N' ' + ISNULL(a1.ItemNo, N''), N'') AS ItemNameNo,
    ISNULL(a1.ItemName, N'') AS ItemName,
    ISNULL(a1.ItemNo, N'') AS ItemNo,
    ISNULL(a1.ItemBarCode, N'') AS ItemBarCode,
    ISNULL(a0.ProduceTime, 0) AS ProduceTime,
    ISNULL(a2.UnitSign, N'') AS UnitSign,
    ISNULL(a1.ItemFeature, N'') AS ItemFeature,
    ISNULL(a1.ItemSpecification, N'') AS ItemSpecification,
    ISNULL(a0.ProductNote, N'') AS ProductNote,
    ISNULL(a1.ItemNote, N'') AS ItemNote,
    ISNULL(a1.IntangibleItem, 0) AS IntangibleItem,
    ISNULL(a0.DisconProduct, 0) AS DisconProduct,
    ISNULL(a1.DisconItem, 0) AS DisconItem,
    a1.ItemPhoto AS ItemPhoto,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID
FROM Product a0
    LEFT JOIN Item a1 ON a1.ItemID = a0.ItemID
    LEFT JOIN Unit a2 ON a2.UnitID = a1.UnitID
GO

CREATE VIEW vProduct_Price_Store
AS
SELECT 
    ISNULL(a1.PriceID, 0) AS PriceID,
    ISNULL(a1.OfferID, 0) AS OfferID,
    ISNULL(a0.ProductID, 0) AS ProductID,
    ISNULL(a2.CustomerID, 0) AS CustomerID,
    ISNULL(a1.CurrencyID, 0) AS CurrencyID,
    ISNULL(a3.CategoryID, 0) AS CategoryID,
    ISNULL(a2.EmployeeID, 0) AS EmployeeID,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID,
    ISNULL(a2.PaymentID, 0) AS PaymentID,
    ISNULL(a2.ShipID, 0) AS ShipID,
    ISNULL(a4.Symbol, N'') AS Symbol,
    ISNULL(a1.Price, 0) AS Price,
    ISNULL(a1.ProductCharge, 0) AS ProductCharge,
    ISNULL(a1.ProductFee, 0) AS ProductFee,
    ISNULL(a1.ProductMOQ, 0) AS ProductMOQ,
    ISNULL(a1.ProductTolerance, 0) AS ProductTolerance,
    ISNULL(a4.CurrencyName, N'') AS CurrencyName,
    ISNULL(a2.OfferNo, N'') AS OfferNo,
    a2.OfferDate AS OfferDate,
    a2.OfferWETill AS OfferWETill,
    ISNULL(a6.CompanyCode, N'') AS CustomerCode,
    ISNULL(ISNULL(a6.CompanyName, N'') + N'(' + ISNULL(a6.CompanyBranch, N'') + N')', N'') AS CompanyNameBranch,
    ISNULL(ISNULL(a3.ItemName, N'') + N' ' + ISNULL(a3.ItemNo, N''), N'') AS ProductNameNo,
    ISNULL(a3.ItemBarCode, N'') AS ItemBarCode,
    ISNULL((SELECT sum(ps.ProductIn - ps.ProductOut) FROM ProductStore ps WHERE ps.ProductID = a0.ProductID), 0) AS ProductStock,
    ISNULL(a0.ProduceTime, 0) AS ProduceTime,
    ISNULL(a1.DeliveryIn, 0) AS DeliveryIn,
    ISNULL(a7.UnitSign, N'') AS UnitSign,
    ISNULL(a2.OfferTax, 0) AS OfferTax,
    ISNULL(a2.OfferGST, 0) AS OfferGST,
    ISNULL(a1.PriceNote, N'') AS PriceNote,
    ISNULL(a0.DisconProduct, 0) AS DisconProduct,
    ISNULL(a3.IntangibleItem, 0) AS IntangibleItem,
    ISNULL(a6.FieldID, 0) AS FieldID
FROM Product a0
    INNER JOIN UnitPrice a1 ON a1.ProductID = a0.ProductID
    LEFT JOIN Offer a2 ON a2.OfferID = a1.OfferID
    LEFT JOIN Item a3 ON a3.ItemID = a0.ItemID
    LEFT JOIN Currency a4 ON a4.CurrencyID = a1.CurrencyID
    LEFT JOIN Customer a5 ON a5.CustomerID = a2.CustomerID
    LEFT JOIN Company a6 ON a6.CompanyID = a5.CompanyID
    LEFT JOIN Unit a7 ON a7.UnitID = a3.UnitID
GO

CREATE VIEW vPurchaseOrderInstruction_BillPaymentDone
AS
SELECT 
    ISNULL(a0.PurchaseInstID, 0) AS PurchaseInstID,
    a0.SupplierID AS SupplierID,
    CAST(CASE WHEN EXISTS (SELECT * FROM MaterialReceive mr INNER JOIN PurchaseOrder po ON po.PurchaseID = mr.PurchaseID INNER JOIN SupplierBill sb ON sb.ReceiveID = mr.ReceiveID INNER JOIN SupplierBillInstruction sbi ON sbi.BillInstID = sb.BillInstID WHERE po.PurchaseInstID = a0.PurchaseInstID AND sbi.BillPaymentDone = 1) THEN 1 ELSE 0 END AS bit) AS BillPaymentDone,
    ISNULL(a0.PurchaseInstClear, 0) AS PurchaseInstClear,
    ISNULL(a0.PurchaseInstPrint, 0) AS PurchaseInstPrint,
    ISNULL(a0.PurchaseNo, N'') AS PurchaseNo,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID
FROM PurchaseOrderInstruction a0
GO

CREATE VIEW vPurchaseOrderInstruction_InstBillDone
AS
SELECT 
    ISNULL(a0.BillOrgID, 0) AS BillOrgID,
    ISNULL(a0.PurchaseInstID, 0) AS PurchaseInstID,
    a0.SupplierID AS SupplierID,
    ISNULL(a0.BillAfterInstClear, 0) AS BillAfterInstClear,
    CAST(CASE WHEN EXISTS (SELECT * FROM MaterialReceive mr INNER JOIN PurchaseOrder po ON po.PurchaseID = mr.PurchaseID INNER JOIN SupplierBill sb ON sb.ReceiveID = mr.ReceiveID INNER JOIN SupplierBillInstruction sbi ON sbi.BillInstID = sb.BillInstID WHERE po.PurchaseInstID = a0.PurchaseInstID AND sbi.BillPaymentDone = 1) THEN 1 ELSE 0 END AS bit) AS BillPaymentDone,
    a0.PurchaseDate AS PurchaseDate,
    ISNULL(a0.PurchaseInstClear, 0) AS PurchaseInstClear,
    ISNULL(a0.PurchaseNo, N'') AS PurchaseNo
FROM PurchaseOrderInstruction a0
GO

CREATE VIEW vPurchaseOrder_Cost_Warehouse
AS
SELECT 
    ISNULL(a0.PurchaseID, 0) AS PurchaseID,
    ISNULL(a0.PurchaseInstID, 0) AS PurchaseInstID,
    ISNULL(a2.SupplierID, 0) AS SupplierID,
    ISNULL(a4.CategoryID, 0) AS CategoryID,
    ISNULL(a1.MaterialID, 0) AS MaterialID,
    ISNULL(a1.QuoteID, 0) AS QuoteID,
    ISNULL(a0.CostID, 0) AS CostID,
    ISNULL(a2.EmployeeID, 0) AS EmployeeID,
    ISNULL(a2.PurchaseNo, N'') AS PurchaseNo,
    ISNULL(a5.QuoteNo, N'') AS QuoteNo,
    a2.PurchaseDate AS PurchaseDate,
    ISNULL(ISNULL(a7.CompanyName, N'') + N'(' + ISNULL(a7.CompanyBranch, N'') + N')', N'') AS CompanyNameBranch,
    ISNULL(ISNULL(a4.ItemName, N'') + N' ' + ISNULL(a4.ItemNo, N''), N'') AS MaterialNameNo,
    ISNULL(a0.PurchaseQuantity, 0) AS PurchaseQuantity,
    ISNULL(a8.UnitSign, N'') AS UnitSign,
    ISNULL(a9.Symbol, N'') AS Symbol,
    ISNULL(a9.CurrencyName, N'') AS CurrencyName,
    ISNULL(a0.PurchaseCost, 0) AS PurchaseCost,
    ISNULL(a0.PurchaseFee, 0) AS PurchaseFee,
    ISNULL(a0.PurchaseCharge, 0) AS PurchaseCharge,
    ISNULL(a2.PurchaseDiscount, 0) AS PurchaseDiscount,
    ISNULL(a2.PurchaseSurcharge, 0) AS PurchaseSurcharge,
    ISNULL(a5.QuoteTax, 0) AS QuoteTax,
    ISNULL(a5.QuoteGST, 0) AS QuoteGST,
    ISNULL((a0.PurchaseCost + a0.PurchaseFee) * (1 + a0.PurchaseCharge) * a0.PurchaseQuantity, 0) AS PurchaseExtended,
    ISNULL((a0.PurchaseCost + a0.PurchaseFee) * (1 + a0.PurchaseCharge) * a0.PurchaseQuantity * (1 + a2.PurchaseDiscount) * (1 + a5.QuoteTax + a5.QuoteGST), 0) AS PurchaseDiscountSum,
    a0.PurchaseETA AS PurchaseETA,
    ISNULL(a1.MaterialMOQ, 0) AS MaterialMOQ,
    ISNULL(a0.ClearQuantity, 0) AS ClearQuantity,
    ISNULL(a0.PurchaseQuantity - a0.ClearQuantity, 0) AS PurchaseBalance,
    ISNULL((SELECT sum(w.MaterialIn - w.MaterialOut) FROM Warehouse w WHERE w.MaterialID = a1.MaterialID), 0) AS MaterialStock,
    ISNULL(a1.MaterialTolerance, 0) AS MaterialTolerance,
    ISNULL(a0.PurchaseNote, N'') AS PurchaseNote,
    ISNULL(a0.PurchaseClear, 0) AS PurchaseClear,
    ISNULL(a4.IntangibleItem, 0) AS IntangibleItem,
    ISNULL(a2.BillOrgID, 0) AS BillOrgID,
    ISNULL(a7.FieldID, 0) AS FieldID,
    ISNULL(a2.OrganizationID, 0) AS OrganizationID,
    ISNULL(a2.ShipOrgID, 0) AS ShipOrgID,
    a2.OrganizationID AS WarehouseOrgID,
    ISNULL(a2.PurchaseInstPrint, 0) AS PurchaseInstPrint,
    ISNULL((a0.PurchaseCost + a0.PurchaseFee) * (1 + a0.PurchaseCharge) * a0.PurchaseQuantity * (1 + a5.QuoteTax + a5.QuoteGST), 0) AS PurchaseTaxedSum
FROM PurchaseOrder a0
    LEFT JOIN UnitCost a1 ON a1.CostID = a0.CostID
    LEFT JOIN PurchaseOrderInstruction a2 ON a2.PurchaseInstID = a0.PurchaseInstID
    LEFT JOIN Material a3 ON a3.MaterialID = a1.MaterialID
    LEFT JOIN Item a4 ON a4.ItemID = a3.ItemID
    LEFT JOIN Quotation a5 ON a5.QuoteID = a1.QuoteID
    LEFT JOIN Supplier a6 ON a6.SupplierID = a2.SupplierID
    LEFT JOIN Company a7 ON a7.CompanyID = a6.CompanyID
    LEFT JOIN Unit a8 ON a8.UnitID = a4.UnitID
    LEFT JOIN Currency a9 ON a9.CurrencyID = a1.CurrencyID
GO

CREATE VIEW vPurchaseOrder_Instalment
AS
SELECT 
    ISNULL(a0.PurchaseInstID, 0) AS PurchaseInstID,
    ISNULL(a6.BillInstID, ISNULL(a0.BillInstID, 0)) AS BillInstID,
    ISNULL(a1.AccountID, 0) AS AccountID,
    ISNULL(a2.CurrencyID, 0) AS CurrencyID,
    ISNULL(a3.PurchaseNo, N'') AS PurchaseNo,
    a1.TransactDate AS TransactDate,
    ISNULL(a4.Symbol, N'') AS Symbol,
    ISNULL(a1.TransactDebit, 0) AS TransactDebit,
    ISNULL(a1.TransactCredit, 0) AS TransactCredit,
    ISNULL(a5.BillNo, N'') AS BillNo,
    ISNULL(a5.BillInstAmount, 0) AS BillInstDiscountSum,
    ISNULL(a2.AccountNo, N'') AS AccountNo,
    ISNULL(ISNULL(a2.AccountCode, N'') + N' ' + ISNULL(a2.AccountNo, N''), N'') AS AccountCodeNo,
    ISNULL(a3.OrganizationID, 0) AS OrganizationID,
    ISNULL(a1.SystemDebit, 0) AS SystemDebit
FROM Instalment a0
    LEFT JOIN Transact a1 ON a1.TransactID = a0.FromTransactID
    LEFT JOIN Account a2 ON a2.AccountID = a1.AccountID
    LEFT JOIN PurchaseOrderInstruction a3 ON a3.PurchaseInstID = a0.PurchaseInstID
    LEFT JOIN Currency a4 ON a4.CurrencyID = a2.CurrencyID
    LEFT JOIN (SELECT DISTINCT po.PurchaseInstID, sb.BillInstID FROM PurchaseOrder po INNER JOIN MaterialReceive mr ON mr.PurchaseID = po.PurchaseID INNER JOIN SupplierBill sb ON sb.ReceiveID = mr.ReceiveID) a6 ON a6.PurchaseInstID = a0.PurchaseInstID AND a0.BillInstID = 0
    LEFT JOIN SupplierBillInstruction a5 ON a5.BillInstID = ISNULL(a6.BillInstID, a0.BillInstID)
WHERE a0.PurchaseInstID > 0
GO

CREATE VIEW vQuotation_Cost
AS
SELECT 
    ISNULL(a1.CurrencyID, 0) AS CurrencyID,
    ISNULL(a2.ItemID, 0) AS ItemID,
    ISNULL(a1.MaterialID, 0) AS MaterialID,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID,
    ISNULL(a0.QuoteID, 0) AS QuoteID,
    a0.SupplierID AS SupplierID,
    ISNULL(a1.Cost, 0) AS Cost,
    ISNULL(a1.CostNote, N'') AS CostNote,
    a2.DisconMaterial AS DisconMaterial,
    ISNULL(a1.MaterialCharge, 0) AS MaterialCharge,
    ISNULL(a1.MaterialFee, 0) AS MaterialFee,
    ISNULL(a1.MaterialMOQ, 0) AS MaterialMOQ,
    ISNULL(a1.MaterialTolerance, 0) AS MaterialTolerance,
    a0.QuoteDate AS QuoteDate,
    a0.QuoteWETill AS QuoteWETill,
    ISNULL(a1.ShipIn, 0) AS ShipIn
FROM Quotation a0
    LEFT JOIN UnitCost a1 ON a1.QuoteID = a0.QuoteID
    LEFT JOIN Material a2 ON a2.MaterialID = a1.MaterialID
GO

CREATE VIEW vReceiveDiscrepancyNo
AS
SELECT 
    ISNULL(a0.DiscrepancyInstID, 0) AS DiscrepancyInstID,
    a0.SupplierID AS SupplierID,
    a0.DiscrepancyDate AS DiscrepancyDate,
    ISNULL(a0.DiscrepancyNo, N'') AS DiscrepancyNo,
    ISNULL(a1.ToDebit, 0) AS ToDebit,
    ISNULL(a1.ToDispose, 0) AS ToDispose,
    ISNULL(a1.ToReplace, 0) AS ToReplace,
    ISNULL(a1.ToReturn, 0) AS ToReturn,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID
FROM ReceiveDiscrepancyInstruction a0
    LEFT JOIN MaterialReceive a1 ON a1.DiscrepancyInstID = a0.DiscrepancyInstID
GO

CREATE VIEW vReceiveDiscrepancy_PurchaseOrder
AS
SELECT 
    ISNULL(a0.ReceiveID, 0) AS ReceiveID,
    ISNULL(a0.ReceiveInstID, 0) AS ReceiveInstID,
    ISNULL(a0.DiscrepancyInstID, 0) AS DiscrepancyInstID,
    ISNULL(a0.ReturnInstID, 0) AS ReturnInstID,
    ISNULL(a0.DisposeInstID, 0) AS DisposeInstID,
    ISNULL(a0.ReplaceInstID, 0) AS ReplaceInstID,
    ISNULL(a0.PurchaseID, 0) AS PurchaseID,
    ISNULL(a2.PurchaseInstID, 0) AS PurchaseInstID,
    ISNULL(a1.SupplierID, 0) AS SupplierID,
    ISNULL(a3.MaterialID, 0) AS MaterialID,
    ISNULL(a3.CurrencyID, 0) AS CurrencyID,
    ISNULL(a3.QuoteID, 0) AS QuoteID,
    ISNULL(a4.PaymentID, 0) AS PaymentID,
    ISNULL(a1.EmployeeID, 0) AS EmployeeID,
    ISNULL(a1.OrganizationID, 0) AS OrganizationID,
    ISNULL(a5.ReceiveNo, N'') AS ReceiveNo,
    ISNULL(a1.DiscrepancyNo, N'') AS DiscrepancyNo,
    a1.DiscrepancyDate AS DiscrepancyDate,
    ISNULL(a6.ReturnNo, N'') AS ReturnNo,
    a6.ReturnDate AS ReturnDate,
    ISNULL(a7.DisposeNo, N'') AS DisposeNo,
    a7.DisposeDate AS DisposeDate,
    ISNULL(a8.ReplaceNo, N'') AS ReplaceNo,
    a8.ReplaceDate AS ReplaceDate,
    ISNULL((a2.PurchaseCost + a2.PurchaseFee) * (1 + a2.PurchaseCharge) * a0.ReceiveQuantity, 0) AS ReceiveExtended,
    ISNULL((a2.PurchaseCost + a2.PurchaseFee) * (1 + a2.PurchaseCharge) * a0.ReceiveQuantity * (1 + a9.PurchaseDiscount) * (1 + a10.QuoteTax + a10.QuoteGST), 0) AS ReceiveDiscountSum,
    ISNULL(a0.ReceiveQuantity, 0) AS ReceiveQuantity,
    ISNULL(a11.Symbol, N'') AS Symbol,
    ISNULL(a2.PurchaseCost, 0) AS PurchaseCost,
    ISNULL(a2.PurchaseFee, 0) AS PurchaseFee,
    ISNULL(a2.PurchaseCharge, 0) AS PurchaseCharge,
    ISNULL(a9.PurchaseSurcharge, 0) AS PurchaseSurcharge,
    ISNULL(a9.PurchaseDiscount, 0) AS PurchaseDiscount,
    ISNULL(a10.QuoteTax, 0) AS QuoteTax,
    ISNULL(a10.QuoteGST, 0) AS QuoteGST,
    ISNULL(a9.PurchaseNo, N'') AS PurchaseNo,
    ISNULL(a2.PurchaseQuantity, 0) AS PurchaseQuantity,
    ISNULL(a2.ClearQuantity, 0) AS ClearQuantity,
    ISNULL(a2.PurchaseQuantity - a2.ClearQuantity, 0) AS PurchaseBalance,
    ISNULL(ISNULL(a12.CompanyName, N'') + N'(' + ISNULL(a12.CompanyBranch, N'') + N')', N'') AS CompanyNameBranch,
    ISNULL(ISNULL(a14.ItemName, N'') + N' ' + ISNULL(a14.ItemNo, N''), N'') AS MaterialNameNo,
    ISNULL(a15.UnitSign, N'') AS UnitSign,
    ISNULL(a0.ReceiveNote, N'') AS ReceiveNote,
    ISNULL(a0.ShipToStock, 0) AS ShipToStock,
    ISNULL(a2.PurchaseClear, 0) AS PurchaseClear,
    ISNULL(a0.DiscrepancyClear, 0) AS DiscrepancyClear,
    ISNULL(a0.BillDone, 0) AS BillDone,
    ISNULL(a9.BillAfterInstClear, 0) AS BillAfterInstClear,
    ISNULL(a0.ToDebit, 0) AS ToDebit,
    ISNULL(a0.ToReturn, 0) AS ToReturn,
    ISNULL(a0.ToReplace, 0) AS ToReplace,
    ISNULL(a0.ToDispose, 0) AS ToDispose,
    ISNULL(a9.BillOrgID, 0) AS BillOrgID,
    ISNULL(a12.FieldID, 0) AS FieldID
FROM MaterialReceive a0
    LEFT JOIN ReceiveDiscrepancyInstruction a1 ON a1.DiscrepancyInstID = a0.DiscrepancyInstID
    LEFT JOIN PurchaseOrder a2 ON a2.PurchaseID = a0.PurchaseID
    LEFT JOIN UnitCost a3 ON a3.CostID = a2.CostID
    LEFT JOIN Supplier a4 ON a4.SupplierID = a1.SupplierID
    LEFT JOIN MaterialReceiveInstruction a5 ON a5.ReceiveInstID = a0.ReceiveInstID
    LEFT JOIN MaterialReturnInstruction a6 ON a6.ReturnInstID = a0.ReturnInstID
    LEFT JOIN MaterialDisposeInstruction a7 ON a7.DisposeInstID = a0.DisposeInstID
    LEFT JOIN MaterialReplaceInstruction a8 ON a8.ReplaceInstID = a0.ReplaceInstID
    LEFT JOIN PurchaseOrderInstruction a9 ON a9.PurchaseInstID = a2.PurchaseInstID
    LEFT JOIN Quotation a10 ON a10.QuoteID = a3.QuoteID
    LEFT JOIN Currency a11 ON a11.CurrencyID = a3.CurrencyID
    LEFT JOIN Company a12 ON a12.CompanyID = a4.CompanyID
    LEFT JOIN Material a13 ON a13.MaterialID = a3.MaterialID
    LEFT JOIN Item a14 ON a14.ItemID = a13.ItemID
    LEFT JOIN Unit a15 ON a15.UnitID = a14.UnitID
WHERE a0.DiscrepancyInstID > 0
GO

CREATE VIEW vReport_PrintSetting
AS
SELECT 
    ISNULL(a1.ReportObjectID, 0) AS ReportObjectID,
    ISNULL(a0.ReportID, 0) AS ReportID,
    ISNULL(a1.DocumentID, 0) AS DocumentID,
    ISNULL(a0.ReportName, N'') AS ReportName,
    ISNULL(a2.DocumentName, N'') AS DocumentName,
    a2.DocumentImageFront AS DocumentImageFront,
    a2.DocumentImageBack AS DocumentImageBack,
    ISNULL(a1.ReportObject, N'') AS ReportObject,
    ISNULL(a1.ReportObjectName, N'') AS ReportObjectName,
    ISNULL(a1.DotLeft, 0) AS DotLeft,
    ISNULL(a1.DotTop, 0) AS DotTop,
    ISNULL(a1.DotWidth, 0) AS DotWidth,
    ISNULL(a1.DotHeight, 0) AS DotHeight,
    ISNULL(CAST(CAST(a1.DotLeft / 57.6 AS decimal(18,1)) AS nvarchar(40)), N'') AS mmLeft,
    ISNULL(CAST(CAST(a1.DotTop / 57.6 AS decimal(18,1)) AS nvarchar(40)), N'') AS mmTop,
    ISNULL(CAST(CAST(a1.DotWidth / 57.6 AS decimal(18,1)) AS nvarchar(40)), N'') AS mmWidth,
    ISNULL(CAST(CAST(a1.DotHeight / 57.6 AS decimal(18,1)) AS nvarchar(40)), N'') AS mmHeight,
    ISNULL(CAST(CAST(a1.DotLeft / 1463.04 AS decimal(18,3)) AS nvarchar(40)), N'') AS InchLeft,
    ISNULL(CAST(CAST(a1.DotTop / 1463.04 AS decimal(18,3)) AS nvarchar(40)), N'') AS InchTop,
    ISNULL(CAST(CAST(a1.DotWidth / 1463.04 AS decimal(18,3)) AS nvarchar(40)), N'') AS InchWidth,
    ISNULL(CAST(CAST(a1.DotHeight / 1463.04 AS decimal(18,3)) AS nvarchar(40)), N'') AS InchHeight,
    ISNULL(a1.FontName, N'') AS FontName,
    ISNULL(a1.FontSize, 0) AS FontSize,
    ISNULL(a1.FontStyleCode, 0) AS FontStyleCode,
    ISNULL(a1.FontColor, N'') AS FontColor,
    ISNULL(a1.Alignment, N'') AS Alignment,
    ISNULL(a1.DecimalPlace, 0) AS DecimalPlace,
    ISNULL(a1.ObjectType, N'') AS ObjectType,
    ISNULL(a0.ShowReport, 0) AS ShowReport,
    ISNULL(a1.ShowObject, 0) AS ShowObject,
    ISNULL(a1.BackPage, 0) AS BackPage,
    ISNULL(a1.OrganizationID, 0) AS OrganizationID
FROM Report a0
    LEFT JOIN PrintSetting a1 ON a1.ReportID = a0.ReportID
    LEFT JOIN Document a2 ON a2.DocumentID = a1.DocumentID
GO

CREATE VIEW vSoftwareRecord
AS
SELECT 
    ISNULL(a0.SoftwareAddID, 0) AS SoftwareAddID,
    ISNULL(a0.SoftwareSiteID, 0) AS SoftwareSiteID,
    ISNULL(a0.SoftwareID, 0) AS SoftwareID,
    ISNULL(a1.OrganizationID, 0) AS OrganizationID,
    ISNULL(a2.SoftwareSiteName, N'') AS SoftwareSiteName,
    ISNULL(a1.SoftwareName, N'') AS SoftwareName,
    ISNULL(a0.SoftwareVersion, N'') AS SoftwareVersion,
    a0.SoftwareAddDate AS SoftwareAddDate,
    ISNULL(a0.SoftwareAddCategory, N'') AS SoftwareAddCategory,
    ISNULL(a0.SoftwareAddNote, N'') AS SoftwareAddNote,
    ISNULL(a0.SoftwareListed, 0) AS SoftwareListed
FROM SoftwareRecord a0
    LEFT JOIN Software a1 ON a1.SoftwareID = a0.SoftwareID
    LEFT JOIN SoftwareSiteList a2 ON a2.SoftwareSiteID = a0.SoftwareSiteID
GO

CREATE VIEW vSupplierBillInstruction
AS
SELECT 
    ISNULL(a0.BillInstID, 0) AS BillInstID,
    ISNULL(a0.SupplierID, 0) AS SupplierID,
    ISNULL(a1.CurrencyID, 0) AS CurrencyID,
    ISNULL(a0.BillNo, N'') AS BillNo,
    a0.BillDate AS BillDate,
    a0.PaymentDate AS PaymentDate,
    ISNULL(a2.Symbol, N'') AS Symbol,
    ISNULL(a0.BillInstAmount, 0) AS BillInstAmount,
    ISNULL(a0.BillInstPaid, 0) AS BillInstPaid,
    ISNULL(a0.BillInstAmount - a0.BillInstPaid, 0) AS BillInstBalance,
    ISNULL(a2.CurrencyName, N'') AS CurrencyName,
    ISNULL(a0.BillRemark, N'') AS BillRemark,
    ISNULL(a0.BillPaymentDone, 0) AS BillPaymentDone,
    ISNULL(a3.FieldID, 0) AS FieldID,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID
FROM SupplierBillInstruction a0
    LEFT JOIN Supplier a1 ON a1.SupplierID = a0.SupplierID
    LEFT JOIN Currency a2 ON a2.CurrencyID = a1.CurrencyID
    LEFT JOIN Company a3 ON a3.CompanyID = a1.CompanyID
GO

CREATE VIEW vSupplierBill_MaterialReceive
AS
SELECT 
    ISNULL(a0.BillID, 0) AS BillID,
    ISNULL(a0.BillInstID, 0) AS BillInstID,
    ISNULL(a0.ReceiveID, 0) AS ReceiveID,
    ISNULL(a1.ReceiveInstID, 0) AS ReceiveInstID,
    ISNULL(a1.DiscrepancyInstID, 0) AS DiscrepancyInstID,
    ISNULL(a1.PurchaseID, 0) AS PurchaseID,
    ISNULL(a2.PurchaseInstID, 0) AS PurchaseInstID,
    ISNULL(a3.SupplierID, 0) AS SupplierID,
    ISNULL(a3.EmployeeID, 0) AS EmployeeID,
    ISNULL(a3.OrganizationID, 0) AS OrganizationID,
    ISNULL(a4.PurchaseNo, N'') AS PurchaseNo,
    ISNULL(a3.BillNo, N'') AS BillNo,
    ISNULL(a3.DebitNo, N'') AS DebitNo,
    ISNULL(a5.DiscrepancyNo, N'') AS DiscrepancyNo,
    a3.BillDate AS BillDate,
    ISNULL(a6.ReceiveNo, N'') AS ReceiveNo,
    a6.ReceiveDate AS ReceiveDate,
    ISNULL(a8.Symbol, N'') AS Symbol,
    ISNULL(a2.PurchaseCost, 0) AS PurchaseCost,
    ISNULL(a2.PurchaseFee, 0) AS PurchaseFee,
    ISNULL(a2.PurchaseCharge, 0) AS PurchaseCharge,
    ISNULL(a4.PurchaseSurcharge, 0) AS PurchaseSurcharge,
    ISNULL(a4.PurchaseDiscount, 0) AS PurchaseDiscount,
    ISNULL(a9.QuoteTax, 0) AS QuoteTax,
    ISNULL(a9.QuoteGST, 0) AS QuoteGST,
    ISNULL(ISNULL(a11.CompanyName, N'') + N'(' + ISNULL(a11.CompanyBranch, N'') + N')', N'') AS CompanyNameBranch,
    ISNULL(ISNULL(a13.ItemName, N'') + N' ' + ISNULL(a13.ItemNo, N''), N'') AS MaterialNameNo,
    ISNULL(a1.ReceiveQuantity, 0) AS ReceiveQuantity,
    ISNULL(a14.UnitSign, N'') AS UnitSign,
    ISNULL((a2.PurchaseCost + a2.PurchaseFee) * (1 + a2.PurchaseCharge) * a1.ReceiveQuantity, 0) AS BillExtended,
    ISNULL(a0.BillDiscountSum, 0) AS BillDiscountSum,
    ISNULL(a0.BillNote, N'') AS BillNote,
    a3.PaymentDate AS PaymentDate,
    ISNULL(a3.BillPaymentDone, 0) AS BillPaymentDone,
    ISNULL(a4.BillAfterInstClear, 0) AS BillAfterInstClear,
    ISNULL(a4.PurchaseInstClear, 0) AS PurchaseInstClear,
    ISNULL(a3.DebitInstPrint, 0) AS DebitInstPrint,
    ISNULL(a11.FieldID, 0) AS FieldID,
    ISNULL(a7.MaterialID, 0) AS MaterialID
FROM SupplierBill a0
    LEFT JOIN MaterialReceive a1 ON a1.ReceiveID = a0.ReceiveID
    LEFT JOIN PurchaseOrder a2 ON a2.PurchaseID = a1.PurchaseID
    LEFT JOIN SupplierBillInstruction a3 ON a3.BillInstID = a0.BillInstID
    LEFT JOIN PurchaseOrderInstruction a4 ON a4.PurchaseInstID = a2.PurchaseInstID
    LEFT JOIN ReceiveDiscrepancyInstruction a5 ON a5.DiscrepancyInstID = a1.DiscrepancyInstID
    LEFT JOIN MaterialReceiveInstruction a6 ON a6.ReceiveInstID = a1.ReceiveInstID
    LEFT JOIN UnitCost a7 ON a7.CostID = a2.CostID
    LEFT JOIN Currency a8 ON a8.CurrencyID = a7.CurrencyID
    LEFT JOIN Quotation a9 ON a9.QuoteID = a7.QuoteID
    LEFT JOIN Supplier a10 ON a10.SupplierID = a3.SupplierID
    LEFT JOIN Company a11 ON a11.CompanyID = a10.CompanyID
    LEFT JOIN Material a12 ON a12.MaterialID = a7.MaterialID
    LEFT JOIN Item a13 ON a13.ItemID = a12.ItemID
    LEFT JOIN Unit a14 ON a14.UnitID = a13.UnitID
GO

CREATE VIEW vSupplierWithBillDebit
AS
SELECT DISTINCT 
    ISNULL(a2.FieldID, 0) AS FieldID,
    a0.SupplierID AS SupplierID,
    a0.BillPaymentDone AS BillPaymentDone,
    ISNULL(a2.CompanyName, N'') AS CompanyName,
    ISNULL(ISNULL(a2.CompanyName, N'') + N'(' + ISNULL(a2.CompanyBranch, N'') + N')', N'') AS CompanyNameBranch,
    ISNULL(a0.DebitInstPrint, 0) AS DebitInstPrint,
    ISNULL(a0.DebitNo, N'') AS DebitNo,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID
FROM SupplierBillInstruction a0
    LEFT JOIN Supplier a1 ON a1.SupplierID = a0.SupplierID
    LEFT JOIN Company a2 ON a2.CompanyID = a1.CompanyID
GO

CREATE VIEW vSupplierWithBuy
AS
SELECT DISTINCT 
    ISNULL(a2.FieldID, 0) AS FieldID,
    a0.SupplierID AS SupplierID,
    ISNULL(a0.BuyPaymentDone, 0) AS BuyPaymentDone,
    ISNULL(a2.CompanyName, N'') AS CompanyName,
    ISNULL(ISNULL(a2.CompanyName, N'') + N'(' + ISNULL(a2.CompanyBranch, N'') + N')', N'') AS CompanyNameBranch,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID
FROM MaterialBuyInstruction a0
    LEFT JOIN Supplier a1 ON a1.SupplierID = a0.SupplierID
    LEFT JOIN Company a2 ON a2.CompanyID = a1.CompanyID
GO

CREATE VIEW vSupplierWithDiscrepancy
AS
SELECT DISTINCT 
    ISNULL(a3.FieldID, 0) AS FieldID,
    a0.SupplierID AS SupplierID,
    ISNULL(a3.CompanyName, N'') AS CompanyName,
    ISNULL(ISNULL(a3.CompanyName, N'') + N'(' + ISNULL(a3.CompanyBranch, N'') + N')', N'') AS CompanyNameBranch,
    ISNULL(a2.DiscrepancyClear, 0) AS DiscrepancyClear,
    ISNULL(a2.ToDebit, 0) AS ToDebit,
    ISNULL(a2.ToDispose, 0) AS ToDispose,
    ISNULL(a2.ToReplace, 0) AS ToReplace,
    ISNULL(a2.ToReturn, 0) AS ToReturn,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID
FROM ReceiveDiscrepancyInstruction a0
    LEFT JOIN Supplier a1 ON a1.SupplierID = a0.SupplierID
    LEFT JOIN MaterialReceive a2 ON a2.DiscrepancyInstID = a0.DiscrepancyInstID
    LEFT JOIN Company a3 ON a3.CompanyID = a1.CompanyID
GO

CREATE VIEW vSupplierWithDiscrepancyUnPaid
AS
SELECT DISTINCT 
    ISNULL(a3.FieldID, 0) AS FieldID,
    a0.SupplierID AS SupplierID,
    CAST(CASE WHEN EXISTS (SELECT * FROM MaterialReceive mr INNER JOIN SupplierBill sb ON sb.ReceiveID = mr.ReceiveID INNER JOIN SupplierBillInstruction sbi ON sbi.BillInstID = sb.BillInstID WHERE mr.DiscrepancyInstID = a0.DiscrepancyInstID AND sbi.BillPaymentDone = 1) THEN 1 ELSE 0 END AS bit) AS BillPaymentDone,
    ISNULL(a3.CompanyName, N'') AS CompanyName,
    ISNULL(ISNULL(a3.CompanyName, N'') + N'(' + ISNULL(a3.CompanyBranch, N'') + N')', N'') AS CompanyNameBranch,
    ISNULL(a2.ToDebit, 0) AS ToDebit,
    ISNULL(a2.ToDispose, 0) AS ToDispose,
    ISNULL(a2.ToReplace, 0) AS ToReplace,
    ISNULL(a2.ToReturn, 0) AS ToReturn
FROM ReceiveDiscrepancyInstruction a0
    LEFT JOIN Supplier a1 ON a1.SupplierID = a0.SupplierID
    LEFT JOIN MaterialReceive a2 ON a2.DiscrepancyInstID = a0.DiscrepancyInstID
    LEFT JOIN Company a3 ON a3.CompanyID = a1.CompanyID
GO

CREATE VIEW vSupplierWithPurchase
AS
SELECT DISTINCT 
    ISNULL(a3.FieldID, 0) AS FieldID,
    a0.SupplierID AS SupplierID,
    ISNULL(a3.CompanyName, N'') AS CompanyName,
    ISNULL(ISNULL(a3.CompanyName, N'') + N'(' + ISNULL(a3.CompanyBranch, N'') + N')', N'') AS CompanyNameBranch,
    ISNULL(a2.PurchaseClear, 0) AS PurchaseClear,
    ISNULL(a0.PurchaseInstPrint, 0) AS PurchaseInstPrint,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID
FROM PurchaseOrderInstruction a0
    LEFT JOIN Supplier a1 ON a1.SupplierID = a0.SupplierID
    LEFT JOIN PurchaseOrder a2 ON a2.PurchaseInstID = a0.PurchaseInstID
    LEFT JOIN Company a3 ON a3.CompanyID = a1.CompanyID
GO

CREATE VIEW vSupplierWithPurchaseUnBill
AS
SELECT DISTINCT 
    ISNULL(a2.FieldID, 0) AS FieldID,
    a0.SupplierID AS SupplierID,
    ISNULL(a2.CompanyName, N'') AS CompanyName,
    ISNULL(ISNULL(a2.CompanyName, N'') + N'(' + ISNULL(a2.CompanyBranch, N'') + N')', N'') AS CompanyNameBranch,
    CAST(CASE WHEN EXISTS (SELECT * FROM MaterialReceive mr INNER JOIN PurchaseOrder po ON po.PurchaseID = mr.PurchaseID INNER JOIN MaterialReceiveInstruction mri ON mri.ReceiveInstID = mr.ReceiveInstID WHERE po.PurchaseInstID = a0.PurchaseInstID AND mri.InstBillDone = 1) THEN 1 ELSE 0 END AS bit) AS InstBillDone,
    ISNULL(a0.PurchaseInstClear, 0) AS PurchaseInstClear,
    ISNULL(a0.PurchaseInstPrint, 0) AS PurchaseInstPrint,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID
FROM PurchaseOrderInstruction a0
    LEFT JOIN Supplier a1 ON a1.SupplierID = a0.SupplierID
    LEFT JOIN Company a2 ON a2.CompanyID = a1.CompanyID
GO

CREATE VIEW vSupplierWithQuote
AS
SELECT DISTINCT 
    ISNULL(a2.FieldID, 0) AS FieldID,
    a0.SupplierID AS SupplierID,
    ISNULL(a2.CompanyName, N'') AS CompanyName,
    ISNULL(ISNULL(a2.CompanyName, N'') + N'(' + ISNULL(a2.CompanyBranch, N'') + N')', N'') AS CompanyNameBranch,
    a0.QuoteDate AS QuoteDate,
    a0.QuoteWETill AS QuoteWETill,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID
FROM Quotation a0
    LEFT JOIN Supplier a1 ON a1.SupplierID = a0.SupplierID
    LEFT JOIN Company a2 ON a2.CompanyID = a1.CompanyID
GO

CREATE VIEW vSupplierWithQuotePurchase
AS
SELECT DISTINCT 
    ISNULL(a5.FieldID, 0) AS FieldID,
    a0.SupplierID AS SupplierID,
    ISNULL(a5.CompanyName, N'') AS CompanyName,
    ISNULL(ISNULL(a5.CompanyName, N'') + N'(' + ISNULL(a5.CompanyBranch, N'') + N')', N'') AS CompanyNameBranch,
    ISNULL(a4.PurchaseInstClear, 0) AS PurchaseInstClear,
    ISNULL(a4.PurchaseInstPrint, 0) AS PurchaseInstPrint,
    a0.QuoteDate AS QuoteDate,
    a0.QuoteWETill AS QuoteWETill,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID
FROM Quotation a0
    LEFT JOIN Supplier a1 ON a1.SupplierID = a0.SupplierID
    LEFT JOIN UnitCost a2 ON a2.QuoteID = a0.QuoteID
    LEFT JOIN PurchaseOrder a3 ON a3.CostID = a2.CostID
    LEFT JOIN PurchaseOrderInstruction a4 ON a4.PurchaseInstID = a3.PurchaseInstID
    LEFT JOIN Company a5 ON a5.CompanyID = a1.CompanyID
GO

CREATE VIEW vSupplierWithReceive
AS
SELECT DISTINCT 
    ISNULL(a2.DiscrepancyInstID, 0) AS DiscrepancyInstID,
    ISNULL(a3.FieldID, 0) AS FieldID,
    a0.SupplierID AS SupplierID,
    ISNULL(a2.BillDone, 0) AS BillDone,
    ISNULL(a3.CompanyName, N'') AS CompanyName,
    ISNULL(ISNULL(a3.CompanyName, N'') + N'(' + ISNULL(a3.CompanyBranch, N'') + N')', N'') AS CompanyNameBranch,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID
FROM MaterialReceiveInstruction a0
    LEFT JOIN Supplier a1 ON a1.SupplierID = a0.SupplierID
    LEFT JOIN MaterialReceive a2 ON a2.ReceiveInstID = a0.ReceiveInstID
    LEFT JOIN Company a3 ON a3.CompanyID = a1.CompanyID
GO

CREATE VIEW vSupplierWithReceiveUnPaid
AS
SELECT DISTINCT 
    ISNULL(a5.FieldID, 0) AS FieldID,
    a0.SupplierID AS SupplierID,
    a4.BillPaymentDone AS BillPaymentDone,
    ISNULL(a5.CompanyName, N'') AS CompanyName,
    ISNULL(ISNULL(a5.CompanyName, N'') + N'(' + ISNULL(a5.CompanyBranch, N'') + N')', N'') AS CompanyNameBranch,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID
FROM MaterialReceiveInstruction a0
    LEFT JOIN Supplier a1 ON a1.SupplierID = a0.SupplierID
    LEFT JOIN MaterialReceive a2 ON a2.ReceiveInstID = a0.ReceiveInstID
    LEFT JOIN SupplierBill a3 ON a3.ReceiveID = a2.ReceiveID
    LEFT JOIN SupplierBillInstruction a4 ON a4.BillInstID = a3.BillInstID
    LEFT JOIN Company a5 ON a5.CompanyID = a1.CompanyID
GO

CREATE VIEW vSupplierWithReturn
AS
SELECT DISTINCT 
    ISNULL(a3.FieldID, 0) AS FieldID,
    a0.SupplierID AS SupplierID,
    ISNULL(a3.CompanyName, N'') AS CompanyName,
    ISNULL(ISNULL(a3.CompanyName, N'') + N'(' + ISNULL(a3.CompanyBranch, N'') + N')', N'') AS CompanyNameBranch,
    ISNULL(a2.DiscrepancyClear, 0) AS DiscrepancyClear,
    ISNULL(a0.ReturnInstPrint, 0) AS ReturnInstPrint,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID
FROM MaterialReturnInstruction a0
    LEFT JOIN Supplier a1 ON a1.SupplierID = a0.SupplierID
    LEFT JOIN MaterialReceive a2 ON a2.ReturnInstID = a0.ReturnInstID
    LEFT JOIN Company a3 ON a3.CompanyID = a1.CompanyID
GO

CREATE VIEW vSupplier_Communication
AS
SELECT 
    ISNULL(a0.SupplierID, 0) AS SupplierID,
    ISNULL(a0.CompanyID, 0) AS CompanyID,
    ISNULL(a1.FieldID, 0) AS FieldID,
    ISNULL(a2.CityID, 0) AS CityID,
    ISNULL(a2.StateID, 0) AS StateID,
    ISNULL(a2.CountryID, 0) AS CountryID,
    ISNULL(a1.CommunicationID, 0) AS CommunicationID,
    ISNULL(a0.CurrencyID, 0) AS CurrencyID,
    ISNULL(a0.PaymentID, 0) AS PaymentID,
    ISNULL(ISNULL(a1.CompanyName, N'') + N'(' + ISNULL(a1.CompanyBranch, N'') + N')', N'') AS CompanyNameBranch,
    ISNULL(a1.CompanyName, N'') AS CompanyName,
    ISNULL(a1.CompanyBranch, N'') AS CompanyBranch,
    ISNULL(a1.CompanyCode, N'') AS CompanyCode,
    ISNULL(a1.RegistrationNo, N'') AS RegistrationNo,
    ISNULL(a2.Place, N'') AS Place,
    ISNULL(a2.PostalCode, N'') AS PostalCode,
    ISNULL(a3.CityName, N'') AS CityName,
    ISNULL(a4.StateName, N'') AS StateName,
    ISNULL(a5.CountryName, N'') AS CountryName,
    ISNULL(a2.PhoneNo, N'') AS PhoneNo,
    ISNULL(a2.FaxNo, N'') AS FaxNo,
    ISNULL(a2.Email, N'') AS Email,
    ISNULL(a2.HandPhone, N'') AS HandPhone,
    ISNULL(a2.WebSite, N'') AS WebSite,
    ISNULL(a1.CompanyNote, N'') AS CompanyNote,
    ISNULL(a0.SupplierNote, N'') AS SupplierNote,
    ISNULL(a2.MailAddress, N'') AS MailAddress,
    ISNULL(a2.AddressFormat, 0) AS AddressFormat,
    ISNULL(a1.DisconCompany, 0) AS DisconCompany,
    ISNULL(a0.DisconSupplier, 0) AS DisconSupplier,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID
FROM Supplier a0
    LEFT JOIN Company a1 ON a1.CompanyID = a0.CompanyID
    LEFT JOIN Communication a2 ON a2.CommunicationID = a1.CommunicationID
    LEFT JOIN City a3 ON a3.CityID = a2.CityID
    LEFT JOIN State a4 ON a4.StateID = a2.StateID
    LEFT JOIN Country a5 ON a5.CountryID = a2.CountryID
GO

CREATE VIEW vTitleWithEmployee
AS
SELECT DISTINCT 
    ISNULL(a0.TitleID, 0) AS TitleID,
    a2.DisconEmployee AS DisconEmployee,
    ISNULL(a1.TitleName, N'') AS TitleName,
    ISNULL(a2.OrganizationID, 0) AS OrganizationID
FROM JobPosition a0
    LEFT JOIN JobTitle a1 ON a1.TitleID = a0.TitleID
    LEFT JOIN Employee a2 ON a2.EmployeeID = a0.EmployeeID
GO

CREATE VIEW vTransact_Remittance
AS
SELECT 
    a0.RemitID AS RemitID,
    ISNULL(a1.TransactID, 0) AS FromTransactID,
    ISNULL(a1.AccountID, 0) AS FromAccountID,
    ISNULL(a1.PersonID, 0) AS PersonID,
    ISNULL(a2.CompanyID, 0) AS ToComID,
    ISNULL(a1.CompanyID, 0) AS FromComID,
    ISNULL(a3.OrganizationID, 0) AS FromOrgID,
    ISNULL(a0.ToTransactID, 0) AS ToTransactID,
    ISNULL(a2.AccountID, 0) AS ToAccountID,
    ISNULL(a1.CompanyID, 0) AS CompanyID,
    ISNULL(a4.OrganizationID, 0) AS ToOrgID,
    ISNULL(ISNULL(a3.AccountCode, N'') + N' ' + ISNULL(a3.AccountNo, N''), N'') AS FromAccountCodeNo,
    a1.TransactDate AS FromTransactDate,
    ISNULL(a1.TransactNo, N'') AS FromTransactNo,
    ISNULL(a1.TransactDescription, N'') AS FromTransactDescription,
    ISNULL(a5.Symbol, N'') AS FromSymbol,
    ISNULL(a1.TransactDebit, 0) AS FromTransactDebit,
    ISNULL(a1.TransactCredit, 0) AS FromTransactCredit,
    ISNULL(a1.TransactNote, N'') AS FromTransactNote,
    ISNULL(ISNULL(a4.AccountCode, N'') + N' ' + ISNULL(a4.AccountNo, N''), N'') AS ToAccountCodeNo,
    a2.TransactDate AS ToTransactDate,
    ISNULL(a2.TransactNo, N'') AS ToTransactNo,
    ISNULL(a2.TransactDescription, N'') AS ToTransactDescription,
    ISNULL(a6.Symbol, N'') AS ToSymbol,
    ISNULL(a2.TransactCredit, 0) AS ToTransactCredit,
    ISNULL(a0.RemitNote, N'') AS RemitNote,
    ISNULL(a1.ChequeOut, 0) AS ChequeOut,
    ISNULL(a1.Contra, 0) AS Contra
FROM Transact a1
    LEFT JOIN Remittance a0 ON a0.FromTransactID = a1.TransactID
    LEFT JOIN Transact a2 ON a2.TransactID = a0.ToTransactID
    LEFT JOIN Account a3 ON a3.AccountID = a1.AccountID
    LEFT JOIN Account a4 ON a4.AccountID = a2.AccountID
    LEFT JOIN Currency a5 ON a5.CurrencyID = a3.CurrencyID
    LEFT JOIN Currency a6 ON a6.CurrencyID = a4.CurrencyID
GO

CREATE VIEW vTransact_Voucher
AS
SELECT 
    ISNULL(a1.TransactID, 0) AS TransactID,
    ISNULL(a0.VoucherID, 0) AS VoucherID,
    ISNULL(a0.VoucherPerID, 0) AS VoucherPerID,
    ISNULL(a1.CompanyID, 0) AS CompanyID,
    ISNULL(a5.CurrencyID, 0) AS CurrencyID,
    ISNULL(a1.PersonID, 0) AS PersonID,
    ISNULL(a2.BankID, 0) AS BankID,
    ISNULL(a3.SupplierID, 0) AS SupplierID,
    ISNULL(a4.CustomerID, 0) AS CustomerID,
    ISNULL(a0.EmployeeID, 0) AS EmployeeID,
    ISNULL(ISNULL(a6.CompanyName, N'') + N'(' + ISNULL(a6.CompanyBranch, N'') + N')', N'') AS CompanyNameBranch,
    a1.TransactDate AS TransactDate,
    a0.VoucherDate AS VoucherDate,
    ISNULL(a1.TransactNo, N'') AS TransactNo,
    ISNULL(a0.VoucherNo, N'') AS VoucherNo,
    ISNULL(a1.TransactDescription, N'') AS TransactDescription,
    ISNULL(a7.Symbol, N'') AS Symbol,
    ISNULL(a1.TransactDebit, 0) AS TransactDebit,
    ISNULL(a1.TransactCredit, 0) AS TransactCredit,
    ISNULL(a0.VoucherAttention, N'') AS VoucherAttention,
    ISNULL(a0.VoucherTo, N'') AS VoucherTo,
    ISNULL(a0.VoucherAddress, N'') AS VoucherAddress,
    ISNULL(a1.TransactNote, N'') AS TransactNote,
    ISNULL(a0.VoucherNote, N'') AS VoucherNote,
    ISNULL(a1.Contra, 0) AS Contra,
    ISNULL(a0.IsReceipt, 0) AS IsReceipt,
    ISNULL(a0.VoucherPrint, 0) AS VoucherPrint,
    ISNULL(a6.DisconCompany, 0) AS DisconCompany,
    ISNULL(a8.DisconPerson, 0) AS DisconPerson,
    ISNULL(a5.OrganizationID, 0) AS AccountOrgID,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID,
    ISNULL(a0.OrganizationID, 0) AS VoucherOrgID
FROM Transact a1
    LEFT JOIN Voucher a0 ON a0.TransactID = a1.TransactID
    LEFT JOIN Bank a2 ON a2.CompanyID = a1.CompanyID
    LEFT JOIN Supplier a3 ON a3.CompanyID = a1.CompanyID
    LEFT JOIN Customer a4 ON a4.CompanyID = a1.CompanyID
    LEFT JOIN Account a5 ON a5.AccountID = a1.AccountID
    LEFT JOIN Company a6 ON a6.CompanyID = a1.CompanyID
    LEFT JOIN Currency a7 ON a7.CurrencyID = a5.CurrencyID
    LEFT JOIN Person a8 ON a8.PersonID = a1.PersonID
GO

CREATE VIEW vWarehouse
AS
SELECT 
    ISNULL(a0.WarehouseID, 0) AS WarehouseID,
    ISNULL(a0.MaterialID, 0) AS MaterialID,
    ISNULL(a0.ReceiveID, 0) AS ReceiveID,
    ISNULL(a0.BuyID, 0) AS BuyID,
    ISNULL(a0.EmployeeID, 0) AS EmployeeID,
    ISNULL(a2.CategoryID, 0) AS CategoryID,
    ISNULL(a0.OrganizationID, 0) AS OrganizationID,
    a0.WarehouseDate AS WarehouseDate,
    ISNULL(a0.MaterialIn, 0) AS MaterialIn,
    ISNULL(a0.MaterialOut, 0) AS MaterialOut,
    ISNULL(a0.WarehouseReference, N'') AS WarehouseReference,
    ISNULL(a0.WarehouseNote, N'') AS WarehouseNote,
    ISNULL(ISNULL(a2.ItemName, N'') + N' ' + ISNULL(a2.ItemNo, N''), N'') AS MaterialNameNo,
    ISNULL(a3.UnitSign, N'') AS UnitSign,
    ISNULL(a1.ItemID, 0) AS ItemID
FROM Warehouse a0
    LEFT JOIN Material a1 ON a1.MaterialID = a0.MaterialID
    LEFT JOIN Item a2 ON a2.ItemID = a1.ItemID
    LEFT JOIN Unit a3 ON a3.UnitID = a2.UnitID
GO

CREATE VIEW vWarehouse_Stock
AS
SELECT
    w.MaterialID AS MaterialID,
    w.OrganizationID AS OrganizationID,
    ISNULL(i.CategoryID, 0) AS CategoryID,
    ISNULL((SELECT min(p.ProductID) FROM Product p WHERE p.ItemID = m.ItemID), 0) AS ProductID,
    ISNULL(i.ItemName, N'') + N' ' + ISNULL(i.ItemNo, N'') AS MaterialNameNo,
    ISNULL(sum(w.MaterialIn - w.MaterialOut), 0) AS MaterialStock,
    ISNULL(u.UnitSign, N'') AS UnitSign,
    ISNULL(m.DisconMaterial, 0) AS DisconMaterial
FROM Warehouse w
    LEFT JOIN Material m ON m.MaterialID = w.MaterialID
    LEFT JOIN Item i ON i.ItemID = m.ItemID
    LEFT JOIN Unit u ON u.UnitID = i.UnitID
GROUP BY w.MaterialID, w.OrganizationID, m.ItemID, i.CategoryID, i.ItemName, i.ItemNo, u.UnitSign, m.DisconMaterial
GO
