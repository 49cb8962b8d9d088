' Holds the database maintenance routines for two tables, UserLevel and PrintSetting. Each routine
' builds its SQL text by concatenation, opens a new SqlConnection from fxGetEagleString, runs one
' statement and closes the connection in Finally. Results go back through shared instance fields
' rather than return values: pbSuccess, piPersonID, piReportObjectID, pbExist, pbDataRead and the
' pal* level fields. Callers read these fields after the call and before any other routine
' overwrites them. The optional ePopMessage argument decides how a database error is reported: a
' message box, a rethrow, or silent logging through 加程式錯誤至文件檔.
Partial Public Class EagleClass

    '------------------------------------------------Data Table----------------------------------------------------------------
    Public Sub 維用戶權限(ByVal iPersonID As Integer _
                     , ByVal ORGANIZATION_ID As Integer _
                     , ByVal iPurchasing As Integer _
                     , ByVal iInvoicing As Integer _
                     , ByVal iInventory As Integer _
                     , ByVal iProductSale As Integer _
                     , ByVal iFinanceTool As Integer _
                     , ByVal iContact As Integer _
                     , ByVal bIsGlobal As Boolean _
                     , Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        ' 維用戶權限 writes one UserLevel row per PersonID, inserting it the first time and updating it
        ' afterwards. sPopTitle is set first so the validation box and any error box below share
        ' the same title.
        sPopTitle = 譯句子("Maintain UserLevel")
        piPersonID = iPersonID
        ' pbSuccess is cleared before validation and set only after ExecuteNonQuery returns, so an
        ' early Return or an exception leaves it False.
        pbSuccess = False

        ' Zero and negative IDs are both rejected. This message box appears whatever ePopMessage
        ' is, including ePOP.NONE, and nothing is written.
        If iPersonID <= 0 Then
            MessageBox.Show("PersonID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        Dim selCom As SqlClient.SqlCommand
        Dim selCon As SqlClient.SqlConnection
        Dim sSQL As New Text.StringBuilder

        ' 查存在 with eExist.LEAD_ID chooses between INSERT and UPDATE, so PersonID works as the key
        ' and one person keeps one row.
        If Not 查存在(eTable.USERLEVEL, iPersonID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
            sSQL.Append("INSERT INTO UserLevel (PersonID, ")
            sSQL.Append(" OrganizationID, ")
            sSQL.Append(" Purchasing, ")
            sSQL.Append(" Invoicing, ")
            sSQL.Append(" Inventory, ")
            sSQL.Append(" ProductSale, ")
            sSQL.Append(" FinanceTool, ")
            sSQL.Append(" Contact, ")
            sSQL.Append(" IsGlobal) VALUES ")
            ' Numbers are written as quoted literals, for example PersonID 12 becomes '12', and
            ' the database converts them to the column type.
            sSQL.Append("('" + iPersonID.ToString + "', ")
            sSQL.Append("'" + ORGANIZATION_ID.ToString + "', ")
            sSQL.Append("'" + iPurchasing.ToString + "', ")
            sSQL.Append("'" + iInvoicing.ToString + "', ")
            sSQL.Append("'" + iInventory.ToString + "', ")
            sSQL.Append("'" + iProductSale.ToString + "', ")
            sSQL.Append("'" + iFinanceTool.ToString + "', ")
            sSQL.Append("'" + iContact.ToString + "', ")
            ' fxBoolToBit turns the Boolean into the text stored in the IsGlobal column, again
            ' inside quotes.
            sSQL.Append("'" + fxBoolToBit(bIsGlobal) + "')")
        Else
            sSQL.Append("UPDATE UserLevel SET ")
            sSQL.Append("OrganizationID='" + ORGANIZATION_ID.ToString + "', ")
            sSQL.Append("Purchasing='" + iPurchasing.ToString + "', ")
            sSQL.Append("Invoicing='" + iInvoicing.ToString + "', ")
            sSQL.Append("Inventory='" + iInventory.ToString + "', ")
            sSQL.Append("ProductSale='" + iProductSale.ToString + "', ")
            sSQL.Append("FinanceTool='" + iFinanceTool.ToString + "', ")
            sSQL.Append("Contact='" + iContact.ToString + "', ")
            sSQL.Append("IsGlobal='" + fxBoolToBit(bIsGlobal) + "' ")
            ' The UPDATE is limited to this person's row. PersonID itself is never changed by an
            ' update.
            sSQL.Append("WHERE PersonID=" + iPersonID.ToString)
        End If

        ' Each call opens its own connection. The Finally block closes it on success, on a
        ' swallowed error and on a rethrow.
        selCon = New SqlClient.SqlConnection(fxGetEagleString)
        selCom = New SqlClient.SqlCommand(sSQL.ToString, selCon)
        Try
            selCon.Open()
            selCom.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            ' On failure piPersonID is reset to 0, so a caller that reads it sees no valid person
            ' even though it was set to iPersonID at the start.
            piPersonID = 0
            ' ALL and SYSTEM show the error text. THROW_EX rethrows at once, so the logging call
            ' below is skipped for that mode. Any other value, such as NONE, shows nothing and
            ' only logs.
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("維用戶權限", ex.Message, False)
        Finally
            selCon.Close()
        End Try
    End Sub

    ''' <summary>
    ''' 刪用戶權限 deletes the UserLevel row for one PersonID. It applies the same validation, success
    ''' flag and error handling as the maintain routine, but it leaves piPersonID untouched.
    ''' </summary>
    Public Sub 刪用戶權限(ByVal iPersonID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Delete UserLevel")
        pbSuccess = False

        If iPersonID <= 0 Then
            MessageBox.Show("PersonID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        ' The statement is kept in the shared field selEagle, so its text stays in that field
        ' after the call.
        selEagle = "DELETE FROM UserLevel WHERE PersonID=" + iPersonID.ToString

        Dim selCon As New SqlClient.SqlConnection(fxGetEagleString)
        Dim selCom As New SqlClient.SqlCommand(selEagle, selCon)

        Try
            selCon.Open()
            ' A DELETE that matches no row is not an error, so pbSuccess still becomes True when
            ' the person had no UserLevel row.
            selCom.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("刪用戶權限", ex.Message, False)
        Finally
            selCon.Close()
        End Try
    End Sub

    ''' <summary>
    ''' 讀用戶權限 loads one person's UserLevel row into the shared fields. It takes no ePopMessage
    ''' argument, and any read error is always shown in a message box.
    ''' </summary>
    Public Sub 讀用戶權限(ByVal iPersonID As Integer)
        ' The defaults are set before the query, so a missing row or a failed read leaves
        ' piOrganizationID = -1, every level 0, pbIsGlobal False and pbDataRead False. Callers
        ' should check pbDataRead before trusting the values.
        piOrganizationID = -1
        palPurchasing = 0
        palInvoicing = 0
        palInventory = 0
        palProductSale = 0
        palFinanceTool = 0
        palContact = 0
        pbIsGlobal = False
        pbDataRead = False

        Dim selCon As New SqlClient.SqlConnection(fxGetEagleString)
        ' The column order in this SELECT fixes the ordinals 0 to 7 used by the GetInt32 and
        ' GetBoolean calls below. Adding or reordering a column means renumbering those calls.
        Dim selCom As New SqlClient.SqlCommand("SELECT OrganizationID, Purchasing, Invoicing, " + _
                                               "Inventory, ProductSale, FinanceTool, Contact, " + _
                                               "IsGlobal FROM UserLevel WHERE PersonID=" + _
                                               iPersonID.ToString + "", selCon)
        Dim selRdr As SqlClient.SqlDataReader
        Try
            selCon.Open()
            selRdr = selCom.ExecuteReader
            ' Only the first returned row is read. pbDataRead turns True only after all eight
            ' fields have been copied.
            If selRdr.Read Then
                With selRdr
                    piOrganizationID = .GetInt32(0)
                    palPurchasing = .GetInt32(1)
                    palInvoicing = .GetInt32(2)
                    palInventory = .GetInt32(3)
                    palProductSale = .GetInt32(4)
                    palFinanceTool = .GetInt32(5)
                    palContact = .GetInt32(6)
                    pbIsGlobal = .GetBoolean(7)
                End With
                pbDataRead = True
            End If
        Catch ex As Exception
            ' An exception partway through the copy leaves the fields already read holding new
            ' values while pbDataRead stays False.
            MsgBox(ex.Message, , 譯句子("Read Access Level"))
        Finally
            selCon.Close()
        End Try
    End Sub

    ''' <summary>
    ''' 取用戶全球權限 returns the IsGlobal flag for one person straight to the caller, without touching
    ''' the shared fields.
    ''' </summary>
    Public Function 取用戶全球權限(ByVal iPersonID As Integer) As Boolean
        ' PersonID 0 short-circuits to True without querying. Negative IDs are not special-cased
        ' and go to the query like any other value.
        If iPersonID = 0 Then Return True

        Dim selCon As New SqlClient.SqlConnection(fxGetEagleString)
        Dim selCom As New SqlClient.SqlCommand("SELECT IsGlobal FROM UserLevel WHERE PersonID=" + iPersonID.ToString, selCon)
        Dim selRdr As SqlClient.SqlDataReader

        Try
            selCon.Open()
            selRdr = selCom.ExecuteReader
            ' A person with no UserLevel row counts as not global (False).
            If selRdr.Read Then
                取用戶全球權限 = selRdr.GetBoolean(0)
            Else
                取用戶全球權限 = False
            End If
        Catch ex As Exception
            ' Errors show a message box and then return False, the same answer as a missing row.
            MsgBox(ex.Message, , 譯句子("Get Global Access Level"))
            取用戶全球權限 = False
        Finally
            selCon.Close()
        End Try
    End Function

    'Print Setting
    Public Sub 維列印設定(ByVal ORGANIZATION_ID As Integer _
                     , ByVal iReportID As Integer _
                     , ByVal iDocumentID As Integer _
                     , ByVal sReportObject As String _
                     , ByVal sReportObjectName As String _
                     , ByVal iDotLeft As Integer _
                     , ByVal iDotTop As Integer _
                     , ByVal iDotWidth As Integer _
                     , ByVal iDotHeight As Integer _
                     , ByVal sFontName As String _
                     , ByVal iFontSize As Integer _
                     , ByVal iFontStyleCode As Integer _
                     , ByVal sFontColor As String _
                     , ByVal sAlignment As String _
                     , ByVal iDecimalPlace As Integer _
                     , ByVal sObjectType As String _
                     , ByVal bShowObject As Boolean _
                     , ByVal bBackPage As Boolean _
                     , Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        ' 維列印設定 writes one PrintSetting row. It finds the row by report object, ReportID,
        ' DocumentID and OrganizationID, updates it if found, and otherwise inserts it with a new
        ' ReportObjectID.
        sPopTitle = 譯句子("Maintain PrintSetting")
        ' piReportObjectID is cleared to -1 so a call rejected by validation reports no ID.
        piReportObjectID = -1
        pbSuccess = False

        ' A ReportID of zero or less, or a report object name that is blank after trimming, is
        ' rejected with a message box whatever ePopMessage is.
        If iReportID <= 0 Or sReportObject.Trim = "" Then
            MessageBox.Show(譯整段句子("Report Object") + " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        Dim selCom As SqlClient.SqlCommand
        Dim selCon As SqlClient.SqlConnection
        Dim sSQL As New Text.StringBuilder

        ' 取證 looks the row up by its natural key. The code treats a negative result as "no such
        ' row" and any other value as the existing ReportObjectID.
        piReportObjectID = 取證(eTable.PRINTSETTING, sReportObject _
                                , "", iReportID, iDocumentID, ORGANIZATION_ID, 0, #1/1/2000#)

        If piReportObjectID < 0 Then
            ' The new ReportObjectID comes from 取下證 and is written explicitly into the INSERT. The
            ' database is not asked to generate it.
            piReportObjectID = 取下證(eTable.PRINTSETTING, 0, eGetInteger.LEAD_ID)
            sSQL.Append("INSERT INTO PrintSetting (ReportObjectID, ")
            sSQL.Append("OrganizationID, ")
            sSQL.Append("ReportID, ")
            sSQL.Append("DocumentID, ")
            sSQL.Append("ReportObject, ")
            sSQL.Append("ReportObjectName, ")
            sSQL.Append("DotLeft, ")
            sSQL.Append("DotTop, ")
            sSQL.Append("DotWidth, ")
            sSQL.Append("DotHeight, ")
            sSQL.Append("FontName, ")
            sSQL.Append("FontSize, ")
            sSQL.Append("FontStyleCode, ")
            sSQL.Append("FontColor, ")
            sSQL.Append("Alignment, ")
            sSQL.Append("DecimalPlace, ")
            sSQL.Append("ObjectType, ")
            sSQL.Append("ShowObject, ")
            sSQL.Append("BackPage) VALUES ")
            sSQL.Append("('" + piReportObjectID.ToString + "', ")
            sSQL.Append("'" + ORGANIZATION_ID.ToString + "', ")
            sSQL.Append("'" + iReportID.ToString + "', ")
            sSQL.Append("'" + iDocumentID.ToString + "', ")
            ' Single quotes are doubled before trimming, and the N prefix makes a Unicode literal.
            ' For example, Tom's Box becomes N'Tom''s Box'.
            sSQL.Append("N'" + sReportObject.Replace("'", "''").Trim + "', ")
            sSQL.Append("N'" + sReportObjectName.Replace("'", "''").Trim + "', ")
            sSQL.Append("'" + iDotLeft.ToString + "', ")
            sSQL.Append("'" + iDotTop.ToString + "', ")
            sSQL.Append("'" + iDotWidth.ToString + "', ")
            sSQL.Append("'" + iDotHeight.ToString + "', ")
            sSQL.Append("N'" + sFontName.Replace("'", "''").Trim + "', ")
            sSQL.Append("'" + iFontSize.ToString + "', ")
            sSQL.Append("'" + iFontStyleCode.ToString + "', ")
            sSQL.Append("N'" + sFontColor.Replace("'", "''").Trim + "', ")
            sSQL.Append("N'" + sAlignment.Replace("'", "''").Trim + "', ")
            sSQL.Append("'" + iDecimalPlace.ToString + "', ")
            sSQL.Append("N'" + sObjectType.Replace("'", "''").Trim + "', ")
            sSQL.Append("'" + fxBoolToBit(bShowObject) + "', ")
            sSQL.Append("'" + fxBoolToBit(bBackPage) + "')")
        Else
            sSQL.Append("UPDATE PrintSetting SET ")
            sSQL.Append("OrganizationID='" + ORGANIZATION_ID.ToString + "', ")
            sSQL.Append("ReportID='" + iReportID.ToString + "', ")
            sSQL.Append("DocumentID='" + iDocumentID.ToString + "', ")
            sSQL.Append("ReportObject= N'" + sReportObject.Replace("'", "''").Trim + "', ")
            sSQL.Append("ReportObjectName= N'" + sReportObjectName.Replace("'", "''").Trim + "', ")
            sSQL.Append("DotLeft='" + iDotLeft.ToString + "', ")
            sSQL.Append("DotTop='" + iDotTop.ToString + "', ")
            sSQL.Append("DotWidth='" + iDotWidth.ToString + "', ")
            sSQL.Append("DotHeight='" + iDotHeight.ToString + "', ")
            sSQL.Append("FontName= N'" + sFontName.Replace("'", "''").Trim + "', ")
            sSQL.Append("FontSize='" + iFontSize.ToString + "', ")
            sSQL.Append("FontStyleCode='" + iFontStyleCode.ToString + "', ")
            sSQL.Append("FontColor= N'" + sFontColor.Replace("'", "''").Trim + "', ")
            sSQL.Append("Alignment= N'" + sAlignment.Replace("'", "''").Trim + "', ")
            sSQL.Append("DecimalPlace='" + iDecimalPlace.ToString + "', ")
            sSQL.Append("ObjectType= N'" + sObjectType.Replace("'", "''").Trim + "', ")
            sSQL.Append("ShowObject='" + fxBoolToBit(bShowObject) + "', ")
            sSQL.Append("BackPage='" + fxBoolToBit(bBackPage) + "' ")
            ' The update targets the ID found by the lookup. This means the natural-key columns
            ' are rewritten with the same values that matched.
            sSQL.Append("WHERE ReportObjectID=" + piReportObjectID.ToString)
        End If

        selCon = New SqlClient.SqlConnection(fxGetEagleString)
        selCom = New SqlClient.SqlCommand(sSQL.ToString, selCon)
        Try
            selCon.Open()
            selCom.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            ' After an insert or update, piReportObjectID holds the row's ID, and it keeps that
            ' value even when the write fails.
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("維列印設定", ex.Message, False)
        Finally
            selCon.Close()
        End Try
    End Sub

    ''' <summary>
    ''' 增列印設定 only inserts. If the natural key already exists it writes nothing and reports the
    ''' existing row. It takes no font colour argument, so the FontColor column is left out of the
    ''' INSERT.
    ''' </summary>
    Public Sub 增列印設定(ByVal ORGANIZATION_ID As Integer _
                     , ByVal iReportID As Integer _
                     , ByVal iDocumentID As Integer _
                     , ByVal sReportObject As String _
                     , ByVal sReportObjectName As String _
                     , ByVal iDotLeft As Integer _
                     , ByVal iDotTop As Integer _
                     , ByVal iDotWidth As Integer _
                     , ByVal iDotHeight As Integer _
                     , ByVal sFontName As String _
                     , ByVal iFontSize As Integer _
                     , ByVal iFontStyleCode As Integer _
                     , ByVal sAlignment As String _
                     , ByVal iDecimalPlace As Integer _
                     , ByVal sObjectType As String _
                     , ByVal bShowObject As Boolean _
                     , ByVal bBackPage As Boolean _
                     , Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("New PrintSetting")
        piReportObjectID = -1
        pbExist = False
        pbSuccess = False

        ' This adds one rule to the usual checks: a ReportID from 1 to 5 must come with a positive
        ' DocumentID. For example, ReportID 3 with DocumentID 0 is rejected, while ReportID 6 with
        ' DocumentID 0 passes.
        If iReportID <= 0 Or sReportObject.Trim = "" Or _
        (iReportID <= 5 And iDocumentID <= 0) Then
            MessageBox.Show(譯整段句子("ReportObject") + " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        ' The same natural-key lookup as 維列印設定 is used. A negative result means the object does
        ' not exist yet.
        piReportObjectID = 取證(eTable.PRINTSETTING, sReportObject _
                                , "", iReportID, iDocumentID, ORGANIZATION_ID, 0, #1/1/2000#)

        If piReportObjectID < 0 Then
            Dim selCom As SqlClient.SqlCommand
            Dim selCon As SqlClient.SqlConnection
            Dim sSQL As New Text.StringBuilder

            ' The ID is assigned only on the insert path. In the "already existed" branch
            ' piReportObjectID keeps the ID found by the lookup.
            piReportObjectID = 取下證(eTable.PRINTSETTING, 0, eGetInteger.LEAD_ID)
            sSQL.Append("INSERT INTO PrintSetting (ReportObjectID, ")
            sSQL.Append("OrganizationID, ")
            sSQL.Append("ReportID, ")
            sSQL.Append("DocumentID, ")
            sSQL.Append("ReportObject, ")
            sSQL.Append("ReportObjectName, ")
            sSQL.Append("DotLeft, ")
            sSQL.Append("DotTop, ")
            sSQL.Append("DotWidth, ")
            sSQL.Append("DotHeight, ")
            sSQL.Append("FontName, ")
            sSQL.Append("FontSize, ")
            sSQL.Append("FontStyleCode, ")
            sSQL.Append("Alignment, ")
            sSQL.Append("DecimalPlace, ")
            sSQL.Append("ObjectType, ")
            sSQL.Append("ShowObject, ")
            sSQL.Append("BackPage) VALUES ")
            sSQL.Append("('" + piReportObjectID.ToString + "', ")
            sSQL.Append("'" + ORGANIZATION_ID.ToString + "', ")
            sSQL.Append("'" + iReportID.ToString + "', ")
            sSQL.Append("'" + iDocumentID.ToString + "', ")
            sSQL.Append("N'" + sReportObject.Replace("'", "''").Trim + "', ")
            sSQL.Append("N'" + sReportObjectName.Replace("'", "''").Trim + "', ")
            sSQL.Append("'" + iDotLeft.ToString + "', ")
            sSQL.Append("'" + iDotTop.ToString + "', ")
            sSQL.Append("'" + iDotWidth.ToString + "', ")
            sSQL.Append("'" + iDotHeight.ToString + "', ")
            sSQL.Append("N'" + sFontName.Replace("'", "''").Trim + "', ")
            sSQL.Append("'" + iFontSize.ToString + "', ")
            sSQL.Append("'" + iFontStyleCode.ToString + "', ")
            sSQL.Append("N'" + sAlignment.Replace("'", "''").Trim + "', ")
            sSQL.Append("'" + iDecimalPlace.ToString + "', ")
            sSQL.Append("N'" + sObjectType.Replace("'", "''").Trim + "', ")
            sSQL.Append("'" + fxBoolToBit(bShowObject) + "', ")
            sSQL.Append("'" + fxBoolToBit(bBackPage) + "')")

            selCon = New SqlClient.SqlConnection(fxGetEagleString)
            selCom = New SqlClient.SqlCommand(sSQL.ToString, selCon)
            Try
                selCon.Open()
                selCom.ExecuteNonQuery()
                pbSuccess = True
            Catch ex As Exception
                ' A failed insert resets piReportObjectID to -1, so callers do not take the unused
                ' ID as a saved row.
                piReportObjectID = -1
                Select Case ePopMessage
                    Case ePOP.ALL, ePOP.SYSTEM
                        MsgBox(ex.Message, , sPopTitle)
                    Case ePOP.THROW_EX
                        Throw ex
                End Select
                加程式錯誤至文件檔("增列印設定", ex.Message, False)
            Finally
                selCon.Close()
            End Try
        Else
            ' With ePOP.NONE the duplicate is reported only through pbExist. Every other mode
            ' shows a message box and leaves pbExist False. In both cases pbSuccess stays False.
            If ePopMessage = ePOP.NONE Then
                pbExist = True
            Else
                MessageBox.Show(譯整段句子("ReportObject") + " '" + sReportObject + "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    ''' <summary>
    ''' 改列印設定 updates an existing row addressed directly by ReportObjectID. It rewrites every column
    ''' except OrganizationID, ObjectType and BackPage.
    ''' </summary>
    Public Sub 改列印設定(ByVal iReportObjectID As Integer _
                     , ByVal iReportID As Integer _
                     , ByVal iDocumentID As Integer _
                     , ByVal sReportObject As String _
                     , ByVal sReportObjectName As String _
                     , ByVal iDotLeft As Integer _
                     , ByVal iDotTop As Integer _
                     , ByVal iDotWidth As Integer _
                     , ByVal iDotHeight As Integer _
                     , ByVal sFontName As String _
                     , ByVal iFontSize As Integer _
                     , ByVal iFontStyleCode As Integer _
                     , ByVal sFontColor As String _
                     , ByVal sAlignment As String _
                     , ByVal iDecimalPlace As Integer _
                     , ByVal bShowObject As Boolean _
                     , Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Update PrintSetting")
        pbSuccess = False

        ' The existence check runs before any SQL is built. A missing ID gives a message box
        ' whatever ePopMessage is, and leaves pbSuccess False.
        If Not 查存在(eTable.PRINTSETTING, iReportObjectID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
            MessageBox.Show("ReportObjectID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        Dim selCom As SqlClient.SqlCommand
        Dim selCon As SqlClient.SqlConnection
        Dim sSQL As New Text.StringBuilder

        ' ReportID, DocumentID and ReportObject can change here, so this routine can move a row to
        ' a different natural key. The key lookup is not repeated to catch clashes.
        sSQL.Append("UPDATE PrintSetting SET ")
        sSQL.Append("ReportID='" + iReportID.ToString + "', ")
        sSQL.Append("DocumentID='" + iDocumentID.ToString + "', ")
        sSQL.Append("ReportObject= N'" + sReportObject.Replace("'", "''").Trim + "', ")
        sSQL.Append("ReportObjectName= N'" + sReportObjectName.Replace("'", "''").Trim + "', ")
        sSQL.Append("DotLeft='" + iDotLeft.ToString + "', ")
        sSQL.Append("DotTop='" + iDotTop.ToString + "', ")
        sSQL.Append("DotWidth='" + iDotWidth.ToString + "', ")
        sSQL.Append("DotHeight='" + iDotHeight.ToString + "', ")
        sSQL.Append("FontName= N'" + sFontName.Replace("'", "''").Trim + "', ")
        sSQL.Append("FontSize='" + iFontSize.ToString + "', ")
        sSQL.Append("FontStyleCode='" + iFontStyleCode.ToString + "', ")
        sSQL.Append("FontColor= N'" + sFontColor.Replace("'", "''").Trim + "', ")
        sSQL.Append("Alignment= N'" + sAlignment.Replace("'", "''").Trim + "', ")
        sSQL.Append("DecimalPlace='" + iDecimalPlace.ToString + "', ")
        sSQL.Append("ShowObject='" + fxBoolToBit(bShowObject) + "' ")
        ' The WHERE clause uses the caller's ID, not piReportObjectID, and this routine never
        ' changes that shared field.
        sSQL.Append("WHERE ReportObjectID=" + iReportObjectID.ToString)

        selCon = New SqlClient.SqlConnection(fxGetEagleString)
        selCom = New SqlClient.SqlCommand(sSQL.ToString, selCon)
        Try
            selCon.Open()
            selCom.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("改列印設定", ex.Message, False)
        Finally
            selCon.Close()
        End Try
    End Sub

    ''' <summary>
    ''' 刪列印設定 deletes one PrintSetting row by ReportObjectID, with the usual ePopMessage error
    ''' handling.
    ''' </summary>
    Public Sub 刪列印設定(ByVal iReportObjectID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Remove PrintSetting")
        pbSuccess = False

        ' Only zero is rejected here. Other values, including negatives, reach the DELETE.
        If iReportObjectID = 0 Then
            MessageBox.Show("ReportObjectID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        selEagle = "DELETE FROM PrintSetting WHERE ReportObjectID=" + iReportObjectID.ToString

        Dim selCon As New SqlClient.SqlConnection(fxGetEagleString)
        Dim selCom As New SqlClient.SqlCommand(selEagle, selCon)
        Try
            selCon.Open()
            selCom.ExecuteNonQuery()
            ' Deleting an ID that has no row still succeeds, so pbSuccess means "no error", not
            ' "one row removed".
            pbSuccess = True
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("刪列印設定", ex.Message, False)
        Finally
            selCon.Close()
        End Try
    End Sub

    ''' <summary>
    ''' 改列印設定_位置 changes only the four Dot position and size columns of a row found by its natural
    ''' key.
    ''' </summary>
    Public Sub 改列印設定_位置(ByVal ORGANIZATION_ID As Integer _
                     , ByVal iReportID As Integer _
                     , ByVal iDocumentID As Integer _
                     , ByVal sReportObject As String _
                     , ByVal iDotLeft As Integer _
                     , ByVal iDotTop As Integer _
                     , ByVal iDotWidth As Integer _
                     , ByVal iDotHeight As Integer _
                     , Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Update PrintSetting")
        pbSuccess = False

        ' The lookup also stores the found ID in the shared piReportObjectID.
        piReportObjectID = 取證(eTable.PRINTSETTING, sReportObject _
                                , "", iReportID, iDocumentID, ORGANIZATION_ID, 0, #1/1/2000#)

        ' This routine tests <= 0, whereas the insert routines test < 0. A lookup result of 0
        ' therefore counts as "not found" here.
        If piReportObjectID <= 0 Then
            MessageBox.Show("ReportObjectID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        Dim selCom As SqlClient.SqlCommand
        Dim selCon As SqlClient.SqlConnection
        Dim sSQL As New Text.StringBuilder

        ' Only DotLeft, DotTop, DotWidth and DotHeight are written. Every other column of the row
        ' is left as it was.
        sSQL.Append("UPDATE PrintSetting SET ")
        sSQL.Append("DotLeft='" + iDotLeft.ToString + "', ")
        sSQL.Append("DotTop='" + iDotTop.ToString + "', ")
        sSQL.Append("DotWidth='" + iDotWidth.ToString + "', ")
        sSQL.Append("DotHeight='" + iDotHeight.ToString + "' ")
        sSQL.Append("WHERE ReportObjectID=" + piReportObjectID.ToString)

        selCon = New SqlClient.SqlConnection(fxGetEagleString)
        selCom = New SqlClient.SqlCommand(sSQL.ToString, selCon)
        Try
            selCon.Open()
            selCom.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("改列印設定_位置", ex.Message, False)
        Finally
            selCon.Close()
        End Try
    End Sub

    ''' <summary>
    ''' 改列印設定_物件面 flips the BackPage flag of one row addressed by ReportObjectID. This is the only
    ''' routine besides the two upsert/insert routines that writes BackPage.
    ''' </summary>
    Public Sub 改列印設定_物件面(ByVal iReportObjectID As Integer _
                     , ByVal bBackPage As Boolean _
                     , Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Update PrintSetting Back Page")
        pbSuccess = False

        ' The existence check is the same one 改列印設定 uses, and it gives the same unconditional
        ' message box on a missing ID.
        If Not 查存在(eTable.PRINTSETTING, iReportObjectID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
            MessageBox.Show("ReportObjectID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        Dim selCom As SqlClient.SqlCommand
        Dim selCon As SqlClient.SqlConnection
        Dim sSQL As New Text.StringBuilder

        sSQL.Append("UPDATE PrintSetting SET ")
        ' Only BackPage is set, so the row's position, font and visibility are untouched.
        sSQL.Append("BackPage='" + fxBoolToBit(bBackPage) + "' ")
        sSQL.Append("WHERE ReportObjectID=" + iReportObjectID.ToString)

        selCon = New SqlClient.SqlConnection(fxGetEagleString)
        selCom = New SqlClient.SqlCommand(sSQL.ToString, selCon)
        Try
            selCon.Open()
            selCom.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("改列印設定_物件面", ex.Message, False)
        Finally
            selCon.Close()
        End Try
    End Sub

    ''' <summary>
    ''' 改列印設定_字型 changes the font, alignment and decimal place settings of a row found by its
    ''' natural key, leaving its position and flags alone.
    ''' </summary>
    Public Sub 改列印設定_字型(ByVal ORGANIZATION_ID As Integer _
                     , ByVal iReportID As Integer _
                     , ByVal iDocumentID As Integer _
                     , ByVal sReportObject As String _
                     , ByVal sFontName As String _
                     , ByVal iFontSize As Integer _
                     , ByVal iFontStyleCode As Integer _
                     , ByVal sFontColor As String _
                     , ByVal sAlignment As String _
                     , ByVal iDecimalPlace As Integer _
                     , Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Update PrintSetting")
        pbSuccess = False

        ' As in the position routine, the found ID is stored in piReportObjectID, and a result of
        ' 0 or less stops the update.
        piReportObjectID = 取證(eTable.PRINTSETTING, sReportObject _
                                , "", iReportID, iDocumentID, ORGANIZATION_ID, 0, #1/1/2000#)

        If piReportObjectID <= 0 Then
            MessageBox.Show("ReportObjectID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        Dim selCom As SqlClient.SqlCommand
        Dim selCon As SqlClient.SqlConnection
        Dim sSQL As New Text.StringBuilder

        ' Text values get the same quote doubling, trimming and N prefix as the insert routines,
        ' so stored names match the form the lookup routines use.
        sSQL.Append("UPDATE PrintSetting SET ")
        sSQL.Append("FontName= N'" + sFontName.Replace("'", "''").Trim + "', ")
        sSQL.Append("FontSize='" + iFontSize.ToString + "', ")
        sSQL.Append("FontStyleCode='" + iFontStyleCode.ToString + "', ")
        sSQL.Append("FontColor= N'" + sFontColor.Replace("'", "''").Trim + "', ")
        sSQL.Append("Alignment= N'" + sAlignment.Replace("'", "''").Trim + "', ")
        sSQL.Append("DecimalPlace='" + iDecimalPlace.ToString + "' ")
        sSQL.Append("WHERE ReportObjectID=" + piReportObjectID.ToString)

        selCon = New SqlClient.SqlConnection(fxGetEagleString)
        selCom = New SqlClient.SqlCommand(sSQL.ToString, selCon)
        Try
            selCon.Open()
            selCom.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("改列印設定_字型", ex.Message, False)
        Finally
            selCon.Close()
        End Try
    End Sub

End Class
