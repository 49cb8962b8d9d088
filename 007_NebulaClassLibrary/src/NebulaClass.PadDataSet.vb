' Copies a description record held in a DataSet, one table per section, into the shared uPAD
' structure and reports the outcome through pbSuccess and psMessage. Each section reads only the
' first row of its table and sits in its own Try block, so a missing table, row or required column
' in one section adds a fixed phrase to psMessage without stopping the sections after it. Some
' section failures also set uPAD.Missing_Critical_Information, which is cleared at the start of
' each pass. The shared row variable rwRow is reused by every section, and callers read uPAD,
' pbSuccess and psMessage only after the call returns.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports System.Math
Imports System.Management


Partial Public Class NebulaClass

    ''' <summary>
    ''' Fills uPAD from dsDataset section by section in a fixed order: header, company, contact,
    ''' support, program, file, expiry, English text, application URLs, download URLs, permissions,
    ''' affiliates, presence flags and the ASP block. A section that fails keeps the assignments it
    ''' made before the failing read. Fields it never reached are either given the defaults in its
    ''' Catch or left holding earlier values. pbSuccess becomes True only if the whole pass reaches
    ''' its end without an exception escaping to the outer Catch. psMessage can still list section
    ''' problems even when pbSuccess ends up True.
    ''' </summary>
    Public Sub 讀全PAD數據集(ByVal dsDataset As DataSet)
        ' Both results are reset first, so a caller never sees a success flag or message text left
        ' over from an earlier call, whichever path the method takes.
        pbSuccess = False
        psMessage = ""

        ' With no DataSet nothing in uPAD is touched at all, and the Else branch reports the
        ' problem.
        If Not (dsDataset Is Nothing) Then
            Try
                ' Cleared once per pass and only ever set back to True by the company, contact,
                ' program, file, English, application URL and download URL sections. Failures in
                ' the header, support, expiry, permission and affiliate sections leave it alone.
                uPAD.Missing_Critical_Information = False

                'PAD HEADER INFORMATION
                Try
                    ' DataTableCollection returns Nothing for a table name it does not hold, so an
                    ' absent table makes the .Rows access throw and lands in the Catch. An empty
                    ' table throws on Rows(0) the same way. Only the first row is read and any
                    ' further rows are ignored. The same three outcomes apply to every section
                    ' below that uses this pattern.
                    rwRow = dsDataset.Tables("MASTER_PAD_VERSION_INFO").Rows(0)
                    uPAD.MASTER_PAD_VERSION = rwRow("MASTER_PAD_VERSION")
                    uPAD.MASTER_PAD_EDITOR = rwRow("MASTER_PAD_EDITOR")
                    uPAD.MASTER_PAD_INFO = rwRow("MASTER_PAD_INFO")
                Catch ex As Exception
                    ' All three header fields are blanked together, even if some were read before
                    ' the failure, so the header is either complete or empty. This section does
                    ' not set Missing_Critical_Information.
                    uPAD.MASTER_PAD_VERSION = ""
                    uPAD.MASTER_PAD_EDITOR = ""
                    uPAD.MASTER_PAD_INFO = ""
                    psMessage = psMessage & "PAD Editor Data Incomplete/Error. "
                End Try

                'Robosoft
                If dsDataset.Tables.Contains("RoboSoft") Then
                    uPAD.By_Robosoft = True
                Else
                    uPAD.By_Robosoft = False
                End If

                'COMPANY INFORMATION
                Try
                    ' Company_Name and Company_WebSite_URL are read without a column check, so a
                    ' table lacking either one throws into the Catch. The address columns in
                    ' between are optional and fall back to empty strings.
                    rwRow = dsDataset.Tables("Company_Info").Rows(0)
                    uPAD.Company_Name = rwRow("Company_Name")
                    ' rwRow.Table is the table the row came from, so this tests the table's schema
                    ' rather than the row's value. A column that is present but empty is copied as
                    ' it stands; only an absent column gets the empty-string default.
                    If rwRow.Table.Columns.Contains("Address_1") Then
                        uPAD.Address_1 = rwRow("Address_1")
                    Else
                        uPAD.Address_1 = ""
                    End If
                    If rwRow.Table.Columns.Contains("Address_2") Then
                        uPAD.Address_2 = rwRow("Address_2")
                    Else
                        uPAD.Address_2 = ""
                    End If
                    If rwRow.Table.Columns.Contains("City_Town") Then
                        uPAD.City_Town = rwRow("City_Town")
                    Else
                        uPAD.City_Town = ""
                    End If
                    If rwRow.Table.Columns.Contains("State_Province") Then
                        uPAD.State_Province = rwRow("State_Province")
                    Else
                        uPAD.State_Province = ""
                    End If
                    If rwRow.Table.Columns.Contains("Zip_Postal_Code") Then
                        uPAD.Zip_Postal_Code = rwRow("Zip_Postal_Code")
                    Else
                        uPAD.Zip_Postal_Code = ""
                    End If
                    If rwRow.Table.Columns.Contains("Country") Then
                        uPAD.Country = rwRow("Country")
                    Else
                        uPAD.Country = ""
                    End If
                    ' This required read comes last. If the column is missing, every address field
                    ' above has already been assigned and keeps its value, while the Catch below
                    ' only records the problem.
                    uPAD.Company_WebSite_URL = rwRow("Company_WebSite_URL")
                Catch ex As Exception
                    ' Unlike the header section, nothing is reset here. Fields after the failing
                    ' read keep whatever an earlier call left in uPAD, and the missing-data flag
                    ' marks the record as incomplete.
                    psMessage = psMessage & "Company Information Incomplete/Error. "
                    uPAD.Missing_Critical_Information = True
                End Try

                'CONTACT INFORMATION
                Try
                    ' All six contact columns are required. A missing one stops the assignments at
                    ' that point, so earlier author or contact fields may already be set while
                    ' later ones keep older values.
                    rwRow = dsDataset.Tables("Contact_Info").Rows(0)
                    uPAD.Author_First_Name = rwRow("Author_First_Name")
                    uPAD.Author_Last_Name = rwRow("Author_Last_Name")
                    uPAD.Author_Email = rwRow("Author_Email")
                    uPAD.Contact_First_Name = rwRow("Contact_First_Name")
                    uPAD.Contact_Last_Name = rwRow("Contact_Last_Name")
                    uPAD.Contact_Email = rwRow("Contact_Email")
                Catch ex As Exception
                    ' A contact failure counts as missing critical information, so callers that
                    ' test the flag will treat the whole record as incomplete.
                    psMessage = psMessage & "Contact Information Incomplete/Error. "
                    uPAD.Missing_Critical_Information = True
                End Try

                'SUPPORT INFORMATION

                'Changed to be 2.0 PAD Compliant - 1/20/2002
                Try
                    ' The three e-mail columns are required and read first. The phone and fax
                    ' columns after them are optional and default to empty strings.
                    rwRow = dsDataset.Tables("Support_Info").Rows(0)
                    uPAD.Sales_Email = rwRow("Sales_Email")
                    uPAD.Support_Email = rwRow("Support_Email")
                    uPAD.General_Email = rwRow("General_Email")
                    If rwRow.Table.Columns.Contains("Sales_Phone") Then
                        uPAD.Sales_Phone = rwRow("Sales_Phone")
                    Else
                        uPAD.Sales_Phone = ""
                    End If
                    If rwRow.Table.Columns.Contains("Support_Phone") Then
                        uPAD.Support_Phone = rwRow("Support_Phone")
                    Else
                        uPAD.Support_Phone = ""
                    End If
                    If rwRow.Table.Columns.Contains("General_Phone") Then
                        uPAD.General_Phone = rwRow("General_Phone")
                    Else
                        uPAD.General_Phone = ""
                    End If
                    If rwRow.Table.Columns.Contains("Fax_Phone") Then
                        uPAD.Fax_Phone = rwRow("Fax_Phone")
                    Else
                        uPAD.Fax_Phone = ""
                    End If

                Catch ex As Exception
                    ' A support failure neither sets defaults nor marks critical information as
                    ' missing. The support fields keep any values from before the failure or from
                    ' a previous call.
                    psMessage = psMessage & "Support Information Incomplete/Error. "
                End Try

                'PROGRAM INFORMATION
                Try
                    ' Every program column except the two cost-other columns is required. Any
                    ' missing one sends control to the Catch part-way through the assignments.
                    rwRow = dsDataset.Tables("Program_Info").Rows(0)
                    uPAD.Program_Name = rwRow("Program_Name")
                    uPAD.Program_Version = rwRow("Program_Version")
                    uPAD.Program_Release_Month = rwRow("Program_Release_Month")
                    uPAD.Program_Release_Day = rwRow("Program_Release_Day")
                    uPAD.Program_Release_Year = rwRow("Program_Release_Year")
                    ' Joins the three release parts just read in month/day/year order with
                    ' slashes, with no padding, range check or date parsing. Whatever text the
                    ' columns hold goes straight into the result, so a missing part leaves an
                    ' empty slot between slashes.
                    uPAD.Program_Release_Date = uPAD.Program_Release_Month & "/" & uPAD.Program_Release_Day & "/" & uPAD.Program_Release_Year

                    ' The dollar cost is required, while the other-currency code and amount are
                    ' optional. This mix decides whether a record that carries only a non-dollar
                    ' price still loads this section.
                    uPAD.Program_Cost_Dollars = rwRow("Program_Cost_Dollars")
                    If rwRow.Table.Columns.Contains("Program_Cost_Other_Code") Then
                        uPAD.Program_Cost_Other_Code = rwRow("Program_Cost_Other_Code")
                    Else
                        uPAD.Program_Cost_Other_Code = ""
                    End If
                    If rwRow.Table.Columns.Contains("Program_Cost_Other") Then
                        uPAD.Program_Cost_Other = rwRow("Program_Cost_Other")
                    Else
                        uPAD.Program_Cost_Other = ""
                    End If

                    ' These nine reads run after the release date has been composed. A failure
                    ' here still leaves the date, version and cost fields filled but the remaining
                    ' program fields stale.
                    uPAD.Program_Type = rwRow("Program_Type")
                    uPAD.Program_Release_Status = rwRow("Program_Release_Status")
                    uPAD.Program_Install_Support = rwRow("Program_Install_Support")
                    uPAD.Program_OS_Support = rwRow("Program_OS_Support")
                    uPAD.Program_Language = rwRow("Program_Language")
                    uPAD.Program_Change_Info = rwRow("Program_Change_Info")
                    uPAD.Program_Specific_Category = rwRow("Program_Specific_Category")
                    uPAD.Program_Category_Class = rwRow("Program_Category_Class")
                    uPAD.Program_System_Requirements = rwRow("Program_System_Requirements")
                Catch ex As Exception
                    'NOT AVAILABLE
                    psMessage = psMessage & "Program Information Incomplete/Error. "
                    ' Any failure in this section, including a missing Program_Info table, marks
                    ' the record as missing critical information.
                    uPAD.Missing_Critical_Information = True
                End Try

                'FILE INFORMATION
                Try
                    ' All three size columns are required and are copied as they stand. Nothing
                    ' here checks or converts between bytes, kilobytes and megabytes.
                    rwRow = dsDataset.Tables("File_Info").Rows(0)
                    uPAD.File_Size_Bytes = rwRow("File_Size_Bytes")
                    uPAD.File_Size_K = rwRow("File_Size_K")
                    uPAD.File_Size_MB = rwRow("File_Size_MB")
                Catch ex As Exception
                    'NOT AVAILABLE
                    psMessage = psMessage & "File Information Incomplete/Error. "
                    ' A file-size failure is treated as critical in the same way as a program
                    ' failure.
                    uPAD.Missing_Critical_Information = True
                End Try

                'EXPIRATION INFORMATION.
                'Changed FIELD NAMES/Values  - Changed to be 2.0 PAD Compliant - 1/20/2002
                Try
                    ' Four expiry columns are optional with defaults, but the three date parts on
                    ' the combined line below are required. A table without them fails into the
                    ' Catch, which then overrides all of the defaults.
                    rwRow = dsDataset.Tables("Expire_Info").Rows(0)
                    ' An absent flag column defaults to "N", the value the summary test below
                    ' treats as no expiry. Only the exact text "Y" counts as an explicit flag.
                    If rwRow.Table.Columns.Contains("Has_Expire_Info") Then
                        uPAD.Has_Expire_Info = rwRow("Has_Expire_Info")
                    Else
                        uPAD.Has_Expire_Info = "N"
                    End If
                    If rwRow.Table.Columns.Contains("Expire_Count") Then
                        uPAD.Expire_Count = rwRow("Expire_Count")
                    Else
                        uPAD.Expire_Count = ""
                    End If
                    If rwRow.Table.Columns.Contains("Expire_Based_On") Then
                        uPAD.Expire_Based_On = rwRow("Expire_Based_On")
                    Else
                        uPAD.Expire_Based_On = ""
                    End If
                    If rwRow.Table.Columns.Contains("Expire_Other_Info") Then
                        uPAD.Expire_Other_Info = rwRow("Expire_Other_Info")
                    Else
                        uPAD.Expire_Other_Info = ""
                    End If
                    ' Three required reads are joined on one line with colons. If any is missing,
                    ' the ones before it on the line are assigned before the Catch overwrites all
                    ' three with its fixed defaults.
                    uPAD.Expire_Month = rwRow("Expire_Month") : uPAD.Expire_Day = rwRow("Expire_Day") : uPAD.Expire_Year = rwRow("Expire_Year")
                    ' Composed the same way as the program release date, so an empty year gives a
                    ' date string that ends in a slash.
                    uPAD.Expire_Date = uPAD.Expire_Month & "/" & uPAD.Expire_Day & "/" & uPAD.Expire_Year

                    ' Cleared before building so that text from an earlier call cannot leak into a
                    ' record that has no expiry data.
                    uPAD.Expire_Information = ""
                    ' The summary is built when any one of four signals is present: the flag is
                    ' exactly "Y", the other-info text is not blank, a count is given, or a year
                    ' is given. With the flag "N" and all three values empty the summary stays an
                    ' empty string.
                    If uPAD.Has_Expire_Info = "Y" Or uPAD.Expire_Other_Info.Trim <> "" Or uPAD.Expire_Count <> "" Or uPAD.Expire_Year <> "" Then
                        ' Free text, when present, leads the summary, and the generated sentences
                        ' are appended after it.
                        If uPAD.Expire_Other_Info.Trim <> "" Then
                            uPAD.Expire_Information = uPAD.Expire_Other_Info.Trim
                        End If
                        ' A blank basis or the value "Either/Or" uses the generic unit
                        ' "days/uses". For example, an other-info text of "Trial" with count "30"
                        ' gives "Trial Expire after 30 days/uses.". With no other-info text the
                        ' leading space is removed by Trim, giving "Expire after 30 days/uses.".
                        If uPAD.Expire_Based_On.Trim = "Either/Or" Or uPAD.Expire_Based_On.Trim = "" Then
                            uPAD.Expire_Information = Trim(uPAD.Expire_Information & " Expire after " & uPAD.Expire_Count & " days/uses.")
                        Else
                            ' Any other basis text is used as the unit word. For example, count
                            ' "30" with basis "Days" and no other-info text gives "Expire after 30
                            ' Days.". The sentence is appended even when the count is empty,
                            ' because only the four-way test above guards it.
                            uPAD.Expire_Information = Trim(uPAD.Expire_Information & " Expire after " & uPAD.Expire_Count & " " & uPAD.Expire_Based_On & ".")
                        End If
                        ' A fixed expiry date is added only when a year is present. The month and
                        ' day are not checked, so the date text is whatever Expire_Date was
                        ' composed from.
                        If uPAD.Expire_Year <> "" Then
                            uPAD.Expire_Information = Trim(uPAD.Expire_Information & " Expire on " & uPAD.Expire_Date & ".")
                        End If
                    End If

                Catch ex As Exception
                    ' The fallback values give a flag of "N", an empty count and an Expire_Date of
                    ' "1/1/1900" built from the three fixed parts. Expire_Based_On and
                    ' Expire_Other_Info are not reset here and keep whatever was assigned before
                    ' the failure or by an earlier call.
                    uPAD.Has_Expire_Info = "N"
                    uPAD.Expire_Count = ""
                    uPAD.Expire_Month = "1"
                    uPAD.Expire_Day = "1"
                    uPAD.Expire_Year = "1900"
                    ' Recomposed from the fixed parts rather than assigned directly, so the date
                    ' always matches the three separate fields.
                    uPAD.Expire_Date = uPAD.Expire_Month & "/" & uPAD.Expire_Day & "/" & uPAD.Expire_Year
                    uPAD.Expire_Information = ""
                    psMessage = psMessage & "Expire Information Incomplete/Error. "
                End Try

                'ENGLISH KEYWORD, SHORT/LONG DESCRIPTION
                Try
                    ' The keywords and all five description lengths are required. The description
                    ' lengths are taken from the columns as they stand and are not checked against
                    ' the numbers in their names.
                    rwRow = dsDataset.Tables("English").Rows(0)
                    uPAD.Keywords = rwRow("Keywords")
                    uPAD.Char_Desc_45 = rwRow("Char_Desc_45")
                    uPAD.Char_Desc_80 = rwRow("Char_Desc_80")
                    uPAD.Char_Desc_250 = rwRow("Char_Desc_250")
                    uPAD.Char_Desc_450 = rwRow("Char_Desc_450")
                    uPAD.Char_Desc_2000 = rwRow("Char_Desc_2000")
                Catch ex As Exception
                    'OLD VERSION OR PAD
                    psMessage = psMessage & "English Keyword/Description Incomplete/Error. "
                    ' Treated as critical, so a record without this table, or with an incomplete
                    ' one, is flagged as missing information.
                    uPAD.Missing_Critical_Information = True
                End Try

                'WEB PAGE INFORMATION
                Try
                    ' All five application URLs are required, and none of them is checked for
                    ' format.
                    rwRow = dsDataset.Tables("Application_URLs").Rows(0)
                    uPAD.Application_Info_URL = rwRow("Application_Info_URL")
                    uPAD.Application_Order_URL = rwRow("Application_Order_URL")
                    uPAD.Application_Screenshot_URL = rwRow("Application_Screenshot_URL")
                    uPAD.Application_Icon_URL = rwRow("Application_Icon_URL")
                    uPAD.Application_XML_File_URL = rwRow("Application_XML_File_URL")
                Catch ex As Exception
                    psMessage = psMessage & "Application URL Incomplete/Error. "
                    uPAD.Missing_Critical_Information = True
                End Try

                'DOWNLOAD URL
                Try
                    ' Only the primary download URL is required. The secondary and two additional
                    ' URLs fall back to empty strings when their columns are absent.
                    rwRow = dsDataset.Tables("Download_URLs").Rows(0)
                    uPAD.Primary_Download_URL = rwRow("Primary_Download_URL")
                    If rwRow.Table.Columns.Contains("Secondary_Download_URL") Then
                        uPAD.Secondary_Download_URL = rwRow("Secondary_Download_URL")
                    Else
                        uPAD.Secondary_Download_URL = ""
                    End If
                    If rwRow.Table.Columns.Contains("Additional_Download_URL_1") Then
                        uPAD.Additional_Download_URL_1 = rwRow("Additional_Download_URL_1")
                    Else
                        uPAD.Additional_Download_URL_1 = ""
                    End If
                    If rwRow.Table.Columns.Contains("Additional_Download_URL_2") Then
                        uPAD.Additional_Download_URL_2 = rwRow("Additional_Download_URL_2")
                    Else
                        uPAD.Additional_Download_URL_2 = ""
                    End If
                Catch ex As Exception
                    psMessage = psMessage & "Download URL Incomplete/Error. "
                    ' A missing primary download URL or a missing table counts as critical
                    ' information, unlike a missing optional URL, which is silently defaulted.
                    uPAD.Missing_Critical_Information = True
                End Try

                'PERMISSIONS
                Try
                    ' Both permission columns are optional, so this section can only fail when the
                    ' table or its first row is missing.
                    rwRow = dsDataset.Tables("Permissions").Rows(0)
                    If rwRow.Table.Columns.Contains("Distribution_Permissions") Then
                        uPAD.Distribution_Permissions = rwRow("Distribution_Permissions")
                    Else
                        uPAD.Distribution_Permissions = ""
                    End If
                    If rwRow.Table.Columns.Contains("EULA") Then
                        uPAD.EULA = rwRow("EULA")
                    Else
                        uPAD.EULA = ""
                    End If
                Catch ex As Exception
                    ' A permission failure leaves both fields with their earlier values and does
                    ' not mark the record as missing critical information.
                    psMessage = psMessage & "Permission Incomplete/Error. "
                End Try

                'AFFILIATES INFORMATION
                If dsDataset.Tables.Contains("Affiliates") Then
                    Try
                        ' The row fetch sits outside the provider blocks, so an affiliates table
                        ' with no rows skips every provider and reaches the outer Catch of this
                        ' section.
                        rwRow = dsDataset.Tables("Affiliates").Rows(0)
                        ' Each provider block below follows the same pattern: four required
                        ' columns are copied, then the provider's Use_ flag is derived from its
                        ' vendor and product IDs. Blocks are independent, so a missing column for
                        ' one provider resets only that provider and adds only its own message.
                        Try
                            uPAD.Affiliates_Avangate_Order_Page = rwRow("Affiliates_Avangate_Order_Page")
                            uPAD.Affiliates_Avangate_Vendor_ID = rwRow("Affiliates_Avangate_Vendor_ID")
                            uPAD.Affiliates_Avangate_Product_ID = rwRow("Affiliates_Avangate_Product_ID")
                            uPAD.Affiliates_Avangate_Maximum_Commission_Rate = rwRow("Affiliates_Avangate_Maximum_Commission_Rate")
                            ' The IDs are re-read from the row and trimmed rather than taken from
                            ' uPAD. Both must be non-blank for the Use_ flag to be True. For
                            ' example, vendor "123" with product "  " trims to "" and gives False,
                            ' while vendor "123" with product "45" gives True.
                            If (CStr(rwRow("Affiliates_Avangate_Vendor_ID")).Trim = "" Or CStr(rwRow("Affiliates_Avangate_Product_ID")).Trim = "") Then
                                uPAD.Use_Avangate = False
                            Else
                                uPAD.Use_Avangate = True
                            End If
                        Catch ex As Exception
                            ' All four fields of this provider are blanked and its flag cleared,
                            ' so a partly read provider is never left marked as usable. Every
                            ' provider block ends with a Catch of the same form.
                            uPAD.Affiliates_Avangate_Order_Page = ""
                            uPAD.Affiliates_Avangate_Vendor_ID = ""
                            uPAD.Affiliates_Avangate_Product_ID = ""
                            uPAD.Affiliates_Avangate_Maximum_Commission_Rate = ""
                            psMessage = psMessage & "Affiliates Avangate Error. "
                            uPAD.Use_Avangate = False
                        End Try
                        ' The order of the provider blocks does not affect the result, because
                        ' each reads its own columns from the same row and writes only its own
                        ' fields.
                        Try
                            uPAD.Affiliates_BMTMicro_Order_Page = rwRow("Affiliates_BMTMicro_Order_Page")
                            uPAD.Affiliates_BMTMicro_Vendor_ID = rwRow("Affiliates_BMTMicro_Vendor_ID")
                            uPAD.Affiliates_BMTMicro_Product_ID = rwRow("Affiliates_BMTMicro_Product_ID")
                            uPAD.Affiliates_BMTMicro_Maximum_Commission_Rate = rwRow("Affiliates_BMTMicro_Maximum_Commission_Rate")
                            If (CStr(rwRow("Affiliates_BMTMicro_Vendor_ID")).Trim = "" Or CStr(rwRow("Affiliates_BMTMicro_Product_ID")).Trim = "") Then
                                uPAD.Use_BMTMicro = False
                            Else
                                uPAD.Use_BMTMicro = True
                            End If
                        Catch ex As Exception
                            uPAD.Affiliates_BMTMicro_Order_Page = ""
                            uPAD.Affiliates_BMTMicro_Vendor_ID = ""
                            uPAD.Affiliates_BMTMicro_Product_ID = ""
                            uPAD.Affiliates_BMTMicro_Maximum_Commission_Rate = ""
                            psMessage = psMessage & "Affiliates BMTMicro Error. "
                            uPAD.Use_BMTMicro = False
                        End Try
                        Try
                            uPAD.Affiliates_Cleverbridge_Order_Page = rwRow("Affiliates_Cleverbridge_Order_Page")
                            uPAD.Affiliates_Cleverbridge_Vendor_ID = rwRow("Affiliates_Cleverbridge_Vendor_ID")
                            uPAD.Affiliates_Cleverbridge_Product_ID = rwRow("Affiliates_Cleverbridge_Product_ID")
                            uPAD.Affiliates_Cleverbridge_Maximum_Commission_Rate = rwRow("Affiliates_Cleverbridge_Maximum_Commission_Rate")
                            ' As in every block, the order page and commission rate play no part
                            ' in deciding the Use_ flag, so a provider with both IDs but an empty
                            ' order page is still marked usable.
                            If (CStr(rwRow("Affiliates_Cleverbridge_Vendor_ID")).Trim = "" Or CStr(rwRow("Affiliates_Cleverbridge_Product_ID")).Trim = "") Then
                                uPAD.Use_Cleverbridge = False
                            Else
                                uPAD.Use_Cleverbridge = True
                            End If
                        Catch ex As Exception
                            uPAD.Affiliates_Cleverbridge_Order_Page = ""
                            uPAD.Affiliates_Cleverbridge_Vendor_ID = ""
                            uPAD.Affiliates_Cleverbridge_Product_ID = ""
                            uPAD.Affiliates_Cleverbridge_Maximum_Commission_Rate = ""
                            psMessage = psMessage & "Affiliates Cleverbridge Error. "
                            uPAD.Use_Cleverbridge = False
                        End Try
                        Try
                            uPAD.Affiliates_clixGalore_Order_Page = rwRow("Affiliates_clixGalore_Order_Page")
                            uPAD.Affiliates_clixGalore_Vendor_ID = rwRow("Affiliates_clixGalore_Vendor_ID")
                            uPAD.Affiliates_clixGalore_Product_ID = rwRow("Affiliates_clixGalore_Product_ID")
                            uPAD.Affiliates_clixGalore_Maximum_Commission_Rate = rwRow("Affiliates_clixGalore_Maximum_Commission_Rate")
                            If (CStr(rwRow("Affiliates_clixGalore_Vendor_ID")).Trim = "" Or CStr(rwRow("Affiliates_clixGalore_Product_ID")).Trim = "") Then
                                uPAD.Use_clixGalore = False
                            Else
                                uPAD.Use_clixGalore = True
                            End If
                        Catch ex As Exception
                            uPAD.Affiliates_clixGalore_Order_Page = ""
                            uPAD.Affiliates_clixGalore_Vendor_ID = ""
                            uPAD.Affiliates_clixGalore_Product_ID = ""
                            uPAD.Affiliates_clixGalore_Maximum_Commission_Rate = ""
                            psMessage = psMessage & "Affiliates clixGalore Error. "
                            uPAD.Use_clixGalore = False
                        End Try
                        Try
                            uPAD.Affiliates_CommissionJunction_Order_Page = rwRow("Affiliates_CommissionJunction_Order_Page")
                            uPAD.Affiliates_CommissionJunction_Vendor_ID = rwRow("Affiliates_CommissionJunction_Vendor_ID")
                            uPAD.Affiliates_CommissionJunction_Product_ID = rwRow("Affiliates_CommissionJunction_Product_ID")
                            uPAD.Affiliates_CommissionJunction_Maximum_Commission_Rate = rwRow("Affiliates_CommissionJunction_Maximum_Commission_Rate")
                            If (CStr(rwRow("Affiliates_CommissionJunction_Vendor_ID")).Trim = "" Or CStr(rwRow("Affiliates_CommissionJunction_Product_ID")).Trim = "") Then
                                uPAD.Use_CommissionJunction = False
                            Else
                                uPAD.Use_CommissionJunction = True
                            End If
                        Catch ex As Exception
                            uPAD.Affiliates_CommissionJunction_Order_Page = ""
                            uPAD.Affiliates_CommissionJunction_Vendor_ID = ""
                            uPAD.Affiliates_CommissionJunction_Product_ID = ""
                            uPAD.Affiliates_CommissionJunction_Maximum_Commission_Rate = ""
                            psMessage = psMessage & "Affiliates CommissionJunction Error. "
                            uPAD.Use_CommissionJunction = False
                        End Try
                        Try
                            uPAD.Affiliates_DigiBuy_Order_Page = rwRow("Affiliates_DigiBuy_Order_Page")
                            uPAD.Affiliates_DigiBuy_Vendor_ID = rwRow("Affiliates_DigiBuy_Vendor_ID")
                            uPAD.Affiliates_DigiBuy_Product_ID = rwRow("Affiliates_DigiBuy_Product_ID")
                            uPAD.Affiliates_DigiBuy_Maximum_Commission_Rate = rwRow("Affiliates_DigiBuy_Maximum_Commission_Rate")
                            If (CStr(rwRow("Affiliates_DigiBuy_Vendor_ID")).Trim = "" Or CStr(rwRow("Affiliates_DigiBuy_Product_ID")).Trim = "") Then
                                uPAD.Use_DigiBuy = False
                            Else
                                uPAD.Use_DigiBuy = True
                            End If
                        Catch ex As Exception
                            uPAD.Affiliates_DigiBuy_Order_Page = ""
                            uPAD.Affiliates_DigiBuy_Vendor_ID = ""
                            uPAD.Affiliates_DigiBuy_Product_ID = ""
                            uPAD.Affiliates_DigiBuy_Maximum_Commission_Rate = ""
                            psMessage = psMessage & "Affiliates DigiBuy Error. "
                            uPAD.Use_DigiBuy = False
                        End Try
                        Try
                            uPAD.Affiliates_DigitalCandle_Order_Page = rwRow("Affiliates_DigitalCandle_Order_Page")
                            uPAD.Affiliates_DigitalCandle_Vendor_ID = rwRow("Affiliates_DigitalCandle_Vendor_ID")
                            uPAD.Affiliates_DigitalCandle_Product_ID = rwRow("Affiliates_DigitalCandle_Product_ID")
                            uPAD.Affiliates_DigitalCandle_Maximum_Commission_Rate = rwRow("Affiliates_DigitalCandle_Maximum_Commission_Rate")
                            If (CStr(rwRow("Affiliates_DigitalCandle_Vendor_ID")).Trim = "" Or CStr(rwRow("Affiliates_DigitalCandle_Product_ID")).Trim = "") Then
                                uPAD.Use_DigitalCandle = False
                            Else
                                uPAD.Use_DigitalCandle = True
                            End If
                        Catch ex As Exception
                            uPAD.Affiliates_DigitalCandle_Order_Page = ""
                            uPAD.Affiliates_DigitalCandle_Vendor_ID = ""
                            uPAD.Affiliates_DigitalCandle_Product_ID = ""
                            uPAD.Affiliates_DigitalCandle_Maximum_Commission_Rate = ""
                            psMessage = psMessage & "Affiliates DigitalCandle Error. "
                            uPAD.Use_DigitalCandle = False
                        End Try
                        Try
                            uPAD.Affiliates_Emetrix_Order_Page = rwRow("Affiliates_Emetrix_Order_Page")
                            uPAD.Affiliates_Emetrix_Vendor_ID = rwRow("Affiliates_Emetrix_Vendor_ID")
                            uPAD.Affiliates_Emetrix_Product_ID = rwRow("Affiliates_Emetrix_Product_ID")
                            uPAD.Affiliates_Emetrix_Maximum_Commission_Rate = rwRow("Affiliates_Emetrix_Maximum_Commission_Rate")
                            If (CStr(rwRow("Affiliates_Emetrix_Vendor_ID")).Trim = "" Or CStr(rwRow("Affiliates_Emetrix_Product_ID")).Trim = "") Then
                                uPAD.Use_Emetrix = False
                            Else
                                uPAD.Use_Emetrix = True
                            End If
                        Catch ex As Exception
                            uPAD.Affiliates_Emetrix_Order_Page = ""
                            uPAD.Affiliates_Emetrix_Vendor_ID = ""
                            uPAD.Affiliates_Emetrix_Product_ID = ""
                            uPAD.Affiliates_Emetrix_Maximum_Commission_Rate = ""
                            psMessage = psMessage & "Affiliates Emetrix Error. "
                            uPAD.Use_Emetrix = False
                        End Try
                        Try
                            uPAD.Affiliates_eSellerate_Order_Page = rwRow("Affiliates_eSellerate_Order_Page")
                            uPAD.Affiliates_eSellerate_Vendor_ID = rwRow("Affiliates_eSellerate_Vendor_ID")
                            uPAD.Affiliates_eSellerate_Product_ID = rwRow("Affiliates_eSellerate_Product_ID")
                            uPAD.Affiliates_eSellerate_Maximum_Commission_Rate = rwRow("Affiliates_eSellerate_Maximum_Commission_Rate")
                            If (CStr(rwRow("Affiliates_eSellerate_Vendor_ID")).Trim = "" Or CStr(rwRow("Affiliates_eSellerate_Product_ID")).Trim = "") Then
                                uPAD.Use_eSellerate = False
                            Else
                                uPAD.Use_eSellerate = True
                            End If
                        Catch ex As Exception
                            uPAD.Affiliates_eSellerate_Order_Page = ""
                            uPAD.Affiliates_eSellerate_Vendor_ID = ""
                            uPAD.Affiliates_eSellerate_Product_ID = ""
                            uPAD.Affiliates_eSellerate_Maximum_Commission_Rate = ""
                            psMessage = psMessage & "Affiliates eSellerate Error. "
                            uPAD.Use_eSellerate = False
                        End Try
                        ' A provider whose columns are all present but whose IDs are blank loads
                        ' without any message and simply ends with its Use_ flag False.
                        Try
                            uPAD.Affiliates_Kagi_Order_Page = rwRow("Affiliates_Kagi_Order_Page")
                            uPAD.Affiliates_Kagi_Vendor_ID = rwRow("Affiliates_Kagi_Vendor_ID")
                            uPAD.Affiliates_Kagi_Product_ID = rwRow("Affiliates_Kagi_Product_ID")
                            uPAD.Affiliates_Kagi_Maximum_Commission_Rate = rwRow("Affiliates_Kagi_Maximum_Commission_Rate")
                            If (CStr(rwRow("Affiliates_Kagi_Vendor_ID")).Trim = "" Or CStr(rwRow("Affiliates_Kagi_Product_ID")).Trim = "") Then
                                uPAD.Use_Kagi = False
                            Else
                                uPAD.Use_Kagi = True
                            End If
                        Catch ex As Exception
                            uPAD.Affiliates_Kagi_Order_Page = ""
                            uPAD.Affiliates_Kagi_Vendor_ID = ""
                            uPAD.Affiliates_Kagi_Product_ID = ""
                            uPAD.Affiliates_Kagi_Maximum_Commission_Rate = ""
                            psMessage = psMessage & "Affiliates Kagi Error. "
                            uPAD.Use_Kagi = False
                        End Try
                        Try
                            uPAD.Affiliates_LinkShare_Order_Page = rwRow("Affiliates_LinkShare_Order_Page")
                            uPAD.Affiliates_LinkShare_Vendor_ID = rwRow("Affiliates_LinkShare_Vendor_ID")
                            uPAD.Affiliates_LinkShare_Product_ID = rwRow("Affiliates_LinkShare_Product_ID")
                            uPAD.Affiliates_LinkShare_Maximum_Commission_Rate = rwRow("Affiliates_LinkShare_Maximum_Commission_Rate")
                            If (CStr(rwRow("Affiliates_LinkShare_Vendor_ID")).Trim = "" Or CStr(rwRow("Affiliates_LinkShare_Product_ID")).Trim = "") Then
                                uPAD.Use_LinkShare = False
                            Else
                                uPAD.Use_LinkShare = True
                            End If
                        Catch ex As Exception
                            uPAD.Affiliates_LinkShare_Order_Page = ""
                            uPAD.Affiliates_LinkShare_Vendor_ID = ""
                            uPAD.Affiliates_LinkShare_Product_ID = ""
                            uPAD.Affiliates_LinkShare_Maximum_Commission_Rate = ""
                            psMessage = psMessage & "Affiliates LinkShare Error. "
                            uPAD.Use_LinkShare = False
                        End Try
                        Try
                            uPAD.Affiliates_NorthStarSol_Order_Page = rwRow("Affiliates_NorthStarSol_Order_Page")
                            uPAD.Affiliates_NorthStarSol_Vendor_ID = rwRow("Affiliates_NorthStarSol_Vendor_ID")
                            uPAD.Affiliates_NorthStarSol_Product_ID = rwRow("Affiliates_NorthStarSol_Product_ID")
                            uPAD.Affiliates_NorthStarSol_Maximum_Commission_Rate = rwRow("Affiliates_NorthStarSol_Maximum_Commission_Rate")
                            If (CStr(rwRow("Affiliates_NorthStarSol_Vendor_ID")).Trim = "" Or CStr(rwRow("Affiliates_NorthStarSol_Product_ID")).Trim = "") Then
                                uPAD.Use_NorthStarSol = False
                            Else
                                uPAD.Use_NorthStarSol = True
                            End If
                        Catch ex As Exception
                            uPAD.Affiliates_NorthStarSol_Order_Page = ""
                            uPAD.Affiliates_NorthStarSol_Vendor_ID = ""
                            uPAD.Affiliates_NorthStarSol_Product_ID = ""
                            uPAD.Affiliates_NorthStarSol_Maximum_Commission_Rate = ""
                            psMessage = psMessage & "Affiliates NorthStarSol Error. "
                            uPAD.Use_NorthStarSol = False
                        End Try
                        Try
                            uPAD.Affiliates_OneNetworkDirect_Order_Page = rwRow("Affiliates_OneNetworkDirect_Order_Page")
                            uPAD.Affiliates_OneNetworkDirect_Vendor_ID = rwRow("Affiliates_OneNetworkDirect_Vendor_ID")
                            uPAD.Affiliates_OneNetworkDirect_Product_ID = rwRow("Affiliates_OneNetworkDirect_Product_ID")
                            uPAD.Affiliates_OneNetworkDirect_Maximum_Commission_Rate = rwRow("Affiliates_OneNetworkDirect_Maximum_Commission_Rate")
                            If (CStr(rwRow("Affiliates_OneNetworkDirect_Vendor_ID")).Trim = "" Or CStr(rwRow("Affiliates_OneNetworkDirect_Product_ID")).Trim = "") Then
                                uPAD.Use_OneNetworkDirect = False
                            Else
                                uPAD.Use_OneNetworkDirect = True
                            End If
                        Catch ex As Exception
                            uPAD.Affiliates_OneNetworkDirect_Order_Page = ""
                            uPAD.Affiliates_OneNetworkDirect_Vendor_ID = ""
                            uPAD.Affiliates_OneNetworkDirect_Product_ID = ""
                            uPAD.Affiliates_OneNetworkDirect_Maximum_Commission_Rate = ""
                            psMessage = psMessage & "Affiliates OneNetworkDirect Error. "
                            uPAD.Use_OneNetworkDirect = False
                        End Try
                        Try
                            uPAD.Affiliates_Order1_Order_Page = rwRow("Affiliates_Order1_Order_Page")
                            uPAD.Affiliates_Order1_Vendor_ID = rwRow("Affiliates_Order1_Vendor_ID")
                            uPAD.Affiliates_Order1_Product_ID = rwRow("Affiliates_Order1_Product_ID")
                            uPAD.Affiliates_Order1_Maximum_Commission_Rate = rwRow("Affiliates_Order1_Maximum_Commission_Rate")
                            If (CStr(rwRow("Affiliates_Order1_Vendor_ID")).Trim = "" Or CStr(rwRow("Affiliates_Order1_Product_ID")).Trim = "") Then
                                uPAD.Use_Order1 = False
                            Else
                                uPAD.Use_Order1 = True
                            End If
                        Catch ex As Exception
                            uPAD.Affiliates_Order1_Order_Page = ""
                            uPAD.Affiliates_Order1_Vendor_ID = ""
                            uPAD.Affiliates_Order1_Product_ID = ""
                            uPAD.Affiliates_Order1_Maximum_Commission_Rate = ""
                            psMessage = psMessage & "Affiliates Order1 Error. "
                            uPAD.Use_Order1 = False
                        End Try
                        Try
                            uPAD.Affiliates_Osolis_Order_Page = rwRow("Affiliates_Osolis_Order_Page")
                            uPAD.Affiliates_Osolis_Vendor_ID = rwRow("Affiliates_Osolis_Vendor_ID")
                            uPAD.Affiliates_Osolis_Product_ID = rwRow("Affiliates_Osolis_Product_ID")
                            uPAD.Affiliates_Osolis_Maximum_Commission_Rate = rwRow("Affiliates_Osolis_Maximum_Commission_Rate")
                            If (CStr(rwRow("Affiliates_Osolis_Vendor_ID")).Trim = "" Or CStr(rwRow("Affiliates_Osolis_Product_ID")).Trim = "") Then
                                uPAD.Use_Osolis = False
                            Else
                                uPAD.Use_Osolis = True
                            End If
                        Catch ex As Exception
                            uPAD.Affiliates_Osolis_Order_Page = ""
                            uPAD.Affiliates_Osolis_Vendor_ID = ""
                            uPAD.Affiliates_Osolis_Product_ID = ""
                            uPAD.Affiliates_Osolis_Maximum_Commission_Rate = ""
                            psMessage = psMessage & "Affiliates Osolis Error. "
                            uPAD.Use_Osolis = False
                        End Try
                        Try
                            uPAD.Affiliates_Plimus_Order_Page = rwRow("Affiliates_Plimus_Order_Page")
                            uPAD.Affiliates_Plimus_Vendor_ID = rwRow("Affiliates_Plimus_Vendor_ID")
                            uPAD.Affiliates_Plimus_Product_ID = rwRow("Affiliates_Plimus_Product_ID")
                            uPAD.Affiliates_Plimus_Maximum_Commission_Rate = rwRow("Affiliates_Plimus_Maximum_Commission_Rate")
                            If (CStr(rwRow("Affiliates_Plimus_Vendor_ID")).Trim = "" Or CStr(rwRow("Affiliates_Plimus_Product_ID")).Trim = "") Then
                                uPAD.Use_Plimus = False
                            Else
                                uPAD.Use_Plimus = True
                            End If
                        Catch ex As Exception
                            uPAD.Affiliates_Plimus_Order_Page = ""
                            uPAD.Affiliates_Plimus_Vendor_ID = ""
                            uPAD.Affiliates_Plimus_Product_ID = ""
                            uPAD.Affiliates_Plimus_Maximum_Commission_Rate = ""
                            psMessage = psMessage & "Affiliates Plimus Error. "
                            uPAD.Use_Plimus = False
                        End Try
                        Try
                            uPAD.Affiliates_Regnet_Order_Page = rwRow("Affiliates_Regnet_Order_Page")
                            uPAD.Affiliates_Regnet_Vendor_ID = rwRow("Affiliates_Regnet_Vendor_ID")
                            uPAD.Affiliates_Regnet_Product_ID = rwRow("Affiliates_Regnet_Product_ID")
                            uPAD.Affiliates_Regnet_Maximum_Commission_Rate = rwRow("Affiliates_Regnet_Maximum_Commission_Rate")
                            If (CStr(rwRow("Affiliates_Regnet_Vendor_ID")).Trim = "" Or CStr(rwRow("Affiliates_Regnet_Product_ID")).Trim = "") Then
                                uPAD.Use_Regnet = False
                            Else
                                uPAD.Use_Regnet = True
                            End If
                        Catch ex As Exception
                            uPAD.Affiliates_Regnet_Order_Page = ""
                            uPAD.Affiliates_Regnet_Vendor_ID = ""
                            uPAD.Affiliates_Regnet_Product_ID = ""
                            uPAD.Affiliates_Regnet_Maximum_Commission_Rate = ""
                            psMessage = psMessage & "Affiliates Regnet Error. "
                            uPAD.Use_Regnet = False
                        End Try
                        Try
                            uPAD.Affiliates_Regnow_Order_Page = rwRow("Affiliates_Regnow_Order_Page")
                            uPAD.Affiliates_Regnow_Vendor_ID = rwRow("Affiliates_Regnow_Vendor_ID")
                            uPAD.Affiliates_Regnow_Product_ID = rwRow("Affiliates_Regnow_Product_ID")
                            uPAD.Affiliates_Regnow_Maximum_Commission_Rate = rwRow("Affiliates_Regnow_Maximum_Commission_Rate")
                            If (CStr(rwRow("Affiliates_Regnow_Vendor_ID")).Trim = "" Or CStr(rwRow("Affiliates_Regnow_Product_ID")).Trim = "") Then
                                uPAD.Use_Regnow = False
                            Else
                                uPAD.Use_Regnow = True
                            End If
                        Catch ex As Exception
                            uPAD.Affiliates_Regnow_Order_Page = ""
                            uPAD.Affiliates_Regnow_Vendor_ID = ""
                            uPAD.Affiliates_Regnow_Product_ID = ""
                            uPAD.Affiliates_Regnow_Maximum_Commission_Rate = ""
                            psMessage = psMessage & "Affiliates Regnow Error. "
                            uPAD.Use_Regnow = False
                        End Try
                        Try
                            uPAD.Affiliates_Regsoft_Order_Page = rwRow("Affiliates_Regsoft_Order_Page")
                            uPAD.Affiliates_Regsoft_Vendor_ID = rwRow("Affiliates_Regsoft_Vendor_ID")
                            uPAD.Affiliates_Regsoft_Product_ID = rwRow("Affiliates_Regsoft_Product_ID")
                            uPAD.Affiliates_Regsoft_Maximum_Commission_Rate = rwRow("Affiliates_Regsoft_Maximum_Commission_Rate")
                            If (CStr(rwRow("Affiliates_Regsoft_Vendor_ID")).Trim = "" Or CStr(rwRow("Affiliates_Regsoft_Product_ID")).Trim = "") Then
                                uPAD.Use_Regsoft = False
                            Else
                                uPAD.Use_Regsoft = True
                            End If
                        Catch ex As Exception
                            uPAD.Affiliates_Regsoft_Order_Page = ""
                            uPAD.Affiliates_Regsoft_Vendor_ID = ""
                            uPAD.Affiliates_Regsoft_Product_ID = ""
                            uPAD.Affiliates_Regsoft_Maximum_Commission_Rate = ""
                            psMessage = psMessage & "Affiliates Regsoft Error. "
                            uPAD.Use_Regsoft = False
                        End Try
                        Try
                            uPAD.Affiliates_ShareIt_Order_Page = rwRow("Affiliates_ShareIt_Order_Page")
                            uPAD.Affiliates_ShareIt_Vendor_ID = rwRow("Affiliates_ShareIt_Vendor_ID")
                            uPAD.Affiliates_ShareIt_Product_ID = rwRow("Affiliates_ShareIt_Product_ID")
                            uPAD.Affiliates_ShareIt_Maximum_Commission_Rate = rwRow("Affiliates_ShareIt_Maximum_Commission_Rate")
                            If (CStr(rwRow("Affiliates_ShareIt_Vendor_ID")).Trim = "" Or CStr(rwRow("Affiliates_ShareIt_Product_ID")).Trim = "") Then
                                uPAD.Use_ShareIt = False
                            Else
                                uPAD.Use_ShareIt = True
                            End If
                        Catch ex As Exception
                            uPAD.Affiliates_ShareIt_Order_Page = ""
                            uPAD.Affiliates_ShareIt_Vendor_ID = ""
                            uPAD.Affiliates_ShareIt_Product_ID = ""
                            uPAD.Affiliates_ShareIt_Maximum_Commission_Rate = ""
                            psMessage = psMessage & "Affiliates ShareIt Error. "
                            uPAD.Use_ShareIt = False
                        End Try
                        Try
                            uPAD.Affiliates_Shareasale_Order_Page = rwRow("Affiliates_Shareasale_Order_Page")
                            uPAD.Affiliates_Shareasale_Vendor_ID = rwRow("Affiliates_Shareasale_Vendor_ID")
                            uPAD.Affiliates_Shareasale_Product_ID = rwRow("Affiliates_Shareasale_Product_ID")
                            uPAD.Affiliates_Shareasale_Maximum_Commission_Rate = rwRow("Affiliates_Shareasale_Maximum_Commission_Rate")
                            If (CStr(rwRow("Affiliates_Shareasale_Vendor_ID")).Trim = "" Or CStr(rwRow("Affiliates_Shareasale_Product_ID")).Trim = "") Then
                                uPAD.Use_Shareasale = False
                            Else
                                uPAD.Use_Shareasale = True
                            End If
                        Catch ex As Exception
                            uPAD.Affiliates_Shareasale_Order_Page = ""
                            uPAD.Affiliates_Shareasale_Vendor_ID = ""
                            uPAD.Affiliates_Shareasale_Product_ID = ""
                            uPAD.Affiliates_Shareasale_Maximum_Commission_Rate = ""
                            psMessage = psMessage & "Affiliates Shareasale Error. "
                            uPAD.Use_Shareasale = False
                        End Try
                        Try
                            uPAD.Affiliates_SWReg_Order_Page = rwRow("Affiliates_SWReg_Order_Page")
                            uPAD.Affiliates_SWReg_Vendor_ID = rwRow("Affiliates_SWReg_Vendor_ID")
                            uPAD.Affiliates_SWReg_Product_ID = rwRow("Affiliates_SWReg_Product_ID")
                            uPAD.Affiliates_SWReg_Maximum_Commission_Rate = rwRow("Affiliates_SWReg_Maximum_Commission_Rate")
                            If (CStr(rwRow("Affiliates_SWReg_Vendor_ID")).Trim = "" Or CStr(rwRow("Affiliates_SWReg_Product_ID")).Trim = "") Then
                                uPAD.Use_SWReg = False
                            Else
                                uPAD.Use_SWReg = True
                            End If
                        Catch ex As Exception
                            uPAD.Affiliates_SWReg_Order_Page = ""
                            uPAD.Affiliates_SWReg_Vendor_ID = ""
                            uPAD.Affiliates_SWReg_Product_ID = ""
                            uPAD.Affiliates_SWReg_Maximum_Commission_Rate = ""
                            psMessage = psMessage & "Affiliates SWReg Error. "
                            uPAD.Use_SWReg = False
                        End Try
                        Try
                            uPAD.Affiliates_VFree_Order_Page = rwRow("Affiliates_VFree_Order_Page")
                            uPAD.Affiliates_VFree_Vendor_ID = rwRow("Affiliates_VFree_Vendor_ID")
                            uPAD.Affiliates_VFree_Product_ID = rwRow("Affiliates_VFree_Product_ID")
                            uPAD.Affiliates_VFree_Maximum_Commission_Rate = rwRow("Affiliates_VFree_Maximum_Commission_Rate")
                            If (CStr(rwRow("Affiliates_VFree_Vendor_ID")).Trim = "" Or CStr(rwRow("Affiliates_VFree_Product_ID")).Trim = "") Then
                                uPAD.Use_VFree = False
                            Else
                                uPAD.Use_VFree = True
                            End If
                        Catch ex As Exception
                            uPAD.Affiliates_VFree_Order_Page = ""
                            uPAD.Affiliates_VFree_Vendor_ID = ""
                            uPAD.Affiliates_VFree_Product_ID = ""
                            uPAD.Affiliates_VFree_Maximum_Commission_Rate = ""
                            psMessage = psMessage & "Affiliates VFree Error. "
                            uPAD.Use_VFree = False
                        End Try
                        ' Set once every provider block has run, even if each one failed and fell
                        ' back to blanks. It therefore shows that the table and its first row were
                        ' read, not that any provider is usable.
                        uPAD.Has_Affiliate = True
                    Catch ex As Exception
                        ' Reached when the first row cannot be fetched. The provider fields and
                        ' Use_ flags are not touched on this path and keep their values from any
                        ' earlier call.
                        uPAD.Has_Affiliate = False
                        psMessage = psMessage & "Affiliates Data Incomplete/Error. "
                    End Try
                Else
                    ' Without an affiliates table only this flag is cleared. The provider fields
                    ' and Use_ flags are left as they were.
                    uPAD.Has_Affiliate = False
                End If

                'PADRing
                If dsDataset.Tables.Contains("PADRING") Then
                    uPAD.Has_PADRing = True
                Else
                    uPAD.Has_PADRing = False
                End If

                'PADMap
                If dsDataset.Tables.Contains("PADmap") Then
                    uPAD.Has_PADMap = True
                Else
                    uPAD.Has_PADMap = False
                End If

                'ASP INFORMATION
                If dsDataset.Tables.Contains("ASP") Then
                    rwRow = dsDataset.Tables("ASP").Rows(0)
                    ' The two yes/no fields default to "N" and the member number to an empty
                    ' string when a column is absent, the same defaults the Else branch uses.
                    If rwRow.Table.Columns.Contains("ASP_FORM") Then
                        uPAD.ASP_FORM = rwRow("ASP_FORM")
                    Else
                        uPAD.ASP_FORM = "N"
                    End If
                    If rwRow.Table.Columns.Contains("ASP_Member") Then
                        uPAD.ASP_Member = rwRow("ASP_Member")
                    Else
                        uPAD.ASP_Member = "N"
                    End If
                    If rwRow.Table.Columns.Contains("ASP_Member_Number") Then
                        uPAD.ASP_Member_Number = rwRow("ASP_Member_Number")
                    Else
                        uPAD.ASP_Member_Number = ""
                    End If
                Else
                    ' A record without the ASP table gets the same three defaults as a table that
                    ' lacks the columns, so callers cannot tell the two cases apart.
                    uPAD.ASP_FORM = "N"
                    uPAD.ASP_Member = "N"
                    uPAD.ASP_Member_Number = ""
                End If

                'Success!
                pbSuccess = True
            Catch ex As Exception
                ' Only exceptions raised outside the section Try blocks arrive here, such as from
                ' the ASP block or the presence checks. The exception text is appended after any
                ' section messages already gathered, and pbSuccess is left False.
                psMessage = psMessage & ex.Message
            End Try
        Else
            ' Assigned rather than appended, since psMessage was cleared at the start and nothing
            ' else can have written to it on this path.
            psMessage = "Data Error"
        End If
    End Sub

End Class
