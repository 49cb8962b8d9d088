' Looks up one integer or decimal column from one of several database tables, given enums naming
' the table and the wanted column plus one or two integer keys. Each function first picks a SQL
' text through nested Select Case on the enums, storing it and the table and column names in
' class-level string fields shared with the rest of the partial class. It then opens a new
' SqlConnection, reads only the first column of the first row and closes the connection. Failures
' are shown in a message box, passed to 加程式錯誤至文件檔 and signalled through sentinel return values
' rather than exceptions.
Imports NebulaClassLibrary.EagleData
Imports System.Data
Imports System.Data.SqlClient

Partial Public Class EagleClass
#Region "Eagle Table Name Variables"
    ''' <summary>
    ''' Holds the SQL text built by the latest call. Because it is a class field and not a local,
    ''' each function resets it before choosing a query, and an empty value after the Select Case is
    ''' how both functions detect an unsupported combination.
    ''' </summary>
    Private selEagle As String ', sSubPop, sTableName, (declared in EagleClass.vb)
    '    sDecimalName, sIntegerName, sqlTOP As String
#End Region

#Region "00  Return Integer Value Eagle Table by valid ID"

    ''' <summary>
    ''' 盡量不用，只適用於1NF Table
    ''' </summary>
    Public Function 取證_依證( _
        ByVal eTableName As eTable, _
                ByVal i1stID As Integer, _
                ByVal i2ndID As Integer, _
                ByVal eIntegerName As eGetInteger _
            ) As Integer
        ' Cleared first so that a query left over from an earlier call can never run when the enum
        ' pair matches no case below.
        selEagle = ""
        ' Only the listed table and column pairs produce a query. A known table with an unlisted
        ' column, such as ORGANIZATION with PERSON_ID, sets sTableName but leaves selEagle empty,
        ' and the function then returns -2.
        Select Case eTableName
            Case eTable.ORGANIZATION
                sTableName = "Organization"
                Select Case eIntegerName
                    Case eGetInteger.CURRENCY_ID
                        sIntegerName = "CurrencyID"
                        selEagle = "SELECT CurrencyID FROM Organization WHERE OrganizationID=" & i1stID.ToString
                    Case eGetInteger.ORGANIZATION_ID
                        sIntegerName = "OrganizationID"
                        selEagle = "SELECT OrganizationID FROM Organization WHERE CompanyID=" & i1stID.ToString
                End Select
            Case eTable.EMPLOYEE
                sTableName = "Employee"
                Select Case eIntegerName
                    Case eGetInteger.PERSON_ID
                        sIntegerName = "PersonID"
                        selEagle = "SELECT PersonID FROM Employee WHERE EmployeeID =" & i1stID.ToString
                    Case eGetInteger.EMPLOYEE_ID
                        sIntegerName = "EmployeeID"
                        ' Lookups that go back to a row's own ID use both keys. For example,
                        ' i1stID=12 and i2ndID=3 give "SELECT EmployeeID FROM Employee WHERE
                        ' DisconEmployee =0 AND PersonID=12 AND OrganizationID=3".
                        selEagle = "SELECT EmployeeID FROM Employee WHERE DisconEmployee =0 AND PersonID=" & i1stID.ToString & " AND OrganizationID=" & i2ndID.ToString
                End Select
            Case eTable.MATERIAL
                sTableName = "Material"
                Select Case eIntegerName
                    Case eGetInteger.ITEM_ID
                        sIntegerName = "ItemID"
                        selEagle = "SELECT ItemID FROM Material WHERE MaterialID=" & i1stID.ToString
                    Case eGetInteger.MATERIAL_ID
                        sIntegerName = "MaterialID"
                        selEagle = "SELECT MaterialID FROM Material WHERE ItemID=" & i1stID.ToString & " AND OrganizationID=" & i2ndID.ToString
                End Select
            Case eTable.PRODUCT
                sTableName = "Product"
                Select Case eIntegerName
                    Case eGetInteger.ITEM_ID
                        sIntegerName = "ItemID"
                        selEagle = "SELECT ItemID FROM Product WHERE ProductID=" & i1stID.ToString
                    Case eGetInteger.PRODUCT_ID
                        sIntegerName = "ProductID"
                        selEagle = "SELECT ProductID FROM Product WHERE ItemID=" & i1stID.ToString & " AND OrganizationID=" & i2ndID.ToString
                End Select
            Case eTable.COMMUNICATION
                sTableName = "Communication"
                Select Case eIntegerName
                    Case eGetInteger.ADDRESS_FORMAT
                        sIntegerName = "AddressFormat"
                        ' sqlTOP is inserted before the column name, so whatever prefix it holds
                        ' decides how many rows come back. Only the first row is read either way.
                        selEagle = "SELECT " & sqlTOP & " AddressFormat FROM Communication WHERE CountryID =" & i1stID.ToString
                End Select
            Case eTable.BANK
                sTableName = "Bank"
                Select Case eIntegerName
                    Case eGetInteger.COMPANY_ID
                        sIntegerName = "CompanyID"
                        selEagle = "SELECT CompanyID FROM Bank WHERE BankID=" & i1stID.ToString
                    Case eGetInteger.BANK_ID
                        sIntegerName = "BankID"
                        selEagle = "SELECT BankID FROM Bank WHERE CompanyID=" & i1stID.ToString & " AND OrganizationID=" & i2ndID.ToString
                End Select
            Case eTable.SUPPLIER
                sTableName = "Supplier"
                Select Case eIntegerName
                    Case eGetInteger.COMPANY_ID
                        sIntegerName = "CompanyID"
                        selEagle = "SELECT CompanyID FROM Supplier WHERE SupplierID=" & i1stID.ToString
                    Case eGetInteger.CURRENCY_ID
                        sIntegerName = "CurrencyID"
                        selEagle = "SELECT CurrencyID FROM Supplier WHERE SupplierID=" & i1stID.ToString
                    Case eGetInteger.SUPPLIER_ID
                        sIntegerName = "SupplierID"
                        selEagle = "SELECT SupplierID FROM Supplier WHERE CompanyID=" & i1stID.ToString & " AND OrganizationID=" & i2ndID.ToString
                End Select
            Case eTable.CUSTOMER
                sTableName = "Customer"
                Select Case eIntegerName
                    Case eGetInteger.COMPANY_ID
                        sIntegerName = "CompanyID"
                        selEagle = "SELECT CompanyID FROM Customer WHERE CustomerID=" & i1stID.ToString
                    Case eGetInteger.CURRENCY_ID
                        sIntegerName = "CurrencyID"
                        selEagle = "SELECT CurrencyID FROM Customer WHERE CustomerID=" & i1stID.ToString
                    Case eGetInteger.CUSTOMER_ID
                        sIntegerName = "CustomerID"
                        selEagle = "SELECT CustomerID FROM Customer WHERE CompanyID=" & i1stID.ToString & " AND OrganizationID=" & i2ndID.ToString
                End Select
            Case eTable.ACCOUNT
                sTableName = "Account"
                Select Case eIntegerName
                    Case eGetInteger.COMPANY_ID
                        sIntegerName = "CompanyID"
                        selEagle = "SELECT CompanyID FROM Account WHERE AccountID=" & i1stID.ToString
                    Case eGetInteger.CURRENCY_ID
                        sIntegerName = "CurrencyID"
                        selEagle = "SELECT CurrencyID FROM Account WHERE AccountID=" & i1stID.ToString
                End Select
            Case eTable.PRODUCTCONTENT
                sTableName = "ProductContent"
                Select Case eIntegerName
                    Case eGetInteger.PRODUCT_ID
                        ' sIntegerName is not assigned for this table or for REMITTANCE, so it
                        ' keeps the value from an earlier call. Nothing in this function reads it.
                        selEagle = "SELECT ProductID FROM ProductContent WHERE MaterialID=" & i1stID.ToString
                End Select
            Case eTable.REMITTANCE
                sTableName = "Remittance"
                Select Case eIntegerName
                    Case eGetInteger.REMIT_ID
                        ' i1stID is matched against FromTransactID and i2ndID against
                        ' ToTransactID. The <>0 guards let a caller pass 0 to switch one side off,
                        ' so (5, 0) finds only remittances from transaction 5.
                        selEagle = "SELECT RemitID FROM Remittance WHERE (FromTransactID <>0 AND FromTransactID =" & _
                            i1stID.ToString & ") OR (ToTransactID <>0 AND ToTransactID =" & i2ndID.ToString & ")"
                End Select
            Case Else
                sTableName = ""
                selEagle = ""
        End Select
        ' Built after the Select Case so that the message box caption names the chosen table. In
        ' the Case Else path it becomes "Get  ID" before translation.
        sSubPop = 譯句子("Get " + sTableName + " ID")
        Dim iID As Integer
        ' With no query text, no connection is opened and the caller gets -2.
        If selEagle.Trim <> "" Then
            Dim sqlEagle As New SqlConnection( _
                        fxGetEagleString())
            Dim cmdEagle As New SqlCommand(selEagle, sqlEagle)
            Dim drEagle As SqlDataReader
            Try
                sqlEagle.Open()
                drEagle = cmdEagle.ExecuteReader
                ' Only the first row is read, so a query that matches several rows returns
                ' whichever the server sends first. No row and a NULL value both give -1.
                If drEagle.Read Then
                    If drEagle.IsDBNull(0) Then
                        iID = -1
                    Else
                        ' GetInt32 needs the column to be a SQL int. Any other type throws, which
                        ' is caught below and turned into -2.
                        iID = drEagle.GetInt32(0)
                    End If
                Else
                    iID = -1
                End If
            Catch er As Exception
                MsgBox(er.Message, MsgBoxStyle.OkOnly, sSubPop)
                加程式錯誤至文件檔(sSubPop, er.Message, False)
                ' -2 marks a failed query, kept apart from -1, which means no value was found.
                iID = -2
            Finally
                ' Closing in Finally releases the connection whether the read succeeded or threw.
                sqlEagle.Close()
            End Try
        Else
            MsgBox("Table Not available", MsgBoxStyle.OkOnly, sSubPop)
            Return -2
        End If
        Return iID
    End Function
#End Region

#Region "01 Return Decimal Dimension by valid ID"
    ''' <summary>
    ''' Returns the BillInstPaid or InvoiceInstReceived column, looked up by the kind of ID chosen
    ''' with eByInt. Unlike 取證_依證 it takes a single key and returns 0 for every non-value outcome. A
    ''' missing row, NULL, a failed query and an unsupported combination therefore all look to the
    ''' caller like a real zero.
    ''' </summary>
    Public Function 取數值_依證( _
        ByVal eTableName As eTable, _
                ByVal eDecimalName As eGetDecimal, _
                ByVal eByInt As eByInteger, _
                ByVal i1stID As Integer _
            ) As Decimal ' Return Decimal Dimension by valid ID 
        selEagle = ""
        Select Case eTableName
            Case eTable.SUPPLIERBILLINSTRUCTION
                sTableName = "SupplierBillInstruction"
                Select Case eDecimalName
                    Case eGetDecimal.INST_PAID
                        sDecimalName = "BillInstPaid"
                        ' BILL_INST_ID reads the table directly. The other three keys read
                        ' vMaterialReceive_Value through a related ID, and TOP 1 keeps a single
                        ' row. For example, BILL_ID with 40 gives "SELECT TOP 1 BillInstPaid FROM
                        ' vMaterialReceive_Value WHERE BillID=40".
                        Select Case eByInt
                            Case eByInteger.BILL_INST_ID
                                selEagle = "SELECT TOP 1 BillInstPaid FROM SupplierBillInstruction WHERE BillInstID=" & i1stID.ToString
                            Case eByInteger.BILL_ID
                                selEagle = "SELECT TOP 1 BillInstPaid FROM vMaterialReceive_Value WHERE BillID=" & i1stID.ToString
                            Case eByInteger.PURHASE_INST_ID
                                selEagle = "SELECT TOP 1 BillInstPaid FROM vMaterialReceive_Value WHERE PurchaseInstID=" & i1stID.ToString
                            Case eByInteger.RECEIVE_INST_ID
                                selEagle = "SELECT TOP 1 BillInstPaid FROM vMaterialReceive_Value WHERE ReceiveInstID=" & i1stID.ToString
                        End Select
                End Select

            Case eTable.CUSTOMERINVOICEINSTRUCTION
                sTableName = "CustomerInvoiceInstruction"
                Select Case eDecimalName
                    Case eGetDecimal.INST_RECEIVED
                        sDecimalName = "InvoiceInstReceived"
                        ' Same pattern as the supplier side: INVOICE_INST_ID reads
                        ' CustomerInvoiceInstruction itself, while invoice, order-instruction and
                        ' delivery-instruction keys go through vDeliveryOrder_Value.
                        Select Case eByInt
                            Case eByInteger.INVOICE_INST_ID
                                selEagle = "SELECT TOP 1 InvoiceInstReceived FROM CustomerInvoiceInstruction WHERE InvoiceInstID=" & i1stID.ToString
                            Case eByInteger.INVOICE_ID
                                selEagle = "SELECT TOP 1 InvoiceInstReceived FROM vDeliveryOrder_Value WHERE InvoiceID=" & i1stID.ToString
                            Case eByInteger.ORDER_INST_ID
                                selEagle = "SELECT TOP 1 InvoiceInstReceived FROM vDeliveryOrder_Value WHERE OrderInstID=" & i1stID.ToString
                            Case eByInteger.DELIVERY_INST_ID
                                selEagle = "SELECT TOP 1 InvoiceInstReceived FROM vDeliveryOrder_Value WHERE DeliveryInstID=" & i1stID.ToString
                        End Select
                End Select
            Case Else
                sTableName = ""
                selEagle = ""
        End Select
        ' The caption reuses the ID wording of the integer lookup even though a decimal is read.
        ' It only labels the message boxes.
        sSubPop = 譯句子("Get " + sTableName + " ID")
        Dim dValue As Decimal
        ' An unsupported table, column or key kind leaves selEagle empty and ends in the "Table
        ' Not available" message with 0.
        If selEagle.Trim <> "" Then
            Dim sqlEagle As New SqlConnection( _
                        fxGetEagleString())
            Dim cmdEagle As New SqlCommand(selEagle, sqlEagle)
            Dim drEagle As SqlDataReader
            Try
                sqlEagle.Open()
                drEagle = cmdEagle.ExecuteReader
                If drEagle.Read Then
                    If drEagle.IsDBNull(0) Then
                        dValue = 0
                    Else
                        ' GetDecimal needs the column to be a SQL decimal or numeric type.
                        ' Otherwise it throws and the Catch turns the result into 0.
                        dValue = drEagle.GetDecimal(0)
                    End If
                Else
                    dValue = 0
                End If
            Catch er As Exception
                MsgBox(er.Message, MsgBoxStyle.OkOnly, sSubPop)
                加程式錯誤至文件檔(sSubPop, er.Message, False)
                ' Unlike the integer lookup, there is no separate failure sentinel here; the error
                ' is only visible through the message box and the logged entry.
                dValue = 0
            Finally
                ' Runs on both the normal and the error path, so each call leaves no connection
                ' open.
                sqlEagle.Close()
            End Try
        Else
            MsgBox("Table Not available", MsgBoxStyle.OkOnly, sSubPop)
            Return 0
        End If
        Return dValue
    End Function
#End Region

End Class
