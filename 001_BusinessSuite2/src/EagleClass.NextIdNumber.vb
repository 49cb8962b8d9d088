' Reads one device's log dates and disconnect flag, and works out the next numeric ID or the next
' document code for a table in a SQL Server database. Each method opens its own connection from
' fxGetEagleString and closes it in a Finally block. The device reader resets the shared device
' fields to defaults, then fills them from the first matching Device row, keyed by UUID or, when
' the UUID is blank or the all-zero GUID, by processor ID. 取下證 maps an eTable value to a MAX query
' and returns the maximum plus one, with negative return codes for failures. 取下號碼 maps an eTable
' value to a query for the code of the newest row and hands that code to fxNextNumber, falling
' back to sFirstCodeNo. Both functions write the shared selEagle, sTableName and sSubPop before
' using them.
Imports System.Data.SqlClient

Partial Public Class EagleClass

    ''' <summary>
    ''' Callers should check pbDataRead after the call, because when no row matches, or the query
    ''' fails, the four device fields keep the defaults set at the top instead of raising an error.
    ''' </summary>
    Public Sub 讀設備(ByVal sUUID As String, ByVal sProcessorID As String)

        ' The defaults are assigned before any database work, so a missing row or a failed query
        ' never leaves values from an earlier call in the shared fields.
        pyFirstLogDate = #1/1/2010#
        pyLastLogDate = #1/1/2010#
        pyLicenseCheckDate = #1/1/2010#
        pbDisconDevice = False
        pbDataRead = False

        Dim sDeviceKey As String
        ' Both sides of And are evaluated and compared after trimming, so a UUID of spaces counts
        ' as blank; blank or all-zero values switch the lookup to the ProcessorID column.
        If sUUID.Trim() <> "" And sUUID.Trim() <> "00000000-0000-0000-0000-000000000000" Then
            ' TOP 1 limits the read to a single row even if several Device rows share the same
            ' key.
            selEagle = "SELECT TOP 1 FirstLogDate, LastLogDate, LicenseCheckDate, DisconDevice " &
                "FROM Device WHERE UUID=@DeviceKey"
            sDeviceKey = sUUID
        Else
            selEagle = "SELECT TOP 1 FirstLogDate, LastLogDate, LicenseCheckDate, DisconDevice " &
                "FROM Device WHERE ProcessorID=@DeviceKey"
            ' If(sProcessorID, "") turns Nothing into an empty string, so the parameter below
            ' always receives a String.
            sDeviceKey = If(sProcessorID, "")
        End If

        Dim adrEagle As SqlCommand
        Dim cnnEagle As New SqlConnection(fxGetEagleString)
        adrEagle = New SqlCommand(selEagle, cnnEagle)
        ' The key travels as a parameter, whichever branch above chose it.
        adrEagle.Parameters.AddWithValue("@DeviceKey", sDeviceKey)


        Try
            Dim adrHive As SqlDataReader
            cnnEagle.Open()

            adrHive = adrEagle.ExecuteReader()
            ' Only the first row is used, and columns are read by position, so the SELECT order
            ' (FirstLogDate, LastLogDate, LicenseCheckDate, DisconDevice) must match ordinals 0 to
            ' 3. A NULL in any of them throws inside this block: fields already assigned keep
            ' their new values, and pbDataRead stays False.
            If adrHive.Read() Then
                With adrHive
                    pyFirstLogDate = .GetDateTime(0)
                    pyLastLogDate = .GetDateTime(1)
                    pyLicenseCheckDate = .GetDateTime(2)
                    pbDisconDevice = .GetBoolean(3)
                End With
                ' pbDataRead is set only after all four columns were read without error.
                pbDataRead = True
            End If
        Catch ex As Exception
            ' The error is shown and not rethrown, so a failure looks the same to the caller as a
            ' missing row.
            MsgBox(ex.Message, , 譯句子("Device"))
        Finally
            ' Closing in Finally covers the success, no-row and exception paths alike.
            cnnEagle.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the next free key as MAX(key) + 1 for the chosen table. For example, if the highest
    ''' PersonID is 41, it returns 42. It returns 1 for an empty table, -1 when the reader yields no
    ''' row, and -2 on a database error or an eTable value with no case below.
    ''' </summary>
    Public Function 取下證(ByVal eTableName As eTable, Optional ByVal i1ID As Integer = 0,
                             Optional ByVal eIntegerName As eGetInteger = eGetInteger.LEAD_ID) As Integer
        ' Each case sets sTableName, which is used only for the caption, and selEagle with that
        ' table's key column. Several key columns do not follow the table name (JobTitle uses
        ' TitleID, Forex RateID, DirectoryContent WebID, UserLevel PersonID, PrintSetting
        ' ReportObjectID), so a new table needs its own case with the right column.
        Select Case eTableName

            Case eTable.AUTONUMBER
                sTableName = "AutoNumber"
                selEagle = "SELECT max(NumberID) FROM AutoNumber "

            Case eTable.OPTIONAL
                sTableName = "Optional"
                selEagle = "SELECT max(OptionID) FROM Optional "
            Case eTable.PAGE
                sTableName = "Page"
                selEagle = "SELECT max(PageID) FROM Page "
            Case eTable.REPORTTYPE
                sTableName = "ReportType"
                selEagle = "SELECT max(ReportTypeID) FROM ReportType "

            Case eTable.MAILSERVER
                sTableName = "MailServer"
                selEagle = "SELECT max(MailServerID) FROM MailServer "
            Case eTable.SALUTE
                sTableName = "Salute"
                selEagle = "SELECT max(SaluteID) FROM Salute "
            Case eTable.GENDER
                sTableName = "Gender"
                selEagle = "SELECT max(GenderID) FROM Gender "
            Case eTable.JOBTITLE
                sTableName = "JobTitle"
                selEagle = "SELECT max(TitleID) FROM JobTitle "
            Case eTable.DEPARTMENT
                sTableName = "Department"
                selEagle = "SELECT max(DepartmentID) FROM Department "
            Case eTable.CATEGORY
                sTableName = "Category"
                selEagle = "SELECT max(CategoryID) FROM Category "
            Case eTable.FIELD
                sTableName = "Field"
                selEagle = "SELECT max(FieldID) FROM Field "
            Case eTable.COUNTRY
                sTableName = "Country"
                selEagle = "SELECT max(CountryID) FROM Country "
            Case eTable.STATE
                sTableName = "State"
                selEagle = "SELECT max(StateID) FROM State "
            Case eTable.CITY
                sTableName = "City"
                selEagle = "SELECT max(CityID) FROM City "
            Case eTable.ACCOUNTTYPE
                sTableName = "AccountType"
                selEagle = "SELECT max(AccountTypeID) FROM AccountType "
            Case eTable.UNIT
                sTableName = "Unit"
                selEagle = "SELECT max(UnitID) FROM Unit "
            Case eTable.CURRENCY
                sTableName = "Currency"
                selEagle = "SELECT max(CurrencyID) FROM Currency "
            Case eTable.FOREX
                sTableName = "Forex"
                selEagle = "SELECT max(RateID) FROM Forex "
            Case eTable.PAYMENT
                sTableName = "Payment"
                selEagle = "SELECT max(PaymentID) FROM Payment "
            Case eTable.SHIP
                sTableName = "Ship"
                selEagle = "SELECT max(ShipID) FROM Ship "

            Case eTable.ORGANIZATION
                sTableName = "Organization"
                selEagle = "SELECT max(OrganizationID) FROM Organization "
            Case eTable.DOCUMENT
                sTableName = "Document"
                selEagle = "SELECT max(DocumentID) FROM Document "
            Case eTable.DIRECTORYCONTENT
                sTableName = "DirectoryContent"
                selEagle = "SELECT max(WebID) FROM DirectoryContent "
            Case eTable.SOFTWARE
                sTableName = "Software"
                selEagle = "SELECT max(SoftwareID) FROM Software "
            Case eTable.COMMUNICATION
                sTableName = "Communication"
                selEagle = "SELECT max(CommunicationID) FROM Communication "

            Case eTable.PERSON
                sTableName = "Person"
                selEagle = "SELECT max(PersonID) FROM Person "
            Case eTable.EMPLOYEE
                sTableName = "Employee"
                selEagle = "SELECT max(EmployeeID) FROM Employee "

            Case eTable.ITEM
                sTableName = "Item"
                selEagle = "SELECT max(ItemID) FROM Item "
            Case eTable.MATERIAL
                sTableName = "Material"
                selEagle = "SELECT max(MaterialID) FROM Material "
            Case eTable.PRODUCT
                sTableName = "Product"
                selEagle = "SELECT max(ProductID) FROM Product "
            Case eTable.COMPANY
                sTableName = "Company"
                selEagle = "SELECT max(CompanyID) FROM Company "
            Case eTable.BANK
                sTableName = "Bank"
                selEagle = "SELECT max(BankID) FROM Bank "
            Case eTable.SUPPLIER
                sTableName = "Supplier"
                selEagle = "SELECT max(SupplierID) FROM Supplier "
            Case eTable.CUSTOMER
                sTableName = "Customer"
                selEagle = "SELECT max(CustomerID) FROM Customer "

            Case eTable.USERLEVEL
                sTableName = "UserLevel"
                selEagle = "SELECT max(PersonID) FROM UserLevel "
            Case eTable.PRINTSETTING
                sTableName = "PrintSetting"
                selEagle = "SELECT max(ReportObjectID) FROM PrintSetting "
            Case eTable.ACCOUNT
                sTableName = "Account"
                selEagle = "SELECT max(AccountID) FROM Account "
            Case eTable.INCHARGE
                sTableName = "Incharge"
                selEagle = "SELECT max(InchargeID) FROM Incharge "
            Case eTable.JOBPOSITION
                sTableName = "JobPosition"
                selEagle = "SELECT max(PositionID) FROM JobPosition "

            Case eTable.QUOTATION
                sTableName = "Quotation"
                selEagle = "SELECT max(QuoteID) FROM Quotation "
            Case eTable.UNITCOST
                sTableName = "UnitCost"
                selEagle = "SELECT max(CostID) FROM UnitCost "
            Case eTable.OFFER
                sTableName = "Offer"
                selEagle = "SELECT max(OfferID) FROM Offer "
            Case eTable.UNITPRICE
                sTableName = "UnitPrice"
                selEagle = "SELECT max(PriceID) FROM UnitPrice "

            Case eTable.PRODUCTCONTENT
                sTableName = "ProductContent"
                selEagle = "SELECT max(ProductContentID) FROM ProductContent "
            Case eTable.PRODUCTPAGE
                sTableName = "ProductPage"
                selEagle = "SELECT max(ProductPageID) FROM ProductPage "

            Case eTable.PURCHASEORDERINSTRUCTION
                sTableName = "PurchaseOrderInstruction"
                selEagle = "SELECT max(PurchaseInstID) FROM PurchaseOrderInstruction "
            Case eTable.PURCHASEORDER
                sTableName = "PurchaseOrder"
                selEagle = "SELECT max(PurchaseID) FROM PurchaseOrder "
            Case eTable.MATERIALRECEIVEINSTRUCTION
                sTableName = "MaterialReceiveInstruction"
                selEagle = "SELECT max(ReceiveInstID) FROM MaterialReceiveInstruction "
            Case eTable.MATERIALRECEIVE
                sTableName = "MaterialReceive"
                selEagle = "SELECT max(ReceiveID) FROM MaterialReceive "
            Case eTable.WAREHOUSE
                sTableName = "Warehouse"
                selEagle = "SELECT max(WarehouseID) FROM Warehouse "

            Case eTable.SUPPLIERBILLINSTRUCTION
                sTableName = "SupplierBillInstruction"
                selEagle = "SELECT max(BillInstID) FROM SupplierBillInstruction "
            Case eTable.SUPPLIERBILL
                sTableName = "SupplierBill"
                selEagle = "SELECT max(BillID) FROM SupplierBill "
            Case eTable.MATERIALBUYINSTRUCTION
                sTableName = "MaterialBuyInstruction"
                selEagle = "SELECT max(BuyInstID) FROM MaterialBuyInstruction "
            Case eTable.MATERIALBUY
                sTableName = "MaterialBuy"
                selEagle = "SELECT max(BuyID) FROM MaterialBuy "

            Case eTable.CUSTOMERORDERINSTRUCTION
                sTableName = "CustomerOrderInstruction"
                selEagle = "SELECT max(OrderInstID) FROM CustomerOrderInstruction "
            Case eTable.CUSTOMERORDER
                sTableName = "CustomerOrder"
                selEagle = "SELECT max(OrderID) FROM CustomerOrder "
            Case eTable.DELIVERYORDERINSTRUCTION
                sTableName = "DeliveryOrderInstruction"
                selEagle = "SELECT max(DeliveryInstID) FROM DeliveryOrderInstruction "
            Case eTable.DELIVERYORDER
                sTableName = "DeliveryOrder"
                selEagle = "SELECT max(DeliveryID) FROM DeliveryOrder "

            Case eTable.PRODUCTSTORE
                sTableName = "ProductStore"
                selEagle = "SELECT max(ProductStoreID) FROM ProductStore "

            Case eTable.CUSTOMERINVOICEINSTRUCTION
                sTableName = "CustomerInvoiceInstruction"
                selEagle = "SELECT max(InvoiceInstID) FROM CustomerInvoiceInstruction "
            Case eTable.CUSTOMERINVOICE
                sTableName = "CustomerInvoice"
                selEagle = "SELECT max(InvoiceID) FROM CustomerInvoice "
            Case eTable.PRODUCTSALEINSTRUCTION
                sTableName = "ProductSaleInstruction"
                selEagle = "SELECT max(SaleInstID) FROM ProductSaleInstruction "
            Case eTable.PRODUCTSALE
                sTableName = "ProductSale"
                selEagle = "SELECT max(SaleID) FROM ProductSale "

            Case eTable.DIRECTORYLIST
                sTableName = "DirectoryList"
                selEagle = "SELECT max(DirectoryListID) FROM DirectoryList "
            Case eTable.DIRECTORYRECORD
                sTableName = "DirectoryRecord"
                selEagle = "SELECT max(DirectoryAddID) FROM DirectoryRecord "

            Case eTable.SOFTWARESITELIST
                sTableName = "SoftwareSiteList"
                selEagle = "SELECT max(SoftwareSiteID) FROM SoftwareSiteList "
            Case eTable.SOFTWARERECORD
                sTableName = "SoftwareRecord"
                selEagle = "SELECT max(SoftwareAddID) FROM SoftwareRecord "

            Case eTable.VOUCHER
                sTableName = "Voucher"
                selEagle = "SELECT max(VoucherID) FROM Voucher "
            Case eTable.REMITTANCE
                sTableName = "Remittance"
                selEagle = "SELECT max(RemitID) FROM Remittance "

            Case eTable.TRANSACT
                sTableName = "Transact"
                selEagle = "SELECT max(TransactID) FROM Transact "
            Case eTable.INSTALMENT
                sTableName = "Instalment"
                selEagle = "SELECT max(InstalmentID) FROM Instalment "

            Case eTable.DEVICE
                sTableName = "Device"
                selEagle = "SELECT max(DeviceID) FROM Device "
            Case eTable.FORM
                sTableName = "Form"
                selEagle = "SELECT max(FormID) FROM Form "
            ' Unmapped enum values leave both strings empty; the check after the Select sends them
            ' to the "Table Not available" message and -2.
            Case Else
                sTableName = ""
                selEagle = ""
        End Select

        ' The caption is built from the table name, for example "Get Next PersonID" for PERSON,
        ' and goes through 譯句子. It is later passed to MsgBox and the error log.
        sSubPop = 譯句子("Get Next " & sTableName & "ID")

        ' Every path inside this Try returns, so the code after End If runs only when no query was
        ' chosen.
        If selEagle.Trim() <> "" Then
            Dim adrEagle As SqlCommand
            Dim cnnEagle As New SqlConnection(fxGetEagleString)
            adrEagle = New SqlCommand(selEagle, cnnEagle)
            Try
                cnnEagle.Open()

                Dim adrHive As SqlDataReader = adrEagle.ExecuteReader
                If adrHive.Read() Then
                    ' MAX over a table with no rows gives one row holding NULL, so the first ID
                    ' handed out is 1.
                    If adrHive.IsDBNull(0) Then
                        Return 1
                    Else
                        ' GetInt32 needs an int column; any other column type throws, and the
                        ' Catch then returns -2. Returning from inside Try still runs the Finally
                        ' that closes the connection.
                        Return adrHive.GetInt32(0) + 1
                    End If
                Else
                    Return -1
                End If
            Catch e As Exception
                ' The message box shows the error, and 加程式錯誤至文件檔 receives the same caption and
                ' message. A database error and an unmapped table both yield -2, so callers cannot
                ' tell them apart from the value alone.
                MsgBox(e.Message, , sSubPop)
                加程式錯誤至文件檔(sSubPop, e.Message, False)
                Return -2
            Finally
                cnnEagle.Close()
            End Try
        End If
        ' Reached only for an eTable value without a case above.
        MsgBox("Table Not available", , sSubPop)
        Return -2
    End Function

    ''' <summary>
    ''' Builds the next human-readable code (employee, offer, instruction or voucher number) from
    ''' the code stored on the row with the highest ID. The raw code goes to fxNextNumber with
    ''' iPrefixLen, iDigitLen and bAlpha. sFirstCodeNo is returned when no row exists, on any error,
    ''' and for unmapped tables.
    ''' </summary>
    Public Function 取下號碼(ByVal eTableName As eTable, ByVal ORGANIZATION_ID As Integer,
                             ByVal iPrefixLen As Integer, ByVal iDigitLen As Integer,
                             ByVal sFirstCodeNo As String) As String
        ' bAlpha stays True for every case except ITEM, and is passed to fxNextNumber unchanged.
        Dim bAlpha As Boolean = True
        Select Case eTableName
            Case eTable.EMPLOYEE
                sTableName = "Employee"
                ' The inner query finds the highest positive ID within the organization, and the
                ' outer query returns that row's number. When the organization has no rows, the
                ' inner MAX is NULL and the outer query returns nothing, so Read fails and
                ' sFirstCodeNo is returned. The sequence follows the newest ID, not the largest
                ' number.
                selEagle = "SELECT EmployeeNo FROM Employee " &
                    "WHERE EmployeeID=(SELECT max(EmployeeID) FROM Employee " &
                    "WHERE EmployeeID>0 AND OrganizationID=" & ORGANIZATION_ID.ToString & ") "
            Case eTable.ITEM
                sTableName = "Item"
                bAlpha = False
                ' Items are numbered across all organizations, and rows with an empty ItemCode are
                ' skipped so the next code grows from the last real one. bAlpha is False only
                ' here.
                selEagle = "SELECT ItemCode FROM Item " &
                    "WHERE ItemID=(SELECT max(ItemID) FROM Item " &
                    "WHERE ItemID >0 AND ItemCode<>'') "
            Case eTable.OFFER
                sTableName = "Offer"
                selEagle = "SELECT OfferNo FROM Offer " &
                    "WHERE OfferID=(SELECT max(OfferID) FROM Offer " &
                    "WHERE OfferID >0 AND OrganizationID=" & ORGANIZATION_ID.ToString & ") "
            Case eTable.PURCHASEORDERINSTRUCTION
                sTableName = "PurchaseOrderInstruction"
                selEagle = "SELECT PurchaseNo FROM PurchaseOrderInstruction " &
                    "WHERE PurchaseInstID=(SELECT max(PurchaseInstID) FROM PurchaseOrderInstruction " &
                    "WHERE PurchaseInstID >0 AND OrganizationID=" & ORGANIZATION_ID.ToString & ") "
            Case eTable.DELIVERYORDERINSTRUCTION
                sTableName = "DeliveryOrderInstruction"
                selEagle = "SELECT DeliveryNo FROM DeliveryOrderInstruction " &
                    "WHERE DeliveryInstID=(SELECT max(DeliveryInstID) FROM DeliveryOrderInstruction " &
                    "WHERE DeliveryInstID >0 AND OrganizationID=" & ORGANIZATION_ID.ToString & ") "
            Case eTable.CUSTOMERINVOICEINSTRUCTION
                sTableName = "CustomerInvoiceInstruction"
                selEagle = "SELECT InvoiceNo FROM CustomerInvoiceInstruction " &
                    "WHERE InvoiceInstID=(SELECT max(InvoiceInstID) FROM CustomerInvoiceInstruction " &
                    "WHERE InvoiceInstID >0 AND OrganizationID=" & ORGANIZATION_ID.ToString & ") "
            Case eTable.PRODUCTSALEINSTRUCTION
                sTableName = "ProductSaleInstruction"
                selEagle = "SELECT SaleNo FROM ProductSaleInstruction " &
                    "WHERE SaleInstID=(SELECT max(SaleInstID) FROM ProductSaleInstruction " &
                    "WHERE SaleInstID >0 AND OrganizationID=" & ORGANIZATION_ID.ToString & ") "
            ' Receipts and payment vouchers share the Voucher table but are split by IsReceipt (1
            ' or 0), so each keeps its own number sequence per organization.
            Case eTable.RECEIPT
                sTableName = "Receipt"
                selEagle = "SELECT VoucherNo FROM Voucher " &
                    "WHERE VoucherID=(SELECT max(VoucherID) FROM Voucher " &
                    "WHERE VoucherID >0 AND IsReceipt =1 AND OrganizationID=" & ORGANIZATION_ID.ToString & ") "
            Case eTable.PAYMENTVOUCHER
                sTableName = "PaymentVoucher"
                selEagle = "SELECT VoucherNo FROM Voucher " &
                    "WHERE VoucherID=(SELECT max(VoucherID) FROM Voucher " &
                    "WHERE VoucherID >0 AND IsReceipt =0 AND OrganizationID=" & ORGANIZATION_ID.ToString & ") "
            ' Unlisted tables leave selEagle empty and end in the "Table Not available" branch.
            Case Else
                sTableName = ""
                selEagle = ""
        End Select

        ' Caption example: "Get Next Employee Code/No", passed through 譯句子 for the message box and
        ' the log.
        sSubPop = 譯句子("Get Next " & sTableName & " Code/No")

        If selEagle.Trim() <> "" Then
            Dim adrEagle As SqlCommand
            Dim cnnEagle As New SqlConnection(fxGetEagleString)
            adrEagle = New SqlCommand(selEagle, cnnEagle)
            Try
                cnnEagle.Open()

                Dim adrHive As SqlDataReader = adrEagle.ExecuteReader
                If adrHive.Read() Then
                    ' GetString throws when the stored code is NULL, and the Catch then returns
                    ' sFirstCodeNo. Otherwise fxNextNumber's result is returned as it is.
                    Return fxNextNumber(iPrefixLen, iDigitLen, adrHive.GetString(0), bAlpha)
                Else
                    ' No row means nothing has been numbered yet for this scope, so numbering
                    ' starts from the caller's first code.
                    Return sFirstCodeNo
                End If
            Catch e As Exception
                MsgBox(e.Message, , sSubPop)
                加程式錯誤至文件檔(sSubPop, e.Message, False)
                ' After showing and logging the error, sFirstCodeNo is returned. This can repeat a
                ' code that is already in use if earlier rows exist.
                Return sFirstCodeNo
            Finally
                cnnEagle.Close()
            End Try
        End If
        ' Reached only for eTable values with no case above. The caller gets sFirstCodeNo, as on
        ' the other failure paths.
        MsgBox("Table Not available", , sSubPop)
        Return sFirstCodeNo
    End Function

End Class
