Imports System.Data.SqlClient
Imports System.Text '在使用 StringBuilder 前, 要 import System.Text

Partial Public Class EagleClass 'Insert

#Region "Update PrintSetting Offer ID 0"
    ''' <summary>
    ''' With bSetIDZero True, fills Offer record 0 and UnitPrice record 0 with sample values; with
    ''' False, resets the same fields to zero or blank. Both UPDATE statements go into one builder
    ''' and run as one command, so pbSuccess covers the pair.
    ''' </summary>
    Public Sub 更列印設定_零產品出價證(ByVal bSetIDZero As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        ' sPopTitle is a shared field, so the title set here is the one every message box below
        ' uses.
        sPopTitle = 譯句子("Update PrintSetting Offer ID 0")
        ' Cleared first. It becomes True once the batch runs, even when one of the two reserved
        ' records was missing and only one UPDATE was sent.
        pbSuccess = False

        Dim cmd As SqlCommand,
             cn As SqlConnection
        ' One builder collects both UPDATE statements, so a single ExecuteNonQuery sends them
        ' together as one batch.
        Dim sInst As New StringBuilder

        ' 查存在 with ID 0 and LEAD_ID checks that the reserved record exists. If it does not, an
        ' error box appears whatever ePopMessage says, and only the other table's UPDATE is sent.
        If 查存在(eTable.OFFER, 0, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
            ' The gaps before = in these column strings are tab characters, which SQL treats as
            ' plain whitespace.
            sInst.Append("UPDATE Offer SET ")
            If bSetIDZero Then
                ' The 'yyy' format prints the year with at least three digits, so a four-digit
                ' year appears in full.
                sInst.Append("OfferDate	='" & Today.ToString("yyy-MM-dd") & "', ")
                ' Every value, the numeric ones included, is written as a quoted literal, and SQL
                ' Server converts it to the column's type.
                sInst.Append("OfferValid	='999', ")
                sInst.Append("OfferTax	='0.999', ")
                sInst.Append("OfferGST	='0.999', ")
                ' The last SET item has no trailing comma, so WHERE can follow it. Both branches
                ' end this way.
                sInst.Append("OfferRemark	='Offer Remark' ")
            Else
                ' The reset branch writes the fixed date 2000-1-1 and puts zero or blank in every
                ' field the sample branch fills.
                sInst.Append("OfferDate	='2000-1-1', ")
                sInst.Append("OfferValid	='0', ")
                sInst.Append("OfferTax	='0', ")
                sInst.Append("OfferGST	='0', ")
                sInst.Append("OfferRemark	='' ")
            End If
            ' Only record 0 is targeted, and the ID is a literal, so no parameters are bound to
            ' this command.
            sInst.Append("WHERE OfferID=0")
        Else
            MessageBox.Show("OfferID 0 NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        ' Nothing is appended between the two statements. In the batch text this UPDATE follows
        ' the 0 of the previous WHERE clause directly.
        If 查存在(eTable.UNITPRICE, 0, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
            sInst.Append("UPDATE UnitPrice SET ")
            If bSetIDZero Then
                ' The sample branch puts fixed numbers into six price fields and text into
                ' PriceNote. The reset branch writes '0' to the same six fields and an empty
                ' string to PriceNote.
                sInst.Append("Price	='999.99', ")
                sInst.Append("ProductFee	='9.99', ")
                sInst.Append("ProductCharge	='0.999', ")
                sInst.Append("ProductMOQ  ='99999999', ")
                sInst.Append("ProductTolerance='0.999', ")
                sInst.Append("DeliveryIn='999', ")
                sInst.Append("PriceNote	='Price Note' ")
            Else
                sInst.Append("Price	='0', ")
                sInst.Append("ProductFee	='0', ")
                sInst.Append("ProductCharge	='0', ")
                sInst.Append("ProductMOQ  ='0', ")
                sInst.Append("ProductTolerance='0', ")
                sInst.Append("DeliveryIn='0', ")
                sInst.Append("PriceNote	='' ")
            End If
            sInst.Append("WHERE PriceID=0")
        Else
            ' Like the Offer box, this one appears whatever ePopMessage says. If both reserved
            ' records are missing, the builder stays empty.
            MessageBox.Show("PriceID 0 NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        ' A new connection is made for each call. Finally closes it on success, on failure and
        ' when the exception is rethrown.
        cn = New SqlConnection(fxGetEagleString())
        ' With an empty builder the command text is empty. ExecuteNonQuery then raises an
        ' exception, the Catch below handles it by ePopMessage, and pbSuccess stays False.
        cmd = New SqlCommand(sInst.ToString, cn)
        Try
            cn.Open()
            cmd.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            ' ALL and SYSTEM show the message and then log it. THROW_EX rethrows before the log
            ' line, so that error is not written to the file. Any other value only logs.
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("更列印設定_零產品出價證", ex.Message, False)
        Finally
            cn.Close()
        End Try
    End Sub
#End Region

#Region "Update PrintSetting CustomerOrder ID 0"
    ''' <summary>
    ''' Same steps as 更列印設定_零產品出價證, applied to CustomerOrderInstruction record 0 and CustomerOrder
    ''' record 0.
    ''' </summary>
    Public Sub 更列印設定_零客戶訂單證(ByVal bSetIDZero As Boolean,
                                       Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        ' This title is used by both "NOT exist" boxes and by the exception box of this method.
        sPopTitle = 譯句子("Update PrintSetting CustomerOrder ID 0")
        pbSuccess = False

        Dim cmd As SqlCommand,
             cn As SqlConnection
        Dim sInst As New StringBuilder

        ' If CustomerOrderInstruction record 0 is missing, its UPDATE is dropped and the
        ' CustomerOrder UPDATE is sent alone.
        If 查存在(eTable.CUSTOMERORDERINSTRUCTION, 0, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
            sInst.Append("UPDATE CustomerOrderInstruction SET ")
            If bSetIDZero Then
                ' Both branches set the same ten columns, so the reset state clears everything the
                ' sample state fills.
                sInst.Append("OrderSurcharge	='999999', ")
                sInst.Append("OrderDiscount	='0.999', ")
                sInst.Append("OrderAttention	='To whom may concern', ")
                sInst.Append("DeliveryAttention='To whom may concern', ")
                sInst.Append("DeliveryTo	='Your Organization Name', ")
                ' char(13) is a T-SQL carriage return, so the sample address is stored as three
                ' lines.
                sInst.Append("DeliveryAddress	='Any number, Any Floor, Any Block,' + char(13) + 'Any Street, Any Area, Any City,' + char(13) + 'Any State, Any Country', ")
                sInst.Append("InvoiceAttention='To whom may concern', ")
                sInst.Append("InvoiceTo	    ='Organization Name to Invoice', ")
                ' InvoiceAddress uses the same three-line char(13) form as DeliveryAddress above
                ' it.
                sInst.Append("InvoiceAddress	='Any number, Any Floor, Any Block,' + char(13) + 'Any Street, Any Area, Any City,' + char(13) + 'Any State, Any Country', ")
                sInst.Append("OrderRemark	='Order Remark' ")
            Else
                ' The reset writes '0' to the two numeric columns and empty strings to the eight
                ' text columns.
                sInst.Append("OrderSurcharge	='0', ")
                sInst.Append("OrderDiscount	='0', ")
                sInst.Append("OrderAttention	='', ")
                sInst.Append("DeliveryAttention='', ")
                sInst.Append("DeliveryTo	='', ")
                sInst.Append("DeliveryAddress	='', ")
                sInst.Append("InvoiceAttention='', ")
                sInst.Append("InvoiceTo	    ='', ")
                sInst.Append("InvoiceAddress	='', ")
                sInst.Append("OrderRemark	='' ")
            End If
            sInst.Append("WHERE OrderInstID=0")
        Else
            MessageBox.Show("OrderInstID 0 NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        ' This is built after the instruction UPDATE, so in the batch the CustomerOrder record is
        ' written second.
        If 查存在(eTable.CUSTOMERORDER, 0, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
            sInst.Append("UPDATE CustomerOrder SET ")
            If bSetIDZero Then
                ' Both branches set the same five columns. The reset gives the four numbers '0'
                ' and the note an empty string.
                sInst.Append("OrderQuantity='99999999', ")
                sInst.Append("OrderPrice	='999.99', ")
                sInst.Append("OrderFee	='9.99', ")
                sInst.Append("OrderCharge='0.999', ")
                sInst.Append("OrderNote	='Order Note' ")
            Else
                sInst.Append("OrderQuantity='0', ")
                sInst.Append("OrderPrice	='0', ")
                sInst.Append("OrderFee	='0', ")
                sInst.Append("OrderCharge='0', ")
                sInst.Append("OrderNote	='' ")
            End If
            sInst.Append("WHERE OrderID=0")
        Else
            MessageBox.Show("OrderID 0 NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        ' A new connection is made for every call, and the Finally block below closes it on every
        ' path.
        cn = New SqlConnection(fxGetEagleString())
        cmd = New SqlCommand(sInst.ToString, cn)
        Try
            cn.Open()
            cmd.ExecuteNonQuery()
            ' This is reached only if ExecuteNonQuery returns, whichever of the two statements the
            ' batch held.
            pbSuccess = True
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("更列印設定_零客戶訂單證", ex.Message, False)
        Finally
            cn.Close()
        End Try
    End Sub
#End Region

#Region "Update PrintSetting DeliveryOrder ID 0"
    ''' <summary>
    ''' Same steps as 更列印設定_零產品出價證, applied to DeliveryOrderInstruction record 0 and DeliveryOrder
    ''' record 0.
    ''' </summary>
    Public Sub 更列印設定_零產品交貨證(ByVal bSetIDZero As Boolean,
                                       Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        ' This title is shared by both "NOT exist" boxes and the exception box of this method.
        sPopTitle = 譯句子("Update PrintSetting DeliveryOrder ID 0")
        pbSuccess = False

        Dim cmd As SqlCommand,
             cn As SqlConnection
        Dim sInst As New StringBuilder

        ' If DeliveryOrderInstruction record 0 is missing, its four-column UPDATE is left out and
        ' only the DeliveryOrder statement can run.
        If 查存在(eTable.DELIVERYORDERINSTRUCTION, 0, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
            sInst.Append("UPDATE DeliveryOrderInstruction SET ")
            If bSetIDZero Then
                sInst.Append("DeliveryAttention='To whom may concern', ")
                sInst.Append("DeliveryTo	='Your Organization Name', ")
                sInst.Append("DeliveryAddress	='Any number, Any Floor, Any Block,' + char(13) + 'Any Street, Any Area, Any City,' + char(13) + 'Any State, Any Country', ")
                sInst.Append("DeliveryRemark	='Delivery Remark' ")
            Else
                ' The reset clears all four text columns that the sample branch filled, including
                ' the three-line address.
                sInst.Append("DeliveryAttention='', ")
                sInst.Append("DeliveryTo	='', ")
                sInst.Append("DeliveryAddress	='', ")
                sInst.Append("DeliveryRemark	='' ")
            End If
            sInst.Append("WHERE DeliveryInstID=0")
        Else
            MessageBox.Show("DeliveryInstID 0 NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        ' A missing DeliveryOrder record 0 leaves the batch with just the instruction UPDATE. If
        ' both records are missing, the batch is empty and the Catch handles the resulting
        ' exception.
        If 查存在(eTable.DELIVERYORDER, 0, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
            sInst.Append("UPDATE DeliveryOrder SET ")
            If bSetIDZero Then
                ' Only two columns change here: a quantity, '99999999' in the sample and '0' on
                ' reset, and a note, which is text or empty.
                sInst.Append("DeliveryQuantity	='99999999', ")
                sInst.Append("DeliveryNote	='Delivery Note' ")
            Else
                sInst.Append("DeliveryQuantity	='0', ")
                sInst.Append("DeliveryNote	='' ")
            End If
            sInst.Append("WHERE DeliveryID=0")
        Else
            MessageBox.Show("DeliveryID 0 NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        ' The batch runs once, holding the statements whose existence checks passed: zero, one or
        ' two.
        cn = New SqlConnection(fxGetEagleString())
        cmd = New SqlCommand(sInst.ToString, cn)
        Try
            cn.Open()
            cmd.ExecuteNonQuery()
            ' True means the batch ran. It does not show whether both reserved records were found.
            pbSuccess = True
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("更列印設定_零產品交貨證", ex.Message, False)
        Finally
            cn.Close()
        End Try
    End Sub
#End Region

#Region "Update PrintSetting CustomerInvoice ID 0"
    ''' <summary>
    ''' Same steps as 更列印設定_零產品出價證, applied to CustomerInvoiceInstruction record 0 and
    ''' CustomerInvoice record 0.
    ''' </summary>
    Public Sub 更列印設定_零客戶發票證(ByVal bSetIDZero As Boolean,
                                       Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        ' This title is shared by both "NOT exist" boxes and the exception box of this method.
        sPopTitle = 譯句子("Update PrintSetting CustomerInvoice ID 0")
        pbSuccess = False

        Dim cmd As SqlCommand,
             cn As SqlConnection
        Dim sInst As New StringBuilder

        ' The instruction record is checked and written first. The CustomerInvoice record follows
        ' it in the same batch.
        If 查存在(eTable.CUSTOMERINVOICEINSTRUCTION, 0, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
            sInst.Append("UPDATE CustomerInvoiceInstruction SET ")
            If bSetIDZero Then
                sInst.Append("InvoiceAttention='To whom may concern', ")
                sInst.Append("InvoiceTo	='Your Organization Name', ")
                sInst.Append("InvoiceAddress	='Any number, Any Floor, Any Block,' + char(13) + 'Any Street, Any Area, Any City,' + char(13) + 'Any State, Any Country', ")
                sInst.Append("InvoiceRemark	='Invoice Remark' ")
            Else
                sInst.Append("InvoiceAttention='', ")
                sInst.Append("InvoiceTo	='', ")
                sInst.Append("InvoiceAddress	='', ")
                sInst.Append("InvoiceRemark	='' ")
            End If
            sInst.Append("WHERE InvoiceInstID=0")
        Else
            MessageBox.Show("InvoiceInstID 0 NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        If 查存在(eTable.CUSTOMERINVOICE, 0, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
            sInst.Append("UPDATE CustomerInvoice SET ")
            If bSetIDZero Then
                ' The sample discount sum has nine integer digits and two decimals. The column
                ' must accept that width, or the conversion fails and the Catch handles it.
                sInst.Append("InvoiceDiscountSum	='999999999.99', ")
                sInst.Append("InvoiceNote	='Invoice Note' ")
            Else
                ' The reset writes '0' to the sum and an empty string to the note, matching the
                ' two columns the sample branch sets.
                sInst.Append("InvoiceDiscountSum	='0', ")
                sInst.Append("InvoiceNote	='' ")
            End If
            sInst.Append("WHERE InvoiceID=0")
        Else
            MessageBox.Show("InvoiceID 0 NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        ' A new connection is made for every call, and the Finally block closes it even when
        ' THROW_EX rethrows.
        cn = New SqlConnection(fxGetEagleString())
        cmd = New SqlCommand(sInst.ToString, cn)
        Try
            cn.Open()
            cmd.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("更列印設定_零客戶發票證", ex.Message, False)
        Finally
            cn.Close()
        End Try
    End Sub
#End Region

#Region "Update PrintSetting ProductSale ID 0"
    ''' <summary>
    ''' Same steps as 更列印設定_零產品出價證, applied to ProductSaleInstruction record 0 and ProductSale
    ''' record 0.
    ''' </summary>
    Public Sub 更列印設定_零產品銷售證(ByVal bSetIDZero As Boolean,
                                       Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        ' This title is shared by both "NOT exist" boxes and the exception box of this method.
        sPopTitle = 譯句子("Update PrintSetting ProductSale ID 0")
        pbSuccess = False

        Dim cmd As SqlCommand,
             cn As SqlConnection
        Dim sInst As New StringBuilder

        ' ProductSaleInstruction record 0 gets thirteen columns, the widest UPDATE in this file. A
        ' missing record leaves only the ProductSale statement.
        If 查存在(eTable.PRODUCTSALEINSTRUCTION, 0, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
            sInst.Append("UPDATE ProductSaleInstruction SET ")
            If bSetIDZero Then
                ' SaleNo and CollectionNo are text columns, so their sample values are stored as
                ' written. On reset they become empty strings, not '0'.
                sInst.Append("SaleNo	='u0123456789', ")
                sInst.Append("SaleTax	='0.999', ")
                sInst.Append("SaleGST	='0.999', ")
                sInst.Append("SaleSurcharge='999999', ")
                ' SaleDiscount's sample value is negative, unlike every other sample number in
                ' this file.
                sInst.Append("SaleDiscount	='-0.999', ")
                sInst.Append("SaleAttention='To whom may concern', ")
                sInst.Append("SaleTo	='Your request addresser', ")
                sInst.Append("SaleAddress	='Any number, Any Floor, Any Block,' + char(13) + 'Any Street, Any Area, Any City,' + char(13) + 'Any State, Any Country', ")
                sInst.Append("SendAttention='To whom may concern', ")
                sInst.Append("SendTo	='Your request addresser', ")
                sInst.Append("SendAddress	='Any number, Any Floor, Any Block,' + char(13) + 'Any Street, Any Area, Any City,' + char(13) + 'Any State, Any Country', ")
                sInst.Append("CollectionNo	='01234-56789', ")
                sInst.Append("SaleRemark	='Sale Remark' ")
            Else
                ' The reset writes '0' to the four numeric columns and empty strings to the nine
                ' text columns.
                sInst.Append("SaleNo	='', ")
                sInst.Append("SaleTax	='0', ")
                sInst.Append("SaleGST	='0', ")
                sInst.Append("SaleSurcharge='0', ")
                sInst.Append("SaleDiscount	='0', ")
                sInst.Append("SaleAttention='', ")
                sInst.Append("SaleTo	='', ")
                sInst.Append("SaleAddress	='', ")
                sInst.Append("SendAttention='', ")
                sInst.Append("SendTo	='', ")
                sInst.Append("SendAddress	='', ")
                sInst.Append("CollectionNo	='', ")
                sInst.Append("SaleRemark	='' ")
            End If
            sInst.Append("WHERE SaleInstID=0")
        Else
            MessageBox.Show("SaleInstID 0 NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        ' Appended after the instruction UPDATE. If both checks fail, the builder is empty and the
        ' exception path below runs.
        If 查存在(eTable.PRODUCTSALE, 0, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
            sInst.Append("UPDATE ProductSale SET ")
            If bSetIDZero Then
                ' The sample branch uses the same figures as the CustomerOrder sample, and the
                ' reset branch below sets all five columns to '0' or blank.
                sInst.Append("SaleQuantity	='99999999', ")
                sInst.Append("SalePrice	='999.99', ")
                sInst.Append("SaleFee	='9.99', ")
                sInst.Append("SaleCharge='0.999', ")
                sInst.Append("SaleNote	='Sale Note' ")
            Else
                sInst.Append("SaleQuantity	='0', ")
                sInst.Append("SalePrice	='0', ")
                sInst.Append("SaleFee	='0', ")
                sInst.Append("SaleCharge='0', ")
                sInst.Append("SaleNote	='' ")
            End If
            sInst.Append("WHERE SaleID=0")
        Else
            MessageBox.Show("SaleID 0 NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        ' The batch runs once. pbSuccess then covers whichever statements were appended.
        cn = New SqlConnection(fxGetEagleString())
        cmd = New SqlCommand(sInst.ToString, cn)
        Try
            cn.Open()
            cmd.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("更列印設定_零產品銷售證", ex.Message, False)
        Finally
            cn.Close()
        End Try
    End Sub
#End Region

#Region "增戶口"
    ''' <summary>
    ''' Adds an account and leaves the outcome in piAccountID and pbSuccess. Company must be
    ''' positive, currency may be 0, and the account number must not be blank after trimming. No
    ''' string argument may be Nothing, because each one is trimmed.
    ''' </summary>
    Public Sub 增戶口(ByVal iAccountTypeID As Integer,
                    ByVal iCompanyID As Integer,
                    ByVal iCurrencyID As Integer,
                    ByVal iReportID As Integer,
                    ByVal iDocumentID As Integer,
                    ByVal ORGANIZATION_ID As Integer,
                    ByVal sAccountCode As String,
                    ByVal sAccountName As String,
                    ByVal sAccountNo As String,
                    ByVal sRepay As String,
                    ByVal tRepayNote As String,
                    ByVal tAccountNote As String,
                    ByVal bChequeBook As Boolean,
                    Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        ' The title is set before validation, so even the input-error box carries it.
        sPopTitle = 譯句子("Add Account")
        ' Set to -1 first, so it reads -1 after the blank-input message. After the "existed"
        ' message it holds whatever 取證 returned.
        piAccountID = -1
        pbSuccess = False

        ' And evaluates all three conditions, so sAccountNo.Trim runs even when the ID tests
        ' already fail.
        If iCompanyID > 0 And iCurrencyID >= 0 And sAccountNo.Trim <> "" Then
            ' A negative result is read as "no account with this name and number for the company
            ' and organization". Any other result stays in piAccountID and nothing is inserted.
            piAccountID = 取證(eTable.ACCOUNT, sAccountName, sAccountNo, iCompanyID, ORGANIZATION_ID, 0, 0, #1/1/2000#)
            ' Only a negative lookup result leads to an insert. Zero or any positive value counts
            ' as an existing account.
            If piAccountID < 0 Then
                Dim cmd As SqlCommand,
                    cn As SqlConnection
                Dim selEagle As New StringBuilder

                ' The key is taken here and written into the INSERT, so the table receives
                ' AccountID explicitly.
                piAccountID = 取下證(eTable.ACCOUNT, 0, eGetInteger.LEAD_ID)
                ' The column list has no DisconAccount, so a new row gets whatever the table
                ' itself supplies for that column.
                selEagle.Append("INSERT INTO Account (AccountID, AccountTypeID, CompanyID, CurrencyID, ReportID, DocumentID, OrganizationID, AccountCode, AccountName, AccountNo, Repay, RepayNote, AccountNote, ChequeBook) VALUES ")
                ' Integer and bit values go in as quoted literals and rely on SQL Server's
                ' implicit conversion. The text fields go through parameters.
                selEagle.Append("('" & piAccountID.ToString & "', ")
                selEagle.Append("'" & iAccountTypeID.ToString & "', ")
                selEagle.Append("'" & iCompanyID.ToString & "', ")
                selEagle.Append("'" & iCurrencyID.ToString & "', ")
                selEagle.Append("'" & iReportID.ToString & "', ")
                selEagle.Append("'" & iDocumentID.ToString & "', ")
                selEagle.Append("'" & ORGANIZATION_ID.ToString & "', ")
                selEagle.Append("@AccountCode, ")
                selEagle.Append("@AccountName, ")
                selEagle.Append("@AccountNo, ")
                selEagle.Append("@Repay, ")
                selEagle.Append("@RepayNote, ")
                selEagle.Append("@AccountNote, ")
                ' The bit value closes the VALUES list, giving fourteen values for the fourteen
                ' listed columns.
                selEagle.Append("'" & fxBoolToBit(bChequeBook) & "')")

                ' The connection, the command and the six Trim calls below all run before the Try.
                ' A Nothing text argument throws from there straight to the caller, with the new
                ' ID still in piAccountID and pbSuccess False.
                cn = New SqlConnection(fxGetEagleString())
                cmd = New SqlCommand(selEagle.ToString, cn)
                ' The stored text is the trimmed value. The existence check and the "existed"
                ' message get the arguments as passed.
                cmd.Parameters.AddWithValue("@AccountCode", sAccountCode.Trim)
                cmd.Parameters.AddWithValue("@AccountName", sAccountName.Trim)
                cmd.Parameters.AddWithValue("@AccountNo", sAccountNo.Trim)
                cmd.Parameters.AddWithValue("@Repay", sRepay.Trim)
                cmd.Parameters.AddWithValue("@RepayNote", tRepayNote.Trim)
                cmd.Parameters.AddWithValue("@AccountNote", tAccountNote.Trim)
                Try
                    cn.Open()
                    cmd.ExecuteNonQuery()
                    ' This is the only place pbSuccess becomes True. piAccountID then holds the ID
                    ' that was written.
                    pbSuccess = True
                Catch ex As Exception
                    ' Reset before any rethrow, so a failed insert never leaves the unused new ID
                    ' in piAccountID.
                    piAccountID = -1
                    ' ALL and SYSTEM show the message and then log it. THROW_EX rethrows before
                    ' the log line, and any other value only logs.
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("增戶口", ex.Message, False)
                Finally
                    ' Runs on success, on a logged error and on rethrow, so the opened connection
                    ' is closed on every path.
                    cn.Close()
                End Try
            Else
                ' This message and the one below always appear, whatever ePopMessage says.
                MessageBox.Show(譯整段句子("Account") & " '" & sAccountName & " (" & sAccountNo & ")' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            ' Appears when any of the three tests fails, including a non-positive company ID or a
            ' negative currency ID.
            MessageBox.Show(譯整段句子("Account Name") & " and " & 譯整段句子("Account No") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub
#End Region

End Class
