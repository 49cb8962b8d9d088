' Reads, checks and deletes PrintSetting rows keyed by organization, report and document IDs. It
' also rewrites the ID-0 rows of several business tables, either with placeholder sample values or
' with blank and zero values. Each method opens its own SqlConnection from fxGetEagleString and
' closes it in Finally, so no connection stays open after a call returns. The Subs share the class
' fields sPopTitle, which titles their message boxes, and pbSuccess, which they set to False on
' entry and to True only after the database call returns, so callers check pbSuccess afterwards.
' The lookup Functions show errors in a message box and return 0, an empty string or False instead
' of raising.
Imports System.Data.SqlClient
Imports System.Text

Partial Public Class EagleClass

    ''' <summary>
    ''' Deletes every PrintSetting row that matches the organization, report and document triple,
    ''' not just a single report object. ePopMessage decides how a database error is surfaced.
    ''' </summary>
    Public Sub 除列印設定(ByVal ORGANIZATION_ID As Integer, ByVal iReportID As Integer, ByVal iDocumentID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        ' The title is set before the guard so that the guard's own error box also carries it.
        sPopTitle = 譯句子("Remove PrintSetting")
        ' pbSuccess is reset first, so an early exit at the guard still reports failure to the
        ' caller.
        pbSuccess = False

        ' The delete goes ahead when the report ID is above 5, or when it is 5 or less and the
        ' document ID is positive. For example, report 8 with document 0 deletes, report 3 with
        ' document 2 deletes, and report 3 with document 0 stops here.
        If iReportID > 5 Or (iReportID <= 5 And iDocumentID > 0) Then
        Else
            MessageBox.Show("ReportObjectID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' The three integers are concatenated straight into the statement text, so it contains
        ' only their decimal digits.
        selEagle = "DELETE FROM PrintSetting WHERE ReportID=" & iReportID.ToString & " AND DocumentID=" & iDocumentID.ToString & " AND OrganizationID=" & ORGANIZATION_ID.ToString
        Dim cnEagle As New SqlClient.SqlConnection(fxGetEagleString())
        Dim cmEagle As SqlClient.SqlCommand
        cmEagle = New SqlClient.SqlCommand(selEagle, cnEagle)
        '-----------------
        Try
            cnEagle.Open()
            cmEagle.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            ' ALL and SYSTEM show the error text. THROW_EX rethrows, which skips the log call
            ' below, but Finally still closes the connection. Any other ePOP value skips both
            ' branches, so the error is only logged.
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("除列印設定", ex.Message, False)
        Finally
            cnEagle.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the DotWidth stored for one named report object. The result is 0 when no row matches
    ''' and also when the read fails, so callers cannot tell a missing setting from an error.
    ''' </summary>
    Public Function 取列印物件寬度設定(ByVal ORGANIZATION_ID As Integer, ByVal iReportID As Integer, ByVal iDocumentID As Integer, ByVal sReportObject As String) As Integer
        Dim cnEagle As New SqlClient.SqlConnection(fxGetEagleString())
        Dim cmEagle As SqlClient.SqlCommand
        Dim drEagle As SqlClient.SqlDataReader
        Dim sSelect As String

        ' Only the report object name is bound as a parameter. The three IDs are written into the
        ' text as integers.
        sSelect = "SELECT DotWidth FROM PrintSetting WHERE ReportID=" & iReportID.ToString & " AND DocumentID=" & iDocumentID.ToString & " AND ReportObject= @ReportObject AND OrganizationID=" & ORGANIZATION_ID.ToString

        cmEagle = New SqlClient.SqlCommand(sSelect, cnEagle)
        ' The name is trimmed before binding, so " Title " and "Title" look up the same row.
        cmEagle.Parameters.AddWithValue("@ReportObject", Trim(sReportObject))
        Try
            cnEagle.Open()
            drEagle = cmEagle.ExecuteReader()
            ' Only the first returned row is read. If several rows match the same key, the one
            ' returned depends on the order the server sends them.
            If drEagle.Read = True Then
                取列印物件寬度設定 = drEagle.GetInt32(0)
            Else
                取列印物件寬度設定 = 0
            End If

        Catch ex As Exception
            ' GetInt32 throws when DotWidth is NULL or is not a 32-bit integer column. That
            ' exception lands here and the function returns 0.
            MsgBox(ex.Message, , 譯句子("Get Print Setting width setting"))
            取列印物件寬度設定 = 0
        Finally
            cnEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns the FontName stored for one named report object, or an empty string when there is no
    ''' row or the read fails. It uses the same key and trimming as the width lookup above.
    ''' </summary>
    Public Function 取列印物件字型(ByVal ORGANIZATION_ID As Integer, ByVal iReportID As Integer, ByVal iDocumentID As Integer, ByVal sReportObject As String) As String
        Dim cnEagle As New SqlClient.SqlConnection(fxGetEagleString())
        Dim cmEagle As SqlClient.SqlCommand
        Dim drEagle As SqlClient.SqlDataReader
        Dim sSelect As String

        sSelect = "SELECT FontName FROM PrintSetting WHERE ReportID=" & iReportID.ToString & " AND DocumentID=" & iDocumentID.ToString & " AND ReportObject= @ReportObject AND OrganizationID=" & ORGANIZATION_ID.ToString

        cmEagle = New SqlClient.SqlCommand(sSelect, cnEagle)
        cmEagle.Parameters.AddWithValue("@ReportObject", Trim(sReportObject))
        Try
            cnEagle.Open()
            drEagle = cmEagle.ExecuteReader()
            If drEagle.Read = True Then
                ' GetString throws on a NULL FontName. The catch below then turns that into an
                ' empty string.
                Return drEagle.GetString(0)
            Else
                Return ""
            End If

        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Get Print Setting Font"))
            Return ""
        Finally
            cnEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Overload keyed by report file name. It returns True when the organization has at least one
    ''' PrintSetting row for that report, whatever its document ID.
    ''' </summary>
    Public Function 查列印設定是否已設(ByVal ORGANIZATION_ID As Integer, ByVal sReportFile As String) As Boolean
        Dim cnEagle As New SqlClient.SqlConnection(fxGetEagleString())
        Dim selEagle As String
        '1. Check if exist.
        If 取報告證(sReportFile) = 0 Then Return False
        ' 取報告證 is called a second time here to build the query. A zero result has already returned
        ' False above. The filter has no DocumentID term, so a row for any document counts.
        selEagle = "SELECT TOP 1 ReportObjectID FROM PrintSetting WHERE ReportID=" & 取報告證(sReportFile) & " AND OrganizationID=" & ORGANIZATION_ID.ToString
        Dim cmEagle As New SqlClient.SqlCommand(selEagle, cnEagle)
        Dim drEagle As SqlClient.SqlDataReader
        Try
            cnEagle.Open()
            drEagle = cmEagle.ExecuteReader()
            ' TOP 1 limits the check to a single row, so finding any row is enough to return True.
            If drEagle.Read = True Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' A failed query is reported and treated the same as "not set up".
            MsgBox(ex.Message, , 譯句子("Check Print Setting setup"))
            Return False
        Finally
            cnEagle.Close()
        End Try
    End Function
    ''' <summary>
    ''' Overload keyed by explicit report and document IDs. It returns True only for a row matching
    ''' the exact triple.
    ''' </summary>
    Public Function 查列印設定是否已設(ByVal ORGANIZATION_ID As Integer, ByVal iReportID As Integer, ByVal iDocumentID As Integer) As Boolean
        Dim cnEagle As New SqlClient.SqlConnection(fxGetEagleString())
        Dim selEagle As String
        '1. Check if exist.
        If iReportID = 0 And iDocumentID = 0 Then Return False
        ' Only the case where both IDs are zero is rejected before querying. Report 0 with
        ' document 4, for example, still reaches the database.
        selEagle = "SELECT TOP 1 ReportObjectID FROM PrintSetting WHERE ReportID=" & iReportID.ToString & " AND DocumentID=" & iDocumentID.ToString & " AND OrganizationID=" & ORGANIZATION_ID.ToString
        Dim cmEagle As New SqlClient.SqlCommand(selEagle, cnEagle)
        Dim drEagle As SqlClient.SqlDataReader
        Try
            cnEagle.Open()
            drEagle = cmEagle.ExecuteReader()
            If drEagle.Read = True Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Check Print Setting setup"))
            Return False
        Finally
            cnEagle.Close()
        End Try
    End Function
    ''' <summary>
    ''' Rewrites the ID-0 rows of Communication, Company, Item and Person in one batch. When
    ''' bSetIDZero is True they get sample placeholder text; when it is False their text columns are
    ''' set to empty strings.
    ''' </summary>
    Public Sub 更列印設定_零主要證(ByVal bSetIDZero As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        Dim cnEagle As SqlClient.SqlConnection
        Dim cmEagle As SqlClient.SqlCommand
        Dim selEagle As New Text.StringBuilder
        sPopTitle = 譯句子("Update PrintSetting Master ID 0")
        pbSuccess = False
        '----------------------------------------------------------------
        If 查存在(eTable.COMMUNICATION, 0, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
            ' Each table's statement is appended only when 查存在 returns True for that table with ID
            ' 0.
            selEagle.Append("UPDATE Communication SET ")
            If bSetIDZero = True Then
                ' char(13) inserts a carriage return inside the stored value, so the sample
                ' address spans several printed lines.
                selEagle.Append("Place		='Any number, Any Floor, Any Block,' + char(13) + 'Any Street, Any Area,', ")
                selEagle.Append("PostalCode	='999999', ")
                selEagle.Append("WebSite		='www.anycompany.com', ")
                selEagle.Append("PhoneNo		='99-9999-9999', ")
                selEagle.Append("HandPhone	='999-999-9999', ")
                selEagle.Append("FaxNo		='99-9999-9999', ")
                selEagle.Append("Email		='email@anycompany.com', ")
                selEagle.Append("MailAddress	='Any number, Any Floor, Any Block,' + char(13) + 'Any Street, Any Area, Any City,' + char(13) + 'Any State, Any Country' ")
            Else
                ' The False branch writes empty strings to the same columns, so the ID-0 row keeps
                ' existing but shows nothing.
                selEagle.Append("Place		='', ")
                selEagle.Append("PostalCode	='', ")
                selEagle.Append("WebSite		='', ")
                selEagle.Append("PhoneNo		='', ")
                selEagle.Append("HandPhone	='', ")
                selEagle.Append("FaxNo		='', ")
                selEagle.Append("Email		='', ")
                selEagle.Append("MailAddress	='' ")
            End If
            ' The WHERE clause limits each statement to the row whose ID is 0. No other rows are
            ' touched.
            selEagle.Append("WHERE CommunicationID=0")
        Else
            ' A missing ID-0 row only produces this message. The method goes on to the remaining
            ' tables and still runs whatever statements were built.
            MessageBox.Show("CommunicationID 0 NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        '----------------------------------------------------------------
        If 查存在(eTable.COMPANY, 0, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
            selEagle.Append("UPDATE Company SET ")
            If bSetIDZero = True Then
                selEagle.Append("CompanyCode		='Company Code', ")
                selEagle.Append("CompanyName		='Company Name', ")
                selEagle.Append("CompanyBranch	='Company Branch', ")
                selEagle.Append("RegistrationNo	='Reg123-456-789', ")
                selEagle.Append("CompanyNote	='Company Note' ")
            Else
                selEagle.Append("CompanyCode		='', ")
                selEagle.Append("CompanyName	    ='', ")
                selEagle.Append("CompanyBranch	='', ")
                selEagle.Append("RegistrationNo	='', ")
                selEagle.Append("CompanyNote	    ='' ")
            End If
            selEagle.Append("WHERE CompanyID=0")
        Else
            MessageBox.Show("CompanyID 0 NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        '----------------------------------------------------------------

        If 查存在(eTable.ITEM, 0, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
            selEagle.Append("UPDATE Item SET ")
            If bSetIDZero = True Then
                selEagle.Append("ItemCode	='Item Code', ")
                selEagle.Append("ItemName	='Item Name', ")
                selEagle.Append("ItemNo	='Item No', ")
                selEagle.Append("ItemFeature	='Item Feature', ")
                selEagle.Append("ItemSpecification	='Item Specification', ")
                selEagle.Append("ItemNote	    ='Item Note' ")
            Else
                selEagle.Append("ItemCode	='', ")
                selEagle.Append("ItemName	='', ")
                selEagle.Append("ItemNo	='', ")
                selEagle.Append("ItemFeature	='', ")
                selEagle.Append("ItemSpecification	='', ")
                selEagle.Append("ItemNote	    ='' ")
            End If
            selEagle.Append("WHERE ItemID=0")
        Else
            MessageBox.Show("ItemID 0 NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        '----------------------------------------------------------------

        If 查存在(eTable.PERSON, 0, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
            selEagle.Append("UPDATE Person SET ")
            If bSetIDZero = True Then
                selEagle.Append("FullName		='Full Name', ")
                selEagle.Append("GivenName	='Given Name', ")
                selEagle.Append("Surname	='Surname', ")
                selEagle.Append("IdentityNo	='Identity No', ")
                selEagle.Append("PersonNote	='Person Note' ")
            Else
                selEagle.Append("FullName		='', ")
                selEagle.Append("GivenName	='', ")
                selEagle.Append("Surname	='', ")
                selEagle.Append("IdentityNo	='', ")
                selEagle.Append("PersonNote	='' ")
            End If
            selEagle.Append("WHERE PersonID=0")
        Else
            MessageBox.Show("PersonID 0 NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        '------------------------------------------------------------------------------------------------------------------------
        cnEagle = New SqlClient.SqlConnection(fxGetEagleString())
        ' All appended statements go to the server as one command text. If no table passed its
        ' check, the builder is empty and ExecuteNonQuery raises InvalidOperationException, which
        ' the catch below handles.
        cmEagle = New SqlClient.SqlCommand(selEagle.ToString, cnEagle)
        '-----------------
        Try
            cnEagle.Open()
            cmEagle.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            ' Same error handling as the delete Sub: show the message, rethrow, or only log,
            ' depending on ePopMessage.
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("更列印設定_零主要證", ex.Message, False)
        Finally
            cnEagle.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Rewrites only the Voucher row with ID 0, using sample or blank values depending on
    ''' bSetIDZero.
    ''' </summary>
    Public Sub 更列印設定_零憑單證(ByVal bSetIDZero As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        Dim cnEagle As SqlClient.SqlConnection
        Dim cmEagle As SqlClient.SqlCommand
        Dim selEagle As New Text.StringBuilder
        sPopTitle = 譯句子("Update PrintSetting Voucher ID 0")
        pbSuccess = False
        '----------------------------------------------------------------
        If 查存在(eTable.VOUCHER, 0, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
            selEagle.Append("UPDATE Voucher SET ")
            If bSetIDZero = True Then
                selEagle.Append("VoucherNo		='VR0123456789', ")
                selEagle.Append("VoucherAttention	='To whom may concern', ")
                selEagle.Append("VoucherTo	    ='Your Cutomer Name or Buyer Name', ")
                ' The sample address uses char(13) line breaks so that it prints as three lines.
                selEagle.Append("VoucherAddress	='Any number, Any Floor, Any Block,' + char(13) + 'Any Street, Any Area, Any City,' + char(13) + 'Any State, Any Country', ")
                selEagle.Append("VoucherNote	    ='Voucher Note' ")
            Else
                selEagle.Append("VoucherNo		='', ")
                selEagle.Append("VoucherAttention	='', ")
                selEagle.Append("VoucherTo	    ='', ")
                selEagle.Append("VoucherAddress	='', ")
                selEagle.Append("VoucherNote	    ='' ")
            End If
            selEagle.Append("WHERE VoucherID=0")
        Else
            MessageBox.Show("VoucherID 0 NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' With only one table there is nothing left to run, so the method exits here and
            ' pbSuccess stays False.
            Exit Sub
        End If
        '----------------------------------------------------------------


        '------------------------------------------------------------------------------------------------------------------------
        cnEagle = New SqlClient.SqlConnection(fxGetEagleString())
        cmEagle = New SqlClient.SqlCommand(selEagle.ToString, cnEagle)
        '-----------------
        Try
            cnEagle.Open()
            cmEagle.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            ' Same reporting rules as the other update Subs. THROW_EX bypasses the log call.
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("更列印設定_零憑單證", ex.Message, False)
        Finally
            cnEagle.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Rewrites the ID-0 rows of Quotation and UnitCost with sample or cleared values in one batch.
    ''' </summary>
    Public Sub 更列印設定_零材料報價證(ByVal bSetIDZero As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        Dim cnEagle As SqlClient.SqlConnection
        Dim cmEagle As SqlClient.SqlCommand
        Dim selEagle As New Text.StringBuilder
        sPopTitle = 譯句子("Update PrintSetting Quotation ID 0")
        pbSuccess = False
        '----------------------------------------------------------------
        If 查存在(eTable.QUOTATION, 0, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
            selEagle.Append("UPDATE Quotation SET ")
            If bSetIDZero = True Then
                ' In the sample branch, QuoteDate takes the current day formatted as text and
                ' quoted, so the server converts the string to the column's type.
                selEagle.Append("QuoteDate	='" & Today.ToString("yyy-MM-dd") & "', ")
                ' Numeric columns are given quoted literals such as '999' and '0.999'. SQL Server
                ' converts them implicitly to each column's declared type.
                selEagle.Append("QuoteValid	='999', ")
                selEagle.Append("QuoteTax	='0.999', ")
                selEagle.Append("QuoteGST	='0.999', ")
                selEagle.Append("QuoteRemark	='Quote Remark' ")
            Else
                ' The cleared branch writes a fixed date literal and zeros rather than NULLs, so
                ' the row keeps non-empty values.
                selEagle.Append("QuoteDate	='2000-1-1', ")
                selEagle.Append("QuoteValid	='0', ")
                selEagle.Append("QuoteTax	='0', ")
                selEagle.Append("QuoteGST	='0', ")
                selEagle.Append("QuoteRemark	='' ")
            End If
            selEagle.Append("WHERE QuoteID=0")
        Else
            ' A missing quotation row is reported, but the UnitCost statement can still be built
            ' and run.
            MessageBox.Show("QuoteID 0 NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        '----------------------------------------------------------------

        If 查存在(eTable.UNITCOST, 0, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
            selEagle.Append("UPDATE UnitCost SET ")
            If bSetIDZero = True Then
                ' The sample branch fills the cost fields with maximum-looking values made of 9s,
                ' for example 999.99 for Cost and 99999999 for MaterialMOQ.
                selEagle.Append("Cost	='999.99', ")
                selEagle.Append("MaterialFee	='9.99', ")
                selEagle.Append("MaterialCharge	='0.999', ")
                selEagle.Append("MaterialMOQ  ='99999999', ")
                selEagle.Append("MaterialTolerance='0.999', ")
                selEagle.Append("ShipIn='999', ")
                selEagle.Append("CostNote	='Cost Note' ")
            Else
                selEagle.Append("Cost	='0', ")
                selEagle.Append("MaterialFee	='0', ")
                selEagle.Append("MaterialCharge	='0', ")
                selEagle.Append("MaterialMOQ  ='0', ")
                selEagle.Append("MaterialTolerance='0', ")
                selEagle.Append("ShipIn='0', ")
                selEagle.Append("CostNote	='' ")
            End If
            selEagle.Append("WHERE CostID=0")
        Else
            ' If both tables are missing, the builder stays empty and execution fails inside the
            ' Try below.
            MessageBox.Show("CostID 0 NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        '------------------------------------------------------------------------------------------------------------------------
        cnEagle = New SqlClient.SqlConnection(fxGetEagleString())
        cmEagle = New SqlClient.SqlCommand(selEagle.ToString, cnEagle)
        '-----------------
        Try
            cnEagle.Open()
            cmEagle.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("更列印設定_零材料報價證", ex.Message, False)
        Finally
            cnEagle.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites the ID-0 rows of PurchaseOrderInstruction and PurchaseOrder in one batch, with
    ''' sample or cleared values.
    ''' </summary>
    Public Sub 更列印設定_零採購訂單證(ByVal bSetIDZero As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        Dim cnEagle As SqlClient.SqlConnection
        Dim cmEagle As SqlClient.SqlCommand
        Dim selEagle As New Text.StringBuilder
        sPopTitle = 譯句子("Update PrintSetting PurchaseOrder ID 0")
        pbSuccess = False
        '----------------------------------------------------------------
        If 查存在(eTable.PURCHASEORDERINSTRUCTION, 0, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
            selEagle.Append("UPDATE PurchaseOrderInstruction SET ")
            If bSetIDZero = True Then
                selEagle.Append("PurchaseSurcharge	='999999', ")
                selEagle.Append("PurchaseDiscount	='0.999', ")
                selEagle.Append("ReceptionAttention	='To whom may concern', ")
                selEagle.Append("ShipAttention	='To whom may concern', ")
                selEagle.Append("ShipTo	='Your Organization Name', ")
                ' The ship and bill addresses both use char(13) line breaks in their sample text.
                selEagle.Append("ShipAddress	='Any number, Any Floor, Any Block,' + char(13) + 'Any Street, Any Area, Any City,' + char(13) + 'Any State, Any Country', ")
                selEagle.Append("BillAttention='To whom may concern', ")
                selEagle.Append("BillTo	    ='Organization Name to Bill', ")
                selEagle.Append("BillAddress	='Any number, Any Floor, Any Block,' + char(13) + 'Any Street, Any Area, Any City,' + char(13) + 'Any State, Any Country', ")
                selEagle.Append("PurchaseRemark	='Purchase Remark' ")
            Else
                ' In the cleared branch, numeric columns get '0' and text columns get empty
                ' strings.
                selEagle.Append("PurchaseSurcharge	='0', ")
                selEagle.Append("PurchaseDiscount	='0', ")
                selEagle.Append("ReceptionAttention	='', ")
                selEagle.Append("ShipAttention	='', ")
                selEagle.Append("ShipTo	='', ")
                selEagle.Append("ShipAddress	='', ")
                selEagle.Append("BillAttention='', ")
                selEagle.Append("BillTo	    ='', ")
                selEagle.Append("BillAddress	='', ")
                selEagle.Append("PurchaseRemark	='' ")
            End If
            selEagle.Append("WHERE PurchaseInstID=0")
        Else
            ' Reported but not fatal. The PurchaseOrder statement is still considered after this.
            MessageBox.Show("PurchaseInstID 0 NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        '----------------------------------------------------------------

        If 查存在(eTable.PURCHASEORDER, 0, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
            selEagle.Append("UPDATE PurchaseOrder SET ")
            If bSetIDZero = True Then
                ' The quantity and money sample values follow the same 9-filled pattern used for
                ' UnitCost.
                selEagle.Append("PurchaseQuantity	='99999999', ")
                selEagle.Append("PurchaseCost	='999.99', ")
                selEagle.Append("PurchaseFee	='9.99', ")
                selEagle.Append("PurchaseCharge='0.999', ")
                selEagle.Append("PurchaseNote	='Purchase Note' ")
            Else
                selEagle.Append("PurchaseQuantity	='0', ")
                selEagle.Append("PurchaseCost	='0', ")
                selEagle.Append("PurchaseFee	='0', ")
                selEagle.Append("PurchaseCharge='0', ")
                selEagle.Append("PurchaseNote	='' ")
            End If
            selEagle.Append("WHERE PurchaseID=0")
        Else
            MessageBox.Show("PurchaseID 0 NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        '------------------------------------------------------------------------------------------------------------------------
        cnEagle = New SqlClient.SqlConnection(fxGetEagleString())
        ' Both statements, or whichever passed their checks, run as one command text.
        cmEagle = New SqlClient.SqlCommand(selEagle.ToString, cnEagle)

        Try
            cnEagle.Open()
            cmEagle.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("更列印設定_零採購訂單證", ex.Message, False)
        Finally
            cnEagle.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Rewrites the ID-0 rows of MaterialBuyInstruction and MaterialBuy in one batch, with sample
    ''' or cleared values.
    ''' </summary>
    Public Sub 更列印設定_零材料購買證(ByVal bSetIDZero As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        Dim cnEagle As SqlClient.SqlConnection
        Dim cmEagle As SqlClient.SqlCommand
        Dim selEagle As New Text.StringBuilder
        sPopTitle = 譯句子("Update PrintSetting MaterialBuy ID 0")
        pbSuccess = False
        '----------------------------------------------------------------
        If 查存在(eTable.MATERIALBUYINSTRUCTION, 0, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
            selEagle.Append("UPDATE MaterialBuyInstruction SET ")
            If bSetIDZero = True Then
                selEagle.Append("BuyFrom	='Your Supplier Name or Seller Name', ")
                ' BuyDate is filled the same way as QuoteDate: the current day formatted as a
                ' quoted string.
                selEagle.Append("BuyDate	='" & Today.ToString("yyy-MM-dd") & "', ")
                selEagle.Append("BuyNo	='u0123456789', ")
                selEagle.Append("BuyTax	='0.999', ")
                selEagle.Append("BuyGST	='0.999', ")
                selEagle.Append("BuySurcharge	='999999', ")
                ' The sample discount is written as a negative fraction, -0.999, unlike the
                ' positive PurchaseDiscount sample.
                selEagle.Append("BuyDiscount	='-0.999', ")
                selEagle.Append("ReceptionAttention		='To whom may concern', ")
                selEagle.Append("ReceptionOrganization	='Your request addresser', ")
                selEagle.Append("ReceptionAddress	    ='Any number, Any Floor, Any Block,' + char(13) + 'Any Street, Any Area, Any City,' + char(13) + 'Any State, Any Country', ")
                selEagle.Append("PaymentNo	='9999-9999', ")
                selEagle.Append("BuyRemark	='Buy Remark' ")
            Else
                selEagle.Append("BuyFrom	='', ")
                ' The cleared branch uses the same fixed date literal as the quotation reset.
                selEagle.Append("BuyDate	='2000-1-1', ")
                selEagle.Append("BuyNo	='', ")
                selEagle.Append("BuyTax	='0', ")
                selEagle.Append("BuyGST	='0', ")
                selEagle.Append("BuySurcharge	='0', ")
                selEagle.Append("BuyDiscount	='0', ")
                selEagle.Append("ReceptionAttention		='', ")
                selEagle.Append("ReceptionOrganization	='', ")
                selEagle.Append("ReceptionAddress	    ='', ")
                selEagle.Append("PaymentNo	='', ")
                selEagle.Append("BuyRemark	='' ")
            End If
            selEagle.Append("WHERE BuyInstID=0")
        Else
            ' A missing instruction row is reported, and the method continues to MaterialBuy.
            MessageBox.Show("BuyInstID 0 NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        '----------------------------------------------------------------

        If 查存在(eTable.MATERIALBUY, 0, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
            selEagle.Append("UPDATE MaterialBuy SET ")
            If bSetIDZero = True Then
                selEagle.Append("BuyQuantity	='99999999', ")
                selEagle.Append("BuyCost	='999.99', ")
                selEagle.Append("BuyFee	='9.99', ")
                selEagle.Append("BuyCharge='0.999', ")
                selEagle.Append("BuyNote	='Buy Note' ")
            Else
                selEagle.Append("BuyQuantity	='0', ")
                selEagle.Append("BuyCost	='0', ")
                selEagle.Append("BuyFee	='0', ")
                selEagle.Append("BuyCharge='0', ")
                selEagle.Append("BuyNote	='' ")
            End If
            selEagle.Append("WHERE BuyID=0")
        Else
            MessageBox.Show("BuyID 0 NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        '------------------------------------------------------------------------------------------------------------------------
        cnEagle = New SqlClient.SqlConnection(fxGetEagleString())
        ' The batch runs once. pbSuccess becomes True only if the server accepts all the appended
        ' statements in this command.
        cmEagle = New SqlClient.SqlCommand(selEagle.ToString, cnEagle)
        '-----------------
        Try
            cnEagle.Open()
            cmEagle.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            ' Errors follow the shared ePOP rules: show the message, rethrow, or silently log.
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("更列印設定_零材料購買證", ex.Message, False)
        Finally
            cnEagle.Close()
        End Try
    End Sub

End Class
