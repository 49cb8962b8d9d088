' Builds and reads the settings tables that the print, login and licensing code passes around as
' Hashtables, mostly filled from SQL Server through one DataSet per call. Layout entries are keyed
' by report object name and hold a pipe-separated string of position, size, font and visibility
' fields. The letterhead reader and the report-object reader both produce that same eleven-field
' layout, so a caller can pass one table through both. Each database method uses its own
' connection from fxGetEagleString, shows a message box on failure instead of raising, and closes
' the connection in Finally; the functions still return whatever they collected. The class also
' writes print settings to a text file, builds a default configuration table, counts licensed
' modules and computes a pre-tax line total.
Imports System
Imports System.Data
Imports System.Collections
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Collections.Generic

Partial Public Class EagleClass


    ''' <summary>
    ''' Reads the letterhead layout rows for one organization into the given table and returns that
    ''' same table. Left and top are shifted by the caller's offsets and clamped at 0. For example,
    ''' DotLeft 10 with offset -25 gives -15, which is stored as 0; with offset 5 it gives 15.
    ''' </summary>
    Public Function 維散列表_箋頭設定(ByVal htReportObjectSetting As Hashtable, ByVal ORGANIZATION_ID As Int32, _
                                      ByVal iDotLeftOffset As Int32, ByVal iDotTopOffset As Int32) As Hashtable

        Dim iWidth As Int32
        Dim iHeight As Int32
        Dim sCommandText As String
        Dim dataAdapter As SqlDataAdapter
        Dim dsTable As DataSet
        Dim dataRow As DataRow

        ' 讀組織標誌尺寸 runs before any row is processed. The image cases in the Select below then take
        ' width and height from the pi fields instead of from the row's DotWidth and DotHeight.
        Dim DBConnection As New SqlConnection(fxGetEagleString)
        讀組織標誌尺寸(ORGANIZATION_ID)
        ' The inner Try reports query or conversion errors in a message box, so rows added before
        ' a failure stay in the returned table. The outer Finally closes the connection in every
        ' case.
        Try
            Try
                ' ReportID 3000 selects the letterhead rows. DocumentID is not filtered, so rows
                ' for every document of that report are read, and a later row for the same
                ' ReportObject replaces an earlier one.
                sCommandText = "SELECT * FROM PrintSetting WHERE OrganizationID=@OrganizationID AND ReportID =3000"
                dataAdapter = New SqlDataAdapter(sCommandText, DBConnection)
                dataAdapter.SelectCommand.Parameters.AddWithValue("@OrganizationID", ORGANIZATION_ID)
                dsTable = New DataSet
                dataAdapter.Fill(dsTable, "dtLetterHead")
                For Each dataRow In dsTable.Tables("dtLetterHead").Rows
                    Select Case CStr(dataRow("ReportObject"))
                        Case "imgLogo"
                            iWidth = piLogoWidth
                            iHeight = piLogoHeight
                        Case "imgArtisticName"
                            iWidth = piArtisticNameWidth
                            iHeight = piArtisticNameHeight
                        Case "imgAccreditor"
                            iWidth = piAccreditorWidth
                            iHeight = piAccreditorHeight
                        Case "imgCertificationBody"
                            iWidth = piCertificationBodyWidth
                            iHeight = piCertificationBodyHeight
                        Case "imgTradeMark"
                            iWidth = piTradeMarkWidth
                            iHeight = piTradeMarkHeight
                        Case Else
                            iWidth = CInt(dataRow("DotWidth"))
                            iHeight = CInt(dataRow("DotHeight"))
                    End Select
                    ' Hashtable.Add throws on an existing key, so any entry already present for
                    ' this object is removed first and the row's values replace it.
                    If htReportObjectSetting IsNot Nothing Then
                        If htReportObjectSetting.ContainsKey(dataRow("ReportObject")) Then
                            htReportObjectSetting.Remove(dataRow("ReportObject"))
                        End If
                    End If

                    sTEMP = CStr(dataRow("ReportObject"))

                    ' The value holds, in order, left, top, width, height, font name, font size,
                    ' font style code, font color, alignment, decimal places and show flag, joined
                    ' with |. A DBNull in any column makes CStr or CInt throw, and the Catch then
                    ' stops processing further rows.
                    htReportObjectSetting.Add(dataRow("ReportObject"), _
                        CStr(IIf(CInt(dataRow("DotLeft")) + iDotLeftOffset < 0, 0, CInt(dataRow("DotLeft")) + iDotLeftOffset)) & "|" & _
                        CStr(IIf(CInt(dataRow("DotTop")) + iDotTopOffset < 0, 0, CInt(dataRow("DotTop")) + iDotTopOffset)) & "|" & _
                        iWidth & "|" & _
                        iHeight & "|" & _
                        CStr(dataRow("FontName")) & "|" & _
                        CStr(dataRow("FontSize")) & "|" & _
                        CStr(dataRow("FontStyleCode")) & "|" & _
                        CStr(dataRow("FontColor")) & "|" & _
                        CStr(dataRow("Alignment")) & "|" & _
                        CStr(dataRow("DecimalPlace")) & "|" & _
                        CStr(dataRow("ShowObject")))
                Next

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Maintain Print Setting Letterhead"))
            End Try
        Finally
            DBConnection.Close()
        End Try
        Return htReportObjectSetting
    End Function
    ''' <summary>
    ''' Adds layout entries for the five image blob fields found on the given report, using each
    ''' object's current Left and Top and the pi sizes. Other report objects are ignored, and table
    ''' keys for images not on the report are left as they were. Entries follow the letterhead
    ''' layout with an empty font name, color and alignment, zero font size, style and decimals, and
    ''' the show flag set to True.
    ''' </summary>
    Public Function 維散列表_標誌報告物件設定(ByVal htReportObjectSetting As Hashtable, _
                                             ByVal ORGANIZATION_ID As Int32, ByVal rptTargetReport As ReportDocument) As Hashtable
        Dim boBlobFieldObject As BlobFieldObject
        Dim rObject As ReportObject

        讀組織標誌尺寸(ORGANIZATION_ID)

        ' There is no Try here, so an exception from the report definition or from Add reaches the
        ' caller.
        For Each rObject In rptTargetReport.ReportDefinition.ReportObjects
            If rObject.Kind = ReportObjectKind.BlobFieldObject Then
                boBlobFieldObject = CType(rObject, BlobFieldObject)
                With boBlobFieldObject
                    Select Case .Name
                        Case "imgLogo"
                            ' Removing the key first keeps Add from throwing when the key already
                            ' exists. The same pattern repeats for each image name below.
                            If htReportObjectSetting IsNot Nothing Then
                                If htReportObjectSetting.ContainsKey("imgLogo") Then
                                    htReportObjectSetting.Remove("imgLogo")
                                End If
                            End If
                            htReportObjectSetting.Add(.Name, .Left & "|" & .Top & "|" & piLogoWidth & "|" & piLogoHeight & "||0|0|||0|True")
                        Case "imgArtisticName"
                            If htReportObjectSetting IsNot Nothing Then
                                If htReportObjectSetting.ContainsKey("imgArtisticName") Then
                                    htReportObjectSetting.Remove("imgArtisticName")
                                End If
                            End If
                            htReportObjectSetting.Add(.Name, .Left & "|" & .Top & "|" & piArtisticNameWidth & "|" & piArtisticNameHeight & "||0|0|||0|True")
                        Case "imgAccreditor"
                            If htReportObjectSetting IsNot Nothing Then
                                If htReportObjectSetting.ContainsKey("imgAccreditor") Then
                                    htReportObjectSetting.Remove("imgAccreditor")
                                End If
                            End If
                            htReportObjectSetting.Add(.Name, .Left & "|" & .Top & "|" & piAccreditorWidth & "|" & piAccreditorHeight & "||0|0|||0|True")
                        Case "imgCertificationBody"
                            If htReportObjectSetting IsNot Nothing Then
                                If htReportObjectSetting.ContainsKey("imgCertificationBody") Then
                                    htReportObjectSetting.Remove("imgCertificationBody")
                                End If
                            End If
                            htReportObjectSetting.Add(.Name, .Left & "|" & .Top & "|" & piCertificationBodyWidth & "|" & piCertificationBodyHeight & "||0|0|||0|True")
                        Case "imgTradeMark"
                            If htReportObjectSetting IsNot Nothing Then
                                If htReportObjectSetting.ContainsKey("imgTradeMark") Then
                                    htReportObjectSetting.Remove("imgTradeMark")
                                End If
                            End If
                            htReportObjectSetting.Add(.Name, .Left & "|" & .Top & "|" & piTradeMarkWidth & "|" & piTradeMarkHeight & "||0|0|||0|True")
                    End Select
                End With

            End If
        Next

        Return htReportObjectSetting
    End Function
    ''' <summary>
    ''' Writes one organization's print settings for a report and document to a text file. The file
    ''' starts with a "Version : " header line, followed by one pipe-separated line of seventeen
    ''' columns per row; the cbxPrinter row is skipped. When no row matches, the existing file is
    ''' left untouched.
    ''' </summary>
    Public Sub 寫至字串文件_列印設定(ByVal ORGANIZATION_ID As Int32, ByVal iReportID As Int32, ByVal iDocumentID As Int32, _
                                    ByVal pathTextFile As String, ByVal sVersion As String)
        Dim sCommandText As String
        Dim dataAdapter As SqlDataAdapter
        Dim dsTable As DataSet
        Dim dataRow As DataRow
        Dim sLineEntity As String

        ' The flag is cleared first so that a failure anywhere below leaves it False. It becomes
        ' True only after the file has been written and closed.
        pbFileWrite = False

        Dim DBConnection As New SqlConnection(fxGetEagleString)
        sCommandText = "SELECT * FROM PrintSetting WHERE OrganizationID=@OrganizationID" & _
            " AND ReportID=@ReportID" & _
            " AND DocumentID=@DocumentID"
        dataAdapter = New SqlDataAdapter(sCommandText, DBConnection)
        dataAdapter.SelectCommand.Parameters.AddWithValue("@OrganizationID", ORGANIZATION_ID)
        dataAdapter.SelectCommand.Parameters.AddWithValue("@ReportID", iReportID)
        dataAdapter.SelectCommand.Parameters.AddWithValue("@DocumentID", iDocumentID)
        dsTable = New DataSet

        Dim swText As System.IO.StreamWriter       '檔案串流寫入器的參照  

        Try
            dataAdapter.Fill(dsTable, "dtPrintSetting")
            If dsTable.Tables("dtPrintSetting").Rows.Count > 0 Then
                ' The file is replaced rather than appended to, so it holds only this run's
                ' settings.
                If System.IO.File.Exists(pathTextFile) = True Then
                    System.IO.File.Delete(pathTextFile)
                End If
                swText = System.IO.File.CreateText(pathTextFile)
                swText.WriteLine("Version : " & sVersion)   '寫入一般文件  

                For Each dataRow In dsTable.Tables("dtPrintSetting").Rows
                    If CStr(dataRow("ReportObject")) <> "cbxPrinter" Then
                        sLineEntity = CStr(dataRow("ReportID")) & "|" & CStr(dataRow("DocumentID")) & "|" & _
                        CStr(dataRow("ReportObject")) & "|" & CStr(dataRow("ReportObjectName")) & "|" & _
                        CStr(dataRow("DotLeft")) & "|" & CStr(dataRow("DotTop")) & "|" & _
                        CStr(dataRow("DotWidth")) & "|" & CStr(dataRow("DotHeight")) & "|" & _
                        CStr(dataRow("FontName")) & "|" & CStr(dataRow("FontSize")) & "|" & _
                        CStr(dataRow("FontStyleCode")) & "|" & CStr(dataRow("FontColor")) & "|" & _
                        CStr(dataRow("Alignment")) & "|" & CStr(dataRow("DecimalPlace")) & "|" & _
                        CStr(dataRow("ObjectType")) & "|" & CStr(dataRow("ShowObject")) & "|" & CStr(dataRow("BackPage"))
                        swText.WriteLine(sLineEntity)
                    End If
                Next
                swText.Close()
                pbFileWrite = True
            Else
                pbFileWrite = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Maintain Print Setting printer setting"))
        Finally
            DBConnection.Close()
            ' Closing here also releases the file when writing fails midway. Closing a
            ' StreamWriter that is already closed has no effect.
            If swText IsNot Nothing Then swText.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the organization's Optional rows into a new table keyed by OptionKey, holding the raw
    ''' OptionValue. A duplicate key makes Add throw; the Catch reports it, and the table keeps only
    ''' the rows read before it. A query failure returns an empty table.
    ''' </summary>
    Public Function 讀至散列表_選擇(ByVal ORGANIZATION_ID As Int32) As Hashtable
        Dim sCommandText As String
        Dim dataAdapter As SqlDataAdapter
        Dim dsTable As DataSet
        Dim dataRow As DataRow

        Dim htOptional As New Hashtable

        Dim DBConnection As New SqlConnection(fxGetEagleString)
        sCommandText = "SELECT * FROM Optional WHERE OrganizationID=@OrganizationID"
        dataAdapter = New SqlDataAdapter(sCommandText, DBConnection)
        dataAdapter.SelectCommand.Parameters.AddWithValue("@OrganizationID", ORGANIZATION_ID)
        dsTable = New DataSet
        Try
            dataAdapter.Fill(dsTable, "dtOptional")
            For Each dataRow In dsTable.Tables("dtOptional").Rows
                htOptional.Add(dataRow("OptionKey"), dataRow("OptionValue"))
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Read Option to Hashtable"))
        Finally
            DBConnection.Close()
        End Try
        Return htOptional
    End Function
    ''' <summary>
    ''' Builds a default configuration table from fixed values plus the given machine, instance and
    ''' database names. Every module license flag is set to "True" and every setup-progress flag to
    ''' "False". Install Date is today and Trial Expiry is 30 days later, both formatted yyy-MM-dd.
    ''' Server Name receives the computer name.
    ''' </summary>
    Public Function 創散列表_結構(ByVal sComputerName As String, ByVal sInstanceName As String, _
                                  ByVal sDatabase As String) As Hashtable
        Dim Config As New Hashtable
        With Config
            .Clear()
            .Add("Name", "LORDATRA Business Suite 2")
            .Add("Version", _Version.Trim)
            .Add("VerValue", _VerValue.ToString)

            .Add("SQL Server", "2008 R2")
            .Add("Series", "Eagle 2")
            .Add("Copyright", "Northwind Systems. All rights reserved")
            .Add("WebSite", "www.northwind-systems.example")
            .Add("Edition", "Basic")
            .Add("License", "Trial")
            .Add("License Type", "Device")
            .Add("Trial Expiry", Today.AddDays(30).ToString("yyy-MM-dd"))
            .Add("License Date", "2010-01-01")
            .Add("Install Date", Today.ToString("yyy-MM-dd"))
            .Add("Demo", "False")
            .Add("Client", "True")
            .Add("Database Engine Installed", "False")
            .Add("Login Setup", "False")
            .Add("Database Attached", "False")
            .Add("User Setup", "False")
            .Add("Initial Setup", "False")
            .Add("Computer Name", sComputerName)
            .Add("Server Name", sComputerName)
            .Add("Instance Name", sInstanceName)
            .Add("Database", sDatabase)

            .Add("Purchasing2Lic", "True")
            .Add("Invoicing2Lic", "True")
            .Add("Inventory2Lic", "True")
            .Add("ProductSale2Lic", "True")
            .Add("FinanceTool2Lic", "True")
            .Add("Contact2Lic", "True")

        End With
        Return Config
    End Function

    ''' <summary>
    ''' Every branch, including the fallback, returns 9, so the result is the same whatever the Name
    ''' entry holds.
    ''' </summary>
    Public Function 取程式產品證(ByVal htConfig As Hashtable) As Int32

        Select Case CStr(htConfig("Name"))
            Case "LORDATRA Purchasing 2"
                Return 9
            Case "LORDATRA Invoicing 2"
                Return 9
            Case "LORDATRA Inventory 2"
                Return 9
            Case Else
                Return 9
        End Select
    End Function
    ''' <summary>
    ''' Returns True only when exactly one of the six module license flags converts to True. With
    ''' the defaults from 創散列表_結構 all six are "True", so the count is 6 and the result is False.
    ''' With only Inventory2Lic set to "True", the count is 1 and the result is True. A missing key
    ''' yields Nothing, which CBool reads as False.
    ''' </summary>
    Public Function 查是單模組(ByVal htConfig As Hashtable) As Boolean
        Dim iMethodCount As Int32
        If CBool(htConfig("Purchasing2Lic")) Then
            iMethodCount += 1
        End If
        If CBool(htConfig("Invoicing2Lic")) Then
            iMethodCount += 1
        End If
        If CBool(htConfig("Inventory2Lic")) Then
            iMethodCount += 1
        End If
        If CBool(htConfig("ProductSale2Lic")) Then
            iMethodCount += 1
        End If
        If CBool(htConfig("FinanceTool2Lic")) Then
            iMethodCount += 1
        End If
        If CBool(htConfig("Contact2Lic")) Then
            iMethodCount += 1
        End If
        If iMethodCount = 1 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Loads the menu entries a login may see, keyed by FormFile with MenuText as the value. A form
    ''' is included when at least one module column is at or below the matching supplied level. For
    ''' example, iInvoicing 1 admits a form whose Invoicing is 1, even when its Purchasing of 3
    ''' exceeds an iPurchasing of 2.
    ''' </summary>
    Public Function 讀至散列表_登入級別菜單(ByVal iPurchasing As Int32, ByVal iInvoicing As Int32, ByVal iInventory As Int32, _
                     ByVal iProductSale As Int32, ByVal iFinanceTool As Int32, ByVal iContact As Int32, ByVal bIsGlobal As Boolean) As Hashtable
        Dim sCommandText As String
        Dim dataAdapter As SqlDataAdapter
        Dim dsTable As DataSet
        Dim dataRow As DataRow

        Dim htMenu As New Hashtable
        Dim DBConnection As New SqlConnection(fxGetEagleString)
        ' Rows with an empty or "-" MenuText are excluded in both queries. When bIsGlobal is
        ' False, only forms with IsGlobal = 0 are also admitted.
        If bIsGlobal Then
            sCommandText = "SELECT FormFile, MenuText FROM Form WHERE MenuText <>'' AND MenuText <>'-' AND (Purchasing <= @Purchasing" & _
                          " OR invoicing <=@Invoicing" & _
                          " OR Inventory <=@Inventory" & _
                          " OR ProductSale <=@ProductSale" & _
                          " OR FinanceTool <=@FinanceTool" & _
                          " OR Contact <=@Contact" & " )"
        Else
            sCommandText = "SELECT FormFile, MenuText FROM Form WHERE MenuText <>'' AND MenuText <>'-' AND IsGlobal =0 AND (Purchasing <= @Purchasing" & _
                          " OR invoicing <=@Invoicing" & _
                          " OR Inventory <=@Inventory" & _
                          " OR ProductSale <=@ProductSale" & _
                          " OR FinanceTool <=@FinanceTool" & _
                          " OR Contact <=@Contact" & " )"
        End If
        dataAdapter = New SqlDataAdapter(sCommandText, DBConnection)
        dataAdapter.SelectCommand.Parameters.AddWithValue("@Purchasing", iPurchasing)
        dataAdapter.SelectCommand.Parameters.AddWithValue("@Invoicing", iInvoicing)
        dataAdapter.SelectCommand.Parameters.AddWithValue("@Inventory", iInventory)
        dataAdapter.SelectCommand.Parameters.AddWithValue("@ProductSale", iProductSale)
        dataAdapter.SelectCommand.Parameters.AddWithValue("@FinanceTool", iFinanceTool)
        dataAdapter.SelectCommand.Parameters.AddWithValue("@Contact", iContact)
        dsTable = New DataSet
        Try
            dataAdapter.Fill(dsTable, "dtMenu")
            For Each dataRow In dsTable.Tables("dtMenu").Rows
                ' A duplicate FormFile makes Add throw; the error is shown under the Login
                ' caption, and the rows read so far are returned.
                htMenu.Add(dataRow("FormFile"), dataRow("MenuText"))
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Login")
        Finally
            DBConnection.Close()
        End Try

        Return htMenu
    End Function
    ''' <summary>
    ''' Loads the organization's user texts keyed by "lbl" plus ControlName, so a ControlName of
    ''' Customer yields the key lblCustomer. A DBNull UserText or a duplicate key throws, and the
    ''' Catch ends the load with the rows read so far.
    ''' </summary>
    Public Function 讀至散列表_用戶翻譯(ByVal ORGANIZATION_ID As Int32) As Hashtable
        Dim sCommandText As String
        Dim dataAdapter As SqlDataAdapter
        Dim dsTable As DataSet
        Dim dataRow As DataRow

        Dim htTranslate As New Hashtable

        Dim DBConnection As New SqlConnection(fxGetEagleString)

        Try
            sCommandText = "SELECT 'lbl' + ControlName AS TextObjectName, UserText FROM Translate WHERE OrganizationID=@OrganizationID"
            dataAdapter = New SqlDataAdapter(sCommandText, DBConnection)
            dataAdapter.SelectCommand.Parameters.AddWithValue("@OrganizationID", ORGANIZATION_ID)
            dsTable = New DataSet
            dataAdapter.Fill(dsTable, "dtUserTranslate")
            For Each dataRow In dsTable.Tables("dtUserTranslate").Rows
                htTranslate.Add(dataRow("TextObjectName"), CStr(dataRow("UserText")))
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Read user Translation to Hashtable"))
        Finally
            DBConnection.Close()
        End Try

        Return htTranslate
    End Function
    ''' <summary>
    ''' Computes a line total before tax, where dCharge is a fraction added to 1. For goods the fee
    ''' is added before the charge: cost 100, fee 10, charge 0.05 and quantity 2 give 110 × 1.05 × 2
    ''' = 231. For services only the cost is raised by the charge and the fee is added after: (100 ×
    ''' 1.05 + 10) × 2 = 230.
    ''' </summary>
    Public Function 算項目_稅前小計(ByVal mCostPrice As Decimal, ByVal mFee As Decimal, ByVal dCharge As Decimal, ByVal dQuantity As Decimal, _
                                Optional ByVal eTaxFor As eTaxType = eTaxType.GOOD) As Decimal

        ' pbDataRead tells the caller whether a total was computed. It stays False for a negative
        ' quantity, which returns 0. It is True for any quantity of zero or more, including an
        ' unrecognised tax type, which also returns 0.
        pbDataRead = False
        If IsNumeric(mCostPrice) And IsNumeric(mFee) And IsNumeric(dCharge) And IsNumeric(dQuantity) Then
            If dQuantity >= 0 Then
                pbDataRead = True
                Select Case eTaxFor
                    Case eTaxType.GOOD
                        Return (mCostPrice + mFee) * (1 + dCharge) * dQuantity
                    Case eTaxType.SERVICE
                        Return (mCostPrice * (1 + dCharge) + mFee) * dQuantity
                    Case Else
                        Return 0
                End Select
            Else
                Return 0
            End If
        Else
            MessageBox.Show("Cost/Price, Fee, Charge and Quantity MUST be number.", "Calculate Extended", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return 0
        End If
    End Function

End Class
