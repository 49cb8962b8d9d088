' Provides item-level price arithmetic, SQL Server existence and login probes, session-key and
' print-setting string codecs, an error-log writer, label lookups and shared enumerations for the
' EagleClass partial class. The price overloads chain: the eight-argument grand total calls the
' discounted subtotal, which in turn takes its base from 算項目_稅前小計. Each price method resets the
' shared pbDataRead flag to False on entry and sets it True only when it accepts its input. The
' print-setting encoder and decoder share one pipe-separated format, and the decoder writes its
' result into class fields rather than returning it.
Imports System.Data.SqlClient

Partial Public Class EagleClass

#Region "Variables, Arrays and Object Reference"

#End Region

#Region "Mathematic Calculation"
    ''' <summary>
    ''' Multiplies the pre-tax subtotal by the discount factor and then by the combined tax factor;
    ''' for example a subtotal of 100 with cDiscount -0.1, cTax 0.06 and cGST 0 gives 100 × 0.9 ×
    ''' 1.06 = 95.4.
    ''' </summary>
    Public Function 算項目_稅後折扣小計(ByVal mCostPrice As Decimal, ByVal mFee As Decimal, ByVal dCharge As Decimal, ByVal dQuantity As Decimal, ByVal cDiscount As Decimal, ByVal cTax As Decimal, ByVal cGST As Decimal) As Decimal
        '  **cDiscount to be like ( -0.xx )
        '  **cTax and cGST to be like ( 0.xx )
        pbDataRead = False
        ' On a rejected input the method shows a message box and returns 0 with pbDataRead still
        ' False, which separates a refusal from a genuine zero total.
        If IsNumeric(cDiscount) And IsNumeric(cTax) And IsNumeric(cGST) Then
            ' A discount of -1 still passes and makes the factor 0, giving a zero total with
            ' pbDataRead True; anything below -1 would turn the factor negative and is refused.
            If cDiscount >= -1 Then
                pbDataRead = True
                ' eTaxType.GOOD is always passed here, so every subtotal from this path uses the
                ' goods tax type.
                Return (算項目_稅前小計(mCostPrice, mFee, dCharge, dQuantity, eTaxType.GOOD) * (1 + cDiscount)) * (1 + cTax + cGST)
            Else
                MessageBox.Show("Discount MUST greater than 100%.", "Calculate After Tax and Discount", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return 0
            End If
        Else
            MessageBox.Show("Discount, Tax and GST MUST be number.", "Calculate After Tax and Discount", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Grand total from the raw item values: the discounted, taxed subtotal plus a flat surcharge
    ''' that is added after tax, so the surcharge itself is never discounted or taxed.
    ''' </summary>
    Public Function 算項目_稅後總額(ByVal mCostPrice As Decimal, ByVal mFee As Decimal, ByVal dCharge As Decimal, ByVal dQuantity As Decimal, ByVal cDiscount As Decimal, ByVal cTax As Decimal, ByVal cGST As Decimal, ByVal mSurcharge As Decimal) As Decimal
        '  **cDiscount to be like ( -0.xx )
        '  **cTax and cGST to be like ( 0.xx )
        pbDataRead = False
        If IsNumeric(mSurcharge) Then
            pbDataRead = True
            ' The inner call resets pbDataRead itself, so the True set just above is overwritten.
            ' If the inner call rejects a discount of -1.5, it returns 0 and leaves the flag
            ' False, and this method then returns the surcharge alone.
            Return 算項目_稅後折扣小計(mCostPrice, mFee, dCharge, dQuantity, cDiscount, cTax, cGST) + mSurcharge
        Else
            MessageBox.Show("Discount, Tax, GST and Surcharge MUST be number.", "Calculate Grand Total", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Overload for a line total that is already extended: for example 200 with discount -0.1, tax
    ''' 0.05, GST 0.01 and surcharge 3 gives 200 × 0.9 = 180, then 180 × 1.06 = 190.8, then 193.8.
    ''' </summary>
    Public Function 算項目_稅後總額(ByVal mExtendedTotal As Decimal, ByVal cDiscount As Decimal, ByVal cTax As Decimal, ByVal cGST As Decimal, ByVal mSurcharge As Decimal) As Decimal
        Dim mTaxedSub As Decimal

        '  **cDiscount to be like ( -0.xx )
        '  **cTax and cGST to be like ( 0.xx )
        pbDataRead = False
        If IsNumeric(mSurcharge) Then
            pbDataRead = True
            ' The discount is applied before tax, matching the order used in 算項目_稅後折扣小計, so both
            ' overloads give the same result for the same base.
            mTaxedSub = (mExtendedTotal * (1 + cDiscount)) * (1 + cTax + cGST)
            Return mTaxedSub + mSurcharge
        Else
            MessageBox.Show("Discount, Tax, GST and Surcharge MUST be number.", "Calculate Grand Total", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Overload for a total that already includes tax, so only the discount factor and the
    ''' surcharge are applied; for example 106 with -0.05 and 2 gives 100.7 + 2 = 102.7.
    ''' </summary>
    Public Function 算項目_稅後總額(ByVal mTaxedTotal As Decimal, ByVal cDiscount As Decimal, ByVal mSurcharge As Decimal) As Decimal
        ' ** cDiscount to be like ( -0.xx )
        pbDataRead = False
        If IsNumeric(mSurcharge) Then
            pbDataRead = True
            Return mTaxedTotal * (1 + cDiscount) + mSurcharge
        Else
            MessageBox.Show("Discount and Surcharge MUST be number.", "Calculate Grand Total", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return 0
        End If
    End Function

#End Region

#Region "Common Checking"

    ''' <summary>
    ''' Reports whether a view or table name can be queried with the connection string from
    ''' fxGetEagleString. It returns True as soon as the query executes, even when no rows come
    ''' back.
    ''' </summary>
    Public Function 檢景物無誤(ByVal sViewName As String) As Boolean
        Dim mConnect As SqlConnection
        Dim mSqlCmd As SqlCommand
        Dim mReader As SqlDataReader
        Dim sSQL As String

        ' The name is concatenated into SQL, so only word characters, dots and square brackets are
        ' accepted. A null name or a name with spaces, quotes or semicolons returns False without
        ' opening a connection.
        If sViewName Is Nothing OrElse Not System.Text.RegularExpressions.Regex.IsMatch(sViewName, "^[\w.\[\]]+$") Then
            Return False
        End If

        mConnect = New SqlConnection(fxGetEagleString)
        ' TOP 1 keeps the probe to a single row at most; only the success of the execution
        ' matters.
        sSQL = "SELECT TOP 1 * FROM " & sViewName
        mSqlCmd = New SqlCommand(sSQL, mConnect)
        Try
            mConnect.Open()
            mReader = mSqlCmd.ExecuteReader
            ' Any failure, whether a bad connection, an unknown object or a permission error,
            ' falls to the Catch and reads as False.
            Return True
        Catch ex As Exception
            Return False
        Finally
            ' The Finally block runs after both Return paths, so the connection is closed whether
            ' or not the probe succeeded.
            mConnect.Close()
        End Try
    End Function
#End Region

#Region "Resue Session ID"

    ''' <summary>
    ''' Builds a key by joining the organization ID and the trimmed parts with underscores. For
    ''' example 12, "frmItem", "", "" gives "12_frmItem", and 12, "frmItem", "Doc", "" gives
    ''' "12_frmItem_Doc". A blank form name yields an empty key.
    ''' </summary>
    Public Function 編散列表匙(ByVal ORGANIZATION_ID As Integer, ByVal sFormName As String, ByVal sControlDocumentName As String, ByVal sSelection As String) As String
        ' ** One of sControlDocumentName or sSelection must be blank. Or One of them can be blank but should all be blank. 
        If Trim(sFormName) = Nothing Then
            Return ""
        Else
            ' In VB, Trim of Nothing returns an empty string, and an empty string compares equal
            ' to Nothing, so both null and whitespace-only arguments count as blank here.
            If Trim(sControlDocumentName) = Nothing And Trim(sSelection) = Nothing Then
                Return ORGANIZATION_ID & "_" & Trim(sFormName)
            Else
                If Trim(sSelection) = Nothing Then
                    Return ORGANIZATION_ID & "_" & Trim(sFormName) & "_" & Trim(sControlDocumentName)
                Else
                    ' If the control document name is blank but the selection is not, its empty
                    ' segment is kept, for example "12_frmItem__Sel".
                    Return ORGANIZATION_ID & "_" & Trim(sFormName) & "_" & Trim(sControlDocumentName) & "_" & Trim(sSelection)
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Same key layout as the Integer overload but led by a user name; the call resolves by the
    ''' type of the first argument. The user name is not trimmed, unlike the other parts.
    ''' </summary>
    Public Function 編散列表匙(ByVal sWindowsUserName As String, ByVal sFormName As String, ByVal sControlDocumentName As String, ByVal sSelection As String) As String
        ' ** One of sControlDocumentName or sSelection must be blank. Or One of them can be blank but should all be blank. 
        If Trim(sFormName) = Nothing Then
            Return ""
        Else
            If Trim(sControlDocumentName) = Nothing And Trim(sSelection) = Nothing Then
                Return sWindowsUserName & "_" & Trim(sFormName)
            Else
                If Trim(sSelection) = Nothing Then
                    Return sWindowsUserName & "_" & Trim(sFormName) & "_" & Trim(sControlDocumentName)
                Else
                    Return sWindowsUserName & "_" & Trim(sFormName) & "_" & Trim(sControlDocumentName) & "_" & Trim(sSelection)
                End If
            End If
        End If
    End Function
#End Region

    Public Function 編最後列印設定值碼(ByVal iDotLeftOffset As Integer, ByVal iDotTopOffset As Integer, ByVal bPortrait As Boolean, ByVal bLandscape As Boolean, ByVal sPrinterName As String) As String
        ' Booleans concatenate as "True" or "False", which CBool reads back in 解讀最後列印設定; for
        ' example 5, -3, True, False, "Printer1" gives "5|-3|True|False|Printer1".
        Return iDotLeftOffset & "|" & iDotTopOffset & "|" & bPortrait & "|" & bLandscape & "|" & sPrinterName
    End Function

    ''' <summary>
    ''' Reads a string made by 編最後列印設定值碼 from the hashtable and loads piLeftOffset, piTopOffset,
    ''' pbPortrait, pbLandscape and psPrinterName from its five fields in order.
    ''' </summary>
    Public Sub 解讀最後列印設定(ByVal sKey As String, ByVal htParameter As Hashtable)
        Dim sData As String = htParameter.Item(sKey)
        ' A missing key gives Nothing, which VB compares equal to "", so an absent entry also
        ' takes the default branch below.
        If sData <> "" Then
            ' Fields are positional: offsets at 0 and 1, orientation flags at 2 and 3, and the
            ' printer name at 4.
            Dim sSeparation() As String = sData.Split("|"c)
            piLeftOffset = CInt(sSeparation(0))
            piTopOffset = CInt(sSeparation(1))
            pbPortrait = CBool(sSeparation(2))
            pbLandscape = CBool(sSeparation(3))
            psPrinterName = sSeparation(4)
        Else
            ' Defaults are zero offsets with landscape on and portrait off, and no printer name.
            piLeftOffset = 0
            piTopOffset = 0
            pbPortrait = False
            pbLandscape = True
            psPrinterName = ""
        End If
    End Sub

    ''' <summary>
    ''' Tests credentials by connecting to the master database of the given server instance, either
    ''' with Windows integrated security or with the SQL login supplied. It returns True only when
    ''' the catalog query returns a row.
    ''' </summary>
    Public Function 查登入許可(ByVal sServerInstanceName As String, ByVal sUserID As String, ByVal sPassword As String, ByVal bLocalAdminLogin As Boolean) As Boolean
        Dim sConString As String
        Dim sSqlStmt As String
        Dim cnSql As SqlConnection
        Dim cmSql As SqlCommand
        Dim drSql As SqlDataReader
        Dim csBuilder As New SqlConnectionStringBuilder

        ' If() replaces null arguments with empty strings because the builder properties do not
        ' take Nothing.
        csBuilder.DataSource = If(sServerInstanceName, "")
        csBuilder.InitialCatalog = "Master"
        ' With integrated security the user ID and password arguments are ignored.
        If bLocalAdminLogin Then
            csBuilder.IntegratedSecurity = True
        Else
            csBuilder.UserID = If(sUserID, "")
            csBuilder.Password = If(sPassword, "")
        End If
        sConString = csBuilder.ConnectionString

        cnSql = New SqlConnection(sConString)
        ' The master database always appears in sysdatabases, so a successful read mainly proves
        ' that the login could connect and query the catalog.
        sSqlStmt = "SELECT filename FROM sysdatabases WHERE name = N'master'"
        cmSql = New SqlCommand(sSqlStmt, cnSql)
        Try
            cnSql.Open()
            drSql = cmSql.ExecuteReader
            If drSql.Read Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        Finally
            cnSql.Close()
        End Try
    End Function

    ''' <summary>
    ''' Appends one line to a yearly error file in the Error folder under
    ''' _APPLICATION_DATA_DIRECTORY. The file name and the line timestamp both use UTC shifted by
    ''' eight hours.
    ''' </summary>
    Public Sub 加程式錯誤至文件檔(ByVal sObjectName As String, ByVal tLogContain As String, Optional ByVal bPopMessage As Boolean = False)
        Dim swErrorLog As System.IO.StreamWriter

        swErrorLog = System.IO.File.AppendText(_APPLICATION_DATA_DIRECTORY & "Error\ErrorLog" & DateTime.UtcNow.AddHours(8).ToString("yyy") & ".txt")
        Try
            ' Each entry has the form "timestamp|object|text" followed by CRLF, so the text of
            ' each entry is separated from its header by pipes.
            swErrorLog.Write(DateTime.UtcNow.AddHours(8).ToString("yyy-MM-dd HH:mm") & "|" & sObjectName & "|" & tLogContain & vbCrLf)
            swErrorLog.Close()
        Catch ex As Exception
            ' A failed write is silent unless the caller asks for a popup.
            If bPopMessage Then
                MsgBox(ex.Message & vbCrLf & "Fail to save Error Log file")
            End If
        Finally
            swErrorLog.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Maps a layout object name to a display label, with the set of labels chosen by report ID
    ''' range. A name that is not listed, or a report ID outside 1 to 49, is returned unchanged.
    ''' </summary>
    Public Function 譯名稱為文字(ByVal sObjectName As String, ByVal iReportID As Integer) As String
        Select Case iReportID
            ' Report IDs 1 to 5 share one label set.
            Case 1 To 5
                Select Case sObjectName
                    Case "infPay"
                        Return "Pay"
                    Case "infIssueDate"
                        Return "Date"
                    Case "infAmount"
                        Return "Amount"
                    Case "infSentence1"
                        Return "Sentence 1"
                    Case "infSentence2"
                        Return "Sentence 2"
                    Case "infCross"
                        Return "Cross 'Or Bearer'"
                    Case "infAccount"
                        Return "Account No"
                    Case "infOrganization"
                        Return "Name"
                    Case "infPhone"
                        Return "Tel No"
                    Case "infRemark"
                        Return "Remark"
                    Case "imgDocumentImageFront"
                        Return "Cheque Image"
                    Case "imgDocumentImageBack"
                        Return "Cheque Back"
                    Case Else
                        Return sObjectName
                End Select
            ' Report IDs 6 to 49 share a second set; "infOrganization" and "infRemark" get
            ' different labels here than in the 1 to 5 range.
            Case 6 To 49
                Select Case sObjectName
                    Case "infTitle"
                        Return "Undelivered"
                    Case "infOrganization"
                        Return "Return To"
                    Case "infAddress"
                        Return "Return Address"
                    Case "infAttention"
                        Return "Attention"
                    Case "infCompany"
                        Return "Mail To"
                    Case "infDestination"
                        Return "Mailing Address"
                    Case "infRemark"
                        Return "Envelope Message"
                    Case "imgLogo"
                        Return "Logo"
                    Case "imgArtisticName"
                        Return "Artistic Name"
                    Case "imgAccreditor"
                        Return "Accreditor"
                    Case "imgCertificationBody"
                        Return "Certification Body"
                    Case "imgTradeMark"
                        Return "Trade Mark"
                    Case Else
                        Return sObjectName
                End Select
            Case Else
                Return sObjectName
        End Select
    End Function


    ''' <summary>
    ''' Returns fixed licence agreement text as a single string, with paragraphs separated by blank
    ''' CRLF lines.
    ''' </summary>
    Public Function 組協議內容() As String
        Return "End User License Agreement" & vbCrLf & _
               "" & vbCrLf & _
               "NOTICE TO ALL USERS: CAREFULLY READ THE FOLLOWING LEGAL AGREEMENT (""AGREEMENT""), FOR THE LICENSE OF LORDATRA BUSINESS SUITE OR LORDATRA BUSINESS SERIES  (""SOFTWARE"") PRODUCED BY CONTOSO LABS (""CONTOSO"")." & vbCrLf & _
               "" & vbCrLf & _
               "BY INSTALLING, COPYING OR OTHERWISE USING THE SOFTWARE, YOU AGREE TO BE BOUND BY THE AGREEMENT OF THE APPLICABLE SOFTWARE. IF YOU DO NOT AGREE TO THIS AGREEMENT, DO NOT INSTALL, COPY OR OTHERWISE USE THE SOFTWARE." & vbCrLf & _
               "" & vbCrLf & _
               "Copyright. The Software or the Software contained in this package or device is protected by Malaysia copyright laws, international treaty provisions, and all other applicable national laws. The Software must be treated like all other copyrighted materials (e.g. books and musical recordings)." & vbCrLf & _
               "" & vbCrLf & _
               "LIMITATIONS ON END USER RIGHTS." & vbCrLf & _
               "(a) You may not modify, translate, reproduce, or transfer the right to use the Software." & vbCrLf & _
               "" & vbCrLf & _
               "(b) You may not resell, sublicense, rent, lease, or lend the Software." & vbCrLf & _
               "" & vbCrLf & _
               "(c) You may not reverse engineer, reverse compile, disassemble, or otherwise attempt to discover the source code of the Software (except to the extent that this restriction is expressly prohibited by law) or create derivative works based on the Software." & vbCrLf & _
               "" & vbCrLf & _
               "(d) You agree that You shall only use the Software in a manner that complies with all applicable laws in the jurisdiction in which You use the Software, including, but not limited to, applicable restrictions concerning copyright and other intellectual property rights." & vbCrLf & _
               "" & vbCrLf & _
               "DISTRIBUTION OF THE SOFTWARE." & vbCrLf & _
               "We allow and encourage all websites, magazines, DVD/CD-ROM vendors, Computer Manufacturers and end-users to copy and distribute the Free or Trial Version Software." & vbCrLf & _
               "" & vbCrLf & _
               "(a) You may not alter, delete or add any files in the distribution archive." & vbCrLf & _
               "" & vbCrLf & _
               "(b) The distribution does not include paid version applications and/or registration key files. In particular, you may not distribute a registered piece of this Software." & vbCrLf & _
               "" & vbCrLf & _
               "(c) No money is charged to the person receiving this Software, beyond reasonable cost of packaging and other overhead." & vbCrLf & _
               "" & vbCrLf & _
               "Warranty Disclaimer. THE SOFTWARE IS MADE AVAILABLE TO YOU ON ""AS IS"" BASIS. NO WARRANTIES, EITHER EXPRESS OR IMPLIED, ARE MADE WITH RESPECT TO THIS SOFTWARE, INCLUDING BUT NOT LIMITED TO THE IMPLIED WARRANTIES OF MERCHANTABILITY AND FITNESS FOR A PARTICULAR PURPOSE AND WARRANTIES FOR NON-INFRINGEMENT OF INTELLECTUAL PROPERTY, AND CONTOSO EXPRESSLY DISCLAIMS ALL WARRANTIES NOT STATED HEREIN. YOU ASSUME THE ENTIRE RISK AS TO THE QUALITY AND PERFORMANCE OF THE SOFTWARE. SHOULD THE SOFTWARE PROVE DEFECTIVE, YOU, AND NOT CONTOSO OR AN AUTHORIZED RESELLER, ASSUME THE ENTIRE COST OF NECESSARY SERVICING, REPAIR, OR CORRECTION. YOUR SOLE REMEDY AND THE ENTIRE LIABILITY OF CONTOSO ARE SET FORTH ABOVE." & vbCrLf & _
               "" & vbCrLf & _
               "No Liability for Consequential Damages. YOU AGREE THAT IN NO EVENT SHALL CONTOSO OR ITS AGENTS BE LIABLE FOR ANY LOSS OF ANTICIPATED PROFITS, LOSS OF DATA, LOSS OF USE, BUSINESS INTERRUPTION, COST OF COVER OR ANY OTHER INDIRECT, INCIDENTAL, SPECIAL, PUNITIVE OR CONSEQUENTIAL DAMAGES WHATSOEVER ARISING OUT OF THE USE OF OR INABILITY TO USE THE SOFTWARE, HOWEVER CAUSED AND ON ANY THEORY OF LIABILITY (WHETHER FOR BREACH OF CONTRACT, TORT (INCLUDING NEGLIGENCE) OR OTHERWISE), EVEN IF CONTOSO HAS BEEN ADVISED OF THE POSSIBILITY OF SUCH DAMAGES. IN NO EVENT WILL CONTOSO BE LIABLE TO YOU FOR DAMAGES IN AN AMOUNT GREATER THAN THE FEES PAID FOR THE USE THE FOREGOING LIMITATIONS APPLY TO THE EXTENT PERMITTED BY APPLICABLE LAWS IN YOUR JURISDICTION." & vbCrLf
    End Function


#Region "Convert "
    ''' <summary>
    ''' Increments the numeric tail of a code laid out as a prefix, an optional two-character
    ''' segment and then digits. For example, with iPrefixLen 3 and iDigitLen 4, "INV0042" gives
    ''' "INV0043"; with bByOrganization set, "INV010042" gives "INV010043".
    ''' </summary>
    Private Function fxNextNumber(ByVal iPrefixLen As Integer, ByVal iDigitLen As Integer, ByVal sPresentNumber As String, ByVal bByOrganization As Boolean) As String
        Const iFixLen As Integer = 2
        Dim iNoFix As Integer
        Dim iNumber As Integer
        Dim sFix, sPrefix As String

        ' iNoFix stays 0 unless bByOrganization is set, which removes the middle segment from both
        ' the length check and the substrings.
        If bByOrganization Then
            iNoFix = iFixLen
        End If

        ' The whole string must be exactly prefix, segment and digits long; any other length skips
        ' the increment.
        If sPresentNumber.Length = iPrefixLen + iNoFix + iDigitLen Then
            sPrefix = sPresentNumber.Substring(0, iPrefixLen)
            sFix = sPresentNumber.Substring(iPrefixLen, iNoFix)
            If IsNumeric(sPresentNumber.Substring(iPrefixLen + iNoFix, iDigitLen)) Then
                iNumber = CInt(sPresentNumber.Substring(iPrefixLen + iNoFix, iDigitLen))
                ' PadLeft only widens the number, so "9999" becomes "10000". The result is then
                ' one character longer, and the next call fails the length check.
                Return sPrefix & sFix & (iNumber + 1).ToString.PadLeft(iDigitLen, "0"c)
            Else
                Return sPresentNumber & "a"
            End If
        Else
            ' When the layout does not match, "a" is appended instead, so the result still differs
            ' from the input.
            Return sPresentNumber & "a"
        End If
    End Function

    ''' <summary>
    ''' Returns "1" or "0" as text for use where a SQL bit literal is expected.
    ''' </summary>
    Public Function fxBoolToBit(ByVal bBoolean As Boolean) As String
        If bBoolean Then
            Return "1"
        Else
            Return "0"
        End If
    End Function


#End Region

#Region "Enumate"
    ''' <summary>
    ''' 算項目_稅後折扣小計 passes GOOD when it calls 算項目_稅前小計.
    ''' </summary>
    Public Enum eTaxType
        GOOD
        SERVICE
    End Enum

    Public Enum ePOP
        ALL
        NONE
        DATA
        SQL
        SYSTEM
        THROW_EX
    End Enum

    Public Enum eBoolean
        All
        Yes
        No
    End Enum

    Public Enum eByInteger
        BILL_ID
        BILL_INST_ID
        RECEIVE_INST_ID
        PURHASE_INST_ID
        INVOICE_ID
        INVOICE_INST_ID
        DELIVERY_INST_ID
        ORDER_INST_ID
    End Enum

    Public Enum eDatabaseAccess
        DataReader
        DenyDataReader
        DataWriter
        DenyDataWriter
        SecurityAdmin
        AccessAdmin
    End Enum

    Public Enum eDecimal
        QUANTITY
        MATERIAL_QUANTITY
        PRODUCT_QUANTITY
        CURRENCY
        SMALLER_UNIT
        UNIT_PRICE
        UNIT_COST
        PERCENT
        EXCHANGE_RATE
    End Enum

    Public Enum eDone
        STANDARD
        CLEAR
        COLLECTION
        DISCREPANCY_CLEAR
        INST_BILL
        INST_CLEAR
        INST_INVOICED
        PAYMENT
        VARIANCE_CLEAR
    End Enum

    Public Enum eExist
        LEAD_ID
        EMPLOYEE_ID
        FORM_NAME_FILE
        FULL_NAME
        ITEM_BARCODE
        ITEM_CODE
        ITEM_NAME_NO
        MATERIAL_ID
        MENU_TEXT
        OFFER_ID
        PRODUCT_ID
        QUOTE_ID
        RECEIVE_ID
        REPORT_ID
        SOFTWARE_ID
        USER_NAME
        WEB_ID
    End Enum

    Public Enum eGetBoolean
        STANDARD
        BILLED
        BILL_AFTER_INST_CLEAR
        CHEQUE_BOOK
        CLEARED
        COLLECTION_DONE
        COMMON_HELP
        INVOICE_AFTER_INST_CLEAR
        INVOICED
        PAYMENT_DONE
        PRINTED
        TO_CREDIT
        TO_DEBIT
    End Enum

    Public Enum eGetDecimal
        INST_AMOUNT
        INST_PAID
        INST_RECEIVED
    End Enum

    Public Enum eGetInteger
        LEAD_ID
        ADDRESS_FORMAT
        BANK_ID
        COMPANY_ID
        CURRENCY_ID
        CUSTOMER_ID
        EMPLOYEE_ID
        ITEM_ID
        MATERIAL_ID
        ORGANIZATION_ID
        PERSON_ID
        PRODUCT_ID
        REMIT_ID
        SUPPLIER_ID
    End Enum

    Public Enum eGetString
        KEY
        BARCODE
        COMPANY_BRANCH
        COMPANY_NAME
        COMPANY_NAME_BRANCH
        CURRENCY_NAME
        FORM_FILE
        FORM_NAME
        ITEM_NAME
        ITEM_NO
        LOCATION_CONTACT
        MAIL_ADDRESS
        PAD_URL
        SYMBOL
        UNIT_NAME
        USER_NAME
        WEB_TITLE
    End Enum

    Public Enum eLanguage
        English
        TraditionalChinese
        SimplifiedChinese
    End Enum

    Public Enum eProcess
        INITIAL
    End Enum

    Public Enum eRow
        First
        Previous
        ''' <summary>
        ''' Next is a VB keyword, so the member name is bracketed.
        ''' </summary>
        [Next]
        SecondLast
        Last
    End Enum

    Public Enum eStarted
        STANDARD
        BILL
        CLEAR
        COLLECTION
        DELIVERY
        INVENTORY
        INVOICE
        OFFER
        PAYMENT
        RECEIVE
        QUOTE
    End Enum

    ''' <summary>
    ''' Member names mirror table names, including the lower-case sysusers. Members take default
    ''' values counting up from 0, so inserting a member changes the numeric value of every member
    ''' after it.
    ''' </summary>
    Public Enum eTable
        ACCOUNT
        ACCOUNTTYPE
        AUTONUMBER
        BANK
        CATEGORY
        CITY
        CHARGE
        COMMUNICATION
        COMPANY
        COUNTRY
        CURRENCY
        CUSTOMER
        CUSTOMERINVOICE
        CUSTOMERINVOICEINSTRUCTION
        CUSTOMERORDER
        CUSTOMERORDERINSTRUCTION
        CUSTOMERPAGE
        DELIVERYORDER
        DELIVERYORDERINSTRUCTION
        DEPARTMENT
        DEVICE
        DIRECTORYCONTENT
        DIRECTORYLIST
        DIRECTORYRECORD
        DISCOUNT
        DOCUMENT
        EMPLOYEE
        FEE
        FIELD
        FOREX
        FORM
        GENDER
        GST
        HELPTIP
        INCHARGE
        INSTALMENT
        ITEM
        JOBPOSITION
        JOBTITLE
        LANGUAGE
        MAILSERVER
        MATERIAL
        MATERIALBUY
        MATERIALBUYINSTRUCTION
        MATERIALRECEIVE
        MATERIALRECEIVEINSTRUCTION
        OFFER
        ''' <summary>
        ''' Optional is a VB keyword, so the member name is bracketed.
        ''' </summary>
        [OPTIONAL]
        ORGANIZATION
        PAGE
        PAYMENT
        PAYMENTVOUCHER
        PRINTSETTING
        PERSON
        PRODUCT
        PRODUCTCONTENT
        PRODUCTPAGE
        PRODUCTSALE
        PRODUCTSALEINSTRUCTION
        PRODUCTSTORE
        PURCHASEORDER
        PURCHASEORDERINSTRUCTION
        QUOTATION
        RECEIPT
        REMITTANCE
        REPORT
        REPORTTYPE
        SALUTE
        SHIP
        SOFTWARE
        SOFTWARERECORD
        SOFTWARESITELIST
        STATE
        SUPPLIER
        SUPPLIERBILL
        SUPPLIERBILLINSTRUCTION
        SURCHARGE
        sysusers
        TAX
        TRANSACT
        TRANSLATE
        UNIT
        UNITCOST
        UNITPRICE
        USERLEVEL
        VOUCHER
        WAREHOUSE
    End Enum

    Public Enum eUpdate
        All
        Basic
        Main
        REPORT_ID
    End Enum
#End Region

End Class
