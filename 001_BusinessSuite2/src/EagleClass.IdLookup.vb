Imports System.Io
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports NebulaClassLibrary.ncSec
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine

Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Imports NebulaClassLibrary.ncConst
Imports NebulaClassLibrary.ncChar
Imports NebulaClassLibrary.ncVer
Imports NebulaClassLibrary.Sys


Partial Public Class EagleClass

  ''' <summary>
  ''' Looks up the ID of one row in the table chosen by eTableName and returns it. The result is the
  ''' first column of the first row read, -1 when no row matches or that value is NULL, and -2 when
  ''' the query fails or the table has no case below. Each case decides which of sKeyText, sSubText,
  ''' the four integer IDs and yDate it uses, and it ignores the rest. Integers go straight into the
  ''' SQL text, and strings go in as N'...' literals.
  ''' </summary>
  Function 取證(ByVal eTableName As eTable, Optional ByVal sKeyText As String = "",
              Optional ByVal sSubText As String = "", Optional ByVal i1stID As Integer = 0,
              Optional ByVal i2ndID As Integer = 0, Optional ByVal i3rdID As Integer = 0,
              Optional ByVal i4thID As Integer = 0, Optional ByVal yDate As Date = #1/1/2000#
                ) As Integer
    ' Single quotes are doubled so that a key such as "Men's Wear" stays inside its N'...'
    ' literal, and outer spaces are trimmed before matching. Passing Nothing makes Replace throw
    ' here, before the Try, so the caller gets an exception rather than -2.
    sKeyText = sKeyText.Replace("'", "''").Trim()
    sSubText = sSubText.Replace("'", "''").Trim()

    ' Every case writes sTableName and selEagle, which are not locals and so keep their values
    ' after the call. sTableName only feeds the message title below, while selEagle is the query
    ' that runs.
    Select Case eTableName
      Case eTable.AUTONUMBER
        sTableName = "AutoNumber"
        ' i1stID is the organization here. For example, key "INV" with i1stID 7 gives "... WHERE
        ' NumberName= N'INV' AND OrganizationID=7".
        selEagle = "SELECT NumberID FROM AutoNumber WHERE NumberName= N'" + sKeyText + "'" +
                   " AND OrganizationID=" + i1stID.ToString
      Case eTable.OPTIONAL
        sTableName = "Optional"
        selEagle = "SELECT OptionID FROM Optional WHERE OptionKey= N'" + sKeyText + "'" +
                   " AND OrganizationID=" + i1stID.ToString
      Case eTable.PAGE
        sTableName = "Page"
        selEagle = "SELECT PageID FROM Page WHERE PageKey= N'" + sKeyText + "'" +
                   " AND OrganizationID=" + i1stID.ToString
      Case eTable.REPORTTYPE
        sTableName = "ReportType"
        selEagle = "SELECT ReportTypeID FROM ReportType WHERE ReportTypeName= N'" + sKeyText + "' "

      Case eTable.MAILSERVER
        sTableName = "MailServer"
        ' A mail server matches either by name alone or by the port and URL pair together. A
        ' different name on a port and URL already in use therefore still finds the existing row.
        selEagle = "SELECT MailServerID FROM MailServer WHERE MailServerName= N'" + sKeyText + "'" +
                   " OR (PortNo=" + i1stID.ToString + " AND MailServerURL= N'" + sSubText + "')"

      Case eTable.SALUTE
        sTableName = "Salute"
        selEagle = "SELECT SaluteID FROM Salute WHERE SaluteName= N'" + sKeyText + "' "
      Case eTable.GENDER
        sTableName = "Gender"
        selEagle = "SELECT GenderID FROM Gender WHERE GenderName= N'" + sKeyText + "' "
      Case eTable.JOBTITLE
        sTableName = "JobTitle"
        selEagle = "SELECT TitleID FROM JobTitle WHERE TitleName= N'" + sKeyText + "' "
      Case eTable.DEPARTMENT
        sTableName = "Department"
        selEagle = "SELECT DepartmentID FROM Department WHERE DepartmentName= N'" + sKeyText + "' "
      Case eTable.CATEGORY
        sTableName = "Category"
        selEagle = "SELECT CategoryID FROM Category WHERE CategoryName= N'" + sKeyText + "' "
      Case eTable.FIELD
        sTableName = "Field"
        selEagle = "SELECT FieldID FROM Field WHERE FieldName= N'" + sKeyText + "' "
      Case eTable.COUNTRY
        sTableName = "Country"
        selEagle = "SELECT CountryID FROM Country WHERE CountryName= N'" + sKeyText + "' "
      Case eTable.STATE
        sTableName = "State"
        selEagle = "SELECT StateID FROM State WHERE StateName= N'" + sKeyText + "' "
      Case eTable.CITY
        sTableName = "City"
        selEagle = "SELECT CityID FROM City WHERE CityName= N'" + sKeyText + "' "
      Case eTable.ACCOUNTTYPE
        sTableName = "AccountType"
        selEagle = "SELECT AccountTypeID FROM AccountType WHERE AccountTypeName= N'" + sKeyText + "' "
      Case eTable.UNIT
        sTableName = "Unit"
        selEagle = "SELECT UnitID FROM Unit WHERE UnitSign= N'" + sKeyText + "' "
      Case eTable.CURRENCY
        sTableName = "Currency"
        ' A currency is found only when both the symbol and the name match.
        selEagle = "SELECT CurrencyID FROM Currency WHERE Symbol= N'" + sKeyText + "'" +
                   " AND CurrencyName= N'" + sSubText + "' "

      Case eTable.PAYMENT
        sTableName = "Payment"
        selEagle = "SELECT PaymentID FROM Payment WHERE PaymentMode= N'" + sKeyText + "' "
      Case eTable.SHIP
        sTableName = "Ship"
        selEagle = "SELECT ShipID FROM Ship WHERE ShipMethod= N'" + sKeyText + "' "
      Case eTable.ORGANIZATION
        sTableName = "Organization"
        ' Looked up by company ID in i1stID alone; sKeyText and sSubText are not used.
        selEagle = "SELECT OrganizationID FROM Organization WHERE CompanyID=" + i1stID.ToString
      Case eTable.DOCUMENT
        sTableName = "Document"
        selEagle = "SELECT DocumentID FROM Document WHERE DocumentName= N'" + sKeyText + "' "
      Case eTable.DIRECTORYCONTENT
        sTableName = "DirectoryContent"
        selEagle = "SELECT WebID FROM DirectoryContent WHERE WebURL= N'" + sKeyText + "'" +
                   " AND WebTitle= N'" + sSubText + "' "
      Case eTable.SOFTWARE
        sTableName = "Software"
        selEagle = "SELECT SoftwareID FROM Software WHERE SoftwareName= N'" + sKeyText + "'" +
                   " AND PADURL= N'" + sSubText + "' "
      Case eTable.PERSON
        sTableName = "Person"
        ' A person matches by full name, or by identity number when that number is not blank. Two
        ' people sharing a name return whichever row the reader gets first.
        selEagle = "SELECT PersonID FROM Person WHERE FullName= N'" + sKeyText + "'" +
                   " OR (IdentityNo <>'' AND IdentityNo= N'" + sSubText + "')"
      Case eTable.EMPLOYEE
        sTableName = "Employee"
        ' The second branch needs PersonID above 0, so with i1stID 0 an employee can only match on
        ' employee number.
        selEagle = "SELECT EmployeeID FROM Employee WHERE EmployeeNo= N'" + sKeyText + "'" +
                   " OR (PersonID >0 AND PersonID=" + i1stID.ToString + " AND OrganizationID=" +
                   i2ndID.ToString + " )"
      Case eTable.ITEM
        sTableName = "Item"
        ' The item name and the item number must both match.
        selEagle = "SELECT ItemID FROM Item WHERE ItemName= N'" + sKeyText + "'" +
                   " AND ItemNo= N'" + sSubText + "' "
      Case eTable.MATERIAL
        sTableName = "Material"
        selEagle = "SELECT MaterialID FROM Material WHERE ItemID=" + i1stID.ToString +
                   " AND OrganizationID=" + i2ndID.ToString
      Case eTable.PRODUCT
        sTableName = "Product"
        selEagle = "SELECT ProductID FROM Product WHERE ItemID=" + i1stID.ToString +
                   " AND OrganizationID=" + i2ndID.ToString
      Case eTable.COMPANY
        sTableName = "Company"
        selEagle = "SELECT CompanyID FROM Company WHERE CompanyName= N'" + sKeyText + "'" +
                   " AND CompanyBranch= N'" + sSubText + "' "
      Case eTable.BANK
        sTableName = "Bank"
        selEagle = "SELECT BankID FROM Bank WHERE CompanyID=" + i1stID.ToString +
                   " AND OrganizationID=" + i2ndID.ToString
      Case eTable.SUPPLIER
        sTableName = "Supplier"
        selEagle = "SELECT SupplierID FROM Supplier WHERE CompanyID=" + i1stID.ToString +
                   " AND OrganizationID=" + i2ndID.ToString
      Case eTable.CUSTOMER
        sTableName = "Customer"
        selEagle = "SELECT CustomerID FROM Customer WHERE CompanyID=" + i1stID.ToString +
                   " AND OrganizationID=" + i2ndID.ToString

      Case eTable.PRINTSETTING
        sTableName = "PrintSetting"
        ' The object name and the report, document and organization IDs (i1stID, i2ndID, i3rdID)
        ' together identify one print setting row.
        selEagle = "SELECT ReportObjectID FROM PrintSetting WHERE ReportObject= N'" + sKeyText + "'" +
                   " AND ReportID=" + i1stID.ToString + " AND DocumentID=" + i2ndID.ToString +
                   " AND OrganizationID=" + i3rdID.ToString
      Case eTable.ACCOUNT
        sTableName = "Account"
        selEagle = "SELECT AccountID FROM Account WHERE AccountName= N'" + sKeyText + "'" +
                   " AND AccountNo= N'" + sSubText + "' AND CompanyID=" + i1stID.ToString +
                   " AND OrganizationID=" + i2ndID.ToString
      Case eTable.INCHARGE
        sTableName = "Incharge"
        ' All four IDs must match, in this order: person, company, department and title.
        selEagle = "SELECT InchargeID FROM Incharge WHERE PersonID=" + i1stID.ToString +
                   " AND CompanyID=" + i2ndID.ToString +
                   " AND DepartmentID=" + i3rdID.ToString + " AND TitleID=" + i4thID.ToString
      Case eTable.JOBPOSITION
        sTableName = "JobPosition"
        selEagle = "SELECT JobPositionID FROM JobPosition WHERE EmployeeID=" + i1stID.ToString +
                   " AND DepartmentID=" + i2ndID.ToString +
                   " AND TitleID=" + i3rdID.ToString

      ' PURCHASING / SUPPLIER / BUY  PAGE
      Case eTable.QUOTATION
        sTableName = "Quotation"
        selEagle = "SELECT QuoteID FROM Quotation WHERE QuoteNo= N'" + sKeyText + "'" +
                   " AND SupplierID=" + i1stID.ToString
      Case eTable.UNITCOST
        sTableName = "UnitCost"
        selEagle = "SELECT CostID FROM UnitCost WHERE QuoteID=" + i1stID.ToString +
            " AND MaterialID=" + i2ndID.ToString

      ' SALES / CUSTOMER PAGE
      Case eTable.OFFER
        sTableName = "Offer"
        selEagle = "SELECT OfferID FROM Offer WHERE OfferNo= N'" + sKeyText + "' "
      Case eTable.UNITPRICE
        sTableName = "UnitPrice"
        selEagle = "SELECT PriceID FROM UnitPrice WHERE OfferID=" + i1stID.ToString +
                   " AND ProductID=" + i2ndID.ToString

      ' PRODUCT PAGE
      Case eTable.PRODUCTCONTENT
        sTableName = "ProductContent"
        selEagle = "SELECT ProductContentID FROM ProductContent WHERE ProductID=" + i1stID.ToString _
                   + " AND MaterialID=" + i2ndID.ToString
      Case eTable.PRODUCTPAGE
        sTableName = "ProductPage"
        ' A product page is found by product ID alone, so each product is treated as having at
        ' most one.
        selEagle = "SELECT ProductPageID FROM ProductPage WHERE ProductID=" + i1stID.ToString

      Case eTable.PURCHASEORDERINSTRUCTION
        sTableName = "PurchaseOrderInstruction"
        selEagle = "SELECT PurchaseInstID FROM PurchaseOrderInstruction WHERE PurchaseNo= N'" + sKeyText + "' "
      Case eTable.PURCHASEORDER
        sTableName = "PurchaseOrder"
        selEagle = "SELECT PurchaseID FROM PurchaseOrder WHERE PurchaseInstID=" + i1stID.ToString +
                   " AND CostID=" + i2ndID.ToString
      Case eTable.MATERIALRECEIVEINSTRUCTION
        sTableName = "MaterialReceiveInstruction"
        selEagle = "SELECT ReceiveInstID FROM MaterialReceiveInstruction WHERE ReceiveNo= N'" + sKeyText + "'" +
                   " AND SupplierID=" + i1stID.ToString

      Case eTable.MATERIALRECEIVE
        sTableName = "MaterialReceive"
        ' Only receive rows with DiscrepancyInstID 0 are matched, so rows that carry a discrepancy
        ' instruction are never returned here.
        selEagle = "SELECT ReceiveID FROM MaterialReceive WHERE ReceiveInstID=" + i1stID.ToString +
                   " AND PurchaseID=" + i2ndID.ToString + " AND DiscrepancyInstID=0 "
      Case eTable.WAREHOUSE
        sTableName = "Warehouse"
        selEagle = "SELECT WarehouseID FROM Warehouse WHERE ReceiveID=" + i1stID.ToString +
                   " AND BuyID=" + i2ndID.ToString
      Case eTable.SUPPLIERBILLINSTRUCTION
        sTableName = "SupplierBillInstruction"
        selEagle = "SELECT BillInstID FROM SupplierBillInstruction WHERE BillNo= N'" + sKeyText + "'" +
                   " AND SupplierID=" + i1stID.ToString
      Case eTable.SUPPLIERBILL
        sTableName = "SupplierBill"
        selEagle = "SELECT BillID FROM SupplierBill WHERE ReceiveID=" + i1stID.ToString

      Case eTable.MATERIALBUYINSTRUCTION
        sTableName = "MaterialBuyInstruction"
        selEagle = "SELECT BuyInstID FROM MaterialBuyInstruction WHERE BuyNo= N'" + sKeyText + "'" +
                   " AND SupplierID=" + i1stID.ToString
      Case eTable.CUSTOMERORDERINSTRUCTION
        sTableName = "CustomerOrderInstruction"
        selEagle = "SELECT OrderInstID FROM CustomerOrderInstruction WHERE OrderNo= N'" + sKeyText + "'" +
                   " AND CustomerID=" + i1stID.ToString
      Case eTable.CUSTOMERORDER
        sTableName = "CustomerOrder"
        selEagle = "SELECT OrderID FROM CustomerOrder WHERE OrderInstID=" + i1stID.ToString +
                   " AND PriceID=" + i2ndID.ToString

      Case eTable.DELIVERYORDERINSTRUCTION
        sTableName = "DeliveryOrderInstruction"
        selEagle = "SELECT DeliveryInstID FROM DeliveryOrderInstruction WHERE DeliveryNo= N'" + sKeyText + "' "
      Case eTable.DELIVERYORDER
        sTableName = "DeliveryOrder"
        selEagle = "SELECT DeliveryID FROM DeliveryOrder WHERE DeliveryInstID=" + i1stID.ToString +
                   " AND OrderID=" + i2ndID.ToString
      Case eTable.PRODUCTSTORE
        sTableName = "ProductStore"
        selEagle = "SELECT ProductStoreID FROM ProductStore WHERE DeliveryID=" + i1stID.ToString +
                   " AND SaleID=" + i2ndID.ToString
      Case eTable.CUSTOMERINVOICEINSTRUCTION
        sTableName = "CustomerInvoiceInstruction"
        selEagle = "SELECT InvoiceInstID FROM CustomerInvoiceInstruction WHERE InvoiceNo= N'" + sKeyText + "' "
      Case eTable.CUSTOMERINVOICE
        sTableName = "CustomerInvoice"
        selEagle = "SELECT InvoiceID FROM CustomerInvoice WHERE DeliveryID=" + i1stID.ToString

      Case eTable.PRODUCTSALEINSTRUCTION
        sTableName = "ProductSaleInstruction"
        selEagle = "SELECT SaleInstID FROM ProductSaleInstruction WHERE SaleNo= N'" + sKeyText + "' "

      Case eTable.DIRECTORYLIST  'MAINFORM DATABASE PAGE
        sTableName = "DirectoryList"
        ' LIKE with % on both sides matches any URL that contains the key. A % or _ inside
        ' sKeyText also acts as a wildcard. With more than one match, the first row read is
        ' returned.
        selEagle = "SELECT DirectoryListID FROM DirectoryList WHERE DirectoryURL LIKE N'%" + sKeyText + "%' "

      Case eTable.DIRECTORYRECORD
        sTableName = "DirectoryRecord"
        ' .Date drops the time, and the value is compared as a date string. The default #1/1/2000#
        ' prints as 2000-01-01.
        selEagle = "SELECT DirectoryAddID FROM DirectoryRecord WHERE DirectoryListID=" +
                   i1stID.ToString + " AND WebID=" + i2ndID.ToString + " AND DirectoryAddDate='" +
                   yDate.Date.ToString("yyy-MM-dd") + "' "

      Case eTable.SOFTWARESITELIST  '  MAINFORM SOFTWARE PAGE
        sTableName = "SoftwareSiteList"
        selEagle = "SELECT SoftwareSiteID FROM SoftwareSiteList WHERE SoftwareSiteURL LIKE N'%" + sKeyText + "%' "

      Case eTable.SOFTWARERECORD
        sTableName = "SoftwareRecord"
        selEagle = "SELECT SoftwareAddID FROM SoftwareRecord WHERE SoftwareSiteID=" +
                   i1stID.ToString + " AND SoftwareID=" + i2ndID.ToString + " AND SoftwareAddDate='" +
                   yDate.Date.ToString("yyy-MM-dd") + "' "

      Case eTable.VOUCHER
        sTableName = "Voucher"
        selEagle = "SELECT VoucherID FROM Voucher WHERE VoucherNo= N'" + sKeyText + "' "

      Case eTable.REMITTANCE
        sTableName = "Remittance"
        ' A remittance is identified by its source and target transaction pair.
        selEagle = "SELECT RemitID FROM Remittance WHERE FromTransactID=" + i1stID.ToString() +
                   " AND ToTransactID=" + i2ndID.ToString()

      Case eTable.DEVICE
        sTableName = "Device"
        ' When the UUID text is blank or equals the literal checked here, the lookup switches to
        ' ProcessorID taken from sSubText.
        If sKeyText.Trim <> "" And sKeyText.Trim <> "00000000-0000-0000-0000-000000000000" Then
          selEagle = "SELECT DeviceID FROM Device WHERE UUID='" + sKeyText + "'"
        Else
          selEagle = "SELECT DeviceID FROM Device WHERE ProcessorID='" + sSubText + "'"
        End If

      Case eTable.FORM
        sTableName = "Form"
        ' sKeyText is checked against both the form name and the form file, so either one finds
        ' the form.
        selEagle = "SELECT FormID FROM Form WHERE FormName= N'" + sKeyText + "'" +
                " OR FormFile= N'" + sKeyText + "' "
      Case eTable.REPORT
        sTableName = "Report"
        ' Unlike FORM, the report file name comes from sSubText rather than sKeyText.
        selEagle = "SELECT ReportID FROM Report WHERE ReportName= N'" + sKeyText + "'" +
                " OR ReportFile= N'" + sSubText + "' "

      ' An unknown table leaves selEagle empty, which leads to the "Table Not available" message
      ' and a return of -2.
      Case Else
        sTableName = ""
        selEagle = ""
    End Select

    ' With an unknown table sTableName is empty, so the title asked for is "Get ID".
    sSubPop = 譯句子("Get " + sTableName + "ID")
    If selEagle.Trim <> "" Then
      Dim sqlcomm As SqlCommand
      Dim sqlReader As SqlDataReader
      Dim sqlEagleConn As New SqlConnection(fxGetEagleString)

      sqlcomm = New SqlCommand(selEagle, sqlEagleConn)
      Try
        sqlEagleConn.Open()
        ' Only the first row is read. The queries have no ORDER BY, so when several rows match,
        ' the server's row order decides which ID comes back.
        sqlReader = sqlcomm.ExecuteReader()

        If sqlReader.Read Then
          ' A missing row and a NULL ID give the same -1, so callers cannot tell them apart.
          If sqlReader.IsDBNull(0) Then
            Return -1
          Else
            ' GetInt32 throws when the column is not a 32-bit integer. That lands in the Catch
            ' below and gives -2.
            Return sqlReader.GetInt32(0)
          End If
        Else  '" 執行時出錯! 沒有所需的資料!"
          Return -1
        End If

      Catch ex As Exception
        ' The error is both shown and logged. -2 then lets callers tell a failure apart from a row
        ' that is simply not there (-1).
        MsgBox(ex.Message, vbOKOnly, sSubPop)
        加程式錯誤至文件檔(sSubPop, ex.Message, False)
        Return -2
      Finally
        ' Finally runs after each Return in the Try, so the connection is closed on every path.
        sqlEagleConn.Close()
      End Try
    Else
      MsgBox("Table Not available", vbOKOnly, sSubPop)
      Return -2
    End If

  End Function

  ''' <summary>
  ''' Returns the highest ID in one of a few tables, optionally limited to one organization, using
  ''' the same -1 and -2 codes as 取證. The default -1 means no organization filter at all.
  ''' </summary>
  Function 取最後證(ByVal eTableName As eTable, Optional ByVal ORGANIZATION_ID As Integer = -1) As Integer
    Dim strOrgID As String
    If ORGANIZATION_ID = -1 Then
      strOrgID = ""
    Else
      ' For example, ORGANIZATION_ID 5 gives " WHERE OrganizationID=5", which is appended after
      ' the table name.
      strOrgID = " WHERE OrganizationID=" + ORGANIZATION_ID.ToString
    End If
    Select Case eTableName
      Case eTable.EMPLOYEE
        sTableName = "Employee"
        selEagle = "SELECT max(EmployeeID) FROM Employee " + strOrgID

      Case eTable.OFFER
        sTableName = "Offer"
        selEagle = "SELECT max(OfferID) FROM Offer " + strOrgID

      Case eTable.PURCHASEORDERINSTRUCTION
        sTableName = "PurchaseOrderInstruction"
        selEagle = "SELECT max(PurchaseInstID) FROM PurchaseOrderInstruction " + strOrgID

      Case eTable.DELIVERYORDERINSTRUCTION
        sTableName = "DeliveryOrderInstruction"
        selEagle = "SELECT max(DeliveryInstID) FROM DeliveryOrderInstruction " +
                    strOrgID
      Case eTable.CUSTOMERINVOICEINSTRUCTION
        sTableName = "CustomerInvoiceInstruction"
        selEagle = "SELECT max(InvoiceInstID) FROM CustomerInvoiceInstruction " + strOrgID

      Case eTable.PRODUCTSALEINSTRUCTION
        sTableName = "ProductSaleInstruction"
        selEagle = "SELECT max(SaleInstID) FROM ProductSaleInstruction " + strOrgID

      Case eTable.RECEIPT
        sTableName = "Receipt"
        ' Receipts and payment vouchers share the Voucher table and differ only by IsReceipt. The
        ' flag joins with WHERE when no organization is given and with AND otherwise, so
        ' organization 5 gives " WHERE OrganizationID=5 AND IsReceipt=1".
        selEagle = "SELECT max(VoucherID) FROM Voucher " + If(strOrgID = "", " WHERE IsReceipt=1", strOrgID + " AND IsReceipt=1")
      Case eTable.PAYMENTVOUCHER
        sTableName = "PaymentVoucher"
        selEagle = "SELECT max(VoucherID) FROM Voucher " + If(strOrgID = "", " WHERE IsReceipt=0", strOrgID + " AND IsReceipt=0")

      Case Else
        sTableName = ""
        selEagle = ""
    End Select

    ' For RECEIPT and PAYMENTVOUCHER, sTableName only labels the message title; the query itself
    ' reads Voucher.
    sSubPop = 譯句子("Get Last " + sTableName + "ID")
    If selEagle.Trim <> "" Then
      Dim sqlcomm As SqlCommand
      Dim sqlReader As SqlDataReader
      Dim sqlEagleConn As New SqlConnection(fxGetEagleString)

      sqlcomm = New SqlCommand(selEagle, sqlEagleConn)
      Try
        sqlEagleConn.Open()
        sqlReader = sqlcomm.ExecuteReader()

        If sqlReader.Read Then
          ' MAX over no rows still returns one row holding NULL. An empty table, or an
          ' organization with no rows, therefore gives -1 here.
          If sqlReader.IsDBNull(0) Then
            Return -1
          Else
            Return sqlReader.GetInt32(0)
          End If
        Else  '" 執行時出錯! 沒有所需的資料!"
          Return -1
        End If

      Catch ex As Exception
        MsgBox(ex.Message, vbOKOnly, sSubPop)
        加程式錯誤至文件檔(sSubPop, ex.Message, False)
        ' -2 marks a failed query, as in 取證, and stays distinct from the -1 for an empty table.
        Return -2
      Finally
        sqlEagleConn.Close()
      End Try
    Else
      MsgBox("Table Not available", vbOKOnly, sSubPop)
      Return -2
    End If
  End Function
End Class
